' Builds the employee-attendance form's exports and overtime documents. It writes a leave-balance
' sheet from the summary table and the employee list, and opens overtime-order dialogs for the
' selected employee and month. It fills an Excel template with header fields and one row per
' ordered overtime block, built from the day table, the order record and each day's shift
' definition. It emails late-arrival lists grouped by manager, and supplies export column
' callbacks and value-editor layout for the allowance grid. Option Compare Text makes every = and
' <> string comparison here case-insensitive, including employee and manager number matches.
Option Compare Text

Imports CalriTro
Imports CalriTro.CGlobalLibrary
Imports ControlLib
Imports System.Data.OleDb

Imports System.IO
Imports System.Drawing.Imaging

Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exports one row per summary-table employee for an import file. The remaining leave from the
    ''' summary goes into the previous-year column, and the entitlement from the matching aZam entry
    ''' goes into the current-year column.
    ''' </summary>
    Private Sub mnuIneExporZostDov_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIneExporZostDov.Click

        Dim dtExp As New DataTable
        dtExp.Columns.Add("Osobne_cislo", GetType(String))
        dtExp.Columns.Add("PriezMeno", GetType(String))
        dtExp.Columns.Add("DovMinRok", GetType(String))
        dtExp.Columns.Add("DovAktRok", GetType(String))


        Dim rowSum As DataRow
        Dim rowEx As DataRow
        For Each rowSum In mTableSumarDoch.Rows
            rowEx = dtExp.NewRow
            rowEx("Osobne_cislo") = rowSum("OsCislo") & ""
            rowEx("PriezMeno") = rowSum("PriezMeno") & ""
            rowEx("DovMinRok") = rowSum("DovolDniZostSum") & ""
            ' Linear scan of the employee list, stopping at the first match. If no employee
            ' matches, DovAktRok stays DBNull in the exported row.
            For i As Integer = 0 To aZam.Count - 1
                If aZam.Item(i).OsCislo = rowSum("OsCislo") Then
                    rowEx("DovAktRok") = aZam.Item(i).DovolenkaNarok
                    Exit For
                End If
            Next
            dtExp.Rows.Add(rowEx)
        Next

        ' The file name uses the year after the period end, so a period ending in year Y produces
        ' "ImportZamDov" followed by Y+1, ready to import for the following year.
        CGlobalFrm.ExportTableToXLS(Me, "ImportZamDov" & (ObdobieDo.Year + 1), dtExp, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "ZamestnanciDov", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the overtime-order overview for the current employee and the month of ObdobieOd. The
    ''' dialog is shown only when Init reports success.
    ''' </summary>
    Private Sub mnuPrikazNadcasPrehlad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrikazNadcasPrehlad.Click
        Dim frm As New frmPrikazNadcasPrehlad
        frm.OsCislo = mZamestnanec.OsCislo
        frm.Mesiac = ObdobieOd.Month
        frm.Rok = ObdobieOd.Year
        If (frm.Init("", "")) Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing
    End Sub


    ''' <summary>
    ''' Fills an Excel template with the current employee's overtime order for the month of
    ''' ObdobieOd. The template path comes from settings or a file dialog. Header fields are
    ''' collected in aExportPol, and one table row is added per ordered overtime block.
    ''' </summary>
    Private Sub mnuPrikazNadcasTlac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrikazNadcasTlac.Click
        Dim sz As Boolean

        ' Month is zero-padded by taking the last two characters, so month 3 gives "03" and month
        ' 11 gives "11" from "011".
        Dim mOutFile = "Nadcas_" & mZamestnanec.OsCislo & "_" & mZamestnanec.Priezvisko & "_" & mZamestnanec.Meno & "_" & ObdobieOd.Year & Strings.Right("0" & ObdobieOd.Month, 2) & ".xls"

        Dim mSablPrikNadcas = ""
        'nacitat sablonu z nastaveni
        If (GlobalLib.Nastavenia.SablPrikNadcas <> "") AndAlso File.Exists(GlobalLib.Nastavenia.SablPrikNadcas) Then
            mSablPrikNadcas = GlobalLib.Nastavenia.SablPrikNadcas
        End If

        'jestli nebyla sablona pozadana, bude se hledat
        If mSablPrikNadcas = "" Then
            Dim opSablona As OpenFileDialog

            opSablona = New OpenFileDialog
            ' With CheckFileExists off, a name that does not exist can be returned; cancelling the
            ' dialog ends the command without output.
            opSablona.CheckFileExists = False

            opSablona.Title = "Súbor so šablónou"
            opSablona.DefaultExt = "xls"
            opSablona.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"

            If opSablona.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            mSablPrikNadcas = opSablona.FileName
        End If

        If mSablPrikNadcas <> "" Then

            Dim nariadil As String = ""
            If Not mZamestnanec.XXPrikazNadcas Is Nothing Then
                nariadil = mZamestnanec.XXPrikazNadcas.PrikazDovod
            End If


            Dim aExportPol As New ArrayList

            aExportPol.Add(New ExportPol("OSCISLO", mZamestnanec.OsCislo))
            aExportPol.Add(New ExportPol("PRIEZVISKOMENO", GlobalLib.CeleMenoZam(mZamestnanec)))
            aExportPol.Add(New ExportPol("FUNKCIA", mZamestnanec.Funkcia))
            aExportPol.Add(New ExportPol("KODSKUP", mZamestnanec.KodSkup))

            Dim mySkup As New Skupina
            ' Looks up the group name by code, doubling apostrophes in the filter. A positive
            ' result count means a record was found; otherwise an empty name is exported so the
            ' template field is still filled.
            If CGlobalFrm.NacitanieZCiselnika(CType(Nothing, String), "CalriTro.SkupinaOp", "dsSkupina", "KodSkup='" & Replace(mZamestnanec.KodSkup, "'", "''") & "'", mySkup, "", "", "", "", "", False, "") > 0 Then
                aExportPol.Add(New ExportPol("NAZOVSKUP", mySkup.NazovSkup))
            Else
                aExportPol.Add(New ExportPol("NAZOVSKUP", ""))
            End If
            aExportPol.Add(New ExportPol("KODORG", mZamestnanec.KodOrg))

            Dim myOrgStr As New OrgStrukt
            If CGlobalFrm.NacitanieZCiselnika(CType(Nothing, String), "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" & Replace(mZamestnanec.KodOrg, "'", "''") & "'", myOrgStr, "", "", "", "", "", False, "") > 0 Then
                aExportPol.Add(New ExportPol("NAZOVORG", myOrgStr.NazovOrg))
            Else
                aExportPol.Add(New ExportPol("NAZOVORG", ""))
            End If

            aExportPol.Add(New ExportPol("ROK", ObdobieOd.Year))
            aExportPol.Add(New ExportPol("MESIAC", ObdobieOd.Month))

            Dim celyPrikaz As PrikazNadcas
            Dim prikazNadcasTab As New PrikazNadcasOp
            prikazNadcasTab.Init(GlobalLib.DBConnection, False, "", "", False)
            ' Selects the employee's order for the period's year and month; only the first
            ' returned row is used.
            prikazNadcasTab.WhereString = "OsCislo='" & Replace(mZamestnanec.OsCislo, "'", "''") & "' AND " &
                "PrikazNadcasRok=" & ObdobieOd.Year & " AND " &
                "PrikazNadcasMesiac=" & ObdobieOd.Month

            prikazNadcasTab.LoadData()
            ' Without an order for the month, nothing at all is exported, because the template
            ' export below sits inside this branch.
            If prikazNadcasTab.cisDataTable.Rows.Count > 0 Then
                celyPrikaz = prikazNadcasTab.CreateCisObj(prikazNadcasTab.cisDataTable.Rows(0))
                aExportPol.Add(New ExportPol("DOVOD", celyPrikaz.PrikazDovod))

                aExportPol.Add(New ExportPol("NARIADILOSCISLO", celyPrikaz.PrikazNariadilOC))
                Dim myZam As New Zamestnanec
                ' Both the person who ordered the overtime and the person who approved it are
                ' resolved to full names for the header fields.
                CGlobalLibrary.NacitajZam(GlobalLib.DBConnection, celyPrikaz.PrikazNariadilOC, myZam)
                If Not myZam Is Nothing Then
                    aExportPol.Add(New ExportPol("NARIADILPRMENO", GlobalLib.CeleMenoZam(myZam)))
                End If
                aExportPol.Add(New ExportPol("SCHVALILOSCISLO", celyPrikaz.PrikazSchvalilOC))
                Dim myZam2 As New Zamestnanec
                CGlobalLibrary.NacitajZam(GlobalLib.DBConnection, celyPrikaz.PrikazSchvalilOC, myZam2)
                If Not myZam2 Is Nothing Then
                    aExportPol.Add(New ExportPol("SCHVALILPRMENO", GlobalLib.CeleMenoZam(myZam2)))
                End If

                ' Column names are the placeholders the template expects for the repeating table:
                ' day, interval start and end, worked time including overtime, and the overtime
                ' amount.
                Dim dtNadcas As New DataTable
                dtNadcas.Columns.Add("TDEN", GetType(String))
                dtNadcas.Columns.Add("TCASOD", GetType(String))
                dtNadcas.Columns.Add("TCASDO", GetType(String))
                dtNadcas.Columns.Add("TODPRAC", GetType(String))
                dtNadcas.Columns.Add("TNADCAS", GetType(String))

                Dim rowEx As DataRow
                Dim rowDen As DataRow

                Dim doba As Doba
                Dim dobaTab As New DobaOp
                dobaTab.Init(GlobalLib.DBConnection, False, "", "", False)


                Dim nadcasSek As Integer
                Dim OdpracSNadcasom As String = ""

                ' Processes only the current employee's day rows that have a shift code. Each
                ' day's shift definition is reloaded by its KodDoba code.
                For Each rowDen In mTableDennyPrehlad.Rows
                    If rowDen("OsCislo") = mZamestnanec.OsCislo Then

                        If rowDen("DobaPreDen") & "" <> "" Then


                            'vzdy polozka za doba mozný nadcas do
                            If Not dobaTab.cisDataTable Is Nothing Then
                                ' The table is emptied before each reload, so the single-row check
                                ' below counts only rows for this day's shift code.
                                dobaTab.cisDataTable.Clear()
                            End If
                            dobaTab.WhereString = "KodDoba='" & Replace(rowDen("DobaPreDen") & "", "'", "''") & "'"
                            dobaTab.LoadData()
                            If dobaTab.cisDataTable.Rows.Count = 1 Then
                                'cas pre zaciatok, kedy mohol uz nadcas zacat
                                doba = dobaTab.CreateCisObj(dobaTab.cisDataTable.Rows(0))

                                nadcasSek = HMTime.StringToSek(rowDen("NadcasDenny") & "")
                                ' Worked time including overtime is the day's fund plus the daily
                                ' overtime. The same value is reported for both blocks of a day.
                                OdpracSNadcasom = HMTime.TimeAdd(rowDen("Fond") & "", rowDen("NadcasDenny") & "")

                                ' Days without positive overtime, or whose shift type is not "R",
                                ' add no rows.
                                If nadcasSek > 0 Then

                                    If Not doba Is Nothing Then
                                        If doba.TypDoba <> "P" Then
                                            If doba.TypDoba = "R" Then

                                                If rowDen("NadcasPrikazPred") & "" <> "" Then
                                                    rowEx = dtNadcas.NewRow
                                                    rowEx("TDEN") = Format(rowDen("Datum"), "dd.MM.yyyy")
                                                    ' Overtime ordered before the shift ends at the
                                                    ' shift's earliest possible start, CasMoznyOd. Its
                                                    ' start is computed by TimeDiff from that time and
                                                    ' the ordered amount.
                                                    rowEx("TCASOD") = HMTime.TimeDiff(HMTime.FormatHHMM2(doba.CasMoznyOd), rowDen("NadcasPrikazPred") & "")
                                                    Dim NadcasPredSek = HMTime.StringToSek(rowEx("TCASOD"))

                                                    rowEx("TCASDO") = HMTime.FormatHHMM(doba.CasMoznyOd)
                                                    rowEx("TNADCAS") = rowDen("NadcasPrikazPred") & ""

                                                    ' When the same day also has post-shift overtime,
                                                    ' the pre-shift row shows "-". The worked total then
                                                    ' appears only once, on the post-shift row.
                                                    If rowDen("NadcasPrikazPo") & "" = "" Then
                                                        rowEx("TODPRAC") = HMTime.FormatHHMM(OdpracSNadcasom)
                                                    Else
                                                        rowEx("TODPRAC") = "-"
                                                    End If

                                                    dtNadcas.Rows.Add(rowEx)
                                                End If

                                                If rowDen("NadcasPrikazPo") & "" <> "" Then
                                                    rowEx = dtNadcas.NewRow
                                                    rowEx("TDEN") = Format(rowDen("Datum"), "dd.MM.yyyy")
                                                    ' Post-shift overtime ends at the departure time
                                                    ' rounded down to the order's minute step. Its start
                                                    ' is derived from that rounded end and the ordered
                                                    ' amount.
                                                    rowEx("TCASDO") = HMTime.ZaokruhliXNadol(rowDen("Odchod") & "", HMTime.ConvertNumberZaokToConst(celyPrikaz.PrikazPoMinuty), sz, 0, False)
                                                    rowEx("TCASOD") = HMTime.TimeDiff(rowEx("TCASDO"), rowDen("NadcasPrikazPo") & "")
                                                    rowEx("TODPRAC") = HMTime.FormatHHMM(OdpracSNadcasom)
                                                    rowEx("TNADCAS") = rowDen("NadcasPrikazPo") & ""
                                                    dtNadcas.Rows.Add(rowEx)
                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next


                ' Merges the header fields and the overtime table into a copy of the template
                ' saved under the generated file name.
                CGlobalFrm.ExportFormToXLSForm(Me, mSablPrikNadcas, mOutFile, aExportPol, dtNadcas, Nothing)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens the detail dialog for a new overtime order for the current employee and the month of
    ''' ObdobieOd. It is shown only when Init succeeds.
    ''' </summary>
    Private Sub mnuPrikazNadcasNovy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrikazNadcasNovy.Click
        Dim frm As New frmPrikazNadcasDetail

        frm.OsCislo = mZamestnanec.OsCislo
        frm.Mesiac = ObdobieOd.Month
        frm.Rok = ObdobieOd.Year

        If frm.Init Then
            Dim vysl = frm.ShowDialog(Me)
            If vysl = Windows.Forms.DialogResult.OK Then

                Dim xxx As Integer = frm.IDPrikazNadcas

            End If
        End If
        frm = Nothing
    End Sub

    Private Sub mnuPrikazNadcasOprava_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Sends each manager one email listing their employees with late arrivals, using the list
    ''' prepared by SpracujZoznamNeskorychPrichodov. Consecutive rows with the same manager number
    ''' are collected into one text. Every batch is also written to the error log, and send failures
    ''' or a missing manager address are logged as text. It always returns True.
    ''' </summary>
    Public Function SpracovanieExportMailNesk() As Boolean
        Dim dtMailInfo As DataTable
        mDochZam.SpracujZoznamNeskorychPrichodov(dtMailInfo)

        Dim oldVeduci, oldVeduciMail As String
        Dim rowMail As DataRow
        Dim txtMail As String = ""
        Dim poradie As Integer = 0
        Dim zmenaVeduceho As Boolean
        Dim chybovaHl As String

        For Each rowMail In dtMailInfo.Rows
            poradie += 1
            zmenaVeduceho = False
            chybovaHl = ""
            ' The first row seeds the current manager; later rows are compared against it.
            If oldVeduci = "" Then
                oldVeduci = rowMail("VeduciOsCislo") & ""
                oldVeduciMail = rowMail("VeduciMail") & ""
            End If
            ' A changed manager number closes the previous manager's list. The current row is not
            ' appended here but starts the new list after sending.
            If oldVeduci <> rowMail("VeduciOsCislo") Then
                zmenaVeduceho = True
            Else
                If txtMail <> "" Then
                    txtMail &= vbNewLine
                End If
                txtMail = txtMail & rowMail("PriezviskoMenoZam") & " (" & rowMail("OsCisloZam") & ")"
            End If
            ' Example with rows A1, A2, B1: rows 1 and 2 build "A1" and "A2" for A; on row 3 the
            ' change sends A's list and starts B's list with B1. On a last row without a change,
            ' the row is appended first and the list is sent here.
            If zmenaVeduceho Or (poradie = dtMailInfo.Rows.Count) Then
                CGlobalFrm.WriteErrToFile("Neskoré príchody", oldVeduci & " " & oldVeduciMail & vbCrLf & txtMail)
                If oldVeduciMail <> "" Then
                    If Not SendMail(GlobalLib.Nastavenia.MailSMTP, GlobalLib.Nastavenia.MailOdos, oldVeduciMail, "Neskoré príchody", txtMail, Nothing, chybovaHl, GlobalLib.Nastavenia.MailOver, GlobalLib.Nastavenia.MailOverKonto, GlobalLib.Nastavenia.MailOverPwd, GlobalLib.Nastavenia.MailPort, GlobalLib.Nastavenia.MailUseSSL, "2") Then
                        CGlobalFrm.WriteTextToFile("Chyba odoslania mailu: " & chybovaHl)
                    End If
                Else
                    CGlobalFrm.WriteTextToFile("Veduci nema zaevidovany e-mail")
                End If
                ' After sending, the current row's manager becomes the reference and their list
                ' restarts with this row's employee.
                oldVeduci = rowMail("VeduciOsCislo")
                oldVeduciMail = rowMail("VeduciMail")
                txtMail = ""
                txtMail = txtMail & rowMail("PriezviskoMenoZam") & " (" & rowMail("OsCisloZam") & ")"
            End If

        Next

        ' A change of manager on the last row starts a new list that the loop does not flush.
        If zmenaVeduceho Then
            chybovaHl = ""
            CGlobalFrm.WriteErrToFile("Neskoré príchody", oldVeduci & " " & oldVeduciMail & vbCrLf & txtMail)
            If oldVeduciMail <> "" Then
                If Not SendMail(GlobalLib.Nastavenia.MailSMTP, GlobalLib.Nastavenia.MailOdos, oldVeduciMail, "Neskoré príchody", txtMail, Nothing, chybovaHl, GlobalLib.Nastavenia.MailOver, GlobalLib.Nastavenia.MailOverKonto, GlobalLib.Nastavenia.MailOverPwd, GlobalLib.Nastavenia.MailPort, GlobalLib.Nastavenia.MailUseSSL, "2") Then
                    CGlobalFrm.WriteTextToFile("Chyba odoslania mailu: " & chybovaHl)
                End If
            Else
                CGlobalFrm.WriteTextToFile("Veduci nema zaevidovany e-mail")
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Callback for the Excel export that maps an internal column name, case-insensitively, to a
    ''' translated header in NewS. Unknown names keep their original text.
    ''' </summary>
    Private Function NazovStlpcaExpExcel(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLOZAM"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "MENOZAM"
                NewS = GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "ODPRACOVANE"
                NewS = GlobalLib.PrelozTextSlovnik("Odpr.", "")
            Case "PRICHOD"
                NewS = GlobalLib.PrelozTextSlovnik("Príchod", "")
            Case "ODCHOD"
                NewS = GlobalLib.PrelozTextSlovnik("Odchod", "")
            Case "VSTUPDAT"
                NewS = GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "VSTUPCAS"
                NewS = GlobalLib.PrelozTextSlovnik("Čas", "")
            Case "PRERUSENIE"
                NewS = GlobalLib.PrelozTextSlovnik("Prerušenie", "")
#Disable Warning BC42105 ' Funkcia nevráti pre všetky cesty hodnotu
            Case Else
                NewS = OldS
        End Select
#Enable Warning BC42105 ' Funkcia nevráti pre všetky cesty hodnotu
    End Function

    ''' <summary>
    ''' Callback that marks only the personal number, date, time, interruption and name columns as
    ''' visible in the export, matched case-insensitively.
    ''' </summary>
    Private Function ZobrazStlpceExpExcel(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "OSCISLO", "VSTUPDAT", "VSTUPCAS", "PRERUSENIE", "MENOZAM"
                Zobrazit = True
            Case Else
                Zobrazit = False
        End Select
    End Function

#Disable Warning BC42105 ' Funkcia nevráti pre všetky cesty hodnotu
    ''' <summary>
    ''' Callback that sets export column widths. Number, arrival, departure and worked time get 10,
    ''' the name gets cIndColNoPrip, and all others get cInterval.
    ''' </summary>
    Private Function SirkaStlpcaExport01(ByRef OldS As String, ByRef Sirka As Integer) As String
#Enable Warning BC42105 ' Funkcia nevráti pre všetky cesty hodnotu
        Select Case OldS.ToUpper
            Case "OSCISLO"
                Sirka = 10
            Case "MENOZAM"
                Sirka = cIndColNoPrip
            Case "PRICHOD"
                Sirka = 10
            Case "ODCHOD"
                Sirka = 10
            Case "ODPRACOVANE"
                Sirka = 10
            Case Else
                Sirka = cInterval
        End Select
    End Function

    Private Sub mDochZam_OnNezadanyMailNeskPrichod() Handles mDochZam.OnNeskPrichodNezadanyMailVed
    End Sub

    Private Sub mDochZam_OnNeskPrichodNenasloZam(ByRef oznam As String) Handles mDochZam.OnNeskPrichodNenasloZam
    End Sub

    Private Sub mDochZam_OnNeskPrichodNenasloVed() Handles mDochZam.OnNeskPrichodNenasloVed
    End Sub

    Private Sub lblNadcasAktMesiacL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNadcasAktMesiacL.Click

    End Sub

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim xx As New MoneyS3.MoneyData

        xx.Obdobi = New MoneyS3.MoneyDataObdobi
        xx.Obdobi.Mesic = "03"
        xx.Obdobi.Rok = "2017"

        ReDim xx.SeznamZamestnancu(1)
        Dim zz As New MoneyS3.MoneyDataZamestnanec
        zz.OsobniCislo = "123"
        xx.SeznamZamestnancu(0) = zz
        zz = New MoneyS3.MoneyDataZamestnanec
        zz.OsobniCislo = "456"
        xx.SeznamZamestnancu(1) = zz


        Dim ss As New XmlSerializer(GetType(MoneyS3.MoneyData))

        Dim wr As New System.IO.StreamWriter("c:\xsd\vystup.xml")
        ss.Serialize(wr, xx)
        wr.Close()
    End Sub

    ''' <summary>
    ''' Exports the summary table mTableSumarCD under the name "ExportSumarCdPd".
    ''' </summary>
    Private Sub cmdExcelCdPd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcelCdPd.Click
        CGlobalFrm.ExportTableToXLS(Me, "ExportSumarCdPd", mTableSumarCD, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' current is late-bound, so row.item is resolved at run time. The row's allowance type selects
    ''' the editor layout and its abbreviation fills the label.
    ''' </summary>
    Private Sub gridSumarnePriplatky_OnShowDetail(ByVal current As Object) Handles gridSumarnePriplatky.OnShowDetail
        If Not current Is Nothing Then
            NastavPodlaTypu(current.row.item("InePriplTyp") & "")
            lblSkr.Text = current.row.item("InePriplSkr") & ""
        End If

    End Sub

    ''' <summary>
    ''' Shows the value editor that matches the allowance type and places the abbreviation label 5
    ''' pixels to its right. Any other type code leaves the previous layout unchanged.
    ''' </summary>
    Private Sub NastavPodlaTypu(ByVal typ As String)
        Select Case typ
            ' "CA" uses the time editor and hides the text editor.
            Case "CA"
                eHodnText.Visible = False
                eHodnCas.Visible = True
                lblSkr.Left = eHodnCas.Left + eHodnCas.Width + 5
            ' "TX" is free text of up to 500 characters, left-aligned, in a 160-pixel box.
            Case "TX"
                eHodnText.Visible = True
                eHodnCas.Visible = False

                eHodnText.TextBoxMaxLength = 500
                eHodnText.Width = 4 * 40

                eHodnText.TextBoxWidth = 4 * 40
                eHodnText.AcceptableChars = ""
                eHodnText.NumericValue = False
                eHodnText.TextBox.TextAlign = HorizontalAlignment.Left

                lblSkr.Left = eHodnText.Left + eHodnText.Width + 5

            ' "DC" is a right-aligned number with up to 10 integer and 3 decimal places in a
            ' 100-pixel box.
            Case "DC"
                eHodnText.Visible = True
                eHodnCas.Visible = False
                eHodnText.AcceptableChars = ""
                eHodnText.NumericValue = True
                eHodnText.IntPlaces = 10
                eHodnText.DecimalPlaces = 3
                eHodnText.Width = 4 * 25
                eHodnText.TextBox.TextAlign = HorizontalAlignment.Right

                eHodnText.TextBoxWidth = 4 * 25
                lblSkr.Left = eHodnText.Left + eHodnText.Width + 5

            ' "CC" is the same numeric layout as "DC" but with no decimal places.
            Case "CC"
                eHodnText.Visible = True
                eHodnCas.Visible = False
                eHodnText.AcceptableChars = ""
                eHodnText.NumericValue = True
                eHodnText.IntPlaces = 10
                eHodnText.DecimalPlaces = 0
                eHodnText.Width = 4 * 25
                eHodnText.TextBox.TextAlign = HorizontalAlignment.Right

                eHodnText.TextBoxWidth = 4 * 25
                lblSkr.Left = eHodnText.Left + eHodnText.Width + 5
        End Select


    End Sub


End Class
