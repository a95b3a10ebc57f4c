<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKalendarePlanFondu
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents eRok As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eM01 As ControlLib.netTimeBoxWC
    Friend WithEvents eM02 As ControlLib.netTimeBoxWC
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eM03 As ControlLib.netTimeBoxWC
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents eM04 As ControlLib.netTimeBoxWC
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eM05 As ControlLib.netTimeBoxWC
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents eM06 As ControlLib.netTimeBoxWC
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents eM07 As ControlLib.netTimeBoxWC
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents eM08 As ControlLib.netTimeBoxWC
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents eM09 As ControlLib.netTimeBoxWC
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents eM10 As ControlLib.netTimeBoxWC
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents eM11 As ControlLib.netTimeBoxWC
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents eM12 As ControlLib.netTimeBoxWC
    Friend WithEvents cmdZmenitRok As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblOld As System.Windows.Forms.Label
    Friend WithEvents eKal As ControlLib.netEditBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKalendarePlanFondu))
        Me.lblOld = New System.Windows.Forms.Label
        Me.eKal = New ControlLib.netEditBox
        Me.eRok = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.eM01 = New ControlLib.netTimeBoxWC
        Me.eM02 = New ControlLib.netTimeBoxWC
        Me.Label3 = New System.Windows.Forms.Label
        Me.eM03 = New ControlLib.netTimeBoxWC
        Me.Label4 = New System.Windows.Forms.Label
        Me.eM04 = New ControlLib.netTimeBoxWC
        Me.Label5 = New System.Windows.Forms.Label
        Me.eM05 = New ControlLib.netTimeBoxWC
        Me.Label6 = New System.Windows.Forms.Label
        Me.eM06 = New ControlLib.netTimeBoxWC
        Me.Label7 = New System.Windows.Forms.Label
        Me.eM07 = New ControlLib.netTimeBoxWC
        Me.Label8 = New System.Windows.Forms.Label
        Me.eM08 = New ControlLib.netTimeBoxWC
        Me.Label9 = New System.Windows.Forms.Label
        Me.eM09 = New ControlLib.netTimeBoxWC
        Me.Label10 = New System.Windows.Forms.Label
        Me.eM10 = New ControlLib.netTimeBoxWC
        Me.Label11 = New System.Windows.Forms.Label
        Me.eM11 = New ControlLib.netTimeBoxWC
        Me.Label12 = New System.Windows.Forms.Label
        Me.eM12 = New ControlLib.netTimeBoxWC
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmdZmenitRok = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblOld
        '
        Me.lblOld.Location = New System.Drawing.Point(16, 16)
        Me.lblOld.Name = "lblOld"
        Me.lblOld.Size = New System.Drawing.Size(136, 20)
        Me.lblOld.TabIndex = 19
        Me.lblOld.Text = "Kalendár"
        Me.lblOld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKal
        '
        Me.eKal.AcceptableChars = Nothing
        Me.eKal.Caption = ""
        Me.eKal.DecimalPlaces = 0
        Me.eKal.EnableEdit = False
        Me.eKal.EnableNegativeValue = False
        Me.eKal.IntPlaces = 0
        Me.eKal.KeepEnabledSelectBox = False
        Me.eKal.KodDouble = 0
        Me.eKal.KodInt1 = 0
        Me.eKal.KodInt2 = 0
        Me.eKal.KodString1 = Nothing
        Me.eKal.KodString2 = Nothing
        Me.eKal.Location = New System.Drawing.Point(108, 16)
        Me.eKal.MultiLine = False
        Me.eKal.Name = "eKal"
        Me.eKal.NumericValue = False
        Me.eKal.Size = New System.Drawing.Size(305, 24)
        Me.eKal.TabIndex = 0
        Me.eKal.TabStop = False
        Me.eKal.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKal.tbText = ""
        Me.eKal.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKal.TextBoxMaxLength = 23
        Me.eKal.TextBoxWidth = 0
        Me.eKal.TypeCombo = False
        Me.eKal.Upper1Char = False
        Me.eKal.UpperChars = False
        Me.eKal.VisibleCaption = False
        Me.eKal.VisibleSelectBox = False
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
        Me.eRok.KodDouble = 0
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
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(124, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Január"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM01
        '
        Me.eM01.EnableEdit = True
        Me.eM01.Location = New System.Drawing.Point(216, 120)
        Me.eM01.Name = "eM01"
        Me.eM01.Size = New System.Drawing.Size(90, 20)
        Me.eM01.TabIndex = 23
        Me.eM01.TimeValue = ""
        '
        'eM02
        '
        Me.eM02.EnableEdit = True
        Me.eM02.Location = New System.Drawing.Point(216, 142)
        Me.eM02.Name = "eM02"
        Me.eM02.Size = New System.Drawing.Size(90, 20)
        Me.eM02.TabIndex = 25
        Me.eM02.TimeValue = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(124, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 20)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Február"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM03
        '
        Me.eM03.EnableEdit = True
        Me.eM03.Location = New System.Drawing.Point(216, 164)
        Me.eM03.Name = "eM03"
        Me.eM03.Size = New System.Drawing.Size(90, 20)
        Me.eM03.TabIndex = 27
        Me.eM03.TimeValue = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(124, 165)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 20)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Marec"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM04
        '
        Me.eM04.EnableEdit = True
        Me.eM04.Location = New System.Drawing.Point(216, 186)
        Me.eM04.Name = "eM04"
        Me.eM04.Size = New System.Drawing.Size(90, 20)
        Me.eM04.TabIndex = 29
        Me.eM04.TimeValue = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(124, 187)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Apríl"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM05
        '
        Me.eM05.EnableEdit = True
        Me.eM05.Location = New System.Drawing.Point(216, 208)
        Me.eM05.Name = "eM05"
        Me.eM05.Size = New System.Drawing.Size(90, 20)
        Me.eM05.TabIndex = 31
        Me.eM05.TimeValue = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(124, 209)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 20)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Máj"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM06
        '
        Me.eM06.EnableEdit = True
        Me.eM06.Location = New System.Drawing.Point(216, 230)
        Me.eM06.Name = "eM06"
        Me.eM06.Size = New System.Drawing.Size(90, 20)
        Me.eM06.TabIndex = 33
        Me.eM06.TimeValue = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(124, 231)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 20)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Jún"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM07
        '
        Me.eM07.EnableEdit = True
        Me.eM07.Location = New System.Drawing.Point(216, 252)
        Me.eM07.Name = "eM07"
        Me.eM07.Size = New System.Drawing.Size(90, 20)
        Me.eM07.TabIndex = 35
        Me.eM07.TimeValue = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(124, 253)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 20)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Júl"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM08
        '
        Me.eM08.EnableEdit = True
        Me.eM08.Location = New System.Drawing.Point(216, 274)
        Me.eM08.Name = "eM08"
        Me.eM08.Size = New System.Drawing.Size(90, 20)
        Me.eM08.TabIndex = 37
        Me.eM08.TimeValue = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(124, 275)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 20)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "August"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM09
        '
        Me.eM09.EnableEdit = True
        Me.eM09.Location = New System.Drawing.Point(216, 296)
        Me.eM09.Name = "eM09"
        Me.eM09.Size = New System.Drawing.Size(90, 20)
        Me.eM09.TabIndex = 39
        Me.eM09.TimeValue = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(124, 297)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 20)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "September"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM10
        '
        Me.eM10.EnableEdit = True
        Me.eM10.Location = New System.Drawing.Point(216, 318)
        Me.eM10.Name = "eM10"
        Me.eM10.Size = New System.Drawing.Size(90, 20)
        Me.eM10.TabIndex = 41
        Me.eM10.TimeValue = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(124, 319)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 20)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Október"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM11
        '
        Me.eM11.EnableEdit = True
        Me.eM11.Location = New System.Drawing.Point(216, 340)
        Me.eM11.Name = "eM11"
        Me.eM11.Size = New System.Drawing.Size(90, 20)
        Me.eM11.TabIndex = 43
        Me.eM11.TimeValue = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(124, 341)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(136, 20)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "November"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eM12
        '
        Me.eM12.EnableEdit = True
        Me.eM12.Location = New System.Drawing.Point(216, 362)
        Me.eM12.Name = "eM12"
        Me.eM12.Size = New System.Drawing.Size(90, 20)
        Me.eM12.TabIndex = 45
        Me.eM12.TimeValue = ""
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(124, 363)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 20)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "December"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZmenitRok
        '
        Me.cmdZmenitRok.Location = New System.Drawing.Point(158, 39)
        Me.cmdZmenitRok.Name = "cmdZmenitRok"
        Me.cmdZmenitRok.Size = New System.Drawing.Size(148, 21)
        Me.cmdZmenitRok.TabIndex = 46
        Me.cmdZmenitRok.Text = "Zmeniť rok"
        Me.cmdZmenitRok.UseVisualStyleBackColor = True
        '
        'frmKalendarePlanFondu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(518, 451)
        Me.Controls.Add(Me.cmdZmenitRok)
        Me.Controls.Add(Me.eM12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.eM11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.eM10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.eM09)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.eM08)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.eM07)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.eM06)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.eM05)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.eM04)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.eM03)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.eM02)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eM01)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eKal)
        Me.Controls.Add(Me.lblOld)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKalendarePlanFondu"
        Me.Text = "Evidovanie plánu mesačných fondov"
        Me.Controls.SetChildIndex(Me.lblOld, 0)
        Me.Controls.SetChildIndex(Me.eKal, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eRok, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eM01, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.eM02, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.eM03, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.eM04, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.eM05, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.eM06, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.eM07, 0)
        Me.Controls.SetChildIndex(Me.Label9, 0)
        Me.Controls.SetChildIndex(Me.eM08, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.eM09, 0)
        Me.Controls.SetChildIndex(Me.Label11, 0)
        Me.Controls.SetChildIndex(Me.eM10, 0)
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.eM11, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.eM12, 0)
        Me.Controls.SetChildIndex(Me.cmdZmenitRok, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
