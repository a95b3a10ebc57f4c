' Loads a filtered set of records through a CalriTro.PrerusenieOp and shows them in an editable
' grid. It adds a "PC" column that numbers the rows 1..n in PoradCislo order. The up and down
' buttons swap the PC values of neighbouring rows, re-sort the table by PC and rebind the grid.
' Saving writes each row's PC back through OpravaPoradCislo, keyed by KodPrerus. Init must succeed
' before the buttons are used, because they rely on mCisM and mTableM. The Frm* transaction
' helpers wrap dbConn calls: each reports any exception through CGlobalFrm.MessageException and
' returns False.
Partial Class frmPreruseniaPoradie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column index handed to SetAutoColWidth on first paint; NazovPrerus is the column NastavGrid
    ''' gives a nominal width of 2.
    ''' </summary>
    Const cAutoCol As Integer = 2

    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As CalriTro.PrerusenieOp
    Private mTableM As DataTable
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Holds the handle returned by TransBegin; commit and rollback do nothing while it is -1 or
    ''' lower, and a successful rollback sets it back to -1.
    ''' </summary>
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmPreruseniaPoradie"
    ''' <summary>
    ''' Stores the result of TransSave for mSavePoint; FrmTransRollBackToSave acts only when it is
    ''' True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Returns True only when the data loads and the grid is bound; a missing or closed connection,
    ''' or a load exception, shows a message and leaves the result False.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", _
       Optional ByVal SearchValue As String = "") As Boolean
        Dim colstyles As Collection
        Dim Filter, order As String

        Init = False

        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If


        ' Lets pending window messages run before the wait cursor is set;
        ' frmPreruseniaPoradie_Load also sets it, and netBrowseDetail1_Load clears it.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        mCisM = New CalriTro.PrerusenieOp

        ' Keeps rows whose TypPrerus is not '0' and whose PrichodAN is 0, sorted ascending by
        ' PoradCislo so the PC numbering below follows the stored order.
        Filter = "TypPrerus <>" & "'" & "0" & "'" & " And PrichodAN = 0"
        order = "PoradCislo" & " ASC"
        mCisM.TableName = "dsPrerusenie"
        mCisM.Init(dbConn, False, Filter, order, False)

        ' Checks the connection again before loading and reports the same message if it is no
        ' longer open.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Exit Function
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "Init"))
                Cursor.Current = Cursors.Default
                Exit Function
            End Try
            ' PC is numbered by row position, so rows with PoradCislo 5, 9 and 12 get PC 1, 2 and
            ' 3. Up/down depend on row index matching PC order.
            mTableM.Columns.Add("PC", GetType(Short))
            Dim i As Int32
            For i = 1 To mTableM.Rows.Count
                mTableM.Rows(i - 1)("PC") = i
            Next
            ' Fills colstyles through ByRef before the grid is initialised with it.
            NastavGrid(colstyles)

            ' Single selection keeps GetGridPosition pointing at exactly one row for the up/down
            ' swap.
            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableM, colstyles)
        Else
            CMsgText.MessageWDS("110")
            Cursor.Current = Cursors.Default
            Exit Function
        End If
        Init = True
    End Function
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmPreruseniaPoradie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the five column styles in display order; every header except "P.č." goes through
    ''' PrelozTextSlovnik.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim BrowseColumn As ControlLib.CDataGridAColumn
        BrowseColumn = New ControlLib.CDataGridAColumn
        BrowseColumn.MappingName = "PC"
        BrowseColumn.HeaderText = "P.č."
        BrowseColumn.Width = 30
        BrowseColumn.NullText = ""
        colstyles.Add(BrowseColumn)
        BrowseColumn = New ControlLib.CDataGridAColumn
        BrowseColumn.MappingName = "KodPrerus"
        BrowseColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód preruš.")
        BrowseColumn.Width = 80
        BrowseColumn.NullText = ""
        colstyles.Add(BrowseColumn)
        BrowseColumn = New ControlLib.CDataGridAColumn
        BrowseColumn.MappingName = "NazovPrerus"
        BrowseColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia pre aplikáciu")
        BrowseColumn.Width = 2
        BrowseColumn.NullText = ""
        colstyles.Add(BrowseColumn)
        BrowseColumn = New ControlLib.CDataGridAColumn
        BrowseColumn.MappingName = "SkratkaPrerus"
        BrowseColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka pre tlač")
        BrowseColumn.Width = 110
        BrowseColumn.NullText = ""
        colstyles.Add(BrowseColumn)
        BrowseColumn = New ControlLib.CDataGridAColumn
        BrowseColumn.MappingName = "PoradCislo"
        BrowseColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Pôvodné p.č.")
        BrowseColumn.Width = 100
        BrowseColumn.NullText = ""
        colstyles.Add(BrowseColumn)
    End Sub
    ''' <summary>
    ''' Late-bound call on CisOp; NewObj is set only when CreateCisObj does not throw.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmCreateCisObj"))
            Return False
        End Try
    End Function    ' FrmCreateCisObj
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmTransBegin"))
            Return False
        End Try
    End Function    ' FrmTransBegin
    Private Function FrmTransCommit() As Boolean
        ' With no open transaction handle it exits, returning the default False.
        If mTransNumber <= -1 Then Exit Function
        Try
            dbConn.TransCommit(mTransNumber)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmTransCommit"))
            Return False
        End Try
    End Function    ' FrmTransCommit
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber <= -1 Then Exit Function
        Try
            dbConn.TransRollBack(mTransNumber)
            mTransNumber = -1
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmTransRollBack"))
            Return False
        End Try
    End Function    ' FrmTransRollBack
    ''' <summary>
    ''' Any savepoint left by an earlier call is replaced, because mExistujeSavePoint takes whatever
    ''' TransSave returns.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function    'FrmMakeTransSavePoint
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint = False Then Exit Function
        Try
            dbConn.TransRollBackToSave(mSavePoint)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FrmTransRollBackToSave"))
            Return False
        End Try
    End Function    'FrmTransRollBackToSave
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            ' The wrapped exception is tagged "FLR", not the method name.
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FLR"))
            Return False
        End Try
    End Function    ' FrmLockRecord
    ''' <summary>
    ''' Example: the selected row is at index 3 with PC 4 and the row above has PC 3. After the swap
    ''' the sort moves it to index 2, and the selection follows it. Row 0 cannot move up.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Dim riadok, start, hodnotaPC As Integer
        riadok = netBrowseDetail1.GetGridPosition
        If riadok = 0 Then
            Exit Sub
        End If
        ' Binding is suspended while the two PC values change; SetDataBinding later attaches the
        ' newly sorted table.
        netBrowseDetail1.SuspendBinding()
        hodnotaPC = mTableM.Rows(riadok)("PC")
        start = mTableM.Rows(riadok - 1)("PC")
        mTableM.Rows(riadok)("PC") = start
        mTableM.Rows(riadok - 1)("PC") = hodnotaPC

        ' mTableM now refers to the table returned by the sort, and cmdUlozit_Click reads that
        ' table when saving.
        mTableM = CalriTro.CGlobalLibrary.TriedenieTableCezDV(mTableM, "PC asc")
        netBrowseDetail1.SetDataBinding(mTableM)
        netBrowseDetail1.SetGridPosition(riadok - 1)
    End Sub

    ''' <summary>
    ''' Mirror of cmdUp_Click: the last row cannot move down, and the selection moves to riadok + 1.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Dim riadok, start, hodnotaPC As Integer
        riadok = netBrowseDetail1.GetGridPosition
        If riadok = mTableM.Rows.Count - 1 Then
            Exit Sub
        End If
        netBrowseDetail1.SuspendBinding()
        hodnotaPC = mTableM.Rows(riadok)("PC")
        start = mTableM.Rows(riadok + 1)("PC")
        mTableM.Rows(riadok)("PC") = start
        mTableM.Rows(riadok + 1)("PC") = hodnotaPC

        mTableM = CalriTro.CGlobalLibrary.TriedenieTableCezDV(mTableM, "PC asc")
        netBrowseDetail1.SetDataBinding(mTableM)
        netBrowseDetail1.SetGridPosition(riadok + 1)
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the modal form without saving.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        Dim i As Int32

        Cursor.Current = Cursors.WaitCursor
        Dim chyba As Boolean = False
        Try
            ' The call with an empty code and 0 must succeed before any row is written. The rows
            ' are then written in PC order, and the loop stops at the first False.
            If mCisM.OpravaPoradCislo("", 0) = False Then
                chyba = True
            Else
                For i = 0 To mTableM.Rows.Count - 1
                    If mCisM.OpravaPoradCislo(mTableM.Rows(i)("KodPrerus"), mTableM.Rows(i)("PC")) = False Then
                        chyba = True
                        Exit For
                    End If
                Next i
            End If
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "cmdUlozit_Click"))
            chyba = True
        End Try
        If chyba = False Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Column widths are fitted only on the first paint, once the grid has its size.
    ''' </summary>
    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        netBrowseDetail1.SetAutoColWidth(cAutoCol, False)
    End Sub
End Class
