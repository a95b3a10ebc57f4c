<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerziaAPV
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
    Friend WithEvents eVerzia As ControlLib.netEditBox
    Friend WithEvents eVerziaPov As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblVerzia As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVerzia = New System.Windows.Forms.Label
        Me.eVerzia = New ControlLib.netEditBox
        Me.eVerziaPov = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblVerzia
        '
        Me.lblVerzia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVerzia.Location = New System.Drawing.Point(16, 40)
        Me.lblVerzia.Name = "lblVerzia"
        Me.lblVerzia.Size = New System.Drawing.Size(200, 20)
        Me.lblVerzia.TabIndex = 23
        Me.lblVerzia.Text = "Nová požadovaná verzia aplikácie"
        Me.lblVerzia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eVerzia
        '
        Me.eVerzia.Caption = ""
        Me.eVerzia.DecimalPlaces = 0
        Me.eVerzia.EnableEdit = True
        Me.eVerzia.EnableNegativeValue = False
        Me.eVerzia.IntPlaces = 5
        Me.eVerzia.KeepEnabledSelectBox = False
        Me.eVerzia.KodDouble = 0
        Me.eVerzia.KodInt1 = 0
        Me.eVerzia.KodInt2 = 0
        Me.eVerzia.KodString1 = Nothing
        Me.eVerzia.KodString2 = Nothing
        Me.eVerzia.Location = New System.Drawing.Point(288, 40)
        Me.eVerzia.MultiLine = False
        Me.eVerzia.Name = "eVerzia"
        Me.eVerzia.NumericValue = True
        Me.eVerzia.Size = New System.Drawing.Size(48, 24)
        Me.eVerzia.TabIndex = 24
        Me.eVerzia.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eVerzia.tbText = ""
        Me.eVerzia.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eVerzia.TextBoxMaxLength = 32767
        Me.eVerzia.TextBoxWidth = 0
        Me.eVerzia.TypeCombo = False
        Me.eVerzia.Upper1Char = False
        Me.eVerzia.UpperChars = False
        Me.eVerzia.VisibleCaption = False
        Me.eVerzia.VisibleSelectBox = False
        '
        'eVerziaPov
        '
        Me.eVerziaPov.AcceptableChars = Nothing
        Me.eVerziaPov.Caption = ""
        Me.eVerziaPov.DecimalPlaces = 0
        Me.eVerziaPov.EnableEdit = False
        Me.eVerziaPov.EnableNegativeValue = False
        Me.eVerziaPov.IntPlaces = 0
        Me.eVerziaPov.KeepEnabledSelectBox = False
        Me.eVerziaPov.KodDouble = 0
        Me.eVerziaPov.KodInt1 = 0
        Me.eVerziaPov.KodInt2 = 0
        Me.eVerziaPov.KodString1 = Nothing
        Me.eVerziaPov.KodString2 = Nothing
        Me.eVerziaPov.Location = New System.Drawing.Point(288, 16)
        Me.eVerziaPov.MultiLine = False
        Me.eVerziaPov.Name = "eVerziaPov"
        Me.eVerziaPov.NumericValue = False
        Me.eVerziaPov.Size = New System.Drawing.Size(48, 24)
        Me.eVerziaPov.TabIndex = 26
        Me.eVerziaPov.TabStop = False
        Me.eVerziaPov.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eVerziaPov.tbText = ""
        Me.eVerziaPov.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eVerziaPov.TextBoxMaxLength = 32767
        Me.eVerziaPov.TextBoxWidth = 0
        Me.eVerziaPov.TypeCombo = False
        Me.eVerziaPov.Upper1Char = False
        Me.eVerziaPov.UpperChars = False
        Me.eVerziaPov.VisibleCaption = False
        Me.eVerziaPov.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 20)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Aktuálne požadovaná verzia aplikácie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmVerziaAPV
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(482, 80)
        Me.Controls.Add(Me.eVerziaPov)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eVerzia)
        Me.Controls.Add(Me.lblVerzia)
        Me.Name = "frmVerziaAPV"
        Me.Text = "Nastavenie"
        Me.Controls.SetChildIndex(Me.lblVerzia, 0)
        Me.Controls.SetChildIndex(Me.eVerzia, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eVerziaPov, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
