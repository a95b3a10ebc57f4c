' Shows a matrix of predefined access definitions against access points, with each cell holding
' the zone assigned to that pair or "-" when there is none. Init must run before the form is
' shown, because it loads three tables through the shared connection into mTable. Init binds
' mTable to the grid, the Load handler hides the helper row and the ID column, and the two grid
' handlers colour the cells and draw rotated header captions. Export writes the same mTable to a
' spreadsheet.
Option Compare Text
Imports CalriTro
Imports NorleRo.CMsgText
Imports NorleRo.CGlobalFrm
Public Class frmPSPreddefPrehlad
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region


    ''' <summary>
    ''' Taken from GlobalLib when the form is constructed, so Init sees whatever connection existed
    ''' at that moment.
    ''' </summary>
    Dim dbConn As CDBConnection = GlobalLib.DBConnection

    Dim mTable As DataTable
    Dim mTableMA As DataTable
    Dim mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Set to True at the start of Init and cleared only when Init succeeds, so it stays True
    ''' whenever Init returns False.
    ''' </summary>
    Dim mInit As Boolean
    Dim hitRow As Integer = -1
    Dim hitColumn As Integer = -1
    Dim mToolTipGrid As New ToolTip()

    ''' <summary>
    ''' Returns False with message "110" when the connection is missing or closed. For any state
    ''' other than Open or Closed, it loads nothing and still returns True.
    ''' </summary>
    Public Function Init() As Boolean

        Dim rowDB As DataRow
        Dim rowDBS As DataRow
        Dim colDB As DataColumn
        Dim row As DataRow

        Dim CisOp As PSPreddefOp
        Dim CisDef As PSPreddefPasmaOp
        Dim i As Int32

        mInit = True
        [Global].JazykovaVerzia(Me)

        If (dbConn Is Nothing) Then
            MessageWDS("110", "", "", "")
            Return False
        End If

        If (dbConn.GetStateConn = ConnectionState.Closed) Then
            MessageWDS("110", "", "", "")
            Return False
        End If

        If (dbConn.GetStateConn = ConnectionState.Open) Then

            Try
                CisOp = New PSPreddefOp
                CisOp.Init(dbConn, False, "", "NazovDef ASC", False)
                CisOp.LoadData()

                Dim accessOp As New PSAccessOp
                accessOp.Init(dbConn, False, "", "IDMaster ASC, Access ASC", False)
                accessOp.LoadData()

                ' Rows come ordered by IDMaster and then Access, so the matrix columns follow that
                ' order after the two fixed columns.
                mTableMA = accessOp.cisDataTable

                mTable = New DataTable

                mTable.Columns.Add("IDDef", GetType(System.String))
                mTable.Columns(0).Caption = "ID"
                mTable.Columns.Add("NazovDef", GetType(System.String))
                mTable.Columns(1).Caption = "Názov prístupu"

                Dim df1 As DataRow
                Dim rowS As DataRow

                i = 2

                For Each rowS In mTableMA.Rows
                    ' The column key is "IDMaster|Access", for example "3|1" when IDMaster is 3
                    ' and Access is 1. A repeated pair makes Columns.Add throw, which the Catch
                    ' below turns into a False result.
                    mTable.Columns.Add(rowS.Item("IDMaster") & "|" & rowS.Item("Access"), GetType(System.String))
                    mTable.Columns(i).Caption = rowS.Item("IDMaster") & "|" & rowS.Item("Access") & "  " & rowS.Item("NazovAccess")
                    i = i + 1
                Next

                ' This first row repeats the captions of the access columns and leaves ID and name
                ' empty. The Load handler hides it in the grid.
                df1 = mTable.NewRow

                For i = 2 To mTable.Columns.Count - 1
                    df1.Item(i) = mTable.Columns(i).Caption
                Next

                mTable.Rows.Add(df1)

                CisDef = New PSPreddefPasmaOp
                CisDef.Init(dbConn, False, "", "IDMaster ASC, Access ASC", False)
                CisDef.LoadData("SELECT * FROM psPreddefPasma left join psTimezone on (psPreddefPasma.IDTZ = psTimezone.IDTZ)")

                For Each rowDBS In CisOp.cisDataTable.Rows

                    row = mTable.NewRow

                    ' Each cell starts as "-", meaning no zone is assigned. CellFormatting paints
                    ' those cells red.
                    For Each colDB In mTable.Columns
                        row.Item(colDB.ColumnName) = "-"
                    Next
                    row.Item("IDDEF") = rowDBS.Item("IDDEF")
                    row.Item("NazovDef") = rowDBS.Item("NazovDef")

                    ' Only the zone rows belonging to this definition are taken. A row whose
                    ' IDMaster|Access pair has no column is skipped rather than creating a new
                    ' one.
                    For Each rowDB In CisDef.cisDataTable.Select("IDDEF=" & rowDBS.Item("IDDEF"))
                        If mTable.Columns.Contains(rowDB.Item("IDMaster") & "|" & rowDB.Item("Access")) Then
                            row.Item(rowDB.Item("IDMaster") & "|" & rowDB.Item("Access")) = rowDB.Item("PCZona")
                        End If
                    Next
                    mTable.Rows.Add(row)
                Next

                ' The grid columns follow mTable's order, so indices 0 and 1 are always the ID and
                ' name columns used below.
                DataGridView1.DataSource = mTable

                ' A 200-pixel header leaves room for the vertical captions drawn in CellPainting.
                If DataGridView1.Columns.Count > 0 Then
                    DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                    DataGridView1.ColumnHeadersHeight = 200
                Else
                    DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                End If

                DataGridView1.Columns.Item(0).Width = 20
                DataGridView1.Columns.Item(1).Width = 150

                DataGridView1.Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView1.Columns.Item(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                DataGridView1.Columns(0).HeaderCell.Value = "ID"
                DataGridView1.Columns(1).HeaderCell.Value = "Názov prístupu"

                For i = 2 To DataGridView1.Columns.Count - 1

                    DataGridView1.Columns.Item(i).Width = 20
                    DataGridView1.Columns.Item(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next

            Catch ex As CDSException
                MessageException(ex)
                Return False
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Me.Name + "-InitDoby"))
                Return False
            End Try

        End If
        mInit = False
        Return True

    End Function

    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Affects only data rows and access columns. A "-" cell is red and any assigned zone is
        ' green.
        If (e.RowIndex >= 0 AndAlso e.ColumnIndex > 1) Then

            If e.Value = "-" Then
                e.CellStyle.BackColor = Color.Red
            Else
                e.CellStyle.BackColor = Color.Green
            End If
        End If
    End Sub

    Private Sub dataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting

        ' Header cells of the access columns are redrawn by hand. The origin moves to the cell's
        ' bottom-left corner and is rotated 270 degrees, so the caption reads bottom to top. The
        ' transform is reset so later cells paint normally, and Handled stops the default header
        ' text.
        If e.RowIndex = -1 AndAlso e.ColumnIndex > 1 Then
            e.PaintBackground(e.CellBounds, True)
            e.Graphics.TranslateTransform(e.CellBounds.Left, e.CellBounds.Bottom)
            e.Graphics.RotateTransform(270)
            e.Graphics.DrawString(mTable.Columns(e.ColumnIndex).Caption, e.CellStyle.Font, Brushes.Black, 5, 5)
            e.Graphics.ResetTransform()
            e.Handled = True
        End If

    End Sub

    Private Sub frmPSZamPreedef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The window icon comes from frmMain's resources.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        DataGridView1.CurrentCell = Nothing
        ' Rows(0) is the caption row added in Init, so this line expects Init to have loaded the
        ' table already.
        DataGridView1.Rows(0).Visible = False
        DataGridView1.Columns(0).Visible = False


    End Sub

    ''' <summary>
    ''' Calls CreateCisObj late-bound on whatever object is passed. Any exception is reported and
    ''' turned into False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            NewObj = CisOp.CreateCisObj(o)

            Return True
        Catch ex As CDSException
            MessageException(ex)
            Return False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmCreateCisObj"))
            Return False
        End Try

    End Function

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim NazovS As String = "PrehladPristupov"
        ' Exports mTable as it stands, including the caption row and the ID column that the grid
        ' hides.
        ExportTableToXLS(Me, NazovS, mTable, 0, 0, Nothing, Nothing, Nothing, TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub


End Class
