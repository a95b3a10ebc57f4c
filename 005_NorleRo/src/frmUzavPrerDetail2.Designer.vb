<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUzavPrerDetail2
    Inherits NorleRo.AfrmOkZrusit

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eCas As ControlLib.netTimeBoxWC
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eMesiac As System.Windows.Forms.Label
    Friend WithEvents eRok As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.eCas = New ControlLib.netTimeBoxWC
        Me.ePrerus = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.eMesiac = New System.Windows.Forms.Label
        Me.eRok = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(24, 60)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 2
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(24, 84)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(96, 20)
        Me.lblCas.TabIndex = 3
        Me.lblCas.Text = "Čas"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCas
        '
        Me.eCas.EnableEdit = True
        Me.eCas.Location = New System.Drawing.Point(120, 84)
        Me.eCas.Name = "eCas"
        Me.eCas.Size = New System.Drawing.Size(92, 24)
        Me.eCas.TabIndex = 1
        Me.eCas.TimeValue = ""
        '
        'ePrerus
        '
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(120, 60)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(388, 24)
        Me.ePrerus.TabIndex = 0
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 80
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Mesiac"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Rok"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMesiac
        '
        Me.eMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMesiac.Location = New System.Drawing.Point(120, 12)
        Me.eMesiac.Name = "eMesiac"
        Me.eMesiac.Size = New System.Drawing.Size(32, 20)
        Me.eMesiac.TabIndex = 21
        Me.eMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRok
        '
        Me.eRok.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eRok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eRok.Location = New System.Drawing.Point(120, 36)
        Me.eRok.Name = "eRok"
        Me.eRok.Size = New System.Drawing.Size(48, 20)
        Me.eRok.TabIndex = 22
        Me.eRok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmUzavPrerDetail2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(614, 120)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.eMesiac)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblPrerus)
        Me.Name = "frmUzavPrerDetail2"
        Me.Text = "frmUzavPrerDetail2"
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eMesiac, 0)
        Me.Controls.SetChildIndex(Me.eRok, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
