<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciEvidPrerNarok
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblOld As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZamestnanciEvidPrerNarok))
        Me.lblOld = New System.Windows.Forms.Label()
        Me.eZam = New ControlLib.netEditBox()
        Me.eRok = New ControlLib.netEditBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlPrerus = New System.Windows.Forms.Panel()
        Me.pnlPrer2 = New System.Windows.Forms.Panel()
        Me.cmdAktualnyRok = New System.Windows.Forms.Button()
        Me.pnlPrerus.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOld
        '
        Me.lblOld.Location = New System.Drawing.Point(16, 16)
        Me.lblOld.Name = "lblOld"
        Me.lblOld.Size = New System.Drawing.Size(136, 20)
        Me.lblOld.TabIndex = 19
        Me.lblOld.Text = "Zamestnanec"
        Me.lblOld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.AcceptableChars = Nothing
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0.0R
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(108, 16)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(305, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.TabStop = False
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 23
        Me.eZam.TextBoxWidth = 0
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = False
        Me.eZam.VisibleSelectBox = False
        '
        'eRok
        '
        Me.eRok.AcceptableChars = Nothing
        Me.eRok.Caption = ""
        Me.eRok.DecimalPlaces = 0
        Me.eRok.EnableEdit = False
        Me.eRok.EnableNegativeValue = False
        Me.eRok.IntPlaces = 0
        Me.eRok.KeepEnabledSelectBox = False
        Me.eRok.KodDouble = 0.0R
        Me.eRok.KodInt1 = 0
        Me.eRok.KodInt2 = 0
        Me.eRok.KodString1 = Nothing
        Me.eRok.KodString2 = Nothing
        Me.eRok.Location = New System.Drawing.Point(108, 39)
        Me.eRok.MultiLine = False
        Me.eRok.Name = "eRok"
        Me.eRok.NumericValue = False
        Me.eRok.Size = New System.Drawing.Size(44, 24)
        Me.eRok.TabIndex = 20
        Me.eRok.TabStop = False
        Me.eRok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eRok.tbText = ""
        Me.eRok.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eRok.TextBoxMaxLength = 23
        Me.eRok.TextBoxWidth = 0
        Me.eRok.TypeCombo = False
        Me.eRok.Upper1Char = False
        Me.eRok.UpperChars = False
        Me.eRok.VisibleCaption = False
        Me.eRok.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Rok"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPrerus
        '
        Me.pnlPrerus.AutoScroll = True
        Me.pnlPrerus.Controls.Add(Me.pnlPrer2)
        Me.pnlPrerus.Location = New System.Drawing.Point(12, 85)
        Me.pnlPrerus.Name = "pnlPrerus"
        Me.pnlPrerus.Size = New System.Drawing.Size(438, 408)
        Me.pnlPrerus.TabIndex = 62
        '
        'pnlPrer2
        '
        Me.pnlPrer2.Location = New System.Drawing.Point(4, 6)
        Me.pnlPrer2.Name = "pnlPrer2"
        Me.pnlPrer2.Size = New System.Drawing.Size(410, 400)
        Me.pnlPrer2.TabIndex = 0
        '
        'cmdAktualnyRok
        '
        Me.cmdAktualnyRok.Location = New System.Drawing.Point(158, 39)
        Me.cmdAktualnyRok.Name = "cmdAktualnyRok"
        Me.cmdAktualnyRok.Size = New System.Drawing.Size(148, 21)
        Me.cmdAktualnyRok.TabIndex = 63
        Me.cmdAktualnyRok.Text = "Zmeniť rok"
        Me.cmdAktualnyRok.UseVisualStyleBackColor = True
        '
        'frmZamestnanciEvidPrerNarok
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(558, 504)
        Me.Controls.Add(Me.cmdAktualnyRok)
        Me.Controls.Add(Me.pnlPrerus)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblOld)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmZamestnanciEvidPrerNarok"
        Me.Text = "Evidovanie nárokov vybraných prerušení"
        Me.Controls.SetChildIndex(Me.lblOld, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eRok, 0)
        Me.Controls.SetChildIndex(Me.pnlPrerus, 0)
        Me.Controls.SetChildIndex(Me.cmdAktualnyRok, 0)
        Me.pnlPrerus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eRok As ControlLib.netEditBox
    Friend WithEvents pnlPrerus As System.Windows.Forms.Panel
    Friend WithEvents pnlPrer2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAktualnyRok As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
