' Finds supervisors and notes for an employee, creates shared drawing brushes and settings, and
' writes an employee's monthly attendance closing. Closing runs through VytvorUzav. It reads any
' existing closing for the employee and month, may stop depending on that closing's stored state,
' and builds a new closing object from the summary tables. It then deletes the old closing and its
' dependent rows and inserts the closing, its interruption rows and, when DB_RozsUzav is set, one
' row per day. VytvorArchivPrerus copies the current interruption records into an archive once per
' month and year. Both log progress and errors through ZapisLogUzav into the caller's protocol
' file, and all database work uses DBConnection and the Nastavenia object created in the
' constructor.
Imports CalriTro.CSSpravy
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Path
Imports System.Data
Imports System.Data.SqlClient
Imports CalriTro.HMTime
Imports CalriTro.Pomoc
Imports CalriTro.zmzpSQL
Partial Public Class CGlobalLibrary
    '--- v jednotlivych kalendaroch ---
    '-------------------------------------
    ''' <summary>
    ''' Lists possible supervisors of OsCisloPodriad. The list is empty unless PrPZoznam is "1", and
    ''' the employee given is not excluded from it.
    ''' </summary>
    Public Function VratVeduci2(ByVal OsCisloPodriad As String, ByVal LenPreOpravu As Boolean) As IEnumerable(Of Zamestnanec)
        ' zamVeduci holds the employee passed in, not a supervisor; its KodOrg or KodSkup selects
        ' whose records are scanned.
        Dim zamVeduci As New Zamestnanec
        Dim Zoznam As New List(Of Zamestnanec)
        Try
            NacitajZam(DBConnection, OsCisloPodriad, zamVeduci)
            If Not zamVeduci Is Nothing Then
                ' PPVedOS chooses the source of candidates: "1" scans the employee's organisation
                ' unit through a joined SQL query, and any other value scans the employee's group
                ' (KodSkup).
                If Nastavenia.PPVedOS = "1" Then
                    If Nastavenia.PrPZoznam = "1" Then
                        ' The join with dsZamestnanec lets WhereAktivnyZam limit the rows to
                        ' employees active on today's date. Single quotes in KodOrg are doubled,
                        ' so a code such as O'A is sent as 'O''A'.
                        Dim vSQL As String = "select * from dsZamOrg " &
                                             " left join dsZamestnanec on (dsZamOrg.OsCislo=dsZamestnanec.OsCislo) " &
                                             "where dsZamOrg.KodOrg='" & Replace(zamVeduci.KodOrg, "'", "''") & "' " + WhereAktivnyZam(Date.Today, Date.Today, "dsZamestnanec")
                        Dim ZamOrgOp As New ZamOrgOp
                        Dim ZamVeduci2 As Zamestnanec
                        ZamOrgOp.Init(DBConnection, False, "", "", False)
                        ZamOrgOp.LoadData(vSQL)
                        For Each riadSCP As DataRow In ZamOrgOp.cisDataTable.Rows
                            ZamVeduci2 = New Zamestnanec
                            NacitajZam(DBConnection, riadSCP("OsCislo"), ZamVeduci2)
                            ' PristupPrava filter shared with the group branch: "1" and "5" are
                            ' added only when LenPreOpravu is False, while "2", "3", "4" and "6"
                            ' are always added. Any other value, including empty, is left out. The
                            ' employee passed in is not skipped, so they appear in the list if
                            ' their own rights qualify.
                            Select Case ZamVeduci2.PristupPrava       '' oprava
                                Case "1", "5"
                                    If Not LenPreOpravu Then Zoznam.Add(ZamVeduci2)
                                Case "2", "3", "6"
                                    Zoznam.Add(ZamVeduci2)
                                Case "4"
                                    Zoznam.Add(ZamVeduci2)
                            End Select
                            ZamVeduci2 = Nothing
                        Next riadSCP
                    End If
                Else

                    If Nastavenia.PrPZoznam = "1" Then
                        Dim ZamSkupOp As New ZamSkupOp
                        Dim ZamVeduci2 As Zamestnanec
                        ZamSkupOp.Init(DBConnection, False, "", "", False)
                        ' The group branch sets WhereString and calls LoadData without SQL,
                        ' whereas the organisation branch passes a complete query to LoadData.
                        ZamSkupOp.WhereString = "KodSkup='" & Replace(zamVeduci.KodSkup, "'", "''") & "'"
                        ZamSkupOp.LoadData()
                        For Each riadSCP As DataRow In ZamSkupOp.cisDataTable.Rows
                            ZamVeduci2 = New Zamestnanec
                            NacitajZam(DBConnection, riadSCP("OsCislo"), ZamVeduci2)
                            Select Case ZamVeduci2.PristupPrava       '' oprava
                                Case "1", "5"
                                    If Not LenPreOpravu Then Zoznam.Add(ZamVeduci2)
                                Case "2", "3", "6"
                                    Zoznam.Add(ZamVeduci2)
                                Case "4"
                                    Zoznam.Add(ZamVeduci2)
                            End Select
                            ZamVeduci2 = Nothing
                        Next riadSCP
                    End If
                End If
            End If
        Catch ex As SqlException
            ' SQL and other errors are both wrapped in CDSException tagged "VratVeduci", so
            ' callers only need to catch that one type.
            Throw New CDSException(ex.Message, ex, "VratVeduci")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VratVeduci")
        End Try
        ' If the settings select no branch, the list comes back empty rather than Nothing.
        Return Zoznam
    End Function
    ''' <summary>
    ''' Returns the full name of one supervisor chosen from the employee's organisation unit, or ""
    ''' when none is found. A sole member of the unit is returned whatever their rights. With
    ''' several members, the first with PristupPrava "1" wins, then the first with "2" or "3". Here
    ''' the unit is read with no active-date filter, unlike VratVeduci2.
    ''' </summary>
    Public Function VratVeduci(ByVal OsCisloPodriad As String) As String
        VratVeduci = ""
        Dim ZamOrgOp As ZamOrgOp
        Dim ZamVeduci As New Zamestnanec
        Dim ZamVeduci2 As Zamestnanec
        Try
            NacitajZam(DBConnection, OsCisloPodriad, ZamVeduci)
            If Not ZamVeduci Is Nothing Then
                ZamOrgOp = New ZamOrgOp
                ZamOrgOp.Init(DBConnection, False, "", "", False)
                ZamOrgOp.WhereString = "KodOrg='" & Replace(ZamVeduci.KodOrg, "'", "''") & "'"
                ZamOrgOp.LoadData()
                ' A unit with exactly one row returns that employee even when it is the employee
                ' passed in.
                If ZamOrgOp.cisDataTable.Rows.Count = 1 Then
                    ZamVeduci2 = New Zamestnanec
                    NacitajZam(DBConnection, ZamOrgOp.cisDataTable.Rows(0)("OsCislo"), ZamVeduci2)
                    VratVeduci = CeleMenoZam(ZamVeduci2)
                ElseIf ZamOrgOp.cisDataTable.Rows.Count > 1 Then
                    For Each riadSCP As DataRow In ZamOrgOp.cisDataTable.Rows
                        ZamVeduci2 = New Zamestnanec
                        NacitajZam(DBConnection, riadSCP("OsCislo"), ZamVeduci2)
                        ' Row order from LoadData decides which of several "1" holders is chosen,
                        ' since the loop stops at the first match.
                        If ZamVeduci2.PristupPrava = "1" Then
                            VratVeduci = CeleMenoZam(ZamVeduci2) : Exit For
                        End If
                    Next
                    ' The second pass runs only when no "1" holder was found. It loads each
                    ' employee again, so a unit of n members can cost up to 2n NacitajZam calls.
                    If VratVeduci = "" Then
                        For Each riadSCP As DataRow In ZamOrgOp.cisDataTable.Rows
                            ZamVeduci2 = New Zamestnanec
                            NacitajZam(DBConnection, riadSCP("OsCislo"), ZamVeduci2)
                            If ZamVeduci2.PristupPrava = "2" Or ZamVeduci2.PristupPrava = "3" Then
                                VratVeduci = CeleMenoZam(ZamVeduci2) : Exit For
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VratVeduci")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VratVeduci")
        End Try
    End Function
    ''' <summary>
    ''' Returns the PoznamkaZam note of the employee with the given number; errors are rethrown as
    ''' CDSException tagged "VratPoznZam".
    ''' </summary>
    Public Function VratPoznZam(ByVal OsCisloZam As String) As String
        Dim PoznZam As Zamestnanec = New Zamestnanec()
        Try
            NacitajZam(DBConnection, OsCisloZam, PoznZam)
            If Not PoznZam Is Nothing Then
                VratPoznZam = PoznZam.PoznamkaZam
            Else
                VratPoznZam = ""
            End If
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VratPoznZam")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VratPoznZam")
        End Try
    End Function
    ''' <summary>
    ''' Inserts a placeholder row at index 0 of dt and returns the same table instance, which is
    ''' modified in place. String columns get "" and Int32 columns get "-1", which the DataRow
    ''' converts to the integer -1. Columns of any other type keep what NewRow gave them (their
    ''' DefaultValue, or DBNull). A column that disallows nulls and has another type can therefore
    ''' make InsertAt fail.
    ''' </summary>
    Public Shared Function AddEmptyRow0(ByRef dt As DataTable) As DataTable
        Dim dr As DataRow
        ' new row with default values
        dr = dt.NewRow()
        For Each dc As DataColumn In dt.Columns
            If dc.DataType Is Type.GetType("System.String") Then
                dr(dc.ColumnName) = ""
            ElseIf dc.DataType Is Type.GetType("System.Int32") Then
                dr(dc.ColumnName) = "-1"
            End If
        Next
        ' InsertAt puts the placeholder first, ahead of all existing rows; for example, a table
        ' with rows A and B becomes placeholder, A, B.
        dt.Rows.InsertAt(dr, 0)
        AddEmptyRow0 = dt
    End Function

    ''' <summary>
    ''' Creates the shared brushes used for drawing, a new CNastavenia settings object and the
    ''' version fields. Every method here reads Nastavenia, so it must exist before any other member
    ''' is called.
    ''' </summary>
    Public Sub New()
        gBrushPritomny = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(180, 250, 190))
        gBrushNepritomny = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
        gBrushSN = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(250, 200, 200))
        gBrushSvi = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 255, 170))
        gBrushDochZleStriedanie = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(250, 120, 120))
        gBrushUpozornenie = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(250, 230, 230))
        gBrushDochNeznamePrer = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(190, 190, 190))
        gBrushBezKalendara = New System.Drawing.SolidBrush(System.Drawing.Color.Red)
        gBrushKorekciaDoby = New System.Drawing.SolidBrush(System.Drawing.Color.LightSkyBlue)
        gBrushKorekciaDobyAut = New System.Drawing.SolidBrush(System.Drawing.Color.LimeGreen)
        gBrushKorekciaDobyAutNulFond = New System.Drawing.SolidBrush(System.Drawing.Color.PaleGreen)
        gBrushKorekciaDobyAutStdDobaKal = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
        gBrushNadcasBlack = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        gBrushNadcasGray = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(150, 150, 150))
        gBrushNedela = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(230, 230, 230))
        Nastavenia = New CNastavenia()
        VerziaLibrary = CVerzieLib.cVerziaLib
        VerziaLibraryX = 10585
    End Sub

    ''' <summary>
    ''' Appends one line of text to the protocol file. An empty path turns logging off, and any I/O
    ''' error is swallowed, so logging never interrupts a closing run.
    ''' </summary>
    Public Sub ZapisLogUzav(ByVal file As String, ByVal t As String)
        If file = "" Then Exit Sub
        Try
            ' File.AppendText creates the file when it does not exist and otherwise adds to its
            ' end.
            Dim w As StreamWriter = System.IO.File.AppendText(file)
            w.WriteLine(t)
            w.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When DB_RozsUzav is set, copies every current interruption record into the archive table
    ''' stamped with the given month and year. Nothing is copied if archive rows already exist for
    ''' that period, so repeated calls do not duplicate data once a copy has inserted at least one
    ''' row.
    ''' </summary>
    Public Function VytvorArchivPrerus(ByVal mesiac As Integer, ByVal rok As Integer, ByRef protokolFile As String)
        If Not Nastavenia.DB_RozsUzav Then Exit Function
        Try
            Dim CPrerusenieAOp As New PrerusenieAOp
            CPrerusenieAOp.Init(DBConnection, False, "", "", False)
            CPrerusenieAOp.WhereString = "PrerusMesiac=" & mesiac & " AND PrerusRok=" & rok
            CPrerusenieAOp.LoadData()
            ' This check is the only guard against a second copy for the same month and year.
            If CPrerusenieAOp.cisDataTable.Rows.Count = 0 Then
                Dim CPrerusenieOp As New PrerusenieOp
                Dim MojaPrerusenie As Prerusenie
                Dim MojaPrerusenieA As PrerusenieA

                CPrerusenieOp.Init(DBConnection, False, "", "", False)
                CPrerusenieOp.LoadData()
                For Each riadSCP As DataRow In CPrerusenieOp.cisDataTable.Rows
                    MojaPrerusenie = CPrerusenieOp.CreateCisObj(riadSCP)
                    MojaPrerusenieA = New PrerusenieA
                    ' CopyPrerusPrerusA fills the archive object from the live record and attaches
                    ' mesiac and rok.
                    PrerusenieAOp.CopyPrerusPrerusA(MojaPrerusenie, MojaPrerusenieA, mesiac, rok)
                    CPrerusenieAOp.InsertRecord(MojaPrerusenieA)
                    MojaPrerusenieA = Nothing
                Next riadSCP
            End If
        Catch ex As Exception
            ' Errors are only logged, not rethrown, so the caller is not told that the archive was
            ' left incomplete.
            ZapisLogUzav(protokolFile, ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes one employee's closing for mesiac/rok and returns True on success or when an existing
    ''' closing is kept because of its state. Returns False when RozsNadcasNV is set, when the
    ''' employee cannot be edited, or when any error or warning text ends up in textchyba.
    ''' tableSumarDoch feeds the closing object, tableSumarPrer feeds the interruption rows and
    ''' tableDennyPrehlad feeds the per-day rows. KodStlpcaOdprac names the worked-time column of
    ''' the daily overview.
    ''' </summary>
    Public Function VytvorUzav(ByVal zam As Zamestnanec, ByVal mesiac As Integer, ByVal rok As Integer, ByRef tableDennyPrehlad As DataTable, ByRef tableSumarDoch As DataTable, ByRef tableSumarPrer As DataTable _
                               , ByVal KodStlpcaOdprac As String, ByVal IndexColPrerusDennyPrehlad As Integer, ByVal Prepisat As Boolean, ByRef volbyUzav As UzavVolby, ByRef protokolFile As String, ByRef textchyba As String) As Boolean
        If Nastavenia.RozsNadcasNV Then Return False


        Dim UzavOp As New UzavOp(False)
        Dim UzavPrerOp As New UzavPrerOp
        Dim DochZamOA As New DochZamOAOp("dsDochZamA")
        Dim vSQL As String
        Dim vypoctenaUzavierka As Uzav

        Dim nieJeUzav As Boolean = False
        Dim Vyhodnotenie As String = ""
        UzavOp.Init(DBConnection, False, "", "", False)
        UzavPrerOp.Init(DBConnection, False, "", "", False)
        DochZamOA.Init(DBConnection, False, "", "", False)
        ' Leaving here returns the Boolean default, False, before anything is read or written.
        If Not PristupPravaEditacia(zam.OsCislo) Then
            Exit Function
        End If
        ' Key of a closing is employee number, year and month; the same condition is reused when
        ' deleting the old closing and its interruption rows.
        vSQL = "OsCislo ='" & Replace(zam.OsCislo, "'", "''") & "' AND RokUzav =" & rok & " AND MesiacUzav=" & mesiac
        UzavOp.WhereString = vSQL

        Dim vytvorBezKontroly As Boolean = True

        Try
            UzavOp.LoadData()
            ' nieJeUzav is True when a closing row already exists for this key; it later selects
            ' the log text and whether old rows are deleted.
            If UzavOp.cisDataTable.Rows.Count > 0 Then
                nieJeUzav = True
                If Nastavenia.DB_RozsUzav Then Vyhodnotenie = UzavOp.cisDataTable.Rows(0)("PriznOpravaUzav") & ""

                ' The stored overtime values are kept so they can be carried into the new closing
                ' when the closing options ask for no overtime processing.
                vypoctenaUzavierka = New Uzav()
                vypoctenaUzavierka.NadcasUzav = UzavOp.cisDataTable.Rows(0)("NadcasUzav") & ""
                vypoctenaUzavierka.NadcasPrenosUzav = UzavOp.cisDataTable.Rows(0)("NadcasPrenosUzav") & ""
                vypoctenaUzavierka.NadcasPreplatUzav = UzavOp.cisDataTable.Rows(0)("NadcasPreplatUzav") & ""

                If Nastavenia.DB_RozsUzav Then
                    vypoctenaUzavierka.Pol6Uzav = UzavOp.cisDataTable.Rows(0)("Pol6Uzav") & ""
                    vypoctenaUzavierka.Pol7Uzav = UzavOp.cisDataTable.Rows(0)("Pol7Uzav") & ""
                    vypoctenaUzavierka.Pol8Uzav = UzavOp.cisDataTable.Rows(0)("Pol8Uzav") & ""
                End If
                If Nastavenia.DB_RozsUzav2 Then
                    vypoctenaUzavierka.NadcasKladnyPrenos = UzavOp.cisDataTable.Rows(0)("NadcasKladnyPrenos") & ""
                    vypoctenaUzavierka.NadcasZapornyPrenos = UzavOp.cisDataTable.Rows(0)("NadcasZapornyPrenos") & ""
                End If


                'Daco iné ako možnosť: nespracúvaj
                If Nastavenia.DB_RozsUzav Then
                    Dim PriznOprava = UzavOp.cisDataTable.Rows(0)("PriznOpravaUzav") & ""
                    ' A stored PriznOpravaUzav of "2" or "5" protects the existing closing: the
                    ' run is logged and ends with True, and nothing is deleted or inserted.
                    If PriznOprava = "2" Or PriznOprava = "5" Then
                        ZapisLogUzav(protokolFile, CeleMenoZam(zam) & " (" & zam.OsCislo & ") - zamestnanec už má uzávierku v stave " & PriznOprava & " - uzávierka nebola vytvorená.")
                        vytvorBezKontroly = False
                    Else
                        vytvorBezKontroly = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failure while reading the existing closing ends the run before anything is
            ' deleted, so the old closing stays intact.
            textchyba = "DelUzavErr: " & ex.Message
            ZapisLogUzav(protokolFile, textchyba)

            Return False
        End Try

        If vytvorBezKontroly = False Then Return True

        Dim pomUzav As New Uzav
        ' VytvorObjektUzavierka fills pomUzav from the employee's row in tableSumarDoch using the
        ' options in volbyUzav.
        VytvorObjektUzavierka(zam, mesiac, rok, tableSumarDoch, volbyUzav, pomUzav)

        'ak su nastavene v uzav volbach nuly, zapisu sa dane hodnoty ulozene v uzavierke do uzavierky
        If Not volbyUzav.KladnyRozAkoNadcas And Not volbyUzav.RozAkoNadcas And Not volbyUzav.SpracNadcas Then
            ' vypoctenaUzavierka is only assigned when a closing already existed, so on a first
            ' closing the freshly computed values stay in place.
            If Not vypoctenaUzavierka Is Nothing Then
                pomUzav.NadcasUzav = vypoctenaUzavierka.NadcasUzav
                pomUzav.NadcasPreplatUzav = vypoctenaUzavierka.NadcasPreplatUzav
                pomUzav.NadcasPrenosUzav = vypoctenaUzavierka.NadcasPrenosUzav
                pomUzav.Pol6Uzav = vypoctenaUzavierka.Pol6Uzav
                pomUzav.Pol7Uzav = vypoctenaUzavierka.Pol7Uzav
                pomUzav.Pol8Uzav = vypoctenaUzavierka.Pol8Uzav
                If Nastavenia.DB_RozsUzav2 Then
                    pomUzav.NadcasKladnyPrenos = vypoctenaUzavierka.NadcasKladnyPrenos
                    pomUzav.NadcasZapornyPrenos = vypoctenaUzavierka.NadcasZapornyPrenos
                End If
            End If
        End If

        Try
            If Nastavenia.DB_RozsUzav Then
                Dim popis As String = ""
                ' The log text depends on the old state: "0" gets its own wording, and any other
                ' state is written into the message.
                If nieJeUzav Then
                    If Vyhodnotenie = "0" Then
                        popis = "Vytvorenie uzávierky zamestnanca s už sprac. nadčasom " & CeleMenoZam(zam)
                    Else
                        popis = "Prepísanie uzávierky zamestnanca " & CeleMenoZam(zam) & ", pôvodný stav:" & Vyhodnotenie
                    End If
                Else
                    popis = "Vytvorenie uzávierky zamestnanca " & CeleMenoZam(zam)
                End If
                ZapisLogUzav(protokolFile, popis)
            End If

            ' Old dependent rows (daily rows, cerpanie, other allowances, interruptions) and the
            ' old closing are deleted before the insert, so the new closing does not collide with
            ' the previous one for the same key.
            If nieJeUzav Then
                If Nastavenia.DB_RozsUzav Then
                    'DochZamOA
                    DochZamOA.WhereString = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND YEAR(Datum)=" & rok & " AND MONTH(Datum)=" & mesiac
                    DochZamOA.DeleteRecordWhere()
                End If
                If Nastavenia.RozsNadcasNV = "1" Then
                    Dim UzavCerpanieOp As New UzavCerpanieOp
                    UzavCerpanieOp.Init(DBConnection, False, "", "", False)
                    UzavCerpanieOp.DeleteRecordUzavCerpanie(zam.OsCislo, rok, mesiac)
                End If
                If Nastavenia.DB_SumPriplatky = "1" Then
                    Dim IPZOp As New InePriplZamUzavOp
                    IPZOp.Init(DBConnection, False, "", "", False)
                    IPZOp.DeleteRecord2(zam.OsCislo, rok, mesiac)
                End If
                UzavPrerOp.WhereString = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND RokUzav=" & rok & " AND MesiacUzav=" & mesiac
                UzavPrerOp.DeleteRecordUzavPrer()
                UzavOp.WhereString = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND RokUzav=" & rok & " AND MesiacUzav=" & mesiac
                UzavOp.DeleteRecordUzav()
                ZapisLogUzav(protokolFile, CeleMenoZam(zam) & " (" & zam.OsCislo & ") - odstránenie pôvodnej uzávierky.")
            End If

            UzavOp.InsertRecord(pomUzav) '- Uzav

            Dim drSumarPrer() As DataRow
            Dim drPom As DataRow
            ' Only interruption summaries of this employee with a non-empty SumarPrerus become
            ' closing rows.
            drSumarPrer = tableSumarPrer.Select("OsCislo = '" & zam.OsCislo & "' And SumarPrerus <> ''")
            If drSumarPrer.Length > 0 Then
                For Each drPom In drSumarPrer
                    Dim uzaver As UzavPrer
                    ' Special handling applies only when StrLPr1KodPrer is configured and equals
                    ' this row's KodPrerus.
                    If Not Nastavenia.StrLPr1KodPrer = "" AndAlso Nastavenia.StrLPr1KodPrer = drPom("KodPrerus") & "" Then
                        Dim PocetDniNadcasuPred As Integer = 0
                        Dim DlzkaPrerTyzden As Integer

                        Dim drDP() As DataRow
                        Dim drPom1 As DataRow
                        ' Counts qualifying days in date order from the daily overview; the count
                        ' may reduce the interruption length below.
                        drDP = tableDennyPrehlad.Select("OsCislo = '" & zam.OsCislo & "'", "Datum ASC")
                        For Each drPom1 In drDP
                            Dim den As String

                            ' Days whose Fond is under 06:00 or whose worked time is under 04:00
                            ' are not counted.
                            If HMTime.StringToHod(drPom1("Fond") & "") < HMTime.StringToHod("06:00") Then Continue For
                            If HMTime.StringToHod(drPom1(KodStlpcaOdprac) & "") < HMTime.StringToHod("04:00") Then Continue For

                            den = (drPom1("Den") & "").ToUpper()
                            ' Only rows with one of the five listed day codes count; the test is
                            ' on the upper-cased Den value.
                            If den <> "PO" AndAlso den <> "UT" AndAlso den <> "ST" AndAlso den <> "ŠT" AndAlso den <> "PI" Then Continue For
                            ' A day counts when worked time minus NocnyPrip, in StringToHod's
                            ' units, is at least 4.
                            If (HMTime.StringToHod(drPom1(KodStlpcaOdprac) & "") - HMTime.StringToHod(drPom1("NocnyPrip") & "")) >= 4 Then
                                PocetDniNadcasuPred += 1
                            End If
                        Next

                        ' SumarPrerus holds a prefix letter followed by a number; Mid from
                        ' position 2 drops the letter, so "N5" gives 5. A value without a number
                        ' there makes CInt throw, which goes to the Catch below.
                        DlzkaPrerTyzden = CInt(Mid(drPom("SumarPrerus") & "", 2))
                        ' Worked example: with "N5" and 3 counted days, the summary row becomes
                        ' "N3" and an extra row "N2" is written under StrLPr1KodPrer2. The normal
                        ' insert below then writes "N3" under the original code, so the two rows
                        ' still add up to 5.
                        If PocetDniNadcasuPred < DlzkaPrerTyzden Then
                            ' Changing drPom also changes the caller's tableSumarPrer, because the
                            ' table is passed in and edited in place.
                            drPom("SumarPrerus") = "N" & PocetDniNadcasuPred
                            uzaver = New UzavPrer()
                            uzaver.OsCislo = zam.OsCislo
                            uzaver.RokUzav = rok
                            uzaver.MesiacUzav = mesiac
                            uzaver.DlzkaUzavPrer = "N" & CStr(DlzkaPrerTyzden - PocetDniNadcasuPred)
                            uzaver.KodPrerus = Nastavenia.StrLPr1KodPrer2
                            UzavPrerOp.InsertRecord(uzaver)
                            uzaver = Nothing
                        End If
                    End If

                    ' Every selected summary row is written once under its own code, using
                    ' SumarPrerus as it is after any reduction above.
                    uzaver = New UzavPrer()
                    uzaver.OsCislo = zam.OsCislo
                    uzaver.RokUzav = rok
                    uzaver.MesiacUzav = mesiac
                    uzaver.DlzkaUzavPrer = drPom("SumarPrerus") & ""
                    uzaver.KodPrerus = drPom("KodPrerus") & ""
                    UzavPrerOp.InsertRecord(uzaver)
                    uzaver = Nothing
                Next
            End If

            Dim cast As String = ""
            If Nastavenia.DB_RozsUzav Then 'CPP rozsirenie uzavierky a redukcia
                ' Each day of this employee in the daily overview is copied into the daily archive
                ' in date order.
                drSumarPrer = tableDennyPrehlad.Select("OsCislo = '" & zam.OsCislo & "'", "Datum ASC")
                If drSumarPrer.Length > 0 Then
                    For Each drPom In drSumarPrer

                        ' Days for which KontrolaZamDatumNastupVystup returns False, checked
                        ' against DatNastup and DatVystup, are not copied.
                        If Not KontrolaZamDatumNastupVystup(zam.DatNastup, zam.DatVystup, drPom("Datum")) Then Continue For

                        Dim DochZamOA1 As New DochZamOA()
                        ' CreateObjPartRow builds the daily record from the overview row, using
                        ' KodStlpcaOdprac for worked time and IndexColPrerusDennyPrehlad for the
                        ' interruption column.
                        DochZamOA1 = DochZamOA.CreateObjPartRow(drPom, KodStlpcaOdprac, IndexColPrerusDennyPrehlad)
                        DochZamOA.InsertRecord(DochZamOA1)
                        DochZamOA1 = Nothing
                    Next

                    cast = " s denným prehľadom"
                Else
                    ZapisLogUzav(protokolFile, "  UPOZORNENIE - Uzávierka bola vytvorená bez denného prehľadu.")
                    ' Setting textchyba here makes the check after the Try log it as an error and
                    ' return False, although the closing itself has already been inserted.
                    textchyba = "UPOZORNENIE - Uzávierka bola vytvorená bez denného prehľadu."
                    cast = " bez denného prehľadu !!!"
                End If
            End If
            ZapisLogUzav(protokolFile, CeleMenoZam(zam) & " (" & zam.OsCislo & ") - vytvorenie uzávierky" & cast)
        Catch ex As CDSException
            ex.InfoText = pomUzav.OsCislo
            textchyba = ex.Message
        Catch ex As Exception
            textchyba = ex.Message
        End Try

        ' textchyba is ByRef, so the caller receives the same message that is logged here.
        If Not textchyba = "" Then
            ZapisLogUzav(protokolFile, CeleMenoZam(zam) & " (" & zam.OsCislo & ") - chyba pri vytváraní uzávierky: " & textchyba)
            Return False
        Else
            ZapisLogUzav(protokolFile, " Vytvorenie mesačnej uzávierky dochádzky pre zamestnanca " & CeleMenoZam(zam) & "  za obdobie " & mesiac & "/" & rok)
        End If

        UzavOp = Nothing
        Return True
    End Function

End Class
