' Shows a grid of dates and calendar codes from a caller-supplied DataTable, with Excel export and
' an OK button. The caller sets ModFormulara, Table and KodDoba, then calls Init, which checks the
' shared connection, builds two column styles, binds the grid and hides its edit and filter
' buttons. Export passes two callbacks that choose which columns are exported and what their
' headers say. Option Compare Text makes string comparisons here case-insensitive, which the
' column-name Select Case blocks rely on.
Option Compare Text

Imports System.Data.SqlClient
Imports CalriTro
Imports CalriTro.CDBConnection
Imports CalriTro.CMsgText
Imports ControlLib.eBrowseDetailMod
Imports ControlLib.netBrowseDet
Imports CalriTro.Main
Imports NorleRo.CGlobalFrm
Imports ControlLib


Partial Public Class frmDobyVKal
    Inherits System.Windows.Forms.Form

    Public ModFormulara As eBrowseDetailMod
    Public Table As DataTable
    ''' <summary>
    ''' Taken from the global library when the form is constructed, so Init sees whichever
    ''' connection existed at that moment.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Inserted into message 281 for the label, so it must be assigned before Init.
    ''' </summary>
    Public KodDoba As String

    ''' <summary>
    ''' Cleared after the first paint, so grid focus is forced only once.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmDobyVKal"
    Private mExistujeSavePoint As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns False, after showing message 110, when the connection is missing or closed;
    ''' otherwise it binds the grid and returns True.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Dim Ret As Boolean = False
        Main.Global.JazykovaVerzia(Me)

        Label1.Text = CMsgText.TextMessage("281", KodDoba)

        ' The Nothing test comes first so GetStateConn is never called on a missing connection.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        ' Pending window messages are processed before the wait cursor is set; the grid's Load
        ' handler restores the cursor.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        '--- Naplnenie netBrowseDetail komponentu

        If dbConn.GetStateConn = ConnectionState.Open Then

            Dim ColStyles As Collection

            ' ColStyles is passed ByRef and NastavGrid creates the Collection, so it needs no
            ' value beforehand.
            NastavGrid(ColStyles)

            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, Table, ColStyles)

            '--- Skrytie buttonov

            netBrowseDetail1.ButtonVisible(eButtons.btnVlozit, False)
            netBrowseDetail1.ButtonVisible(eButtons.btnOpravit, False)
            netBrowseDetail1.ButtonVisible(eButtons.btnOdstranit, False)
            netBrowseDetail1.ButtonVisible(eButtons.btnFilterOn, False)

            '--- Button "Export" XLS

            netBrowseDetail1.ButtonVisible(eButtons.btnButton2, True)
            netBrowseDetail1.ButtonText(eButtons.btnButton2, "      Export")
            netBrowseDetail1.ButtonEnable(eButtons.btnButton2, True)
            netBrowseDetail1.Button2.Top = 4
            netBrowseDetail1.Button2.TextAlign = ContentAlignment.MiddleCenter
            netBrowseDetail1.Button2.ImageAlign = ContentAlignment.MiddleLeft
            netBrowseDetail1.Button2.ImageList = imlButtons
            netBrowseDetail1.Button2.ImageIndex = 0 'xls export obrazok

            netBrowseDetail1.ButtonVisible(eButtons.btnButtonOK, True)
            netBrowseDetail1.ButtonEnable(eButtons.btnButtonOK, True)
            netBrowseDetail1.ButtonOK.Top = 150

            ' Export is offered only when there are rows; an empty table leaves Button2 disabled.
            If Table.Rows.Count > 0 Then
                netBrowseDetail1.Button2.Enabled = True
            Else
                netBrowseDetail1.Button2.Enabled = False
            End If

        Else
            CMsgText.MessageWDS("110")
            Cursor.Current = Cursors.Default
            Return False
        End If

        Ret = True
        Return Ret

    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        ' Resets the wait cursor set in the form's Load and in Init once the grid has loaded.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmDobyVKal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resFrmMain As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resFrmMain.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Defines the two visible grid columns, mapped by DataTable column name; NullText shows nulls
    ''' as blanks.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection

        '--- Dátum

        Dim ColStyle As New CDataGridAColumn
        ColStyle.MappingName = "DatVRoku"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum")
        ColStyle.Width = 80
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        '--- Kód kalendára

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "KodKal"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód kalendára")
        ColStyle.Width = 100
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

    End Sub

    Private Sub frmDobyVKal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then

            ' Escape closes the form only when the grid is not in edit mode.
            If Not netBrowseDetail1.EnableEdit Then Me.Close()

        ElseIf e.KeyCode = Keys.F1 Then

            ZobrazPomoc()

        End If

    End Sub

    '*-- Export Xls
    Private Sub NetBrowseDetail1_OnButton2() Handles netBrowseDetail1.OnButton2

        ' Exports Table as xls under the name DobaVKal, with ZobrazStlpce deciding column
        ' visibility and NazovStlpca supplying header text.
        CGlobalFrm.ExportTableToXLS(Me, "DobaVKal", Table, 0, 0, AddressOf ZobrazStlpce, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Replaces a known column name with the same translated header the grid uses; any other name
    ''' is passed through unchanged.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Dim val As String = OldS.ToUpper
        Select Case val
            Case "DATVROKU"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum")
            Case "KODKAL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód kalendára")
            Case Else
                NewS = OldS
        End Select
    End Function

    Private Function ZobrazStlpce(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Dim val As String = Col.ToUpper
        Select Case val
            ' Because of Option Compare Text, "KodKal" matches the uppercased "KODKAL", so exactly
            ' these two columns are exported and the rest are hidden.
            Case "DATVROKU", "KodKal"
                Zobrazit = True
            Case Else
                Zobrazit = False
        End Select

    End Function

    Private Sub frmDobyVKal_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' The grid cannot take focus before the form is drawn, so focus is given on the first
        ' paint.
        If mPaintPrvyKrat Then

            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False

        End If

    End Sub

    Private Sub ZobrazPomoc()

        ' Opens the form's topic inside the application's help file.
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmdobyvkal.htm")

    End Sub

    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        ' Setting DialogResult closes a form shown with ShowDialog and reports OK to the caller.
        Me.DialogResult = DialogResult.OK

    End Sub
End Class
