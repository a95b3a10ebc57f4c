' Manages one SQL Server connection and one flat transaction on it for the rest of the program.
' OpenConnection builds a connection string, either from the stored settings or from explicit
' arguments, opens it and resets the transaction state. TransBegin, TransCommit and TransRollBack
' share a private level counter, so only the outermost caller really begins and ends the
' transaction; nested callers get 0, and their commit or rollback does nothing. The savepoint and
' lock methods use the same connection and current transaction, so they belong after TransBegin.
' Failures are rethrown as CDSException tagged with the method name.
Imports System.Data.SqlClient

Public Class CDBConnection

    Private Const CN As String = "CDBConnection"
    ''' <summary>
    ''' Set to True by every TransBegin call, whether or not that call actually starts a
    ''' transaction.
    ''' </summary>
    Public VykonajKontroluTrans As Boolean

    Public DBConn As SqlConnection
    Public DBTrans As SqlTransaction

    Public DBConnMSS As SqlConnection
    Public DBTransMSS As SqlTransaction

    Public TypDB As CGlobalLibrary.eDataSourceType
    Public Nastavenia As CNastavenia

    Public DBTimeOut As Integer

    'Transakcie
    Private TransLevel As Integer
    ''' <summary>
    ''' Public copy of the private level, refreshed at the start and end of each transaction call so
    ''' callers can read it without changing it.
    ''' </summary>
    Public TransLevelInfo As Integer


    ''' <summary>
    ''' Returns the connection's ConnectionState as an integer, so it needs a connection created by
    ''' OpenConnection first.
    ''' </summary>
    Public Function GetStateConn() As Integer
        Return DBConnMSS.State
    End Function

    Public Function OpenConnection(ByVal state As String, Optional ByVal NoPooling As Boolean = False) As Boolean

        '...pripojenie k databaze v jazyku MSSQL

        Select Case state
            ' Only this exact literal lets the method continue; any other value throws before the
            ' connection is touched.
            Case "20060511"
                '...kod aktivny od 05-11-2006
            Case Else
                Throw New System.Exception("Error state: 11052006")
        End Select

        If DBConnMSS Is Nothing Then
            DBConnMSS = New SqlConnection
        Else
            ' Reopening closes and disposes the previous connection first, and the level reset
            ' below drops any transaction that was still tracked.
            CloseConnection()
        End If
        TransLevel = 0
        TransLevelInfo = TransLevel
        DBTransMSS = Nothing
        Dim pPooling As String = ""
        ' With NoPooling this fragment lands between the password and Data Source in the SQL login
        ' string, or before Trusted_Connection in the Windows string.
        If NoPooling Then pPooling = ";pooling = false"
        If (Not Nastavenia.NastaveniaConn.WinAut) Then
            DBConnMSS.ConnectionString = _
                "User ID=" & Nastavenia.NastaveniaConn.DBUser & _
                ";password=" & Nastavenia.NastaveniaConn.DBPassword & _
                pPooling & _
                ";Data Source=" & Nastavenia.NastaveniaConn.Server & _
                ";Initial Catalog=" & Nastavenia.NastaveniaConn.Databaza & _
                ";"
        Else
            DBConnMSS.ConnectionString = _
                "Data Source=" & Nastavenia.NastaveniaConn.Server & _
                ";Initial Catalog=" & Nastavenia.NastaveniaConn.Databaza & _
                pPooling & _
                ";Trusted_Connection=yes;"
        End If

        ' Zero leaves the provider's default timeout; otherwise it is appended after the trailing
        ' semicolon, e.g. DBTimeOut = 30 gives "...;Connect Timeout=30".
        If Not DBTimeOut = 0 Then
            DBConnMSS.ConnectionString = DBConnMSS.ConnectionString & _
                "Connect Timeout=" & DBTimeOut
        End If

        Try
            DBConnMSS.Open()
            ' Recorded only after a successful Open; TransRollBack acts only when this is MSSQL.
            TypDB = CGlobalLibrary.eDataSourceType.MSSQL
            OpenConnection = True
        Catch sqlE As SqlClient.SqlException
            Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-OpenConnection")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "CDBConnection-OpenConnection")
        End Try
    End Function

    ''' <summary>
    ''' Same flow as the settings-based overload, but credentials, server and database come from the
    ''' arguments, and no pooling option is added.
    ''' </summary>
    Public Function OpenConnection(ByVal state As String, ByVal user As String, ByVal pwd As String, ByVal server As String, _
    ByVal db As String, ByVal WinAut As Boolean) As Boolean

        '...prepisane 20080211 pridane osobitne autentifikacne parametre

        '...pripojenie k databaze v jazyku MSSQL

        Select Case state
            Case "20060511"
                '...kod aktivny od 05-11-2006
            Case Else
                Throw New System.Exception("Error state: 11052006")
        End Select

        If DBConnMSS Is Nothing Then
            DBConnMSS = New SqlConnection
        Else
            CloseConnection()
        End If
        TransLevel = 0
        TransLevelInfo = TransLevel
        DBTransMSS = Nothing

        If (Not WinAut) Then
            DBConnMSS.ConnectionString = _
                "User ID=" & user & _
                ";password=" & pwd & _
                ";Data Source=" & server & _
                ";Initial Catalog=" & db & _
                ";"
        Else
            DBConnMSS.ConnectionString = _
                "Data Source=" & server & _
                ";Initial Catalog=" & db & _
                ";Trusted_Connection=yes;"
        End If

        If Not DBTimeOut = 0 Then
            DBConnMSS.ConnectionString = DBConnMSS.ConnectionString & _
                "Connect Timeout=" & DBTimeOut
        End If

        Try
            DBConnMSS.Open()
            TypDB = CGlobalLibrary.eDataSourceType.MSSQL
            OpenConnection = True
        Catch sqlE As SqlClient.SqlException
            Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-OpenConnection")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "CDBConnection-OpenConnection")
        End Try
    End Function

    Public Function OpenOraConnection() As Boolean

    End Function

    ''' <summary>
    ''' Errors from Close or Dispose are swallowed. TransLevel is not reset here, only by
    ''' OpenConnection.
    ''' </summary>
    Public Sub CloseConnection()
        Try
            If Not DBConnMSS Is Nothing Then
                DBConnMSS.Close()
                DBConnMSS.Dispose() 'pridane 13042008
            End If
        Catch ex As Exception

        End Try
    End Sub


    '...Transakcia sa da otvorit iba raz (prva z vnorenych) a uzavriet ju moze iba ta ista uroven.
    '
    '...pri spusteni transakcie vraciam hodnotu urovne transakcie
    ' - ak to je top uroven transakcie vraciam > 0
    ' - ak to je fiktivna (vnorena) transakcia vraciam 0
    '
    '...pri uzatvarani musim v parametri dat hodnotu, ktoru som dostal pri otvoreni
    ' - > 0 - commit / rollback uzavrie transakciu
    ' -  0  - nevlastna transakcia, nic sa nevykona
    Public Function TransBegin() As Integer
        '...DECLARATIONS
        TransBegin = 0
        ' Records the level before any change, so a nested call leaves TransLevelInfo at 1.
        TransLevelInfo = TransLevel
        VykonajKontroluTrans = True
        '...BODY

        If TransLevel = 0 Then
            Try
                DBTransMSS = DBConnMSS.BeginTransaction
                TransLevel = 1
                TransLevelInfo = TransLevel
                TransBegin = TransLevel
            Catch sqlE As SqlClient.SqlException
                Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-TransBegin")
            Catch ex As Exception
                Throw New CDSException(ex.Message, ex, "CDBConnection-TransBegin")
            End Try
        Else
            TransBegin = 0
        End If
    End Function

    ''' <summary>
    ''' Commits only when a transaction is open and TrsNum equals its level; any other value,
    ''' including 0 from a nested TransBegin, returns True without doing anything.
    ''' </summary>
    Public Function TransCommit(ByVal TrsNum As Integer) As Boolean
        TransCommit = False
        TransLevelInfo = TransLevel
        ' And evaluates both sides, which is harmless here since both are plain comparisons.
        If TransLevel > 0 And TrsNum = TransLevel Then
            Try
                DBTransMSS.Commit()
                DBTransMSS = Nothing
                TransLevel = 0
                TransLevelInfo = TransLevel
                TransCommit = True
            Catch sqlE As SqlClient.SqlException
                Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-TransCommit")
            Catch ex As Exception
                Throw New CDSException(ex.Message, ex, "CDBConnection-TransCommit")
            End Try

        Else
            TransCommit = True
        End If

    End Function

    ''' <summary>
    ''' Uses the same ownership rule as TransCommit: only the value 1 returned by the outermost
    ''' TransBegin rolls back; other values return True untouched.
    ''' </summary>
    Public Function TransRollBack(ByVal TrsNum As Integer) As Boolean

        TransRollBack = False
        TransLevelInfo = TransLevel
        If TransLevel > 0 And TrsNum = TransLevel Then
            If TypDB = CGlobalLibrary.eDataSourceType.MSSQL Then
                Try
                    DBTransMSS.Rollback()
                    TransLevel = 0
                    TransLevelInfo = TransLevel
                    DBTransMSS = Nothing
                    TransRollBack = True
                Catch sqlE As SqlClient.SqlException
                    Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-TransRollBack")
                Catch ex As Exception
                    Throw New CDSException(ex.Message, ex, "CDBConnection-TransRollBack")
                End Try
            Else
                '...oracle
            End If
        Else
            TransRollBack = True
        End If

    End Function


    ''' <summary>
    ''' Marks a named savepoint inside the open transaction without changing TransLevel. With no
    ''' transaction, DBTransMSS is Nothing and the resulting error is wrapped in CDSException.
    ''' </summary>
    Public Function TransSave(ByVal SavePoint As String) As Boolean
        TransSave = False
        Try
            DBTransMSS.Save(SavePoint)
            TransSave = True
        Catch sqlE As SqlClient.SqlException
            Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-TransBegin")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "CDBConnection-TransBegin")

        End Try
    End Function

    ''' <summary>
    ''' Undoes work back to the named savepoint, but the transaction stays open and TransLevel stays
    ''' at 1.
    ''' </summary>
    Public Function TransRollBackToSave(ByVal SavePoint As String) As Boolean
        TransRollBackToSave = False
        Try
            DBTransMSS.Rollback(SavePoint)
            TransRollBackToSave = True
        Catch sqlE As SqlClient.SqlException
            Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-TransRollBackToSave")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "CDBConnection-TransRollBackToSave")

        End Try
    End Function


    ''' <summary>
    ''' TableName and wherestr are concatenated verbatim into the SQL, so they must already be valid
    ''' SQL fragments; an empty wherestr locks the whole table's rows.
    ''' </summary>
    Public Function LockRecord(ByVal TableName As String, ByVal wherestr As String) As Boolean
        LockRecord = False
        Dim SQLCmdStr As String

        Try
            If wherestr <> "" Then
                SQLCmdStr = "SELECT * FROM " & TableName + " WITH (UPDLOCK) WHERE " & wherestr
            Else
                SQLCmdStr = "SELECT * FROM " & TableName + " WITH (UPDLOCK)"
            End If
            '...funguje aj na prazdny riadok
            Dim cmd As New SqlClient.SqlCommand(SQLCmdStr, DBConnMSS)
            ' Runs inside the current transaction, so the update locks last until it commits or
            ' rolls back; with no transaction they end with the statement.
            cmd.Transaction = DBTransMSS
            cmd.CommandTimeout = 20 '...trosku dlho
            ' Only the locking side effect matters; the scalar result is discarded, and a query
            ' matching no rows still succeeds.
            cmd.ExecuteScalar()
            LockRecord = True
            '...dame zamknute az do konca transakcie
            LockRecord = True

        Catch sqlE As SqlClient.SqlException
            Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-LockRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "CDBConnection-LockRecord")
        End Try

    End Function


    ''' <summary>
    ''' READPAST skips rows other sessions already hold locked, so the count is the rows this
    ''' transaction could lock, e.g. 5 matching rows with 2 held elsewhere returns 3.
    ''' </summary>
    Public Function LockRecordCount(ByVal TableName As String, ByVal wherestr As String) As Integer

        Dim SQLCmdStr As String
        Dim rv As Object
        Try
            If wherestr <> "" Then
                SQLCmdStr = "SELECT count(*) FROM " & TableName + " WITH (updlock,readpast) WHERE " & wherestr
            Else
                SQLCmdStr = "SELECT count(*) FROM " & TableName + " WITH (updlock,readpast)"
            End If
            '...funguje aj na prazdny riadok
            Dim cmd As New SqlClient.SqlCommand(SQLCmdStr, DBConnMSS)
            cmd.Transaction = DBTransMSS
            cmd.CommandTimeout = 20 '...trosku dlho

            ' count(*) comes back as an integer; the DBNull guard maps a null result to 0 before
            ' the conversion to Integer.
            rv = cmd.ExecuteScalar()
            '...dame zamknute az do konca transakcie
            LockRecordCount = CInt(CLng(IIf(IsDBNull(rv), 0, CLng(rv))))

        Catch sqlE As SqlClient.SqlException
            Throw New CDSException(sqlE.Message, sqlE, "CDBConnection-LockRecordCount")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "CDBConnection-LockRecordCount")
        End Try

    End Function

End Class
