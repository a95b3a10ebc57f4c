<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents lblPocetZam As System.Windows.Forms.TextBox
    Friend WithEvents lblPocetPlatKar As System.Windows.Forms.TextBox
    Friend WithEvents lblPocetVstup As System.Windows.Forms.TextBox
    Friend WithEvents lblPoslZoznam As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblZalohaDB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblLastBilan As System.Windows.Forms.TextBox
    Friend WithEvents lblPoslCD As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPocetZamCelk As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPoslWNastav As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPoslWPrerPripl As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblPoslWPracKal As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblPoslWGenKal As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblPoslWZam As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblPocetZam = New System.Windows.Forms.TextBox
        Me.lblPocetPlatKar = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPocetVstup = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPoslZoznam = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblZalohaDB = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblLastBilan = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblPoslCD = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPocetZamCelk = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPoslWNastav = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPoslWPrerPripl = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblPoslWPracKal = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblPoslWGenKal = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblPoslWZam = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblZam
        '
        Me.lblZam.Location = New System.Drawing.Point(24, 16)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(264, 20)
        Me.lblZam.TabIndex = 19
        Me.lblZam.Text = "Počet evidovaných zamestnancov v rámci licencie"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPocetZam
        '
        Me.lblPocetZam.Location = New System.Drawing.Point(360, 16)
        Me.lblPocetZam.Name = "lblPocetZam"
        Me.lblPocetZam.ReadOnly = True
        Me.lblPocetZam.Size = New System.Drawing.Size(96, 20)
        Me.lblPocetZam.TabIndex = 20
        Me.lblPocetZam.TabStop = False
        Me.lblPocetZam.Text = ""
        Me.lblPocetZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPocetPlatKar
        '
        Me.lblPocetPlatKar.Location = New System.Drawing.Point(360, 76)
        Me.lblPocetPlatKar.Name = "lblPocetPlatKar"
        Me.lblPocetPlatKar.ReadOnly = True
        Me.lblPocetPlatKar.Size = New System.Drawing.Size(96, 20)
        Me.lblPocetPlatKar.TabIndex = 22
        Me.lblPocetPlatKar.TabStop = False
        Me.lblPocetPlatKar.Text = ""
        Me.lblPocetPlatKar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(304, 20)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Počet platných prístupových kariet pre prenos do terminálu"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPocetVstup
        '
        Me.lblPocetVstup.Location = New System.Drawing.Point(360, 56)
        Me.lblPocetVstup.Name = "lblPocetVstup"
        Me.lblPocetVstup.ReadOnly = True
        Me.lblPocetVstup.Size = New System.Drawing.Size(96, 20)
        Me.lblPocetVstup.TabIndex = 24
        Me.lblPocetVstup.TabStop = False
        Me.lblPocetVstup.Text = ""
        Me.lblPocetVstup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(304, 20)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Počet zosnímaných prerušení z terminálu"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPoslZoznam
        '
        Me.lblPoslZoznam.Location = New System.Drawing.Point(360, 96)
        Me.lblPoslZoznam.Name = "lblPoslZoznam"
        Me.lblPoslZoznam.ReadOnly = True
        Me.lblPoslZoznam.Size = New System.Drawing.Size(96, 20)
        Me.lblPoslZoznam.TabIndex = 26
        Me.lblPoslZoznam.TabStop = False
        Me.lblPoslZoznam.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(368, 20)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Posledný prenos platných prístupových kariet do terminálu"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZalohaDB
        '
        Me.lblZalohaDB.Location = New System.Drawing.Point(360, 136)
        Me.lblZalohaDB.Name = "lblZalohaDB"
        Me.lblZalohaDB.ReadOnly = True
        Me.lblZalohaDB.Size = New System.Drawing.Size(96, 20)
        Me.lblZalohaDB.TabIndex = 37
        Me.lblZalohaDB.TabStop = False
        Me.lblZalohaDB.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(320, 20)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Posledná záloha databázy vytvorená aplikáciou DBBR"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastBilan
        '
        Me.lblLastBilan.Location = New System.Drawing.Point(360, 116)
        Me.lblLastBilan.Name = "lblLastBilan"
        Me.lblLastBilan.ReadOnly = True
        Me.lblLastBilan.Size = New System.Drawing.Size(96, 20)
        Me.lblLastBilan.TabIndex = 39
        Me.lblLastBilan.TabStop = False
        Me.lblLastBilan.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(368, 20)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Posledné spracovanie bilancie dochádzky pre prenos do terminálu"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPoslCD
        '
        Me.lblPoslCD.Location = New System.Drawing.Point(360, 156)
        Me.lblPoslCD.Name = "lblPoslCD"
        Me.lblPoslCD.ReadOnly = True
        Me.lblPoslCD.Size = New System.Drawing.Size(96, 20)
        Me.lblPoslCD.TabIndex = 41
        Me.lblPoslCD.TabStop = False
        Me.lblPoslCD.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(328, 20)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "Posledné doplnenie pokračovania celodenných prerušení ku dňu"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPocetZamCelk
        '
        Me.lblPocetZamCelk.Location = New System.Drawing.Point(360, 36)
        Me.lblPocetZamCelk.Name = "lblPocetZamCelk"
        Me.lblPocetZamCelk.ReadOnly = True
        Me.lblPocetZamCelk.Size = New System.Drawing.Size(96, 20)
        Me.lblPocetZamCelk.TabIndex = 43
        Me.lblPocetZamCelk.TabStop = False
        Me.lblPocetZamCelk.Text = ""
        Me.lblPocetZamCelk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(264, 20)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Celkový počet evidovaných zamestnancov"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPoslWNastav
        '
        Me.lblPoslWNastav.Location = New System.Drawing.Point(360, 176)
        Me.lblPoslWNastav.Name = "lblPoslWNastav"
        Me.lblPoslWNastav.ReadOnly = True
        Me.lblPoslWNastav.Size = New System.Drawing.Size(280, 20)
        Me.lblPoslWNastav.TabIndex = 45
        Me.lblPoslWNastav.TabStop = False
        Me.lblPoslWNastav.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(328, 20)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "Posledná zmena v okne Nastavenia"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPoslWPrerPripl
        '
        Me.lblPoslWPrerPripl.Location = New System.Drawing.Point(360, 196)
        Me.lblPoslWPrerPripl.Name = "lblPoslWPrerPripl"
        Me.lblPoslWPrerPripl.ReadOnly = True
        Me.lblPoslWPrerPripl.Size = New System.Drawing.Size(280, 20)
        Me.lblPoslWPrerPripl.TabIndex = 47
        Me.lblPoslWPrerPripl.TabStop = False
        Me.lblPoslWPrerPripl.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 196)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(328, 20)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "Posledná zmena v okne Prerušenia a príplatky"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPoslWPracKal
        '
        Me.lblPoslWPracKal.Location = New System.Drawing.Point(360, 216)
        Me.lblPoslWPracKal.Name = "lblPoslWPracKal"
        Me.lblPoslWPracKal.ReadOnly = True
        Me.lblPoslWPracKal.Size = New System.Drawing.Size(280, 20)
        Me.lblPoslWPracKal.TabIndex = 49
        Me.lblPoslWPracKal.TabStop = False
        Me.lblPoslWPracKal.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(24, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(328, 20)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Posledná zmena v okne Pracovné kalendáre"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPoslWGenKal
        '
        Me.lblPoslWGenKal.Location = New System.Drawing.Point(360, 236)
        Me.lblPoslWGenKal.Name = "lblPoslWGenKal"
        Me.lblPoslWGenKal.ReadOnly = True
        Me.lblPoslWGenKal.Size = New System.Drawing.Size(280, 20)
        Me.lblPoslWGenKal.TabIndex = 51
        Me.lblPoslWGenKal.TabStop = False
        Me.lblPoslWGenKal.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(24, 236)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(328, 20)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "Posledné generovanie pracovných kalendárov"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPoslWZam
        '
        Me.lblPoslWZam.Location = New System.Drawing.Point(360, 256)
        Me.lblPoslWZam.Name = "lblPoslWZam"
        Me.lblPoslWZam.ReadOnly = True
        Me.lblPoslWZam.Size = New System.Drawing.Size(280, 20)
        Me.lblPoslWZam.TabIndex = 53
        Me.lblPoslWZam.TabStop = False
        Me.lblPoslWZam.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(24, 256)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(328, 20)
        Me.Label12.TabIndex = 52
        Me.Label12.Text = "Posledná zmena v okne Zamestnanci"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(744, 296)
        Me.Controls.Add(Me.lblPoslWZam)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblPoslWGenKal)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblPoslWPracKal)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblPoslWPrerPripl)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblPoslWNastav)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblPocetZamCelk)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblPoslCD)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblLastBilan)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblZalohaDB)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPoslZoznam)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblPocetVstup)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblPocetPlatKar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPocetZam)
        Me.Controls.Add(Me.lblZam)
        Me.Name = "frmInfo"
        Me.Text = "Informácie o dochádzkovom systéme"
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.lblPocetZam, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblPocetPlatKar, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.lblPocetVstup, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.lblPoslZoznam, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblZalohaDB, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.lblLastBilan, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.lblPoslCD, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.lblPocetZamCelk, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.lblPoslWNastav, 0)
        Me.Controls.SetChildIndex(Me.Label9, 0)
        Me.Controls.SetChildIndex(Me.lblPoslWPrerPripl, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.lblPoslWPracKal, 0)
        Me.Controls.SetChildIndex(Me.Label11, 0)
        Me.Controls.SetChildIndex(Me.lblPoslWGenKal, 0)
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.lblPoslWZam, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
