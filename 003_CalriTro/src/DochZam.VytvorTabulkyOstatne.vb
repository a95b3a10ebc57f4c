' Defines the schemas of the in-memory DataTables this class shares: column names, data types,
' captions and, for two of the tables, composite primary keys. It also fills rows of the
' corrections list, chooses how a flexible or sliding working period ends, and looks up a number
' in a delimited key=value string. TableSumarDoch, TableIntervalNadcas and TableRozpisNeod get a
' fresh DataTable each time their method runs. The other create methods add columns to instances
' that must already exist, and calling one of them twice raises DuplicateNameException.
' VyplnTabKorekcii writes by column name, so VytvorTableZoznamKorekcii must run before it.
Imports System.Data.Odbc.OdbcConnection
Imports System.Data.Odbc

Partial Public Class DochZam


    ''' <summary>
    ''' All eight columns are strings. Each caption is set by index right after its Add, so the
    ''' indices 0 to 7 depend on the order of the Adds. Inserting or moving a column would put
    ''' captions on the wrong columns.
    ''' </summary>
    Private Sub VytvorTableNadcasNV()
        TableNadcasNV.Columns.Add("OsCislo", GetType(String))
        TableNadcasNV.Columns(0).Caption = "Osobné číslo"
        TableNadcasNV.Columns.Add("PriezMeno", GetType(String))
        TableNadcasNV.Columns(1).Caption = "Zamestnanec"
        TableNadcasNV.Columns.Add("Obdobie", GetType(String))
        TableNadcasNV.Columns(2).Caption = "Obdobie"
        TableNadcasNV.Columns.Add("PrenosZMinMesiac", GetType(String))
        TableNadcasNV.Columns(3).Caption = "Prenos z predch."
        TableNadcasNV.Columns.Add("NadcasMesiac", GetType(String))
        TableNadcasNV.Columns(4).Caption = "Nadčas za mesiac"
        TableNadcasNV.Columns.Add("NadcasPreplatUzav", GetType(String))
        TableNadcasNV.Columns(5).Caption = "Preplatený nadčas"
        TableNadcasNV.Columns.Add("NV", GetType(String))
        TableNadcasNV.Columns(6).Caption = "Náhr. voľno"
        TableNadcasNV.Columns.Add("PrenosNadcas", GetType(String))
        TableNadcasNV.Columns(7).Caption = "Prenos do násl."
    End Sub


    ''' <summary>
    ''' Captions follow the same index-after-Add pattern as the overtime table. The last column,
    ''' InePriplSkr, gets an empty caption.
    ''' </summary>
    Private Sub VytvorTableSumarPripl()
        TableSumarPripl.Columns.Add("OsCislo", GetType(String))
        TableSumarPripl.Columns(0).Caption = "Osobné číslo"

        TableSumarPripl.Columns.Add("InePriplKod", GetType(String))
        TableSumarPripl.Columns(1).Caption = "Kód"
        TableSumarPripl.Columns.Add("InePriplText", GetType(String))
        TableSumarPripl.Columns(2).Caption = "Názov"
        TableSumarPripl.Columns.Add("InePriplTyp", GetType(String))
        TableSumarPripl.Columns(3).Caption = "Typ"
        TableSumarPripl.Columns.Add("InePriplHodn", GetType(String))
        TableSumarPripl.Columns(4).Caption = "Hodnota"
        TableSumarPripl.Columns.Add("InePriplPozn", GetType(String))
        TableSumarPripl.Columns(5).Caption = "Poznámka"
        TableSumarPripl.Columns.Add("InePriplSkr", GetType(String))
        TableSumarPripl.Columns(6).Caption = ""
    End Sub

    Private Sub VytvorTableZoznamSpracPrerus()

    End Sub

    ''' <summary>
    ''' Builds the columns OsCislo, Rok and Mesiac one by one, collects them in kluc and makes them
    ''' the composite primary key. A second row for the same employee, year and month raises
    ''' ConstraintException, and a row can be found with the three key values.
    ''' </summary>
    Private Sub VytvorTableTelepraca()
        Dim DC As DataColumn
        Dim kluc(3) As DataColumn


        DC = New DataColumn()
        DC.DataType = System.Type.GetType("System.String")
        DC.ColumnName = "OsCislo"
        DC.Caption = "#"
        TableTelepraca.Columns.Add(DC)
        kluc(0) = DC

        DC = New DataColumn()
        ' Year and month are Int16, not strings, so key values must convert to small integers or
        ' assigning them fails.
        DC.DataType = System.Type.GetType("System.Int16")
        DC.ColumnName = "Rok"
        DC.Caption = "Rok"
        TableTelepraca.Columns.Add(DC)
        kluc(1) = DC

        DC = New DataColumn()
        DC.DataType = System.Type.GetType("System.Int16")
        DC.ColumnName = "Mesiac"
        DC.Caption = "Mesiac"
        TableTelepraca.Columns.Add(DC)
        kluc(2) = DC

        ' primarny kluc
        TableTelepraca.PrimaryKey = kluc


        ' These captions are set at indices 3 to 7 because the three key columns already take
        ' positions 0 to 2.
        TableTelepraca.Columns.Add("OdpracSum", GetType(String))
        TableTelepraca.Columns(3).Caption = "Odpracované"
        TableTelepraca.Columns.Add("Nadcas", GetType(String))
        TableTelepraca.Columns(4).Caption = "Nadčas"
        TableTelepraca.Columns.Add("OdpracBezNadcas", GetType(String))
        TableTelepraca.Columns(5).Caption = "Odpracované bez nadčasu"
        TableTelepraca.Columns.Add("TP", GetType(String))
        TableTelepraca.Columns(6).Caption = "Telepráca"
        TableTelepraca.Columns.Add("Pomer", GetType(String))
        TableTelepraca.Columns(7).Caption = "Pomer"
    End Sub

    ''' <summary>
    ''' The key is employee plus interruption code, so the summary holds at most one row per
    ''' employee for each interruption code.
    ''' </summary>
    Private Sub VytvorTableSumarPrerUzav()
        Dim DC As DataColumn
        Dim kluc(2) As DataColumn


        DC = New DataColumn()
        DC.DataType = System.Type.GetType("System.String")
        DC.ColumnName = "OsCislo"
        DC.Caption = "#"
        TableSumarPrerUzav.Columns.Add(DC)
        kluc(0) = DC

        DC = New DataColumn()
        DC.DataType = System.Type.GetType("System.String")
        DC.ColumnName = "KodPrerus"
        DC.Caption = "Kód"
        TableSumarPrerUzav.Columns.Add(DC)
        kluc(1) = DC

        ' primarny kluc
        TableSumarPrerUzav.PrimaryKey = kluc


        ' Caption indices start at 2 because the two key columns take positions 0 and 1. SkrPrerus
        ' has an empty caption and PrekroceneTyp has "#".
        TableSumarPrerUzav.Columns.Add("SkrPrerus", GetType(String))
        TableSumarPrerUzav.Columns(2).Caption = ""
        TableSumarPrerUzav.Columns.Add("Limit", GetType(String))
        TableSumarPrerUzav.Columns(3).Caption = "Nárok"
        TableSumarPrerUzav.Columns.Add("SumarPrerusUzav", GetType(String))
        TableSumarPrerUzav.Columns(4).Caption = "Čerpané"
        TableSumarPrerUzav.Columns.Add("Prekrocene", GetType(String))
        TableSumarPrerUzav.Columns(5).Caption = "Prekročené"
        TableSumarPrerUzav.Columns.Add("PrekroceneTyp", GetType(String))
        TableSumarPrerUzav.Columns(6).Caption = "#"
        TableSumarPrerUzav.Columns.Add("ZostatokDni", GetType(String))
        TableSumarPrerUzav.Columns(7).Caption = "Zostatok (dni)"
    End Sub

    ''' <summary>
    ''' Two plain string columns with no captions or key.
    ''' </summary>
    Private Sub VytvorTableProtokol()
        TableProtokol.Columns.Add("OsCislo", GetType(String))
        TableProtokol.Columns.Add("Popis", GetType(String))
    End Sub

    ''' <summary>
    ''' Fills two tables that both start with KodDoba and an Int16 PC column. TablePauzyDobAll holds
    ''' the pause definitions per period, and mTablePauzyDen holds the per-day results for those
    ''' pauses. Both instances must already exist.
    ''' </summary>
    Private Sub VytvorTablesPrePauzy()
        TablePauzyDobAll.Columns.Add("KodDoba", GetType(String))
        TablePauzyDobAll.Columns.Add("PC", GetType(Int16))
        TablePauzyDobAll.Columns.Add("PauzaDlzka", GetType(String))
        TablePauzyDobAll.Columns.Add("PauzaOd", GetType(String))
        TablePauzyDobAll.Columns.Add("PauzaDo", GetType(String))
        TablePauzyDobAll.Columns.Add("PauzaPrerus", GetType(String))

        mTablePauzyDen.Columns.Add("KodDoba", GetType(String))
        mTablePauzyDen.Columns.Add("PC", GetType(Int16))
        mTablePauzyDen.Columns.Add("OdpracovaneCezPauzu", GetType(String))
        mTablePauzyDen.Columns.Add("TrvaniePauzaCezInterval", GetType(String))
        mTablePauzyDen.Columns.Add("OdpracovanePripPPCezPauzu", GetType(String))
        mTablePauzyDen.Columns.Add("OdpracovanePripNOCezPauzu", GetType(String))
    End Sub


    ''' <summary>
    ''' Replaces the field with a new table, so code still holding the old reference keeps the old
    ''' table, and this method can be called again without duplicate-column errors. Nearly every
    ''' column is a string. The exceptions are the Int16 columns PocetDniOdpracSum,
    ''' DniSPruznouDobouSum and TelepSumRok, and the Decimal columns DovolDniAktMesiac and
    ''' StrListky, which only accept values that convert to those types.
    ''' </summary>
    Private Sub VytvorTableSumarDoch()
        TableSumarDoch = New DataTable

        TableSumarDoch.Columns.Add("OsCislo", GetType(String))

        TableSumarDoch.Columns.Add("PriezMeno", GetType(String))

        TableSumarDoch.Columns.Add("Fond", GetType(String))
        TableSumarDoch.Columns.Add("OdpracovaneSum", GetType(String))
        TableSumarDoch.Columns.Add("OdpracNahradaSum", GetType(String))
        TableSumarDoch.Columns.Add("PopolPrip", GetType(String))
        TableSumarDoch.Columns.Add("NocnyPrip", GetType(String))
        TableSumarDoch.Columns.Add("OdpracPracDniSum", GetType(String))
        TableSumarDoch.Columns.Add("OdpracSvSum", GetType(String))
        TableSumarDoch.Columns.Add("OdpracPpSum", GetType(String))
        TableSumarDoch.Columns.Add("OdpracPpSoSum", GetType(String))
        TableSumarDoch.Columns.Add("OdpracPpNeSum", GetType(String))
        TableSumarDoch.Columns.Add("OdpracSvPpSum", GetType(String))
        TableSumarDoch.Columns.Add("Nadcas", GetType(String))
        TableSumarDoch.Columns.Add("Absencie", GetType(String))
        TableSumarDoch.Columns.Add("RozdielSum", GetType(String))
        TableSumarDoch.Columns.Add("RozdielSkutSum", GetType(String))
        TableSumarDoch.Columns.Add("NadcasMinMesiac", GetType(String))
        TableSumarDoch.Columns.Add("NadcasPracDni", GetType(String))
        TableSumarDoch.Columns.Add("NadcasSv", GetType(String))
        TableSumarDoch.Columns.Add("NadcasPp", GetType(String))
        TableSumarDoch.Columns.Add("NadcasSvPp", GetType(String))
        TableSumarDoch.Columns.Add("NadcasSvPp2", GetType(String))
        TableSumarDoch.Columns.Add("NeodpracSvSum", GetType(String))
        TableSumarDoch.Columns.Add("NadcasNoPripSum", GetType(String))
        TableSumarDoch.Columns.Add("NadcasPpPripSum", GetType(String))
        TableSumarDoch.Columns.Add("NadcasNedelaSum", GetType(String))
        TableSumarDoch.Columns.Add("NadcasSobotaSum", GetType(String))
        TableSumarDoch.Columns.Add("VygenerKal", GetType(String))
        TableSumarDoch.Columns.Add("NadcasSumUzav", GetType(String))
        TableSumarDoch.Columns.Add("NeodpracSoZapocSum", GetType(String))
        TableSumarDoch.Columns.Add("OdpracSDNadcasSum", GetType(String))
        TableSumarDoch.Columns.Add("AktUzavNadcCelkSum", GetType(String))
        TableSumarDoch.Columns.Add("AktUzavNadcPrenosSum", GetType(String))
        TableSumarDoch.Columns.Add("AktUzavNadcPreplatSum", GetType(String))

        TableSumarDoch.Columns.Add("OdpracSDNadcasPAMSum", GetType(String))

        TableSumarDoch.Columns.Add("PocetDniOdpracSum", GetType(Int16))

        TableSumarDoch.Columns.Add("OdpracBezNadcasSum", GetType(String))

        TableSumarDoch.Columns.Add("MzZvPpSum", GetType(String))
        TableSumarDoch.Columns.Add("MzZvSoSum", GetType(String))
        TableSumarDoch.Columns.Add("MzZvNeSum", GetType(String))
        TableSumarDoch.Columns.Add("MzZvSvSum", GetType(String))

        TableSumarDoch.Columns.Add("OdprCezSvSum", GetType(String))

        TableSumarDoch.Columns.Add("DovolDniSum", GetType(String))
        TableSumarDoch.Columns.Add("DovolDniZostSum", GetType(String))
        TableSumarDoch.Columns.Add("DovolDniAktMesiac", GetType(Decimal))

        TableSumarDoch.Columns.Add("FondPodlaKalSum", GetType(String))
        TableSumarDoch.Columns.Add("FondPodlaKalPlan", GetType(String))
        TableSumarDoch.Columns.Add("DniSPruznouDobouSum", GetType(Int16))

        TableSumarDoch.Columns.Add("PlusoveRozdielySum", GetType(String))

        TableSumarDoch.Columns.Add("OdprPodlaFonduDniBezKorSum", GetType(String))

        TableSumarDoch.Columns.Add("OdprSKorSum", GetType(String))

        TableSumarDoch.Columns.Add("NahrPriOdprSKorSum", GetType(String))
        TableSumarDoch.Columns.Add("NahVolnoPriOdprBezKorSum", GetType(String))
        TableSumarDoch.Columns.Add("HodinyCelkomNVSum", GetType(String))
        TableSumarDoch.Columns.Add("NadcasCelkomNVSum", GetType(String))
        TableSumarDoch.Columns.Add("KodOrg", GetType(String))
        TableSumarDoch.Columns.Add("KodSkup", GetType(String))
        TableSumarDoch.Columns.Add("NadcasZaAktMesiac", GetType(String))

        TableSumarDoch.Columns.Add("PosledneFiktPrerus", GetType(String))

        TableSumarDoch.Columns.Add("StrListky", GetType(Decimal))

        TableSumarDoch.Columns.Add("NadcasObdKladny", GetType(String))
        TableSumarDoch.Columns.Add("NadcasObdZaporny", GetType(String))

        TableSumarDoch.Columns.Add("BoloUplatTol", GetType(String))

        TableSumarDoch.Columns.Add("NeodpracBezZapocSum", GetType(String))
        TableSumarDoch.Columns.Add("PreplatNadcasSumRok", GetType(String))
        TableSumarDoch.Columns.Add("RozdielSumRok", GetType(String))
        TableSumarDoch.Columns.Add("TelepSumRok", GetType(Int16))
        TableSumarDoch.Columns.Add("OsCislo2", GetType(String)) 'pomocny stlpec


    End Sub

    ''' <summary>
    ''' Also recreated on each call. Datum is a Date, while NadOd and NadDo are DateTime values that
    ''' hold each overtime interval's start and end. The durations are stored as strings.
    ''' </summary>
    Private Sub VytvorTableIntervalNadcas()
        TableIntervalNadcas = New DataTable


        TableIntervalNadcas.Columns.Add("OsCislo", GetType(String))
        TableIntervalNadcas.Columns.Add("Datum", GetType(Date))
        TableIntervalNadcas.Columns.Add("Sviatok", GetType(String))
        TableIntervalNadcas.Columns.Add("NadOd", GetType(DateTime))
        TableIntervalNadcas.Columns.Add("NadDo", GetType(DateTime))
        TableIntervalNadcas.Columns.Add("TrvanieNadcas", GetType(String))
        TableIntervalNadcas.Columns.Add("TypNadcas", GetType(String))
        TableIntervalNadcas.Columns.Add("TrvanieNadcasUprDen", GetType(String))
        TableIntervalNadcas.Columns.Add("TrvanieNadcasUpr", GetType(String))
        TableIntervalNadcas.Columns.Add("Poznamka", GetType(String))


    End Sub

    ''' <summary>
    ''' Recreated on each call like the overtime interval table. Each row is one non-worked interval
    ''' with start and end as DateTime, its duration as a string, and the interruption code and
    ''' abbreviation.
    ''' </summary>
    Private Sub VytvorTableRozpisNeod()
        TableRozpisNeod = New DataTable

        TableRozpisNeod.Columns.Add("OsCislo", GetType(String))
        TableRozpisNeod.Columns.Add("Datum", GetType(Date))
        TableRozpisNeod.Columns.Add("CasOd", GetType(DateTime))

        TableRozpisNeod.Columns.Add("CasDo", GetType(DateTime))

        TableRozpisNeod.Columns.Add("TrvanieNeod", GetType(String))

        TableRozpisNeod.Columns.Add("KodPrerus", GetType(String))

        TableRozpisNeod.Columns.Add("SkratkaPrerus", GetType(String))


    End Sub

    ''' <summary>
    ''' Adds columns to an existing instance. Trvanie is typed DateTime, so VyplnTabKorekcii stores
    ''' a correction's duration as a Date value.
    ''' </summary>
    Private Sub VytvorTableZoznamKorekcii()
        TableZoznamKorekcii.Columns.Add("OsCislo", GetType(String))
        TableZoznamKorekcii.Columns.Add("Zamestnanec", GetType(String))
        TableZoznamKorekcii.Columns.Add("Datum", GetType(Date))
        TableZoznamKorekcii.Columns.Add("Trvanie", GetType(DateTime))
        TableZoznamKorekcii.Columns.Add("Typ", GetType(String))
        TableZoznamKorekcii.Columns.Add("Kod", GetType(String))
        TableZoznamKorekcii.Columns.Add("Text", GetType(String))
        TableZoznamKorekcii.Columns.Add("ZaevidovalOC", GetType(String)) 'skratka mena - 30.01.2019
        TableZoznamKorekcii.Columns.Add("ZaevidovalMP", GetType(String)) 'id master prestavky - 30.01.2019
    End Sub

    ''' <summary>
    ''' Builds one correction row, chooses text and kod from typ, and appends the row. Only prerus
    ''' copies both textPrer and kodPrer. For pripl, kod is left unset (DBNull) and the text comes
    ''' from kodPrer: "OV" and "OS" get fixed texts, and any other code, for example "XY", gives
    ''' "Iná korekcia XY". For a typ value not listed, text and kod both stay DBNull.
    ''' </summary>
    Private Sub VyplnTabKorekcii(datum As Date, zam As Zamestnanec, typ As eTypKor, textPrer As String, kodPrer As String, trvanie As Date, zaevidovalOC As String, zaevidovalMP As String,
                                 Optional kladna As String = "")
        Dim dr As DataRow

        dr = TableZoznamKorekcii.NewRow()
        dr.Item("OsCislo") = zam.OsCislo
        dr.Item("Zamestnanec") = GlobalLibX.CeleMenoZam(zam)
        dr.Item("Datum") = datum
        dr.Item("Trvanie") = trvanie
        ' "typ", "text" and "kod" differ only in case from the column names Typ, Text and Kod.
        ' DataRow lookup by name falls back to a case-insensitive match, so these resolve to those
        ' columns.
        dr.Item("typ") = typ

        Select Case typ
            Case eTypKor.odprac
                dr.Item("text") = "odpracovaná doba"
                dr.Item("kod") = ""
            Case eTypKor.prerus
                dr.Item("text") = textPrer
                dr.Item("kod") = kodPrer
            Case eTypKor.pripl
                Select Case kodPrer
                    Case "OV"
                        dr.Item("text") = "Práca cez sviatok"
                    Case "OS"
                        dr.Item("text") = "Odpracované cez sviatok"
                    Case Else
                        dr.Item("text") = "Iná korekcia " + kodPrer
                End Select
        End Select

        ' Both values are stored as passed, with no check for empty values.
        dr.Item("ZaevidovalOC") = zaevidovalOC
        dr.Item("ZaevidovalMP") = zaevidovalMP

        ' The row joins the table only here, so a failure while setting a column above leaves the
        ' table unchanged.
        TableZoznamKorekcii.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Decides how the last period of a day ends. For type "K", the setting KlzPrvyPrich decides:
    ''' "0" gives ePodlaFikt and any other value gives ePodlaDF. For type "R", the checks run in a
    ''' fixed order. First a matching row in mTablePrerusKon with numeric minutes, then the
    ''' PrerusPruzDF list, then PrerusPruzDF2. The first match wins, so a code listed in both
    ''' settings gives ePodlaDF. Every other type, and an "R" with no match, gives ePodlaFikt.
    ''' Neither ByRef argument is changed.
    ''' </summary>
    Private Function VratSposobUkonceniaDoby(ByRef sDoba As Doba, ByRef PoslednePrerusenie As Prerusenie) As eKoniecPruznaKlzava

        If sDoba.TypDoba = "K" Then
            If Nastavenia.KlzPrvyPrich = "0" Then
                Return eKoniecPruznaKlzava.ePodlaFikt
            Else
                Return eKoniecPruznaKlzava.ePodlaDF
            End If
        ElseIf sDoba.TypDoba = "R" Then

            Dim PrerDF() As String
            Dim i As Integer


            Dim rows As DataRow
            ' If mTablePrerusKon is Nothing, the row check is skipped and the decision falls to
            ' the two setting lists.
            If mTablePrerusKon IsNot Nothing Then
                For Each rows In mTablePrerusKon.Rows
                    ' Concatenating with "" turns a DBNull code into an empty string, so the
                    ' comparison does not throw on rows with no code.
                    If rows.Item("KodPrerus") & "" = PoslednePrerusenie.KodPrerus Then
                        ' AndAlso stops IsNumeric from running on empty values. A matching row
                        ' with empty or non-numeric minutes does not decide anything, and the loop
                        ' moves on to later rows with the same code.
                        If rows.Item("TrvanieMinuty") & "" <> "" AndAlso IsNumeric(rows.Item("TrvanieMinuty")) Then
                            Return eKoniecPruznaKlzava.ePodlaKonstZamPrerusKon
                        End If

                    End If
                Next

            End If
            'z mTablePrerusKon vyberie sposob ukoncenia, tych moze byt viacero, ze aky je, o tom rozhoduje ista vec 

            If Nastavenia.PrerusPruzDF <> "" Then
                ' The setting is a comma-separated list of codes compared as whole strings without
                ' trimming. With "A,B" the code "B" matches, but with "A, B" it does not, because
                ' the second item is " B".
                PrerDF = Split(Nastavenia.PrerusPruzDF, ",")
                For i = 0 To PrerDF.Length - 1
                    If PoslednePrerusenie.KodPrerus = PrerDF(i) Then
                        Return eKoniecPruznaKlzava.ePodlaDF
                    End If
                Next
            End If

            ' This list is only checked when the code is not in PrerusPruzDF, and a match here
            ' gives ePodlaDF2.
            If Nastavenia.PrerusPruzDF2 <> "" Then
                PrerDF = Split(Nastavenia.PrerusPruzDF2, ",")
                For i = 0 To PrerDF.Length - 1
                    If PoslednePrerusenie.KodPrerus = PrerDF(i) Then
                        Return eKoniecPruznaKlzava.ePodlaDF2
                    End If
                Next
            End If
            ' No rule matched, so an "R" period falls back to the same result as types not handled
            ' above.
            Return eKoniecPruznaKlzava.ePodlaFikt

        Else
            Return eKoniecPruznaKlzava.ePodlaFikt
        End If

    End Function

    ''' <summary>
    ''' Splits zdroj into items by sep1 and each item into key and value by sep2. The first item
    ''' whose key equals oc wins: its value goes through CInt and is returned, and the whole item
    ''' goes to PolPovodna. Example: with zdroj "12=30,15=45", sep1 ",", sep2 "=" and oc "15", the
    ''' result is 45 and PolPovodna is "15=45". If nothing matches, the result is -1, which a caller
    ''' cannot tell apart from a stored value of -1.
    ''' </summary>
    Public Function NajdiVPoli(oc As String, zdroj As String, sep1 As String, sep2 As String, ByRef PolPovodna As String) As Integer
        Dim Pole1() As String
        Dim Pole2() As String
        ' Cleared first, so on a miss the caller gets an empty string, not a value left from an
        ' earlier call.
        PolPovodna = ""

        'zdroj OC=NahVolnoVMin, sep1=",", sep2="=", vrati poziciu v Pole2 ako index a navratova hodnota je nahr. volno
        Pole1 = Split(zdroj, sep1)
        For Each polozka As String In Pole1
            Pole2 = Split(polozka, sep2)
            ' Items with no separator or more than one, such as "7" or "7=1=2", are skipped. An
            ' empty zdroj yields one empty item, which is skipped too, so the result is -1.
            If Pole2.Length = 2 Then
                If Pole2(0) = oc Then
                    PolPovodna = polozka
                    ' CInt throws if the value part is not numeric, and later items are not tried
                    ' after the first key match.
                    Return CInt(Pole2(1))
                End If
            End If
        Next

        Return -1
    End Function


End Class
