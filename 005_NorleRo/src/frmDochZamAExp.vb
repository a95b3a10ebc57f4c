' Offers nine attendance reports in a template list, asks for the chosen report's filter in a
' second dialog, builds a DataTable from closed monthly records (dsUzav, dsUzavPrer), daily
' records (dsDochZamA) and employee data, and passes it to CGlobalFrm.ExportTableToXLS as xls or
' csv. The caller sets the public period fields and OsCislo and then calls Init, which fills the
' list and restores the last used template. On confirmation, cmdPotvrd_Click stores the choice and
' the file type, and VyberZostavyAExport maps the list index to an Export_ function. That function
' fills the table and the file name through ByRef arguments and tells the caller whether to
' export. Option Compare Text makes every string =, <>, Select Case and default InStr comparison
' in this file case-insensitive.
Option Compare Text
Imports CalriTro

Public Class frmDochZamAExp

    ''' <summary>
    ''' Period defaults that are copied into each filter dialog before it is shown; the values the
    ''' dialog returns, not these, go into the queries.
    ''' </summary>
    Public ObdobieOd As Date
    Public ObdobieDo As Date
    Public aZam As ArrayList
    Public SpracovaniePodla As CGlobalLibrary.eSpracovaniePodla
    ''' <summary>
    ''' When non-empty, VratWhereZoznamZam and Export_1 limit their employee query to this one
    ''' personal number instead of applying the logged-in user's access rights.
    ''' </summary>
    Public OsCislo As String
    Public OrgUtvar As String
    Public Skupina As String
    Public ZoznamOrg As ArrayList
    Public ZoznamSkup As ArrayList

    ''' <summary>
    ''' Set in cmdPotvrd_Click before any export runs and passed to every ExportTableToXLS call, so
    ''' a report uses the format selected when the user confirmed.
    ''' </summary>
    Private TypSuboru As CGlobalFrm.TypExcel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Adds the templates in a fixed order, and their positions are the indexes VyberZostavyAExport
    ''' switches on, so reordering or inserting an item changes which export runs. Returns True
    ''' whenever it completes.
    ''' </summary>
    Public Function Init() As Boolean
        Dim Idx As Integer

        '##Preklad formulara
        Call [Global].JazykovaVerzia(Me)

        '-zoznam sablon
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ01", "1  - Prehľad vybraných prerušení"))
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ02", "2  - Prehľad nadčasov"))
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ03", "3  - Sumarizačný prehľad čerpania nadčasov a náhradného voľna"))
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ04", "4  - Sumarizačný prehľad rozdielov voči fondu"))
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ05", "5  - Prehľad vybraných prerušení so zoznamom dní"))
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ06", "6  - Výkaz preplatených nadčasov"))
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ07", "7  - Sumarizačný prehľad trvania vybraných prerušení"))
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ08", "8  - Prehľad pomeru trvania telepráce"))
        lstSablony.Items.Add(GlobalLib.PrelozTextID("EXUZ09", "9  - Prehľad dní s chybným vyhodnotením"))

        ' Selecting 0 first gives the list a valid selection, and SelectedIndexChanged fires,
        ' before the stored index is applied.
        lstSablony.SelectedIndex = 0
        '-default posledny export
        If IsNumeric(GlobalLib.Nastavenia.LastUzavExp) = True Then
            Idx = CInt(GlobalLib.Nastavenia.LastUzavExp)
            If Idx > lstSablony.Items.Count - 1 Then Idx = 0
        Else
            Idx = 0
        End If
        lstSablony.SelectedIndex = Idx
        Return True
    End Function

    ''' <summary>
    ''' Runs on every selection change, including the two programmatic ones in Init, and passes the
    ''' new index on to NastavMoznostiExportu.
    ''' </summary>
    Private Sub lstSablony_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSablony.SelectedIndexChanged
        '-vymena popisu
        Select Case lstSablony.SelectedIndex
            Case 0 'old:14
                txtPopis.Text = ""
            Case 1 'old:26
                txtPopis.Text = ""
            Case 2 'old:26
                txtPopis.Text = ""
            Case 3 'old:26
                txtPopis.Text = ""
            Case Else
                txtPopis.Text = ""
        End Select
        '-moznosti exportu
        NastavMoznostiExportu(lstSablony.SelectedIndex)
    End Sub


    Private Sub NastavMoznostiExportu(ByVal Index As Integer)

    End Sub

    ''' <summary>
    ''' The index is saved to the in-memory settings and to the database parameter LastUzavExp
    ''' before the export starts, so the choice is kept even if the user cancels the filter dialog
    ''' or the export fails.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        '-typ suboru
        If opExcel.Checked = True Then
            TypSuboru = CGlobalFrm.TypExcel.xls
        Else
            TypSuboru = CGlobalFrm.TypExcel.csv
        End If
        '-ulozenie default hodnoty
        GlobalLib.Nastavenia.LastUzavExp = lstSablony.SelectedIndex
        CGlobalFrm.WriteDBParamOznam("LastUzavExp", GlobalLib.Nastavenia.LastUzavExp)
        ' The form's OsCislo is forwarded as sOsCislo. Where the exports restrict to one employee,
        ' they read the OsCislo field directly.
        Call VyberZostavyAExport(OsCislo, lstSablony.SelectedIndex)
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        ' Only sets the dialog result; for a modally shown form this closes it.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmDochZamAExp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-ikona aplikacie
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub

#Region " Funkcie na naplnanie rozpisy rozpisu - setCS "

    ''' <summary>
    ''' Runs the report at IndexZostavy behind a "processing" info window, which is closed on both
    ''' the normal and the error path. sOsCislo is passed on to the export functions.
    ''' </summary>
    Private Sub VyberZostavyAExport(ByVal sOsCislo As String, ByVal IndexZostavy As Integer)
        ' Owned by this form, so it stays above it while the export runs synchronously.
        Dim Frm As New frmInfoCL
        ' Passed ByRef to the chosen export. Export_04 and Export_2 add columns to this instance,
        ' the others replace it with their own table, and ExportTableToXLS receives whatever the
        ' export left here.
        Dim TableUdaje As DataTable 'obsahuje udaje pre export

        ' Only Export_04 and Export_2 return the confirmed period through these, because for cases
        ' 0, 4 and 2 the file name is built here and not inside the export.
        Dim ObdOd As Date
        Dim ObdDo As Date
        Dim KodPrerus As String 'export po zostavy (kody vybratych prerusneni)
        Dim filename As String

        Try
            TableUdaje = New DataTable
            '-formular - upozornenie
            Frm.Owner = Me
            Frm.Init("Prebieha spracovanie údajov", True, False, False)
            ' Calling DoEvents before and after Show lets the info window handle its pending paint
            ' messages. The export below runs on the UI thread and blocks the message loop until
            ' it ends.
            Application.DoEvents()
            Frm.Show()
            Application.DoEvents()

            ' The cases follow the list order from Init. Indexes 0 and 4 share Export_04, and 4
            ' adds day columns. Indexes 1 to 3 call Export_1, Export_2 and Export_3, and 5 to 8
            ' call Export_05 to Export_08. Case Else catches any other index, such as -1 when
            ' nothing is selected.
            Select Case IndexZostavy
                Case 0, 4
                    '-Export 01: Prehlad vybraneho prerusenia
                    If Export_04(sOsCislo, TableUdaje, ObdOd, ObdDo, KodPrerus, IndexZostavy) = True Then
                        ' The pattern is ExportU01_, then a second underscore, the start yyyyMM,
                        ' an underscore, the end yyyyMM, an underscore and the interruption code
                        ' as the dialog returned it.
                        filename = "ExportU01_" & "_" & Format(ObdOd, "yyyyMM") & "_" & Format(ObdDo, "yyyyMM") & "_" & KodPrerus
                        ' NazovStlpcaExp is passed as the header callback, so the flat column
                        ' names of Export_04 get translated captions.
                        Call CGlobalFrm.ExportTableToXLS(Me, filename, TableUdaje, 0, 0, Nothing, _
                            AddressOf NazovStlpcaExp, Nothing, TypSuboru, Nothing, "", _
                            True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, _
                            "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 1
                    '-Export 2: Prehlad nadcasov (O-03)
                    If Export_1(sOsCislo, TableUdaje, filename) = True Then
                        ' Month columns from Export_1 carry the xxxxxCE, xxxxxPR and xxxxxPL
                        ' prefixes, so the prefix-aware NazovStlpcaExp1a3 is passed here and for
                        ' Export_3.
                        Call CGlobalFrm.ExportTableToXLS(Me, filename, TableUdaje, 0, 0, Nothing, _
                            AddressOf NazovStlpcaExp1a3, Nothing, TypSuboru, Nothing, "", _
                            True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, _
                            "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 2
                    '-Export 3: Čerpanie NV - nadčasy (O-08)
                    If Export_2(sOsCislo, TableUdaje, ObdOd, ObdDo) = True Then
                        ' Export_2 does not set a file name, so it is built here from the period
                        ' Export_2 returned through ObdOd and ObdDo.
                        filename = "ExportU03__" & Format(ObdOd, "yyyyMM") & "_" & Format(ObdDo, "yyyyMM")
                        Call CGlobalFrm.ExportTableToXLS(Me, filename, TableUdaje, 0, 0, Nothing, _
                                        AddressOf NazovStlpcaExp, Nothing, TypSuboru, Nothing, "", _
                                        True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                        "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 3
                    '-Export 04: Rozdiely voci fondu (O-9)
                    If Export_3(sOsCislo, TableUdaje, filename) = True Then
                        Call CGlobalFrm.ExportTableToXLS(Me, filename, TableUdaje, 0, 0, Nothing, _
                            AddressOf NazovStlpcaExp1a3, Nothing, TypSuboru, Nothing, "", _
                            True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, _
                            "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 5
                    '-Export 05: Zoznam dni
                    If Export_05(sOsCislo, TableUdaje, filename) Then
                        ' Differs from the other calls by passing 6 instead of 0 in the fifth
                        ' argument and the workbook name ExportU05.xls where the others pass an
                        ' empty string.
                        Call CGlobalFrm.ExportTableToXLS(Me, filename, TableUdaje, 0, 6, Nothing, _
                            Nothing, Nothing, TypSuboru, Nothing, "", _
                            True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, _
                            "ExportU05.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 6
                    '-Export 06: Vykaz nadcasov za prerusenie
                    If Export_06(sOsCislo, TableUdaje, filename) Then
                        ' Passes the text KodPrerus, which is also the name of a column in the
                        ' Export_06 table, in the position where the other calls pass an empty
                        ' string.
                        Call CGlobalFrm.ExportTableToXLS(Me, filename, TableUdaje, 0, 0, Nothing, _
                            Nothing, Nothing, TypSuboru, Nothing, "", _
                            True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, _
                            "", False, Nothing, "KodPrerus", Nothing, Nothing)
                    End If
                ' Export_07 needs the telework interruption code. Without it the report is skipped
                ' before the filter dialog opens, and Exit Select still reaches the closing of the
                ' info form below.
                Case 7
                    '-Export 07: Sumarizacia dvoch prerusenti
                    If GlobalLib.Nastavenia.PrerusTELEP = "" Then
                        MsgBox("Nenastavené prerušenie pre teleprácu.", MsgBoxStyle.Exclamation)
                        Exit Select
                    End If
                    If Export_07(sOsCislo, TableUdaje, filename) Then
                        Call CGlobalFrm.ExportTableToXLS(Me, filename, TableUdaje, 0, 0, Nothing, _
                            Nothing, Nothing, TypSuboru, Nothing, "", _
                            True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, _
                            "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 8
                    '-Export 07: Pomer telepracu
                    If Export_08(sOsCislo, TableUdaje, filename) Then
                        ' Export_08 returns its loaded error-day table itself, with the Popis
                        ' column already filled.
                        Call CGlobalFrm.ExportTableToXLS(Me, filename, TableUdaje, 0, 0, Nothing, _
                            Nothing, Nothing, TypSuboru, Nothing, "", _
                            True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, _
                            "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case Else
                    MsgBox("V tejto verzii neprístupné.", MsgBoxStyle.Information)
            End Select

        Catch ex As Exception
            '-chyba
            MsgBox(ex.Message)

            ' Frm is cleared here so the block after Try does not close it a second time. Errors
            ' caught inside the exports' loading steps are shown there and do not reach this
            ' handler. Errors from the filter dialogs or from ExportTableToXLS do reach it.
            If Frm IsNot Nothing Then
                Call Frm.Close()
                Frm = Nothing
            End If
        End Try

        '-info
        If Frm IsNot Nothing Then
            Call Frm.Close()
            Frm = Nothing
        End If
    End Sub

#Region " Funkcie pre jednotlive exporty "

    '========================================================================================
    '-Export 01 - Prehlad vybraneho prerusenia (new: 04)
    '========================================================================================
    Private Function NazovStlpcaExp(ByRef OldS As String, ByRef NewS As String) As String
        ' Header callback for ExportTableToXLS that hands the caption back through the ByRef NewS.
        ' The name is upper-cased before matching, so OsCislo and OSCISLO map alike. Names without
        ' an entry, such as Rok and Mesiac from Export_04, are passed through unchanged.
        Select Case OldS.ToUpper
            Case "OSCISLO" : NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO" : NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            Case "PRERUSENIE" : NewS = GlobalLib.PrelozTextSlovnik("Kód prerušenia", "")
            Case "SKRATKAPRERUS" : NewS = GlobalLib.PrelozTextSlovnik("Skratka prerušenia", "")
            Case "KODSPOSOBSNIM" : NewS = GlobalLib.PrelozTextSlovnik("Manuálne/Emulátor", "")

            Case "VSTUPDAT" : NewS = GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "VSTUPCAS" : NewS = GlobalLib.PrelozTextSlovnik("Čas", "")
            Case "PRIEZMENOEVID" : NewS = GlobalLib.PrelozTextSlovnik("Zaevidoval", "")

            Case "ROZDIELSUM" : NewS = GlobalLib.PrelozTextSlovnik("Rozdiel", "")
            Case "ORG" : NewS = GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            Case "KODPRERUS" : NewS = GlobalLib.PrelozTextSlovnik("Prerušenie", "")
            Case "PRERCAS" : NewS = GlobalLib.PrelozTextSlovnik("Trvanie - čas", "")
            Case "PRERCISLO" : NewS = GlobalLib.PrelozTextSlovnik("Trvanie - des. číslo", "")
            Case "POCETDNI" : NewS = GlobalLib.PrelozTextSlovnik("Počet dní", "")
            Case "ZOZNAMDNI" : NewS = GlobalLib.PrelozTextSlovnik("Zoznam dní", "")

            Case "PREPLATENENADCASY" : NewS = GlobalLib.PrelozTextSlovnik("Preplatené nadčasy", "")
            Case "CERPNV" : NewS = GlobalLib.PrelozTextSlovnik("Čerpanie NV", "")
            Case Else
                NewS = OldS  'povodny nazov
        End Select
    End Function

    '========================================================================================
    '-Export 02, 03 a 04 - Prehlad nadcasov (O-05), Čerpanie NV - nadčasy (O-08), a Rozdiely voci fondu (O-09)
    '========================================================================================
    Private Function NazovStlpcaExp1a3(ByRef OldS As String, ByRef NewS As String) As String
        ' Hands the caption back through NewS, like NazovStlpcaExp. Fixed columns get translated
        ' captions. Month columns are decoded from their prefix: xxxxxCE, xxxxxPR, xxxxxPL and
        ' xxxxxROZ become the suffixes Celkom, Prenos, Preplatenie and Rozdiel. For example,
        ' xxxxxPL followed by MM_YYYY becomes MM YYYY Preplatenie.
        Select Case OldS.ToUpper
            Case "OSCISLO" : NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO" : NewS = GlobalLib.PrelozTextSlovnik("Priezvisko a meno", "")
            Case "ORG" : NewS = GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            Case Else
                ' InStr(...) = 1 requires the marker at the very start of the name. Replace then
                ' removes every occurrence of the marker and turns each underscore into a space,
                ' both case-insensitively.
                If InStr(OldS, "xxxxxCE", CompareMethod.Text) = 1 Then
                    NewS = Replace(OldS, "xxxxxCE", "", , , CompareMethod.Text) & " Celkom"
                    NewS = Replace(NewS, "_", " ", , , CompareMethod.Text)
                ElseIf InStr(OldS, "xxxxxPR", CompareMethod.Text) = 1 Then
                    NewS = Replace(OldS, "xxxxxPR", "", , , CompareMethod.Text) & " Prenos"
                    NewS = Replace(NewS, "_", " ", , , CompareMethod.Text)
                ElseIf InStr(OldS, "xxxxxPL", CompareMethod.Text) = 1 Then
                    NewS = Replace(OldS, "xxxxxPL", "", , , CompareMethod.Text) & " Preplatenie"
                    NewS = Replace(NewS, "_", " ", , , CompareMethod.Text)
                ElseIf InStr(OldS, "xxxxxROZ", CompareMethod.Text) = 1 Then
                    NewS = Replace(OldS, "xxxxxROZ", "", , , CompareMethod.Text) & " Rozdiel"
                    NewS = Replace(NewS, "_", " ", , , CompareMethod.Text)
                Else
                    ' SumarRozdiel from Export_3 has no marker and keeps its name.
                    NewS = OldS  'povodny nazov
                End If
        End Select
    End Function

    Private Function Export_04(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, _
                            ByRef ObdOd As Date, ByRef ObdDo As Date, ByRef KodPrerus As String, ByVal IndexZostavy As Integer) As Boolean

        ' Lists one closed interruption per employee and month. It shows frmUzavExportFilter1
        ' prefilled with the form's period and then copies back the period, the interruption code
        ' and the employee filter. It returns False only when the dialog is not confirmed. Once
        ' confirmed it returns True even if the connection is closed or loading fails, so the
        ' caller exports whatever rows were added. The caller's table is extended in place.
        Dim FrmF As frmUzavExportFilter1
        Dim SQLStr As String
        Dim WhereS As String
        Dim Where2S As String
        Dim WhereZamOrgSkup As String

        Dim PrerUzavOp As CBaseClass
        Dim UzavObdOp As CBaseClass

        '-filto
        FrmF = New frmUzavExportFilter1
        FrmF.ObdobieOd = ObdobieOd
        FrmF.ObdobieDo = ObdobieDo
        Call FrmF.Init()

        If FrmF.ShowDialog(Me) = DialogResult.OK Then
            '-vytvotm paramtre
            ObdOd = FrmF.ObdobieOd
            ObdDo = FrmF.ObdobieDo
            KodPrerus = FrmF.Prerus
            WhereZamOrgSkup = FrmF.WhereZamOrgSkup

            '-create columns
            TableUdaje.Columns.Add("OsCislo", GetType(String))
            TableUdaje.Columns.Add("PriezMeno", GetType(String))
            TableUdaje.Columns.Add("Org", GetType(String))
            TableUdaje.Columns.Add("Rok", GetType(String))
            TableUdaje.Columns.Add("Mesiac", GetType(String))
            TableUdaje.Columns.Add("KodPrerus", GetType(String))
            TableUdaje.Columns.Add("PrerCas", GetType(String))
            TableUdaje.Columns.Add("PrerCislo", GetType(Decimal))
            ' Only list position 4, the variant with a day list, gets the day-count and day-list
            ' columns; both are filled further down under the same condition.
            If IndexZostavy = 4 Then
                TableUdaje.Columns.Add("PocetDni", GetType(Decimal))
                TableUdaje.Columns.Add("ZoznamDni", GetType(String))
            End If

            '--WHERE pre obdobie (Od, Do)
            WhereS = ""
            ' Year*100+Month turns a month into one sortable integer. December of year Y gives
            ' Y*100+12 and January of Y+1 gives Y*100+101, so integer order matches calendar order
            ' and the range test needs just two comparisons on RokUzav and MesiacUzav.
            Dim PeriodaOd As Integer = ObdOd.Year * 100 + ObdOd.Month
            Dim PeriodaDo As Integer = ObdDo.Year * 100 + ObdDo.Month
            Call CGlobalLibrary.VytvorWhere(WhereS, "((RokUzav * 100) + MesiacUzav ", ">=", CStr(PeriodaOd), ")", False, "AND")
            Call CGlobalLibrary.VytvorWhere(WhereS, "((RokUzav * 100) + MesiacUzav ", "<=", CStr(PeriodaDo), ")", False, "AND")

            '-SELECT celeho pickListu
            SQLStr = "select * from dsUzavPrer " & _
                    "left join dsZamestnanec on (dsUzavPrer.OsCislo = dsZamestnanec.OsCislo) " & _
                    "where KodPrerus='" & Replace(KodPrerus, "'", "''") & "'"
            ' The interruption code is embedded with its apostrophes doubled. The period and the
            ' dialog's employee filter are appended only when non-empty. Rows are ordered by
            ' surname, personal number, year and month, which becomes the row order of the export.
            If WhereS <> "" Then SQLStr &= " AND " & WhereS
            If WhereZamOrgSkup <> "" Then SQLStr &= " AND " & WhereZamOrgSkup
            SQLStr &= " ORDER BY dsZamestnanec.Priezvisko ASC,dsZamestnanec.OsCislo ASC, dsUzavPrer.RokUzav ASC, dsUzavPrer.MesiacUzav ASC "

            '- vytvorenie tabulky
            Where2S = ""
            Dim DRow As DataRow
            Dim DRow2 As DataRow
            Dim ZoznamDniS As String
            Dim PocetDniF As Decimal
            Dim FondTime As Decimal
            Dim PrerusTime As Decimal
            Dim TVar As String
            Dim PrerusZoznam() As String
            Dim PrerusP() As String
            Dim din As DataRow

            '--load udajov
            PrerUzavOp = New CBaseClass

            ' The operation object only runs the prepared SELECT, and loading is tried only while
            ' the shared connection reports Open.
            Call PrerUzavOp.Init(GlobalLib.DBConnection, False, "", "", False)
            If GlobalLib.DBConnection.GetStateConn = ConnectionState.Open Then
                Try
                    '--nacitanie
                    Call PrerUzavOp.LoadData(SQLStr)
                    ' Each closed-interruption record becomes one output row. The employee join
                    ' lets CeleMenoZam format the name from the same row.
                    For Each DRow In PrerUzavOp.cisDataTable.Rows
                        DRow2 = TableUdaje.NewRow
                        ZoznamDniS = ""
                        PocetDniF = 0
                        DRow2("OsCislo") = DRow("OsCislo")
                        DRow2("PriezMeno") = GlobalLib.CeleMenoZam(DRow)
                        DRow2("Org") = DRow("KodOrg")
                        ' The month is zero-padded to two characters: 3 becomes "03", and 12
                        ' becomes "012", cut to "12".
                        DRow2("Mesiac") = Strings.Right("0" & DRow("MesiacUzav"), 2)
                        DRow2("Rok") = DRow("RokUzav")
                        DRow2("KodPrerus") = DRow("KodPrerus") & ""
                        DRow2("PrerCas") = DRow("DlzkaUzavPrer")
                        ' The duration is kept both as the stored text and as a two-place decimal
                        ' string from StringToDesCisloStr, which is converted on assignment
                        ' because the column is typed Decimal.
                        DRow2("PrerCislo") = HMTime.StringToDesCisloStr(DRow("DlzkaUzavPrer") & "", 2, True, False)
                        If IndexZostavy = 4 Then
                            '-zoznam dni (z kalendara)
                            Dim zOdD As String = CGlobalLibrary.MakeSQLDateFormat(DateSerial(DRow("RokUzav"), DRow("MesiacUzav"), 1))
                            Dim zDoD As String = CGlobalLibrary.MakeSQLDateFormat(DateSerial(DRow("RokUzav"), DRow("MesiacUzav"), System.DateTime.DaysInMonth(DRow("RokUzav"), DRow("MesiacUzav"))))

                            '-vratenie denne zaznamy podla zoznamu - dsDochZamA
                            Where2S = _
                            "select Fond, Datum, ZoznamPrerus from dsDochZamA " & _
                            "where OsCislo='" & DRow("OsCislo") & "' " & _
                                    "AND ZoznamPrerus like '%" & Replace(KodPrerus, "'", "''") & "%' AND " & _
                                    "Datum>='" & zOdD & "' AND Datum<='" & zDoD & "' " & _
                            "order by Datum ASC "
                            ' The LIKE with %code% only narrows the daily rows. A longer code that
                            ' contains this one also matches, and the exact comparison of the
                            ' split entries below drops it.
                            UzavObdOp = New CBaseClass
                            Call UzavObdOp.Init(GlobalLib.DBConnection, False, "", "", False)
                            Call UzavObdOp.LoadData(Where2S)
                            For Each din In UzavObdOp.cisDataTable.Rows
                                ' Fond and the interruption time go through the same HMTime
                                ' conversion, so their quotient is the interruption's share of
                                ' that day's Fond.
                                FondTime = HMTime.StringToDesCislo(din("Fond") & "", -1)

                                ' ZoznamPrerus holds entries separated by |, each with a code and
                                ' a time separated by ;. Entries that do not split into exactly
                                ' two parts are ignored.
                                PrerusZoznam = Split(din("ZoznamPrerus") & "", "|")
                                For Each TVar In PrerusZoznam
                                    PrerusP = Split(TVar, ";")
                                    If PrerusP.Length = 2 Then
                                        ' This is an exact code comparison, case-insensitive under
                                        ' Option Compare Text. Each matching entry adds the date
                                        ' again, so a day that lists the code twice appears twice.
                                        If PrerusP(0) = KodPrerus Then
                                            PrerusTime = HMTime.StringToDesCislo(PrerusP(1), -1)

                                            If ZoznamDniS <> "" Then ZoznamDniS &= ", "
                                            ZoznamDniS &= Format(din("Datum"), "dd.MM.yyyy")

                                            ' If Fond converts to 8 and the interruption to 4, the
                                            ' day adds 0.5, and two such days give 1.0. A day with
                                            ' zero or negative Fond still appears in the date list
                                            ' but adds nothing, which also avoids dividing by
                                            ' zero.
                                            If FondTime > 0 Then
                                                PocetDniF += (PrerusTime / FondTime)
                                            End If
                                        End If
                                    End If
                                Next
                            Next

                            ' The accumulated share is rounded to two decimal places by
                            ' zaokruhlenie2 before it is stored.
                            DRow2("PocetDni") = CGlobalLibrary.zaokruhlenie2(PocetDniF, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2)
                            DRow2("ZoznamDni") = ZoznamDniS

                            UzavObdOp = Nothing

                        End If

                        '--pridanie do exportu
                        TableUdaje.Rows.Add(DRow2)
                    Next
                Catch ex As Exception
                    ' A load error is shown here and not rethrown. Rows added before it stay in
                    ' the table, and the function still returns True below.
                    MsgBox("Pri exporte došlo k chybe:" & vbNewLine & ex.Message)
                End Try
            End If

            Return True
        Else
            Return False
        End If

    End Function

    '========================================================================================
    '-Export 05 - Vykaz preplatenych nadcasov
    '========================================================================================
    Private Function Export_05(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef filename As String) As Boolean
        'Columns
        'PriezMeno
        'OsCislo
        'Zaradenie
        'NadcasCelkom
        'NadcasPreplat
        Dim PrerUzavOp As UzavOp
        Dim din As DataRow
        Dim DRow2 As DataRow
        Dim SQLstr As String
        Dim Mesiac As Integer
        Dim Rok As Integer
        Dim Priznak As Boolean

        Dim FrmF As frmObd

        ' Reports paid overtime for one month. The caller's table is replaced by a new one with
        ' five columns, and frmObd is prefilled with the month and year of ObdobieOd. The result
        ' stays False unless the dialog is confirmed, the connection is open and the load
        ' completes.
        TableUdaje = New DataTable
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("Zaradenie", GetType(String))
        TableUdaje.Columns.Add("NadcasCelkom", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPreplat", GetType(Decimal))

        '-filto
        FrmF = New frmObd
        FrmF.Mesiac = ObdobieOd.Month
        FrmF.Rok = ObdobieOd.Year
        Call FrmF.Init()

        If FrmF.ShowDialog(Me) = DialogResult.OK Then
            Mesiac = FrmF.Mesiac
            Rok = FrmF.Rok
            Dim OdD As Date
            Dim DoD As Date
            ' OdD and DoD span the chosen month and are used only for the file name, so both print
            ' the same yyyyMM there.
            OdD = DateSerial(Rok, Mesiac, 1)
            DoD = DateSerial(Rok, Mesiac, System.DateTime.DaysInMonth(Rok, Mesiac))

            '-load tabuliek
            PrerUzavOp = New UzavOp(False)
            Call PrerUzavOp.Init(GlobalLib.DBConnection, False, "", "", False)

            ' With a closed connection no branch assigns the result, so it keeps the Boolean
            ' default False and nothing is exported.
            If GlobalLib.DBConnection.GetStateConn = ConnectionState.Open Then
                Try
                    SQLstr = "" & _
                        "select z.Priezvisko, " & _
                                "z.Meno, " & _
                                "z.Titul_p, " & _
                                "z.Titul_z, " & _
                                "dsUzav.OsCislo, " & _
                                "z.Funkcia, " & _
                                "NadcasPreplat2," & _
                                "NadcasPreplat3, " & _
                                "Pol7Uzav, " & _
                                "NadcasPrenosUzav " & _
                    "from dsUzav  left join dsZamestnanec z on (dsUzav.OsCislo = z.OsCislo) " & _
                        " WHERE (NadcasPreplat2 is not null OR " & _
                                "NadcasPreplat3 is not null) " & _
                        " AND RokUzav=" & Rok & _
                        " AND MesiacUzav=" & Mesiac
                    '-pristup
                    Dim WhereS As String
                    ' Adds the logged-in user's employee access condition on alias z when there is
                    ' one. Only months where at least one paid-overtime field is not null are
                    ' selected.
                    WhereS = GlobalLib.WherePrePristupKZamestnancom("z")
                    If WhereS <> "" Then SQLstr = SQLstr & " AND " & WhereS

                    ' Clears any rows left in the operation's table before the new load.
                    If PrerUzavOp.cisDataTable IsNot Nothing Then PrerUzavOp.cisDataTable.Clear()
                    Call PrerUzavOp.LoadData(SQLstr)

                    For Each din In PrerUzavOp.cisDataTable.Rows
                        ' NadcasCelkom adds both paid-overtime fields and the carried-over
                        ' overtime; NadcasPreplat adds only the two paid fields. Each value passes
                        ' through VratZapCasUzav or VratZapCasUzavBrowse and then
                        ' StringToDesCislo. For example, paid 2 and 3 with a carry-over of 1 give
                        ' NadcasCelkom 6 and NadcasPreplat 5.
                        DRow2 = TableUdaje.NewRow
                        DRow2("PriezMeno") = GlobalLib.CeleMenoZam(din)
                        DRow2("OsCislo") = din("OsCislo")
                        DRow2("Zaradenie") = din("Funkcia")
                        '--celkom nadcasy
                        DRow2("NadcasCelkom") = HMTime.StringToDesCislo(HMTime.VratZapCasUzav(din("NadcasPreplat2") & "", Priznak), -1) + _
                            HMTime.StringToDesCislo(HMTime.VratZapCasUzav(din("NadcasPreplat3") & "", Priznak), -1) + _
                            HMTime.StringToDesCislo(HMTime.VratZapCasUzavBrowse(din("NadcasPrenosUzav") & "", Priznak), -1)
                        '--preplatene = len PL ostava lebo celkom obsahuje PR aj N1
                        DRow2("NadcasPreplat") = HMTime.StringToDesCislo(HMTime.VratZapCasUzav(din("NadcasPreplat2") & "", Priznak), -1) + _
                            HMTime.StringToDesCislo(HMTime.VratZapCasUzav(din("NadcasPreplat3") & "", Priznak), -1)

                        TableUdaje.Rows.Add(DRow2)
                    Next

                    ' Both dates lie in the same month, so the name repeats one yyyyMM.
                    filename = "ExportU05_PreplatNadcas_" & Format(OdD, "yyyyMM") & "_" & Format(DoD, "yyyyMM")
                    Export_05 = True
                Catch ex As Exception
                    MsgBox("Pri exporte došlo k chybe:" & vbNewLine & ex.Message)
                    Export_05 = False
                End Try
            End If
        Else
            Export_05 = False
        End If
    End Function



    '========================================================================================
    '-Export 06 - Výkaz nadcasov za prerusenie (nadcasy)
    '========================================================================================
    Private Function Export_06(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef filename As String) As Boolean

        Dim PrerUzavOp As UzavOp
        Dim din As DataRow
        Dim DRow2 As DataRow
        Dim SQLstr As String

        Dim FrmF As frmObdUzavExpA
        Dim Mesiac1 As Integer
        Dim Rok1 As Integer
        Dim Mesiac2 As Integer
        Dim Rok2 As Integer
        Dim TS As String

        Dim VolbaZam As frmObdUzavExpA.eVolbaZam
        Dim ZoznamOrgSkup As String
        Dim ZoznamPrerus As String
        Dim ObdOd As Integer
        Dim ObdDo As Integer
        Dim WhereS As String
        Dim TS1 As String
        Dim OdD As Date
        Dim DoD As Date

        ' Totals closed interruption durations per employee, month and code. It builds a new table
        ' for the caller and shows frmObdUzavExpA prefilled with the form's period as a month
        ' range. It returns True only after a completed load with the connection open.
        TableUdaje = New DataTable
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("OsCislo2", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("KodOrg", GetType(String))
        TableUdaje.Columns.Add("KodSkup", GetType(String))
        TableUdaje.Columns.Add("KodPrerus", GetType(String))
        TableUdaje.Columns.Add("Rok", GetType(Int16))
        TableUdaje.Columns.Add("Mesiac", GetType(Int16))
        TableUdaje.Columns.Add("TrvanieCas", GetType(String))
        TableUdaje.Columns.Add("TrvanieCislo", GetType(Decimal))


        '-filto
        FrmF = New frmObdUzavExpA
        FrmF.MesiacOd = ObdobieOd.Month
        FrmF.RokOd = ObdobieOd.Year
        FrmF.MesiacDo = ObdobieDo.Month
        FrmF.RokDo = ObdobieDo.Year
        Call FrmF.Init()

        If FrmF.ShowDialog(Me) = DialogResult.OK Then
            Mesiac1 = FrmF.MesiacOd
            Rok1 = FrmF.RokOd
            Mesiac2 = FrmF.MesiacDo
            Rok2 = FrmF.RokDo
            ' VolbaZam selects the employee filter: all employees, the org units in ZoznamOrgSkup,
            ' or otherwise the groups in that same list.
            VolbaZam = CType(FrmF.VolbaZam, frmObdUzavExpA.eVolbaZam)
            ZoznamOrgSkup = CType(FrmF.ZoznamOrgSkup, String)
            ZoznamPrerus = CType(FrmF.ZoznamPrerus, String)

            '-ziskame WHERE
            WhereS = ""
            ' Uses the same Year*100+Month key as Export_04, here on alias UZP. OdD and DoD are
            ' used only for the file name.
            ObdOd = Rok1 * 100 + Mesiac1
            ObdDo = Rok2 * 100 + Mesiac2
            Call CGlobalLibrary.VytvorWhere(WhereS, "((UZP.RokUzav * 100) + UZP.MesiacUzav ", ">=", CStr(ObdOd), ")", False, "AND")
            Call CGlobalLibrary.VytvorWhere(WhereS, "((UZP.RokUzav * 100) + UZP.MesiacUzav ", "<=", CStr(ObdDo), ")", False, "AND")

            OdD = DateSerial(Rok1, Mesiac1, 1)
            DoD = DateSerial(Rok2, Mesiac2, System.DateTime.DaysInMonth(Rok2, Mesiac2))

            '-load tabuliek
            PrerUzavOp = New UzavOp(False)
            Call PrerUzavOp.Init(GlobalLib.DBConnection, False, "", "", False)

            If GlobalLib.DBConnection.GetStateConn = ConnectionState.Open Then
                Try
                    '-setSQL
                    TS = ""
                    ' OsCislo2 is selected only when DB_Zam2 is on and is copied only then;
                    ' otherwise that column stays empty. The fragment sits between z.OsCislo and
                    ' the next comma, giving "z.OsCislo , z.OsCislo2 , z.KodOrg".
                    If GlobalLib.Nastavenia.DB_Zam2 = True Then TS = ", z.OsCislo2 "

                    SQLstr = "" & _
                        "select z.Priezvisko, " & _
                                "z.Meno, " & _
                                "z.Titul_p, " & _
                                "z.Titul_z, " & _
                                "z.OsCislo " & _
                                TS & ", " & _
                                "z.KodOrg, " & _
                                "z.KodSkup, " & _
                                "UZP.KodPrerus, " & _
                                "UZP.RokUzav, " & _
                                "UZP.MesiacUzav, " & _
                                " UZP.DlzkaUzavPrer " & _
                    " from dsUzavPrer UZP " & _
                        " left join dsZamestnanec z on (UZP.OsCislo = z.OsCislo) " & _
                        " WHERE " & WhereS
                    ' An empty interruption list adds no code filter, so every interruption in the
                    ' period is exported.
                    If ZoznamPrerus <> "" Then
                        TS1 = " AND UZP.KodPrerus IN (" & CGlobalLibrary.VratZoznamPreIn(ZoznamPrerus) & ")"
                        SQLstr = SQLstr & TS1
                    End If
                    TS1 = ""
                    ' VsetciZam adds no condition, Org filters on KodOrg, and any other choice
                    ' filters on KodSkup using the same list.
                    If VolbaZam = frmObdUzavExpA.eVolbaZam.VsetciZam Then
                        TS1 = ""
                    ElseIf VolbaZam = frmObdUzavExpA.eVolbaZam.Org Then
                        TS1 = " AND z.KodOrg IN (" & CGlobalLibrary.VratZoznamPreIn(ZoznamOrgSkup) & ")"
                    Else
                        TS1 = " AND z.KodSkup IN (" & CGlobalLibrary.VratZoznamPreIn(ZoznamOrgSkup) & ")"
                    End If
                    If TS1 <> "" Then SQLstr = SQLstr & TS1

                    '-pristup
                    Dim WhereP As String
                    ' The logged-in user's access restriction on alias z is appended when it
                    ' yields a condition.
                    WhereP = GlobalLib.WherePrePristupKZamestnancom("z")
                    If WhereP <> "" Then SQLstr = SQLstr & " AND " & WhereP

                    If PrerUzavOp.cisDataTable IsNot Nothing Then PrerUzavOp.cisDataTable.Clear()
                    Call PrerUzavOp.LoadData(SQLstr)

                    For Each din In PrerUzavOp.cisDataTable.Rows
                        DRow2 = TableUdaje.NewRow
                        DRow2("OsCislo") = din("OsCislo")
                        If GlobalLib.Nastavenia.DB_Zam2 = True Then DRow2("OsCislo2") = din("OsCislo2")
                        DRow2("PriezMeno") = GlobalLib.CeleMenoZam(din)
                        DRow2("KodOrg") = din("KodOrg")
                        DRow2("KodSkup") = din("KodSkup")
                        DRow2("KodPrerus") = din("KodPrerus")
                        DRow2("Rok") = din("RokUzav")
                        DRow2("Mesiac") = din("MesiacUzav")
                        DRow2("TrvanieCas") = din("DlzkaUzavPrer")
                        ' The stored duration is normalised by ConvertCasUzavNormCas and then
                        ' converted to a decimal number.
                        DRow2("TrvanieCislo") = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(din("DlzkaUzavPrer") & ""), -1)
                        TableUdaje.Rows.Add(DRow2)
                    Next

                    ' The prefix ExportU07_SumarPrerus matches the list caption numbered 7, not
                    ' the function's own number.
                    filename = "ExportU07_SumarPrerus_" & Format(OdD, "yyyyMM") & "_" & Format(DoD, "yyyyMM")

                    Export_06 = True
                Catch ex As Exception
                    MsgBox("Pri exporte došlo k chybe:" & vbNewLine & ex.Message)
                    Export_06 = False
                End Try
            End If
        Else
            Export_06 = False
        End If

    End Function

    '========================================================================================
    '-Export 07 - Sumarizacia dvoch prerusenti
    '========================================================================================
    Private Function Export_07(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef filename As String) As Boolean
        Dim FrmF As frmUzavExportFilter7
        Dim DatumOd As Date
        Dim DatumDo As Date

        ' Computes the telework ratio per employee: worked time, overtime and telework time over
        ' the chosen dates, and telework as a percentage of worked time minus overtime.
        ' frmUzavExportFilter7 supplies the dates, the employee choice and an optional
        ' KodPracCinn. It returns True only after the employee loop ends with the connection open.
        ' The caller has already checked that PrerusTELEP is set.
        TableUdaje = New DataTable
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("OsCislo2", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Odprac", GetType(String))
        TableUdaje.Columns.Add("Nadcas", GetType(String))
        TableUdaje.Columns.Add("Telepraca", GetType(String))
        TableUdaje.Columns.Add("Pomer", GetType(String))

        '-filto
        FrmF = New frmUzavExportFilter7
        Call FrmF.Init()

        If FrmF.ShowDialog(Me) = DialogResult.OK Then
            Dim Mesiac1 As Integer
            Dim Rok1 As Integer
            Dim Mesiac2 As Integer
            Dim Rok2 As Integer
            Dim VolbaZam As frmObdUzavExpA.eVolbaZam
            Dim ZoznamOrgSkup As String
            Dim ZoznamKodPracCinn As String = ""
            DatumOd = FrmF.DatumOd
            DatumDo = FrmF.DatumDo
            '-ak zadane cele obdobie - teda od prveho do posledneho pre "DatumOd" a "DatumDo"
            Dim CeleObdobie As Boolean = False
            ' CeleObdobie is true when the range starts on a 1st and ends on the last day of its
            ' end month, so closed monthly records alone can answer it. The 1st of one month to
            ' the 30th of a 30-day month qualifies; a start on the 2nd does not.
            If DatumOd.Day = 1 And DatumDo.Day = System.DateTime.DaysInMonth(DatumDo.Year, DatumDo.Month) Then CeleObdobie = True

            Mesiac1 = FrmF.DatumOd.Month
            Rok1 = FrmF.DatumOd.Year
            Mesiac2 = FrmF.DatumDo.Month
            Rok2 = FrmF.DatumDo.Year
            VolbaZam = CType(FrmF.VolbaZam, frmObdUzavExpA.eVolbaZam)
            ZoznamOrgSkup = CType(FrmF.ZoznamOrgSkup, String)
            ZoznamKodPracCinn = FrmF.KodPracCinn

            Dim RokTyzdOd As Integer
            Dim RokTyzdDo As Integer
            Dim WhereS1 As String = ""
            Dim din As DataRow
            Dim P As Integer = 1
            ' The month count from HMTime.MonthDifference decides below how a partial range is
            ' read. Under 2, it comes only from daily records. At 2 or more, it is split into
            ' daily edges and closed middle months.
            Dim PocetMes As Integer = HMTime.MonthDifference(DatumOd, DatumDo)
            Dim ZamCol As ArrayList
            Dim ZamObj As Zamestnanec
            Dim maxV As String

            '-load tabuliek    
            If GlobalLib.DBConnection.GetStateConn = ConnectionState.Open Then
                Try
                    Dim newRow As DataRow
                    Dim ZamestnanecObj As CBaseClass
                    Dim Pravidla As String

                    '- nova verzia
                    ZamestnanecObj = New ZamestnanecOp()
                    Dim Order As String = "Priezvisko ASC, Meno ASC"
                    ZamestnanecObj.TableName = "dsZamestnanec"

                    '-nacitanie obdobie - nastavenie zamestnanci
                    Pravidla = GlobalLib.WhereAktivnyAZobrazovanyZam(DatumOd, DatumDo, "dsZamestnanec")

                    '-volba zamestnancov
                    Dim zWhere As String = ""
                    If VolbaZam = frmObdUzavExpA.eVolbaZam.VsetciZam Then
                        zWhere = ""
                    ElseIf VolbaZam = frmObdUzavExpA.eVolbaZam.Org Then
                        zWhere = " dsZamestnanec.KodOrg IN (" & CGlobalLibrary.VratZoznamPreIn(ZoznamOrgSkup) & ")"
                    Else
                        zWhere = " dsZamestnanec.KodSkup IN (" & CGlobalLibrary.VratZoznamPreIn(ZoznamOrgSkup) & ")"
                    End If
                    If zWhere <> "" Then
                        If Pravidla <> "" Then
                            Pravidla &= " AND " & zWhere
                        Else
                            Pravidla = zWhere
                        End If
                    End If
                    If ZoznamKodPracCinn <> "" Then
                        If Pravidla <> "" Then Pravidla = Pravidla & " AND "
                        Pravidla = Pravidla & " dsZamestnanec.KodPracCinn='" & Replace(ZoznamKodPracCinn, "'", "''") & "'"
                    End If
                    ZamestnanecObj.Nastavenia = GlobalLib.Nastavenia
                    ' Init receives the rules and the sort order, and the loaded employees come
                    ' back in Data as Zamestnanec objects.
                    Call ZamestnanecObj.Init(GlobalLib.DBConnection, True, Pravidla, Order, False)
                    Call ZamestnanecObj.LoadData()

                    ZamCol = ZamestnanecObj.Data

                    maxV = CStr(ZamCol.Count)

                    For Each ZamObj In ZamCol
                        '-status
                        lblStav.Text = P & "/" & maxV
                        lblStav.Refresh()
                        '-premazem
                        Dim MesNadc As String = ""
                        Dim MesNadcPrenos As String = ""
                        Dim MesTel As String = ""

                        Dim opUzavPrer As UzavPrerOp
                        Dim DennyObj As DochZamOAx

                        newRow = TableUdaje.NewRow
                        newRow("OsCislo") = ZamObj.OsCislo
                        newRow("OsCislo2") = ZamObj.OsCislo2
                        newRow("PriezMeno") = GlobalLib.CeleMenoZam(ZamObj)

                        Dim dt2 As DataTable
                        Dim dt3 As DataTable
                        ' For a whole-month range, worked time and overtime come from dsUzav and
                        ' telework from dsUzavPrer, each limited by the month-key range and the
                        ' employee.
                        If CeleObdobie = True Then
                            RokTyzdOd = Rok1 * 100 + Mesiac1
                            RokTyzdDo = Rok2 * 100 + Mesiac2
                            Call CGlobalLibrary.VytvorWhere(WhereS1, "((RokUzav * 100) + MesiacUzav ", ">=", CStr(RokTyzdOd), ")", False, "AND")
                            Call CGlobalLibrary.VytvorWhere(WhereS1, "((RokUzav * 100) + MesiacUzav ", "<=", CStr(RokTyzdDo), ")", False, "AND")

                            Dim UzavObj As CBaseClass = New UzavOp(False)
                            Call UzavObj.Init(GlobalLib.DBConnection, False, WhereS1 & " AND OsCislo='" & ZamObj.OsCislo & "'", "", False)
                            Call UzavObj.LoadData()
                            dt2 = UzavObj.cisDataTable

                            opUzavPrer = New UzavPrerOp
                            ' Telework rows are those whose KodPrerus equals the PrerusTELEP
                            ' setting.
                            Call opUzavPrer.Init(GlobalLib.DBConnection, False, WhereS1 & " AND OsCislo='" & ZamObj.OsCislo & "' AND KodPrerus='" & GlobalLib.Nastavenia.PrerusTELEP & "'", "", False)
                            Call opUzavPrer.LoadData()
                            dt3 = opUzavPrer.cisDataTable

                            For Each din In dt2.Rows
                                ' Closed values are normalised with ConvertCasUzavNormCas and
                                ' summed as time strings with TimeAdd, starting from an empty
                                ' string.
                                MesNadc = HMTime.TimeAdd(MesNadc, HMTime.ConvertCasUzavNormCas(din("OdpracUzav") & ""))
                                MesNadcPrenos = HMTime.TimeAdd(MesNadcPrenos, HMTime.ConvertCasUzavNormCas(din("NadcasUzav") & ""))
                            Next

                            For Each din In dt3.Rows
                                MesTel = HMTime.TimeAdd(MesTel, HMTime.ConvertCasUzavNormCas(din("DlzkaUzavPrer") & ""))
                            Next

                        Else
                            ' For a short partial range, every day from DatumOd to DatumDo is read
                            ' from the daily overview instead of the closed records.
                            If PocetMes < 2 Then
                                Dim dtDen As DataTable
                                DennyObj = New DochZamOAx With {.Nastavenia = GlobalLib.Nastavenia, .DBConn = GlobalLib.DBConnection}
                                Call DennyObj.NacitajTableDennyPrehlad2(ZamObj.OsCislo, DatumOd, DatumDo, dtDen)

                                For Each din In dtDen.Rows
                                    MesNadc = HMTime.TimeAdd(MesNadc, HMTime.VratCasBezKorekcie(din("Odprac") & ""))
                                    MesNadcPrenos = HMTime.TimeAdd(MesNadcPrenos, HMTime.VratCasBezKorekcie(din("NadcasDenny") & ""))

                                    ' The first InStr is a quick test on the whole list. The loop
                                    ' then requires "code;" at the start of an entry, so a code
                                    ' that merely ends with the telework code is not counted. Only
                                    ' the first matching entry of a day is added, then Exit For.
                                    If InStr(din("ZoznamPrerus") & "", GlobalLib.Nastavenia.PrerusTELEP & ";") > 0 Then
                                        Dim PrerP() As String
                                        Dim PrerU As String
                                        Dim Pom As String

                                        PrerP = Split(din("ZoznamPrerus") & "", "|")
                                        For Each PrerU In PrerP
                                            If InStr(PrerU, GlobalLib.Nastavenia.PrerusTELEP & ";") = 1 Then
                                                ' The text after the entry's first semicolon is the
                                                ' time, which is read through VratCasBezKorekcie.
                                                Pom = HMTime.VratCasBezKorekcie(Mid(PrerU, InStr(PrerU, ";") + 1))
                                                MesTel = HMTime.TimeAdd(MesTel, Pom)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                            If PocetMes >= 2 Then
                                Dim dt4 As DataTable
                                Dim dt5 As DataTable

                                ' When the range starts on a 1st, closed records cover the first
                                ' month up to the month before the last. Otherwise daily records
                                ' cover the rest of the first month, and closed records cover the
                                ' second month up to the month before the last.
                                If DatumOd.Day = 1 Then
                                    RokTyzdOd = Rok1 * 100 + Mesiac1
                                    ' Mesiac2 - 1 gives Y*100+0 when the end month is January. It
                                    ' still works as an upper bound, because Y*100 lies above
                                    ' December of Y-1, which is Y*100-88, and below January of Y,
                                    ' which is Y*100+1.
                                    RokTyzdDo = Rok2 * 100 + Mesiac2 - 1
                                    Call CGlobalLibrary.VytvorWhere(WhereS1, "((RokUzav * 100) + MesiacUzav ", ">=", CStr(RokTyzdOd), ")", False, "AND")
                                    Call CGlobalLibrary.VytvorWhere(WhereS1, "((RokUzav * 100) + MesiacUzav ", "<=", CStr(RokTyzdDo), ")", False, "AND")
                                Else
                                    DennyObj = New DochZamOAx With {.Nastavenia = GlobalLib.Nastavenia, .DBConn = GlobalLib.DBConnection}
                                    Call DennyObj.NacitajTableDennyPrehlad2(ZamObj.OsCislo, DatumOd, DateSerial(DatumOd.Year, DatumOd.Month, System.DateTime.DaysInMonth(DatumOd.Year, DatumOd.Month)), dt4)

                                    For Each din In dt4.Rows
                                        MesNadc = HMTime.TimeAdd(MesNadc, HMTime.VratCasBezKorekcie(din("Odprac") & ""))
                                        MesNadcPrenos = HMTime.TimeAdd(MesNadcPrenos, HMTime.VratCasBezKorekcie(din("NadcasDenny") & ""))

                                        If InStr(din("ZoznamPrerus") & "", GlobalLib.Nastavenia.PrerusTELEP & ";") > 0 Then
                                            Dim PrerP() As String
                                            Dim PrerU As String
                                            Dim Pom As String

                                            PrerP = Split(din("ZoznamPrerus") & "", "|")
                                            For Each PrerU In PrerP
                                                If InStr(PrerU, GlobalLib.Nastavenia.PrerusTELEP & ";") = 1 Then
                                                    Pom = HMTime.VratCasBezKorekcie(Mid(PrerU, InStr(PrerU, ";") + 1))
                                                    MesTel = HMTime.TimeAdd(MesTel, Pom)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next

                                    ' Mesiac1 + 1 gives Y*100+13 when the start month is December.
                                    ' As a lower bound it excludes all of year Y and admits
                                    ' January of Y+1, which is Y*100+101.
                                    RokTyzdOd = Rok1 * 100 + Mesiac1 + 1
                                    RokTyzdDo = Rok2 * 100 + Mesiac2 - 1
                                    Call CGlobalLibrary.VytvorWhere(WhereS1, "((RokUzav * 100) + MesiacUzav ", ">=", CStr(RokTyzdOd), ")", False, "AND")
                                    Call CGlobalLibrary.VytvorWhere(WhereS1, "((RokUzav * 100) + MesiacUzav ", "<=", CStr(RokTyzdDo), ")", False, "AND")
                                End If

                                Dim UzavObj As CBaseClass = New UzavOp(False)
                                Call UzavObj.Init(GlobalLib.DBConnection, False, WhereS1 & " AND OsCislo='" & ZamObj.OsCislo & "'", "", False)
                                Call UzavObj.LoadData()
                                dt2 = UzavObj.cisDataTable

                                opUzavPrer = New UzavPrerOp
                                Call opUzavPrer.Init(GlobalLib.DBConnection, False, WhereS1 & " AND OsCislo='" & ZamObj.OsCislo & "' AND KodPrerus='" & GlobalLib.Nastavenia.PrerusTELEP & "'", "", False)
                                Call opUzavPrer.LoadData()
                                dt3 = opUzavPrer.cisDataTable

                                For Each din In dt2.Rows
                                    MesNadc = HMTime.TimeAdd(MesNadc, HMTime.ConvertCasUzavNormCas(din("OdpracUzav") & ""))
                                    MesNadcPrenos = HMTime.TimeAdd(MesNadcPrenos, HMTime.ConvertCasUzavNormCas(din("NadcasUzav") & ""))
                                Next

                                For Each din In dt3.Rows
                                    MesTel = HMTime.TimeAdd(MesTel, HMTime.ConvertCasUzavNormCas(din("DlzkaUzavPrer") & ""))
                                Next

                                '-ak je zaznam neuzavrety - ULOHY
                                DennyObj = New DochZamOAx With {.Nastavenia = GlobalLib.Nastavenia, .DBConn = GlobalLib.DBConnection}
                                ' In this branch the final month is read from daily records, from
                                ' its 1st to DatumDo, which includes data not yet closed. The
                                ' head, the closed middle and this tail together cover the range
                                ' once.
                                Call DennyObj.NacitajTableDennyPrehlad2(ZamObj.OsCislo, DateSerial(DatumDo.Year, DatumDo.Month, 1), DatumDo, dt5)

                                For Each din In dt5.Rows
                                    MesNadc = HMTime.TimeAdd(MesNadc, HMTime.VratCasBezKorekcie(din("Odprac") & ""))
                                    MesNadcPrenos = HMTime.TimeAdd(MesNadcPrenos, HMTime.VratCasBezKorekcie(din("NadcasDenny") & ""))

                                    If InStr(din("ZoznamPrerus") & "", GlobalLib.Nastavenia.PrerusTELEP & ";") > 0 Then
                                        Dim PrerP() As String
                                        Dim PrerU As String
                                        Dim Pom As String

                                        PrerP = Split(din("ZoznamPrerus") & "", "|")
                                        For Each PrerU In PrerP
                                            If InStr(PrerU, GlobalLib.Nastavenia.PrerusTELEP & ";") = 1 Then
                                                Pom = HMTime.VratCasBezKorekcie(Mid(PrerU, InStr(PrerU, ";") + 1))
                                                MesTel = HMTime.TimeAdd(MesTel, Pom)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        End If

                        ' Totals are written as two-place decimal strings; the ratio below uses
                        ' seconds instead.
                        newRow("Odprac") = HMTime.StringToDesCisloStr(MesNadc, 2, True, False)
                        newRow("Nadcas") = HMTime.StringToDesCisloStr(MesNadcPrenos, 2, True, False)
                        newRow("Telepraca") = HMTime.StringToDesCisloStr(MesTel, 2, True, False)

                        ' The ratio is telework seconds divided by (worked minus overtime
                        ' seconds), times 100, rounded by Math.Round, which rounds halves to even.
                        ' For example, 160 h worked, 10 h overtime and 60 h telework give
                        ' 60/150*100 = 40. When worked time does not exceed overtime, Pomer stays
                        ' empty.
                        Dim OdpracBezNadc As Integer = HMTime.StringToSek(MesNadc) - HMTime.StringToSek(MesNadcPrenos)
                        If OdpracBezNadc > 0 Then
                            newRow("Pomer") = Math.Round((HMTime.StringToSek(MesTel) / OdpracBezNadc) * 100)
                        End If

                        TableUdaje.Rows.Add(newRow)

                        P = P + 1
                    Next

                    '-nazov suboru
                    filename = "ExportU07_PomerTelepraca_" & Format(DatumOd, "yyyyMM") & "_" & Format(DatumDo, "yyyyMM")

                    Export_07 = True
                Catch ex As Exception
                    MsgBox("Pri exporte došlo k chybe:" & vbNewLine & ex.Message)
                    Export_07 = False
                End Try
            End If
        Else
            Export_07 = False
        End If

    End Function

    '========================================================================================
    '-Export 08 - Pomer telepracu
    '========================================================================================
    Private Function Export_08(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef filename As String) As Boolean
        ' Lists days with an evaluation error. frmUzavExportFilter7 is shown with PovinneObdobie
        ' set. The selected days of active, shown employees are then loaded with a placeholder
        ' Popis column, which is filled row by row. The loaded table itself becomes TableUdaje.
        Dim FrmF As frmUzavExportFilter7
        FrmF = New frmUzavExportFilter7
        FrmF.PovinneObdobie = True
        Call FrmF.Init()

        If FrmF.ShowDialog(Me) = DialogResult.OK Then
            Dim VolbaZam As frmObdUzavExpA.eVolbaZam
            Dim ZoznamOrgSkup As String
            Dim ZoznamKodPracCinn As String = ""
            Dim DatumOd As Date
            Dim DatumDo As Date
            DatumOd = FrmF.DatumOd
            DatumDo = FrmF.DatumDo

            VolbaZam = CType(FrmF.VolbaZam, frmObdUzavExpA.eVolbaZam)
            ZoznamOrgSkup = CType(FrmF.ZoznamOrgSkup, String)
            ZoznamKodPracCinn = FrmF.KodPracCinn 'kód pracovného činiteľa

            Dim WhereS1 As String
            Dim TS As String
            Dim din As DataRow
            Dim TS1 As String
            Dim TS2 As String

            '-load tabuliek
            If GlobalLib.DBConnection.GetStateConn = ConnectionState.Open Then
                Try
                    ' The base condition keeps employees active and shown in the chosen dates; the
                    ' period, the error state, the employee choice and KodPracCinn are each
                    ' appended with AND.
                    WhereS1 = GlobalLib.WhereAktivnyAZobrazovanyZam(DatumOd, DatumDo, "dsZamestnanec")

                    '-obdobie filter
                    TS = CGlobalLibrary.MakeSQLDateFormat(DatumOd)
                    TS1 = CGlobalLibrary.MakeSQLDateFormat(DatumDo)
                    If WhereS1 <> "" Then WhereS1 &= " AND "
                    ' The date range includes both end dates, and only days whose Chyba differs
                    ' from '0' are kept.
                    WhereS1 &= " dsDochZamA.Datum>='" & TS & "' and dsDochZamA.Datum<='" & TS1 & "'"
                    '-volba chybneho stavu
                    WhereS1 &= " AND dsDochZamA.Chyba <> '0'"

                    '-volba zamestnancov
                    Dim zWhere As String = ""
                    If VolbaZam = frmObdUzavExpA.eVolbaZam.VsetciZam Then
                        zWhere = ""
                    ElseIf VolbaZam = frmObdUzavExpA.eVolbaZam.Org Then
                        zWhere = " dsZamestnanec.KodOrg IN (" & CGlobalLibrary.VratZoznamPreIn(ZoznamOrgSkup) & ")"
                    Else
                        zWhere = " dsZamestnanec.KodSkup IN (" & CGlobalLibrary.VratZoznamPreIn(ZoznamOrgSkup) & ")"
                    End If
                    If zWhere <> "" Then WhereS1 &= " AND " & zWhere
                    If ZoznamKodPracCinn <> "" Then WhereS1 &= " AND dsZamestnanec.KodPracCinn='" & Replace(ZoznamKodPracCinn, "'", "''") & "'"

                    Dim SQLStr As String

                    TS2 = ""
                    ' OsCislo2 is added unqualified to the column list only when DB_Zam2 is set.
                    If GlobalLib.Nastavenia.DB_Zam2 = True Then
                        TS2 = TS2 & "OsCislo2,"
                    End If

                    ' "'' as Popis" reserves a text column in the result, so descriptions can be
                    ' written into the loaded rows.
                    SQLStr = "SELECT " & _
                                "dsDochZamA.OsCislo, " & _
                                TS2 & _
                                " dsDochZamA.Datum, " & _
                                "dsDochZamA.Chyba, " & _
                                "dsZamestnanec.Priezvisko, " & _
                                "dsZamestnanec.Meno, " & _
                                "'' as Popis " & _
                            "FROM dsDochZamA " & _
                            "left join dsZamestnanec on (dsDochZamA.OsCislo = dsZamestnanec.OsCislo) " & _
                            "WHERE " & WhereS1 & _
                            " ORDER BY dsZamestnanec.Priezvisko ASC, Meno ASC, dsDochZamA.Datum"

                    Dim opDochZamA As DochZamOAOp
                    opDochZamA = New DochZamOAOp("DochZamA")
                    Call opDochZamA.Init(GlobalLib.DBConnection, False, "", "", False)

                    Call opDochZamA.LoadData(SQLStr)
                    ' TableUdaje refers to the same DataTable object as the operation's table, so
                    ' the descriptions written in the loop below appear in the exported table.
                    TableUdaje = opDochZamA.cisDataTable

                    For Each din In opDochZamA.cisDataTable.Rows
                        ' VratDochPopisChyby turns the day's Chyba code into its description.
                        din("Popis") = GlobalLib.VratDochPopisChyby(din("Chyba") & "")
                    Next

                    '-nazov suboru
                    filename = "ExportU08_Chyby_" & Format(DatumOd, "yyyyMM") & "_" & Format(DatumDo, "yyyyMM")

                    Export_08 = True
                Catch ex As Exception
                    MsgBox("Pri exporte došlo k chybe:" & vbNewLine & ex.Message)
                    Export_08 = False
                End Try
            End If
        Else
            Export_08 = False
        End If
    End Function

    '-generovanie WHERE pre zamestnancov
    Private Function VratWhereZoznamZam(ByVal dod As Date, ByVal ddo As Date, ByVal prefix As String) As String
        ' Builds the employee condition on the given alias for the employee queries of Export_2
        ' and Export_3. When the form's OsCislo is set, it returns just that employee, without the
        ' active check. Otherwise it combines the logged-in user's access right with AktivnyAN = 1
        ' and the active-in-period condition for the year and month range of dod and ddo.
        VratWhereZoznamZam = ""

        '-ak cislo nie je prazdne, tak nevypisovat WHERE a export urobit len pre 1 zamestnanca
        If OsCislo = "" Then
            ' PristPrava 0 or Z limits the result to the logged-in employee, 1 to 3 use the
            ' access-list condition, and anything else adds no access condition. Under Option
            ' Compare Text a lower-case z also matches.
            Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "0", "Z"
                    'll bez citatania zamestnaneov
                    VratWhereZoznamZam = " " & prefix & ".OsCislo='" & GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & "' "
                Case "1", "2", "3"
                    'll s citanim zamestnancov, bez obmedzeni zamestnanci, len podla zoznamu
                    VratWhereZoznamZam = GlobalLib.WherePrePristupKZamestnancom(prefix)
                Case Else
                    'll zamestnanci de facto bez pristupu
                    VratWhereZoznamZam = ""
            End Select
            '-spojka AND ak je co pristupu
            If VratWhereZoznamZam <> "" Then
                VratWhereZoznamZam &= " AND "
            End If
            VratWhereZoznamZam &= " " & prefix & ".AktivnyAN = 1  AND " & ZamestnanecOp.WhereAktivnyPreUzavInt(dod.Year, dod.Month, ddo.Year, ddo.Month, prefix) & " "
        Else
            VratWhereZoznamZam = " " & prefix & ".OsCislo='" & OsCislo & "' "
        End If

    End Function

    '========================================================================================
    '-Export 02 - Prehlad nadcasov
    '========================================================================================
    Private Function Export_1(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef filename As String) As Boolean
        Dim FrmF As frmUzavExportFilter2
        Dim SpracovanieObdobieOd As Date
        Dim SpracovanieObdobieDo As Date

        ' Gives an overtime overview: one row per employee with three text columns per month of
        ' the chosen range, for total, carried-over and paid overtime. A new table replaces the
        ' caller's. The result is True only after the load completes with the connection open.
        TableUdaje = New DataTable
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Org", GetType(String))

        '-filto
        FrmF = New frmUzavExportFilter2()
        FrmF.ObdobieOd = ObdobieOd
        FrmF.ObdobieDo = ObdobieDo
        Call FrmF.Init()

        If FrmF.ShowDialog(Me) = DialogResult.OK Then
            SpracovanieObdobieOd = FrmF.ObdobieOd
            SpracovanieObdobieDo = FrmF.ObdobieDo
            '--pocitanie poctu mesiacov medzi DatumOd a DatumDo
            Dim PocetMesiacov As Integer = CInt(DateDiff(DateInterval.Month, SpracovanieObdobieOd, SpracovanieObdobieDo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
            '--tvorba stlpcov (liche = prestupne, sude = fond, celkom)
            Dim i As Integer
            Dim k As Integer
            Dim TVar As String
            ' DateDiff in months counts month boundaries crossed and ignores days. Any day of
            ' month 3 to any day of month 5 gives 2, so columns are built for months 3, 4 and 5.
            ' If the end lies before the start, the count is negative and no month columns are
            ' created.
            For i = 0 To PocetMesiacov
                ' The column key is the zero-padded month and the year joined by an underscore.
                ' The same key is rebuilt when the cells are filled, so both expressions must stay
                ' identical.
                TVar = Strings.Right("0" & CStr(DateAdd(DateInterval.Month, i, SpracovanieObdobieOd).Month), 2) & "_" & CStr(DateAdd(DateInterval.Month, i, SpracovanieObdobieOd).Year)
                For k = 1 To 3 'k = 1 - Celkom, 2 - Prenos, 3 - Preplatenie
                    Select Case k
                        Case 1
                            TableUdaje.Columns.Add("xxxxxCE" & TVar, GetType(String))
                        Case 2
                            TableUdaje.Columns.Add("xxxxxPR" & TVar, GetType(String))
                        Case 3
                            TableUdaje.Columns.Add("xxxxxPL" & TVar, GetType(String))
                    End Select

                Next
            Next i

            '-nacitanie suborov
            Dim ZamestnanecObj As ZamestnanecOp
            Dim UzavObdObj As UzavOp
            Dim ItemZam As DataRow
            Dim SQLStr As String, SQLStr2 As String     'premenne obsahujuce zostavany SQL prikaz
            Dim ObdobieD As Date
            Dim NewRow As DataRow

            ZamestnanecObj = New ZamestnanecOp
            Call ZamestnanecObj.Init(GlobalLib.DBConnection, False, "", "", False)
            UzavObdObj = New UzavOp(False)
            Call UzavObdObj.Init(GlobalLib.DBConnection, False, "", "", False)

            If GlobalLib.DBConnection.GetStateConn = ConnectionState.Open Then
                Try
                    '-generuje sa podla toho pre kt. osobne cislo robime export
                    If OsCislo = "" Then
                        Dim PristP As String = GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                        If PristP = "0" OrElse PristP = "Z" Then
                            'bez citanatania zamestnancov
                            SQLStr2 = " z.OsCislo='" & GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & "' "
                        ElseIf PristP = "1" OrElse PristP = "2" OrElse PristP = "3" Then
                            'll s citanim zamestnancov, bez obmedzeni zamestnanci, len podla zoznamu
                            SQLStr2 = GlobalLib.WherePrePristupKZamestnancom("z")
                        Else
                            SQLStr2 = ""
                        End If

                        If SQLStr2 <> "" Then SQLStr2 &= " AND "
                        SQLStr2 &= " z.AktivnyAN = 1  AND " & ZamestnanecOp.WhereAktivnyPreUzavInt(SpracovanieObdobieOd.Year, SpracovanieObdobieOd.Month, SpracovanieObdobieDo.Year, SpracovanieObdobieDo.Month, "z") & " "
                    Else
                        SQLStr2 = " z.OsCislo='" & OsCislo & "' "
                    End If

                    SQLStr = "select * from dsZamestnanec z WHERE " & SQLStr2 & " ORDER BY z.Priezvisko ASC, z.Meno ASC"
                    Call ZamestnanecObj.LoadData(SQLStr)
                    For Each ItemZam In ZamestnanecObj.cisDataTable.Rows
                        NewRow = TableUdaje.NewRow
                        NewRow("OsCislo") = ItemZam("OsCislo")
                        NewRow("PriezMeno") = GlobalLib.CeleMenoZam(ItemZam)
                        NewRow("Org") = ItemZam("KodOrg")
                        '--nacitanie vsetkych obdobi
                        For i = 0 To PocetMesiacov
                            ObdobieD = DateAdd(DateInterval.Month, i, SpracovanieObdobieOd)
                            ' Runs one query per employee and month against the closed records.
                            SQLStr = "select NadcasUzav,NadcasPrenosUzav,NadcasPreplatUzav from dsUzav WHERE OsCislo='" & ItemZam("OsCislo") & "' AND RokUzav=" & ObdobieD.Year & " AND MesiacUzav=" & ObdobieD.Month
                            If UzavObdObj.cisDataTable IsNot Nothing Then UzavObdObj.cisDataTable.Clear()
                            Call UzavObdObj.LoadData(SQLStr)
                            '--ak je zaznam uzvaremy - uzavreteny
                            If UzavObdObj.cisDataTable.Rows.Count = 1 Then
                                TVar = Strings.Right("0" & CStr(DateAdd(DateInterval.Month, i, SpracovanieObdobieOd).Month), 2) & "_" & CStr(DateAdd(DateInterval.Month, i, SpracovanieObdobieOd).Year)
                                For k = 1 To 3 'k = 1 - Celkom, 2 - Prenos, 3 - Preplatenie
                                    Select Case k
                                        Case 1
                                            ' Each stored time is normalised with
                                            ' ConvertCasUzavNormCas and trimmed before it is
                                            ' stored as text.
                                            NewRow("xxxxxCE" & TVar) = Trim(HMTime.ConvertCasUzavNormCas(UzavObdObj.cisDataTable.Rows(0).Item("NadcasUzav") & ""))
                                        Case 2
                                            NewRow("xxxxxPR" & TVar) = Trim(HMTime.ConvertCasUzavNormCas(UzavObdObj.cisDataTable.Rows(0).Item("NadcasPrenosUzav") & ""))
                                        Case 3
                                            NewRow("xxxxxPL" & TVar) = Trim(HMTime.ConvertCasUzavNormCas(UzavObdObj.cisDataTable.Rows(0).Item("NadcasPreplatUzav") & ""))
                                    End Select
                                Next
                            End If
                        Next i

                        '--pridanie do exportu
                        TableUdaje.Rows.Add(NewRow)
                    Next
                    '-nazov suboru
                    filename = "ExportU02_" & Format(SpracovanieObdobieOd, "yyyyMM") & "_" & Format(SpracovanieObdobieDo, "yyyyMM")
                    '--return
                    Export_1 = True
                Catch ex As Exception
                    MsgBox("Pri exporte došlo k chybe:" & vbNewLine & ex.Message)
                    Export_1 = False
                End Try
            End If
        Else
            Export_1 = False
        End If
    End Function

    '========================================================================================
    '-Export 02 (new file 09(02)): Čerpanie NV - nadčasy /O-?/
    '========================================================================================
    Private Function Export_2(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef ObdOd As Date, ByRef ObdDo As Date) As Boolean
        ' Sums paid overtime and the NV draw over the range per employee. It adds columns to the
        ' caller's table instead of replacing it, and returns the confirmed period through ObdOd
        ' and ObdDo for the caller's file name.
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Org", GetType(String))
        TableUdaje.Columns.Add("PreplateneNadcasy", GetType(Decimal))
        TableUdaje.Columns.Add("CerpNV", GetType(Decimal))

        '-filto
        Dim FrmF As frmUzavExportFilter2
        FrmF = New frmUzavExportFilter2
        FrmF.ObdobieOd = ObdobieOd
        FrmF.ObdobieDo = ObdobieDo
        Call FrmF.Init()

        If FrmF.ShowDialog(Me) = DialogResult.OK Then
            Dim Preplatene As String
            Dim CerpNV As String
            Dim PrerUzavObj As UzavPrerOp
            Dim rowZam As DataRow
            Dim NewRow As DataRow
            Dim Obdobiedate As Date
            Dim p As Integer

            ObdOd = FrmF.ObdobieOd
            ObdDo = FrmF.ObdobieDo

            '-load tabuliek
            Dim ZamestnanecObj As ZamestnanecOp
            Dim UzavObdObj As UzavOp

            ZamestnanecObj = New ZamestnanecOp
            Call ZamestnanecObj.Init(GlobalLib.DBConnection, False, "", "", False)
            UzavObdObj = New UzavOp(False)
            Call UzavObdObj.Init(GlobalLib.DBConnection, False, "", "", False)
            PrerUzavObj = New UzavPrerOp(False)
            Call PrerUzavObj.Init(GlobalLib.DBConnection, False, "", "", False)

            ' Uses the same month count as Export_1: p runs from 0 to the number of month
            ' boundaries between the two dates.
            Dim PocetMesiacov As Integer = CInt(DateDiff(DateInterval.Month, ObdOd, ObdDo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
            Dim SQLStr As String     'premenna obsahujuca zostavany SQL prikaz

            If GlobalLib.DBConnection.GetStateConn = ConnectionState.Open Then
                Try
                    ' The employee selection comes from VratWhereZoznamZam with the period just
                    ' confirmed.
                    SQLStr = "select * from dsZamestnanec z WHERE " & _
                             VratWhereZoznamZam(ObdOd, ObdDo, "z") & _
                                " ORDER BY z.Priezvisko ASC, z.Meno ASC"
                    Call ZamestnanecObj.LoadData(SQLStr)
                    For Each rowZam In ZamestnanecObj.cisDataTable.Rows
                        NewRow = TableUdaje.NewRow
                        NewRow("OsCislo") = rowZam("OsCislo")
                        NewRow("PriezMeno") = GlobalLib.CeleMenoZam(rowZam)
                        NewRow("Org") = rowZam("KodOrg")
                        '-nacitanie vsetkych obdobi
                        Preplatene = ""
                        CerpNV = ""
                        ' For each month, paid overtime from dsUzav is added as a time string.
                        ' When the PrerusNV setting names an interruption, its closed duration
                        ' from dsUzavPrer is added too. A month without exactly one matching row
                        ' adds nothing.
                        For p = 0 To PocetMesiacov
                            '-zaznam typu uzavrety
                            Obdobiedate = DateAdd(DateInterval.Month, p, ObdOd)
                            SQLStr = "select NadcasPreplatUzav from dsUzav WHERE OsCislo='" & rowZam("OsCislo") & "' AND RokUzav=" & Obdobiedate.Year & " AND MesiacUzav=" & Obdobiedate.Month
                            If UzavObdObj.cisDataTable IsNot Nothing Then UzavObdObj.cisDataTable.Clear()
                            Call UzavObdObj.LoadData(SQLStr)
                            If UzavObdObj.cisDataTable.Rows.Count = 1 Then
                                Preplatene = HMTime.TimeAdd(Preplatene, Trim(HMTime.ConvertCasUzavNormCas(UzavObdObj.cisDataTable.Rows(0).Item("NadcasPreplatUzav") & "")))
                            End If
                            '-kontrola VYHODNOTENIE POUZITE pre PREPLATENE - akado se to tam da
                            'kontrola NadcasPrenos a NadcasPreplat, zamestnanci ktory maju
                            If GlobalLib.Nastavenia.PrerusNV <> "" Then
                                SQLStr = "select DlzkaUzavPrer from dsUzavPrer WHERE OsCislo='" & rowZam("OsCislo") & "' AND RokUzav=" & Obdobiedate.Year & " AND MesiacUzav=" & Obdobiedate.Month & " AND KodPrerus='" & GlobalLib.Nastavenia.PrerusNV & "'"
                                If PrerUzavObj.cisDataTable IsNot Nothing Then PrerUzavObj.cisDataTable.Clear()
                                Call PrerUzavObj.LoadData(SQLStr)
                                If PrerUzavObj.cisDataTable.Rows.Count = 1 Then
                                    CerpNV = HMTime.TimeAdd(CerpNV, Trim(HMTime.ConvertCasUzavNormCas(PrerUzavObj.cisDataTable.Rows(0).Item("DlzkaUzavPrer") & "")))
                                End If
                            End If
                        Next p

                        ' Both totals are converted to decimals once per employee, after all
                        ' months are summed.
                        NewRow("PreplateneNadcasy") = HMTime.StringToDesCislo(Preplatene, 2)
                        NewRow("CerpNV") = HMTime.StringToDesCislo(CerpNV, 2)
                        TableUdaje.Rows.Add(NewRow)
                    Next

                    '--return
                    Export_2 = True
                Catch ex As Exception
                    MsgBox("Pri exporte došlo k chybe:" & vbNewLine & ex.Message)
                    Export_2 = False
                End Try
            End If
        Else
            Export_2 = False
        End If
    End Function

    '========================================================================================
    '-Export 03 (new file 09(03)): Rozdiely voci fondu (O-9)
    '========================================================================================
    Private Function Export_3(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef filename As String) As Boolean
        Dim FrmF As frmUzavExportFilter2
        Dim SpracovanieObdobieOd As Date
        Dim SpracovanieObdobieDo As Date

        ' Shows the difference to the working-time fund per month, plus a total column
        ' SumarRozdiel. It uses the same period dialog, month-column scheme and employee selection
        ' as Export_1 and Export_2.
        TableUdaje = New DataTable
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Org", GetType(String))

        '-filto
        FrmF = New frmUzavExportFilter2
        FrmF.ObdobieOd = ObdobieOd
        FrmF.ObdobieDo = ObdobieDo
        Call FrmF.Init()

        If FrmF.ShowDialog(Me) = DialogResult.OK Then
            Dim PocetMesiacov As Integer
            Dim ItemZam As DataRow
            Dim NewRow As DataRow
            Dim Sum As Integer

            SpracovanieObdobieOd = FrmF.ObdobieOd
            SpracovanieObdobieDo = FrmF.ObdobieDo
            '--pocitanie poctu mesiacov medzi DatumOd a DatumDo
            PocetMesiacov = CInt(DateDiff(DateInterval.Month, SpracovanieObdobieOd, SpracovanieObdobieDo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
            '--tvorba stlpcov (liche = prestupne, sude = fond, celkom)
            Dim i As Integer
            Dim k As Integer
            Dim TVar As String
            For i = 0 To PocetMesiacov
                TVar = Strings.Right("0" & CStr(DateAdd(DateInterval.Month, i, SpracovanieObdobieOd).Month), 2) & "_" & CStr(DateAdd(DateInterval.Month, i, SpracovanieObdobieOd).Year)
                ' Creates one xxxxxROZ column per month.
                For k = 1 To 1 'k = 1 - Celkom, 2 - Prenos, 3 - Preplatenie
                    Select Case k
                        Case 1
                            TableUdaje.Columns.Add("xxxxxROZ" & TVar, GetType(String))
                        Case 2
                        Case 3
                    End Select
                Next
            Next i
            ' SumarRozdiel is added after the month columns, so it is the last column.
            TableUdaje.Columns.Add("SumarRozdiel", GetType(String))

            '-nacitanie suborov
            Dim ZamestnanecObj As ZamestnanecOp
            Dim UzavObdObj As UzavOp
            Dim Obdobiedate As Date

            ZamestnanecObj = New ZamestnanecOp
            Call ZamestnanecObj.Init(GlobalLib.DBConnection, False, "", "", False)
            UzavObdObj = New UzavOp(False)
            Call UzavObdObj.Init(GlobalLib.DBConnection, False, "", "", False)

            If GlobalLib.DBConnection.GetStateConn = ConnectionState.Open Then
                Try
                    Dim SQLStr As String     'premenna obsahujuca zostavany SQL prikaz

                    SQLStr = "select * from dsZamestnanec z WHERE " & _
                             VratWhereZoznamZam(SpracovanieObdobieOd, SpracovanieObdobieDo, "z") & _
                                " ORDER BY z.Priezvisko ASC, z.Meno ASC"
                    Call ZamestnanecObj.LoadData(SQLStr)
                    For Each ItemZam In ZamestnanecObj.cisDataTable.Rows
                        ' Sum is reset for each employee and accumulates seconds.
                        Sum = 0
                        NewRow = TableUdaje.NewRow
                        NewRow("OsCislo") = ItemZam("OsCislo")
                        NewRow("PriezMeno") = GlobalLib.CeleMenoZam(ItemZam)
                        NewRow("Org") = ItemZam("KodOrg")
                        '--nacitanie obdobi od-do
                        For i = 0 To PocetMesiacov
                            Obdobiedate = DateAdd(DateInterval.Month, i, SpracovanieObdobieOd)
                            SQLStr = "select RozdielUzav from dsUzav WHERE OsCislo='" & ItemZam("OsCislo") & "' AND RokUzav=" & Obdobiedate.Year & " AND MesiacUzav=" & Obdobiedate.Month
                            If UzavObdObj.cisDataTable IsNot Nothing Then UzavObdObj.cisDataTable.Clear()
                            Call UzavObdObj.LoadData(SQLStr)
                            '--ak je zaznam uzvaremy - uzavreteny
                            If UzavObdObj.cisDataTable.Rows.Count = 1 Then
                                TVar = Strings.Right("0" & CStr(DateAdd(DateInterval.Month, i, SpracovanieObdobieOd).Month), 2) & "_" & CStr(DateAdd(DateInterval.Month, i, SpracovanieObdobieOd).Year)
                                For k = 1 To 1 'k = 1 - Celkom, 2 - Prenos, 3 - Preplatenie
                                    Select Case k
                                        Case 1
                                            NewRow("xxxxxROZ" & TVar) = Trim(HMTime.ConvertCasUzavNormCas(UzavObdObj.cisDataTable.Rows(0).Item("RozdielUzav") & ""))
                                            ' The same normalised text is converted to seconds and
                                            ' added. For example, months with 1:30 and 0:45 give
                                            ' 5400 + 2700 = 8100 seconds, which SekToString writes
                                            ' back as time text.
                                            Sum += HMTime.StringToSek(Trim(HMTime.ConvertCasUzavNormCas(UzavObdObj.cisDataTable.Rows(0).Item("RozdielUzav") & "")))
                                        Case 2
                                        Case 3
                                    End Select
                                Next
                            End If
                        Next
                        ' An employee without any closed month gets the text SekToString produces
                        ' for zero seconds.
                        NewRow("SumarRozdiel") = HMTime.SekToString(Sum)
                        '--add to table
                        TableUdaje.Rows.Add(NewRow)
                    Next
                    '-nazov suboru
                    filename = "ExportU04_" & Format(SpracovanieObdobieOd, "yyyyMM") & "_" & Format(SpracovanieObdobieDo, "yyyyMM")
                    '--return
                    Export_3 = True
                Catch ex As Exception
                    MsgBox("Pri exporte došlo k chybe:" & vbNewLine & ex.Message)
                    Export_3 = False
                End Try
            End If
        Else
            Export_3 = False
        End If
    End Function


#End Region

#End Region

End Class
