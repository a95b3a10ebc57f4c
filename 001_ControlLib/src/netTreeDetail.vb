' Hosts a tree view beside a column of command buttons and runs a browse/edit cycle for a detail
' area that the host supplies through events. In browse mode the tree is enabled, along with the
' buttons the mode flags in mMod allow. Edit mode is entered through VlozitClick,
' VlozitKopiouClick or OpravitClick; it locks the tree and every command except Potvrd and Zrus,
' and raises OnEnableDetail(True). ShowControls sets these enabled states, so Init must run first
' to fix the mode, and the confirm, cancel and find commands end by calling it again. Selecting a
' node paints it light gray, restores the previous node's color and raises OnShowDetail. Option
' Compare Text makes string comparisons here, such as the Tag match in ScanNode, case-insensitive.
Option Compare Text
Imports System.ComponentModel
Public Class netTreeDetail

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The tooltips are attached after InitializeComponent because the buttons they refer to
        ' exist only once the designer code has run.
        CreateMyToolTip()
    End Sub

#Region " declare "
    ''' <summary>
    ''' Values run 0 to 6 and 8 to 11, so 7 has no member. The Button* methods below still list 7 as
    ''' a case that changes nothing.
    ''' </summary>
    Public Enum eButtons
        btnVybrat = 0
        btnVlozit = 1
        btnOpravit = 2
        btnOdstranit = 3
        btnFind = 4
        btnFindNext = 5
        btnObnovit = 6
        btnButton1 = 8
        btnButton2 = 9
        btnButton3 = 10
        btnExit = 11
    End Enum

    Private mColHeaderTexts() As String
    Private mColMappingName() As String
    Private mMasterOnly As Boolean
    Private mTreeOnly As Boolean
    ''' <summary>
    ''' True after VlozitClick or VlozitKopiouClick, and False after OpravitClick or Init. Its value
    ''' is handed to OnPotvrdit so the handler knows whether it is saving a new record.
    ''' </summary>
    Private mNewRecord As Boolean
    Private mEnableMultiSelection As Boolean

    Private mTable As DataTable
    Private mDataView As DataView
    Private mData As ArrayList
    ''' <summary>
    ''' Held as a plain Integer but tested as a set of eTreeDetailMod flags with And. Init limits it
    ''' to 0..255.
    ''' </summary>
    Private mMod As Integer
    ''' <summary>
    ''' While True, ShowControls enables cmdFindOff as well as cmdFindOn. It is set from the
    ''' handler's answer in FindOnClick and FindOffClick.
    ''' </summary>
    Private mZapnutyFind As Boolean

    Private mEnableEdit As Boolean
    Private mFindColName As String
    Private mFindColIndex As Int32
    ''' <summary>
    ''' Used as the tree height only in the default layout, where MasterOnly and TreeOnly are both
    ''' False. Default is 224 pixels.
    ''' </summary>
    Private mTreeHeight As Object = 224

    Private mSelectedRows As ArrayList

    Private mFindStartPos As Integer
    Private mFindLastStr As String = ""

    Private mShowDetailCounter As Integer
    Private mSuspendBinding As Boolean
#End Region

#Region " events declare "
    Public Event OnShowDetail(ByVal SelectedNode As CATreeNode)
    Public Event OnVybrat()
    Public Event OnBeforeVlozit(ByRef pokracuj As Boolean)
    Public Event OnBeforeVlozitKopiou(ByVal pokracuj As Object)
    Public Event OnVlozit()
    Public Event OnVlozitKopiou()
    Public Event OnBeforeOpravit(ByRef pokracuj As Boolean)
    Public Event OnOpravit()
    Public Event OnOdstranit()
    Public Event OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean)
    Public Event OnAfterPotvrdit()
    Public Event OnZrusit()
    Public Event OnAktualne(ByVal aktualne As Boolean)
    Public Event OnEnableDetail(ByVal enableDetail As Boolean)
    Public Event OnKeyPressEscape()
    Public Event OnRowSelected(ByRef row As Object, ByVal selected As Boolean)
    Public Event OnObnovit()
    Public Event OnExit()
    Public Event OnFindOn(ByRef zapnutFind As Boolean)
    Public Event OnFindOff(ByRef vypnutFind As Boolean)
    Public Event OnTreeNodeDoubleClick(ByVal tn As CATreeNode)

    Public Event OnButton1()
    Public Event OnButton2()
    Public Event OnButton3()
    Public Event OnAfterShowControls()
    ''' <summary>
    ''' The node that AfterSelect last painted light gray, together with its earlier color in the
    ''' next field. BeforeSelect uses the pair to undo the highlight when the selection moves.
    ''' </summary>
    Private mLastSelTreeNode As CATreeNode
    Private mLastSelTreeNodeBackColor As System.Drawing.Color
    Public FarbaNajdeneRiadky As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 192, 192)

#End Region

#Region " events "

    Private Sub CreateMyToolTip()
        Dim toolTip1 As New System.Windows.Forms.ToolTip
        toolTip1.ShowAlways = True
        toolTip1.SetToolTip(cmdFindOn, "Vyhľadávanie")
        toolTip1.SetToolTip(cmdFindOff, "Zrušiť vyhľadávanie")
        toolTip1.SetToolTip(cmdObnovit, "Obnoviť")
        toolTip1.SetToolTip(cmdExit, "Zatvoriť") ' Set up the ToolTip text for the Object.
    End Sub

#End Region

#Region " misc "
    Public ReadOnly Property EnableEdit() As Boolean
        Get
            Return mEnableEdit
        End Get
    End Property

    Public ReadOnly Property _Mod() As eTreeDetailMod
        Get
            Return mMod
        End Get
    End Property

    Public ReadOnly Property SelectedRows() As ArrayList
        Get
            Return mSelectedRows
        End Get
    End Property

    Public Property LastSelTreeNodeBackColor() As System.Drawing.Color
        Get
            Return mLastSelTreeNodeBackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            mLastSelTreeNodeBackColor = value
        End Set
    End Property

    Public ReadOnly Property LastSelNode() As CATreeNode
        Get
            Return mLastSelTreeNode
        End Get
    End Property

    ''' <summary>
    ''' Only the text of Vybrat, Vlozit, Opravit, Odstranit and Button1 to Button3 can be changed.
    ''' The find, Obnovit and Exit buttons keep their text.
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
            Case eButtons.btnObnovit, eButtons.btnFind, eButtons.btnFindNext, 7, eButtons.btnExit
                'Do not care about it!
        End Select
    End Sub

    ''' <summary>
    ''' btnFind maps to cmdFindOn and btnFindNext to cmdFindOff. ShowControls overwrites these
    ''' states on its next run, so a host that wants them to last can reapply them from
    ''' OnAfterShowControls.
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
            Case eButtons.btnFind
                cmdFindOn.Enabled = enable
            Case eButtons.btnFindNext
                cmdFindOff.Enabled = enable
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
            Case 7
                'Do not care about it!
        End Select
    End Sub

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
            Case eButtons.btnFind
                cmdFindOn.Visible = visible
            Case eButtons.btnFindNext
                cmdFindOff.Visible = visible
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
            Case 7
                'Do not care about it!
        End Select
    End Sub

    ''' <summary>
    ''' Positions outside 0..9 are ignored. Otherwise the button lands on a 32-pixel grid: pos 3
    ''' gives Top 3*32+4 = 100 and TabIndex 5.
    ''' </summary>
    Public Sub ButtonPosition(ByVal button As eButtons, ByVal pos As Integer)
        Dim vTop As Integer
        Dim vTabIndex As Integer

        If Not (pos < 10 And pos >= 0) Then
            Exit Sub
        End If

        vTop = pos * 32 + 4
        vTabIndex = pos + 2
        Select Case button
            Case eButtons.btnVybrat
                cmdVybrat.Top = vTop
                cmdVybrat.TabIndex = vTabIndex
            Case eButtons.btnVlozit
                cmdVlozit.Top = vTop
                cmdVlozit.TabIndex = vTabIndex
            Case eButtons.btnOpravit
                cmdOpravit.Top = vTop
                cmdOpravit.TabIndex = vTabIndex
            Case eButtons.btnOdstranit
                cmdOdstranit.Top = vTop
                cmdOdstranit.TabIndex = vTabIndex
            Case eButtons.btnFind
                cmdFindOn.Top = vTop
                cmdFindOn.TabIndex = vTabIndex
            Case eButtons.btnFindNext
                cmdFindOff.Top = vTop
                cmdFindOff.TabIndex = vTabIndex
            Case eButtons.btnObnovit
                cmdObnovit.Top = vTop
                cmdObnovit.TabIndex = vTabIndex
            Case eButtons.btnExit
                cmdExit.Top = vTop
                cmdExit.TabIndex = vTabIndex
            Case eButtons.btnButton1
                cmdButton1.Top = vTop
                cmdButton1.TabIndex = vTabIndex
            Case eButtons.btnButton2
                cmdButton2.Top = vTop
                cmdButton2.TabIndex = vTabIndex
            Case eButtons.btnButton3
                cmdButton3.Top = vTop
                cmdButton3.TabIndex = vTabIndex
            Case 7
                'Do not care about it!
        End Select
    End Sub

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
            Case eButtons.btnFind
                cmdFindOn.TabIndex = tabIndex
            Case eButtons.btnFindNext
                cmdFindOff.TabIndex = tabIndex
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
            Case 7
                'Do not care about it!
        End Select
    End Sub

    ''' <summary>
    ''' Setting the height relays out the control at once. It only shows when neither MasterOnly nor
    ''' TreeOnly is set.
    ''' </summary>
    Public Property TreeHeight() As Integer
        Get
            Return mTreeHeight
        End Get
        Set(ByVal Value As Integer)
            mTreeHeight = Value
            ResizeControls()
        End Set
    End Property
    Public Sub RefreshControl()
        ShowControls(mEnableEdit)
    End Sub
    ''' <summary>
    ''' Replaces the mode and edit state, then redraws the buttons. SetPosition runs for any selRow
    ''' of 0 or more, including the default 0, and a negative selRow skips it.
    ''' </summary>
    Public Sub RefreshControl(ByVal pMod As eTreeDetailMod, Optional ByVal selRow As Integer = 0, Optional ByVal pEnableEdit As Boolean = False)
        mMod = pMod
        mEnableEdit = pEnableEdit
        ShowControls(mEnableEdit)
        If selRow >= 0 Then
            SetPosition(selRow)
        End If
    End Sub
    Public Property ZapnutyFind() As Boolean
        Get
            Return mZapnutyFind
        End Get
        Set(ByVal Value As Boolean)
            mZapnutyFind = Value
        End Set
    End Property
    Public ReadOnly Property NovyZaznam() As Boolean
        Get
            Return mNewRecord
        End Get
    End Property
    <Browsable(True), Description("Typ MasterOnly")> _
        Public Property MasterOnly() As Boolean
        Get
            Return mMasterOnly
        End Get
        Set(ByVal Value As Boolean)
            ' Changes the layout at once. In ResizeTreeFind MasterOnly wins over TreeOnly when
            ' both are True, and the edit commands then leave the buttons in browse mode.
            mMasterOnly = Value
            ResizeControls()
        End Set
    End Property

    <Browsable(True), Description("Typ TreeOnly")> _
        Public Property TreeOnly() As Boolean
        Get
            Return mTreeOnly
        End Get
        Set(ByVal Value As Boolean)
            mTreeOnly = Value
            ResizeControls()
        End Set
    End Property

    Public ReadOnly Property DataTree()
        Get
            Return Tree
        End Get
    End Property

    Public Property EnableMultiSelection()
        Get
            EnableMultiSelection = mEnableMultiSelection
        End Get
        Set(ByVal Value)
            mEnableMultiSelection = Value
        End Set
    End Property

    Public ReadOnly Property ButtonVybrat() As Button
        Get
            Return cmdVybrat
        End Get
    End Property

    Public ReadOnly Property ButtonOpravit() As Button
        Get
            Return cmdOpravit
        End Get
    End Property

    Public ReadOnly Property ButtonOdstranit() As Button
        Get
            Return cmdOdstranit
        End Get
    End Property

    Public ReadOnly Property ButtonZrusit() As Button
        Get
            Return cmdZrus
        End Get
    End Property
    Public ReadOnly Property ButtonVlozit() As Button
        Get
            Return cmdVlozit
        End Get
    End Property


#Region " Initialize "
    ''' <summary>
    ''' The three overloads differ only in the parameter type, and each does the same work: it
    ''' bounds the mode, starts a new SelectedRows list, clears the new-record flag and drops into
    ''' browse mode. A mode below 0 or above 255 is replaced by 0.
    ''' </summary>
    Public Sub Init(ByVal pMod As eTreeDetailMod, ByVal array As ArrayList)
        If pMod <= 255 And pMod >= 0 Then
            mMod = pMod
        Else : mMod = 0
        End If
        mSelectedRows = New ArrayList
        mNewRecord = False
        InitForm()
    End Sub

    Public Sub Init(ByVal pMod As eTreeDetailMod, ByVal table As DataTable)
        If pMod <= 255 And pMod >= 0 Then
            mMod = pMod
        Else : mMod = 0
        End If
        mSelectedRows = New ArrayList
        mNewRecord = False
        InitForm()
    End Sub

    Public Sub Init(ByVal pMod As eTreeDetailMod, ByVal dv As DataView)
        If pMod <= 255 And pMod >= 0 Then
            mMod = pMod
        Else : mMod = 0
        End If
        mSelectedRows = New ArrayList
        mNewRecord = False
        InitForm()
    End Sub

    '--------------------------------------------------------
    Private Sub InitForm()
        mZapnutyFind = False

        ' Ends in browse mode with find switched off, so cmdFindOff starts disabled even when
        ' modFilterEnabled is set.
        ShowControls(False)
    End Sub

    Private Sub EnableDetail(ByVal pEnableDetail As Boolean)
        RaiseEvent OnEnableDetail(pEnableDetail)
    End Sub
    ''' <summary>
    ''' Records the edit state, then sets every button, the tree and the detail area for that state
    ''' before raising OnAfterShowControls. Handlers of that event see the final states and can
    ''' override them.
    ''' </summary>
    Private Sub ShowControls(ByVal enableEdit As Boolean)
        mEnableEdit = enableEdit

        ' Edit mode: only Potvrd and Zrus stay usable, and the tree is locked so the selection
        ' cannot move under the record being edited.
        If enableEdit Then
            Tree.Enabled = False
            cmdButton1.Enabled = False
            cmdButton2.Enabled = False
            cmdButton3.Enabled = False

            cmdVybrat.Enabled = False
            cmdVlozit.Enabled = False
            cmdOpravit.Enabled = False
            cmdOdstranit.Enabled = False
            cmdFindOn.Enabled = False
            cmdFindOff.Enabled = False
            cmdObnovit.Enabled = False
            cmdExit.Enabled = False

            EnableDetail(True)

            cmdPotvrd.Enabled = True
            cmdZrus.Enabled = True

        Else
            cmdButton1.Enabled = True
            cmdButton2.Enabled = True
            cmdButton3.Enabled = True
            Tree.Enabled = True

            ' Browse mode first disables every flag-gated command, then enables back only those
            ' whose flag is set in mMod.
            cmdVybrat.Enabled = False
            cmdVlozit.Enabled = False
            cmdOpravit.Enabled = False
            cmdOdstranit.Enabled = False
            cmdFindOn.Enabled = False
            cmdFindOff.Enabled = False
            cmdObnovit.Enabled = True
            cmdExit.Enabled = True

            EnableDetail(False)

            cmdPotvrd.Enabled = False
            cmdZrus.Enabled = False

            If (mMod And eTreeDetailMod.modEditacia) = eTreeDetailMod.modEditacia Then
                cmdVlozit.Enabled = True
                cmdOpravit.Enabled = True
                cmdOdstranit.Enabled = True
            End If
            If (mMod And eTreeDetailMod.modVyber) = eTreeDetailMod.modVyber Then
                cmdVybrat.Enabled = True
            End If
            ' With filtering allowed, cmdFindOn is always enabled. cmdFindOff is enabled only
            ' while a find is active.
            If (mMod And eTreeDetailMod.modFilterEnabled) = eTreeDetailMod.modFilterEnabled Then
                If mZapnutyFind Then
                    cmdFindOn.Enabled = True
                    cmdFindOff.Enabled = True
                Else
                    ' pouzivatelske najdi
                    cmdFindOn.Enabled = True
                    cmdFindOff.Enabled = False
                End If
            End If
            ' These empty-tree checks run after the flag checks so they win. With no root node,
            ' Opravit, Odstranit and Vybrat stay disabled even when their flag is set.
            If (mMod And eTreeDetailMod.modEditacia) = eTreeDetailMod.modEditacia Then
                If Tree.Nodes.Count <= 0 Then
                    cmdOpravit.Enabled = False
                    cmdOdstranit.Enabled = False
                End If
            End If
            If (mMod And eTreeDetailMod.modVyber) = eTreeDetailMod.modVyber Then
                If Tree.Nodes.Count <= 0 Then
                    cmdVybrat.Enabled = False
                End If
            End If

        End If
        RaiseEvent OnAfterShowControls()
    End Sub

    ''' <summary>
    ''' Returns the tree's current SelectedNode, which is Nothing when no node is selected.
    ''' </summary>
    Public ReadOnly Property CurrentTreeNode() As CATreeNode
        Get
            If Tree.Nodes.Count >= 0 Then
                Return Tree.SelectedNode
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Passes Nothing to OnShowDetail when the tree has no root nodes, so the host can clear its
    ''' detail area.
    ''' </summary>
    Public Sub ShowDetail()
        If Tree.Nodes.Count > 0 Then
            RaiseEvent OnShowDetail(Tree.SelectedNode)
        Else
            RaiseEvent OnShowDetail(Nothing)
        End If
    End Sub

#End Region

#Region " events edit "
    Private Sub netTreeDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    'zrusClick
    Private Sub ZrusClick()
        ShowControls(False)
        RaiseEvent OnZrusit()
    End Sub
    Private Sub cmdZrus_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ZrusClick()
    End Sub
    ''' <summary>
    ''' The tree is enabled only while OnPotvrdit runs and is locked again afterwards. If the
    ''' handler sets pokracuj to False, the control stays in edit mode. OnAfterPotvrdit is raised
    ''' either way.
    ''' </summary>
    Private Sub PotvrditClick()

        Dim pokracuj As Boolean
        pokracuj = True

        Tree.Enabled = True
        RaiseEvent OnPotvrdit(mNewRecord, pokracuj)
        Tree.Enabled = False

        If pokracuj Then
            ShowControls(False)
        End If

        AfterCommand()
        RaiseEvent OnAfterPotvrdit()
    End Sub
    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PotvrditClick()
    End Sub

    Private Sub AfterCommand()

    End Sub

    Public Sub SetPosition(ByVal i As Long)

    End Sub

    Public Sub TreeFocus()
        Tree.Focus()
    End Sub

    ''' <summary>
    ''' A handler of OnBeforeOpravit can veto by setting pokracuj to False, and then nothing
    ''' changes. With MasterOnly set, OnOpravit is raised but the buttons stay in browse mode.
    ''' </summary>
    Public Sub OpravitClick()
        Dim pokracuj As Boolean
        pokracuj = True
        RaiseEvent OnBeforeOpravit(pokracuj)

        If pokracuj Then
            mNewRecord = False
            If Not mMasterOnly Then
                ShowControls(True)
            End If
            RaiseEvent OnOpravit()
        End If
    End Sub
    Private Sub cmdOpravit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OpravitClick()
    End Sub

    Public Sub OdstranitClick()
        RaiseEvent OnOdstranit()
        AfterCommand()
    End Sub
    Private Sub cmdOdstranit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OdstranitClick()
    End Sub

    ''' <summary>
    ''' True returns to browse mode and False enters edit mode, without raising any before/after
    ''' events.
    ''' </summary>
    Public Sub EnableMaster(ByVal enable As Boolean)
        If enable Then
            ShowControls(False)
            AfterCommand()
        Else
            ShowControls(True)
        End If
    End Sub
    '--------------------------------------------------------
    'vlozitClick
    Public Sub VlozitClick()
        Dim pokracuj As Boolean
        pokracuj = True

        RaiseEvent OnBeforeVlozit(pokracuj)

        If pokracuj Then
            mNewRecord = True

            If Not mMasterOnly Then
                ShowControls(True)
            End If
            RaiseEvent OnVlozit()
        End If
    End Sub

    ''' <summary>
    ''' Marks the record as new like VlozitClick, but raises the OnBeforeVlozitKopiou and
    ''' OnVlozitKopiou events instead. The Tree_KeyDown handler reaches it through Ctrl+K.
    ''' </summary>
    Public Sub VlozitKopiouClick()
        Dim pokracuj As Boolean
        pokracuj = True

        RaiseEvent OnBeforeVlozitKopiou(pokracuj)

        If pokracuj Then
            mNewRecord = True

            If Not mMasterOnly Then
                ShowControls(True)
            End If
            RaiseEvent OnVlozitKopiou()
        End If
    End Sub

    Private Sub cmdVlozit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        VlozitClick()
    End Sub

    Private Sub VybratClick()
        RaiseEvent OnVybrat()
        AfterCommand()
    End Sub
    Private Sub cmdVybrat_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        VybratClick()
    End Sub

    ''' <summary>
    ''' zapnutFind starts False, so find stays off unless a handler of OnFindOn sets it to True.
    ''' ShowControls then recomputes the find buttons, and the last selected node is reselected with
    ''' focus on the tree.
    ''' </summary>
    Private Sub FindOnClick()
        Dim zapnutFind As Boolean
        zapnutFind = False
        RaiseEvent OnFindOn(zapnutFind)
        mZapnutyFind = zapnutFind
        AfterCommand()
        ShowControls(False)
        If Not mLastSelTreeNode Is Nothing Then
            Tree.Focus()
            Tree.SelectedNode = mLastSelTreeNode
        End If
    End Sub
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FindOnClick()
    End Sub

    ''' <summary>
    ''' Here the default is the reverse: vypnutFind starts True, so find switches off unless a
    ''' handler sets it to False.
    ''' </summary>
    Private Sub FindOffClick()
        Dim vypnutFind As Boolean
        vypnutFind = True
        RaiseEvent OnFindOff(vypnutFind)
        mZapnutyFind = Not vypnutFind
        AfterCommand()
        ShowControls(False)
        ' After find is switched off, the next selection change restores the previously
        ' highlighted node to the tree's own background rather than to the color that node had
        ' when it was selected.
        mLastSelTreeNodeBackColor = Tree.BackColor
        If Not mLastSelTreeNode Is Nothing Then
            Tree.Focus()
            Tree.SelectedNode = mLastSelTreeNode
        End If
    End Sub
    Private Sub cmdFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FindOffClick()
    End Sub
    ''' <summary>
    ''' Picks one of three layouts. MasterOnly: full height, width minus the button column and 26
    ''' pixels, Potvrd/Zrus hidden. TreeOnly: the tree fills the control and every button shown here
    ''' is hidden. Otherwise: height from TreeHeight, width minus Panel1 and 10 pixels.
    ''' </summary>
    Private Sub ResizeTreeFind()
        Dim hTree, wTree As Integer
        If MasterOnly Then
            hTree = Me.Height
            wTree = Me.Width - cmdVybrat.Width - 16 - 10
            Panel1.Visible = True
            cmdZrus.Visible = False
            cmdPotvrd.Visible = False
            cmdVybrat.Visible = True
            cmdVlozit.Visible = True
            cmdOpravit.Visible = True
            cmdOdstranit.Visible = True
            cmdFindOn.Visible = True
            cmdFindOff.Visible = True

        ElseIf TreeOnly Then
            hTree = Me.Height
            wTree = Me.Width
            Panel1.Visible = False
            cmdZrus.Visible = False
            cmdPotvrd.Visible = False
            cmdVybrat.Visible = False
            cmdVlozit.Visible = False
            cmdOpravit.Visible = False
            cmdOdstranit.Visible = False
            cmdFindOn.Visible = False
            cmdFindOff.Visible = False
        Else
            hTree = mTreeHeight
            wTree = Me.Width - Panel1.Width - 10
            Panel1.Visible = True
            cmdZrus.Visible = True
            cmdPotvrd.Visible = True
            cmdVybrat.Visible = True
            cmdVlozit.Visible = True
            cmdOpravit.Visible = True
            cmdOdstranit.Visible = True
            cmdFindOn.Visible = True
            cmdFindOff.Visible = True

        End If
        Tree.Top = 0
        Tree.Height = hTree
        Tree.Width = wTree
    End Sub

    ''' <summary>
    ''' Puts the button column 8 pixels right of the tree. cmdFindOff and cmdExit sit 7 pixels right
    ''' of cmdFindOn and cmdObnovit. For example, a 600-wide control with a 120-wide Panel1 in the
    ''' default layout gives a tree 470 wide and buttons at Left 478.
    ''' </summary>
    Public Sub ResizeControls()

        ResizeTreeFind()

        cmdVybrat.Left = Tree.Width + 8
        cmdVlozit.Left = Tree.Width + 8
        cmdOpravit.Left = Tree.Width + 8
        cmdOdstranit.Left = Tree.Width + 8
        cmdFindOn.Left = Tree.Width + 8
        cmdFindOff.Left = cmdFindOn.Left + cmdFindOn.Width + 7
        cmdObnovit.Left = Tree.Width + 8
        cmdExit.Left = cmdObnovit.Left + cmdObnovit.Width + 7

        cmdButton1.Left = Tree.Width + 8
        cmdButton2.Left = Tree.Width + 8
        cmdButton3.Left = Tree.Width + 8

    End Sub

    Private Sub netMasterDetail_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeControls()
    End Sub
    ''' <summary>
    ''' Enter on a focused button runs the same action as clicking it. The key handlers below all
    ''' follow this pattern.
    ''' </summary>
    Private Sub cmdVybrat_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            VybratClick()
        End If
    End Sub
    Private Sub cmdVlozit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            VlozitClick()
        End If
    End Sub

    Private Sub cmdOpravit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            OpravitClick()
        End If
    End Sub

    Private Sub cmdOdstranit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            OdstranitClick()
        End If
    End Sub
    Private Sub cmdFind_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            FindOnClick()
        End If
    End Sub
    Private Sub cmdFindNext_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            FindOffClick()
        End If
    End Sub
    Private Sub cmdPotvrd_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            PotvrditClick()
        End If
    End Sub
    Private Sub cmdZrus_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ZrusClick()
        End If
    End Sub

    ''' <summary>
    ''' Focus goes back to the tree after the host's refresh handler has run.
    ''' </summary>
    Private Sub cmdObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnObnovit()
        Tree.Focus()
    End Sub
    Private Sub Tree_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tree.KeyPress
        ' Chr(27) is the Escape character, so pressing Escape in the tree raises OnKeyPressEscape.
        If e.KeyChar = Chr(27) Then
            RaiseEvent OnKeyPressEscape()
        End If
    End Sub
    ''' <summary>
    ''' Insert, Delete and Ctrl+K act only with modEditacia set and while the matching button is
    ''' enabled, so the keyboard follows the same rules as the buttons. Space is ignored.
    ''' </summary>
    Private Sub Tree_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Tree.KeyDown
        If e.KeyCode = Keys.Space Then
            Exit Sub
        End If
        ' Enter runs the double-click action but does not raise OnTreeNodeDoubleClick, which only
        ' a mouse double-click raises.
        If e.KeyCode = Keys.Enter Then
            TreeNodeDoubleClick()
            Exit Sub
        End If
        If e.KeyCode = Keys.Insert Then
            If (mMod And eTreeDetailMod.modEditacia) = eTreeDetailMod.modEditacia Then
                If cmdVlozit.Enabled Then
                    VlozitClick()
                End If
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.Delete Then
            If (mMod And eTreeDetailMod.modEditacia) = eTreeDetailMod.modEditacia Then
                If cmdOdstranit.Enabled Then
                    OdstranitClick()
                End If
            End If
            Exit Sub
        End If
        If e.Control = True And e.KeyCode = Keys.K Then
            If (mMod And eTreeDetailMod.modEditacia) = eTreeDetailMod.modEditacia Then
                If cmdVlozit.Enabled Then
                    VlozitKopiouClick()
                End If
            End If
            Exit Sub
        End If
    End Sub
#End Region

#Region " data tree "

    ''' <summary>
    ''' Returns False when the tree is empty or nothing ends up selected. If no Tag matches, the old
    ''' selection stays and the result tells whether that node happens to match.
    ''' </summary>
    Public Function FindTreeNode(ByVal TagValue As String) As Boolean
        ' recursive procedure passing all the nodes to check the node Tag == TagValue
        ' if yes then set the SelectedNode to this treenode and focus the tree
        Dim tn As CATreeNode
        If Tree.Nodes.Count = 0 Then Exit Function

        ' Every matching node becomes SelectedNode as it is found, so with duplicate tags the last
        ' match in depth-first order wins. Each change also fires AfterSelect, which raises
        ' OnShowDetail.
        For Each tn In Tree.Nodes
            ScanNode(tn, TagValue)
        Next
        If Not Tree.SelectedNode Is Nothing Then
            FindTreeNode = CBool(Tree.SelectedNode.Tag = TagValue)
        End If
        Tree.Focus()
    End Function

    Private Sub ScanNode(ByVal tn As CATreeNode, ByVal TagValue As String)
        Dim tTn As CATreeNode

        ' The search does not go below a matching node but carries on through that node's
        ' siblings.
        If tn.Tag = TagValue Then
            Tree.SelectedNode = tn
            Exit Sub
        End If

        For Each tTn In tn.Nodes
            ScanNode(tTn, TagValue)
        Next

    End Sub

    ''' <summary>
    ''' Selects the first root node, which raises AfterSelect and so OnShowDetail, then focuses the
    ''' tree. An empty tree is left alone.
    ''' </summary>
    Public Sub SetFirstNode()
        If Tree.Nodes.Count = 0 Then Exit Sub
        Tree.SelectedNode = Tree.Nodes.Item(0)
        Tree.Focus()
    End Sub

#End Region

#Region " Tree "
    ''' <summary>
    ''' modVyber takes priority. With it set, a double-click never starts editing, even when Vybrat
    ''' is disabled.
    ''' </summary>
    Private Sub TreeNodeDoubleClick()
        If (mMod And eTreeDetailMod.modVyber) = eTreeDetailMod.modVyber Then
            If cmdVybrat.Enabled Then
                VybratClick()
            End If
        ElseIf (mMod And eTreeDetailMod.modEditacia) = eTreeDetailMod.modEditacia Then
            If cmdOpravit.Enabled Then
                OpravitClick()
            End If
        End If
    End Sub
    ''' <summary>
    ''' OnTreeNodeDoubleClick is raised after the Vybrat or Opravit action and is raised even when
    ''' neither ran.
    ''' </summary>
    Private Sub Tree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tree.DoubleClick
        TreeNodeDoubleClick()
        RaiseEvent OnTreeNodeDoubleClick(Tree.SelectedNode)
    End Sub
#End Region

    Private Sub cmdButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnButton1()
    End Sub

    Private Sub cmdButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnButton2()
    End Sub

    Private Sub cmdButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnButton3()
    End Sub

    Private Sub cmdButton1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            RaiseEvent OnButton1()
        End If
    End Sub

    Private Sub cmdButton2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            RaiseEvent OnButton2()
        End If
    End Sub

    Private Sub cmdButton3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            RaiseEvent OnButton3()
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnExit()
    End Sub

    Private Sub cmdExit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            RaiseEvent OnExit()
        End If
    End Sub

    ''' <summary>
    ''' Before the selection moves, the old node gets back the color saved when it was selected.
    ''' </summary>
    Private Sub Tree_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Tree.BeforeSelect
        If Not (mLastSelTreeNode Is Nothing) Then
            mLastSelTreeNode.BackColor = mLastSelTreeNodeBackColor
        End If
    End Sub

    ''' <summary>
    ''' Saves the new node's own color before painting it LightGray, so BeforeSelect can restore
    ''' that color later.
    ''' </summary>
    Private Sub Tree_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree.AfterSelect
        mLastSelTreeNode = Tree.SelectedNode
        mLastSelTreeNodeBackColor = mLastSelTreeNode.BackColor
        mLastSelTreeNode.BackColor = System.Drawing.Color.LightGray
        ShowDetail()
    End Sub


#End Region
End Class
