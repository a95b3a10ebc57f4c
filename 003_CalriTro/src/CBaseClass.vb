' Base for table-specific data classes that load rows from a SQL Server connection or from an XML
' file into one of two holders chosen at Init: a DataTable (cisDataTable) or an ArrayList of
' objects built by the overridable CreateCisObj. Callers first call an Init overload, which sets
' the connection or file, the list-or-table mode and the WHERE/ORDER fragments. LoadData or
' Refresh then fill the holder, and SaveDataToXML writes the table out in a form the XML branch of
' LoadData can read again. Every database command joins the connection's open transaction when
' there is one, and failures are rethrown as CDSException tagged with the class name and method.
' Record-level insert, update and delete are left to subclasses through empty overridable members.
Imports System.Data.SqlClient
Imports System.IO
Imports CalriTro.CGlobalLibrary

Public Class CBaseClass
    ''' <summary>
    ''' Prefix for the location text passed to CDSException, e.g. "CBaseClass-LoadData: " followed
    ''' by the SQL.
    ''' </summary>
    Private Const CN As String = "CBaseClass"

    ''' <summary>
    ''' Shared connection; it also supplies the open transaction (DBTransMSS) and the command
    ''' timeout (Nastavenia.CmdTimeout) used by the queries here. It is Nothing after the XML Init
    ''' overload.
    ''' </summary>
    Protected mDbConn As CDBConnection
    ''' <summary>
    ''' Raw SQL fragments that the parameterless LoadData appends after ORDER BY and WHERE; an empty
    ''' string means that clause is omitted.
    ''' </summary>
    Protected mOrderString As String
    Protected mWhereString As String
    Protected mSQLString As Boolean
    Protected mTableName As String

    Protected mDataSourceType As eDataSourceType

    Protected mXMLFileName As String

    ''' <summary>
    ''' Chooses the holder: True fills mData through CreateCisObj, False fills mCisDataTable. Only
    ''' Init sets it, and LoadData, Refresh and SaveDataToXML branch on it.
    ''' </summary>
    Protected mUseArrayList As Boolean
    ''' <summary>
    ''' Created only by Init with pUseArrayList True; list-mode loading clears and refills it.
    ''' </summary>
    Protected mData As ArrayList

    Protected mCisDataTable As DataTable

    Protected mNastavenia As CNastavenia

    Public iniTabulka As Boolean

    Public Property WhereString() As String
        Get
            Return mWhereString
        End Get
        Set(value As String)
            mWhereString = value
        End Set
    End Property

    Public Property OrderString() As String
        Get
            Return mOrderString
        End Get
        Set(value As String)
            mOrderString = value
        End Set
    End Property

    Public Property TableName() As String
        Get
            Return mTableName
        End Get
        Set(value As String)
            mTableName = value
        End Set
    End Property

    Public Property Nastavenia() As CNastavenia
        Get
            Return mNastavenia
        End Get
        Set(value As CNastavenia)
            mNastavenia = value
        End Set
    End Property

    ''' <summary>
    ''' The overridable stubs in this class return their type's default (Nothing, False or 0) until
    ''' a subclass overrides them.
    ''' </summary>
    Public Overridable Function CreateCisCollection() As Collection

    End Function

    ''' <summary>
    ''' LoadData calls this once per row in list mode. It passes either an SqlDataReader positioned
    ''' on the row or a DataRow from the XML file, so an override must accept both.
    ''' </summary>
    Public Overridable Function CreateCisObj(r As Object) As Object

    End Function

    Public Overridable Function CreateTableRow(o As Object, ByRef r As DataRow) As DataRow

    End Function

    Public ReadOnly Property Data() As ArrayList
        Get
            Return mData
        End Get

    End Property

    Public Property cisDataTable() As DataTable
        Get
            Return mCisDataTable
        End Get
        Set(value As DataTable)
            mCisDataTable = value
        End Set
    End Property

    Public Property DataSourceType() As eDataSourceType
        Get
            Return mDataSourceType
        End Get
        Set(value As eDataSourceType)
            mDataSourceType = value
        End Set
    End Property

    ''' <summary>
    ''' Connection-based setup. The source type is taken from the connection's TypDB, so LoadData
    ''' uses the SQL Server branch only when that is MSSQL.
    ''' </summary>
    Public Overridable Sub Init(pConnection As CDBConnection, Optional pUseArrayList As Boolean = False, Optional pWhereString As String = "", Optional pOrderString As String = "", Optional pSQLString As Boolean = False)

        mDbConn = pConnection
        mWhereString = pWhereString
        mOrderString = pOrderString
        mSQLString = pSQLString
        mDataSourceType = pConnection.TypDB

        mUseArrayList = pUseArrayList

        If mUseArrayList Then

            mData = New ArrayList
        End If
    End Sub

    ''' <summary>
    ''' File-based setup. It leaves mDataSourceType unchanged, so LoadData reads xmlSource only if
    ''' DataSourceType has been set to XML; the table inside the file is found by mTableName.
    ''' </summary>
    Public Overridable Sub Init(xmlSource As String, Optional pUseArrayList As Boolean = False, Optional pAddColSelected As Boolean = False)

        mDbConn = Nothing
        mXMLFileName = xmlSource
        mUseArrayList = pUseArrayList
        If mUseArrayList Then

            mData = New ArrayList
        End If
    End Sub

    ''' <summary>
    ''' Runs a non-query on the shared connection. The result is True on success, and every failure
    ''' is rethrown as CDSException, so False is never returned.
    ''' </summary>
    Public Function ExecCommand(sql As String)
        Dim command As New SqlCommand
        Dim result As Boolean = False

        command.Connection = Me.mDbConn.DBConnMSS

        Try

            ' ADO.NET refuses a command on a connection with a pending local transaction unless
            ' the command is enlisted in it, which is why each command in this class makes the
            ' same check.
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = Me.mDbConn.DBTransMSS
            End If
            command.CommandText = sql
            command.ExecuteNonQuery()

            result = True
        Catch ex As SqlException

            Throw New CDSException(ex.Message, ex, CN & "-ExecCommand")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-ExecCommand")
        End Try
        command = Nothing
        Return result
    End Function

    Public Overridable Function ChangedObject(obj As Object) As Integer

    End Function

    ''' <summary>
    ''' Reloads the current holder, using the default SELECT when sql is empty and the given
    ''' statement otherwise.
    ''' </summary>
    Public Function Refresh(Optional sql As String = "") As Boolean

        If Not mUseArrayList Then
            ' Fill adds rows to an existing table, so clearing first keeps a reload from
            ' duplicating rows; in table mode the table must already exist here. List mode needs
            ' no clear because LoadData empties mData itself.
            Me.cisDataTable.Clear()
            If sql = "" Then
                Return Me.LoadData()
            Else
                Return Me.LoadData(sql)
            End If
        Else
            If sql = "" Then
                Return Me.LoadData()
            Else

                Return Me.LoadData(sql)
            End If
        End If

    End Function
    Public Overridable Function UpdateRecord(o As Object) As Boolean

    End Function

    Public Overridable Function UpdateRecord(o As Object, Povodny As Object) As Boolean

    End Function

    Public Overridable Function InsertRecord(o As Object) As Boolean

    End Function

    Public Overridable Function InsertRecord(o As Object, ByRef iObject As Integer) As Boolean

    End Function


    Public Overridable Function DeleteRecord(o As Object) As Boolean

    End Function

    Public Overridable Function UpravDataTable() As Boolean

    End Function


    ''' <summary>
    ''' Works only in table mode with a loaded table; otherwise it returns False without
    ''' writing. The table is renamed to mTableName so the XML branch of LoadData can find it by
    ''' that name. The rename applies to mCisDataTable itself. A DataTable can belong to only
    ''' one DataSet, so the table is first taken out of the one it has (an earlier save's, or the
    ''' one LoadData read the XML file into).
    ''' </summary>
    Public Overridable Function SaveDataToXML(XMLFileName As String) As Boolean

        Dim ds As DataSet
        Dim result As Boolean

        If Not mUseArrayList Then

            If mCisDataTable IsNot Nothing Then
                ds = New DataSet
                Try

                    If mCisDataTable.DataSet IsNot Nothing Then mCisDataTable.DataSet.Tables.Remove(mCisDataTable)
                    ds.Tables.Add(mCisDataTable)
                    ds.Tables(0).TableName = mTableName
                    ' FileMode.Create overwrites any existing file at XMLFileName.
                    Using stw As FileStream = New FileStream(XMLFileName, FileMode.Create, FileAccess.Write)
                        Using sw As New StreamWriter(stw)
                            ds.WriteXml(sw)
                        End Using
                    End Using
                    result = True

                Catch ex As Exception

                    Throw New CDSException(ex.Message, ex, CN & "-SaveDataToXML")

                End Try
                ds = Nothing
                Return result
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Builds SELECT * FROM mTableName with the optional clauses and fills the holder from SQL
    ''' Server; for an XML source it reads the whole file instead and takes its table named
    ''' mTableName. Returns True on success and throws CDSException on any error. A source type that
    ''' is neither MSSQL nor XML loads nothing and still returns True.
    ''' </summary>
    Public Overridable Function LoadData() As Boolean

        Dim sql As String

        Dim wh As String
        Dim ord As String

        If Me.mWhereString <> "" Then
            wh = " WHERE " & mWhereString
        Else
            wh = ""
        End If

        If Me.mOrderString <> "" Then
            ord = " ORDER BY " & Me.mOrderString
        Else
            ord = ""
        End If

        Dim sqlCmd As SqlCommand
        Dim msDataAdapter As SqlDataAdapter

        ' Example: mTableName dsInePriplZamPreddef, an empty mWhereString and mOrderString
        ' InePriplKod give SELECT * FROM dsInePriplZamPreddef ORDER BY InePriplKod. The fragments
        ' are inserted as text, so they must already be valid SQL.
        sql = "SELECT * FROM " & Me.mTableName & wh & ord
        Try
            If Me.mDataSourceType = eDataSourceType.MSSQL Then
                If Not Me.mUseArrayList Then
                    ' The table is created on the first load only; later loads reuse it, so rows
                    ' accumulate unless Refresh clears it first.
                    If Me.mCisDataTable Is Nothing Then
                        Me.mCisDataTable = New DataTable

                    End If
                    msDataAdapter = New SqlDataAdapter(sql, Me.mDbConn.DBConnMSS)

                    msDataAdapter.SelectCommand.CommandTimeout = Me.mDbConn.Nastavenia.CmdTimeout

                    If Me.mDbConn.DBTransMSS IsNot Nothing Then
                        msDataAdapter.SelectCommand.Transaction = Me.mDbConn.DBTransMSS
                    End If

                    msDataAdapter.Fill(Me.mCisDataTable)
                    msDataAdapter.Dispose()
                Else
                    ' List mode: the list is emptied, then one object per reader row is added in
                    ' query order.
                    Me.Data.Clear()
                    sqlCmd = New SqlCommand(sql, Me.mDbConn.DBConnMSS)
                    sqlCmd.CommandTimeout = Me.mDbConn.Nastavenia.CmdTimeout
                    If Me.mDbConn.DBTransMSS IsNot Nothing Then
                        sqlCmd.Transaction = Me.mDbConn.DBTransMSS
                    End If
                    Dim o As Object
                    Dim reader As SqlDataReader = sqlCmd.ExecuteReader
                    Try
                        Do While reader.Read
                            o = CreateCisObj(reader)
                            Me.Data.Add(o)
                        Loop
                    Finally
                        ' Closing in Finally releases the reader even if CreateCisObj throws, so
                        ' the connection is free for the next command.
                        reader.Close()
                    End Try
                End If
            ElseIf Me.mDataSourceType = eDataSourceType.XML Then
                If Not Me.mUseArrayList Then
                    Dim ds As New DataSet
                    Dim stm As FileStream = New FileStream(Me.mXMLFileName, FileMode.Open, FileAccess.Read)
                    Try
                        Dim sr As New StreamReader(stm)
                        ds.ReadXml(sr)
                    Finally
                        stm.Close()
                    End Try
                    ' If the file holds no table named mTableName, mCisDataTable becomes Nothing.
                    Me.mCisDataTable = ds.Tables(mTableName)
                    ds = Nothing
                Else
                    Me.Data.Clear()
                    Dim ds As New DataSet
                    Dim stm As FileStream = New FileStream(Me.mXMLFileName, FileMode.Open, FileAccess.Read)
                    Try
                        Dim sr As New StreamReader(stm)
                        ds.ReadXml(sr)
                    Finally
                        stm.Close()
                    End Try
                    Dim t As DataTable
                    Dim o As Object
                    t = ds.Tables(mTableName)
                    ' Each DataRow goes through the same CreateCisObj hook as a reader row.
                    For Each r As DataRow In t.Rows
                        o = CreateCisObj(r)
                        Me.Data.Add(o)
                    Next
                    t = Nothing
                    ds = Nothing
                End If

            End If
        Catch ex As SqlException

            ' The location includes the SQL text to show which statement failed; in the XML branch
            ' this is the SELECT built above, which is not run.
            Throw New CDSException(ex.Message, ex, CN & "-LoadData: " & sql)
        Catch e As Exception

            Throw New CDSException(e.Message, e, CN & "-LoadData: " & sql)

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Runs a caller-supplied statement against SQL Server only; for any other source type it loads
    ''' nothing and returns True. It does not open the connection. When the connection is not open
    ''' it returns False, and in list mode mData has already been emptied by then.
    ''' </summary>
    Public Overridable Function LoadData(sql As String) As Boolean

        Dim sqlCmd As SqlCommand
        Dim sqlMsDataAdapter As SqlDataAdapter
        Dim msData As SqlDataReader

        Dim o As Object

        Try
            If Me.mDataSourceType = eDataSourceType.MSSQL Then
                If Not Me.mUseArrayList Then
                    If Me.mCisDataTable Is Nothing Then
                        Me.mCisDataTable = New DataTable

                    End If
                    If Me.mDbConn.DBConnMSS.State = ConnectionState.Open Then
                        sqlMsDataAdapter = New SqlDataAdapter(sql, Me.mDbConn.DBConnMSS)
                        sqlMsDataAdapter.SelectCommand.CommandTimeout = Me.mDbConn.Nastavenia.CmdTimeout
                        If Me.mDbConn.DBTransMSS IsNot Nothing Then
                            sqlMsDataAdapter.SelectCommand.Transaction = Me.mDbConn.DBTransMSS
                        End If

                        sqlMsDataAdapter.Fill(Me.mCisDataTable)
                        sqlMsDataAdapter.Dispose()
                    Else
                        Return False
                    End If
                Else
                    Me.Data.Clear()
                    If Me.mDbConn.DBConnMSS.State = ConnectionState.Open Then
                        sqlCmd = New SqlCommand(sql, Me.mDbConn.DBConnMSS)
                        sqlCmd.CommandTimeout = Me.mDbConn.Nastavenia.CmdTimeout
                        If Me.mDbConn.DBTransMSS IsNot Nothing Then
                            sqlCmd.Transaction = Me.mDbConn.DBTransMSS
                        End If
                        msData = sqlCmd.ExecuteReader
                        Try
                            Do While msData.Read
                                o = CreateCisObj(msData)
                                Me.Data.Add(o)
                            Loop
                        Finally
                            msData.Close()
                        End Try
                    Else
                        Return False
                    End If
                End If
            End If
        Catch ex As SqlException

            Throw New CDSException(ex.Message, ex, CN & "-LoadData SQL: " & sql)
        Catch e As Exception

            Throw New CDSException(e.Message, e, CN & "-LoadData SQL: " & sql)

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns the value of column colFileData as a byte array. It is Nothing if no rows come back
    ''' or the source is not MSSQL. Unlike LoadData, it leaves CommandTimeout at the command's
    ''' default.
    ''' </summary>
    Public Overridable Function LoadDataByte(sql As String, colFileData As String) As Byte()


        Dim fileData As Byte() = Nothing


        Try
            If Me.mDataSourceType = eDataSourceType.MSSQL Then
                Using sqlCmd As New SqlCommand(sql, Me.mDbConn.DBConnMSS)
                    If Me.mDbConn.DBTransMSS IsNot Nothing Then
                        sqlCmd.Transaction = Me.mDbConn.DBTransMSS
                    End If
                    Using DataReader As SqlDataReader = sqlCmd.ExecuteReader
                        Do While DataReader.Read
                            ' Each row overwrites the previous value, so only the last row's data
                            ' is returned.
                            fileData = DataReader(colFileData)
                        Loop

                    End Using
                End Using
            End If
        Catch ex As SqlException

            Throw New CDSException(ex.Message, ex, CN & "-LoadDataByte")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-LoadDataByte")

        End Try
        Return fileData

    End Function

    ''' <summary>
    ''' Empty defaults make the parameterless LoadData add no WHERE or ORDER BY until a subclass or
    ''' Init sets these values.
    ''' </summary>
    Public Sub New()
        mUseArrayList = False
        mTableName = ""
        mOrderString = ""
        mWhereString = ""
        mXMLFileName = ""
    End Sub

End Class
