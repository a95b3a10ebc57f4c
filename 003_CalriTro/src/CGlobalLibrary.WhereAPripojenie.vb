' Builds SQL WHERE fragments as plain strings and keeps the shared database connection in the
' DBConnection field. The fragments cover group access for the logged-in employee, active
' employees in a date range, IN and LIKE lists, and accent-insensitive LIKE patterns. Every value
' placed inside a quoted literal first goes through ZdvojApostrofy. The logged-in employee and the
' options come from Nastavenia. OpenDBConnection and OpenDBConnection2 set DBConnection and
' CloseDBConnection clears it, while OpenLocalDBConnection returns a separate object. Helpers for
' the current week, employee names and DataView sorting are also here.
Option Strict Off
Option Explicit On 
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class CGlobalLibrary

#Region "funkcie na vytvorenie where klauzuly pre SQL qery a overenie dir"

#Region "funkcie pouzivane pri pristupovych pravach"

    ''' <summary>
    ''' Builds the KodSkup filter from the logged-in employee's access right. For example, take
    ''' TableZoznamSkup rows A (Podriad "0") and B (Podriad "1"), and TableZoznamSkupZam row C. That
    ''' gives s12 = "KodSkup IN ('A')", s1A = "KodSkup IN ('C')" and s2 = "(KodSkup like 'B%')". The
    ''' result is "(KodSkup IN ('A') OR KodSkup IN ('C')) OR (KodSkup like 'B%')".
    ''' </summary>
    Public Function WherePrePristupNaSkup() As String
        Dim s1 As String
        Dim s1A As String
        Dim s12 As String                    'string1 umiestnene najprv, string za nim (neobsahuje skupinu zobrazenu bodkoｷ¡ikom)
        Dim s2 As String = ""                'string2 umiestnene za string1 (obsahuje len skupinu zobrazenu bodkoｷ¡ikom (teda podriadene))
        Dim NieJePodriadena As Boolean
        Dim row As DataRow

        WherePrePristupNaSkup = "" 'inicializacia

        ' The empty branches for rights "4", "5" and "6" leave the result as "", so callers add no
        ' group restriction for them.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            WherePrePristupNaSkup = "KodSkup = '" & ZdvojApostrofy(Nastavenia.NastaveniaPrihlasZam.KodSkup) & "'"
        Else
            ' With PrPZoznam = "1" the filter comes from the two group tables. Any other value
            ' falls back to the employee's own group at the bottom.
            If Nastavenia.PrPZoznam = "1" Then
                Dim NepouzitZoznamSkup As Boolean = False
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup Is Nothing Then
                    NepouzitZoznamSkup = True
                ElseIf Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows.Count = 0 Then
                    NepouzitZoznamSkup = True
                End If

                ' If both tables are missing or empty, "0=1" is returned, a condition no row
                ' satisfies. If only the employee's own list is empty, building s1A is skipped and
                ' processing continues at label1.
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamSkupZam Is Nothing Then
                    If NepouzitZoznamSkup Then
                        Return "0=1"
                    Else
                        GoTo label1
                    End If
                ElseIf Nastavenia.NastaveniaPrihlasZam.TableZoznamSkupZam.Rows.Count = 0 Then
                    If NepouzitZoznamSkup Then
                        Return "0=1"
                    Else
                        GoTo label1
                    End If
                End If


                ' Gathers the employee's own group codes into one quoted, comma-separated IN list.
                For Each row In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkupZam.Rows
                    If s1A <> "" Then s1A = s1A & ","
                    s1A = s1A & "'" & ZdvojApostrofy(row("KodSkup")) & "'"
                Next
                If s1A <> "" Then s1A = "KodSkup IN (" & s1A & ")"

label1:

                ' Groups whose Podriad is not "1" are matched exactly through an IN list.
                If Not Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup Is Nothing Then
                    For Each row In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                        If row("Podriad") <> "1" Then
                            If s12 <> "" Then s12 = s12 & ","
                            s12 = s12 & "'" & ZdvojApostrofy(row("KodSkup")) & "'"
                        End If
                    Next
                    If s12 <> "" Then
                        s12 = "KodSkup IN (" & s12 & ")"
                    End If
                End If

                ' Joins the exact-match list and the employee's own list with OR, so a group from
                ' either list passes.
                If s1A <> "" Then
                    If s12 <> "" Then
                        s12 = s12 & " OR "
                    End If
                    s12 = s12 & s1A
                End If


                If Not Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup Is Nothing Then
                    'len podriadene skupiny
                    For Each row In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                        ' Groups with Podriad = "1" become a LIKE prefix match. The group code
                        ' itself and every code that starts with it pass.
                        If row("Podriad") = "1" Then
                            If s2 <> "" Then s2 = s2 & " OR "
                            s2 = s2 & "KodSkup like '" & ZdvojApostrofy(row("KodSkup")) & "%'"
                        End If
                    Next
                    If s2 <> "" Then
                        s2 = "(" & s2 & ")"
                    End If
                End If

                If s12 <> "" Then
                    WherePrePristupNaSkup = s12
                End If

                ' The exact-match part is put in parentheses before OR-ing the prefix part, so a
                ' caller that adds AND after the result keeps the intended grouping.
                If s2 <> "" Then
                    If WherePrePristupNaSkup <> "" Then
                        WherePrePristupNaSkup = "(" & WherePrePristupNaSkup & ") OR " & s2
                    Else
                        WherePrePristupNaSkup = s2
                    End If
                End If

            Else
                ' Without list mode, access is limited to the employee's own group code.
                WherePrePristupNaSkup = "KodSkup = '" & ZdvojApostrofy(Nastavenia.NastaveniaPrihlasZam.KodSkup) & "'"
            End If
        End If
    End Function

    ''' <summary>
    ''' Doubles every apostrophe so the value stays inside a single-quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Appending "" first lets CStr work on values such as Nothing.
    ''' </summary>
    Private Shared Function ZdvojApostrofy(ByVal hodnota As Object) As String
        Return Replace(CStr(hodnota & ""), "'", "''")
    End Function


#End Region

    ''' <summary>
    ''' Matches employees flagged AktivnyAN = 1 whose employment overlaps DatOd..DatDo. An empty
    ''' DatVystup counts as still employed. The result begins with a space.
    ''' </summary>
    Public Function WhereAktivnyAZobrazovanyZam(ByVal DatOd As Date, ByVal DatDo As Date, Optional ByVal TableName As String = "dsZamestnanec") As String
        Dim strSelect As String

        ' A non-empty TableName becomes a qualifier with a dot, e.g. "dsZamestnanec.DatNastup". An
        ' empty name leaves the columns unqualified.
        If TableName <> "" Then
            TableName = TableName & "."
        End If


        If strSelect <> "" Then
            strSelect = strSelect & " AND " & TableName & "AktivnyAN = 1"
        Else
            strSelect = " " & TableName & "AktivnyAN = 1"
        End If

        ' The overlap test is: left on or after the period start, and started on or before the
        ' period end. Dates are formatted by MakeSQLDateFormat and put in quotes.
        strSelect = strSelect & " AND (" & TableName & "DatVystup IS NULL OR " & TableName & "DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "')"
        strSelect = strSelect & " AND (" & TableName & "DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "') "
        WhereAktivnyAZobrazovanyZam = strSelect

    End Function

    ''' <summary>
    ''' Applies the same employment-overlap test as WhereAktivnyAZobrazovanyZam without the
    ''' AktivnyAN check. The returned text begins with " AND (", so it follows another condition.
    ''' </summary>
    Public Function WhereAktivnyZam(ByVal DatOd As Date, ByVal DatDo As Date, Optional ByVal TableName As String = "dsZamestnanec") As String
        Dim strSelect As String

        If TableName <> "" Then
            TableName = TableName & "."
        End If

        strSelect = strSelect & " AND (" & TableName & "DatVystup IS NULL OR " & TableName & "DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "')"
        strSelect = strSelect & " AND (" & TableName & "DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "') "
        WhereAktivnyZam = strSelect

    End Function

    ''' <summary>
    ''' Appends "NazovPolozky VztahPred Hodnota VztahZa" to the existing condition, joined by
    ''' Spojka. The new text is both returned and written back through PovodnyWhere. An empty
    ''' Hodnota leaves the condition unchanged. Example: "", "Meno", "like '", "Ján", "%'" gives
    ''' "Meno like 'Ján%'".
    ''' </summary>
    Public Shared Function VytvorWhere(ByRef PovodnyWhere As Object, ByVal NazovPolozky As String, ByVal VztahPred As String, ByVal Hodnota As String, ByVal VztahZa As String, Optional ByVal VyhladavanieBezDiakritiky As Boolean = False, Optional ByVal Spojka As String = "AND") As Object
        If Hodnota <> "" Then
            If VyhladavanieBezDiakritiky Then
                ' The accent pattern is built before apostrophes are doubled, so apostrophes in
                ' the original text are still escaped.
                Hodnota = CGlobalLibrary.VyhBezDiakritiky(Hodnota)
            End If
            Hodnota = ZdvojApostrofy(Hodnota)
            If PovodnyWhere = "" Then
                VytvorWhere = NazovPolozky & " " & VztahPred & Hodnota & VztahZa
            Else
                VytvorWhere = PovodnyWhere & " " & Spojka & " " & NazovPolozky & " " & VztahPred & Hodnota & VztahZa
            End If
            PovodnyWhere = VytvorWhere
        Else
            VytvorWhere = PovodnyWhere
        End If
    End Function

    ''' <summary>
    ''' Turns text into a bracket-class LIKE pattern that ignores Slovak accents. Each character is
    ''' lowercased, and a character found in one of the groups becomes that whole group in brackets.
    ''' Example: "Ján" becomes "j[aáä][nň]". Index 0 of the array is not used.
    ''' </summary>
    Public Shared Function VyhBezDiakritiky(ByVal ret As String) As Object
        Dim DiakritikaSkup(14) As String
        DiakritikaSkup(1) = "aáä"
        DiakritikaSkup(2) = "cč"
        DiakritikaSkup(3) = "dď"
        DiakritikaSkup(4) = "eé"
        DiakritikaSkup(5) = "ií"
        DiakritikaSkup(6) = "lľĺ"
        DiakritikaSkup(7) = "nň"
        DiakritikaSkup(8) = "oóô"
        DiakritikaSkup(9) = "rŕ"
        DiakritikaSkup(10) = "sš"
        DiakritikaSkup(11) = "tť"
        DiakritikaSkup(12) = "uú"
        DiakritikaSkup(13) = "zž"
        DiakritikaSkup(14) = "yý"

        Dim i As Integer
        Dim Aktualne, Dalsie As String
        Dim Pridaj As Object
        Dim Dlzka As Integer = Len(ret)

        For i = 1 To Dlzka
            Aktualne = LCase(Mid(ret, i, 1))
            If i < Dlzka Then
                Dalsie = LCase(Mid(ret, i + 1, 1))
            Else
                Dalsie = ""
            End If

            Dim j As Integer

            For j = 1 To 14
                ' A "c" followed by "h" is kept as plain "c", so the "ch" letter pair is not
                ' widened to "[cč]h".
                If Aktualne = "c" And Dalsie = "h" Then
                    Pridaj = Aktualne
                Else
                    ' The first group containing the character wins, and Exit For stops the
                    ' search. If no group matches, the lowercase character is kept.
                    If InStr(1, LCase(DiakritikaSkup(j)), Aktualne) > 0 Then
                        Pridaj = "[" & DiakritikaSkup(j) & "]"
                        Exit For
                    Else
                        Pridaj = Aktualne
                    End If
                End If
            Next j

            VyhBezDiakritiky = VyhBezDiakritiky & Pridaj

        Next i
    End Function

    ''' <summary>
    ''' Widens a single letter only when it equals the first (plain) letter of a group, ignoring
    ''' case. "A" gives "[aáä]", but "á" is returned unchanged because it is not a group's first
    ''' letter.
    ''' </summary>
    Public Shared Function VyhBezDiakritiky1Pismeno(ByVal pismeno As String) As Object
        Dim DiakritikaSkup(14) As String
        DiakritikaSkup(1) = "aáä"
        DiakritikaSkup(2) = "cč"
        DiakritikaSkup(3) = "dď"
        DiakritikaSkup(4) = "eé"
        DiakritikaSkup(5) = "ií"
        DiakritikaSkup(6) = "lľĺ"
        DiakritikaSkup(7) = "nň"
        DiakritikaSkup(8) = "oóô"
        DiakritikaSkup(9) = "rŕ"
        DiakritikaSkup(10) = "sš"
        DiakritikaSkup(11) = "tť"
        DiakritikaSkup(12) = "uú"
        DiakritikaSkup(13) = "zž"
        DiakritikaSkup(14) = "yý"
        Dim j As Integer

        For j = 1 To 14
            If pismeno.ToUpper() = Mid(DiakritikaSkup(j), 1, 1).ToUpper() Then
                Return "[" & DiakritikaSkup(j) & "]"
            End If
        Next j

        Return pismeno
    End Function

    ''' <summary>
    ''' Vytvori connect string ktory slúži pre vytvorenie spojenia
    ''' s lokalnou databazou (napr. pre plánovnik)
    ''' </summary>
    ''' <param name="ExcMsg"></param>
    ''' <param name="state">obsahuje dobu B-trvale alebo D-do konca konzultaneho rezimu</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OpenLocalDBConnection(ByRef ExcMsg As String, ByVal state As String) As CDBConnection
        ' The new connection shares Nastavenia and is opened with False in the position where
        ' OpenDBConnection passes its NoPooling flag. CloseDBConnection does not touch this
        ' object, so the caller must close it.
        Dim LocalConn As New CDBConnection
        LocalConn.Nastavenia = Nastavenia
        Try
            ' The local connection is a new object and does not replace DBConnection. On failure,
            ' Nothing is returned and DBConnection stays as it was.
            LocalConn.OpenConnection(state, False)
            ExcMsg = ""
            OpenLocalDBConnection = LocalConn
        Catch eEx As CDSException
            ExcMsg = eEx.Message
            LocalConn = Nothing
            OpenLocalDBConnection = Nothing
        Catch ex1 As Exception
            Dim eEx As New CDSException(ex1.Message, ex1, "CGlobalFrm-OpenLocalDBConnection")
            ExcMsg = eEx.Message
            LocalConn = Nothing
            OpenLocalDBConnection = Nothing
        End Try
    End Function

    Public Function OpenDBConnection(ByRef ExcMsg As String, ByVal state As String, Optional ByVal NoPooling As Boolean = False) As Boolean
        ' An existing DBConnection object is reused and a new one is created only when the field
        ' is Nothing.
        If DBConnection Is Nothing Then DBConnection = New CDBConnection

        DBConnection.Nastavenia = Nastavenia

        Try
            DBConnection.OpenConnection(state, NoPooling)
            ExcMsg = ""
            OpenDBConnection = True

        Catch eEx As CDSException
            ' On any failure the message goes into ExcMsg and the field is cleared, so later code
            ' sees no connection. Other exceptions are first wrapped in a CDSException tagged with
            ' this method's name.
            ExcMsg = eEx.Message
            DBConnection = Nothing
            OpenDBConnection = False
        Catch ex1 As Exception
            Dim eEx As New CDSException(ex1.Message, ex1, "CGlobalFrm-OpenDBConnection")
            ExcMsg = eEx.Message
            DBConnection = Nothing
            OpenDBConnection = False

        End Try

    End Function

    ''' <summary>
    ''' Opens the shared connection with explicit credentials, server and database, plus the winaut
    ''' flag. Failures are handled the same way as in OpenDBConnection.
    ''' </summary>
    Public Function OpenDBConnection2(ByRef ExcMsg As String, ByVal state As String, ByVal user As String, ByVal pwd As String, ByVal server As String, ByVal db As String, ByVal winaut As Boolean) As Boolean
        If DBConnection Is Nothing Then DBConnection = New CDBConnection

        DBConnection.Nastavenia = Nastavenia

        Try
            DBConnection.OpenConnection(state, user, pwd, server, db, winaut)
            ExcMsg = ""
            OpenDBConnection2 = True

        Catch eEx As CDSException
            ExcMsg = eEx.Message
            DBConnection = Nothing
            OpenDBConnection2 = False
        Catch ex1 As Exception
            Dim eEx As New CDSException(ex1.Message, ex1, "CGlobalFrm-OpenDBConnection2")
            ExcMsg = eEx.Message
            DBConnection = Nothing
            OpenDBConnection2 = False

        End Try

    End Function

    Public Sub CloseDBConnection()

        ' Closes the connection and clears the field. When no connection is open, nothing happens.
        If Not DBConnection Is Nothing Then
            DBConnection.CloseConnection()
            DBConnection = Nothing
        End If

    End Sub


    ''' <summary>Vráti dátum interval aktuálneho týždňa</summary>
    ''' <param name="DatOd">Dátum od na vrátenie.</param>
    ''' <param name="DatDo">Dátum do na vrátenie</param>
    ''' <returns>Boolean</returns>
    ''' <remarks>Používa sa pri filtrovaní pracujúcich na hliadke na PP.</remarks>
    Public Function VratAktTyzden(ByRef DatOd As Date, ByRef DatDo As Date) As Boolean
        ' Sunday (DayOfWeek 0) is remapped to 7, so the week runs Monday to Sunday. On a Wednesday
        ' (3), DatOd is today minus 2 days and DatDo is today plus 4 days.
        Dim pom As Integer

        pom = CInt(DateTime.Today.DayOfWeek)
        If pom = 0 Then
            pom = 7
        End If
        DatOd = DateAdd(DateInterval.Day, (pom - 1) * -1, Date.Today)
        DatDo = DateAdd(DateInterval.Day, 7 - pom, Date.Today)

        ' The week is then clipped to the current month. A Monday that falls in the previous month
        ' becomes the 1st, and a Sunday in the next month becomes the month's last day.
        If DatOd.Month <> Date.Today.Month Then
            DatOd = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
        End If
        If DatDo.Month <> Date.Today.Month Then
            DatDo = DateSerial(DateTime.Today.Year, DateTime.Today.Month, DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))

        End If
    End Function
    ''' <summary>
    ''' Gives the same Monday-to-Sunday week as VratAktTyzden without clipping it to the current
    ''' month.
    ''' </summary>
    Public Function VratAktTyzden2(ByRef DatOd As Date, ByRef DatDo As Date) As Boolean
        Dim pom As Integer

        pom = CInt(DateTime.Today.DayOfWeek)
        If pom = 0 Then
            pom = 7
        End If
        DatOd = DateAdd(DateInterval.Day, (pom - 1) * -1, Date.Today)
        DatDo = DateAdd(DateInterval.Day, 7 - pom, Date.Today)
    End Function


    ''' <summary>
    ''' Quotes each comma-separated item for an IN list, e.g. "a,b" gives "'a','b'". Items are not
    ''' trimmed and empty items are kept, so "a,,b" gives "'a','','b'".
    ''' </summary>
    Public Shared Function VratZoznamPreIn(ByVal z As String) As String
        Dim Pole() As String
        Dim i As Integer
        Dim vysl As String = ""

        If z <> "" Then
            Pole = Split(z, ",")
            For i = 0 To Pole.Length - 1
                If vysl <> "" Then vysl = vysl & ","
                vysl = vysl & "'" & ZdvojApostrofy(Pole(i)) & "'"
            Next i

            Return vysl
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the leader-level right codes, already quoted for an IN list. They match the "1" to
    ''' "3" and "C1" to "C3" cases of VratPristupovePravaText.
    ''' </summary>
    Public Function VratZoznamPravaVed() As String
        Return "'1','2','3','C1','C2','C3'"
    End Function

    ''' <summary>
    ''' Maps an access-right code to its display text. An unknown code is returned unchanged.
    ''' </summary>
    Public Function VratPristupovePravaText(ByVal pp As String) As String
        Select Case pp
            Case "0"
                Return "Zamestnanec"
            Case "5"
                Return "Vedenie bez možnosti opravy"
            Case "6"
                Return "Vedenie s možnosťou opravy"
            Case "4"
                Return "Správca"
            Case "1"
                Return "Vedúci bez možnosti opravy"
            Case "2"
                Return "Vedúci s možnosťou opravy podr. zamestnancov"
            Case "3"
                Return "Vedúci s možnosťou opravy aj vlastnej dochádzky"
            Case "C1"
                Return "Vedúci bez možnosti opravy (číselníky)"
            Case "C2"
                Return "Vedúci bez možnosti opravy (číselníky)"
            Case "C3"
                Return "Vedúci bez možnosti opravy (číselníky)"
            Case Else
                Return pp
        End Select
    End Function

    ''' <summary>
    ''' Removes accents by position: the index of a character in DiakStrSk selects the same index in
    ''' BezDiakStrSk. Both strings have 30 characters, so "č" at position 3 maps to "c". Characters
    ''' not listed, such as "Ô" or "Ä", pass through unchanged.
    ''' </summary>
    Public Shared Function ZhodenieDiak(ByVal Old As String) As String
        Dim DiakStrSk As String = "áäčďéíĺľňóôšťúžýÁČĎÉÍĹĽŇÓŠŤÚŽÝ"
        Dim BezDiakStrSk As String = "aacdeillnoostuzyACDEILLNOSTUZY"
        Dim i As Integer
        Dim pismeno As String
        Dim r As Integer

        For i = 1 To Len(Old)
            pismeno = Mid(Old, i, 1)
            r = InStr(DiakStrSk, pismeno)
            If r > 0 Then pismeno = Mid(BezDiakStrSk, r, 1)
            ZhodenieDiak = ZhodenieDiak & pismeno
        Next
    End Function

    Public Function CeleMenoZam(ByVal drZam As DataRow) As String
        ' Appending "" turns a DBNull column into an empty string before the name is put together.
        Dim tp As String = drZam("Titul_p") & ""
        Dim m As String = drZam("Meno") & ""
        Dim p As String = drZam("Priezvisko") & ""
        Dim tz As String = drZam("Titul_z") & ""
        Dim pom As String

        ' TitulyZaMenom "0" gives "Ing. Novák Ján PhD.". Any other value gives "Novák Ján, Ing.,
        ' PhD.", with each title added only if it is present.
        If Nastavenia.TitulyZaMenom = "0" Then
            Return Trim(tp & " " & p & " " & m & " " & tz)
        Else
            pom = Trim(p & " " & m)
            If tp <> "" Then pom = pom & ", " & tp
            If tz <> "" Then pom = pom & ", " & tz
            Return pom
        End If
    End Function

    ''' <summary>
    ''' Always uses the order title, first name, surname, title, regardless of TitulyZaMenom.
    ''' </summary>
    Public Function CeleMenoZamZENROLIAZostava(ByVal zam As Zamestnanec) As String
        'Predchadzajuca funkcia CeleMenoZam nevracala (Titul_p Meno Priezvisko Titul_z) pre zostavu Nepritomnost

        If zam IsNot Nothing Then
            CeleMenoZamZENROLIAZostava = Trim(zam.Titul_p & " " & zam.Meno & " " & zam.Priezvisko & " " & zam.Titul_z)
        End If

    End Function

    ''' <summary>
    ''' Uses the same two layouts as the DataRow overload. A Zamestnanec of Nothing gives "".
    ''' </summary>
    Public Function CeleMenoZam(ByVal zam As Zamestnanec) As String
        Dim pom As String

        If Not zam Is Nothing Then
            If Nastavenia.TitulyZaMenom = "0" Then
                Return Trim(zam.Titul_p & " " & zam.Priezvisko & " " & zam.Meno & " " & zam.Titul_z)
            Else
                CeleMenoZam = Trim(zam.Priezvisko & " " & zam.Meno)
                If zam.Titul_p <> "" Then CeleMenoZam = CeleMenoZam & ", " & zam.Titul_p
                If zam.Titul_z <> "" Then CeleMenoZam = CeleMenoZam & ", " & zam.Titul_z
            End If
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Uses the same two layouts, built from separate strings.
    ''' </summary>
    Public Function CeleMenoZam(ByVal TitulP As String, ByVal Meno As String, ByVal Priez As String, ByVal TitulZ As String) As String
        Dim pom As String

        If Nastavenia.TitulyZaMenom = "0" Then
            Return Trim(TitulP & " " & Priez & " " & Meno & " " & TitulZ)
        Else
            CeleMenoZam = Trim(Priez & " " & Meno)
            If TitulP <> "" Then CeleMenoZam = CeleMenoZam & ", " & TitulP
            If TitulZ <> "" Then CeleMenoZam = CeleMenoZam & ", " & TitulZ
        End If
    End Function


    ''' <summary>
    ''' OR-joins LIKE tests on KodOrg, so items may carry their own wildcards. Empty items are
    ''' skipped. ["01%","02"] with prefix "z" gives "(z.KodOrg like '01%' OR z.KodOrg like '02')".
    ''' </summary>
    Public Shared Function VratWhereOrg(ByVal ZoznamOrgU As System.Collections.ArrayList, ByVal PrefixBezBodky As String) As String
        Dim i As Integer
        Dim RetStr As String

        If PrefixBezBodky <> "" Then PrefixBezBodky = PrefixBezBodky & "."

        For i = 0 To ZoznamOrgU.Count - 1
            If ZoznamOrgU(i) <> "" Then
                If RetStr = "" Then
                    RetStr = PrefixBezBodky & "KodOrg like '" & ZdvojApostrofy(ZoznamOrgU(i)) & "'"
                Else
                    RetStr = RetStr & " OR " & PrefixBezBodky & "KodOrg like '" & ZdvojApostrofy(ZoznamOrgU(i)) & "'"
                End If
            End If
        Next

        If RetStr <> "" Then
            RetStr = "(" & RetStr & ")"
        End If
        Return RetStr
    End Function

    ''' <summary>
    ''' Builds one IN list on KodSkup and skips empty items. ["A","B"] with prefix "z" gives
    ''' "z.KodSkup IN ('A','B')".
    ''' </summary>
    Public Shared Function VratWhereSkup(ByVal ZoznamSkupU As System.Collections.ArrayList, ByVal PrefixBezBodky As String) As String
        Dim i As Integer
        Dim RetStr As String

        If PrefixBezBodky <> "" Then PrefixBezBodky = PrefixBezBodky & "."

        For i = 0 To ZoznamSkupU.Count - 1
            If ZoznamSkupU(i) <> "" Then
                If RetStr <> "" Then RetStr = RetStr & ","
                RetStr = RetStr & "'" & ZdvojApostrofy(ZoznamSkupU(i)) & "'"
            End If
        Next

        If RetStr <> "" Then
            RetStr = PrefixBezBodky & "KodSkup IN (" & RetStr & ")"
        End If

        Return RetStr
    End Function

    Public Shared Function VratWhereIn(ByVal Zoznam As String, ByVal DBstlpec As String, ByVal NulaRovasaJednaAkPrazdny As Boolean) As String
        Dim typ As String = "IN"

        ' A leading "#," switches to NOT IN and is removed. "#,A, B" on column KodSkup gives
        ' "KodSkup NOT IN ('A','B')" because items are trimmed.
        If Mid(Zoznam, 1, 2) = "#," Then
            typ = "NOT IN"
            Zoznam = Mid(Zoznam, 3)
        End If

        ' An empty IN list with the flag set gives " 0=1 ", which matches nothing. An empty NOT IN
        ' list gives no condition.
        If Zoznam = "" And typ = "IN" AndAlso NulaRovasaJednaAkPrazdny = True Then
            VratWhereIn = " 0=1 "
        Else
            Dim pole() As String
            Dim i As Integer
            Dim out As String

            pole = Split(Zoznam, ",")
            For i = 0 To pole.Length - 1
                If pole(i) <> "" Then
                    If out <> "" Then out = out & ","
                    out = out & "'" & ZdvojApostrofy(Trim(pole(i))) & "'"
                End If
            Next

            If out <> "" Then
                out = DBstlpec & " " & typ & " (" & out & ")"
            End If
            VratWhereIn = out
        End If
    End Function

    Public Shared Function TriedenieTableCezDV(ByRef T As DataTable, ByVal Sort As String) As DataTable
        ' Clone copies only the schema. Rows are then imported in the order of the sorted view, so
        ' the returned table is a sorted copy.
        Dim NewT As DataTable = T.Clone
        Dim DV As New DataView
        Dim objForPopRow As DataRowView

        ' Setting Sort changes the DefaultView of the passed table itself. Any RowFilter already
        ' on that view also limits which rows are copied.
        DV = T.DefaultView
        DV.Sort = Sort

        For Each objForPopRow In DV
            NewT.ImportRow(objForPopRow.Row)
        Next

        Return NewT
    End Function


#End Region

End Class
