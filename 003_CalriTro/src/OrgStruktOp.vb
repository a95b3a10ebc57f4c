' Maintains the dsOrgStrukt table of organisation units keyed by KodOrg, mapping its rows to
' OrgStrukt objects and writing them with parameterized SQL. All commands run on the shared
' mDbConn connection and join its open transaction when there is one. ChangedObject compares a
' stored row with an object. OpravaKodu changes a unit's code by running InsertRecord, the
' reference updates on dsZamestnanec and dsZamOrg, and DeleteRecord in a fixed order. Failures are
' rethrown as CDSException tagged with a class-and-method string.
Imports System.Data.SqlClient

Public Class OrgStruktOp
    Inherits CBaseClass
    Private Const CN As String = "OrgStruktOp"
    Private mNacitatDoplneneStlpce As Boolean


    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim nov As OrgStrukt
        Try
            nov = New OrgStrukt
            nov.KodOrg = CStr(r("KodOrg"))
            ' A NULL NazovOrg becomes "" through & "", while a NULL KodOrg makes CStr fail and is
            ' rethrown as CDSException.
            nov.NazovOrg = CStr(r("NazovOrg") & "")


        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OrgStruktOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OrgStruktOp-CreateCisObj")
        End Try
        Return nov

    End Function

    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        'kontroluje ci uz objekt v tabulke existuje a ak ano ci nema rovombo kodu ale ine udaje
        Dim selstr As String
        ' Result codes are 0 when the stored row matches obj, -1 when it differs and -2 when no
        ' row has that code. For example, a stored (A1, "Sklad") checked against obj (A1, "Sklad
        ' 2") yields -1.
        Dim v As Integer = 0
        Dim cmd As SqlCommand
        selstr = "SELECT * FROM " & "dsOrgStrukt" & " WHERE " & "KodOrg" & _
                 "=@KodOrg"
        cmd = New SqlCommand(selstr, Me.mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodOrg", obj.KodOrg & "")
        If Not mDbConn.DBTransMSS Is Nothing Then
            cmd.Transaction = mDbConn.DBTransMSS
        End If
        Dim myReader As SqlDataReader = Nothing
        Try
            myReader = cmd.ExecuteReader()
            If myReader.Read = False Then
                v = -2
            Else
                If myReader.Item("KodOrg") <> obj.KodOrg Then v = -1
                ' A NULL name reads as "", so it matches an object whose NazovOrg is empty.
                If myReader.Item("NazovOrg") & "" <> obj.NazovOrg Then v = -1
            End If
            myReader.Close()
            cmd = Nothing

        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OrgStruktOp-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OrgStruktOp-ChangedValues")
        Finally
            ' Closes the reader when an exception skipped the Close inside Try. Without MARS, an
            ' open reader blocks further commands on the same connection.
            If Not myReader Is Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
        End Try
        Return v
    End Function
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        'vymaze objekt  z tabulky DS podla zadaneho objektu
        Dim cmd As SqlCommand
        Dim v As Boolean = False
        cmd = New SqlCommand("DELETE FROM " & "dsOrgStrukt" & " WHERE " & _
                             "KodOrg" & " = @KodOrg", mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodOrg", o.KodOrg & "")
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            ' Only the delete applies the configured CmdTimeout from mDbConn.Nastavenia; the other
            ' commands keep the SqlCommand default.
            cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            cmd.ExecuteNonQuery()
            v = True
        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OrgStruktOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OrgStruktOp-DeleteRecord")
        End Try
        cmd = Nothing
        Return v
    End Function
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        'vloz novy zaznam do PDS
        'kedze do PDS mozu prist akekolvek zaznamy sn IP stlpcami mi treba vlozit zaznam tak cako ho nasiel
        Dim inssql As String = "INSERT INTO dsOrgStrukt " & _
                               " (KodOrg, NazovOrg) " & _
                               "  VALUES (@KodOrg, " & _
                               " @NazovOrg) "

        Dim v As Boolean = False

        Dim cmd As New SqlCommand
        cmd.Connection = Me.mDbConn.DBConnMSS
        cmd.CommandText = inssql
        cmd.Parameters.Add("@KodOrg", o.KodOrg)
        cmd.Parameters.Add("@NazovOrg", o.NazovOrg)


        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            cmd.ExecuteNonQuery()
            v = True
        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OrgStruktOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OrgStruktOp-InsertRecord")
        End Try
        cmd = Nothing
        Return v
    End Function
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        'vola update na zmenenie zaznamejk v DS
        Dim updatesql As String = "UPDATE dsOrgStrukt SET " & _
                                  " NazovOrg=@NazovOrg  "
        ' The key appears only in the WHERE clause, so this update cannot change KodOrg; code
        ' changes go through OpravaKodu.
        updatesql += "  WHERE KodOrg = @KodOrg"


        Dim v As Boolean = False

        Dim cmd As SqlCommand
        cmd = New SqlCommand(updatesql, Me.mDbConn.DBConnMSS)
        cmd.Parameters.Add("@NazovOrg", o.NazovOrg)
        cmd.Parameters.Add("@KodOrg", o.KodOrg & "")


        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            cmd.ExecuteNonQuery()
            v = True
        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OrgStruktOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OrgStruktOp-UpdateRecord")
        End Try
        cmd = Nothing
        Return v
    End Function
    ''' <summary>
    ''' Repoints every dsZamestnanec row from the code o.KodOrg currently holds to NovyKod, so o
    ''' must still carry the old code when this is called. Zero matching rows is not an error.
    ''' </summary>
    Public Function UpdateDSzamestnanec(ByVal o As Object, ByVal NovyKod As String) As Boolean
        'vola update na dsZamestnanec 
        Dim updatesql As String = "UPDATE dsZamestnanec SET " & _
                                  "kodOrg=@KodOrg" & _
                                  " WHERE KodOrg = @StaryKodOrg"

        Dim v As Boolean = False
        Dim cmd As SqlCommand
        cmd = New SqlCommand(updatesql, Me.mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodOrg", NovyKod)
        cmd.Parameters.Add("@StaryKodOrg", o.KodOrg & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            cmd.ExecuteNonQuery()
            v = True
        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OrgStruktOp-UpdateDSzamestnanec")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OrgStruktOp-UpdateDSzamestnanec")

        End Try
        cmd = Nothing
        Return v
    End Function

    ''' <summary>
    ''' Does the same repointing for dsZamOrg and has the same requirement that o still holds the
    ''' old code.
    ''' </summary>
    Public Function UpdateDSzamorg(ByVal o As Object, ByVal NovyKod As String) As Boolean
        'vola update na zmenenie organizacnej struktury v DS dsZamorg 
        Dim updatesql As String = "UPDATE dsZamOrg SET " & _
                                  "kodOrg=@KodOrg" & _
                                  " WHERE KodOrg = @StaryKodOrg"

        Dim v As Boolean = False
        Dim cmd As SqlCommand
        cmd = New SqlCommand(updatesql, Me.mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodOrg", NovyKod)
        cmd.Parameters.Add("@StaryKodOrg", o.KodOrg & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            cmd.ExecuteNonQuery()
            v = True
        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OrgStruktOp-UpdateDSzamestnanec")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OrgStruktOp-UpdateDSzamestnanec")

        End Try
        cmd = Nothing
        Return v
    End Function

    ''' <summary>
    ''' Copies the unit under NovyKod first, moves the dependent rows to it, and only then deletes
    ''' the old row. As a result, the referencing tables are not left pointing at a code with no
    ''' dsOrgStrukt row. No transaction is opened here, so the steps are atomic only when the caller
    ''' has opened DBTransMSS on mDbConn.
    ''' </summary>
    Public Function OpravaKodu(ByVal Org As OrgStrukt, ByVal NovyKod As String) As Boolean
        'oprava kodu orgstruktury 
        Dim org_kod As String = Org.KodOrg
        Dim v As Boolean = False
        Try
            ' InsertRecord reads the code from Org, so the new code is set temporarily. For
            ' example, renaming A1 to B1 inserts (B1, name) here.
            Org.KodOrg = NovyKod
            If Not InsertRecord(Org) Then Return False

            ' The old code is restored because the update methods search by Org.KodOrg, which is
            ' A1 in the example.
            Org.KodOrg = org_kod
            UpdateDSzamestnanec(Org, NovyKod)
            'Plnenia u ds su osobitne
            If Nastavenia.DB_ZamPrava Then UpdateDSzamorg(Org, NovyKod)
            Org.KodOrg = org_kod
            ' DeleteRecord also keys on Org.KodOrg, so it removes the original A1 row after its
            ' references have moved to B1.
            DeleteRecord(Org)
            v = True

        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OrgStruktOp-OpravaKodu")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OrgStruktOp-OpravaKodu")
        End Try
        Return v
    End Function
    Public Sub New()
        MyBase.New()
        Me.mTableName = "dsOrgStrukt"
        Me.mOrderString = "KodOrg"
        Me.mWhereString = ""
    End Sub
End Class
