<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSPristup
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents chkCis As System.Windows.Forms.CheckBox
    Friend WithEvents chkJedListok As System.Windows.Forms.CheckBox
    Friend WithEvents chkObjed As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZam = New System.Windows.Forms.Label()
        Me.eZam = New ControlLib.netEditBox()
        Me.chkCis = New System.Windows.Forms.CheckBox()
        Me.chkJedListok = New System.Windows.Forms.CheckBox()
        Me.chkObjed = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(20, 40)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 0
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0.0R
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(112, 40)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(436, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'chkCis
        '
        Me.chkCis.Location = New System.Drawing.Point(112, 76)
        Me.chkCis.Name = "chkCis"
        Me.chkCis.Size = New System.Drawing.Size(196, 24)
        Me.chkCis.TabIndex = 30
        Me.chkCis.Text = "Číselníky"
        '
        'chkJedListok
        '
        Me.chkJedListok.Location = New System.Drawing.Point(112, 106)
        Me.chkJedListok.Name = "chkJedListok"
        Me.chkJedListok.Size = New System.Drawing.Size(196, 24)
        Me.chkJedListok.TabIndex = 31
        Me.chkJedListok.Text = "Jedálny lístok"
        '
        'chkObjed
        '
        Me.chkObjed.Location = New System.Drawing.Point(112, 136)
        Me.chkObjed.Name = "chkObjed"
        Me.chkObjed.Size = New System.Drawing.Size(196, 24)
        Me.chkObjed.TabIndex = 32
        Me.chkObjed.Text = "Objednávky"
        '
        'frmOSPristup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 192)
        Me.Controls.Add(Me.chkObjed)
        Me.Controls.Add(Me.chkJedListok)
        Me.Controls.Add(Me.chkCis)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblZam)
        Me.Name = "frmOSPristup"
        Me.Text = "Pristupové práva"
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.chkCis, 0)
        Me.Controls.SetChildIndex(Me.chkJedListok, 0)
        Me.Controls.SetChildIndex(Me.chkObjed, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
