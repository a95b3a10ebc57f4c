<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSviatokNovy
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtPodla As ControlLib.netEditBox
    Friend WithEvents txtPre As ControlLib.netEditBox
    Friend WithEvents lblPodla As System.Windows.Forms.Label
    Friend WithEvents lblPre As System.Windows.Forms.Label
    'REMARK: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSviatokNovy))
        Me.txtPodla = New ControlLib.netEditBox()
        Me.txtPre = New ControlLib.netEditBox()
        Me.lblPodla = New System.Windows.Forms.Label()
        Me.lblPre = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtPodla
        '
        Me.txtPodla.AcceptableChars = "0123456789"
        Me.txtPodla.Caption = Nothing
        Me.txtPodla.DecimalPlaces = 0
        Me.txtPodla.EnableEdit = True
        Me.txtPodla.EnableNegativeValue = False
        Me.txtPodla.IntPlaces = 0
        Me.txtPodla.KeepEnabledSelectBox = False
        Me.txtPodla.Location = New System.Drawing.Point(172, 40)
        Me.txtPodla.MultiLine = False
        Me.txtPodla.Name = "txtPodla"
        Me.txtPodla.NumericValue = False
        Me.txtPodla.Size = New System.Drawing.Size(52, 20)
        Me.txtPodla.TabIndex = 1
        Me.txtPodla.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPodla.tbText = ""
        Me.txtPodla.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPodla.TextBoxMaxLength = 4
        Me.txtPodla.TextBoxWidth = 0
        Me.txtPodla.TypeCombo = False
        Me.txtPodla.Upper1Char = False
        Me.txtPodla.UpperChars = False
        Me.txtPodla.VisibleCaption = False
        Me.txtPodla.VisibleSelectBox = False
        '
        'txtPre
        '
        Me.txtPre.AcceptableChars = "0123456789"
        Me.txtPre.Caption = Nothing
        Me.txtPre.DecimalPlaces = 0
        Me.txtPre.EnableEdit = True
        Me.txtPre.EnableNegativeValue = False
        Me.txtPre.IntPlaces = 0
        Me.txtPre.KeepEnabledSelectBox = False
        Me.txtPre.Location = New System.Drawing.Point(172, 16)
        Me.txtPre.MultiLine = False
        Me.txtPre.Name = "txtPre"
        Me.txtPre.NumericValue = False
        Me.txtPre.Size = New System.Drawing.Size(52, 20)
        Me.txtPre.TabIndex = 0
        Me.txtPre.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPre.tbText = ""
        Me.txtPre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPre.TextBoxMaxLength = 4
        Me.txtPre.TextBoxWidth = 0
        Me.txtPre.TypeCombo = False
        Me.txtPre.Upper1Char = False
        Me.txtPre.UpperChars = False
        Me.txtPre.VisibleCaption = False
        Me.txtPre.VisibleSelectBox = False
        '
        'lblPodla
        '
        Me.lblPodla.Location = New System.Drawing.Point(20, 40)
        Me.lblPodla.Name = "lblPodla"
        Me.lblPodla.Size = New System.Drawing.Size(120, 20)
        Me.lblPodla.TabIndex = 22
        Me.lblPodla.Text = "Podľa roku"
        Me.lblPodla.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPre
        '
        Me.lblPre.Location = New System.Drawing.Point(20, 16)
        Me.lblPre.Name = "lblPre"
        Me.lblPre.Size = New System.Drawing.Size(168, 20)
        Me.lblPre.TabIndex = 21
        Me.lblPre.Text = "Vygenerovať sviatky pre rok"
        Me.lblPre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSviatokNovy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(338, 79)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtPodla, Me.txtPre, Me.lblPodla, Me.lblPre})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSviatokNovy"
        Me.Text = "Nový rok kópiou"
        Me.ResumeLayout(False)

    End Sub

End Class
