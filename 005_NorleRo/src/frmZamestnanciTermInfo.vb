' Shows a read-only grid of terminals for an employee in a dialog. The caller fills TableTerm
' first and then calls Init. Init localizes the form, builds the column styles and binds the grid
' in display mode. On the first paint the grid's last column width is set. The Cancel button
' closes the dialog with DialogResult.Cancel.
Imports CalriTro
Imports ControlLib
Imports System.Data.SqlClient

Partial Public Class frmZamestnanciTermInfo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Data source for the grid. It must be assigned before Init, because Init passes it straight
    ''' to gridTerm.Init.
    ''' </summary>
    Public TableTerm As DataTable

    ''' <summary>
    ''' Makes the Paint handler call SetLastColWidth only once, on the first paint after the grid is
    ''' laid out.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    Private mInit As Boolean

    ''' <summary>
    ''' Returns False after any exception has been reported to the user, and True once the grid is
    ''' bound. mInit stays True while the setup runs.
    ''' </summary>
    Public Function Init() As Boolean

        mInit = True
        [Global].JazykovaVerzia(Me)
        Try
            Dim colstyles As Collection

            ' colstyles starts as Nothing; NastavGridTerm receives it ByRef and assigns a new
            ' Collection.
            NastavGridTerm(colstyles)
            Me.gridTerm.EnableMultiSelection = True
            Me.gridTerm.Init(eBrowseDetailMod.modZobraz, Me.TableTerm, colstyles)

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
            Return False
        End Try
        mInit = False
        Return True

    End Function

    Private Sub frmZamestnanciTermInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is taken from frmMain's resources, so this dialog shows the same icon as the
        ' main form.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    End Sub

    ''' <summary>
    ''' Defines two columns in grid order: a narrow IDSnimac column with no header, and NazovSnimac
    ''' with a translated header. Null values in both columns show as empty text.
    ''' </summary>
    Private Sub NastavGridTerm(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim newcol As New CDataGridAColumn

        newcol.MappingName = "IDSnimac"
        newcol.HeaderText = ""
        newcol.Width = 30
        newcol.NullText = ""
        colstyles.Add(newcol)

        newcol = New CDataGridAColumn
        newcol.MappingName = "NazovSnimac"
        newcol.HeaderText = GlobalLib.PrelozTextSlovnik("Názov terminálu", "")
        newcol.Width = 2
        newcol.NullText = ""
        colstyles.Add(newcol)
    End Sub

    ''' <summary>
    ''' CisOp is typed Object, so CreateCisObj is resolved at run time. Any failure is shown to the
    ''' user and reported as False, and NewObj is left unset in that case.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    Private Sub frmZamestnanciTermInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            Me.gridTerm.SetLastColWidth()
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub


End Class
