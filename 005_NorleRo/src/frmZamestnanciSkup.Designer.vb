<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciSkup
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

    Friend WithEvents lblKodSkup As System.Windows.Forms.Label
    Friend WithEvents eKodSkup As ControlLib.netEditBox
	Friend WithEvents chkPodriad As System.Windows.Forms.CheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.lblKodSkup = New System.Windows.Forms.Label
		Me.eKodSkup = New ControlLib.netEditBox
		Me.chkPodriad = New System.Windows.Forms.CheckBox
		Me.SuspendLayout()
		'
		'lblKodSkup
		'
		Me.lblKodSkup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblKodSkup.Location = New System.Drawing.Point(16, 16)
		Me.lblKodSkup.Name = "lblKodSkup"
		Me.lblKodSkup.Size = New System.Drawing.Size(112, 20)
		Me.lblKodSkup.TabIndex = 19
		Me.lblKodSkup.Text = "Skupina"
		Me.lblKodSkup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'eKodSkup
		'
		Me.eKodSkup.Caption = ""
		Me.eKodSkup.DecimalPlaces = 0
		Me.eKodSkup.EnableEdit = True
		Me.eKodSkup.EnableNegativeValue = False
		Me.eKodSkup.IntPlaces = 0
		Me.eKodSkup.KeepEnabledSelectBox = False
		Me.eKodSkup.KodDouble = CType(0, Double)
		Me.eKodSkup.KodInt1 = 0
		Me.eKodSkup.KodInt2 = 0
		Me.eKodSkup.KodString1 = Nothing
		Me.eKodSkup.KodString2 = Nothing
		Me.eKodSkup.Location = New System.Drawing.Point(152, 16)
		Me.eKodSkup.MultiLine = False
		Me.eKodSkup.Name = "eKodSkup"
		Me.eKodSkup.NumericValue = False
		Me.eKodSkup.Size = New System.Drawing.Size(376, 24)
		Me.eKodSkup.TabIndex = 0
		Me.eKodSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eKodSkup.tbText = ""
		Me.eKodSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eKodSkup.TextBoxMaxLength = 5
		Me.eKodSkup.TextBoxWidth = 80
		Me.eKodSkup.TypeCombo = False
		Me.eKodSkup.Upper1Char = False
		Me.eKodSkup.UpperChars = False
		Me.eKodSkup.VisibleCaption = True
		Me.eKodSkup.VisibleSelectBox = True
		'
		'chkPodriad
		'
		Me.chkPodriad.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkPodriad.Location = New System.Drawing.Point(16, 40)
		Me.chkPodriad.Name = "chkPodriad"
		Me.chkPodriad.Size = New System.Drawing.Size(150, 20)
		Me.chkPodriad.TabIndex = 1
		Me.chkPodriad.Text = "Podriadené skupiny"
		'
		'frmZamestnanciSkup
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(642, 72)
		Me.Controls.Add(Me.chkPodriad)
		Me.Controls.Add(Me.eKodSkup)
		Me.Controls.Add(Me.lblKodSkup)
		Me.Name = "frmZamestnanciSkup"
		Me.Text = "Prístup ku skupine"
		Me.Controls.SetChildIndex(Me.lblKodSkup, 0)
		Me.Controls.SetChildIndex(Me.eKodSkup, 0)
		Me.Controls.SetChildIndex(Me.chkPodriad, 0)
		Me.ResumeLayout(False)

	End Sub

End Class
