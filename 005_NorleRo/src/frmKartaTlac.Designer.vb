<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKartaTlac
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKartaTlac))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdVlozit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblOsCislo = New System.Windows.Forms.Label()
        Me.lblMeno = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPriezvisko = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCisloKarty = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdExport2 = New System.Windows.Forms.Button()
        Me.cmdFileOpen = New System.Windows.Forms.Button()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cmdSaveFoto = New System.Windows.Forms.Button()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.gridLog = New ControlLib.netBrowseDet()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(24, 61)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(150, 210)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'cmdVlozit
        '
        Me.cmdVlozit.Location = New System.Drawing.Point(24, 27)
        Me.cmdVlozit.Name = "cmdVlozit"
        Me.cmdVlozit.Size = New System.Drawing.Size(120, 28)
        Me.cmdVlozit.TabIndex = 1
        Me.cmdVlozit.Text = "Vložiť zo schánky"
        Me.cmdVlozit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(232, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Osobné číslo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOsCislo
        '
        Me.lblOsCislo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOsCislo.Location = New System.Drawing.Point(352, 38)
        Me.lblOsCislo.Name = "lblOsCislo"
        Me.lblOsCislo.Size = New System.Drawing.Size(218, 23)
        Me.lblOsCislo.TabIndex = 3
        Me.lblOsCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMeno
        '
        Me.lblMeno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMeno.Location = New System.Drawing.Point(352, 61)
        Me.lblMeno.Name = "lblMeno"
        Me.lblMeno.Size = New System.Drawing.Size(218, 23)
        Me.lblMeno.TabIndex = 5
        Me.lblMeno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(232, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Meno"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriezvisko
        '
        Me.lblPriezvisko.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPriezvisko.Location = New System.Drawing.Point(352, 84)
        Me.lblPriezvisko.Name = "lblPriezvisko"
        Me.lblPriezvisko.Size = New System.Drawing.Size(218, 23)
        Me.lblPriezvisko.TabIndex = 7
        Me.lblPriezvisko.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(232, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Priezvisko"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCisloKarty
        '
        Me.lblCisloKarty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCisloKarty.Location = New System.Drawing.Point(352, 121)
        Me.lblCisloKarty.Name = "lblCisloKarty"
        Me.lblCisloKarty.Size = New System.Drawing.Size(218, 23)
        Me.lblCisloKarty.TabIndex = 10
        Me.lblCisloKarty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(232, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 23)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Číslo karty"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdExport2
        '
        Me.cmdExport2.Image = CType(resources.GetObject("cmdExport2.Image"), System.Drawing.Image)
        Me.cmdExport2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExport2.Location = New System.Drawing.Point(429, 228)
        Me.cmdExport2.Name = "cmdExport2"
        Me.cmdExport2.Size = New System.Drawing.Size(150, 43)
        Me.cmdExport2.TabIndex = 11
        Me.cmdExport2.Text = "Export"
        Me.cmdExport2.UseVisualStyleBackColor = True
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.Location = New System.Drawing.Point(146, 27)
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(28, 28)
        Me.cmdFileOpen.TabIndex = 12
        '
        'cmdSaveFoto
        '
        Me.cmdSaveFoto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveFoto.Location = New System.Drawing.Point(235, 228)
        Me.cmdSaveFoto.Name = "cmdSaveFoto"
        Me.cmdSaveFoto.Size = New System.Drawing.Size(150, 43)
        Me.cmdSaveFoto.TabIndex = 13
        Me.cmdSaveFoto.Text = "Uložiť fotografiu"
        Me.cmdSaveFoto.UseVisualStyleBackColor = True
        Me.cmdSaveFoto.Visible = False
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-14, 299)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(677, 10)
        Me.NetShadowLine1.TabIndex = 14
        '
        'gridLog
        '
        Me.gridLog.AllowGridSorting = True
        Me.gridLog.EnableMultiSelection = False
        Me.gridLog.GridHeight = 193
        Me.gridLog.GridOnly = True
        Me.gridLog.Location = New System.Drawing.Point(6, 328)
        Me.gridLog.MasterOnly = False
        Me.gridLog.Name = "gridLog"
        Me.gridLog.Size = New System.Drawing.Size(610, 240)
        Me.gridLog.TabIndex = 15
        Me.gridLog.ZapnutyFilter = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 310)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Prehľad zmien"
        '
        'frmKartaTlac
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 572)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.gridLog)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.cmdSaveFoto)
        Me.Controls.Add(Me.cmdFileOpen)
        Me.Controls.Add(Me.cmdExport2)
        Me.Controls.Add(Me.lblCisloKarty)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblPriezvisko)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblMeno)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblOsCislo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdVlozit)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKartaTlac"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tlač karty zamestnanca"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdVlozit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOsCislo As System.Windows.Forms.Label
    Friend WithEvents lblMeno As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPriezvisko As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCisloKarty As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdExport2 As System.Windows.Forms.Button
    Friend WithEvents cmdFileOpen As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdSaveFoto As System.Windows.Forms.Button
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents gridLog As ControlLib.netBrowseDet
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
