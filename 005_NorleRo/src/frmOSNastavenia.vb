' Edits the shared order-system settings in Main.GlobalLib.Nastavenia.NastaveniaOS and the list of
' access records shown in gridPristup. Init must run before the form is shown: it copies each
' setting into its control and loads the grid through OSPristupOp, using column styles built by
' NastavGrid. On confirm, OnPotvrdClick writes every control back into the same settings object,
' with checkboxes stored as "1"/"0" strings, and saves to the database only when PristPrava is
' "4". The grid handlers open frmOSPristup or delete a row, then reload the grid through
' MyCisAndControlRefresh.
Option Compare Text

Imports CalriTro

Partial Public Class frmOSNastavenia
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Only ever checks a checkbox, and only when its setting is "1"; any other value leaves the
    ''' checkbox in its designer state. It always returns True.
    ''' </summary>
    Public Function Init() As Boolean

        If Main.GlobalLib.Nastavenia.NastaveniaOS.VedZmenaObj = "1" Then chkVedZmenaObj.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.SprZmenaObj = "1" Then chkSprZmenaObj.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.ObjPondVPiatok = "1" Then chkObjPondVPiatok.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.VydajSoNe = "1" Then chkVydajSoNe.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.PoUlozObjZatv = "1" Then chkPoUlozObjZatv.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.ZobrPocetObjVPrit = "1" Then chkZobrPocetObjVPrit.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.NezobrazitCisloJL = "1" Then chkNezobrazitCisloJL.Checked = True
        eKontr1a.tbText = Main.GlobalLib.Nastavenia.NastaveniaOS.Kontr1a
        eKontr1b.tbText = Main.GlobalLib.Nastavenia.NastaveniaOS.Kontr1b
        eKontr1Oznam.tbText = Main.GlobalLib.Nastavenia.NastaveniaOS.Kontr1Oznam
        eCislaJedal1a.tbText = Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1a
        eCislaJedal1b.tbText = Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1b

        eCislaJLFarba1.tbText = Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1Z
        ' The colour is stored as the string form of a Color.ToArgb integer, as written by
        ' OnPotvrdClick. An empty or non-numeric value leaves the label's designer colour
        ' unchanged.
        If Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1F <> "" Then

            If IsNumeric(Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1F) Then
                Dim farba As Integer = CType(Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1F, Integer)
                lblCislaJLFarba1.BackColor = Color.FromArgb(farba)
            End If
        End If
        eMaxPocetJedal.tbText = Main.GlobalLib.Nastavenia.NastaveniaOS.MaxPocetJedal
        ' A stored zero leaves the field blank. On confirm, a blank field fails IsNumeric and is
        ' written back as 0, so zero round-trips as blank.
        If Main.GlobalLib.Nastavenia.NastaveniaOS.MaxPocetObj1Den > 0 Then eMaxPocetObj1Den.tbText = Main.GlobalLib.Nastavenia.NastaveniaOS.MaxPocetObj1Den

        ' Font sizes 7 to 15 use the same text for display (Kod1) and value (Kod2). The stored
        ' ObjedFontVelk string is matched against Kod2 to preselect an entry.
        Dim col As New ArrayList
        col.Add(New CStringString("7", "7"))
        col.Add(New CStringString("8", "8"))
        col.Add(New CStringString("9", "9"))
        col.Add(New CStringString("10", "10"))
        col.Add(New CStringString("11", "11"))
        col.Add(New CStringString("12", "12"))
        col.Add(New CStringString("13", "13"))
        col.Add(New CStringString("14", "14"))
        col.Add(New CStringString("15", "15"))
        Me.cboObjedFontVelk.DataSource = col
        cboObjedFontVelk.DisplayMember = "Kod1"
        cboObjedFontVelk.ValueMember = "Kod2"
        cboObjedFontVelk.SelectedValue = Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontVelk

        ' i tracks each family's index and j keeps the index of the family whose name matches the
        ' stored font, ignoring case. If no family matches, j stays 0 and the first installed font
        ' is selected.
        Dim i As Integer = 0
        Dim j As Integer = 0
        For Each FontFamily As System.Drawing.FontFamily In System.Drawing.FontFamily.Families
            cboObjedFontNazov.Items.Add(FontFamily.Name)
            If FontFamily.Name.ToUpper = Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov.ToUpper Then
                j = i
            End If
            i = i + 1
        Next
        cboObjedFontNazov.SelectedIndex = j

        ' Loads the access records with the same OSPristupOp calls that MyCisAndControlRefresh
        ' uses later, so the first load and each reload show the same query.
        Dim data As New OSPristupOp
        data.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        data.LoadData(data.SQLBrowse)
        ' Left unassigned here; NastavGrid fills it through its ByRef parameter before
        ' gridPristup.Init receives it.
        Dim colstyles As Collection
        NastavGrid(colstyles)
        gridPristup.EnableMultiSelection = False
        gridPristup.Init(ControlLib.eBrowseDetailMod.modEditacia, data.cisDataTable, colstyles)
        gridPristup.SetAutoColWidth(1, False)

        If Main.GlobalLib.Nastavenia.NastaveniaOS.NarokZobrazit = "1" Then chkNarokZobrazit.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.NarokPodlaPracDni = "1" Then chkNarokPodlaPracDni.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.NarokAjSviatok = "1" Then chkNarokAjSviatok.Checked = True

        If Main.GlobalLib.Nastavenia.NastaveniaOS.NarokOdpOdprDni04 = "1" Then chkNarokOdpOdprDni04.Checked = True
        If Main.GlobalLib.Nastavenia.NastaveniaOS.PocetVydajPolovica = "1" Then chkPocetVydajPolovica.Checked = True

        Return True
    End Function

    ''' <summary>
    ''' Replaces the ByRef argument with a new collection of five column styles: personal number,
    ''' name, and three flag columns. Each flag column draws an image chosen per cell by
    ''' FormatujStav rather than showing the raw value.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim col As ControlLib.CDataGridAColumn

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "OsCislo"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        col.Width = 70
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "X_MenoPriez"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko meno", "")
        col.Width = 2
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "PPJedCis"
        col.HeaderText = "Číselníky"
        col.DataFormatter = AddressOf FormatujStav
        col.NullText = ""
        col.Alignment = HorizontalAlignment.Center
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = AddressOf FormatujStav
        col.ImageList = ImageList1
        ' ImageIndex 1 is the default image; FormatujStav sets the index for each cell.
        col.ImageIndex = 1
        col.DrawImage = True
        col.Width = 80
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "PPJedListok"
        col.HeaderText = "Jedálny lístok"
        col.DataFormatter = AddressOf FormatujStav
        col.NullText = ""
        col.Alignment = HorizontalAlignment.Center
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = AddressOf FormatujStav
        col.ImageList = ImageList1
        col.ImageIndex = 1
        col.DrawImage = True
        col.Width = 80
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "PPJedObjed"
        col.HeaderText = "Objednávky"
        col.DataFormatter = AddressOf FormatujStav
        col.NullText = ""
        col.Alignment = HorizontalAlignment.Center
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = AddressOf FormatujStav
        col.ImageList = ImageList1
        col.ImageIndex = 1
        col.DrawImage = True
        col.Width = 80
        colstyles.Add(col)

    End Sub

    ''' <summary>
    ''' Sets the ByRef imgIndex: a cell value of "1" selects image 0 and any other value selects
    ''' image 1. It has no Return statement, so the string result is Nothing, and only imgIndex
    ''' carries the outcome.
    ''' </summary>
    Private Function FormatujStav(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If CStr(o) = "1" Then
            imgIndex = 0
        Else
            imgIndex = 1
        End If

    End Function

    Private Sub frmOSNastavenia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Borrows the icon from frmMain's resources so this dialog shows the same icon.
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

    End Sub

    Private Sub frmOSNastavenia_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Writes every control back into the in-memory settings object, whatever the user's rights.
    ''' Other code reading NastaveniaOS therefore sees the new values even when nothing is saved to
    ''' the database. pokracuj is never changed.
    ''' </summary>
    Private Sub frmOSNastavenia_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        If chkVedZmenaObj.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.VedZmenaObj = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.VedZmenaObj = "0"
        End If
        If chkSprZmenaObj.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.SprZmenaObj = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.SprZmenaObj = "0"
        End If
        If chkObjPondVPiatok.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.ObjPondVPiatok = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.ObjPondVPiatok = "0"
        End If
        If chkVydajSoNe.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.VydajSoNe = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.VydajSoNe = "0"
        End If
        If chkPoUlozObjZatv.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.PoUlozObjZatv = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.PoUlozObjZatv = "0"
        End If
        If chkZobrPocetObjVPrit.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.ZobrPocetObjVPrit = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.ZobrPocetObjVPrit = "0"
        End If

        If chkNezobrazitCisloJL.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.NezobrazitCisloJL = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.NezobrazitCisloJL = "0"
        End If

        Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1a = Me.eCislaJedal1a.tbText
        Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1b = Me.eCislaJedal1b.tbText

        Main.GlobalLib.Nastavenia.NastaveniaOS.Kontr1a = Me.eKontr1a.tbText
        Main.GlobalLib.Nastavenia.NastaveniaOS.Kontr1b = eKontr1b.tbText
        Main.GlobalLib.Nastavenia.NastaveniaOS.Kontr1Oznam = Me.eKontr1Oznam.tbText

        ' A non-numeric entry is replaced by 10, both in the box and in the setting. IsNumeric
        ' also accepts decimals, which CInt rounds: "12.7" is stored as 13.
        If Not IsNumeric(eMaxPocetJedal.tbText) Then eMaxPocetJedal.tbText = 10
        Main.GlobalLib.Nastavenia.NastaveniaOS.MaxPocetJedal = CInt(eMaxPocetJedal.tbText)

        If Not IsNumeric(eMaxPocetObj1Den.tbText) Then eMaxPocetObj1Den.tbText = 0
        Main.GlobalLib.Nastavenia.NastaveniaOS.MaxPocetObj1Den = CInt(eMaxPocetObj1Den.tbText)

        ' The stored values come from the selected combo entries: the Kod2 string for size and the
        ' family name for font. Init reads both back to preselect them.
        Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontVelk = Me.cboObjedFontVelk.SelectedValue
        Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov = Me.cboObjedFontNazov.SelectedItem

        If Me.chkNarokZobrazit.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.NarokZobrazit = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.NarokZobrazit = "0"
        End If
        If Me.chkNarokPodlaPracDni.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.NarokPodlaPracDni = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.NarokPodlaPracDni = "0"
        End If
        If Me.chkNarokAjSviatok.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.NarokAjSviatok = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.NarokAjSviatok = "0"
        End If

        If Me.chkNarokOdpOdprDni04.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.NarokOdpOdprDni04 = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.NarokOdpOdprDni04 = "0"
        End If

        If Me.chkPocetVydajPolovica.Checked Then
            Main.GlobalLib.Nastavenia.NastaveniaOS.PocetVydajPolovica = "1"
        Else
            Main.GlobalLib.Nastavenia.NastaveniaOS.PocetVydajPolovica = "0"
        End If

        Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1Z = Me.eCislaJLFarba1.tbText
        ' Stores the label's current colour, which may have been changed by
        ' cmdCislaJLFarba1_Click, as an ARGB integer that Init parses back with Color.FromArgb.
        Dim farba As Integer = lblCislaJLFarba1.BackColor.ToArgb
        Main.GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1F = farba

        ' ulozene stays False unless the database save runs, so message "116" appears only after a
        ' successful save by a user whose PristPrava is "4". The LastWNastavOS parameter is
        ' written inside the same branch, whatever the save returns.
        Dim ulozene As Boolean
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            ulozene = Main.GlobalLib.UlozNastaveniaOSDoDB()
            CGlobalFrm.WriteDBParamServerTime("LastWNastavOS", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez)
        End If

        If ulozene Then CMsgText.MessageWDS("116", "", "", "")

    End Sub

    ''' <summary>
    ''' Puts the combo's font choices into the shared settings only while the frmOSObjednavanie
    ''' preview is open, then restores the saved values. The preview can then show unconfirmed
    ''' choices without them staying in effect if the user cancels.
    ''' </summary>
    Private Sub cmdJL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJL.Click
        Dim OsObjedFontNazov As String = Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov
        Dim OsObjedFontVelk As String = Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontVelk
        Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov = Me.cboObjedFontNazov.SelectedItem
        Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontVelk = Me.cboObjedFontVelk.SelectedValue

        Dim frm As New frmOSObjednavanie
        Dim today As Date = Date.Today
        ' Moves the preview's start date back to the Monday of the current week. Sunday (0) is
        ' first raised to 7, so it maps back 6 days to the previous Monday rather than forward.
        ' For example, Wednesday (3) gives an offset of -(3 - 1) = -2, which is Monday.
        Dim coldate As Integer = today.DayOfWeek
        If coldate < DayOfWeek.Monday Then coldate += 7
        Dim oldDayOfWeek As Integer = 0 - (coldate - DayOfWeek.Monday)
        Dim datum As Date = today.AddDays(oldDayOfWeek)

        frm.DatumOd = datum
        If frm.Init("") Then frm.ShowDialog(Me)
        frm = Nothing

        Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov = OsObjedFontNazov
        Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontVelk = OsObjedFontVelk
    End Sub

    ''' <summary>
    ''' Turns the selected grid row into an OSPristup and opens frmOSPristup for its OsCislo. The
    ''' grid reloads after the dialog closes, whatever the user did in it.
    ''' </summary>
    Private Sub gridPristup_OnOpravit() Handles gridPristup.OnOpravit
        Dim frm As New frmOSPristup()

        ' An empty grid has no current row, so the handler exits before building any object.
        If Me.gridPristup.CurrentObject.row Is Nothing Then Exit Sub
        Dim cisOp As New OSPristupOp
        Dim CisObj As OSPristup
        If FrmCreateCisObj(Me.gridPristup.CurrentObject.Row, CisObj, cisOp) Then
            frm.OsCislo = CisObj.OsCislo
            If frm.Init() Then frm.ShowDialog(Me)
            frm = Nothing

            Me.MyCisAndControlRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Makes a late-bound call to CisOp.CreateCisObj, so any operation object with that method can
    ''' be passed. A general exception is wrapped in a CDSException tagged with the form name and
    ''' method. Both kinds of exception are reported to the user, and False tells the caller to skip
    ''' the edit or delete.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    Private Sub gridPristup_OnOdstranit() Handles gridPristup.OnOdstranit
        Dim frm As New frmOSPristup()

        If Me.gridPristup.CurrentObject.row Is Nothing Then Exit Sub
        Dim cisOp As New OSPristupOp
        cisOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Dim CisObj As OSPristup
        If FrmCreateCisObj(Me.gridPristup.CurrentObject.Row, CisObj, cisOp) Then
            Try

                ' Deletes only when the confirmation message "101" returns Yes. The Finally block
                ' runs either way, returning the grid to its first row and restoring the cursor.
                If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                    cisOp.DeleteRecord(CisObj)
                    MyCisAndControlRefresh()
                End If

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-gridPristup_OnOdstranit"))
            Finally
                gridPristup.SetGridPosition(0)
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' An empty OsCislo opens frmOSPristup for a new record. The grid reloads afterwards even if
    ''' the dialog was cancelled.
    ''' </summary>
    Private Sub gridPristup_OnVlozit() Handles gridPristup.OnVlozit
        Dim frm As New frmOSPristup()
        frm.OsCislo = ""
        If frm.Init() Then frm.ShowDialog()
        frm = Nothing
        MyCisAndControlRefresh()
    End Sub

    ''' <summary>
    ''' Suspends grid binding, builds a fresh OSPristupOp, reloads it with the same browse query,
    ''' rebinds, and re-sizes column 1. Errors are shown to the user and return False. In every case
    ''' the grid returns to row 0 and the cursor is reset.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        Me.gridPristup.SuspendBinding()
        Try

            Dim LocOP As New OSPristupOp()
            LocOP.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            LocOP.LoadData(LocOP.SQLBrowse)
            Me.gridPristup.SetDataBinding(LocOP.cisDataTable)
            Me.gridPristup.SetAutoColWidth(1, False)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-MyCisAndControlRefresh"))
            Return False
        Finally
            gridPristup.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' These ByRef overloads have empty bodies; the work for each grid event is done by the
    ''' parameterless handlers above.
    ''' </summary>
    Private Sub gridPristup_OnOdstranit(ByRef obj As Object) Handles gridPristup.OnOdstranit

    End Sub

    Private Sub gridPristup_OnOpravit(ByRef obj As Object) Handles gridPristup.OnOpravit

    End Sub

    Private Sub gridPristup_OnVlozit(ByRef obj As Object) Handles gridPristup.OnVlozit

    End Sub

    ''' <summary>
    ''' Only the label's colour changes here. The colour reaches the settings when the user
    ''' confirms, through ToArgb in OnPotvrdClick.
    ''' </summary>
    Private Sub cmdCislaJLFarba1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCislaJLFarba1.Click
        Dim result As DialogResult = Me.dlgColor.ShowDialog(Me)
        If result = DialogResult.OK Then
            lblCislaJLFarba1.BackColor = dlgColor.Color
        End If
    End Sub

End Class
