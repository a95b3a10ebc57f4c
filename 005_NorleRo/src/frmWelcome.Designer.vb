<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWelcome
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents cmdWiz As ControlLib.CABlikButton
    Friend WithEvents chkNezobraz As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWelcome))
        Me.chkNezobraz = New System.Windows.Forms.CheckBox()
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.cmdWiz = New ControlLib.CABlikButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkNezobraz
        '
        Me.chkNezobraz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkNezobraz.Location = New System.Drawing.Point(16, 192)
        Me.chkNezobraz.Name = "chkNezobraz"
        Me.chkNezobraz.Size = New System.Drawing.Size(256, 24)
        Me.chkNezobraz.TabIndex = 0
        Me.chkNezobraz.Text = "Nezobrazovať okno pri štarte aplikácie"
        '
        'lblWelcome
        '
        Me.lblWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblWelcome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWelcome.Location = New System.Drawing.Point(27, 18)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(468, 32)
        Me.lblWelcome.TabIndex = 1
        Me.lblWelcome.Text = "Vitajte v aplikácii "
        Me.lblWelcome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdWiz
        '
        Me.cmdWiz.Image = DirectCast(resources.GetObject("cmdWiz.Image"), System.Drawing.Image)
        Me.cmdWiz.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdWiz.Location = New System.Drawing.Point(102, 136)
        Me.cmdWiz.Name = "cmdWiz"
        Me.cmdWiz.Size = New System.Drawing.Size(319, 40)
        Me.cmdWiz.TabIndex = 19
        Me.cmdWiz.Text = "          Zobraziť sprievodcu prvotným nastavením aplikácie"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(27, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(468, 56)
        Me.Label1.TabIndex = 20
        '
        'cmdZrus
        '
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = DirectCast(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(433, 183)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 21
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'frmWelcome
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(522, 222)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdWiz)
        Me.Controls.Add(Me.lblWelcome)
        Me.Controls.Add(Me.chkNezobraz)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWelcome"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
