' Shows the logged-in employee's planned full-day interruptions (entries whose KodSposobSnim is
' 'L') within a chosen date range, and lets the user plan new ones for a period or delete ones not
' yet past. Option Compare Text makes every string comparison here case-insensitive, including the
' column-name tests in FormatujColor. Init checks the settings and the connection, loads the rows
' through mCisM, adds the computed Den and Sviatok columns and sets up the grid.
' MyCisAndControlRefresh repeats that loading after a confirmed range change, a save or a delete,
' and restores the grid position. Saving checks the inputs in Kontrola and then passes the period
' to mCisPlan.ZapisPlanZaObdobie; mInit keeps the date-range handlers quiet while Init runs.
Option Compare Text

Imports CalriTro
Imports ControlLib


Public Class frmPlanCD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NastavGrid adds NazovPrerus as the eighth column, index 7 counting from zero, so this is the
    ''' column SetAutoColWidth stretches.
    ''' </summary>
    Const IndexNazovPrer As Integer = 7

    ''' <summary>
    ''' Taken from the global library when the form is constructed; Init refuses to continue if it
    ''' is Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Its cisDataTable becomes mTableM, and MyCisAndControlRefresh goes on reading mTableM after
    ''' mCisM.Refresh without reassigning it.
    ''' </summary>
    Private mCisM As VstupOp
    Private mTableM As DataTable
    Private mTransNumber As Integer
    ''' <summary>
    ''' True only while Init runs, so setting the default range dates does not start the blinking of
    ''' cmdPotvrd.
    ''' </summary>
    Private mInit As Boolean
    Public OsCislo As String

    ''' <summary>
    ''' Filled from the server clock during Init.
    ''' </summary>
    Private mDnesnyDatumServer As Date

    ''' <summary>
    ''' Receives the global settings before its Init; cmdUlozit_Click uses it to write a planned
    ''' period.
    ''' </summary>
    Private mCisPlan As VstupPlanCDOp

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Returns False after showing a message when there is no PlanCDzoz list, no open connection or
    ''' a load error; each failing check stops the sequence at that point.
    ''' </summary>
    Public Function Init() As Boolean
        Dim ColStyles As Collection

        mInit = True

        ' PlanCDzoz is the comma list of interruption codes that ePrerus_OnDataValidating offers,
        ' so without it the form has nothing to plan.
        If Trim(Main.GlobalLib.Nastavenia.PlanCDzoz) = "" Then
            CMsgText.MessageWDS("312", "", "", "")
            Return False
        End If

        Main.Global.JazykovaVerzia(Me)

        If Trim(Main.GlobalLib.Nastavenia.PlanCDzoz) = "" Then
            CMsgText.MessageWDS("312", "", "", "")
            Return False 'aj tak zatvorit
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Only a closed state is rejected here; any other state that is not Open skips loading and
        ' grid setup below, yet Init still returns True.
        If Me.dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False 'aj tak zatvorit
        End If

        ' The default range runs from today to 31 December of the current year, so a day in March
        ' shows the rest of that year.
        Me.eDatumOd.DateValue = Date.Today
        Me.eDatumDo.DateValue = DateSerial(Date.Today.Year, 12, 31)


        ' mCisM must exist before SQLFrm is called, because SQLFrm starts from mCisM.SQLOp.
        mCisM = New VstupOp(True)
        'priprava ciselnika Master
        mCisM.Init(dbConn, False, "", "", False)
        mCisPlan = New VstupPlanCDOp
        mCisPlan.Nastavenia = Main.GlobalLib.Nastavenia

        'priprava ciselnika Master
        mCisPlan.Init(dbConn, False, "", "", False)


        If Me.dbConn.GetStateConn = ConnectionState.Open Then
            'ak je spojenie s DB vytvorene

            Try
                'nacitanie data
                mDnesnyDatumServer = CGlobalLibrary.ServerDatumCas(Me.dbConn)

                ' SQLFrm reads eDatumOd and eDatumDo, which is why the default dates are set
                ' first.
                mCisM.LoadData(SQLFrm(True))
                mTableM = mCisM.cisDataTable
                'pridanie stlpcov
                mTableM.Columns.Add("Sviatok", GetType(String))
                mTableM.Columns.Add("Den", GetType(String))
                Dim Rwm As DataRow
                'naplnanie hodnot
                For Each Rwm In mTableM.Rows
                    ' A row with no VstupDat would fail this cast and end in the general Exception
                    ' handler, so Init returns False.
                    Rwm("Den") = Main.GlobalLib.Den(CType(Rwm("VstupDat"), Date), False)
                Next
                Dim CisSv As New SviatokOp
                '*** pripravy data pre dimenzne tabulky
                CisSv.TableName = "dsSviatok"
                CisSv.Init(Me.dbConn, False, "", "", False)
                CisSv.LoadData()
                ' The holiday filter uses the same inclusive range as the master query.
                CisSv.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "' AND " & _
                       "DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
                Dim DataTSv As DataTable
                DataTSv = CisSv.cisDataTable
                Dim Rwsv As DataRow
                Dim dDatSv As Date
                For Each Rwsv In DataTSv.Rows
                    dDatSv = CDate(Rwsv("DatumSv"))
                    Dim rt() As System.Data.DataRow
                    ' A holiday flag is set only when exactly one row has that date; a day with
                    ' two or more entries matches more rows and gets no flag.
                    rt = mTableM.Select("VstupDat='" & dDatSv & "'")
                    If rt.Length = 1 Then
                        rt(0)("Sviatok") = "1"
                    End If
                Next
                CisSv = Nothing
                DataTSv = Nothing
            Catch dsEx As CDSException
                CGlobalFrm.MessageException(dsEx)

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch eEx As Exception
                CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-InitDoby"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try

            ' ColStyles is filled through the ByRef parameter of NastavGrid.
            NastavGrid(ColStyles)
            ' Add and edit are hidden and multi-selection is off, so delete, handled one row at a
            ' time, is the only grid action; new entries come from cmdUlozit.
            NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.EnableMultiSelection = False
            NetBrowseDet1.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableM, ColStyles)
            Me.NetBrowseDet1.SetAutoColWidth(IndexNazovPrer, False)
            NastavOdstranit()

        End If
        mInit = False
        Return True
    End Function

    Private Sub NastavOdstranit()
        ' With no rows there is nothing to delete, so the button is disabled;
        ' MyCisAndControlRefresh calls this again after each reload.
        If Me.mTableM.Rows.Count = 0 Then
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        Else
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If
    End Sub


    ''' <summary>
    ''' The filter covers the logged-in employee, the inclusive range from eDatumOd to eDatumDo and
    ''' only code 'L', ordered by date, time and then IDVstup, so entries on the same day keep a
    ''' fixed order.
    ''' </summary>
    Private Function SQLFrm(ByVal PovinnyZam As Boolean) As String
        Dim WhereString As String

        ' Single quotes are doubled so the number stays inside the SQL literal: a value a'b
        ' becomes a''b.
        WhereString = "d.OsCislo = '" & Replace(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"

        WhereString &= " AND d.VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(Me.eDatumOd.DateValue) & "'"
        WhereString &= " AND d.VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(Me.eDatumDo.DateValue) & "'"
        WhereString &= " AND d.KodSposobSnim = 'L'"

        If WhereString <> "" Then
            Return mCisM.SQLOp & " WHERE " & WhereString & " ORDER BY d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
        Else
            Return mCisM.SQLOp & " ORDER BY d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
        End If
    End Function

    ''' <summary>
    ''' Column order here sets the index used by IndexNazovPrer; the Den and VstupDat columns get
    ''' FormatujColor as their color callback.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim ColStyle As CDataGridAColumn

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "IDVstup"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č.", "")
        ColStyle.Width = 60
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "Sviatok"
        ColStyle.HeaderText = "Sv"
        ' Width 0 hides the holiday flag, but the column stays bound so FormatujColor can read it
        ' from the row; NullText "0" shows unflagged rows as zero.
        ColStyle.Width = 0
        ColStyle.NullText = "0"
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "Den"
        ColStyle.HeaderText = ""
        ColStyle.DataColorFormatter = AddressOf Me.FormatujColor
        ColStyle.Width = 25
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)
        ''column VstupDAT
        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "VstupDat"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        ColStyle.DataColorFormatter = AddressOf FormatujColor
        ColStyle.Width = 70
        ColStyle.Format = "dd.MM.yyyy"
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ''column VstupCAS
        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "VstupCas"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
        ColStyle.Width = 55
        ColStyle.NullText = ""
        ColStyle.Format = "HH:mm"
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "Prerusenie"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        ColStyle.Width = 40
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "SkratkaPrerus"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka", "")
        ColStyle.Width = 60
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "NazovPrerus"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
        ' The small width is a starting value, since SetAutoColWidth stretches this column.
        ColStyle.Width = 10
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

    End Sub


    ''' <summary>
    ''' Changes only the background brush: a weekend alone gives gBrushSN, a weekend that is also a
    ''' holiday gives gBrushSNSvi built for the cell bounds, and a weekday holiday gives gBrushSvi.
    ''' For example, a Saturday flagged "1" gets gBrushSNSvi, while an unflagged weekday leaves
    ''' brushB as passed in.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, _
                 ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String

        If MappingName = "VstupDat" Or _
           MappingName = "Den" Then
            Dim datVst As Date = CType(CelyObjekt.ITEM("VstupDat"), Date)
            ' Appending "" turns a DBNull flag into an empty string, so a row with no flag counts
            ' as no holiday.
            Dim sviatok As String = CType(CelyObjekt.ITEM("Sviatok") & "", String)

            Dim bsvikend As Boolean
            Dim bsviatok As Boolean
            bsvikend = False
            bsviatok = False

            If datVst.DayOfWeek = DayOfWeek.Saturday Or _
                 datVst.DayOfWeek = DayOfWeek.Sunday Then
                bsvikend = True
            End If
            If sviatok = "1" Then
                bsviatok = True
            End If

            If bsvikend And Not bsviatok Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf bsvikend And bsviatok Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not bsvikend And bsviatok Then
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If
    End Function

    ''' <summary>
    ''' Deletes the current row unless its date is before today; an entry dated today can still be
    ''' deleted because the test is strictly less than. The reload and the return to the previous
    ''' index then run even when the delete failed.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit
        Dim pos As Integer

        If Me.mTableM.Rows.Count > 0 Then
            Dim vst As New Vstup
            pos = NetBrowseDet1.GetPosition
            Dim rwM As DataRow

            rwM = NetBrowseDet1.CurrentObject.Row

            vst.IDVstup = CInt(rwM("IDVstup"))
            'kontrola dat.
            If CDate(rwM("VstupDat")) < Date.Today Then
                MsgBox("Plánované celodenné prerušenia nie je možné odstrániť spätne.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Try

                mCisM.DeleteRecordID(vst.IDVstup, Main.GlobalLib.Nastavenia.DelVstDeakt, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
            Catch dsEx As CDSException
                ' Adds the record id to the exception so the error message names the entry.
                dsEx.InfoText = "IDVstup: " & vst.IDVstup
                CGlobalFrm.MessageException(dsEx)
            Catch eEx As Exception
                CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-netBrowseDet1_OnOdstranit"))
            End Try
        End If
        Me.MyCisAndControlRefresh("")
        ' pos was read before the delete, so the grid goes back to the same index, which now holds
        ' the next row; with an empty table pos stays 0.
        NetBrowseDet1.SetGridPosition(CLng(pos))
    End Sub


    ''' <summary>
    ''' An empty IDVstup keeps the current row's id as the target, and any other value selects that
    ''' id. The Finally block positions the grid even when the reload fails. Returns True only if
    ''' reloading and rebinding succeeded.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDVstup As String) As Boolean
        Dim IDPosition As String

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If IDVstup = "" Then
            If Me.mTableM.Rows.Count > 0 Then
                Dim rw As DataRow
                rw = NetBrowseDet1.CurrentObject.Row
                ' When the table is empty, IDPosition stays Nothing, which VB compares as equal to
                ' "", so the Finally block falls back to SetGridPosition(0).
                IDPosition = rw("IDVstup")
            End If
        Else
            'nastael zapis alebo insert prejdi na konkretny riadok
            IDPosition = IDVstup
        End If
        Dim b As Boolean = False
        Dim rwm As DataRow
        ' Binding is suspended while rows are rewritten; SetDataBinding below binds the refreshed
        ' table again.
        NetBrowseDet1.SuspendBinding()
        Try

            mCisM.Refresh(SQLFrm(False))

            'naplnanie hodnot
            For Each rwm In mTableM.Rows
                ' Den and the holiday flags are derived again, because the reload does not fill
                ' these in-memory columns.
                rwm("Den") = Main.GlobalLib.Den(CType(rwm("VstupDat"), Date), False)
            Next
            '*** pripravy data pre dimenzne tabulky
            Dim CisSv As New SviatokOp
            CisSv.TableName = "dsSviatok"
            CisSv.Init(Me.dbConn, False, "", "", False)
            CisSv.LoadData()
            CisSv.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "' AND " & _
                   "DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
            Dim DataTSv As DataTable
            DataTSv = CisSv.cisDataTable
            Dim Rwsv As DataRow
            Dim dDatSv As Date
            For Each Rwsv In DataTSv.Rows
                dDatSv = CDate(Rwsv("DatumSv"))
                Dim rt() As System.Data.DataRow
                rt = mTableM.Select("VstupDat='" & dDatSv & "'")
                If rt.Length = 1 Then
                    rt(0)("Sviatok") = "1"
                End If
            Next
            CisSv = Nothing
            DataTSv = Nothing

            NetBrowseDet1.SetDataBinding(mTableM)
            Me.NetBrowseDet1.SetAutoColWidth(IndexNazovPrer, False)
            b = True
        Catch dsEx As CDSException
            CGlobalFrm.MessageException(dsEx)
            b = False
        Catch eEx As Exception
            CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-MyCisAndControlRefresh"))
            b = False
        Finally
            If IDPosition <> "" Then
                ' Column 0 of the grid is IDVstup in NastavGrid, so the search looks up the
                ' remembered id there.
                NetBrowseDet1.FindRow(0, IDPosition, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
        ' Runs after the reload, so deleting the last row disables the delete button.
        NastavOdstranit()
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Return b

    End Function

    Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint
        ' The stretched column width is reapplied on every repaint.
        Me.NetBrowseDet1.SetAutoColWidth(IndexNazovPrer, False)
    End Sub

    Private Sub eDatumDo_OnDateBoxChanged() Handles eDatumDo.OnDateBoxChanged


        ' Outside Init, a changed range only makes the confirm button blink; the list reloads when
        ' cmdPotvrd is clicked.
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()

        End If

    End Sub

    Private Sub eDatumOd_OnDateBoxChanged() Handles eDatumOd.OnDateBoxChanged


        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If

    End Sub

    ''' <summary>
    ''' Checks in order the code, the from date, the to date, their order and that the start is not
    ''' before today. Each failure focuses the field concerned and returns False, and Date.MinValue
    ''' counts as an empty date.
    ''' </summary>
    Private Function Kontrola() As Boolean

        If Me.ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Return False
        End If

        If Not IsDate(Me.eOd.DateValue) Or Me.eOd.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblOd.Text, "", "")
            eOd.Focus()

            Return False
        End If

        If Not IsDate(Me.eDo.DateValue) Or Me.eDo.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.lblDo.Text, "", "")
            eDo.Focus()
            Return False
        End If


        If Not CGlobalFrm.KontrolaOdDo(eOd, eDo, lblOd.Text, lblDo.Text, False, False) Then
            eDo.Focus()
            Return False
        End If

        'kontrola na vstupCas
        If Me.eOd.DateValue < Date.Today Then
            MsgBox("Plánované celodenné prerušenia nie je možné evidovať spätne.", MsgBoxStyle.Exclamation)
            eOd.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        'zapis vstupu

        If Not Kontrola() Then
            Exit Sub
        End If

        Dim Chyba As String = ""

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The interruptions are always planned for the logged-in employee, loaded here into zam.
        Dim zam As New Zamestnanec

        CGlobalFrm.NacitajZam(Nothing, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, zam)
        If Not zam Is Nothing Then

            Try

                ' On success, message 147 is shown and the list reloads; Chyba holds the text that
                ' message 203 shows below.
                If mCisPlan.ZapisPlanZaObdobie(zam, ePrerus.tbText, Me.eOd.DateValue, Me.eDo.DateValue, Chyba) Then
                    CMsgText.MessageWDS("147", "", "", "")

                    MyCisAndControlRefresh("")
                End If

            Catch dsEx As Exception
                ' Any exception is reduced to its message and shown through the same message 203
                ' as a reported error.
                Chyba = dsEx.Message
            End Try

            If Chyba <> "" Then
                CMsgText.MessageWDS("203", vbCrLf & vbCrLf & Chyba, "", "")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Limits the choice to codes from PlanCDzoz, each quoted with its quotes doubled: a setting of
    ''' A,B gives KodPrerus IN ('A','B').
    ''' </summary>
    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' Vyber Prerusenie 
        Dim Zoz As String
        Dim InCis() As String
        Dim Incrs As Integer
        Dim Filt As String = ""

        'vytvorenie zoznamu moznych prerusni
        InCis = Split(Main.GlobalLib.Nastavenia.PlanCDzoz, ",")
        For Incrs = 0 To InCis.Length - 1
            If Filt <> "" Then Filt &= ","
            Filt &= "'" & Replace(InCis(Incrs), "'", "''") & "'"
        Next
        Zoz = "KodPrerus IN (" & Filt & ")"

        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, Zoz, True, Nothing)

    End Sub

    Private Sub frmPlanCDInterval_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Focus starts in the interruption code box, the first field Kontrola checks.
        ePrerus.TextBoxFocus()
    End Sub

    Private Sub cmdRovnyDatum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRovnyDatum.Click
        ' Copies the start date into the end date for a one-day plan.
        Me.eDo.DateValue = Me.eOd.DateValue
    End Sub

    ''' <summary>
    ''' Checks that both range dates are present and in order, stops the blinking and reloads; an
    ''' unset Date equals Nothing here.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If Me.eDatumOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Label1.Text + " " + Label5.Text, "", "")
            eDatumOd.Focus()
            Exit Sub
        End If
        If Me.eDatumDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Label1.Text + " " + Label2.Text, "", "")
            eDatumDo.Focus()
            Exit Sub
        End If
        If Not CGlobalFrm.KontrolaOdDo(eDatumOd, eDatumDo, Label1.Text + " " + Me.Label5.Text, Label1.Text + " " + Me.Label2.Text, False, False) Then
            eDatumOd.Focus()
            Exit Sub
        End If
        Me.cmdPotvrd.StopBlik()
        Me.MyCisAndControlRefresh("")
    End Sub
End Class
