' Implements a pop-up page for correcting one employee's daily overtime on a single date.
' Page_Load reads a weekly summary table and an info string that the opening page left in session
' state, binds the table to the grid and fills the quarterly labels. It then takes the employee
' number and date from another session value, keeps both in ViewState, and builds the editable
' time control. Any correction already stored for that day is loaded into the control on the first
' request only. cmdOK_Click validates the entered time, replaces the stored correction, makes the
' opener post back and closes the window.
Imports ClosedXML.Excel
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CalriTro

Public Class wpgKorekciaNadcas
    Inherits System.Web.UI.Page

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents lblNadpis As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents lblInfo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents fieldInfo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblInfoText As Global.System.Web.UI.WebControls.Label
    Protected WithEvents gridTyzdne As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents div4M As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents div1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblPreplNadcasRokL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPreplNadcasRok As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPriemer4Ml As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPriemer4M As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblMaxNacas4Ml As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblMaxNacas4M As Global.System.Web.UI.WebControls.Label
    Protected WithEvents divUdaje As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents PlaceHolder1 As Global.System.Web.UI.WebControls.PlaceHolder
    Protected WithEvents cmdOK As Global.System.Web.UI.WebControls.Button

    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        ' The check runs in PreInit, so an unauthenticated request is redirected before any
        ' control is built or any session data is read.
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Sub Button1_Click()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Response.Redirect with a single argument ends the response, so nothing below runs when
        ' the shared library object is missing.
        If Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        If Not IsPostBack Then
            ' These session values are filled by the page that opens this window; on postback they
            ' are not read again, and the grid and labels come back from view state instead.
            Dim dt As DataTable = CType(Session("nadcaskortabletyzd"), DataTable)
            Dim dp As DataTable = CType(Session("nadcaskortablepredchmes"), DataTable)
            Dim info1 As String = CType(Session("nadcaskorinfo1"), String)

            ' Columns are rebuilt from the DataTable only when this setting is "1". Each
            ' DataColumn adds exactly one BoundField, in table order, so grid cell indexes match
            ' DataTable column indexes, which gridTyzdne_RowDataBound relies on.
            If Globallib.Nastavenia.ZobrazTyzdDoch = "1" Then

                gridTyzdne.Columns.Clear()

                For Each dc As DataColumn In dt.Columns
                    Dim BoundField As New BoundField()
                    BoundField.DataField = dc.ColumnName

                    ' The caption holds a display text before an optional "|". For example, a
                    ' caption of "Fond|x" gives a header translated from "Fond". A caption of "#"
                    ' or one starting with "#|" marks a column that is bound but hidden.
                    Dim Popis() As String = Split(dc.Caption, "|")
                    BoundField.HeaderText = Globallib.PrelozTextSlovnik(Popis(0), "")
                    If dc.Caption = "#" Or InStr(dc.Caption, "#|") = 1 Then
                        BoundField.Visible = False
                    End If
                    BoundField.ItemStyle.Width = Unit.Pixel(60)

                    If dc.ColumnName = "Tyzden" Then
                        BoundField.HeaderStyle.Width = Unit.Pixel(20)
                        BoundField.ItemStyle.Width = Unit.Pixel(20)
                    ElseIf dc.ColumnName = "OdDo" Then
                        BoundField.HeaderStyle.Width = Unit.Pixel(180)
                        BoundField.ItemStyle.Width = Unit.Pixel(180)
                    ElseIf dc.ColumnName = "Fond" Then
                        BoundField.HeaderStyle.Width = Unit.Pixel(60)
                        BoundField.ItemStyle.Width = Unit.Pixel(60)

                    ElseIf dc.ColumnName = "Odprac" Then
                        BoundField.HeaderStyle.Width = Unit.Pixel(60)
                        BoundField.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf dc.ColumnName = "Nahr" Then
                        ' Hidden columns still produce a cell in every row, so the column-index
                        ' lookups used for formatting stay valid.
                        BoundField.HeaderStyle.Width = Unit.Pixel(0)
                        BoundField.ItemStyle.Width = Unit.Pixel(0)
                        BoundField.Visible = False
                    ElseIf dc.ColumnName = "NeodZapFond" Then
                        BoundField.HeaderStyle.Width = Unit.Pixel(0)
                        BoundField.ItemStyle.Width = Unit.Pixel(0)
                        BoundField.Visible = False
                    ElseIf dc.ColumnName = "NahrSv" Then
                        BoundField.HeaderStyle.Width = Unit.Pixel(0)
                        BoundField.ItemStyle.Width = Unit.Pixel(0)
                        BoundField.Visible = False
                    ElseIf dc.ColumnName = "PMTD" Then
                        BoundField.HeaderStyle.Width = Unit.Pixel(60)
                        BoundField.ItemStyle.Width = Unit.Pixel(60)
                    ElseIf dc.ColumnName = "NadcasT" Then
                        BoundField.HeaderStyle.Width = Unit.Pixel(60)
                        BoundField.ItemStyle.Width = Unit.Pixel(60)

                    End If
                    gridTyzdne.Columns.Add(BoundField)

                Next
            End If

            gridTyzdne.DataSource = dt
            gridTyzdne.DataBind()

            If Globallib.Nastavenia.ZobrazTyzd4M = "1" Then

                div4M.Visible = True

                ' The info string must hold at least three "|"-separated parts in the order
                ' average, maximum, paid overtime, or the indexing throws.
                Dim PomInfo() As String = Split(info1, "|")
                lblPriemer4M.Text = PomInfo(0)
                lblMaxNacas4M.Text = PomInfo(1)
                lblPreplNadcasRok.Text = PomInfo(2)
                lblPriemer4Ml.Text = Globallib.PrelozTextSlovnik("Týždenný priemer pre nadčas za aktuálny štvrťrok", "")
                lblMaxNacas4Ml.Text = Globallib.PrelozTextSlovnik("Maximálny možný nadčas", "")
                lblPreplNadcasRokL.Text = Globallib.PrelozTextSlovnik("Preplatený nadčas za rok", "")


            End If
        End If

        Dim msg As String = ""
        ' The connection is opened on every request, including postbacks, because the stored
        ' correction is read below and the time control is recreated each time.
        If Not Globallib.OpenDBConnection(msg, "20060511", False) Then
            Session("chyba") = msg
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        Dim det As String = CType(Session("detailnadcaskor"), String)

        Dim datum As String = ""
        Dim osc As String = ""
        ' The session value has the form "employee number|date". When the date is missing or
        ' cannot be parsed, today's date is used, and it is always normalised to dd.MM.yyyy before
        ' it is stored.
        Dim pom() As String = Split(det, "|")
        osc = pom(0)
        ViewState("oscislo") = osc
        If pom.Length > 1 Then datum = pom(1)
        If datum = "" Then datum = Format(DateTime.Today, "dd.MM.yyyy")
        If IsDate(datum) = False Then
            datum = Format(DateTime.Today, "dd.MM.yyyy")
        Else
            datum = Format(CDate(datum), "dd.MM.yyyy")
        End If
        ViewState("datum") = datum
        Globallib.Nastavenia.Language = CType(Session("lang"), String)


        lblNadpis.Text = Globallib.PrelozTextSlovnik("Korekcia denného nadčasu", "") & " " & datum

        If Globallib.Nastavenia.DB_KorPripl Then
            ' The time control is added dynamically on every request, not only the first. That way
            ' its posted value is restored and cmdOK_Click can find "tbNadcas" in the placeholder.
            Pridaj("Nadcas", Globallib.PrelozTextSlovnik("Nadčas", ""), False)
        End If

        Dim br As New System.Web.UI.LiteralControl("<br />")
        PlaceHolder1.Controls.Add(br)


        If Not IsPostBack Then
            If Globallib.Nastavenia.DB_KorPripl Then
                Dim kp As New KorekciaPriplOp
                ' The employee number has single quotes doubled before being placed in the SQL
                ' filter. The date goes through the library's SQL date formatter.
                Dim podm As String = "OsCislo='" & Replace(osc, "'", "''") & "' AND DatKorekciaPripl ='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(CDate(datum)) & "'"
                kp.Init(Globallib.DBConnection, False, podm, "", False)
                kp.LoadData()
                podm = "TypKorekciaPripl='NA'"
                ' Only the overtime correction type "NA" is shown. When several rows match, the
                ' first one is used.
                Dim dr() As DataRow = kp.cisDataTable.Select(podm)
                If dr.Length > 0 Then
                    Dim tb As ucCas = CType(Me.FindControl("tbNadcas"), ucCas)
                    If tb IsNot Nothing Then
                        tb.KodInt1 = CInt(dr(0).Item("IDKorekciaPripl"))
                        ' Cas and PomCas receive the same stored value. cmdOK_Click later compares
                        ' them to tell whether the user changed anything.
                        tb.Cas = HMTime.FormatHHMM(dr(0).Item("KorekciaPripl"))
                        tb.PomCas = HMTime.FormatHHMM(dr(0).Item("KorekciaPripl"))
                    End If
                End If
            End If
        End If

        ' A failure to close the connection does not stop the page; it is only shown in the info
        ' box.
        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub

    Public Sub gridTyzdne_RowDataBound(ByVal sender As Object, ByVal e As GridViewRowEventArgs)

        If e.Row.RowType = DataControlRowType.DataRow Then
            ' The column lookup uses the DataTable set in Page_Load, which is the grid's data
            ' source while DataBind raises this event.
            Dim dc As DataColumnCollection = CType(gridTyzdne.DataSource, DataTable).Columns
            Dim tc As TableCell = e.Row.Cells(dc.IndexOf("PMTD"))
            tc.HorizontalAlign = HorizontalAlign.Right
            tc.Style.Add("padding-right", "10px")

            ' Negative times are coloured red and positive times green; a zero value keeps the
            ' default colour.
            If tc.Text <> "" Then
                If HMTime.JeCasZaporny(tc.Text) Then
                    tc.ForeColor = Drawing.Color.Red
                ElseIf HMTime.StringToSek(tc.Text) > 0 Then
                    tc.ForeColor = Drawing.Color.Green
                End If
            End If

            ' Overtime cells are reformatted by FormatujHMTime2 with no column offset. The
            ' paid-overtime column is handled only when the quarterly panel is enabled.
            FormatujHMTime2("NadcasT", dc, e, 0)
            If Globallib.Nastavenia.ZobrazTyzd4M = "1" Then
                FormatujHMTime2("NadcasFondPreplatNadcas", dc, e, 0)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Reads the raw value from the row's DataRowView rather than from the cell text, reformats it
    ''' as a time, and writes it into the cell found by column index plus posun. Any exception
    ''' leaves the cell as it was bound.
    ''' </summary>
    Private Sub FormatujHMTime2(ByVal colname As String, ByVal dcO As DataColumnCollection, ByVal e As GridViewRowEventArgs, ByVal posun As Integer)
        Dim dataItem As DataRowView = DirectCast(e.Row.DataItem, DataRowView)

        Try
            If dataItem(colname) & "" <> "" Then
                Dim txt As String = CType(dataItem(colname), String)
                Dim hod As String = ""
                ' A leading "*" is removed before the value is parsed as a time.
                If Mid(txt, 1, 1) = "*" Then
                    hod = ""
                    txt = Mid(txt, 2)
                End If

                txt = HMTime.HMTimeToString(HMTime.StringToHMTime(txt)) & hod

                Dim tc As TableCell = e.Row.Cells(dcO.IndexOf(colname) + posun)

                tc.Text = txt
                tc.HorizontalAlign = HorizontalAlign.Right
                tc.Style.Add("padding-right", "10px")

                If tc.Text <> "" Then
                    If HMTime.JeCasZaporny(tc.Text) Then
                        tc.ForeColor = Drawing.Color.Red
                    ElseIf HMTime.StringToSek(tc.Text) > 0 Then
                        tc.ForeColor = Drawing.Color.Green
                    End If
                End If


            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds a label, a ucCas time editor and a line break to the placeholder. The IDs "lbl" + id
    ''' and "tb" + id are what later FindControl calls search for.
    ''' </summary>
    Private Sub Pridaj(id As String, ByVal text As String, ByVal sreadonly As Boolean)

        Dim lb As New Label
        lb.Text = text
        lb.Width = 140
        lb.ID = "lbl" + id
        Me.PlaceHolder1.Controls.Add(lb)

        Dim tb As New ucCas
        ' The editor must be created through LoadControl so that its markup is loaded; the object
        ' created by New on the line above is replaced.
        tb = CType(Page.LoadControl("ucCas.ascx"), ucCas)
        tb.ID = "tb" + id
        If (sreadonly) Then tb.ucReadOnly = True
        tb.EnableViewState = True
        Me.PlaceHolder1.Controls.Add(tb)

        Dim br As New System.Web.UI.LiteralControl("<br />")
        PlaceHolder1.Controls.Add(br)

    End Sub

    ''' <summary>
    ''' An empty text hides the message box. The fieldset style is set on every call and is red
    ''' unless Green is True.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String, Optional ByVal Green As Boolean = False)
        If text = "" Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
        If Green Then
            fieldInfo.Attributes.Add("class", "fieldsetGreenInfo")
        Else
            fieldInfo.Attributes.Add("class", "fieldsetRedInfo")
        End If
    End Sub

    Protected Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ZobrazInfo("")
        ' The limit is applied only when the MaxDenNadcasKor setting parses as a time. Both values
        ' are compared in seconds. For example, a limit of "02:00" is 7200 s, so an entry of
        ' "02:30" (9000 s) is rejected with the limit shown.
        If HMTime.IsTimeValueStr(Globallib.Nastavenia.MaxDenNadcasKor) Then
            Dim MaxNadcas As Date = HMTime.StringToTime(Globallib.Nastavenia.MaxDenNadcasKor)
            Dim tb As ucCas = CType(PlaceHolder1.FindControl("tbNadcas"), ucCas)
            If tb IsNot Nothing Then
                If HMTime.TimeToSek(MaxNadcas, False) < HMTime.StringToSek(tb.Cas) Then
                    ZobrazInfo(Globallib.PrelozTextSlovnik("Maximálny možný denný nadčas", "") & ": " & Format(MaxNadcas, "HH:mm"))
                    Exit Sub
                End If
            End If
        End If

        Dim msg As String = ""
        If Not Globallib.OpenDBConnection(msg, "20060511", False) Then
            Session("chyba") = msg
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        Try
            Dim z As New Zamestnanec
            CalriTro.CGlobalLibrary.NacitajZam(Globallib.DBConnection, CType(ViewState("oscislo"), String), z)
            If (Globallib.Nastavenia.DB_KorPripl) Then
                Dim tb As ucCas = CType(PlaceHolder1.FindControl("tbNadcas"), ucCas)
                If tb IsNot Nothing Then
                    ' When the edited value equals the value loaded on the first request, nothing
                    ' is written.
                    If tb.PomCas = tb.Cas Then
                        ' nerob nic
                    Else
                        Dim kp As New KorekciaPripl
                        kp.OsCislo = z.OsCislo
                        kp.DatKorekciaPripl = CType(ViewState("datum"), Date)
                        kp.KorekciaPripl = CalriTro.HMTime.StringToTime2(tb.Cas)
                        kp.ZmenaKorekciaPripl = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        kp.TypKorekciaPripl = "NA"
                        Dim obj As New KorekciaPriplOp
                        obj.Init(Globallib.DBConnection, False, "", "", False)
                        ' Any existing "NA" correction for this employee and date is deleted
                        ' first, so saving keeps at most one such row.
                        obj.DeleteRecordPodlaOsCisla(kp.OsCislo, CType(ViewState("datum"), Date), "NA")
                        ' A new row is inserted only when the parsed time is greater than its
                        ' type's default value. A correction of zero therefore just removes the
                        ' old row.
                        If kp.KorekciaPripl > Nothing Then obj.InsertRecord(kp, kp.IDKorekciaPripl)
                        obj = Nothing
                    End If
                End If
            End If
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            ' On failure the connection is still closed, with any close error ignored, and the
            ' window stays open so the message can be seen.
            Try
                Globallib.CloseDBConnection()
            Catch
            End Try
            Exit Sub
        End Try

        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Exit Sub
        End Try

        Dim javaStr As String = ""
        Dim eventtarget As String = ""
        ' The script posts back the opener window with an empty target and argument, so that page
        ' reloads its data, and then closes this pop-up. It runs only after a successful save and
        ' close.
        ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.opener.__doPostBack('" & eventtarget & "','" & javaStr & "');window.close();</script>")

    End Sub
End Class
