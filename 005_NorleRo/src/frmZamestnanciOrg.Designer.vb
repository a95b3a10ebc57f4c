<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciOrg
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkPodriad As System.Windows.Forms.CheckBox
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblKodOrg = New System.Windows.Forms.Label
        Me.eKodOrg = New ControlLib.netEditBox
        Me.chkPodriad = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblKodOrg
        '
        Me.lblKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodOrg.Location = New System.Drawing.Point(16, 16)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblKodOrg.TabIndex = 19
        Me.lblKodOrg.Text = "Organizačný útvar"
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodOrg
        '
        Me.eKodOrg.AcceptableChars = Nothing
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = True
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = False
        Me.eKodOrg.KodDouble = 0
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(152, 16)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(530, 24)
        Me.eKodOrg.TabIndex = 20
        Me.eKodOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 160
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = True
        Me.eKodOrg.VisibleSelectBox = True
        '
        'chkPodriad
        '
        Me.chkPodriad.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPodriad.Location = New System.Drawing.Point(19, 55)
        Me.chkPodriad.Name = "chkPodriad"
        Me.chkPodriad.Size = New System.Drawing.Size(150, 20)
        Me.chkPodriad.TabIndex = 21
        Me.chkPodriad.Text = "Podriadené útvary"
        '
        'frmZamestnanciOrg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 91)
        Me.Controls.Add(Me.chkPodriad)
        Me.Controls.Add(Me.eKodOrg)
        Me.Controls.Add(Me.lblKodOrg)
        Me.Name = "frmZamestnanciOrg"
        Me.Text = "Prístup k organizačnému útvaru"
        Me.Controls.SetChildIndex(Me.lblKodOrg, 0)
        Me.Controls.SetChildIndex(Me.eKodOrg, 0)
        Me.Controls.SetChildIndex(Me.chkPodriad, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
