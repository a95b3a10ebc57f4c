' Lets the user pick one of 32 attendance print reports and holds the inputs for printing it: a
' period, a personal number, an organisational unit name, the data tables and a database
' connection, all set by the caller as public fields. The constructor only builds the controls.
' Init must then run before the form is shown, to fill the report list, optionally reorder the
' attendance summary and reselect the last saved choice. Option Compare Text makes every string
' comparison with = or <> in this file case-insensitive.
Option Compare Text

Imports CalriTro

Partial Public Class frmDochZamTlac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Subscribers attach here; the handler signature comes from OnVybranaZostavaEventHandler.
    ''' </summary>
    Public Event OnVybranaZostava As OnVybranaZostavaEventHandler

    ''' <summary>
    ''' The period bounds, personal number, employee table and unit name are plain public fields
    ''' that the caller sets after construction; nothing in the constructor or in Init fills them.
    ''' </summary>
    Public ObdobieOd As DateTime
    Public ObdobieDo As DateTime
    Public OsCislo As String
    Public TableZamPreTlac As DataTable
    Public NazovOrgUtvar As String

    Public mTPrerusenia As DataTable
    ''' <summary>
    ''' Init may replace this reference with a new sorted table, so a caller that keeps the table it
    ''' assigned will not see the new order.
    ''' </summary>
    Public mTableSumarDoch As DataTable
    Public mTableDennyPrehlad As DataTable
    Public mTableZoznamCD As DataTable
    Public mTableSumarPrerUzav As DataTable
    Public mTableSumarPrer As DataTable
    Public mTableSumarPripl As DataTable
    Public mTableChyby As DataTable
    Public mTableSumarCD As DataTable
    Public mTableSumHZM As DataTable
    Public mTableRozpisNeod As DataTable

    Public aZam As ArrayList
    Public mDochZam As DochZam
    Public mStlpecPreOdprac As String
    Public mHlavDZ1a As CPrintDZ1aHlav

    ''' <summary>
    ''' Declared outside the designer block but created, placed and added to Controls by
    ''' InitializeComponent, so it exists as soon as the constructor has run.
    ''' </summary>
    Friend WithEvents cmdNastav As System.Windows.Forms.Button

    Public dbConn As CDBConnection

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Only the controls are built here; the report list stays empty until Init is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The image lists are created with Me.components as their container, so disposing that
        ' container also releases them; this happens only on an explicit Dispose, not on
        ' finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so the form's own handle and
        ' controls are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstSablony As System.Windows.Forms.ListBox
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents picNahlad As System.Windows.Forms.PictureBox
    Friend WithEvents imgNahladP As System.Windows.Forms.ImageList
    Friend WithEvents imgNahladL As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only and out of the tab order, so it can be filled only by code.
    ''' </summary>
    Friend WithEvents txtPopis As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdZmenanazvu As System.Windows.Forms.Button
    ''' <summary>
    ''' Read-only, so the user cannot type a title directly into this box.
    ''' </summary>
    Friend WithEvents txtNadpis As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamTlac))
        Me.lstSablony = New System.Windows.Forms.ListBox
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.picNahlad = New System.Windows.Forms.PictureBox
        Me.imgNahladP = New System.Windows.Forms.ImageList(Me.components)
        Me.imgNahladL = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPopis = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNadpis = New System.Windows.Forms.TextBox
        Me.cmdZmenanazvu = New System.Windows.Forms.Button
        Me.cmdNastav = New System.Windows.Forms.Button
        CType(Me.picNahlad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstSablony
        '
        Me.lstSablony.Location = New System.Drawing.Point(8, 32)
        Me.lstSablony.Name = "lstSablony"
        Me.lstSablony.Size = New System.Drawing.Size(596, 186)
        Me.lstSablony.TabIndex = 0
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(694, 370)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(694, 338)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 19
        Me.cmdPotvrd.Text = "O&K"
        '
        'picNahlad
        '
        Me.picNahlad.Image = CType(resources.GetObject("picNahlad.Image"), System.Drawing.Image)
        Me.picNahlad.Location = New System.Drawing.Point(622, 32)
        Me.picNahlad.Name = "picNahlad"
        Me.picNahlad.Size = New System.Drawing.Size(135, 120)
        Me.picNahlad.TabIndex = 21
        Me.picNahlad.TabStop = False
        '
        'imgNahladP
        '
        Me.imgNahladP.ImageStream = CType(resources.GetObject("imgNahladP.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgNahladP.TransparentColor = System.Drawing.Color.Transparent
        Me.imgNahladP.Images.SetKeyName(0, "")
        Me.imgNahladP.Images.SetKeyName(1, "")
        '
        'imgNahladL
        '
        Me.imgNahladL.ImageStream = CType(resources.GetObject("imgNahladL.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgNahladL.TransparentColor = System.Drawing.Color.Transparent
        Me.imgNahladL.Images.SetKeyName(0, "")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(622, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 24)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Náhľad"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Tlačová zostava"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 262)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Popis"
        '
        'txtPopis
        '
        Me.txtPopis.Location = New System.Drawing.Point(8, 280)
        Me.txtPopis.Multiline = True
        Me.txtPopis.Name = "txtPopis"
        Me.txtPopis.ReadOnly = True
        Me.txtPopis.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPopis.Size = New System.Drawing.Size(596, 120)
        Me.txtPopis.TabIndex = 25
        Me.txtPopis.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 20)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Používateľský nadpis zostavy"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNadpis
        '
        Me.txtNadpis.Location = New System.Drawing.Point(168, 232)
        Me.txtNadpis.Name = "txtNadpis"
        Me.txtNadpis.ReadOnly = True
        Me.txtNadpis.Size = New System.Drawing.Size(436, 20)
        Me.txtNadpis.TabIndex = 27
        '
        'cmdZmenanazvu
        '
        Me.cmdZmenanazvu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZmenanazvu.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdZmenanazvu.Location = New System.Drawing.Point(612, 232)
        Me.cmdZmenanazvu.Name = "cmdZmenanazvu"
        Me.cmdZmenanazvu.Size = New System.Drawing.Size(120, 20)
        Me.cmdZmenanazvu.TabIndex = 28
        Me.cmdZmenanazvu.Text = "Zmena nadpisu"
        '
        'cmdNastav
        '
        Me.cmdNastav.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNastav.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNastav.Location = New System.Drawing.Point(612, 190)
        Me.cmdNastav.Name = "cmdNastav"
        Me.cmdNastav.Size = New System.Drawing.Size(120, 28)
        Me.cmdNastav.TabIndex = 30
        Me.cmdNastav.Text = "Nastavenia"
        '
        'frmDochZamTlac
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(776, 404)
        Me.Controls.Add(Me.cmdNastav)
        Me.Controls.Add(Me.cmdZmenanazvu)
        Me.Controls.Add(Me.txtNadpis)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPopis)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.picNahlad)
        Me.Controls.Add(Me.lstSablony)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamTlac"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Výber tlačovej zostavy"
        CType(Me.picNahlad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    ''' <summary>
    ''' Fills the report list and reselects the report chosen last time. Call it after the public
    ''' fields are set and before the form is shown. It always returns True.
    ''' </summary>
    Public Function Init() As Boolean
        Dim lItemIdx As Integer
        Dim tableTmp As DataTable

        ' Runs before the list items are added, so the items themselves are not set by this call;
        ' they get their text from PrelozTextID below.
        Call Main.Global.JazykovaVerzia(Me)
        ' When the personal-number order setting is "1", the summary is sorted on a copy, and the
        ' field is pointed at the new sorted table. The table the caller passed in keeps its
        ' order. This path needs mTableSumarDoch to be set before Init and to have an OsCislo
        ' column.
        If Main.GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "1" Then
            ' Copy duplicates both the schema and the rows, so sorting never touches the caller's
            ' table.
            tableTmp = Me.mTableSumarDoch.Copy
            ' A view sort alone leaves the underlying rows in their old order. ToTable writes the
            ' rows into a new table in view order. If OsCislo is a string column the order is
            ' textual, so "10" comes before "9".
            tableTmp.DefaultView.Sort = "OsCislo ASC"
            Me.mTableSumarDoch = tableTmp.DefaultView.ToTable
        End If

        ' The description box and its label are shown only when the language setting is "SK".
        If Main.GlobalLib.Nastavenia.Language <> "SK" Then
            ' Because of Option Compare Text, a setting of "sk" also counts as SK and keeps these
            ' controls visible.
            Label3.Visible = False
            txtPopis.Visible = False
        End If


        ' The position of each item is its selection index, and the index is what LastDochPrint
        ' holds. The visible number is index plus one, so index 0 is report 1 and index 31 is
        ' report 32. Inserting, removing or reordering items shifts every later index and changes
        ' which report a saved setting reselects.
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD01", "1  - Podrobná zostava s denným prehľadom"))
        ' Each call passes a text ID and a Slovak default to PrelozTextID. The leading number is
        ' part of that text, not something the list computes.
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD02", "2  - Prehľad sumarizácií dochádzky s trvaním prerušení (čas)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD03", "3  - Sumarizácia dní s vyhodnotením celodenných a poldenných prerušení"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD04", "4  - Prehľad sumarizácií dochádzky s trvaním prerušení (celodenné a poldenné ako dni)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD05", "5  - Prehľad sumarizácií dochádzky s rozpisom nadčasov a trvaním prerušení (čas)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD06", "6  - Prehľad sumarizácií dochádzky s trvaním prerušení a odpr. doby (čas, dni [0])"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD07", "7  - Prehľad sumarizácií dochádzky s trvaním prerušení a odpr. doby (čas, dni [1])"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD08", "8  - Prehľad sumarizácií dochádzky s trvaním celodenných prerušení a odpr. doby (čas, dni [0])"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD09", "9  - Prehľad sumarizácií dochádzky s trvaním celodenných prerušení a odpr. doby (čas, dni [1])"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD10", "10 - Prehľad sumarizácii odpracovaných dní, počet dní s náhradou mzdy a celodenných prerušení (dni)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD11", "11 - Prehľad sumarizácií dochádzky s prehľadom sviatkov a trvaním prerušení   (čas)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD12", "12 - Denný prehľad dochádzky a prerušení"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD13", "13 - Prehľad chybne zaevidovaných prerušení"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD14", "14 - Prehľad sumarizácií dochádzky s prehľadom sviatkov a trvaním prerušení   (čas)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD15", "15 - Prehľad príchodov, odchodov a prerušení za jednotlivé dni."))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD16", "16 - Prehľad sumarizácií dochádzky s prehľadom sviatkov, mzd. zvýhodnení a trvaním prerušení   (čas)"))
        ' Several items share the same default text: items 1, 17, 26 and 28, as well as items 11
        ' and 14 and items 30 and 31. Only their position and text ID tell them apart.
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD17", "17 - Podrobná zostava s denným prehľadom"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD18", "18 - Podrobná zostava s denným prehľadom (desatinné čísla)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD19", "19 - Podrobná zostava s denným prehľadom a hospodárskymi strediskami"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD20", "20 - Podrobná zostava s denným prehľadom a zákazkami"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD21", "21 - Prehľad príchodov, odchodov, neodpracovanej doby a vybraných prerušení podľa dní"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD22", "22 - Prehľad príchodov, odchodov, neodpracovanej doby a vybraných prerušení podľa zamestnancov"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD23", "23 - Podrobný prehľad intervalov prerušení zamestnanca za jednotlivé dni"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD24", "24 - Prehľad príchodov, odchodov, neodpracovanej doby, uplatnenej tolerancie a vybraných prerušení podľa dní"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD25", "25 - Podrobná zostava s denným prehľadom a sumárnym vyhodnotením celodenných prerušení v dňoch"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD26", "26 - Podrobná zostava s denným prehľadom"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD27", "27 - Podrobná zostava s denným prehľadom a voľbou prerušení v ňom"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD28", "28 - Podrobná zostava s denným prehľadom"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD29", "29 - Podrobná zostava s denným prehľadom, sumárnym vyhodnotením celodenných prerušení v dňoch a sumárnymi príplatkami"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD30", "30 - Prehľad sumarizácií dochádzky s trvaním vybraných prerušení a sumárnych príplatkov (desatinné čísla)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD31", "31 - Prehľad sumarizácií dochádzky s trvaním vybraných prerušení a sumárnych príplatkov (desatinné čísla)"))
        Me.lstSablony.Items.Add(Main.GlobalLib.PrelozTextID("TD32", "32 - Podrobná zostava s denným prehľadom a zoznamom prerušení za deň"))


        ' When the saved index differs from 0, SelectedIndexChanged fires twice, first for item 0
        ' and then for the restored item.
        Me.lstSablony.SelectedIndex = 0

        ' A missing, empty or non-numeric saved value falls back to the first report.
        If IsNumeric(Main.GlobalLib.Nastavenia.LastDochPrint) Then
            ' CInt rounds fractional text instead of truncating it. For example, "2.6" becomes 3,
            ' and "2.5" becomes 2 under round-half-to-even.
            lItemIdx = CInt(Main.GlobalLib.Nastavenia.LastDochPrint)
            ' Only the upper end is checked against the item count. With 32 items the last valid
            ' index is 31, so a saved "35" reselects index 0.
            If lItemIdx > Me.lstSablony.Items.Count - 1 Then
                lItemIdx = 0
            End If
        Else
            lItemIdx = 0
        End If
        ' This is the only place the restored choice is applied. Both fallbacks above lead here
        ' with 0.
        Me.lstSablony.SelectedIndex = lItemIdx

        Return True
    End Function

End Class
