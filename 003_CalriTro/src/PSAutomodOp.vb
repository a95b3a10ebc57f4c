' Maps rows of the psAutomod table to PSAutomod objects and writes those objects back to SQL
' Server. PSAutomodOp reads columns into PSAutomod in CreateCisObj and CreateCisCollection. It
' inserts, updates and deletes by IDAM, and checks a stored row against an object in
' ChangedObject. Every command runs on the shared mDbConn connection and joins its open
' transaction when there is one. InsertRecord asks GetMaxPC for the next PCAutomod within the
' object's IDMaster before inserting. Errors are rethrown as CDSException tagged with the method
' name. PSAutomodPasma is a separate property holder that nothing here reads or writes.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.xml
Imports System.Math
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Plain holder for one row; the setters store values unchecked, and the text fields come back from
''' CreateCisObj as "" instead of Nothing when the column is NULL.
''' </summary>
Public Class PSAutomod
    Private mIDAM As Integer
    Private mIDMaster As String
    Private mPCAutomod As Integer
    Private mNazovAM As String
    Private mPoznamkaAM As String

    'Public Properties 
    Public Property IDAM() As Integer
        Get
            Return mIDAM
        End Get
        Set(ByVal IDAM1 As Integer)
            mIDAM = IDAM1
        End Set
    End Property

    Public Property IDMaster() As String
        Get
            Return mIDMaster
        End Get
        Set(ByVal IDMaster1 As String)
            mIDMaster = IDMaster1
        End Set
    End Property

    Public Property PCAutomod() As Integer
        Get
            Return mPCAutomod
        End Get
        Set(ByVal PCAutomod1 As Integer)
            mPCAutomod = PCAutomod1
        End Set
    End Property

    Public Property NazovAM() As String
        Get
            Return mNazovAM
        End Get
        Set(ByVal NazovAM1 As String)
            mNazovAM = NazovAM1
        End Set
    End Property

    Public Property PoznamkaAM() As String
        Get
            Return mPoznamkaAM
        End Get
        Set(ByVal PoznamkaAM1 As String)
            mPoznamkaAM = PoznamkaAM1
        End Set
    End Property

End Class

Public Class PSAutomodOp
    Inherits CBaseClass

    Const CN As String = "PSAutomodOp"

    ''' <summary>
    ''' Columns are read by name from r, a DataRow when called from CreateCisCollection; appending
    ''' "" turns a DBNull in the two text columns into an empty string, while the other three
    ''' columns are converted directly, and any conversion error is rethrown as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim pN As PSAutomod ' This is the only line you need to customize
        Try
            pN = new PSAutomod() ' This is the only line you need to customize
            pN.IDAM = r("IDAM")
            pN.IDMaster = r("IDMaster")
            pN.PCAutomod = r("PCAutomod")
            pN.NazovAM = r("NazovAM") & ""
            pN.PoznamkaAM = r("PoznamkaAM") & ""
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSAutomodOp-CreateCisObj")
        Catch ex As System.Exception
            Throw New CDSException(ex.Message, ex, "PSAutomodOp-CreateCisObj")
        End Try
        Return pN
    End Function

    ''' <summary>
    ''' Returns 0 when the row with obj.IDAM exists and both NazovAM and PoznamkaAM match, -1 if
    ''' either differs, and -2 if no such row exists; IDMaster and PCAutomod are not compared, and a
    ''' stored NULL PoznamkaAM equals an object value of "".
    ''' </summary>
    Public Overrides Function ChangedObject(obj as Object) As Integer 
	Dim query As string
	Dim cmm As SqlCommand
	Dim dataReader As SqlDataReader
	Dim result As Integer

	result = 0
        query = "SELECT * FROM PSAutomod WHERE IDAM=@IDAM"
        cmm = new SqlCommand (query, mDbConn.DBConnMSS)
        cmm.Parameters.Add("@IDAM", obj.IDAM)
        ' A command on a connection with a pending transaction must be enlisted in it, or ADO.NET
        ' refuses to execute it; the other commands repeat this step for the same reason.
        If mDbConn.DBTransMSS IsNot Nothing Then
            cmm.Transaction = mDbConn.DBTransMSS
        End If

		Try
			dataReader = cmm.ExecuteReader ()
			If dataReader.Read() Then
				If (dataReader("NazovAM") & "" <> obj.NazovAM ) Then result = -1
				If (dataReader("PoznamkaAM") & "" <> obj.PoznamkaAM ) Then result = -1
			Else
				result = -2
			End If
			' The reader is closed before returning so the shared connection can run its next
			' command.
			dataReader.Close
			cmm = Nothing
		
		Catch ex As SqlException
				    Throw New CDSException (ex.Message, ex, "PSAutomodOp-ChangedValues")
		Catch ex As System.Exception
				    Throw New CDSException (ex.Message, ex, "PSAutomodOp-ChangedValues")
		End Try

		Return result
    End Function

    ''' <summary>
    ''' Returns True whenever the statement runs, even if no row had that IDAM; failures throw
    ''' instead of returning False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean

        Dim cmm As SqlCommand
        Dim Query As String
        Dim result as Boolean = False

        cmm = New SqlCommand
        cmm.Connection = mDbConn.DBConnMSS

        Try
            ' If inside a transaction, set the command's Transaction property.
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmm.Transaction = mDbConn.DBTransMSS
            End If

            Query = "DELETE FROM PSAutomod WHERE IDAM = @IDAM"

            cmm.CommandText = Query
            cmm.Parameters.Add("@IDAM", o.IDAM)
	         ' This is the only command here that takes its timeout from the settings; the others
	         ' keep the SqlCommand default.
	         cmm.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            cmm.ExecuteNonQuery()

            result = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSAutomodOp-DeleteRecord")
        Catch ex As System.Exception
            Throw New CDSException(ex.Message, ex, "PSAutomodOp-DeleteRecord")
        End Try

        cmm = Nothing

        Return result
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean

        Dim cmm As SqlCommand
        Dim Query As String
        Dim pcAM As Integer
        Dim result as Boolean
        Dim NewId As Integer

        ' The new row gets the next number inside its IDMaster group: with existing PCAutomod 1, 2
        ' and 5 it gets 6, and an empty group gives 0 + 1 = 1; the number is not copied back to
        ' o.PCAutomod.
        pcAM = GetMaxPC(o.IDMaster)+1

        ' The batch returns SCOPE_IDENTITY(), the identity generated by this INSERT, as its single
        ' value so ExecuteScalar can read it.
        Query = "INSERT INTO " & mTableName & " " &
                 "(IDMaster, PCAutomod, NazovAM, PoznamkaAM) " &
                 "VALUES(@IDMaster, @PCAutomod, @NazovAM, @PoznamkaAM); " &
                 "SELECT SCOPE_IDENTITY();"

        result = False

        cmm = New SqlCommand
        cmm.Connection = mDbConn.DBConnMSS
        cmm.CommandText = Query

        cmm.Parameters.Add("@IDMaster", o.IDMaster)
        cmm.Parameters.Add("@PCAutomod", pcAM)
        cmm.Parameters.Add("@NazovAM", o.NazovAM)
        ' An empty note is stored as NULL; CreateCisObj and ChangedObject turn NULL back into "",
        ' so the value round-trips unchanged.
        If o.PoznamkaAM = "" Then
            cmm.Parameters.Add("@PoznamkaAM", DBNull.value)
        else
            cmm.Parameters.Add("@PoznamkaAM", o.PoznamkaAM )
        End If

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmm.Transaction = mDbConn.DBTransMSS
            End If
            ' SCOPE_IDENTITY() comes back as a decimal and is narrowed to Integer here; the
            ' late-bound o.idAM resolves to the IDAM property because VB names are
            ' case-insensitive.
            NewId = cmm.ExecuteScalar() 
            o.idAM = NewId

            result = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSAutomodOp-InsertRecord")
        Catch ex As System.Exception
            Throw New CDSException(ex.Message, ex, "PSAutomodOp-InsertRecord")
        End Try

        cmm = Nothing

        Return result
    End Function

    ''' <summary>
    ''' PCAutomod is left out of the SET list, so a record keeps its number even when its IDMaster
    ''' changes; True is returned whether or not a row matched.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        Dim cmm As SqlCommand
        Dim Query As String
        Dim result as Boolean

        Query = "UPDATE " & mTableName & " SET IDMaster=@IDMaster,NazovAM=@NazovAM,PoznamkaAM=@PoznamkaAM " &
                 " WHERE IDAM = @IDAM"

        result = False

        cmm = New SqlCommand(Query, mDbConn.DBConnMSS)

        cmm.Parameters.Add("@IDMaster", o.IDMaster)
        cmm.Parameters.Add("@NazovAM", o.NazovAM)
        If o.PoznamkaAM = "" Then
            cmm.Parameters.Add("@PoznamkaAM", DBNull.value)
        else
            cmm.Parameters.Add("@PoznamkaAM", o.PoznamkaAM )
        End If
        cmm.Parameters.Add("@IDAM", o.IDAM)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmm.Transaction = mDbConn.DBTransMSS
            End If
            cmm.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSAutomodOp-UpdateRecord")
        Catch ex As System.Exception
            Throw New CDSException(ex.Message, ex, "PSAutomodOp-UpdateRecord")
        End Try

        cmm = Nothing

        Return result
    End Function

    ''' <summary>
    ''' MAX over an IDMaster with no rows yields NULL, which reaches here as DBNull.Value and leaves
    ''' the result at 0.
    ''' </summary>
    Public Function GetMaxPC (ByVal IDMaster as string) As Integer

        Dim cmm As SqlCommand
        Dim Query As String
        Dim result As Object
        Dim maxPC As Integer

        Query = "Select max(PCAutomod) FROM " & mTableName &
		   " WHERE IDMaster=@IDMaster"

        cmm = new SqlCommand (Query, mDbConn.DBConnMSS)
        cmm.Parameters.Add ("@IDMaster", IDMaster)

        maxPC = 0
	Try
	
           If mDbConn.DBTransMSS IsNot Nothing Then
               cmm.Transaction = mDbConn.DBTransMSS
           End If

           result = cmm.executeScalar()
           ' Both Nothing and DBNull are checked because either one would fail the conversion to
           ' Integer on the next line.
           If result IsNot Nothing Then
               If result IsNot DBNull.Value Then
                    maxPC = result
                End If
            End If
        Catch ex As SqlException
            Throw New CDSException (ex.Message, ex, "PSAutomodOp-GetMaxPC")
        Catch ex As System.Exception
            Throw New CDSException (ex.Message,ex,	"PSAutomodOp-GetMaxPC")
        End Try

        cmm = Nothing

        return maxPC

    End Function
	
    '-------------------------------------------------------------------------------
    Public Overrides Function CreateCisCollection() As Collection

        Dim zs As New Collection
        Dim zC As PSAutomod
        Dim riadok As DataRow

        For Each riadok In cisDataTable.Rows
            zC = CreateCisObj(riadok)
            zs.Add(zC)
        Next
        CreateCisCollection = zs
    End Function

    ''' <summary>
    ''' mTableName is used by InsertRecord, UpdateRecord and GetMaxPC, while DeleteRecord and
    ''' ChangedObject name the table in their SQL; the order string sorts by IDMaster and then by
    ''' the per-group number that InsertRecord assigns.
    ''' </summary>
    Public Sub New()
        mTableName = "psAutomod"
        mOrderString = "IDMaster ASC, PCAutomod ASC"
        mWhereString = ""
    End Sub
End Class

''' <summary>
''' Plain property holder; CasOd, CasDo, Dni and Pristup are stored as strings without any parsing
''' or checks.
''' </summary>
Public Class PSAutomodPasma
    Private mIDAM As Integer
    Private mRiadok As Integer
    Private mCasOd As String
    Private mCasDo As String
    Private mDni As String
    Private mPristup As string


    'Public Properties
    Public Property IDAM() As Integer
        Get
            Return mIDAM
        End Get
        Set(ByVal IDAM1 As Integer)
            mIDAM = IDAM1
        End Set
    End Property

    Public Property Riadok() As Integer
        Get
            Return mRiadok
        End Get
        Set(ByVal Riadok1 As Integer)
            mRiadok = Riadok1
        End Set
    End Property

    Public Property CasOd() As String
        Get
            Return mCasOd
        End Get
        Set(ByVal CasOd1 As String)
            mCasOd = CasOd1
        End Set
    End Property

    Public Property CasDo() As String
        Get
            Return mCasDo
        End Get
        Set(ByVal CasDo1 As String)
            mCasDo = CasDo1
        End Set
    End Property

    Public Property Dni() As String
        Get
            Return mDni
        End Get
        Set(ByVal Dni1 As String)
            mDni = Dni1
        End Set
    End Property
    
    Public Property Pristup() As string
        Get
            Return mPristup
        End Get
        Set(ByVal Pristup1 As string)
            mPristup = Pristup1
        End Set
    End Property
    
 
End Class
