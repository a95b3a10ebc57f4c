<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNastaveniaSumUz
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents opA As System.Windows.Forms.RadioButton
    Friend WithEvents opK As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents eCas As ControlLib.netTimeBoxWC

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.opA = New System.Windows.Forms.RadioButton()
        Me.opK = New System.Windows.Forms.RadioButton()
        Me.ePrerus = New ControlLib.netEditBox()
        Me.lblPrerus = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.eCas = New ControlLib.netTimeBoxWC()
        Me.SuspendLayout()
        '
        'opA
        '
        Me.opA.Checked = True
        Me.opA.Location = New System.Drawing.Point(16, 40)
        Me.opA.Name = "opA"
        Me.opA.Size = New System.Drawing.Size(232, 24)
        Me.opA.TabIndex = 19
        Me.opA.TabStop = True
        Me.opA.Text = "Limit trvania prerušenia daný časom"
        '
        'opK
        '
        Me.opK.Location = New System.Drawing.Point(16, 64)
        Me.opK.Name = "opK"
        Me.opK.Size = New System.Drawing.Size(520, 40)
        Me.opK.TabIndex = 20
        Me.opK.Text = "Limit trvania prerušenia vypočítaný ako 7 násobok parametra Denný priemer/Trvanie" &
    " celodenného prerušenia na pracovnom kalendári"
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
        Me.ePrerus.KodDouble = 0.0R
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(112, 16)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(388, 24)
        Me.ePrerus.TabIndex = 22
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
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(16, 16)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 21
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(16, 104)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(232, 24)
        Me.RadioButton1.TabIndex = 24
        Me.RadioButton1.Text = "Nesledovaný limit trvania"
        '
        'eCas
        '
        Me.eCas.EnableEdit = True
        Me.eCas.Location = New System.Drawing.Point(224, 40)
        Me.eCas.Name = "eCas"
        Me.eCas.Size = New System.Drawing.Size(90, 20)
        Me.eCas.TabIndex = 25
        Me.eCas.TimeValue = "  :"
        '
        'frmNastaveniaSumUz
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 144)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.opK)
        Me.Controls.Add(Me.opA)
        Me.Name = "frmNastaveniaSumUz"
        Me.Text = "Limit trvania prerušenia"
        Me.Controls.SetChildIndex(Me.opA, 0)
        Me.Controls.SetChildIndex(Me.opK, 0)
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.RadioButton1, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
