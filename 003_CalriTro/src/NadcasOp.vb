''' <summary>
''' Maps dsNadcas rows to Nadcas objects and writes them back through SqlClient commands on the base
''' class's connection. CreateCisObj turns a row into an object, both for CreateCisCollection and
''' for the re-read in ChangedObject. DoplnenieParametrov does the reverse for INSERT and UPDATE, so
''' NULL Preplat, Prenos and ZmenaNadcas come back as NULL. Every command joins mDbConn.DBTransMSS
''' when it is open, and every failure is rethrown as CDSException. SQLOp is assigned only by the
''' constructor that takes a flag.
''' </summary>
Public Class NadcasOp
    Inherits CBaseClass
    Private Const CN As String = "NadcasOp"
    ''' <summary>
    ''' When True, CreateCisObj also reads PriezviskoMeno and KodOrg, which exist only in the joined
    ''' SELECT built by ClassSQL.
    ''' </summary>
    Private mNacitatDoplneneStlpce As Boolean
    Public SQLOp As String

    ''' <summary>
    ''' r is late-bound, so either a DataRow or an open SqlDataReader works, since both are indexed
    ''' by column name; a missing column or a bad value is rethrown as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim cO As Nadcas
        Try
            cO = New Nadcas
            cO.IDNadcas = r("IDNadcas")
            cO.OsCislo = r("OsCislo")
            cO.Rok = r("Rok")
            cO.Mesiac = r("Mesiac")
            cO.Nadcas = r("Nadcas")
            ' DBNull becomes Nothing here, and DoplnenieParametrov maps Nothing back to DBNull, so
            ' a NULL is stored again as NULL.
            If (r("Preplat") Is DBNull.Value) Then
                cO.Preplat = Nothing
            Else
                cO.Preplat = r("Preplat")
            End If
            If (r("Prenos") Is DBNull.Value) Then
                cO.Prenos = Nothing
            Else
                cO.Prenos = r("Prenos")
            End If
            ' Appending "" turns DBNull into an empty string, which DoplnenieParametrov stores
            ' again as NULL.
            cO.ZmenaNadcas = r("ZmenaNadcas") & ""
            If mNacitatDoplneneStlpce Then
                cO.PriezviskoMeno = r("PriezviskoMeno") & ""
                cO.KodOrg = r("KodOrg") & ""
            End If
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "NadcasOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "NadcasOp-CreateCisObj")
        End Try
        Return cO
    End Function
    ''' <summary>
    ''' Re-reads the record by IDNadcas and compares it with obj: 0 means identical, -1 means any
    ''' compared field differs, and -2 means no row was found. For example, a stored Mesiac of 3
    ''' against obj.Mesiac 4 sets -1, and later matching fields cannot reset it. PriezviskoMeno and
    ''' KodOrg are not compared.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim retcode As Integer = 0
        Dim stmt As String = SQLOp & "  WHERE IDNadcas=@IDNadcas"
        Dim cmd As New SqlClient.SqlCommand(stmt, mDbConn.DBConnMSS)
        cmd.Parameters.AddWithValue("@IDNadcas", obj.IDNadcas)
        ' SqlClient will not run a command on a connection with a pending local transaction unless
        ' the command is enlisted in it.
        If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
        Try
            Dim resultDR As SqlClient.SqlDataReader = cmd.ExecuteReader()
            If Not resultDR.Read() Then
                retcode = -2
            Else
                Dim oObj As Object = CreateCisObj(resultDR)
                ' kontrolovanie odlisnosti
                If oObj.OsCislo <> obj.OsCislo Then
                    retcode = -1
                End If
                If oObj.Rok <> obj.Rok Then
                    retcode = -1
                End If
                If oObj.Mesiac <> obj.Mesiac Then
                    retcode = -1
                End If
                If oObj.Nadcas <> obj.Nadcas Then
                    retcode = -1
                End If
                If oObj.Preplat <> obj.Preplat Then
                    retcode = -1
                End If
                If oObj.Prenos <> obj.Prenos Then
                    retcode = -1
                End If
                If oObj.ZmenaNadcas <> obj.ZmenaNadcas Then
                    retcode = -1
                End If
            End If
            resultDR.Close()
            cmd = Nothing
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "NadcasOp-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "NadcasOp-ChangedValues")
        End Try
        Return retcode
    End Function
    ''' <summary>
    ''' Returns True once the DELETE runs, even if no row matched; errors surface as CDSException,
    ''' not as False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim retcode As Boolean = False
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            Dim stmt As String = "DELETE FROM " & mTableName & " WHERE IDNadcas = @IDNadcas"
            cmd.CommandText = stmt
            cmd.Parameters.AddWithValue("@IDNadcas", o.IDNadcas)
            cmd.ExecuteNonQuery()
            retcode = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "NadcasOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "NadcasOp-DeleteRecord")
        End Try
        cmd = Nothing
        Return retcode
    End Function
    ''' <summary>
    ''' ID receives the first value the batch returns, which is the SCOPE_IDENTITY result of this
    ''' insert; o.IDNadcas is not changed.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean

        Dim stmt As String = "INSERT INTO " & mTableName & " (OsCislo, Rok, Mesiac, Nadcas, Preplat, Prenos," &
                             " ZmenaNadcas) VALUES(@OsCislo, @Rok, @Mesiac, @Nadcas, @Preplat, @Prenos," &
                             " @ZmenaNadcas);SELECT SCOPE_IDENTITY() FROM " & mTableName
        Dim retcode As Boolean = False
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = stmt
        DoplnenieParametrov(cmd, o, True)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ID = cmd.ExecuteScalar()
            retcode = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "NadcasOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "NadcasOp-InsertRecord")
        End Try
        cmd = Nothing
        Return retcode
    End Function
    ''' <summary>
    ''' IDNadcas is added after the shared parameters because it appears only in the WHERE clause.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        Dim stmt As String = "UPDATE " & mTableName &
                             " SET OsCislo=@OsCislo,Rok=@Rok,Mesiac=@Mesiac,Nadcas=@Nadcas,Preplat=@Preplat," &
                             "Prenos=@Prenos,ZmenaNadcas=@ZmenaNadcas " &
                             " WHERE IDNadcas = @IDNadcas"
        Dim retcode As Boolean = False
        Dim cmd As New SqlClient.SqlCommand(stmt, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        cmd.Parameters.AddWithValue("@IDNadcas", o.IDNadcas)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            retcode = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "NadcasOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "NadcasOp-UpdateRecord")
        End Try
        cmd = Nothing
        Return retcode
    End Function
    ''' <summary>
    ''' Shared by INSERT and UPDATE. Nadcas, Preplat and Prenos pass through
    ''' CGlobalLibrary.OnlyTimeDB, and a Nothing or "" value becomes DBNull.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, o As Nadcas, Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@Rok", o.Rok)
        cmd.Parameters.Add("@Mesiac", o.Mesiac)
        cmd.Parameters.Add("@Nadcas", CGlobalLibrary.OnlyTimeDB(o.Nadcas))
        If o.Preplat = Nothing Then
            cmd.Parameters.Add("@Preplat", DBNull.Value)
        Else
            cmd.Parameters.Add("@Preplat", CGlobalLibrary.OnlyTimeDB(o.Preplat))
        End If
        If o.Prenos = Nothing Then
            cmd.Parameters.Add("@Prenos", DBNull.Value)
        Else
            cmd.Parameters.Add("@Prenos", CGlobalLibrary.OnlyTimeDB(o.Prenos))
        End If
        If o.ZmenaNadcas = "" Then
            cmd.Parameters.Add("@ZmenaNadcas", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZmenaNadcas", o.ZmenaNadcas)
        End If
    End Sub

    ''' <summary>
    ''' Produces one Nadcas per row of cisDataTable, in row order; an empty table gives an empty
    ''' Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim collection As New Collection
        Dim cisRow As DataRow
        Dim cisObj As Nadcas
        For Each cisRow In cisDataTable.Rows
            cisObj = CreateCisObj(cisRow)
            collection.Add(cisObj)
        Next
        Return collection
    End Function

    ''' <summary>
    ''' Only this constructor fills SQLOp, which ChangedObject needs.
    ''' </summary>
    Public Sub New(NacitatDoplneneStlpce As Boolean)
        MyBase.New()
        mTableName = "dsNadcas"
        mWhereString = ""
        mNacitatDoplneneStlpce = NacitatDoplneneStlpce
        SQLOp = ClassSQL()
    End Sub

    Public Sub New()
        MyBase.New()
        mTableName = "dsNadcas"
        mWhereString = ""
        mNacitatDoplneneStlpce = False
    End Sub

    ''' <summary>
    ''' The LEFT JOIN keeps dsNadcas rows that have no dsZamestnanec match; both joined columns are
    ''' then NULL, and CreateCisObj turns them into "". For example, Meno "A" and Priezvisko "B"
    ''' give "A B".
    ''' </summary>
    Private Function ClassSQL() As String
        Return "SELECT dsNadcas.*, " & _
               " (z.Meno + ' ' + z.Priezvisko) as PriezviskoMeno, z.KodOrg as KodOrg " & _
               " FROM  dsNadcas " & _
               " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsNadcas.OsCislo)"
    End Function
End Class
