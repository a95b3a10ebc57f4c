' Lists attendance interruption records for one employee, or for every employee the user may see,
' on one day or over a period, in a grid where they can be filtered, inserted, edited,
' bulk-edited, removed, restored, reordered within a minute, exported, printed or matched with a
' video recording. Init must run before the form is shown: it applies the user's rights, builds
' the query in SQLFrm, loads the shared table mTableM through mCisM, and adds and fills holiday
' and day columns. It then configures the grid columns and sets the buttons. Changing a filter
' only makes the confirm button blink; MyCisAndControlRefresh reloads mTableM, restores the
' selected row and re-applies button rights. Printing runs through Tlac, the BeginPrint handler,
' which lays out the columns, and PrintPage, which carries the row index and page number across
' calls. Option Compare Text makes every string comparison in this file case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports CalriTro.CGlobalLibrary
Public Class frmVstupPrerusenia

    ''' <summary>
    ''' Employee number set by the caller before Init; when it is not empty, Init loads that
    ''' employee into eZam, and SQLFrm then restricts the query to that one person.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Day shown when ZaObdobie is False; a value of Date.MinValue makes Init use the current date
    ''' instead.
    ''' </summary>
    Public Datum As Date
    ''' <summary>
    ''' Set to True after each successful insert, edit, removal, restore or bulk operation, so the
    ''' form that opened this one can tell whether attendance data changed.
    ''' </summary>
    Public ZmenaUdajov As Boolean = False
    ''' <summary>
    ''' Chooses period mode in Init; when False the form opens in single-day mode, and
    ''' ZaObdobieOd/ZaObdobieDo only pre-fill the period fields.
    ''' </summary>
    Public ZaObdobie As Boolean
    Public ZaObdobieOd As Date
    Public ZaObdobieDo As Date
    ''' <summary>
    ''' Handle returned by dbConn.TransBegin and passed to commit and rollback; FrmTransRollBack
    ''' sets it to -1, and both helpers do nothing unless it is greater than -1.
    ''' </summary>
    Private mTransNumber As Integer
    ''' <summary>
    ''' Row and column of the grid cell whose tooltip was last shown; -1 means none, so the
    ''' mouse-move handler rebuilds the tooltip only when the pointer enters a different cell.
    ''' </summary>
    Private hitRow As Integer = -1
    Private hitColumn As Integer = -1
    Private mToolTipGrid As New ToolTip
    ''' <summary>
    ''' Grid column read for the tooltip text; index 12 is the thirteenth column style added in
    ''' NastavGrid (PriezviskoMenoZmena), so reordering those styles changes what the tooltip shows.
    ''' </summary>
    Private Const mColZaevidoval As Integer = 12
    ''' <summary>
    ''' Widths of the employee number and name columns (grid indexes 1 and 2);
    ''' MyCisAndControlRefresh restores them when no single employee is chosen and sets them to 0
    ''' otherwise.
    ''' </summary>
    Private Const cSirkaOsCislo As Integer = 80
    Private Const cSirkaMenoPriez As Integer = 120
    ''' <summary>
    ''' Index of the NazovPrerus column style in NastavGrid (the twelfth added), which is auto-sized
    ''' after each binding and on the grid's first paint.
    ''' </summary>
    Private Const IndexNazovPrer As Integer = 11
    Private mCaption As String
    ''' <summary>
    ''' Grid mode passed to NetBrowseDet1.Init; it starts as editing and Init downgrades it to
    ''' view-only for some rights levels or when PPVBezEviPrer is "1".
    ''' </summary>
    Private mModFormulara As ControlLib.eBrowseDetailMod
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Data object that builds the base query and performs loads, deletes, inserts and updates;
    ''' mTableM is its table, which every handler reads for the current row and row count.
    ''' </summary>
    Private mCisM As CalriTro.VstupOp
    Private mTableM As DataTable
    Private mWhereString As String
    ''' <summary>
    ''' True until the first Paint, which gives the grid focus once and then clears it so later
    ''' repaints leave focus alone.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Mirrors the day/period option; SQLFrm uses it to pick between an exact-date filter with a
    ''' time ordering and a date-range filter with a date-then-time ordering.
    ''' </summary>
    Private mZaDen As Boolean
    ''' <summary>
    ''' True while Init runs, so the change handlers of the filter controls do not start the confirm
    ''' button blinking while Init fills those controls; only a successful Init clears it.
    ''' </summary>
    Private mInit As Boolean = True
    Private mSQL As String
    ''' <summary>
    ''' Set to True by NastavTlacidlaPristPrava only in the branches that enable inserting.
    ''' </summary>
    Private mMozeZrusitOdstranenie As Boolean
    Private mCisSnimace As CalriTro.SnimacOp
    Private mTableSnimace As DataTable
    ''' <summary>
    ''' Foreground brushes used by FormatujDeleteColor: rows coded D get the lighter gray (200) and
    ''' rows coded P the darker gray (150); all other rows keep the grid's normal text colour.
    ''' </summary>
    Private mBrushTypD As New SolidBrush(Color.FromArgb(200, 200, 200))
    Private mBrushTypP As New SolidBrush(Color.FromArgb(150, 150, 150))

    Private Const cPosunHlavZprava = 120
    ''' <summary>
    ''' Height of the printed column-header band, in the page units of PrintPageEventArgs
    ''' (hundredths of an inch); PrintPage moves down by this amount after each header.
    ''' </summary>
    Private Const cVyskaHlavickyStlpcov = 22
    ''' <summary>
    ''' True while the print preview is being rendered; the BeginPrint handler then lays out the
    ''' columns instead of showing the printer dialog, and the EndPrint handler clears it, so the
    ''' preview's own print button goes through the printer dialog.
    ''' </summary>
    Private mZobrazeniePreview As Boolean
    Private mFontUdajov As Font
    Private mFontHlavZostavy As Font
    Private mFontNadpis1Zostavy As Font
    Private mFontHlavUdajov As Font
    Private mFontHlavVlastnik As Font
    ''' <summary>
    ''' Printed column widths in centimetres for the seven report columns (sum 18.8); BeginPrint
    ''' converts them with CPrint.VratPalce100 into mWpalc and accumulates the left edges into
    ''' mXpalc.
    ''' </summary>
    Private mWcm() As Single = {2.0!, 2.5!, 4.7!, 0.7!, 1.9!, 1.7!, 5.3!}
    Private mXpalc() As Integer
    Private mWpalc() As Integer
    Private mMaxRight As Integer
    ''' <summary>
    ''' Horizontal gap between a printed column's left edge and the start of its text.
    ''' </summary>
    Private mPosuvVpravo As Integer = 5
    Private mY As Integer
    ''' <summary>
    ''' Printable width and height (paper minus margins), computed in Tlac; a landscape page swaps
    ''' which paper dimension is used for each.
    ''' </summary>
    Private mPageWidth, mPageHeight As Integer
    ''' <summary>
    ''' Index into mTableM of the next row to print; it persists across PrintPage calls so each page
    ''' continues where the last one stopped, and BeginPrint resets it to 0.
    ''' </summary>
    Private mItm As Integer
    ''' <summary>
    ''' Logical page counter incremented for every page laid out, including pages skipped because
    ''' they lie outside the requested range; it feeds TestPagePrint and the printed page number.
    ''' </summary>
    Private mCisloStrany As Integer
    Private mVyskaRiadku As Single
    Private mNadpis1Zostavy As String
    Private mTlacHCiar, mTlacVCiar As Boolean
    Private mTlacStrOd As Integer            'strana od ktorej sa vytlaca (ak 0, tlaci sa od zaciatku)
    Private mTlacStrDo As Integer            'strana do ktorej sa vytlaca

    Public Function Init() As Boolean
        ' Runs before any control is filled, so the remaining setup sees the localised captions.
        Main.Global.JazykovaVerzia(Me)

        ' The legend tooltips for the entry-method pictures are assigned here only when the
        ' language setting is SK.
        If Main.GlobalLib.Nastavenia.Language = "SK" Then
            ToolTip1.SetToolTip(PictureBox1, "Cez terminál")
            ToolTip1.SetToolTip(PictureBox2, "Cez emulátor")
            ToolTip1.SetToolTip(PictureBox3, "Manuálne")
            ToolTip1.SetToolTip(PictureBox4, "Pokračovanie celodenných prerušeni")
            ToolTip1.SetToolTip(PictureBox5, "Odstránené")
            ToolTip1.SetToolTip(PictureBox6, "Prechody")
            ToolTip1.SetToolTip(PictureBox7, "Plánované prerušenia")
            ToolTip1.SetToolTip(PictureBox8, "SMS brána")

        End If

        ' The designer caption is kept so MyCisAndControlRefresh can append a loading notice to
        ' the title and then restore the title exactly.
        mCaption = Text

        mModFormulara = ControlLib.eBrowseDetailMod.modEditacia

        mInit = True
        ' A reshow delay of 0 lets the grid tooltip reappear at once when the pointer moves to
        ' another row.
        mToolTipGrid.ReshowDelay = 0

        'Pristup k systemu
        If Main.GlobalLib.Nastavenia.DB_PristSystem = True Then
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaPSudaje = True Then
                cmdPristupSystem.Visible = True
            End If
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                cmdPristupSystem.Visible = True
            End If
        End If

        ' The employee is loaded before SQLFrm is called below, because the query reads
        ' eZam.tbText to decide between a single-person filter and the access-rights filter.
        If OsCislo <> "" Then
            CGlobalFrm.NacitajZam(eZam, OsCislo)
        End If

        ' In day mode the period fields are still filled (the caller's bounds, else the current
        ' month), because the holiday lookup below and a later switch to period mode both read
        ' them.
        If ZaObdobie = False Then
            opZaDen.Checked = True
            mZaDen = True
            If Datum = System.DateTime.MinValue Then
                eDatum.DateValue = System.DateTime.Now
            Else
                eDatum.DateValue = Datum
            End If

            If ZaObdobieOd > System.DateTime.MinValue Then
                eObdobieOd.DateValue = ZaObdobieOd
            Else
                ' For a 30-day month, the end-of-month line below gives day 30.
                eObdobieOd.DateValue = DateSerial(System.DateTime.Today.Year, System.DateTime.Today.Month, 1)
            End If

            If ZaObdobieDo > System.DateTime.MinValue Then
                eObdobieDo.DateValue = ZaObdobieDo
            Else
                eObdobieDo.DateValue = DateSerial(System.DateTime.Today.Year, System.DateTime.Today.Month, System.DateTime.DaysInMonth(System.DateTime.Today.Year, System.DateTime.Today.Month))
            End If

        Else
            ' In period mode the caller's bounds are used as given; if both are Date.MinValue,
            ' SQLFrm adds no date condition at all.
            opObdobie.Checked = True
            mZaDen = False
            eObdobieOd.DateValue = ZaObdobieOd
            eObdobieDo.DateValue = ZaObdobieDo
        End If

        ' The D box starts checked only when ZobrazVymazPrerus is "1"; D is the entry method that
        ' OnButton4 can restore and that the grid draws in light gray.
        If Main.GlobalLib.Nastavenia.ZobrazVymazPrerus = "1" Then
            chkTypD.Checked = True
        Else
            chkTypD.Checked = False
        End If

        ' Rights "0" and "Z" lock the form to the logged-in employee (eZam not editable), and "0"
        ' is also view-only. Rights "4" only drops the bold label. Rights "1" and "5", or any
        ' remaining level when PPVBezEviPrer is "1", get view-only mode. For example, rights "3"
        ' with PPVBezEviPrer "1" opens in view-only mode with eZam still editable.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            CGlobalFrm.NacitajZam(eZam, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            End If
            eZam.EnableEdit = False
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            lblZam.Font = New Font(lblZam.Font, FontStyle.Regular)
        Else
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            End If

            If Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
                mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            End If
        End If


        ' The connection is checked before any data object is built; a missing or closed
        ' connection shows message 110 and makes Init return False, so the caller should not show
        ' the form.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        ' DoEvents lets pending paint messages run before the wait cursor is shown for the load.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        mCisM = New CalriTro.VstupOp(True)

        Call mCisM.Init(dbConn)
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' SQLFrm reads the employee, date, code and entry-method controls, so all of them
                ' must already be set by the code above before this call.
                Call mCisM.LoadData(SQLFrm())
                mTableM = mCisM.CisDataTable
                ' Two columns added on the client only: Sviatok gets "1" for rows on a holiday
                ' (otherwise it stays null and is shown as "0"), and Den holds Main.GlobalLib.Den
                ' of the row's date; FormatujColor reads Sviatok when it colours the Den and
                ' VstupDat cells.
                mTableM.Columns.Add("Sviatok", GetType(String))
                mTableM.Columns.Add("Den", GetType(String))

                Dim Row As DataRow
                For Each Row In mTableM.Rows
                    Row("Den") = Main.GlobalLib.Den(CType(Row("VstupDat"), Date))
                Next

                ' Every date in the holiday table is looked up in mTableM with DataTable.Select,
                ' and each matching row gets Sviatok "1"; for example, three entries on one
                ' holiday all get the mark.
                Dim CisSviatok As New CalriTro.SviatokOp
                CisSviatok.TableName = "dsSviatok"
                Call CisSviatok.Init(dbConn)
                Call CisSviatok.LoadData()
                CisSviatok.WhereString = "DatumSV >='" & MakeSQLDateFormat(Me.eObdobieOd.DateValue) _
                 & "' AND " & "DatumSV <='" & MakeSQLDateFormat(Me.eObdobieDo.DateValue) & "'"
                Dim DtSviatok As DataTable = CisSviatok.CisDataTable
                Dim Pole() As DataRow
                For Each Row In DtSviatok.Rows
                    Datum = CType(Row("DatumSv"), Date)
                    Pole = mTableM.Select("VstupDat='" & Datum & "'")
                    For Each SvRow As DataRow In Pole
                        SvRow("Sviatok") = "1"
                    Next
                Next
                CisSviatok = Nothing
                DtSviatok = Nothing

                'snímače
                If Main.GlobalLib.Nastavenia.DB_Foto2 Then
                    mCisSnimace = New CalriTro.SnimacOp
                    Call mCisSnimace.Init(dbConn)
                    Call mCisSnimace.LoadData()
                    mTableSnimace = mCisSnimace.CisDataTable
                End If

            Catch err As CalriTro.CDSException
                CGlobalFrm.MessageException(err)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try

            ' NastavGrid creates the collection itself through its ByRef parameter, so it need not
            ' be created here.
            Dim colstyles As Collection
            Call NastavGrid(colstyles)

            ' Multi-selection is enabled only for rights "4"; the bulk-edit path in
            ' OnBeforeOpravit runs only when it is on.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                NetBrowseDet1.EnableMultiSelection = True
            Else
                NetBrowseDet1.EnableMultiSelection = False
            End If

            ' The grid must be initialised before NastavDetail and NastavTlacidlaPristPrava,
            ' because both address its buttons.
            NetBrowseDet1.Init(mModFormulara, mTableM, colstyles)
            Call NastavDetail()
            Call NastavTlacidlaPristPrava()
        Else
            CMsgText.MessageWDS("110")
            Cursor.Current = Cursors.Default
            Return False
        End If

        ' Cleared only at the very end, so none of the control changes made by Init starts the
        ' confirm button blinking.
        Me.mInit = False
        Return True
    End Function

    ''' <summary>
    ''' Sets which grid buttons are enabled from three inputs: whether mTableM has rows, the
    ''' logged-in user's rights level and PPVBezEviPrer setting, and whether the chosen employee is
    ''' that user. Each later branch overrides the row-count defaults set first. Rights "2" viewing
    ''' their own number can only use bulk entry (Button3), while viewing anyone else gives full
    ''' editing. Rights such as "3", "4" or "Z" fall through to the final Else, which also gives
    ''' full editing. It runs after every refresh and after each employee validation.
    ''' </summary>
    Private Sub NastavTlacidlaPristPrava()
        mMozeZrusitOdstranenie = False
        ' Output (Button2), restore (Button4), video (Button5) and shift (Button6) need a current
        ' row, so they follow the row count first.
        If mTableM.Rows.Count > 0 Then
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton2, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton5, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, True)
        Else
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton2, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton5, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, False)
        End If

        ' Levels "0", "1" and "5" are view-only: every editing button is disabled whatever the row
        ' count.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or _
           Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or _
           Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton1, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, False)

        ElseIf (Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" _
            Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" _
            Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6") _
            AndAlso Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then

            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton1, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, False)

        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
            ' The chosen employee is compared with the logged-in employee's number, so the same
            ' user gets different buttons depending on whose records are listed.
            If eZam.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton1, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, False)
            Else
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton1, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
                mMozeZrusitOdstranenie = True

                If mTableM.Rows.Count > 0 Then
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, True)
                Else
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
                    NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, False)
                End If
            End If

        Else
            ' Edit, remove, restore and shift are enabled again below only when rows exist,
            ' overriding the unconditional enabling of Button4 and Button6 just above.
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnVlozit, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton1, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
            NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, True)
            mMozeZrusitOdstranenie = True

            If mTableM.Rows.Count > 0 Then
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, True)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, True)
            Else
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton4, False)
                NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton6, False)
            End If
        End If

    End Sub

    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load
        ' Ends the wait cursor that the form's Load handler set.
        Cursor.Current = Cursors.Default
    End Sub

#Region "Forma vseobecne"

    Private Sub frmVstupPrerus_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' This form has two KeyDown handlers (this one and the F1 handler further down); both run
        ' for each key press.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmVstupPrerus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is taken from frmMain's resources, so every window shares the main window's
        ' icon.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub
#End Region

    ''' <summary>
    ''' Builds the grid column styles in a fixed order; their positions are relied on elsewhere (1
    ''' and 2 in MyCisAndControlRefresh, 11 as IndexNazovPrer, 12 as mColZaevidoval). A width of 0
    ''' hides a column while keeping it bound.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection()
        Dim colstyle As ControlLib.CDataGridAColumn
        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "IDVstup"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č.")
        ' FormatujDeleteColor grays the text of rows whose entry method is D or P; most columns
        ' share it so those rows look uniformly grayed.
        colstyle.DataColorFormatter = AddressOf Me.FormatujDeleteColor

        colstyle.Width = 60
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "OsCislo"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo")
        colstyle.DataColorFormatter = AddressOf FormatujDeleteColor
        ' The employee number and name columns are hidden when one employee is chosen, since every
        ' row would repeat the same person.
        If eZam.tbText <> "" Then
            colstyle.Width = 0
        Else
            colstyle.Width = cSirkaOsCislo
        End If

        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "PriezviskoMeno"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul")
        colstyle.DataColorFormatter = AddressOf FormatujDeleteColor
        If eZam.tbText <> "" Then
            colstyle.Width = 0
        Else
            colstyle.Width = cSirkaMenoPriez
        End If
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        ' Hidden column kept bound so FormatujColor can read the holiday mark from the row; null
        ' is shown as "0".
        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "Sviatok"
        colstyle.HeaderText = "Sv"
        colstyle.Width = 0
        colstyle.NullText = "0"
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "Den"
        colstyle.HeaderText = ""
        ' The day and date cells take their background from FormatujColor, which marks weekends
        ' and holidays.
        colstyle.DataColorFormatter = AddressOf FormatujColor
        colstyle.Width = 25
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "VstupDat"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum")
        colstyle.DataColorFormatter = AddressOf FormatujColor
        colstyle.Width = 65
        ' The cast works because CDataGridAColumn is a DataGridTextBoxColumn; the format string
        ' controls how the date is shown.
        CType(colstyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "VstupCas"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čas")
        colstyle.DataColorFormatter = AddressOf FormatujDeleteColor
        colstyle.NullText = ""

        ' When ZobrazPrerusSek is "1", seconds are shown and the column is widened from 45 to 55.
        If Main.GlobalLib.Nastavenia.ZobrazPrerusSek = "1" Then
            colstyle.Width = 55
            CType(colstyle, DataGridTextBoxColumn).Format = "HH:mm:ss"
        Else
            colstyle.Width = 45
            CType(colstyle, DataGridTextBoxColumn).Format = "HH:mm"
        End If

        colstyles.Add(colstyle)


        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "Snimac"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Snímač")
        colstyle.DataColorFormatter = AddressOf FormatujDeleteColor
        colstyle.Width = 55
        colstyle.NullText = ""
        colstyles.Add(colstyle)


        ' The entry-method letter is not drawn as text: FormatujSnim maps it to an index into
        ' ImageList1 and the image is centred in the cell.
        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "KodSposobSnim"
        colstyle.HeaderText = ""
        colstyle.Width = 30
        colstyle.ImageAlignment = HorizontalAlignment.Center
        colstyle.ImageList = ImageList1
        colstyle.DataFormatter = AddressOf FormatujSnim
        colstyle.NullText = ""
        colstyle.DrawImage = True
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "Prerusenie"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód")
        colstyle.DataColorFormatter = AddressOf FormatujDeleteColor
        colstyle.Width = 40
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "SkratkaPrerus"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka")
        colstyle.DataColorFormatter = AddressOf FormatujDeleteColor
        colstyle.Width = 60
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "NazovPrerus"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie")
        colstyle.DataColorFormatter = AddressOf FormatujDeleteColor
        ' The initial width of 10 is replaced by SetAutoColWidth(IndexNazovPrer) on the grid's
        ' first paint and after each rebinding.
        colstyle.Width = 10
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        ' Hidden, but its cell value is what the mouse-over tooltip reads through mColZaevidoval.
        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "PriezviskoMenoZmena"
        colstyle.DataColorFormatter = AddressOf FormatujDeleteColor
        colstyle.HeaderText = ""
        colstyle.Width = 0
        colstyle.NullText = ""
        colstyles.Add(colstyle)


    End Sub

    ''' <summary>
    ''' Chooses the background brush for the date and day cells: a weekend that is not a holiday
    ''' gets gBrushSN, a weekend holiday gets gBrushSNSvi built for the cell bounds, and a weekday
    ''' holiday gets gBrushSvi. On any other day brushB is left as passed in. For example, a
    ''' Saturday row whose Sviatok is null reads as "" and gets gBrushSN.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        If MappingName = "VstupDat" Or MappingName = "Den" Then
            Dim d As Date = CType(CelyObjekt.ITEM("VstupDat"), Date)
            ' Appending "" turns a DBNull holiday mark into an empty string, so rows without a
            ' holiday mark simply do not match "1".
            Dim sviatok As String = CelyObjekt.ITEM("Sviatok") & ""
            Dim vikend As Boolean = False
            Dim jeSviatok As Boolean = False

            If d.DayOfWeek = System.DayOfWeek.Saturday Or d.DayOfWeek = System.DayOfWeek.Sunday Then
                vikend = True
            End If
            If sviatok = "1" Then
                jeSviatok = True
            End If

            If vikend = True And jeSviatok = False Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf vikend = True And jeSviatok = True Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf vikend = False And jeSviatok = True Then
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If
    End Function

    ''' <summary>
    ''' Only the foreground is changed: D rows get mBrushTypD, P rows get mBrushTypP, and any other
    ''' method leaves BrushF untouched; under Option Compare Text a lower-case "d" matches as well.
    ''' </summary>
    Private Function FormatujDeleteColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        Dim typsn As String = CelyObjekt.ITEM("KodSposobSnim")
        If typsn = "D" Then
            BrushF = mBrushTypD
        ElseIf typsn = "P" Then
            BrushF = mBrushTypP
        End If
    End Function

    ''' <summary>
    ''' Maps the entry-method letter to an ImageList1 index: A 0, E 1, M 2, C 3, D 4, P 5, L 6, S 7,
    ''' and -1 for any other value; the value is upper-cased first, so "m" gives 2.
    ''' </summary>
    Private Function FormatujSnim(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim TypVst As String
        TypVst = CType(o, String).ToUpper
        If TypVst = "A" Then
            imgIndex = 0
        ElseIf TypVst = "E" Then
            imgIndex = 1
        ElseIf TypVst = "M" Then
            imgIndex = 2
        ElseIf TypVst = "C" Then
            imgIndex = 3
        ElseIf TypVst = "D" Then
            imgIndex = 4
        ElseIf TypVst = "P" Then
            imgIndex = 5
        ElseIf TypVst = "L" Then
            imgIndex = 6
        ElseIf TypVst = "S" Then
            imgIndex = 7
        Else
            imgIndex = -1
        End If
    End Function

    ''' <summary>
    ''' Labels, shows and positions the grid's side buttons in 30-unit steps: new 4, edit 34, remove
    ''' 64, restore 94, shift 124, then after a larger gap whole-day 174, bulk 204, output 234 and
    ''' video 264. The video button appears only when DB_Foto or DB_Foto2 is on.
    ''' </summary>
    Private Sub NastavDetail()

        NetBrowseDet1.ButtonVybrat.Visible = False
        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Nové"))
        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Celodenné"))
        NetBrowseDet1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton1, True)
        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton3, Main.GlobalLib.PrelozTextSlovnik("Hromadne"))
        NetBrowseDet1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton3, True)

        NetBrowseDet1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
        NetBrowseDet1.ButtonVlozit.Top = 4
        NetBrowseDet1.ButtonOpravit.Top = 34
        NetBrowseDet1.ButtonOdstranit.Top = 64
        NetBrowseDet1.Button1.Top = 174
        NetBrowseDet1.Button3.Top = 204
        NetBrowseDet1.Button2.Top = 234
        NetBrowseDet1.Button2.Visible = True
        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton2, "Výstup")
        NetBrowseDet1.Button4.Top = 94
        NetBrowseDet1.Button4.Visible = True
        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton4, Main.GlobalLib.PrelozTextSlovnik("Zrušiť odstr."))
        NetBrowseDet1.Button4.TextAlign = ContentAlignment.MiddleCenter
        NetBrowseDet1.Button4.ImageIndex = 0

        NetBrowseDet1.Button6.Top = 124
        NetBrowseDet1.Button6.Visible = True
        ' The leading spaces leave room for the left-aligned image taken from imlButtons.
        NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton6, Main.GlobalLib.PrelozTextSlovnik("     Posun"))
        NetBrowseDet1.Button6.TextAlign = ContentAlignment.MiddleCenter
        NetBrowseDet1.Button6.ImageAlign = ContentAlignment.MiddleLeft
        NetBrowseDet1.Button6.ImageList = imlButtons
        NetBrowseDet1.Button6.ImageIndex = 1
        NetBrowseDet1.NastavTooltip(NetBrowseDet1.Button6, "Posun pred predchádzajúce prerušenie zaevidované v tej istej minúte")

        If Main.GlobalLib.Nastavenia.DB_Foto Or Main.GlobalLib.Nastavenia.DB_Foto2 Then
            NetBrowseDet1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton5, "Video")
            NetBrowseDet1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton5, True)
            NetBrowseDet1.Button5.Top = 264
        End If

    End Sub

    ''' <summary>
    ''' Returns the full load query: mCisM.SQLOp, then a WHERE of AND-joined conditions (employee or
    ''' access filter, date or date range, code list, entry methods), then an ORDER BY. For example,
    ''' employee 123 in day mode with codes "A1, B2" adds d.OsCislo = '123', the d.VstupDat equality
    ''' and (d.Prerusenie ='A1' OR d.Prerusenie ='B2').
    ''' </summary>
    Private Function SQLFrm() As String
        Dim tWHERE As String
        Dim tDodatWhere As String
        Dim tORDERBY As String
        Dim tMPrerusSQL As String
        Dim tMPrerusSQLPole() As String
        Dim tMPrerusSQLPoleI As Integer
        Dim tMPrerusW As String

        If eZam.tbText <> "" Then
            ' Single quotes in the employee number are doubled so the literal stays one SQL
            ' string.
            tWHERE = "d.OsCislo = '" & Replace(eZam.tbText, "'", "''") & "'"
        Else
            ' With no employee chosen, the condition comes from the access-rights helper using the
            ' alias z, limiting the rows to employees the user may see.
            tWHERE = Main.GlobalLib.WherePrePristupKZamestnancom("z")
        End If

        If mZaDen Then
            If tWHERE <> "" Then
                tWHERE = tWHERE & " AND d.VstupDat='" & _
                        MakeSQLDateFormat(eDatum.DateValue) & "' "
            Else
                tWHERE = " d.VstupDat='" & _
                        MakeSQLDateFormat(eDatum.DateValue) & "' "
            End If

        Else
            ' Each period bound is optional: a bound equal to Date.MinValue adds no condition, so
            ' clearing both (cmdObdDel) removes the date filter entirely.
            If eObdobieOd.DateValue <> System.DateTime.MinValue Then
                If tWHERE <> "" Then
                    tWHERE = tWHERE & " AND d.VstupDat>='" & _
                            MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                Else
                    tWHERE = " d.VstupDat>='" & _
                            MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                End If
            End If

            If eObdobieDo.DateValue <> System.DateTime.MinValue Then
                If tWHERE <> "" Then
                    tWHERE = tWHERE & " AND d.VstupDat<='" & _
                            MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Else
                    tWHERE = " d.VstupDat<='" & _
                            MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                End If
            End If
        End If

        ' Podmienka podla Len prerusenia
        If Trim(eLenPrer.tbText) <> "" Then
            tMPrerusSQL = eLenPrer.tbText
            tMPrerusSQLPole = Split(tMPrerusSQL, ",")
            For tMPrerusSQLPoleI = 0 To tMPrerusSQLPole.Length - 1

                If tMPrerusW = "" Then
                    tMPrerusW = "d.Prerusenie ='" & Replace(Trim(tMPrerusSQLPole(tMPrerusSQLPoleI)), "'", "''") & "'"
                Else
                    tMPrerusW = tMPrerusW & " OR d.Prerusenie ='" & Replace(Trim(tMPrerusSQLPole(tMPrerusSQLPoleI)), "'", "''") & "'"
                End If
            Next

            If tMPrerusW <> "" Then
                tMPrerusW = "(" & tMPrerusW & ")"

                If tWHERE <> "" Then
                    tWHERE = tWHERE & " AND " & tMPrerusW
                Else
                    tWHERE = tMPrerusW
                End If
            End If
        End If


        ' With all eight method boxes checked no method filter is added. With none checked the
        ' whole WHERE becomes "0=1", discarding the other conditions and returning no rows.
        ' Otherwise the checked letters form an IN list, for example A and M give KodSposobSnim IN
        ' ('A','M').
        If Not (chkTypA.Checked And chkTypC.Checked _
            And chkTypD.Checked And chkTypE.Checked _
            And chkTypL.Checked And chkTypM.Checked _
            And chkTypP.Checked And chkTypS.Checked) Then

            If Not chkTypA.Checked And Not chkTypC.Checked _
              And Not chkTypD.Checked And Not chkTypE.Checked _
              And Not chkTypL.Checked And Not chkTypM.Checked _
              And Not chkTypP.Checked And Not chkTypS.Checked Then

                tWHERE = "0=1"
            Else
                Dim atyp As String = ""
                If chkTypA.Checked = True Then
                    If atyp <> "" Then
                        atyp = atyp & ","
                    End If
                    atyp = atyp & "'A'"

                End If
                If chkTypC.Checked = True Then
                    If atyp <> "" Then
                        atyp = atyp & ","
                    End If
                    atyp = atyp & "'C'"
                End If
                If chkTypD.Checked = True Then
                    If atyp <> "" Then
                        atyp = atyp & ","
                    End If
                    atyp = atyp & "'D'"
                End If
                If chkTypE.Checked = True Then
                    If atyp <> "" Then
                        atyp = atyp & ","
                    End If
                    atyp = atyp & "'E'"
                End If
                If chkTypL.Checked = True Then
                    If atyp <> "" Then
                        atyp = atyp & ","
                    End If
                    atyp = atyp & "'L'"
                End If
                If chkTypM.Checked = True Then
                    If atyp <> "" Then
                        atyp = atyp & ","
                    End If
                    atyp = atyp & "'M'"
                End If
                If chkTypP.Checked = True Then
                    If atyp <> "" Then
                        atyp = atyp & ","
                    End If
                    atyp = atyp & "'P'"
                End If
                If chkTypS.Checked = True Then
                    If atyp <> "" Then
                        atyp = atyp & ","
                    End If
                    atyp = atyp & "'S'"
                End If
                If atyp <> "" Then
                    atyp = " KodSposobSnim IN " & "(" & atyp & ")"
                    If tWHERE <> "" Then
                        tWHERE = tWHERE & " AND " & atyp
                    Else
                        tWHERE = atyp
                    End If
                End If
            End If

        End If
        ' Without any condition the base query is returned unfiltered.
        If tWHERE <> "" Then
            tWHERE = mCisM.SQLOp & " WHERE " & tWHERE
        Else
            tWHERE = mCisM.SQLOp
        End If

        ' Without a chosen employee, rows are sorted by surname and first name before the date and
        ' time; otherwise tDodatWhere stays Nothing and adds nothing to the string.
        If eZam.tbText = "" Then
            tDodatWhere = "z.Priezvisko ASC, z.Meno ASC, "
        End If
        ' IDVstup is the final tie-break, so entries in the same second keep a stable order;
        ' OnButton6 relies on this when it swaps IDs within one minute.
        If mZaDen Then
            tORDERBY = " ORDER BY " & tDodatWhere & _
                    " d.VstupCas ASC, IDVstup ASC "
        Else
            tORDERBY = " ORDER BY " & tDodatWhere & _
                    " d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
        End If
        SQLFrm = tWHERE & tORDERBY
    End Function

    ''' <summary>
    ''' Reloads mTableM with the current filters, refills its Den and Sviatok columns, rebinds the
    ''' grid and then selects a row: the given IDVstup, or when it is "" the ID of the row that was
    ''' current before the reload. The row is positioned in the Finally block, so it happens even
    ''' when the load fails. It returns True only when the reload succeeded, and it ends by
    ''' re-applying button rights.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDVstup As String) As Boolean
        Dim AktIDVstup As String
        Dim Row As DataRow
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' The title shows a loading notice during the reload and is restored from mCaption
        ' afterwards.
        Me.Text = mCaption & "   (Prebieha načítanie údajov - čakajte...)"

        ' The current row's ID is read before the reload, because rebinding the refreshed table
        ' moves the grid's position.
        If IDVstup = "" Then
            If mTableM.Rows.Count > 0 Then
                AktIDVstup = CType(CType(NetBrowseDet1.CurrentObject.Row, DataRow)("IDVstup"), String)
            End If
        Else
            AktIDVstup = IDVstup
        End If

        ' Column visibility is set again because the employee filter may have changed since the
        ' last load.
        If eZam.tbText <> "" Then
            NetBrowseDet1.SetGridColWidth(1, 0)
            NetBrowseDet1.SetGridColWidth(2, 0)
        Else
            NetBrowseDet1.SetGridColWidth(1, cSirkaOsCislo)
            NetBrowseDet1.SetGridColWidth(2, cSirkaMenoPriez)
        End If

        MyCisAndControlRefresh = False

        ' Binding is suspended while the table is refilled and rewritten, and SetDataBinding
        ' attaches the refreshed table again.
        NetBrowseDet1.SuspendBinding()
        Try
            mCisM.Refresh(SQLFrm())

            For Each Row In mTableM.Rows
                Row("Den") = Main.GlobalLib.Den(CType(Row("VstupDat"), Date))
            Next

            ' Holiday marking repeats the Init logic, because the refreshed rows no longer carry
            ' the earlier marks.
            Dim CisSviatok As New CalriTro.SviatokOp
            CisSviatok.TableName = "dsSviatok"
            Call CisSviatok.Init(dbConn)
            Call CisSviatok.LoadData()
            CisSviatok.WhereString = "DatumSV >='" & MakeSQLDateFormat(Me.eObdobieOd.DateValue) _
             & "' AND " & "DatumSV <='" & MakeSQLDateFormat(Me.eObdobieDo.DateValue) & "'"
            Dim DtSviatok As DataTable = CisSviatok.CisDataTable

            Dim Pole() As DataRow
            For Each Row In DtSviatok.Rows
                Pole = mTableM.Select("VstupDat='" & Row("DatumSv") & "'")
                For Each SvRow As DataRow In Pole
                    SvRow("Sviatok") = "1"
                Next
            Next

            CisSviatok = Nothing
            DtSviatok = Nothing

            Call NetBrowseDet1.SetDataBinding(mTableM)
            NetBrowseDet1.SetAutoColWidth(IndexNazovPrer, False)
            MyCisAndControlRefresh = True
        Catch err As CalriTro.CDSException
            CGlobalFrm.MessageException(err)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            If AktIDVstup <> "" Then
                NetBrowseDet1.FindRow(0, AktIDVstup, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If
            Cursor.Current = Cursors.Default
        End Try

        Me.Text = mCaption
        Application.DoEvents()
        Cursor.Current = Cursors.Default

        NastavTlacidlaPristPrava()
    End Function

    ''' <summary>
    ''' Removes the current entry after four gates: the user's right to edit this employee, a block
    ''' on D rows when DelVstDeakt is "1" (message 298), the closed-period check for the row's date,
    ''' and a confirmation (a dialog with an optional note when DB_RozsUzav is on, else message
    ''' 101). DeleteRecordID receives the DelVstDeakt setting and the logged-in number. Every gate
    ''' that fails leaves the sub without reloading.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit
        Dim Pozicia As Integer
        Dim cr As CalriTro.Vstup
        Dim ZaevidujPozn As MsgBoxResult
        Dim PoznamkaText As String

        If mTableM.Rows.Count > 0 Then

            cr = New CalriTro.Vstup
            Pozicia = NetBrowseDet1.GetPosition

            With CType(NetBrowseDet1.CurrentObject.Row, DataRow)
                cr.IDVstup = CType(.Item("IDVstup"), Integer)
                cr.VstupCas = CType(.Item("VstupCas"), Date)
                cr.VstupDat = CType(.Item("VstupDat"), Date)
                cr.OsCislo = CType(.Item("OsCislo"), String)

                If Not CGlobalFrm.PristupPravaVlozenieOprava(cr.OsCislo) Then
                    Exit Sub
                End If

                If Main.GlobalLib.Nastavenia.DelVstDeakt = "1" Then
                    If .Item("KodSposobSnim") = "D" Then
                        CMsgText.MessageWDS("298")
                        Exit Sub
                    End If
                End If

                'kontrola prava uzavierky k danému datumu.
                Dim tDatumOd As Date = cr.VstupDat
                Dim tDOp As String = ""
                Dim tDatumDo As Date = System.DateTime.MinValue
                ' KontrolaOpravyDochadzky checks whether attendance on this date may still be
                ' changed; when it returns False, tDOp holds the message code that is shown.
                If Main.GlobalLib.KontrolaOpravyDochadzky(tDatumOd, tDatumDo, tDOp) = False Then
                    CMsgText.MessageWDS(tDOp)
                    Exit Sub
                End If

                If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                    Dim odstrfrm As New frmVstupOdstranit
                    ZaevidujPozn = odstrfrm.ShowDialog(Me)
                    PoznamkaText = odstrfrm.poznamka
                Else
                    ZaevidujPozn = CMsgText.MessageWDS("101")
                End If

                If ZaevidujPozn <> MsgBoxResult.Yes Then Exit Sub

                Try
                    mCisM.DeleteRecordID(cr.IDVstup, Main.GlobalLib.Nastavenia.DelVstDeakt, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)

                    'zaevidovanie poznamky k odstraneniu
                    If PoznamkaText <> "" AndAlso Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                        Dim Poznamka As New CalriTro.Poznamka
                        Poznamka.DatumPozn = cr.VstupDat
                        ' The note's time keeps only hours and minutes, so an entry at 14:37:52
                        ' gets a note at 14:37:00.
                        Poznamka.CasPozn = TimeSerial(cr.VstupCas.Hour, cr.VstupCas.Minute, 0)
                        Poznamka.OsCislo = cr.OsCislo
                        Poznamka.TextPozn = PoznamkaText
                        Poznamka.IDVstup = cr.IDVstup
                        Poznamka.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                        Poznamka.ZaevidovalPoznDatCas = System.DateTime.Now
                        Dim poznop As New CalriTro.PoznamkaOp
                        Call poznop.Init(Main.GlobalLib.DBConnection)
                        Call poznop.InsertRecord(Poznamka, Poznamka.IDPozn)
                        Poznamka = Nothing
                    End If
                    ZmenaUdajov = True
                Catch err As CalriTro.CDSException
                    ' The entry's ID is attached to the error before it is shown, so the message
                    ' identifies the record that failed.
                    err.InfoText = "IDVstup: " & cr.IDVstup
                    CGlobalFrm.MessageException(err)
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDet1_OnOdstranit"))
                End Try
            End With
        End If
        Call MyCisAndControlRefresh("")
        ' The grid is put back at the same row index rather than by ID, because the removed
        ' entry's ID may no longer be in the reloaded table.
        NetBrowseDet1.SetGridPosition(Pozicia)

    End Sub

    ''' <summary>
    ''' Opens the detail form to create an entry for the chosen employee. The date comes from the
    ''' day field in day mode, or from the current row in period mode (left unset when the table is
    ''' empty). On OK the new IDVstup is passed to the reload so the new entry becomes the selected
    ''' row; on cancel "" keeps the previous row.
    ''' </summary>
    Private Sub NetBrowseDet1_OnVlozit() Handles NetBrowseDet1.OnVlozit
        Dim tmpFrm As New NorleRo.frmVstupDetail
        Dim tmpIDVstup As String = ""
        tmpFrm.OsCislo = eZam.tbText
        If opZaDen.Checked Then
            tmpFrm.Datum = eDatum.DateValue
        Else

            If mTableM.Rows.Count > 0 Then

                With CType(NetBrowseDet1.CurrentObject.Row, DataRow)
                    tmpFrm.Datum = CType(.Item("VstupDat"), Date)
                End With
            End If

        End If
        If tmpFrm.Init() Then
            If tmpFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                tmpIDVstup = tmpFrm.IDVstup
                ZmenaUdajov = True
            End If
        End If
        tmpFrm = Nothing
        Call MyCisAndControlRefresh(tmpIDVstup)
    End Sub

    ''' <summary>
    ''' Edits the current entry through the detail form after the same rights, D-row and
    ''' closed-period checks as removal; the reload runs whether or not the dialog was confirmed,
    ''' but only after the dialog was shown.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOpravit() Handles NetBrowseDet1.OnOpravit
        Dim cr As CalriTro.Vstup

        If mTableM.Rows.Count > 0 Then

            cr = New CalriTro.Vstup

            With CType(NetBrowseDet1.CurrentObject.Row, DataRow)
                cr.IDVstup = CType(.Item("IDVstup"), Integer)
                cr.VstupDat = CType(.Item("VstupDat"), Date)
                cr.OsCislo = .Item("OsCislo")

                If Not CGlobalFrm.PristupPravaVlozenieOprava(cr.OsCislo) Then
                    Exit Sub
                Else

                    If Main.GlobalLib.Nastavenia.DelVstDeakt = "1" Then
                        If .Item("KodSposobSnim") = "D" Then
                            CMsgText.MessageWDS("298")
                            Exit Sub
                        End If
                    End If

                    'kontrola prava uzavierky k danému datumu.
                    Dim tDatumOd As Date = cr.VstupDat
                    Dim tDOp As String = ""
                    Dim tDatumDo As Date = System.DateTime.MinValue
                    If Main.GlobalLib.KontrolaOpravyDochadzky(tDatumOd, tDatumDo, tDOp) = False Then
                        CMsgText.MessageWDS(tDOp)
                        Exit Sub
                    End If

                    Dim tmpfrm As New frmVstupDetail
                    tmpfrm.IDVstup = CType(cr.IDVstup, String)
                    If tmpfrm.Init Then
                        If tmpfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ZmenaUdajov = True
                        End If
                    End If
                    tmpfrm = Nothing
                    Call MyCisAndControlRefresh("")
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Enables the date field or the period fields and buttons to match the selected option and
    ''' keeps mZaDen in step; the data is not reloaded until the confirm button is pressed.
    ''' </summary>
    Private Sub opObdobie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opObdobie.CheckedChanged
        If opObdobie.Checked = True Then
            eDatum.Enabled = False
            lblOd.Enabled = True
            lblDo.Enabled = True
            eObdobieOd.Enabled = True
            eObdobieDo.Enabled = True
            cmdObdAkt.Enabled = True
            cmdObdDalsi.Enabled = True
            cmdObdPred.Enabled = True
            cmdObdDel.Enabled = True
            mZaDen = False
        Else
            lblOd.Enabled = False
            lblDo.Enabled = False
            eDatum.Enabled = True
            eObdobieOd.Enabled = False
            eObdobieDo.Enabled = False
            mZaDen = True
            cmdObdAkt.Enabled = False
            cmdObdDalsi.Enabled = False
            cmdObdPred.Enabled = False
            cmdObdDel.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Day mode requires a date (message 100 and focus back to the field); period mode delegates to
    ''' CGlobalFrm.KontrolaOdDo, which gets captions built from the option and Od/Do labels for its
    ''' messages.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean
        If mZaDen = True Then
            If eDatum.DateValue = System.DateTime.MinValue Then
                CMsgText.MessageWDS("100", opZaDen.Text)
                eDatum.Focus()
                Return False
            End If
        Else
            If Not CGlobalFrm.KontrolaOdDo(eObdobieOd, eObdobieDo, _
                opObdobie.Text & " " & lblOd.Text, opObdobie.Text & " " & lblDo.Text, _
                False) Then
                Return False
            End If

        End If
        Return True
    End Function

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        ' With no employee chosen and both period bounds cleared, the query would cover every
        ' accessible employee over all dates, so message 283 asks first and a No cancels the
        ' reload.
        If eZam.tbText = "" And opObdobie.Checked _
        And eObdobieOd.DateValue = System.DateTime.MinValue And eObdobieDo.DateValue = System.DateTime.MinValue Then
            If CMsgText.MessageWDS("283") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If KontrolaPoloziek() = False Then Exit Sub

        ' Stops the blinking that the filter change handlers started, since the filters are about
        ' to be applied.
        cmdPotvrd.StopBlik()
        Call MyCisAndControlRefresh("")
        Call NastavTlacidlaPristPrava()
    End Sub

    ''' <summary>
    ''' The picker opens read-only when eZam cannot be edited (rights "0" and "Z"). Buttons are
    ''' re-evaluated immediately because rights "2" depend on whose records are chosen, even though
    ''' the data itself is reloaded only on confirm.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim readonlyZam As Boolean

        If Not eZam.EnableEdit Then
            readonlyZam = True
        Else
            readonlyZam = False
        End If
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, readonlyZam, False, Nothing, True, False, True)
        Call NastavTlacidlaPristPrava()

    End Sub

    ''' <summary>
    ''' Opens the whole-day interruption form for the chosen employee; the reload, button update and
    ''' change flag happen only when that form returns OK.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton1() Handles NetBrowseDet1.OnButton1
        Dim tmpfrm As New NorleRo.frmVstupCelodenne
        tmpfrm.OsCislo = eZam.tbText
        If tmpfrm.Init() Then
            If tmpfrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Call MyCisAndControlRefresh("")
                Call NastavTlacidlaPristPrava()
                ZmenaUdajov = True
            End If
        End If
    End Sub

    Private Sub frmVstupPrerusenia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        ' F1 opens the form's topic in the application help file.
        System.Windows.Forms.Help.ShowHelp(Me, CType(Main.Global.AppHelpPath, String), HelpNavigator.Topic, "/pg/frmvstupprerusenia.htm")
    End Sub

    Private Sub frmVstupPrerusenia_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Runs only on the first paint; later repaints return immediately so focus is not pulled
        ' back to the grid.
        If Not mPaintPrvyKrat Then Exit Sub
        NetBrowseDet1.GridFocus()
        mPaintPrvyKrat = False
    End Sub

    Private Sub NetBrowseDet1_OnButtonRight2() Handles NetBrowseDet1.OnButtonRight2
        ' CSV export of mTableM; ViditelnyStlpec decides which columns are included and
        ' NazovStlpca gives their headers. The Excel menu item below makes the same call with the
        ' xls type.
        CGlobalFrm.ExportTableToXLS(Me, "Prerusenia", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.csv, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub NetBrowseDet1_OnButton2() Handles NetBrowseDet1.OnButton2
        ' The output menu opens under Button2, offset 20 right and 10 down from its corner.
        mnuVystup.Show(NetBrowseDet1.Button2, New Point(20, 10))
    End Sub

    ''' <summary>
    ''' Export column filter: IDs, card number, split name parts, the holiday mark, sensor and the
    ''' changer's number are left out, and any column not listed, including Den, is exported.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "IDVSTUP", "KARTAZAM", "CELODENNEAN", "DALSIDEN", "TITUL_P", "PRIEZVISKO", "MENO", "TITUL_Z"
                Zobrazit = False
            Case "SVIATOK", "SNIMAC", "ZMENAVSTUP"

                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
    End Function

    ''' <summary>
    ''' Export header names: known columns get translated headers, Den gets a fixed header, and any
    ''' other column keeps its own name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo")
            Case "VSTUPDAT"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum")
            Case "VSTUPCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Čas")
            Case "PRERUSENIE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód")
            Case "KODSPOSOBSNIM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Spôsob evidencie")
            Case "PRIEZVISKOMENOZMENA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zaevidoval")
            Case "NAZOVPRERUS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia")
            Case "SKRATKAPRERUS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Skratka")
            Case "PRIEZVISKOMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Titul, priezvisko, meno")
            Case "KODORG"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Org. útvar")
            Case "KODSKUP"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Skupina")
            Case "DEN"
                NewS = "Deň"
            Case Else
                NewS = OldS

        End Select
    End Function

    ''' <summary>
    ''' Opens bulk entry for the chosen employee; the change flag is set and the data reloaded
    ''' whatever the dialog returns.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton3() Handles NetBrowseDet1.OnButton3
        Dim tmpFrm As New frmVstupHrom
        tmpFrm.BezZatvoreniaFrm = True
        tmpFrm.OsCislo = eZam.tbText
        If tmpFrm.Init Then
            tmpFrm.ShowDialog(Me)
        End If
        tmpFrm = Nothing
        ZmenaUdajov = True
        Call MyCisAndControlRefresh("")
    End Sub

    ''' <summary>
    ''' Fills the "registered by" field for the current row: the entity's ZmenaVstup as the value
    ''' and the row's PriezviskoMenoZmena as the caption. Both are cleared when there is no current
    ''' row.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        Dim Vst As CalriTro.Vstup

        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If FrmCreateCisObj(current.row, Vst, mCisM) Then
                    eZaevidoval.tbText = Vst.ZmenaVstup
                    eZaevidoval.Caption = current.row.item("PriezviskoMenoZmena") & ""
                End If
            End If
        Else
            eZaevidoval.tbText = ""
            eZaevidoval.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' Converts a grid row into an entity by calling CreateCisObj late-bound on the given data
    ''' object (possible because Option Strict is Off); any exception is shown and False is
    ''' returned, leaving NewObj unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True

        Catch err As CalriTro.CDSException
            CGlobalFrm.MessageException(err)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows "Zaevidoval:" followed by the row's value in grid column mColZaevidoval as a tooltip.
    ''' The text is rebuilt only when the pointer moves to another cell, and every cell of a row
    ''' gives the same text. The tooltip is deactivated before the new text is set so it reappears
    ''' for the new cell; an empty value clears the remembered cell so the next move checks again.
    ''' </summary>
    Private Sub NetBrowseDet1_OnGridMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NetBrowseDet1.OnGridMouseMove
        Dim grid As DataGrid = NetBrowseDet1.DataGrid
        Dim pt As System.Drawing.Point = New Point(e.X, e.Y)
        Dim HitTest As DataGrid.HitTestInfo
        Dim curr As BindingManagerBase
        Dim toolTip As String = ""
        HitTest = grid.HitTest(pt)
        curr = Me.BindingContext(grid.DataSource, grid.DataMember)

        If HitTest.Type = DataGrid.HitTestType.Cell Then
            If HitTest.Row <> hitRow OrElse HitTest.Column <> hitColumn Then
                If Not mToolTipGrid Is Nothing AndAlso mToolTipGrid.Active Then
                    mToolTipGrid.Active = False
                End If

                If HitTest.Column > -1 Then
                    toolTip = NetBrowseDet1.DataGrid.Item(HitTest.Row, mColZaevidoval).ToString()
                    If toolTip <> "" Then
                        toolTip = "Zaevidoval: " & toolTip
                    End If
                End If
                If toolTip <> "" Then
                    hitRow = HitTest.Row
                    hitColumn = HitTest.Column
                    mToolTipGrid.SetToolTip(NetBrowseDet1.DataGrid, toolTip)
                    mToolTipGrid.Active = True
                Else
                    hitRow = -1
                    hitColumn = -1
                    mToolTipGrid.Active = False
                End If
            End If

        End If
    End Sub

    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        ' The handlers below only make the confirm button blink to show that the filters differ
        ' from the loaded data; mInit suppresses this while Init fills the controls.
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub opZaDen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZaDen.CheckedChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' With multi-selection on (rights "4"), editing becomes a bulk edit. All selected rows must
    ''' share one interruption code (message 289), each is locked inside one transaction, and
    ''' frmVstupHromOprava edits the collected IDs. OK commits and reloads the data, any other
    ''' result rolls back. pokracuj always ends False, so the grid does not also open its single-row
    ''' edit. With no rows selected, pokracuj is left as passed in and the normal edit runs.
    ''' </summary>
    Private Sub NetBrowseDet1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles NetBrowseDet1.OnBeforeOpravit
        Dim Row As Object
        Dim vst As CalriTro.Vstup
        Dim Chyba As Boolean
        Dim SkPR As String

        'jedna sa o hromadnu opravu 
        If NetBrowseDet1.EnableMultiSelection = True Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(NetBrowseDet1.CurrentObject.Row, vst, mCisM) Then
                    pokracuj = False
                    Exit Sub
                End If
            End If
            Dim ReturnID As Integer
            ' The current row's ID is kept so the same row can be selected again after the bulk
            ' edit is committed and the data reloaded.
            ReturnID = vst.IDVstup
            Dim aL As New ArrayList

            'Overenie zhody prerusenia
            If NetBrowseDet1.SelectedRows IsNot Nothing Then
                If NetBrowseDet1.SelectedRows.Count > 0 Then
                    For Each Row In NetBrowseDet1.SelectedRows
                        If FrmCreateCisObj(Row, vst, mCisM) Then
                            If SkPR = "" Then
                                SkPR = vst.Prerusenie
                            Else
                                ' Under Option Compare Text this comparison ignores case, so codes
                                ' "ab" and "AB" count as the same code.
                                If SkPR.ToUpper <> vst.Prerusenie Then
                                    CMsgText.MessageWDS("289")
                                    pokracuj = False
                                    Cursor.Current = Cursors.Default
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                    If FrmTransBegin() Then
                        For Each Row In NetBrowseDet1.SelectedRows
                            If FrmCreateCisObj(Row, vst, mCisM) Then
                                ' A lock count above 0 means the record was locked. The first
                                ' failure (0 after message 115, or -1 on error) stops the loop,
                                ' and the transaction is rolled back below, so no partial lock set
                                ' remains.
                                If (FrmLockRecordCount("dsVstup", "IDVstup=" & CType(vst.IDVstup, String)) > 0) Then
                                    aL.Add(vst.IDVstup)
                                    pokracuj = True
                                Else
                                    Chyba = True
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        Chyba = True
                    End If

                    If Chyba Then
                        FrmTransRollBack()
                        pokracuj = False
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If

                    Dim frm As New frmVstupHromOprava
                    frm.ZoznamPrer = aL
                    frm.KodPovPrer = SkPR

                    If frm.Init Then
                        If frm.ShowDialog(Me) = DialogResult.OK Then
                            ' Committing releases the locks and keeps the changes made by the
                            ' bulk-edit form; cancelling rolls them back.
                            FrmTransCommit()
                            NetBrowseDet1.UnSelectAll()
                            MyCisAndControlRefresh("")
                            NetBrowseDet1.FindRow(0, CStr(ReturnID), 0)
                        Else
                            FrmTransRollBack()
                            NetBrowseDet1.GridFocus()
                        End If
                        Cursor.Current = Cursors.Default
                    Else
                        FrmTransRollBack()
                        Cursor.Current = Cursors.Default
                    End If
                    frm.Dispose()
                    pokracuj = False
                End If
            End If
        End If
    End Sub

    Private Sub eLenPrer_OnTextBoxChanged() Handles eLenPrer.OnTextBoxChanged
        If mInit = True Then Exit Sub
        ' Blinking is skipped while the confirm button is disabled.
        If Not cmdPotvrd.Enabled Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub


    ''' <summary>
    ''' When validate is False, opens the interruption-code picker and appends the chosen code
    ''' unless the text already contains it; for example "X1" becomes "X1,Y2", and "X1," also
    ''' becomes "X1,Y2" because no second comma is added. When validate is True, the typed list is
    ''' checked against the code table: known codes are upper-cased and rejoined, and unknown ones
    ''' are dropped without a message.
    ''' </summary>
    Private Sub eLenPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eLenPrer.OnDataValidating
        Dim Popis2 As String
        Dim VybPrerus As CalriTro.Prerusenie
        If validate = False Then
            VybPrerus = New CalriTro.Prerusenie
            CGlobalFrm.VyberZCiselnika(Me, True, eLenPrer, "CalriTro.PrerusenieOp", _
                    "WDSForm.frmPrerusenia", "dsPrerusenie", "", "KodPrerus", "", "", "", "", "", "", False, False, False, VybPrerus, Popis2, False, False, "", "")
            If Not VybPrerus Is Nothing Then
                If Trim(text) = "" Then
                    text = VybPrerus.KodPrerus
                    Exit Sub
                End If
                ' InStr finds substrings and, under Option Compare Text, ignores case, so a picked
                ' "A" is not appended to "AB".
                If InStr(text, VybPrerus.KodPrerus) <= 0 Then
                    If Microsoft.VisualBasic.Right(text, 1) <> "," Then
                        text = text & "," & VybPrerus.KodPrerus
                    Else
                        text = text & VybPrerus.KodPrerus
                    End If

                End If
            End If
        Else
            Dim Recordy As New DataTable
            Dim PrerusCis As New CalriTro.PrerusenieOp
            Try
                If Not Recordy Is Nothing Then
                    Recordy.Clear()
                End If
                Call PrerusCis.Init(Main.GlobalLib.DBConnection)
                PrerusCis.WhereString = Popis2
                PrerusCis.LoadData()
                Recordy = PrerusCis.CisDataTable
                PrerusCis = Nothing
            Catch err As CalriTro.CDSException
                CGlobalFrm.MessageException(err)
                Cursor.Current = Cursors.Default
                text = ""
                Exit Sub
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-ePDONDV"))
                Cursor.Current = Cursors.Default
                text = ""
                Exit Sub
            End Try
            Dim Pole() As String
            Dim PoleI As Integer
            Dim PoleW As String
            Dim RowsArray() As DataRow
            Dim Navrat As String
            ' The text is cut to 100 characters before splitting, so a code cut in half at the end
            ' will not match and is dropped.
            text = Mid(text, 1, 100)
            Pole = Split(text, ",")
            PoleI = Pole.Length
            ' The loop limit is evaluated once, from Pole.Length - 1, before PoleI is reset to 0
            ' as the loop counter.
            For PoleI = 0 To PoleI - 1
                PoleW = "KodPrerus='" & Trim(Pole(PoleI)) & "'"
                RowsArray = Recordy.Select(PoleW)
                ' A code is kept only when exactly one table row matches it; for example "a1, zz"
                ' becomes "A1" when only A1 exists.
                If RowsArray.Length = 1 Then
                    If Navrat = "" Then
                        Navrat = UCase(RowsArray(0)("KodPrerus"))
                    Else
                        Navrat = Navrat & "," & _
                           UCase(RowsArray(0)("KodPrerus"))
                    End If
                End If
            Next
            text = Navrat
        End If
    End Sub

    ''' <summary>
    ''' Returns the number of records locked for the condition, 0 after showing message 115, or -1
    ''' after reporting an error; OnBeforeOpravit treats only a value above 0 as success.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Dim pocet As Long

        Try
            pocet = dbConn.LockRecordCount(TableName, where)
            If pocet = 0 Then
                CMsgText.MessageWDS("115")
            End If
            Return pocet
        Catch err As CalriTro.CDSException
            CGlobalFrm.MessageException(err)
            Return -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Stores the new transaction handle in mTransNumber for the commit and rollback helpers; it
    ''' returns False after reporting a failure.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch err As CalriTro.CDSException
            CGlobalFrm.MessageException(err)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' When no transaction handle is stored the function does nothing and returns False; a
        ' successful commit leaves mTransNumber unchanged.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch err As CalriTro.CDSException
                CGlobalFrm.MessageException(err)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function


    Private Function FrmTransRollBack() As Boolean
        ' A successful rollback resets mTransNumber to -1, so a second rollback call does nothing.
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True

            Catch err As CalriTro.CDSException
                CGlobalFrm.MessageException(err)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Restores a removed entry: the user's right to edit the employee and the closed-period check
    ''' come first, then the full entity is loaded, the row must have entry method D (message 313),
    ''' and message 314 asks for confirmation. The entity is then written through InsertRecord with
    ''' method M and the logged-in number as the changer. The data is reloaded with the entity's
    ''' IDVstup so that row stays selected.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton4() Handles NetBrowseDet1.OnButton4
        Dim Pozicia As Integer
        Dim cr As CalriTro.Vstup

        cr = New CalriTro.Vstup
        If mTableM.Rows.Count > 0 Then
            Pozicia = NetBrowseDet1.GetPosition()
            Dim crRow As DataRow = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
            With crRow

                cr.IDVstup = CType(.Item("IDVstup"), Integer)
                cr.VstupDat = CType(.Item("VstupDat"), Date)
                cr.OsCislo = .Item("OsCislo")

                If CGlobalFrm.PristupPravaVlozenieOprava(cr.OsCislo) Then


                    'kontrola prava uzavierky k danému datumu.
                    Dim tDatumOd As Date = cr.VstupDat
                    Dim tDOp As String = ""
                    Dim tDatumDo As Date = System.DateTime.MinValue
                    If Main.GlobalLib.KontrolaOpravyDochadzky(tDatumOd, tDatumDo, tDOp) = False Then
                        CMsgText.MessageWDS(tDOp)
                        Exit Sub
                    End If

                    ' The entity built from the row columns above is replaced by the full record
                    ' from mCisM, so the write carries every field and not just the four copied by
                    ' hand.
                    If Not FrmCreateCisObj(crRow, cr, mCisM) Then Exit Sub
                    If .Item("KodSposobSnim") <> "D" Then
                        CMsgText.MessageWDS("313")
                        Exit Sub
                    End If
                    If CMsgText.MessageWDS("314") = MsgBoxResult.Yes Then
                        Try
                            cr.KodSposobSnim = "M"
                            cr.ZmenaVstup = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            mCisM.InsertRecord(cr, cr.IDVstup)
                            ZmenaUdajov = True
                        Catch err As CalriTro.CDSException
                            err.InfoText = "IDVstup: " & cr.IDVstup
                            CGlobalFrm.MessageException(err)
                        Catch ex As Exception
                            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDet1_OnButton4"))
                        End Try
                        MyCisAndControlRefresh(CType(cr.IDVstup, String))
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Opens the recording for the current entry in one of three ways. With DB_Foto and no camera
    ''' web server it uses frmVstupFotoShow. With a web server set it finds the recording in the
    ''' VstupFoto table and opens server + yyyy_MM_dd/ + file name. Otherwise, with DB_Foto2, it
    ''' opens the sensor's virtual directory + yyyy_MM_dd/ + the entry's Foto. Process.Start hands
    ''' the address to the system's default handler.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton5() Handles NetBrowseDet1.OnButton5
        Dim Vst As CalriTro.Vstup

        If Not Main.GlobalLib.Nastavenia.DB_Foto And Not Main.GlobalLib.Nastavenia.DB_Foto2 Then
            MsgBox("Nepodporované vašou verziou aplikácie.", MsgBoxStyle.Information)
            Exit Sub
        End If

        Try

            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(NetBrowseDet1.CurrentObject.Row, Vst, mCisM) Then Exit Sub
            End If

            If (Main.GlobalLib.Nastavenia.CamWebServer = "" And Main.GlobalLib.Nastavenia.DB_Foto) Then
                Dim VstupFotoFrm As New frmVstupFotoShow
                VstupFotoFrm.PovVstup = Vst
                If VstupFotoFrm.Init() Then
                    VstupFotoFrm.ShowDialog(Me)
                End If
                VstupFotoFrm = Nothing

            Else
                If Main.GlobalLib.Nastavenia.CamWebServer <> "" Then
                    ' The trailing slash is added to the settings value itself, so later calls
                    ' find it already present.
                    If Microsoft.VisualBasic.Right(Main.GlobalLib.Nastavenia.CamWebServer, 1) <> "/" Then
                        Main.GlobalLib.Nastavenia.CamWebServer = Main.GlobalLib.Nastavenia.CamWebServer & "/"
                    End If
                End If

                If Main.GlobalLib.Nastavenia.CamWebServer <> "" Then

                    Dim VstFoto As New CalriTro.VstupFotoOp
                    Dim Wh As String
                    Dim TmpDT As DateTime
                    Dim TmpVirtAdr As String
                    If Main.GlobalLib.Nastavenia.CamTyp = "FTP" Then
                        ' FTP cameras are matched to the exact second, others to the minute with
                        ' seconds set to zero; for example 07:05:42 is looked up as 07:05:00 for a
                        ' non-FTP camera. The time is written with the fixed day prefix in the
                        ' literal.
                        TmpDT = TimeSerial(Vst.VstupCas.Hour, Vst.VstupCas.Minute, Vst.VstupCas.Second)
                    Else
                        TmpDT = TimeSerial(Vst.VstupCas.Hour, Vst.VstupCas.Minute, 0)
                    End If
                    Wh = "OsCisloF ='" & Replace(Vst.OsCislo, "'", "''") & "' and VstupDatF='" & MakeSQLDateFormat(Vst.VstupDat) & "' and VstupCasF='18991230 " & Format(TmpDT, "HH:mm:ss") & "' AND PrerusenieF='" & Replace(Vst.Prerusenie, "'", "''") & "'"
                    VstFoto.Init(Main.GlobalLib.DBConnection)
                    VstFoto.WhereString = Wh
                    VstFoto.LoadData()

                    If VstFoto.cisDataTable.Rows.Count > 0 Then
                        ' The folder name is year_month_day with two-digit month and day, so month
                        ' 3 and day 7 give "_03_07" after the year.
                        TmpVirtAdr = CType(Vst.VstupDat.Year, String) & "_" & Microsoft.VisualBasic.Right("0" & CType(Vst.VstupDat.Month, String), 2) & "_" & _
                                 Microsoft.VisualBasic.Right("0" & CType(Vst.VstupDat.Day, String), 2)
                        TmpVirtAdr = TmpVirtAdr & "/"

                        Dim TmpSuborF As String = CType(VstFoto.cisDataTable.Rows(0)("SuborF") & "", String)
                        Dim TmpIDFoto As Integer = CType(VstFoto.cisDataTable.Rows(0)("IDVstupF"), Integer)
                        If TmpSuborF <> "" Then
                            ' Only the file name after the last backslash is kept; with no
                            ' backslash InStrRev gives 0 and the whole stored name is used.
                            TmpVirtAdr = TmpVirtAdr & Mid(TmpSuborF, InStrRev(TmpSuborF, "\", , CompareMethod.Text) + 1)
                            Dim sAddress As String = Main.GlobalLib.Nastavenia.CamWebServer & TmpVirtAdr
                            Try
                                sAddress = Replace(sAddress, "\", "/")
                                System.Diagnostics.Process.Start(sAddress)
                            Catch ex As Exception
                                MsgBox("Pri zobrazení došlo k chybe. " & ex.Message & vbNewLine & "(" & sAddress & ")", MsgBoxStyle.Exclamation)
                            End Try
                        Else
                            MsgBox("Videozáznam v databáze nemá zaevidovaný názov súboru.", MsgBoxStyle.Exclamation)
                        End If
                    Else
                        MsgBox("K danému prerušeniu neexistuje videozáznam.", MsgBoxStyle.Exclamation)
                    End If

                    VstFoto = Nothing
                ElseIf Main.GlobalLib.Nastavenia.DB_Foto2 Then
                    If Vst.Foto = "" Then
                        MsgBox("K danému prerušeniu neexistuje videozáznam.", MsgBoxStyle.Exclamation)
                    Else
                        Dim tRA() As DataRow
                        Dim tSnim As CalriTro.Snimac
                        If mTableSnimace IsNot Nothing Then
                            ' The sensor is found by ID in the table loaded during Init; a missing
                            ' sensor or an empty virtual directory is reported and nothing is
                            ' opened.
                            tRA = mTableSnimace.Select("IDSnimac='" & Vst.Snimac & "'")
                            If tRA.Length = 0 Then
                                MsgBox("Nezadané parametre terminálu v číselníku (" & Vst.Snimac & ")", MsgBoxStyle.Exclamation)
                                tSnim = Nothing
                                Exit Sub
                            End If
                            tSnim = CType(New CalriTro.SnimacOp().CreateCisObj(tRA(0)), CalriTro.Snimac)
                            If tSnim.XVirtDir = "" Then
                                MsgBox("Nezadaný virtuálny adresár pre videozáznam v číselníku (" & Vst.Snimac & ")", MsgBoxStyle.Exclamation)
                                tSnim = Nothing
                                Exit Sub
                            End If
                            Dim TmpVirtAdr As String
                            TmpVirtAdr = CType(Vst.VstupDat.Year, String) & "_" & Microsoft.VisualBasic.Right("0" & CType(Vst.VstupDat.Month, String), 2) & "_" & _
                                    Microsoft.VisualBasic.Right("0" & CType(Vst.VstupDat.Day, String), 2)
                            TmpVirtAdr = TmpVirtAdr & "/"
                            TmpVirtAdr = TmpVirtAdr & Vst.Foto
                            Dim sAddress As String = tSnim.XVirtDir & TmpVirtAdr
                            Try
                                sAddress = Replace(sAddress, "\", "/")
                                System.Diagnostics.Process.Start(sAddress)
                            Catch ex As Exception
                                MsgBox("Pri zobrazení došlo k chybe. " & ex.Message & vbNewLine & "(" & sAddress & ")", MsgBoxStyle.Exclamation)
                            End Try

                        End If

                    End If
                End If
            End If

        Catch err As CalriTro.CDSException
            MsgBox("Chyba pri zobrazení videozáznamu. " & err.Message, MsgBoxStyle.Exclamation)
        Catch ex As Exception
            MsgBox("Chyba pri zobrazení videozáznamu. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the current entry ahead of the previous entry of the same date and minute by
    ''' exchanging the two records' IDs and updating both within one transaction. For example, two
    ''' entries at 08:15:00 with IDs 40 (A) and 41 (B), cursor on 41: afterwards 40 holds B and 41
    ''' holds A, so B is listed first, and the reload selects ID 40.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton6() Handles NetBrowseDet1.OnButton6
        Dim Pozicia As Integer
        Dim cr As CalriTro.Vstup
        Dim crn As CalriTro.Vstup
        Dim ZmenaDat As Boolean
        Dim NewIDVstup As Integer
        Dim Row As Integer

        If mTableM.Rows.Count > 0 Then

            Pozicia = NetBrowseDet1.GetPosition()
            Dim crRow As DataRow = CType(NetBrowseDet1.CurrentObject.Row, DataRow)
            If FrmCreateCisObj(crRow, cr, mCisM) Then
                If CGlobalFrm.PristupPravaVlozenieOprava(cr.OsCislo) Then

                    'kontrola prava uzavierky k danému datumu.
                    Dim tDatumOd As Date = cr.VstupDat
                    Dim tDOp As String = ""
                    Dim tDatumDo As Date = System.DateTime.MinValue
                    If Main.GlobalLib.KontrolaOpravyDochadzky(tDatumOd, tDatumDo, tDOp) = False Then
                        CMsgText.MessageWDS(tDOp)
                        Exit Sub
                    End If

                    ' The current row's index is found by scanning mTableM from the end; since the
                    ' table follows the query order, Row - 1 is the entry shown just above it, and
                    ' a first row (index 0) is left unchanged.
                    For Row = mCisM.cisDataTable.Rows.Count - 1 To 0 Step -1
                        If mCisM.cisDataTable.Rows(Row)("IDVstup") = crRow("IDVstup") Then
                            If Row > 0 Then
                                If FrmCreateCisObj(mCisM.cisDataTable.Rows(Row - 1), crn, mCisM) Then
                                    ' Any difference in date, hour or minute ends the scan without
                                    ' changing anything; seconds are not compared.
                                    If cr.VstupDat <> crn.VstupDat Then Exit For
                                    If cr.VstupCas.Hour <> crn.VstupCas.Hour Then Exit For
                                    If cr.VstupCas.Minute <> crn.VstupCas.Minute Then Exit For
                                    NewIDVstup = cr.IDVstup
                                    cr.IDVstup = crn.IDVstup
                                    crn.IDVstup = NewIDVstup
                                    If FrmTransBegin() Then
                                        Try
                                            mCisM.UpdateRecord(cr)
                                            mCisM.UpdateRecord(crn)
                                            ' A failed commit is followed by a rollback, and the
                                            ' reload below runs only when the exchange was
                                            ' committed.
                                            If FrmTransCommit() Then
                                                ZmenaDat = True
                                            Else
                                                FrmTransRollBack()
                                            End If
                                        Catch err As CalriTro.CDSException
                                            FrmTransRollBack()
                                            CGlobalFrm.MessageException(err)
                                        Catch ex As Exception
                                            FrmTransRollBack()
                                            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDet1_OnButton6"))
                                        End Try
                                    End If
                                End If
                            End If
                            Exit For
                        End If
                    Next
                    If ZmenaDat Then
                        Dim Vst As CalriTro.Vstup
                        If Not cr Is Nothing Then
                            Vst = cr
                            NewIDVstup = Vst.IDVstup
                        End If
                        MyCisAndControlRefresh(CType(NewIDVstup, String))
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        ' Moves the period to the whole month before the one containing the start bound; for
        ' example, any start day in March gives 1 to 28 or 29 February. The end bound is not read,
        ' and a cleared start bound leaves both fields unchanged.
        Dim D As DateTime
        If Not IsDate(eObdobieOd.DateValue) Then Exit Sub
        D = eObdobieOd.DateValue
        If D > System.DateTime.MinValue Then

            D = DateAdd(DateInterval.Month, -1, D)
            eObdobieOd.DateValue = DateSerial(D.Year, D.Month, 1)
            eObdobieDo.DateValue = DateSerial(D.Year, D.Month, System.DateTime.DaysInMonth(D.Year, D.Month))
        End If

    End Sub

    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        ' Sets the period to the current calendar month, from the 1st to its last day.
        eObdobieOd.DateValue = DateSerial(System.DateTime.Today.Year, System.DateTime.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(System.DateTime.Today.Year, System.DateTime.Today.Month, System.DateTime.DaysInMonth(System.DateTime.Today.Year, System.DateTime.Today.Month))
    End Sub

    ''' <summary>
    ''' Moves the period to the whole next month.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim D As DateTime
        If Not IsDate(eObdobieOd.DateValue) Then Exit Sub
        ' Only the start bound decides the new month; a cleared start bound leaves both fields
        ' unchanged.
        D = eObdobieOd.DateValue
        If D > System.DateTime.MinValue Then
            D = DateAdd(DateInterval.Month, 1, D)
            eObdobieOd.DateValue = DateSerial(D.Year, D.Month, 1)
            eObdobieDo.DateValue = DateSerial(D.Year, D.Month, System.DateTime.DaysInMonth(D.Year, D.Month))
        End If
    End Sub

    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint
        ' The interruption-name column is first auto-sized here, once the grid can measure its
        ' contents.
        NetBrowseDet1.SetAutoColWidth(IndexNazovPrer, False)
    End Sub

    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click
        ' Clearing both bounds removes the date condition from SQLFrm; cmdPotvrd then asks for
        ' confirmation if no employee is chosen either.
        eObdobieDo.DateValue = System.DateTime.MinValue
        eObdobieOd.DateValue = System.DateTime.MinValue
    End Sub

    ''' <summary>
    ''' All eight entry-method boxes share this handler and the SQLFrm filter built from them.
    ''' </summary>
    Private Sub chkTypA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
              chkTypA.CheckedChanged, chkTypM.CheckedChanged, chkTypE.CheckedChanged, chkTypD.CheckedChanged, chkTypL.CheckedChanged, chkTypP.CheckedChanged, chkTypC.CheckedChanged, chkTypS.CheckedChanged
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' Opens the access-system view for the same employee, current entry and day or period shown
    ''' here, placed at this form's vertical position; the entry is passed only when the table has
    ''' rows.
    ''' </summary>
    Private Sub cmdPristupSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPristupSystem.Click

        Dim PrepojFrm As New frmPSVstupPrerusenia

        Dim Vst As CalriTro.Vstup
        PrepojFrm.ZOknaPreruseni = True
        PrepojFrm.LocY = Me.Location.Y
        PrepojFrm.OsCislo = eZam.tbText

        If mCisM.cisDataTable.Rows.Count > 0 Then
            Call FrmCreateCisObj(NetBrowseDet1.CurrentObject.Row, Vst, mCisM)
            PrepojFrm.vstupDS = Vst
        End If
        If opZaDen.Checked Then
            PrepojFrm.ZaObdobie = False
            PrepojFrm.Datum = eDatum.DateValue
        Else
            PrepojFrm.ZaObdobie = True
            PrepojFrm.ZaObdobieOd = eObdobieOd.DateValue
            PrepojFrm.ZaObdobieDo = eObdobieDo.DateValue
        End If
        PrepojFrm.Init()

        PrepojFrm.ShowDialog(Me)
        PrepojFrm = Nothing

    End Sub

    Private Sub NetBrowseDet1_OnButton7() Handles NetBrowseDet1.OnButton7

    End Sub

    ''' <summary>
    ''' Asks for printing options (horizontal and vertical lines), sets one-inch margins and
    ''' portrait, and shows page setup. If page setup is confirmed, it loads the report fonts,
    ''' computes the printable area, builds the title from the day or period, and opens a maximised
    ''' preview. Cancelling either dialog stops without printing.
    ''' </summary>
    Private Sub Tlac()
        Dim PrintFrm As New frmPritomnostPrint
        PrintFrm.Init()
        If PrintFrm.ShowDialog(Me) = DialogResult.Cancel Then
            Exit Sub
        End If
        mTlacHCiar = PrintFrm.TlacHCiar
        mTlacVCiar = PrintFrm.TlacVCiar
        PrintFrm = Nothing

        PrintDocument1.DefaultPageSettings.Margins.Left = 100
        PrintDocument1.DefaultPageSettings.Margins.Right = 100
        PrintDocument1.DefaultPageSettings.Margins.Top = 100
        PrintDocument1.DefaultPageSettings.Margins.Bottom = 100
        PrintDocument1.DefaultPageSettings.Landscape = False
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' The preview flag is set before the preview starts, so the BeginPrint handler lays out
        ' the columns instead of asking for a printer.
        mZobrazeniePreview = True

        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            mFontUdajov = Main.Global.gFontUdajovA8
            mFontHlavZostavy = Main.Global.gFontHlavZostavy
            mFontNadpis1Zostavy = Main.Global.gFontNadpis1Zostavy
            mFontHlavUdajov = Main.Global.gFontHlavUdajovA8B
            mFontHlavVlastnik = Main.Global.gFontHlavVlastnik
            'koniec nastavenia zmien v DefaultPageSettings
            With PrintDocument1.DefaultPageSettings
                ' Margins are in hundredths of an inch; for example an 827 by 1169 sheet with 100
                ' on each side leaves 627 by 969, and landscape swaps these to 969 by 627 because
                ' PaperSize keeps the portrait dimensions.
                mPageWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                mPageHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            End With

            If PrintDocument1.DefaultPageSettings.Landscape Then
                With PrintDocument1.DefaultPageSettings
                    mPageWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                    mPageHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                End With
            End If

            Dim DatumForm As String
            DatumForm = ""
            If opZaDen.Checked Then
                If eDatum.DateValue <> System.DateTime.MinValue Then
                    DatumForm = Format(eDatum.DateValue, "dd.MM.yyyy")
                End If
            Else
                DatumForm = Format(eObdobieOd.DateValue, "dd.MM.yyyy") & " - " & Format(eObdobieDo.DateValue, "dd.MM.yyyy")
            End If


            mNadpis1Zostavy = Main.GlobalLib.PrelozTextSlovnik("Prehľad prerušení") & " " & DatumForm
            PrintPreviewDialog1.Text = Main.GlobalLib.PrelozTextSlovnik("Prítomnosť zamestnancov")
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the current page is drawn and whether printing should stop; the range
    ''' applies only to real printing, never to the preview. For example, with pages 2 to 3
    ''' requested, page 1 is laid out but not drawn, pages 2 and 3 are drawn, and page 4 sets
    ''' Koniec.
    ''' </summary>
    Private Function TestPagePrint(ByRef Koniec As Boolean) As Boolean
        TestPagePrint = True
        Koniec = False
        'Ak su platne tlacime len niektore strany 
        If mTlacStrOd > -1 AndAlso Not mZobrazeniePreview Then
            If mCisloStrany < mTlacStrOd Or mCisloStrany > mTlacStrDo Then
                TestPagePrint = False
            End If

            If mCisloStrany > mTlacStrDo Then Koniec = True
        End If
    End Function

    Private Sub PrintHlavickyStlpcov(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim penH As New Pen(Color.Black, 2)
        Dim MyY As Integer
        MyY = mY
        e.Graphics.DrawLine(penH, PrintDocument1.DefaultPageSettings.Margins.Left, MyY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, MyY)
        Dim MyY3 As Integer = MyY + 5
        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("P.č."), mFontHlavUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravo, MyY3)
        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Osobné číslo"), mFontHlavUdajov, Brushes.Black, mXpalc(1) + mPosuvVpravo, MyY3)
        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Priezvisko meno"), mFontHlavUdajov, Brushes.Black, mXpalc(2) + mPosuvVpravo, MyY3)
        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik(" "), mFontHlavUdajov, Brushes.Black, mXpalc(3) + mPosuvVpravo, MyY3)
        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Dátum"), mFontHlavUdajov, Brushes.Black, mXpalc(4) + mPosuvVpravo, MyY3)
        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Čas"), mFontHlavUdajov, Brushes.Black, mXpalc(5) + mPosuvVpravo, MyY3)
        e.Graphics.DrawString(Main.GlobalLib.PrelozTextSlovnik("Prerušenie"), mFontHlavUdajov, Brushes.Black, mXpalc(6) + mPosuvVpravo, MyY3)
        MyY = mY + cVyskaHlavickyStlpcov
        e.Graphics.DrawLine(penH, PrintDocument1.DefaultPageSettings.Margins.Left, MyY, mPageWidth + PrintDocument1.DefaultPageSettings.Margins.Left, MyY)
    End Sub

    ''' <summary>
    ''' Each call lays out rows from mItm onward. Pages outside the requested range are laid out
    ''' without drawing and the loop continues into the next page within the same call, so skipped
    ''' pages produce no blank sheets. A row takes the data font's height plus 2, and a page ends
    ''' once mY passes 95% of the page height plus top margin, for example 0.95 × (969 + 100) ≈
    ''' 1015.6.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim MyY1, MyY2, MyY3 As Integer
        Dim Koniec As Boolean
        Dim TiskniStranu As Boolean
        Dim textBunky As String
        Dim row As DataRow

        mCisloStrany = mCisloStrany + 1
        TiskniStranu = TestPagePrint(Koniec)
        If Koniec Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If
        If TiskniStranu Then
            Call PrintOwner(e.Graphics)
            Call PrintPageNumber(e.Graphics)
        End If
        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25

        ' Only the first page carries the title and print date, which push the rows 40 units
        ' lower.
        If mCisloStrany = 1 Then
            If TiskniStranu Then
                Call PrintNadpis1(e.Graphics)
                Call PrintDateTime(e.Graphics)
            End If
            mY = mY + 30 + 10
        End If

        If TiskniStranu Then Call PrintHlavickyStlpcov(e)
        mY = mY + cVyskaHlavickyStlpcov

        While mItm < mTableM.Rows.Count

            If TiskniStranu Then
                MyY3 = mY + 1
                row = mTableM.Rows(mItm)

                textBunky = CType(row("IDVstup") & "", String)
                e.Graphics.DrawString(textBunky, mFontUdajov, Brushes.Black, mXpalc(0) + mPosuvVpravo, MyY3)

                textBunky = CType(row("OsCislo") & "", String)
                e.Graphics.DrawString(textBunky, mFontUdajov, Brushes.Black, mXpalc(1) + mPosuvVpravo, MyY3)

                textBunky = CType(row("PriezviskoMeno") & "", String)
                e.Graphics.DrawString(textBunky, mFontUdajov, Brushes.Black, mXpalc(2) + mPosuvVpravo, MyY3)

                textBunky = CType(row("KodSposobSnim") & "", String)
                e.Graphics.DrawString(textBunky, mFontUdajov, Brushes.Black, mXpalc(3) + mPosuvVpravo, MyY3)

                textBunky = Format(row("VstupDat"), "dd.MM.yyyy")
                e.Graphics.DrawString(textBunky, mFontUdajov, Brushes.Black, mXpalc(4) + mPosuvVpravo, MyY3)

                textBunky = Format(row("VstupCas"), "HH:mm:ss")
                e.Graphics.DrawString(textBunky, mFontUdajov, Brushes.Black, mXpalc(5) + mPosuvVpravo, MyY3)

                textBunky = CType(row("NazovPrerus") & "", String)
                e.Graphics.DrawString(textBunky, mFontUdajov, Brushes.Black, mXpalc(6) + mPosuvVpravo, MyY3)

            End If
            MyY1 = mY
            ' mY advances even on skipped pages, so the page breaks match those of a fully printed
            ' document.
            mY = mY + mFontUdajov.GetHeight(e.Graphics) + 2
            MyY2 = mY
            With PrintDocument1.DefaultPageSettings
                If mTlacHCiar Then
                    If TiskniStranu Then
                        e.Graphics.DrawLine(Pens.Black, .Margins.Left, MyY2, mMaxRight, MyY2)
                    End If
                End If
                If mTlacVCiar Then
                    If TiskniStranu Then
                        DrawVerticalLines(e.Graphics, MyY1, MyY2)
                    End If
                End If
            End With
            mItm = mItm + 1
            With PrintDocument1.DefaultPageSettings
                If mY > 0.95 * (mPageHeight + .Margins.Top) Then
                    If TiskniStranu Then
                        ' More pages are requested unless a page range is active for real printing
                        ' and its last page has just been drawn.
                        e.HasMorePages = Not (mTlacStrOd > -1 AndAlso Not mZobrazeniePreview AndAlso mCisloStrany >= mTlacStrDo)
                        Exit Sub
                    Else
                        mCisloStrany = mCisloStrany + 1
                        TiskniStranu = TestPagePrint(Koniec)
                        If Koniec Then
                            e.HasMorePages = False
                            e.Cancel = True
                            Exit Sub
                        End If
                        If TiskniStranu Then
                            Call PrintOwner(e.Graphics)
                            Call PrintPageNumber(e.Graphics)
                        End If
                        mY = PrintDocument1.DefaultPageSettings.Margins.Top + 25
                        If TiskniStranu Then Call PrintHlavickyStlpcov(e)
                        mY = mY + cVyskaHlavickyStlpcov
                    End If
                End If
            End With

        End While
        ' Reached only when every row has been laid out.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Draws a vertical line at each column's left edge and a final one at the right edge of the
    ''' last column (mMaxRight), spanning one printed row.
    ''' </summary>
    Sub DrawVerticalLines(ByVal G As Graphics, ByVal Y1 As Integer, ByVal Y2 As Integer)
        Dim i As Integer
        For i = mXpalc.GetLowerBound(0) To mXpalc.GetUpperBound(0)
            G.DrawLine(Pens.Black, mXpalc(i), Y1, mXpalc(i), Y2)
        Next
        G.DrawLine(Pens.Black, mXpalc(mXpalc.GetUpperBound(0)) + mWpalc(mWpalc.GetUpperBound(0)), Y1, mXpalc(mXpalc.GetUpperBound(0)) + mWpalc(mWpalc.GetUpperBound(0)), Y2)
    End Sub

    ''' <summary>
    ''' Draws a fixed notice string 120 units left of the right margin and 36 below the top margin,
    ''' under the page number and date lines.
    ''' </summary>
    Public Sub PrintCopy(ByVal G As Graphics)
        Dim XCislo, YCislo As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            XCislo = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - 120
        Else
            XCislo = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - 120
        End If
        YCislo = PrintDocument1.DefaultPageSettings.Margins.Top + 36
        G.DrawString("© Example Systems, s.r.o", mFontHlavZostavy, Brushes.Black, XCislo, YCislo)
    End Sub

    ''' <summary>
    ''' Prints "Strana:" with the current page number 120 units left of the right margin at the top
    ''' margin; in landscape the paper height serves as the width.
    ''' </summary>
    Sub PrintPageNumber(ByVal G As Graphics)
        Dim XCislo, YCislo As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            XCislo = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - 120
        Else
            XCislo = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - 120
        End If
        YCislo = PrintDocument1.DefaultPageSettings.Margins.Top
        G.DrawString(Main.GlobalLib.PrelozTextSlovnik("Strana:") & " " & CType(mCisloStrany, String), mFontHlavZostavy, Brushes.Black, XCislo, YCislo)
    End Sub

    ''' <summary>
    ''' Prints today's date and the current time 18 units below the page number, only when
    ''' TlacDatumCas is "1".
    ''' </summary>
    Sub PrintDateTime(ByVal G As Graphics)
        Dim Datum As String

        'Tlac datumu a casu
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "1" Then
            Dim XCislo, YCislo As Integer
            If PrintDocument1.DefaultPageSettings.Landscape Then
                XCislo = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Right - 120
            Else
                XCislo = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Right - 120
            End If

            YCislo = PrintDocument1.DefaultPageSettings.Margins.Top + 18
            Datum = System.DateTime.Today.ToShortDateString & " " & System.DateTime.Now.ToShortTimeString
            G.DrawString(Datum, mFontHlavZostavy, Brushes.Black, XCislo, YCislo)
        End If
    End Sub

    ''' <summary>
    ''' Prints the licence owner's name at the top-left corner of the printable area.
    ''' </summary>
    Sub PrintOwner(ByVal G As Graphics)
        Dim XCislo, YCislo As Integer
        XCislo = PrintDocument1.DefaultPageSettings.Margins.Left
        YCislo = PrintDocument1.DefaultPageSettings.Margins.Top
        Dim Vlastnik As String
        Vlastnik = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
        G.DrawString(Vlastnik, mFontHlavVlastnik, Brushes.Black, XCislo, YCislo)
    End Sub

    ''' <summary>
    ''' Centres the title when it fits the printable width, else starts it at the left margin; for
    ''' example a 300-unit title on a 627-unit page starts at 100 + 163.5 = 263.5.
    ''' </summary>
    Sub PrintNadpis1(ByVal G As Graphics)
        Dim dlzka As Single
        Dim XCislo, YCislo As Single
        dlzka = G.MeasureString(mNadpis1Zostavy, mFontNadpis1Zostavy).Width
        If dlzka > mPageWidth Then
            XCislo = PrintDocument1.DefaultPageSettings.Margins.Left
        Else
            XCislo = PrintDocument1.DefaultPageSettings.Margins.Left + (mPageWidth - dlzka) / 2
        End If
        YCislo = PrintDocument1.DefaultPageSettings.Margins.Top + 25
        G.DrawString(mNadpis1Zostavy, mFontNadpis1Zostavy, Brushes.Black, XCislo, YCislo)
    End Sub

    ''' <summary>
    ''' Resets the row index and page counter for each run. For a real print it shows the printer
    ''' dialog and stores the requested page range (-1 means all pages). For the preview it computes
    ''' the column positions, so a real print reuses the layout from the preview that came before
    ''' it.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        mItm = 0
        mCisloStrany = 0
        If Not mZobrazeniePreview Then

            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = True
            PrintDialog1.AllowSelection = False
            If Me.PrintDialog1.ShowDialog(Me) = DialogResult.Cancel Then
                e.Cancel = True
            Else
                If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                    mTlacStrOd = -1
                Else
                    PrintDocument1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
                    PrintDocument1.PrinterSettings.FromPage = PrintDialog1.PrinterSettings.FromPage
                    PrintDocument1.PrinterSettings.ToPage = PrintDialog1.PrinterSettings.ToPage

                    mTlacStrOd = PrintDialog1.PrinterSettings.FromPage
                    mTlacStrDo = PrintDialog1.PrinterSettings.ToPage
                End If
            End If

        Else
            ReDim mXpalc(mWcm.GetUpperBound(0))
            ReDim mWpalc(mWcm.GetUpperBound(0))
            mMaxRight = 0
            Dim pom As Integer
            Dim i1 As Integer
            ' i1 is still 0 here, so pom starts with the first column's width and the loop adds
            ' the rest to get the total table width.
            pom = CPrint.VratPalce100(mWcm(i1))
            mXpalc(0) = PrintDocument1.DefaultPageSettings.Margins.Left
            mWpalc(i1) = CPrint.VratPalce100(mWcm(i1))
            For i1 = mWcm.GetLowerBound(0) + 1 To mWcm.GetUpperBound(0)
                ' Each column starts where the previous one ends; the first starts at the left
                ' margin.
                mXpalc(i1) = mXpalc(i1 - 1) + mWpalc(i1 - 1)
                mWpalc(i1) = CPrint.VratPalce100(mWcm(i1))
                pom = pom + mWpalc(i1)
            Next

            mMaxRight = mXpalc(mWcm.GetUpperBound(0)) + mWpalc(mWcm.GetUpperBound(0))

            ' A table wider than the printable area shows message 186 and cancels the preview.
            If pom > mPageWidth Then
                CMsgText.MessageWDS("186")
                e.Cancel = True
            End If

        End If

    End Sub

    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        ' Cleared after each run, so the print button in the preview goes through the printer
        ' dialog and the page-range logic.
        mZobrazeniePreview = False
    End Sub

    Private Sub mnuVystupExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVystupExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "Prerusenia", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub mnuVystupTlac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVystupTlac.Click
        Tlac()
    End Sub

    Private Sub Line1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Line1.Load

    End Sub

    Private Sub eLenPrer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eLenPrer.Load

    End Sub
End Class
