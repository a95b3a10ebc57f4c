' A dialog that exports the caller's TableHZM to an Excel or CSV file using the layout picked in
' lstSablony. The caller sets the public fields and calls Init before showing the form. Confirming
' picks the file type and calls VyberZostavyAExport. That method shows a progress window and hands
' the table to CGlobalFrm.ExportTableToXLS, together with three callbacks that decide column
' visibility, header text and cell values. Option Compare Text makes every string "=" comparison
' in the file case-insensitive.
Option Compare Text

Imports CalriTro.CGlobalLib
Imports CalriTro.CGlobalDB
Imports CalriTro.CGlobalData
Imports CRptGlobal
Imports SelvelioDBMain.DBMain

Public Class frmZamHZMExp

    Inherits System.Windows.Forms.Form

    Public ObdobieOd As Date
    Public ObdobieDo As Date
    Public OsCislo As String
    Public dbConn As CalriTro.CDBConnection

    ''' <summary>
    ''' Set in cmdPotvrd_Click just before each export and read only by VyberZostavyAExport.
    ''' </summary>
    Private TypSuboru As CGlobalFrm.TypExcel

    ''' <summary>
    ''' Passed to the export unchanged, so it must be filled before the user confirms.
    ''' </summary>
    Public TableHZM As DataTable

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Must run before the form is shown, because the template list starts empty. It always returns
    ''' True.
    ''' </summary>
    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)
        ' The description texts are fixed Slovak strings, so the description label and box are
        ' hidden for any other language.
        If Main.GlobalLib.Nastavenia.Language <> "SK" Then
            Label3.Visible = False
            txtPopis.Visible = False
        End If
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("EHS1", "1  - Prehľad zaevidovaných údajov"))
        ' Selecting index 0 raises SelectedIndexChanged, which fills txtPopis for the first
        ' template.
        lstSablony.SelectedIndex = 0
        Return True
    End Function


    Private Sub lstSablony_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSablony.SelectedIndexChanged
        ' Only template 0 has a description. Any other index clears the box.
        Select Case lstSablony.SelectedIndex
            Case 0
                txtPopis.Text = "Základný prehľad všetkých zaevidovaných údajov"
            Case Else
                txtPopis.Text = ""
        End Select
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If opExcel.Checked Then
            TypSuboru = CGlobalFrm.TypExcel.xls
        Else
            TypSuboru = CGlobalFrm.TypExcel.csv
        End If
        ' The selected list index chooses the export layout in VyberZostavyAExport.
        Call VyberZostavyAExport(OsCislo, lstSablony.SelectedIndex)
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub


    Private Sub frmZamHZMExp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub

    Private Sub VyberZostavyAExport(ByVal sOsCislo As String, ByVal IndexZostavy As Integer)
        Dim frm As frmInfoCL

        frm = New frmInfoCL
        Try

            Dim tab As New DataTable
            frm.Owner = Me
            frm.Init("Prebieha spracovanie údajov")
            ' The export runs on the UI thread, so DoEvents lets the progress window paint before
            ' the work blocks it.
            Application.DoEvents()

            frm.Show()
            Application.DoEvents()

            Select Case IndexZostavy
                Case 0
                    ' Template 0 passes the three methods below as delegates, and each one returns
                    ' its result through ByRef parameters.
                    CGlobalFrm.ExportTableToXLS(Me, "HospStred", TableHZM, 0, 0, AddressOf Me.ViditelnyStlpec0, AddressOf Me.NazovStlpca0, AddressOf Me.FormatExport0, TypSuboru)

                Case Else

                    ' Any index other than 0 only shows a notice and exports nothing.
                    MsgBox("V tejto verzii neprístupné.", MsgBoxStyle.Information)

            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
            ' Setting frm to Nothing here keeps the release after End Try from running a second time.
            If Not frm Is Nothing Then frm.Dispose() : frm = Nothing
        End Try
        ' Releases the progress window after a normal run. The catch block has already set frm to
        ' Nothing, so it is not released twice.
        If Not frm Is Nothing Then frm.Dispose() : frm = Nothing
    End Sub

    ''' <summary>
    ''' The result comes back in NewS. TRVANIECISLO text is converted with CDec using the current
    ''' culture, so "1,5" becomes 1.5 under Slovak settings, while non-numeric text throws. Other
    ''' columns pass through unchanged.
    ''' </summary>
    Private Function FormatExport0(ByRef ColName As String, ByRef OldS As String, ByRef NewS As Object) As String

        If ColName.ToUpper = "TRVANIECISLO" Then
            NewS = CDec(OldS)
        Else
            NewS = OldS
        End If

    End Function

    ''' <summary>
    ''' Sets Zobrazit to False for the listed internal and name-part columns and to True for every
    ''' other column.
    ''' </summary>
    Private Function ViditelnyStlpec0(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Dim s As String
        s = Col.ToUpper

        If s = "IDZAMHZM" Then Zobrazit = False : Exit Function

        If s = "TITUL_P" Then Zobrazit = False : Exit Function
        If s = "IDPRAC" Then Zobrazit = False : Exit Function

        If s = "PRIEZVISKO" Then Zobrazit = False : Exit Function
        If s = "MENO" Then Zobrazit = False : Exit Function
        If s = "TITUL_Z" Then Zobrazit = False : Exit Function
        If s = "SVIATOK" Then Zobrazit = False : Exit Function

        If s = "ZMENAHZM" Then Zobrazit = False : Exit Function
        If s = "TRVANIEHZM" Then Zobrazit = False : Exit Function
        If s = "KODORG" Then Zobrazit = False : Exit Function

        Zobrazit = True
    End Function

    ''' <summary>
    ''' Maps known column names to translated headers through the dictionary lookup, and unknown
    ''' names keep their original text.
    ''' </summary>
    Private Function NazovStlpca0(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper

            Case "OSCISLO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")

            Case "DATUMHZM" : NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")

            Case "TRVANIECISLO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
            Case "PRIEZVISKOMENOZMENA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Zaevidoval", "")

            Case "KODHOSPODSTRED" : NewS = Main.GlobalLib.PrelozTextSlovnik("Kód hospodárskeho strediska", "")
            Case "NAZOVHOSPODSTRED" : NewS = Main.GlobalLib.PrelozTextSlovnik("Hospodárske stredisko", "")
            Case "KODZAKAZKA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Kód zákazky", "")
            Case "POZNHZM" : NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")

            Case "PRIEZVISKOMENO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Titul, priezvisko, meno", "")

            ' DEN gets a fixed header without the translation lookup.
            Case "DEN" : NewS = "Deň"
            Case Else
                NewS = OldS
        End Select
    End Function


End Class
