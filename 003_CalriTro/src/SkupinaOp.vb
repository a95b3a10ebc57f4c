' Reads, inserts, updates, deletes and renames group rows in dsSkupina, using the table name,
' connection and transaction held by CBaseClass. Option Strict Off lets the Object parameters be
' read late-bound, as in o.KodSkup. Colour and note share the PoznamkaSkup column as
' "colour|note": DoplnenieParametrov joins them on write and CreateCisObj splits them on read.
' Each SQL command joins mDbConn's open transaction when there is one. Every failure is rethrown
' as CDSException tagged with CN and a method name.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

#Region "Skupina"

Public Class SkupinaOp
    Inherits CBaseClass

    ''' <summary>
    ''' Prefix of the source tag passed to every CDSException thrown here.
    ''' </summary>
    Private Const CN As String = "SkupinaOp"

    ''' <summary>
    ''' Sets the base-class fields naming the table and the ordering column, with no filter.
    ''' </summary>
    Public Sub New()
        mTableName = "dsSkupina"
        mOrderString = "KodSkup"
        mWhereString = ""
    End Sub

    ''' <summary>
    ''' r may be a DataRow (from CreateCisCollection) or an open SqlDataReader (from ChangedObject);
    ''' both are read late-bound by column name.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim c As Skupina
        Dim pom() As String
        Try
            c = New Skupina

            ' Unlike name and note, the code gets no & "", so a DBNull code fails the cast and
            ' surfaces as CDSException.
            c.KodSkup = CType(r("KodSkup"), String)
            c.NazovSkup = CType(r("NazovSkup") & "", String)
            c.FarbaSkup = ""
            c.PoznamkaSkup = CType(r("PoznamkaSkup") & "", String)
            ' The text is split at the last pipe. Example "Red|Memo" gives colour "Red" and note
            ' "Memo". "|Memo" gives colour "" and note "Memo". Text with no pipe becomes the whole
            ' note with an empty colour.
            If InStr(c.PoznamkaSkup, "|") > 0 Then
                Dim pom1 As String
                pom1 = Mid(c.PoznamkaSkup, 1, InStrRev(c.PoznamkaSkup, "|") - 1)
                c.PoznamkaSkup = Mid(c.PoznamkaSkup, InStrRev(c.PoznamkaSkup, "|") + 1)
                pom = Split(pom1, "|")
                c.FarbaSkup = ""
                ' Split of an empty string still returns one empty element, so the inner test is
                ' what leaves the colour empty.
                If pom.Length > 0 Then
                    If pom(0) <> "" Then
                        c.FarbaSkup = pom(0)
                    End If
                End If
            End If
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN & "-CreateCisObj")
        Catch ExcUnknown As Exception
            Throw New CDSException(ExcUnknown.Message, ExcUnknown, CN & "-CreateCisObj")
        End Try
        Return c
    End Function

    ''' <summary>
    ''' Returns 0 when nothing changed, -1 when the name, colour or note differs, and -2 when the
    ''' row no longer exists. The stored row is split as CreateCisObj splits it, the form's
    ''' object having come from CreateCisObj too.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim sql As String
        Dim cmd As SqlCommand
        Dim rd As SqlDataReader
        Dim Res As Integer = 0

        sql = "SELECT * FROM dsSkupina WHERE KodSkup=@KodSkup"
        cmd = New SqlCommand(sql, mDbConn.DBConnMSS)
        ' & "" turns a Nothing code into an empty string before it is bound.
        cmd.Parameters.AddWithValue("@KodSkup", obj.KodSkup & "")
        If Not mDbConn.DBTransMSS Is Nothing Then
            cmd.Transaction = mDbConn.DBTransMSS
        End If
        Try
            rd = cmd.ExecuteReader
            If rd.Read Then
                ' The stored row goes through the same parser as the form's object, so an
                ' unchanged colour and note compare equal.
                Dim ulozena As Skupina = CreateCisObj(rd)
                ' All three checks run; any one difference sets -1.
                If ulozena.NazovSkup <> obj.NazovSkup Then Res = -1
                If ulozena.FarbaSkup <> obj.FarbaSkup Then Res = -1
                If ulozena.PoznamkaSkup <> obj.PoznamkaSkup Then Res = -1
            Else
                Res = -2
            End If
            rd.Close
            cmd = Nothing
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN & "-ChangedValues")
        Catch ExcUnknown As Exception
            Throw New CDSException(ExcUnknown.Message, ExcUnknown, CN & "-ChangedValues")
        End Try

        Return Res
    End Function

    ''' <summary>
    ''' Vymaze udaj
    ''' </summary>
    ''' <param name="o">Objekt na vymazanie</param>
    ''' <returns>Vrati true, ak operacia bola uspesna</returns>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlCommand
        Dim cmdU As SqlCommand, Result As Boolean = False
        Dim sql As String

        cmd = New SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS

        cmdU = New SqlCommand()
        cmdU.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
                cmdU.Transaction = mDbConn.DBTransMSS
            End If

            ' Clearing employees first means no dsZamestnanec row is left holding the removed
            ' code.
            sql = "UPDATE dsZamestnanec SET KodSkup = Null WHERE KodSkup = @KodSkup"
            cmdU.CommandText = sql
            cmdU.Parameters.AddWithValue("@KodSkup", o.KodSkup & "")
            cmdU.ExecuteNonQuery()


            sql = "DELETE FROM dsSkupina WHERE KodSkup = @KodSkup"
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@KodSkup", o.KodSkup & "")
            cmd.ExecuteNonQuery()

            Result = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN & "-DeleteRecord")
        Catch ExcUnknown As Exception
            Throw New CDSException(ExcUnknown.Message, ExcUnknown, CN & "-DeleteRecord")
        End Try
        cmd = Nothing
        cmdU = Nothing

        Return Result
    End Function

    ''' <summary>
    ''' Vlozi zaznam do databazy
    ''' </summary>
    ''' <param name="o">Objekt na vlozenie</param>
    ''' <returns>Vrati true, ak operacia bola uspesna</returns>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim insSQL As String
        Dim cmd As SqlCommand
        Dim Result As Boolean = False

        insSQL = "INSERT INTO " & mTableName & " (KodSkup, NazovSkup, PoznamkaSkup) " & _
                 "VALUES(@KodSkup, @NazovSkup, @PoznamkaSkup)"
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = insSQL
        DoplnenieParametrov(cmd, o, True)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            Result = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN & "-InsertRecord")
        Catch ExcUnknown As Exception
            Throw New CDSException(ExcUnknown.Message, ExcUnknown, CN & "-InsertRecord")
        End Try
        cmd = Nothing
        Return Result
    End Function

    ''' <summary>
    ''' Moves every dsZamestnanec row from the group's current code (o.KodSkup) to NovyKod. o must
    ''' still carry the old code when this is called.
    ''' </summary>
    Public Function UpdateDSzamestnanec(ByVal o As Object, ByVal NovyKod As String) As Boolean
        Dim UpdSQL As String
        Dim cmd As SqlCommand
        Dim Result As Boolean = False

        UpdSQL = "UPDATE dsZamestnanec SET KodSkup=@KodSkup WHERE KodSkup = @StaryKodSkup"
        Result = False
        cmd = New SqlCommand(UpdSQL, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodSkup", NovyKod)
        cmd.Parameters.AddWithValue("@StaryKodSkup", o.KodSkup & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            Result = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN & "-UpdateDSzamestnanec")
        Catch ExcUnknown As Exception
            Throw New CDSException(ExcUnknown.Message, ExcUnknown, CN & "-UpdateDSzamestnanec")
        End Try
        cmd = Nothing

        Return Result
    End Function

    ''' <summary>
    ''' Same as UpdateDSzamestnanec but for dsZamSkup. Its errors carry the UpdateDSzamestnanec tag.
    ''' </summary>
    Public Function UpdateDSzamskup(ByVal o As Object, ByVal NovyKod As String) As Boolean
        Dim UpdSQL As String
        Dim cmd As SqlCommand
        Dim Result As Boolean = False

        UpdSQL = "UPDATE dsZamSkup SET KodSkup=@KodSkup WHERE KodSkup = @StaryKodSkup"
        Result = False
        cmd = New SqlCommand(UpdSQL, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodSkup", NovyKod)
        cmd.Parameters.AddWithValue("@StaryKodSkup", o.KodSkup & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            Result = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN & "-UpdateDSzamestnanec")
        Catch ExcUnknown As Exception
            Throw New CDSException(ExcUnknown.Message, ExcUnknown, CN & "-UpdateDSzamestnanec")
        End Try
        cmd = Nothing

        Return Result
    End Function

    ''' <summary>
    ''' Renames a group code in three steps. First it inserts a copy under NovyKod, so the new code
    ''' exists. Next it repoints employees, and dsZamSkup only when Nastavenia.DB_ZamPrava is set.
    ''' Last it deletes the old row. The steps are atomic only if the caller has opened a
    ''' transaction on mDbConn.
    ''' </summary>
    Public Function OpravaKodu(ByVal Skup As Skupina, ByVal NovyKod As String) As Boolean
        Dim result As Boolean
        Dim StaryKod As String

        StaryKod = Skup.KodSkup
        result = False
        Try
            ' Skup is changed in place. If InsertRecord throws, Skup is left holding NovyKod.
            Skup.KodSkup = NovyKod
            If Not InsertRecord(Skup) Then
                Return result
            End If

            Skup.KodSkup = StaryKod
            ' The return values of the update calls are not checked; they either return True or
            ' throw.
            UpdateDSzamestnanec(Skup, NovyKod)

            If Nastavenia.DB_ZamPrava Then
                UpdateDSzamskup(Skup, NovyKod)
            End If

            Skup.KodSkup = StaryKod
            ' By now the employees have been moved, so DeleteRecord's Null update finds none under
            ' the old code.
            DeleteRecord(Skup)
            result = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN & "-OpravaKodu")
        Catch ExcUnknown As Exception
            Throw New CDSException(ExcUnknown.Message, ExcUnknown, CN & "-OpravaKodu")
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Aktualizuje udaje
    ''' </summary>
    ''' <param name="o">Objekt na aktualizaciu</param>
    ''' <returns>Vrati true, ak operacia bola uspesna</returns>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim updSQL As String
        Dim cmd As SqlCommand
        Dim Result As Boolean = False

        updSQL = "UPDATE " & mTableName & _
                 " SET NazovSkup=@NazovSkup, " & _
                 " PoznamkaSkup=@PoznamkaSkup " & _
                 " WHERE KodSkup = @KodSkup"

        cmd = New SqlCommand(updSQL, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        ' DoplnenieParametrov was called with Insert False, so the key parameter is added here.
        cmd.Parameters.AddWithValue("@KodSkup", o.KodSkup & "")
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            Result = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN & "-UpdateRecord")
        Catch ExcUnknown As Exception
            Throw New CDSException(ExcUnknown.Message, ExcUnknown, CN & "-UpdateRecord")
        End Try
        cmd = Nothing
        Return Result
    End Function

    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As Skupina, ByVal Insert As Boolean)
        Dim PoznamkaSkup As String

        If Insert Then
            cmd.Parameters.Add("@KodSkup", o.KodSkup)
        End If
        cmd.Parameters.Add("@NazovSkup", o.NazovSkup)

        ' Example: colour "Red" and note "Memo" give "Red|Memo". An empty colour and note give
        ' "|", which CreateCisObj reads back as both empty.
        PoznamkaSkup = o.FarbaSkup & "|" & o.PoznamkaSkup
        If PoznamkaSkup = "" Then
            cmd.Parameters.Add("@PoznamkaSkup", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaSkup", PoznamkaSkup)
        End If
    End Sub

    ''' <summary>
    ''' Builds one Skupina per row of the base class's cisDataTable, in the table's row order.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim Kol As Collection
        Dim r As DataRow
        Dim Skup As Skupina

        Kol = New Collection
        For Each r In cisDataTable.Rows
            Skup = CreateCisObj(r)
            Kol.Add(Skup)
        Next

        Return Kol
    End Function
End Class
#End Region
