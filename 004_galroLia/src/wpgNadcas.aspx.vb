' Builds an overtime report for employees picked by org unit, group and date range, shows it in
' GridView1 and offers it as an Excel download. Page_Load checks the login state and sets the
' translated labels. On the first request it also sets the default month, builds the grid columns
' from the schema that VytvorTableExportNadcas73 creates, and fills both drop-downs.
' cmdFilter_Click validates the dates, opens the shared database connection, runs
' SpracujNadcasZobrazTable and then closes the connection. That order matters, because the
' processing reads GlobalObj.Globallib.DBConnection. The finished table is kept in
' Session("tableNadcas") so that cmdExcel_Click can export it on a later postback.
Imports CalriTro
Imports System.Web.UI
Imports System.Data
Imports System.Web.UI.WebControls
Imports ClosedXML
Imports ClosedXML.Excel
Imports System.IO
Public Class wpgNadcas
    Inherits System.Web.UI.Page

    Private WithEvents mCisM As ZamestnanecOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Holds the report rows from the latest filter run. Page fields do not survive between
    ''' requests, so the export reads the copy saved in Session("tableNadcas") instead of this
    ''' field.
    ''' </summary>
    Private mTableShow As DataTable
    ''' <summary>
    ''' The single-argument Response.Redirect ends the response, so unauthenticated requests never
    ''' reach Page_Load.
    ''' </summary>
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit

        If My.User.IsAuthenticated = False Then
            Response.Redirect("~/login.aspx")
        End If

    End Sub
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        ' Signing out clears the forms-authentication ticket before the redirect, so the user must
        ' log in again to rebuild the per-user settings that are missing here.
        If GlobalObj.NastaveniaPrihlasZam Is Nothing Then
            System.Web.Security.FormsAuthentication.SignOut()
            Response.Redirect("login.aspx", True)
            Exit Sub
        End If

        'init globallib:

        GlobalObj.Globallib.Nastavenia.Language = CStr(Session("lang"))

        ' Labels are translated on every request, including postbacks, and only after the session
        ' language has been copied into the shared settings.
        Me.ltlpgname.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prehľad nadčasov", "")

        lblOrg.Text = GlobalObj.Globallib.PrelozTextSlovnik("Organizačný útvar", "")
        lblSku.Text = GlobalObj.Globallib.PrelozTextSlovnik("Skupina", "")
        cmdFilter.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zobraziť prehľad", "")

        If IsPostBack = False Then 'prve zobrazenie stranky
            'nastav obdobie na aktualny mesic

            txtDatumOd.Text = Format(DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1), "dd.MM.yyyy")
            ' DaysInMonth gives the last day of the current month, so in February of a leap year
            ' the range ends on the 29th.
            txtDatumDo.Text = Format(DateSerial(DateTime.Today.Year, DateTime.Today.Month, DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month)), "dd.MM.yyyy")
        End If
        Dim chybaT As String = ""
        If IsPostBack = False Then

            ' Clearing the cached table means an export made before any filter run produces a
            ' sheet with headers only.
            Session("tableNadcas") = Nothing
            Dim mtable As New Data.DataTable
            Dim zz As New DochZam
            ' Here the table is created only for its column schema; no rows are loaded.
            zz.VytvorTableExportNadcas73(mtable)
            'zobrazene stlpce vygenerujeme podla tableNadcas

            Dim z1 As Boolean = False
            Dim jz As Integer = 0
            GridView1.Columns.Clear()
            ' Only columns whose names match a case below become grid columns. Other columns, such
            ' as UtilizationLevel (which the processing fills), stay in the table and the Excel
            ' export but are hidden in the grid.
            For Each myDataColumn As Data.DataColumn In mtable.Columns
                z1 = True
                ' Create a new BoundField Instance  
                Dim HeaderColumn As New BoundField
                ' Set data field to the column name 
                HeaderColumn.DataField = myDataColumn.ColumnName
                HeaderColumn.ItemStyle.Wrap = False
                ' Both the column name and each literal are upper-cased, so the match ignores
                ' case.
                Select Case myDataColumn.ColumnName.ToUpper
                    Case "OSCISLO2"
                        HeaderColumn.HeaderStyle.Width = Unit.Pixel(140)
                        HeaderColumn.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Os. číslo 2", "")
                        HeaderColumn.ItemStyle.Width = Unit.Pixel(140)
                        HeaderColumn.ItemStyle.Wrap = False
                    Case "PRIEZMENO"
                        HeaderColumn.HeaderStyle.Width = Unit.Pixel(150)
                        HeaderColumn.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
                        HeaderColumn.ItemStyle.Width = Unit.Pixel(150)
                        HeaderColumn.ItemStyle.Wrap = False
                    Case "DirectSupervisor".ToUpper
                        HeaderColumn.HeaderStyle.Width = Unit.Pixel(150)
                        HeaderColumn.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Nadriadený", "")
                        HeaderColumn.ItemStyle.Width = Unit.Pixel(150)
                        HeaderColumn.ItemStyle.Wrap = False
                    Case "TypeOfDay".ToUpper
                        HeaderColumn.HeaderStyle.Width = Unit.Pixel(85)
                        HeaderColumn.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Deň", "")
                        HeaderColumn.ItemStyle.Width = Unit.Pixel(85)
                        HeaderColumn.ItemStyle.Wrap = False
                    Case "Date".ToUpper
                        HeaderColumn.HeaderStyle.Width = Unit.Pixel(55)
                        HeaderColumn.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Dátum", "")
                        HeaderColumn.ItemStyle.Width = Unit.Pixel(55)
                        HeaderColumn.ItemStyle.Wrap = False
                    Case "StartingTime".ToUpper
                        HeaderColumn.HeaderStyle.Width = Unit.Pixel(45)
                        HeaderColumn.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Začiatok", "")
                        HeaderColumn.ItemStyle.Width = Unit.Pixel(45)
                        HeaderColumn.ItemStyle.Wrap = False
                    Case "EndingTime".ToUpper
                        HeaderColumn.HeaderStyle.Width = Unit.Pixel(45)
                        HeaderColumn.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Koniec", "")
                        HeaderColumn.ItemStyle.Width = Unit.Pixel(45)
                        HeaderColumn.ItemStyle.Wrap = False
                    Case "TotalTime".ToUpper
                        HeaderColumn.HeaderStyle.Width = Unit.Pixel(45)
                        HeaderColumn.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Nadčas", "")
                        HeaderColumn.ItemStyle.Width = Unit.Pixel(45)
                        HeaderColumn.ItemStyle.Wrap = False

                    ' An unmatched column clears z1, so its BoundField is built but never added.
                    Case Else
                        z1 = False
                End Select

                If z1 = True Then
                    ' Call Grid.Columns.Add
                    GridView1.Columns.Add(HeaderColumn)
                    jz += 1

                End If
            Next

        End If


        If IsPostBack = False Then
            ' On failure the error text is put in the session for the error page. The redirect
            ' then ends the request, so the drop-downs are not loaded.
            If GlobalObj.Globallib.OpenDBConnection(chybaT, "20060511", False) = False Then

                Session("chyba") = chybaT
                Response.Redirect("wpgDochError.aspx")
                Exit Sub
            End If
            'Pre nastavenia potrebujeme mat zoznam UO pristupnych programu v tabuľke

            Try
            ' The org units are limited by WherePrePristupNaOrgUtvar and sorted by name.
            Dim qOper As New CalriTro.OrgStruktOp()

            With qOper
                .TableName = "dsOrgStrukt"
                .Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                .OrderString = "NazovOrg ASC"
                .WhereString = GlobalObj.Globallib.WherePrePristupNaOrgUtvar()
                .LoadData()
                Dim cisTable As DataTable = .cisDataTable
                ' A "-" row with an empty KodOrg is inserted at index 0 before binding, so the
                ' default selection sends an empty code to the employee query.
                Dim insRow As DataRow = cisTable.NewRow()
                insRow("KodOrg") = "" 'Zadaj novy riadok
                insRow("NazovOrg") = "-"
                cisTable.Rows.InsertAt(insRow, 0)

                cboOrg.DataSource = cisTable
                cboOrg.DataTextField = "NazovOrg"
                cboOrg.DataValueField = "KodOrg"

                cboOrg.DataBind()
            End With

            ' The groups are loaded the same way as the org units: filtered by
            ' WherePrePristupNaSkup, with an empty-code "-" row placed first.
            Dim qOper2 As New CalriTro.SkupinaOp()

            With qOper2
                .TableName = "dsSkupina"
                .Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                .OrderString = "NazovSkup ASC"
                .WhereString = GlobalObj.Globallib.WherePrePristupNaSkup()
                .LoadData()
                Dim cisTable As DataTable = .cisDataTable
                Dim insRow As DataRow = cisTable.NewRow()
                insRow("KodSkup") = "" 'Zadaj novy riadok
                insRow("NazovSkup") = "-"
                cisTable.Rows.InsertAt(insRow, 0)

                cboSku.DataSource = cisTable
                cboSku.DataTextField = "NazovSkup"
                cboSku.DataValueField = "KodSkup"

                cboSku.DataBind()
            End With
            Finally
            ' The Finally block closes the connection even if a load fails. A close error is shown
            ' in the info label instead of being thrown.
            Try
                GlobalObj.Globallib.CloseDBConnection()
            Catch ex As Exception
                ZobrazInfo(ex.Message)
            End Try
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Rebuilds the report from scratch. It loads the employees matching the filter, processes
    ''' attendance for each one over the period, and adds one row per day that has overtime above
    ''' the eCas threshold. It needs an open connection and date texts that have already been
    ''' validated. Any exception is shown in the info label, and in that case neither the session
    ''' copy nor the grid is updated.
    ''' </summary>
    Private Sub SpracujNadcasZobrazTable()
        Try

            Me.mTableShow = New DataTable
            Dim zz As New DochZam
            zz.VytvorTableExportNadcas73(mTableShow)
            'vyberiem uzivatelov podla filtra:
            Dim chyba As String = ""

            ' NacitanieZamestnancov fills this list, and the For Each below casts each element to
            ' Zamestnanec.
            Dim ArrayL As New ArrayList
            ' If loading employees fails, the error is logged and then reported like any other
            ' processing error.
            If GlobalObj.Globallib.NacitanieZamestnancov(ArrayL, chyba, "", "", Me.cboOrg.SelectedValue, Me.cboSku.SelectedValue, "", CDate(txtDatumOd.Text), CDate(txtDatumDo.Text), "") = False Then
                FileLogger.WriteLog(chyba)
                Throw New Exception(chyba)
            Else

                For Each polozka As Zamestnanec In ArrayL

                    Dim newRow As Data.DataRow = Me.mTableShow.NewRow

                    ' A separate DochZam is set up for each employee, in single-employee mode, for
                    ' the selected period. InitA and InitB are called before the tables are read
                    ' and before SpracujDochadzkuZam runs.
                    Dim dochZamSprac As DochZam = New DochZam With {.GlobalLibX = GlobalObj.Globallib,
                    .DBConn = GlobalObj.Globallib.DBConnection, _
                    .Nastavenia = GlobalObj.Globallib.Nastavenia,
                    .AktualnyCas = DateTime.Now,
                    .ObdobieOd = CDate(txtDatumOd.Text),
                    .ObdobieDo = CDate(txtDatumDo.Text),
                    .SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam,
                    .Zam = polozka.OsCislo,
                    .OrgUtvar = ""}
                    dochZamSprac.InitA()
                    dochZamSprac.InitB()

                    ' These table references are taken before processing but are only read after
                    ' SpracujDochadzkuZam returns.
                    Dim tableRes As DataTable = dochZamSprac.TableSumarDoch
                    Dim tPrehlad As DataTable = dochZamSprac.TableDennyPrehlad
                    Dim bSpracovane As Boolean = dochZamSprac.SpracujDochadzkuZam(CDate(txtDatumOd.Text), CDate(txtDatumDo.Text), polozka, False)
                    If bSpracovane AndAlso (tPrehlad IsNot Nothing) Then
                        If (tPrehlad.Rows.Count > 0) Then
                            ' The threshold comes from eCas. A day is listed only when its
                            ' overtime is strictly greater than the threshold: equal values parse
                            ' to equal numbers, and the >= test hides them. A threshold of zero or
                            ' less lists every overtime day.
                            Dim minutyMimoRozvrhu = HMTime.StringToSek(Me.eCas.Text)
                            ' Z_PolRow is typed Object, so the Item calls below are late-bound at
                            ' run time.
                            For Each Z_PolRow As Object In tPrehlad.Rows 'prechadzam dni - kazdy den
                                newRow = Me.mTableShow.NewRow
                                ' Concatenating with "" turns DBNull or Nothing into an empty
                                ' string, so days with no overtime value are skipped instead of
                                ' throwing.
                                If Z_PolRow.Item("NadcasDenny") & "" <> "" Then 'jedna sa o nadcas
                                    Dim zobrazitDen As Boolean = True
                                    If minutyMimoRozvrhu > 0 Then
                                        If minutyMimoRozvrhu >= HMTime.StringToSek(Z_PolRow.Item("NadcasDenny") & "") Then
                                            zobrazitDen = False
                                        End If
                                    End If
                                    If zobrazitDen Then
                                        ' The name and OsCislo2 come from the first row of the
                                        ' employee's summary table, so every day row of one
                                        ' employee repeats the same values.
                                        newRow("PriezMeno") = tableRes.Rows(0).Item("PriezMeno") & ""
                                        newRow("OsCislo2") = tableRes.Rows(0).Item("OsCislo2") & ""
                                        newRow("UtilizationLevel") = Z_PolRow.Item("KodKal") & ""


                                        newRow("Date") = Format(Z_PolRow.Item("Datum"), "dd.MM.yyyy")
                                        Dim origDate As Date = CDate(Z_PolRow.Item("Datum"))
                                        Dim holiday As String = Z_PolRow.Item("Sviatok") & ""
                                        ' Sviatok codes are mapped as follows: "0" is a working
                                        ' day and "2" a public holiday. "1" and "3" are resolved
                                        ' to Saturday or Sunday by the date's weekday. Any other
                                        ' code, or a "1" or "3" that falls on a weekday, leaves
                                        ' TypeOfDay unset.
                                        Select Case holiday
                                            Case "0"
                                                newRow("TypeOfDay") = "working day"
                                            Case "2"
                                                newRow("TypeOfDay") = "public holiday"
                                            Case "1"
                                                If origDate.DayOfWeek = DayOfWeek.Saturday Then
                                                    newRow("TypeOfDay") = "Saturday"
                                                Else
                                                    If origDate.DayOfWeek = DayOfWeek.Sunday Then
                                                        newRow("TypeOfDay") = "Sunday"
                                                    End If
                                                End If
                                            Case "3"
                                                If origDate.DayOfWeek = DayOfWeek.Saturday Then
                                                    newRow("TypeOfDay") = "public holiday/Saturday"
                                                Else
                                                    If origDate.DayOfWeek = DayOfWeek.Sunday Then
                                                        newRow("TypeOfDay") = "public holiday/Sunday"
                                                    End If
                                                End If
                                        End Select
                                        ' The start is derived from the departure time and the
                                        ' day's overtime through HMTime.TimeDiff, and EndingTime
                                        ' is the departure itself, so the displayed span ends at
                                        ' departure. When there is no departure the start shows
                                        ' "???".
                                        If Z_PolRow.Item("Odchod") & "" <> "" Then
                                            newRow("StartingTime") = HMTime.TimeDiff(Z_PolRow.Item("Odchod") & "", Z_PolRow.Item("NadcasDenny") & "")
                                        Else
                                            newRow("StartingTime") = "???"
                                        End If
                                        newRow("EndingTime") = Z_PolRow.Item("Odchod") & ""
                                        newRow("TotalTime") = HMTime.FormatHHMM(Z_PolRow.Item("NadcasDenny") & "")
                                        Dim meno2 As String = ""
                                        Dim PoleVeduiciAll As New List(Of Zamestnanec)
                                        ' Supervisors are looked up by the day row's OsCislo and
                                        ' joined into one comma-separated string. When none are
                                        ' found, DirectSupervisor stays empty.
                                        PoleVeduiciAll = GlobalObj.Globallib.VratVeduci2(Z_PolRow.Item("OsCislo") & "", True)

                                        If PoleVeduiciAll.Count > 0 Then
                                            For Each ZZ_Pol As Zamestnanec In PoleVeduiciAll
                                                ' The separator goes before every name except the
                                                ' first.
                                                If meno2 <> "" Then
                                                    meno2 &= ", "
                                                End If
                                                meno2 &= GlobalObj.Globallib.CeleMenoZam(ZZ_Pol)
                                            Next

                                        End If
                                        newRow("DirectSupervisor") = meno2
                                        Me.mTableShow.Rows.Add(newRow)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If

            ' This line is reached only when the whole loop succeeded. The session copy is what a
            ' later Excel export reads.
            Session("tableNadcas") = Me.mTableShow

            GridView1.DataSource = Me.mTableShow
            GridView1.DataBind()

        Catch exc As System.Exception
            ZobrazInfo("Pri spracovaní došlo k chybe: " & exc.Message)
        End Try

    End Sub

    Public Sub GridView_RowDataBound(ByVal sender As Object, ByVal e As GridViewRowEventArgs)
    End Sub

    ''' <summary>
    ''' Checks that both dates parse, are not before the year-1900 floor and are in order. Only then
    ''' does it open the connection, process and close. Each failed check shows a translated message
    ''' and stops.
    ''' </summary>
    Protected Sub cmdFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFilter.Click
        Dim chybaT As String = ""
        lblInfoText.Text = ""
        lblInfo.Visible = False
        ' OrElse short-circuits, so CDate runs only on text that IsDate accepted and cannot throw
        ' on bad input.
        If IsDate(txtDatumOd.Text) = False OrElse CDate(txtDatumOd.Text) < DateSerial(1900, 1, 1) Then
            lblInfoText.Text = GlobalObj.Globallib.PrelozTextSlovnik("Neplatný dátum od.", "")
            lblInfo.Visible = True

            Exit Sub
        End If
        If IsDate(txtDatumDo.Text) = False OrElse CDate(txtDatumDo.Text) < DateSerial(1900, 1, 1) Then
            lblInfoText.Text = GlobalObj.Globallib.PrelozTextSlovnik("Neplatný dátum do.", "")
            lblInfo.Visible = True
            Exit Sub
        End If
        ' Equal dates pass this check, so a single-day range is allowed.
        If CDate(txtDatumOd.Text) > CDate(txtDatumDo.Text) Then
            lblInfoText.Text = GlobalObj.Globallib.PrelozTextSlovnik("Nesprávne poradie dátumov.", "")
            lblInfo.Visible = True
            Exit Sub
        End If


        ' The connection is opened here because SpracujNadcasZobrazTable uses
        ' GlobalObj.Globallib.DBConnection without opening it.
        If GlobalObj.Globallib.OpenDBConnection(chybaT, "20060511", False) = False Then
            Session("chyba") = chybaT
            Response.Redirect("wpgDochError.aspx")
            Exit Sub

        End If

        ' Processing catches its own exceptions, so the close below is still reached when
        ' processing fails.
        Call SpracujNadcasZobrazTable()

        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Empty text hides the info panel and clears it; any other text shows it. Nothing happens if
    ''' lblInfo is Nothing.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String)
        If lblInfo IsNot Nothing Then
            If text = "" Then
                lblInfo.Visible = False
                lblInfoText.Text = ""
            Else
                lblInfo.Visible = True
                lblInfoText.Text = text
            End If
        End If
    End Sub


    ''' <summary>
    ''' Moves the range to the month before the current start date, or before today's month when the
    ''' start text does not parse. The start is first snapped to the 1st of its month, so a start in
    ''' mid-January becomes the whole previous December.
    ''' </summary>
    Protected Sub cmdPredMes_Click(ByVal sender As Object, ByVal e As ImageClickEventArgs) Handles cmdPredMes.Click
        Dim casStart As Date
        If IsDate(txtDatumOd.Text) = True Then
            casStart = CDate(txtDatumOd.Text)
            casStart = DateSerial(casStart.Year, casStart.Month, 1)
        Else
            casStart = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
        End If
        ' Because the date is already on the 1st, subtracting a month cannot land on a day that
        ' month lacks, and DateAdd handles the year change.
        casStart = DateAdd(DateInterval.Month, -1, casStart)
        txtDatumOd.Text = Format(casStart, "dd.MM.yyyy")
        txtDatumDo.Text = Format(DateSerial(casStart.Year, casStart.Month, DateTime.DaysInMonth(casStart.Year, casStart.Month)), "dd.MM.yyyy")

    End Sub


    ''' <summary>
    ''' Resets the range to the current month whatever the text boxes hold.
    ''' </summary>
    Protected Sub cmdAktMes_Click(ByVal sender As Object, ByVal e As ImageClickEventArgs) Handles cmdAktMes.Click
        Dim casStart As Date
        casStart = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
        txtDatumOd.Text = Format(casStart, "dd.MM.yyyy")
        txtDatumDo.Text = Format(DateSerial(casStart.Year, casStart.Month, DateTime.DaysInMonth(casStart.Year, casStart.Month)), "dd.MM.yyyy")

    End Sub

    ''' <summary>
    ''' Moves forward one month from the current start's month, so a start in December becomes the
    ''' whole of January of the next year.
    ''' </summary>
    Protected Sub cmdNaslMes_Click(ByVal sender As Object, ByVal e As ImageClickEventArgs) Handles cmdNaslMes.Click
        Dim casStart As Date
        If IsDate(txtDatumOd.Text) = True Then
            casStart = CDate(txtDatumOd.Text)
            casStart = DateSerial(casStart.Year, casStart.Month, 1)
        Else
            casStart = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
        End If
        casStart = DateAdd(DateInterval.Month, 1, casStart)
        txtDatumOd.Text = Format(casStart, "dd.MM.yyyy")
        txtDatumDo.Text = Format(DateSerial(casStart.Year, casStart.Month, DateTime.DaysInMonth(casStart.Year, casStart.Month)), "dd.MM.yyyy")
    End Sub
    ''' <summary>
    ''' Sends the cached report as an .xlsx download. When no filter has run in this session, it
    ''' builds an empty table with the same schema and caches it, so the file holds only headers.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As Object, e As ImageClickEventArgs) Handles cmdExcel.Click
        Using wb As New XLWorkbook
            Dim tab As DataTable = CType(Session("tableNadcas"), Data.DataTable)
            If tab Is Nothing Then
                tab = New Data.DataTable
                Dim zz As New DochZam
                zz.VytvorTableExportNadcas73(tab)
                Session("tableNadcas") = tab
            End If


            wb.AddWorksheet("ExportPayroll")
            ' InsertTable writes the DataTable at A1 as an Excel table with a header row. The
            ' headers are the raw column names, not the translated grid headers, and the columns
            ' hidden in the grid are included.
            wb.Worksheets(0).Cell(1, 1).InsertTable(tab)
            ' On a fresh single-sheet workbook, FirstOrDefault returns the table just inserted.
            wb.Worksheets(0).Tables.FirstOrDefault.ShowAutoFilter = False
            wb.Worksheets(0).Tables.FirstOrDefault.ShowHeaderRow = True

            ' Widths are set by column position, 1 to 15, not by column name.
            wb.Worksheets(0).Column(1).Width = 16
            wb.Worksheets(0).Column(2).Width = 25
            wb.Worksheets(0).Column(3).Width = 16
            wb.Worksheets(0).Column(4).Width = 16
            wb.Worksheets(0).Column(5).Width = 16
            wb.Worksheets(0).Column(6).Width = 16
            wb.Worksheets(0).Column(7).Width = 25
            wb.Worksheets(0).Column(8).Width = 16
            wb.Worksheets(0).Column(9).Width = 16
            wb.Worksheets(0).Column(10).Width = 11
            wb.Worksheets(0).Column(11).Width = 11
            wb.Worksheets(0).Column(12).Width = 11
            wb.Worksheets(0).Column(13).Width = 11
            wb.Worksheets(0).Column(14).Width = 11
            wb.Worksheets(0).Column(15).Width = 30


            ' Clearing the response drops any page output already buffered. The headers then mark
            ' the body as an xlsx attachment named with today's date in yyyyMMdd form.
            Response.Clear()
            Response.Buffer = True
            Response.Charset = ""
            Response.ContentType = "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet"
            Response.AddHeader("content-disposition", "attachment;filename=" & "ExportPayroll" & Format(DateTime.Today, "yyyyMMdd") & ".xlsx")
            Using MyMemoryStream As New MemoryStream()
                ' The workbook is saved to memory first and then copied to the output.
                ' Response.End stops the rest of the page from rendering, so no HTML is appended
                ' to the file, and the Using blocks still dispose the stream and workbook.
                wb.SaveAs(MyMemoryStream)

                MyMemoryStream.WriteTo(Response.OutputStream)
                Response.Flush()
                Response.End()
            End Using
        End Using

    End Sub

End Class
