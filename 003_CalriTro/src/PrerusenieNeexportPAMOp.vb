' Stores lists of PAM codes for each KodOrg as key/value rows in dsParam and moves them to and
' from a three-column DataTable. Each list is one row whose KodParam is XNePAM_ followed by a
' counter and whose HodnotaParam is the KodOrg followed by the codes, all separated by |.
' NacitajNeexportPAM reads those rows into the table with the codes comma-separated, and
' DeleteInsert replaces all of them from the table. PrerusenieNeexportPAM is the object form of
' one table row.
Imports System.Data.SqlClient

Public Class PrerusenieNeexportPAM
    Private mPC As Integer
    Private mKodOrg As String
    Private mPrerusenia As String

    Public Property PC() As Integer
        Get
            Return mPC
        End Get
        Set(ByVal Value As Integer)
            mPC = Value
        End Set
    End Property

    Public Property KodOrg() As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
        End Set
    End Property
    Public Property Prerusenia() As String
        Get
            Return mPrerusenia
        End Get
        Set(ByVal Value As String)
            mPrerusenia = Value
        End Set
    End Property

#Region " New "
    ''' <summary>
    ''' Text properties start as empty strings rather than Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Prerusenia = ""
        Me.KodOrg = ""
    End Sub

#End Region

End Class

Public Class PrerusenieNeexportPAMOp
    Inherits CBaseClass
    Private Const CN As String = "PrerusenieNeexportPAMOp"

    ''' <summary>
    ''' Appends one table row per stored list and creates t first when the caller passes Nothing;
    ''' existing rows are kept. A non-empty KodOrg narrows the search to values that start with it,
    ''' with quotes doubled for the SQL literal.
    ''' </summary>
    Public Function NacitajNeexportPAM(ByVal KodOrg As String, ByRef t As DataTable) As Object
        Dim r As DataRow
        Dim rNew As DataRow
        Dim valStrOdd As String
        Dim valStrOdd2 As String
        Dim MS() As String

        If t Is Nothing Then
            VytvorTableNeexportPAM(t)
        End If
        Dim obj As New DobaInepriplOp
        obj.Init(mDbConn, False, "", "", False)

        If KodOrg <> "" Then
            obj.WhereString = "KodParam like 'XNePAM_%' AND HodnotaParam like '" & Replace(KodOrg, "'", "''") & "%'"
        Else
            obj.WhereString = "KodParam like 'XNePAM_%'"
        End If
        obj.LoadData()
        If obj.cisDataTable.Rows.Count > 0 Then
            For Each r In obj.cisDataTable.Rows
                ' The part of KodParam after the first _ is the counter, which becomes PC.
                MS = Split(r("KodParam"), "_")

                ' Worked case: HodnotaParam A1|P1|P2 gives KodOrg A1 and KodyPAM P1,P2. The value
                ' must hold at least one |. With none, InStr gives 0 and Mid$ is asked for a
                ' length of -1, which it rejects.
                valStrOdd = Mid$(r("HodnotaParam") & "", 1, InStr(r("HodnotaParam") & "", "|") - 1)
                valStrOdd2 = Mid$(r("HodnotaParam") & "", InStr(r("HodnotaParam") & "", "|") + 1)
                valStrOdd2 = Replace(valStrOdd2, "|", ",")
                rNew = t.NewRow
                rNew("PC") = MS(1)
                rNew("KodOrg") = valStrOdd
                rNew("KodyPAM") = valStrOdd2
                t.Rows.Add(rNew)
            Next
        End If
        obj = Nothing
    End Function

    ''' <summary>
    ''' Deletes every XNePAM_ row and writes one new row per table row, numbered from 1 in row
    ''' order, so the counters are regenerated and are not taken from PC. For a first row with
    ''' KodOrg A1 and KodyPAM P1,P2 it writes XNePAM_1 with A1|P1|P2. An empty table just clears the
    ''' lists. The delete and the inserts are atomic only when mDbConn has a transaction.
    ''' </summary>
    Public Function DeleteInsert(ByRef t As DataTable) As Object
        Dim SQLText As String
        Dim KodParam As String
        Dim cmd As SqlCommand
        Dim cmdIns As SqlCommand
        Dim retBool As Boolean = False
        Dim KodOrg As String
        Dim SQLExc As SqlException
        Dim msgStr As String
        Dim pocitadlo As Integer

        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            SQLText = "DELETE FROM dsParam WHERE KodParam like 'XNePAM_%'"
            cmd.CommandText = SQLText
            cmd.ExecuteNonQuery()
            If t.Rows.Count > 0 Then
                Dim r As DataRow
                Dim hodn As String
                pocitadlo = 0
                pocitadlo = 0
                For Each r In t.Rows
                    pocitadlo = pocitadlo + 1
                    hodn = Replace(r("KodyPAM") & "", ",", "|")
                    KodParam = "XNePAM_" & pocitadlo
                    KodOrg = r("KodOrg") & "|" & hodn
                    SQLText = "INSERT INTO dsParam (KodParam, HodnotaParam ) VALUES(@KodParam, @HodnotaParam)"
                    cmdIns = New SqlCommand

                    cmdIns.Connection = mDbConn.DBConnMSS
                    cmdIns.CommandText = SQLText
                    If mDbConn.DBTransMSS IsNot Nothing Then
                        cmdIns.Transaction = mDbConn.DBTransMSS
                    End If
                    cmdIns.Parameters.Add("@KodParam", KodParam)
                    cmdIns.Parameters.Add("@HodnotaParam", KodOrg)
                    cmdIns.ExecuteNonQuery()
                    cmdIns = Nothing
                Next
            End If
            retBool = True

        Catch SQLExc
            msgStr = SQLExc.Message
            Throw New CDSException(msgStr, SQLExc, "PrerusenieNeexportPAMOp-DeleteInsert")
        Catch ex As Exception
            msgStr = ex.Message
            Throw New CDSException(msgStr, ex, "PrerusenieNeexportPAMOp-DeleteInsert")
        End Try

        Return retBool

    End Function

#Region " CreateTableRow "

    ''' <summary>
    ''' PC is Int16, so the counter string that NacitajNeexportPAM reads is converted when it is
    ''' assigned.
    ''' </summary>
    Public Shared Sub VytvorTableNeexportPAM(ByRef t As DataTable)
        t = New DataTable
        t.Columns.Add("PC", GetType(System.Int16))
        t.Columns.Add("KodOrg", GetType(System.String))
        t.Columns.Add("KodyPAM", GetType(System.String))
    End Sub

    ''' <summary>
    ''' Fills an existing row from a PrerusenieNeexportPAM. Its Prerusenia property goes into the
    ''' KodyPAM column.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Dim SQLExc As SqlException
        Dim msgStr As String

        Try
            r("PC") = o.PC
            r("KodOrg") = o.KodOrg
            r("KodyPAM") = o.Prerusenia
        Catch SQLExc
            msgStr = SQLExc.Message
            Throw New CDSException(msgStr, SQLExc, "PrerusenieNeexportPAMOp-CreateTableRow")
        Catch ex As Exception
            msgStr = ex.Message
            Throw New CDSException(msgStr, ex, "PrerusenieNeexportPAMOp-CreateTableRow")
        End Try
        Return r
    End Function

#End Region

    Public Sub New()
        MyBase.New()
        mTableName = "dsParam"
        mOrderString = "KodParam"
        mWhereString = ""
    End Sub
End Class
