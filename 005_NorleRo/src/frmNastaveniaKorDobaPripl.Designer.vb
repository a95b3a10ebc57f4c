<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNastaveniaKorDobaPripl
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents eDoba As ControlLib.netEditBox
    Friend WithEvents lblDoba As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkMzPp As System.Windows.Forms.CheckBox
    Friend WithEvents chkMzSv As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ePrerus = New ControlLib.netEditBox()
        Me.lblPrerus = New System.Windows.Forms.Label()
        Me.eDoba = New ControlLib.netEditBox()
        Me.lblDoba = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkMzPp = New System.Windows.Forms.CheckBox()
        Me.chkMzSv = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ePrerus
        '
        Me.ePrerus.AcceptableChars = Nothing
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0R
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(216, 54)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(328, 24)
        Me.ePrerus.TabIndex = 26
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
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(23, 54)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(187, 20)
        Me.lblPrerus.TabIndex = 25
        Me.lblPrerus.Text = "Vyhodnocované prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDoba
        '
        Me.eDoba.Caption = ""
        Me.eDoba.DecimalPlaces = 0
        Me.eDoba.EnableEdit = True
        Me.eDoba.EnableNegativeValue = False
        Me.eDoba.IntPlaces = 0
        Me.eDoba.KeepEnabledSelectBox = False
        Me.eDoba.KodDouble = 0R
        Me.eDoba.KodInt1 = 0
        Me.eDoba.KodInt2 = 0
        Me.eDoba.KodString1 = Nothing
        Me.eDoba.KodString2 = Nothing
        Me.eDoba.Location = New System.Drawing.Point(216, 14)
        Me.eDoba.MultiLine = False
        Me.eDoba.Name = "eDoba"
        Me.eDoba.NumericValue = False
        Me.eDoba.Size = New System.Drawing.Size(124, 24)
        Me.eDoba.TabIndex = 27
        Me.eDoba.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDoba.tbText = ""
        Me.eDoba.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDoba.TextBoxMaxLength = 10
        Me.eDoba.TextBoxWidth = 80
        Me.eDoba.TypeCombo = False
        Me.eDoba.Upper1Char = False
        Me.eDoba.UpperChars = False
        Me.eDoba.VisibleCaption = False
        Me.eDoba.VisibleSelectBox = True
        '
        'lblDoba
        '
        Me.lblDoba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDoba.Location = New System.Drawing.Point(23, 14)
        Me.lblDoba.Name = "lblDoba"
        Me.lblDoba.Size = New System.Drawing.Size(187, 20)
        Me.lblDoba.TabIndex = 28
        Me.lblDoba.Text = "Praovná doba"
        Me.lblDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(323, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Vyhodnotiť aj ako mzdové zvýhodnenie za deň pracovného pokoja"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(265, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Vyhodnotiť aj ako mzdové zvýhodnenie za deň sviatku"
        '
        'chkMzPp
        '
        Me.chkMzPp.AutoSize = True
        Me.chkMzPp.Location = New System.Drawing.Point(381, 98)
        Me.chkMzPp.Name = "chkMzPp"
        Me.chkMzPp.Size = New System.Drawing.Size(15, 14)
        Me.chkMzPp.TabIndex = 31
        Me.chkMzPp.UseVisualStyleBackColor = True
        '
        'chkMzSv
        '
        Me.chkMzSv.AutoSize = True
        Me.chkMzSv.Location = New System.Drawing.Point(381, 131)
        Me.chkMzSv.Name = "chkMzSv"
        Me.chkMzSv.Size = New System.Drawing.Size(15, 14)
        Me.chkMzSv.TabIndex = 32
        Me.chkMzSv.UseVisualStyleBackColor = True
        '
        'frmNastaveniaKorDobaPripl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(726, 177)
        Me.Controls.Add(Me.chkMzSv)
        Me.Controls.Add(Me.chkMzPp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDoba)
        Me.Controls.Add(Me.eDoba)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Name = "frmNastaveniaKorDobaPripl"
        Me.Text = "Príplatok vyhodnotený korekciou doby"
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.eDoba, 0)
        Me.Controls.SetChildIndex(Me.lblDoba, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.chkMzPp, 0)
        Me.Controls.SetChildIndex(Me.chkMzSv, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
