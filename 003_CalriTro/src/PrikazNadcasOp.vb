' Maps rows of the dsPrikazNadcas table to PrikazNadcas objects and writes them back through
' SqlClient commands. PrikazNadcasOp inherits CBaseClass, whose mDbConn supplies the connection
' and an optional transaction that each command joins, and whose mTableName is set by the
' constructor and spliced into every SQL text. CreateCisObj turns missing database values into
' sentinels (empty string, Date.MinValue, -1), and DoplnenieParametrov turns those sentinels back
' into NULL when InsertRecord or UpdateRecord builds its parameters. Each failure inside the Try
' blocks is rethrown as CDSException tagged with the method it came from.
Imports System.Data.SqlClient

''' <summary>
''' Plain holder for one row with no validation of its own, so the sentinel rules for missing values
''' live in PrikazNadcasOp.
''' </summary>
Public Class PrikazNadcas
    Private mIDPrikazNadcas As Long
    Public Property IDPrikazNadcas() As Long
        Get
            Return mIDPrikazNadcas
        End Get
        Set(ByVal value As Long)
            mIDPrikazNadcas = value
        End Set
    End Property
    Private mOsCislo As String
    Private mPrikazNadcasMesiac As Int32
    Private mPrikazNadcasRok As Int32
    Private mPrikazUprava1 As String
    ''' <summary>
    ''' Holds Date.MinValue when the row had no date, because CreateCisObj substitutes it for NULL.
    ''' </summary>
    Private mPrikazEvidDat As Date
    Private mPrikazEvidOC As String
    ''' <summary>
    ''' -1 means no value: CreateCisObj sets it for NULL, and on save any value of 0 or below
    ''' becomes NULL, so a 0 saved now reads back as -1.
    ''' </summary>
    Private mPrikazPredMinuty As Integer
    Private mPrikazPoMinuty As Integer
    Private mPrikazDovod As String
    Private mPrikazNariadilOC As String
    Private mPrikazSchvalilOC As String


    Public Property PrikazNariadilOC() As String
        Get
            Return mPrikazNariadilOC
        End Get
        Set(ByVal value As String)
            mPrikazNariadilOC = value
        End Set
    End Property

    Public Property PrikazSchvalilOC() As String
        Get
            Return mPrikazSchvalilOC
        End Get
        Set(ByVal value As String)
            mPrikazSchvalilOC = value
        End Set
    End Property

    Public Property PrikazDovod() As String
        Get
            Return mPrikazDovod
        End Get
        Set(ByVal value As String)
            mPrikazDovod = value
        End Set
    End Property

    Public Property PrikazPredMinuty() As Integer
        Get
            Return mPrikazPredMinuty
        End Get
        Set(ByVal value As Integer)
            mPrikazPredMinuty = value
        End Set
    End Property

    Public Property PrikazPoMinuty() As Integer
        Get
            Return mPrikazPoMinuty
        End Get
        Set(ByVal value As Integer)
            mPrikazPoMinuty = value
        End Set
    End Property

    Public Property PrikazNadcasRok() As Int32
        Get
            Return mPrikazNadcasRok
        End Get
        Set(ByVal value As Int32)
            mPrikazNadcasRok = value
        End Set
    End Property

    Public Property PrikazNadcasMesiac() As Int32
        Get
            Return mPrikazNadcasMesiac
        End Get
        Set(ByVal value As Int32)
            mPrikazNadcasMesiac = value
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

    Public Property PrikazUprava1() As String
        Get
            Return mPrikazUprava1
        End Get
        Set(ByVal value As String)
            mPrikazUprava1 = value
        End Set
    End Property


    Public Property PrikazEvidOC() As String
        Get
            Return mPrikazEvidOC
        End Get
        Set(ByVal value As String)
            mPrikazEvidOC = value
        End Set
    End Property

    Public Property PrikazEvidDat() As Date
        Get
            Return mPrikazEvidDat
        End Get
        Set(ByVal value As Date)
            mPrikazEvidDat = value
        End Set
    End Property
End Class

Public Class PrikazNadcasOp
    Inherits CBaseClass
    Const CN As String = "PrikazNadcasOp"

    Private mNacitatDoplneneStlpce As Boolean

    ''' <summary>
    ''' Fills a new PrikazNadcas from r, which is indexed late-bound by column name. The key,
    ''' OsCislo, month and year are assigned without a DBNull check, so a NULL in any of them fails
    ''' the conversion and surfaces as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim o As PrikazNadcas
        Try
            o = New PrikazNadcas
            o.IDPrikazNadcas = r("IDPrikazNadcas")
            o.OsCislo = r("OsCislo")
            o.PrikazNadcasMesiac = r("PrikazNadcasMesiac")
            o.PrikazNadcasRok = r("PrikazNadcasRok")
            ' Concatenating with an empty string turns DBNull into "", which DoplnenieParametrov
            ' maps back to NULL for this column on save.
            o.PrikazUprava1 = (r("PrikazUprava1") & "")


            ' The same concatenation makes a NULL here an empty string, but this column is not
            ' mapped back to NULL on save, so such a record is written back with an empty string.
            o.PrikazEvidOC = (r("PrikazEvidOC") & "")

            If r("PrikazEvidDat") Is DBNull.Value Then
                o.PrikazEvidDat = Date.MinValue
            Else
                o.PrikazEvidDat = CType(r("PrikazEvidDat"), Date)
            End If


            o.PrikazDovod = (r("PrikazDovod") & "")

            ' NULL minutes become -1 rather than 0; the save path writes both -1 and 0 as NULL.
            If r("PrikazPredMinuty") Is DBNull.Value Then
                o.PrikazPredMinuty = -1
            Else
                o.PrikazPredMinuty = r("PrikazPredMinuty")
            End If

            If r("PrikazPoMinuty") Is DBNull.Value Then
                o.PrikazPoMinuty = -1
            Else
                o.PrikazPoMinuty = r("PrikazPoMinuty")
            End If

            o.PrikazNariadilOC = (r("PrikazNariadilOC") & "")
            o.PrikazSchvalilOC = (r("PrikazSchvalilOC") & "")


        Catch sqlex As SqlException
            Throw New CDSException(sqlex.Message, sqlex, "PrikazNadcasOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PrikazNadcasOp-CreateCisObj")
        End Try

        Return o
    End Function

    ''' <summary>
    ''' Deletes by IDPrikazNadcas read late-bound from o; the result is True whenever
    ''' ExecuteNonQuery does not throw, even when no row matched the key.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim pDeleted As Boolean = False
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS

        Try
            ' SqlClient refuses to run a command on a connection with a pending local transaction
            ' unless the command carries that transaction, and joining it lets the caller commit
            ' or roll back the delete together with other work on mDbConn.
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            Dim cmd_text As String = "DELETE FROM " + mTableName + " WHERE  IDPrikazNadcas = @IDPrikazNadcas"
            cmd.CommandText = cmd_text
            cmd.Parameters.AddWithValue("@IDPrikazNadcas", o.IDPrikazNadcas)
            cmd.ExecuteNonQuery()
            pDeleted = True

        Catch sqlex As SqlException
            Throw New CDSException(sqlex.Message, sqlex, "PrikazNadcasOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PrikazNadcasOp-DeleteRecord")
        End Try

        cmd = Nothing
        Return pDeleted
    End Function

    ''' <summary>
    ''' Rewrites only the evidence, reason, minute and person columns; OsCislo, month and year keep
    ''' their inserted values because the SET list omits them and DoplnenieParametrov is called with
    ''' Insert False.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        Dim cmd_text As String = "UPDATE " + mTableName + " SET  PrikazEvidOC=@PrikazEvidOC, PrikazEvidDat=@PrikazEvidDat, PrikazUprava1=@PrikazUprava1, PrikazDovod=@PrikazDovod, PrikazPredMinuty=@PrikazPredMinuty, PrikazPoMinuty=@PrikazPoMinuty, PrikazNariadilOC=@PrikazNariadilOC, PrikazSchvalilOC=@PrikazSchvalilOC "
        cmd_text += " WHERE  IDPrikazNadcas = @IDPrikazNadcas"
        Dim pUpdated As Boolean = False
        Dim cmd As SqlCommand = New SqlCommand(cmd_text, mDbConn.DBConnMSS)
        ' Parameters are built before the Try, so an exception here, for example when o is not a
        ' PrikazNadcas, reaches the caller unwrapped.
        DoplnenieParametrov(cmd, o, False)
        cmd.Parameters.AddWithValue("@IDPrikazNadcas", o.IDPrikazNadcas)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            pUpdated = True

        Catch sqlex As SqlException
            Throw New CDSException(sqlex.Message, sqlex, "PrikazNadcasOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PrikazNadcasOp-UpdateRecord")
        End Try

        cmd = Nothing
        Return pUpdated
    End Function

    ''' <summary>
    ''' Inserts one row and returns its new identity in ID through the trailing SELECT
    ''' SCOPE_IDENTITY(), which runs in the same scope as the INSERT, so identities generated by
    ''' triggers are not returned.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean

        Dim cmd_text As String = "INSERT INTO " + mTableName + " (OsCislo, PrikazNadcasMesiac, PrikazNadcasRok, PrikazUprava1, PrikazEvidDat, PrikazEvidOC, PrikazDovod, PrikazPredMinuty, PrikazPoMinuty, PrikazNariadilOC, PrikazSchvalilOC ) " &
            " VALUES(@OsCislo, @PrikazNadcasMesiac, @PrikazNadcasRok, @PrikazUprava1, @PrikazEvidDat, @PrikazEvidOC, @PrikazDovod, @PrikazPredMinuty, @PrikazPoMinuty, @PrikazNariadilOC, @PrikazSchvalilOC); SELECT SCOPE_IDENTITY() FROM " + mTableName
        Dim pUpdated As Boolean = False
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = cmd_text

        DoplnenieParametrov(cmd, o, True)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ' ExecuteScalar returns the first column of the first row; SCOPE_IDENTITY yields a
            ' numeric value that is narrowed to Integer here, so an identity above
            ' Integer.MaxValue overflows and is rethrown as CDSException.
            ID = cmd.ExecuteScalar
            pUpdated = True

        Catch sqlex As SqlException
            Throw New CDSException(sqlex.Message, sqlex, "PrikazNadcasOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PrikazNadcasOp-InsertRecord")
        End Try

        cmd = Nothing
        Return pUpdated
    End Function

    ''' <summary>
    ''' Adds the column parameters shared by insert and update; SqlClient binds them by name, so
    ''' their order need not match the SQL text. With Insert True it also adds OsCislo, year and
    ''' month, which only the INSERT text references.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As PrikazNadcas, ByVal Insert As Boolean)

        If Insert = True Then
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
            cmd.Parameters.Add("@PrikazNadcasRok", o.PrikazNadcasRok)
            cmd.Parameters.Add("@PrikazNadcasMesiac", o.PrikazNadcasMesiac)
        End If

        ' An empty string is stored as NULL, mirroring the & "" conversion in CreateCisObj; a
        ' Nothing value also compares equal to "" in Visual Basic and is stored as NULL too.
        If o.PrikazUprava1 = "" Then
            cmd.Parameters.Add("@PrikazUprava1", DBNull.Value)
        Else
            cmd.Parameters.Add("@PrikazUprava1", o.PrikazUprava1)
        End If

        ' Date.MinValue is stored as NULL. The OC value is sent exactly as it is, with no NULL substitution.
        If o.PrikazEvidDat = Date.MinValue Then
            cmd.Parameters.Add("@PrikazEvidDat", DBNull.Value)
        Else
            cmd.Parameters.Add("@PrikazEvidDat", o.PrikazEvidDat)
        End If
        cmd.Parameters.Add("@PrikazEvidOC", o.PrikazEvidOC)

        ' Only positive minutes are stored: 45 is saved as 45, while 0 and the -1 sentinel are
        ' both saved as NULL.
        If o.PrikazPredMinuty > 0 Then
            cmd.Parameters.Add("@PrikazPredMinuty", o.PrikazPredMinuty)
        Else
            cmd.Parameters.Add("@PrikazPredMinuty", DBNull.Value)
        End If

        If o.PrikazPoMinuty > 0 Then
            cmd.Parameters.Add("@PrikazPoMinuty", o.PrikazPoMinuty)
        Else
            cmd.Parameters.Add("@PrikazPoMinuty", DBNull.Value)
        End If

        If o.PrikazDovod = "" Then
            cmd.Parameters.Add("@PrikazDovod", DBNull.Value)
        Else
            cmd.Parameters.Add("@PrikazDovod", o.PrikazDovod)
        End If

        If o.PrikazNariadilOC = "" Then
            cmd.Parameters.Add("@PrikazNariadilOC", DBNull.Value)
        Else
            cmd.Parameters.Add("@PrikazNariadilOC", o.PrikazNariadilOC)
        End If

        If o.PrikazSchvalilOC = "" Then
            cmd.Parameters.Add("@PrikazSchvalilOC", DBNull.Value)
        Else
            cmd.Parameters.Add("@PrikazSchvalilOC", o.PrikazSchvalilOC)
        End If

    End Sub

    ''' <summary>
    ''' The table name set here is used by every SQL statement this class builds.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsPrikazNadcas"

    End Sub
End Class
