<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKorekcieOdprDetail
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ePovCas As ControlLib.netEditBox
    Friend WithEvents eKorRelat As ControlLib.netTimeBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PMNadcas As ControlLib.netPMButton
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ePoznamka As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.eCas = New ControlLib.netTimeBox
        Me.eDatum = New ControlLib.netDateBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ePovCas = New ControlLib.netEditBox
        Me.eKorRelat = New ControlLib.netTimeBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PMNadcas = New ControlLib.netPMButton
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ePoznamka = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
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
        Me.lblCas.Location = New System.Drawing.Point(24, 88)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(184, 20)
        Me.lblCas.TabIndex = 3
        Me.lblCas.Text = "Korekcia odpracovanej doby"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.AcceptableChars = Nothing
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(204, 16)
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
        Me.eCas.EnableEdit = True
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(204, 88)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(110, 24)
        Me.eCas.TabIndex = 2
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = False
        Me.eDatum.Location = New System.Drawing.Point(204, 40)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(168, 24)
        Me.eDatum.TabIndex = 1
        Me.eDatum.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Pôvodný čas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePovCas
        '
        Me.ePovCas.Caption = ""
        Me.ePovCas.DecimalPlaces = 0
        Me.ePovCas.EnableEdit = False
        Me.ePovCas.EnableNegativeValue = False
        Me.ePovCas.IntPlaces = 0
        Me.ePovCas.KeepEnabledSelectBox = False
        Me.ePovCas.KodDouble = 0
        Me.ePovCas.KodInt1 = 0
        Me.ePovCas.KodInt2 = 0
        Me.ePovCas.KodString1 = Nothing
        Me.ePovCas.KodString2 = Nothing
        Me.ePovCas.Location = New System.Drawing.Point(204, 64)
        Me.ePovCas.MultiLine = False
        Me.ePovCas.Name = "ePovCas"
        Me.ePovCas.NumericValue = False
        Me.ePovCas.Size = New System.Drawing.Size(44, 24)
        Me.ePovCas.TabIndex = 20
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
        'eKorRelat
        '
        Me.eKorRelat.ButtonDeleteVisible = False
        Me.eKorRelat.EnableEdit = True
        Me.eKorRelat.KodInt1 = 0
        Me.eKorRelat.KodInt2 = 0
        Me.eKorRelat.KodString1 = Nothing
        Me.eKorRelat.Location = New System.Drawing.Point(529, 88)
        Me.eKorRelat.Name = "eKorRelat"
        Me.eKorRelat.PomTime = New Date(CType(0, Long))
        Me.eKorRelat.Size = New System.Drawing.Size(92, 24)
        Me.eKorRelat.TabIndex = 4
        Me.eKorRelat.TimeValue = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(345, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Relatívne k pôvodnému času"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PMNadcas
        '
        Me.PMNadcas.EnableEdit = True
        Me.PMNadcas.KladnaHodnota = True
        Me.PMNadcas.Location = New System.Drawing.Point(505, 88)
        Me.PMNadcas.Name = "PMNadcas"
        Me.PMNadcas.Size = New System.Drawing.Size(20, 20)
        Me.PMNadcas.TabIndex = 62
        Me.PMNadcas.TabStop = False
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(13, 124)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(616, 10)
        Me.NetShadowLine1.TabIndex = 63
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(24, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 20)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "UPOZORNENIE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(584, 37)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "Po zaevidovaní odpracovanej doby korekciou nie je vyhodnotený popoludňajší a noč" & _
            "ný príplatok. Tieto príplatky je potrebné zadať korekciou."
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(112, 208)
        Me.ePoznamka.MaxLength = 400
        Me.ePoznamka.Multiline = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ePoznamka.Size = New System.Drawing.Size(516, 64)
        Me.ePoznamka.TabIndex = 66
        Me.ePoznamka.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "Poznámka"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmKorekcieOdprDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(734, 204)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.PMNadcas)
        Me.Controls.Add(Me.eKorRelat)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ePovCas)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblZam)
        Me.Name = "frmKorekcieOdprDetail"
        Me.Text = "Korekcia odpracovanej doby"
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.ePovCas, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eKorRelat, 0)
        Me.Controls.SetChildIndex(Me.PMNadcas, 0)
        Me.Controls.SetChildIndex(Me.NetShadowLine1, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.ePoznamka, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
