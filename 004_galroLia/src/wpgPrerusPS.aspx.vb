' Shows the access-system interruptions recorded for one employee on one day, read from the
' session value "detailprerus" in the form "employee|date". PreInit sends unauthenticated users to
' logout. Page_Load then translates the labels, normalises the date and opens the database
' connection. It reads the employee's name, filters the base query to that employee and day, and
' binds the result to the grid. During binding, gridPrerus_RowDataBound rewrites each time cell.
' The close button sends script that closes the browser window.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls


Public Class wpgPrerusPS
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' PreInit runs before Load, so this check happens before any session or database work.
    ''' </summary>
    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/logout.aspx?NM=1")
            Return
        End If

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim zam As String
        Dim obdobie As String
        Dim parprer() As String
        Dim co As String

        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/logout.aspx?NM=1")
        End If

        ' The language must be set before the PrelozTextSlovnik calls below so that the labels
        ' come out translated.
        GlobalObj.Globallib.Nastavenia.Language = Session("lang")

        Me.lblNadpis.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zaevidované prerušenia prístupového systému", "")
        Me.lblZamL.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zamestnanec", "")
        Me.lblObdobieL.Text = GlobalObj.Globallib.PrelozTextSlovnik("Obdobie", "")
        Me.cmdClose.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zatvoriť", "")

        'spracovat parameter
        parprer = Split(CType(Session("detailprerus"), String), "|")
        ' The first piece is always the employee number. A value with no '|' leaves parprer with
        ' one element, so the period becomes empty and falls back to today below.
        zam = parprer(0)
        If parprer.Length > 1 Then
            obdobie = parprer(1)
        Else
            obdobie = ""
        End If


        If obdobie = "" Then
            obdobie = Format(Date.Today, "dd.MM.yyyy")
        End If

        ' Unparsable text also falls back to today. A valid date is rewritten as dd.MM.yyyy, so
        ' the label and the query use the same form.
        If Not IsDate(obdobie) Then
            obdobie = Format(Date.Today, "dd.MM.yyyy")
        Else
            obdobie = Format(CType(obdobie, Date), "dd.MM.yyyy")
        End If

        Me.lblObdobie.Text = obdobie

        Dim errmsg As String = ""
        ' On failure, the error text is passed to the error page through the session.
        If Not GlobalObj.Globallib.OpenDBConnection(errmsg, "20060511", False) Then
            Session("chyba") = errmsg
            Response.Redirect("wpgDochError.aspx")
            Return
        End If

        Dim zamestnanec As New CalriTro.Zamestnanec

        CalriTro.CGlobalLibrary.NacitajZam(GlobalObj.Globallib.DBConnection, zam, zamestnanec)

        If Not zamestnanec Is Nothing Then
            Me.lblZam.Text = GlobalObj.Globallib.CeleMenoZam(zamestnanec)
        End If


        Dim pr As New CalriTro.PSVstupPSOp(True)
        pr.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        ' Filters the base select to one employee and one day. Single quotes in the employee
        ' number are doubled, and the date is converted by MakeSQLDateFormat.
        co = pr.SQLOp & " WHERE d.OsCislo='" & zam.Replace("'", "''") & "' AND d.VstupDat='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(CDate(obdobie)) & "'"
        ' Rows are sorted by time, and the ID breaks ties between entries with equal times.
        co &= " ORDER BY d.VstupCas, d. IDVstupPS"

        pr.LoadData(co)


        ' Columns are built only on the first request, and postbacks reuse those columns.
        If Not IsPostBack Then
            Dim first As Boolean = False
            Dim pocet As Integer = 0
            Me.gridPrerus.Columns.Clear()
            ' Every data column gets a field, including the hidden ones, so grid cell positions
            ' match DataTable column positions. RowDataBound relies on this.
            For Each col As DataColumn In pr.cisDataTable.Columns
                first = True
                Dim sc As New WebControls.BoundField

                sc.DataField = col.ColumnName
                Select Case col.ColumnName.ToUpper
                    Case "IDVSTUPPS"
                        sc.ItemStyle.Width = WebControls.Unit.Pixel(50)
                        sc.HeaderStyle.Width = WebControls.Unit.Pixel(50)
                        sc.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("P.č.", "")
                    Case "VSTUPCAS"
                        sc.ItemStyle.Width = WebControls.Unit.Pixel(50)
                        sc.HeaderStyle.Width = WebControls.Unit.Pixel(50)
                        sc.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Čas", "")
                        sc.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
                    Case "SNIMACMAS"
                        sc.ItemStyle.Width = WebControls.Unit.Pixel(50)
                        sc.HeaderStyle.Width = WebControls.Unit.Pixel(50)
                        sc.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Snímač", "")
                    Case "NAZOVACCESS"
                        sc.ItemStyle.Width = WebControls.Unit.Pixel(100)
                        sc.HeaderStyle.Width = WebControls.Unit.Pixel(100)
                        sc.HeaderText = "Miesto"

                    Case "NAZOVSNIMAC"
                        sc.HeaderText = "Snímač"
                    Case Else
                        sc.Visible = False
                End Select
                sc.ItemStyle.Wrap = False

                If first = True Then
                    gridPrerus.Columns.Add(sc)
                    pocet += 1
                End If
            Next
        End If


        ' Binding runs on every request, postbacks included, and each bound row raises
        ' RowDataBound.
        Me.gridPrerus.DataSource = pr.cisDataTable
        Me.gridPrerus.DataBind()

        pr = Nothing

        ' An error while closing the connection is shown in the info label and does not stop the
        ' page.
        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

      
    End Sub

    ''' <summary>
    ''' Empty text hides the info label and clears its text.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String)

        If text = "" Then
            Me.lblInfo.Visible = False
            Me.lblInfoText.Text = ""
        Else
            Me.lblInfo.Visible = True
            Me.lblInfoText.Text = text
        End If
    End Sub

    ''' <summary>
    ''' Runs during DataBind, while DataSource still holds the table. It finds the VstupCas column
    ''' index in that table and uses the same index for the grid cell.
    ''' </summary>
    Public Sub gridPrerus_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs)
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim index As Integer
            Dim col As DataColumnCollection
            Dim cell As TableCell

            Dim vstupcas As String
            Dim da As Date

            col = CType(Me.gridPrerus.DataSource, DataTable).Columns
            index = col.IndexOf("VstupCas")
            cell = e.Row.Cells(index)
            da = CDate(CType(e.Row.DataItem, DataRowView).Item("VstupCas"))

            ' If the setting is "1", a time such as 8:05:30 shows as 08:05:30. Otherwise it shows
            ' as 08:05.
            If GlobalObj.Globallib.Nastavenia.ZobrazPrerusSek = "1" Then
                vstupcas = Format(da, "HH:mm:ss")
            Else
                vstupcas = Format(da, "HH:mm")
            End If

            cell.Text = vstupcas
        End If
    End Sub

    Protected Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' The script block is written into the response, so the window closes once the browser
        ' renders the postback result.
        Page.ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.close();</script>")

    End Sub
End Class
