Partial Public Class netGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Grid As System.Windows.Forms.ListView
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdObnovit As System.Windows.Forms.Button
    Friend WithEvents cmdFilterOff As System.Windows.Forms.Button
    Friend WithEvents cmdFilterOn As System.Windows.Forms.Button
    Friend WithEvents cmdOdstranit As System.Windows.Forms.Button
    Friend WithEvents cmdOpravit As System.Windows.Forms.Button
    Friend WithEvents cmdVlozit As System.Windows.Forms.Button
    Friend WithEvents cmdVybrat As System.Windows.Forms.Button
    Friend WithEvents lblPopis As System.Windows.Forms.Label
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(netGrid))
        Me.Grid = New System.Windows.Forms.ListView()
        Me.cmdObnovit = New System.Windows.Forms.Button()
        Me.cmdFilterOff = New System.Windows.Forms.Button()
        Me.cmdFilterOn = New System.Windows.Forms.Button()
        Me.cmdOdstranit = New System.Windows.Forms.Button()
        Me.cmdOpravit = New System.Windows.Forms.Button()
        Me.cmdVlozit = New System.Windows.Forms.Button()
        Me.cmdVybrat = New System.Windows.Forms.Button()
        Me.lblPopis = New System.Windows.Forms.Label()
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.AutoArrange = False
        Me.Grid.FullRowSelect = True
        Me.Grid.MultiSelect = False
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(352, 200)
        Me.Grid.TabIndex = 0
        Me.Grid.View = System.Windows.Forms.View.Details
        '
        'cmdObnovit
        '
        Me.cmdObnovit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdObnovit.Image = CType(resources.GetObject("cmdObnovit.Image"), System.Drawing.Image)
        Me.cmdObnovit.Location = New System.Drawing.Point(360, 160)
        Me.cmdObnovit.Name = "cmdObnovit"
        Me.cmdObnovit.Size = New System.Drawing.Size(34, 25)
        Me.cmdObnovit.TabIndex = 9
        '
        'cmdFilterOff
        '
        Me.cmdFilterOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFilterOff.Image = CType(resources.GetObject("cmdFilterOff.Image"), System.Drawing.Image)
        Me.cmdFilterOff.Location = New System.Drawing.Point(400, 128)
        Me.cmdFilterOff.Name = "cmdFilterOff"
        Me.cmdFilterOff.Size = New System.Drawing.Size(34, 25)
        Me.cmdFilterOff.TabIndex = 8
        '
        'cmdFilterOn
        '
        Me.cmdFilterOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFilterOn.Image = CType(resources.GetObject("cmdFilterOn.Image"), System.Drawing.Image)
        Me.cmdFilterOn.Location = New System.Drawing.Point(360, 128)
        Me.cmdFilterOn.Name = "cmdFilterOn"
        Me.cmdFilterOn.Size = New System.Drawing.Size(34, 25)
        Me.cmdFilterOn.TabIndex = 7
        '
        'cmdOdstranit
        '
        Me.cmdOdstranit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOdstranit.Location = New System.Drawing.Point(360, 96)
        Me.cmdOdstranit.Name = "cmdOdstranit"
        Me.cmdOdstranit.Size = New System.Drawing.Size(75, 25)
        Me.cmdOdstranit.TabIndex = 6
        Me.cmdOdstranit.Text = "O&dstrániť"
        '
        'cmdOpravit
        '
        Me.cmdOpravit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOpravit.Location = New System.Drawing.Point(360, 64)
        Me.cmdOpravit.Name = "cmdOpravit"
        Me.cmdOpravit.Size = New System.Drawing.Size(75, 25)
        Me.cmdOpravit.TabIndex = 5
        Me.cmdOpravit.Text = "&Opraviť"
        '
        'cmdVlozit
        '
        Me.cmdVlozit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVlozit.Location = New System.Drawing.Point(360, 32)
        Me.cmdVlozit.Name = "cmdVlozit"
        Me.cmdVlozit.Size = New System.Drawing.Size(75, 25)
        Me.cmdVlozit.TabIndex = 4
        Me.cmdVlozit.Text = "&Vložiť"
        '
        'cmdVybrat
        '
        Me.cmdVybrat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVybrat.Location = New System.Drawing.Point(360, 0)
        Me.cmdVybrat.Name = "cmdVybrat"
        Me.cmdVybrat.Size = New System.Drawing.Size(75, 25)
        Me.cmdVybrat.TabIndex = 3
        Me.cmdVybrat.Text = "Vy&brať"
        '
        'lblPopis
        '
        Me.lblPopis.Location = New System.Drawing.Point(4, 204)
        Me.lblPopis.Name = "lblPopis"
        Me.lblPopis.Size = New System.Drawing.Size(76, 16)
        Me.lblPopis.TabIndex = 1
        Me.lblPopis.Text = "Popis"
        Me.lblPopis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFind
        '
        Me.txtFind.Enabled = False
        Me.txtFind.Location = New System.Drawing.Point(92, 200)
        Me.txtFind.MaxLength = 100
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(260, 20)
        Me.txtFind.TabIndex = 2
        Me.txtFind.Text = ""
        Me.txtFind.Visible = False
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.Location = New System.Drawing.Point(400, 160)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(34, 25)
        Me.cmdExit.TabIndex = 10
        '
        'netAGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdExit, Me.lblPopis, Me.txtFind, Me.cmdObnovit, Me.cmdFilterOff, Me.cmdFilterOn, Me.cmdOdstranit, Me.cmdOpravit, Me.cmdVlozit, Me.cmdVybrat, Me.Grid})
        Me.Name = "netAGrid"
        Me.Size = New System.Drawing.Size(436, 224)
        Me.ResumeLayout(False)

    End Sub

End Class
