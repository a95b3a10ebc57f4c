''' <summary>
''' Maps rows of the dsSnimac table to Snimac objects and writes them back through parameterized SQL
''' commands on the shared connection, enlisting each command in the open transaction when there is
''' one. The stored note can carry a pipe-separated prefix. CreateCisObj splits that prefix into
''' XTyp and XVirtDir, and ChangedObject strips it before comparing. Insert and update store the
''' object's note as given, and an empty note is stored as NULL. Every failure is rethrown as a
''' CDSException tagged with the class and method name.
''' </summary>
Public Class SnimacOp
    Inherits CBaseClass

    ''' <summary>
    ''' Prefix of the source tag passed to every CDSException raised in this class.
    ''' </summary>
    Private Const CN As String = "SnimacOp"
#Region "Transfer data to objects"
    ''' <summary>
    ''' Starts with XTyp "T" and an empty XVirtDir. Appending "" turns a DBNull name or note into an
    ''' empty string, so later comparisons never meet DBNull.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim Snimac As Snimac, v() As String
        Try
            Snimac = New Snimac
            Snimac.IDSnimac = r("IDSnimac")
            Snimac.NazovSnimac = r("NazovSnimac") & ""
            Snimac.PoznamkaSnimac = r("PoznamkaSnimac") & ""
            Snimac.XTyp = "T"
            Snimac.XVirtDir = ""
            If Not Snimac.PoznamkaSnimac = "" Then
                ' The limit of 3 keeps any further pipes inside the last piece. "M|dir|text|x"
                ' gives "M", "dir" and "text|x", so XTyp becomes M, XVirtDir becomes "dir" and the
                ' note becomes "text|x". "A|text" gives two pieces, so XTyp stays T and the note
                ' becomes "text". A note without a pipe stays whole.
                v = Split(Snimac.PoznamkaSnimac, "|", 3)
                If v.Length >= 2 Then
                    ' Only a first piece of exactly "M" changes the type. Any other first piece is
                    ' still stripped from the note.
                    If v(0) = "M" Then Snimac.XTyp = "M"
                    If v.Length > 2 Then
                        Snimac.XVirtDir = v(1)
                        Snimac.PoznamkaSnimac = v(2)
                    Else
                        Snimac.PoznamkaSnimac = v(1)
                    End If
                End If
            End If
        Catch SqlExcept As SqlClient.SqlException
            Throw New CDSException(SqlExcept.Message, SqlExcept, CN & "-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        End Try
        Return Snimac
    End Function
#End Region

#Region "Check changed values"
    ''' <summary>
    ''' Returns -2 if no row with the object's ID exists, -1 if the stored name or the stored note
    ''' without its prefix differs from the object, and 0 otherwise. The object is late bound and
    ''' needs IDSnimac, NazovSnimac and PoznamkaSnimac.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim SqlString As String, Comm As SqlClient.SqlCommand, Ret As Integer = 0
        SqlString = "SELECT * FROM dsSnimac WHERE IDSnimac=@IDSnimac"
        Comm = New SqlClient.SqlCommand(SqlString, mDbConn.DBConnMSS)
        Comm.Parameters.Add("@IDSnimac", obj.IDSnimac)
        If mDbConn.DBTransMSS IsNot Nothing Then Comm.Transaction = mDbConn.DBTransMSS
        Try
            Dim dr As SqlClient.SqlDataReader
            dr = Comm.ExecuteReader
            If Not dr.Read Then
                Ret = -2
            Else        'zaznam existuje, zisti, ci sa nezmenil
                ' Appending "" reads a NULL name as empty, the same way CreateCisObj loaded it.
                If (dr("NazovSnimac") & "") <> obj.NazovSnimac Then Ret = -1
                ' This compares the stored note, with its prefix removed, with the object's note.
                If PoznamkaBezPredpony(dr("PoznamkaSnimac") & "") <> obj.PoznamkaSnimac Then Ret = -1
            End If
            dr.Close()
            Comm = Nothing
        Catch SqlExcept As SqlClient.SqlException
            Throw New CDSException(SqlExcept.Message, SqlExcept, CN & "-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-ChangedValues")
        End Try
        ChangedObject = Ret
    End Function
#End Region

#Region "Delete function"
    ''' <summary>
    ''' Returns True whenever the command runs without error, even when no row matched, because the
    ''' affected-row count is not checked.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim del As Boolean = False, Comm As SqlClient.SqlCommand, sSql As String
        Comm = New SqlClient.SqlCommand
        Comm.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then Comm.Transaction = mDbConn.DBTransMSS
            sSql = "DELETE FROM dsSnimac WHERE IDSnimac = @IDSnimac"
            Comm.CommandText = sSql
            Comm.Parameters.Add("@IDSnimac", o.IDSnimac)
            ' Only the delete takes its command timeout from the settings. The other commands keep
            ' the default.
            Comm.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            Comm.ExecuteNonQuery()
            del = True
        Catch SqlExcept As SqlClient.SqlException
            Throw New CDSException(SqlExcept.Message, SqlExcept, CN & "-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try
        Comm = Nothing
        Return del
    End Function
#End Region

#Region "Insert function"
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim SqlString As String = "INSERT INTO " & mTableName & " (IDSnimac, NazovSnimac, PoznamkaSnimac)" & _
                                  " VALUES(@IDSnimac, @NazovSnimac, @PoznamkaSnimac)", ins As Boolean = False
        Dim Comm As New SqlClient.SqlCommand
        Comm.Connection = mDbConn.DBConnMSS
        Comm.CommandText = SqlString
        Comm.Parameters.Add("@IDSnimac", o.IDSnimac)
        Comm.Parameters.Add("@NazovSnimac", o.NazovSnimac)
        ' An empty note is written as NULL. CreateCisObj and ChangedObject read NULL back as an
        ' empty string, so an empty note reads back the same.
        If o.PoznamkaSnimac = "" Then
            Comm.Parameters.Add("@PoznamkaSnimac", DBNull.Value)
        Else
            Comm.Parameters.Add("@PoznamkaSnimac", o.PoznamkaSnimac)
        End If
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then _
                            Comm.Transaction = mDbConn.DBTransMSS
            Comm.ExecuteNonQuery()
            ins = True
        Catch SqlExcept As SqlClient.SqlException
            Throw New CDSException(SqlExcept.Message, SqlExcept, CN & "-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        End Try
        Comm = Nothing
        Return ins
    End Function
#End Region

#Region "Update function"
    ''' <summary>
    ''' Rewrites the name and note of the row found by ID. The ID itself is changed only through
    ''' UpdateIDSnimac.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim SqlString As String = "UPDATE " & mTableName & " SET NazovSnimac=@NazovSnimac," & _
                                  "PoznamkaSnimac=@PoznamkaSnimac " & _
                                  " WHERE IDSnimac = @IDSnimac"
        Dim upd As Boolean = False
        Dim Comm As New SqlClient.SqlCommand(SqlString, mDbConn.DBConnMSS)
        Comm.Parameters.Add("@NazovSnimac", o.NazovSnimac)
        If o.PoznamkaSnimac = "" Then
            Comm.Parameters.Add("@PoznamkaSnimac", DBNull.Value)
        Else
            Comm.Parameters.Add("@PoznamkaSnimac", o.PoznamkaSnimac)
        End If
        Comm.Parameters.Add("@IDSnimac", o.IDSnimac)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then _
                        Comm.Transaction = mDbConn.DBTransMSS
            Comm.ExecuteNonQuery()
            upd = True
        Catch SqlExcept As SqlClient.SqlException
            Throw New CDSException(SqlExcept.Message, SqlExcept, CN & "-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        End Try
        Comm = Nothing
        Return upd
    End Function
    ''' <summary>
    ''' Returns the last piece of a split limited to 3, which is the same note text CreateCisObj
    ''' keeps. "M|dir|text" and "M|text" both give "text", and "text" stays "text". A freshly loaded
    ''' object therefore compares as unchanged.
    ''' </summary>
    Private Function PoznamkaBezPredpony(ByVal pozn As String) As String
        Dim v() As String = Split(pozn, "|", 3)
        If v.Length >= 2 Then Return v(v.Length - 1)
        Return pozn
    End Function
    ''' <summary>
    ''' Moves a record's key from povID to newID and returns True even if no row had povID. Its
    ''' errors carry the "-UpdateRecord" tag.
    ''' </summary>
    Public Function UpdateIDSnimac(ByVal povID As String, ByVal newID As String) As Boolean
        Dim SqlString As String = "UPDATE " & mTableName & " SET IDSnimac=@IDSnimac " & _
                                  " WHERE IDSnimac = @PovIDSnimac"
        Dim upd As Boolean = False
        Dim Comm As New SqlClient.SqlCommand(SqlString, mDbConn.DBConnMSS)
        Comm.Parameters.Add("@IDSnimac", newID)
        Comm.Parameters.Add("@PovIDSnimac", povID)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then _
                        Comm.Transaction = mDbConn.DBTransMSS
            Comm.ExecuteNonQuery()
            upd = True
        Catch SqlExcept As SqlClient.SqlException
            Throw New CDSException(SqlExcept.Message, SqlExcept, CN & "-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        End Try
        Comm = Nothing
        Return upd
    End Function

#End Region
#Region "Collection create"
    ''' <summary>
    ''' Builds one Snimac per row of cisDataTable, in row order and without keys. An empty table
    ''' gives an empty collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Microsoft.VisualBasic.Collection
        Dim col As New Collection, o As Snimac, r As DataRow
        For Each r In cisDataTable.Rows
            o = CreateCisObj(r)
            col.Add(o, , , )
        Next
        Return col
    End Function
#End Region
    ''' <summary>
    ''' The insert, update and ID-change SQL is built from mTableName, so it is set here. Rows are
    ''' ordered by IDSnimac and no filter applies.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsSnimac"
        mOrderString = "IDSnimac"
        mWhereString = ""
    End Sub

End Class
