' Shows a bound list in a grid beside command buttons and drives a browse-and-edit cycle through
' events, leaving data changes to the host. Init binds a DataTable, DataView or ArrayList, builds
' one table style from column style objects and enters read mode. Position changes then flow from
' the CurrencyManager's CurrentChanged into ShowDetail, which hands the host the current item.
' Clicks, Enter on buttons and grid keys share routines that let handlers cancel a step, switch
' ShowControls between edit and read mode and raise the matching event. Row selection lives in one
' ArrayList shared with the column styles.
Option Compare Text

Imports System.ComponentModel

Public Class netBrowseDet
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        InitializeComponent()
        ' Owner is set here and again in the Load handler, so the grid has it right after
        ' construction and again once the control loads.
        Grid.Owner = Me
        CreateMyToolTip()
    End Sub

    'konst.
    Const cHeaderWidth As Integer = 20
#Region " NastavTooltip "

    ''' <summary>
    ''' Parallel arrays indexed by zero-based column position, filled by Init from the column style
    ''' collection (collection item i goes to index i-1). They stay Nothing until an Init gets a
    ''' non-Nothing collection, so the column accessor functions, FindRow by name and IncHladanie
    ''' need such an Init first.
    ''' </summary>
    Private mColHeaderTexts() As String
    Private mColMappingName() As String
    Private mColTooltips() As String 'tooltip - nastavuje ToolTip1

    ''' <summary>
    ''' Layout flags read by ResizeGrid; MasterOnly is tested first, so when both are True the grid
    ''' keeps room for the button panel.
    ''' </summary>
    Private mMasterOnly As Boolean
    Private mGridOnly As Boolean
    ''' <summary>
    ''' Set True by VlozitClick and VlozitKopiouClick, reset by OpravitClick and by every Init;
    ''' passed to OnPotvrdit so the handler can tell an insert from an update.
    ''' </summary>
    Private mNewRecord As Boolean
    ''' <summary>
    ''' Copied into each column style during Init, so it must be set before Init for the styles to
    ''' get it; the control itself reads it on Space, on Ctrl or Shift clicks and on Ctrl+A.
    ''' </summary>
    Private mEnableMultiSelection As Boolean
    ''' <summary>
    ''' Which source is active depends on the SetDataBinding overload that ran last: the ArrayList
    ''' overload clears mTable, while the DataView overload leaves mTable and the DataTable overload
    ''' leaves mDataView as they were.
    ''' </summary>
    Private mTable As DataTable
    Private mDataView As DataView
    Private mData As ArrayList
    ''' <summary>
    ''' Holds eBrowseDetailMod bit flags, tested with And in ShowControls, RowDoubleClick and the
    ''' key handlers; Init keeps it within 0 to 255.
    ''' </summary>
    Private mMod As Integer
    ''' <summary>
    ''' Decides in read mode which filter button is enabled; set by the host through ZapnutyFilter
    ''' or by the answers of the filter event handlers.
    ''' </summary>
    Private mZapnutyFilter As Boolean
    Private mEnableEdit As Boolean
    Private mFindColName As String
    Private mFindColIndex As Integer
    ''' <summary>
    ''' Declared WithEvents, so each CurrencyManager assigned by SetDataBinding is wired to
    ''' mCurrencyManager_CurrentChanged and the previous one is unhooked automatically.
    ''' </summary>
    Private WithEvents mCurrencyManager As CurrencyManager
    Private mVisualMode As eVisualMode

    'set tooltips for cmd buttons
    Private Sub CreateMyToolTip()
        ' A ToolTip separate from the designer's ToolTip1; it gives fixed texts to cmdObnovit and
        ' cmdExit, while NastavTooltip works through ToolTip1 for any control.
        Dim myToolTip As New ToolTip()

        ' Set up the ToolTip text for the Object.
        myToolTip.ShowAlways = True
        myToolTip.SetToolTip(cmdObnovit, "Obnoviť")
        myToolTip.SetToolTip(cmdExit, "Zatvoriť")
    End Sub

    Public Function NastavTooltip(ByVal cont As Control, ByVal text As String) As Object
        ToolTip1.SetToolTip(cont, text)
    End Function
#End Region
#Region " Public properties "
    ''' <summary>
    ''' Events through which the host does the data work; the ones with a ByRef Boolean let a
    ''' handler cancel or confirm the step that raised them, and the ones with obj receive this
    ''' control.
    ''' </summary>
    Public Event OnShowDetail(ByVal current As Object)
    Public Event OnShowDetail2(ByRef obj As Object, ByVal current As Object)
    Public Event OnVybrat()
    Public Event OnBeforeVlozit(ByRef pokracuj As Boolean)
    Public Event OnBeforeVlozitKopiou(ByRef pokracuj As Boolean)
    Public Event OnVlozit(ByRef obj As Object)
    Public Event OnVlozitKopiou()
    Public Event OnBeforeOpravit(ByRef pokracuj As Boolean)
    Public Event OnOpravit(ByRef obj As Object)
    Public Event OnOdstranit(ByRef obj As Object)
    Public Event OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean)
    Public Event OnAfterPotvrdit()
    Public Event OnZrusit()
    Public Event OnFilterOn(ByRef zapnutFilter As Boolean)
    Public Event OnFilterOff(ByRef vypnutFilter As Boolean)
    Public Event OnAktualne(ByVal aktualne As Boolean)
    Public Event OnEnableDetail(ByVal enableDetail As Boolean)
    Public Event OnKeyPressEscape()
    Public Event OnKeyPressEnter()
    Public Event OnKeyPressAZ(ByRef znak As String)
    Public Event OnRowSelected(ByRef row As Object, ByVal selected As Boolean)

    Public Event OnObnovit()
    Public Event OnExit()
    Public Event OnFind(ByVal colName As String, ByVal value As String)
    Public Event OnHeaderClick(ByVal col As Integer)
    Public Event OnHeaderDoubleClick(ByVal col As Integer)
    Public Event OnRowClick(ByVal row As Integer, ByVal col As Integer)
    Public Event OnRowAltClick(ByVal row As Integer, ByVal col As Integer)
    Public Event OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer)
    'public event which allows user to set additional properties for controls
    Public Event OnButton1(ByRef obj As Object)
    Public Event OnButton2()
    Public Event OnButton3()
    Public Event OnButton4()
    Public Event OnButton5()
    Public Event OnButton6()
    Public Event OnButton7()
    Public Event OnButtonRight2()
    Public Event OnAfterShowControls() 'event called after code show controls
    Public Event OnGridMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event OnGridMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event OnFirstPaint()

    Public Enum eVisualMode
        Classic
    End Enum

    'Procedura pre prekreslenie formulara pri 1.spusteni.
    'Ak by sa dala volit procedura long_time_process pri Form_Load, krajší je formátovanie a zobrazeie prázneho formulára.
    'Preto túto proceduru volam ako procedura spravená pri Form_Paint.
    Private Sub netBrowseDet_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Runs on the first Paint only; passing True to ResizeControls sizes the grid and panel
        ' but keeps the button visibility that ShowControls chose, and OnFirstPaint follows once
        ' the layout is done.
        If Not mPaint1X Then
            ResizeControls(True)

            RaiseEvent OnFirstPaint()
            mPaint1X = True
        End If
    End Sub

    Private mPaint1X As Boolean = False

    ''' <summary>
    ''' IndexCol is the zero-based position in the column style collection passed to Init; an index
    ''' past the end throws from the array.
    ''' </summary>
    Public Function GridColumnTooltip(ByVal IndexCol As Integer) As String
        Return mColTooltips(IndexCol)
    End Function
    Public Function GridColumnName(ByVal IndexCol As Integer) As String
        Return mColMappingName(IndexCol)
    End Function
    Public Function GridHeaderText(ByVal IndexCol As Integer) As String
        Return mColHeaderTexts(IndexCol)
    End Function
    Public ReadOnly Property EnableEdit() As Boolean
        Get
            Return mEnableEdit
        End Get
    End Property
    Public ReadOnly Property DataTable() As DataTable
        Get
            DataTable = mTable
        End Get
    End Property
    Public ReadOnly Property _Mod() As eBrowseDetailMod
        Get
            _Mod = mMod
        End Get
    End Property
    ''' <summary>
    ''' Returns the live list that the column styles also hold, so callers see later toggles and
    ''' clears rather than a snapshot.
    ''' </summary>
    Public ReadOnly Property SelectedRows() As ArrayList
        Get
            SelectedRows = mSelectedRows
        End Get
    End Property


#End Region
#Region " Buttons "

    Public Enum eButtons
        ''' <summary>
        ''' The values serve only as Select Case keys in the Button methods; 7 is not assigned to
        ''' any member.
        ''' </summary>
        btnVybrat = 0
        btnVlozit = 1
        btnOpravit = 2
        btnOdstranit = 3
        btnFilterOn = 4
        btnFilterOff = 5
        btnObnovit = 6
        btnButton1 = 8
        btnButton2 = 9
        btnButton3 = 10
        btnExit = 11
        btnButton4 = 12
        btnButton5 = 13
        btnButtonOK = 14
        btnButtonZrusit = 15
        btnButton6 = 16
        btnButton7 = 17
    End Enum

    ''' <summary>
    ''' Covers only Vybrat, Vlozit, Opravit, Odstranit and the numbered buttons; any other eButtons
    ''' value leaves every caption unchanged.
    ''' </summary>
    Public Sub ButtonText(ByVal button As eButtons, ByVal text As String)
        Select Case button
            Case eButtons.btnVybrat
                cmdVybrat.Text = text
            Case eButtons.btnVlozit
                cmdVlozit.Text = text
            Case eButtons.btnOpravit
                cmdOpravit.Text = text
            Case eButtons.btnOdstranit
                cmdOdstranit.Text = text
            Case eButtons.btnButton1
                cmdButton1.Text = text
            Case eButtons.btnButton2
                cmdButton2.Text = text
            Case eButtons.btnButton3
                cmdButton3.Text = text
            Case eButtons.btnButton4
                cmdButton4.Text = text
            Case eButtons.btnButton5
                cmdButton5.Text = text
            Case eButtons.btnButton6
                cmdButton6.Text = text
            Case eButtons.btnButton7
                cmdButton7.Text = text
        End Select
    End Sub

    ''' <summary>
    ''' ShowControls sets Enabled again on most of these buttons at every mode switch,
    ''' RefreshControl and filter click, so a value set here may be overwritten; cmdObnovit and
    ''' cmdExit are not touched by ShowControls.
    ''' </summary>
    Public Sub ButtonEnable(ByVal button As eButtons, ByVal enable As Boolean)
        Select Case button
            Case eButtons.btnVybrat
                cmdVybrat.Enabled = enable
            Case eButtons.btnVlozit
                cmdVlozit.Enabled = enable
            Case eButtons.btnOpravit
                cmdOpravit.Enabled = enable
            Case eButtons.btnOdstranit
                cmdOdstranit.Enabled = enable
            Case eButtons.btnFilterOn
                cmdFilterOn.Enabled = enable
            Case eButtons.btnFilterOff
                cmdFilterOff.Enabled = enable
            Case eButtons.btnObnovit
                cmdObnovit.Enabled = enable
            Case eButtons.btnExit
                cmdExit.Enabled = enable
            Case eButtons.btnButton1
                cmdButton1.Enabled = enable
            Case eButtons.btnButton2
                cmdButton2.Enabled = enable
            Case eButtons.btnButton3
                cmdButton3.Enabled = enable
            Case eButtons.btnButton4
                cmdButton4.Enabled = enable
            Case eButtons.btnButton5
                cmdButton5.Enabled = enable
            Case eButtons.btnButton6
                cmdButton6.Enabled = enable
            Case eButtons.btnButton7
                cmdButton7.Enabled = enable
            Case eButtons.btnButtonOK
                cmdPotvrd.Enabled = enable
            Case eButtons.btnButtonZrusit
                cmdZrus.Enabled = enable
        End Select
    End Sub

    ''' <summary>
    ''' ResizeControls with its default argument and ShowControls both reset Visible on several of
    ''' these buttons, so a value set here only lasts until the next such call.
    ''' </summary>
    Public Sub ButtonVisible(ByVal button As eButtons, ByVal visible As Boolean)
        Select Case button
            Case eButtons.btnVybrat
                cmdVybrat.Visible = visible
            Case eButtons.btnVlozit
                cmdVlozit.Visible = visible
            Case eButtons.btnOpravit
                cmdOpravit.Visible = visible
            Case eButtons.btnOdstranit
                cmdOdstranit.Visible = visible
            Case eButtons.btnFilterOn
                cmdFilterOn.Visible = visible
            Case eButtons.btnFilterOff
                cmdFilterOff.Visible = visible
            Case eButtons.btnObnovit
                cmdObnovit.Visible = visible
            Case eButtons.btnExit
                cmdExit.Visible = visible
            Case eButtons.btnButton1
                cmdButton1.Visible = visible
            Case eButtons.btnButton2
                cmdButton2.Visible = visible
            Case eButtons.btnButton3
                cmdButton3.Visible = visible
            Case eButtons.btnButton4
                cmdButton4.Visible = visible
            Case eButtons.btnButton5
                cmdButton5.Visible = visible
            Case eButtons.btnButton6
                cmdButton6.Visible = visible
            Case eButtons.btnButton7
                cmdButton7.Visible = visible
            Case eButtons.btnButtonOK
                cmdPotvrd.Visible = visible
            Case eButtons.btnButtonZrusit
                cmdZrus.Visible = visible
        End Select
    End Sub

    ''' <summary>
    ''' Places buttons in a column of 30-pixel slots: pos 3 gives Top 3 * 30 + 4 = 94, TabIndex 5,
    ''' and stores the button's width in mButtonsWidth(3). A pos outside 0 to 11 changes nothing,
    ''' matching the 12 entries of mButtonsWidth; the OK and Zrusit buttons are not handled.
    ''' </summary>
    Public Sub ButtonPosition(ByVal button As eButtons, ByVal pos As Integer)
        If pos >= 0 And pos < 12 Then
            Dim newTabIndex As Integer = pos + 2
            Dim newTop As Integer = pos * 30 + 4
            Dim newLeft As Integer = -1
            Select Case button
                Case eButtons.btnVybrat
                    cmdVybrat.Top = newTop
                    If newLeft >= 0 Then cmdVybrat.Left = newLeft
                    cmdVybrat.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdVybrat.Width
                Case eButtons.btnVlozit
                    cmdVlozit.Top = newTop
                    If newLeft >= 0 Then cmdVlozit.Left = newLeft
                    cmdVlozit.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdVlozit.Width
                Case eButtons.btnOpravit
                    cmdOpravit.Top = newTop
                    If newLeft >= 0 Then cmdOpravit.Left = newLeft
                    cmdOpravit.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdOpravit.Width
                Case eButtons.btnOdstranit
                    cmdOdstranit.Top = newTop
                    If newLeft >= 0 Then cmdOdstranit.Left = newLeft
                    cmdOdstranit.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdOdstranit.Width
                Case eButtons.btnFilterOn
                    cmdFilterOn.Top = newTop
                    If newLeft >= 0 Then cmdFilterOn.Left = newLeft
                    cmdFilterOn.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdFilterOn.Width
                Case eButtons.btnFilterOff
                    cmdFilterOff.Top = newTop
                    If newLeft >= 0 Then cmdFilterOff.Left = newLeft
                    cmdFilterOff.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdFilterOff.Width
                Case eButtons.btnObnovit
                    cmdObnovit.Top = newTop
                    If newLeft >= 0 Then cmdObnovit.Left = newLeft
                    cmdObnovit.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdObnovit.Width
                Case eButtons.btnExit
                    cmdExit.Top = newTop
                    If newLeft >= 0 Then cmdExit.Left = newLeft
                    cmdExit.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdExit.Width
                Case eButtons.btnButton1
                    cmdButton1.Top = newTop
                    If newLeft >= 0 Then cmdButton1.Left = newLeft
                    cmdButton1.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdButton1.Width
                Case eButtons.btnButton2
                    cmdButton2.Top = newTop
                    If newLeft >= 0 Then cmdButton2.Left = newLeft
                    cmdButton2.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdButton2.Width
                Case eButtons.btnButton3
                    cmdButton3.Top = newTop
                    If newLeft >= 0 Then cmdButton3.Left = newLeft
                    cmdButton3.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdButton3.Width
                Case eButtons.btnButton4
                    cmdButton4.Top = newTop
                    If newLeft >= 0 Then cmdButton4.Left = newLeft
                    cmdButton4.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdButton4.Width
                Case eButtons.btnButton5
                    cmdButton5.Top = newTop
                    If newLeft >= 0 Then cmdButton5.Left = newLeft
                    cmdButton5.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdButton5.Width
                Case eButtons.btnButton6
                    cmdButton6.Top = newTop
                    If newLeft >= 0 Then cmdButton6.Left = newLeft
                    cmdButton6.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdButton6.Width
                Case eButtons.btnButton7
                    cmdButton7.Top = newTop
                    If newLeft >= 0 Then cmdButton7.Left = newLeft
                    cmdButton7.TabIndex = newTabIndex
                    mButtonsWidth(pos) = cmdButton7.Width
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets TabIndex as given, without the pos + 2 rule of ButtonPosition; the OK and Zrusit
    ''' buttons are not handled.
    ''' </summary>
    Public Sub ButtonTabIndex(ByVal button As eButtons, ByVal tabIndex As Integer)
        Select Case button
            Case eButtons.btnVybrat
                cmdVybrat.TabIndex = tabIndex
            Case eButtons.btnVlozit
                cmdVlozit.TabIndex = tabIndex
            Case eButtons.btnOpravit
                cmdOpravit.TabIndex = tabIndex
            Case eButtons.btnOdstranit
                cmdOdstranit.TabIndex = tabIndex
            Case eButtons.btnFilterOn
                cmdFilterOn.TabIndex = tabIndex
            Case eButtons.btnFilterOff
                cmdFilterOff.TabIndex = tabIndex
            Case eButtons.btnObnovit
                cmdObnovit.TabIndex = tabIndex
            Case eButtons.btnExit
                cmdExit.TabIndex = tabIndex
            Case eButtons.btnButton1
                cmdButton1.TabIndex = tabIndex
            Case eButtons.btnButton2
                cmdButton2.TabIndex = tabIndex
            Case eButtons.btnButton3
                cmdButton3.TabIndex = tabIndex
            Case eButtons.btnButton4
                cmdButton4.TabIndex = tabIndex
            Case eButtons.btnButton5
                cmdButton5.TabIndex = tabIndex
            Case eButtons.btnButton6
                cmdButton6.TabIndex = tabIndex
            Case eButtons.btnButton7
                cmdButton7.TabIndex = tabIndex
        End Select
    End Sub

#End Region
    'mButtonsWidth array of width of command buttons, which have been set by user access for buttons
    Private mGridHeight As Integer = 193
    Private mTag As String
    Private mTag2 As String
    Private mSelectedRows As ArrayList
    ''' <summary>
    ''' Bumped by every ShowDetail and wrapped from 255 back to 0; callers save it before moving the
    ''' grid and compare afterwards to learn whether CurrentChanged already showed the detail.
    ''' </summary>
    Private mShowDetailCounter As Integer
    ''' <summary>
    ''' While True, CurrentChanged skips ShowDetail; set by SuspendBinding and cleared by
    ''' ResumeBinding and by each SetDataBinding.
    ''' </summary>
    Private mSuspendBinding As Boolean
    Private mButtonsWidth(11) As Integer

    ''' <summary>
    ''' Used as the grid height only in the default layout (neither MasterOnly nor GridOnly); the
    ''' setter relayouts and resets button visibility.
    ''' </summary>
    Public Property GridHeight() As Integer
        Get
            GridHeight = mGridHeight
        End Get
        Set(ByVal Value As Integer)
            mGridHeight = Value
            ResizeControls()
        End Set
    End Property

    ''' <summary>
    ''' Shadows Control.Tag with a String, so code that reaches this control through a reference
    ''' typed as Control reads the base Tag, not this value.
    ''' </summary>
    Public Shadows Property Tag() As String
        Get
            Tag = mTag
        End Get
        Set(ByVal value As String)
            mTag = value
        End Set
    End Property

    'Nastavenia Tag2
    Public Property Tag2() As String
        Set(ByVal value As String)
            mTag2 = value
        End Set
        Get
            Tag2 = mTag2
        End Get
    End Property

    ''' <summary>
    ''' Reapplies the current mode without touching mMod or the position; ResumeBinding relies on it
    ''' after counts may have changed.
    ''' </summary>
    Public Sub RefreshControl()
        ShowControls(mEnableEdit)
    End Sub
    ''' <summary>
    ''' selRow defaults to 0, so the first row is selected unless a negative value is passed; the
    ''' CurrencyManager is moved first and then the grid row, which SetGridPosition keeps in range.
    ''' pEnableEdit defaults to False, so leaving it out returns to read mode.
    ''' </summary>
    Public Sub RefreshControl(ByVal pMod As eBrowseDetailMod, Optional ByVal selRow As Integer = 0, Optional ByVal pEnableEdit As Boolean = False)
        mMod = pMod
        mEnableEdit = pEnableEdit
        ShowControls(mEnableEdit)
        If (selRow >= 0) Then
            SetPosition(selRow)
            SetGridPosition(selRow)
        End If
    End Sub

    Public Property ZapnutyFilter() As Boolean
        Get
            ZapnutyFilter = mZapnutyFilter
        End Get
        Set(ByVal Value As Boolean)
            mZapnutyFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter updates the grid and every table style present at that moment; a style added
    ''' later by Init is not changed by it.
    ''' </summary>
    Public Property AllowGridSorting() As Boolean
        Set(ByVal Value As Boolean)
            Grid.AllowSorting = Value
            For Each st As DataGridTableStyle In Grid.TableStyles
                st.AllowSorting = Value
            Next
        End Set
        Get
            AllowGridSorting = Grid.AllowSorting
        End Get
    End Property

    Public ReadOnly Property NovyZaznam() As Boolean
        Get
            NovyZaznam = mNewRecord
        End Get
    End Property

    <Browsable(True), Description("Typ MasterOnly")> _
    Public Property MasterOnly() As Boolean
        Get
            MasterOnly = mMasterOnly
        End Get
        Set(ByVal Value As Boolean)
            mMasterOnly = Value
            ResizeControls()
        End Set
    End Property

    <Browsable(True), Description("Typ GridOnly")> _
    Public Property GridOnly() As Boolean
        Get
            GridOnly = mGridOnly
        End Get
        Set(ByVal Value As Boolean)
            mGridOnly = Value
            ResizeControls()
        End Set
    End Property

    'public  property for DataGred
    Public ReadOnly Property DataGrid() As DataGrid
        Get
            DataGrid = Grid
        End Get
    End Property

    'Property MultiSelection
    Public Property EnableMultiSelection() As Object
        Get
            EnableMultiSelection = mEnableMultiSelection
        End Get
        Set(ByVal Value As Object)
            ' The property is typed Object, so an assigned value is converted to Boolean when
            ' stored and read back as a boxed Boolean.
            mEnableMultiSelection = Value
        End Set
    End Property

#Region "Buttons outside"
    'Buttons visible outside (buton row tool)
    Public ReadOnly Property ButtonVybrat() As System.Windows.Forms.Button
        Get
            Return cmdVybrat
        End Get
    End Property

    Public ReadOnly Property ButtonOpravit() As System.Windows.Forms.Button
        Get
            Return cmdOpravit
        End Get
    End Property

    Public ReadOnly Property ButtonOdstranit() As System.Windows.Forms.Button
        Get
            Return cmdOdstranit
        End Get
    End Property

    Public ReadOnly Property ButtonZrusit() As System.Windows.Forms.Button
        Get
            Return cmdZrus
        End Get
    End Property

    Public ReadOnly Property ButtonVlozit() As System.Windows.Forms.Button
        Get
            Return cmdVlozit
        End Get
    End Property

    Public ReadOnly Property Button1() As System.Windows.Forms.Button
        Get
            Return cmdButton1
        End Get
    End Property
    Public ReadOnly Property Button2() As System.Windows.Forms.Button
        Get
            Return cmdButton2
        End Get
    End Property
    Public ReadOnly Property Button3() As System.Windows.Forms.Button
        Get
            Return cmdButton3
        End Get
    End Property
    Public ReadOnly Property Button4() As System.Windows.Forms.Button
        Get
            Return cmdButton4
        End Get
    End Property
    Public ReadOnly Property Button5() As System.Windows.Forms.Button
        Get
            Return cmdButton5
        End Get
    End Property
    Public ReadOnly Property Button6() As System.Windows.Forms.Button
        Get
            Return cmdButton6
        End Get
    End Property
    Public ReadOnly Property Button7() As System.Windows.Forms.Button
        Get
            Return cmdButton7
        End Get
    End Property

    Public ReadOnly Property ButtonOK() As System.Windows.Forms.Button
        Get
            Return cmdPotvrd
        End Get
    End Property

    Public ReadOnly Property ButtonFilterOn() As System.Windows.Forms.Button
        Get
            Return cmdFilterOn
        End Get
    End Property
#End Region


    'obnovi view podla datasource, napr. pri pridani noveho zaznamu
    Public Sub RefreshCurrencyManager()
        ' Makes the CurrencyManager reread its list, which matters for a bound ArrayList because
        ' it raises no change notifications when the host adds items.
        mCurrencyManager.Refresh()
    End Sub
#Region " Init "
    ''' <summary>
    ''' All three Init overloads run the same sequence: clamp pMod, make a new selection list, scale
    ''' widths on screens above 100 dpi, bind the source, build one table style from the column
    ''' styles, then enter read mode through InitForm. The column styles are late-bound objects that
    ''' must expose width, headertext, mappingname, ColumnTooltip, EnableMultiSelection,
    ''' selectedrows and owner.
    ''' </summary>
    Public Sub Init(ByVal pMod As eBrowseDetailMod, ByVal array As ArrayList, ByVal colstyles As Collection)
        Dim myst As New DataGridTableStyle()
        Dim mycolst As Object
        Dim dpi As Integer

        ' A value outside 0 to 255, such as 300, is replaced by 0.
        If (pMod <= 255 And pMod >= 0) Then
            mMod = pMod
        Else
            mMod = 0
        End If
        ' A new list on each Init; it is this list that the column styles below receive, and
        ' SetDataBinding later clears it in place rather than replacing it.
        mSelectedRows = New ArrayList()
        Using g As Graphics = Me.CreateGraphics()
            dpi = CInt(g.DpiY)
        End Using
        ' Widths are changed on the passed objects themselves: at 120 dpi a width of 100 becomes
        ' 100 * 120 / 100 = 120, while at 96 dpi nothing changes because the test is against 100.
        If (dpi > 100) Then
            If Not colstyles Is Nothing Then
                For i = 1 To colstyles.Count
                    mycolst = colstyles.Item(i)
                    mycolst.width = (mycolst.width * dpi) / 100
                Next
            End If
        End If

        ' The ArrayList overload of SetDataBinding does not call ShowDetail, unlike the DataTable
        ' and DataView overloads, so no detail event comes from this step.
        SetDataBinding(array)
        myst.RowHeaderWidth = cHeaderWidth

        If Not colstyles Is Nothing Then
            ReDim mColHeaderTexts(colstyles.Count - 1)
            ReDim mColMappingName(colstyles.Count - 1)
            ReDim mColTooltips(colstyles.Count - 1) 'tooltip
            ' The DataGrid matches a table style to an ArrayList source by the name ArrayList, so
            ' this style applies to whatever ArrayList is bound.
            myst.MappingName = "ArrayList"
            For i = 1 To colstyles.Count

                mycolst = colstyles.Item(i)

                If mycolst.width = 0 Then
                    mColHeaderTexts(i - 1) = "" 'nestrati header ak je sirka nastavena na 0
                Else
                    mColHeaderTexts(i - 1) = mycolst.headertext
                End If

                mColMappingName(i - 1) = mycolst.mappingname 'kvoli sort
                mColTooltips(i - 1) = mycolst.ColumnTooltip 'tooltip ColumnTooltip

                ' Each style gets the multi-selection flag as it is now, the same selection list
                ' that SelectUnselectRow changes, and the grid as owner.
                mycolst.EnableMultiSelection = mEnableMultiSelection
                mycolst.selectedrows = mSelectedRows
                mycolst.owner = Grid
                myst.GridColumnStyles.Add(mycolst)
            Next

            ' A second Init on the same grid replaces the style of the list's name.
            If Grid.TableStyles.Contains(myst.MappingName) Then Grid.TableStyles.Remove(Grid.TableStyles(myst.MappingName))
            Grid.TableStyles.Add(myst)
        End If
        ' Every Init resets the insert flag and ends in read mode through InitForm.
        mNewRecord = False
        InitForm()
    End Sub

    Public Sub Init(ByVal pMod As eBrowseDetailMod, ByVal table As DataTable, ByVal colstyles As Collection)
        Dim myst As New DataGridTableStyle()
        Dim mycolst As Object
        Dim dpi As Integer

        If (pMod <= 255 And pMod >= 0) Then
            mMod = pMod
        Else
            mMod = 0
        End If
        mSelectedRows = New ArrayList()
        Using g As Graphics = Me.CreateGraphics()
            dpi = CInt(g.DpiY)
        End Using
        If (dpi > 100) Then
            If Not colstyles Is Nothing Then
                For i = 1 To colstyles.Count
                    mycolst = colstyles.Item(i)
                    mycolst.width = (mycolst.width * dpi) / 100
                Next
            End If
        End If

        SetDataBinding(table)
        myst.RowHeaderWidth = cHeaderWidth

        If Not colstyles Is Nothing Then
            ReDim mColHeaderTexts(colstyles.Count - 1)
            ReDim mColMappingName(colstyles.Count - 1)
            ReDim mColTooltips(colstyles.Count - 1) 'tooltip

            ' mTable was set by SetDataBinding just above; the grid pairs a DataTable with the
            ' style whose MappingName equals its TableName.
            myst.MappingName = mTable.TableName
            For i = 1 To colstyles.Count
                mycolst = colstyles.Item(i)
                ' Unlike the ArrayList overload, a zero-width column keeps its header text here.
                mColHeaderTexts(i - 1) = mycolst.headertext
                mColMappingName(i - 1) = mycolst.mappingname 'kvoli sort
                mColTooltips(i - 1) = mycolst.ColumnTooltip 'tooltip columntooltip


                mycolst.EnableMultiSelection = mEnableMultiSelection
                mycolst.selectedrows = mSelectedRows
                mycolst.owner = Grid
                myst.GridColumnStyles.Add(mycolst)
            Next
            ' A second Init on the same grid replaces the style of the list's name.
            If Grid.TableStyles.Contains(myst.MappingName) Then Grid.TableStyles.Remove(Grid.TableStyles(myst.MappingName))
            Grid.TableStyles.Add(myst)
        End If
        mNewRecord = False
        InitForm()
    End Sub

    Public Sub Init(ByVal pMod As eBrowseDetailMod, ByVal dv As DataView, ByVal colstyles As Collection)
        Dim myst As New DataGridTableStyle()
        Dim mycolst As Object
        Dim dpi As Integer

        If (pMod <= 255 And pMod >= 0) Then
            mMod = pMod
        Else
            mMod = 0
        End If
        mSelectedRows = New ArrayList()
        Using g As Graphics = Me.CreateGraphics()
            dpi = CInt(g.DpiY)
        End Using
        If (dpi > 100) Then
            If Not colstyles Is Nothing Then
                For i = 1 To colstyles.Count
                    mycolst = colstyles.Item(i)
                    mycolst.width = (mycolst.width * dpi) / 100
                Next
            End If
        End If

        SetDataBinding(dv)
        myst.RowHeaderWidth = cHeaderWidth

        If Not colstyles Is Nothing Then
            ReDim mColHeaderTexts(colstyles.Count - 1)
            ReDim mColMappingName(colstyles.Count - 1)
            ReDim mColTooltips(colstyles.Count - 1) 'tooltip
            ' A DataView is matched to a table style by the name of its underlying table.
            myst.MappingName = dv.Table.TableName
            For i = 1 To colstyles.Count
                mycolst = colstyles.Item(i)
                mColHeaderTexts(i - 1) = mycolst.headertext
                mColMappingName(i - 1) = mycolst.mappingname 'kvoli sort
                mColTooltips(i - 1) = mycolst.ColumnTooltip 'tooltip columntooltip

                mycolst.EnableMultiSelection = mEnableMultiSelection
                mycolst.selectedrows = mSelectedRows
                mycolst.owner = Grid
                myst.GridColumnStyles.Add(mycolst)
            Next
            ' A second Init on the same grid replaces the style of the list's name.
            If Grid.TableStyles.Contains(myst.MappingName) Then Grid.TableStyles.Remove(Grid.TableStyles(myst.MappingName))
            Grid.TableStyles.Add(myst)
        End If
        mNewRecord = False
        InitForm()
    End Sub
    ''' <summary>
    ''' Needs mSelectedRows to exist, which Init provides, so calling it before any Init fails on
    ''' the clear. The selection is emptied in place so the column styles keep sharing the same
    ''' list.
    ''' </summary>
    Public Sub SetDataBinding(ByRef table As DataTable)
        mSuspendBinding = False
        mTable = table
        mSelectedRows.Clear()
        Grid.DataSource = mTable

        If Not mTable Is Nothing Then
            ' Taking the manager from the grid's BindingContext gives the same one the grid moves,
            ' so row changes in the grid reach CurrentChanged here.
            mCurrencyManager = CType(Grid.BindingContext(mTable), CurrencyManager)
        End If

        ShowDetail()
    End Sub

    Public Sub SetDataBinding(ByRef dv As DataView)
        mSuspendBinding = False
        mDataView = dv
        mSelectedRows.Clear()
        Grid.DataSource = mDataView

        If Not mDataView Is Nothing Then
            mCurrencyManager = CType(Grid.BindingContext(mDataView), CurrencyManager)
        End If

        ShowDetail()
    End Sub
    'Publikovana procedura pri nacitavani masterdetail, pri spracovani zoznamu
    'v dtl ktory zadal uzivatel, pri spracovani a ulozovani zoznamu v datovej
    'zostave metodou view to data, ...
    Public Sub SuspendBinding()
        ' Must be paired with ResumeBinding; while the flag is set, position changes raise no
        ' detail events.
        mCurrencyManager.SuspendBinding()
        mSuspendBinding = True
    End Sub
    'Publikovana procedura pri nacitavani masterdetail, pri spracovani zoznamu
    'v dtl ktory zadal uzivatel, pri spracovani a ulozovani zoznamu v datovej
    'zostave metodou view to data, ...
    Public Sub ResumeBinding()
        mCurrencyManager.ResumeBinding()
        mSuspendBinding = False
        ' Reapplies the stored mode because the row count may have changed while binding was
        ' suspended, and ShowControls bases several button states on it.
        RefreshControl()
    End Sub


    ''' <summary>
    ''' Sets mTable to Nothing so the DataTable property returns Nothing for a list source, and
    ''' takes a new CurrencyManager for the list.
    ''' </summary>
    Public Sub SetDataBinding(ByRef data As ArrayList)
        mSuspendBinding = False
        mTable = Nothing
        mData = data
        mSelectedRows.Clear()
        Grid.DataSource = mData
        mCurrencyManager = CType(Grid.BindingContext(mData), CurrencyManager)
    End Sub


    ''' <summary>
    ''' Starts in read mode; the filter state is carried over as the host set it.
    ''' </summary>
    Private Sub InitForm()
        mZapnutyFilter = ZapnutyFilter
        ShowControls(False)
    End Sub


#End Region
#Region " Handling controls "
    ''' <summary>
    ''' The detail editors belong to the host; this only tells it whether to enable them.
    ''' </summary>
    Private Sub EnableDetail(ByVal pEnableDetail As Boolean)
        RaiseEvent OnEnableDetail(pEnableDetail)
    End Sub

    ''' <summary>
    ''' Edit mode (True) turns the grid and the list commands off and leaves only cmdPotvrd and
    ''' cmdZrus on. Read mode (False) first turns everything off, then enables buttons by the mMod
    ''' flags, the filter state and whether the list has rows. OnAfterShowControls comes last, so
    ''' changes a handler makes there are not overwritten by this method.
    ''' </summary>
    Private Sub ShowControls(ByVal enableEdit As Boolean)
        mEnableEdit = enableEdit
        If enableEdit Then
            'Edit
            Grid.Enabled = False
            cmdButton1.Enabled = False
            cmdButton2.Enabled = False
            cmdButton3.Enabled = False
            cmdButton4.Enabled = False
            cmdButton5.Enabled = False
            cmdButton6.Enabled = False
            cmdButton7.Enabled = False
            cmdVybrat.Enabled = False
            cmdVybrat.Visible = False
            cmdVlozit.Enabled = False
            cmdOpravit.Enabled = False
            cmdOdstranit.Enabled = False
            cmdFilterOn.Enabled = False
            cmdFilterOn.Visible = False
            cmdFilterOff.Enabled = False
            cmdFilterOff.Visible = False
            EnableDetail(True)
            cmdPotvrd.Enabled = True
            cmdZrus.Enabled = True
        Else
            'Read
            cmdButton1.Enabled = False
            cmdButton2.Enabled = False
            cmdButton3.Enabled = False
            cmdButton4.Enabled = False
            cmdButton5.Enabled = False
            cmdButton6.Enabled = False
            cmdButton7.Enabled = False
            Grid.Enabled = True
            cmdVybrat.Enabled = False
            cmdVybrat.Visible = False
            cmdVlozit.Enabled = False
            cmdOpravit.Enabled = False
            cmdOdstranit.Enabled = False
            cmdFilterOn.Enabled = False
            cmdFilterOn.Visible = False
            cmdFilterOff.Enabled = False
            cmdFilterOff.Visible = False
            EnableDetail(False)
            cmdPotvrd.Enabled = False
            cmdZrus.Enabled = False

            ' With the editing flag, insert, edit, delete and the numbered buttons are enabled
            ' here; edit, delete and the numbered buttons are switched off again further down when
            ' the list is empty, while insert stays usable.
            If (mMod And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then
                cmdVlozit.Enabled = True
                cmdOpravit.Enabled = True
                cmdOdstranit.Enabled = True
                cmdButton1.Enabled = True
                cmdButton2.Enabled = True
                cmdButton3.Enabled = True
                cmdButton4.Enabled = True
                cmdButton5.Enabled = True
                cmdButton6.Enabled = True
                cmdButton7.Enabled = True
            End If

            If (mMod And eBrowseDetailMod.modVyber) = eBrowseDetailMod.modVyber Then
                cmdVybrat.Enabled = True
                cmdVybrat.Visible = True
            End If

            ' With a filter on, both buttons are active and cmdFilterOn narrows to 50 px; with it
            ' off, only cmdFilterOn is active at 75 px. Both stay visible either way.
            If (mMod And eBrowseDetailMod.modFilterEnabled) = eBrowseDetailMod.modFilterEnabled Then

                If mZapnutyFilter Then
                    cmdFilterOn.Enabled = True
                    cmdFilterOn.Width = 50
                    cmdFilterOff.Enabled = True
                    cmdFilterOn.Visible = True
                    cmdFilterOff.Visible = True
                Else
                    cmdFilterOn.Enabled = True
                    cmdFilterOff.Enabled = False
                    cmdFilterOn.Visible = True
                    cmdFilterOff.Visible = True
                    cmdFilterOn.Width = 75
                End If
            End If

            'ak nie je ziadny zaznam a je len moznost prezerat, disabluju sa Oprava a Odstranenie
            If (mMod And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then
                If (mCurrencyManager.Count <= 0) Then
                    cmdOpravit.Enabled = False
                    cmdOdstranit.Enabled = False
                    cmdButton1.Enabled = False
                    cmdButton2.Enabled = False
                    cmdButton3.Enabled = False
                    cmdButton4.Enabled = False
                    cmdButton5.Enabled = False
                    cmdButton6.Enabled = False
                    cmdButton7.Enabled = False
                End If
            End If

            ' Vybrat is hidden, not only disabled, when there is nothing to pick.
            If (mMod And eBrowseDetailMod.modVyber) = eBrowseDetailMod.modVyber Then
                If (mCurrencyManager.Count <= 0) Then
                    cmdVybrat.Enabled = False
                    cmdVybrat.Visible = False
                End If
            End If
        End If
        RaiseEvent OnAfterShowControls()
    End Sub

    ''' <summary>
    ''' Position is -1 when the list has no rows, so this returns Nothing instead of reading
    ''' Current, which throws on an empty list.
    ''' </summary>
    Public ReadOnly Property CurrentObject() As Object
        Get
            If mCurrencyManager.Position >= 0 Then
                Return mCurrencyManager.Current
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' The counter is bumped first so callers comparing it know a detail event was raised; both
    ''' events carry the same item, and OnShowDetail2 also passes this control.
    ''' </summary>
    Public Sub ShowDetail()
        mShowDetailCounter = (mShowDetailCounter + 1) Mod 256
        If mCurrencyManager.Position >= 0 Then
            RaiseEvent OnShowDetail(mCurrencyManager.Current)
            RaiseEvent OnShowDetail2(Me, mCurrencyManager.Current)
        Else
            RaiseEvent OnShowDetail(Nothing)
            RaiseEvent OnShowDetail2(Me, Nothing)
        End If
    End Sub
    Private Sub netBrowseDet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Grid.Owner = Me
    End Sub
    ''' <summary>
    ''' Skipped while binding is suspended, so bulk changes between SuspendBinding and ResumeBinding
    ''' do not raise a detail event for each intermediate position.
    ''' </summary>
    Private Sub mCurrencyManager_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCurrencyManager.CurrentChanged
        If Not mSuspendBinding Then
            ShowDetail()
        End If

    End Sub

    ''' <summary>
    ''' Focus moves to cmdZrus while it is still enabled, since ShowControls(False) disables it
    ''' next; read mode is restored before OnZrusit, so the handler runs with the grid enabled
    ''' again.
    ''' </summary>
    Private Sub ZrusClick()
        If cmdZrus.Enabled Then
            cmdZrus.Focus()
        End If
        ShowControls(False)
        RaiseEvent OnZrusit()
        AfterCommand()
    End Sub
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        ZrusClick()
    End Sub

    ''' <summary>
    ''' The grid is enabled only while OnPotvrdit runs and disabled right after. If handlers leave
    ''' pokracuj True, ShowControls(False) returns to read mode and enables the grid again; if one
    ''' sets it False, the control stays in edit mode with the grid off. OnAfterPotvrdit is raised
    ''' in both cases.
    ''' </summary>
    Private Sub PotvrditClick()
        Dim pokracuj As Boolean = True
        Grid.Enabled = True
        RaiseEvent OnPotvrdit(mNewRecord, pokracuj)
        Grid.Enabled = False
        If pokracuj = True Then
            ShowControls(False)
        End If
        AfterCommand()
        RaiseEvent OnAfterPotvrdit()
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        PotvrditClick()
    End Sub
#End Region
    Private Sub AfterCommand()
    End Sub
#Region " Set / Get Position "
    ''' <summary>
    ''' Moves the CurrencyManager directly; when the position actually changes and binding is not
    ''' suspended, CurrentChanged runs ShowDetail. Unlike SetGridPosition, no range clamping is done
    ''' here.
    ''' </summary>
    Public Sub SetPosition(ByVal i As Long)
        mCurrencyManager.Position = i
    End Sub

    ''' <summary>
    ''' Keeps the row in range: with 10 rows, i = 4 selects row 4, i = 15 selects row 9 and i = -1
    ''' selects row 0. If moving the grid did not run ShowDetail (same row, or binding suspended),
    ''' the saved counter is unchanged and ShowDetail is called once here.
    ''' </summary>
    Public Sub SetGridPosition(ByVal i As Long)
        'Nastavi grid
        Dim oldCounter As Integer = mShowDetailCounter

        If (i >= 0) And (i < mCurrencyManager.Count) Then
            Grid.CurrentRowIndex = i
        ElseIf (i >= 0) And (i >= mCurrencyManager.Count) Then
            Grid.CurrentRowIndex = mCurrencyManager.Count - 1
        Else
            Grid.CurrentRowIndex = 0
        End If

        Grid.ScrollToRow(Grid.CurrentRowIndex)
        If oldCounter = mShowDetailCounter Then
            ShowDetail()
        End If
    End Sub

    Public Function GetGridPosition() As Long
        GetGridPosition = Grid.CurrentRowIndex
    End Function

    Public Function GetPosition() As Long
        GetPosition = mCurrencyManager.Position
    End Function
#End Region
    Public Sub GridFocus()
        Grid.Focus()
    End Sub
    ''' <summary>
    ''' pokracuj starts True, so editing goes ahead unless an OnBeforeOpravit handler sets it False.
    ''' With MasterOnly the control stays in read mode and only raises OnOpravit.
    ''' </summary>
    Public Sub OpravitClick()
        'Edit sa dopelni :)
        Dim pokracuj As Boolean = True
        RaiseEvent OnBeforeOpravit(pokracuj)
        If pokracuj = True Then
            mNewRecord = False
            If mMasterOnly = False Then
                ShowControls(True)
            End If
            RaiseEvent OnOpravit(Me)
        End If
    End Sub

    Private Sub cmdOpravit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpravit.Click
        OpravitClick()
    End Sub

    ''' <summary>
    ''' There is no confirmation and no mode change here; deletion is left to the OnOdstranit
    ''' handler, which receives this control.
    ''' </summary>
    Public Sub OdstranitClick()
        'Delete record sa dopelni :)
        RaiseEvent OnOdstranit(Me)
        AfterCommand()
    End Sub

    Private Sub cmdOdstranit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOdstranit.Click
        OdstranitClick()
    End Sub

    ''' <summary>
    ''' The argument is inverted against ShowControls: True returns to read mode and False enters
    ''' edit mode.
    ''' </summary>
    Public Sub EnableMaster(ByVal enable As Boolean)
        If enable = True Then
            ShowControls(False)
            AfterCommand()
        Else
            ShowControls(True)
        End If
    End Sub

    ''' <summary>
    ''' The optional sender and e let it serve both the button handlers and the plain call from the
    ''' Insert key. mNewRecord is set before the mode switch so OnPotvrdit later reports an insert.
    ''' </summary>
    Public Sub VlozitClick(Optional ByVal sender As Object = Nothing, Optional ByVal e As System.EventArgs = Nothing)
        Dim pokracuj As Boolean = True
        RaiseEvent OnBeforeVlozit(pokracuj)
        If pokracuj Then
            mNewRecord = True
            If mMasterOnly = False Then
                ShowControls(True)
            End If
            RaiseEvent OnVlozit(Me)
        End If
    End Sub

    ''' <summary>
    ''' pokracuj starts False here, unlike VlozitClick, so a copy insert happens only when an
    ''' OnBeforeVlozitKopiou handler sets it True; with no handler the call does nothing.
    ''' </summary>
    Public Sub VlozitKopiouClick()
        Dim pokracuj As Boolean = False
        RaiseEvent OnBeforeVlozitKopiou(pokracuj)
        If pokracuj Then
            mNewRecord = True
            If mMasterOnly = False Then
                ShowControls(True)
            End If
            RaiseEvent OnVlozitKopiou()
        End If
    End Sub

    Private Sub cmdVlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVlozit.Click
        VlozitClick(sender, e)
    End Sub

    ''' <summary>
    ''' Raises OnVybrat without a mode change; the host decides what picking means.
    ''' </summary>
    Private Sub VybratClick()
        RaiseEvent OnVybrat()
        AfterCommand()
    End Sub

    Private Sub cmdVybrat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVybrat.Click
        VybratClick()
    End Sub

    ''' <summary>
    ''' The handler's answer becomes the filter state: pokracuj left True marks the filter on, set
    ''' False leaves it off. ShowControls then redraws the filter buttons for that state.
    ''' </summary>
    Private Sub FilterOnClick()
        Dim pokracuj As Boolean = True
        RaiseEvent OnFilterOn(pokracuj)
        mZapnutyFilter = pokracuj
        AfterCommand()
        ShowControls(False)
    End Sub

    Private Sub cmdFilterOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterOn.Click
        FilterOnClick()
    End Sub

    ''' <summary>
    ''' The mapping is reversed here: pokracuj True turns the filter off, False keeps it on.
    ''' </summary>
    Private Sub FilterOffClick()
        Dim pokracuj As Boolean = True
        RaiseEvent OnFilterOff(pokracuj)
        mZapnutyFilter = Not pokracuj
        AfterCommand()
        ShowControls(False)
    End Sub

    Private Sub cmdFilterOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterOff.Click
        FilterOffClick()
    End Sub

#Region " Resize "
    ''' <summary>
    ''' Picks one of three layouts and, unless the argument is True, resets the main buttons'
    ''' visibility. MasterOnly uses the full height and leaves Panel1 width plus 14 px; GridOnly
    ''' fills the control and hides all these buttons; the default uses GridHeight and leaves Panel1
    ''' width plus 8 px, e.g. width 600 with Panel1 100 gives a grid 492 wide.
    ''' </summary>
    Private Sub ResizeGrid(Optional ByVal BezNastaveniaTlacidiel As Boolean = False)
        Dim gh, gw As Integer
        If MasterOnly Then
            gh = Me.Height
            gw = Me.Width - Panel1.Width - 14
            If Not BezNastaveniaTlacidiel Then
                cmdZrus.Visible = False
                cmdPotvrd.Visible = False
                cmdVybrat.Visible = True
                cmdVlozit.Visible = True
                cmdOpravit.Visible = True
                cmdOdstranit.Visible = True
                cmdFilterOn.Visible = True
                cmdFilterOff.Visible = True
            End If

        ElseIf GridOnly Then
            gh = Me.Height
            gw = Me.Width
            If Not BezNastaveniaTlacidiel Then
                cmdZrus.Visible = False
                cmdPotvrd.Visible = False
                cmdVybrat.Visible = False
                cmdVlozit.Visible = False
                cmdOpravit.Visible = False
                cmdOdstranit.Visible = False
                cmdFilterOn.Visible = False
                cmdFilterOff.Visible = False
            End If
        Else
            gh = mGridHeight
            gw = Me.Width - Panel1.Width - 8
            If Not BezNastaveniaTlacidiel Then
                cmdZrus.Visible = True
                cmdPotvrd.Visible = True
                cmdVybrat.Visible = True
                cmdVlozit.Visible = True
                cmdOpravit.Visible = True
                cmdOdstranit.Visible = True
                cmdFilterOn.Visible = True
                cmdFilterOff.Visible = True
            End If
        End If
        Grid.Top = 0
        Grid.Height = gh
        Grid.Width = gw
    End Sub
    ''' <summary>
    ''' Panel1 starts 4 px right of the grid and spans the full height; cmdZrus sits 8 px above its
    ''' bottom and cmdPotvrd 2 px above that, e.g. height 300 with 23 px buttons gives Top 269 for
    ''' cmdZrus and 244 for cmdPotvrd.
    ''' </summary>
    Public Sub ResizeControls(Optional ByVal BezNastaveniaTlacidiel As Boolean = False)
        ResizeGrid(BezNastaveniaTlacidiel)
        'nastavenie Panelu 1 (tlacidlá)
        Panel1.Left = Grid.Width + 4
        Panel1.Height = Me.Height

        'nastavenie tlacidiel na Paneli 1
        cmdZrus.Top = Panel1.Height - cmdZrus.Height - 8
        cmdPotvrd.Top = cmdZrus.Top - 2 - cmdPotvrd.Height

        'nastavenie Label Warning
        lblWarning.Left = Grid.Left + 15
        ' Grid.Height / 2 is a Double, and assigning it to Top rounds halves to the even integer,
        ' so a grid 193 high puts the label at 96.
        lblWarning.Top = Grid.Height / 2
        lblWarning.Width = Grid.Width - 30
    End Sub
#End Region
#Region " Handling Resize "
    ' Also on Layout: Mono scales the grid and the button panel after the control's own size, so
    ' the panel stood past the control's edge until the next resize.
    Private Sub netBrowseDet_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize, MyBase.Layout
        ' Passes True so resizing never changes the button visibility that ShowControls set.
        ResizeControls(True)
    End Sub
#End Region
#Region "Handling Click from Keyboard enter"

    ''' <summary>
    ''' Enter on each focused command button calls the same routine as its click.
    ''' </summary>
    Private Sub cmdVybrat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdVybrat.KeyDown
        If e.KeyCode = Keys.Enter Then 'vybrat buton na form
            VybratClick()
        End If
    End Sub

    Private Sub cmdVlozit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdVlozit.KeyDown
        If e.KeyCode = Keys.Enter Then  'vytvorit novy
            VlozitClick(sender, e)
        End If
    End Sub

    Private Sub cmdOpravit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdOpravit.KeyDown
        If e.KeyCode = Keys.Enter Then  'oprava buton na form
            OpravitClick()
        End If
    End Sub

    Private Sub cmdOdstranit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdOdstranit.KeyDown
        If e.KeyCode = Keys.Enter Then  'odstranit buton na form
            OdstranitClick()
        End If
    End Sub

    Private Sub cmdFilterOn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdFilterOn.KeyDown
        If e.KeyCode = Keys.Enter Then  'hľadať buton na form
            FilterOnClick()
        End If
    End Sub

    Private Sub cmdFilterOff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdFilterOff.KeyDown
        If e.KeyCode = Keys.Enter Then  'vyprázdniť buton na form
            FilterOffClick()
        End If
    End Sub

    Private Sub cmdPotvrd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdPotvrd.KeyDown
        If e.KeyCode = Keys.Enter Then  'potvrdit buton na form
            PotvrditClick()
        End If
    End Sub

    Private Sub cmdZrus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdZrus.KeyDown
        If e.KeyCode = Keys.Enter Then  'zrusit buton na form
            ZrusClick()
        End If
    End Sub

#End Region
#Region " Handling Click from mouse "
    ''' <summary>
    ''' No state changes here; refreshing the data is left to the OnObnovit handler.
    ''' </summary>
    Private Sub cmdObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObnovit.Click

        RaiseEvent OnObnovit()
    End Sub
#End Region
#Region " Handling focus "
    ''' <summary>
    ''' HasFocus is kept in step with the grid's focus and Refresh repaints the grid at once.
    ''' </summary>
    Private Sub Grid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.Enter
        Grid.HasFocus = True
        Grid.Refresh()
    End Sub

    Private Sub Grid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.Leave
        Grid.HasFocus = False
        Grid.Refresh()
    End Sub
#End Region
#Region " Handling KeyPress "
    Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid.KeyPress
        ' ChrW(27) is Escape and ChrW(13) is Enter; letters of either case raise OnKeyPressAZ with
        ' the letter as a one-character string, and other keys raise nothing.
        If e.KeyChar = ChrW(27) Then
            RaiseEvent OnKeyPressEscape()
        ElseIf e.KeyChar = ChrW(13) Then
            RaiseEvent OnKeyPressEnter()
        ElseIf (e.KeyChar >= "A"c And e.KeyChar <= "Z"c) Or (e.KeyChar >= "a"c And e.KeyChar <= "z"c) Then
            RaiseEvent OnKeyPressAZ(e.KeyChar.ToString())
        End If
    End Sub
#End Region
#Region " Handling Key Down "

    ''' <summary>
    ''' Membership is decided by ArrayList.Contains, which compares with Equals; each toggle raises
    ''' OnRowSelected with the row and its new state.
    ''' </summary>
    Public Sub SelectUnselectRow(ByVal r As Object)
        If mSelectedRows.Contains(r) Then
            mSelectedRows.Remove(r)
            RaiseEvent OnRowSelected(r, False)
        Else
            mSelectedRows.Add(r)
            RaiseEvent OnRowSelected(r, True)
        End If
    End Sub

    ''' <summary>
    ''' Adds each row not yet selected and raises OnRowSelected once per added row; rows already
    ''' selected raise nothing.
    ''' </summary>
    Public Sub SelectAll()
        Dim i As Integer
        Dim r As Object
        For i = 0 To mCurrencyManager.Count - 1
            r = mCurrencyManager.List(i)
            If mSelectedRows.Contains(r) = False Then
                mSelectedRows.Add(r)
                RaiseEvent OnRowSelected(r, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raises a single OnRowSelected with Nothing and False instead of one event per row.
    ''' </summary>
    Public Sub UnSelectAll()
        mSelectedRows.Clear()
        RaiseEvent OnRowSelected(Nothing, False)
    End Sub

    ''' <summary>
    ''' Space toggles the current row only when multi-selection is on; Enter behaves like a double
    ''' click; Insert and Delete need the editing flag and an enabled button, the same checks the
    ''' buttons themselves pass through ShowControls.
    ''' </summary>
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Space Then
            If mEnableMultiSelection Then
                SelectUnselectRow(mCurrencyManager.Current)
                Grid.Refresh()
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            Call RowDoubleClick()
        ElseIf e.KeyCode = Keys.Insert Then
            If (mMod And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then
                If cmdVlozit.Enabled Then
                    VlozitClick()
                End If
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            If (mMod And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then
                If cmdOdstranit.Enabled Then
                    OdstranitClick()
                End If
            End If
        End If

    End Sub

#End Region
    ''' <summary>
    ''' Every table style's row header is reset to 20 px whenever the data source changes.
    ''' </summary>
    Private Sub Grid_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.DataSourceChanged
        For Each st As DataGridTableStyle In Grid.TableStyles
            st.RowHeaderWidth = cHeaderWidth
        Next
    End Sub

    Public Sub HeaderClick(ByVal col As Integer)
        'Click from header
    End Sub
#Region " Find "
    ''' <summary>
    ''' Option Compare Text makes the name comparison case-insensitive. An unknown name returns
    ''' False without searching and without raising a detail event.
    ''' </summary>
    Public Function FindRow(ByVal colName As String, ByVal value As String, Optional ByVal startIndex As Integer = 0) As Boolean
        Dim ci As Integer
        Dim ciFound As Boolean

        For ci = 0 To mColMappingName.Length - 1
            If mColMappingName(ci) = colName Then
                ciFound = True
                Exit For
            End If
        Next

        If ciFound Then
            ' ci is the zero-based style position, which the index overload uses as the grid
            ' column.
            FindRow = FindRow(ci, value, startIndex)
        End If

    End Function

    ''' <summary>
    ''' Scans rows from startIndex to the end, reading each grid cell and treating DBNull as an
    ''' empty string. A row matches when the text fits value as a Like pattern or equals it, both
    ''' case-insensitive under Option Compare Text, so ab* matches Abc and [x] still matches the
    ''' literal text [x] through equality.
    ''' </summary>
    Public Function FindRow(ByVal colIndex As Integer, ByVal value As String, Optional ByVal startIndex As Integer = 0) As Boolean
        Dim i As Integer
        Dim val As String
        Dim oldCounter As Integer

        oldCounter = mShowDetailCounter
        FindRow = False
        Try
            If Not mCurrencyManager Is Nothing Then
                For i = startIndex To mCurrencyManager.Count - 1
                    If Grid.Item(i, colIndex) IsNot DBNull.Value Then
                        val = CStr(Grid.Item(i, colIndex))
                    Else
                        val = ""
                    End If
                    If val Like value Or val = value Then
                        Grid.CurrentRowIndex = i
                        Grid.ScrollToRow(Grid.CurrentRowIndex)
                        FindRow = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        ' Runs even when the scan threw or found nothing: if moving the grid did not already
        ' trigger ShowDetail, it is called here so each search ends with a detail event.
        If oldCounter = mShowDetailCounter Then
            ShowDetail()
        End If
    End Function

    ''' <summary>
    ''' Every listed column must match on the same row; values is parallel to colIndex and each pair
    ''' uses the same Like-or-equals test as FindRow. Unlike FindRow, an exception during the scan
    ''' reaches the caller.
    ''' </summary>
    Public Function FindRow2(ByVal colIndex() As Integer, ByVal values() As String, Optional ByVal startIndex As Integer = 0) As Boolean
        Dim i As Integer
        Dim ci As Integer
        Dim val(colIndex.Length - 1) As String
        Dim found As Boolean
        Dim oldCounter As Integer

        oldCounter = mShowDetailCounter
        FindRow2 = False
        If Not mCurrencyManager Is Nothing Then
            For i = startIndex To mCurrencyManager.Count - 1
                For ci = 0 To colIndex.Length - 1
                    If Grid.Item(i, colIndex(ci)) IsNot DBNull.Value Then
                        val(ci) = CStr(Grid.Item(i, colIndex(ci)))
                    Else
                        val(ci) = ""
                    End If
                Next
                found = True
                For ci = 0 To colIndex.Length - 1
                    If Not (val(ci) Like values(ci) Or val(ci) = values(ci)) Then
                        found = False
                        Exit For
                    End If
                Next
                If found Then
                    Grid.CurrentRowIndex = i
                    Grid.ScrollToRow(Grid.CurrentRowIndex)
                    FindRow2 = True
                    Exit For
                End If
            Next
        End If

        If oldCounter = mShowDetailCounter Then
            ShowDetail()
        End If
    End Function

    ''' <summary>
    ''' ColNames and Values are split on the pipe character and paired by position, e.g. ColA|ColB
    ''' with A*|*x needs ColA like A* and ColB like *x. Every name must be a known column or the
    ''' call returns False at once, before any search or detail event. Only Like is tested here,
    ''' with no plain-equality fallback.
    ''' </summary>
    Public Function FindRowColNameValue(ByVal ColNames As String, ByVal Values As String, Optional ByVal startIndex As Integer = 0) As Boolean
        Dim i As Integer
        Dim ci As Integer
        Dim val As String
        Dim found As Boolean
        Dim oldCounter As Integer

        Dim UserColNames As String() = Split(ColNames, "|")
        Dim UserColValues As String() = Split(Values, "|")
        Dim ColCount As Integer = UserColNames.Length
        Dim ColIndex(ColCount) As Integer
        With Me

            For i = 0 To (ColCount - 1) Step 1
                ColIndex(i) = -1
                For ci = 0 To mColMappingName.Length - 1
                    If mColMappingName(ci) = UserColNames(i) Then
                        ColIndex(i) = ci
                        Exit For
                    End If
                Next
                If ColIndex(i) < 0 Then Return False
            Next

            oldCounter = mShowDetailCounter
            found = False
            If Not mCurrencyManager Is Nothing Then
                For i = startIndex To mCurrencyManager.Count - 1
                    found = False

                    For ci = 0 To (ColCount - 1) Step 1

                        If Grid.Item(i, ColIndex(ci)) IsNot DBNull.Value Then
                            val = CStr(Grid.Item(i, ColIndex(ci)))
                        Else
                            val = ""
                        End If

                        If (val Like UserColValues(ci)) Then
                            found = True
                        Else
                            found = False
                            Exit For
                        End If
                    Next

                    If found Then
                        Grid.CurrentRowIndex = i
                        Grid.ScrollToRow(Grid.CurrentRowIndex)
                        Exit For
                    End If
                Next
            End If
        End With

        If oldCounter = mShowDetailCounter Then
            ShowDetail()
        End If

        ' found reflects the last row tested, so it is True only when the loop stopped on a match.
        Return found
    End Function

    ''' <summary>
    ''' Expects the CurrencyManager list to be a DataView, which DataTable and DataView bindings
    ''' provide; AllowNew is set False on that view and left so. Joining the cell with an empty
    ''' string makes DBNull compare as empty. Position is set on the CurrencyManager, so the grid
    ''' and the detail follow through CurrentChanged.
    ''' </summary>
    Public Function FindRowViaDataView(ByVal colName As String, ByVal colValue As String) As Boolean
        Dim dv As DataView
        Dim row As Long

        dv = mCurrencyManager.List
        FindRowViaDataView = False
        dv.AllowNew = False
        For row = 0 To dv.Count - 1
            If dv.Item(CInt(row)).Item(colName) & "" Like colValue Then
                mCurrencyManager.Position = row
                FindRowViaDataView = True
                Exit For
            End If
        Next
    End Function

#End Region

    ''' <summary>
    ''' Selection mode takes precedence: with both flags set, a double click picks through
    ''' VybratClick and never opens the edit.
    ''' </summary>
    Private Sub RowDoubleClick()
        If (mMod And eBrowseDetailMod.modVyber) = eBrowseDetailMod.modVyber Then
            If cmdVybrat.Enabled Then
                VybratClick()
            End If
        ElseIf (mMod And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then
            If cmdOpravit.Enabled Then
                OpravitClick()
            End If
        End If

    End Sub

    ''' <summary>
    ''' DoubleClick carries no coordinates, so the hit test uses the cursor position; a header
    ''' double click raises OnHeaderDoubleClick, while a cell runs RowDoubleClick first and then
    ''' OnRowDoubleClick.
    ''' </summary>
    Private Sub Grid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.DoubleClick
        Dim grd As DataGrid.HitTestInfo

        Dim pt As Point = Grid.PointToClient(Cursor.Position)
        grd = Grid.HitTest(pt)

        If grd.Type = DataGrid.HitTestType.ColumnHeader Then
            RaiseEvent OnHeaderDoubleClick(grd.Column)
        ElseIf grd.Type = DataGrid.HitTestType.Cell Then 'Nastane ak sa kliklo na riadok
            RowDoubleClick()
            RaiseEvent OnRowDoubleClick(grd.Row, grd.Column)
        End If

    End Sub

    ''' <summary>
    ''' On a cell, Ctrl or Shift toggles the current row when multi-selection is on; afterwards Alt
    ''' decides between OnRowAltClick and OnRowClick, so one of them is raised on every cell click.
    ''' </summary>
    Private Sub Grid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Grid.Click
        Dim grd As DataGrid.HitTestInfo

        Dim pt As Point = Grid.PointToClient(Cursor.Position)
        grd = Grid.HitTest(pt)

        If grd.Type = DataGrid.HitTestType.ColumnHeader Then 'Nastane ak sa kliklo na hlavičku gridu
            HeaderClick(grd.Column)
            RaiseEvent OnHeaderClick(grd.Column)
        ElseIf grd.Type = DataGrid.HitTestType.Cell Then 'Nastane ak sa kliklo na riadok
            'vytvorenie Multiselektu
            If (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) <> 0 Then 'Nastane ak sa drzal CTR alebo SHIFT pri clicku
                If mEnableMultiSelection Then
                    SelectUnselectRow(mCurrencyManager.Current)
                    Grid.Refresh()
                End If
            End If

            'selecting row and pressing ALT
            If (Control.ModifierKeys And Keys.Alt) = Keys.Alt Then
                RaiseEvent OnRowAltClick(grd.Row, grd.Column)
            Else
                RaiseEvent OnRowClick(grd.Row, grd.Column)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only OnButton1 passes this control; the other numbered button events carry no arguments.
    ''' </summary>
    Private Sub cmdButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton1.Click
        RaiseEvent OnButton1(Me)
    End Sub

    Private Sub cmdButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton2.Click
        RaiseEvent OnButton2()
    End Sub

    Private Sub cmdButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton3.Click
        RaiseEvent OnButton3()
    End Sub

    Private Sub cmdButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton4.Click
        RaiseEvent OnButton4()
    End Sub

    Private Sub cmdButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton5.Click
        RaiseEvent OnButton5()
    End Sub

    Private Sub cmdButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton6.Click
        RaiseEvent OnButton6()
    End Sub

    Private Sub cmdButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton7.Click
        RaiseEvent OnButton7()
    End Sub

    Private Sub cmdButton1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdButton1.KeyDown
        If e.KeyCode = Keys.Enter Then  'button1 na form
            RaiseEvent OnButton1(Me)
        End If
    End Sub

    Private Sub cmdButton2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdButton2.KeyDown
        If e.KeyCode = Keys.Enter Then  'button2 na form
            RaiseEvent OnButton2()
        End If
    End Sub

    Private Sub cmdButton3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdButton3.KeyDown
        If e.KeyCode = Keys.Enter Then  'button3 na form
            RaiseEvent OnButton3()
        End If
    End Sub

    Private Sub cmdButton4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdButton4.KeyDown
        If e.KeyCode = Keys.Enter Then  'button4 na form
            RaiseEvent OnButton4()
        End If
    End Sub

    Private Sub cmdButton5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdButton5.KeyDown
        If e.KeyCode = Keys.Enter Then  'button5 na form
            RaiseEvent OnButton5()
        End If
    End Sub

    Private Sub cmdButton6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdButton6.KeyDown
        If e.KeyCode = Keys.Enter Then  'button6 na form
            RaiseEvent OnButton6()
        End If
    End Sub

    Private Sub cmdButton7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdButton7.KeyDown
        If e.KeyCode = Keys.Enter Then  'button7 na form
            RaiseEvent OnButton7()
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        RaiseEvent OnExit()
    End Sub
    Private Sub cmdExit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdExit.KeyDown
        If e.KeyCode = Keys.Enter Then  'exit na form
            RaiseEvent OnExit()
        End If
    End Sub

    ''' <summary>
    ''' After the For Each, ColStyle still holds the last column. Its new width is what the other
    ''' columns, the row header and 4 px of border leave: client 500, columns 100, 150 and 120,
    ''' header 20 and no scroll bar give 500 - 250 - 24 = 226. A result of 0 or less keeps the old
    ''' width; only table style 0 is used.
    ''' </summary>
    Public Sub SetLastColWidth() 'resize the last column of datagrid to fit the grid width
        Dim ColStyle As DataGridColumnStyle
        Dim sirka As Integer
        Dim rozdiel As Integer
        Dim rowheader As Integer
        If Grid.TableStyles.Count > 0 Then
            sirka = 0
            rowheader = Grid.TableStyles.Item(0).RowHeaderWidth
            If Grid.VScrollBar.Visible Then
                rowheader = rowheader + Grid.VScrollBar.Width
            End If
            rowheader = rowheader + 4 'this is for border size
            Dim col As GridColumnStylesCollection = Grid.TableStyles.Item(0).GridColumnStyles
            For Each ColStyle In col
                sirka = sirka + ColStyle.Width
            Next
            rozdiel = Grid.ClientSize.Width - (sirka - ColStyle.Width) - rowheader
            If rozdiel > 0 Then
                ColStyle.Width = rozdiel
            End If

            Grid.Refresh()
        End If
    End Sub
    '3. zmena.
    Public Sub SetAutoColWidth(ByVal IndexCol As Integer, Optional ByVal LenAkJeVacsiAkoPovodnaSirka As Boolean = False) 'param IndexCol .. odkaz na posledny stlpec v grid ktorý chcem pretiahnúť na veľkosť gridu automaticky
        ' Same calculation as SetLastColWidth for the column at IndexCol: client 500, columns 100,
        ' 150 and 120, IndexCol 0 and 24 for header and border give 500 - 270 - 24 = 206. With the
        ' optional flag True the column only grows (206 > 100, so it applies); an IndexCol past
        ' the last column leaves every width unchanged.
        Dim ColStyle As DataGridColumnStyle
        Dim sirka As Integer
        Dim posl_col_sirka As Integer
        Dim rozdiel As Integer
        Dim rowheader As Integer
        Dim index As Integer
        If Grid.TableStyles.Count > 0 Then
            sirka = 0
            posl_col_sirka = 0
            rozdiel = 0
            index = 0
            rowheader = Grid.TableStyles.Item(0).RowHeaderWidth
            If Grid.VScrollBar.Visible Then
                rowheader = rowheader + Grid.VScrollBar.Width
            End If
            rowheader = rowheader + 4 'this is for border size
            Dim col As GridColumnStylesCollection = Grid.TableStyles.Item(0).GridColumnStyles
            index = 0
            For Each ColStyle In col
                If index = IndexCol Then
                    posl_col_sirka = ColStyle.Width
                End If

                sirka = sirka + ColStyle.Width
                index = index + 1
            Next
            rozdiel = Grid.ClientSize.Width - (sirka - posl_col_sirka) - rowheader
            If rozdiel > 0 Then
                index = 0
                For Each ColStyle In col
                    If index = IndexCol Then
                        If LenAkJeVacsiAkoPovodnaSirka Then
                            If rozdiel > posl_col_sirka Then
                                ColStyle.Width = rozdiel
                            End If
                        Else
                            ColStyle.Width = rozdiel
                        End If
                    End If
                    index = index + 1
                Next

            End If

            Grid.Refresh()
        End If
    End Sub


    'nastavi sirku stlpca v gride - uzivatel si ju zvolil - zapamata mu v ini subore alebo reg 
    Public Sub SetGridColWidth(ByVal IndexCol As Integer, ByVal colWidth As Integer) 'nad objektom netBrowseDet
        ' Only table style 0 is changed, and the width is used as given without the dpi scaling
        ' that Init applies.
        If Grid.TableStyles.Count > 0 Then

            Grid.TableStyles(0).GridColumnStyles(IndexCol).Width = colWidth

            Grid.Refresh()
        End If
    End Sub

#Region "Show Hide Warning Pri Items.Add"
    ''' <summary>
    ''' ResizeControls places lblWarning over the middle of the grid; these two only toggle its
    ''' visibility.
    ''' </summary>
    Public Sub WarningShow()
        lblWarning.Visible = True
    End Sub

    Public Sub WarningHide()
        lblWarning.Visible = False
    End Sub
#End Region


    ''' <summary>
    ''' Ctrl+A is consumed every time and selects all rows only when multi-selection is on.
    ''' Ctrl+Insert starts a copy insert under the editing flag and an enabled cmdVlozit, then
    ''' returns the function's default False without calling the base class. Shift with Down, Up,
    ''' PageDown or PageUp is consumed, so the grid gets no Shift range moves.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = (Keys.Control Or Keys.A) Then
            If mEnableMultiSelection Then
                SelectAll()
                Grid.Refresh()
            End If
            Return True
        ElseIf keyData = (Keys.Control Or Keys.Insert) Then
            If (mMod And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then
                If cmdVlozit.Enabled Then
                    VlozitKopiouClick()
                End If
            End If
        ElseIf keyData = (Keys.Shift Or Keys.Down) Then
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.Up) Then
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.PageDown) Then
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.PageUp) Then
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function


    Private Sub Grid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseMove
        RaiseEvent OnGridMouseMove(sender, e)
    End Sub

    Private Sub Grid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseDown
        RaiseEvent OnGridMouseDown(sender, e)
    End Sub

    ''' <summary>
    ''' Search state kept between IncHladanie calls: the row to start from and the text of the
    ''' previous call.
    ''' </summary>
    Private mFindStartPos As Integer
    Private mFindLastStr As String = ""
    ''' <summary>
    ''' While the new text extends the previous one (compared case-insensitively), the search
    ''' resumes at the last found row; otherwise it restarts at 0, e.g. ab then abc keeps the start,
    ''' ab then ax or a restarts. Percent signs become the Like wildcard * and one * is appended, so
    ''' a%c searches a*c*. Empty text only resets the start and returns False.
    ''' </summary>
    Public Function IncHladanie(ByVal Hodnota As String, ByVal ColName As String) As Boolean
        'inc hladanie - podpora buton button2
        Dim fnd As Boolean = False
        If Hodnota.Length > 0 Then
            If (Hodnota.Length < mFindLastStr.Length) Then
                mFindStartPos = 0
            Else
                If Mid(Hodnota, 1, mFindLastStr.Length) <> mFindLastStr Then
                    mFindStartPos = 0
                End If
            End If
            mFindLastStr = Hodnota
            Dim HodnotaMUSTER As String = Hodnota
            HodnotaMUSTER = HodnotaMUSTER.Replace("%", "*")
            If FindRow(ColName, HodnotaMUSTER + "*", mFindStartPos) Then
                ' Restarting at the found row itself, not the next one, lets a longer text keep
                ' matching the same row.
                mFindStartPos = mCurrencyManager.Position
                fnd = True
            End If
        Else
            mFindStartPos = 0 'ak je prazdny teda vymaz nastav na zaciatok vyhladavania
        End If
        Return fnd
    End Function


    ''' <summary>
    ''' A right-button press on cmdButton2 raises OnButtonRight2.
    ''' </summary>
    Private Sub cmdButton2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdButton2.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RaiseEvent OnButtonRight2()
        End If
    End Sub
End Class
