''' <summary>
''' Computes the attendance balance of active employees over a period chosen by a keyword, then
''' rebuilds the dsPlatnaKarta table with one balance text per card-holding employee.
''' VypocetBilancieTyp turns the keyword into a date range and hands it to VypocetBilancie, which
''' loads the employees, reads the server clock into mAktualnyCas, lets a DochZam process each
''' employee, and then builds card rows from its summary and daily tables. Progress and failures are
''' reported through events, not thrown. OnAfterEnd is raised and the LastBilan parameter written
''' only when a run reaches its end.
''' </summary>
Public Class SpracovanieBilancie
    Public Nastavenia As CNastavenia
    Public DBConn As CDBConnection
    Public GlobalLibX As CGlobalLibrary
    Public Event SpracovanyZam(ByRef PriezMeno As String)
    Public Event Log(ByRef s As String)
    Public Event OnMessageException(ByVal excp As CDSException)
    Public Event OnAfterEnd()
    Private mAktualnyCas As Date


    ''' <summary>
    ''' Typ is matched case-insensitively through ToUpper. A keyword outside the four cases falls
    ''' out of the Select, and the function returns the Boolean default, False. A Nothing Typ throws
    ''' on ToUpper.
    ''' </summary>
    Public Function VypocetBilancieTyp(ByVal Typ As String) As Boolean
        Select Case Typ.ToUpper

            Case "BILANCIA"
                Dim datumOd, datumDo As Date
                ' Whole current month: in a 30-day month the range is the 1st to the 30th,
                ' whatever today's day is.
                datumOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)
                datumDo = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
                Return VypocetBilancie(datumOd, datumDo)

            Case "BILANCIATYZ"
                Dim datumOd, datumDo As Date

                ' A TyzBilanc2 of exactly "1" selects VratAktTyzden2. Any other value selects
                ' VratAktTyzden.
                If GlobalLibX.Nastavenia.TyzBilanc2 = "1" Then
                    GlobalLibX.VratAktTyzden2(datumOd, datumDo)
                Else
                    GlobalLibX.VratAktTyzden(datumOd, datumDo)
                End If

                Return VypocetBilancie(datumOd, datumDo)

            Case "BILANCIAAD"
                Dim datumOd, datumDo As Date
                datumOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)

                ' Month to date: the range ends today rather than on the last day of the month.
                datumDo = System.DateTime.Today

                Return VypocetBilancie(datumOd, datumDo)

            Case "BILANCIATYZAD"
                Dim datumOd, datumDo As Date

                If GlobalLibX.Nastavenia.TyzBilanc2 = "1" Then
                    GlobalLibX.VratAktTyzden2(datumOd, datumDo)
                Else
                    GlobalLibX.VratAktTyzden(datumOd, datumDo)
                End If

                ' Only the week start comes from the week helper. The period is cut off at today.
                Return VypocetBilancie(datumOd, System.DateTime.Today)
        End Select
    End Function

    Private Function VypocetBilancie(ByVal DatumOd As Date, ByVal DatumDo As Date) As Boolean

        Dim ZamNaSpracovanie As ZamestnanecOp
        Dim podmZam As String = ""
        Dim zoradenie As String
        Dim zoznamZam As ArrayList
        Dim dochZam As DochZam
        Dim tablicaDochSucty, tablicaDennyPrehlad As DataTable


        ' Only the Closed state is rejected. Any other connection state goes on to the queries.
        If DBConn Is Nothing Then
            RaiseEvent Log("No connect to DB")
            Return False
        End If

        If DBConn.GetStateConn() = ConnectionState.Closed Then
            RaiseEvent Log("No connect to DB")
            Return False
        End If

        'Zistim zoznam spracovavanych zamestnancov
        ZamNaSpracovanie = New ZamestnanecOp
        zoznamZam = New ArrayList

        podmZam = " dsZamestnanec.AktivnyAN = 1"
        ' The departure date is compared with the period start and the hire date with the period
        ' end. Someone hired after the last day of the period is therefore left out.
        podmZam = podmZam & " AND (dsZamestnanec.DatVystup IS NULL OR dsZamestnanec.DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "')"
        podmZam = podmZam & " AND (dsZamestnanec.DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "') "
        ZamNaSpracovanie = New ZamestnanecOp()
        zoradenie = "Priezvisko ASC, Meno ASC"
        ZamNaSpracovanie.TableName = "dsZamestnanec"

        Try
            Dim str2 As String
            ' Meno is also exposed under the alias PriezMeno.
            str2 = "select dsZamestnanec.*, dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
            If Not podmZam = "" Then str2 = str2 & " WHERE " & podmZam
            str2 = str2 & " ORDER BY " & zoradenie

            ZamNaSpracovanie.Init(DBConn, True, "", "", False)
            ZamNaSpracovanie.LoadData(str2)
            ' The loop below casts each item to Zamestnanec, and the card step reads fields from
            ' the same list.
            zoznamZam = ZamNaSpracovanie.Data
            RaiseEvent Log("Počet spracovavaných zamestnancov: " & zoznamZam.Count)
        Catch ex As CDSException
            ' A CDSException is passed on with a location tag, and any other exception is wrapped
            ' in a new CDSException. Either way the run stops before any processing.
            ex.InfoText = "VB-Zam2"
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            Dim ds As CDSException
            ds = New CDSException(ex.Message, ex, "VB-Zam2")
            RaiseEvent OnMessageException(ds)
            Return False
        End Try

        ZamNaSpracovanie = Nothing

        'zistenie aktualneho casu
        Dim VstupNAO As VstupOp = New VstupOp
        VstupNAO.Init(DBConn, False, "", "", False)
        ' The database server's clock is preferred, so DochZam.AktualnyCas matches server time. If
        ' the query does not return exactly one row, or it throws, the local clock is used and the
        ' run continues.
        Dim sq As String = "SELECT GETDATE() as cas"

        Try
            VstupNAO.LoadData(sq)
            Dim t As DataTable
            t = VstupNAO.cisDataTable
            If t.Rows.Count = 1 Then
                mAktualnyCas = t.Rows(0)("cas")
            Else
                mAktualnyCas = Date.Now
            End If
        Catch ex As CDSException
            RaiseEvent Log("Pri načítaní aktuálneho času a dátumu zo servera došlo k chybe.")
            mAktualnyCas = System.DateTime.Now
        Catch ex As Exception
            RaiseEvent Log("Pri načítaní aktuálneho času a dátumu zo servera došlo k chybe.")
            mAktualnyCas = System.DateTime.Now
        End Try

        dochZam = New DochZam
        dochZam.DBConn = DBConn
        dochZam.Nastavenia = Nastavenia
        dochZam.GlobalLibX = GlobalLibX
        dochZam.AktualnyCas = mAktualnyCas
        dochZam.ObdobieOd = DatumOd
        dochZam.ObdobieDo = DatumDo
        dochZam.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eVsetciZam

        ' InitA must run before InitB. A False from InitB ends the run without raising any event.
        dochZam.InitA()

        If dochZam.InitB() = False Then
            Return False
        End If

        ' These references are taken before the employee loop but read only after it, in the card
        ' step.
        tablicaDochSucty = dochZam.TableSumarDoch
        tablicaDennyPrehlad = dochZam.TableDennyPrehlad


        Try
            Dim tablicaChyb As New DataTable
            tablicaChyb.Columns.Add("OsCislo", GetType(String))
            tablicaChyb.Columns.Add("PriezMeno", GetType(String))
            tablicaChyb.Columns.Add("Den", GetType(String))
            tablicaChyb.Columns.Add("Sviatok", GetType(String))
            tablicaChyb.Columns.Add("Datum", GetType(Date))
            tablicaChyb.Columns.Add("Chyba", GetType(String))
            tablicaChyb.Columns.Add("Popis", GetType(String))

            ' The PoldenPrer setting is split on commas without trimming, so "A, B" gives "A" and
            ' " B".
            dochZam.KodyPoldennePrer = Split(Nastavenia.PoldenPrer, ",")

            For Each zam As Zamestnanec In zoznamZam
                RaiseEvent SpracovanyZam(zam.Priezvisko & " " & zam.Meno)
                ' A False result for one employee is only logged, and the loop goes on. An
                ' exception, by contrast, aborts the whole run.
                If dochZam.SpracujDochadzkuZam(DatumOd, DatumDo, zam, False) = False Then
                    RaiseEvent Log("Pri spracovávaní dochádzky zamestnanca '" & GlobalLibX.CeleMenoZam(zam) & "' došlo k chybe")
                End If
            Next
        Catch ex As CDSException
            ex.InfoText = "INIT-Main1"
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            Dim ds As CDSException
            ds = New CDSException(ex.Message, ex, "VB-2")
            RaiseEvent OnMessageException(ds)
            Return False
        End Try

        Dim PlatnaKOp As PlatnaKartaOp = New PlatnaKartaOp
        PlatnaKOp.TableName = "dsPlatnaKarta"
        PlatnaKOp.Init(DBConn, False, "", "", False)

        '3 naplnenie tabulky platnych kariet
        If DBConn.GetStateConn() = ConnectionState.Open Then
            Try
                Dim PlatnaKarta As PlatnaKarta
                Dim s1, s As String
                Dim i As Integer

                ' All existing card rows are deleted first. An exception partway through leaves
                ' only the rows inserted before it.
                PlatnaKOp.DeleteAllRecord()

                For i = 0 To zoznamZam.Count - 1
                    s1 = ""
                    ' ArrayList items are Object, so these member accesses are late-bound.
                    ' Employees with an empty card number get no card row.
                    If zoznamZam(i).CisloKartyZam <> "" Then
                        zoradenie = zoznamZam(i).OsCislo

                        Dim loadRows() As DataRow
                        ' Exactly one summary row is required for the employee. Zero or several
                        ' matches produce no card row.
                        loadRows = tablicaDochSucty.Select("OsCislo = '" & zoradenie & "'")
                        If loadRows.Length = 1 Then


                            ' The "!" flag is set when any daily row of this employee has a Chyba
                            ' other than '0'.
                            If tablicaDennyPrehlad.Select("OsCislo = '" & zoradenie & "' AND " & _
                                                          "Chyba<>'0'").Length > 0 Then s1 = "!"


                            ' Concatenating with "" turns a DBNull field into an empty string
                            ' instead of throwing.
                            s = loadRows(0).Item("NadcasZaAktMesiac") & ""
                            Dim rozdielBilanc As String = loadRows(0).Item("RozdielSum") & ""
                            Dim odpracovaneBilanc As String = loadRows(0).Item("OdpracovaneSum") & ""
                            Dim na As String
                            ' With TyzBilancNAM not "1", an odpracovane of "160", a rozdiel of
                            ' "-2" and an error flag give "160 -2 !". Without errors the text is
                            ' "160 -2 " with a trailing space.
                            If GlobalLibX.Nastavenia.TyzBilancNAM = "1" Then
                                na = odpracovaneBilanc & " " & s & " " & s1
                            Else
                                na = odpracovaneBilanc & " " & rozdielBilanc & " " & s1
                            End If

                            PlatnaKarta = New PlatnaKarta
                            PlatnaKarta.TCisloKart = zoznamZam(i).CisloKartyZam
                            ' The name is stored as surname first and then passed through
                            ' ZhodenieDiak.
                            Dim n As String = zoznamZam(i).Priezvisko & " " & zoznamZam(i).Meno
                            n = CGlobalLibrary.ZhodenieDiak(n)
                            PlatnaKarta.TZam = n
                            PlatnaKarta.TSaldo = na


                            PlatnaKOp.InsertRecord(PlatnaKarta)
                            PlatnaKarta = Nothing

                        End If
                    End If
                Next

            Catch ex As CDSException
                RaiseEvent OnMessageException(ex)
                Return False

            Catch ex As Exception
                Dim ds As CDSException
                ds = New CDSException(ex.Message, ex, "VB-3")
                RaiseEvent OnMessageException(ds)
                Return False
            End Try
        End If
        '-----------------
        GlobalLibX.WriteDBParam("LastBilan", Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString)

        RaiseEvent OnAfterEnd()

        Return True
    End Function


End Class
