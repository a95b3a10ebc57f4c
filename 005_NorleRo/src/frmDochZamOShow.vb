' Displays one person's offline daily attendance overview over a date range in a single read-only
' grid. The caller sets ObdobieOd, ObdobieDo and OsCislo and then calls Init. Init applies the
' language version, then configures a DochZamOAx with the global settings and database connection
' before asking it to load the overview into mTableM. The column styles, with translated headers,
' and the table are then bound to netBrowseDetail1. F1 opens the form's help topic, and Load sets
' the icon and fits the window to the screen and its DPI.
Imports CalriTro
Imports ControlLib

Public Class frmDochZamOShow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    'public premenne
    Public ObdobieOd As Date
    ''' <summary>
    ''' The period bounds and OsCislo must be set before Init, because Init passes them straight to
    ''' the loader.
    ''' </summary>
    Public ObdobieDo As Date
    Public OsCislo As String

    Private mDochZamA As DochZamOAOp
    Private mDochZamAx As DochZamOAx
    'table, ktora sa bude v gride zobrazovat
    Private mTableM As DataTable


    'nastavovanie jazykovej verzie
    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)

        ' Nastavenia and DBConn are assigned before the load call, which comes next.
        mDochZamAx = New DochZamOAx
        mDochZamAx.Nastavenia = GlobalLib.Nastavenia
        mDochZamAx.DBConn = GlobalLib.DBConnection

        'subory naplnenie zdrojmi dat
        mDochZamAx.NacitajTableDennyPrehladOffline(OsCislo, ObdobieOd, ObdobieDo, mTableM)

        ' The collection is declared without an instance; NastavGrid creates it and hands it back
        ' through its ByRef parameter.
        Dim oColstyles As Collection
        'inicializacia gridu pre zobrazovanie udajov
        NastavGrid(oColstyles)
        netBrowseDetail1.Init(eBrowseDetailMod.modZobraz, mTableM, oColstyles)
    End Function

    Private Sub NastavGrid(ByRef colstyles As Collection)

        'nastavenie stlpcov do gridu na zobrazovanie zoznamu rozpisu
        Dim oColGrdTxt As CDataGridAColumn
        ' A fresh collection always replaces whatever the caller passed, which is why the
        ' parameter must be ByRef.
        colstyles = New Collection

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "Datum"
        ' Headers are looked up through PrelozTextSlovnik with the Slovak text as the key; only
        ' the "+/-" header is left untranslated.
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
        oColGrdTxt.Width = 80
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "DobaPreDen"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Pracovná doba", "")
        oColGrdTxt.Width = 110
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "Fond"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Fond", "")
        oColGrdTxt.Width = 70
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "Prichod"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Príchod", "")
        oColGrdTxt.Width = 70
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "Odchod"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Odchod", "")
        oColGrdTxt.Width = 70
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "Odprac"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Odprac.", "")
        oColGrdTxt.Width = 70
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "PM"
        oColGrdTxt.HeaderText = "+/-"
        oColGrdTxt.Width = 70
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "PopolPrip"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Popol. pripl.", "")
        oColGrdTxt.Width = 70
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "NocnyPrip"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Nočný pripl.", "")
        oColGrdTxt.Width = 70
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "ZoznamPrerus"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Prerušenia", "")
        oColGrdTxt.Width = 240
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "DatumEvid"
        oColGrdTxt.HeaderText = GlobalLib.PrelozTextSlovnik("Prepočet", "")
        ' The recalculation timestamp is shown with the date and the time to the second.
        oColGrdTxt.Format = "dd.MM.yyyy HH:mm:ss"
        oColGrdTxt.Width = 120
        oColGrdTxt.NullText = ""
        colstyles.Add(oColGrdTxt)


    End Sub

    Private Sub frmDochZamOShow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr([Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmDochZamOShow.htm")
    End Sub


    Private Sub frmDochZamOShow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = CGlobalFrm.IconFrmMain

        'nastavenie velkosti okna
        Dim desktop As Rectangle = Screen.AllScreens(0).WorkingArea
        Dim screenGraphics As Graphics
        Dim screenYDPI As Integer
        ' The vertical DPI is read from a temporary Graphics of the form, which is disposed
        ' straight away.
        screenGraphics = Me.CreateGraphics()
        screenYDPI = screenGraphics.DpiY
        screenGraphics.Dispose()

        ' Desktops at least 980 px wide get width desktop minus 10, capped at 1200 (1920 gives
        ' 1200, 1024 gives 1014); narrower ones keep the designer width.
        If desktop.Width >= 980 Then
            Me.Width = desktop.Width - 10

            If Me.Width > 1200 Then
                Me.Width = 1200
            End If
        End If

        ' Above 100 DPI (for example 120 at 125% scaling) the target height is 800, otherwise 610;
        ' each is cut to the desktop height when the desktop is shorter.
        If screenYDPI > 100 Then
            If desktop.Height >= 800 Then
                Me.Height = 800
            Else
                Me.Height = desktop.Height
            End If
        Else
            If desktop.Height >= 610 Then
                Me.Height = 610
            Else
                Me.Height = desktop.Height
            End If
        End If

        ' Centred within the primary working area.
        Me.Left = desktop.Left + (desktop.Width - Me.Width) \ 2
        ' For a 1920x1040 working area and a 1200x800 form, Left becomes 360 and Top becomes 120.
        Me.Top = desktop.Top + (desktop.Height - Me.Height) \ 2
    End Sub
End Class
