<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamAPotvrd
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose( ByVal disposing As Boolean )
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMesiac As System.Windows.Forms.Label
    Friend WithEvents lblRok As System.Windows.Forms.Label
    Friend WithEvents opAktualny As System.Windows.Forms.RadioButton
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents opVsetci As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamAPotvrd))
        Me.lblObdobie = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblMesiac = New System.Windows.Forms.Label
        Me.lblRok = New System.Windows.Forms.Label
        Me.opAktualny = New System.Windows.Forms.RadioButton
        Me.lblZam = New System.Windows.Forms.Label
        Me.opVsetci = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(32, 24)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(64, 20)
        Me.lblObdobie.TabIndex = 61
        Me.lblObdobie.Text = "Obdobie"
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(143, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 20)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "/"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMesiac
        '
        Me.lblMesiac.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMesiac.ForeColor = System.Drawing.Color.Red
        Me.lblMesiac.Location = New System.Drawing.Point(104, 24)
        Me.lblMesiac.Name = "lblMesiac"
        Me.lblMesiac.Size = New System.Drawing.Size(32, 20)
        Me.lblMesiac.TabIndex = 63
        Me.lblMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRok
        '
        Me.lblRok.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRok.Location = New System.Drawing.Point(161, 24)
        Me.lblRok.Name = "lblRok"
        Me.lblRok.Size = New System.Drawing.Size(47, 20)
        Me.lblRok.TabIndex = 64
        Me.lblRok.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'opAktualny
        '
        Me.opAktualny.Location = New System.Drawing.Point(32, 88)
        Me.opAktualny.Name = "opAktualny"
        Me.opAktualny.Size = New System.Drawing.Size(208, 20)
        Me.opAktualny.TabIndex = 65
        Me.opAktualny.Text = "Pre zobrazeného zamestnanca"
        '
        'lblZam
        '
        Me.lblZam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZam.Location = New System.Drawing.Point(48, 112)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(248, 20)
        Me.lblZam.TabIndex = 66
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'opVsetci
        '
        Me.opVsetci.Location = New System.Drawing.Point(32, 160)
        Me.opVsetci.Name = "opVsetci"
        Me.opVsetci.Size = New System.Drawing.Size(288, 20)
        Me.opVsetci.TabIndex = 67
        Me.opVsetci.Text = "Pre všetkých zamestnancov s vytvorenou uzávierkou"
        '
        'frmDochZamAPotvrd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 216)
        Me.Controls.Add(Me.opVsetci)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.opAktualny)
        Me.Controls.Add(Me.lblRok)
        Me.Controls.Add(Me.lblMesiac)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblObdobie)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamAPotvrd"
        Me.Text = "Potvrdenie uzávierky dochádzky"
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblMesiac, 0)
        Me.Controls.SetChildIndex(Me.lblRok, 0)
        Me.Controls.SetChildIndex(Me.opAktualny, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.opVsetci, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
