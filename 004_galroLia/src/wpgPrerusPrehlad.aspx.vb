' Lists, for each employee and each day of a chosen date range, the times and codes of the entries
' recorded in dsVstup, joined to dsPrerusenie. PreInit sends unauthenticated users to the login
' page. Page_Load opens the shared connection and fills the department and employee lists. It also
' translates the labels, builds the grid columns on the first request and empties the grid on
' every postback, closing the connection in its Finally. cmdFilter_Click runs after Load, opens
' the connection again and calls LoadGridData, which builds a table row per employee and day; the
' handler then binds that table, and gridPrehlad_RowDataBound copies each field into its cell.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports CalriTro
Imports System.Web


Public Class wpgPrerusPrehlad
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' PreInit runs before Load, so an unauthenticated request is redirected before any control or
    ''' database work happens.
    ''' </summary>
    Private Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GlobalObj.Globallib Is Nothing Then Response.Redirect("~/login.aspx")

        If Not IsPostBack Then
            ' Both dates start as today only on the first request; on postback the user's text is
            ' kept.
            eDatumOd.Text = Date.Today
            eDatumDo.Text = Date.Today

        End If

        '---
        Dim nAccessLevel As String
        nAccessLevel = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava
        ' Users whose access level is "0" or "Z" cannot change department or employee, but both
        ' lists are still filled below.
        If nAccessLevel = "0" OrElse nAccessLevel = "Z" Then
            cboOrg.Enabled = False
            cboZam.Enabled = False

        End If

        Dim sError As String = ""
        '------------------------------------------------------------------------------------------------
        '***************************** OPTIMALIZACIA ****************************************************
        '------------------------------------------------------------------------------------------------

        If Not GlobalObj.Globallib.OpenDBConnection(sError, "20060511", False) Then
            ' The error text is handed to the error page through the session.
            Session("chyba") = sError
            Response.Redirect("wpgDochError.aspx")
            ' Leaving here skips the Try, so the Finally never tries to close a connection that
            ' failed to open.
            Exit Sub        ' ak je chybne pripojenie
        End If

        ' The Finally closes the connection opened above on every path once opening has succeeded,
        ' including exceptions while binding.
        Try
        ' The department list is loaded only on the first request; its items and selection persist
        ' on later postbacks.
        If Not IsPostBack Then
            ' naplnit cbo pre zobrazenie organizacnej struktury
            Dim opOrgStrukt As New OrgStruktOp
            Dim drNew As DataRow
            Dim dtOrgStrukt As DataTable

            With opOrgStrukt
                .TableName = "dsOrgStrukt"
                ' Init takes the shared connection, so it must follow a successful
                ' OpenDBConnection.
                .Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                .OrderString = "NazovOrg ASC"
                .LoadData()
                dtOrgStrukt = .cisDataTable
            End With
            ' A "-" row with an empty KodOrg goes at index 0, so the default choice means no
            ' department filter; LoadGridData adds a KodOrg condition only when SelectedValue is
            ' not "".
            drNew = dtOrgStrukt.NewRow()    'novy prazdny prvok
            drNew("KodOrg") = ""
            drNew("NazovOrg") = "-"
            dtOrgStrukt.Rows.InsertAt(drNew, 0)
            cboOrg.DataSource = dtOrgStrukt
            cboOrg.DataTextField = "NazovOrg"
            cboOrg.DataValueField = "KodOrg"
            cboOrg.DataBind()
        End If


        ' naplnenie zamestnancov
        Dim dtZam As New DataTable
        ' The employee list is rebuilt on every request from the current department and dates, so
        ' a department change on postback narrows it. A date box that holds no date counts as
        ' today here.
        If GlobalObj.Globallib.NacitanieZamestnancovDT(dtZam, sError, "", "", cboOrg.SelectedValue, If(IsDate(eDatumOd.Text), CDate(eDatumOd.Text), Date.Today), If(IsDate(eDatumDo.Text), CDate(eDatumDo.Text), Date.Today)) Then
            Dim drNew As DataRow
            ' Same "-" entry with an empty OsCislo, which LoadGridData reads as all employees.
            drNew = dtZam.NewRow()    'novy prazdny prvok
            drNew("OsCislo") = ""
            drNew("PriezviskoMeno") = "-"
            dtZam.Rows.InsertAt(drNew, 0)
            cboZam.DataSource = dtZam
            cboZam.DataTextField = "PriezviskoMeno"
            cboZam.DataValueField = "OsCislo"
            ' Rebinding replaces the items and drops the user's selection, which is why the posted
            ' value is restored below.
            cboZam.DataBind()

        End If

        If IsPostBack Then
            Try
                ' The selection is taken from the raw posted field. If that value is no longer in
                ' the rebuilt list, for example after switching department, the assignment throws
                ' and the empty catch leaves "-" selected.
                cboZam.SelectedValue = Request.Params("ctl00$MainContent$cboZam")
            Catch ex As Exception
            End Try
        End If

        ' The message label is cleared on each request; a close error from the Finally below can
        ' still show it afterwards.
        ZobrazInfo("")

        '----
        GlobalObj.Globallib.Nastavenia.Language = Session.Item("lang")
        ' Labels are translated on every request, after the language has been set from the
        ' session.
        lblNadpis.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prehľad zaevidovaných prerušení", "")
        lblObdobieOd.Text = GlobalObj.Globallib.PrelozTextSlovnik("Obdobie od", "")
        lblDo.Text = GlobalObj.Globallib.PrelozTextSlovnik("Do", "")

        cmdFilter.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zobraziť výber", "")

        '----------------------------------

        If Not IsPostBack Then
            '=================================================================================
            'CREATE COLUMNS FOR GRID
            '=================================================================================
            'remove all columns
            '=================================================================================
            gridPrehlad.Columns.Clear()
            '=================================================================================
            'ZAMESTNANEC
            '=================================================================================
            Dim bcDay As New BoundField()
            ' The DataField names must match the columns ZAM, DATUM and ZOZNAM that LoadGridData
            ' creates, and the cell indexes used in gridPrehlad_RowDataBound.
            bcDay.DataField = "ZAM"
            bcDay.ItemStyle.Width = Unit.Pixel(200)
            bcDay.HeaderStyle.Width = Unit.Pixel(200)
            bcDay.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Zamestnanec", "")
            bcDay.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            bcDay.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(bcDay)
            '=================================================================================
            ' DATUM
            '=================================================================================
            bcDay = New BoundField()
            bcDay.DataField = "DATUM"
            bcDay.ItemStyle.Width = Unit.Pixel(90)
            bcDay.HeaderStyle.Width = Unit.Pixel(90)
            bcDay.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Dátum", "")
            bcDay.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            bcDay.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(bcDay)
            '=================================================================================
            'DOCH STLPCE
            '=================================================================================
            bcDay = New BoundField()
            bcDay.DataField = "ZOZNAM"
            bcDay.ItemStyle.Width = Unit.Pixel(150)
            bcDay.HeaderStyle.Width = Unit.Pixel(450)
            bcDay.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Zoznam prerušení", "")
            bcDay.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            bcDay.ItemStyle.Wrap = True
            gridPrehlad.Columns.Add(bcDay)
            '=================================================================================
        Else
            ' On any postback the grid is first bound to nothing. Only cmdFilter_Click, which runs
            ' after Load, fills it again, so other postbacks such as a department change leave it
            ' empty.
            gridPrehlad.DataSource = Nothing
        End If
        gridPrehlad.DataBind()

        '------------------------------------------------------------------------------------------------------
        Finally
            Try
                ' A failure while closing is shown in the info label instead of being thrown.
                GlobalObj.Globallib.CloseDBConnection()
            Catch ex As Exception
                ZobrazInfo(ex.Message)
            End Try
        End Try
        '----------------------------------------------------------------------------------------------------

    End Sub

    '==================================================================================================================
    Private Sub ZobrazInfo(text As String)
        '-----------------------------------------------------------------------------
        If text = "" Then
            ' An empty text hides the message label entirely.
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
    End Sub
    '==================================================================================================================
    Public Sub gridPrehlad_RowDataBound(sender As Object, e As GridViewRowEventArgs)
        ' Appending "" turns a DBNull field into an empty string; cells 0 to 2 follow the column
        ' order built in Page_Load.
        If e.Row.RowType = DataControlRowType.DataRow Then
            e.Row.Cells(0).Text = e.Row.DataItem("ZAM") & ""
        End If

        If e.Row.RowType = DataControlRowType.DataRow Then
            e.Row.Cells(1).Text = e.Row.DataItem("DATUM") & ""
        End If

        If e.Row.RowType = DataControlRowType.DataRow Then
            e.Row.Cells(2).Text = e.Row.DataItem("ZOZNAM") & ""
        End If
    End Sub

    '==================================================================================================================
    Private Sub LoadGridData()
        '------------------------------------------------------------------------------------------------------------------
        ' Vyhladavanie zamestnancov podla zadaných parametrov
        '-------------------------------------------------------------------------------------------------------------------
        Dim opZam As New ZamestnanecOp
        ' This relies on the connection that cmdFilter_Click opened before the call.
        opZam.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        Dim sPodm As String = ""        ' podmienka
        Dim sOrderBy As String = ""
        Dim sPodm2 As String = ""

        ' These date checks only decide whether a date is present; sPodm is replaced for each day
        ' further down.
        If eDatumOd.Text <> "" AndAlso IsDate(eDatumOd.Text) Then
            If sPodm <> "" Then
                sPodm &= " AND "
            End If
            sPodm &= " VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eDatumOd.Text)) & "'"
        End If

        If eDatumDo.Text <> "" AndAlso IsDate(eDatumDo.Text) Then
            If sPodm <> "" Then
                sPodm &= " AND "
            End If
            sPodm &= " VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eDatumDo.Text)) & "'"
        End If

        ' When neither box holds a date, both are reset to today, so the loop below covers exactly
        ' one day.
        If sPodm = "" Then
            eDatumOd.Text = Date.Today
            eDatumDo.Text = Date.Today
            sPodm = " VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eDatumOd.Text)) & "'"
        End If

        Dim _where As String = ""
        ' sOrderBy holds the whole SELECT; the WHERE and ORDER BY clauses are appended to it.
        sOrderBy = " Select OsCislo, Priezvisko, Meno, Titul_p, Titul_z from dsZamestnanec z "


        ' orgstruktura
        If cboOrg.SelectedValue <> "" Then
            ' Single quotes are doubled so the value can sit inside an SQL string literal.
            sPodm2 = "KodOrg = '" & Replace(cboOrg.SelectedValue, "'", "''") & "'"
        End If

        ' The access condition uses alias "z", matching "dsZamestnanec z" in the SELECT, and is
        ' joined to the other conditions with AND.
        _where = GlobalObj.Globallib.WherePrePristupKZamestnancom("z")
        If _where <> "" Then
            If sPodm2 <> "" Then
                sPodm2 &= " AND " & _where
            Else
                sPodm2 = _where
            End If
        End If

        ' Example: department "A1" and employee "105" with no access condition give " WHERE KodOrg
        ' = 'A1' AND OsCislo = '105'".
        If cboZam.SelectedValue <> "" Then          ' zamestnanec
            If sPodm2 <> "" Then
                sPodm2 &= " AND "
            End If
            sPodm2 &= "OsCislo = '" & Replace(cboZam.SelectedValue, "'", "''") & "'"
        End If

        If sPodm2 <> "" Then
            sOrderBy &= " WHERE " & sPodm2
        End If

        ' Sorting by surname and first name keeps all days of one employee together, in name
        ' order.
        opZam.LoadData(sOrderBy & " ORDER BY PRIEZVISKO, MENO ")

        Dim Table As New DataTable
        Table.Columns.Add("ZAM", GetType(String))
        Table.Columns.Add("DATUM", GetType(String))
        Table.Columns.Add("ZOZNAM", GetType(String))


        Dim opVstup As VstupOp
        Dim opZamDR As DataRow
        Dim opVstupDR As DataRow
        Dim NewLine As DataRow

        ' The loop runs from 0 to scount inclusive. From 01.03 to 03.03 DateDiff gives 2, so each
        ' employee gets three rows; if the end date is earlier, scount is negative and no rows are
        ' added.
        Dim scount As Long = DateDiff(DateInterval.Day, CDate(eDatumOd.Text), CDate(eDatumDo.Text))

        Dim dtm As DateTime = CDate(eDatumOd.Text)

        ' Each employee gets one row per day, even a day with no entries (ZOZNAM stays empty), and
        ' each row costs one query.
        For Each opZamDR In opZam.cisDataTable.Rows
            For i As Integer = 0 To CInt(scount)

                Dim sVstup As String = ""
                NewLine = Table.NewRow()
                NewLine("ZAM") = GlobalObj.Globallib.CeleMenoZam(opZamDR)

                Dim _day As DateTime = DateAdd(DateInterval.Day, i, dtm)
                NewLine("DATUM") = Format(_day, "dd.MM.yyyy")

                ' sPodm is reused here as a one-day condition on VstupDat.
                sPodm = " VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(_day) & "'"

                opVstup = New VstupOp
                opVstup.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                Dim aa As String = "select VstupCas, dsPrerusenie.KodPrerus, dsPrerusenie.SkratkaPrerus, dsPrerusenie.TypPrerus from dsVstup left join dsPrerusenie on (dsPrerusenie.KodPrerus=dsVstup.Prerusenie)"
                ' The employee number is quoted the same way as above, and entries come back in
                ' time order.
                aa = aa & " WHERE " & sPodm & "AND OsCislo='" & Replace(opZamDR("OsCislo") & "", "'", "''") & "' ORDER BY VstupDat, VstupCas"
                opVstup.LoadData(aa)


                Dim Prer As String = ""
                For Each opVstupDR In opVstup.cisDataTable.Rows
                    ' When TypPrerus is "0" the code is shown; otherwise the abbreviation is
                    ' shown, or the code when the abbreviation is blank. An entry with no matching
                    ' dsPrerusenie row yields an empty text, so only its time appears.
                    If opVstupDR("TypPrerus") & "" = "0" Then
                        Prer = opVstupDR("KodPrerus") & ""
                    Else
                        If opVstupDR("SkratkaPrerus") & "" <> "" Then
                            Prer = opVstupDR("SkratkaPrerus") & ""
                        Else
                            Prer = opVstupDR("KodPrerus") & ""
                        End If
                    End If

                    If sVstup <> "" Then
                        sVstup &= ", "
                    End If

                    ' Entries are joined with ", ", giving for example "07:30 A, 11:45 B".
                    sVstup &= Format(opVstupDR("VstupCas"), "HH:mm") & " " & Prer

                Next

                NewLine("ZOZNAM") = sVstup


                Table.Rows.Add(NewLine)
                opVstup = Nothing

            Next
        Next

        ' Only the source is set here; the caller performs the DataBind.
        gridPrehlad.DataSource = Table

    End Sub

    ''' <summary>
    ''' Page_Load's Finally has already closed the connection by the time this runs, so the handler
    ''' opens its own.
    ''' </summary>
    Protected Sub cmdFilter_Click(sender As Object, e As EventArgs) Handles cmdFilter.Click
        Dim sError As String = ""
        '------------------------------------------------------------------------------------------------
        '***************************** OPTIMALIZACIA ****************************************************
        '------------------------------------------------------------------------------------------------

        If Not GlobalObj.Globallib.OpenDBConnection(sError, "20060511", False) Then
            Session("chyba") = sError
            Response.Redirect("wpgDochError.aspx")
            Exit Sub        ' ak je chybne pripojenie
        End If


        ' The columns built on the first request are still in place, so binding the new table
        ' fills them.
        LoadGridData()
        gridPrehlad.DataBind()

        '------------------------------------------------------------------------------------------------------
        Try
            ' A failure while closing the connection is reported through the info label.
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
        '----------------------------------------------------------------------------------------------------
    End Sub


End Class
