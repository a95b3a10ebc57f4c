<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVstupDetail
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents lblSnimac As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ePoznamka As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eID As ControlLib.netEditBox
    Friend WithEvents cmdIN As System.Windows.Forms.Button
    Friend WithEvents cmdOT As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.eCas = New ControlLib.netTimeBox
        Me.ePrerus = New ControlLib.netEditBox
        Me.eDatum = New ControlLib.netDateBox
        Me.lblSnimac = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.ePoznamka = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.eID = New ControlLib.netEditBox
        Me.cmdIN = New System.Windows.Forms.Button
        Me.cmdOT = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(20, 40)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 0
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(20, 64)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(20, 112)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 2
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(20, 88)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(96, 20)
        Me.lblCas.TabIndex = 3
        Me.lblCas.Text = "Čas"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.AcceptableChars = Nothing
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(112, 40)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(436, 24)
        Me.eZam.TabIndex = 0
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
        Me.eCas.ButtonDeleteVisible = False
        Me.eCas.EnableEdit = True
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(112, 88)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(92, 24)
        Me.eCas.TabIndex = 2
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'ePrerus
        '
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(112, 112)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(320, 24)
        Me.ePrerus.TabIndex = 3
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 80
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(112, 64)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(168, 24)
        Me.eDatum.TabIndex = 1
        '
        'lblSnimac
        '
        Me.lblSnimac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSnimac.Location = New System.Drawing.Point(296, 68)
        Me.lblSnimac.Name = "lblSnimac"
        Me.lblSnimac.Size = New System.Drawing.Size(76, 20)
        Me.lblSnimac.TabIndex = 25
        Me.lblSnimac.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Red
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(572, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 28)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Uložiť fotku"
        Me.Button1.Visible = False
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(116, 168)
        Me.ePoznamka.MaxLength = 400
        Me.ePoznamka.Multiline = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ePoznamka.Size = New System.Drawing.Size(388, 92)
        Me.ePoznamka.TabIndex = 28
        Me.ePoznamka.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Poznámka"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Poradové číslo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eID
        '
        Me.eID.AcceptableChars = Nothing
        Me.eID.Caption = ""
        Me.eID.DecimalPlaces = 0
        Me.eID.EnableEdit = False
        Me.eID.EnableNegativeValue = False
        Me.eID.IntPlaces = 0
        Me.eID.KeepEnabledSelectBox = False
        Me.eID.KodDouble = 0
        Me.eID.KodInt1 = 0
        Me.eID.KodInt2 = 0
        Me.eID.KodString1 = Nothing
        Me.eID.KodString2 = Nothing
        Me.eID.Location = New System.Drawing.Point(112, 16)
        Me.eID.MultiLine = False
        Me.eID.Name = "eID"
        Me.eID.NumericValue = False
        Me.eID.Size = New System.Drawing.Size(64, 24)
        Me.eID.TabIndex = 31
        Me.eID.TabStop = False
        Me.eID.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eID.tbText = ""
        Me.eID.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eID.TextBoxMaxLength = 32767
        Me.eID.TextBoxWidth = 0
        Me.eID.TypeCombo = False
        Me.eID.Upper1Char = False
        Me.eID.UpperChars = False
        Me.eID.VisibleCaption = False
        Me.eID.VisibleSelectBox = False
        '
        'cmdIN
        '
        Me.cmdIN.Location = New System.Drawing.Point(440, 112)
        Me.cmdIN.Name = "cmdIN"
        Me.cmdIN.Size = New System.Drawing.Size(56, 20)
        Me.cmdIN.TabIndex = 32
        Me.cmdIN.Text = "Príchod"
        '
        'cmdOT
        '
        Me.cmdOT.Location = New System.Drawing.Point(500, 112)
        Me.cmdOT.Name = "cmdOT"
        Me.cmdOT.Size = New System.Drawing.Size(56, 20)
        Me.cmdOT.TabIndex = 33
        Me.cmdOT.Text = "Odchod"
        '
        'frmVstupDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 152)
        Me.Controls.Add(Me.cmdOT)
        Me.Controls.Add(Me.cmdIN)
        Me.Controls.Add(Me.eID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblSnimac)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblZam)
        Me.Name = "frmVstupDetail"
        Me.Text = "frmVstupDetail"
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.lblSnimac, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.ePoznamka, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eID, 0)
        Me.Controls.SetChildIndex(Me.cmdIN, 0)
        Me.Controls.SetChildIndex(Me.cmdOT, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
