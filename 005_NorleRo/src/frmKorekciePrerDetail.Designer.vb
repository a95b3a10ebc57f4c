<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKorekciePrerDetail
	Inherits AfrmOkZrusit

	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	Friend WithEvents lblDatum As System.Windows.Forms.Label
	Friend WithEvents lblCas As System.Windows.Forms.Label
	Friend WithEvents eZam As ControlLib.netEditBox
	Friend WithEvents eCas As ControlLib.netTimeBox
	Friend WithEvents eDatum As ControlLib.netDateBox
	Friend WithEvents lblZam As System.Windows.Forms.Label
	Friend WithEvents ePrerus As ControlLib.netEditBox
	Friend WithEvents lblPrerus As System.Windows.Forms.Label
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ePoznamka As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PMNadcas As ControlLib.netPMButton
    Friend WithEvents eKorRelat As ControlLib.netTimeBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ePovCas As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblZam = New System.Windows.Forms.Label()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.lblCas = New System.Windows.Forms.Label()
        Me.eZam = New ControlLib.netEditBox()
        Me.eCas = New ControlLib.netTimeBox()
        Me.eDatum = New ControlLib.netDateBox()
        Me.ePrerus = New ControlLib.netEditBox()
        Me.lblPrerus = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ePoznamka = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PMNadcas = New ControlLib.netPMButton()
        Me.eKorRelat = New ControlLib.netTimeBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ePovCas = New ControlLib.netEditBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(24, 16)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 0
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(24, 40)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(24, 112)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(184, 20)
        Me.lblCas.TabIndex = 3
        Me.lblCas.Text = "Trvanie prerušenia"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0R
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(188, 16)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(404, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.TabStop = False
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'eCas
        '
        Me.eCas.ButtonDeleteVisible = True
        Me.eCas.Enable2400 = True
        Me.eCas.EnableEdit = True
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(188, 112)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(110, 24)
        Me.eCas.TabIndex = 3
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = False
        Me.eDatum.Location = New System.Drawing.Point(188, 40)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(168, 24)
        Me.eDatum.TabIndex = 1
        Me.eDatum.TabStop = False
        '
        'ePrerus
        '
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = False
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0R
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(188, 64)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(404, 24)
        Me.ePrerus.TabIndex = 2
        Me.ePrerus.TabStop = False
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 100
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(24, 64)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(112, 20)
        Me.lblPrerus.TabIndex = 49
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 10
        Me.ToolTip1.ReshowDelay = 100
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(112, 152)
        Me.ePoznamka.MaxLength = 400
        Me.ePoznamka.Multiline = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ePoznamka.Size = New System.Drawing.Size(480, 64)
        Me.ePoznamka.TabIndex = 68
        Me.ePoznamka.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(28, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "Poznámka"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PMNadcas
        '
        Me.PMNadcas.EnableEdit = True
        Me.PMNadcas.KladnaHodnota = True
        Me.PMNadcas.Location = New System.Drawing.Point(488, 112)
        Me.PMNadcas.Name = "PMNadcas"
        Me.PMNadcas.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcas.TabIndex = 72
        Me.PMNadcas.TabStop = False
        '
        'eKorRelat
        '
        Me.eKorRelat.ButtonDeleteVisible = False
        Me.eKorRelat.Enable2400 = False
        Me.eKorRelat.EnableEdit = True
        Me.eKorRelat.KodInt1 = 0
        Me.eKorRelat.KodInt2 = 0
        Me.eKorRelat.KodString1 = Nothing
        Me.eKorRelat.Location = New System.Drawing.Point(512, 112)
        Me.eKorRelat.Name = "eKorRelat"
        Me.eKorRelat.PomTime = New Date(CType(0, Long))
        Me.eKorRelat.Size = New System.Drawing.Size(92, 24)
        Me.eKorRelat.TabIndex = 70
        Me.eKorRelat.TimeValue = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(328, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 20)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "Relatívne k pôvodnému času"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePovCas
        '
        Me.ePovCas.Caption = ""
        Me.ePovCas.DecimalPlaces = 0
        Me.ePovCas.EnableEdit = False
        Me.ePovCas.EnableNegativeValue = False
        Me.ePovCas.IntPlaces = 0
        Me.ePovCas.KeepEnabledSelectBox = False
        Me.ePovCas.KodDouble = 0R
        Me.ePovCas.KodInt1 = 0
        Me.ePovCas.KodInt2 = 0
        Me.ePovCas.KodString1 = Nothing
        Me.ePovCas.KodString2 = Nothing
        Me.ePovCas.Location = New System.Drawing.Point(188, 88)
        Me.ePovCas.MultiLine = False
        Me.ePovCas.Name = "ePovCas"
        Me.ePovCas.NumericValue = False
        Me.ePovCas.Size = New System.Drawing.Size(44, 24)
        Me.ePovCas.TabIndex = 74
        Me.ePovCas.TabStop = False
        Me.ePovCas.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePovCas.tbText = ""
        Me.ePovCas.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePovCas.TextBoxMaxLength = 15
        Me.ePovCas.TextBoxWidth = 100
        Me.ePovCas.TypeCombo = False
        Me.ePovCas.Upper1Char = False
        Me.ePovCas.UpperChars = False
        Me.ePovCas.VisibleCaption = False
        Me.ePovCas.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 20)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Pôvodný čas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmKorekciePrerDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(706, 148)
        Me.Controls.Add(Me.ePovCas)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PMNadcas)
        Me.Controls.Add(Me.eKorRelat)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblZam)
        Me.Name = "frmKorekciePrerDetail"
        Me.Text = "Korekcia trvania prerušenia"
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.ePoznamka, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eKorRelat, 0)
        Me.Controls.SetChildIndex(Me.PMNadcas, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.ePovCas, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
