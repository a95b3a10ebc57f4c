' Maps rows of the dsInePriplZam table to InePriplZam objects and back, and writes them with
' parameterised SQL commands on the connection held in mDbConn. CreateCisObj and CreateTableRow
' convert between a data row and an object. InsertRecord, UpdateRecord and UpdateRecordID get
' their parameters from DoplnenieParametrov, while the two delete methods set theirs inline.
' InsertUpdateDeleteRecord chooses between delete, insert and update from the value and from
' whether a row with the same OsCislo, InePriplKod, InePriplRok and InePriplMesiac already exists.
' Commands join mDbConn.DBTransMSS when it is set, and each Try block rethrows any failure as a
' CDSException tagged with the class and method name.
Imports System
Imports System.Data.SqlClient

Public Class InePriplZamOp
    Inherits CBaseClass
    Private Const CN As String = "InePriplZamOp"
    ''' <summary>
    ''' Reads the row late-bound through r.Item, so r can be any object with an Item indexer keyed
    ''' by column name. The text columns get &amp; "" so a database NULL becomes an empty string.
    ''' InePriplHodn and InePriplEvidDC are assigned without it, so a NULL in either fails the
    ''' conversion and comes out as a CDSException. InePriplRok and InePriplMesiac are not read
    ''' here.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim cisobj As New InePriplZam
            cisobj.IDInePripl = r.Item("IDInePripl")
            cisobj.InePriplKod = r.Item("InePriplKod") & ""
            cisobj.OsCislo = r.Item("OsCislo") & ""
            cisobj.InePriplHodn = r.Item("InePriplHodn")

            cisobj.InePriplPozn = r.Item("InePriplPozn") & ""

            cisobj.InePriplEvidOsCislo = r.Item("InePriplEvidOsCislo") & ""
            cisobj.InePriplEvidDC = r.Item("InePriplEvidDC")

            Return cisobj
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        End Try
    End Function
    ''' <summary>
    ''' The row passed in is changed in place and the same row is returned, so callers can use
    ''' either one.
    ''' </summary>
    Public Function CreateTableRow(ByVal o As InePriplZam, ByRef r As DataRow) As DataRow
        Try
            r("IDInePripl") = o.IDInePripl
            r("InePriplKod") = o.InePriplKod
            r("OsCislo") = o.OsCislo
            r("InePriplHodn") = o.InePriplHodn
            r("InePriplPozn") = o.InePriplPozn
            ''std na zrusenie
            r("InePriplEvidOsCislo") = o.InePriplEvidOsCislo
            r("InePriplEvidDC") = o.InePriplEvidDC
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateTableRow")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateTableRow")
        End Try
        Return r
    End Function
    ''' <summary>
    ''' Stores one value per OsCislo, InePriplKod, InePriplRok and InePriplMesiac key. It returns
    ''' whatever the chosen delete, insert or update returns. Example: if Hodn is "5" and a row with
    ''' that key has IDInePripl 7, then o.IDInePripl becomes 7 and the statement runs as UPDATE ...
    ''' WHERE IDInePripl = 7. If no such row exists, a new row is inserted instead.
    ''' </summary>
    Public Function InsertUpdateDeleteRecord(ByVal o As InePriplZam) As Boolean
        Dim BB As New InePriplZamOp
        ' The helper instance is given this object's mDbConn, so its lookup and write use the same
        ' connection and pending transaction as the caller.
        BB.Init(mDbConn, False, "", "", False)
        ' An empty InePriplHodn is treated as removal: the row with this key is deleted rather
        ' than stored with a NULL value. Because of this, insert and update through this path
        ' never receive an empty value.
        If o.InePriplHodn = "" Then
            InsertUpdateDeleteRecord = BB.DeleteRecord(o)
        Else
            ' Each single quote is doubled so that it stays inside the SQL literal, for example
            ' A'B becomes 'A''B'. InePriplRok and InePriplMesiac are numbers and are appended
            ' unquoted. TOP 1 picks one row even if several match the key.
            BB.LoadData("Select top 1 * from dsInePriplZam where OsCislo='" & Replace(o.OsCislo, "'", "''") & "' AND InePriplKod='" & Replace(o.InePriplKod, "'", "''") & "' AND InePriplRok=" & o.InePriplRok & " AND InePriplMesiac =" & o.InePriplMesiac)
            If BB.cisDataTable.Rows.Count = 0 Then
                InsertUpdateDeleteRecord = BB.InsertRecord(o)
            Else
                ' Copies the found row's key into o, because UpdateRecordID finds its target only
                ' by IDInePripl.
                o.IDInePripl = BB.cisDataTable.Rows(0)("IDInePripl")
                InsertUpdateDeleteRecord = BB.UpdateRecordID(o)
            End If
            BB = Nothing
        End If
    End Function

    ''' <summary>
    ''' IDInePripl is not in the column list, so this call neither writes o.IDInePripl nor sets it.
    ''' The method returns True, or throws; it never returns False.
    ''' </summary>
    Public Function InsertRecord(ByVal o As InePriplZam) As Boolean
        Dim str As String = "INSERT INTO " & mTableName & " (InePriplKod, OsCislo, InePriplRok, InePriplMesiac, InePriplPozn, InePriplHodn,InePriplEvidOsCislo, InePriplEvidDC) VALUES(@InePriplKod, @OsCislo, @InePriplRok, @InePriplMesiac, @InePriplPozn, @InePriplHodn,@InePriplEvidOsCislo,@InePriplEvidDC)"
        Dim bRetVal As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = str

        DoplnenieParametrov(cmd, o, True)

        Try
            ' A SqlCommand on a connection that has a pending local transaction must be enlisted
            ' in it, or ExecuteNonQuery throws.
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            bRetVal = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        End Try
        cmd = Nothing
        InsertRecord = bRetVal
    End Function

    Public Function UpdateRecord(ByVal o As InePriplZam) As Boolean
        Dim str As String = "UPDATE " & mTableName & " SET InePriplKod=@InePriplKod,InePriplPozn=@InePriplPozn,InePriplHodn=@InePriplHodn, InePriplRok=@InePriplRok, InePriplMesiac=@InePriplMesiac, InePriplEvidOsCislo=@InePriplEvidOsCislo, InePriplEvidDC=@InePriplEvidDC   " & _
            "WHERE IDInePripl = " + CStr(o.IDInePripl)
        Dim bRetVal As Boolean = False
        Dim cmd As New SqlCommand(str, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            bRetVal = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        End Try
        cmd = Nothing
        UpdateRecord = bRetVal
    End Function
    ''' <summary>
    ''' Has the same statement and parameters as UpdateRecord, and its errors carry the same
    ''' "-UpdateRecord" tag. InsertUpdateDeleteRecord calls this method.
    ''' </summary>
    Public Function UpdateRecordID(ByVal o As InePriplZam) As Boolean
        Dim str As String = "UPDATE " & mTableName & " SET InePriplKod=@InePriplKod,InePriplPozn=@InePriplPozn,InePriplHodn=@InePriplHodn, InePriplRok=@InePriplRok, InePriplMesiac=@InePriplMesiac, InePriplEvidOsCislo=@InePriplEvidOsCislo, InePriplEvidDC=@InePriplEvidDC   " & _
            "WHERE IDInePripl = " + CStr(o.IDInePripl)
        Dim bRetVal As Boolean = False
        Dim cmd As New SqlCommand(str, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            bRetVal = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        End Try
        cmd = Nothing
        UpdateRecordID = bRetVal
    End Function

    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As InePriplZam, ByVal Insert As Boolean)
        If Insert Then
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
        End If
        cmd.Parameters.Add("@InePriplKod", o.InePriplKod)
        ' In Visual Basic, = "" is also true for Nothing, so a note that is missing or empty is
        ' stored as NULL. The same holds for InePriplHodn below.
        If o.InePriplPozn = "" Then
            cmd.Parameters.Add("@InePriplPozn", System.DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplPozn", o.InePriplPozn)
        End If
        If o.InePriplHodn = "" Then
            cmd.Parameters.Add("@InePriplHodn", System.DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplHodn", o.InePriplHodn)
        End If

        cmd.Parameters.Add("@InePriplRok", o.InePriplRok)
        cmd.Parameters.Add("@InePriplMesiac", o.InePriplMesiac)

        'std na zrusenie
        cmd.Parameters.Add("@InePriplEvidOsCislo", o.InePriplEvidOsCislo)
        cmd.Parameters.Add("@InePriplEvidDC", o.InePriplEvidDC)
    End Sub

    ''' <summary>
    ''' o is late-bound, so any object with these four properties works. This deletes every row
    ''' matching the OsCislo, InePriplKod, InePriplRok and InePriplMesiac key, which can be none or
    ''' more than one, and it returns True either way.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim bRetVal As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            Dim str As String
            str = "DELETE FROM " & mTableName & " WHERE InePriplRok =@InePriplRok AND InePriplMesiac=@InePriplMesiac AND OsCislo=@OsCislo AND InePriplKod=@InePriplKod "

            cmd.Parameters.Add("@OsCislo", o.OsCislo)
            cmd.Parameters.Add("@InePriplKod", o.InePriplKod)
            cmd.Parameters.Add("@InePriplRok", o.InePriplRok)
            cmd.Parameters.Add("@InePriplMesiac", o.InePriplMesiac)

            cmd.CommandText = str
            cmd.ExecuteNonQuery()
            bRetVal = True
        Catch ex As SqlException

            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch ex As Exception

            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try

        cmd = Nothing

        DeleteRecord = bRetVal
    End Function
    ''' <summary>
    ''' Deletes the single row whose IDInePripl is appended to the text. o only needs an IDInePripl
    ''' member, and errors are tagged "-DeleteRecord".
    ''' </summary>
    Public Function DeleteRecordID(ByVal o As Object) As Boolean
        Dim bRetVal As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            Dim str As String
            str = "DELETE FROM " & mTableName & " WHERE IDInePripl = " & o.IDInePripl
            cmd.CommandText = str
            cmd.ExecuteNonQuery()
            bRetVal = True
        Catch ex As SqlException

            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch ex As Exception

            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try

        cmd = Nothing

        DeleteRecordID = bRetVal
    End Function
    ''' <summary>
    ''' mTableName set here becomes part of every INSERT, UPDATE and DELETE text built by this
    ''' class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsInePriplZam"
        mOrderString = "InePriplKod"
        mWhereString = ""
    End Sub
End Class
