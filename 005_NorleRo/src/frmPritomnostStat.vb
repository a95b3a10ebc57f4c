' Collects a date range, a time and a set of organizational units, and hands them back to its
' caller through public fields. The caller sets ObdobieOd, ObdobieDo, Cas and TableZoznam and
' calls Init before showing the form. The user either picks one unit, optionally widened to every
' unit whose code starts with it, or builds a list in the grid. On confirm, the validated values
' are written back to those same fields and DialogResult becomes OK. TableZoznam is the one table
' that the grid, the single-unit path and the picker all read or replace.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CalriTro

Public Class frmPritomnostStat
    Inherits AfrmOkZrusit
    Public ObdobieOd As Date
    Public ObdobieDo As Date
    Public TableZoznam As DataTable
    ''' <summary>
    ''' A Cas left at its default Date value equals the #12:00:00 AM# literal, so Init shows the
    ''' current time instead.
    ''' </summary>
    Public Cas As Date
    Private ModFormulara As ControlLib.eBrowseDetailMod

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Function Init() As Boolean


        Main.[Global].JazykovaVerzia(Me)

        Me.eObdobieOd.DateValue = Me.ObdobieOd
        Me.eObdobieDo.DateValue = Me.ObdobieDo
        If Me.Cas = #12:00:00 AM# Then
            Me.eCas.TimeValue = Now
        Else
            Me.eCas.TimeValue = Me.Cas
        End If

        ' Zero or one incoming row selects single-unit mode. With exactly one row, its code and
        ' name move into the single-unit field and the table is emptied, so the list starts out
        ' empty.
        If Me.TableZoznam.Rows.Count <= 1 Then
            Me.opJeden.Checked = True
            If Me.TableZoznam.Rows.Count = 1 Then
                Me.eOrg.tbText = Me.TableZoznam.Rows(0).Item("kodorg")
                Me.eOrg.Caption = Me.TableZoznam.Rows(0).Item("nazovorg")
                Me.TableZoznam.Clear()
            End If
        Else
            Me.opZoznam.Checked = True
        End If

        ' colstyles starts unassigned; NastavGrid creates and fills it through its ByRef
        ' parameter.
        Dim colstyles As Collection
        Me.NastavGrid(colstyles)
        Me.ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
        Me.netBrowseDetail1.Init(Me.ModFormulara, Me.TableZoznam, colstyles)

        Me.netBrowseDetail1.SetLastColWidth()

        Me.netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        Me.netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, Main.GlobalLib.PrelozTextSlovnik("Odobrať", ""))

        Me.netBrowseDetail1.ButtonOdstranit.Top = 70

        Me.netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        Me.netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
    End Function

    ''' <summary>
    ''' Builds two grid column styles, one mapped to KodOrg and one to NazovOrg, with localized
    ''' headers. Both map to the column names that the single-unit path and the picker handler write
    ''' into TableZoznam.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim colstyle As ControlLib.CDataGridAColumn

        colstyles = New Collection()
        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "KodOrg"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód org. útvaru", "")
        colstyle.Width = 150
        colstyle.NullText = ""
        colstyles.Add(colstyle)
        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "NazovOrg"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        colstyle.Width = 2
        colstyle.NullText = ""
        colstyles.Add(colstyle)
    End Sub

    Private Sub frmPritomnostStat_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure stops the rest. A failure shows message
    ''' "100" with the field's label, focuses that field and sets pokracuj to False. The public
    ''' fields are written only after every check passes, so a failed confirm leaves the caller's
    ''' values untouched.
    ''' </summary>
    Private Sub frmPritomnostStat_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick


        If Me.eObdobieOd.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.lblObdobie.Text + " " + Me.lblObdobieOd.Text, "", "")
            Me.eObdobieOd.Focus()
            pokracuj = False
            Exit Sub
        End If
        If Me.eObdobieDo.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.lblObdobie.Text + " " + Me.lblObdobieDo.Text, "", "")
            Me.eObdobieDo.Focus()
            pokracuj = False
            Exit Sub
        End If

        ' The range rule itself lives in KontrolaOdDo; on failure focus goes back to the start
        ' date.
        If CGlobalFrm.KontrolaOdDo(Me.eObdobieOd, Me.eObdobieDo, Me.lblObdobie.Text + " " + Me.lblObdobieOd.Text, Me.lblObdobie.Text + " " + Me.lblObdobieDo.Text, False, False) = False Then
            Me.eObdobieOd.Focus()
            pokracuj = False
            Exit Sub
        End If

        If Me.eCas.TimeValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.lblCas.Text, "", "")
            Me.eCas.Focus()
            pokracuj = False
            Exit Sub
        End If

        Me.ObdobieOd = eObdobieOd.DateValue
        Me.ObdobieDo = eObdobieDo.DateValue
        Me.Cas = eCas.TimeValue

        ' Only single-unit mode rebuilds the table; in list mode the rows edited in the grid are
        ' returned as they are.
        If Me.opJeden.Checked Then
            If Me.eOrg.tbText <> "" Then
                ' With the subunit box checked, every unit whose code begins with the entered text
                ' is loaded through a LIKE prefix filter, with quotes doubled. Entering "12"
                ' matches "12", "120" and "12A". TableZoznam then refers to the newly loaded
                ' table.
                If Me.chkOrgPod.cbChecked Then
                    Dim orgop As New OrgStruktOp
                    CType(orgop, CBaseClass).Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    CType(orgop, CBaseClass).WhereString = "KodOrg like '" & Replace(Me.eOrg.tbText, "'", "''") & "%'"
                    CType(orgop, CBaseClass).TableName = "dsOrgStrukt"
                    CType(orgop, CBaseClass).LoadData()
                    Me.TableZoznam = CType(orgop, CBaseClass).cisDataTable
                Else
                    ' Without subunits the result is exactly one row built from the entered code
                    ' and its caption.
                    Dim row As System.Data.DataRow
                    Me.TableZoznam.Clear()
                    row = Me.TableZoznam.NewRow()
                    row("KodOrg") = Me.eOrg.tbText
                    row("NazovOrg") = Me.eOrg.Caption
                    Me.TableZoznam.Rows.Add(row)
                End If
            Else
                ' An empty code returns an empty table.
                Me.TableZoznam.Clear()
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmPritomnostStat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.[Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmpritomnoststat.htm")
    End Sub

    ''' <summary>
    ''' Clearing the code also unchecks and locks the subunit box, so that option can never stay on
    ''' without a code.
    ''' </summary>
    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged

        If Me.eOrg.tbText = "" Then
            Me.chkOrgPod.cbChecked = False
            Me.chkOrgPod.EnableEdit = False
        Else
            Me.chkOrgPod.EnableEdit = True
        End If
    End Sub

    ''' <summary>
    ''' Empty text during validation clears the description and skips the lookup. Otherwise the unit
    ''' list is filtered by exact code and the lookup runs. If org is not Nothing afterwards, its
    ''' stored name and code overwrite the description and text.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        If text = "" And validate Then
            popis = ""
            Exit Sub
        End If
        Dim pw As String
        Dim org As OrgStrukt
        pw = "KodOrg = '" & Replace(text, "'", "''") & "'"
        org = New OrgStrukt()
        CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", pw, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, False, False, org, "", True, False, "", "")
        If Not org Is Nothing Then
            popis = org.NazovOrg
            text = org.KodOrg
        End If

    End Sub

    ''' <summary>
    ''' Switches between the two modes. Single-unit mode enables the code field and disables the
    ''' grid and its buttons, and it unlocks the subunit box only when a code is present. List mode
    ''' does the reverse, and allows removal only when the table has rows.
    ''' </summary>
    Private Sub opJeden_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opJeden.CheckedChanged
        If Me.opJeden.Checked Then
            Me.eOrg.EnableEdit = True
            If Me.eOrg.tbText <> "" Then
                Me.chkOrgPod.EnableEdit = True
            End If
            Me.netBrowseDetail1.Enabled = False
            Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
            Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        Else
            Me.eOrg.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
            Me.netBrowseDetail1.Enabled = True
            Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
            If Me.TableZoznam.Rows.Count > 0 Then
                Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
            Else
                Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that each selection made in the picker raises OnVybranyZaznam here
    ''' while the picker is open.
    ''' </summary>
    Private WithEvents frmO As frmOrgStrukt

    ''' <summary>
    ''' Opens the unit picker modally in multi-select mode. It is then disposed and set to Nothing,
    ''' which also detaches its event handler.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        Me.frmO = New frmOrgStrukt
        frmO.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        Me.frmO.MultiVyber = True
        If Me.frmO.Init("", "") Then
            Me.frmO.ShowDialog(Me)
        End If
        Me.frmO.Dispose()
        frmO = Nothing
    End Sub

    Private Sub frmO_OnVybranyZaznam() Handles frmO.OnVybranyZaznam
        ' A code already in the table is not added again, so picking "A1" twice leaves one row.
        If Me.TableZoznam.Select("KodOrg='" & Replace(Me.frmO.VybranyObjekt.KodOrg, "'", "''") & "'").Length = 0 Then
            Dim row As System.Data.DataRow
            row = Me.TableZoznam.NewRow()
            row("KodOrg") = Me.frmO.VybranyObjekt.KodOrg
            row("NazovOrg") = Me.frmO.VybranyObjekt.NazovOrg
            Me.TableZoznam.Rows.Add(row)
        End If

        If Me.TableZoznam.Rows.Count > 0 Then Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        ' Removes the DataRow behind the grid's current item, updates the remove button from the
        ' new row count and returns focus to the grid.
        Me.TableZoznam.Rows.Remove(Me.netBrowseDetail1.CurrentObject.Row)
        If Me.TableZoznam.Rows.Count > 0 Then
            Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
        Me.netBrowseDetail1.GridFocus()
    End Sub
End Class
