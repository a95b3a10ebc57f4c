' Reads and writes rows of the dsZamPrCinn table, where each row records one activity entry per
' personal number (OsCislo) and date. CreateCisObj maps a result row to a ZamPrCinn, and
' CreateCisCollection applies it to every row of the inherited cisDataTable. The insert, update
' and delete methods build SqlCommands on the shared mDbConn connection and join its open
' transaction when there is one. Insert and update fill their parameters through
' DoplnenieParametrov, so NULL handling matches CreateCisObj in both directions. Any failure
' inside a Try is rethrown as CDSException, tagged with CN and the method name.
Imports System.Data.SqlClient

Public Class ZamPrCinnOp
    Inherits CBaseClass


    ''' <summary>
    ''' Prefix for the source tag of every CDSException thrown here, e.g.
    ''' "ZamPrCinnOp-InsertRecord".
    ''' </summary>
    Const CN As String = "ZamPrCinnOp"


    Private mNacitatDoplneneStlpce As Boolean
    ''' <summary>
    ''' Join query text from ClassSQL; only the Boolean constructor sets it, so after New() it stays
    ''' Nothing.
    ''' </summary>
    Public SQLOp As String

#Region "Vytvorenie objektu na zaklade udajov z DB"

    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim q As ZamPrCinn

        Try
            q = New ZamPrCinn
            q.IDZamPrCinn = r("IDZamPrCinn")
            q.OsCislo = r("OsCislo")
            q.DatumPrCinn = r("DatumPrCinn")
            ' Appending "" turns DBNull into "", so the string fields never hold DBNull; on save
            ' an empty KodPracCinn or ZmenaPrCinn goes back as NULL, but PoznPrCinn is written as
            ' ''.
            q.KodPracCinn = r("KodPracCinn") & ""
            ' NULL becomes -1; DoplnenieParametrov writes -1 back as NULL, so a row read and saved
            ' unchanged keeps its NULL IDPrac.
            q.IDPrac = IIf(r("IDPrac") Is DBNull.Value, -1, r("IDPrac"))
            q.TrvaniePrCinn = IIf(r("TrvaniePrCinn") Is DBNull.Value, Nothing, r("TrvaniePrCinn"))
            q.PoznPrCinn = r("PoznPrCinn") & ""
            q.ZmenaPrCinn = r("ZmenaPrCinn") & ""

            If mNacitatDoplneneStlpce Then


            End If

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "CreateCisObj")
        End Try

        Return q
    End Function

    Public Function KontrolaDuplicity(ByVal o As ZamPrCinn) As Boolean
        Dim ret As Boolean

        Return ret

End Function


#End Region

#Region "Vsetky metody pre pracu s DB"

    'INSERT
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim SQLInsert As String

        ' Insert and identity query run as one batch; ExecuteScalar returns the first cell, the
        ' new IDZamPrCinn from SCOPE_IDENTITY.
        SQLInsert = "INSERT INTO " & mTableName & " (OsCislo, DatumPrCinn, KodPracCinn, IDPrac, TrvaniePrCinn, PoznPrCinn, ZmenaPrCinn) " & _
                    "VALUES(@OsCislo, @DatumPrCinn, @KodPracCinn, @IDPrac, @TrvaniePrCinn, @PoznPrCinn, @ZmenaPrCinn);" & _
                    "SELECT SCOPE_IDENTITY() FROM " & mTableName
        Dim ret As Boolean = False

        Dim cmd As New SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS        'set the connection
        cmd.CommandText = SQLInsert                   'set the SQL - used to select
        ' Runs before the Try, so an error while building parameters (for example, o not being a
        ' ZamPrCinn) escapes without the CDSException wrapper.
        DoplnenieParametrov(cmd, o, True)
        Try
            ' A SqlCommand on a connection with a pending transaction must be given that
            ' transaction, or execution fails.
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ' The scalar is converted to Integer and returned through the ByRef ID.
            ID = cmd.ExecuteScalar()
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "InsertRecord")
        End Try
        cmd = Nothing
        ' The result is True whenever the method returns, because every failure throws.
        Return ret
    End Function

    'UPDATE
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim SQLUpdate As String
        ' All seven data columns are overwritten; the row is chosen by the IDZamPrCinn already
        ' stored in o.
        SQLUpdate = "UPDATE " & mTableName & _
                    " SET " & _
                    "OsCislo=@OsCislo," & _
                    "DatumPrCinn=@DatumPrCinn," & _
                    "KodPracCinn=@KodPracCinn," & _
                    "IDPrac=@IDPrac," & _
                    "TrvaniePrCinn=@TrvaniePrCinn," & _
                    "PoznPrCinn=@PoznPrCinn," & _
                    "ZmenaPrCinn=@ZmenaPrCinn " & _
                    " WHERE IDZamPrCinn = " & o.IDZamPrCinn

        Dim ret As Boolean = False

        Dim cmd As New SqlCommand(SQLUpdate, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "UpdateRecord")
        End Try
        cmd = Nothing
        Return ret
    End Function

    'DELETE
    Public Function DeleteRecordPodlaOSCisla(ByVal OsCislo As String) As Boolean
        Dim SQLdelete As String
        Dim ret As Boolean = False

        Dim cmd As New SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS        'set the connection

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ' Removes every entry for the personal number, not just one row; a Nothing OsCislo is
            ' sent as "".
            SQLdelete = "DELETE FROM " & mTableName & "  WHERE OsCislo = @OsCislo"
            cmd.CommandText = SQLdelete              'set the SQL - used to select
            cmd.Parameters.AddWithValue("@OsCislo", OsCislo & "")
            cmd.ExecuteNonQuery()
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecordPodlaOSCisla")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecordPodlaOSCisla")
        End Try

        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Empty values become SQL NULL: IDPrac 0 or -1, an empty KodPracCinn or ZmenaPrCinn, and a duration
    ''' equal to Nothing. OsCislo and DatumPrCinn are always sent as they are, and PoznPrCinn as a string.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamPrCinn, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@DatumPrCinn", o.DatumPrCinn)
        ' Both 0 and -1 count as "no workplace", so either one is stored as NULL.
        If o.IDPrac = 0 OrElse o.IDPrac = -1 Then cmd.Parameters.Add("@IDPrac", DBNull.Value) Else cmd.Parameters.Add("@IDPrac", o.IDPrac)
        If o.KodPracCinn = "" Then cmd.Parameters.Add("@KodPracCinn", DBNull.Value) Else cmd.Parameters.Add("@KodPracCinn", o.KodPracCinn)
        If o.TrvaniePrCinn = Nothing Then cmd.Parameters.Add("@TrvaniePrCinn", DBNull.Value) Else cmd.Parameters.Add("@TrvaniePrCinn", CGlobalLibrary.OnlyTimeDB(o.TrvaniePrCinn))
        cmd.Parameters.Add("@PoznPrCinn", o.PoznPrCinn & "")
        If o.ZmenaPrCinn = "" Then cmd.Parameters.Add("@ZmenaPrCinn", DBNull.Value) Else cmd.Parameters.Add("@ZmenaPrCinn", o.ZmenaPrCinn)

    End Sub

    'DELETE - IDZamPrCinn
    Public Function DeleteRecordID(ByVal IDZamPrCinn As Integer) As Boolean
        Dim ret As Boolean = False
        Dim SQLdelete As String
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS        'set the connection

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ' The key is the integer IDZamPrCinn; deleting an absent ID affects no rows and still
            ' returns True.
            SQLdelete = "DELETE FROM dsZamPrCinn WHERE IDZamPrCinn = " & IDZamPrCinn
            cmd.CommandText = SQLdelete              'set the SQL - used to select
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecordID")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecordID")
        End Try

        cmd = Nothing
        Return ret
    End Function

#End Region

    ''' <summary>
    ''' Builds one ZamPrCinn per row of cisDataTable, in row order; an empty table gives an empty
    ''' Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim cis As Collection, cisRow As DataRow, ss As ZamPrCinn

        cis = New Collection

        For Each cisRow In cisDataTable.Rows
            ss = CType(CreateCisObj(cisRow), ZamPrCinn)
            cis.Add(ss)
        Next

        Return cis
    End Function


    Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
        mTableName = "dsZamPrCinn"
        mOrderString = ""
        mWhereString = ""
        ' Kept for CreateCisObj; the parameterless constructor leaves it False.
        mNacitatDoplneneStlpce = NacitatDoplneneStlpce
        SQLOp = ClassSQL()
    End Sub

    Public Sub New()
        mTableName = "dsZamPrCinn"
        mOrderString = ""
        mWhereString = ""
    End Sub

    Private Function ClassSQL() As String
        Dim s As String
        ' Sviatok, Den and TrvanieCislo are constant placeholder columns, so the result has the
        ' full column set without their values coming from a table.
        s = "SELECT d.IDZamPrCinn, '' as Sviatok, '' as Den, d.DatumPrCinn, p.KodPrac as KodPrac, d.IDPrac, p.NazovPrac, d.KodPracCinn, pc.NazovPracCinn, " & _
                        "d.TrvaniePrCinn, d.PoznPrCinn, d.ZmenaPrCinn, 0.0 as TrvanieCislo, d.OsCislo, z.Titul_p, " & _
                        "z.Meno, z.Priezvisko, z.Titul_z, " & _
                        " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' + " & _
                        " isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, z.KodOrg, o.NazovOrg, " & _
                        " rtrim(ltrim(isnull(zz.Titul_p,'') + ' ' + " & _
                        " isnull(zz.Priezvisko,'') + ' ' + isnull(zz.Meno,'') + ' ' + isnull(zz.Titul_z,''))) as PriezviskoMenoZmena " & _
                 " FROM dsZamPrCinn d " & _
                 "  left join dsPracovisko p on (p.IDPrac=d.IDPrac) " & _
                 "  left join dsPracCinn pc on (pc.KodPracCinn=d.KodPracCinn) " & _
                 "  left join dsZamestnanec z on (z.OsCislo=d.OsCislo) " & _
                 "  left join dsZamestnanec zz on (zz.OsCislo=d.ZmenaPrCinn) " & _
                 "  left join dsOrgStrukt o on (o.KodOrg=z.KodOrg) "
        Return s
    End Function

End Class
