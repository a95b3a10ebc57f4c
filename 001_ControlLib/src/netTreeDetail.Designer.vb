Partial Class netTreeDetail
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents Tree As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdOdstranit As System.Windows.Forms.Button
    Friend WithEvents cmdVlozit As System.Windows.Forms.Button
    Friend WithEvents cmdVybrat As System.Windows.Forms.Button
    Friend WithEvents cmdOpravit As System.Windows.Forms.Button
    Friend WithEvents cmdButton3 As System.Windows.Forms.Button
    Friend WithEvents cmdButton1 As System.Windows.Forms.Button
    Friend WithEvents cmdButton2 As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdObnovit As System.Windows.Forms.Button
    Friend WithEvents cmdFindOn As System.Windows.Forms.Button
    Friend WithEvents cmdFindOff As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(netTreeDetail))
        Me.Tree = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdObnovit = New System.Windows.Forms.Button
        Me.cmdOdstranit = New System.Windows.Forms.Button
        Me.cmdVlozit = New System.Windows.Forms.Button
        Me.cmdFindOn = New System.Windows.Forms.Button
        Me.cmdVybrat = New System.Windows.Forms.Button
        Me.cmdOpravit = New System.Windows.Forms.Button
        Me.cmdFindOff = New System.Windows.Forms.Button
        Me.cmdButton3 = New System.Windows.Forms.Button
        Me.cmdButton1 = New System.Windows.Forms.Button
        Me.cmdButton2 = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tree
        '
        Me.Tree.ImageIndex = -1
        Me.Tree.Location = New System.Drawing.Point(0, 0)
        Me.Tree.Name = "Tree"
        Me.Tree.SelectedImageIndex = -1
        Me.Tree.Size = New System.Drawing.Size(352, 228)
        Me.Tree.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.cmdExit)
        Me.Panel1.Controls.Add(Me.cmdObnovit)
        Me.Panel1.Controls.Add(Me.cmdOdstranit)
        Me.Panel1.Controls.Add(Me.cmdVlozit)
        Me.Panel1.Controls.Add(Me.cmdFindOn)
        Me.Panel1.Controls.Add(Me.cmdVybrat)
        Me.Panel1.Controls.Add(Me.cmdOpravit)
        Me.Panel1.Controls.Add(Me.cmdFindOff)
        Me.Panel1.Controls.Add(Me.cmdButton3)
        Me.Panel1.Controls.Add(Me.cmdButton1)
        Me.Panel1.Controls.Add(Me.cmdButton2)
        Me.Panel1.Controls.Add(Me.cmdPotvrd)
        Me.Panel1.Controls.Add(Me.cmdZrus)
        Me.Panel1.Location = New System.Drawing.Point(400, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(88, 396)
        Me.Panel1.TabIndex = 20
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.Location = New System.Drawing.Point(8, 304)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(34, 25)
        Me.cmdExit.TabIndex = 18
        Me.cmdExit.Visible = False
        '
        'cmdObnovit
        '
        Me.cmdObnovit.Image = CType(resources.GetObject("cmdObnovit.Image"), System.Drawing.Image)
        Me.cmdObnovit.Location = New System.Drawing.Point(40, 304)
        Me.cmdObnovit.Name = "cmdObnovit"
        Me.cmdObnovit.Size = New System.Drawing.Size(34, 25)
        Me.cmdObnovit.TabIndex = 17
        Me.cmdObnovit.Visible = False
        '
        'cmdOdstranit
        '
        Me.cmdOdstranit.Location = New System.Drawing.Point(5, 109)
        Me.cmdOdstranit.Name = "cmdOdstranit"
        Me.cmdOdstranit.Size = New System.Drawing.Size(75, 28)
        Me.cmdOdstranit.TabIndex = 5
        Me.cmdOdstranit.Text = "O&dstrániť"
        '
        'cmdVlozit
        '
        Me.cmdVlozit.Location = New System.Drawing.Point(5, 49)
        Me.cmdVlozit.Name = "cmdVlozit"
        Me.cmdVlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdVlozit.TabIndex = 3
        Me.cmdVlozit.Text = "&Nový"
        '
        'cmdFindOn
        '
        Me.cmdFindOn.Location = New System.Drawing.Point(5, 139)
        Me.cmdFindOn.Name = "cmdFindOn"
        Me.cmdFindOn.Size = New System.Drawing.Size(59, 28)
        Me.cmdFindOn.TabIndex = 6
        Me.cmdFindOn.Text = "&Hľadať"
        Me.cmdFindOn.Visible = False
        '
        'cmdVybrat
        '
        Me.cmdVybrat.Image = CType(resources.GetObject("cmdVybrat.Image"), System.Drawing.Image)
        Me.cmdVybrat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVybrat.Location = New System.Drawing.Point(5, 4)
        Me.cmdVybrat.Name = "cmdVybrat"
        Me.cmdVybrat.Size = New System.Drawing.Size(75, 28)
        Me.cmdVybrat.TabIndex = 2
        Me.cmdVybrat.Text = "     &Výber"
        '
        'cmdOpravit
        '
        Me.cmdOpravit.Location = New System.Drawing.Point(5, 79)
        Me.cmdOpravit.Name = "cmdOpravit"
        Me.cmdOpravit.Size = New System.Drawing.Size(75, 28)
        Me.cmdOpravit.TabIndex = 4
        Me.cmdOpravit.Text = "O&praviť"
        '
        'cmdFindOff
        '
        Me.cmdFindOff.Image = CType(resources.GetObject("cmdFindOff.Image"), System.Drawing.Image)
        Me.cmdFindOff.Location = New System.Drawing.Point(55, 139)
        Me.cmdFindOff.Name = "cmdFindOff"
        Me.cmdFindOff.Size = New System.Drawing.Size(25, 28)
        Me.cmdFindOff.TabIndex = 7
        Me.cmdFindOff.Visible = False
        '
        'cmdButton3
        '
        Me.cmdButton3.Location = New System.Drawing.Point(5, 270)
        Me.cmdButton3.Name = "cmdButton3"
        Me.cmdButton3.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton3.TabIndex = 13
        Me.cmdButton3.Text = "Button3"
        Me.cmdButton3.Visible = False
        '
        'cmdButton1
        '
        Me.cmdButton1.Location = New System.Drawing.Point(5, 206)
        Me.cmdButton1.Name = "cmdButton1"
        Me.cmdButton1.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton1.TabIndex = 11
        Me.cmdButton1.Text = "Button1"
        Me.cmdButton1.Visible = False
        '
        'cmdButton2
        '
        Me.cmdButton2.Location = New System.Drawing.Point(5, 238)
        Me.cmdButton2.Name = "cmdButton2"
        Me.cmdButton2.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton2.TabIndex = 12
        Me.cmdButton2.Text = "Button2"
        Me.cmdButton2.Visible = False
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(5, 333)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 15
        Me.cmdPotvrd.Text = "&OK"
        '
        'cmdZrus
        '
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(5, 363)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 16
        Me.cmdZrus.Text = "   &Zrušiť"
        '
        'netTreeDetail
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Tree)
        Me.Name = "netTreeDetail"
        Me.Size = New System.Drawing.Size(496, 400)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
