' Shows the clock events recorded for one employee on one day, with an optional request link per
' row. Page_Load reads the employee number and day from the session, opens the database
' connection, loads the employee's name and that day's events, and binds them to gridPrerus,
' closing the connection in a Finally block. On the first request it builds the grid columns from
' the loaded table's columns. It stores in ViewState the grid index of the reader-code column
' ("kss") and whether a leading request column was added ("elzia"). gridPrerus_RowDataBound relies
' on both values to place images, reformat times and add link buttons in each row.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class wpgPrerus2
    Inherits System.Web.UI.Page

    Protected Sub Page_PreInit(sender As Object, e As System.EventArgs) Handles Me.PreInit

        ' PreInit runs before Load, so an unauthenticated user is sent to logout before any
        ' session or database access.
        If Not My.User.IsAuthenticated Then Response.Redirect("~/logout.aspx?NM=1")

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim OsCislo As String
        Dim Zam As CalriTro.Zamestnanec
        Dim vstup As CalriTro.VstupOp

        ' Without the shared library none of the translation or database calls below can work, so
        ' the user is sent to logout.
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/logout.aspx?NM=1")
        End If
        GlobalObj.Globallib.Nastavenia.Language = Session("lang")
        ' preklad textov na stránke
        lblNadpis.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zaevidované prerušenia", "")
        lblZamL.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zamestnanec", "")
        lblObdobieL.Text = GlobalObj.Globallib.PrelozTextSlovnik("Obdobie", "")
        lnkZiadost.Text = GlobalObj.Globallib.PrelozTextSlovnik("Žiadosť", "")
        cmdClose.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zatvoriť", "")

        Dim detailInfo As String = CStr(Session("detailprerus"))
        '------prerok udaje---
        Dim prm As String = ""
        ' The session value is expected as "employee|date". A value with no pipe gives only the
        ' employee number, and the day falls back to today. A date part that is empty or not
        ' parseable also becomes today. A valid date is re-formatted as dd.MM.yyyy, so the label
        ' and the later CDate both use one form.
        Dim parts() As String = Split(detailInfo, "|")
        OsCislo = parts(0)
        If parts.Length > 1 Then prm = parts(1)
        If prm = "" Then prm = Format(Date.Today, "dd.MM.yyyy")
        If Not IsDate(prm) Then
            prm = Format(Date.Today, "dd.MM.yyyy")
        Else
            prm = Format(CDate(prm), "dd.MM.yyyy")
        End If
        lblObdobie.Text = prm
        'otvor spojenie s databazou
        Dim chyba As String = ""
        ' On a failed open, the error text travels to the error page through the session, and the
        ' Try/Finally below is never entered.
        If Not GlobalObj.Globallib.OpenDBConnection(chyba, "20060511", False) Then
            Session("chyba") = chyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        Try

        Zam = New CalriTro.Zamestnanec
        CalriTro.CGlobalLibrary.NacitajZam(GlobalObj.Globallib.DBConnection, OsCislo, Zam)
        If Zam IsNot Nothing Then lblZam.Text = GlobalObj.Globallib.CeleMenoZam(Zam)

        Dim SQLString As String
        vstup = New CalriTro.VstupOp(True)
        vstup.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        ' Apostrophes in the employee number are doubled before the number is put inside the SQL
        ' literal. The date passes through MakeSQLDateFormat. Ordering by time and then ID keeps
        ' events with the same time in a stable order.
        SQLString = vstup.SQLPSOp & _
                    " WHERE d.OsCislo='" & Replace(OsCislo, "'", "''") & "' AND d.VstupDat='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(CDate(prm)) & "'"
        SQLString &= " ORDER BY d.VstupCas, d.IDVstup"
        vstup.LoadData(SQLString)

        ' The column layout is built only on the first request; later postbacks rebind against the
        ' columns kept from then.
        If Not IsPostBack Then

            Dim pridatStlpec As Boolean = False
            Dim pocstlpcov As Integer = 0
            gridPrerus.Columns.Clear()
            Dim coll As DataColumnCollection = vstup.cisDataTable.Columns
            Me.ViewState("elzia") = "0"
            ' The request column is added only when electronic requests are enabled ("1") and the
            ' viewed employee is the logged-in one. "elzia" records this so row binding knows
            ' every data column is shifted by one.
            If GlobalObj.Globallib.Nastavenia.PovolElZiadosti = "1" AndAlso OsCislo = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                Dim tf As New TemplateField()
                tf.HeaderText = ""
                tf.HeaderStyle.Width = Unit.Pixel(70)
                tf.ItemStyle.Width = Unit.Pixel(70)
                tf.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
                gridPrerus.Columns.Add(tf)
                pocstlpcov = 1
                Me.ViewState("elzia") = "1"
            End If
            ' Every data column gets a BoundField, and unknown names are added hidden rather than
            ' skipped. This keeps each grid column at its DataTable index plus the optional
            ' offset, which the index arithmetic in RowDataBound depends on.
            For Each col As DataColumn In coll
                pridatStlpec = True
                Dim bdg As New BoundField()
                bdg.DataField = col.ColumnName
                Select Case col.ColumnName.ToUpper
                    Case "IDVSTUP"
                        bdg.ItemStyle.Width = Unit.Pixel(50)
                        bdg.HeaderStyle.Width = Unit.Pixel(50)
                        bdg.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("P.č.", "")
                    Case "VSTUPCAS"
                        bdg.ItemStyle.Width = Unit.Pixel(60)
                        bdg.HeaderStyle.Width = Unit.Pixel(60)
                        bdg.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Čas", "")
                        bdg.ItemStyle.HorizontalAlign = HorizontalAlign.Center
                    Case "SNIMAC"
                        bdg.ItemStyle.Width = Unit.Pixel(50)
                        bdg.HeaderStyle.Width = Unit.Pixel(50)
                        bdg.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Snímač", "")
                    Case "KODSPOSOBSNIM"
                        bdg.ItemStyle.Width = Unit.Pixel(20)
                        bdg.HeaderStyle.Width = Unit.Pixel(20)
                        bdg.HeaderText = ""
                        ' pocstlpcov here equals the grid index of this column. For example, with
                        ' the request column added and the reader code as the third data column,
                        ' the index is 1 + 2 = 3.
                        Me.ViewState("kss") = pocstlpcov
                    Case "NAZOVACCESS"
                        bdg.ItemStyle.Width = Unit.Pixel(100)
                        bdg.HeaderStyle.Width = Unit.Pixel(100)
                        bdg.HeaderText = ""
                    Case "NAZOVSNIMAC"
                        bdg.ItemStyle.Width = Unit.Pixel(100)
                        bdg.HeaderStyle.Width = Unit.Pixel(100)
                        bdg.HeaderText = ""
                    Case "PRERUSENIE"
                        bdg.ItemStyle.Width = Unit.Pixel(40)
                        bdg.HeaderStyle.Width = Unit.Pixel(40)
                        bdg.HeaderText = ""
                    Case "NAZOVPRERUS"
                        bdg.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Prerušenie", "")
                    Case Else
                        bdg.Visible = False
                End Select
                bdg.ItemStyle.Wrap = False
                If pridatStlpec Then
                    gridPrerus.Columns.Add(bdg)
                    pocstlpcov += 1
                End If
            Next
        End If

        gridPrerus.DataSource = vstup.cisDataTable
        gridPrerus.DataBind()

        ' The request link is offered only for a day with no recorded events.
        If GlobalObj.Globallib.Nastavenia.PovolElZiadosti = "1" AndAlso vstup.cisDataTable.Rows.Count = 0 Then
            lnkZiadost.Visible = True
        End If

        vstup = Nothing

        Finally
        ' A failure while closing the connection is shown in the info label instead of propagating
        ' out of the page.
        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
        End Try

    End Sub

    Private Sub ZobrazInfo(ByVal text As String)
        If text = "" Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
    End Sub

    Sub gridPrerus_RowDataBound(ByVal sender As Object, ByVal e As GridViewRowEventArgs)
        Dim posunStlpca As Integer
        If e.Row.RowType = DataControlRowType.DataRow Then
            ' The stored index points at the reader-code cell. Codes A, C, D, E, L, M and P are
            ' replaced by the image vst<code>.gif, and any other code stays as plain text.
            Dim imgIndex As Integer = CInt(Me.ViewState("kss"))
            Dim image As New Image()
            Dim myCell As TableCell = e.Row.Cells(imgIndex)
            Dim kodSnim As String = myCell.Text.ToUpper
            Select Case myCell.Text.ToUpper
                Case "A", "C", "D", "E", "L", "M", "P"
                    myCell.Text = ""
                    image.ImageUrl = "~/images/vst" & kodSnim & ".gif"
                    myCell.Controls.Add(image)
            End Select

            posunStlpca = 0
            If Me.ViewState("elzia") = "1" Then posunStlpca = 1
            ' The time cell is found by the DataTable column index plus the request-column offset.
            ' This works because Page_Load sets a DataTable as DataSource before DataBind.
            Dim colls As DataColumnCollection = CType(gridPrerus.DataSource, DataTable).Columns
            Dim pcas As TableCell = e.Row.Cells(colls.IndexOf("VstupCas") + posunStlpca)
            Dim dat As DateTime = CDate(CType(e.Row.DataItem, DataRowView)("VstupCas"))
            ' Seconds are shown only when the ZobrazPrerusSek setting is "1"; otherwise the time
            ' is shown as hours and minutes.
            If GlobalObj.Globallib.Nastavenia.ZobrazPrerusSek = "1" Then
                pcas.Text = Format(dat, "HH:mm:ss")
            Else
                pcas.Text = Format(dat, "HH:mm")
            End If

            ' The request button goes into the first cell, which is the template column added in
            ' Page_Load when "elzia" is "1". It carries the row's IDVSTUP as its command argument.
            If Me.ViewState("elzia") = "1" Then
                Dim btn As New LinkButton()
                btn.ID = "lnkView"
                btn.Text = GlobalObj.Globallib.PrelozTextSlovnik("Žiadosť", "")
                AddHandler btn.Click, AddressOf ViewDetails
                btn.CommandArgument = TryCast(e.Row.DataItem, DataRowView).Row.Item("IDVSTUP").ToString()
                e.Row.Cells(0).Controls.Add(btn)
            End If

        End If

    End Sub

    Protected Sub ViewDetails(sender As Object, e As EventArgs)
        Dim btnView As LinkButton = (TryCast(sender, LinkButton))
        Dim gridItem As Control = btnView.NamingContainer
        Dim ID As String = btnView.CommandArgument

    End Sub

    Protected Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click

        ' The script is emitted into the returned page, so the browser window closes once that
        ' response loads.
        ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.close();</script>")

    End Sub

    Protected Sub lnkZiadost_Click(sender As Object, e As EventArgs) Handles lnkZiadost.Click

    End Sub

End Class
