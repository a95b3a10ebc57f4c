<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSObjednavanie
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents cmdPrev As ControlLib.BorderlessButton
    Friend WithEvents cmdNext As ControlLib.BorderlessButton
    Friend WithEvents tmrCas As System.Windows.Forms.Timer
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As ControlLib.BorderlessButton
    Friend WithEvents cmdUloz As ControlLib.CABlikButton2
    Friend WithEvents pnlChyba As System.Windows.Forms.Panel
    Friend WithEvents lblChyba As System.Windows.Forms.Label
    Friend WithEvents BorderlessButton1 As ControlLib.BorderlessButton
    Friend WithEvents pnlArea As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.cmdPrev = New ControlLib.BorderlessButton
        Me.cmdNext = New ControlLib.BorderlessButton
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.cmdUloz = New ControlLib.CABlikButton2
        Me.cmdZrus = New ControlLib.BorderlessButton
        Me.tmrCas = New System.Windows.Forms.Timer(Me.components)
        Me.pnlArea = New System.Windows.Forms.Panel
        Me.pnlChyba = New System.Windows.Forms.Panel
        Me.lblChyba = New System.Windows.Forms.Label
        Me.BorderlessButton1 = New ControlLib.BorderlessButton
        Me.pnlTop.SuspendLayout()
        Me.pnlChyba.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Black
        Me.pnlTop.Controls.Add(Me.cmdPrev)
        Me.pnlTop.Controls.Add(Me.cmdNext)
        Me.pnlTop.Controls.Add(Me.lblZam)
        Me.pnlTop.Controls.Add(Me.lblCas)
        Me.pnlTop.Controls.Add(Me.cmdUloz)
        Me.pnlTop.Controls.Add(Me.cmdZrus)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1000, 64)
        Me.pnlTop.TabIndex = 3
        '
        'cmdPrev
        '
        Me.cmdPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrev.BackColor = System.Drawing.Color.Silver
        Me.cmdPrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrev.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPrev.Location = New System.Drawing.Point(286, 8)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(192, 48)
        Me.cmdPrev.TabIndex = 2
        Me.cmdPrev.Text = "Predchádzajúci týždeň"
        Me.cmdPrev.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.BackColor = System.Drawing.Color.Silver
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNext.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdNext.Location = New System.Drawing.Point(480, 8)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(192, 48)
        Me.cmdNext.TabIndex = 3
        Me.cmdNext.Text = "Nasledujúci týždeň"
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'lblZam
        '
        Me.lblZam.BackColor = System.Drawing.Color.Black
        Me.lblZam.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.ForeColor = System.Drawing.Color.White
        Me.lblZam.Location = New System.Drawing.Point(152, 8)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(352, 48)
        Me.lblZam.TabIndex = 4
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCas
        '
        Me.lblCas.BackColor = System.Drawing.Color.Black
        Me.lblCas.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.ForeColor = System.Drawing.Color.White
        Me.lblCas.Location = New System.Drawing.Point(8, 8)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(136, 48)
        Me.lblCas.TabIndex = 1
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdUloz
        '
        Me.cmdUloz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUloz.BackColor = System.Drawing.Color.LightGreen
        Me.cmdUloz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUloz.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdUloz.Location = New System.Drawing.Point(685, 8)
        Me.cmdUloz.Name = "cmdUloz"
        Me.cmdUloz.Size = New System.Drawing.Size(152, 48)
        Me.cmdUloz.TabIndex = 5
        Me.cmdUloz.Text = "Uložiť"
        Me.cmdUloz.UseVisualStyleBackColor = False
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.BackColor = System.Drawing.Color.Red
        Me.cmdZrus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZrus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZrus.Location = New System.Drawing.Point(839, 8)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(152, 48)
        Me.cmdZrus.TabIndex = 6
        Me.cmdZrus.Text = "Zatvoriť"
        Me.cmdZrus.UseVisualStyleBackColor = False
        '
        'tmrCas
        '
        Me.tmrCas.Interval = 1000
        '
        'pnlArea
        '
        Me.pnlArea.Location = New System.Drawing.Point(0, 64)
        Me.pnlArea.Name = "pnlArea"
        Me.pnlArea.Size = New System.Drawing.Size(704, 320)
        Me.pnlArea.TabIndex = 4
        '
        'pnlChyba
        '
        Me.pnlChyba.BackColor = System.Drawing.Color.Red
        Me.pnlChyba.Controls.Add(Me.lblChyba)
        Me.pnlChyba.Controls.Add(Me.BorderlessButton1)
        Me.pnlChyba.Location = New System.Drawing.Point(128, 140)
        Me.pnlChyba.Name = "pnlChyba"
        Me.pnlChyba.Size = New System.Drawing.Size(886, 216)
        Me.pnlChyba.TabIndex = 12
        Me.pnlChyba.Visible = False
        '
        'lblChyba
        '
        Me.lblChyba.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblChyba.Location = New System.Drawing.Point(16, 15)
        Me.lblChyba.Name = "lblChyba"
        Me.lblChyba.Size = New System.Drawing.Size(844, 124)
        Me.lblChyba.TabIndex = 9
        Me.lblChyba.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BorderlessButton1
        '
        Me.BorderlessButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorderlessButton1.BackColor = System.Drawing.Color.Silver
        Me.BorderlessButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BorderlessButton1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.BorderlessButton1.Location = New System.Drawing.Point(388, 142)
        Me.BorderlessButton1.Name = "BorderlessButton1"
        Me.BorderlessButton1.Size = New System.Drawing.Size(92, 50)
        Me.BorderlessButton1.TabIndex = 8
        Me.BorderlessButton1.Text = "OK"
        Me.BorderlessButton1.UseVisualStyleBackColor = False
        '
        'frmOSObjednavanie
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1000, 496)
        Me.Controls.Add(Me.pnlChyba)
        Me.Controls.Add(Me.pnlArea)
        Me.Controls.Add(Me.pnlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOSObjednavanie"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlTop.ResumeLayout(False)
        Me.pnlChyba.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
