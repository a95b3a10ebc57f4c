' Reads and writes notes in the dsPoznamka table over the shared connection mDbConn, and enlists
' each command in mDbConn.DBTransMSS whenever that transaction is open. CreateCisObj turns one row
' into a Poznamka and maps NULL link IDs to 0. DoplnenieParametrov does the reverse for insert and
' update: it sends 0 links and empty note text as NULL, so values round-trip. ClassSQLPozn
' supplies the SELECT that joins the employee's name, and ChangedObject reuses it to check whether
' a note still exists. Every failure is rethrown as CDSException tagged with the method name.
Imports System.Data.SqlClient
Public Class PoznamkaOp
    Inherits CBaseClass

    Private Const CN As String = "PoznamkaOp"

    Private mNacitatDoplneneStlpce As Boolean

    ''' <summary>
    ''' Columns are read by name through late binding, so r may be a DataRow or an open
    ''' SqlDataReader. Appending "" turns DBNull into an empty string before conversion. The three
    ''' date columns and ZaevidovalPozn get no such guard, so a NULL there fails its conversion and
    ''' surfaces as a CDSException.
    ''' </summary>
    Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim p As New Poznamka
            p.IDPozn = CInt(r("IDPozn") & "")
            p.OsCislo = CStr(r("OsCislo") & "")
            p.DatumPozn = CDate(r("DatumPozn"))
            p.CasPozn = CDate(r("CasPozn"))
            p.TextPozn = CStr(r("TextPozn") & "")
            ' A NULL link is held as 0, and DoplnenieParametrov writes 0 back as NULL, so a real
            ' link ID of 0 cannot be stored.
            If (r("IDVstup") Is DBNull.Value) Then
                p.IDVstup = 0
            Else
                p.IDVstup = r("IDVstup")
            End If
            If (r("IDKorekcia") Is DBNull.Value) Then
                p.IDKorekcia = 0
            Else
                p.IDKorekcia = r("IDKorekcia")
            End If
            If (r("IDIne") Is DBNull.Value) Then
                p.IDIne = 0
            Else
                p.IDIne = r("IDIne")
            End If
            p.Typ = CStr(r("Typ") & "")
            p.ZaevidovalPozn = CStr(r("ZaevidovalPozn"))
            p.ZaevidovalPoznDatCas = CDate(r("ZaevidovalPoznDatCas"))

            If Me.mNacitatDoplneneStlpce Then
            End If
            Return p
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-CreateCisObj")
        End Try
    End Function

    ''' <summary>
    ''' Returns -2 when no row with obj.IDPozn exists and 0 otherwise. The found row is only passed
    ''' through CreateCisObj and not compared with obj, so a row that cannot be converted raises a
    ''' CDSException.
    ''' </summary>
    Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim sSql As String
        Dim dbcomPom As SqlCommand
        Dim dbdr As SqlDataReader = Nothing
        Dim iRetCode As Integer
        iRetCode = 0
        sSql = Me.ClassSQLPozn & "  WHERE IDPozn=" & obj.IDPozn
        dbcomPom = New SqlCommand(sSql, mDbConn.DBConnMSS)
        ' ADO.NET refuses to run a command on a connection with a pending local transaction unless
        ' the command is enlisted in it, so the shared transaction is attached whenever one is
        ' open.
        If Not (mDbConn.DBTransMSS Is Nothing) Then  ' caka to na vykoannie prikazov v ramci 1 transakcie? 
            dbcomPom.Transaction = mDbConn.DBTransMSS
        End If
        Try
            dbdr = dbcomPom.ExecuteReader
            If Not dbdr.Read Then
                iRetCode = -2
            Else
                Me.CreateCisObj(dbdr)
            End If
            dbdr.Close()
            dbcomPom = Nothing
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-ChangedValues")
        Finally
            If Not (dbdr Is Nothing) Then
                dbdr.Close()
            End If
        End Try
        Return iRetCode
    End Function

    ''' <summary>Used to delete a record.</summary>
    Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        ' Deletes the single note with o.IDPozn and returns True whenever the statement runs, even
        ' if no row matched. Any failure is rethrown, so False is never returned.
        Dim sSql As String
        Dim dbComm As SqlCommand
        Dim bRetCode As Boolean = False
        dbComm = New SqlCommand
        dbComm.Connection = mDbConn.DBConnMSS
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                dbComm.Transaction = mDbConn.DBTransMSS
            End If

            sSql = "DELETE " & _
                    "FROM dsPoznamka " & _
                    "WHERE IDPozn = " & o.IDPozn
            dbComm.CommandText = sSql
            dbComm.ExecuteNonQuery()
            bRetCode = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-DeleteRecord")
        End Try

        dbComm = Nothing
        Return bRetCode
    End Function

    ''' <summary>
    ''' Removes every note of one OsCislo in a single statement. Appending "" sends a Nothing
    ''' argument as an empty string rather than leaving the parameter without a value.
    ''' </summary>
    Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String) As Boolean
        Dim sSql As String
        Dim dbComm As SqlCommand
        Dim bRetCode As Boolean = False
        dbComm = New SqlCommand
        dbComm.Connection = mDbConn.DBConnMSS
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                dbComm.Transaction = mDbConn.DBTransMSS
            End If

            sSql = "DELETE " & _
                    "FROM dsPoznamka " & _
                    "WHERE OsCislo = @OsCislo"
            dbComm.CommandText = sSql
            dbComm.Parameters.Add("@OsCislo", OsCislo & "")
            dbComm.ExecuteNonQuery()
            bRetCode = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-DeleteRecordPodlaOsCisla")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-DeleteRecordPodlaOsCisla")
        End Try

        dbComm = Nothing
        Return bRetCode
    End Function

    ''' <summary>
    ''' Inserts the note and returns its new identity through ID. SELECT SCOPE_IDENTITY() FROM the
    ''' table yields that identity once per table row, and ExecuteScalar keeps the first column of
    ''' the first row. For example, with 3 notes present it reads 3 equal values and returns the new
    ''' key.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim sSql As String
        Dim dbComm As SqlCommand
        Dim bRetCode As Boolean

        sSql = "INSERT INTO " & mTableName & _
               " (OsCislo,DatumPozn,CasPozn,TextPozn,IDVstup,IDKorekcia,IDIne,Typ,ZaevidovalPozn,ZaevidovalPoznDatCas) " & _
               " VALUES(@OsCislo,@DatumPozn,@CasPozn,@TextPozn,@IDVstup,@IDKorekcia,@IDIne,@Typ,@ZaevidovalPozn,@ZaevidovalPoznDatCas);SELECT SCOPE_IDENTITY() FROM " & mTableName
        bRetCode = False
        dbComm = New SqlCommand
        dbComm.Connection = mDbConn.DBConnMSS
        dbComm.CommandText = sSql
        Me.DoplnenieParametrov(dbComm, o, True)

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                dbComm.Transaction = mDbConn.DBTransMSS
            End If
            ID = CInt(dbComm.ExecuteScalar())
            bRetCode = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-InsertRecord")
        End Try
        dbComm = Nothing
        Return bRetCode
    End Function

    ''' <summary>
    ''' Overwrites all ten data columns of the row with o.IDPozn; link IDs of 0 become NULL.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim dbComm As SqlCommand
        Dim bRetCode As Boolean

        sSql = "UPDATE " & mTableName & " SET" & _
               " OsCislo=@OsCislo,DatumPozn=@DatumPozn,CasPozn=@CasPozn,TextPozn=@TextPozn,IDVstup=@IDVstup,IDKorekcia=@IDKorekcia,IDIne=@IDIne,Typ=@Typ,ZaevidovalPozn=@ZaevidovalPozn,ZaevidovalPoznDatCas=@ZaevidovalPoznDatCas  WHERE IDPozn = " & o.IDPozn
        bRetCode = False
        dbComm = New SqlCommand(sSql, mDbConn.DBConnMSS)
        Me.DoplnenieParametrov(dbComm, o, False)
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                dbComm.Transaction = mDbConn.DBTransMSS
            End If
            dbComm.ExecuteNonQuery()
            bRetCode = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-UpdateRecord")
        End Try
        dbComm = Nothing
        Return bRetCode
    End Function
    ''' <summary>
    ''' Updates only the person, date, time, text and registration columns, leaving IDVstup,
    ''' IDKorekcia, IDIne and Typ as stored. DoplnenieParametrov still adds all ten parameters, and
    ''' SQL Server accepts the ones the statement does not reference.
    ''' </summary>
    Function UpdateRecordFrmPozn(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim dbComm As SqlCommand
        Dim bRetCode As Boolean

        sSql = "UPDATE " & mTableName & " SET" & _
               " OsCislo=@OsCislo,DatumPozn=@DatumPozn,CasPozn=@CasPozn,TextPozn=@TextPozn,ZaevidovalPozn=@ZaevidovalPozn,ZaevidovalPoznDatCas=@ZaevidovalPoznDatCas  WHERE IDPozn = " & o.IDPozn
        bRetCode = False
        dbComm = New SqlCommand(sSql, mDbConn.DBConnMSS)
        Me.DoplnenieParametrov(dbComm, o, False)
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                dbComm.Transaction = mDbConn.DBTransMSS
            End If
            dbComm.ExecuteNonQuery()
            bRetCode = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PoznamkaOp-UpdateRecord")
        End Try
        dbComm = Nothing
        Return bRetCode
    End Function
    ''' <summary>
    ''' Binds the ten named parameters shared by InsertRecord, UpdateRecord and UpdateRecordFrmPozn.
    ''' The Object that callers pass is converted to Poznamka on the call.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As Poznamka, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@DatumPozn", o.DatumPozn)
        cmd.Parameters.Add("@CasPozn", CGlobalLibrary.OnlyTimeDB(o.CasPozn))
        ' In Visual Basic a Nothing string equals "", so both Nothing and empty text are stored as
        ' NULL, and CreateCisObj reads them back as "".
        If o.TextPozn = "" Then
            cmd.Parameters.Add("@TextPozn", DBNull.Value)
        Else
            cmd.Parameters.Add("@TextPozn", o.TextPozn)
        End If
        If o.IDVstup = 0 Then
            cmd.Parameters.Add("@IDVstup", DBNull.Value)
        Else
            cmd.Parameters.Add("@IDVstup", o.IDVstup)
        End If
        If o.IDKorekcia = 0 Then
            cmd.Parameters.Add("@IDKorekcia", DBNull.Value)
        Else
            cmd.Parameters.Add("@IDKorekcia", o.IDKorekcia)
        End If
        If o.IDIne = 0 Then
            cmd.Parameters.Add("@IDIne", DBNull.Value)
        Else
            cmd.Parameters.Add("@IDIne", o.IDIne)
        End If
        ' Typ is stored as an empty string rather than NULL, and the object itself is changed, so
        ' the caller sees "" afterwards.
        If o.Typ Is Nothing Then o.Typ = ""
        cmd.Parameters.Add("@Typ", o.Typ)
        cmd.Parameters.Add("@ZaevidovalPozn", o.ZaevidovalPozn)
        cmd.Parameters.Add("@ZaevidovalPoznDatCas", o.ZaevidovalPoznDatCas)
    End Sub
    ''' <summary>
    ''' Builds one Poznamka per row of cisDataTable, in row order, with the same mapping as single
    ''' reads.
    ''' </summary>
    Overrides Function CreateCisCollection() As Microsoft.VisualBasic.Collection
        Dim col As New Microsoft.VisualBasic.Collection
        For Each dbdr As DataRow In cisDataTable.Rows
            Dim o As Poznamka = CreateCisObj(dbdr)
            col.Add(o)
        Next
        Return col
    End Function
    Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
        MyBase.New()
        mTableName = "dsPoznamka"
        mWhereString = ""
        Me.mNacitatDoplneneStlpce = NacitatDoplneneStlpce
    End Sub

    Public Sub New()
        MyBase.New()
        mTableName = "dsPoznamka"
        mWhereString = ""
        Me.mNacitatDoplneneStlpce = False
    End Sub

    ''' <summary>
    ''' Selects every note column plus the employee's name fields. The LEFT JOIN keeps notes whose
    ''' OsCislo has no dsZamestnanec row and leaves those fields NULL. PriezviskoMeno joins the
    ''' front title, surname, name and trailing title with single spaces, treats NULL parts as empty
    ''' and trims both ends. For example, with only surname A and name B set, ' A B ' becomes 'A B'.
    ''' </summary>
    Public Function ClassSQLPozn() As String
        Return "SELECT dsPoznamka.*, z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, z.KodOrg as KodOrg " & _
        " FROM  dsPoznamka " & _
        " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsPoznamka.OsCislo)"
    End Function


End Class
