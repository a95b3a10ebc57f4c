<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportPAMProt
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents eKontrolnyVypis As System.Windows.Forms.RichTextBox
    Friend WithEvents cmdUlozitKV As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdUlozitKV = New System.Windows.Forms.Button()
        Me.eKontrolnyVypis = New System.Windows.Forms.RichTextBox()
        Me.lblExportPAM = New System.Windows.Forms.Label()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.eExportFile = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.eKontrolnyVypisZrazky = New System.Windows.Forms.RichTextBox()
        Me.cmdUlozitKVZrazky = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdUlozitKV
        '
        Me.cmdUlozitKV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUlozitKV.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozitKV.Location = New System.Drawing.Point(680, 304)
        Me.cmdUlozitKV.Name = "cmdUlozitKV"
        Me.cmdUlozitKV.Size = New System.Drawing.Size(75, 50)
        Me.cmdUlozitKV.TabIndex = 22
        Me.cmdUlozitKV.Text = "Uložiť protokol"
        '
        'eKontrolnyVypis
        '
        Me.eKontrolnyVypis.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eKontrolnyVypis.Location = New System.Drawing.Point(8, 80)
        Me.eKontrolnyVypis.Name = "eKontrolnyVypis"
        Me.eKontrolnyVypis.ReadOnly = True
        Me.eKontrolnyVypis.Size = New System.Drawing.Size(664, 272)
        Me.eKontrolnyVypis.TabIndex = 0
        Me.eKontrolnyVypis.Text = ""
        '
        'lblExportPAM
        '
        Me.lblExportPAM.Location = New System.Drawing.Point(8, 8)
        Me.lblExportPAM.Name = "lblExportPAM"
        Me.lblExportPAM.Size = New System.Drawing.Size(264, 24)
        Me.lblExportPAM.TabIndex = 23
        Me.lblExportPAM.Text = "Súbor s exportom do PAM"
        Me.lblExportPAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-8, 40)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(776, 8)
        Me.NetShadowLine1.TabIndex = 24
        '
        'eExportFile
        '
        Me.eExportFile.Location = New System.Drawing.Point(144, 10)
        Me.eExportFile.Name = "eExportFile"
        Me.eExportFile.ReadOnly = True
        Me.eExportFile.Size = New System.Drawing.Size(528, 20)
        Me.eExportFile.TabIndex = 25
        Me.eExportFile.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 24)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Protokol exportu do PAM"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(8, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 24)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Protokol zrážok a upozornení"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKontrolnyVypisZrazky
        '
        Me.eKontrolnyVypisZrazky.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eKontrolnyVypisZrazky.ForeColor = System.Drawing.Color.Red
        Me.eKontrolnyVypisZrazky.Location = New System.Drawing.Point(8, 392)
        Me.eKontrolnyVypisZrazky.Name = "eKontrolnyVypisZrazky"
        Me.eKontrolnyVypisZrazky.ReadOnly = True
        Me.eKontrolnyVypisZrazky.Size = New System.Drawing.Size(664, 69)
        Me.eKontrolnyVypisZrazky.TabIndex = 27
        Me.eKontrolnyVypisZrazky.Text = ""
        '
        'cmdUlozitKVZrazky
        '
        Me.cmdUlozitKVZrazky.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUlozitKVZrazky.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozitKVZrazky.Location = New System.Drawing.Point(680, 411)
        Me.cmdUlozitKVZrazky.Name = "cmdUlozitKVZrazky"
        Me.cmdUlozitKVZrazky.Size = New System.Drawing.Size(75, 50)
        Me.cmdUlozitKVZrazky.TabIndex = 29
        Me.cmdUlozitKVZrazky.Text = "Uložiť protokol"
        '
        'frmExportPAMProt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(762, 471)
        Me.Controls.Add(Me.cmdUlozitKVZrazky)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eKontrolnyVypisZrazky)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eExportFile)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.lblExportPAM)
        Me.Controls.Add(Me.eKontrolnyVypis)
        Me.Controls.Add(Me.cmdUlozitKV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportPAMProt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protokol exportu do PAM"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblExportPAM As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents eExportFile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdUlozitKVZrazky As System.Windows.Forms.Button
    Friend WithEvents eKontrolnyVypisZrazky As System.Windows.Forms.RichTextBox
End Class
