Partial Class frmDochZam0
#Region " Windows Form Designer generated code "

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZam0))
        Me.mnuKPD = New System.Windows.Forms.ContextMenu()
		Me.mnuKPDpridaj = New CAMenuItem()
		Me.mnuKPDodstranPD = New CAMenuItem()
		Me.mnuKPDodstranK = New CAMenuItem()
		Me.MenuItem6 = New CAMenuItem()
		Me.mnuKPDparam = New CAMenuItem()
		Me.mnuKPKparam = New CAMenuItem()
        Me.MenuItem7 = New CAMenuItem()
		Me.mnuEsc = New CAMenuItem()
		Me.lblInfo = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'mnuKPD
		'
        Me.mnuKPD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuKPDpridaj, Me.mnuKPDodstranPD, Me.mnuKPDodstranK, Me.MenuItem6, Me.mnuKPDparam, Me.mnuKPKparam, Me.MenuItem7, Me.mnuEsc})
		'
		'mnuKPDpridaj
		'
		Me.mnuKPDpridaj.Index = 0
		Me.mnuKPDpridaj.NameM = Nothing
		Me.mnuKPDpridaj.Text = "Pridanie korekcie pracovnej doby"
		'
		'mnuKPDodstranPD
		'
		Me.mnuKPDodstranPD.Index = 1
		Me.mnuKPDodstranPD.NameM = Nothing
		Me.mnuKPDodstranPD.Text = "Odstránenie pracovnej doby"
		Me.mnuKPDodstranPD.Visible = False
		'
		'mnuKPDodstranK
		'
		Me.mnuKPDodstranK.Index = 2
		Me.mnuKPDodstranK.NameM = Nothing
		Me.mnuKPDodstranK.Text = "Odstránenie korekcie pracovnej doby"
		'
		'MenuItem6
		'
		Me.MenuItem6.Index = 3
		Me.MenuItem6.NameM = Nothing
		Me.MenuItem6.Text = "-"
		'
		'mnuKPDparam
		'
		Me.mnuKPDparam.Index = 4
		Me.mnuKPDparam.NameM = Nothing
		Me.mnuKPDparam.Text = "Parametre pracovnej doby"
		'
		'mnuKPKparam
		'
		Me.mnuKPKparam.Index = 5
		Me.mnuKPKparam.NameM = Nothing
		Me.mnuKPKparam.Text = "Parametre pracovného kalendára"
		'
		'MenuItem7
		'
        Me.MenuItem7.Index = 6
		Me.MenuItem7.NameM = Nothing
		Me.MenuItem7.Text = "-"
		'
		'mnuEsc
		'
        Me.mnuEsc.Index = 7
		Me.mnuEsc.NameM = Nothing
		Me.mnuEsc.Text = "Zrušiť menu (Esc)"
		'
		'lblInfo
		'
		Me.lblInfo.Location = New System.Drawing.Point(32, 16)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.Size = New System.Drawing.Size(208, 32)
		Me.lblInfo.TabIndex = 0
		Me.lblInfo.Text = "..."
		Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'frmDochZam0
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(418, 70)
		Me.Controls.Add(Me.lblInfo)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDochZam0"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.ResumeLayout(False)

	End Sub

#End Region

	Friend WithEvents mnuKPD As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuKPDpridaj As CAMenuItem
	Friend WithEvents mnuKPDodstranPD As CAMenuItem
	Friend WithEvents mnuKPDodstranK As CAMenuItem
	Friend WithEvents mnuEsc As CAMenuItem
	Friend WithEvents MenuItem6 As CAMenuItem
	Friend WithEvents mnuKPDparam As CAMenuItem
	Friend WithEvents MenuItem7 As CAMenuItem
	Friend WithEvents mnuKPKparam As CAMenuItem
	Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
