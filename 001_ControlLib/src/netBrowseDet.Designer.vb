<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class netBrowseDet
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdFilterOff As System.Windows.Forms.Button
    Friend WithEvents cmdFilterOn As System.Windows.Forms.Button
    Friend WithEvents cmdOdstranit As System.Windows.Forms.Button
    Friend WithEvents cmdOpravit As System.Windows.Forms.Button
    Friend WithEvents cmdVlozit As System.Windows.Forms.Button
    Friend WithEvents cmdVybrat As System.Windows.Forms.Button
    Friend WithEvents cmdObnovit As System.Windows.Forms.Button
    Private WithEvents Grid As CADataGrid
    Friend WithEvents cmdButton1 As System.Windows.Forms.Button
    Friend WithEvents cmdButton3 As System.Windows.Forms.Button
    Friend WithEvents cmdButton2 As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdButton4 As System.Windows.Forms.Button
    Friend WithEvents cmdButton5 As System.Windows.Forms.Button
    Friend WithEvents cmdButton6 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdButton7 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(netBrowseDet))
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.cmdFilterOff = New System.Windows.Forms.Button()
        Me.cmdFilterOn = New System.Windows.Forms.Button()
        Me.cmdOdstranit = New System.Windows.Forms.Button()
        Me.cmdOpravit = New System.Windows.Forms.Button()
        Me.cmdVlozit = New System.Windows.Forms.Button()
        Me.cmdVybrat = New System.Windows.Forms.Button()
        Me.cmdObnovit = New System.Windows.Forms.Button()
        Me.Grid = New ControlLib.CADataGrid()
        Me.cmdButton1 = New System.Windows.Forms.Button()
        Me.cmdButton3 = New System.Windows.Forms.Button()
        Me.cmdButton2 = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdButton5 = New System.Windows.Forms.Button()
        Me.cmdButton4 = New System.Windows.Forms.Button()
        Me.cmdButton6 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdButton7 = New System.Windows.Forms.Button()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrus
        '
        Me.cmdZrus.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(5, 360)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 16
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(5, 330)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 15
        Me.cmdPotvrd.Text = "OK"
        '
        'cmdFilterOff
        '
        Me.cmdFilterOff.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterOff.Image = CType(resources.GetObject("cmdFilterOff.Image"), System.Drawing.Image)
        Me.cmdFilterOff.Location = New System.Drawing.Point(55, 130)
        Me.cmdFilterOff.Name = "cmdFilterOff"
        Me.cmdFilterOff.Size = New System.Drawing.Size(25, 28)
        Me.cmdFilterOff.TabIndex = 7
        Me.cmdFilterOff.Visible = False
        '
        'cmdFilterOn
        '
        Me.cmdFilterOn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterOn.Location = New System.Drawing.Point(5, 130)
        Me.cmdFilterOn.Name = "cmdFilterOn"
        Me.cmdFilterOn.Size = New System.Drawing.Size(75, 28)
        Me.cmdFilterOn.TabIndex = 6
        Me.cmdFilterOn.Text = "Hľadať"
        Me.cmdFilterOn.Visible = False
        '
        'cmdOdstranit
        '
        Me.cmdOdstranit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOdstranit.Location = New System.Drawing.Point(5, 100)
        Me.cmdOdstranit.Name = "cmdOdstranit"
        Me.cmdOdstranit.Size = New System.Drawing.Size(75, 28)
        Me.cmdOdstranit.TabIndex = 5
        Me.cmdOdstranit.Text = "Odstránenie"
        '
        'cmdOpravit
        '
        Me.cmdOpravit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpravit.Location = New System.Drawing.Point(5, 70)
        Me.cmdOpravit.Name = "cmdOpravit"
        Me.cmdOpravit.Size = New System.Drawing.Size(75, 28)
        Me.cmdOpravit.TabIndex = 4
        Me.cmdOpravit.Text = "Oprava"
        '
        'cmdVlozit
        '
        Me.cmdVlozit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVlozit.Location = New System.Drawing.Point(5, 40)
        Me.cmdVlozit.Name = "cmdVlozit"
        Me.cmdVlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdVlozit.TabIndex = 3
        Me.cmdVlozit.Text = "Nový"
        '
        'cmdVybrat
        '
        Me.cmdVybrat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVybrat.Image = CType(resources.GetObject("cmdVybrat.Image"), System.Drawing.Image)
        Me.cmdVybrat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVybrat.Location = New System.Drawing.Point(5, 4)
        Me.cmdVybrat.Name = "cmdVybrat"
        Me.cmdVybrat.Size = New System.Drawing.Size(75, 28)
        Me.cmdVybrat.TabIndex = 2
        Me.cmdVybrat.Text = "     Výber"
        Me.cmdVybrat.Visible = False
        '
        'cmdObnovit
        '
        Me.cmdObnovit.Image = CType(resources.GetObject("cmdObnovit.Image"), System.Drawing.Image)
        Me.cmdObnovit.Location = New System.Drawing.Point(264, 360)
        Me.cmdObnovit.Name = "cmdObnovit"
        Me.cmdObnovit.Size = New System.Drawing.Size(34, 25)
        Me.cmdObnovit.TabIndex = 8
        Me.cmdObnovit.Visible = False
        '
        'Grid
        '
        Me.Grid.AllowNavigation = False
        Me.Grid.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Grid.CaptionVisible = False
        Me.Grid.DataMember = ""
        Me.Grid.HasFocus = False
        Me.Grid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid.Location = New System.Drawing.Point(0, 0)
        Me.Grid.Name = "Grid"
        Me.Grid.Owner = Nothing
        Me.Grid.ReadOnly = True
        Me.Grid.Size = New System.Drawing.Size(352, 193)
        Me.Grid.TabIndex = 0
        '
        'cmdButton1
        '
        Me.cmdButton1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdButton1.Location = New System.Drawing.Point(5, 170)
        Me.cmdButton1.Name = "cmdButton1"
        Me.cmdButton1.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton1.TabIndex = 11
        Me.cmdButton1.Text = "Button1"
        Me.cmdButton1.Visible = False
        '
        'cmdButton3
        '
        Me.cmdButton3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdButton3.Location = New System.Drawing.Point(5, 230)
        Me.cmdButton3.Name = "cmdButton3"
        Me.cmdButton3.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton3.TabIndex = 13
        Me.cmdButton3.Text = "Button3"
        Me.cmdButton3.Visible = False
        '
        'cmdButton2
        '
        Me.cmdButton2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdButton2.Location = New System.Drawing.Point(5, 200)
        Me.cmdButton2.Name = "cmdButton2"
        Me.cmdButton2.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton2.TabIndex = 12
        Me.cmdButton2.Text = "Button2"
        Me.cmdButton2.Visible = False
        '
        'cmdExit
        '
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.Location = New System.Drawing.Point(304, 360)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(34, 25)
        Me.cmdExit.TabIndex = 9
        Me.cmdExit.Visible = False
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.SystemColors.Control
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Black
        Me.lblWarning.Location = New System.Drawing.Point(17, 77)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(321, 36)
        Me.lblWarning.TabIndex = 18
        Me.lblWarning.Text = "Údaje nie je možné načítať."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.cmdButton7)
        Me.Panel1.Controls.Add(Me.cmdButton5)
        Me.Panel1.Controls.Add(Me.cmdButton4)
        Me.Panel1.Controls.Add(Me.cmdOdstranit)
        Me.Panel1.Controls.Add(Me.cmdVlozit)
        Me.Panel1.Controls.Add(Me.cmdFilterOn)
        Me.Panel1.Controls.Add(Me.cmdVybrat)
        Me.Panel1.Controls.Add(Me.cmdOpravit)
        Me.Panel1.Controls.Add(Me.cmdFilterOff)
        Me.Panel1.Controls.Add(Me.cmdButton3)
        Me.Panel1.Controls.Add(Me.cmdButton1)
        Me.Panel1.Controls.Add(Me.cmdButton2)
        Me.Panel1.Controls.Add(Me.cmdPotvrd)
        Me.Panel1.Controls.Add(Me.cmdZrus)
        Me.Panel1.Controls.Add(Me.cmdButton6)
        Me.Panel1.Location = New System.Drawing.Point(356, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(88, 396)
        Me.Panel1.TabIndex = 19
        '
        'cmdButton5
        '
        Me.cmdButton5.BackColor = System.Drawing.SystemColors.Control
        Me.cmdButton5.Location = New System.Drawing.Point(5, 290)
        Me.cmdButton5.Name = "cmdButton5"
        Me.cmdButton5.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton5.TabIndex = 18
        Me.cmdButton5.Text = "Button5"
        Me.cmdButton5.Visible = False
        '
        'cmdButton4
        '
        Me.cmdButton4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdButton4.Location = New System.Drawing.Point(5, 260)
        Me.cmdButton4.Name = "cmdButton4"
        Me.cmdButton4.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton4.TabIndex = 17
        Me.cmdButton4.Text = "Button4"
        Me.cmdButton4.Visible = False
        '
        'cmdButton6
        '
        Me.cmdButton6.BackColor = System.Drawing.SystemColors.Control
        Me.cmdButton6.Location = New System.Drawing.Point(5, 320)
        Me.cmdButton6.Name = "cmdButton6"
        Me.cmdButton6.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton6.TabIndex = 19
        Me.cmdButton6.Text = "Button6"
        Me.cmdButton6.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 300
        Me.ToolTip1.ReshowDelay = 100
        '
        'cmdButton7
        '
        Me.cmdButton7.BackColor = System.Drawing.SystemColors.Control
        Me.cmdButton7.Location = New System.Drawing.Point(5, 312)
        Me.cmdButton7.Name = "cmdButton7"
        Me.cmdButton7.Size = New System.Drawing.Size(75, 28)
        Me.cmdButton7.TabIndex = 20
        Me.cmdButton7.Text = "Button7"
        Me.cmdButton7.Visible = False
        '
        'netBrowseDet
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdObnovit)
        Me.Name = "netBrowseDet"
        Me.Size = New System.Drawing.Size(448, 400)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
