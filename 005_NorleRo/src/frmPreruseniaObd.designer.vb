<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreruseniaObd
    Inherits AfrmOkZrusit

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
    Friend WithEvents cboMesiac As ControlLib.CAComboBox
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents cboRok As ControlLib.CAComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPreruseniaObd))
        Me.cboMesiac = New ControlLib.CAComboBox
        Me.lblObdobie = New System.Windows.Forms.Label
        Me.cboRok = New ControlLib.CAComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdObdDalsi = New System.Windows.Forms.Button
        Me.cmdObdAkt = New System.Windows.Forms.Button
        Me.cmdObdPred = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cboMesiac
        '
        Me.cboMesiac.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiac.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiac.Location = New System.Drawing.Point(184, 27)
        Me.cboMesiac.Name = "cboMesiac"
        Me.cboMesiac.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiac.TabIndex = 1
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(45, 27)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(64, 20)
        Me.lblObdobie.TabIndex = 61
        Me.lblObdobie.Text = "Obdobie"
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRok
        '
        Me.cboRok.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRok.Location = New System.Drawing.Point(104, 27)
        Me.cboRok.Name = "cboRok"
        Me.cboRok.Size = New System.Drawing.Size(66, 21)
        Me.cboRok.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(171, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 20)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "/"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(288, 27)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 4
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(264, 27)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 3
        Me.cmdObdAkt.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(240, 27)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 2
        Me.cmdObdPred.TabStop = False
        '
        'frmPreruseniaObd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(442, 74)
        Me.Controls.Add(Me.cboMesiac)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.cboRok)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblObdobie)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPreruseniaObd"
        Me.Text = "Archív číselníka prerušení"
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cboRok, 0)
        Me.Controls.SetChildIndex(Me.cmdObdPred, 0)
        Me.Controls.SetChildIndex(Me.cmdObdAkt, 0)
        Me.Controls.SetChildIndex(Me.cmdObdDalsi, 0)
        Me.Controls.SetChildIndex(Me.cboMesiac, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
