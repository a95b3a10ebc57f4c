<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSC
    Inherits AfrmOkZrusit

    'Form prepisuje Dispose aby mohlo ciste odstranit zoznam komponent.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'nutne pre Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblVlastnik As System.Windows.Forms.Label
    Friend WithEvents txtVlastnik As ControlLib.netEditBox
    Friend WithEvents txtSC As ControlLib.netEditBox
    Friend WithEvents cmdFileOpen As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblSC As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents opDemoverzia As System.Windows.Forms.RadioButton
    Friend WithEvents opNorm As System.Windows.Forms.RadioButton
    'POZNAMKA:Nasledujuca procedura je vyzadovana pre Windows Form Designer
    'Pri modifikovani pouzite Windows Form Designer.  
    'Nemodifikujte editorom kodu.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSC))
        Me.lblVlastnik = New System.Windows.Forms.Label
        Me.lblSC = New System.Windows.Forms.Label
        Me.txtVlastnik = New ControlLib.netEditBox
        Me.txtSC = New ControlLib.netEditBox
        Me.cmdFileOpen = New System.Windows.Forms.Button
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.opDemoverzia = New System.Windows.Forms.RadioButton
        Me.opNorm = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'lblVlastnik
        '
        Me.lblVlastnik.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblVlastnik.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVlastnik.Location = New System.Drawing.Point(150, 51)
        Me.lblVlastnik.Name = "lblVlastnik"
        Me.lblVlastnik.Size = New System.Drawing.Size(129, 20)
        Me.lblVlastnik.TabIndex = 19
        Me.lblVlastnik.Text = "Vlastník licencie"
        Me.lblVlastnik.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSC
        '
        Me.lblSC.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSC.Location = New System.Drawing.Point(150, 75)
        Me.lblSC.Name = "lblSC"
        Me.lblSC.Size = New System.Drawing.Size(108, 20)
        Me.lblSC.TabIndex = 20
        Me.lblSC.Text = "Licenčné číslo"
        Me.lblSC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVlastnik
        '
        Me.txtVlastnik.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtVlastnik.Caption = ""
        Me.txtVlastnik.DecimalPlaces = 0
        Me.txtVlastnik.EnableEdit = True
        Me.txtVlastnik.EnableNegativeValue = False
        Me.txtVlastnik.IntPlaces = 0
        Me.txtVlastnik.KeepEnabledSelectBox = False
        Me.txtVlastnik.KodDouble = 0
        Me.txtVlastnik.KodInt1 = 0
        Me.txtVlastnik.KodInt2 = 0
        Me.txtVlastnik.KodString1 = Nothing
        Me.txtVlastnik.KodString2 = Nothing
        Me.txtVlastnik.Location = New System.Drawing.Point(254, 51)
        Me.txtVlastnik.MultiLine = False
        Me.txtVlastnik.Name = "txtVlastnik"
        Me.txtVlastnik.NumericValue = False
        Me.txtVlastnik.Size = New System.Drawing.Size(352, 20)
        Me.txtVlastnik.TabIndex = 0
        Me.txtVlastnik.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtVlastnik.tbText = ""
        Me.txtVlastnik.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtVlastnik.TextBoxMaxLength = 100
        Me.txtVlastnik.TextBoxWidth = 0
        Me.txtVlastnik.TypeCombo = False
        Me.txtVlastnik.Upper1Char = False
        Me.txtVlastnik.UpperChars = False
        Me.txtVlastnik.VisibleCaption = False
        Me.txtVlastnik.VisibleSelectBox = False
        '
        'txtSC
        '
        Me.txtSC.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtSC.Caption = ""
        Me.txtSC.DecimalPlaces = 0
        Me.txtSC.EnableEdit = True
        Me.txtSC.EnableNegativeValue = False
        Me.txtSC.IntPlaces = 0
        Me.txtSC.KeepEnabledSelectBox = False
        Me.txtSC.KodDouble = 0
        Me.txtSC.KodInt1 = 0
        Me.txtSC.KodInt2 = 0
        Me.txtSC.KodString1 = Nothing
        Me.txtSC.KodString2 = Nothing
        Me.txtSC.Location = New System.Drawing.Point(254, 75)
        Me.txtSC.MultiLine = False
        Me.txtSC.Name = "txtSC"
        Me.txtSC.NumericValue = False
        Me.txtSC.Size = New System.Drawing.Size(240, 20)
        Me.txtSC.TabIndex = 2
        Me.txtSC.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSC.tbText = ""
        Me.txtSC.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtSC.TextBoxMaxLength = 70
        Me.txtSC.TextBoxWidth = 0
        Me.txtSC.TypeCombo = False
        Me.txtSC.Upper1Char = False
        Me.txtSC.UpperChars = False
        Me.txtSC.VisibleCaption = False
        Me.txtSC.VisibleSelectBox = False
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.Location = New System.Drawing.Point(614, 51)
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileOpen.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(104, 192)
        Me.PictureBox1.TabIndex = 21
        Me.PictureBox1.TabStop = False
        '
        'opDemoverzia
        '
        Me.opDemoverzia.Location = New System.Drawing.Point(128, 128)
        Me.opDemoverzia.Name = "opDemoverzia"
        Me.opDemoverzia.Size = New System.Drawing.Size(152, 24)
        Me.opDemoverzia.TabIndex = 22
        Me.opDemoverzia.Text = "Demoverzia"
        '
        'opNorm
        '
        Me.opNorm.Checked = True
        Me.opNorm.Location = New System.Drawing.Point(128, 24)
        Me.opNorm.Name = "opNorm"
        Me.opNorm.Size = New System.Drawing.Size(152, 24)
        Me.opNorm.TabIndex = 23
        Me.opNorm.TabStop = True
        Me.opNorm.Text = "Licencovaná verzia"
        '
        'frmSC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(752, 192)
        Me.Controls.Add(Me.opNorm)
        Me.Controls.Add(Me.opDemoverzia)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdFileOpen)
        Me.Controls.Add(Me.txtSC)
        Me.Controls.Add(Me.txtVlastnik)
        Me.Controls.Add(Me.lblSC)
        Me.Controls.Add(Me.lblVlastnik)
        Me.Name = "frmSC"
        Me.Text = "Registrácia aplikácie"
        Me.Controls.SetChildIndex(Me.lblVlastnik, 0)
        Me.Controls.SetChildIndex(Me.lblSC, 0)
        Me.Controls.SetChildIndex(Me.txtVlastnik, 0)
        Me.Controls.SetChildIndex(Me.txtSC, 0)
        Me.Controls.SetChildIndex(Me.cmdFileOpen, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.opDemoverzia, 0)
        Me.Controls.SetChildIndex(Me.opNorm, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
