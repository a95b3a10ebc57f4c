' Shows, for a chosen year, how much of each employee's working time was telework, as a monthly
' and yearly percentage. Page_Load checks the login, translates captions, builds the grid columns
' from the table schema on the first request, and fills the filter dropdowns and year list.
' cmdFilter_Click opens the shared Globallib database connection, runs SpracujTelepZobrazTable and
' closes the connection again. SpracujTelepZobrazTable fills mTableShow row by row from closures,
' daily overviews and live attendance processing, then binds it to GridView1.
' GridView_RowDataBound adds the percent sign to the value cells of each bound row.
Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Security.FormsAuthentication
Imports CalriTro

Public Class wpgTelep
    Inherits System.Web.UI.Page

    Private WithEvents mCisM As ZamestnanecOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Rebuilt on each run of SpracujTelepZobrazTable and bound to GridView1; a page instance lives
    ''' for one request, so nothing here survives a postback.
    ''' </summary>
    Private mTableShow As DataTable


    ''' <summary>
    ''' Runs before Load, so an unauthenticated request is sent to the login page before any
    ''' settings or database code runs.
    ''' </summary>
    Protected Sub Page_PreInit(sender As Object, e As System.EventArgs) Handles Me.PreInit
        If Not (My.User.IsAuthenticated) Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim mText As String
        Dim mJeDochad As Boolean = False
        ' Redirect with one argument ends the response, so the lines below do not run when the
        ' global library is missing.
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        If GlobalObj.NastaveniaPrihlasZam Is Nothing Then
            ' Clears the forms authentication ticket before redirecting, so the browser does not
            ' come back still logged in without employee settings.
            SignOut()
            Response.Redirect("login.aspx", True)
            Exit Sub
        End If

        ' Set on every request, before any of the caption lookups below.
        GlobalObj.Globallib.Nastavenia.Language = CStr(Session("lang"))

        ltlpgname.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prehľad telepráce", "")
        lblOrg.Text = GlobalObj.Globallib.PrelozTextSlovnik("Organizačný útvar", "")
        GroupLabel.Text = GlobalObj.Globallib.PrelozTextSlovnik("Skupina", "")
        cmdFilter.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zobraziť prehľad", "")

        ' When DB_PracCinn is off, the list stays disabled and gets no items, so its SelectedValue
        ' later passed to NacitanieZamestnancov is an empty string.
        If GlobalObj.Globallib.Nastavenia.DB_PracCinn Then
            cboPracCinn.Enabled = True
        Else
            cboPracCinn.Enabled = False
        End If

        mText = ""

        ' Columns are created only on the first request; on postbacks the grid keeps the columns
        ' it already has.
        If Not IsPostBack Then

            Dim mTableD As DataTable = New DataTable

            Dim mUzavPrerOp As UzavPrerOp

            mUzavPrerOp = New UzavPrerOp
            ' The same method builds mTableShow in SpracujTelepZobrazTable, so the DataField names
            ' set here match the data bound later.
            mUzavPrerOp.VytvorTableTelepracaShow(mTableD)
            mJeDochad = False

            'načítaj stupce
            Dim mI As Integer = 0

            GridView1.Columns.Clear()

            For Each mColumn As DataColumn In mTableD.Columns

                Dim mBoundField As BoundField
                ' Set for every column and cleared only in Case Else, so only recognised column
                ' names get a grid column.
                mJeDochad = True
                ' Create a new BoundField object  
                mBoundField = New BoundField()

                ' Set the properties of the BoundField   
                mBoundField.DataField = mColumn.ColumnName
                mBoundField.ItemStyle.Wrap = False

                Select Case mColumn.ColumnName.ToUpper
                    Case "OSCISLO"
                        mBoundField.HeaderStyle.Width = Unit.Pixel(140)
                        mBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Os. číslo", "")
                        mBoundField.ItemStyle.Width = Unit.Pixel(140)
                        mBoundField.ItemStyle.Wrap = False
                    Case "PRIEZMENO"
                        mBoundField.HeaderStyle.Width = Unit.Pixel(150)
                        mBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
                        mBoundField.ItemStyle.Width = Unit.Pixel(150)
                        mBoundField.ItemStyle.Wrap = False
                    Case "PRACCINN"
                        If GlobalObj.Globallib.Nastavenia.DB_PracCinn Then
                            mBoundField.HeaderStyle.Width = Unit.Pixel(150)
                            mBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Pracovná činnosť", "")
                            mBoundField.ItemStyle.Width = Unit.Pixel(150)
                            mBoundField.ItemStyle.Wrap = False
                        Else
                            ' The column is still added, only with zero width and no header, so
                            ' the cell positions stay the same whether or not the setting is on;
                            ' GridView_RowDataBound treats cells from index 3 on as percentages.
                            mBoundField.HeaderStyle.Width = Unit.Pixel(0)
                            mBoundField.HeaderText = ""
                            mBoundField.ItemStyle.Width = Unit.Pixel(0)
                            mBoundField.ItemStyle.Wrap = False
                        End If

                    Case "POMERROK"
                        mBoundField.HeaderStyle.Width = Unit.Pixel(45)
                        mBoundField.HeaderText = GlobalObj.Globallib.PrelozTextSlovnik("Za rok", "")
                        mBoundField.ItemStyle.Width = Unit.Pixel(45)
                        mBoundField.ItemStyle.Wrap = False
                    Case "MES1", "MES2", "MES3", "MES4", "MES5", "MES6", "MES7", "MES8", "MES9", "MES10", "MES11", "MES12"
                        mBoundField.HeaderStyle.Width = Unit.Pixel(45)
                        ' Drops the three-letter prefix, so "MES10" gets the header "10".
                        mBoundField.HeaderText = Mid(mColumn.ColumnName.ToUpper, 4)
                        mBoundField.ItemStyle.Width = Unit.Pixel(45)
                        mBoundField.ItemStyle.Wrap = False

                    Case Else
                        mJeDochad = False
                End Select

                If mJeDochad Then
                    ' Add the BoundField object to the Columns collection of the GridView 
                    GridView1.Columns.Add(mBoundField)
                    mI += 1
                End If
            Next
        End If

        If Not IsPostBack Then

            ' On failure the message returned in mText is stored in the session for the error
            ' page.
            If Not (GlobalObj.Globallib.OpenDBConnection(mText, "20060511", False)) Then
                Session("chyba") = mText
                Response.Redirect("wpgDochError.aspx")
                Return
            End If

            Dim mOrgStruktOp As OrgStruktOp = New OrgStruktOp
            mOrgStruktOp.TableName = "dsOrgStrukt"
            mOrgStruktOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            mOrgStruktOp.OrderString = "NazovOrg ASC"
            ' The org unit list is limited by the where clause supplied by Globallib.
            mOrgStruktOp.WhereString = GlobalObj.Globallib.WherePrePristupNaOrgUtvar
            mOrgStruktOp.LoadData()

            Dim mTable As DataTable = mOrgStruktOp.cisDataTable
            'Insert empty row at index 0.
            Dim mRow As DataRow = mTable.NewRow()
            mRow.Item("KodOrg") = ""
            mRow.Item("NazovOrg") = "-"
            ' The empty-code "-" row sits at index 0, so it is the default item and its value is
            ' an empty string.
            mTable.Rows.InsertAt(mRow, 0)

            cboOrg.DataSource = mTable
            cboOrg.DataTextField = "NazovOrg" 'Text to display
            cboOrg.DataValueField = "KodOrg" 'Text to assign to values
            cboOrg.DataBind()

            Dim mSkupinaOp As SkupinaOp = New SkupinaOp
            mSkupinaOp.TableName = "dsSkupina"
            mSkupinaOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            mSkupinaOp.OrderString = "NazovSkup ASC"
            ' The group list is limited by the where clause supplied by Globallib, like the org
            ' units above.
            mSkupinaOp.WhereString = GlobalObj.Globallib.WherePrePristupNaSkup
            mSkupinaOp.LoadData()

            Dim mTableSku As DataTable = mSkupinaOp.cisDataTable
            'Insert empty row at index 0.
            Dim mRowSku As DataRow = mTableSku.NewRow()
            mRowSku.Item("KodSkup") = ""
            mRowSku.Item("NazovSkup") = "-"
            mTableSku.Rows.InsertAt(mRowSku, 0)

            GroupDropDown.DataSource = mTableSku
            GroupDropDown.DataTextField = "NazovSkup" 'Text to display
            GroupDropDown.DataValueField = "KodSkup" 'Text to assign to values
            GroupDropDown.DataBind()

            ' Without this setting no work activity table is loaded and the list stays empty.
            If GlobalObj.Globallib.Nastavenia.DB_PracCinn Then
                Dim mPracCinnOp As PracCinnOp = New PracCinnOp
                mPracCinnOp.TableName = "dsPracCinn"
                mPracCinnOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                mPracCinnOp.OrderString = "NazovPracCinn ASC"
                mPracCinnOp.LoadData()

                Dim mTablePracCinn As DataTable = mPracCinnOp.cisDataTable
                'Insert empty row at index 0.
                Dim mRowPracCinn As DataRow = mTablePracCinn.NewRow()
                mRowPracCinn.Item("KodPracCinn") = ""
                mRowPracCinn.Item("NazovPracCinn") = "-"
                mTablePracCinn.Rows.InsertAt(mRowPracCinn, 0)

                cboPracCinn.DataSource = mTablePracCinn
                cboPracCinn.DataTextField = "NazovPracCinn" 'Text to display
                cboPracCinn.DataValueField = "KodPracCinn" 'Text to assign to values
                cboPracCinn.DataBind()

            End If

            'naplnenie roka od roku 2025 (rok od kedy sa vykazuje telepraca)
            For iRok As Integer = Date.Today.Year To 2025 Step -1
                ' Years are added from the current one downwards, so the default, first item is
                ' the current year.
                YearDropDown.Items.Add(iRok.ToString)
            Next

            Try
                ' A failure here is only shown in the info label; the page still renders with the
                ' filled lists.
                GlobalObj.Globallib.CloseDBConnection()
            Catch ex As Exception
                ZobrazInfo(ex.Message)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Needs an open Globallib connection, which cmdFilter_Click provides. For each employee it
    ''' fills Mes1 to Mes12 with telework time as a percentage of worked time minus overtime. It
    ''' also fills PomerRok from the summed telework and summed base time of the months it
    ''' processed.
    ''' </summary>
    Private Sub SpracujTelepZobrazTable()

        Dim mZoznamZam As ArrayList
        Dim mText As String
        Dim mZam As Zamestnanec
        Dim mTable, mTableDochSumar, mTableDochPrer As DataTable
        Dim mUzavOp As UzavOp
        Dim mUzavPrerOp As UzavPrerOp
        Dim mTableUzav, mTableUzavTel As DataTable
        Dim mRow, mRow2 As DataRow
        Dim mRows2() As DataRow
        Dim mI As Integer
        Dim mStrCas, mCasUzav, mCasTelep, mStrTelep As String
        Dim mTablePracCinn As DataTable = Nothing

        Dim mRok As Integer
        Dim mObdobieOd, mObdobieDo As Date
        Dim mOKSpracuj As Boolean

        Dim mDochZam As DochZam
        Dim mDochZamOAx As DochZamOAx
        Dim mStrCasTeor, mPomerPrac, mPomerTelep As String
        Dim mPrerusTelep As String

        Dim mRowsPracCinn() As DataRow
        Dim mI2 As Integer
        ' In the year of mDatumZaciatkuTP, months before its month stay 0, its own month is read
        ' from the daily overview from mDatumZaciatkuTP to month end, and later months come from
        ' closures. In any other year every looped month comes from closures.
        Const mDatumZaciatkuTP As Date = CKonstLib.cDatumTelepOd
        Try

            mTableShow = New DataTable

            mUzavPrerOp = New UzavPrerOp
            mUzavPrerOp.VytvorTableTelepracaShow(mTableShow)

            mText = ""

            mZoznamZam = New ArrayList

            ' If the year list has no parsable value, mRok stays 0.
            Integer.TryParse(YearDropDown.SelectedValue, mRok)

            mObdobieOd = DateSerial(mRok, 1, 1)
            mObdobieDo = DateSerial(mRok, 12, 31)

            ' On failure the message is logged and the grid is bound to the still empty
            ' mTableShow.
            If Not (GlobalObj.Globallib.NacitanieZamestnancov(mZoznamZam, mText, "", "", cboOrg.SelectedValue, GroupDropDown.SelectedValue, cboPracCinn.SelectedValue, mObdobieOd, mObdobieDo, "")) Then
                FileLogger.WriteLog(mText)
            Else

                mStrCas = ""
                mCasTelep = ""

                If GlobalObj.Globallib.Nastavenia.DB_PracCinn Then
                    ' Loaded once per run and used only to look up the work activity name of each
                    ' employee.
                    Dim mPracCinnOp As PracCinnOp = New PracCinnOp
                    mPracCinnOp.TableName = "dsPracCinn"
                    mPracCinnOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                    mPracCinnOp.OrderString = "NazovPracCinn ASC"
                    mPracCinnOp.LoadData()
                    mTablePracCinn = mPracCinnOp.cisDataTable
                End If

                For Each mZam In mZoznamZam
                    mRow = mTableShow.NewRow

                    ' Shows both personal numbers as "first (second)".
                    mRow.Item("OsCislo") = mZam.OsCislo & " (" & mZam.OsCislo2 & ")"
                    mRow.Item("PriezMeno") = GlobalObj.Globallib.CeleMenoZam(mZam)

                    mRow.Item("PracCinn") = ""
                    If GlobalObj.Globallib.Nastavenia.DB_PracCinn Then
                        If Not (mTablePracCinn Is Nothing) Then
                            If mZam.KodPracCinn <> "" Then
                                mRowsPracCinn = mTablePracCinn.Select("KodPracCinn='" & mZam.KodPracCinn & "'")
                                ' Anything other than exactly one match leaves the name empty.
                                If mRowsPracCinn.Length = 1 Then
                                    mRow.Item("PracCinn") = mRowsPracCinn(0).Item("NazovPracCinn")
                                End If
                            End If
                        End If
                    End If

                    mStrCas = ""
                    mCasTelep = ""

                    mUzavOp = New UzavOp(False)
                    ' Monthly closures of this employee for the chosen year; apostrophes are
                    ' doubled because the personal number is put inside a quoted filter value.
                    mUzavOp.Init(GlobalObj.Globallib.DBConnection, False,
                                 "OsCislo='" & Replace(mZam.OsCislo, "'", "''") & "' AND RokUzav=" & CStr(mRok), "", False)
                    mUzavOp.LoadData()
                    mTableUzav = mUzavOp.cisDataTable

                    'načíta preruenia
                    mUzavPrerOp = New UzavPrerOp
                    mUzavPrerOp.Init(GlobalObj.Globallib.DBConnection, False,
                                     "OsCislo='" & Replace(mZam.OsCislo, "'", "''") & "' AND RokUzav=" & CStr(mRok) & " AND KodPrerus='" & GlobalObj.Globallib.Nastavenia.PrerusTELEP & "'", "MesiacUzav ASC", False)
                    mUzavPrerOp.LoadData()
                    mTableUzavTel = mUzavPrerOp.cisDataTable

                    ' mI2 is the exclusive month bound: a past year loops months 1 to 12, while
                    ' the current year stops before the current month, which is handled after the
                    ' loop from live attendance data.
                    If mRok < Date.Today.Year Then
                        mI2 = 13
                    Else
                        mI2 = Date.Today.Month
                    End If

                    For mI = 1 To mI2 - 1
                        ' Each month starts at 0, so months without usable data show as 0%.
                        mRow.Item("Mes" & CStr(mI)) = 0
                        mOKSpracuj = False

                        If mDatumZaciatkuTP.Year = mRok Then
                            If mI <= mDatumZaciatkuTP.Month Then
                                mOKSpracuj = False

                                'ak je to terajsi mesiac
                                If mDatumZaciatkuTP.Month = mI Then

                                    mDochZamOAx = New DochZamOAx
                                    mDochZamOAx.Nastavenia = GlobalObj.Globallib.Nastavenia
                                    mDochZamOAx.DBConn = GlobalObj.Globallib.DBConnection
                                    ' Reads daily rows from the start date to the last day of that
                                    ' month; DaysInMonth supplies the last day.
                                    mDochZamOAx.NacitajTableDennyPrehlad2(mZam.OsCislo, mDatumZaciatkuTP,
                                                                        DateSerial(mDatumZaciatkuTP.Year, mDatumZaciatkuTP.Month,
                                                                        Date.DaysInMonth(mDatumZaciatkuTP.Year, mDatumZaciatkuTP.Month)), mTable)

                                    mStrCasTeor = ""
                                    mPomerPrac = ""
                                    mPomerTelep = ""

                                    For Each mRow2 In mTable.Rows
                                        ' Sums the worked time and the daily overtime of each day
                                        ' as time strings, starting from empty strings.
                                        mStrCasTeor = HMTime.TimeAdd(mStrCasTeor, HMTime.VratCasBezKorekcie(mRow2.Item("Odprac") & ""))
                                        mPomerPrac = HMTime.TimeAdd(mPomerPrac, HMTime.VratCasBezKorekcie(mRow2.Item("NadcasDenny") & ""))

                                        ' ZoznamPrerus holds "|"-separated entries of the form
                                        ' code;time. The outer InStr only finds the code anywhere
                                        ' in the text, and the inner check needs it at the start
                                        ' of an entry, so a longer code ending in the same letters
                                        ' is not counted. With TP as the code, the entry
                                        ' "TP;04:00" gives "04:00", and only the first such entry
                                        ' of a day is taken.
                                        If InStr(mRow2.Item("ZoznamPrerus") & "", GlobalObj.Globallib.Nastavenia.PrerusTELEP & ";") > 0 Then
                                            mPrerusTelep = mRow2.Item("ZoznamPrerus") & ""
                                            For Each mText2 As String In Split(mPrerusTelep, "|")
                                                If InStr(mText2, GlobalObj.Globallib.Nastavenia.PrerusTELEP & ";") = 1 Then
                                                    mStrTelep = HMTime.VratCasBezKorekcie(Mid(mText2, InStr(mText2, ";") + 1))
                                                    mPomerTelep = HMTime.TimeAdd(mPomerTelep, mStrTelep)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next

                                    ' mI2 is reused here as the base in seconds. A For loop reads
                                    ' its end value once, so this does not change the month loop.
                                    ' Example: 8h worked and 0h overtime give 28800 s, and 4h of
                                    ' telework gives 14400/28800*100 = 50.
                                    mI2 = Global.CalriTro.HMTime.StringToSek(mStrCasTeor) - Global.CalriTro.HMTime.StringToSek(mPomerPrac)
                                    If mI2 > 0 Then
                                        mRow.Item("Mes" & CStr(mI)) = Math.Round((Global.CalriTro.HMTime.StringToSek(mPomerTelep) / mI2) * 100)
                                    Else
                                        mRow.Item("Mes" & CStr(mI)) = 0
                                    End If

                                    ' Adds the base and the telework time to the year totals used
                                    ' for PomerRok.
                                    mStrCas = HMTime.TimeAdd(mStrCas, HMTime.TimeDiff(mStrCasTeor, mPomerPrac))
                                    mCasTelep = HMTime.TimeAdd(mCasTelep, mPomerTelep)
                                End If
                            Else
                                mOKSpracuj = True
                            End If
                        Else
                            mOKSpracuj = True
                        End If

                        If mOKSpracuj Then
                            ' A closed month is used only when exactly one closure row exists;
                            ' otherwise it stays 0 and adds nothing to the year totals.
                            mRows2 = mTableUzav.Select("MesiacUzav=" & CStr(mI))
                            If mRows2.Length = 1 Then
                                ' The base is the closed worked time minus closed overtime, the
                                ' same base as in the daily branch above.
                                mCasUzav = HMTime.TimeDiff(mRows2(0).Item("OdpracUzav") & "", mRows2(0).Item("NadcasUzav") & "")
                                If HMTime.StringToSek(mCasUzav) > 0 Then
                                    mRows2 = mTableUzavTel.Select("MesiacUzav=" & CStr(mI))
                                    If mRows2.Length = 1 Then

                                        ' Example: a base of 160h and 40h of telework give
                                        ' 40/160*100 = 25.
                                        mRow.Item("Mes" & CStr(mI)) = Math.Round((HMTime.StringToSek(mRows2(0).Item("DlzkaUzavPrer") & "") / HMTime.StringToSek(mCasUzav)) * 100)
                                        mCasTelep = HMTime.TimeAdd(mCasTelep, mRows2(0).Item("DlzkaUzavPrer") & "")

                                    Else
                                        mRow.Item("Mes" & CStr(mI)) = 0
                                    End If

                                    ' The base is added even when there was no telework row, so
                                    ' months without telework lower the yearly ratio.
                                    mStrCas = HMTime.TimeAdd(mStrCas, mCasUzav)
                                End If
                            End If
                        End If
                    Next

                    If mRok = Date.Today.Year Then

                        ' The current month is not closed yet, so it is worked out live for this
                        ' one employee over the whole current month.
                        mDochZam = New DochZam
                        mDochZam.GlobalLibX = GlobalObj.Globallib
                        mDochZam.DBConn = GlobalObj.Globallib.DBConnection
                        mDochZam.Nastavenia = GlobalObj.Globallib.Nastavenia
                        mDochZam.AktualnyCas = DateTime.Now

                        mDochZam.ObdobieOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)
                        mDochZam.ObdobieDo = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))

                        mDochZam.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam
                        mDochZam.Zam = mZam.OsCislo
                        mDochZam.OrgUtvar = ""

                        mDochZam.InitA()
                        mDochZam.InitB()

                        ' The references are taken before processing and read only after
                        ' SpracujDochadzkuZam returns True, so the code relies on that call to
                        ' fill these tables.
                        mTableDochSumar = mDochZam.TableSumarDoch
                        mTableDochPrer = mDochZam.TableSumarPrer

                        If mDochZam.SpracujDochadzkuZam(DateSerial(Date.Today.Year, Date.Today.Month, 1), DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month)), mZam, False) = True Then
                            If Not (mTableDochSumar Is Nothing) AndAlso mTableDochSumar.Rows.Count > 0 Then
                                mCasUzav = ""
                                If mTableDochPrer.Rows.Count > 0 Then
                                    ' Takes the month's telework sum from the interruption summary
                                    ' by code; without exactly one row mCasUzav stays empty.
                                    mRows2 = mTableDochPrer.Select("KodPrerus='" & GlobalObj.Globallib.Nastavenia.PrerusTELEP & "'")
                                    If mRows2.Length = 1 Then
                                        mCasUzav = mRows2(0).Item("SumarPrerus") & ""
                                    End If
                                End If

                                ' OdpracBezNadcasSum is worked time without overtime, the same
                                ' kind of base as in the closed months.
                                If HMTime.StringToSek(mTableDochSumar.Rows(0).Item("OdpracBezNadcasSum") & "") > 0 Then
                                    mRow.Item("Mes" & Date.Today.Month) = Math.Round((HMTime.StringToSek(mCasUzav) / HMTime.StringToSek(mTableDochSumar.Rows(0).Item("OdpracBezNadcasSum") & "")) * 100)
                                    mCasTelep = Global.CalriTro.HMTime.TimeAdd(mCasTelep, mCasUzav)
                                Else
                                    mRow.Item("Mes" & Date.Today.Month) = 0
                                End If
                                mStrCas = Global.CalriTro.HMTime.TimeAdd(mStrCas, mTableDochSumar.Rows(0).Item("OdpracBezNadcasSum") & "")
                            End If
                        End If
                    End If

                    ' The yearly value is total telework over total base, not an average of the
                    ' monthly percentages. Example: month 1 with 160h and 80h of telework (50%)
                    ' and month 2 with 40h and none (0%) give 80/200 = 40%, not 25%.
                    If HMTime.StringToSek(mStrCas) > 0 Then
                        mRow.Item("PomerRok") = Math.Round((HMTime.StringToSek(mCasTelep) / HMTime.StringToSek(mStrCas)) * 100)
                    Else
                        mRow.Item("PomerRok") = 0
                    End If

                    mUzavPrerOp = Nothing

                    mTableShow.Rows.Add(mRow)

                Next
            End If


            ' Reached only when nothing above threw; any exception is shown in the info label and
            ' the grid is not rebound.
            GridView1.DataSource = mTableShow
            GridView1.DataBind()

        Catch ex As Exception
            ZobrazInfo("Pri spracovaní došlo k chybe: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Turns each value cell of a data row into a percentage text, so a bound 25 shows as "25%".
    ''' Header and footer rows are left as they are.
    ''' </summary>
    Public Sub GridView_RowDataBound(sender As Object, e As GridViewRowEventArgs)
        Dim mI As Integer

        Try
            If e.Row.RowType = DataControlRowType.DataRow Then
                Dim drv As DataRowView = CType(e.Row.DataItem, DataRowView)

                ' Cells 0 to 2 hold the personal number, the name and the work activity; every
                ' later cell is treated as a percentage.
                For mI = 3 To e.Row.Cells.Count - 1

                    ' GridView renders an empty value as "&nbsp;". Such cells are left blank
                    ' rather than shown as a percentage.
                    If String.IsNullOrEmpty(e.Row.Cells(mI).Text.Trim) Or e.Row.Cells(mI).Text = "&nbsp;" Then
                        e.Row.Cells(mI).Text = ""
                    ElseIf e.Row.Cells(mI).Text <> "0" Then
                        e.Row.Cells(mI).Text = e.Row.Cells(mI).Text & "%"
                    Else
                        e.Row.Cells(mI).Text = "0%"
                    End If
                Next


            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The connection is opened only for this run. SpracujTelepZobrazTable catches its own
    ''' exceptions, so the close below is still reached after a processing error.
    ''' </summary>
    Protected Sub cmdFilter_Click(sender As Object, e As EventArgs) Handles cmdFilter.Click

        Dim mText As String = ""

        If Not (GlobalObj.Globallib.OpenDBConnection(mText, "20060511", False)) Then
            Session("chyba") = mText
            Response.Redirect("wpgDochError.aspx")
            Return
        End If

        ' Uses the org unit, group, work activity and year selected when the button was clicked.
        SpracujTelepZobrazTable()

        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' An empty text hides the info label and clears it; any other text shows it. Nothing happens
    ''' when the label control does not exist.
    ''' </summary>
    Private Sub ZobrazInfo(text As String)

        If Not (lblInfo Is Nothing) Then
            If text = "" Then
                lblInfo.Visible = False
                lblInfoText.Text = ""
            Else
                lblInfo.Visible = True
                lblInfoText.Text = text
            End If
        End If

    End Sub

End Class
