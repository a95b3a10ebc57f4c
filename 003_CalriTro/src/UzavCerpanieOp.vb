' Reads, inserts, updates and deletes rows of the dsUzavCerpanie table, which are addressed by
' OsCislo, the closing period MesiacUzav/RokUzav, the source period MesiacZ/RokZ and TypCerp.
' CreateCisObj turns one DataRow into a UzavCerpanie, and CreateCisCollection applies it to every
' row already loaded into cisDataTable. The write methods build parameterized commands on the
' shared mDbConn connection and join its transaction when one is open. DeleteRecordUzavCerpanie
' first sends each row's Cerpanie to the Uzav record of its source period through UzavOp, then
' removes all rows of one closing period. Failures inside each Try block are rethrown as
' CDSException tagged with CN and the method name.
Imports System.Data.SqlClient

#Region " UzavCerpanieOp "

Public Class UzavCerpanieOp : Inherits CBaseClass

    ''' <summary>
    ''' Prefix for the CalledName given to CDSException, so an error from DeleteRecord is tagged
    ''' "UzavCerpanieOp-DeleteRecord".
    ''' </summary>
    Const CN As String = "UzavCerpanieOp"

#Region "Ovladanie dat. vrstvy"

    ''' <summary>
    ''' r is late-bound, so any object with an Item accessor works, not only a DataRow. A missing
    ''' column or a value that cannot be assigned to the property ends in CDSException rather than a
    ''' partly filled object.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim obj As UzavCerpanie
        Dim oEx As SqlClient.SqlException
        Dim CalledName As String

        Try
            obj = New UzavCerpanie
            obj.OsCislo = r.Item("OsCislo")
            obj.MesiacUzav = r.Item("MesiacUzav")
            obj.RokUzav = r.Item("RokUzav")
            obj.MesiacZ = r.Item("MesiacZ")
            obj.RokZ = r.Item("RokZ")
            obj.Zaevidoval = r.Item("Zaevidoval")
            obj.Cerpanie = r.Item("Cerpanie")
            obj.TypCerp = r.Item("TypCerp")
            obj.SposobEvid = r.item("SposobEvid")
        Catch oEx
            Dim sSpr As String
            sSpr = oEx.Message
            CalledName = CN & "-CreateCisObj"
            Throw New CDSException(sSpr, oEx, CalledName)
        Catch ex As Exception
            Dim sSpr As String
            sSpr = ex.Message
            CalledName = CN & "-CreateCisObj"
            Throw New CDSException(sSpr, ex, CalledName)
        End Try

        Return obj
    End Function 'CreateCisObj

    ''' <summary>
    ''' Always reports 0, whatever object is passed.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Return 0
    End Function 'ChangedObject

    ''' <summary>
    ''' Deletes one row keyed by closing month and year, OsCislo, MesiacZ, RokZ and TypCerp. It returns True
    ''' on success. Failures throw, so False is never returned.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim ret As Boolean = False
        Dim cmd As New SqlClient.SqlCommand

        cmd.Connection = mDbConn.DBConnMSS

        Dim CmdText As String
        Dim oEx As SqlClient.SqlException
        Dim CalledName As String

        Try
            ' Joins the connection's open transaction, if any, so the delete commits or rolls back
            ' with the caller's other statements.
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            CmdText = "DELETE FROM " & mTableName & " WHERE " & _
               "MesiacUzav=@MesiacUzav AND " & _
               "RokUzav=@RokUzav AND " & _
               "OsCislo=@OsCislo AND " & _
               "MesiacZ=@MesiacZ AND " & _
               "RokZ=@RokZ AND " & _
               "TypCerp=@TypCerp"

            cmd.CommandText = CmdText
            cmd.Parameters.AddWithValue("@MesiacUzav", o.MesiacUzav)
            cmd.Parameters.AddWithValue("@RokUzav", o.RokUzav)
            ' A Nothing OsCislo is sent as an empty string, because a parameter whose value is
            ' Nothing counts as not supplied and the command would fail.
            cmd.Parameters.AddWithValue("@OsCislo", If(CStr(o.OsCislo), ""))
            cmd.Parameters.AddWithValue("@MesiacZ", o.MesiacZ)
            cmd.Parameters.AddWithValue("@RokZ", o.RokZ)
            cmd.Parameters.AddWithValue("@TypCerp", If(CStr(o.TypCerp), ""))
            cmd.ExecuteNonQuery()

            ret = True

        Catch oEx
            Dim sSpr As String
            sSpr = oEx.Message
            CalledName = CN & "-DeleteRecord"
            Throw New CDSException(sSpr, oEx, CalledName)
        Catch ex As Exception
            Dim sSpr As String
            sSpr = ex.Message
            CalledName = CN & "-DeleteRecord"
            Throw New CDSException(sSpr, ex, CalledName)
        End Try
        cmd = Nothing

        Return ret
    End Function 'DeleteRecord

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sSQL As String

        sSQL = "INSERT INTO " & mTableName & " (" & _
              "OsCislo, MesiacUzav, RokUzav, MesiacZ, RokZ, Cerpanie, TypCerp, SposobEvid, Zaevidoval)" & _
              " VALUES(" & _
              "@OsCislo, @MesiacUzav, @RokUzav, @MesiacZ, @RokZ, @Cerpanie, @TypCerp, @SposobEvid, @Zaevidoval)"

        Dim ret As Boolean = False
        Dim cmd As New SqlClient.SqlCommand

        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = sSQL
        ' Insert=True makes DoplnenieParametrov add the six key parameters as well as the three
        ' value parameters, matching the nine placeholders in sSQL. This runs before the Try, so
        ' an error here reaches the caller without CDSException wrapping.
        Call DoplnenieParametrov(cmd, o, True)

        Dim oEx As SqlClient.SqlException
        Dim CalledName As String

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            cmd.ExecuteNonQuery()

            ret = True

        Catch oEx
            Dim sSpr As String
            sSpr = oEx.Message
            CalledName = CN & "-InsertRecord"
            Throw New CDSException(sSpr, oEx, CalledName)
        Catch ex As Exception
            Dim sSpr As String
            sSpr = ex.Message
            CalledName = CN & "-InsertRecord"
            Throw New CDSException(sSpr, ex, CalledName)
        End Try
        cmd = Nothing

        Return ret
    End Function


    ''' <summary>
    ''' Handles every row of employee OC for closing period mesiac/rok. A separate UzavCerpanieOp
    ''' does the loading, so this instance's WhereString and cisDataTable stay untouched.
    ''' </summary>
    Public Function DeleteRecordUzavCerpanie(ByVal OC As String, ByVal rok As Integer, ByVal mesiac As Integer) As Boolean
        Dim ret As Boolean = False
        Dim cmd As New SqlClient.SqlCommand

        cmd.Connection = mDbConn.DBConnMSS

        Try
            Dim cerpanieOp As UzavCerpanieOp
            Dim r As DataRow
            Dim ryear, rmonth As Integer
            Dim uzavRec As Uzav
            Dim uzavOpr As UzavOp

            cerpanieOp = New UzavCerpanieOp
            cerpanieOp.Init(mDbConn, False)
            ' OC is quoted by doubling apostrophes, so A'B becomes 'A''B'; rok and mesiac are
            ' Integers and concatenate as plain digits.
            cerpanieOp.WhereString = "OsCislo='" & Replace(OC, "'", "''") & "' AND RokUzav=" & rok & " AND MesiacUzav=" & mesiac
            cerpanieOp.LoadData()

            uzavOpr = New UzavOp(True)
            uzavOpr.Init(mDbConn, False, "", "", False)

            ' Each row updates the Uzav record of its source period RokZ/MesiacZ, not the closing
            ' period; rows whose TypCerp matches none of the branches are skipped.
            For Each r In cerpanieOp.cisDataTable.Rows
                If r("TypCerp") = "ZNIZENIEZAPNADCAS" Then
                    ryear = r("RokZ")
                    rmonth = r("MesiacZ")

                    uzavRec = New Uzav
                    uzavRec.OsCislo = OC
                    uzavRec.RokUzav = ryear
                    uzavRec.MesiacUzav = rmonth
                    ' The Cerpanie text is parsed to a number, multiplied by -1 and formatted
                    ' back, so a parsed value of 2.5 reaches UpdateRecordPreCerpanieInkrement as
                    ' -2.5 in the converted time format.
                    uzavRec.Pol6Uzav = HMTime.ConvertNormCasCasUzav(HMTime.DesCisloToString(HMTime.StringToDesCislo(CStr(r("Cerpanie")), -1) * -1))
                    uzavOpr.UpdateRecordPreCerpanieInkrement(uzavRec)
                    uzavRec = Nothing

                ElseIf r("TypCerp") = "NV" Or r("TypCerp") = "ZAPNADCAS" Or r("TypCerp") = "ZNIZENIENADCAS" Then
                    ryear = r("RokZ")
                    rmonth = r("MesiacZ")

                    uzavRec = New Uzav
                    uzavRec.OsCislo = OC
                    uzavRec.RokUzav = ryear
                    uzavRec.MesiacUzav = rmonth
                    uzavRec.Pol6Uzav = CStr(r("Cerpanie"))
                    uzavOpr.UpdateRecordPreCerpanieInkrement(uzavRec)
                    uzavRec = Nothing

                ElseIf r("TypCerp") = "PREPLAT" Then
                    ' A PREPLAT row whose RokZ and MesiacZ equal rok and mesiac is left out; a row
                    ' from any other period is passed on unchanged.
                    If rok <> r("RokZ") Or mesiac <> r("MesiacZ") Then
                        ryear = r("RokZ")
                        rmonth = r("MesiacZ")

                        uzavRec = New Uzav
                        uzavRec.OsCislo = OC
                        uzavRec.RokUzav = ryear
                        uzavRec.MesiacUzav = rmonth
                        uzavRec.Pol6Uzav = CStr(r("Cerpanie"))
                        uzavOpr.UpdateRecordPreCerpanieInkrement(uzavRec)
                        uzavRec = Nothing
                    End If
                End If
            Next

            uzavOpr = Nothing
            cerpanieOp = Nothing

            ' The transaction is attached only here, after all rows were read and the Uzav updates
            ' issued, because the delete below removes exactly the rows the loop used.
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            Dim CmdText As String
            ' Filters on the same OsCislo, RokUzav and MesiacUzav as the load above, so every row
            ' the loop saw is deleted regardless of TypCerp.
            CmdText = "DELETE FROM " & mTableName & " WHERE " & _
               "OsCislo=@OsCislo AND RokUzav=" & rok & " AND MesiacUzav=" & mesiac

            cmd.CommandText = CmdText
            cmd.Parameters.AddWithValue("@OsCislo", If(OC, ""))
            cmd.ExecuteNonQuery()

            ret = True

        Catch oEx As System.Data.SqlClient.SqlException
            Dim sSpr As String
            Dim CalledName As String

            sSpr = oEx.Message
            CalledName = CN & "-DeleteRecordUzavCerpanie"
            Throw New CDSException(sSpr, oEx, CalledName)
        Catch ex As Exception
            Dim sSpr As String
            Dim CalledName As String

            sSpr = ex.Message
            CalledName = CN & "-DeleteRecordUzavCerpanie"
            Throw New CDSException(sSpr, ex, CalledName)
        End Try
        cmd = Nothing

        Return ret
    End Function 'DeleteRecordUzavCerpanie


    ''' <summary>
    ''' Updates Cerpanie, SposobEvid and Zaevidoval of one row keyed like DeleteRecord. It returns True on success, and failures throw.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sSQL As String
        sSQL = "UPDATE " & mTableName & " SET " & _
           "Cerpanie=@Cerpanie, SposobEvid=@SposobEvid, Zaevidoval=@Zaevidoval" & _
           " WHERE " & _
           "MesiacUzav=@MesiacUzav AND " & _
           "RokUzav=@RokUzav AND " & _
           "OsCislo=@OsCislo AND " & _
           "MesiacZ=@MesiacZ AND " & _
           "RokZ=@RokZ AND " & _
           "TypCerp=@TypCerp"

        Dim ret As Boolean = False
        ' The six key parameters are added here with AddWithValue, with Nothing strings replaced
        ' by empty ones as in DeleteRecord.
        Dim cmd As New SqlClient.SqlCommand(sSQL, mDbConn.DBConnMSS)
        cmd.Parameters.AddWithValue("@MesiacUzav", o.MesiacUzav)
        cmd.Parameters.AddWithValue("@RokUzav", o.RokUzav)
        cmd.Parameters.AddWithValue("@OsCislo", If(CStr(o.OsCislo), ""))
        cmd.Parameters.AddWithValue("@MesiacZ", o.MesiacZ)
        cmd.Parameters.AddWithValue("@RokZ", o.RokZ)
        cmd.Parameters.AddWithValue("@TypCerp", If(CStr(o.TypCerp), ""))
        ' False keeps DoplnenieParametrov from adding the key parameters a second time, which
        ' would duplicate names like @OsCislo on the same command.
        Call DoplnenieParametrov(cmd, o, False)

        Dim oEx As SqlClient.SqlException
        Dim CalledName As String

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            cmd.ExecuteNonQuery()
            ret = True

        Catch oEx
            Dim sSpr As String
            sSpr = oEx.Message
            CalledName = CN & "-UpdateRecord"
            Throw New CDSException(sSpr, oEx, CalledName)
        Catch ex As Exception
            Dim sSpr As String
            sSpr = ex.Message
            CalledName = CN & "-UpdateRecord"
            Throw New CDSException(sSpr, ex, CalledName)
        End Try
        cmd = Nothing

        Return ret
    End Function 'UpdateRecord

    ''' <summary>
    ''' Adds the key parameters only when Insert is True; the values Cerpanie, SposobEvid and
    ''' Zaevidoval always.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As UzavCerpanie, ByVal Insert As Boolean)
        ' Callers pass o as Object, so it is converted to UzavCerpanie at the call.
        If Insert = True Then
            ' Parameters.Add(name, value) adds each value directly, without the Nothing-to-empty
            ' substitution that DeleteRecord and UpdateRecord apply to their keys.
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
            cmd.Parameters.Add("@RokUzav", o.RokUzav)
            cmd.Parameters.Add("@MesiacUzav", o.MesiacUzav)
            cmd.Parameters.Add("@RokZ", o.RokZ)
            cmd.Parameters.Add("@MesiacZ", o.MesiacZ)
            cmd.Parameters.Add("@TypCerp", o.TypCerp)
        End If
        cmd.Parameters.Add("@Cerpanie", o.Cerpanie)
        cmd.Parameters.Add("@SposobEvid", o.SposobEvid)
        cmd.Parameters.Add("@Zaevidoval", o.Zaevidoval)
    End Sub 'DoplnenieParametrov

#End Region

    ''' <summary>
    ''' Builds a new Collection from whatever LoadData last put into cisDataTable. An empty table
    ''' gives an empty Collection, and a failing row stops the loop with the CDSException from
    ''' CreateCisObj.
    ''' </summary>
    Public Overloads Overrides Function CreateCisCollection() As Collection
        'vytvori cis. kolekciu
        Dim rPostup As DataRow
        Dim uzavRec As UzavCerpanie
        Dim ret_val As New Collection

        'naplnime kolekciu
        For Each rPostup In cisDataTable.Rows
            uzavRec = Me.CreateCisObj(rPostup)
            ret_val.Add(uzavRec)
        Next

        Return ret_val
    End Function 'CreateCisCollection


#Region " Constructor "

    ''' <summary>
    ''' Sets mTableName, which every SQL string in this class concatenates, and starts with no
    ''' filter in mWhereString.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'inicializacia premennych

        mTableName = "dsUzavCerpanie"
        mWhereString = ""

    End Sub


#End Region

End Class
#End Region
