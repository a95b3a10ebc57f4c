Partial Class frmPritomnostStat
	Inherits AfrmOkZrusit

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents lblObdobieOd As System.Windows.Forms.Label
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
	Friend WithEvents lblObdobieDo As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents eCas As ControlLib.netTimeBox
	Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents opJeden As System.Windows.Forms.RadioButton
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents opZoznam As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.  
		'Do not modify it using the code editor.
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPritomnostStat))
            Me.eObdobieOd = New ControlLib.netDateBox()
            Me.lblObdobieOd = New System.Windows.Forms.Label()
            Me.eObdobieDo = New ControlLib.netDateBox()
            Me.lblObdobieDo = New System.Windows.Forms.Label()
            Me.lblObdobie = New System.Windows.Forms.Label()
            Me.eCas = New ControlLib.netTimeBox()
            Me.lblCas = New System.Windows.Forms.Label()
            Me.chkOrgPod = New ControlLib.netCheckBox()
            Me.eOrg = New ControlLib.netEditBox()
            Me.opJeden = New System.Windows.Forms.RadioButton()
            Me.opZoznam = New System.Windows.Forms.RadioButton()
            Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
            Me.SuspendLayout()
            '
            'eObdobieOd
            '
            Me.eObdobieOd.DateValue = New Date(CType(0, Long))
            Me.eObdobieOd.EnableEdit = True
            Me.eObdobieOd.Location = New System.Drawing.Point(144, 16)
            Me.eObdobieOd.Name = "eObdobieOd"
            Me.eObdobieOd.ShowNavig = True
            Me.eObdobieOd.Size = New System.Drawing.Size(119, 24)
            Me.eObdobieOd.TabIndex = 0
            '
            'lblObdobieOd
            '
            Me.lblObdobieOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
            Me.lblObdobieOd.Location = New System.Drawing.Point(112, 16)
            Me.lblObdobieOd.Name = "lblObdobieOd"
            Me.lblObdobieOd.Size = New System.Drawing.Size(32, 20)
            Me.lblObdobieOd.TabIndex = 41
            Me.lblObdobieOd.Text = "od"
            Me.lblObdobieOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'eObdobieDo
            '
            Me.eObdobieDo.DateValue = New Date(CType(0, Long))
            Me.eObdobieDo.EnableEdit = True
            Me.eObdobieDo.Location = New System.Drawing.Point(312, 16)
            Me.eObdobieDo.Name = "eObdobieDo"
            Me.eObdobieDo.ShowNavig = True
            Me.eObdobieDo.Size = New System.Drawing.Size(126, 24)
            Me.eObdobieDo.TabIndex = 1
            '
            'lblObdobieDo
            '
            Me.lblObdobieDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
            Me.lblObdobieDo.Location = New System.Drawing.Point(288, 16)
            Me.lblObdobieDo.Name = "lblObdobieDo"
            Me.lblObdobieDo.Size = New System.Drawing.Size(32, 20)
            Me.lblObdobieDo.TabIndex = 42
            Me.lblObdobieDo.Text = "do"
            Me.lblObdobieDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'lblObdobie
            '
            Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
            Me.lblObdobie.Location = New System.Drawing.Point(24, 16)
            Me.lblObdobie.Name = "lblObdobie"
            Me.lblObdobie.Size = New System.Drawing.Size(111, 20)
            Me.lblObdobie.TabIndex = 40
            Me.lblObdobie.Text = "Obdobie "
            Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'eCas
            '
            Me.eCas.EnableEdit = True
            Me.eCas.Location = New System.Drawing.Point(144, 40)
            Me.eCas.Name = "eCas"
            Me.eCas.Size = New System.Drawing.Size(120, 20)
            Me.eCas.TabIndex = 2
            Me.eCas.TimeValue = New Date(1899, 12, 30, 0, 0, 0, 0)
            '
            'lblCas
            '
            Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
            Me.lblCas.Location = New System.Drawing.Point(24, 40)
            Me.lblCas.Name = "lblCas"
            Me.lblCas.Size = New System.Drawing.Size(124, 20)
            Me.lblCas.TabIndex = 57
            Me.lblCas.Text = "Čas"
            Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'chkOrgPod
            '
            Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.chkOrgPod.cbChecked = False
            Me.chkOrgPod.cbText = "A podriadených útvarov"
            Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.chkOrgPod.EnableEdit = False
            Me.chkOrgPod.Location = New System.Drawing.Point(160, 112)
            Me.chkOrgPod.Name = "chkOrgPod"
            Me.chkOrgPod.Size = New System.Drawing.Size(192, 20)
            Me.chkOrgPod.TabIndex = 4
            '
            'eOrg
            '
            Me.eOrg.AcceptableChars = Nothing
            Me.eOrg.Caption = ""
            Me.eOrg.DecimalPlaces = 0
            Me.eOrg.EnableEdit = True
            Me.eOrg.EnableNegativeValue = False
            Me.eOrg.IntPlaces = 0
            Me.eOrg.KeepEnabledSelectBox = True
            Me.eOrg.KodDouble = 0R
            Me.eOrg.KodInt1 = 0
            Me.eOrg.KodInt2 = 0
            Me.eOrg.KodString1 = Nothing
            Me.eOrg.KodString2 = Nothing
            Me.eOrg.Location = New System.Drawing.Point(160, 88)
            Me.eOrg.MultiLine = False
            Me.eOrg.Name = "eOrg"
            Me.eOrg.NumericValue = False
            Me.eOrg.Size = New System.Drawing.Size(472, 24)
            Me.eOrg.TabIndex = 3
            Me.eOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
            Me.eOrg.tbText = ""
            Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            Me.eOrg.TextBoxMaxLength = 20
            Me.eOrg.TextBoxWidth = 150
            Me.eOrg.TypeCombo = False
            Me.eOrg.Upper1Char = False
            Me.eOrg.UpperChars = False
            Me.eOrg.VisibleCaption = True
            Me.eOrg.VisibleSelectBox = True
            '
            'opJeden
            '
            Me.opJeden.Checked = True
            Me.opJeden.Location = New System.Drawing.Point(24, 88)
            Me.opJeden.Name = "opJeden"
            Me.opJeden.Size = New System.Drawing.Size(184, 20)
            Me.opJeden.TabIndex = 60
            Me.opJeden.TabStop = True
            Me.opJeden.Text = "Pre organizačný útvar"
            '
            'opZoznam
            '
            Me.opZoznam.Location = New System.Drawing.Point(24, 144)
            Me.opZoznam.Name = "opZoznam"
            Me.opZoznam.Size = New System.Drawing.Size(184, 20)
            Me.opZoznam.TabIndex = 61
            Me.opZoznam.Text = "Pre organizačné útvary"
            '
            'netBrowseDetail1
            '
            Me.netBrowseDetail1.AllowGridSorting = True
            Me.netBrowseDetail1.EnableMultiSelection = False
            Me.netBrowseDetail1.GridHeight = 193
            Me.netBrowseDetail1.GridOnly = True
            Me.netBrowseDetail1.Location = New System.Drawing.Point(160, 144)
            Me.netBrowseDetail1.MasterOnly = True
            Me.netBrowseDetail1.Name = "netBrowseDetail1"
            Me.netBrowseDetail1.Size = New System.Drawing.Size(488, 160)
            Me.netBrowseDetail1.TabIndex = 62
            Me.netBrowseDetail1.ZapnutyFilter = False
            '
            'frmPritomnostStat
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(744, 320)
            Me.Controls.Add(Me.netBrowseDetail1)
            Me.Controls.Add(Me.eOrg)
            Me.Controls.Add(Me.opZoznam)
            Me.Controls.Add(Me.opJeden)
            Me.Controls.Add(Me.chkOrgPod)
            Me.Controls.Add(Me.eCas)
            Me.Controls.Add(Me.lblCas)
            Me.Controls.Add(Me.eObdobieOd)
            Me.Controls.Add(Me.lblObdobieOd)
            Me.Controls.Add(Me.eObdobieDo)
            Me.Controls.Add(Me.lblObdobieDo)
            Me.Controls.Add(Me.lblObdobie)
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.Name = "frmPritomnostStat"
            Me.Text = "Štatistika prítomnosti"
            Me.Controls.SetChildIndex(Me.lblObdobie, 0)
            Me.Controls.SetChildIndex(Me.lblObdobieDo, 0)
            Me.Controls.SetChildIndex(Me.eObdobieDo, 0)
            Me.Controls.SetChildIndex(Me.lblObdobieOd, 0)
            Me.Controls.SetChildIndex(Me.eObdobieOd, 0)
            Me.Controls.SetChildIndex(Me.lblCas, 0)
            Me.Controls.SetChildIndex(Me.eCas, 0)
            Me.Controls.SetChildIndex(Me.chkOrgPod, 0)
            Me.Controls.SetChildIndex(Me.opJeden, 0)
            Me.Controls.SetChildIndex(Me.opZoznam, 0)
            Me.Controls.SetChildIndex(Me.eOrg, 0)
            Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
            Me.ResumeLayout(False)

        End Sub

End Class
