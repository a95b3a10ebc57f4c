<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucObjDen
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblHodn As System.Windows.Forms.Label
    Friend WithEvents cmdMinus As ControlLib.BorderlessButton
    Friend WithEvents cmdPlus As ControlLib.BorderlessButton
    Friend WithEvents lblPopis As System.Windows.Forms.Label
    Friend WithEvents tmrCas As Timer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucObjDen))
        Me.lblHodn = New System.Windows.Forms.Label()
        Me.lblPopis = New System.Windows.Forms.Label()
        Me.tmrCas = New System.Windows.Forms.Timer(Me.components)
        Me.cmdPlus = New ControlLib.BorderlessButton()
        Me.cmdMinus = New ControlLib.BorderlessButton()
        Me.SuspendLayout()
        '
        'lblHodn
        '
        Me.lblHodn.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblHodn.BackColor = System.Drawing.Color.Transparent
        Me.lblHodn.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblHodn.Location = New System.Drawing.Point(39, 50)
        Me.lblHodn.Name = "lblHodn"
        Me.lblHodn.Size = New System.Drawing.Size(72, 45)
        Me.lblHodn.TabIndex = 0
        Me.lblHodn.Text = "10"
        Me.lblHodn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPopis
        '
        Me.lblPopis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPopis.BackColor = System.Drawing.Color.Transparent
        Me.lblPopis.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPopis.Location = New System.Drawing.Point(5, 2)
        Me.lblPopis.Name = "lblPopis"
        Me.lblPopis.Size = New System.Drawing.Size(139, 45)
        Me.lblPopis.TabIndex = 3
        Me.lblPopis.Text = "Label1"
        Me.lblPopis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrCas
        '
        Me.tmrCas.Interval = 1000
        '
        'cmdPlus
        '
        Me.cmdPlus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPlus.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmdPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPlus.Font = New System.Drawing.Font("Arial", 32.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPlus.Image = CType(resources.GetObject("cmdPlus.Image"), System.Drawing.Image)
        Me.cmdPlus.Location = New System.Drawing.Point(100, 50)
        Me.cmdPlus.Name = "cmdPlus"
        Me.cmdPlus.Size = New System.Drawing.Size(45, 45)
        Me.cmdPlus.TabIndex = 2
        Me.cmdPlus.UseVisualStyleBackColor = False
        '
        'cmdMinus
        '
        Me.cmdMinus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMinus.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmdMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMinus.Font = New System.Drawing.Font("Arial", 32.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdMinus.Image = CType(resources.GetObject("cmdMinus.Image"), System.Drawing.Image)
        Me.cmdMinus.Location = New System.Drawing.Point(5, 50)
        Me.cmdMinus.Name = "cmdMinus"
        Me.cmdMinus.Size = New System.Drawing.Size(45, 45)
        Me.cmdMinus.TabIndex = 1
        Me.cmdMinus.UseVisualStyleBackColor = False
        '
        'ucObjDen
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Controls.Add(Me.lblPopis)
        Me.Controls.Add(Me.cmdPlus)
        Me.Controls.Add(Me.cmdMinus)
        Me.Controls.Add(Me.lblHodn)
        Me.Name = "ucObjDen"
        Me.Size = New System.Drawing.Size(150, 100)
        Me.ResumeLayout(False)

    End Sub
End Class
