Partial Class frmKorekciaZLcas
    Inherits AfrmOkZrusit

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents eCasOd As ControlLib.netTimeBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opZLVpred As System.Windows.Forms.RadioButton
    Friend WithEvents opLZVzad As System.Windows.Forms.RadioButton
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eCasDo As ControlLib.netTimeBox
    Friend WithEvents lblCasDo As System.Windows.Forms.Label
    Friend WithEvents lblCasOd As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eVyhodnotTerm As ControlLib.netEditBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKorekciaZLcas))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.eDatum = New ControlLib.netDateBox()
        Me.lblCas = New System.Windows.Forms.Label()
        Me.eCasOd = New ControlLib.netTimeBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.opZLVpred = New System.Windows.Forms.RadioButton()
        Me.opLZVzad = New System.Windows.Forms.RadioButton()
        Me.eCasDo = New ControlLib.netTimeBox()
        Me.lblCasDo = New System.Windows.Forms.Label()
        Me.lblCasOd = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.eVyhodnotTerm = New ControlLib.netEditBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 24)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "UPOZORNENIE"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 56)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Dané okno je určené výhradne pre opravu nece" & _
        "lodenných prerušení zaevidovaných nesprávnym nastavením sní" & _
        "macieho terminálu pre posun zimného a letného času."
        '
        'lblDatum
        '
        Me.lblDatum.Location = New System.Drawing.Point(16, 96)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(208, 20)
        Me.lblDatum.TabIndex = 21
        Me.lblDatum.Text = "Dátum zaevidovania prerušení"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(189, 96)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(136, 24)
        Me.eDatum.TabIndex = 0
        '
        'lblCas
        '
        Me.lblCas.Location = New System.Drawing.Point(16, 120)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(208, 20)
        Me.lblCas.TabIndex = 23
        Me.lblCas.Text = "Zaevidované v intervale"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasOd
        '
        Me.eCasOd.ButtonDeleteVisible = False
        Me.eCasOd.EnableEdit = True
        Me.eCasOd.KodInt1 = 0
        Me.eCasOd.KodInt2 = 0
        Me.eCasOd.KodString1 = Nothing
        Me.eCasOd.Location = New System.Drawing.Point(189, 120)
        Me.eCasOd.Name = "eCasOd"
        Me.eCasOd.PomTime = New Date(CType(0, Long))
        Me.eCasOd.Size = New System.Drawing.Size(96, 24)
        Me.eCasOd.TabIndex = 1
        Me.eCasOd.TimeValue = New Date(1, 1, 1, 2, 0, 0, 0)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opZLVpred)
        Me.GroupBox1.Controls.Add(Me.opLZVzad)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 192)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 72)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Posun"
        '
        'opZLVpred
        '
        Me.opZLVpred.Location = New System.Drawing.Point(52, 40)
        Me.opZLVpred.Name = "opZLVpred"
        Me.opZLVpred.Size = New System.Drawing.Size(272, 20)
        Me.opZLVpred.TabIndex = 1
        Me.opZLVpred.Text = "Zmena zimného času na letný (o hodinu vpred)"
        '
        'opLZVzad
        '
        Me.opLZVzad.Checked = True
        Me.opLZVzad.Location = New System.Drawing.Point(52, 20)
        Me.opLZVzad.Name = "opLZVzad"
        Me.opLZVzad.Size = New System.Drawing.Size(272, 20)
        Me.opLZVzad.TabIndex = 0
        Me.opLZVzad.TabStop = True
        Me.opLZVzad.Text = "Zmena letného času na zimný (o hodinu vzad)"
        '
        'eCasDo
        '
        Me.eCasDo.ButtonDeleteVisible = False
        Me.eCasDo.EnableEdit = True
        Me.eCasDo.KodInt1 = 0
        Me.eCasDo.KodInt2 = 0
        Me.eCasDo.KodString1 = Nothing
        Me.eCasDo.Location = New System.Drawing.Point(309, 120)
        Me.eCasDo.Name = "eCasDo"
        Me.eCasDo.PomTime = New Date(CType(0, Long))
        Me.eCasDo.Size = New System.Drawing.Size(96, 24)
        Me.eCasDo.TabIndex = 2
        Me.eCasDo.TimeValue = New Date(CType(0, Long))
        '
        'lblCasDo
        '
        Me.lblCasDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasDo.Location = New System.Drawing.Point(280, 120)
        Me.lblCasDo.Name = "lblCasDo"
        Me.lblCasDo.Size = New System.Drawing.Size(43, 20)
        Me.lblCasDo.TabIndex = 25
        Me.lblCasDo.Text = "do"
        Me.lblCasDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasOd
        '
        Me.lblCasOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasOd.Location = New System.Drawing.Point(160, 120)
        Me.lblCasOd.Name = "lblCasOd"
        Me.lblCasOd.Size = New System.Drawing.Size(32, 20)
        Me.lblCasOd.TabIndex = 209
        Me.lblCasOd.Text = "od"
        Me.lblCasOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 20)
        Me.Label3.TabIndex = 211
        Me.Label3.Text = "Len z terminálov"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eVyhodnotTerm
        '
        Me.eVyhodnotTerm.Caption = ""
        Me.eVyhodnotTerm.DecimalPlaces = 0
        Me.eVyhodnotTerm.EnableEdit = True
        Me.eVyhodnotTerm.EnableNegativeValue = False
        Me.eVyhodnotTerm.IntPlaces = 0
        Me.eVyhodnotTerm.KeepEnabledSelectBox = True
        Me.eVyhodnotTerm.KodDouble = 0.0R
        Me.eVyhodnotTerm.KodInt1 = 0
        Me.eVyhodnotTerm.KodInt2 = 0
        Me.eVyhodnotTerm.KodString1 = Nothing
        Me.eVyhodnotTerm.KodString2 = Nothing
        Me.eVyhodnotTerm.Location = New System.Drawing.Point(189, 144)
        Me.eVyhodnotTerm.MultiLine = False
        Me.eVyhodnotTerm.Name = "eVyhodnotTerm"
        Me.eVyhodnotTerm.NumericValue = False
        Me.eVyhodnotTerm.Size = New System.Drawing.Size(203, 20)
        Me.eVyhodnotTerm.TabIndex = 210
        Me.eVyhodnotTerm.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eVyhodnotTerm.tbText = ""
        Me.eVyhodnotTerm.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eVyhodnotTerm.TextBoxMaxLength = 50
        Me.eVyhodnotTerm.TextBoxWidth = 0
        Me.eVyhodnotTerm.TypeCombo = False
        Me.eVyhodnotTerm.Upper1Char = False
        Me.eVyhodnotTerm.UpperChars = False
        Me.eVyhodnotTerm.VisibleCaption = False
        Me.eVyhodnotTerm.VisibleSelectBox = True
        '
        'frmKorekciaZLcas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(506, 296)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eVyhodnotTerm)
        Me.Controls.Add(Me.eCasDo)
        Me.Controls.Add(Me.lblCasDo)
        Me.Controls.Add(Me.eCasOd)
        Me.Controls.Add(Me.lblCasOd)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKorekciaZLcas"
        Me.Text = "Korekcia nesprávneho nastavenia zimného a letného času"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.lblCasOd, 0)
        Me.Controls.SetChildIndex(Me.eCasOd, 0)
        Me.Controls.SetChildIndex(Me.lblCasDo, 0)
        Me.Controls.SetChildIndex(Me.eCasDo, 0)
        Me.Controls.SetChildIndex(Me.eVyhodnotTerm, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
