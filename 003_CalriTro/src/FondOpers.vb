' Reads and writes the calendar rows of the dsKalendar table and maps them to Kalendar objects.
' CreateCisObj builds a Kalendar from a row and unpacks a pipe-separated block of settings stored
' ahead of the note in PoznamkaKal. DoplnenieParametrov packs those settings back when
' InsertRecord or UpdateRecord build their parameters. LoadData fills cisDataTable from mSQL plus
' the inherited where and order strings, and CreateCisCollection turns those rows into objects, so
' it needs LoadData first. OpravaKodu chains an insert, child-table updates and a delete to change
' a calendar's code, and KalFond is a separate holder of monthly values.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Public Class KalendarOp
    Inherits CBaseClass
    ''' <summary>
    ''' Prefix for the source tag of each CDSException thrown here, giving tags such as
    ''' "KalendarOp-InsertRecord".
    ''' </summary>
    Private Const CN As String = "KalendarOp"
    ''' <summary>
    ''' Base SELECT set by the constructor. LoadData and ChangedObject append WHERE and ORDER BY
    ''' text to it, so it has to end after its FROM clause with no WHERE of its own.
    ''' </summary>
    Public mSQL As String

    ''' <summary>
    ''' r is read only by column name, so CreateCisCollection passes it a DataRow and ChangedObject
    ''' passes it an open SqlDataReader. Any failure, including a missing column or a bad cast, is
    ''' rethrown as a CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim fNew As New Kalendar

            Dim arr() As String
            fNew.KodKal = r("KodKal")
            fNew.NazovKal = r("NazovKal")
            fNew.PoznamkaKal = r("PoznamkaKal") & ""

            ' Defaults for a note that carries no packed settings. XNepretrzitaPrev is assigned
            ' again below, so its effective default here is "1".
            fNew.XNepretrzitaPrev = "0"
            fNew.XNahrSv = "1"
            fNew.XDenBezDoby = "0"
            fNew.XIntPred = 0
            fNew.XIntPredPosun = 0
            fNew.XIntTolZac = 0
            fNew.XIntTolKon = 0
            fNew.XZaokPrerus = "0"
            fNew.XIntZa = 0
            fNew.XIntZaPosun = 0
            fNew.XIntPredPosunOdZacDoby = "1"
            fNew.XIntZaPosunOdKonDoby = "1"
            fNew.XPauzaOdprac = "0"
            fNew.XAkceptNeodprac = 0
            fNew.XNepretrzitaPrev = "1"
            fNew.XOdpracAjMimoIntervalu = ""
            ' Text after the last pipe becomes the plain note and everything before it is split
            ' into settings. For "1|2|0|15|5|0|0|1|10|0|1|1|0|30||Note", PoznamkaKal becomes
            ' "Note" and arr gets 15 items, the last of them empty.
            If InStr(fNew.PoznamkaKal, "|") > 0 Then
                Dim p1 = Mid(fNew.PoznamkaKal, 1, InStrRev(fNew.PoznamkaKal, "|") - 1)
                fNew.PoznamkaKal = Mid(fNew.PoznamkaKal, InStrRev(fNew.PoznamkaKal, "|") + 1)
                arr = Split(p1, "|")

                ' Inside the packed branch, a missing or invalid value falls back to different
                ' defaults for the first three flags: XNepretrzitaPrev "0", XNahrSv "0" and
                ' XDenBezDoby "1".
                fNew.XNepretrzitaPrev = "0"
                If arr.Length > 0 Then
                    If Len(arr(0)) = 1 Then
                        If arr(0) = "0" Or arr(0) = "1" Then fNew.XNepretrzitaPrev = arr(0)
                    End If
                End If

                fNew.XNahrSv = "0"
                If arr.Length > 1 Then
                    If Len(arr(1)) = 1 Then
                        If arr(1) = "1" Or arr(1) = "0" Or arr(1) = "2" Then fNew.XNahrSv = arr(1)
                    End If
                End If
                fNew.XDenBezDoby = "1"
                If arr.Length > 2 Then
                    If Len(arr(2)) = 1 Then
                        If arr(2) = "1" Or arr(2) = "0" Or arr(2) = "2" Then fNew.XDenBezDoby = arr(2)
                    End If
                End If

                ' Each minute field must parse as a number in 0 to 59, or it becomes 0. For
                ' example, "15" gives 15, while "75" or "x" gives 0.
                fNew.XIntPred = 0
                If arr.Length > 3 AndAlso IsNumeric(arr(3)) Then
                    fNew.XIntPred = CInt(arr(3))
                    If fNew.XIntPred < 0 Or fNew.XIntPred > 59 Then fNew.XIntPred = 0
                End If

                fNew.XIntPredPosun = 0
                If arr.Length > 4 AndAlso IsNumeric(arr(4)) Then
                    fNew.XIntPredPosun = CInt(arr(4))
                    If fNew.XIntPredPosun < 0 Or fNew.XIntPredPosun > 59 Then fNew.XIntPredPosun = 0
                End If

                fNew.XIntTolZac = 0
                If arr.Length > 5 AndAlso IsNumeric(arr(5)) Then
                    fNew.XIntTolZac = CInt(arr(5))
                    If fNew.XIntTolZac < 0 Or fNew.XIntTolZac > 59 Then fNew.XIntTolZac = 0
                End If

                fNew.XIntTolKon = 0
                If arr.Length > 6 AndAlso IsNumeric(arr(6)) Then
                    fNew.XIntTolKon = CInt(arr(6))
                    If fNew.XIntTolKon < 0 Or fNew.XIntTolKon > 59 Then fNew.XIntTolKon = 0
                End If

                fNew.XZaokPrerus = "0"
                ' Only the exact single characters "0" to "3" are taken. Anything else, including
                ' " 1", leaves "0".
                If arr.Length > 7 AndAlso (arr(7) = "0" Or arr(7) = "1" Or arr(7) = "2" Or arr(7) = "3") Then fNew.XZaokPrerus = CInt(arr(7))


                fNew.XIntZa = 0
                If arr.Length > 8 AndAlso IsNumeric(arr(8)) Then
                    fNew.XIntZa = CInt(arr(8))
                    If fNew.XIntZa < 0 Or fNew.XIntZa > 59 Then fNew.XIntZa = 0
                End If
                fNew.XIntZaPosun = 0
                If arr.Length > 9 AndAlso IsNumeric(arr(9)) Then
                    fNew.XIntZaPosun = CInt(arr(9))
                    If fNew.XIntZaPosun < 0 Or fNew.XIntZaPosun > 59 Then fNew.XIntZaPosun = 0
                End If

                fNew.XIntPredPosunOdZacDoby = "1"
                ' These two flags are "1" unless the item is exactly "0", and XPauzaOdprac is "0"
                ' unless its item is exactly "1".
                If arr.Length > 10 AndAlso arr(10) = "0" Then fNew.XIntPredPosunOdZacDoby = "0"

                fNew.XIntZaPosunOdKonDoby = "1"
                If arr.Length > 11 AndAlso arr(11) = "0" Then fNew.XIntZaPosunOdKonDoby = "0"

                fNew.XPauzaOdprac = "0"
                If arr.Length > 12 AndAlso arr(12) = "1" Then fNew.XPauzaOdprac = "1"

                fNew.XAkceptNeodprac = 0
                If arr.Length > 13 AndAlso IsNumeric(arr(13)) Then
                    fNew.XAkceptNeodprac = CInt(arr(13))
                    ' This field takes a signed value within -120 to 120, so "-30" is kept and
                    ' "200" gives 0.
                    If fNew.XAkceptNeodprac < -120 Or fNew.XAkceptNeodprac > 120 Then fNew.XAkceptNeodprac = 0
                End If

                fNew.XOdpracAjMimoIntervalu = ""
                ' Index 14 is copied verbatim with no check, so it may be any text that holds no
                ' pipe.
                If arr.Length > 14 Then fNew.XOdpracAjMimoIntervalu = arr(14)
            End If

            ' When PrioritaKalAN is false, XDenBezDoby is forced to "0", whatever the note held.
            fNew.PrioritaKalAN = CBool(r("PrioritaKalAN"))
            If Not fNew.PrioritaKalAN Then
                fNew.XDenBezDoby = "0"
            End If

            ' XDefDoba comes from the subquery column that mSQL adds, and a NULL there becomes "".
            fNew.XDefDoba = r("XDefDoba") & ""

            fNew.DatPlatKalOd = CDate(r("DatPlatKalOd"))
            ' A NULL end date becomes Nothing, and DoplnenieParametrov writes Nothing back as
            ' NULL.
            If (r("DatPlatKalDo") Is DBNull.Value) Then
                fNew.DatPlatKalDo = Nothing
            Else
                fNew.DatPlatKalDo = CDate(r("DatPlatKalDo"))
            End If
            fNew.OrezanieDoba = r("OrezanieDoba") & ""
            ' NULL or empty becomes "0". DoplnenieParametrov stores "" as NULL, so an empty value
            ' reads back as "0".
            If fNew.OrezanieDoba = "" Then fNew.OrezanieDoba = "0"
            fNew.KratenieDoba = r("KratenieDoba") & ""
            If fNew.KratenieDoba = "" Then fNew.KratenieDoba = "0"
            fNew.DlzkaCelodenne = CDate(r("DlzkaCelodenne"))

            CreateCisObj = fNew
        Catch oExc As SqlException
            Throw New CDSException(oExc.Message, oExc, CN & "-CreateCisObj")
        Catch oExc As Exception
            Throw New CDSException(oExc.Message, oExc, CN & "-CreateCisObj")
        End Try
    End Function

    Public Overrides Function LoadData() As Boolean
        ' The query runs through a separate CBaseClass on the same mDbConn, and only its resulting
        ' table is kept in mCisDataTable.
        Dim CBC As New CBaseClass
        CBC.Init(mDbConn, False, "", "", False)

        Dim pWherestring As String
        If Me.mWhereString <> "" Then
            pWherestring = " WHERE " & mWhereString
        Else : pWherestring = ""
        End If
        Dim pOrderstring As String
        If Me.mOrderString <> "" Then
            pOrderstring = " ORDER BY " & mOrderString
        Else : pOrderstring = ""
        End If

        Dim pSQL As String = mSQL & pWherestring & pOrderstring

        CBC.LoadData(pSQL)
        Me.mCisDataTable = CBC.cisDataTable
        ' The result is True whenever no exception escapes from CBC.LoadData.
        LoadData = True

        CBC = Nothing
    End Function
    ''' <summary>
    ''' Re-reads the row by KodKal and returns 0 if it is unchanged, -2 if it is gone, or -1 if any
    ''' compared field differs. obj is late-bound, so it must expose the same members as Kalendar.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        ChangedObject = 0
        Dim sqlString As String = mSQL & " WHERE KodKal=@KodKal"
        Dim cmd As New SqlCommand(sqlString, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodKal", CStr(obj.KodKal & ""))
        ' Joining the open transaction lets the read see rows written earlier in that transaction.
        If mDbConn.DBTransMSS IsNot Nothing Then
            cmd.Transaction = mDbConn.DBTransMSS
        End If
        Dim rs As SqlDataReader = Nothing
        Try
            rs = cmd.ExecuteReader()
            If (Not rs.Read()) Then
                ChangedObject = -2 'bol vymazany
            Else
                ' The stored row goes through CreateCisObj, so both sides are compared after the
                ' same parsing.
                Dim dbObj = CreateCisObj(rs)
                If dbObj.NazovKal <> obj.NazovKal Then ChangedObject = -1
                ' PoznamkaKal on the stored side holds only the plain note, so the packed settings
                ' take no part in this comparison.
                If dbObj.PoznamkaKal <> obj.PoznamkaKal Then ChangedObject = -1
                If dbObj.DatPlatKalOd <> obj.DatPlatKalOd Then ChangedObject = -1
                If dbObj.DatPlatKalDo <> obj.DatPlatKalDo Then ChangedObject = -1
                If dbObj.OrezanieDoba <> obj.OrezanieDoba Then ChangedObject = -1
                If dbObj.KratenieDoba <> obj.KratenieDoba Then ChangedObject = -1
                If (dbObj.PrioritaKalAN <> obj.PrioritaKalAN) Then ChangedObject = -1
                If dbObj.DlzkaCelodenne <> obj.DlzkaCelodenne Then ChangedObject = -1
            End If

            rs.Close()
            cmd = Nothing
        Catch oExc As SqlException
            Throw New CDSException(oExc.Message, oExc, CN & "-ChangedValues")
        Catch oExc As Exception
            Throw New CDSException(oExc.Message, oExc, CN & "-ChangedValues")
        Finally
            If rs IsNot Nothing Then rs.Close()
        End Try
    End Function
    ''' <summary>
    ''' The result is True once the command runs, even if no row had that KodKal.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        DeleteRecord = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            Dim sqlstring As String = "DELETE FROM " & Me.mTableName & " WHERE KodKal = @KodKal"
            cmd.CommandText = sqlstring
            cmd.Parameters.Add("@KodKal", CStr(o.KodKal & ""))

            cmd.ExecuteNonQuery()
            DeleteRecord = True

        Catch oExc As SqlException
            Throw New CDSException(oExc.Message, oExc, CN & "-DeleteRecord")
        Catch oExc As Exception
            Throw New CDSException(oExc.Message, oExc, CN & "-DeleteRecord")
        End Try
        cmd = Nothing

    End Function
    Public Overloads Function InsertRecord(ByVal o As Kalendar) As Boolean
        Dim sqlstring As String = "INSERT INTO " & mTableName & " (KodKal, NazovKal, PoznamkaKal, DatPlatKalOd, DatPlatKalDo, OrezanieDoba, KratenieDoba,PrioritaKalAN, DlzkaCelodenne) VALUES(@KodKal, @NazovKal, @PoznamkaKal, @DatPlatKalOd, @DatPlatKalDo, @OrezanieDoba, @KratenieDoba, @PrioritaKalAN, @DlzkaCelodenne)"
        InsertRecord = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = sqlstring
        DoplnenieParametrov(cmd, o, True)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            cmd.ExecuteNonQuery()
            InsertRecord = True
        Catch oExc As SqlException
            Throw New CDSException(oExc.Message, oExc, CN & "-InsertRecord")
        Catch oExc As Exception
            Throw New CDSException(oExc.Message, oExc, CN & "-InsertRecord")
        End Try
        cmd = Nothing

    End Function

    ''' <summary>
    ''' KodKal is not in the SET list, because it only selects the row; OpravaKodu is the path that
    ''' changes a code.
    ''' </summary>
    Public Overloads Function UpdateRecord(ByVal o As Kalendar) As Boolean
        Dim sqlstring As String = "UPDATE " & mTableName & " SET NazovKal=@NazovKal,PoznamkaKal=@PoznamkaKal,DatPlatKalOd=@DatPlatKalOd,DatPlatKalDo=@DatPlatKalDo,OrezanieDoba=@OrezanieDoba,KratenieDoba=@KratenieDoba,PrioritaKalAN=@PrioritaKalAN,DlzkaCelodenne=@DlzkaCelodenne  WHERE KodKal = @KodKal"
        UpdateRecord = False
        Dim cmd As New SqlCommand(sqlstring, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        ' SqlClient binds parameters by name, so adding @KodKal after the others is fine.
        cmd.Parameters.Add("@KodKal", o.KodKal & "")
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            UpdateRecord = True
        Catch oExc As SqlException
            Throw New CDSException(oExc.Message, oExc, CN & "-UpdateRecord")
        Catch oExc As Exception
            Throw New CDSException(oExc.Message, oExc, CN & "-UpdateRecord")
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' Adds the parameters that InsertRecord and UpdateRecord need. Empty strings and an unset end
    ''' date become NULL, and PoznamkaKal is rebuilt from the X settings.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As Kalendar, ByVal Insert As Boolean)
        If Insert Then
            cmd.Parameters.Add("@KodKal", o.KodKal)
        End If

        cmd.Parameters.Add("@NazovKal", o.NazovKal)

        Dim p1 As String = o.PoznamkaKal
        ' The order here must match the indexes read in CreateCisObj; inserting or moving a field
        ' shifts every later one. The packed value is held in o.PoznamkaKal only while the
        ' parameter is built, and the plain note is put back afterwards.
        o.PoznamkaKal = o.XNepretrzitaPrev & "|" & o.XNahrSv & "|" & o.XDenBezDoby & "|" & o.XIntPred & "|" & o.XIntPredPosun & "|" & o.XIntTolZac & "|" & o.XIntTolKon & "|" & o.XZaokPrerus & "|" & o.XIntZa & "|" & o.XIntZaPosun & "|" & o.XIntPredPosunOdZacDoby & "|" & o.XIntZaPosunOdKonDoby & "|" & o.XPauzaOdprac & "|" & o.XAkceptNeodprac & "|" & o.XOdpracAjMimoIntervalu & "|" & p1

        ' The packed string always contains pipes, and truncation cuts from the end, so the plain
        ' note loses text first. With 14 one-character settings and an empty last one, the prefix
        ' takes 29 characters, leaving at most 271 for the note.
        If o.PoznamkaKal = "" Then
            cmd.Parameters.Add("@PoznamkaKal", DBNull.Value)
        Else
            If Len(o.PoznamkaKal) > 300 Then o.PoznamkaKal = Mid(o.PoznamkaKal, 1, 300)
            cmd.Parameters.Add("@PoznamkaKal", o.PoznamkaKal)
        End If
        ' Restoring the plain note leaves the caller's object as it was before the call.
        o.PoznamkaKal = p1

        cmd.Parameters.Add("@DatPlatKalOd", o.DatPlatKalOd)
        If (o.DatPlatKalDo = Nothing) Then
            cmd.Parameters.Add("@DatPlatKalDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@DatPlatKalDo", o.DatPlatKalDo)
        End If
        If o.OrezanieDoba = "" Then
            cmd.Parameters.Add("@OrezanieDoba", DBNull.Value)
        Else
            cmd.Parameters.Add("@OrezanieDoba", o.OrezanieDoba)
        End If
        If o.KratenieDoba = "" Then
            cmd.Parameters.Add("@KratenieDoba", DBNull.Value)
        Else
            cmd.Parameters.Add("@KratenieDoba", o.KratenieDoba)
        End If

        cmd.Parameters.Add("@PrioritaKalAN", o.PrioritaKalAN)
        ' The value is passed through CGlobalLibrary.OnlyTimeDB before it is stored.
        cmd.Parameters.Add("@DlzkaCelodenne", CGlobalLibrary.OnlyTimeDB(o.DlzkaCelodenne))
    End Sub
    ''' <summary>
    ''' Changes a calendar's code in three steps: it inserts a copy under NovyKod, repoints child
    ''' rows in dsZamKal and dsDobyKal from the old code to NovyKod, and then deletes the old row.
    ''' The row with the new code therefore exists before any child points at it.
    ''' </summary>
    Public Function OpravaKodu(ByVal Kal As Kalendar, ByVal NovyKod As String) As Boolean
        ' v transakcii mDBTrans
        Dim pStaryKod As String = Kal.KodKal
        OpravaKodu = False
        Try
            Kal.KodKal = NovyKod
            ' InsertRecord uses the KodKal that was just set, so the copy carries every other
            ' field of Kal unchanged.
            If Not InsertRecord(Kal) Then Return False

            UpdKodKal("dsZamKal", "KodKal = @StaryKod", NovyKod, pStaryKod)
            UpdKodKal("dsDobyKal", "KodKal = @StaryKod", NovyKod, pStaryKod)

            ' authorizacia sa nemeni, je cez IDAppEmployee nie cez KodZam - netreba

            Kal.KodKal = pStaryKod
            ' The old code is put back first, because DeleteRecord deletes by Kal.KodKal and Kal
            ' is returned to the caller holding its original code.
            DeleteRecord(Kal)
            OpravaKodu = True

        Catch oExc As SqlException
            Throw New CDSException(oExc.Message, oExc, CN & "-OpravaKodu")
        Catch oExc As Exception
            Throw New CDSException(oExc.Message, oExc, CN & "-OpravaKodu")
        End Try
    End Function
    Private Sub UpdKodKal(ByVal sTable As String, ByVal sWhere As String, ByVal NovyKod As String, ByVal StaryKod As String)
        Dim sqlstring As String
        Dim cmd As SqlCommand
        sqlstring = "UPDATE " & sTable & " SET KodKal=@KodKal  WHERE " & sWhere
        cmd = New SqlCommand(sqlstring, mDbConn.DBConnMSS)
        cmd.Transaction = mDbConn.DBTransMSS
        cmd.Parameters.Add("@KodKal", NovyKod)
        cmd.Parameters.Add("@StaryKod", StaryKod & "")
        cmd.ExecuteNonQuery()
        cmd = Nothing
    End Sub
    ''' <summary>
    ''' Builds a one-based VB Collection of Kalendar objects in the order of cisDataTable's rows, so
    ''' LoadData must have filled that table first.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim col As New Collection
        For Each row As DataRow In Me.cisDataTable.Rows
            Dim kal As Kalendar = CType(Me.CreateCisObj(row), Kalendar)
            col.Add(kal)
        Next
        CreateCisCollection = col
    End Function
    Public Sub New()
        MyBase.New()
        ' inicializ
        Me.mTableName = "dsKalendar"
        ' LoadData sorts by KodKal unless a caller changes this string.
        Me.mOrderString = "KodKal"
        Me.mWhereString = ""

        ' The query selects every dsKalendar column, two constant '0' columns, aNS and aNPREV, and
        ' XDefDoba. XDefDoba is a KodDoba taken from this calendar's dsDobyKal row whose DatVRoku
        ' is 1 January 1900.
        mSQL = "select dsKalendar.*, '0' as aNS, '0' as aNPREV, " &
                "   (select top 1 KodDoba from dsDobyKal " &
                "   where dsDobyKal.KodKal = dsKalendar.KodKal " &
                "         and DatVRoku = '" & CGlobalLibrary.MakeSQLDateFormat(#1/1/1900#) & "'" &
                "    ) as XDefDoba " &
                " from dsKalendar "
    End Sub
End Class

''' <summary>
''' Holds one calendar's values for a given month and year as plain properties, with no logic of its
''' own.
''' </summary>
Public Class KalFond

    Private mKodKal As String
    Public Property KodKal() As String
        Get
            Return mKodKal
        End Get
        Set(ByVal Value As String)
            mKodKal = Value
        End Set
    End Property
    Private mFondKalMesiac As Integer
    Public Property FondKalMesiac() As Integer
        Get
            Return mFondKalMesiac
        End Get
        Set(ByVal Value As Integer)
            mFondKalMesiac = Value
        End Set
    End Property

    Private mFondKalRok As Integer
    Public Property FondKalRok() As Integer
        Get
            Return mFondKalRok
        End Get
        Set(ByVal Value As Integer)
            mFondKalRok = Value
        End Set
    End Property

    Private mFondKalPozn As String
    Public Property FondKalPozn() As String
        Get
            Return mFondKalPozn
        End Get
        Set(ByVal Value As String)
            mFondKalPozn = Value
        End Set
    End Property

    Private mFondKalFond As String
    Public Property FondKalFond() As String
        Get
            Return mFondKalFond
        End Get
        Set(ByVal Value As String)
            mFondKalFond = Value
        End Set
    End Property
End Class
