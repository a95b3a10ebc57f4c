Partial Public Class frmCasPasma
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCasPasma))
        Me.eCasod = New netTimeBox
        Me.eDatod = New netDateBox
        Me.eCasdo = New netTimeBox
        Me.eDatdo = New netDateBox
        Me.PO01 = New System.Windows.Forms.CheckBox
        Me.UT01 = New System.Windows.Forms.CheckBox
        Me.ST01 = New System.Windows.Forms.CheckBox
        Me.SV01 = New System.Windows.Forms.CheckBox
        Me.PI01 = New System.Windows.Forms.CheckBox
        Me.SO01 = New System.Windows.Forms.CheckBox
        Me.NE01 = New System.Windows.Forms.CheckBox
        Me.cboPrerus = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTerminal = New System.Windows.Forms.ComboBox
        Me.gridPasma = New netBrowseDet
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblCasOd = New System.Windows.Forms.Label
        Me.lblCasDo = New System.Windows.Forms.Label
        Me.lblDatOd = New System.Windows.Forms.Label
        Me.lblDatDo = New System.Windows.Forms.Label
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.grDetail = New System.Windows.Forms.GroupBox
        Me.cmdZrusit = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdOprava = New System.Windows.Forms.Button
        Me.cmdCopy = New System.Windows.Forms.Button
        Me.cboZdrojTerm = New System.Windows.Forms.ComboBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdPomoc = New System.Windows.Forms.Button
        Me.cmdStandard = New System.Windows.Forms.Button
        Me.grDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'eCasod
        '
        Me.eCasod.AccessibleDescription = resources.GetString("eCasod.AccessibleDescription")
        Me.eCasod.AccessibleName = resources.GetString("eCasod.AccessibleName")
        Me.eCasod.Anchor = CType(resources.GetObject("eCasod.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.eCasod.AutoScroll = CType(resources.GetObject("eCasod.AutoScroll"), Boolean)
        Me.eCasod.AutoScrollMargin = CType(resources.GetObject("eCasod.AutoScrollMargin"), System.Drawing.Size)
        Me.eCasod.AutoScrollMinSize = CType(resources.GetObject("eCasod.AutoScrollMinSize"), System.Drawing.Size)
        Me.eCasod.BackgroundImage = CType(resources.GetObject("eCasod.BackgroundImage"), System.Drawing.Image)
        Me.eCasod.Dock = CType(resources.GetObject("eCasod.Dock"), System.Windows.Forms.DockStyle)
        Me.eCasod.Enabled = CType(resources.GetObject("eCasod.Enabled"), Boolean)
        Me.eCasod.EnableEdit = True
        Me.eCasod.Font = CType(resources.GetObject("eCasod.Font"), System.Drawing.Font)
        Me.eCasod.ImeMode = CType(resources.GetObject("eCasod.ImeMode"), System.Windows.Forms.ImeMode)
        Me.eCasod.Location = CType(resources.GetObject("eCasod.Location"), System.Drawing.Point)
        Me.eCasod.Name = "eCasod"
        Me.eCasod.RightToLeft = CType(resources.GetObject("eCasod.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.eCasod.Size = CType(resources.GetObject("eCasod.Size"), System.Drawing.Size)
        Me.eCasod.TabIndex = CType(resources.GetObject("eCasod.TabIndex"), Integer)
        Me.eCasod.TimeValue = New Date(CType(0, Long))
        Me.eCasod.Visible = CType(resources.GetObject("eCasod.Visible"), Boolean)
        '
        'eDatod
        '
        Me.eDatod.AccessibleDescription = resources.GetString("eDatod.AccessibleDescription")
        Me.eDatod.AccessibleName = resources.GetString("eDatod.AccessibleName")
        Me.eDatod.Anchor = CType(resources.GetObject("eDatod.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.eDatod.AutoScroll = CType(resources.GetObject("eDatod.AutoScroll"), Boolean)
        Me.eDatod.AutoScrollMargin = CType(resources.GetObject("eDatod.AutoScrollMargin"), System.Drawing.Size)
        Me.eDatod.AutoScrollMinSize = CType(resources.GetObject("eDatod.AutoScrollMinSize"), System.Drawing.Size)
        Me.eDatod.BackgroundImage = CType(resources.GetObject("eDatod.BackgroundImage"), System.Drawing.Image)
        Me.eDatod.DateValue = New Date(CType(0, Long))
        Me.eDatod.Dock = CType(resources.GetObject("eDatod.Dock"), System.Windows.Forms.DockStyle)
        Me.eDatod.Enabled = CType(resources.GetObject("eDatod.Enabled"), Boolean)
        Me.eDatod.EnableEdit = True
        Me.eDatod.Font = CType(resources.GetObject("eDatod.Font"), System.Drawing.Font)
        Me.eDatod.ImeMode = CType(resources.GetObject("eDatod.ImeMode"), System.Windows.Forms.ImeMode)
        Me.eDatod.Location = CType(resources.GetObject("eDatod.Location"), System.Drawing.Point)
        Me.eDatod.Name = "eDatod"
        Me.eDatod.RightToLeft = CType(resources.GetObject("eDatod.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.eDatod.ShowNavig = True
        Me.eDatod.Size = CType(resources.GetObject("eDatod.Size"), System.Drawing.Size)
        Me.eDatod.TabIndex = CType(resources.GetObject("eDatod.TabIndex"), Integer)
        Me.eDatod.Visible = CType(resources.GetObject("eDatod.Visible"), Boolean)
        '
        'eCasdo
        '
        Me.eCasdo.AccessibleDescription = resources.GetString("eCasdo.AccessibleDescription")
        Me.eCasdo.AccessibleName = resources.GetString("eCasdo.AccessibleName")
        Me.eCasdo.Anchor = CType(resources.GetObject("eCasdo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.eCasdo.AutoScroll = CType(resources.GetObject("eCasdo.AutoScroll"), Boolean)
        Me.eCasdo.AutoScrollMargin = CType(resources.GetObject("eCasdo.AutoScrollMargin"), System.Drawing.Size)
        Me.eCasdo.AutoScrollMinSize = CType(resources.GetObject("eCasdo.AutoScrollMinSize"), System.Drawing.Size)
        Me.eCasdo.BackgroundImage = CType(resources.GetObject("eCasdo.BackgroundImage"), System.Drawing.Image)
        Me.eCasdo.Dock = CType(resources.GetObject("eCasdo.Dock"), System.Windows.Forms.DockStyle)
        Me.eCasdo.Enabled = CType(resources.GetObject("eCasdo.Enabled"), Boolean)
        Me.eCasdo.EnableEdit = True
        Me.eCasdo.Font = CType(resources.GetObject("eCasdo.Font"), System.Drawing.Font)
        Me.eCasdo.ImeMode = CType(resources.GetObject("eCasdo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.eCasdo.Location = CType(resources.GetObject("eCasdo.Location"), System.Drawing.Point)
        Me.eCasdo.Name = "eCasdo"
        Me.eCasdo.RightToLeft = CType(resources.GetObject("eCasdo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.eCasdo.Size = CType(resources.GetObject("eCasdo.Size"), System.Drawing.Size)
        Me.eCasdo.TabIndex = CType(resources.GetObject("eCasdo.TabIndex"), Integer)
        Me.eCasdo.TimeValue = New Date(CType(0, Long))
        Me.eCasdo.Visible = CType(resources.GetObject("eCasdo.Visible"), Boolean)
        '
        'eDatdo
        '
        Me.eDatdo.AccessibleDescription = resources.GetString("eDatdo.AccessibleDescription")
        Me.eDatdo.AccessibleName = resources.GetString("eDatdo.AccessibleName")
        Me.eDatdo.Anchor = CType(resources.GetObject("eDatdo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.eDatdo.AutoScroll = CType(resources.GetObject("eDatdo.AutoScroll"), Boolean)
        Me.eDatdo.AutoScrollMargin = CType(resources.GetObject("eDatdo.AutoScrollMargin"), System.Drawing.Size)
        Me.eDatdo.AutoScrollMinSize = CType(resources.GetObject("eDatdo.AutoScrollMinSize"), System.Drawing.Size)
        Me.eDatdo.BackgroundImage = CType(resources.GetObject("eDatdo.BackgroundImage"), System.Drawing.Image)
        Me.eDatdo.DateValue = New Date(CType(0, Long))
        Me.eDatdo.Dock = CType(resources.GetObject("eDatdo.Dock"), System.Windows.Forms.DockStyle)
        Me.eDatdo.Enabled = CType(resources.GetObject("eDatdo.Enabled"), Boolean)
        Me.eDatdo.EnableEdit = True
        Me.eDatdo.Font = CType(resources.GetObject("eDatdo.Font"), System.Drawing.Font)
        Me.eDatdo.ImeMode = CType(resources.GetObject("eDatdo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.eDatdo.Location = CType(resources.GetObject("eDatdo.Location"), System.Drawing.Point)
        Me.eDatdo.Name = "eDatdo"
        Me.eDatdo.RightToLeft = CType(resources.GetObject("eDatdo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.eDatdo.ShowNavig = True
        Me.eDatdo.Size = CType(resources.GetObject("eDatdo.Size"), System.Drawing.Size)
        Me.eDatdo.TabIndex = CType(resources.GetObject("eDatdo.TabIndex"), Integer)
        Me.eDatdo.Visible = CType(resources.GetObject("eDatdo.Visible"), Boolean)
        '
        'PO01
        '
        Me.PO01.AccessibleDescription = resources.GetString("PO01.AccessibleDescription")
        Me.PO01.AccessibleName = resources.GetString("PO01.AccessibleName")
        Me.PO01.Anchor = CType(resources.GetObject("PO01.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.PO01.Appearance = CType(resources.GetObject("PO01.Appearance"), System.Windows.Forms.Appearance)
        Me.PO01.BackgroundImage = CType(resources.GetObject("PO01.BackgroundImage"), System.Drawing.Image)
        Me.PO01.CheckAlign = CType(resources.GetObject("PO01.CheckAlign"), System.Drawing.ContentAlignment)
        Me.PO01.Dock = CType(resources.GetObject("PO01.Dock"), System.Windows.Forms.DockStyle)
        Me.PO01.Enabled = CType(resources.GetObject("PO01.Enabled"), Boolean)
        Me.PO01.FlatStyle = CType(resources.GetObject("PO01.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.PO01.Font = CType(resources.GetObject("PO01.Font"), System.Drawing.Font)
        Me.PO01.Image = CType(resources.GetObject("PO01.Image"), System.Drawing.Image)
        Me.PO01.ImageAlign = CType(resources.GetObject("PO01.ImageAlign"), System.Drawing.ContentAlignment)
        Me.PO01.ImageIndex = CType(resources.GetObject("PO01.ImageIndex"), Integer)
        Me.PO01.ImeMode = CType(resources.GetObject("PO01.ImeMode"), System.Windows.Forms.ImeMode)
        Me.PO01.Location = CType(resources.GetObject("PO01.Location"), System.Drawing.Point)
        Me.PO01.Name = "PO01"
        Me.PO01.RightToLeft = CType(resources.GetObject("PO01.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.PO01.Size = CType(resources.GetObject("PO01.Size"), System.Drawing.Size)
        Me.PO01.TabIndex = CType(resources.GetObject("PO01.TabIndex"), Integer)
        Me.PO01.Text = resources.GetString("PO01.Text")
        Me.PO01.TextAlign = CType(resources.GetObject("PO01.TextAlign"), System.Drawing.ContentAlignment)
        Me.PO01.Visible = CType(resources.GetObject("PO01.Visible"), Boolean)
        '
        'UT01
        '
        Me.UT01.AccessibleDescription = resources.GetString("UT01.AccessibleDescription")
        Me.UT01.AccessibleName = resources.GetString("UT01.AccessibleName")
        Me.UT01.Anchor = CType(resources.GetObject("UT01.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.UT01.Appearance = CType(resources.GetObject("UT01.Appearance"), System.Windows.Forms.Appearance)
        Me.UT01.BackgroundImage = CType(resources.GetObject("UT01.BackgroundImage"), System.Drawing.Image)
        Me.UT01.CheckAlign = CType(resources.GetObject("UT01.CheckAlign"), System.Drawing.ContentAlignment)
        Me.UT01.Dock = CType(resources.GetObject("UT01.Dock"), System.Windows.Forms.DockStyle)
        Me.UT01.Enabled = CType(resources.GetObject("UT01.Enabled"), Boolean)
        Me.UT01.FlatStyle = CType(resources.GetObject("UT01.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.UT01.Font = CType(resources.GetObject("UT01.Font"), System.Drawing.Font)
        Me.UT01.Image = CType(resources.GetObject("UT01.Image"), System.Drawing.Image)
        Me.UT01.ImageAlign = CType(resources.GetObject("UT01.ImageAlign"), System.Drawing.ContentAlignment)
        Me.UT01.ImageIndex = CType(resources.GetObject("UT01.ImageIndex"), Integer)
        Me.UT01.ImeMode = CType(resources.GetObject("UT01.ImeMode"), System.Windows.Forms.ImeMode)
        Me.UT01.Location = CType(resources.GetObject("UT01.Location"), System.Drawing.Point)
        Me.UT01.Name = "UT01"
        Me.UT01.RightToLeft = CType(resources.GetObject("UT01.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.UT01.Size = CType(resources.GetObject("UT01.Size"), System.Drawing.Size)
        Me.UT01.TabIndex = CType(resources.GetObject("UT01.TabIndex"), Integer)
        Me.UT01.Text = resources.GetString("UT01.Text")
        Me.UT01.TextAlign = CType(resources.GetObject("UT01.TextAlign"), System.Drawing.ContentAlignment)
        Me.UT01.Visible = CType(resources.GetObject("UT01.Visible"), Boolean)
        '
        'ST01
        '
        Me.ST01.AccessibleDescription = resources.GetString("ST01.AccessibleDescription")
        Me.ST01.AccessibleName = resources.GetString("ST01.AccessibleName")
        Me.ST01.Anchor = CType(resources.GetObject("ST01.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ST01.Appearance = CType(resources.GetObject("ST01.Appearance"), System.Windows.Forms.Appearance)
        Me.ST01.BackgroundImage = CType(resources.GetObject("ST01.BackgroundImage"), System.Drawing.Image)
        Me.ST01.CheckAlign = CType(resources.GetObject("ST01.CheckAlign"), System.Drawing.ContentAlignment)
        Me.ST01.Dock = CType(resources.GetObject("ST01.Dock"), System.Windows.Forms.DockStyle)
        Me.ST01.Enabled = CType(resources.GetObject("ST01.Enabled"), Boolean)
        Me.ST01.FlatStyle = CType(resources.GetObject("ST01.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.ST01.Font = CType(resources.GetObject("ST01.Font"), System.Drawing.Font)
        Me.ST01.Image = CType(resources.GetObject("ST01.Image"), System.Drawing.Image)
        Me.ST01.ImageAlign = CType(resources.GetObject("ST01.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ST01.ImageIndex = CType(resources.GetObject("ST01.ImageIndex"), Integer)
        Me.ST01.ImeMode = CType(resources.GetObject("ST01.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ST01.Location = CType(resources.GetObject("ST01.Location"), System.Drawing.Point)
        Me.ST01.Name = "ST01"
        Me.ST01.RightToLeft = CType(resources.GetObject("ST01.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ST01.Size = CType(resources.GetObject("ST01.Size"), System.Drawing.Size)
        Me.ST01.TabIndex = CType(resources.GetObject("ST01.TabIndex"), Integer)
        Me.ST01.Text = resources.GetString("ST01.Text")
        Me.ST01.TextAlign = CType(resources.GetObject("ST01.TextAlign"), System.Drawing.ContentAlignment)
        Me.ST01.Visible = CType(resources.GetObject("ST01.Visible"), Boolean)
        '
        'SV01
        '
        Me.SV01.AccessibleDescription = resources.GetString("SV01.AccessibleDescription")
        Me.SV01.AccessibleName = resources.GetString("SV01.AccessibleName")
        Me.SV01.Anchor = CType(resources.GetObject("SV01.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.SV01.Appearance = CType(resources.GetObject("SV01.Appearance"), System.Windows.Forms.Appearance)
        Me.SV01.BackgroundImage = CType(resources.GetObject("SV01.BackgroundImage"), System.Drawing.Image)
        Me.SV01.CheckAlign = CType(resources.GetObject("SV01.CheckAlign"), System.Drawing.ContentAlignment)
        Me.SV01.Dock = CType(resources.GetObject("SV01.Dock"), System.Windows.Forms.DockStyle)
        Me.SV01.Enabled = CType(resources.GetObject("SV01.Enabled"), Boolean)
        Me.SV01.FlatStyle = CType(resources.GetObject("SV01.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.SV01.Font = CType(resources.GetObject("SV01.Font"), System.Drawing.Font)
        Me.SV01.Image = CType(resources.GetObject("SV01.Image"), System.Drawing.Image)
        Me.SV01.ImageAlign = CType(resources.GetObject("SV01.ImageAlign"), System.Drawing.ContentAlignment)
        Me.SV01.ImageIndex = CType(resources.GetObject("SV01.ImageIndex"), Integer)
        Me.SV01.ImeMode = CType(resources.GetObject("SV01.ImeMode"), System.Windows.Forms.ImeMode)
        Me.SV01.Location = CType(resources.GetObject("SV01.Location"), System.Drawing.Point)
        Me.SV01.Name = "SV01"
        Me.SV01.RightToLeft = CType(resources.GetObject("SV01.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.SV01.Size = CType(resources.GetObject("SV01.Size"), System.Drawing.Size)
        Me.SV01.TabIndex = CType(resources.GetObject("SV01.TabIndex"), Integer)
        Me.SV01.Text = resources.GetString("SV01.Text")
        Me.SV01.TextAlign = CType(resources.GetObject("SV01.TextAlign"), System.Drawing.ContentAlignment)
        Me.SV01.Visible = CType(resources.GetObject("SV01.Visible"), Boolean)
        '
        'PI01
        '
        Me.PI01.AccessibleDescription = resources.GetString("PI01.AccessibleDescription")
        Me.PI01.AccessibleName = resources.GetString("PI01.AccessibleName")
        Me.PI01.Anchor = CType(resources.GetObject("PI01.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.PI01.Appearance = CType(resources.GetObject("PI01.Appearance"), System.Windows.Forms.Appearance)
        Me.PI01.BackgroundImage = CType(resources.GetObject("PI01.BackgroundImage"), System.Drawing.Image)
        Me.PI01.CheckAlign = CType(resources.GetObject("PI01.CheckAlign"), System.Drawing.ContentAlignment)
        Me.PI01.Dock = CType(resources.GetObject("PI01.Dock"), System.Windows.Forms.DockStyle)
        Me.PI01.Enabled = CType(resources.GetObject("PI01.Enabled"), Boolean)
        Me.PI01.FlatStyle = CType(resources.GetObject("PI01.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.PI01.Font = CType(resources.GetObject("PI01.Font"), System.Drawing.Font)
        Me.PI01.Image = CType(resources.GetObject("PI01.Image"), System.Drawing.Image)
        Me.PI01.ImageAlign = CType(resources.GetObject("PI01.ImageAlign"), System.Drawing.ContentAlignment)
        Me.PI01.ImageIndex = CType(resources.GetObject("PI01.ImageIndex"), Integer)
        Me.PI01.ImeMode = CType(resources.GetObject("PI01.ImeMode"), System.Windows.Forms.ImeMode)
        Me.PI01.Location = CType(resources.GetObject("PI01.Location"), System.Drawing.Point)
        Me.PI01.Name = "PI01"
        Me.PI01.RightToLeft = CType(resources.GetObject("PI01.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.PI01.Size = CType(resources.GetObject("PI01.Size"), System.Drawing.Size)
        Me.PI01.TabIndex = CType(resources.GetObject("PI01.TabIndex"), Integer)
        Me.PI01.Text = resources.GetString("PI01.Text")
        Me.PI01.TextAlign = CType(resources.GetObject("PI01.TextAlign"), System.Drawing.ContentAlignment)
        Me.PI01.Visible = CType(resources.GetObject("PI01.Visible"), Boolean)
        '
        'SO01
        '
        Me.SO01.AccessibleDescription = resources.GetString("SO01.AccessibleDescription")
        Me.SO01.AccessibleName = resources.GetString("SO01.AccessibleName")
        Me.SO01.Anchor = CType(resources.GetObject("SO01.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.SO01.Appearance = CType(resources.GetObject("SO01.Appearance"), System.Windows.Forms.Appearance)
        Me.SO01.BackgroundImage = CType(resources.GetObject("SO01.BackgroundImage"), System.Drawing.Image)
        Me.SO01.CheckAlign = CType(resources.GetObject("SO01.CheckAlign"), System.Drawing.ContentAlignment)
        Me.SO01.Dock = CType(resources.GetObject("SO01.Dock"), System.Windows.Forms.DockStyle)
        Me.SO01.Enabled = CType(resources.GetObject("SO01.Enabled"), Boolean)
        Me.SO01.FlatStyle = CType(resources.GetObject("SO01.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.SO01.Font = CType(resources.GetObject("SO01.Font"), System.Drawing.Font)
        Me.SO01.Image = CType(resources.GetObject("SO01.Image"), System.Drawing.Image)
        Me.SO01.ImageAlign = CType(resources.GetObject("SO01.ImageAlign"), System.Drawing.ContentAlignment)
        Me.SO01.ImageIndex = CType(resources.GetObject("SO01.ImageIndex"), Integer)
        Me.SO01.ImeMode = CType(resources.GetObject("SO01.ImeMode"), System.Windows.Forms.ImeMode)
        Me.SO01.Location = CType(resources.GetObject("SO01.Location"), System.Drawing.Point)
        Me.SO01.Name = "SO01"
        Me.SO01.RightToLeft = CType(resources.GetObject("SO01.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.SO01.Size = CType(resources.GetObject("SO01.Size"), System.Drawing.Size)
        Me.SO01.TabIndex = CType(resources.GetObject("SO01.TabIndex"), Integer)
        Me.SO01.Text = resources.GetString("SO01.Text")
        Me.SO01.TextAlign = CType(resources.GetObject("SO01.TextAlign"), System.Drawing.ContentAlignment)
        Me.SO01.Visible = CType(resources.GetObject("SO01.Visible"), Boolean)
        '
        'NE01
        '
        Me.NE01.AccessibleDescription = resources.GetString("NE01.AccessibleDescription")
        Me.NE01.AccessibleName = resources.GetString("NE01.AccessibleName")
        Me.NE01.Anchor = CType(resources.GetObject("NE01.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.NE01.Appearance = CType(resources.GetObject("NE01.Appearance"), System.Windows.Forms.Appearance)
        Me.NE01.BackgroundImage = CType(resources.GetObject("NE01.BackgroundImage"), System.Drawing.Image)
        Me.NE01.CheckAlign = CType(resources.GetObject("NE01.CheckAlign"), System.Drawing.ContentAlignment)
        Me.NE01.Dock = CType(resources.GetObject("NE01.Dock"), System.Windows.Forms.DockStyle)
        Me.NE01.Enabled = CType(resources.GetObject("NE01.Enabled"), Boolean)
        Me.NE01.FlatStyle = CType(resources.GetObject("NE01.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.NE01.Font = CType(resources.GetObject("NE01.Font"), System.Drawing.Font)
        Me.NE01.Image = CType(resources.GetObject("NE01.Image"), System.Drawing.Image)
        Me.NE01.ImageAlign = CType(resources.GetObject("NE01.ImageAlign"), System.Drawing.ContentAlignment)
        Me.NE01.ImageIndex = CType(resources.GetObject("NE01.ImageIndex"), Integer)
        Me.NE01.ImeMode = CType(resources.GetObject("NE01.ImeMode"), System.Windows.Forms.ImeMode)
        Me.NE01.Location = CType(resources.GetObject("NE01.Location"), System.Drawing.Point)
        Me.NE01.Name = "NE01"
        Me.NE01.RightToLeft = CType(resources.GetObject("NE01.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.NE01.Size = CType(resources.GetObject("NE01.Size"), System.Drawing.Size)
        Me.NE01.TabIndex = CType(resources.GetObject("NE01.TabIndex"), Integer)
        Me.NE01.Text = resources.GetString("NE01.Text")
        Me.NE01.TextAlign = CType(resources.GetObject("NE01.TextAlign"), System.Drawing.ContentAlignment)
        Me.NE01.Visible = CType(resources.GetObject("NE01.Visible"), Boolean)
        '
        'cboPrerus
        '
        Me.cboPrerus.AccessibleDescription = resources.GetString("cboPrerus.AccessibleDescription")
        Me.cboPrerus.AccessibleName = resources.GetString("cboPrerus.AccessibleName")
        Me.cboPrerus.Anchor = CType(resources.GetObject("cboPrerus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cboPrerus.BackgroundImage = CType(resources.GetObject("cboPrerus.BackgroundImage"), System.Drawing.Image)
        Me.cboPrerus.Dock = CType(resources.GetObject("cboPrerus.Dock"), System.Windows.Forms.DockStyle)
        Me.cboPrerus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrerus.Enabled = CType(resources.GetObject("cboPrerus.Enabled"), Boolean)
        Me.cboPrerus.Font = CType(resources.GetObject("cboPrerus.Font"), System.Drawing.Font)
        Me.cboPrerus.ImeMode = CType(resources.GetObject("cboPrerus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cboPrerus.IntegralHeight = CType(resources.GetObject("cboPrerus.IntegralHeight"), Boolean)
        Me.cboPrerus.ItemHeight = CType(resources.GetObject("cboPrerus.ItemHeight"), Integer)
        Me.cboPrerus.Location = CType(resources.GetObject("cboPrerus.Location"), System.Drawing.Point)
        Me.cboPrerus.MaxDropDownItems = CType(resources.GetObject("cboPrerus.MaxDropDownItems"), Integer)
        Me.cboPrerus.MaxLength = CType(resources.GetObject("cboPrerus.MaxLength"), Integer)
        Me.cboPrerus.Name = "cboPrerus"
        Me.cboPrerus.RightToLeft = CType(resources.GetObject("cboPrerus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cboPrerus.Size = CType(resources.GetObject("cboPrerus.Size"), System.Drawing.Size)
        Me.cboPrerus.TabIndex = CType(resources.GetObject("cboPrerus.TabIndex"), Integer)
        Me.cboPrerus.Text = resources.GetString("cboPrerus.Text")
        Me.cboPrerus.Visible = CType(resources.GetObject("cboPrerus.Visible"), Boolean)
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'cboTerminal
        '
        Me.cboTerminal.AccessibleDescription = resources.GetString("cboTerminal.AccessibleDescription")
        Me.cboTerminal.AccessibleName = resources.GetString("cboTerminal.AccessibleName")
        Me.cboTerminal.Anchor = CType(resources.GetObject("cboTerminal.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cboTerminal.BackgroundImage = CType(resources.GetObject("cboTerminal.BackgroundImage"), System.Drawing.Image)
        Me.cboTerminal.Dock = CType(resources.GetObject("cboTerminal.Dock"), System.Windows.Forms.DockStyle)
        Me.cboTerminal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTerminal.Enabled = CType(resources.GetObject("cboTerminal.Enabled"), Boolean)
        Me.cboTerminal.Font = CType(resources.GetObject("cboTerminal.Font"), System.Drawing.Font)
        Me.cboTerminal.ImeMode = CType(resources.GetObject("cboTerminal.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cboTerminal.IntegralHeight = CType(resources.GetObject("cboTerminal.IntegralHeight"), Boolean)
        Me.cboTerminal.ItemHeight = CType(resources.GetObject("cboTerminal.ItemHeight"), Integer)
        Me.cboTerminal.Location = CType(resources.GetObject("cboTerminal.Location"), System.Drawing.Point)
        Me.cboTerminal.MaxDropDownItems = CType(resources.GetObject("cboTerminal.MaxDropDownItems"), Integer)
        Me.cboTerminal.MaxLength = CType(resources.GetObject("cboTerminal.MaxLength"), Integer)
        Me.cboTerminal.Name = "cboTerminal"
        Me.cboTerminal.RightToLeft = CType(resources.GetObject("cboTerminal.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cboTerminal.Size = CType(resources.GetObject("cboTerminal.Size"), System.Drawing.Size)
        Me.cboTerminal.TabIndex = CType(resources.GetObject("cboTerminal.TabIndex"), Integer)
        Me.cboTerminal.Text = resources.GetString("cboTerminal.Text")
        Me.cboTerminal.Visible = CType(resources.GetObject("cboTerminal.Visible"), Boolean)
        '
        'gridPasma
        '
        Me.gridPasma.AccessibleDescription = resources.GetString("gridPasma.AccessibleDescription")
        Me.gridPasma.AccessibleName = resources.GetString("gridPasma.AccessibleName")
        Me.gridPasma.AllowGridSorting = True
        Me.gridPasma.Anchor = CType(resources.GetObject("gridPasma.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gridPasma.AutoScroll = CType(resources.GetObject("gridPasma.AutoScroll"), Boolean)
        Me.gridPasma.AutoScrollMargin = CType(resources.GetObject("gridPasma.AutoScrollMargin"), System.Drawing.Size)
        Me.gridPasma.AutoScrollMinSize = CType(resources.GetObject("gridPasma.AutoScrollMinSize"), System.Drawing.Size)
        Me.gridPasma.BackgroundImage = CType(resources.GetObject("gridPasma.BackgroundImage"), System.Drawing.Image)
        Me.gridPasma.Dock = CType(resources.GetObject("gridPasma.Dock"), System.Windows.Forms.DockStyle)
        Me.gridPasma.Enabled = CType(resources.GetObject("gridPasma.Enabled"), Boolean)
        Me.gridPasma.EnableMultiSelection = False
        Me.gridPasma.Font = CType(resources.GetObject("gridPasma.Font"), System.Drawing.Font)
        Me.gridPasma.GridHeight = 193
        Me.gridPasma.GridOnly = True
        Me.gridPasma.ImeMode = CType(resources.GetObject("gridPasma.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gridPasma.Location = CType(resources.GetObject("gridPasma.Location"), System.Drawing.Point)
        Me.gridPasma.MasterOnly = False
        Me.gridPasma.Name = "gridPasma"
        Me.gridPasma.RightToLeft = CType(resources.GetObject("gridPasma.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gridPasma.Size = CType(resources.GetObject("gridPasma.Size"), System.Drawing.Size)
        Me.gridPasma.TabIndex = CType(resources.GetObject("gridPasma.TabIndex"), Integer)
        Me.gridPasma.Visible = CType(resources.GetObject("gridPasma.Visible"), Boolean)
        Me.gridPasma.ZapnutyFilter = False
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = resources.GetString("Label3.AccessibleDescription")
        Me.Label3.AccessibleName = resources.GetString("Label3.AccessibleName")
        Me.Label3.Anchor = CType(resources.GetObject("Label3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = CType(resources.GetObject("Label3.AutoSize"), Boolean)
        Me.Label3.Dock = CType(resources.GetObject("Label3.Dock"), System.Windows.Forms.DockStyle)
        Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
        Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = CType(resources.GetObject("Label3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label3.ImageIndex = CType(resources.GetObject("Label3.ImageIndex"), Integer)
        Me.Label3.ImeMode = CType(resources.GetObject("Label3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(resources.GetObject("Label3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
        Me.Label3.TabIndex = CType(resources.GetObject("Label3.TabIndex"), Integer)
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = resources.GetString("Label4.AccessibleDescription")
        Me.Label4.AccessibleName = resources.GetString("Label4.AccessibleName")
        Me.Label4.Anchor = CType(resources.GetObject("Label4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = CType(resources.GetObject("Label4.AutoSize"), Boolean)
        Me.Label4.Dock = CType(resources.GetObject("Label4.Dock"), System.Windows.Forms.DockStyle)
        Me.Label4.Enabled = CType(resources.GetObject("Label4.Enabled"), Boolean)
        Me.Label4.Font = CType(resources.GetObject("Label4.Font"), System.Drawing.Font)
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.ImageAlign = CType(resources.GetObject("Label4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label4.ImageIndex = CType(resources.GetObject("Label4.ImageIndex"), Integer)
        Me.Label4.ImeMode = CType(resources.GetObject("Label4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.Point)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = CType(resources.GetObject("Label4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.Size)
        Me.Label4.TabIndex = CType(resources.GetObject("Label4.TabIndex"), Integer)
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.TextAlign = CType(resources.GetObject("Label4.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label4.Visible = CType(resources.GetObject("Label4.Visible"), Boolean)
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = resources.GetString("Label5.AccessibleDescription")
        Me.Label5.AccessibleName = resources.GetString("Label5.AccessibleName")
        Me.Label5.Anchor = CType(resources.GetObject("Label5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = CType(resources.GetObject("Label5.AutoSize"), Boolean)
        Me.Label5.Dock = CType(resources.GetObject("Label5.Dock"), System.Windows.Forms.DockStyle)
        Me.Label5.Enabled = CType(resources.GetObject("Label5.Enabled"), Boolean)
        Me.Label5.Font = CType(resources.GetObject("Label5.Font"), System.Drawing.Font)
        Me.Label5.Image = CType(resources.GetObject("Label5.Image"), System.Drawing.Image)
        Me.Label5.ImageAlign = CType(resources.GetObject("Label5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label5.ImageIndex = CType(resources.GetObject("Label5.ImageIndex"), Integer)
        Me.Label5.ImeMode = CType(resources.GetObject("Label5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.Point)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = CType(resources.GetObject("Label5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label5.Size = CType(resources.GetObject("Label5.Size"), System.Drawing.Size)
        Me.Label5.TabIndex = CType(resources.GetObject("Label5.TabIndex"), Integer)
        Me.Label5.Text = resources.GetString("Label5.Text")
        Me.Label5.TextAlign = CType(resources.GetObject("Label5.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label5.Visible = CType(resources.GetObject("Label5.Visible"), Boolean)
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = resources.GetString("Label6.AccessibleDescription")
        Me.Label6.AccessibleName = resources.GetString("Label6.AccessibleName")
        Me.Label6.Anchor = CType(resources.GetObject("Label6.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = CType(resources.GetObject("Label6.AutoSize"), Boolean)
        Me.Label6.Dock = CType(resources.GetObject("Label6.Dock"), System.Windows.Forms.DockStyle)
        Me.Label6.Enabled = CType(resources.GetObject("Label6.Enabled"), Boolean)
        Me.Label6.Font = CType(resources.GetObject("Label6.Font"), System.Drawing.Font)
        Me.Label6.Image = CType(resources.GetObject("Label6.Image"), System.Drawing.Image)
        Me.Label6.ImageAlign = CType(resources.GetObject("Label6.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label6.ImageIndex = CType(resources.GetObject("Label6.ImageIndex"), Integer)
        Me.Label6.ImeMode = CType(resources.GetObject("Label6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.Point)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = CType(resources.GetObject("Label6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label6.Size = CType(resources.GetObject("Label6.Size"), System.Drawing.Size)
        Me.Label6.TabIndex = CType(resources.GetObject("Label6.TabIndex"), Integer)
        Me.Label6.Text = resources.GetString("Label6.Text")
        Me.Label6.TextAlign = CType(resources.GetObject("Label6.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label6.Visible = CType(resources.GetObject("Label6.Visible"), Boolean)
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = resources.GetString("Label7.AccessibleDescription")
        Me.Label7.AccessibleName = resources.GetString("Label7.AccessibleName")
        Me.Label7.Anchor = CType(resources.GetObject("Label7.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = CType(resources.GetObject("Label7.AutoSize"), Boolean)
        Me.Label7.Dock = CType(resources.GetObject("Label7.Dock"), System.Windows.Forms.DockStyle)
        Me.Label7.Enabled = CType(resources.GetObject("Label7.Enabled"), Boolean)
        Me.Label7.Font = CType(resources.GetObject("Label7.Font"), System.Drawing.Font)
        Me.Label7.Image = CType(resources.GetObject("Label7.Image"), System.Drawing.Image)
        Me.Label7.ImageAlign = CType(resources.GetObject("Label7.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label7.ImageIndex = CType(resources.GetObject("Label7.ImageIndex"), Integer)
        Me.Label7.ImeMode = CType(resources.GetObject("Label7.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.Point)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = CType(resources.GetObject("Label7.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label7.Size = CType(resources.GetObject("Label7.Size"), System.Drawing.Size)
        Me.Label7.TabIndex = CType(resources.GetObject("Label7.TabIndex"), Integer)
        Me.Label7.Text = resources.GetString("Label7.Text")
        Me.Label7.TextAlign = CType(resources.GetObject("Label7.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label7.Visible = CType(resources.GetObject("Label7.Visible"), Boolean)
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = resources.GetString("Label8.AccessibleDescription")
        Me.Label8.AccessibleName = resources.GetString("Label8.AccessibleName")
        Me.Label8.Anchor = CType(resources.GetObject("Label8.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = CType(resources.GetObject("Label8.AutoSize"), Boolean)
        Me.Label8.Dock = CType(resources.GetObject("Label8.Dock"), System.Windows.Forms.DockStyle)
        Me.Label8.Enabled = CType(resources.GetObject("Label8.Enabled"), Boolean)
        Me.Label8.Font = CType(resources.GetObject("Label8.Font"), System.Drawing.Font)
        Me.Label8.Image = CType(resources.GetObject("Label8.Image"), System.Drawing.Image)
        Me.Label8.ImageAlign = CType(resources.GetObject("Label8.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label8.ImageIndex = CType(resources.GetObject("Label8.ImageIndex"), Integer)
        Me.Label8.ImeMode = CType(resources.GetObject("Label8.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.Point)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = CType(resources.GetObject("Label8.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label8.Size = CType(resources.GetObject("Label8.Size"), System.Drawing.Size)
        Me.Label8.TabIndex = CType(resources.GetObject("Label8.TabIndex"), Integer)
        Me.Label8.Text = resources.GetString("Label8.Text")
        Me.Label8.TextAlign = CType(resources.GetObject("Label8.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label8.Visible = CType(resources.GetObject("Label8.Visible"), Boolean)
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = resources.GetString("Label9.AccessibleDescription")
        Me.Label9.AccessibleName = resources.GetString("Label9.AccessibleName")
        Me.Label9.Anchor = CType(resources.GetObject("Label9.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = CType(resources.GetObject("Label9.AutoSize"), Boolean)
        Me.Label9.Dock = CType(resources.GetObject("Label9.Dock"), System.Windows.Forms.DockStyle)
        Me.Label9.Enabled = CType(resources.GetObject("Label9.Enabled"), Boolean)
        Me.Label9.Font = CType(resources.GetObject("Label9.Font"), System.Drawing.Font)
        Me.Label9.Image = CType(resources.GetObject("Label9.Image"), System.Drawing.Image)
        Me.Label9.ImageAlign = CType(resources.GetObject("Label9.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label9.ImageIndex = CType(resources.GetObject("Label9.ImageIndex"), Integer)
        Me.Label9.ImeMode = CType(resources.GetObject("Label9.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.Point)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = CType(resources.GetObject("Label9.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label9.Size = CType(resources.GetObject("Label9.Size"), System.Drawing.Size)
        Me.Label9.TabIndex = CType(resources.GetObject("Label9.TabIndex"), Integer)
        Me.Label9.Text = resources.GetString("Label9.Text")
        Me.Label9.TextAlign = CType(resources.GetObject("Label9.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label9.Visible = CType(resources.GetObject("Label9.Visible"), Boolean)
        '
        'lblCasOd
        '
        Me.lblCasOd.AccessibleDescription = resources.GetString("lblCasOd.AccessibleDescription")
        Me.lblCasOd.AccessibleName = resources.GetString("lblCasOd.AccessibleName")
        Me.lblCasOd.Anchor = CType(resources.GetObject("lblCasOd.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblCasOd.AutoSize = CType(resources.GetObject("lblCasOd.AutoSize"), Boolean)
        Me.lblCasOd.Dock = CType(resources.GetObject("lblCasOd.Dock"), System.Windows.Forms.DockStyle)
        Me.lblCasOd.Enabled = CType(resources.GetObject("lblCasOd.Enabled"), Boolean)
        Me.lblCasOd.Font = CType(resources.GetObject("lblCasOd.Font"), System.Drawing.Font)
        Me.lblCasOd.Image = CType(resources.GetObject("lblCasOd.Image"), System.Drawing.Image)
        Me.lblCasOd.ImageAlign = CType(resources.GetObject("lblCasOd.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblCasOd.ImageIndex = CType(resources.GetObject("lblCasOd.ImageIndex"), Integer)
        Me.lblCasOd.ImeMode = CType(resources.GetObject("lblCasOd.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblCasOd.Location = CType(resources.GetObject("lblCasOd.Location"), System.Drawing.Point)
        Me.lblCasOd.Name = "lblCasOd"
        Me.lblCasOd.RightToLeft = CType(resources.GetObject("lblCasOd.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblCasOd.Size = CType(resources.GetObject("lblCasOd.Size"), System.Drawing.Size)
        Me.lblCasOd.TabIndex = CType(resources.GetObject("lblCasOd.TabIndex"), Integer)
        Me.lblCasOd.Text = resources.GetString("lblCasOd.Text")
        Me.lblCasOd.TextAlign = CType(resources.GetObject("lblCasOd.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblCasOd.Visible = CType(resources.GetObject("lblCasOd.Visible"), Boolean)
        '
        'lblCasDo
        '
        Me.lblCasDo.AccessibleDescription = resources.GetString("lblCasDo.AccessibleDescription")
        Me.lblCasDo.AccessibleName = resources.GetString("lblCasDo.AccessibleName")
        Me.lblCasDo.Anchor = CType(resources.GetObject("lblCasDo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblCasDo.AutoSize = CType(resources.GetObject("lblCasDo.AutoSize"), Boolean)
        Me.lblCasDo.Dock = CType(resources.GetObject("lblCasDo.Dock"), System.Windows.Forms.DockStyle)
        Me.lblCasDo.Enabled = CType(resources.GetObject("lblCasDo.Enabled"), Boolean)
        Me.lblCasDo.Font = CType(resources.GetObject("lblCasDo.Font"), System.Drawing.Font)
        Me.lblCasDo.Image = CType(resources.GetObject("lblCasDo.Image"), System.Drawing.Image)
        Me.lblCasDo.ImageAlign = CType(resources.GetObject("lblCasDo.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblCasDo.ImageIndex = CType(resources.GetObject("lblCasDo.ImageIndex"), Integer)
        Me.lblCasDo.ImeMode = CType(resources.GetObject("lblCasDo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblCasDo.Location = CType(resources.GetObject("lblCasDo.Location"), System.Drawing.Point)
        Me.lblCasDo.Name = "lblCasDo"
        Me.lblCasDo.RightToLeft = CType(resources.GetObject("lblCasDo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblCasDo.Size = CType(resources.GetObject("lblCasDo.Size"), System.Drawing.Size)
        Me.lblCasDo.TabIndex = CType(resources.GetObject("lblCasDo.TabIndex"), Integer)
        Me.lblCasDo.Text = resources.GetString("lblCasDo.Text")
        Me.lblCasDo.TextAlign = CType(resources.GetObject("lblCasDo.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblCasDo.Visible = CType(resources.GetObject("lblCasDo.Visible"), Boolean)
        '
        'lblDatOd
        '
        Me.lblDatOd.AccessibleDescription = resources.GetString("lblDatOd.AccessibleDescription")
        Me.lblDatOd.AccessibleName = resources.GetString("lblDatOd.AccessibleName")
        Me.lblDatOd.Anchor = CType(resources.GetObject("lblDatOd.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDatOd.AutoSize = CType(resources.GetObject("lblDatOd.AutoSize"), Boolean)
        Me.lblDatOd.Dock = CType(resources.GetObject("lblDatOd.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDatOd.Enabled = CType(resources.GetObject("lblDatOd.Enabled"), Boolean)
        Me.lblDatOd.Font = CType(resources.GetObject("lblDatOd.Font"), System.Drawing.Font)
        Me.lblDatOd.Image = CType(resources.GetObject("lblDatOd.Image"), System.Drawing.Image)
        Me.lblDatOd.ImageAlign = CType(resources.GetObject("lblDatOd.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDatOd.ImageIndex = CType(resources.GetObject("lblDatOd.ImageIndex"), Integer)
        Me.lblDatOd.ImeMode = CType(resources.GetObject("lblDatOd.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDatOd.Location = CType(resources.GetObject("lblDatOd.Location"), System.Drawing.Point)
        Me.lblDatOd.Name = "lblDatOd"
        Me.lblDatOd.RightToLeft = CType(resources.GetObject("lblDatOd.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDatOd.Size = CType(resources.GetObject("lblDatOd.Size"), System.Drawing.Size)
        Me.lblDatOd.TabIndex = CType(resources.GetObject("lblDatOd.TabIndex"), Integer)
        Me.lblDatOd.Text = resources.GetString("lblDatOd.Text")
        Me.lblDatOd.TextAlign = CType(resources.GetObject("lblDatOd.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblDatOd.Visible = CType(resources.GetObject("lblDatOd.Visible"), Boolean)
        '
        'lblDatDo
        '
        Me.lblDatDo.AccessibleDescription = resources.GetString("lblDatDo.AccessibleDescription")
        Me.lblDatDo.AccessibleName = resources.GetString("lblDatDo.AccessibleName")
        Me.lblDatDo.Anchor = CType(resources.GetObject("lblDatDo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDatDo.AutoSize = CType(resources.GetObject("lblDatDo.AutoSize"), Boolean)
        Me.lblDatDo.Dock = CType(resources.GetObject("lblDatDo.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDatDo.Enabled = CType(resources.GetObject("lblDatDo.Enabled"), Boolean)
        Me.lblDatDo.Font = CType(resources.GetObject("lblDatDo.Font"), System.Drawing.Font)
        Me.lblDatDo.Image = CType(resources.GetObject("lblDatDo.Image"), System.Drawing.Image)
        Me.lblDatDo.ImageAlign = CType(resources.GetObject("lblDatDo.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDatDo.ImageIndex = CType(resources.GetObject("lblDatDo.ImageIndex"), Integer)
        Me.lblDatDo.ImeMode = CType(resources.GetObject("lblDatDo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDatDo.Location = CType(resources.GetObject("lblDatDo.Location"), System.Drawing.Point)
        Me.lblDatDo.Name = "lblDatDo"
        Me.lblDatDo.RightToLeft = CType(resources.GetObject("lblDatDo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDatDo.Size = CType(resources.GetObject("lblDatDo.Size"), System.Drawing.Size)
        Me.lblDatDo.TabIndex = CType(resources.GetObject("lblDatDo.TabIndex"), Integer)
        Me.lblDatDo.Text = resources.GetString("lblDatDo.Text")
        Me.lblDatDo.TextAlign = CType(resources.GetObject("lblDatDo.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblDatDo.Visible = CType(resources.GetObject("lblDatDo.Visible"), Boolean)
        '
        'lblPrerus
        '
        Me.lblPrerus.AccessibleDescription = resources.GetString("lblPrerus.AccessibleDescription")
        Me.lblPrerus.AccessibleName = resources.GetString("lblPrerus.AccessibleName")
        Me.lblPrerus.Anchor = CType(resources.GetObject("lblPrerus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblPrerus.AutoSize = CType(resources.GetObject("lblPrerus.AutoSize"), Boolean)
        Me.lblPrerus.Dock = CType(resources.GetObject("lblPrerus.Dock"), System.Windows.Forms.DockStyle)
        Me.lblPrerus.Enabled = CType(resources.GetObject("lblPrerus.Enabled"), Boolean)
        Me.lblPrerus.Font = CType(resources.GetObject("lblPrerus.Font"), System.Drawing.Font)
        Me.lblPrerus.Image = CType(resources.GetObject("lblPrerus.Image"), System.Drawing.Image)
        Me.lblPrerus.ImageAlign = CType(resources.GetObject("lblPrerus.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblPrerus.ImageIndex = CType(resources.GetObject("lblPrerus.ImageIndex"), Integer)
        Me.lblPrerus.ImeMode = CType(resources.GetObject("lblPrerus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblPrerus.Location = CType(resources.GetObject("lblPrerus.Location"), System.Drawing.Point)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.RightToLeft = CType(resources.GetObject("lblPrerus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblPrerus.Size = CType(resources.GetObject("lblPrerus.Size"), System.Drawing.Size)
        Me.lblPrerus.TabIndex = CType(resources.GetObject("lblPrerus.TabIndex"), Integer)
        Me.lblPrerus.Text = resources.GetString("lblPrerus.Text")
        Me.lblPrerus.TextAlign = CType(resources.GetObject("lblPrerus.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblPrerus.Visible = CType(resources.GetObject("lblPrerus.Visible"), Boolean)
        '
        'grDetail
        '
        Me.grDetail.AccessibleDescription = resources.GetString("grDetail.AccessibleDescription")
        Me.grDetail.AccessibleName = resources.GetString("grDetail.AccessibleName")
        Me.grDetail.Anchor = CType(resources.GetObject("grDetail.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.grDetail.BackColor = System.Drawing.SystemColors.Control
        Me.grDetail.BackgroundImage = CType(resources.GetObject("grDetail.BackgroundImage"), System.Drawing.Image)
        Me.grDetail.Controls.Add(Me.eDatod)
        Me.grDetail.Controls.Add(Me.eCasdo)
        Me.grDetail.Controls.Add(Me.eDatdo)
        Me.grDetail.Controls.Add(Me.PO01)
        Me.grDetail.Controls.Add(Me.UT01)
        Me.grDetail.Controls.Add(Me.ST01)
        Me.grDetail.Controls.Add(Me.SV01)
        Me.grDetail.Controls.Add(Me.PI01)
        Me.grDetail.Controls.Add(Me.SO01)
        Me.grDetail.Controls.Add(Me.NE01)
        Me.grDetail.Controls.Add(Me.cboPrerus)
        Me.grDetail.Controls.Add(Me.Label3)
        Me.grDetail.Controls.Add(Me.Label4)
        Me.grDetail.Controls.Add(Me.Label5)
        Me.grDetail.Controls.Add(Me.Label6)
        Me.grDetail.Controls.Add(Me.Label7)
        Me.grDetail.Controls.Add(Me.Label8)
        Me.grDetail.Controls.Add(Me.Label9)
        Me.grDetail.Controls.Add(Me.eCasod)
        Me.grDetail.Controls.Add(Me.lblPrerus)
        Me.grDetail.Controls.Add(Me.lblDatDo)
        Me.grDetail.Controls.Add(Me.lblDatOd)
        Me.grDetail.Controls.Add(Me.lblCasDo)
        Me.grDetail.Controls.Add(Me.lblCasOd)
        Me.grDetail.Dock = CType(resources.GetObject("grDetail.Dock"), System.Windows.Forms.DockStyle)
        Me.grDetail.Enabled = CType(resources.GetObject("grDetail.Enabled"), Boolean)
        Me.grDetail.Font = CType(resources.GetObject("grDetail.Font"), System.Drawing.Font)
        Me.grDetail.ImeMode = CType(resources.GetObject("grDetail.ImeMode"), System.Windows.Forms.ImeMode)
        Me.grDetail.Location = CType(resources.GetObject("grDetail.Location"), System.Drawing.Point)
        Me.grDetail.Name = "grDetail"
        Me.grDetail.RightToLeft = CType(resources.GetObject("grDetail.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.grDetail.Size = CType(resources.GetObject("grDetail.Size"), System.Drawing.Size)
        Me.grDetail.TabIndex = CType(resources.GetObject("grDetail.TabIndex"), Integer)
        Me.grDetail.TabStop = False
        Me.grDetail.Text = resources.GetString("grDetail.Text")
        Me.grDetail.Visible = CType(resources.GetObject("grDetail.Visible"), Boolean)
        '
        'cmdZrusit
        '
        Me.cmdZrusit.AccessibleDescription = resources.GetString("cmdZrusit.AccessibleDescription")
        Me.cmdZrusit.AccessibleName = resources.GetString("cmdZrusit.AccessibleName")
        Me.cmdZrusit.Anchor = CType(resources.GetObject("cmdZrusit.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.BackgroundImage = CType(resources.GetObject("cmdZrusit.BackgroundImage"), System.Drawing.Image)
        Me.cmdZrusit.Dock = CType(resources.GetObject("cmdZrusit.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdZrusit.Enabled = CType(resources.GetObject("cmdZrusit.Enabled"), Boolean)
        Me.cmdZrusit.FlatStyle = CType(resources.GetObject("cmdZrusit.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdZrusit.Font = CType(resources.GetObject("cmdZrusit.Font"), System.Drawing.Font)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = CType(resources.GetObject("cmdZrusit.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdZrusit.ImageIndex = CType(resources.GetObject("cmdZrusit.ImageIndex"), Integer)
        Me.cmdZrusit.ImeMode = CType(resources.GetObject("cmdZrusit.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdZrusit.Location = CType(resources.GetObject("cmdZrusit.Location"), System.Drawing.Point)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.RightToLeft = CType(resources.GetObject("cmdZrusit.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdZrusit.Size = CType(resources.GetObject("cmdZrusit.Size"), System.Drawing.Size)
        Me.cmdZrusit.TabIndex = CType(resources.GetObject("cmdZrusit.TabIndex"), Integer)
        Me.cmdZrusit.Text = resources.GetString("cmdZrusit.Text")
        Me.cmdZrusit.TextAlign = CType(resources.GetObject("cmdZrusit.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdZrusit.Visible = CType(resources.GetObject("cmdZrusit.Visible"), Boolean)
        '
        'cmdOK
        '
        Me.cmdOK.AccessibleDescription = resources.GetString("cmdOK.AccessibleDescription")
        Me.cmdOK.AccessibleName = resources.GetString("cmdOK.AccessibleName")
        Me.cmdOK.Anchor = CType(resources.GetObject("cmdOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackgroundImage = CType(resources.GetObject("cmdOK.BackgroundImage"), System.Drawing.Image)
        Me.cmdOK.Dock = CType(resources.GetObject("cmdOK.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdOK.Enabled = CType(resources.GetObject("cmdOK.Enabled"), Boolean)
        Me.cmdOK.FlatStyle = CType(resources.GetObject("cmdOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdOK.Font = CType(resources.GetObject("cmdOK.Font"), System.Drawing.Font)
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = CType(resources.GetObject("cmdOK.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdOK.ImageIndex = CType(resources.GetObject("cmdOK.ImageIndex"), Integer)
        Me.cmdOK.ImeMode = CType(resources.GetObject("cmdOK.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdOK.Location = CType(resources.GetObject("cmdOK.Location"), System.Drawing.Point)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = CType(resources.GetObject("cmdOK.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdOK.Size = CType(resources.GetObject("cmdOK.Size"), System.Drawing.Size)
        Me.cmdOK.TabIndex = CType(resources.GetObject("cmdOK.TabIndex"), Integer)
        Me.cmdOK.Text = resources.GetString("cmdOK.Text")
        Me.cmdOK.TextAlign = CType(resources.GetObject("cmdOK.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdOK.Visible = CType(resources.GetObject("cmdOK.Visible"), Boolean)
        '
        'cmdOprava
        '
        Me.cmdOprava.AccessibleDescription = resources.GetString("cmdOprava.AccessibleDescription")
        Me.cmdOprava.AccessibleName = resources.GetString("cmdOprava.AccessibleName")
        Me.cmdOprava.Anchor = CType(resources.GetObject("cmdOprava.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdOprava.BackgroundImage = CType(resources.GetObject("cmdOprava.BackgroundImage"), System.Drawing.Image)
        Me.cmdOprava.Dock = CType(resources.GetObject("cmdOprava.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdOprava.Enabled = CType(resources.GetObject("cmdOprava.Enabled"), Boolean)
        Me.cmdOprava.FlatStyle = CType(resources.GetObject("cmdOprava.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdOprava.Font = CType(resources.GetObject("cmdOprava.Font"), System.Drawing.Font)
        Me.cmdOprava.Image = CType(resources.GetObject("cmdOprava.Image"), System.Drawing.Image)
        Me.cmdOprava.ImageAlign = CType(resources.GetObject("cmdOprava.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdOprava.ImageIndex = CType(resources.GetObject("cmdOprava.ImageIndex"), Integer)
        Me.cmdOprava.ImeMode = CType(resources.GetObject("cmdOprava.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdOprava.Location = CType(resources.GetObject("cmdOprava.Location"), System.Drawing.Point)
        Me.cmdOprava.Name = "cmdOprava"
        Me.cmdOprava.RightToLeft = CType(resources.GetObject("cmdOprava.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdOprava.Size = CType(resources.GetObject("cmdOprava.Size"), System.Drawing.Size)
        Me.cmdOprava.TabIndex = CType(resources.GetObject("cmdOprava.TabIndex"), Integer)
        Me.cmdOprava.Text = resources.GetString("cmdOprava.Text")
        Me.cmdOprava.TextAlign = CType(resources.GetObject("cmdOprava.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdOprava.Visible = CType(resources.GetObject("cmdOprava.Visible"), Boolean)
        '
        'cmdCopy
        '
        Me.cmdCopy.AccessibleDescription = resources.GetString("cmdCopy.AccessibleDescription")
        Me.cmdCopy.AccessibleName = resources.GetString("cmdCopy.AccessibleName")
        Me.cmdCopy.Anchor = CType(resources.GetObject("cmdCopy.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.BackgroundImage = CType(resources.GetObject("cmdCopy.BackgroundImage"), System.Drawing.Image)
        Me.cmdCopy.Dock = CType(resources.GetObject("cmdCopy.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdCopy.Enabled = CType(resources.GetObject("cmdCopy.Enabled"), Boolean)
        Me.cmdCopy.FlatStyle = CType(resources.GetObject("cmdCopy.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdCopy.Font = CType(resources.GetObject("cmdCopy.Font"), System.Drawing.Font)
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.ImageAlign = CType(resources.GetObject("cmdCopy.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdCopy.ImageIndex = CType(resources.GetObject("cmdCopy.ImageIndex"), Integer)
        Me.cmdCopy.ImeMode = CType(resources.GetObject("cmdCopy.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdCopy.Location = CType(resources.GetObject("cmdCopy.Location"), System.Drawing.Point)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.RightToLeft = CType(resources.GetObject("cmdCopy.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdCopy.Size = CType(resources.GetObject("cmdCopy.Size"), System.Drawing.Size)
        Me.cmdCopy.TabIndex = CType(resources.GetObject("cmdCopy.TabIndex"), Integer)
        Me.cmdCopy.Text = resources.GetString("cmdCopy.Text")
        Me.cmdCopy.TextAlign = CType(resources.GetObject("cmdCopy.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdCopy.Visible = CType(resources.GetObject("cmdCopy.Visible"), Boolean)
        '
        'cboZdrojTerm
        '
        Me.cboZdrojTerm.AccessibleDescription = resources.GetString("cboZdrojTerm.AccessibleDescription")
        Me.cboZdrojTerm.AccessibleName = resources.GetString("cboZdrojTerm.AccessibleName")
        Me.cboZdrojTerm.Anchor = CType(resources.GetObject("cboZdrojTerm.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cboZdrojTerm.BackgroundImage = CType(resources.GetObject("cboZdrojTerm.BackgroundImage"), System.Drawing.Image)
        Me.cboZdrojTerm.Dock = CType(resources.GetObject("cboZdrojTerm.Dock"), System.Windows.Forms.DockStyle)
        Me.cboZdrojTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZdrojTerm.Enabled = CType(resources.GetObject("cboZdrojTerm.Enabled"), Boolean)
        Me.cboZdrojTerm.Font = CType(resources.GetObject("cboZdrojTerm.Font"), System.Drawing.Font)
        Me.cboZdrojTerm.ImeMode = CType(resources.GetObject("cboZdrojTerm.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cboZdrojTerm.IntegralHeight = CType(resources.GetObject("cboZdrojTerm.IntegralHeight"), Boolean)
        Me.cboZdrojTerm.ItemHeight = CType(resources.GetObject("cboZdrojTerm.ItemHeight"), Integer)
        Me.cboZdrojTerm.Location = CType(resources.GetObject("cboZdrojTerm.Location"), System.Drawing.Point)
        Me.cboZdrojTerm.MaxDropDownItems = CType(resources.GetObject("cboZdrojTerm.MaxDropDownItems"), Integer)
        Me.cboZdrojTerm.MaxLength = CType(resources.GetObject("cboZdrojTerm.MaxLength"), Integer)
        Me.cboZdrojTerm.Name = "cboZdrojTerm"
        Me.cboZdrojTerm.RightToLeft = CType(resources.GetObject("cboZdrojTerm.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cboZdrojTerm.Size = CType(resources.GetObject("cboZdrojTerm.Size"), System.Drawing.Size)
        Me.cboZdrojTerm.TabIndex = CType(resources.GetObject("cboZdrojTerm.TabIndex"), Integer)
        Me.cboZdrojTerm.Text = resources.GetString("cboZdrojTerm.Text")
        Me.cboZdrojTerm.Visible = CType(resources.GetObject("cboZdrojTerm.Visible"), Boolean)
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = CType(resources.GetObject("ImageList1.ImageSize"), System.Drawing.Size)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdPomoc
        '
        Me.cmdPomoc.AccessibleDescription = resources.GetString("cmdPomoc.AccessibleDescription")
        Me.cmdPomoc.AccessibleName = resources.GetString("cmdPomoc.AccessibleName")
        Me.cmdPomoc.Anchor = CType(resources.GetObject("cmdPomoc.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdPomoc.BackgroundImage = CType(resources.GetObject("cmdPomoc.BackgroundImage"), System.Drawing.Image)
        Me.cmdPomoc.Dock = CType(resources.GetObject("cmdPomoc.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdPomoc.Enabled = CType(resources.GetObject("cmdPomoc.Enabled"), Boolean)
        Me.cmdPomoc.FlatStyle = CType(resources.GetObject("cmdPomoc.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdPomoc.Font = CType(resources.GetObject("cmdPomoc.Font"), System.Drawing.Font)
        Me.cmdPomoc.Image = CType(resources.GetObject("cmdPomoc.Image"), System.Drawing.Image)
        Me.cmdPomoc.ImageAlign = CType(resources.GetObject("cmdPomoc.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdPomoc.ImageIndex = CType(resources.GetObject("cmdPomoc.ImageIndex"), Integer)
        Me.cmdPomoc.ImeMode = CType(resources.GetObject("cmdPomoc.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdPomoc.Location = CType(resources.GetObject("cmdPomoc.Location"), System.Drawing.Point)
        Me.cmdPomoc.Name = "cmdPomoc"
        Me.cmdPomoc.RightToLeft = CType(resources.GetObject("cmdPomoc.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdPomoc.Size = CType(resources.GetObject("cmdPomoc.Size"), System.Drawing.Size)
        Me.cmdPomoc.TabIndex = CType(resources.GetObject("cmdPomoc.TabIndex"), Integer)
        Me.cmdPomoc.Text = resources.GetString("cmdPomoc.Text")
        Me.cmdPomoc.TextAlign = CType(resources.GetObject("cmdPomoc.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdPomoc.Visible = CType(resources.GetObject("cmdPomoc.Visible"), Boolean)
        '
        'cmdStandard
        '
        Me.cmdStandard.AccessibleDescription = resources.GetString("cmdStandard.AccessibleDescription")
        Me.cmdStandard.AccessibleName = resources.GetString("cmdStandard.AccessibleName")
        Me.cmdStandard.Anchor = CType(resources.GetObject("cmdStandard.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdStandard.BackgroundImage = CType(resources.GetObject("cmdStandard.BackgroundImage"), System.Drawing.Image)
        Me.cmdStandard.Dock = CType(resources.GetObject("cmdStandard.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdStandard.Enabled = CType(resources.GetObject("cmdStandard.Enabled"), Boolean)
        Me.cmdStandard.FlatStyle = CType(resources.GetObject("cmdStandard.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdStandard.Font = CType(resources.GetObject("cmdStandard.Font"), System.Drawing.Font)
        Me.cmdStandard.Image = CType(resources.GetObject("cmdStandard.Image"), System.Drawing.Image)
        Me.cmdStandard.ImageAlign = CType(resources.GetObject("cmdStandard.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdStandard.ImageIndex = CType(resources.GetObject("cmdStandard.ImageIndex"), Integer)
        Me.cmdStandard.ImeMode = CType(resources.GetObject("cmdStandard.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdStandard.Location = CType(resources.GetObject("cmdStandard.Location"), System.Drawing.Point)
        Me.cmdStandard.Name = "cmdStandard"
        Me.cmdStandard.RightToLeft = CType(resources.GetObject("cmdStandard.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdStandard.Size = CType(resources.GetObject("cmdStandard.Size"), System.Drawing.Size)
        Me.cmdStandard.TabIndex = CType(resources.GetObject("cmdStandard.TabIndex"), Integer)
        Me.cmdStandard.Text = resources.GetString("cmdStandard.Text")
        Me.cmdStandard.TextAlign = CType(resources.GetObject("cmdStandard.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdStandard.Visible = CType(resources.GetObject("cmdStandard.Visible"), Boolean)
        '
        'frmCasPasma
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.cmdStandard)
        Me.Controls.Add(Me.cmdPomoc)
        Me.Controls.Add(Me.cboZdrojTerm)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.cmdOprava)
        Me.Controls.Add(Me.grDetail)
        Me.Controls.Add(Me.gridPasma)
        Me.Controls.Add(Me.cboTerminal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdOK)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmCasPasma"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.grDetail.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
