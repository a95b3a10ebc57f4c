<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamAZnizZostNadc
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMaxZostatok As System.Windows.Forms.Label
  Friend WithEvents cmdVsetkoPreniest As System.Windows.Forms.Button
  Friend WithEvents lblZniz As System.Windows.Forms.Label
  Friend WithEvents eNadcasZniz As ControlLib.netTimeBoxWC
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.eNadcasZniz = New ControlLib.netTimeBoxWC()
    Me.lblZniz = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lblMaxZostatok = New System.Windows.Forms.Label()
    Me.cmdVsetkoPreniest = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'eNadcasZniz
    '
    Me.eNadcasZniz.EnableEdit = True
    Me.eNadcasZniz.KodString1 = Nothing
    Me.eNadcasZniz.Location = New System.Drawing.Point(275, 48)
    Me.eNadcasZniz.Name = "eNadcasZniz"
    Me.eNadcasZniz.Size = New System.Drawing.Size(83, 20)
    Me.eNadcasZniz.TabIndex = 0
    Me.eNadcasZniz.TimeValue = ""
    '
    'lblZniz
    '
    Me.lblZniz.Location = New System.Drawing.Point(32, 48)
    Me.lblZniz.Name = "lblZniz"
    Me.lblZniz.Size = New System.Drawing.Size(227, 20)
    Me.lblZniz.TabIndex = 63
    Me.lblZniz.Text = "Zníženie zostatkov nadčasu prečerpanie o"
    Me.lblZniz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(32, 16)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(192, 24)
    Me.Label1.TabIndex = 64
    Me.Label1.Text = "Sumár zostatkov nadčasu pre čerpanie"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblMaxZostatok
    '
    Me.lblMaxZostatok.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblMaxZostatok.Location = New System.Drawing.Point(275, 16)
    Me.lblMaxZostatok.Name = "lblMaxZostatok"
    Me.lblMaxZostatok.Size = New System.Drawing.Size(80, 23)
    Me.lblMaxZostatok.TabIndex = 65
    Me.lblMaxZostatok.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'cmdVsetkoPreniest
    '
    Me.cmdVsetkoPreniest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.cmdVsetkoPreniest.Location = New System.Drawing.Point(421, 48)
    Me.cmdVsetkoPreniest.Name = "cmdVsetkoPreniest"
    Me.cmdVsetkoPreniest.Size = New System.Drawing.Size(128, 20)
    Me.cmdVsetkoPreniest.TabIndex = 1
    Me.cmdVsetkoPreniest.Text = "Celý zostatok"
    '
    'frmDochZamAZnizZostNadc
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(739, 93)
    Me.Controls.Add(Me.cmdVsetkoPreniest)
    Me.Controls.Add(Me.lblMaxZostatok)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.eNadcasZniz)
    Me.Controls.Add(Me.lblZniz)
    Me.Name = "frmDochZamAZnizZostNadc"
    Me.Text = "Zníženie zostatkov nadčasu pre čerpanie"
    Me.Controls.SetChildIndex(Me.lblZniz, 0)
    Me.Controls.SetChildIndex(Me.eNadcasZniz, 0)
    Me.Controls.SetChildIndex(Me.Label1, 0)
    Me.Controls.SetChildIndex(Me.lblMaxZostatok, 0)
    Me.Controls.SetChildIndex(Me.cmdVsetkoPreniest, 0)
    Me.ResumeLayout(False)

  End Sub

End Class
