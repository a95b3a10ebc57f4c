' Reads and writes rows of the dsKorekciaPrer table for a CBaseClass-based framework, which
' supplies the shared connection, optional transaction, table name and the cisDataTable that
' collections are built from. Rows come in as KorekciaPrer objects through CreateCisObj, either
' from a base-only SELECT or from the joined query in ClassSQL when the constructor flag asks for
' employee and interruption columns. Updates, single deletes and the ChangedObject check locate a
' row by its identity through WhereKorekcia. Every database call joins mDbConn.DBTransMSS when one
' is open, and each failure is rethrown as a CDSException tagged with the method.
Imports System.Data.SqlClient
Imports CalriTro.CGlobalLibrary

Public Class KorekciaPrerOp
    Inherits CBaseClass
    Private Const CN As String = "KorekciaPrerOp"

    ''' <summary>
    ''' Chooses whether CreateCisObj also reads the joined columns; it must match the query that
    ''' produced the row, or those Item lookups fail.
    ''' </summary>
    Private mNacitatDoplneneStlpce As Boolean
    Public SQLOp As String

    ''' <summary>
    ''' r is late-bound, so a DataRow or an open SqlDataReader both work. Appending "" turns a NULL
    ''' column into an empty string; the unsuffixed fields must be non-NULL in the source.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim rv As KorekciaPrer
        Dim ex As SqlException
        Dim e As Exception
        Dim s As String

        Try
            rv = New KorekciaPrer
            rv.IDKorekciaPrer = r.Item("IDKorekciaPrer")
            rv.OsCislo = r.Item("OsCislo")
            rv.DatKorekciaPrer = r.Item("DatKorekciaPrer")
            rv.KodPrerus = r.Item("KodPrerus")
            rv.TrvaniePrer = r.Item("TrvaniePrer")
            rv.ZmenaKorekciaPrer = r.Item("ZmenaKorekciaPrer") & ""
            ' Only rows from ClassSQL carry these columns. Its LEFT JOINs leave them NULL for
            ' unmatched codes, and they come out as "".
            If mNacitatDoplneneStlpce Then
                rv.Priezvisko = r.Item("Priezvisko") & ""
                rv.Meno = r.Item("Meno") & ""
                rv.Titul_p = r.Item("Titul_p") & ""
                rv.Titul_z = r.Item("Titul_z") & ""
                rv.KodOrg = r.Item("KodOrg") & ""
                rv.NazovPrerus = r.Item("NazovPrerus") & ""
            End If
        Catch ex
            s = ex.Message
            Throw New CDSException(s, ex, "KorekciaPrerOp-CreateCisObj")
        Catch e
            s = e.Message
            Throw New CDSException(s, e, "KorekciaPrerOp-CreateCisObj")
        End Try
        Return rv
    End Function

    ''' <summary>
    ''' Builds the key filter from the identity alone, so update, delete and change checks each
    ''' touch one row.
    ''' </summary>
    Public Function WhereKorekcia(ByVal KO As KorekciaPrer) As String
        Return "IDKorekciaPrer =" & KO.IDKorekciaPrer
    End Function

    ''' <summary>
    ''' Returns 0 when the stored row still has the same KodPrerus and TrvaniePrer, -1 when either
    ''' differs, and -2 when the row no longer exists. Changes to other columns still return 0.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim rv As Integer = 0
        Dim SQLString As String
        SQLString = "SELECT * FROM dsKorekciaPrer WHERE " & WhereKorekcia(obj)
        Dim cmd As New SqlCommand(SQLString, mDbConn.DBConnMSS)
        If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
        Dim myReader As SqlDataReader
        Dim ex As SqlException
        Dim e As Exception
        Dim cls As KorekciaPrerOp
        Dim s As String

        Try
            myReader = cmd.ExecuteReader()
            If myReader.Read() = False Then
                rv = -2
            Else
                ' A fresh instance built with the default constructor reads only base columns,
                ' which is all that SELECT * on the plain table returns.
                cls = New KorekciaPrerOp
                Dim kk As Object = cls.CreateCisObj(myReader)
                If kk.KodPrerus <> obj.KodPrerus Then rv = -1
                If kk.TrvaniePrer <> obj.TrvaniePrer Then rv = -1
            End If
            myReader.Close()
            cmd = Nothing

        Catch ex
            s = ex.Message
            Throw New CDSException(s, ex, "KorekciaPrerOp-ChangedValues")
        Catch e
            s = e.Message
            Throw New CDSException(s, e, "KorekciaPrerOp-ChangedValues")
        Finally
            ' Closes the reader if an exception left it open, because the shared connection cannot
            ' run another command while a reader is active.
            If Not myReader Is Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
        End Try
        Return rv
    End Function

    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim rv As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Dim str As String
        Dim ex As SqlException
        Dim e As Exception
        Dim s As String

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            str = "DELETE FROM dsKorekciaPrer WHERE " & WhereKorekcia(o)
            cmd.CommandText = str
            cmd.ExecuteNonQuery()
            rv = True
        Catch ex
            s = ex.Message
            Throw New CDSException(s, ex, "KorekciaPrerOp-DeleteRecord")
        Catch e
            s = e.Message
            Throw New CDSException(s, e, "KorekciaPrerOp-DeleteRecord")
        End Try
        cmd = Nothing
        Return rv
    End Function

    ''' <summary>
    ''' Deletes by employee number, with optional narrowing. The default Date skips the date filter
    ''' and an empty KodPrer skips the code filter. For example, ("123", Nothing, "") removes every
    ''' correction row for employee 123.
    ''' </summary>
    Public Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String, ByVal Datum As Date, ByVal KodPrer As String) As Boolean
        Dim rv As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Dim str As String
        Dim ex As SqlException
        Dim e As Exception
        Dim s As String

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            str = "DELETE FROM dsKorekciaPrer WHERE OsCislo= @OsCislo"
            cmd.Parameters.AddWithValue("@OsCislo", OsCislo)
            If Datum <> #12:00:00 AM# Then
                str = str & " AND DatKorekciaPrer=@DatKorekciaPrer"
                cmd.Parameters.AddWithValue("@DatKorekciaPrer", MakeSQLDateFormat(Datum))
            End If
            If KodPrer <> "" Then
                str = str & " AND KodPrerus=@KodPrerus"
                cmd.Parameters.AddWithValue("@KodPrerus", KodPrer)
            End If
            cmd.CommandText = str
            cmd.ExecuteNonQuery()
            rv = True
        Catch ex
            s = ex.Message
            Throw New CDSException(s, ex, "KorekciaPrerOp-DeleteRecord")
        Catch e
            s = e.Message
            Throw New CDSException(s, e, "KorekciaPrerOp-DeleteRecord")
        End Try
        cmd = Nothing
        Return rv
    End Function

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row from the batch's SELECT
    ''' SCOPE_IDENTITY(), which is the identity the insert just created. That value is stored in ID.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim Str As String
        Str = "INSERT INTO " & mTableName & " (ZmenaKorekciaPrer, OsCislo, DatKorekciaPrer, TrvaniePrer, KodPrerus) " &
            " VALUES(@ZmenaKorekciaPrer, @OsCislo, @DatKorekciaPrer, @TrvaniePrer, @KodPrerus);SELECT SCOPE_IDENTITY() FROM " & mTableName
        Dim rv As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = Str
        ' Parameters are filled before the Try, so errors raised here reach the caller without the
        ' CDSException wrapper.
        DoplnenieParametrov(cmd, o, True)
        Dim ex As SqlException
        Dim e As Exception
        Dim s As String

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ID = cmd.ExecuteScalar()
            rv = True
        Catch ex
            s = ex.Message
            Throw New CDSException(s, ex, "KorekciaPrerOp-InsertRecord")
        Catch e
            s = e.Message
            Throw New CDSException(s, e, "KorekciaPrerOp-InsertRecord")
        End Try
        cmd = Nothing
        Return rv
    End Function

    ''' <summary>
    ''' Rewrites every editable column of the row matched by its identity, using the same parameter
    ''' set as the insert.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim Str As String
        Str = "UPDATE " _
            & mTableName _
            & " SET OsCislo=@OsCislo," _
            & "KodPrerus=@KodPrerus," _
            & "DatKorekciaPrer=@DatKorekciaPrer," _
            & "ZmenaKorekciaPrer=@ZmenaKorekciaPrer," _
            & "TrvaniePrer=@TrvaniePrer " _
            & " WHERE " & WhereKorekcia(o)
        Dim rv As Boolean = False
        Dim cmd As New SqlCommand(Str, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        Dim ex As SqlException
        Dim e As Exception
        Dim s As String

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            rv = True
        Catch ex
            s = ex.Message
            Throw New CDSException(s, ex, "KorekciaPrerOp-UpdateRecord")
        Catch e
            s = e.Message
            Throw New CDSException(s, e, "KorekciaPrerOp-UpdateRecord")
        End Try
        cmd = Nothing
        Return rv
    End Function

    ''' <summary>
    ''' Parameter names must match the placeholders in both the INSERT and UPDATE texts. TrvaniePrer
    ''' is passed through OnlyTimeDB before binding.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As KorekciaPrer, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@DatKorekciaPrer", o.DatKorekciaPrer)
        cmd.Parameters.Add("@KodPrerus", o.KodPrerus)
        cmd.Parameters.Add("@ZmenaKorekciaPrer", o.ZmenaKorekciaPrer)
        cmd.Parameters.Add("@TrvaniePrer", CGlobalLibrary.OnlyTimeDB(o.TrvaniePrer))
    End Sub

    ''' <summary>
    ''' Returns True when another row already has the same employee, date and interruption code.
    ''' Pass ID 0 for a new record, or the record's own ID when editing so that it does not match
    ''' itself. For example, ID 57 adds "AND IDKorekciaPrer &lt;&gt; 57".
    ''' </summary>
    Public Function KontrolaDuplicity(ByVal OsCislo As String, ByVal Datum As Date, ByVal KodPrer As String, ByVal ID As Integer) As Boolean
        Dim SQLString As String
        Dim rv As Boolean = True
        SQLString = "SELECT * FROM dsKorekciaPrer " _
            & " WHERE OsCislo=@OsCislo" _
            & " AND DatKorekciaPrer =@DatKorekciaPrer" _
            & " AND KodPrerus = @KodPrerus"
        If ID > 0 Then SQLString = SQLString & " AND IDKorekciaPrer <> " & ID
        Dim cmd As New SqlCommand(SQLString, mDbConn.DBConnMSS)
        cmd.Parameters.AddWithValue("@OsCislo", OsCislo)
        cmd.Parameters.AddWithValue("@DatKorekciaPrer", MakeSQLDateFormat(Datum))
        cmd.Parameters.AddWithValue("@KodPrerus", KodPrer)
        If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
        Dim myReader As SqlDataReader
        Dim ex As SqlException
        Dim e As Exception
        Dim s As String

        Try
            myReader = cmd.ExecuteReader()
            If myReader.Read() = False Then
                rv = False
            Else
                rv = True
            End If
            myReader.Close()
            cmd = Nothing
        Catch ex
            s = ex.Message
            Throw New CDSException(s, ex, "KorekciaPrerOp-KontrolaDuplicity")
        Catch e
            s = e.Message
            Throw New CDSException(s, e, "KorekciaPrerOp-KontrolaDuplicity")
        End Try
        Return rv
    End Function

    ''' <summary>
    ''' Converts each row of the base-class cisDataTable with CreateCisObj, so the table must have
    ''' been filled by a query matching mNacitatDoplneneStlpce.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim rv As New Collection
        Dim sn As KorekciaPrer
        For Each r As DataRow In cisDataTable.Rows
            sn = CreateCisObj(r)
            rv.Add(sn)
        Next
        Return rv
    End Function

    ''' <summary>
    ''' Keeps the flag and stores the joined query in SQLOp, because the extra columns exist only in
    ''' that query. Unlike the parameterless constructor, it sets no mOrderString.
    ''' </summary>
    Sub New(ByVal NacitatDoplneneStlpce As Boolean)
        mTableName = "dsKorekciaPrer"
        mWhereString = ""
        mNacitatDoplneneStlpce = NacitatDoplneneStlpce
        SQLOp = ClassSQL()
    End Sub

    ''' <summary>
    ''' Gives base-column reads ordered by date. This is the form ChangedObject uses internally.
    ''' </summary>
    Sub New()
        mTableName = "dsKorekciaPrer"
        mOrderString = "DatKorekciaPrer"
        mWhereString = ""
        mNacitatDoplneneStlpce = False
    End Sub

    Public Function ClassSQL() As String
        ' Joins dsZamestnanec twice: as z on the row's OsCislo, and as ze on ZmenaKorekciaPrer.
        ' Each full name skips NULL parts and trims the outer spaces. For example, no titles,
        ' Priezvisko 'X' and Meno 'Y' give ' X Y ', which becomes 'X Y'.
        Return "SELECT dsKorekciaPrer.*, z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, z.KodOrg as KodOrg, p.NazovPrerus, p.SkratkaPrerus,  " _
            & " rtrim(ltrim(isnull(ze.Titul_p,'') + ' ' +  isnull(ze.Priezvisko,'') + ' ' + isnull(ze.Meno,'') + ' ' + isnull(ze.Titul_z,''))) as PriezviskoMenoEvid" _
            & " FROM  dsKorekciaPrer " _
            & " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsKorekciaPrer.OsCislo) " _
            & " LEFT JOIN dsPrerusenie p on (p.KodPrerus = dsKorekciaPrer.KodPrerus) " _
            & " LEFT JOIN dsZamestnanec ze on (ze.OsCislo = dsKorekciaPrer.ZmenaKorekciaPrer)"

    End Function

End Class
