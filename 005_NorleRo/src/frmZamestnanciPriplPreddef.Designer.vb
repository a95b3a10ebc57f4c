<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciPriplPreddef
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

    Friend WithEvents ePripl As ControlLib.netEditBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eHodn As ControlLib.netEditBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPrerus = New System.Windows.Forms.Label()
        Me.ePripl = New ControlLib.netEditBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eHodn = New ControlLib.netEditBox()
        Me.SuspendLayout()
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(16, 25)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(112, 20)
        Me.lblPrerus.TabIndex = 19
        Me.lblPrerus.Text = "Príplatok"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePripl
        '
        Me.ePripl.Caption = ""
        Me.ePripl.DecimalPlaces = 0
        Me.ePripl.EnableEdit = True
        Me.ePripl.EnableNegativeValue = False
        Me.ePripl.IntPlaces = 0
        Me.ePripl.KeepEnabledSelectBox = True
        Me.ePripl.KodDouble = CType(0, Double)
        Me.ePripl.KodInt1 = 0
        Me.ePripl.KodInt2 = 0
        Me.ePripl.KodString1 = Nothing
        Me.ePripl.KodString2 = Nothing
        Me.ePripl.Location = New System.Drawing.Point(146, 25)
        Me.ePripl.MultiLine = False
        Me.ePripl.Name = "ePripl"
        Me.ePripl.NumericValue = False
        Me.ePripl.Size = New System.Drawing.Size(392, 24)
        Me.ePripl.TabIndex = 0
        Me.ePripl.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePripl.tbText = ""
        Me.ePripl.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePripl.TextBoxMaxLength = 10
        Me.ePripl.TextBoxWidth = 100
        Me.ePripl.TypeCombo = False
        Me.ePripl.Upper1Char = False
        Me.ePripl.UpperChars = False
        Me.ePripl.VisibleCaption = True
        Me.ePripl.VisibleSelectBox = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 20)
        Me.Label1.TabIndex = 228
        Me.Label1.Text = "Preddefinovaná hodnota"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eHodn
        '
        Me.eHodn.AcceptableChars = Nothing
        Me.eHodn.Caption = ""
        Me.eHodn.DecimalPlaces = 2
        Me.eHodn.EnableEdit = True
        Me.eHodn.EnableNegativeValue = False
        Me.eHodn.IntPlaces = 3
        Me.eHodn.KeepEnabledSelectBox = True
        Me.eHodn.KodDouble = CType(0, Double)
        Me.eHodn.KodInt1 = 0
        Me.eHodn.KodInt2 = 0
        Me.eHodn.KodString1 = Nothing
        Me.eHodn.KodString2 = Nothing
        Me.eHodn.Location = New System.Drawing.Point(146, 62)
        Me.eHodn.MultiLine = False
        Me.eHodn.Name = "eHodn"
        Me.eHodn.NumericValue = True
        Me.eHodn.Size = New System.Drawing.Size(56, 24)
        Me.eHodn.TabIndex = 229
        Me.eHodn.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHodn.tbText = ""
        Me.eHodn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHodn.TextBoxMaxLength = 10
        Me.eHodn.TextBoxWidth = 100
        Me.eHodn.TypeCombo = False
        Me.eHodn.Upper1Char = False
        Me.eHodn.UpperChars = False
        Me.eHodn.VisibleCaption = False
        Me.eHodn.VisibleSelectBox = False
        '
        'frmZamestnanciPriplPreddef
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(650, 119)
        Me.Controls.Add(Me.eHodn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ePripl)
        Me.Controls.Add(Me.lblPrerus)
        Me.Name = "frmZamestnanciPriplPreddef"
        Me.Text = "Preddefinovaný sumárny príplatok"
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePripl, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eHodn, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
