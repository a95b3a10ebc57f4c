<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSVyberZam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlZam = New System.Windows.Forms.Panel()
        Me.lblInput = New System.Windows.Forms.Label()
        Me.UcKlavesnica1 = New ControlLib.ucKlavesnica()
        Me.cmdZatvorit = New ControlLib.CABlikButton2()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.Controls.Add(Me.pnlZam)
        Me.pnlMain.Location = New System.Drawing.Point(175, 12)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(496, 233)
        Me.pnlMain.TabIndex = 13
        '
        'pnlZam
        '
        Me.pnlZam.Location = New System.Drawing.Point(13, 14)
        Me.pnlZam.Name = "pnlZam"
        Me.pnlZam.Size = New System.Drawing.Size(440, 205)
        Me.pnlZam.TabIndex = 0
        '
        'lblInput
        '
        Me.lblInput.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblInput.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblInput.Location = New System.Drawing.Point(688, 183)
        Me.lblInput.Name = "lblInput"
        Me.lblInput.Size = New System.Drawing.Size(497, 62)
        Me.lblInput.TabIndex = 14
        Me.lblInput.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UcKlavesnica1
        '
        Me.UcKlavesnica1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.UcKlavesnica1.BackColor = System.Drawing.Color.White
        Me.UcKlavesnica1.Location = New System.Drawing.Point(175, 259)
        Me.UcKlavesnica1.Name = "UcKlavesnica1"
        Me.UcKlavesnica1.Size = New System.Drawing.Size(1010, 310)
        Me.UcKlavesnica1.TabIndex = 12
        '
        'cmdZatvorit
        '
        Me.cmdZatvorit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZatvorit.BackColor = System.Drawing.Color.Red
        Me.cmdZatvorit.farba = 1
        Me.cmdZatvorit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZatvorit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZatvorit.Location = New System.Drawing.Point(1229, 12)
        Me.cmdZatvorit.Name = "cmdZatvorit"
        Me.cmdZatvorit.Size = New System.Drawing.Size(119, 50)
        Me.cmdZatvorit.TabIndex = 11
        Me.cmdZatvorit.TabStop = False
        Me.cmdZatvorit.Text = "Zatvoriť"
        Me.cmdZatvorit.UseVisualStyleBackColor = False
        '
        'frmOSVyberZam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1360, 581)
        Me.Controls.Add(Me.lblInput)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.UcKlavesnica1)
        Me.Controls.Add(Me.cmdZatvorit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOSVyberZam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOSVyberZam"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdZatvorit As CABlikButton2
    Friend WithEvents UcKlavesnica1 As ucKlavesnica
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlZam As System.Windows.Forms.Panel
    Friend WithEvents lblInput As System.Windows.Forms.Label
End Class
