<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInePriplZam
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents lblHodnota As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents ePoznamka As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.lblHodnota = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.ePoznamka = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTyp = New System.Windows.Forms.ComboBox
        Me.eHodnCas = New ControlLib.netTimeBoxWC
        Me.eHodnText = New ControlLib.netEditBox
        Me.SuspendLayout()
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(20, 19)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 0
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(20, 49)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 2
        Me.lblPrerus.Text = "Príplatok"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHodnota
        '
        Me.lblHodnota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblHodnota.Location = New System.Drawing.Point(20, 79)
        Me.lblHodnota.Name = "lblHodnota"
        Me.lblHodnota.Size = New System.Drawing.Size(96, 20)
        Me.lblHodnota.TabIndex = 3
        Me.lblHodnota.Text = "Hodnota"
        Me.lblHodnota.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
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
        Me.eZam.Location = New System.Drawing.Point(112, 19)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(436, 24)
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
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(112, 128)
        Me.ePoznamka.MaxLength = 400
        Me.ePoznamka.Multiline = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ePoznamka.Size = New System.Drawing.Size(436, 92)
        Me.ePoznamka.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 127)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Poznámka"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTyp
        '
        Me.cboTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTyp.Location = New System.Drawing.Point(112, 49)
        Me.cboTyp.Name = "cboTyp"
        Me.cboTyp.Size = New System.Drawing.Size(436, 21)
        Me.cboTyp.TabIndex = 30
        '
        'eHodnCas
        '
        Me.eHodnCas.EnableEdit = True
        Me.eHodnCas.Location = New System.Drawing.Point(112, 79)
        Me.eHodnCas.Name = "eHodnCas"
        Me.eHodnCas.Size = New System.Drawing.Size(90, 20)
        Me.eHodnCas.TabIndex = 31
        Me.eHodnCas.TimeValue = ""
        Me.eHodnCas.Visible = False
        '
        'eHodnText
        '
        Me.eHodnText.Caption = ""
        Me.eHodnText.DecimalPlaces = 0
        Me.eHodnText.EnableEdit = True
        Me.eHodnText.EnableNegativeValue = False
        Me.eHodnText.IntPlaces = 0
        Me.eHodnText.KeepEnabledSelectBox = False
        Me.eHodnText.KodDouble = 0
        Me.eHodnText.KodInt1 = 0
        Me.eHodnText.KodInt2 = 0
        Me.eHodnText.KodString1 = Nothing
        Me.eHodnText.KodString2 = Nothing
        Me.eHodnText.Location = New System.Drawing.Point(112, 79)
        Me.eHodnText.MultiLine = False
        Me.eHodnText.Name = "eHodnText"
        Me.eHodnText.NumericValue = False
        Me.eHodnText.Size = New System.Drawing.Size(224, 24)
        Me.eHodnText.TabIndex = 32
        Me.eHodnText.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHodnText.tbText = ""
        Me.eHodnText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHodnText.TextBoxMaxLength = 32767
        Me.eHodnText.TextBoxWidth = 0
        Me.eHodnText.TypeCombo = False
        Me.eHodnText.Upper1Char = False
        Me.eHodnText.UpperChars = False
        Me.eHodnText.VisibleCaption = False
        Me.eHodnText.VisibleSelectBox = False
        '
        'frmInePriplZam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 237)
        Me.Controls.Add(Me.eHodnCas)
        Me.Controls.Add(Me.eHodnText)
        Me.Controls.Add(Me.cboTyp)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblHodnota)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.lblZam)
        Me.Name = "frmInePriplZam"
        Me.Text = "Príplatok"
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.lblHodnota, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.ePoznamka, 0)
        Me.Controls.SetChildIndex(Me.cboTyp, 0)
        Me.Controls.SetChildIndex(Me.eHodnText, 0)
        Me.Controls.SetChildIndex(Me.eHodnCas, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboTyp As System.Windows.Forms.ComboBox
    Friend WithEvents eHodnCas As ControlLib.netTimeBoxWC
    Friend WithEvents eHodnText As ControlLib.netEditBox

End Class
