' Maps rows of the dsDoba table to Doba objects and writes them back with parameterized SQL over
' the shared connection mDbConn.DBConnMSS, joining mDbConn.DBTransMSS when one is open.
' CreateCisObj reads a row, turns NULL time columns into Date.MinValue and unpacks extra settings
' from the pipe-separated PoznamkaDoba column. DoplnenieParametrov does the reverse for
' InsertRecord and UpdateRecord, so the two must agree on field order and on Date.MinValue
' standing for NULL. The DB_RozsUzav setting decides whether KodSAP is read and written.
' UpdatePauza keeps a pause list in dsParam under "XPA_" plus the code, OpravaKodu renames a code
' across dependent tables, and every failure is rethrown as CDSException tagged with CN and the
' method name.
Imports System.Data.SqlClient

Public Class DobaOp
    Inherits CBaseClass
    ''' <summary>
    ''' Prefix of the source tag given to each CDSException thrown here, e.g. "DobaOp-InsertRecord".
    ''' </summary>
    Const CN As String = "DobaOp"

    ''' <summary>
    ''' Builds a Doba from r, which is indexed by column name, so both a DataRow (from
    ''' CreateCisCollection) and an open SqlDataReader (from ChangedObject) work. Any failure,
    ''' including a missing column or a bad cast, comes out as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim o As Doba
        Dim d() As String

        Try
            o = New Doba()
            o.KodDoba = r("KodDoba")
            o.NazovDoba = r("NazovDoba")
            ' Appending "" turns a NULL note into an empty string, which also skips the unpacking
            ' below.
            o.PoznamkaDoba = r("PoznamkaDoba") & ""
            ' Defaults for the settings packed into PoznamkaDoba; they stay when the note has no
            ' '|', e.g. a plain note "text" keeps every default and remains the whole note.
            o.Nadcas1Od = Date.MinValue
            o.Nadcas1Do = Date.MinValue
            o.Nadcas2Od = Date.MinValue
            o.Nadcas2Do = Date.MinValue
            o.NadcasIntZaporny = False
            o.NadcasOdprLenInt = False
            o.NeplatZac = 0
            o.NeplatKon = 0
            o.Tolerancia = 0
            ' Packed form is nine settings followed by the free note, all joined by '|'.
            ' Everything before the last '|' is settings and only the text after it is the note,
            ' so a '|' inside the note moves part of it into the settings list. Example
            ' "a|b|c|d|1|-5|10|0|3|note": the note becomes "note", NeplatZac 5, NeplatKon 10,
            ' Tolerancia 3.
            If InStr(o.PoznamkaDoba, "|") > 0 Then
                Dim s As String
                s = Mid(o.PoznamkaDoba, 1, InStrRev(o.PoznamkaDoba, "|") - 1)
                o.PoznamkaDoba = Mid(o.PoznamkaDoba, InStrRev(o.PoznamkaDoba, "|") + 1)
                ' Positions are fixed: 0-3 Nadcas1Od, Nadcas1Do, Nadcas2Od, Nadcas2Do, 4 and 7
                ' flags, 5, 6 and 8 integers. Trailing fields that are missing keep their
                ' defaults, so a shorter packed string still loads.
                d = Split(s, "|")
                o.Nadcas1Od = Date.MinValue
                ' A time field that fails HMTime.IsTimeValueStr stays Date.MinValue.
                If d.Length > 0 AndAlso HMTime.IsTimeValueStr(d(0)) Then o.Nadcas1Od = HMTime.StringToTime2(d(0))
                o.Nadcas1Do = Date.MinValue
                If d.Length > 1 AndAlso HMTime.IsTimeValueStr(d(1)) Then o.Nadcas1Do = HMTime.StringToTime2(d(1))
                o.Nadcas2Od = Date.MinValue
                If d.Length > 2 AndAlso HMTime.IsTimeValueStr(d(2)) Then o.Nadcas2Od = HMTime.StringToTime2(d(2))
                o.Nadcas2Do = Date.MinValue
                If d.Length > 3 AndAlso HMTime.IsTimeValueStr(d(3)) Then o.Nadcas2Do = HMTime.StringToTime2(d(3))
                o.NadcasIntZaporny = False
                ' Flags become True only for the exact text "1"; "0", empty or anything else
                ' leaves them False.
                If d.Length > 4 AndAlso d(4) = "1" Then o.NadcasIntZaporny = True
                o.NeplatZac = 0
                ' Integers are kept as absolute values, so "-5" loads as 5, and non-numeric text
                ' leaves 0. CInt rounds a decimal string to even, e.g. "2.5" to 2.
                If d.Length > 5 AndAlso IsNumeric(d(5)) Then o.NeplatZac = Math.Abs(CInt(d(5)))
                o.NeplatKon = 0
                If d.Length > 6 AndAlso IsNumeric(d(6)) Then o.NeplatKon = Math.Abs(CInt(d(6)))
                o.NadcasOdprLenInt = False
                If d.Length > 7 AndAlso d(7) = "1" Then o.NadcasOdprLenInt = True
                o.Tolerancia = 0
                If d.Length > 8 AndAlso IsNumeric(d(8)) Then o.Tolerancia = Math.Abs(CInt(d(8)))
            End If

            o.TypDoba = r("TypDoba")
            ' NULL time columns become Date.MinValue, the marker that DoplnenieParametrov turns
            ' back into NULL on save.
            If r("DennyFond") Is DBNull.Value Then
                o.DennyFond = Date.MinValue
            Else
                o.DennyFond = r("DennyFond")
            End If
            If r("MaxDlzka") Is DBNull.Value Then
                o.MaxDlzka = Date.MinValue
            Else
                o.MaxDlzka = r("MaxDlzka")
            End If
            If r("CasMoznyOd") Is DBNull.Value Then
                o.CasMoznyOd = Date.MinValue
            Else
                o.CasMoznyOd = r("CasMoznyOd")
            End If
            If r("CasMoznyDo") Is DBNull.Value Then
                o.CasMoznyDo = Date.MinValue
            Else
                o.CasMoznyDo = r("CasMoznyDo")
            End If
            If r("CasPritOd") Is DBNull.Value Then
                o.CasPritOd = Date.MinValue
            Else
                o.CasPritOd = r("CasPritOd")
            End If
            If r("CasPritDo") Is DBNull.Value Then
                o.CasPritDo = Date.MinValue
            Else
                o.CasPritDo = r("CasPritDo")
            End If
            If r("CasFiktOd") Is DBNull.Value Then
                o.CasFiktOd = Date.MinValue
            Else
                o.CasFiktOd = r("CasFiktOd")
            End If
            If r("CasFiktDo") Is DBNull.Value Then
                o.CasFiktDo = Date.MinValue
            Else
                o.CasFiktDo = r("CasFiktDo")
            End If
            If r("NadcasMin") Is DBNull.Value Then
                o.NadcasMin = Date.MinValue
            Else
                o.NadcasMin = r("NadcasMin")
            End If
            If r("NadcasMax") Is DBNull.Value Then
                o.NadcasMax = Date.MinValue
            Else
                o.NadcasMax = r("NadcasMax")
            End If
            If r("NadcasZac") Is DBNull.Value Then
                o.NadcasZac = Date.MinValue
            Else
                o.NadcasZac = r("NadcasZac")
            End If
            If r("NadcasOrez") Is DBNull.Value Then
                o.NadcasOrez = Date.MinValue
            Else
                o.NadcasOrez = r("NadcasOrez")
            End If
            If r("PripPpMin") Is DBNull.Value Then
                o.PripPpMin = Date.MinValue
            Else
                o.PripPpMin = r("PripPpMin")
            End If
            If r("PripPpOd") Is DBNull.Value Then
                o.PripPpOd = Date.MinValue
            Else
                o.PripPpOd = r("PripPpOd")
            End If
            If r("PripPpDo") Is DBNull.Value Then
                o.PripPpDo = Date.MinValue
            Else
                o.PripPpDo = r("PripPpDo")
            End If
            If r("PripNoMin") Is DBNull.Value Then
                o.PripNoMin = Date.MinValue
            Else
                o.PripNoMin = r("PripNoMin")
            End If
            If r("PripNoOd") Is DBNull.Value Then
                o.PripNoOd = Date.MinValue
            Else
                o.PripNoOd = r("PripNoOd")
            End If
            If r("PripNoDo") Is DBNull.Value Then
                o.PripNoDo = Date.MinValue
            Else
                o.PripNoDo = r("PripNoDo")
            End If

            ' Read without a DBNull check, unlike the time columns around it.
            o.NocnaAN = r("NocnaAN")
            If r("PauzaDlzka") Is DBNull.Value Then
                o.PauzaDlzka = Date.MinValue
            Else
                o.PauzaDlzka = r("PauzaDlzka")
            End If
            If r("PauzaOd") Is DBNull.Value Then
                o.PauzaOd = Date.MinValue
            Else
                o.PauzaOd = r("PauzaOd")
            End If
            If r("PauzaDo") Is DBNull.Value Then
                o.PauzaDo = Date.MinValue
            Else
                o.PauzaDo = r("PauzaDo")
            End If
            ' A NULL here is read as an empty string.
            o.PauzaPrerus = r("PauzaPrerus") & ""
            ' KodSAP is read only when DB_RozsUzav is set, matching the column lists in
            ' InsertRecord and UpdateRecord; otherwise o.KodSAP keeps whatever a new Doba holds.
            If mDbConn.Nastavenia.DB_RozsUzav = True Then
                o.KodSAP = r("KodSAP") & ""
            End If

        Catch e As SqlClient.SqlException
            Throw New CDSException(e.Message, e, CN & "-CreateCisObj")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-CreateCisObj")
        End Try
        CreateCisObj = o
    End Function

    ''' <summary>
    ''' Checks whether the record with obj's KodDoba still exists: returns -2 when no row is found
    ''' and 0 otherwise. The found row is run through CreateCisObj but the object is not returned,
    ''' so the only other outcome is a CDSException when the row cannot be read.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim sComm As String
        Dim Cmd As SqlClient.SqlCommand
        Dim Dr As SqlClient.SqlDataReader = Nothing
        Dim iRet As Integer = 0

        sComm = "SELECT * FROM dsDoba WHERE KodDoba=@KodDoba"
        Cmd = New SqlClient.SqlCommand(sComm, mDbConn.DBConnMSS)
        ' obj is late-bound, so any object exposing KodDoba is accepted; the code is the only
        ' match criterion.
        Cmd.Parameters.Add("@KodDoba", obj.KodDoba)
        If (mDbConn.DBTransMSS IsNot Nothing) Then
            Cmd.Transaction = mDbConn.DBTransMSS
        End If
        Try
            Dr = Cmd.ExecuteReader()

            If Dr.Read() = False Then
                iRet = -2
            Else
                CreateCisObj(Dr)
            End If
            Dr.Close()
            Cmd = Nothing

        Catch e As SqlClient.SqlException
            Throw New CDSException(e.Message, e, CN & "-ChangedValues")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-ChangedValues")
        Finally
            ' Closes the reader on the error path as well, so the shared connection is not left
            ' holding an open reader.
            If Dr IsNot Nothing Then Dr.Close()
        End Try

        ChangedObject = iRet
    End Function

    ''' <summary>
    ''' Deletes the dsDoba row with o's KodDoba. Returns True whenever the statement runs, even when
    ''' no row matched; errors come out as CDSException instead of False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim sComm As String
        Dim Cmd As SqlClient.SqlCommand
        Dim ret As Boolean = False

        Cmd = New SqlClient.SqlCommand
        Cmd.Connection = mDbConn.DBConnMSS
        Try
            If (mDbConn.DBTransMSS IsNot Nothing) Then
                Cmd.Transaction = mDbConn.DBTransMSS
            End If
            sComm = "DELETE FROM dsDoba WHERE KodDoba = @KodDoba"
            Cmd.Parameters.Add("@KodDoba", o.KodDoba)
            ' Only this command takes the configured timeout; the other commands here keep the
            ' SqlCommand default.
            Cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            Cmd.CommandText = sComm
            Cmd.ExecuteNonQuery()
            ret = True

        Catch e As SqlClient.SqlException
            Throw New CDSException(e.Message, e, CN & "-DeleteRecord")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-DeleteRecord")
        End Try
        Cmd = Nothing
        DeleteRecord = ret
    End Function


    ''' <summary>
    ''' Inserts o as a new row. The column list, with or without KodSAP, must match the parameters
    ''' DoplnenieParametrov adds, which uses the same DB_RozsUzav test. DoplnenieParametrov also
    ''' rewrites o.PoznamkaDoba into its packed form, so the caller's object changes.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sComm As String
        Dim Cmd As SqlClient.SqlCommand
        Dim bRet As Boolean

        If mDbConn.Nastavenia.DB_RozsUzav = False Then
            sComm = "INSERT INTO " & mTableName &
                         " (TypDoba, KodDoba, NazovDoba, PoznamkaDoba, CasMoznyOd, CasMoznyDo, " &
                          " CasPritOd, CasPritDo, CasFiktOd, CasFiktDo, DennyFond, " &
                          " MaxDlzka, " & " NadcasMin, NadcasMax, NadcasZac, NadcasOrez, " &
                          " PripPpMin, PripPpOd, PripPpDo, PripNoMin, PripNoOd, PripNoDo, NocnaAN, " &
                          " PauzaDlzka, PauzaOd, PauzaDo, PauzaPrerus) " &
                          " VALUES(@TypDoba, @KodDoba, @NazovDoba, @PoznamkaDoba, @CasMoznyOd, @CasMoznyDo, " &
                          " @CasPritOd, @CasPritDo, @CasFiktOd, @CasFiktDo, @DennyFond, " & " @MaxDlzka, " &
                          " @NadcasMin, @NadcasMax, @NadcasZac, @NadcasOrez, " &
                          " @PripPpMin, @PripPpOd, @PripPpDo, @PripNoMin, @PripNoOd, @PripNoDo, @NocnaAN, " &
                          " @PauzaDlzka, @PauzaOd, @PauzaDo, @PauzaPrerus) "
        Else
            sComm = "INSERT INTO " & mTableName &
                         " (TypDoba, KodDoba, NazovDoba, PoznamkaDoba, CasMoznyOd, CasMoznyDo, " &
                          " CasPritOd, CasPritDo, CasFiktOd, CasFiktDo, DennyFond, " &
                          " MaxDlzka, " & " NadcasMin, NadcasMax, NadcasZac, NadcasOrez, " &
                          " PripPpMin, PripPpOd, PripPpDo, PripNoMin, PripNoOd, PripNoDo, NocnaAN, " &
                          " PauzaDlzka, PauzaOd, PauzaDo, PauzaPrerus, " & " KodSAP) " &
                          " VALUES(@TypDoba, @KodDoba, @NazovDoba, @PoznamkaDoba, @CasMoznyOd, @CasMoznyDo, " &
                          " @CasPritOd, @CasPritDo, @CasFiktOd, @CasFiktDo, @DennyFond, " & " @MaxDlzka, " &
                          " @NadcasMin, @NadcasMax, @NadcasZac, @NadcasOrez, " &
                          " @PripPpMin, @PripPpOd, @PripPpDo, @PripNoMin, @PripNoOd, @PripNoDo, @NocnaAN, " &
                          " @PauzaDlzka, @PauzaOd, @PauzaDo, @PauzaPrerus, " & " @KodSAP)"
        End If
        bRet = False
        Cmd = New SqlClient.SqlCommand
        Cmd.Connection = mDbConn.DBConnMSS
        Cmd.CommandText = sComm
        ' Parameters are built before the Try, so a failure while building them is not wrapped in
        ' CDSException.
        DoplnenieParametrov(Cmd, o, True)
        Try
            If (mDbConn.DBTransMSS IsNot Nothing) Then
                Cmd.Transaction = mDbConn.DBTransMSS
            End If
            Cmd.ExecuteNonQuery()
            bRet = True

        Catch oEx As SqlException
            Throw New CDSException(oEx.Message, oEx, CN & "-InsertRecord")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-InsertRecord")
        End Try
        Cmd = Nothing
        Return bRet

    End Function

    ''' <summary>
    ''' Rewrites every column of the row with o's KodDoba. KodDoba appears in SET and WHERE with the
    ''' same parameter, so the code itself cannot change here; OpravaKodu handles renaming.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sComm As String
        Dim Cmd As SqlClient.SqlCommand
        Dim bRet As Boolean

        If (mDbConn.Nastavenia.DB_RozsUzav = False) Then
            sComm = "UPDATE " & mTableName & " SET " &
                         "KodDoba=@KodDoba," &
                         "TypDoba=@TypDoba," &
                         "NazovDoba=@NazovDoba," &
                         "PoznamkaDoba=@PoznamkaDoba," &
                         "CasMoznyOd=@CasMoznyOd," &
                         "CasMoznyDo=@CasMoznyDo," &
                         "CasPritOd=@CasPritOd," &
                         "CasPritDo=@CasPritDo," &
                         "CasFiktOd=@CasFiktOd," &
                         "CasFiktDo=@CasFiktDo," &
                         "DennyFond=@DennyFond," &
                         "MaxDlzka=@MaxDlzka," &
                         "NadcasMin=@NadcasMin," &
                         "NadcasMax=@NadcasMax," &
                         "NadcasZac=@NadcasZac," &
                         "NadcasOrez=@NadcasOrez," &
                         "PripPpMin=@PripPpMin," &
                         "PripPpOd=@PripPpOd," &
                         "PripPpDo=@PripPpDo," &
                         "PripNoMin=@PripNoMin," &
                         "PripNoOd=@PripNoOd," & _
                         "PripNoDo=@PripNoDo, " &
                         "NocnaAN=@NocnaAN, " &
                         "PauzaDlzka=@PauzaDlzka," &
                         "PauzaOd=@PauzaOd," &
                         "PauzaDo=@PauzaDo," &
                         "PauzaPrerus=@PauzaPrerus  " &
                         "WHERE KodDoba = @KodDoba"
        Else
            sComm = "UPDATE " & mTableName & " SET " &
                         "KodDoba=@KodDoba," &
                         "TypDoba=@TypDoba," &
                         "NazovDoba=@NazovDoba," &
                         "PoznamkaDoba=@PoznamkaDoba," &
                         "CasMoznyOd=@CasMoznyOd," &
                         "CasMoznyDo=@CasMoznyDo," &
                         "CasPritOd=@CasPritOd," &
                         "CasPritDo=@CasPritDo," &
                         "CasFiktOd=@CasFiktOd," &
                         "CasFiktDo=@CasFiktDo," &
                         "DennyFond=@DennyFond," &
                         "MaxDlzka=@MaxDlzka," &
                         "NadcasMin=@NadcasMin," &
                         "NadcasMax=@NadcasMax," &
                         "NadcasZac=@NadcasZac," &
                         "NadcasOrez=@NadcasOrez," &
                         "PripPpMin=@PripPpMin," &
                         "PripPpOd=@PripPpOd," &
                         "PripPpDo=@PripPpDo," &
                         "PripNoMin=@PripNoMin," &
                         "PripNoOd=@PripNoOd," & _
                         "PripNoDo=@PripNoDo, " &
                         "NocnaAN=@NocnaAN, " &
                         "PauzaDlzka=@PauzaDlzka," &
                         "PauzaOd=@PauzaOd," &
                         "PauzaDo=@PauzaDo," &
                         "PauzaPrerus=@PauzaPrerus, " &
                         "KodSAP=@KodSAP   " &
                         "WHERE KodDoba = @KodDoba"
        End If

        bRet = False
        Cmd = New SqlClient.SqlCommand(sComm, mDbConn.DBConnMSS)
        ' Same parameter builder as InsertRecord, so the KodSAP column in the SQL and the @KodSAP
        ' parameter appear together or not at all.
        DoplnenieParametrov(Cmd, o, False)
        Try
            If (mDbConn.DBTransMSS IsNot Nothing) Then
                Cmd.Transaction = mDbConn.DBTransMSS
            End If
            Cmd.ExecuteNonQuery()
            bRet = True

        Catch oEx As SqlException
            Throw New CDSException(oEx.Message, oEx, CN & "-UpdateRecord")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-UpdateRecord")
        End Try
        Cmd = Nothing
        Return bRet
    End Function
    ''' <summary>
    ''' Writes only KodSAP for the row with o's KodDoba, whatever DB_RozsUzav says; an empty KodSAP
    ''' is stored as NULL. Returns True once the statement runs, whether or not a row matched.
    ''' </summary>
    Public Function UpdateKodSAP(ByVal o As Object) As Boolean
        Dim sComm As String
        Dim Cmd As SqlClient.SqlCommand
        Dim bRet As Boolean

        sComm = "UPDATE " & mTableName & " SET " &
           "KodSAP=@KodSAP   " &
           "WHERE KodDoba = @KodDoba"
        bRet = False
        Cmd = New SqlClient.SqlCommand(sComm, mDbConn.DBConnMSS)
        If (o.KodSAP = "") Then
            Cmd.Parameters.Add("@KodSAP", DBNull.Value)
        Else
            Cmd.Parameters.Add("@KodSAP", o.KodSAP)
        End If
        Cmd.Parameters.Add("@KodDoba", o.KodDoba)

        Try
            If (mDbConn.DBTransMSS IsNot Nothing) Then
                Cmd.Transaction = mDbConn.DBTransMSS
            End If
            Cmd.ExecuteNonQuery()
            bRet = True

        Catch oEx As SqlException
            Throw New CDSException(oEx.Message, oEx, CN & "-UpdateKodSAP")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-UpdateKodSAP")
        End Try
        Cmd = Nothing
        Return bRet
    End Function

    ''' <summary>
    ''' Adds the parameters shared by InsertRecord and UpdateRecord. Date.MinValue in a time field
    ''' becomes NULL, mirroring CreateCisObj. o is changed: its PoznamkaDoba is replaced with the
    ''' packed settings string.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As Doba, ByVal Insert As Boolean)


        cmd.Parameters.Add("@TypDoba", o.TypDoba)
        cmd.Parameters.Add("@KodDoba", o.KodDoba)
        cmd.Parameters.Add("@NazovDoba", o.NazovDoba)

        ' t keeps the plain note; it becomes the last segment so CreateCisObj finds it after the
        ' last '|'.
        Dim t As String = o.PoznamkaDoba
        Dim sN As String
        If (o.NadcasIntZaporny = True) Then
            sN = "1"
        Else
            sN = "0"
        End If
        Dim sO As String
        If (o.NadcasOdprLenInt = True) Then
            sO = "1"
        Else
            sO = "0"
        End If
        ' Field order must match the indexes CreateCisObj reads (0-8). Example: with
        ' NadcasIntZaporny True, NeplatZac 5, NeplatKon 10, NadcasOdprLenInt False, Tolerancia 3
        ' and note "x", the four formatted times are followed by "|1|5|10|0|3|x".
        o.PoznamkaDoba = HMTime.FormatHHMM2(o.Nadcas1Od) & "|" & HMTime.FormatHHMM2(o.Nadcas1Do) & "|" & HMTime.FormatHHMM2(o.Nadcas2Od) & "|" & HMTime.FormatHHMM2(o.Nadcas2Do) & "|" & sN & "|" & o.NeplatZac & "|" & o.NeplatKon & "|" & sO & "|" & o.Tolerancia & "|" & t
        If (o.PoznamkaDoba = "") Then
            cmd.Parameters.Add("@PoznamkaDoba", DBNull.Value)
        Else
            ' Cut to 100 characters; because the note comes last, a long note loses its end while
            ' the settings at the front survive.
            If (Len(o.PoznamkaDoba) > 100) Then o.PoznamkaDoba = Mid(o.PoznamkaDoba, 1, 100)
            cmd.Parameters.Add("@PoznamkaDoba", o.PoznamkaDoba)
        End If
        ' Each time value is passed through CGlobalLibrary.OnlyTimeDB, and Date.MinValue, the
        ' unset marker from CreateCisObj, is sent as NULL.
        If (o.CasMoznyOd = Date.MinValue) Then
            cmd.Parameters.Add("@CasMoznyOd", DBNull.Value)
        Else
            cmd.Parameters.Add("@CasMoznyOd", CGlobalLibrary.OnlyTimeDB(o.CasMoznyOd))
        End If
        If (o.CasMoznyDo = Date.MinValue) Then
            cmd.Parameters.Add("@CasMoznyDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@CasMoznyDo", CGlobalLibrary.OnlyTimeDB(o.CasMoznyDo))
        End If
        If (o.CasPritOd = Date.MinValue) Then
            cmd.Parameters.Add("@CasPritOd", DBNull.Value)
        Else
            cmd.Parameters.Add("@CasPritOd", CGlobalLibrary.OnlyTimeDB(o.CasPritOd))
        End If
        If (o.CasPritDo = Date.MinValue) Then
            cmd.Parameters.Add("@CasPritDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@CasPritDo", CGlobalLibrary.OnlyTimeDB(o.CasPritDo))
        End If
        If (o.CasFiktOd = Date.MinValue) Then
            cmd.Parameters.Add("@CasFiktOd", DBNull.Value)
        Else
            cmd.Parameters.Add("@CasFiktOd", CGlobalLibrary.OnlyTimeDB(o.CasFiktOd))
        End If
        If (o.CasFiktDo = Date.MinValue) Then
            cmd.Parameters.Add("@CasFiktDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@CasFiktDo", CGlobalLibrary.OnlyTimeDB(o.CasFiktDo))
        End If
        If (o.DennyFond = Date.MinValue) Then
            cmd.Parameters.Add("@DennyFond", DBNull.Value)
        Else
            cmd.Parameters.Add("@DennyFond", CGlobalLibrary.OnlyTimeDB(o.DennyFond))
        End If
        If (o.MaxDlzka = Date.MinValue) Then
            cmd.Parameters.Add("@MaxDlzka", DBNull.Value)
        Else
            cmd.Parameters.Add("@MaxDlzka", CGlobalLibrary.OnlyTimeDB(o.MaxDlzka))
        End If
        If (o.NadcasMin = Date.MinValue) Then
            cmd.Parameters.Add("@NadcasMin", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasMin", CGlobalLibrary.OnlyTimeDB(o.NadcasMin))
        End If
        If (o.NadcasMax = Date.MinValue) Then
            cmd.Parameters.Add("@NadcasMax", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasMax", CGlobalLibrary.OnlyTimeDB(o.NadcasMax))
        End If
        If (o.NadcasZac = Date.MinValue) Then
            cmd.Parameters.Add("@NadcasZac", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasZac", CGlobalLibrary.OnlyTimeDB(o.NadcasZac))
        End If
        If (o.NadcasOrez = Date.MinValue) Then
            cmd.Parameters.Add("@NadcasOrez", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasOrez", CGlobalLibrary.OnlyTimeDB(o.NadcasOrez))
        End If
        If (o.PripPpMin = Date.MinValue) Then
            cmd.Parameters.Add("@PripPpMin", DBNull.Value)
        Else
            cmd.Parameters.Add("@PripPpMin", CGlobalLibrary.OnlyTimeDB(o.PripPpMin))
        End If
        If (o.PripPpOd = Date.MinValue) Then
            cmd.Parameters.Add("@PripPpOd", DBNull.Value)
        Else
            cmd.Parameters.Add("@PripPpOd", CGlobalLibrary.OnlyTimeDB(o.PripPpOd))
        End If
        If (o.PripPpDo = Date.MinValue) Then
            cmd.Parameters.Add("@PripPpDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@PripPpDo", CGlobalLibrary.OnlyTimeDB(o.PripPpDo))
        End If
        If (o.PripNoMin = Date.MinValue) Then
            cmd.Parameters.Add("@PripNoMin", DBNull.Value)
        Else
            cmd.Parameters.Add("@PripNoMin", CGlobalLibrary.OnlyTimeDB(o.PripNoMin))
        End If
        If (o.PripNoOd = Date.MinValue) Then
            cmd.Parameters.Add("@PripNoOd", DBNull.Value)
        Else
            cmd.Parameters.Add("@PripNoOd", CGlobalLibrary.OnlyTimeDB(o.PripNoOd))
        End If
        If (o.PripNoDo = Date.MinValue) Then
            cmd.Parameters.Add("@PripNoDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@PripNoDo", CGlobalLibrary.OnlyTimeDB(o.PripNoDo))
        End If
        ' NocnaAN is passed as it is, with no NULL mapping.
        cmd.Parameters.Add("@NocnaAN", o.NocnaAN)
        ' PauzaDlzka governs the whole pause group: when it is unset, PauzaOd, PauzaDo and
        ' PauzaPrerus are saved as NULL whatever they hold. When it is set, PauzaOd and PauzaDo go
        ' through OnlyTimeDB without the Date.MinValue check used for the other times.
        If (o.PauzaDlzka = Date.MinValue) Then
            cmd.Parameters.Add("@PauzaDlzka", DBNull.Value)
            cmd.Parameters.Add("@PauzaOd", DBNull.Value)
            cmd.Parameters.Add("@PauzaDo", DBNull.Value)
            cmd.Parameters.Add("@PauzaPrerus", DBNull.Value)
        Else
            cmd.Parameters.Add("@PauzaDlzka", CGlobalLibrary.OnlyTimeDB(o.PauzaDlzka))
            cmd.Parameters.Add("@PauzaOd", CGlobalLibrary.OnlyTimeDB(o.PauzaOd))
            cmd.Parameters.Add("@PauzaDo", CGlobalLibrary.OnlyTimeDB(o.PauzaDo))
            cmd.Parameters.Add("@PauzaPrerus", o.PauzaPrerus)
        End If
        ' @KodSAP is added only when the caller's SQL has the KodSAP column; DB_RozsUzav decides
        ' both.
        If (mDbConn.Nastavenia.DB_RozsUzav) Then
            If (o.KodSAP = "") Then
                cmd.Parameters.Add("@KodSAP", DBNull.Value)
            Else
                cmd.Parameters.Add("@KodSAP", o.KodSAP)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces the pause list kept in dsParam under "XPA_" plus KodDoba: the old entry is deleted
    ''' first, then one row is inserted if TablePauzy has rows, so an empty table just removes the
    ''' entry. The delete and insert form one unit only when mDbConn.DBTransMSS is set.
    ''' </summary>
    Public Function UpdatePauza(ByVal KodDoba As String, ByVal TablePauzy As DataTable) As Boolean
        Dim sComm As String
        Dim CmdD As SqlCommand = New SqlClient.SqlCommand()
        CmdD.Connection = mDbConn.DBConnMSS
        Dim CmdI As SqlCommand = New SqlClient.SqlCommand()
        CmdI.Connection = mDbConn.DBConnMSS
        Dim ret As Boolean = False
        Dim PauzaValue As String


        Try
            If (mDbConn.DBTransMSS IsNot Nothing) Then
                CmdD.Transaction = mDbConn.DBTransMSS
            End If
            ' Removing the old entry first means the insert below never meets an existing row for
            ' the same key.
            sComm = "DELETE FROM dsParam WHERE KodParam = @KodParam"
            CmdD.CommandText = sComm
            CmdD.Parameters.Add("@KodParam", "XPA_" & KodDoba)
            CmdD.ExecuteNonQuery()
            If (TablePauzy.Rows.Count > 0) Then
                If (mDbConn.DBTransMSS IsNot Nothing) Then
                    CmdI.Transaction = mDbConn.DBTransMSS
                End If
                Dim oP As DobaPauzaOp = New DobaPauzaOp()
                Dim oPa As DobaPauza
                Dim Row As DataRow
                Dim sPom As String
                For Each Row In TablePauzy.Rows
                    oPa = New DobaPauza()
                    oPa = oP.CreateCisObj(Row)
                    ' Each row becomes "PauzaDlzka-PauzaOd-PauzaDo" in the default string form of
                    ' those properties, and rows are joined with '|'; two rows give "a-b-c|d-e-f".
                    sPom = oPa.PauzaDlzka & "-" & oPa.PauzaOd & "-" & oPa.PauzaDo
                    ' PauzaValue starts as Nothing, which VB compares equal to "", so the first
                    ' segment gets no leading '|'.
                    If (PauzaValue = "") Then
                        PauzaValue = sPom
                    Else
                        PauzaValue = PauzaValue & "|" & sPom
                    End If
                    oPa = Nothing
                Next
                sComm = "INSERT INTO dsParam (KodParam, HodnotaParam ) " &
                          "VALUES(@KodParam, @HodnotaParam)"
                CmdI.CommandText = sComm
                CmdI.Parameters.Add("@KodParam", "XPA_" & KodDoba)
                CmdI.Parameters.Add("@HodnotaParam", PauzaValue)
                CmdI.ExecuteNonQuery()
            End If
            ret = True

        Catch e As SqlClient.SqlException
            Throw New CDSException(e.Message, e, CN & "-UpdatePauza")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-UpdatePauza")
        End Try
        UpdatePauza = ret
    End Function


    ''' <summary>
    ''' Converts each row of the base class's cisDataTable into a Doba, in table order, adding them
    ''' without keys.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim c As Collection = New Collection
        Dim r As DataRow
        Dim o As Doba
        For Each r In cisDataTable.Rows
            o = CreateCisObj(r)
            c.Add(o, Nothing, Nothing, Nothing)
        Next
        CreateCisCollection = c
    End Function

    ''' <summary>
    ''' Renames a Doba from its current KodDoba to NovyKod. A copy under the new code is inserted
    ''' first, so the new code exists before anything points to it. Then dsKorekciaDoba, dsDobyKal,
    ''' dsObmedzenie, PauzaPrerus references in dsDoba and the "XPA_" pause entry in dsParam are
    ''' moved, and the old record is deleted last. The steps form one unit only inside
    ''' mDbConn.DBTransMSS.
    ''' </summary>
    Public Function OpravaKodu(Doba As Doba, NovyKod As String) As Boolean
        Dim StareKod As String = Doba.KodDoba
        Dim ret As Boolean = False
        Try
            ' Doba is changed: InsertRecord reads the new code from it and also repacks its
            ' PoznamkaDoba. If a later step throws, Doba.KodDoba is left as NovyKod.
            Doba.KodDoba = NovyKod
            If (InsertRecord(Doba) = False) Then Return False
            ' UpdKodDoba moves every row carrying the old code in these tables to the new code.
            UpdKodDoba("dsKorekciaDoba", "KodDoba = @StareKod", NovyKod, StareKod)
            UpdKodDoba("dsDobyKal", "KodDoba = @StareKod", NovyKod, StareKod)
            UpdKodDoba("dsObmedzenie", "KodDoba = @StareKod", NovyKod, StareKod)

            ' Other dsDoba rows that name the old code in PauzaPrerus are pointed at the new one.
            Dim sComm As String = "UPDATE dsDoba SET " &
                      "PauzaPrerus=@PauzaPrerus  " &
                      "WHERE PauzaPrerus = @StareKod"
            Dim Cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(sComm, mDbConn.DBConnMSS)
            ' Assigned even when no transaction is open; it is then Nothing and the command runs
            ' on its own.
            Cmd.Transaction = mDbConn.DBTransMSS
            Cmd.Parameters.Add("@PauzaPrerus", NovyKod)
            Cmd.Parameters.Add("@StareKod", StareKod)
            Cmd.ExecuteNonQuery()

            ' The pause list saved by UpdatePauza is keyed by the code, so its key is renamed as
            ' well.
            sComm = "UPDATE dsParam SET " &
           "KodParam=@KodParam  " &
           "WHERE KodParam = @StaryKodParam"
            Cmd = New SqlClient.SqlCommand(sComm, mDbConn.DBConnMSS)
            Cmd.Transaction = mDbConn.DBTransMSS
            Cmd.Parameters.Add("@KodParam", "XPA_" & NovyKod)
            Cmd.Parameters.Add("@StaryKodParam", "XPA_" & StareKod)
            Cmd.ExecuteNonQuery()


            ' The old code is put back so DeleteRecord removes the original row and the caller's
            ' object ends with its old code.
            Doba.KodDoba = StareKod
            DeleteRecord(Doba)
            ret = True
        Catch e As SqlClient.SqlException
            Throw New CDSException(e.Message, e, CN & "-OpravaKodu")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-OpravaKodu")
        End Try
        Return ret
    End Function
    Private Sub UpdKodDoba(sTable As String, sWhere As String, NovyKod As String, StareKod As String)
        Dim sComm As String = "UPDATE " & sTable & " SET " &
                       "KodDoba=@KodDoba  " &
                       "WHERE " & sWhere
        Dim Cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(sComm, mDbConn.DBConnMSS)
        Cmd.Transaction = mDbConn.DBTransMSS
        Cmd.Parameters.Add("@KodDoba", NovyKod)
        Cmd.Parameters.Add("@StareKod", StareKod)
        Cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' For a Doba of TypDoba "P", returns CasPritOd plus DennyFond plus the pause length, in the
    ''' units HMTime.TimeToSek returns. Returns -1 when Nastavenia is Nothing, when TypDoba is not
    ''' "P", or when DennyFond plus the pause fills the whole CasPritOd-CasPritDo interval.
    ''' </summary>
    Public Function VypocetPomZacNadcasSek(o As Doba, ByRef PrerusPauza As Prerusenie) As Integer
        VypocetPomZacNadcasSek = -1
        If Nastavenia Is Nothing Then Exit Function
        If o.TypDoba <> "P" Then Exit Function
        Dim VypPrit As String
        ' When NocnaAN is set, the interval is built in two calls, CasPritOd to Date.MinValue and
        ' then Date.MinValue to CasPritDo, with the first result passed as the third argument of
        ' the second.
        If o.NocnaAN = False Then
            VypPrit = HMTime.VypocetIntervalu(o.CasPritOd, o.CasPritDo, "")
        Else
            VypPrit = HMTime.VypocetIntervalu(o.CasPritOd, Date.MinValue, "")
            VypPrit = HMTime.VypocetIntervalu(Date.MinValue, o.CasPritDo, VypPrit)
        End If
        Dim PomSek As Integer = HMTime.TimeToSek(o.DennyFond, False)
        Dim PauzaSek As Integer = HMTime.TimeToSek(o.PauzaDlzka, False)
        ' The pause counts only when PrerusPauza.TypPrerus is not "0".
        If PauzaSek > 0 AndAlso PrerusPauza.TypPrerus = "0" Then PauzaSek = 0
        Dim ZacNadcas As Integer = HMTime.TimeToSek(o.CasPritOd, False)
        ' Example: TimeToSek gives 21600 for CasPritOd, 27000 for DennyFond and 1800 for the
        ' pause, and the interval is worth 36000. Since 28800 < 36000, the result is 21600 + 28800
        ' = 50400; an interval worth 28800 or less returns -1.
        If PomSek + PauzaSek >= HMTime.StringToSek(VypPrit) Then Exit Function
        Return ZacNadcas + PomSek + PauzaSek
    End Function

    ''' <summary>
    ''' mTableName is the table used by InsertRecord, UpdateRecord and UpdateKodSAP; ChangedObject,
    ''' DeleteRecord and OpravaKodu name dsDoba directly.
    ''' </summary>
    Public Sub New()
        mTableName = "dsDoba"
        mOrderString = "KodDoba"
        mWhereString = ""
    End Sub

End Class
