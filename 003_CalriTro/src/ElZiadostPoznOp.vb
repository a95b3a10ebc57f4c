' Stores note texts, each keyed by a code and a note ID, as rows of the dsParam table under keys
' of the form XEZP_code|id. It moves them between that table and an in-memory DataTable with the
' columns KodPrerus, IDPozn and TextPozn. NacitajElZiadostPozn reads the matching parameters
' through ParamOp and splits each key back into its two parts. DeleteInsert removes every XEZP_
' parameter and then writes the whole table back, so a save replaces the full set rather than
' merging into it. VytvorTableElZiadostPozn builds the empty table shape that both directions
' expect.
Option Explicit On 
Imports System.Data.SqlClient

Public Class ElZiadostPoznOp
    Inherits CBaseClass

    Private Const CN = "ElZiadostPoznOp"

    Public Function NacitajElZiadostPozn(ByRef t As DataTable)

        Dim row As DataRow
        Dim prow As DataRow

        ' When the caller passes Nothing, a new empty table is created and handed back through
        ' ByRef; an existing table is appended to, not cleared, so loading into the same table
        ' twice duplicates its rows.
        If t Is Nothing Then VytvorTableElZiadostPozn(t)

        Dim pop As New ParamOp
        pop.Init(mDbConn)

        pop.WhereString = "KodParam like 'XEZP_%'"

        pop.LoadData()
        If pop.cisDataTable.Rows.Count > 0 Then

            Dim Pole1(), Pole2() As String
            For Each row In pop.cisDataTable.Rows
                ' A key such as XEZP_K1|3 splits into XEZP and K1|3, then into K1 and 3; a key
                ' with any other number of underscore or bar separators is skipped without an
                ' error.
                Pole1 = Split(CStr(row("KodParam")), "_")
                If Pole1.Length = 2 Then
                    Pole2 = Split(Pole1(1), "|")
                    If Pole2.Length = 2 Then

                        prow = t.NewRow
                        prow("KodPrerus") = Pole2(0)
                        prow("IDPozn") = Pole2(1)
                        ' Appending an empty string turns a NULL value into empty text.
                        prow("TextPozn") = row("HodnotaParam") & ""

                        t.Rows.Add(prow)

                    End If
                End If

            Next

        End If

        pop = Nothing

    End Function

    Public Function DeleteInsert(ByRef t As DataTable)

        '*** Transakcne spracovanie - Param3

        Dim cmd As New SqlCommand
        Dim sSQL As String
        Dim uspech As Boolean = False
        Dim kluc As String
        Dim hodnota As String
        Dim row As DataRow

        ' cmd runs only the delete, and each insert gets its own command; all of them join the
        ' connection's current transaction when one is open.
        cmd.Connection = mDbConn.DBConnMSS
        Dim komm As SqlCommand

        Try

            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            ' delete
            sSQL = "DELETE FROM dsParam WHERE KodParam like 'XEZP_%'"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' insert

            If t.Rows.Count > 0 Then

                Dim poradie As Integer = 0
                poradie = 0
                For Each row In t.Rows
                    poradie = poradie + 1
                    ' For KodPrerus K1 and IDPozn 3 the key becomes XEZP_K1|3, which is the same
                    ' form that the load splits apart.
                    kluc = "XEZP_" & row("KodPrerus") & "|" & row("IDPozn")
                    hodnota = row("TextPozn") & ""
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

            ' This is reached only after the delete and every insert have succeeded; any failure
            ' is rethrown as CDSException, so the function returns True or throws.
            uspech = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ElZiadostPoznOp-DeleteInsert")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ElZiadostPoznOp-DeleteInsert")
        End Try

        Return uspech
    End Function

    Public Shared Sub VytvorTableElZiadostPozn(ByRef t As DataTable)

        ' The caller's variable is replaced with a new table; all three columns are strings, so
        ' IDPozn stays text.
        t = New DataTable
        t.Columns.Add("KodPrerus", GetType(String))
        t.Columns.Add("IDPozn", GetType(String))
        t.Columns.Add("TextPozn", GetType(String))

    End Sub

    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow

        Try

            ' Properties are read late-bound from o, so any object with KodPrerus, IDpozn and
            ' TextPozn members works, and a missing member surfaces as a CDSException. The same
            ' row that was passed in is returned.
            r("KodPrerus") = o.KodPrerus
            r("IDPozn") = o.IDpozn
            r("TextPozn") = o.TextPozn

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ElZiadostPoznOp-CreateTableRow")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ElZiadostPoznOp-CreateTableRow")
        End Try

        Return r

    End Function


    Public Sub New()
        MyBase.New()
        ' These base-class settings point at dsParam, ordered by KodParam, with no filter.
        mTableName = "dsParam"
        mOrderString = "KodParam"
        mWhereString = ""
    End Sub

End Class
