' Keeps a list of code replacement rules in the dsParam table, one parameter per rule, keyed
' XNahradPAM_n with the value PovKod|Typ|Hodnota|NovyKod. NacitajPAMNahrada loads the rules
' through ParamOp into a table built by VytvorTablePAMNahrada and takes the rule number PC from
' the key suffix. DeleteInsert deletes all such parameters and rewrites the table in row order.
' Because keys are renumbered on every save, the PC values read back reflect each rule's position
' at the last save, not any PC the caller set.
Option Explicit On 
Imports System.Data.SqlClient

Public Class PAMNahradKodOp
    Inherits CBaseClass

    Private Const CN = "PAMNahradKodOp"

    Public Sub NacitajPAMNahrada(ByRef t As DataTable)

        Dim row As DataRow
        ' A Nothing table is created and returned through ByRef; an existing table has the rows
        ' appended to it.
        If t Is Nothing Then VytvorTablePAMNahrada(t)

        Dim pop As New ParamOp
        pop.Init(mDbConn)

        pop.WhereString = "KodParam like 'XNahradPAM_%'"

        pop.LoadData()
        If pop.cisDataTable.Rows.Count > 0 Then

            Dim Pole1(), Pole2() As String
            For Each row In pop.cisDataTable.Rows
                Pole1 = Split(CStr(row("KodParam") & ""), "_")
                ' A value of A|T|5|B yields PovKod A, Typ T, Hodnota 5 and NovyKod B; if any part
                ' contains a bar, the split gives more than four pieces and the rule is skipped.
                Pole2 = Split(CStr(row("HodnotaParam") & ""), "|")
                If Pole2.Length = 4 Then

                    Dim prow As DataRow
                    prow = t.NewRow

                    ' For the key XNahradPAM_3 the second split part is 3, which is stored in the
                    ' Int16 PC column.
                    prow("PC") = Pole1(1)
                    prow("PovKod") = Pole2(0)
                    prow("Typ") = Pole2(1)
                    prow("Hodnota") = Pole2(2)
                    prow("NovyKod") = Pole2(3)

                    t.Rows.Add(prow)

                End If
            Next

        End If

        pop = Nothing

    End Sub

    Public Function DeleteInsert(ByRef t As DataTable)
        '*** Transakcne spracovanie - Param3

        Dim cmd As New SqlCommand
        Dim sSQL As String
        Dim uspech As Boolean = False
        Dim kluc As String
        Dim hodnota As String
        Dim row As DataRow

        cmd.Connection = mDbConn.DBConnMSS
        Dim komm As SqlCommand

        Try

            ' The delete and each insert join the connection's current transaction when one
            ' exists.
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            ' delete
            sSQL = "DELETE FROM dsParam WHERE KodParam like 'XNahradPAM_%'"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' insert

            If t.Rows.Count > 0 Then

                Dim poradie As Integer = 0
                poradie = 0
                For Each row In t.Rows
                    poradie = poradie + 1
                    ' Keys are numbered from 1 in table order, so the third row is written as
                    ' XNahradPAM_3 whatever its PC column holds.
                    kluc = "XNahradPAM" & "_" & poradie
                    ' Concatenating with & turns DBNull fields into empty parts, so four parts are
                    ' always written and the load accepts them.
                    hodnota = row("PovKod") & "|" & row("Typ") & "|" & row("Hodnota") & "|" & row("NovyKod")

                    sSQL = "INSERT INTO dsParam (KodParam, HodnotaParam ) " & _
                        "VALUES(@KodParam, @HodnotaParam)"
                    komm = New SqlCommand()
                    komm.Connection = mDbConn.DBConnMSS
                    komm.CommandText = sSQL
                    If mDbConn.DBTransMSS IsNot Nothing Then komm.Transaction = mDbConn.DBTransMSS
                    komm.Parameters.Add("@KodParam", kluc)
                    komm.Parameters.Add("@HodnotaParam", hodnota)
                    komm.ExecuteNonQuery()
                    komm = Nothing
                Next

            End If

            ' This is reached only when every statement has succeeded; failures are rethrown as
            ' CDSException.
            uspech = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PAMNahradKodOp-DeleteInsert")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PAMNahradKodOp-DeleteInsert")
        End Try

        Return uspech
    End Function

    Public Shared Sub VytvorTablePAMNahrada(ByRef t As DataTable)

        t = New DataTable
        ' PC is Int16, so a key suffix that is not a number, or is above 32767, fails when the row
        ' is loaded.
        t.Columns.Add("PC", GetType(Int16))
        t.Columns.Add("PovKod", GetType(String))
        t.Columns.Add("Typ", GetType(String))
        t.Columns.Add("Hodnota", GetType(String))
        t.Columns.Add("NovyKod", GetType(String))

    End Sub


    Public Sub New()
        MyBase.New()
        mTableName = "dsParam"
        mOrderString = "KodParam"
        mWhereString = ""
    End Sub
End Class
