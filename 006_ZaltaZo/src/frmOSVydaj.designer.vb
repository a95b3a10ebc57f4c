<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOSVydaj
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOSVydaj))
        Me.pnlArea = New System.Windows.Forms.Panel()
        Me.lblMeno = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.lblInfoText = New System.Windows.Forms.Label()
        Me.lblOsCislo = New System.Windows.Forms.Label()
        Me.timerDownload = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTimer1 = New System.Windows.Forms.Panel()
        Me.cmdPredaj = New ControlLib.CABlikButton2()
        Me.cmdRefresh = New ControlLib.CABlikButton2()
        Me.cmdVydajBezKarty = New ControlLib.CABlikButton2()
        Me.cmdHistoria = New ControlLib.CABlikButton2()
        Me.cmdRemove = New ControlLib.CABlikButton2()
        Me.cmdZrusit = New ControlLib.CABlikButton2()
        Me.cmdSave = New ControlLib.CABlikButton2()
        Me.cmdPridatVolneJedlo = New ControlLib.CABlikButton2()
        Me.cmdZatvorit = New ControlLib.CABlikButton2()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlArea
        '
        Me.pnlArea.BackColor = System.Drawing.Color.Transparent
        Me.pnlArea.Location = New System.Drawing.Point(1, 75)
        Me.pnlArea.Name = "pnlArea"
        Me.pnlArea.Size = New System.Drawing.Size(1239, 305)
        Me.pnlArea.TabIndex = 2
        '
        'lblMeno
        '
        Me.lblMeno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMeno.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMeno.Location = New System.Drawing.Point(285, 12)
        Me.lblMeno.Name = "lblMeno"
        Me.lblMeno.Size = New System.Drawing.Size(436, 50)
        Me.lblMeno.TabIndex = 3
        Me.lblMeno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1500
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Red
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(119, 50)
        Me.lblInfo.TabIndex = 8
        Me.lblInfo.Text = "Chyba"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfo.Visible = False
        '
        'pnlInfo
        '
        Me.pnlInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlInfo.BackColor = System.Drawing.Color.Red
        Me.pnlInfo.Controls.Add(Me.cmdRemove)
        Me.pnlInfo.Controls.Add(Me.lblInfoText)
        Me.pnlInfo.Location = New System.Drawing.Point(367, 65)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(664, 209)
        Me.pnlInfo.TabIndex = 0
        Me.pnlInfo.Visible = False
        '
        'lblInfoText
        '
        Me.lblInfoText.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblInfoText.Location = New System.Drawing.Point(32, 26)
        Me.lblInfoText.Name = "lblInfoText"
        Me.lblInfoText.Size = New System.Drawing.Size(566, 161)
        Me.lblInfoText.TabIndex = 0
        Me.lblInfoText.Text = "..."
        Me.lblInfoText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOsCislo
        '
        Me.lblOsCislo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOsCislo.Location = New System.Drawing.Point(137, 12)
        Me.lblOsCislo.Name = "lblOsCislo"
        Me.lblOsCislo.Size = New System.Drawing.Size(133, 50)
        Me.lblOsCislo.TabIndex = 9
        Me.lblOsCislo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timerDownload
        '
        '
        'pnlTimer1
        '
        Me.pnlTimer1.BackColor = System.Drawing.Color.Lime
        Me.pnlTimer1.Location = New System.Drawing.Point(0, 0)
        Me.pnlTimer1.Name = "pnlTimer1"
        Me.pnlTimer1.Size = New System.Drawing.Size(13, 13)
        Me.pnlTimer1.TabIndex = 14
        Me.pnlTimer1.Visible = False
        '
        'cmdPredaj
        '
        Me.cmdPredaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPredaj.BackColor = System.Drawing.Color.Gray
        Me.cmdPredaj.farba = 1
        Me.cmdPredaj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPredaj.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPredaj.Location = New System.Drawing.Point(572, 393)
        Me.cmdPredaj.Name = "cmdPredaj"
        Me.cmdPredaj.Size = New System.Drawing.Size(274, 125)
        Me.cmdPredaj.TabIndex = 13
        Me.cmdPredaj.TabStop = False
        Me.cmdPredaj.Text = "Predaj v hotovosti"
        Me.cmdPredaj.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.BackColor = System.Drawing.Color.Gray
        Me.cmdRefresh.farba = 1
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdRefresh.Image = CType(resources.GetObject("cmdRefresh.Image"), System.Drawing.Image)
        Me.cmdRefresh.Location = New System.Drawing.Point(727, 12)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(50, 50)
        Me.cmdRefresh.TabIndex = 12
        Me.cmdRefresh.TabStop = False
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'cmdVydajBezKarty
        '
        Me.cmdVydajBezKarty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdVydajBezKarty.BackColor = System.Drawing.Color.Gray
        Me.cmdVydajBezKarty.farba = 1
        Me.cmdVydajBezKarty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVydajBezKarty.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdVydajBezKarty.Location = New System.Drawing.Point(292, 393)
        Me.cmdVydajBezKarty.Name = "cmdVydajBezKarty"
        Me.cmdVydajBezKarty.Size = New System.Drawing.Size(274, 125)
        Me.cmdVydajBezKarty.TabIndex = 11
        Me.cmdVydajBezKarty.TabStop = False
        Me.cmdVydajBezKarty.Text = "Výdaj zamestnancovi bez karty"
        Me.cmdVydajBezKarty.UseVisualStyleBackColor = False
        '
        'cmdHistoria
        '
        Me.cmdHistoria.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHistoria.BackColor = System.Drawing.Color.Gray
        Me.cmdHistoria.farba = 1
        Me.cmdHistoria.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistoria.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdHistoria.Location = New System.Drawing.Point(12, 393)
        Me.cmdHistoria.Name = "cmdHistoria"
        Me.cmdHistoria.Size = New System.Drawing.Size(274, 125)
        Me.cmdHistoria.TabIndex = 10
        Me.cmdHistoria.TabStop = False
        Me.cmdHistoria.Text = "História výdajov"
        Me.cmdHistoria.UseVisualStyleBackColor = False
        '
        'cmdRemove
        '
        Me.cmdRemove.BackColor = System.Drawing.Color.Red
        Me.cmdRemove.farba = 1
        Me.cmdRemove.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdRemove.Location = New System.Drawing.Point(604, 0)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(60, 60)
        Me.cmdRemove.TabIndex = 6
        Me.cmdRemove.Text = "X"
        Me.cmdRemove.UseVisualStyleBackColor = False
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdZrusit.farba = 1
        Me.cmdZrusit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZrusit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZrusit.Location = New System.Drawing.Point(675, 393)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(274, 125)
        Me.cmdZrusit.TabIndex = 7
        Me.cmdZrusit.TabStop = False
        Me.cmdZrusit.Text = "Zrušiť zmeny"
        Me.cmdZrusit.UseVisualStyleBackColor = False
        Me.cmdZrusit.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSave.farba = 1
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(955, 393)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(274, 125)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.TabStop = False
        Me.cmdSave.Text = "Potvrdiť zmeny"
        Me.cmdSave.UseVisualStyleBackColor = False
        Me.cmdSave.Visible = False
        '
        'cmdPridatVolneJedlo
        '
        Me.cmdPridatVolneJedlo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPridatVolneJedlo.BackColor = System.Drawing.Color.Gray
        Me.cmdPridatVolneJedlo.farba = 1
        Me.cmdPridatVolneJedlo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPridatVolneJedlo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPridatVolneJedlo.Location = New System.Drawing.Point(780, 12)
        Me.cmdPridatVolneJedlo.Name = "cmdPridatVolneJedlo"
        Me.cmdPridatVolneJedlo.Size = New System.Drawing.Size(324, 50)
        Me.cmdPridatVolneJedlo.TabIndex = 5
        Me.cmdPridatVolneJedlo.TabStop = False
        Me.cmdPridatVolneJedlo.Text = "Pridať voľné jedlo"
        Me.cmdPridatVolneJedlo.UseVisualStyleBackColor = False
        '
        'cmdZatvorit
        '
        Me.cmdZatvorit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZatvorit.BackColor = System.Drawing.Color.Red
        Me.cmdZatvorit.farba = 1
        Me.cmdZatvorit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZatvorit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZatvorit.Location = New System.Drawing.Point(1110, 12)
        Me.cmdZatvorit.Name = "cmdZatvorit"
        Me.cmdZatvorit.Size = New System.Drawing.Size(119, 50)
        Me.cmdZatvorit.TabIndex = 10
        Me.cmdZatvorit.TabStop = False
        Me.cmdZatvorit.Text = "Zatvoriť"
        Me.cmdZatvorit.UseVisualStyleBackColor = False
        '
        'frmOSVydaj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1241, 530)
        Me.Controls.Add(Me.pnlTimer1)
        Me.Controls.Add(Me.cmdPredaj)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdVydajBezKarty)
        Me.Controls.Add(Me.cmdHistoria)
        Me.Controls.Add(Me.lblOsCislo)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPridatVolneJedlo)
        Me.Controls.Add(Me.lblMeno)
        Me.Controls.Add(Me.pnlArea)
        Me.Controls.Add(Me.cmdZatvorit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmOSVydaj"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOSVydaj"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdZatvorit As CABlikButton2
    Friend WithEvents pnlArea As Windows.Forms.Panel
    Friend WithEvents lblMeno As Windows.Forms.Label
    Friend WithEvents cmdPridatVolneJedlo As CABlikButton2
    Friend WithEvents cmdSave As CABlikButton2
    Friend WithEvents cmdZrusit As CABlikButton2
    Friend WithEvents Timer1 As Windows.Forms.Timer
    Friend WithEvents lblInfo As Windows.Forms.Label
    Friend WithEvents pnlInfo As Windows.Forms.Panel
    Friend WithEvents lblInfoText As Windows.Forms.Label
    Friend WithEvents lblOsCislo As Windows.Forms.Label
    Friend WithEvents cmdHistoria As CABlikButton2
    Friend WithEvents cmdVydajBezKarty As CABlikButton2
    Friend WithEvents cmdRemove As CABlikButton2
    Friend WithEvents cmdRefresh As CABlikButton2
    Friend WithEvents cmdPredaj As CABlikButton2
    Friend WithEvents timerDownload As Windows.Forms.Timer
    Friend WithEvents pnlTimer1 As Windows.Forms.Panel
End Class
