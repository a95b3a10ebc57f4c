' Converts rows of three code-list and per-employee tables into typed objects and writes those
' objects back with parameterized SQL. ZamInePolOp turns a row into a ZamInePol and can fill a
' DataRow from one. It saves by deleting the row keyed on OsCislo and ZamInePolKod and then
' inserting it again, or by updating the value columns in place. ZamIneSkupCisOp does the same for
' group rows keyed on ZamIneSkupKod; it can also compare an object with the stored row and build a
' Collection from cisDataTable. Every command uses mDbConn.DBConnMSS and joins DBTransMSS when one
' is open, so several calls run inside one transaction. Failures inside the Try blocks are
' rethrown as CDSException, labelled with CN and a method tag.
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Math

Public Class ZamInePolOp
    Inherits CBaseClass

    ''' <summary>
    ''' Prefix for the source label passed to every CDSException thrown by this class.
    ''' </summary>
    Private Const CN As String = "ZamInePolOp"

    ''' <summary>
    ''' r is late-bound and read through Item, so any row or reader with these six columns works.
    ''' Appending "" turns a DBNull string column into "" rather than failing.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
            Try
                Dim polozka As ZamInePol = New ZamInePol()

            polozka.ZamInePolKod = r.Item("ZamInePolKod") & ""
            polozka.ZamInePolHodnota = r.Item("ZamInePolHodnota") & ""
            polozka.ZamInePolHodnotaKod = r.Item("ZamInePolHodnotaKod") & ""
            polozka.OsCislo = r.Item("OsCislo") & ""
            polozka.ZamInePolEvidZam = r.Item("ZamInePolEvidZam") & ""
            ' The time-only literal equals the default Date value. It marks "no date" throughout
            ' this class.
            If r.Item("ZamInePolEvidDC") Is System.DBNull.Value Then
                polozka.ZamInePolEvidDC = #12:00:00 AM#
            Else
                ' A non-null value is assigned as is, so the column must convert to Date. If it
                ' doesn't, the error is wrapped in CDSException.
                polozka.ZamInePolEvidDC = r.Item("ZamInePolEvidDC")
            End If

            Return polozka
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-CreateCisObj"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-CreateCisObj"))
        End Try
    End Function


    ''' <summary>
    ''' Copies all six fields into the caller's row and returns that same row. Unlike
    ''' DoplnenieParametrov, empty strings and the default date are written as they are, not turned
    ''' into DBNull. r must already have these columns.
    ''' </summary>
    Public Overloads Function CreateTableRow(ByVal o As ZamInePol, ByRef r As DataRow) As DataRow
        Try

            r("ZamInePolKod") = o.ZamInePolKod
            r("ZamInePolHodnota") = o.ZamInePolHodnota
            r("ZamInePolHodnotaKod") = o.ZamInePolHodnotaKod
            r("OsCislo") = o.OsCislo
            r("ZamInePolEvidZam") = o.ZamInePolEvidZam
            r("ZamInePolEvidDC") = o.ZamInePolEvidDC


            Return r
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-CreateTableRow"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-CreateTableRow"))
        End Try
    End Function

    ''' <summary>
    ''' Saves by delete-then-insert on the key OsCislo + ZamInePolKod, so it works whether or not
    ''' the row exists. If the key is new, the DELETE affects nothing and the INSERT still runs. If
    ''' the INSERT fails, the DELETE is undone only when it ran in an open transaction that the
    ''' caller rolls back. Any failure throws, so True is the only value a caller can receive.
    ''' </summary>
    Public Function DeleteInsertRecord(ByVal o As ZamInePol) As Boolean
        Dim ret As Boolean
        Dim cmd As SqlCommand
        Try
            ret = False

            '*********************Delete**********************************************
            Dim strCmd As String

            ' T-SQL accepts DELETE without FROM; the table comes from mTableName set in the
            ' constructor.
            strCmd = "DELETE " & mTableName & _
                          "  WHERE OsCislo = @OsCislo" & _
                          " AND ZamInePolKod=@ZamInePolKod"


            Dim cmdD As New SqlCommand
            cmdD.Connection = mDbConn.DBConnMSS
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmdD.Transaction = mDbConn.DBTransMSS
            End If

            cmdD.CommandText = strCmd
            ' Appending "" turns a Nothing key into "", so the DELETE then matches rows stored
            ' with an empty key.
            cmdD.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
            cmdD.Parameters.AddWithValue("@ZamInePolKod", o.ZamInePolKod & "")
            cmdD.ExecuteNonQuery()
            '*********************Insert********************************************
            strCmd = "INSERT INTO " & mTableName & _
                     " (ZamInePolKod, ZamInePolHodnota,ZamInePolHodnotaKod, OsCislo,ZamInePolEvidZam,ZamInePolEvidDC) " & _
                     "VALUES(@ZamInePolKod, @ZamInePolHodnota,@ZamInePolHodnotaKod, @OsCislo, @ZamInePolEvidZam,@ZamInePolEvidDC)"


            cmd = New SqlCommand
            cmd.Connection = mDbConn.DBConnMSS
            cmd.CommandText = strCmd
            ' Insert=True makes the helper bind the two key parameters as well, so all six
            ' placeholders of the INSERT get values.
            DoplnenieParametrov(cmd, o, True)

            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            ret = True

        Catch ex As SqlException
            ' The tag says InsertRecord, so errors from either the DELETE or the INSERT step
            ' appear under that name.
            Throw (New CDSException(ex.Message, ex, CN & "-InsertRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-InsertRecord"))
        End Try
        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Changes only ZamInePolHodnota and ZamInePolHodnotaKod; EvidZam and EvidDC keep their stored
    ''' values. When no row matches the key, zero rows change and the result is still True.
    ''' Parameter setup runs before the Try, so errors there reach the caller unwrapped.
    ''' </summary>
    Public Overloads Function UpdateRecord(ByVal o As ZamInePol) As Boolean
        Dim strCmd As String

        strCmd = "UPDATE " & mTableName & _
                   " SET ZamInePolHodnota=@ZamInePolHodnota,ZamInePolHodnotaKod=@ZamInePolHodnotaKod  " & _
                 " WHERE ZamInePolKod = @ZamInePolKod AND OsCislo=@OsCislo"

        Dim ret As Boolean = False
        ' Create a SqlCommand object instance
        Dim cmd As New SqlCommand(strCmd, mDbConn.DBConnMSS)

        ' Insert=False leaves the keys out; they are added next with "" appended. The helper still
        ' adds @ZamInePolEvidZam and @ZamInePolEvidDC, which this UPDATE text does not reference.
        DoplnenieParametrov(cmd, o, False)
        cmd.Parameters.AddWithValue("@ZamInePolKod", o.ZamInePolKod & "")
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
        Try

            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-UpdateRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-UpdateRecord"))
        End Try
        cmd = Nothing

        Return ret
    End Function

    ''' <summary>
    ''' An empty value or value code is sent as DBNull. In VB, a Nothing string also equals "", so
    ''' Nothing is stored as NULL too. CreateCisObj reads NULL back as "", so "" survives a save and
    ''' reload. EvidZam is passed unchanged; the empty EvidDC that CreateCisObj makes of NULL is
    ''' sent as DBNull, so it is stored as NULL again.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamInePol, ByVal Insert As Boolean)

        ' Keys are bound here only for INSERT; the UPDATE path adds its own key parameters after
        ' this call.
        If Insert Then
            cmd.Parameters.AddWithValue("@ZamInePolKod", o.ZamInePolKod)
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo)
        End If
        If o.ZamInePolHodnota = "" Then
            cmd.Parameters.AddWithValue("@ZamInePolHodnota", System.DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamInePolHodnota", o.ZamInePolHodnota)
        End If
        If o.ZamInePolHodnotaKod = "" Then
            cmd.Parameters.AddWithValue("@ZamInePolHodnotaKod", System.DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamInePolHodnotaKod", o.ZamInePolHodnotaKod)
        End If
        cmd.Parameters.AddWithValue("@ZamInePolEvidZam", o.ZamInePolEvidZam)

        If o.ZamInePolEvidDC = #12:00:00 AM# Then
            cmd.Parameters.AddWithValue("@ZamInePolEvidDC", System.DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamInePolEvidDC", o.ZamInePolEvidDC)
        End If
    End Sub

    ''' <summary>
    ''' o is late-bound, so any object with OsCislo and ZamInePolKod members is accepted. Deleting a
    ''' key that doesn't exist still returns True.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim ret As Boolean = False
        Dim cmd As SqlCommand
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            Dim strCmd As String = "DELETE FROM " & _
                                mTableName & _
                                " WHERE OsCislo = @OsCislo AND ZamInePolKod = @ZamInePolKod"
            cmd.CommandText = strCmd
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
            cmd.Parameters.AddWithValue("@ZamInePolKod", o.ZamInePolKod & "")
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-DeleteRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-DeleteRecord"))
        End Try
        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' The table name set here is what every statement built from mTableName targets. Ordering and
    ''' filter strings stay empty for this table.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsZamInePol"
        mOrderString = ""
        mWhereString = ""
    End Sub

End Class

''' <summary>
''' Holds one group entry: its code, its text and an optional note. No logic beyond the properties.
''' </summary>
Public Class ZamIneSkupCis
    Private mZamIneSkupText As String
    Private mZamIneSkupKod As String
    Private mZamIneSkupPozn As String

    Public Sub New()

    End Sub

    Public Property ZamIneSkupKod() As String
        Get
            Return mZamIneSkupKod
        End Get
        Set(ByVal Value As String)
            mZamIneSkupKod = Value
        End Set
    End Property

    Public Property ZamIneSkupText() As String
        Get
            Return mZamIneSkupText
        End Get
        Set(ByVal Value As String)
            mZamIneSkupText = Value
        End Set
    End Property


    Public Property ZamIneSkupPozn() As String
        Get
            Return mZamIneSkupPozn
        End Get
        Set(ByVal Value As String)
            mZamIneSkupPozn = Value
        End Set
    End Property

End Class

'--kapitola
Public Class ZamIneSkupCisOp
    Inherits CBaseClass

    Private Const CN As String = "ZamIneSkupCisOp"

    ''' <summary>
    ''' The code is assigned without appending "", so a DBNull code fails conversion and is rethrown
    ''' as CDSException. A NULL text or note becomes "".
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim um As ZamIneSkupCis = New ZamIneSkupCis()
            um.ZamIneSkupKod = r.Item("ZamIneSkupKod")
            um.ZamIneSkupText = r.Item("ZamIneSkupText") & ""
            um.ZamIneSkupPozn = r.Item("ZamIneSkupPozn") & ""

            Return um
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-CreateCisObj"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-CreateCisObj"))
        End Try
    End Function

    ''' <summary>
    ''' Compares obj with the stored row of the same code. It returns 0 when text and note match, -1
    ''' when either differs, and -2 when no row has that code. Example: stored text "A" and note
    ''' NULL, obj text "A" and note "": NULL &amp; "" gives "", so the result is 0. The code itself
    ''' isn't compared, as it is the lookup key. The table name is written into the query rather
    ''' than taken from mTableName.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim ret As Integer = 0


        '------------------ kontrola zmien 

        Dim strCmd As String = "SELECT * FROM dsZamIneSkupCis WHERE ZamIneSkupKod=@ZamIneSkupKod"

        Dim command As New SqlCommand(strCmd, mDbConn.DBConnMSS)
        command.Parameters.AddWithValue("@ZamIneSkupKod", obj.ZamIneSkupKod & "")

        If Not (mDbConn.DBTransMSS Is Nothing) Then
            command.Transaction = mDbConn.DBTransMSS
        End If

        Dim dataReader As SqlDataReader
        Try

            dataReader = command.ExecuteReader

            ' No row for the code means it was deleted or never saved, reported as -2.
            If Not (dataReader.Read) Then
                ret = -2
            Else
                ' Both checks can only set -1, so their order doesn't matter. The appended ""
                ' lines up a NULL column with an empty property.
                If ((dataReader("ZamIneSkupText") & "") <> obj.ZamIneSkupText) Then ret = -1

                If ((dataReader("ZamIneSkupPozn") & "") <> obj.ZamIneSkupPozn) Then ret = -1


            End If

            dataReader.Close()
            command = Nothing


        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-ChangedValues"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-ChangedValues"))
        End Try
        Return ret
    End Function 'ChangedValues


    ''' <summary>
    ''' Removes the group row by its code only; rows in other tables that use the code are not
    ''' changed by this method.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim ret As Boolean = False
        Dim cmd As SqlCommand
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS

        Dim cmdKat As SqlCommand
        cmdKat = New SqlCommand
        cmdKat.Connection = mDbConn.DBConnMSS


        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
                cmdKat.Transaction = mDbConn.DBTransMSS
            End If
            Dim strCmd As String = "DELETE FROM dsZamIneSkupCis WHERE ZamIneSkupKod = @ZamIneSkupKod"

            cmd.CommandText = strCmd
            cmd.Parameters.AddWithValue("@ZamIneSkupKod", o.ZamIneSkupKod & "")
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-DeleteRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-DeleteRecord"))
        End Try
        cmd = Nothing
        cmdKat = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' The CType cast runs before the Try, so a wrong object type raises InvalidCastException
    ''' unwrapped. A duplicate code fails in the INSERT and is wrapped in CDSException.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        'Insert
        Dim strCmd As String = "INSERT INTO " & mTableName & _
                               " (ZamIneSkupKod, ZamIneSkupText, ZamIneSkupPozn) " & _
                               "VALUES(@ZamIneSkupKod, @ZamIneSkupText, @ZamIneSkupPozn)"

        Dim ret As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = strCmd
        DoplnenieParametrov(cmd, CType(o, ZamIneSkupCis), True)
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-InsertRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-InsertRecord"))
        End Try
        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Only text and note change; the code is the WHERE key and can't be renamed here. Changing a
    ''' code takes a delete plus an insert.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim strCmd As String = "UPDATE " & mTableName & _
                               " SET ZamIneSkupText=@ZamIneSkupText, " & _
                                    " ZamIneSkupPozn=@ZamIneSkupPozn " & _
                               " WHERE ZamIneSkupKod = @ZamIneSkupKod"

        Dim ret As Boolean = False
        Dim command As New SqlCommand(strCmd, mDbConn.DBConnMSS)
        DoplnenieParametrov(command, CType(o, ZamIneSkupCis), False)
        command.Parameters.AddWithValue("@ZamIneSkupKod", o.ZamIneSkupKod & "")
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                command.Transaction = mDbConn.DBTransMSS
            End If
            command.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-UpdateRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-UpdateRecord"))
        End Try
        command = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Text is sent as is, even when empty, while an empty note becomes DBNull. CreateCisObj and
    ''' ChangedObject read a NULL note back as "", so a saved empty note still compares equal.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamIneSkupCis, ByVal Insert As Boolean)

        If Insert Then
            cmd.Parameters.AddWithValue("@ZamIneSkupKod", o.ZamIneSkupKod)

        End If
        cmd.Parameters.AddWithValue("@ZamIneSkupText", o.ZamIneSkupText)

        If o.ZamIneSkupPozn = "" Then
            cmd.Parameters.AddWithValue("@ZamIneSkupPozn", System.DBNull.Value)

        Else
            cmd.Parameters.AddWithValue("@ZamIneSkupPozn", o.ZamIneSkupPozn)

        End If
    End Sub


    ''' <summary>
    ''' Expects cisDataTable to be loaded before the call. Each row becomes a ZamIneSkupCis in table
    ''' order, and the VB Collection it returns is 1-based.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim coll As New Collection
        Dim um As ZamIneSkupCis
        Dim riadok As DataRow
        For Each riadok In cisDataTable.Rows
            um = CType(CreateCisObj(riadok), ZamIneSkupCis)
            coll.Add(um)
        Next
        Return coll
    End Function

    ''' <summary>
    ''' Rows of this table are ordered by group code; no filter is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsZamIneSkupCis"
        mOrderString = "ZamIneSkupKod"
        mWhereString = ""
    End Sub

End Class

''' <summary>
''' Holds one attribute entry with its code, text, order value and flags. Only properties, with no
''' checks on the values stored.
''' </summary>
Public Class ZamIneZalCis

    Private mZamIneZalKod As String
    Private mZamIneZalText As String
    ''' <summary>
    ''' The order value is a String, so any numeric comparison needs the caller to convert it first.
    ''' </summary>
    Private mZamIneZalPor As String
    Private mZamIneZalTypObd As String '' priznak de sa jedna zamestnancova zmluvna povinnost z kategoria hlavicka-najvyssi-polroc-Q-mesiac
    Private mZamIneZalRiadok As Boolean '' priznak de sa jedna zamestnancova mimoriadna zmluvna povinnost, tj da sa zadat do newxout polroka ako riadok
    Private mZamIneZalHodnotenie As Boolean '' priznak de na tento atribut priradujem rating
    ''' <summary>
    ''' Group codes are packed into one string rather than a list, so a membership check has to
    ''' split or search it.
    ''' </summary>
    Private mZamIneSkupKodZoznam As String '' de do ktorej skupiny tento atribut patri format '01 02 03'
    Private mZamIneZalSubor As Boolean '' de je to subor na poslanie emailom
    Private mZamIneZalUtaj As String '' zoznam kodov ak sa moze robit ON CHANGE AFTER
    Public Sub New()

    End Sub
    Public Property ZamIneZalSubor() As Boolean
        Get
            Return mZamIneZalSubor
        End Get
        Set(ByVal Value As Boolean)
            mZamIneZalSubor = Value
        End Set
    End Property

    Public Property ZamIneSkupKodZoznam() As String
        Get
            Return mZamIneSkupKodZoznam
        End Get
        Set(ByVal Value As String)
            mZamIneSkupKodZoznam = Value
        End Set
    End Property

    Public Property ZamIneZalUtaj() As String
        Get
            Return mZamIneZalUtaj
        End Get
        Set(ByVal Value As String)
            mZamIneZalUtaj = Value
        End Set
    End Property

    Public Property ZamIneZalHodnotenie() As Boolean
        Get
            Return mZamIneZalHodnotenie
        End Get
        Set(ByVal Value As Boolean)
            mZamIneZalHodnotenie = Value
        End Set
    End Property
    Public Property ZamIneZalRiadok() As Boolean
        Get
            Return mZamIneZalRiadok
        End Get
        Set(ByVal Value As Boolean)
            mZamIneZalRiadok = Value
        End Set
    End Property

    Public Property ZamIneZalTypObd() As String
        Get
            Return mZamIneZalTypObd
        End Get
        Set(ByVal Value As String)
            mZamIneZalTypObd = Value
        End Set
    End Property
    Public Property ZamIneZalKod() As String
        Get
            Return mZamIneZalKod
        End Get
        Set(ByVal Value As String)
            mZamIneZalKod = Value
        End Set
    End Property

    Public Property ZamIneZalText() As String
        Get
            Return mZamIneZalText
        End Get
        Set(ByVal Value As String)
            mZamIneZalText = Value
        End Set
    End Property

    Public Property ZamIneZalPor() As String
        Get
            Return mZamIneZalPor
        End Get
        Set(ByVal Value As String)
            mZamIneZalPor = Value
        End Set
    End Property
End Class
