Partial Class frmZamestnanciLogin
    Inherits AfrmOkZrusit

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ePrefix As ControlLib.netEditBox
    Friend WithEvents opPrefixOscislo As System.Windows.Forms.RadioButton
    Friend WithEvents opHesloOC As System.Windows.Forms.RadioButton
    Friend WithEvents opPravoZamest As System.Windows.Forms.RadioButton
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents eHeslo As ControlLib.netEditBox
    Friend WithEvents prbPriebeh As System.Windows.Forms.ProgressBar
    Friend WithEvents opPriezSDiak As System.Windows.Forms.RadioButton
    Friend WithEvents opPriezBezDiak As System.Windows.Forms.RadioButton
    Friend WithEvents opOsCislo As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opVsetkym As System.Windows.Forms.RadioButton
    Friend WithEvents opLenBez As System.Windows.Forms.RadioButton
    Friend WithEvents opPrM As System.Windows.Forms.RadioButton
    Friend WithEvents cboHeslo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents opHesloText As System.Windows.Forms.RadioButton
    Friend WithEvents opHesloCK As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.eHeslo = New ControlLib.netEditBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ePrefix = New ControlLib.netEditBox()
        Me.opPrefixOscislo = New System.Windows.Forms.RadioButton()
        Me.opPrM = New System.Windows.Forms.RadioButton()
        Me.opOsCislo = New System.Windows.Forms.RadioButton()
        Me.opPriezSDiak = New System.Windows.Forms.RadioButton()
        Me.opPriezBezDiak = New System.Windows.Forms.RadioButton()
        Me.prbPriebeh = New System.Windows.Forms.ProgressBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.opVsetkym = New System.Windows.Forms.RadioButton()
        Me.opLenBez = New System.Windows.Forms.RadioButton()
        Me.cboHeslo = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.opHesloOC = New System.Windows.Forms.RadioButton()
        Me.opHesloCK = New System.Windows.Forms.RadioButton()
        Me.opHesloText = New System.Windows.Forms.RadioButton()
        Me.opPravoZamest = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'eHeslo
        '
        Me.eHeslo.Caption = ""
        Me.eHeslo.DecimalPlaces = CType(0, Short)
        Me.eHeslo.EnableEdit = True
        Me.eHeslo.EnableNegativeValue = False
        Me.eHeslo.IntPlaces = CType(0, Short)
        Me.eHeslo.KeepEnabledSelectBox = False
        Me.eHeslo.KodDouble = 0
        Me.eHeslo.KodInt1 = 0
        Me.eHeslo.KodInt2 = 0
        Me.eHeslo.KodString1 = Nothing
        Me.eHeslo.KodString2 = Nothing
        Me.eHeslo.Location = New System.Drawing.Point(336, 24)
        Me.eHeslo.MultiLine = False
        Me.eHeslo.Name = "eHeslo"
        Me.eHeslo.NumericValue = False
        Me.eHeslo.Size = New System.Drawing.Size(120, 20)
        Me.eHeslo.TabIndex = 2
        Me.eHeslo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHeslo.tbText = ""
        Me.eHeslo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHeslo.TextBoxMaxLength = 16
        Me.eHeslo.TextBoxWidth = 0
        Me.eHeslo.TypeCombo = False
        Me.eHeslo.Upper1Char = False
        Me.eHeslo.UpperChars = False
        Me.eHeslo.VisibleCaption = False
        Me.eHeslo.VisibleSelectBox = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ePrefix)
        Me.GroupBox1.Controls.Add(Me.opPrefixOscislo)
        Me.GroupBox1.Controls.Add(Me.opPrM)
        Me.GroupBox1.Controls.Add(Me.opOsCislo)
        Me.GroupBox1.Controls.Add(Me.opPriezSDiak)
        Me.GroupBox1.Controls.Add(Me.opPriezBezDiak)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 154)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Prihlasovacie meno"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(231, 124)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "a osobné číslo zamestnanca"
        '
        'ePrefix
        '
        Me.ePrefix.Caption = ""
        Me.ePrefix.DecimalPlaces = CType(0, Short)
        Me.ePrefix.EnableEdit = True
        Me.ePrefix.EnableNegativeValue = False
        Me.ePrefix.IntPlaces = CType(0, Short)
        Me.ePrefix.KeepEnabledSelectBox = False
        Me.ePrefix.KodDouble = 0
        Me.ePrefix.KodInt1 = 0
        Me.ePrefix.KodInt2 = 0
        Me.ePrefix.KodString1 = Nothing
        Me.ePrefix.KodString2 = Nothing
        Me.ePrefix.Location = New System.Drawing.Point(96, 120)
        Me.ePrefix.MultiLine = False
        Me.ePrefix.Name = "ePrefix"
        Me.ePrefix.NumericValue = False
        Me.ePrefix.Size = New System.Drawing.Size(120, 20)
        Me.ePrefix.TabIndex = 5
        Me.ePrefix.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrefix.tbText = ""
        Me.ePrefix.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrefix.TextBoxMaxLength = 16
        Me.ePrefix.TextBoxWidth = 0
        Me.ePrefix.TypeCombo = False
        Me.ePrefix.Upper1Char = False
        Me.ePrefix.UpperChars = False
        Me.ePrefix.VisibleCaption = False
        Me.ePrefix.VisibleSelectBox = False
        '
        'opPrefixOscislo
        '
        Me.opPrefixOscislo.Location = New System.Drawing.Point(32, 120)
        Me.opPrefixOscislo.Name = "opPrefixOscislo"
        Me.opPrefixOscislo.Size = New System.Drawing.Size(73, 20)
        Me.opPrefixOscislo.TabIndex = 4
        Me.opPrefixOscislo.Text = "Prefix"
        '
        'opPrM
        '
        Me.opPrM.Location = New System.Drawing.Point(32, 48)
        Me.opPrM.Name = "opPrM"
        Me.opPrM.Size = New System.Drawing.Size(440, 20)
        Me.opPrM.TabIndex = 3
        Me.opPrM.Text = "Priezvisko bez diakritiky a prvé písmeno mena"
        '
        'opOsCislo
        '
        Me.opOsCislo.Location = New System.Drawing.Point(32, 96)
        Me.opOsCislo.Name = "opOsCislo"
        Me.opOsCislo.Size = New System.Drawing.Size(184, 20)
        Me.opOsCislo.TabIndex = 2
        Me.opOsCislo.Text = "Osobné číslo zamestnanca"
        '
        'opPriezSDiak
        '
        Me.opPriezSDiak.Location = New System.Drawing.Point(32, 72)
        Me.opPriezSDiak.Name = "opPriezSDiak"
        Me.opPriezSDiak.Size = New System.Drawing.Size(184, 20)
        Me.opPriezSDiak.TabIndex = 1
        Me.opPriezSDiak.Text = "Priezvisko s diakritikou"
        '
        'opPriezBezDiak
        '
        Me.opPriezBezDiak.Checked = True
        Me.opPriezBezDiak.Location = New System.Drawing.Point(32, 24)
        Me.opPriezBezDiak.Name = "opPriezBezDiak"
        Me.opPriezBezDiak.Size = New System.Drawing.Size(184, 20)
        Me.opPriezBezDiak.TabIndex = 0
        Me.opPriezBezDiak.TabStop = True
        Me.opPriezBezDiak.Text = "Priezvisko bez diakritiky"
        '
        'prbPriebeh
        '
        Me.prbPriebeh.Location = New System.Drawing.Point(16, 434)
        Me.prbPriebeh.Name = "prbPriebeh"
        Me.prbPriebeh.Size = New System.Drawing.Size(494, 22)
        Me.prbPriebeh.TabIndex = 210
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opPravoZamest)
        Me.GroupBox2.Controls.Add(Me.opVsetkym)
        Me.GroupBox2.Controls.Add(Me.opLenBez)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 307)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(496, 110)
        Me.GroupBox2.TabIndex = 211
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Prihlasovacie meno a heslo bude priradené"
        '
        'opVsetkym
        '
        Me.opVsetkym.Location = New System.Drawing.Point(32, 72)
        Me.opVsetkym.Name = "opVsetkym"
        Me.opVsetkym.Size = New System.Drawing.Size(432, 20)
        Me.opVsetkym.TabIndex = 1
        Me.opVsetkym.Text = "Všetkým zamestnancom (okrem zamestnancov s  právom Správca)"
        '
        'opLenBez
        '
        Me.opLenBez.Checked = True
        Me.opLenBez.Location = New System.Drawing.Point(32, 24)
        Me.opLenBez.Name = "opLenBez"
        Me.opLenBez.Size = New System.Drawing.Size(352, 20)
        Me.opLenBez.TabIndex = 0
        Me.opLenBez.Text = "Len zamestnancom bez zaevidovaného prihlasovacieho mena"
        '
        'cboHeslo
        '
        Me.cboHeslo.Location = New System.Drawing.Point(32, 24)
        Me.cboHeslo.Name = "cboHeslo"
        Me.cboHeslo.Size = New System.Drawing.Size(120, 20)
        Me.cboHeslo.TabIndex = 212
        Me.cboHeslo.Text = "Priradiť heslo"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.opHesloOC)
        Me.GroupBox3.Controls.Add(Me.opHesloCK)
        Me.GroupBox3.Controls.Add(Me.opHesloText)
        Me.GroupBox3.Controls.Add(Me.cboHeslo)
        Me.GroupBox3.Controls.Add(Me.eHeslo)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 190)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(496, 111)
        Me.GroupBox3.TabIndex = 213
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Heslo"
        '
        'opHesloOC
        '
        Me.opHesloOC.Location = New System.Drawing.Point(192, 74)
        Me.opHesloOC.Name = "opHesloOC"
        Me.opHesloOC.Size = New System.Drawing.Size(216, 20)
        Me.opHesloOC.TabIndex = 215
        Me.opHesloOC.Text = "Heslo je osobné číslo"
        '
        'opHesloCK
        '
        Me.opHesloCK.Location = New System.Drawing.Point(192, 50)
        Me.opHesloCK.Name = "opHesloCK"
        Me.opHesloCK.Size = New System.Drawing.Size(216, 20)
        Me.opHesloCK.TabIndex = 214
        Me.opHesloCK.Text = "Heslo je číslo karty"
        '
        'opHesloText
        '
        Me.opHesloText.Checked = True
        Me.opHesloText.Location = New System.Drawing.Point(192, 24)
        Me.opHesloText.Name = "opHesloText"
        Me.opHesloText.Size = New System.Drawing.Size(128, 20)
        Me.opHesloText.TabIndex = 213
        Me.opHesloText.TabStop = True
        Me.opHesloText.Text = "Heslo"
        '
        'opPravoZamest
        '
        Me.opPravoZamest.Location = New System.Drawing.Point(32, 48)
        Me.opPravoZamest.Name = "opPravoZamest"
        Me.opPravoZamest.Size = New System.Drawing.Size(352, 20)
        Me.opPravoZamest.TabIndex = 2
        Me.opPravoZamest.Text = "Len zamestnancom s prístupovými právami ""Zamestnanec"""
        '
        'frmZamestnanciLogin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(618, 479)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.prbPriebeh)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmZamestnanciLogin"
        Me.Text = "Priradenie prihlasovacích mien a hesiel"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.prbPriebeh, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
