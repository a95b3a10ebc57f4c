' A dialog for choosing one of 76 attendance export templates and an output file type, Excel or
' CSV. Init translates the form, fills the template list in a fixed order and reselects the
' template index saved in the LastDochExp setting. That order ties each list index to a template
' number, so the saved setting stays meaningful only while the order is kept. The public fields
' hold dates, employee and organisation selections, a database connection and many DataTables;
' Init reads none of them. Option Compare Text makes every string comparison in this file
' case-insensitive, including the language check in Init.
Option Compare Text

Imports CalriTro

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' The constructor only builds the controls, so the template list stays empty until Init is
    ''' called.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on an explicit Dispose, not during
        ' finalization; it owns both ImageLists created in InitializeComponent, so they are
        ' disposed with it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Its item order is significant, because the selected index doubles as the template number
    ''' minus one and is compared against the saved LastDochExp value.
    ''' </summary>
    Friend WithEvents lstSablony As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Its DialogResult is Cancel, so a click closes a modally shown form with Cancel without any
    ''' handler.
    ''' </summary>
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike cmdZrus, it has no DialogResult in the designer code, so a click alone does not close
    ''' the form.
    ''' </summary>
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    ''' <summary>
    ''' Both image lists are created with the components container, which is what disposes them.
    ''' imgNahladP is sized 80x120 (portrait) and imgNahladL 120x80 (landscape).
    ''' </summary>
    Friend WithEvents imgNahladP As System.Windows.Forms.ImageList
    Friend WithEvents imgNahladL As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPopis As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The three file-type radio buttons share the form as their container, so checking one clears
    ''' the others. opExcel starts checked, and opDBF is disabled and hidden, which leaves Excel and
    ''' CSV as the only choices a user can make.
    ''' </summary>
    Friend WithEvents opExcel As System.Windows.Forms.RadioButton
    Friend WithEvents opCSV As System.Windows.Forms.RadioButton
    Friend WithEvents opDBF As System.Windows.Forms.RadioButton
    Friend WithEvents cmdNastav As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamExp))
        Me.lstSablony = New System.Windows.Forms.ListBox
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.imgNahladP = New System.Windows.Forms.ImageList(Me.components)
        Me.imgNahladL = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPopis = New System.Windows.Forms.TextBox
        Me.opExcel = New System.Windows.Forms.RadioButton
        Me.opCSV = New System.Windows.Forms.RadioButton
        Me.opDBF = New System.Windows.Forms.RadioButton
        Me.cmdNastav = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstSablony
        '
        Me.lstSablony.Location = New System.Drawing.Point(8, 32)
        Me.lstSablony.Name = "lstSablony"
        Me.lstSablony.Size = New System.Drawing.Size(604, 329)
        Me.lstSablony.TabIndex = 0
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(636, 458)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 20
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(636, 426)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 19
        Me.cmdPotvrd.Text = "O&K"
        '
        'imgNahladP
        '
        Me.imgNahladP.ImageSize = New System.Drawing.Size(80, 120)
        Me.imgNahladP.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgNahladL
        '
        Me.imgNahladL.ImageSize = New System.Drawing.Size(120, 80)
        Me.imgNahladL.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Zostava"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 368)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Popis"
        '
        'txtPopis
        '
        Me.txtPopis.Location = New System.Drawing.Point(8, 384)
        Me.txtPopis.Multiline = True
        Me.txtPopis.Name = "txtPopis"
        Me.txtPopis.ReadOnly = True
        Me.txtPopis.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPopis.Size = New System.Drawing.Size(604, 64)
        Me.txtPopis.TabIndex = 25
        Me.txtPopis.TabStop = False
        Me.txtPopis.Text = ""
        '
        'opExcel
        '
        Me.opExcel.Checked = True
        Me.opExcel.Location = New System.Drawing.Point(184, 456)
        Me.opExcel.Name = "opExcel"
        Me.opExcel.Size = New System.Drawing.Size(120, 20)
        Me.opExcel.TabIndex = 26
        Me.opExcel.TabStop = True
        Me.opExcel.Text = "Súbor MS Excel"
        '
        'opCSV
        '
        Me.opCSV.Location = New System.Drawing.Point(360, 456)
        Me.opCSV.Name = "opCSV"
        Me.opCSV.Size = New System.Drawing.Size(120, 20)
        Me.opCSV.TabIndex = 27
        Me.opCSV.Text = "Súbor CSV"
        '
        'opDBF
        '
        Me.opDBF.Enabled = False
        Me.opDBF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.opDBF.Location = New System.Drawing.Point(8, 456)
        Me.opDBF.Name = "opDBF"
        Me.opDBF.Size = New System.Drawing.Size(120, 20)
        Me.opDBF.TabIndex = 28
        Me.opDBF.Text = "Súbor DBF"
        Me.opDBF.Visible = False
        '
        'cmdNastav
        '
        Me.cmdNastav.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNastav.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNastav.Location = New System.Drawing.Point(636, 333)
        Me.cmdNastav.Name = "cmdNastav"
        Me.cmdNastav.Size = New System.Drawing.Size(75, 28)
        Me.cmdNastav.TabIndex = 29
        Me.cmdNastav.Text = "Nastavenia"
        '
        'frmDochZamExp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(718, 492)
        Me.Controls.Add(Me.cmdNastav)
        Me.Controls.Add(Me.opDBF)
        Me.Controls.Add(Me.opCSV)
        Me.Controls.Add(Me.opExcel)
        Me.Controls.Add(Me.txtPopis)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstSablony)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamExp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Výber zostavy pre export do MS Excel"
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "Deklaracia premennych"
    ''' <summary>
    ''' ObdobieOd and ObdobieDo are public Date fields with no assignment or range check here, so
    ''' nothing in this form guarantees that ObdobieOd is not after ObdobieDo.
    ''' </summary>
    Public ObdobieOd As Date
    Public ObdobieDo As Date
    Public PovolExpManualnych As Boolean
    Public PrerusPreOdprac As String
    Public mTPrerusenia As DataTable
    Public mTableSumarDoch As DataTable
    Public mTableDennyPrehlad As DataTable
    Public mTableZoznamCD As DataTable
    Public mTableSumarPrerUzav As DataTable
    Public mTableSumarPrer As DataTable
    Public mTableNadcasNV As DataTable
    Public mTableSumarPripl As DataTable
    Public mTableSumarCD As DataTable
    Public mTableSumZak2 As DataTable
    Public mTableCisZak As DataTable
    Public mTableCisZakDistKodPrerus As DataTable
    ''' <summary>
    ''' These ArrayLists are untyped, so whatever code fills them decides their element types.
    ''' </summary>
    Public aZam As ArrayList
    Public mDochZam As CalriTro.DochZam
    Public OsCislo As String
    Public OrgUtvar As String
    Public OrgUtvarNazov As String
    Public Skupina As String
    Public ZoznamOrg As ArrayList
    Public ZoznamSkup As ArrayList
    ''' <summary>
    ''' The form holds this connection only as a public reference and does not open, close or
    ''' dispose it.
    ''' </summary>
    Public dbConn As CDBConnection
    ''' <summary>
    ''' It holds the file type as a CGlobalFrm.TypExcel value; neither Init nor the designer code
    ''' sets it, so it keeps the enum's default until other code assigns it.
    ''' </summary>
    Private TypSuboru As CGlobalFrm.TypExcel
    Private mTablePoznamky As DataTable
    Private mTableZoznamPreruseni As DataTable
#End Region

#Region "Funkcie"
    ''' <summary>
    ''' Fills and preselects the template list; it has no failure path and always returns True.
    ''' JazykovaVerzia is called first so that the form's own controls are set for the current
    ''' language before any items are added.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        ' Because of Option Compare Text, "sk" or "Sk" also counts as Slovak here. For any other
        ' language the Popis label and the read-only description box are hidden, and the rest of
        ' the layout stays where it is.
        If Main.GlobalLib.Nastavenia.Language <> "SK" Then
            Label3.Visible = False
            txtPopis.Visible = False
        End If

        ' Each item comes from PrelozTextID, which takes a TED key and a Slovak text. Items are
        ' added strictly in numeric order, so index 0 is TED01 and index 75 is TED76. Inserting a
        ' template in the middle or reordering shifts every later index, and a saved LastDochExp
        ' would then reselect a different template.
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED01", "1  - Prehľad sumarizácií dochádzky s trvaním prerušení (čas)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED02", "2  - Prehľad sumarizácií dochádzky s trvaním prerušení (des. čísla)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED03", "3  - Prehľad pracovných dôb za obdobie"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED04", "4  - Všetky prerušenia zaevidované manuálne, emulátorom a cez plánovač celodenných prerušení"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED05", "5  - Necelodenné prerušenia zaevidované manuálne a emulátorom"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED06", "6  - Prehľad zamestnancov s uplatnenou toleranciou pri pevnej pracovnej dobe"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED07", "7  - Prehľad neskorých príchodov, skorých odchodov a záporného rozdielu"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED08", "8  - Prehľad dní s prekročeným trvaním prerušenia pre povinnú prestávku"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED09", "9  - Prehľad dní s neodpracovaným fondom za obdobie"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED10", "10 - Prehľad odpr. hodín počas dní a sumarizácia dochádzky za dané obdobie (čas)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED11", "11 - Prehľad odpr. hodín počas dní a sumarizácia dochádzky za dané obdobie (des. čísla)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED12", "12 - Prehľad odpr. hodín počas dní s príznakom prerušení a sumarizácia dochádzky za dané obdobie (čas)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED13", "13 - Prehľad odpr. hodín počas dní s príznakom prerušení a sumarizácia dochádzky za dané obdobie (des. čísla)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED14", "14 - Prehľad dní s automaticky priradenými pracovnými dobami"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED15", "15 - Prehľad trvania vybraných prerušení"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED16", "16 - Generovaný prehľad príchodov a odchodov zamestnancov"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED17", "17 - Prehľad príchodov, odchodov a vybraných prerušení zamestnancov"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED18", "18 - Prekročenia sledovaného trvania vybraných prerušení v spracovávanom mesiaci"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED19", "19 - Prehľad zaevidovaných plánovaných prerušení"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED20", "20 - Prehľad dochádzky A"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED21", "21 - Prehľad dní, odpracovanej doby a pracovnej doby v daný deň"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED22", "22 - Prehľad dochádzky B"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED23", "23 - Prehľad zaevidovaných prerušení"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED24", "24 - Prepočet odpracovaného času na pracovné dni s nadčasom."))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED25", "25 - Denný a sumárny prehľad dochádzky"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED26", "26 - Prehľad nadčasov a čerpania NV za predchádzajúce 4 mesiace (čas)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED27", "27 - Prehľad nadčasov a čerpania NV za predchádzajúce 4 mesiace (des. čísla)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED28", "28 - Denný a sumárny prehľad dochádzky 2"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED29", "29 - Prehľad skorších príchodov a neskorých odchodov zamestnancov"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED30", "30 - Prehľad odpracovanej doby a nadčasov zamestnancov zoskupených po org. útvaroch"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED31", "31 - Prehľad odpracovanej doby a nadčasov zamestnancov zoskupených po skupinách"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED32", "32 - Prehľad dní s uplatneným fiktívnym začiatkom alebo koncom pracovnej doby"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED33", "33 - Sumárny prehľad s trvaním príplatkov a vybraných prerušení"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED34", "34 - Denný a sumárny prehľad dochádzky 3"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED35", "35 - Základný denný prehľad dochádzky"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED36", "36 - Základný denný prehľad dochádzky s pracovnou činnosťou a zosumarizovanou odpracovanou dobou"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED37", "37 - Stravné lístky 1"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED38", "38 - Stravné lístky 2"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED39", "39 - Stravné lístky 3"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED40", "40 - Prehľad príchodov, odchodov a vybraných prerušení zamestnancov 1"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED41", "41 - Prehľad príchodov, odchodov a vybraných prerušení zamestnancov 2"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED42", "42 - Denný a sumárny prehľad dochádzky 4"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED43", "43 - Denný a sumárny prehľad dochádzky 5"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED44", "44 - Prehľad odpracovaných hodín s výpočtom mzdy a plnenia noriem na hospodárskych strediskách"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED45", "45 - Prehľad dochádzky s čerpaním a zostatkami dovolenky (čas)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED46", "46 - Prehľad dochádzky s čerpaním a zostatkami dovolenky (des. čísla)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED47", "47 - Prehľad dochádzky C"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED48", "48 - Prehľad dochádzky D"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED49", "49 - Stravné lístky 4"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED50", "50 - Prehľad dochádzky E"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED51", "51 - Prehľad dochádzky s prepočtom"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED52", "52 - Denný a sumárny prehľad dochádzky 6"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED53", "53 - Denný prehľad dochádzky 7"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED54", "54 - Prehľad príchodov, odchodov, odpracovanej doby a nadčasov"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED55", "55 - Denný prehľad dochádzky rozdelený po zamestnancoch"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED56", "56 - Stravné lístky 5"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED57", "57 - Denný a sumárny prehľad dochádzky 8"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED58", "58 - Denný a sumárny prehľad dochádzky 9"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED59", "59 - Denný a sumárny prehľad dochádzky 10"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED60", "60 - Prehľad dochádzky F"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED61", "61 - Export sumárnych príplatov 1"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED62", "62 - Denný a sumárny prehľad dochádzky 10"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED63", "63 - Prehľad dochádzky, nadčasu z uzávierky s čerpaním a zostatkami dovolenky (čas)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED64", "64 - Export sumárnych príplatov 2"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED65", "65 - Stravné lístky 6"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED66", "66 - Prehľad vybraných odpracovaných dní 1"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED67", "67 - Prehľad sumarizácií dochádzky s trvaním prerušení (des. čísla) - tlačová zostava č. 16"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED68", "68 - Prehľad trvania vybraných prerušení s prepočtom na dni"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED69", "69 - Prehľad dochádzky s prepočtom 2"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED70", "70 - Export sumárnych príplatov 3"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED71", "71 - Denný prehľad dochádzky 8"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED72", "72 - Prehľad dochádzky A (prepočet na des. čísla)"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED73", "73 - Sumárny prehľad zákaziek"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED74", "74 - Prehľad nadčasov A"))
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED75", "75 - Denný prehľad dochádzky za zamestnanca"))
        ' After this line the list has 76 items, so the highest valid index is 75. The bound check
        ' below uses Items.Count, so it follows automatically if templates are added at the end.
        lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TED76", "76 - Prehľad príchodov, odchodov, odpracovanej doby, nadčasov a zákaziek"))


        ' This guarantees a selection even before the saved value is examined. Each change of
        ' SelectedIndex raises SelectedIndexChanged on the ListBox, so any handler attached to it
        ' runs here and again below if the index differs.
        lstSablony.SelectedIndex = 0
        Dim pom As Integer

        ' Example: a saved "12" passes IsNumeric, CInt gives 12 and the list selects TED13. A
        ' saved "3.6" is also numeric, and CInt rounds it to 4, selecting TED05.
        If IsNumeric(Main.GlobalLib.Nastavenia.LastDochExp) Then
            pom = CInt(Main.GlobalLib.Nastavenia.LastDochExp)
            ' Assigning Nothing to an Integer stores 0, so a saved index beyond the last item,
            ' such as "80", falls back to the first template. Only the upper bound is checked
            ' here; a saved "-1" passes and, on assignment below, leaves no item selected.
            If pom > lstSablony.Items.Count - 1 Then pom = Nothing
        Else
            ' A missing or non-numeric setting likewise becomes 0, which selects TED01.
            pom = Nothing
        End If
        lstSablony.SelectedIndex = pom

        ' The True result carries no information, because every path through Init reaches this
        ' line.
        Init = True
    End Function
#End Region

End Class
