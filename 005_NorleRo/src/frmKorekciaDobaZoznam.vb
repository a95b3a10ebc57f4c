' Shows a caller-supplied DataTable of personal number, name and date rows in a browse-detail
' grid, with an Export button that writes the table to an XLS file and an OK button that closes
' the dialog. The caller must set ModFormulara, Table and KodDoba before calling Init, which
' checks the database connection, builds the three column styles and initializes the grid. Form
' Load turns on the wait cursor and the grid's Load turns it off again. Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Imports ControlLib
Imports CalriTro

Public Class frmKorekciaDobaZoznam
    Inherits System.Windows.Forms.Form

    Private dbConn As CDBConnection = GlobalLib.DBConnection

    Public ModFormulara As eBrowseDetailMod
    Public Table As DataTable
    Public KodDoba As String
    Private mPaintPrvyKrat As Boolean = True

    Private mTransNumber As Int32
    Private mSavePoint As String = "frmKorekciaDobaZoznam"
    Private mExistujeSavePoint As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns True only when the connection is open and the grid has been set up; each failure
    ''' path shows message 110 and returns False.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colstyles As Collection
        Init = False

        [Global].JazykovaVerzia(Me)

        ' KodDoba is put into the label text here, so it must be set before Init runs.
        Label1.Text = CMsgText.TextMessage("282", KodDoba, "", "")

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            ' This exit and the one below happen before the wait cursor is set, so there is no
            ' cursor to restore.
            Exit Function
        End If

        If dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' A connection state other than Open or Closed, such as Connecting, reaches the Else
        ' branch, which also restores the default cursor.
        If dbConn.GetStateConn() = ConnectionState.Open Then
            ' colstyles is still unassigned here; NastavGrid creates it through its ByRef
            ' parameter.
            NastavGrid(colstyles)
            netBrowseDetail1.EnableMultiSelection = False
            ' inicializacia browsedetailu
            netBrowseDetail1.Init(ModFormulara, Table, colstyles)
            'nastav spodne buttony
            netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButton2, True)
            netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnButton2, "      Export")
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)

            netBrowseDetail1.Button2.Top = 4
            netBrowseDetail1.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            netBrowseDetail1.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            netBrowseDetail1.Button2.ImageList = Me.imlButtons
            netBrowseDetail1.Button2.ImageIndex = 0

            netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButtonOK, True)
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnButtonOK, True)
            netBrowseDetail1.ButtonOK.Top = 150
            ' With zero rows the Export button is disabled, so an empty table is never exported.
            If Table.Rows.Count > 0 Then
                netBrowseDetail1.Button2.Enabled = True
            Else
                netBrowseDetail1.Button2.Enabled = False
            End If
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End If
        Init = True

    End Function

    ''' <summary>
    ''' This resets the wait cursor that the form's Load handler set.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmKorekciaDobaZoznam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is taken from frmMain's resources rather than from this form's resources.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim tb As CDataGridAColumn
        tb = New CDataGridAColumn
        tb.MappingName = "OsCislo"
        tb.HeaderText = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        tb.Width = 110
        tb.NullText = ""
        colstyles.Add(tb)

        tb = New CDataGridAColumn
        tb.MappingName = "PriezviskoMeno"
        tb.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        tb.Width = 190
        tb.NullText = ""
        colstyles.Add(tb)

        tb = New CDataGridAColumn
        tb.MappingName = "DatKorekciaDoba"
        tb.HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
        tb.Width = 10
        tb.NullText = ""
        colstyles.Add(tb)
    End Sub

    Private Sub frmKorekciaDobaZoznam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'ak nacital data nemoze ich zavriet kym sa neodpoji
        If e.KeyCode = Keys.Escape Then
            If netBrowseDetail1.EnableEdit = False Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub NetBrowseDetail1_OnButton2() Handles netBrowseDetail1.OnButton2
        [Global].ExportTableToXLS(Me, "KorekcieDoby", Table, 0, 0, AddressOf ZobrazStlpce, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The translated header is returned through the ByRef NewS, not the function value. For
    ''' example, "OsCislo" upper-cases to "OSCISLO" and gets the translated "Osobné číslo". Names
    ''' that do not match pass through unchanged. The export calls the name column "Zamestnanec",
    ''' while the grid header uses the longer name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZVISKOMENO"
                NewS = GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "DATKOREKCIADOBA"
                NewS = GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case Else
                NewS = OldS
        End Select
    End Function
    ''' <summary>
    ''' Only the three grid columns are set visible in the export; every other column in Table gets
    ''' Zobrazit = False.
    ''' </summary>
    Private Function ZobrazStlpce(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "OSCISLO", "PRIEZVISKOMENO", "DATKOREKCIADOBA"
                Zobrazit = True
            Case Else
                Zobrazit = False
        End Select
    End Function

    Private Sub frmKorekciaDobaZoznam_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The flag limits grid focusing to the first paint, so later repaints do not take focus
        ' away from other controls.
        If mPaintPrvyKrat = True Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmkorekciadobazoznam.htm")
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes a form shown modally and tells the caller the choice was
    ''' confirmed; pokracuj is left unchanged.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        'bez wds
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
