<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUzavImport2
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdFileOpen As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents eSubor As System.Windows.Forms.TextBox
    Friend WithEvents lblSubor As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents prbPriebeh As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMesiac As System.Windows.Forms.Label
    Friend WithEvents eMesiac As ControlLib.netEditBox
    Friend WithEvents eRok As ControlLib.netEditBox
    Friend WithEvents lblRok As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opDelAktRok As System.Windows.Forms.RadioButton
    Friend WithEvents opDelAktMesiac As System.Windows.Forms.RadioButton
    Friend WithEvents opTrvanieHod As System.Windows.Forms.RadioButton
    Friend WithEvents opTrvanieDni As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUzavImport2))
        Me.cmdFileOpen = New System.Windows.Forms.Button
        Me.eSubor = New System.Windows.Forms.TextBox
        Me.lblSubor = New System.Windows.Forms.Label
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.prbPriebeh = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblStav = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblMesiac = New System.Windows.Forms.Label
        Me.eMesiac = New ControlLib.netEditBox
        Me.eRok = New ControlLib.netEditBox
        Me.lblRok = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.opDelAktRok = New System.Windows.Forms.RadioButton
        Me.opDelAktMesiac = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.opTrvanieHod = New System.Windows.Forms.RadioButton
        Me.opTrvanieDni = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.Location = New System.Drawing.Point(520, 160)
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileOpen.TabIndex = 3
        '
        'eSubor
        '
        Me.eSubor.Location = New System.Drawing.Point(64, 160)
        Me.eSubor.MaxLength = 100
        Me.eSubor.Name = "eSubor"
        Me.eSubor.Size = New System.Drawing.Size(448, 20)
        Me.eSubor.TabIndex = 2
        Me.eSubor.Text = ""
        '
        'lblSubor
        '
        Me.lblSubor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSubor.Location = New System.Drawing.Point(16, 160)
        Me.lblSubor.Name = "lblSubor"
        Me.lblSubor.Size = New System.Drawing.Size(129, 20)
        Me.lblSubor.TabIndex = 22
        Me.lblSubor.Text = "Súbor"
        Me.lblSubor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prbPriebeh
        '
        Me.prbPriebeh.Location = New System.Drawing.Point(64, 384)
        Me.prbPriebeh.Name = "prbPriebeh"
        Me.prbPriebeh.Size = New System.Drawing.Size(480, 20)
        Me.prbPriebeh.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 384)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Priebeh"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStav
        '
        Me.lblStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(64, 360)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(272, 20)
        Me.lblStav.TabIndex = 25
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(576, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "UPOZORNENIE: Len pre import údajov zo súboru ImportUzav.xls (xlsx) z inštalačnéh" & _
            "o CD "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMesiac
        '
        Me.lblMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMesiac.Location = New System.Drawing.Point(16, 128)
        Me.lblMesiac.Name = "lblMesiac"
        Me.lblMesiac.Size = New System.Drawing.Size(129, 20)
        Me.lblMesiac.TabIndex = 27
        Me.lblMesiac.Text = "Mesiac"
        Me.lblMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMesiac
        '
        Me.eMesiac.AcceptableChars = Nothing
        Me.eMesiac.Caption = ""
        Me.eMesiac.DecimalPlaces = 0
        Me.eMesiac.EnableEdit = True
        Me.eMesiac.EnableNegativeValue = False
        Me.eMesiac.IntPlaces = 2
        Me.eMesiac.KeepEnabledSelectBox = False
        Me.eMesiac.KodDouble = 0
        Me.eMesiac.KodInt1 = 0
        Me.eMesiac.KodInt2 = 0
        Me.eMesiac.KodString1 = Nothing
        Me.eMesiac.KodString2 = Nothing
        Me.eMesiac.Location = New System.Drawing.Point(64, 128)
        Me.eMesiac.MultiLine = False
        Me.eMesiac.Name = "eMesiac"
        Me.eMesiac.NumericValue = True
        Me.eMesiac.Size = New System.Drawing.Size(32, 24)
        Me.eMesiac.TabIndex = 0
        Me.eMesiac.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMesiac.tbText = ""
        Me.eMesiac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eMesiac.TextBoxMaxLength = 2
        Me.eMesiac.TextBoxWidth = 0
        Me.eMesiac.TypeCombo = False
        Me.eMesiac.Upper1Char = False
        Me.eMesiac.UpperChars = False
        Me.eMesiac.VisibleCaption = False
        Me.eMesiac.VisibleSelectBox = False
        '
        'eRok
        '
        Me.eRok.Caption = ""
        Me.eRok.DecimalPlaces = 0
        Me.eRok.EnableEdit = True
        Me.eRok.EnableNegativeValue = False
        Me.eRok.IntPlaces = 4
        Me.eRok.KeepEnabledSelectBox = False
        Me.eRok.KodDouble = 0
        Me.eRok.KodInt1 = 0
        Me.eRok.KodInt2 = 0
        Me.eRok.KodString1 = Nothing
        Me.eRok.KodString2 = Nothing
        Me.eRok.Location = New System.Drawing.Point(216, 128)
        Me.eRok.MultiLine = False
        Me.eRok.Name = "eRok"
        Me.eRok.NumericValue = True
        Me.eRok.Size = New System.Drawing.Size(48, 24)
        Me.eRok.TabIndex = 1
        Me.eRok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eRok.tbText = ""
        Me.eRok.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eRok.TextBoxMaxLength = 4
        Me.eRok.TextBoxWidth = 0
        Me.eRok.TypeCombo = False
        Me.eRok.Upper1Char = False
        Me.eRok.UpperChars = False
        Me.eRok.VisibleCaption = False
        Me.eRok.VisibleSelectBox = False
        '
        'lblRok
        '
        Me.lblRok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRok.Location = New System.Drawing.Point(176, 128)
        Me.lblRok.Name = "lblRok"
        Me.lblRok.Size = New System.Drawing.Size(129, 20)
        Me.lblRok.TabIndex = 29
        Me.lblRok.Text = "Rok"
        Me.lblRok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(48, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(544, 52)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Importom sa prepíšu pôvodné uzávierky prerušení v danom mesiaci alebo v danom a " & _
            "predchádzajúcich mesiacoch roka. Pre prepočet dní na hodiny do sumarizácie trvan" & _
            "ia prerušení v uzávierke bude použitý parameter ""Trvanie celodenného prerušenia " & _
            "(resp. Denný priemer)"" pri aktuálnom kalendári zamestnanca."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opDelAktRok)
        Me.GroupBox1.Controls.Add(Me.opDelAktMesiac)
        Me.GroupBox1.Location = New System.Drawing.Point(64, 192)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 72)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Odstránenie pôvodných údajov"
        '
        'opDelAktRok
        '
        Me.opDelAktRok.Location = New System.Drawing.Point(24, 40)
        Me.opDelAktRok.Name = "opDelAktRok"
        Me.opDelAktRok.Size = New System.Drawing.Size(416, 24)
        Me.opDelAktRok.TabIndex = 1
        Me.opDelAktRok.Text = "Odstrániť pôvodné sumarizácie prerušení od začiatku roka po zadaný mesiac"
        '
        'opDelAktMesiac
        '
        Me.opDelAktMesiac.Location = New System.Drawing.Point(24, 16)
        Me.opDelAktMesiac.Name = "opDelAktMesiac"
        Me.opDelAktMesiac.Size = New System.Drawing.Size(360, 24)
        Me.opDelAktMesiac.TabIndex = 0
        Me.opDelAktMesiac.Text = "Odstrániť pôvodné sumarizácie prerušení v zadanom mesiaci"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(48, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(544, 14)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Pred importom sa odporúča vytvoriť zálohu databázy."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opTrvanieHod)
        Me.GroupBox2.Controls.Add(Me.opTrvanieDni)
        Me.GroupBox2.Location = New System.Drawing.Point(64, 272)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(480, 72)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Formát údajov"
        '
        'opTrvanieHod
        '
        Me.opTrvanieHod.Location = New System.Drawing.Point(24, 40)
        Me.opTrvanieHod.Name = "opTrvanieHod"
        Me.opTrvanieHod.Size = New System.Drawing.Size(416, 24)
        Me.opTrvanieHod.TabIndex = 1
        Me.opTrvanieHod.Text = "Trvanie prerušení zadané v hodinach (desatinné čísla)"
        '
        'opTrvanieDni
        '
        Me.opTrvanieDni.Location = New System.Drawing.Point(24, 16)
        Me.opTrvanieDni.Name = "opTrvanieDni"
        Me.opTrvanieDni.Size = New System.Drawing.Size(360, 24)
        Me.opTrvanieDni.TabIndex = 0
        Me.opTrvanieDni.Text = "Trvanie prerušení zadané v dňoch"
        '
        'frmUzavImport2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(690, 416)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.lblRok)
        Me.Controls.Add(Me.eMesiac)
        Me.Controls.Add(Me.lblMesiac)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.prbPriebeh)
        Me.Controls.Add(Me.lblStav)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdFileOpen)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.lblSubor)
        Me.Name = "frmUzavImport2"
        Me.Text = "Import uzávierok dochádzky"
        Me.Controls.SetChildIndex(Me.lblSubor, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.cmdFileOpen, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblStav, 0)
        Me.Controls.SetChildIndex(Me.prbPriebeh, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblMesiac, 0)
        Me.Controls.SetChildIndex(Me.eMesiac, 0)
        Me.Controls.SetChildIndex(Me.lblRok, 0)
        Me.Controls.SetChildIndex(Me.eRok, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
