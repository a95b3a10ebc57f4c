<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSJedalnyListokDetail
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents eDruh As ControlLib.netEditBox
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents lblCislo As System.Windows.Forms.Label
    Friend WithEvents eCislo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPopis As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents eMaxPocet As ControlLib.netEditBox
    Friend WithEvents eObjCas As ControlLib.netTimeBox
    Friend WithEvents lblObj As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboObjDen As System.Windows.Forms.ComboBox
    Friend WithEvents eVaha As ControlLib.netEditBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ePopis As System.Windows.Forms.TextBox
    Friend WithEvents eAlergeny As ControlLib.netEditBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.eDruh = New ControlLib.netEditBox
        Me.eDatum = New ControlLib.netDateBox
        Me.ePopis = New System.Windows.Forms.TextBox
        Me.lblCislo = New System.Windows.Forms.Label
        Me.eCislo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPopis = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.eMaxPocet = New ControlLib.netEditBox
        Me.eObjCas = New ControlLib.netTimeBox
        Me.lblObj = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboObjDen = New System.Windows.Forms.ComboBox
        Me.eVaha = New ControlLib.netEditBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.eAlergeny = New ControlLib.netEditBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(20, 16)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(20, 40)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 2
        Me.lblPrerus.Text = "Druh"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDruh
        '
        Me.eDruh.AcceptableChars = Nothing
        Me.eDruh.Caption = ""
        Me.eDruh.DecimalPlaces = 0
        Me.eDruh.EnableEdit = True
        Me.eDruh.EnableNegativeValue = False
        Me.eDruh.IntPlaces = 0
        Me.eDruh.KeepEnabledSelectBox = False
        Me.eDruh.KodDouble = 0
        Me.eDruh.KodInt1 = 0
        Me.eDruh.KodInt2 = 0
        Me.eDruh.KodString1 = Nothing
        Me.eDruh.KodString2 = Nothing
        Me.eDruh.Location = New System.Drawing.Point(112, 40)
        Me.eDruh.MultiLine = False
        Me.eDruh.Name = "eDruh"
        Me.eDruh.NumericValue = False
        Me.eDruh.Size = New System.Drawing.Size(320, 24)
        Me.eDruh.TabIndex = 1
        Me.eDruh.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDruh.tbText = ""
        Me.eDruh.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDruh.TextBoxMaxLength = 3
        Me.eDruh.TextBoxWidth = 40
        Me.eDruh.TypeCombo = False
        Me.eDruh.Upper1Char = False
        Me.eDruh.UpperChars = False
        Me.eDruh.VisibleCaption = True
        Me.eDruh.VisibleSelectBox = True
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(112, 16)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(168, 24)
        Me.eDatum.TabIndex = 0
        '
        'ePopis
        '
        Me.ePopis.Location = New System.Drawing.Point(112, 112)
        Me.ePopis.MaxLength = 400
        Me.ePopis.Multiline = True
        Me.ePopis.Name = "ePopis"
        Me.ePopis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ePopis.Size = New System.Drawing.Size(428, 76)
        Me.ePopis.TabIndex = 3
        Me.ePopis.Text = ""
        '
        'lblCislo
        '
        Me.lblCislo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCislo.Location = New System.Drawing.Point(20, 74)
        Me.lblCislo.Name = "lblCislo"
        Me.lblCislo.Size = New System.Drawing.Size(96, 20)
        Me.lblCislo.TabIndex = 32
        Me.lblCislo.Text = "Číslo"
        Me.lblCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCislo
        '
        Me.eCislo.Location = New System.Drawing.Point(112, 74)
        Me.eCislo.MaxLength = 2
        Me.eCislo.Name = "eCislo"
        Me.eCislo.Size = New System.Drawing.Size(30, 20)
        Me.eCislo.TabIndex = 2
        Me.eCislo.Text = ""
        Me.eCislo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(172, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 40)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "(nevyplnené označuje spoločné jedlo na začiatku, znak =  označuje spoločné jedlo " & _
            "na konci popisu"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPopis
        '
        Me.lblPopis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPopis.Location = New System.Drawing.Point(20, 116)
        Me.lblPopis.Name = "lblPopis"
        Me.lblPopis.Size = New System.Drawing.Size(80, 20)
        Me.lblPopis.TabIndex = 35
        Me.lblPopis.Text = "Popis jedla"
        Me.lblPopis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.eMaxPocet)
        Me.GroupBox1.Controls.Add(Me.eObjCas)
        Me.GroupBox1.Controls.Add(Me.lblObj)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboObjDen)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 268)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 88)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Preddefinované hodnoty podľa druhu"
        '
        'eMaxPocet
        '
        Me.eMaxPocet.AcceptableChars = "0123456789"
        Me.eMaxPocet.Caption = ""
        Me.eMaxPocet.DecimalPlaces = 0
        Me.eMaxPocet.EnableEdit = True
        Me.eMaxPocet.EnableNegativeValue = False
        Me.eMaxPocet.IntPlaces = 4
        Me.eMaxPocet.KeepEnabledSelectBox = False
        Me.eMaxPocet.KodDouble = 0
        Me.eMaxPocet.KodInt1 = 0
        Me.eMaxPocet.KodInt2 = 0
        Me.eMaxPocet.KodString1 = Nothing
        Me.eMaxPocet.KodString2 = Nothing
        Me.eMaxPocet.Location = New System.Drawing.Point(200, 48)
        Me.eMaxPocet.MultiLine = False
        Me.eMaxPocet.Name = "eMaxPocet"
        Me.eMaxPocet.NumericValue = False
        Me.eMaxPocet.Size = New System.Drawing.Size(40, 20)
        Me.eMaxPocet.TabIndex = 2
        Me.eMaxPocet.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMaxPocet.tbText = ""
        Me.eMaxPocet.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMaxPocet.TextBoxMaxLength = 4
        Me.eMaxPocet.TextBoxWidth = 0
        Me.eMaxPocet.TypeCombo = False
        Me.eMaxPocet.Upper1Char = False
        Me.eMaxPocet.UpperChars = False
        Me.eMaxPocet.VisibleCaption = False
        Me.eMaxPocet.VisibleSelectBox = False
        '
        'eObjCas
        '
        Me.eObjCas.ButtonDeleteVisible = False
        Me.eObjCas.Enable2400 = False
        Me.eObjCas.EnableEdit = True
        Me.eObjCas.KodInt1 = 0
        Me.eObjCas.KodInt2 = 0
        Me.eObjCas.KodString1 = Nothing
        Me.eObjCas.Location = New System.Drawing.Point(200, 24)
        Me.eObjCas.Name = "eObjCas"
        Me.eObjCas.PomTime = New Date(CType(0, Long))
        Me.eObjCas.Size = New System.Drawing.Size(88, 20)
        Me.eObjCas.TabIndex = 0
        Me.eObjCas.TimeValue = New Date(CType(0, Long))
        '
        'lblObj
        '
        Me.lblObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObj.Location = New System.Drawing.Point(24, 24)
        Me.lblObj.Name = "lblObj"
        Me.lblObj.Size = New System.Drawing.Size(144, 20)
        Me.lblObj.TabIndex = 213
        Me.lblObj.Text = "Objednávanie možné do"
        Me.lblObj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 20)
        Me.Label1.TabIndex = 221
        Me.Label1.Text = "Maximálny počet objednávok"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboObjDen
        '
        Me.cboObjDen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboObjDen.Location = New System.Drawing.Point(288, 24)
        Me.cboObjDen.Name = "cboObjDen"
        Me.cboObjDen.Size = New System.Drawing.Size(184, 21)
        Me.cboObjDen.TabIndex = 1
        '
        'eVaha
        '
        Me.eVaha.Caption = ""
        Me.eVaha.DecimalPlaces = 0
        Me.eVaha.EnableEdit = True
        Me.eVaha.EnableNegativeValue = False
        Me.eVaha.IntPlaces = 0
        Me.eVaha.KeepEnabledSelectBox = False
        Me.eVaha.KodDouble = 0
        Me.eVaha.KodInt1 = 0
        Me.eVaha.KodInt2 = 0
        Me.eVaha.KodString1 = Nothing
        Me.eVaha.KodString2 = Nothing
        Me.eVaha.Location = New System.Drawing.Point(112, 200)
        Me.eVaha.MultiLine = False
        Me.eVaha.Name = "eVaha"
        Me.eVaha.NumericValue = False
        Me.eVaha.Size = New System.Drawing.Size(164, 20)
        Me.eVaha.TabIndex = 4
        Me.eVaha.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eVaha.tbText = ""
        Me.eVaha.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eVaha.TextBoxMaxLength = 200
        Me.eVaha.TextBoxWidth = 0
        Me.eVaha.TypeCombo = False
        Me.eVaha.Upper1Char = False
        Me.eVaha.UpperChars = False
        Me.eVaha.VisibleCaption = False
        Me.eVaha.VisibleSelectBox = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 20)
        Me.Label3.TabIndex = 225
        Me.Label3.Text = "Hmotnosť"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eAlergeny
        '
        Me.eAlergeny.AcceptableChars = Nothing
        Me.eAlergeny.Caption = ""
        Me.eAlergeny.DecimalPlaces = 0
        Me.eAlergeny.EnableEdit = True
        Me.eAlergeny.EnableNegativeValue = False
        Me.eAlergeny.IntPlaces = 0
        Me.eAlergeny.KeepEnabledSelectBox = False
        Me.eAlergeny.KodDouble = 0
        Me.eAlergeny.KodInt1 = 0
        Me.eAlergeny.KodInt2 = 0
        Me.eAlergeny.KodString1 = Nothing
        Me.eAlergeny.KodString2 = Nothing
        Me.eAlergeny.Location = New System.Drawing.Point(112, 224)
        Me.eAlergeny.MultiLine = False
        Me.eAlergeny.Name = "eAlergeny"
        Me.eAlergeny.NumericValue = False
        Me.eAlergeny.Size = New System.Drawing.Size(164, 20)
        Me.eAlergeny.TabIndex = 5
        Me.eAlergeny.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eAlergeny.tbText = ""
        Me.eAlergeny.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eAlergeny.TextBoxMaxLength = 500
        Me.eAlergeny.TextBoxWidth = 0
        Me.eAlergeny.TypeCombo = False
        Me.eAlergeny.Upper1Char = False
        Me.eAlergeny.UpperChars = False
        Me.eAlergeny.VisibleCaption = False
        Me.eAlergeny.VisibleSelectBox = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 227
        Me.Label4.Text = "Alergény"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmOSJedalnyListokDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 372)
        Me.Controls.Add(Me.eAlergeny)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.eVaha)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPopis)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eCislo)
        Me.Controls.Add(Me.lblCislo)
        Me.Controls.Add(Me.ePopis)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eDruh)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.lblDatum)
        Me.Name = "frmOSJedalnyListokDetail"
        Me.Text = "Jedálny lístok"
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.eDruh, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.ePopis, 0)
        Me.Controls.SetChildIndex(Me.lblCislo, 0)
        Me.Controls.SetChildIndex(Me.eCislo, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblPopis, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.eVaha, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.eAlergeny, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
