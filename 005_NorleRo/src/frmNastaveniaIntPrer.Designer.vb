Partial Class frmNastaveniaIntPrer
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ePrer1 As ControlLib.netEditBox
    Friend WithEvents ePrer2 As ControlLib.netEditBox
    Friend WithEvents ePrerVyh As ControlLib.netEditBox
    Friend WithEvents lblPrer1 As System.Windows.Forms.Label
    Friend WithEvents lblPrer2 As System.Windows.Forms.Label
    Friend WithEvents lblPrerVyh As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ePrer1 = New ControlLib.netEditBox()
        Me.lblPrer1 = New System.Windows.Forms.Label()
        Me.ePrer2 = New ControlLib.netEditBox()
        Me.lblPrer2 = New System.Windows.Forms.Label()
        Me.ePrerVyh = New ControlLib.netEditBox()
        Me.lblPrerVyh = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ePrer1
        '
        Me.ePrer1.AcceptableChars = Nothing
        Me.ePrer1.Caption = ""
        Me.ePrer1.DecimalPlaces = 0
        Me.ePrer1.EnableEdit = True
        Me.ePrer1.EnableNegativeValue = False
        Me.ePrer1.IntPlaces = 0
        Me.ePrer1.KeepEnabledSelectBox = False
        Me.ePrer1.KodDouble = 0.0R
        Me.ePrer1.KodInt1 = 0
        Me.ePrer1.KodInt2 = 0
        Me.ePrer1.KodString1 = Nothing
        Me.ePrer1.KodString2 = Nothing
        Me.ePrer1.Location = New System.Drawing.Point(168, 16)
        Me.ePrer1.MultiLine = False
        Me.ePrer1.Name = "ePrer1"
        Me.ePrer1.NumericValue = False
        Me.ePrer1.Size = New System.Drawing.Size(328, 24)
        Me.ePrer1.TabIndex = 22
        Me.ePrer1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrer1.tbText = ""
        Me.ePrer1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrer1.TextBoxMaxLength = 10
        Me.ePrer1.TextBoxWidth = 80
        Me.ePrer1.TypeCombo = False
        Me.ePrer1.Upper1Char = False
        Me.ePrer1.UpperChars = False
        Me.ePrer1.VisibleCaption = True
        Me.ePrer1.VisibleSelectBox = True
        '
        'lblPrer1
        '
        Me.lblPrer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrer1.Location = New System.Drawing.Point(16, 16)
        Me.lblPrer1.Name = "lblPrer1"
        Me.lblPrer1.Size = New System.Drawing.Size(136, 20)
        Me.lblPrer1.TabIndex = 21
        Me.lblPrer1.Text = "Prerušenie 1"
        Me.lblPrer1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrer2
        '
        Me.ePrer2.Caption = ""
        Me.ePrer2.DecimalPlaces = 0
        Me.ePrer2.EnableEdit = True
        Me.ePrer2.EnableNegativeValue = False
        Me.ePrer2.IntPlaces = 0
        Me.ePrer2.KeepEnabledSelectBox = False
        Me.ePrer2.KodDouble = 0.0R
        Me.ePrer2.KodInt1 = 0
        Me.ePrer2.KodInt2 = 0
        Me.ePrer2.KodString1 = Nothing
        Me.ePrer2.KodString2 = Nothing
        Me.ePrer2.Location = New System.Drawing.Point(168, 40)
        Me.ePrer2.MultiLine = False
        Me.ePrer2.Name = "ePrer2"
        Me.ePrer2.NumericValue = False
        Me.ePrer2.Size = New System.Drawing.Size(328, 24)
        Me.ePrer2.TabIndex = 24
        Me.ePrer2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrer2.tbText = ""
        Me.ePrer2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrer2.TextBoxMaxLength = 10
        Me.ePrer2.TextBoxWidth = 80
        Me.ePrer2.TypeCombo = False
        Me.ePrer2.Upper1Char = False
        Me.ePrer2.UpperChars = False
        Me.ePrer2.VisibleCaption = True
        Me.ePrer2.VisibleSelectBox = True
        '
        'lblPrer2
        '
        Me.lblPrer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrer2.Location = New System.Drawing.Point(16, 40)
        Me.lblPrer2.Name = "lblPrer2"
        Me.lblPrer2.Size = New System.Drawing.Size(136, 20)
        Me.lblPrer2.TabIndex = 23
        Me.lblPrer2.Text = "Prerušenie 2"
        Me.lblPrer2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerVyh
        '
        Me.ePrerVyh.AcceptableChars = Nothing
        Me.ePrerVyh.Caption = ""
        Me.ePrerVyh.DecimalPlaces = 0
        Me.ePrerVyh.EnableEdit = True
        Me.ePrerVyh.EnableNegativeValue = False
        Me.ePrerVyh.IntPlaces = 0
        Me.ePrerVyh.KeepEnabledSelectBox = False
        Me.ePrerVyh.KodDouble = 0.0R
        Me.ePrerVyh.KodInt1 = 0
        Me.ePrerVyh.KodInt2 = 0
        Me.ePrerVyh.KodString1 = Nothing
        Me.ePrerVyh.KodString2 = Nothing
        Me.ePrerVyh.Location = New System.Drawing.Point(168, 72)
        Me.ePrerVyh.MultiLine = False
        Me.ePrerVyh.Name = "ePrerVyh"
        Me.ePrerVyh.NumericValue = False
        Me.ePrerVyh.Size = New System.Drawing.Size(328, 24)
        Me.ePrerVyh.TabIndex = 26
        Me.ePrerVyh.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerVyh.tbText = ""
        Me.ePrerVyh.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerVyh.TextBoxMaxLength = 10
        Me.ePrerVyh.TextBoxWidth = 80
        Me.ePrerVyh.TypeCombo = False
        Me.ePrerVyh.Upper1Char = False
        Me.ePrerVyh.UpperChars = False
        Me.ePrerVyh.VisibleCaption = True
        Me.ePrerVyh.VisibleSelectBox = True
        '
        'lblPrerVyh
        '
        Me.lblPrerVyh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerVyh.Location = New System.Drawing.Point(16, 72)
        Me.lblPrerVyh.Name = "lblPrerVyh"
        Me.lblPrerVyh.Size = New System.Drawing.Size(152, 20)
        Me.lblPrerVyh.TabIndex = 25
        Me.lblPrerVyh.Text = "Vyhodnocované prerušenie"
        Me.lblPrerVyh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmNastaveniaIntPrer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 116)
        Me.Controls.Add(Me.ePrerVyh)
        Me.Controls.Add(Me.lblPrerVyh)
        Me.Controls.Add(Me.ePrer2)
        Me.Controls.Add(Me.lblPrer2)
        Me.Controls.Add(Me.ePrer1)
        Me.Controls.Add(Me.lblPrer1)
        Me.Name = "frmNastaveniaIntPrer"
        Me.Text = "Vyhodnocovanie intervalov prerušení"
        Me.Controls.SetChildIndex(Me.lblPrer1, 0)
        Me.Controls.SetChildIndex(Me.ePrer1, 0)
        Me.Controls.SetChildIndex(Me.lblPrer2, 0)
        Me.Controls.SetChildIndex(Me.ePrer2, 0)
        Me.Controls.SetChildIndex(Me.lblPrerVyh, 0)
        Me.Controls.SetChildIndex(Me.ePrerVyh, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
