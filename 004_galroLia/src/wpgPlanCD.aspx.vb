' Lets a logged-in employee record planned interruptions for a date range, list the records from
' the current month onward, and delete them. Page_Load checks the session, opens the database
' connection and fills the interruption list on the first request. On every request it calls
' LoadGridData and binds the grid, and gridPrehlad_RowDataBound then adds a delete link to each
' row. cmdOK_Click writes the chosen interruption for the period through VstupPlanCDOp, and
' Odstranit deletes one record by its IDVSTUP. Both handlers reopen the shared Globallib
' connection, reload the grid and close the connection.
Option Explicit On
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CalriTro
Partial Class wpgPlanCD
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before any other page event, so an anonymous request is sent to the login page before
    ''' it can touch Globallib or the database.
    ''' </summary>
    Private Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If

    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim lsChyba As String
        ' A missing Globallib object also means no usable session; Response.Redirect ends the
        ' response by default, so the lines below are not reached.
        If Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")

        End If
        ' The language is set before any PrelozTextSlovnik call in this request, because those
        ' calls build the grid headers and the messages.
        Globallib.Nastavenia.Language = CType(Session("lang"), String)
        ' A failed open stores the error text in the session for wpgDochError.aspx to show.
        If Not Globallib.OpenDBConnection(lsChyba, "20060511", False) Then
            Session("chyba") = lsChyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        If Not IsPostBack Then
            ' With no configured codes the page shows a message and disables the submit button.
            ' Exit Sub also skips the grid loading and column setup below.
            If Trim(Globallib.Nastavenia.PlanCDzoz) = "" Then
                ZobrazInfo("Pre evidenciu plánovaných celodenných prerušení neboli v okne Nastavenia zadané žiadne prerušenia.")
                cmdOK.Enabled = False
                Exit Sub
            End If
            Dim oPrerusOp As New CalriTro.PrerusenieOp
            oPrerusOp = New CalriTro.PrerusenieOp()
            oPrerusOp.TableName = "dsPrerusenie"
            oPrerusOp.Init(Globallib.DBConnection, False, "", "", False)
            If Not oPrerusOp.cisDataTable Is Nothing Then
                oPrerusOp.cisDataTable.Clear()
            End If
            Dim leWhereString As String = ""
            Dim leOrderString As String
            Dim laPrer() As String
            Dim leKodPrerus As String
            Dim prerusTable As System.Data.DataTable

            leOrderString = "TypPrerus ASC, PrichodAN DESC, NazovPrerus ASC"
            ' Each comma-separated code is quoted and its single quotes are doubled. For example,
            ' the setting A,B,C becomes 'A','B','C'. Split does not trim, so any spaces around the
            ' commas stay inside the quotes.
            laPrer = Split(Globallib.Nastavenia.PlanCDzoz, ",")
            For i = 0 To laPrer.Length - 1
                leKodPrerus = laPrer(i)
                If leWhereString <> "" Then
                    leWhereString = leWhereString & ","
                End If
                leWhereString = leWhereString & "'" & Replace(leKodPrerus, "'", "''") & "'"
            Next
            ' Only the configured codes reach the drop-down, with KodPrerus as the value and
            ' NazovPrerus as the visible text.
            leWhereString = "KodPrerus IN (" & leWhereString & ")"
            oPrerusOp.WhereString = leWhereString
            oPrerusOp.OrderString = leOrderString
            oPrerusOp.LoadData()
            prerusTable = oPrerusOp.cisDataTable
            cboPrerusenia.DataSource = prerusTable
            cboPrerusenia.DataTextField = "NazovPrerus"
            cboPrerusenia.DataValueField = "KodPrerus"
            cboPrerusenia.DataBind()
        End If
        ' The grid is rebound on postbacks too. This recreates the dynamic delete links, and their
        ' Click event only reaches Odstranit if the links exist again before events are raised.
        LoadGridData()
        ' The columns are built only once, because the GridView keeps its column collection in
        ' view state between postbacks.
        If Not IsPostBack Then
            gridPrehlad.Columns.Clear()
            ' Column 0 is left empty here; gridPrehlad_RowDataBound puts the delete link into it.
            Dim lDelColumn As New TemplateField
            lDelColumn.HeaderText = ""
            lDelColumn.HeaderStyle.Width = New Unit(70)
            lDelColumn.ItemStyle.Width = New Unit(70)
            lDelColumn.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            gridPrehlad.Columns.Add(lDelColumn)

            ' Column 1 is bound to VSTUPDAT, but gridPrehlad_RowDataBound overwrites its text with
            ' a dd.MM.yyyy date.
            Dim lDatumColumn As New BoundField
            lDatumColumn.DataField = "VSTUPDAT"
            lDatumColumn.ItemStyle.Width = New System.Web.UI.WebControls.Unit(90)
            lDatumColumn.HeaderStyle.Width = New System.Web.UI.WebControls.Unit(90)
            lDatumColumn.HeaderText = Globallib.PrelozTextSlovnik("Dátum", "")
            lDatumColumn.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            lDatumColumn.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(lDatumColumn)

            lDatumColumn = New BoundField
            lDatumColumn.DataField = "PRERUSENIE"
            lDatumColumn.ItemStyle.Width = New System.Web.UI.WebControls.Unit(40)
            lDatumColumn.HeaderStyle.Width = New System.Web.UI.WebControls.Unit(40)
            lDatumColumn.HeaderText = Globallib.PrelozTextSlovnik("", "")
            lDatumColumn.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            lDatumColumn.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(lDatumColumn)


            lDatumColumn = New BoundField
            lDatumColumn.DataField = "NAZOVPRERUS"
            lDatumColumn.ItemStyle.Width = New System.Web.UI.WebControls.Unit(230)
            lDatumColumn.HeaderStyle.Width = New System.Web.UI.WebControls.Unit(230)
            lDatumColumn.HeaderText = Globallib.PrelozTextSlovnik("Prerušenie", "")
            lDatumColumn.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            lDatumColumn.ItemStyle.Wrap = False
            gridPrehlad.Columns.Add(lDatumColumn)

        End If
        gridPrehlad.DataBind()

    End Sub

    ''' <summary>
    ''' Runs for each grid row. Header and footer rows are skipped, and each data row gets its own
    ''' delete link.
    ''' </summary>
    Public Sub gridPrehlad_RowDataBound(sender As Object, e As GridViewRowEventArgs)
        Dim lOdstranit As LinkButton
        Dim lId As String

        If e.Row.RowType = DataControlRowType.DataRow Then
            lOdstranit = New LinkButton()
            lOdstranit.ID = "lnkOdstranit"
            lOdstranit.Text = Globallib.PrelozTextSlovnik("Odstrániť", "")
            ' The handler is attached each time rows are bound, so it has to be attached again on
            ' every postback as well.
            AddHandler lOdstranit.Click, AddressOf Odstranit
            ' IDVSTUP travels in CommandArgument, so Odstranit can identify the record without
            ' reading the grid's data source.
            lId = (TryCast(e.Row.DataItem, DataRowView)).Row("IDVSTUP").ToString()
            lOdstranit.CommandArgument = lId
            e.Row.Cells(0).Controls.Add(lOdstranit)
            e.Row.Cells(1).Text = Format(e.Row.DataItem("VstupDat"), "dd.MM.yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Reads the record id from the clicked link and deletes the record. It then rebinds the grid
    ''' so the deleted row disappears, and clears any earlier message.
    ''' </summary>
    Protected Sub Odstranit(sender As Object, e As EventArgs)
        Dim lID As String
        lID = (TryCast(sender, LinkButton)).CommandArgument
        Dim lPlanOp As VstupOp
        Dim lsChyba As String = ""
        If lID <> "" Then
            If Not Globallib.OpenDBConnection(lsChyba, "20060511", False) Then
                Session("chyba") = lsChyba
                Response.Redirect("wpgDochError.aspx")
                Exit Sub
            End If
            lPlanOp = New VstupOp()
            lPlanOp.Init(Globallib.DBConnection, False, "", "", False)
            ' The id in CommandArgument must convert to an integer. The logged-in employee's
            ' OsCislo is passed along with the id.
            lPlanOp.DeleteRecordID(CInt(lID), "0", Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
            LoadGridData()
            gridPrehlad.DataBind()
            ZobrazInfo("")
            ' An error while closing the connection is shown in the message area instead of
            ' failing the page.
            Try
                Globallib.CloseDBConnection()
            Catch ex As Exception
                ZobrazInfo(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Empty text hides the message label. Green selects the green fieldset style, and every other
    ''' call, including clearing, sets the red style.
    ''' </summary>
    Private Sub ZobrazInfo(text As String, Optional Green As Boolean = False)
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

    ''' <summary>
    ''' The checks run in order and each failure shows a single message and stops: no selected
    ''' interruption, an invalid start date, an invalid end date, then a start date before today.
    ''' </summary>
    Protected Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim lsChyba As String = ""
        ZobrazInfo("")

        If cboPrerusenia.SelectedValue = "" Then
            ZobrazInfo(Globallib.PrelozTextSlovnik("Vyberte prerušenie.", ""))
            Exit Sub
        End If

        If Not IsDate(eDatumOd.Text) Then
            ZobrazInfo(Globallib.PrelozTextSlovnik("Nesprávny formát dátumu od.", ""))
            Exit Sub
        End If
        If Not IsDate(eDatumDo.Text) Then
            ZobrazInfo(Globallib.PrelozTextSlovnik("Nesprávny formát dátumu Do.", ""))
            Exit Sub
        End If

        If CDate(eDatumOd.Text) < Date.Today Then
            ZobrazInfo(Globallib.PrelozTextSlovnik("Dátumu od nemôže byť menší ako dnešný dátum.", ""))
            Exit Sub

        End If

        ' The connection is opened only after validation passes, so input errors never touch the
        ' database.
        If Not Globallib.OpenDBConnection(lsChyba, "20060511", False) Then
            Session("chyba") = lsChyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        Dim oZiadost = New VstupEZiadost

        Try
            Dim oOp As New VstupPlanCDOp
            oOp.Init(Globallib.DBConnection, False, "", "", False)
            oOp.Nastavenia = Globallib.Nastavenia
            Dim oZam As New Zamestnanec
            ' The employee record is loaded by the logged-in OsCislo. ZapisPlanZaObdobie receives
            ' it along with the code and both dates.
            CGlobalLibrary.NacitajZam(Globallib.DBConnection, Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo, oZam)
            Dim lsErr As String = ""
            ' On failure, lsErr is appended to the text before translation, and the connection is
            ' closed before leaving. The grid is not reloaded on this path.
            If Not oOp.ZapisPlanZaObdobie(oZam, cboPrerusenia.SelectedValue, CDate(eDatumOd.Text), CDate(eDatumDo.Text), lsErr) Then
                ZobrazInfo(Globallib.PrelozTextSlovnik("Pri zaevidovaní prerušenia došlo k chybe: " & lsErr, ""))
                Globallib.CloseDBConnection()
                Exit Sub
            End If
            ' Only on success are the date boxes cleared and the grid reloaded to show the new
            ' records.
            ZobrazInfo(Globallib.PrelozTextSlovnik("Plánované prerušenie bolo zaevidované", ""), True)
            eDatumOd.Text = ""
            eDatumDo.Text = ""
            LoadGridData()
            gridPrehlad.DataBind()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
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
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid query from oPlan.SQLOp and sets the result as the data source without
    ''' binding; each caller runs DataBind afterwards. It needs an open Globallib.DBConnection.
    ''' </summary>
    Private Sub LoadGridData()
        Dim oPlan As New VstupOp(True)
        oPlan.Init(Globallib.DBConnection, False, "", "", False)
        Dim leWhereString As String
        Dim leSQLstring As String

        Dim ldPrveDatum As Date

        ' The lower bound is the first day of the current month, so earlier records in the same
        ' month still appear while older months are left out.
        ldPrveDatum = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        ' Only the logged-in employee's rows are listed. The OsCislo value has its single quotes
        ' doubled before it goes into the SQL text.
        leWhereString = "d.OsCislo = '" & Replace(Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"

        leWhereString = leWhereString & " AND d.VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(ldPrveDatum) & "'"
        ' Only rows with KodSposobSnim 'L' are shown.
        leWhereString = leWhereString & " AND d.KodSposobSnim = 'L'"
        If leWhereString <> "" Then
            leSQLstring = oPlan.SQLOp & " WHERE " & leWhereString
        Else
            leSQLstring = oPlan.SQLOp
        End If
        ' The sort is by date, then time, then IDVstup, which keeps rows on the same date and time
        ' in a stable order.
        leSQLstring = leSQLstring & " ORDER BY d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
        oPlan.LoadData(leSQLstring)
        gridPrehlad.DataSource = oPlan.cisDataTable
    End Sub

End Class
