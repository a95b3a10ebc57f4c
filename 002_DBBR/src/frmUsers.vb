''' <summary>
''' Lists the sessions connected to one database. Init builds a query over master.dbo.sysprocesses
''' filtered by database name, runs it through RunDataReadQuery against "Master", and fills
''' ListView1 with one row per distinct host, program, login and status combination. Init must run
''' before the form is shown; if the query throws, it reports the error and returns False before any
''' columns are added. The OK button only closes the dialog.
''' </summary>
Public Class frmUsers
    Dim mDBname As String
    Dim SQL As String

    Public Function Init(ByVal DBName As String) As Boolean
        Dim dbSource As DataTable

        Dim lstItm As ListViewItem
        Dim iRow, iCol, iColCount As Integer

        mDBname = DBName

        SQL = "SELECT distinct sp.hostname ,sp.program_name , convert(sysname, rtrim(sp.loginame))  as loginname, sp.status "
        SQL += " from master.dbo.sysprocesses as sp  "
        ' Single quotes are doubled so a name such as O'Neil stays inside the literal; LIKE still
        ' treats % and _ in the name as wildcards.
        SQL += " where db_name(dbid) like '" & Replace(mDBname, "'", "''") & "'"

        ListView1.View = View.Details
        ListView1.LabelEdit = False
        ListView1.AllowColumnReorder = True
        ListView1.CheckBoxes = False
        ListView1.FullRowSelect = True
        ListView1.GridLines = False
        ListView1.Sorting = SortOrder.Ascending

        Try
            dbSource = RunDataReadQuery(SQL, "Master")

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show("Pri načítavaní používateľov pripojených k databáze došlo k chybe." + vbCrLf + exp.Message, "DBBR", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            MsgBox(exp.Message, MsgBoxStyle.Information, "DBBR")
            Return False
        End Try

        ' A width of -2 sizes each column to fit its header text.
        ListView1.Columns.Add("HostName", -2, HorizontalAlignment.Left)
        ListView1.Columns.Add("ProgramName", -2, HorizontalAlignment.Left)
        ListView1.Columns.Add("LoginName", -2, HorizontalAlignment.Left)
        ListView1.Columns.Add("Status", -2, HorizontalAlignment.Left)

        iColCount = dbSource.Columns.Count
        For iRow = 0 To dbSource.Rows.Count - 1
            lstItm = New ListViewItem()

            lstItm.Text = Trim(dbSource.Rows(iRow).Item(0))

            ' Columns after the first become sub-items in query order, matching the four headers
            ' above.
            For iCol = 1 To iColCount - 1
                lstItm.SubItems.Add(Trim(dbSource.Rows(iRow).Item(iCol)))
            Next

            ListView1.Items.Add(lstItm)
            lstItm = Nothing
        Next

        Return True
    End Function

    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
