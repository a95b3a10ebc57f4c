' Writes card-reader entries to SQL Server and keeps an error trail for entries that cannot be
' stored. A valid entry goes through ZapisDBPlatnyVstup2: it checks the minute before the entry to
' label it, deletes earlier rows as set by Main.gParamXMLConfig.DeleteLast, and then inserts into
' dsVstup. Rejected entries go to dsNeopravnenyVstup, and unparsable text goes to dsVstupChyba and
' to a text file beside the executable. The database writers share one return convention: 0 means
' written, -2 means an error on an open connection, and -3 means the connection is missing or
' closed. They also share the command timeout from the same config. CisloZakazky rebuilds a
' terminal order code from the templates in dsZakazkaFormaty with the help of VratKluce,
' NahradZak, PocetZnakovKluca and Retazec0.
Imports LazyCoding.SVN_Revision_Tool.Utils
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.OleDb
Imports System.Environment
Imports WinSCP
Imports System.ServiceProcess


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Steps run in a fixed order: optional removal of planned 'L' rows, classification of the
    ''' entry as IN or OT, removal of rows chosen by DeleteLast, then the insert. The classification
    ''' must come before the insert, or the new row would match itself. Returns 0, or -2 or -3 as
    ''' described below.
    ''' </summary>
    Private Function ZapisDBPlatnyVstup2(ByVal zaznam As CZaznam, ByRef DBConn As SqlConnection, ByVal PlanCDpovol As Boolean, ByVal ZoznamPlanPrichodPrerus As String) As Integer
        Dim Sql, SqlWhere, ErrMsg As String
        Dim vratit As Integer
        Dim IsDBError As Boolean
        Dim da As SqlDataAdapter
        Dim dt As DataTable
        Dim cmd_INS As SqlCommand

        ' The list is delimited by "|*|", so "|*|A|*|B|*|" matches an entry whose Prerusenie is
        ' "B". Wrapping the code in the delimiters stops "B" from matching inside a longer code
        ' such as "AB".
        If PlanCDpovol AndAlso InStr(ZoznamPlanPrichodPrerus, "|*|" + zaznam.Prerusenie + "|*|") > 0 Then

            ' Only OsCislo is passed as a parameter; the date goes into the text as a literal
            ' formatted by MakeSQLDateFormat.
            SqlWhere = " OsCislo=@OsCislo AND " & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " & " KodSposobSnim='L'"

            Sql = "DELETE FROM dsVstup WHERE " & SqlWhere
            cmd_INS = New SqlCommand(Sql, DBConn)
            cmd_INS.Parameters.AddWithValue("@OsCislo", zaznam.OsCislo & "")
            cmd_INS.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            cmd_INS.ExecuteNonQuery()
            cmd_INS = Nothing
        End If


        '' toto je ammendacna vec pre test!!!!!

        SqlWhere = ""
        ' Only the hour and minute of dt0 and dt1 are read later. Adding a day first keeps the
        ' one-minute subtraction valid even when Cas sits on the lowest possible date.
        Dim dt0, dt1, dt2 As Date
        dt0 = zaznam.Cas
        dt0 = DateAdd(DateInterval.Day, 1, dt0)
        dt1 = DateAdd(DateInterval.Minute, -1, dt0)

        Dim SQLwhen As String

        ' This branch handles an entry at exactly 00:00. dt1 is then 23:59, so the search covers
        ' minute 59 of hour 23 on the previous date, or hour 0 up to minute 0 on the entry date.
        If dt0.Hour = 0 And dt0.Minute < 1 Then
            SQLwhen = " KartaZam=@KartaZam AND " _
                         & " (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " _
                         & "   (    " _
                         & " (VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, zaznam.Datum)) & "' AND " _
                         & "      datepart(hour,VstupCas)=" & dt1.Hour & " AND datepart(minute,VstupCas)>=" & dt1.Minute & "     ) " _
                         & "   OR   " _
                         & "   (VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " _
                         & "      datepart(hour,VstupCas)=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "     )  " _
                         & " ) )"
        ElseIf zaznam.Cas.Minute - 1 >= 0 Then
            ' Example: Cas 10:15 gives dt1 10:14. The hour bounds become 10..10 and the minute
            ' bounds 14..15, so only that two-minute span on the same reader, access and head
            ' matches.
            SQLwhen = " KartaZam=@KartaZam AND " _
                         & " (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " _
                         & "   (    " _
                         & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " _
                         & "     datepart(hour,VstupCas)>=" & dt1.Hour & " AND datepart(minute,VstupCas)>=" & dt1.Minute & "    " _
                         & " AND      datepart(hour,VstupCas)<=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "  " _
                         & " ) " _
                         & " ) "
        Else
            ' This branch covers a whole hour with minute 0. Example: 10:00 gives hour 9 with
            ' minute >= 59, or hour 10 with minute <= 0.
            SQLwhen = " KartaZam=@KartaZam AND " _
                         & " (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " _
                         & "   (    " _
                         & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " _
                         & "     ( " _
                         & "     datepart(hour,VstupCas)=" & zaznam.Cas.Hour - 1 & " AND datepart(minute,VstupCas)>=" & dt1.Minute & " " _
                         & "     OR " _
                         & "      datepart(hour,VstupCas)=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "    " _
                         & " )   )  " _
                         & ") "
        End If
        ' Any row found here means the same card already passed this reader within the window.
        Sql = "SELECT * FROM dsVstup WHERE " & SQLwhen
        da = New SqlDataAdapter(Sql, DBConn)
        da.SelectCommand.Parameters.AddWithValue("@KartaZam", zaznam.CisloKarty & "")
        da.SelectCommand.Parameters.AddWithValue("@Snimac", zaznam.Snimac & "")
        da.SelectCommand.Parameters.AddWithValue("@Access", zaznam.Access & "")
        da.SelectCommand.Parameters.AddWithValue("@Head", zaznam.Head & "")
        dt = New DataTable
        da.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
        da.Fill(dt)

        ' Every valid entry is stored with method code "A", whatever the caller set.
        zaznam.KodSposobSnim = "A"

        ' A code sent by the terminal is kept. Only a blank code is derived: the first passage in
        ' the window becomes "IN" and a repeat becomes "OT".
        If zaznam.Prerusenie = "" Then
            If dt.Rows.Count = 0 Then
                zaznam.Prerusenie = "IN"
            Else
                zaznam.Prerusenie = "OT"
            End If
        End If

        da.Dispose()

        ' koniec ammendacnej vec
        'DELETE LAST
        If gParamXMLConfig.DeleteLast = 0 Then

            ' With DeleteLast at 0, only the card's 'C' rows for the entry date are removed,
            ' regardless of time or reader.
            SqlWhere = " KartaZam=@KartaZam AND  " _
            & "  VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND   " _
            & " KodSposobSnim='C'"
        Else

            dt0 = zaznam.Cas
            dt0 = DateAdd(DateInterval.Day, 1, dt0)
            ' dt2 is DeleteLast minutes before the entry. As with dt1, only its hour and minute
            ' are used.
            dt2 = DateAdd(DateInterval.Minute, -1 * gParamXMLConfig.DeleteLast, dt0)

            ' Example with DeleteLast 5 and an entry at 00:03: dt2 is 23:58. The condition covers
            ' hour 23 with minute >= 58 on the previous date, or hour 0 with minute <= 3 on the
            ' entry date. In every DeleteLast branch, the card's 'C' rows for the day are deleted
            ' as well.
            If dt0.Hour = 0 And dt0.Minute < gParamXMLConfig.DeleteLast Then
                SqlWhere = " KartaZam=@KartaZam AND" _
                             & " ( (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " _
                             & "   (    " _
                             & " (VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, zaznam.Datum)) & "' AND " _
                             & "      datepart(hour,VstupCas)=" & dt2.Hour & " AND datepart(minute,VstupCas)>=" & dt2.Minute & "     ) " _
                             & "   OR   " _
                             & "   (VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " _
                             & "      datepart(hour,VstupCas)=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "     )  " _
                             & " ) ) " _
                             & "OR " _
                             & " (  " _
                             & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND   " _
                             & " KodSposobSnim='C' " _
                             & ")" _
                             & ")"
            ElseIf zaznam.Cas.Minute - gParamXMLConfig.DeleteLast >= 0 Then
                ' Example with DeleteLast 5 and an entry at 10:20: dt2 is 10:15, so rows from
                ' minute 15 to 20 of hour 10 on the same reader, access and head are removed.
                SqlWhere = " KartaZam=@KartaZam AND" _
                             & " ( (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " _
                             & "   (    " _
                             & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " _
                             & "     datepart(hour,VstupCas)>=" & dt2.Hour & " AND datepart(minute,VstupCas)>=" & dt2.Minute & "    " _
                             & " AND      datepart(hour,VstupCas)<=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "  " _
                             & " )  " _
                             & ")  " _
                             & "OR " _
                             & " (  " _
                             & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND   " _
                             & " KodSposobSnim='C' " _
                             & ")" _
                             & ")"
            Else
                ' Example with DeleteLast 5 and an entry at 10:03: dt2 is 09:58. This gives hour 9
                ' with minute >= 58, or hour 10 with minute <= 3.
                SqlWhere = " KartaZam=@KartaZam AND" _
                             & " ( (   Snimac=@Snimac AND Access=@Access AND Head=@Head AND " _
                             & "   (    " _
                             & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND" _
                             & "      ( " _
                             & "     datepart(hour,VstupCas)=" & zaznam.Cas.Hour - 1 & " AND datepart(minute,VstupCas)>=" & dt2.Minute & " " _
                             & "     OR " _
                             & "      datepart(hour,VstupCas)=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "    " _
                             & " )   )  " _
                             & ")  " _
                             & "OR " _
                             & " (  " _
                             & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND   " _
                             & " KodSposobSnim='C' " _
                             & ")" _
                             & ")"
            End If
        End If

        If SqlWhere <> "" Then
            Try
                Sql = "DELETE FROM dsVstup WHERE " & SqlWhere
                cmd_INS = New SqlCommand(Sql, DBConn)
                ' All four parameters are added in every case, because the same command serves
                ' both the short DeleteLast 0 condition and the longer ones.
                cmd_INS.Parameters.AddWithValue("@KartaZam", zaznam.CisloKarty & "")
                cmd_INS.Parameters.AddWithValue("@Snimac", zaznam.Snimac & "")
                cmd_INS.Parameters.AddWithValue("@Access", zaznam.Access & "")
                cmd_INS.Parameters.AddWithValue("@Head", zaznam.Head & "")
                cmd_INS.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
                cmd_INS.ExecuteNonQuery()
                cmd_INS = Nothing
            Catch sql_exc As SqlException
                IsDBError = True
                ErrMsg = sql_exc.Number.ToString & " - " & sql_exc.Message
            Catch exc As Exception
                IsDBError = True
                ErrMsg = exc.Message
            End Try
            cmd_INS = Nothing

            ' If the delete fails, the method stops before inserting, so a failed cleanup never
            ' leaves a duplicate. The connection state decides between -3 and -2.
            If IsDBError Then
                ZapisDoProtokolSuboru("#err(pd)# " & ErrMsg, "", False)
                If DBConn Is Nothing Then
                    vratit = -3
                ElseIf DBConn.State = ConnectionState.Closed Then
                    vratit = -3
                Else
                    vratit = -2
                End If
                Return vratit
            End If
        End If

        ErrMsg = ""
        IsDBError = False

        ' Date and time go into separate columns. The time comes from OnlyTimeDB, so VstupCas
        ' holds only the clock part.
        Sql = "INSERT INTO dsVstup (Snimac,Access,Head, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie,KodSposobSnim) VALUES (@Snimac,@Access,@Head, @OsCislo, @KartaZam, @VstupDat, @VstupCas, @Prerusenie,@KodSposobSnim) "
        Dim cmd_INS2 As New SqlCommand(Sql, DBConn)

        cmd_INS2.Parameters.Add("@Snimac", zaznam.Snimac)
        cmd_INS2.Parameters.Add("@Access", zaznam.Access)
        cmd_INS2.Parameters.Add("@Head", zaznam.Head)
        cmd_INS2.Parameters.Add("@OsCislo", zaznam.OsCislo)
        cmd_INS2.Parameters.Add("@KartaZam", zaznam.CisloKarty)
        cmd_INS2.Parameters.Add("@VstupDat", zaznam.Datum)
        cmd_INS2.Parameters.Add("@VstupCas", OnlyTimeDB(zaznam.Cas))
        cmd_INS2.Parameters.Add("@Prerusenie", zaznam.Prerusenie)
        ' This fallback only matters if KodSposobSnim was cleared after the earlier assignment to
        ' "A".
        If zaznam.KodSposobSnim = "" Then zaznam.KodSposobSnim = "A"
        cmd_INS2.Parameters.Add("@KodSposobSnim", zaznam.KodSposobSnim)

        Try
            cmd_INS2.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            cmd_INS2.ExecuteNonQuery()
            cmd_INS2 = Nothing
            vratit = 0
        Catch sql_exc As SqlException
            IsDBError = True
            ErrMsg = sql_exc.Number.ToString & " - " & sql_exc.Message
        Catch exc As Exception
            IsDBError = True
            ErrMsg = exc.Message
        End Try
        cmd_INS2 = Nothing

        ' For the insert, the user also sees a message box, but only while the connection is still
        ' open. When the connection is missing or closed, the error is logged and -3 returned
        ' silently.
        If IsDBError Then
            ZapisDoProtokolSuboru("#err(pv)# " & ErrMsg, "", False)
            If DBConn Is Nothing Then
                vratit = -3
            ElseIf DBConn.State = ConnectionState.Closed Then
                vratit = -3
            Else
                Cursor.Current = Cursors.Default
                MessageBox.Show("Chyba pri zápise údajov do databázy!" & vbNewLine & "[" & ErrMsg & "]", "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                vratit = -2
            End If
        End If

        Return vratit

    End Function

    ''' <summary>
    ''' FormatCisloTprx describes how the terminal code is laid out, and FormatCisloZakazky
    ''' describes the stored order number. Each [KEY-N] field is taken from the terminal code when
    ''' the terminal layout contains it; otherwise it comes from the date, the cost centre, the
    ''' organisation or the clock account.
    ''' </summary>
    Private Function CisloZakazky(ByRef DBConn As SqlConnection, ByVal Clock As String, ByVal DatumZTerm As Date, ByVal KodZTerm As String, ByVal KodOrg As String, ByVal KodHospodStred As String) As String
        'v KodZterm je cislo zakazky z terminaly, tuto treba prevest na +-vny format ktory je ulozeny v databaze a v CisloTPRX
        'Clock          - cislo hodinoveho ucta v KatalogHOD, z prechodu
        'KodOrg         - cislo organizacnej zlozky, z KatalogORG z prechodu
        'KodHospodStred - cislo hospodarskeho strediska, z KatalogHOD
        Dim dt As New DataTable
        Dim sql As String
        Dim adapt As SqlDataAdapter
        Dim FormatCisloZak, FormatCisloTprx, ZakazkaString As String
        Dim RadFormatuZakazky As DataRow
        Dim Keys_pk() As String


        ' The template is chosen only by the length of the terminal code, so each length must have
        ' at most one row.
        sql = "Select * from dsZakazkaFormaty WHERE PocetZnakov =" & Len(KodZTerm)
        adapt = New SqlDataAdapter(sql, DBConn)
        adapt.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout

        adapt.Fill(dt)

        ' With no matching row, or with several, the terminal code is returned unchanged.
        If dt.Rows.Count = 1 Then

            For Each RadFormatuZakazky In dt.Rows
                FormatCisloZak = RadFormatuZakazky.Item("FormatCisloZakazky") & ""
                FormatCisloTprx = RadFormatuZakazky.Item("FormatCisloTPRX") & ""
                ' Example: "[TER-3]45" yields the single key "[TER-3]". Its inner text "TER-3"
                ' contains "-", so TER is filled from the terminal code.
                VratKluce(FormatCisloTprx, Keys_pk)        'rozpad na viac stringov, kazdy obsahuje jeden kluc
                Dim kluce As String
                For Each kluce In Keys_pk
                    Dim kluc, retazec, def_hodnota As String
                    retazec = Mid(kluce, 2, Len(kluce) - 2)
                    If InStr(retazec, "-") > 0 Then  'nastane pre format ak je konfigurovany kluc ktory predavame, ak nie tak pre vsetky ostatne kluce setrime cas
                        kluc = Split(retazec, "-")(0)
                        def_hodnota = ""
                        ' ROK gets the entry year as its default, but NahradZak still prefers
                        ' digits from the terminal when the terminal layout has a ROK field.
                        If kluc = "ROK" Then def_hodnota = DatumZTerm.Year
                        NahradZak(kluc, def_hodnota, KodZTerm, FormatCisloTprx, FormatCisloZak)
                    End If
                Next

                ' Keys still left in the stored format after the loop are not present in the
                ' terminal layout, so they take these caller-supplied values.
                If InStr(FormatCisloZak, "ROK") > 0 Then
                    NahradZak("ROK", DatumZTerm.Year, KodZTerm, FormatCisloTprx, FormatCisloZak)
                End If

                If InStr(FormatCisloZak, "STR") > 0 Then
                    NahradZak("STR", KodHospodStred, KodZTerm, FormatCisloTprx, FormatCisloZak)
                End If
                If InStr(FormatCisloZak, "ORG") > 0 Then
                    NahradZak("ORG", KodOrg, KodZTerm, FormatCisloTprx, FormatCisloZak)
                End If
                If InStr(FormatCisloZak, "TER") > 0 Then
                    NahradZak("TER", Clock, KodZTerm, FormatCisloTprx, FormatCisloZak)
                End If
            Next
            Return FormatCisloZak
        Else
            Return KodZTerm
        End If
    End Function

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Sample template showing the [KEY-N] syntax, in which N is the field width.
        MsgBox("01[ROK-4]A[TERM-6]xx[ROK-2]")
    End Sub

    ''' <summary>
    ''' Fills pk with every bracketed key of zt in order, brackets included. For example,
    ''' "[ROK-2]x[TERM-4][a]0" gives "[ROK-2]", "[TERM-4]" and "[a]". Text outside brackets is
    ''' skipped one character at a time.
    ''' </summary>
    Private Sub VratKluce(ByVal zt As String, ByRef pk() As String)
        Dim pocet, i, j As Integer
        Dim s As String

        For i = 1 To Len(zt)
            If Mid(zt, i, 1) = "[" Then
                pocet = pocet + 1
            End If
        Next

        ' The array is sized by the count of "[" characters. With no brackets, ReDim to -1 yields
        ' an empty array, and the callers' For Each loops then do nothing.
        ReDim pk(pocet - 1)

        j = 0
        i = 0
        Do
            If Mid(zt, 1, 1) = "[" Then
                j = InStr(zt, "]")
                s = Mid(zt, 1, j)
                pk(i) = s
                i = i + 1
                zt = Mid(zt, j + 1)
            Else
                ' A single trailing character outside brackets ends the scan. Otherwise the loop
                ' stops when zt has been consumed, for example right after a final "]".
                If Len(zt) = 1 Then Exit Do
                zt = Mid(zt, 2)
            End If
        Loop Until zt = ""
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FormatCisloTprx As String
        Dim PoleKluce() As String

        FormatCisloTprx = "[ROK-2]x[TERM-4][a]0"
        ' Prints each key extracted from the sample template, one message box per key.
        VratKluce(FormatCisloTprx, PoleKluce)            'odtarhne kluce a vrati pole
        Dim i As String
        For Each i In PoleKluce
            MsgBox(i)
        Next
    End Sub

    ''' <summary>
    ''' Replaces every [kluc-N] in vyslKodZakazka with the value fitted to width N. Example: ZakTerm
    ''' "[TER-3]45", terminal "12345" and target "Z[TER-5]" give "123", which is padded to "00123",
    ''' producing "Z00123".
    ''' </summary>
    Private Sub NahradZak(ByVal kluc As String, ByVal defaultValue As String, ByVal terminalValue As String, ByVal ZakTerm As String, ByRef vyslKodZakazka As String)
        'kluc je hladany retazec v zadanom retazci
        'defaultValue je hodnota, ktora sa napise ak pre kluc uvedeny, nie je piskana hodnota na termineli
        'terminalValue je hodnota, ktoru na termineli piskame - z nasho pohladu zadana; hodnota je v terminalValue 3 mista ak na ucet daneho terminaloveho oddelenia
        'je registrovana maximalne 999 osob s uctom, ak hodnota terminalValue ma 5 miest je to cislo zakazky 
        'ZakTerm je retazec s nasimi klucami a statickymi znakmi, 
        'vyslKodZakazka je retazec, z ktoreho sa pri vzniku nahrad zakazky vola a ktory sa naplna vysledkom funkcie
        Dim p, p2, pocetznakov As Integer
        Dim replacestr As String

        replacestr = defaultValue
        Dim zak As String
        zak = vyslKodZakazka
        ' The key's position in ZakTerm is used as the same character position in the terminal
        ' value. This lines up only while every character before the key is a one-character
        ' literal.
        p2 = InStr(ZakTerm, "[" & kluc)
        If p2 > 0 Then
            pocetznakov = PocetZnakovKluca(Mid(ZakTerm, p2), kluc)
            replacestr = Mid(terminalValue, p2, pocetznakov)
            ' A ROK field shorter than four characters is converted to a number and has 2000
            ' added.
            If kluc = "ROK" AndAlso pocetznakov < 4 Then replacestr = CInt(replacestr) + 2000
        End If

        ' The loop repeats until no "[kluc" is left, so the same key can appear with different
        ' widths. For example, [ROK-4] and [ROK-2] are each fitted separately.
        Do
            p = InStr(zak, "[" & kluc)
            If p > 0 Then
                pocetznakov = PocetZnakovKluca(Mid(zak, p), kluc)
                Dim upravene As String = replacestr
                ' A value that is too short is padded with zeros on the left; one that is too long
                ' keeps its rightmost characters.
                If pocetznakov > Len(replacestr) Then
                    upravene = Microsoft.VisualBasic.Right(Retazec0(pocetznakov) & replacestr, pocetznakov)
                ElseIf pocetznakov < Len(replacestr) Then
                    upravene = Microsoft.VisualBasic.Right(replacestr, pocetznakov)
                End If
                zak = Replace(zak, "[" & kluc & "-" & pocetznakov & "]", upravene)
            End If
        Loop Until p = 0

        vyslKodZakazka = zak

    End Sub
    ''' <summary>
    ''' Builds a string of p zeros. For p below 1 the loop does not run and the result is Nothing,
    ''' which &amp; treats as empty.
    ''' </summary>
    Private Function Retazec0(ByVal p As Integer) As String
        Dim i As Integer
        Dim ret As String
        For i = 1 To p
            ret = ret & "0"
        Next
        Retazec0 = ret
    End Function
    ''' <summary>
    ''' ret must begin with "[kluc-N]". For kluc "TER", p is 6, which is the index just after
    ''' "[TER-". The width is the text from there up to the first "]", or -1 if that text is not
    ''' numeric.
    ''' </summary>
    Private Function PocetZnakovKluca(ByVal ret As String, ByVal kluc As String) As Integer
        Dim p As Integer
        Dim ks As String
        Dim msg As Integer

        p = Len(kluc & "-") + 2
        msg = InStr(ret, "]")
        ' If ret has no "]", msg - p is negative and Mid raises an ArgumentException.
        ks = Mid(ret, p, msg - p)
        If IsNumeric(ks) Then PocetZnakovKluca = ks Else PocetZnakovKluca = -1
    End Function


    ''' <summary>
    ''' Builds a condition that is true when Datum falls inside an inclusive range. A NULL bound is
    ''' treated as open on that side. The column names are inserted verbatim, so callers must pass
    ''' real column names.
    ''' </summary>
    Private Function WherePlatneDatumSQL(ByVal Datum As Date, ByVal StlpecOd As String, ByVal StlpecDo As String) As String

        Return "((" & StlpecOd & " IS NULL OR " & StlpecOd & " <='" & MakeSQLDateFormat(Datum) & "') AND " _
                    & " (" & StlpecDo & " IS NULL OR " & StlpecDo & ">='" & MakeSQLDateFormat(Datum) & "'))"

    End Function

    ''' <summary>
    ''' The raw text is recorded three times: through ZapisDoProtokolSuboru, in a local text file
    ''' and in dsVstupChyba on the primary connection. Only the database write decides the Boolean
    ''' result.
    ''' </summary>
    Private Function ZapisChybnyFormatVstupu(ByVal TypTerm As eTypTerminalu, ByVal text As String, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection) As Boolean Implements IZapisVstupov.ZapisChybnyFormatVstupu
        Dim Sql, ErrMsg As String
        Dim IsDBError As Boolean

        ZapisDoProtokolSuboru("CHYBA - chybne zaznamenané prerušenie v termináli - " & text, "", False)

        Dim sw As IO.TextWriter
        Try
            ' Internal terminals write to Error.txt; all other types write to ErrorMaster.txt.
            ' Both files are in the application folder.
            If TypTerm = eTypTerminalu.eInterny Then
                sw = IO.File.AppendText(Application.StartupPath & "\Error.txt")
            Else
                sw = IO.File.AppendText(Application.StartupPath & "\ErrorMaster.txt")
            End If
            sw.WriteLine(text)
        Catch ex As Exception
        Finally
            If Not sw Is Nothing Then
                ' Any file error is swallowed, so the database insert is still attempted. The
                ' writer is closed even after a failed WriteLine.
                sw.Close()
            End If
        End Try

        ErrMsg = ""
        IsDBError = False

        Sql = "INSERT INTO dsVstupChyba (VstupChText) VALUES (@VstupChText) "
        Dim cmd_INS As New SqlCommand(Sql, DBConnPRI)
        cmd_INS.Parameters.Add("@VstupChText", text)

        Try
            cmd_INS.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            cmd_INS.ExecuteNonQuery()
            cmd_INS = Nothing
            Return True
        Catch sql_exc As SqlException
            IsDBError = True
            ErrMsg = sql_exc.Number.ToString & " - " & sql_exc.Message
        Catch exc As Exception
            IsDBError = True
            ErrMsg = exc.Message
        End Try

        ' Unlike the entry writers, this method only logs the failure with the "#err(ch)#" tag and
        ' shows no message box.
        If IsDBError Then
            Cursor.Current = Cursors.Default
            Dim s As String = "Chyba pri zápise údajov do databázy!" & vbNewLine & "[" & ErrMsg & "]"
            ZapisDoProtokolSuboru("#err(ch)# " & ErrMsg, "", False)
            Return False
        Else
            cmd_INS = Nothing
        End If

    End Function

    ''' <summary>
    ''' Appends text that could not be written to the database to a file chosen by terminal type,
    ''' next to the executable. A file error is logged with the "#err(ed)#" tag instead of being
    ''' raised.
    ''' </summary>
    Private Function ZapisChybnyVstupZapisuDoDB(ByVal TypTerm As eTypTerminalu, ByVal text As String) As Boolean Implements IZapisVstupov.ZapisChybnyVstupZapisuDoDB
        Dim sw As IO.TextWriter
        Try
            If TypTerm = eTypTerminalu.eInterny Then
                sw = IO.File.AppendText(Application.StartupPath & "\ErrorDB.txt")
            Else
                sw = IO.File.AppendText(Application.StartupPath & "\ErrorMasterDB.txt")
            End If
            sw.WriteLine(text)
        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(ed)# " & ex.Message, "", False)
        Finally
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' This is the SMS counterpart, with one file, ErrorSMSDB.txt, and the "#err(edsms)#" log tag.
    ''' </summary>
    Private Function ZapisChybnyVstupZapisuSMSDoDB(ByVal text As String) As Boolean
        Dim sw As IO.TextWriter
        Try
            sw = IO.File.AppendText(Application.StartupPath & "\ErrorSMSDB.txt")
            sw.WriteLine(text)
        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(edsms)# " & ex.Message, "", False)
        Finally
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Records a rejected entry in dsNeopravnenyVstup on the primary connection. It uses the same
    ''' 0, -2 and -3 results as ZapisDBPlatnyVstup2, and shows a message box only for -2.
    ''' </summary>
    Private Function ZapisDBNeplatnyVstup(ByVal zaznam As CZaznam, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection) As Integer
        Dim Sql, ErrMsg As String
        Dim vratit As Integer
        Dim IsDBError As Boolean

        ErrMsg = ""
        IsDBError = False

        Sql = "INSERT INTO dsNeopravnenyVstup (CisloSnimac, CisloNeevidKarty, DatNeevidKarty, CasNeevidKarty ) VALUES (@CisloSnimac, @CisloNeevidKarty, @DatNeevidKarty, @CasNeevidKarty) "
        Dim cmd_INS As New SqlCommand(Sql, DBConnPRI)

        cmd_INS.Parameters.Add("@CisloSnimac", zaznam.Snimac)
        ' Without a card number, the personal number is stored with an "OC:" prefix so the row
        ' still identifies the person. For example, number 123 becomes "OC:123".
        If zaznam.CisloKarty Is Nothing OrElse zaznam.CisloKarty = "" Then
            cmd_INS.Parameters.Add("@CisloNeevidKarty", "OC:" & zaznam.OsCislo)
        Else
            cmd_INS.Parameters.Add("@CisloNeevidKarty", zaznam.CisloKarty)
        End If
        cmd_INS.Parameters.Add("@DatNeevidKarty", zaznam.Datum)
        cmd_INS.Parameters.Add("@CasNeevidKarty", OnlyTimeDB(zaznam.Cas))
        Try
            cmd_INS.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            cmd_INS.ExecuteNonQuery()
            vratit = 0
        Catch sql_exc As SqlException
            IsDBError = True
            ErrMsg = sql_exc.Number.ToString & " - " & sql_exc.Message

        Catch exc As Exception
            IsDBError = True
            ErrMsg = exc.Message

        End Try


        If IsDBError Then
            ZapisDoProtokolSuboru("#err(nv)# " & ErrMsg, "", False)
            If DBConnPRI Is Nothing Then
                vratit = -3
            ElseIf DBConnPRI.State = ConnectionState.Closed Then
                vratit = -3
            Else
                Dim s As String = "Chyba pri zápise údajov do databázy!" & vbNewLine & "[" & ErrMsg & "]"
                Cursor.Current = Cursors.Default
                MessageBox.Show(s, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                vratit = -2
            End If
        Else
            cmd_INS = Nothing
        End If

        Return vratit


    End Function

    ''' <summary>
    ''' Parses "H:M" text into Hod and Min, returning True only when the hour is 0..23 and the
    ''' minute is 0..59. Spaces around each part are trimmed, so " 9 : 5 " gives 9 and 5. Parts
    ''' after the second colon are ignored.
    ''' </summary>
    Public Shared Function KontrolaCasu(ByVal ret As String, ByRef Hod As Int32, ByRef Min As Int32) As Boolean
        Dim s, cas() As String
        Dim tmp As Int32
        ret = Trim(ret)
        cas = Split(ret, ":")
        ' Text without a colon fails at once, and both ByRef outputs are left unchanged.
        If cas.Length > 1 Then
            s = Trim(cas(0))
            If Not IsNumeric(s) Then
                KontrolaCasu = False
            Else
                tmp = CInt(s)
                If tmp >= 0 And tmp <= 23 Then
                    ' Hod is assigned before the minute is checked. "7:75" therefore returns False
                    ' but leaves Hod at 7.
                    Hod = tmp
                Else
                    KontrolaCasu = False
                    Exit Function
                End If
                s = Trim(cas(1))
                If Not IsNumeric(s) Then
                    KontrolaCasu = False
                Else
                    tmp = CInt(s)
                    If tmp >= 0 And tmp <= 59 Then
                        Min = tmp
                    Else
                        KontrolaCasu = False
                        Exit Function
                    End If
                    KontrolaCasu = True
                End If
            End If
        Else
            KontrolaCasu = False
        End If
    End Function


#End Region

    Private Sub mnuKoniec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKoniec.Click
        ' The Exit menu item passes everything to Shutdown.
        Call Shutdown(True, "", False)
    End Sub


End Class
