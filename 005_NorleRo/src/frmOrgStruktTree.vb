' Shows the organisational structure as a tree and, for the unit chosen in it, lists that unit's
' employees in a grid. Init checks the shared connection, loads all org units ordered by code,
' sets up both controls and builds the tree. A unit's parent is found by code prefix, so "1203"
' goes under "120" if that code is loaded, else under "12". Each tree node keeps its unit code in
' Tag, and the tree's OnShowDetail event passes that code to VyplnZam, which reloads the employee
' grid filtered by it. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Option Explicit On 

Imports System.Windows.Forms.Form
Imports CalriTro

Public Class frmOrgStruktTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers set this before Init, which copies it into mWhereString and passes it to the
    ''' org-structure loader as its filter.
    ''' </summary>
    Public WhereString As String

    ''' <summary>
    ''' Taken when the form is created; Init refuses to run if it is Nothing or not open.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection

    'Zaevidovane ciselniky
    Private mCisM As OrgStruktOp
    ''' <summary>
    ''' Loaded org units; their rows drive both the tree nodes and the parent lookup in
    ''' VratNadradeny.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String      'preddefinovana podmienka 
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean

    Private mPaintPrvyKrat As Boolean = True

    Private mCisD As ZamestnanecOp
    ''' <summary>
    ''' Starts as an empty table so the grid can be initialized before any unit is selected;
    ''' VyplnZam replaces it on each selection.
    ''' </summary>
    Private mTableD As New DataTable

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Returns True only when the connection is open and the org units loaded; every early exit
    ''' leaves the False set on the first line as the result.
    ''' </summary>
    Public Function Init() As Boolean

        Dim tmpcolstyles As Collection

        Init = False

        Main.[Global].JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New OrgStruktOp
        mWhereString = WhereString
        mCisM.TableName = "dsOrgStrukt"
        mCisM.Init(dbConn, False, mWhereString, "KodOrg ASC", False)

        mCisD = New ZamestnanecOp
        mCisD.TableName = "dsZamestnanec"
        mCisD.Init(dbConn, False, "", "", False)

        ' Checked again because only the Open state lets loading proceed; any other state shows
        ' the same message.
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Exit Function
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name + "-Init"))
                Cursor.Current = Cursors.Default
                Exit Function
            End Try
            ' NastavGridZam creates tmpcolstyles through its ByRef parameter, so it must run
            ' before the grid Init that consumes it.
            NastavGridZam(tmpcolstyles)
            netBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modZobraz, mTableD, tmpcolstyles)
            ' The tree control gets the master table before ZobrazStrom fills its nodes; expanding
            ' and selecting the first node come last, once all nodes exist.
            NetTreeDetail1.Init(ControlLib.eTreeDetailMod.modZobraz, mTableM)
            ZobrazStrom()
            NetTreeDetail1.RefreshControl()
            NetTreeDetail1.DataTree.ExpandAll()
            NetTreeDetail1.SetFirstNode()

        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        Init = True

    End Function

    ''' <summary>
    ''' Rows arrive sorted by KodOrg ascending, and a code sorts before every code it prefixes, so a
    ''' parent node is already in the tree when its children are added. A row whose parent node
    ''' cannot be found is left out, as VytvorListStromu just returns False. BeginUpdate and
    ''' EndUpdate stop the control repainting for each node.
    ''' </summary>
    Private Function ZobrazStrom()


        NetTreeDetail1.DataTree.BeginUpdate()
        NetTreeDetail1.DataTree.Nodes.Clear()
        With mTableM
            Dim tmpOrg As OrgStrukt
            Dim i As Int32
            Dim nadradeny As String

            For i = 0 To .Rows.Count - 1
                tmpOrg = CType(mCisM.CreateCisObj(.Rows(i)), OrgStrukt)

                nadradeny = VratNadradeny(tmpOrg.KodOrg)
                If nadradeny = "" Then
                    VytvorKorenStromu(tmpOrg)
                Else
                    VytvorListStromu(tmpOrg, nadradeny)
                End If
            Next
        End With

        NetTreeDetail1.DataTree.EndUpdate()
    End Function

    Private Function VytvorKorenStromu(ByVal Prvok As OrgStrukt) As Boolean

        Dim tn As New ControlLib.CATreeNode
        VyplnTreeNode(tn, Prvok)
        NetTreeDetail1.DataTree.Nodes.Add(tn)

        Return True

    End Function

    Private Function VytvorListStromu(ByVal Prvok As OrgStrukt, ByVal nadradeny As String) As Boolean

        Dim TreeNode As ControlLib.CATreeNode
        For Each TreeNode In NetTreeDetail1.DataTree.Nodes
            If BuiltNode(TreeNode, Prvok, nadradeny) Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Depth-first search of a node and its descendants for the one whose Tag equals the parent
    ''' code; the first match gets the new child, and True ends the search in every caller.
    ''' </summary>
    Private Function BuiltNode(ByVal sTreeNode As ControlLib.CATreeNode, ByVal Prvok As OrgStrukt, ByVal nadradeny As String) As Boolean

        Dim Nod As New ControlLib.CATreeNode
        Dim found As Boolean = False

        If sTreeNode.Tag = nadradeny Then
            VyplnTreeNode(Nod, Prvok)
            sTreeNode.Nodes.Add(Nod)
            found = True
            Return True
        ElseIf Not found Then
            For Each Nod In sTreeNode.Nodes
                If BuiltNode(Nod, Prvok, nadradeny) Then
                    Return True
                End If
            Next
            Return False
        End If

    End Function

    Private Sub VyplnTreeNode(ByRef tn As ControlLib.CATreeNode, ByVal Prvok As OrgStrukt)
        tn.Text = Prvok.KodOrg & " - " & Prvok.NazovOrg
        ' Tag holds the bare code, which BuiltNode matches against parent codes and OnShowDetail
        ' passes to VyplnZam.
        tn.Tag = Prvok.KodOrg
        tn.Aktualny = True
        tn.PreVyber = True
    End Sub

    ''' <summary>
    ''' Maps a kind letter in either case to an image index: M to 0, B to 1, E to 2; any other value
    ''' gives -1.
    ''' </summary>
    Private Function IndexImg(ByVal Druh As String) As Int32
        Select Case Druh.ToUpper
            Case "M"
                Return 0
            Case "B"
                Return 1
            Case "E"
                Return 2
        End Select
        Return -1
    End Function

    ''' <summary>
    ''' Tries prefixes from the longest proper one down, scanning every loaded row for each, so the
    ''' nearest loaded ancestor wins. For "1203" it checks "120", then "12", then "1"; if none is a
    ''' loaded code it returns an empty string, which ZobrazStrom treats as a root.
    ''' </summary>
    Private Function VratNadradeny(ByVal KodOrg As String) As String
        Dim i As Int32
        For i = Len(KodOrg) To 1 Step -1
            Dim tmpKod As String = Mid(KodOrg, 1, i - 1)
            Dim j As Int32
            With mTableM
                For j = 0 To .Rows.Count - 1
                    If mTableM.Rows(j).Item("KodOrg") = tmpKod Then
                        Return tmpKod
                    End If
                Next
            End With
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Builds the three grid columns with translated headers and fixed widths; the caller's
    ''' variable receives the new Collection through ByRef.
    ''' </summary>
    Private Sub NastavGridZam(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim tmpcolstyle As New ControlLib.CDataGridAColumn

        With tmpcolstyle
            .MappingName = "OsCislo"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            .Width = 80
        End With

        colstyles.Add(tmpcolstyle)

        tmpcolstyle = New ControlLib.CDataGridAColumn

        With tmpcolstyle
            .MappingName = "Priezvisko"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko", "")
            .Width = 150
        End With

        colstyles.Add(tmpcolstyle)

        tmpcolstyle = New ControlLib.CDataGridAColumn

        With tmpcolstyle
            .MappingName = "Meno"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Meno", "")
            .Width = 65
        End With

        colstyles.Add(tmpcolstyle)

    End Sub

    Private Sub VyplnZam(ByVal kodorg As String)

        Cursor.Current = Cursors.WaitCursor
        netBrowseDetail1.WarningHide()
        If kodorg <> "" Then
            ' Doubling single quotes keeps the code one string literal in the filter, e.g. O'K
            ' becomes KodOrg = 'O''K'.
            mCisD.WhereString = " KodOrg = '" & kodorg.Replace("'", "''") & "'"
        Else
            ' A condition no row satisfies, so the grid is emptied.
            mCisD.WhereString = "0=1"
        End If

        Try
            ' Binding is suspended while the table is reloaded and rebound; on failure the grid's
            ' warning is shown instead.
            netBrowseDetail1.SuspendBinding()
            mCisD.cisDataTable = Nothing
            mCisD.LoadData()
            mTableD = mCisD.cisDataTable
            netBrowseDetail1.SetDataBinding(mTableD)
            netBrowseDetail1.SetLastColWidth()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            netBrowseDetail1.WarningShow()
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name + "-VyplnZam"))
            netBrowseDetail1.WarningShow()
        End Try

        ' Cursor and grid position are reset whether or not loading succeeded.
        Cursor.Current = Cursors.Default
        netBrowseDetail1.SetGridPosition(0)

    End Sub

    Private Sub NetTreeDetail1_OnShowDetail(ByVal SelectedNode As ControlLib.CATreeNode) Handles NetTreeDetail1.OnShowDetail

        ' A missing node empties the grid; a selected node loads employees only when the org table
        ' has rows.
        If Not SelectedNode Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                VyplnZam(CType(SelectedNode.Tag, String))
            End If
        Else
            VyplnZam("")
        End If
    End Sub
End Class
