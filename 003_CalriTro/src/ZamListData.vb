' Stores pairs of OsCislo and OsCisloL values in dsZamList as ZamList objects. ZamListOp turns
' rows into ZamList objects, either one at a time or as a Collection built over the inherited
' cisDataTable. It copies objects into DataRows and runs parameterized INSERT, UPDATE and DELETE
' statements keyed on the pair. Each command joins mDbConn.DBTransMSS when one is open, and
' failures are rethrown as CDSException. SQLop supplies SELECT text that adds columns from
' dsZamestnanec to each list row.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Data
Imports System.Math

''' <summary>
''' Holds one dsZamList row plus X_MenoPriez; no method here fills X_MenoPriez, which exists only as
''' a column of the SQLop query.
''' </summary>
Public Class ZamList
 
    Private mOsCislo, mOsCisloL As String
    Private mX_MenoPriez As String 'Priezvisko + ' ' + Meno
     

 
    Public Property X_MenoPriez() As String
        Get
            Return mX_MenoPriez
        End Get
        Set(ByVal value As String)
            mX_MenoPriez = value
        End Set
    End Property
    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal value As String)
            mOsCislo = value
        End Set
    End Property

    Public Property OsCisloL() As String
        Get
            Return mOsCisloL
        End Get
        Set(ByVal value As String)
            mOsCisloL = value
        End Set
    End Property

End Class

Public Class ZamListOp : Inherits CBaseClass
    Private Const CN As String = "ZamListOp"
     
    ''' <summary>
    ''' Copies only OsCislo and OsCisloL, turning DBNull into ""; extra columns of a SQLop row, such
    ''' as X_MenoPriez or KodOrg, are ignored.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object

        Try
            Dim p As ZamList
            p = New ZamList
            p.OsCislo = r("OsCislo") & ""
            p.OsCisloL = r("OsCisloL") & ""

            Return p

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamListOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamListOp-CreateCisObj")
        End Try

    End Function

    ''' <summary>
    ''' Writes the two values into the caller's row and returns that same row; r must already have
    ''' OsCislo and OsCisloL columns.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Try
            r("OsCislo") = o.OsCislo
            r("OsCisloL") = o.OsCisloL
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamListOp-CreateTableRow")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamListOp-CreateTableRow")
        End Try

        Return r
    End Function

    ''' <summary>
    ''' Removes only the row matching both values, leaving other rows for the same OsCislo in place.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlCommand
        Dim vysl As Boolean = False
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            Dim SQLstring As String = "DELETE FROM dsZamList " & _
            " WHERE OsCisloL = @OsCisloL AND " & _
            "OsCislo=@OsCislo"
            cmd.CommandText = SQLstring
            cmd.Parameters.Add("@OsCisloL", o.OsCisloL & "")
            cmd.Parameters.Add("@OsCislo", o.osCislo & "")
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamListOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamListOp-DeleteRecord")
        End Try
        cmd = Nothing
        Return vysl

    End Function

    ''' <summary>
    ''' Removes every row for OsCislo whatever its OsCisloL, so OsCislo "A" with rows for "B" and
    ''' "C" loses both; it returns True even when nothing matched.
    ''' </summary>
    Public Function DeleteRecordPodlaOSCisla(ByVal OsCislo As String) As Boolean
        Dim cmd As SqlCommand
        Dim vysl As Boolean = False
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            Dim SQLstring As String = "DELETE FROM dsZamList " & _
            " WHERE OsCislo = @OsCislo"
            cmd.CommandText = SQLstring
            cmd.Parameters.Add("@OsCislo", OsCislo & "")
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamListOp-DeleteRecordPodlaOSCisla")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamListOp-DeleteRecordPodlaOSCisla")
        End Try
        cmd = Nothing
        Return vysl

    End Function

    ''' <summary>
    ''' Both parameters come from DoplnenieParametrov with Insert True, and they are added before
    ''' the command runs.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim SQLstring As String = "INSERT INTO " & mTableName & " (OsCislo, OsCisloL) VALUES(@OsCislo, @OsCisloL)"

        Dim vysl As Boolean = False
        Dim cmd As SqlCommand

        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = SQLstring
        DoplnenieParametrov(cmd, o, True)
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
                cmd.ExecuteNonQuery()
                vysl = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamListOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamListOp-InsertRecord")
        End Try
        cmd = Nothing
        Return vysl

    End Function

    ''' <summary>
    ''' The WHERE parameters are added directly, and DoplnenieParametrov with Insert False adds
    ''' nothing, so each parameter name appears once.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        Dim SQLstring As String = "UPDATE " & mTableName & " SET " & _
        "OsCisloL=@OsCisloL" & _
        " WHERE " & _
        "OsCislo=@OsCislo AND OsCisloL=@OsCisloL"

        Dim vysl As Boolean = False
        Dim cmd As SqlCommand
        cmd = New SqlCommand(SQLstring, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@OsCisloL", o.OsCisloL & "")
        cmd.Parameters.Add("@OsCislo", o.osCislo & "")

        DoplnenieParametrov(cmd, o, False)
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamListOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamListOp-UpdateRecord")
        End Try

        cmd = Nothing
        Return vysl
    End Function

    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamList, ByVal Insert As Boolean)
        If Insert Then
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
            cmd.Parameters.Add("@OsCisloL", o.OsCisloL)
        End If
    End Sub

    ''' <summary>
    ''' Creates one ZamList per row of cisDataTable, in row order, through CreateCisObj; an empty
    ''' table yields an empty Collection.
    ''' </summary>
    Public Overloads Overrides Function CreateCisCollection() As Collection
        Dim con As New Collection
        For Each riadok As DataRow In cisDataTable.Rows
            Dim cis As ZamList = CreateCisObj(riadok)
            con.Add(cis)
        Next
        Return con
    End Function

    ''' <summary>
    ''' Returns query text without running it. The left join keeps list rows whose OsCisloL has no
    ''' dsZamestnanec match, with NULL columns from that table. X_MenoPriez joins Priezvisko and
    ''' Meno with a space, so "X" and "Y" give "X Y"; under SQL Server's default NULL concatenation
    ''' it is NULL when either part is NULL. zmena and novy are constant 0 columns.
    ''' </summary>
    Public Function SQLop() As String

        Dim str As String
        str = "Select dsZamList.*, dsZamestnanec.KodOrg, dsZamestnanec.KodSkup, dsZamestnanec.Priezvisko + ' ' + dsZamestnanec.Meno as X_MenoPriez, 0 as zmena, 0 as novy from dsZamList left join dsZamestnanec on (dsZamList.OsCisloL = dsZamestnanec.OsCislo)"

        Return str

    End Function

    ''' <summary>
    ''' Sets the table name that InsertRecord and UpdateRecord build into their SQL, with no default
    ''' ordering or filter.
    ''' </summary>
    Public Sub New()
        mTableName = "dsZamList"
        mOrderString = ""
        mWhereString = ""

    End Sub

End Class
