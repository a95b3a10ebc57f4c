Partial Class frmDBZalMailSend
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
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lblPrij As System.Windows.Forms.Label
    Friend WithEvents ePrij As System.Windows.Forms.TextBox
    Friend WithEvents lblPredmet As System.Windows.Forms.Label
    Friend WithEvents ePredmet As System.Windows.Forms.TextBox
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents eText As System.Windows.Forms.TextBox
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents lblPril As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDBZalMailSend))
        Me.ePrij = New System.Windows.Forms.TextBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.lblPrij = New System.Windows.Forms.Label
        Me.lblPredmet = New System.Windows.Forms.Label
        Me.ePredmet = New System.Windows.Forms.TextBox
        Me.lblText = New System.Windows.Forms.Label
        Me.eText = New System.Windows.Forms.TextBox
        Me.lblPril = New System.Windows.Forms.Label
        Me.cmdPotvrdit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ePrij
        '
        Me.ePrij.Location = New System.Drawing.Point(120, 10)
        Me.ePrij.Name = "ePrij"
        Me.ePrij.Size = New System.Drawing.Size(280, 20)
        Me.ePrij.TabIndex = 0
        Me.ePrij.Text = ""
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(120, 202)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(456, 24)
        Me.ListView1.TabIndex = 3
        '
        'lblPrij
        '
        Me.lblPrij.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrij.Location = New System.Drawing.Point(24, 10)
        Me.lblPrij.Name = "lblPrij"
        Me.lblPrij.Size = New System.Drawing.Size(104, 20)
        Me.lblPrij.TabIndex = 8
        Me.lblPrij.Text = "Príjemca"
        Me.lblPrij.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPredmet
        '
        Me.lblPredmet.Location = New System.Drawing.Point(24, 34)
        Me.lblPredmet.Name = "lblPredmet"
        Me.lblPredmet.Size = New System.Drawing.Size(104, 20)
        Me.lblPredmet.TabIndex = 14
        Me.lblPredmet.Text = "Predmet"
        Me.lblPredmet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePredmet
        '
        Me.ePredmet.Location = New System.Drawing.Point(120, 34)
        Me.ePredmet.MaxLength = 1000
        Me.ePredmet.Name = "ePredmet"
        Me.ePredmet.Size = New System.Drawing.Size(456, 20)
        Me.ePredmet.TabIndex = 1
        Me.ePredmet.Text = ""
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(24, 58)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(104, 20)
        Me.lblText.TabIndex = 16
        Me.lblText.Text = "Text"
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eText
        '
        Me.eText.Location = New System.Drawing.Point(120, 58)
        Me.eText.Multiline = True
        Me.eText.Name = "eText"
        Me.eText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eText.Size = New System.Drawing.Size(456, 136)
        Me.eText.TabIndex = 2
        Me.eText.Text = ""
        '
        'lblPril
        '
        Me.lblPril.Location = New System.Drawing.Point(24, 202)
        Me.lblPril.Name = "lblPril"
        Me.lblPril.Size = New System.Drawing.Size(104, 20)
        Me.lblPril.TabIndex = 17
        Me.lblPril.Text = "Príloha"
        Me.lblPril.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(496, 248)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(80, 28)
        Me.cmdPotvrdit.TabIndex = 1
        Me.cmdPotvrdit.Text = "     Odoslať"
        '
        'frmDBZalMailSend
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(594, 296)
        Me.Controls.Add(Me.ePrij)
        Me.Controls.Add(Me.eText)
        Me.Controls.Add(Me.ePredmet)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.Controls.Add(Me.lblPrij)
        Me.Controls.Add(Me.lblPril)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.lblPredmet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBZalMailSend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Odoslanie e-mailu"
        Me.ResumeLayout(False)
    End Sub

End Class
