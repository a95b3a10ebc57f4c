<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizStart
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblOrg As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPopisOrg As System.Windows.Forms.Label
    Friend WithEvents lblPopisSviatky As System.Windows.Forms.Label
    Friend WithEvents chkSviatky As ControlLib.netCheckBox
    Friend WithEvents lblSviatky As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSnimac As System.Windows.Forms.LinkLabel
    Friend WithEvents chkOrg As ControlLib.netCheckBox
    Friend WithEvents chkSnimac As ControlLib.netCheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkPrer As ControlLib.netCheckBox
    Friend WithEvents lblPrer As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkDoby As ControlLib.netCheckBox
    Friend WithEvents lblDoby As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkKal As ControlLib.netCheckBox
    Friend WithEvents lblKal As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkGenKal As ControlLib.netCheckBox
    Friend WithEvents lblGenKal As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkZam As ControlLib.netCheckBox
    Friend WithEvents lblZam As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkNastav As ControlLib.netCheckBox
    Friend WithEvents lblNastav As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWizStart))
        Me.lblOrg = New System.Windows.Forms.LinkLabel
        Me.chkOrg = New ControlLib.netCheckBox
        Me.lblPopisOrg = New System.Windows.Forms.Label
        Me.lblPopisSviatky = New System.Windows.Forms.Label
        Me.chkSviatky = New ControlLib.netCheckBox
        Me.lblSviatky = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSnimac = New ControlLib.netCheckBox
        Me.lblSnimac = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkPrer = New ControlLib.netCheckBox
        Me.lblPrer = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkDoby = New ControlLib.netCheckBox
        Me.lblDoby = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkKal = New ControlLib.netCheckBox
        Me.lblKal = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkGenKal = New ControlLib.netCheckBox
        Me.lblGenKal = New System.Windows.Forms.LinkLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkZam = New ControlLib.netCheckBox
        Me.lblZam = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkNastav = New ControlLib.netCheckBox
        Me.lblNastav = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'lblOrg
        '
        Me.lblOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOrg.Location = New System.Drawing.Point(56, 403)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(334, 20)
        Me.lblOrg.TabIndex = 0
        Me.lblOrg.TabStop = True
        Me.lblOrg.Text = "Organizačná štruktúra"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOrg
        '
        Me.chkOrg.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOrg.cbChecked = False
        Me.chkOrg.cbText = "8."
        Me.chkOrg.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrg.EnableEdit = False
        Me.chkOrg.Location = New System.Drawing.Point(8, 403)
        Me.chkOrg.Name = "chkOrg"
        Me.chkOrg.Size = New System.Drawing.Size(36, 20)
        Me.chkOrg.TabIndex = 6
        '
        'lblPopisOrg
        '
        Me.lblPopisOrg.Location = New System.Drawing.Point(56, 427)
        Me.lblPopisOrg.Name = "lblPopisOrg"
        Me.lblPopisOrg.Size = New System.Drawing.Size(336, 24)
        Me.lblPopisOrg.TabIndex = 10
        Me.lblPopisOrg.Text = "Vytvorenie organizačnej štruktúry"
        '
        'lblPopisSviatky
        '
        Me.lblPopisSviatky.Location = New System.Drawing.Point(56, 140)
        Me.lblPopisSviatky.Name = "lblPopisSviatky"
        Me.lblPopisSviatky.Size = New System.Drawing.Size(337, 22)
        Me.lblPopisSviatky.TabIndex = 13
        Me.lblPopisSviatky.Text = "Definovanie sviatkov v roku"
        '
        'chkSviatky
        '
        Me.chkSviatky.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSviatky.cbChecked = False
        Me.chkSviatky.cbText = "3."
        Me.chkSviatky.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSviatky.EnableEdit = False
        Me.chkSviatky.Location = New System.Drawing.Point(8, 116)
        Me.chkSviatky.Name = "chkSviatky"
        Me.chkSviatky.Size = New System.Drawing.Size(36, 20)
        Me.chkSviatky.TabIndex = 12
        '
        'lblSviatky
        '
        Me.lblSviatky.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSviatky.Location = New System.Drawing.Point(56, 116)
        Me.lblSviatky.Name = "lblSviatky"
        Me.lblSviatky.Size = New System.Drawing.Size(335, 20)
        Me.lblSviatky.TabIndex = 11
        Me.lblSviatky.TabStop = True
        Me.lblSviatky.Text = "Sviatky v roku"
        Me.lblSviatky.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(56, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(337, 24)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Evidencia terminálových snímačov určených pre zber údajov"
        '
        'chkSnimac
        '
        Me.chkSnimac.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSnimac.cbChecked = False
        Me.chkSnimac.cbText = "2."
        Me.chkSnimac.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSnimac.EnableEdit = False
        Me.chkSnimac.Location = New System.Drawing.Point(8, 66)
        Me.chkSnimac.Name = "chkSnimac"
        Me.chkSnimac.Size = New System.Drawing.Size(36, 20)
        Me.chkSnimac.TabIndex = 15
        '
        'lblSnimac
        '
        Me.lblSnimac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSnimac.Location = New System.Drawing.Point(56, 66)
        Me.lblSnimac.Name = "lblSnimac"
        Me.lblSnimac.Size = New System.Drawing.Size(335, 20)
        Me.lblSnimac.TabIndex = 14
        Me.lblSnimac.TabStop = True
        Me.lblSnimac.Text = "Terminálové snímače"
        Me.lblSnimac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(56, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(337, 24)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Evidencia prerušení a príplatkov pre spracovanie dochádzky"
        '
        'chkPrer
        '
        Me.chkPrer.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrer.cbChecked = False
        Me.chkPrer.cbText = "4."
        Me.chkPrer.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPrer.EnableEdit = False
        Me.chkPrer.Location = New System.Drawing.Point(8, 166)
        Me.chkPrer.Name = "chkPrer"
        Me.chkPrer.Size = New System.Drawing.Size(36, 20)
        Me.chkPrer.TabIndex = 18
        '
        'lblPrer
        '
        Me.lblPrer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrer.Location = New System.Drawing.Point(56, 166)
        Me.lblPrer.Name = "lblPrer"
        Me.lblPrer.Size = New System.Drawing.Size(335, 20)
        Me.lblPrer.TabIndex = 17
        Me.lblPrer.TabStop = True
        Me.lblPrer.Text = "Prerušenia a príplatky"
        Me.lblPrer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(337, 48)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Definovanie jednotlivých pracovných dôb zamestnancov a ich parametrov, obmedzení " & _
            "rozsahu a intervalu jednotlivých ptrerušení a príplatkov pre pracovné doby"
        '
        'chkDoby
        '
        Me.chkDoby.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDoby.cbChecked = False
        Me.chkDoby.cbText = "5."
        Me.chkDoby.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDoby.EnableEdit = False
        Me.chkDoby.Location = New System.Drawing.Point(8, 216)
        Me.chkDoby.Name = "chkDoby"
        Me.chkDoby.Size = New System.Drawing.Size(36, 20)
        Me.chkDoby.TabIndex = 21
        '
        'lblDoby
        '
        Me.lblDoby.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDoby.Location = New System.Drawing.Point(56, 216)
        Me.lblDoby.Name = "lblDoby"
        Me.lblDoby.Size = New System.Drawing.Size(335, 20)
        Me.lblDoby.TabIndex = 20
        Me.lblDoby.TabStop = True
        Me.lblDoby.Text = "Pracovné doby"
        Me.lblDoby.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(56, 318)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(337, 24)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Definovanie pracovných kalendárov zamestnancov"
        '
        'chkKal
        '
        Me.chkKal.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkKal.cbChecked = False
        Me.chkKal.cbText = "6."
        Me.chkKal.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkKal.EnableEdit = False
        Me.chkKal.Location = New System.Drawing.Point(8, 294)
        Me.chkKal.Name = "chkKal"
        Me.chkKal.Size = New System.Drawing.Size(36, 20)
        Me.chkKal.TabIndex = 24
        '
        'lblKal
        '
        Me.lblKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKal.Location = New System.Drawing.Point(56, 294)
        Me.lblKal.Name = "lblKal"
        Me.lblKal.Size = New System.Drawing.Size(335, 20)
        Me.lblKal.TabIndex = 23
        Me.lblKal.TabStop = True
        Me.lblKal.Text = "Pracovné kalendáre"
        Me.lblKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(56, 368)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(337, 32)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Definovanie pracovných dôb za jednotlivé dni v rámci pracovného kalendára"
        '
        'chkGenKal
        '
        Me.chkGenKal.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenKal.cbChecked = False
        Me.chkGenKal.cbText = "7."
        Me.chkGenKal.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkGenKal.EnableEdit = False
        Me.chkGenKal.Location = New System.Drawing.Point(8, 344)
        Me.chkGenKal.Name = "chkGenKal"
        Me.chkGenKal.Size = New System.Drawing.Size(36, 20)
        Me.chkGenKal.TabIndex = 27
        '
        'lblGenKal
        '
        Me.lblGenKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblGenKal.Location = New System.Drawing.Point(56, 344)
        Me.lblGenKal.Name = "lblGenKal"
        Me.lblGenKal.Size = New System.Drawing.Size(335, 20)
        Me.lblGenKal.TabIndex = 26
        Me.lblGenKal.TabStop = True
        Me.lblGenKal.Text = "Generovanie pracovných kalendárov"
        Me.lblGenKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(56, 488)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(337, 48)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "Evidencia zamestnancov, pridelenie pracovných kalendárov, prístupových práv do sy" & _
            "stému, vygenerovanie zoznamu platných kariet pre terminálový snímač"
        '
        'chkZam
        '
        Me.chkZam.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkZam.cbChecked = False
        Me.chkZam.cbText = "9."
        Me.chkZam.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkZam.EnableEdit = False
        Me.chkZam.Location = New System.Drawing.Point(8, 464)
        Me.chkZam.Name = "chkZam"
        Me.chkZam.Size = New System.Drawing.Size(36, 20)
        Me.chkZam.TabIndex = 30
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(56, 464)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(335, 20)
        Me.lblZam.TabIndex = 29
        Me.lblZam.TabStop = True
        Me.lblZam.Text = "Evidencia zamestnancov"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(56, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(337, 24)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Správcovské nastavenia aplikácie"
        '
        'chkNastav
        '
        Me.chkNastav.cbCheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNastav.cbChecked = False
        Me.chkNastav.cbText = "1."
        Me.chkNastav.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNastav.EnableEdit = False
        Me.chkNastav.Location = New System.Drawing.Point(8, 16)
        Me.chkNastav.Name = "chkNastav"
        Me.chkNastav.Size = New System.Drawing.Size(36, 20)
        Me.chkNastav.TabIndex = 36
        '
        'lblNastav
        '
        Me.lblNastav.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNastav.Location = New System.Drawing.Point(56, 16)
        Me.lblNastav.Name = "lblNastav"
        Me.lblNastav.Size = New System.Drawing.Size(335, 20)
        Me.lblNastav.TabIndex = 35
        Me.lblNastav.TabStop = True
        Me.lblNastav.Text = "Nastavenia aplikácie"
        Me.lblNastav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmWizStart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(422, 564)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkNastav)
        Me.Controls.Add(Me.lblNastav)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkZam)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkGenKal)
        Me.Controls.Add(Me.lblGenKal)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkKal)
        Me.Controls.Add(Me.lblKal)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkDoby)
        Me.Controls.Add(Me.lblDoby)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkPrer)
        Me.Controls.Add(Me.lblPrer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkSnimac)
        Me.Controls.Add(Me.lblSnimac)
        Me.Controls.Add(Me.lblPopisSviatky)
        Me.Controls.Add(Me.chkSviatky)
        Me.Controls.Add(Me.lblSviatky)
        Me.Controls.Add(Me.lblPopisOrg)
        Me.Controls.Add(Me.chkOrg)
        Me.Controls.Add(Me.lblOrg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizStart"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sprievodca prvotným nastavením dochádzkového systému"
        Me.ResumeLayout(False)

    End Sub

End Class
