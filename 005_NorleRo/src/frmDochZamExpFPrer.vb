' A dialog that lets the user choose which interruption codes one of three interval exports uses,
' plus an "all days" flag. Init reads the saved code list and flag from application XML settings,
' using keys picked by the mode. It looks up each code in the loaded interruption register and
' shows the matches in an editable grid. Adding opens a multi-select picker whose selection events
' append codes not yet listed; removing drops the current row. On confirm, the codes are joined
' with "|", written back under the same mode keys and exposed through the public fields, so Init
' must run before the form is shown.
Option Compare Text

Imports ControlLib
Imports SelvelioTools.clsCommonSQL
Imports CalriTro

Public Class frmDochZamExpFPrer
    Inherits AfrmOkZrusit

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Each member selects its own pair of settings keys, both when loading in Init and when saving
    ''' on confirm; the numeric values play no other part in this form.
    ''' </summary>
    Public Enum eModZoznam3
        Export16 = 0
        Export39 = 2
        Export40 = 3
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' ZoznamPrer and VsetkyDni are set only when confirm passes its empty-list check, so a caller
    ''' reads them after the dialog closes.
    ''' </summary>
    Public ZoznamPrer As String
    Public VsetkyDni As Boolean
    ''' <summary>
    ''' Holds the chosen codes as two string columns, code and name, and is the data source of the
    ''' grid.
    ''' </summary>
    Private TableZoznam As DataTable
    ''' <summary>
    ''' Declared WithEvents so the picker's selection event reaches this form; it refers to a picker
    ''' only while one is open.
    ''' </summary>
    WithEvents frmP As frmPrerusenia
    Private mModZoznam As eModZoznam3

    Public Function Init(ByVal modZobrazenia As eModZoznam3) As Boolean
        mModZoznam = modZobrazenia
        Dim row As DataRow

        Main.Global.JazykovaVerzia(Me)
        ' The table is created only on the first call, so rows from an earlier Init stay when Init
        ' runs again.
        If TableZoznam Is Nothing Then
            TableZoznam = New DataTable
            TableZoznam.Columns.Add("KodPrerus", GetType(String))
            TableZoznam.Columns.Add("NazovPrerus", GetType(String))
        End If

        Dim zoznam, zoznam1 As String
        Select Case mModZoznam
            Case eModZoznam3.Export16
                zoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ExpIntPrerus")
                zoznam1 = Main.GlobalLib.NacitajAppXMLNastavenie("ExpIntPrerusVD")
            Case eModZoznam3.Export39
                zoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ExpIntPrerus39")
                zoznam1 = Main.GlobalLib.NacitajAppXMLNastavenie("ExpIntPrerusVD39")
            Case eModZoznam3.Export40
                zoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ExpIntPrerus40")
                zoznam1 = Main.GlobalLib.NacitajAppXMLNastavenie("ExpIntPrerusVD40")
        End Select

        ' An empty setting falls back to the single code O09, which makes the following check
        ' always true.
        If zoznam = "" Then
            zoznam = "O09"
        End If
        If zoznam <> "" Then
            Dim Prerusenie As PrerusenieOp = New PrerusenieOp
            Prerusenie.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            Prerusenie.TableName = "dsPrerusenie"
            Prerusenie.LoadData()

            Dim i As Integer
            ' Example: the saved text "A|B" gives two codes, and each is compared
            ' case-insensitively with KodPrerus. Only the first matching register row is imported,
            ' codes missing from the register are dropped, and the grid keeps the saved order.
            Dim pole() As String = Split(zoznam, "|")
            For i = 0 To pole.Length - 1
                For Each row In Prerusenie.cisDataTable.Rows
                    If pole(i).ToUpper = UCase(row("KodPrerus") & "") Then
                        ' ImportRow copies only the values of columns that also exist in
                        ' TableZoznam, which here are the code and the name.
                        TableZoznam.ImportRow(row)
                        Exit For
                    End If
                Next
            Next
        End If

        ' Only the exact value "1" ticks the box; any other value leaves the checkbox as the
        ' designer set it.
        If zoznam1 = "1" Then
            chkVsetkyDni.Checked = True
        End If

        Dim colstyles1 As Collection
        NastavGrid(colstyles1)
        netBrowseDetail1.Init(eBrowseDetailMod.modEditacia, TableZoznam, colstyles1)
        netBrowseDetail1.SetLastColWidth()
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnOdstranit, Main.GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        netBrowseDetail1.ButtonOdstranit.Top = 70
        netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnFilterOn, False)
        NastavTlacidlaBrowse()

        Return True
    End Function

    ''' <summary>
    ''' Add stays enabled at all times, while Remove is enabled only when rows exist, so a remove
    ''' never runs against an empty table.
    ''' </summary>
    Private Sub NastavTlacidlaBrowse()
        netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnVlozit, True)
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

    Private Sub frmDochZamExpFPrer_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Setting pokracuj to False keeps the dialog open, so an empty list is never saved.
        If TableZoznam.Rows.Count = 0 Then
            MsgBox("Nie je zadané žiadne prerušenie pre export intervalov.", MsgBoxStyle.Exclamation)
            pokracuj = False
            Return
        End If
        ButtonOK.Enabled = False
        ButtonZrusit.Enabled = False

        Dim row As DataRow
        Dim zoznam As String
        ' Example: rows A and B give "A|B", the same format that Init splits.
        For Each row In TableZoznam.Rows
            If zoznam = "" Then
                zoznam = row("KodPrerus") & ""
            Else
                zoznam = zoznam & "|" & row("KodPrerus") & ""
            End If
        Next

        Select Case mModZoznam
            Case eModZoznam3.Export16
                Main.Global.WriteAppXML("ExpIntPrerus", zoznam)
                If chkVsetkyDni.Checked Then
                    Main.Global.WriteAppXML("ExpIntPrerusVD", "1")
                Else
                    Main.Global.WriteAppXML("ExpIntPrerusVD", "0")
                End If
            Case eModZoznam3.Export39
                Main.Global.WriteAppXML("ExpIntPrerus39", zoznam)
                If chkVsetkyDni.Checked Then
                    Main.Global.WriteAppXML("ExpIntPrerusVD39", "1")
                Else
                    Main.Global.WriteAppXML("ExpIntPrerusVD39", "0")
                End If
            Case eModZoznam3.Export40
                Main.Global.WriteAppXML("ExpIntPrerus40", zoznam)
                If chkVsetkyDni.Checked Then
                    Main.Global.WriteAppXML("ExpIntPrerusVD40", "1")
                Else
                    Main.Global.WriteAppXML("ExpIntPrerusVD40", "0")
                End If
        End Select

        ZoznamPrer = zoznam
        VsetkyDni = chkVsetkyDni.Checked
    End Sub

    Private Sub frmDochZamExpFPrer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmdochzam.htm")
    End Sub

    ''' <summary>
    ''' The parameter is ByRef so that Init's uninitialised Collection receives the new column set.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim col As CDataGridAColumn
        col = New CDataGridAColumn
        col.MappingName = "KodPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        col.Width = 90
        col.NullText = ""
        colstyles.Add(col)
        col = New CDataGridAColumn
        col.MappingName = "NazovPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        col.Width = 2
        col.NullText = ""
        colstyles.Add(col)
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        ' The picker runs in selection mode with multi-select, raising OnVybranyZaznam for each
        ' chosen record while it is shown; it is disposed and the field is cleared afterwards.
        frmP = New frmPrerusenia
        frmP.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        frmP.MultiVyber = True

        If frmP.Init("", "") Then
            frmP.ShowDialog(Me)
            NastavTlacidlaBrowse()
        End If
        frmP.Dispose()
        frmP = Nothing
    End Sub

    Private Sub frmP_OnVybranyZaznam() Handles frmP.OnVybranyZaznam

        ' Apostrophes are doubled so the filter expression stays valid, for example O'1 becomes
        ' 'O''1'. A count of zero means the code is not yet listed, so duplicates are skipped.
        Dim pocet As Int32 = TableZoznam.Select("KodPrerus='" & CStr(frmP.VybranyObjekt.KodPrerus & "").Replace("'", "''") & "'").Length
        If pocet = 0 Then
            Dim row As DataRow = TableZoznam.NewRow
            row("KodPrerus") = frmP.VybranyObjekt.KodPrerus
            row("NazovPrerus") = frmP.VybranyObjekt.NazovPrerus
            TableZoznam.Rows.Add(row)
        End If

        If TableZoznam.Rows.Count > 0 Then netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        ' Removes the grid's current row, then re-evaluates the button states so that Remove is
        ' disabled once the list is empty.
        TableZoznam.Rows.Remove(netBrowseDetail1.CurrentObject.Row)
        NastavTlacidlaBrowse()
        netBrowseDetail1.GridFocus()
    End Sub
End Class
