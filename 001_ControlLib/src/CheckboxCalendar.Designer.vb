Partial Class CheckboxCalendar
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdPredMes As System.Windows.Forms.Button
    Friend WithEvents cmdDalsMes As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblMes As System.Windows.Forms.Label
    Friend WithEvents menuMesiace As System.Windows.Forms.ContextMenu
    Friend WithEvents menuRoky As System.Windows.Forms.ContextMenu
    Friend WithEvents lblRok As System.Windows.Forms.Label
    Friend WithEvents pnlDni As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPocetOzn As System.Windows.Forms.Label
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents menuDelete As System.Windows.Forms.ContextMenu
    Friend WithEvents menuDeleteAll As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CheckboxCalendar))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdPredMes = New System.Windows.Forms.Button()
        Me.cmdDalsMes = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblRok = New System.Windows.Forms.Label()
        Me.lblMes = New System.Windows.Forms.Label()
        Me.menuMesiace = New System.Windows.Forms.ContextMenu()
        Me.menuRoky = New System.Windows.Forms.ContextMenu()
        Me.pnlDni = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblPocetOzn = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDelAll = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.menuDelete = New System.Windows.Forms.ContextMenu()
        Me.menuDeleteAll = New System.Windows.Forms.MenuItem()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(210, 110)
        Me.Panel1.TabIndex = 0
        '
        'cmdPredMes
        '
        Me.cmdPredMes.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPredMes.Location = New System.Drawing.Point(0, 0)
        Me.cmdPredMes.Name = "cmdPredMes"
        Me.cmdPredMes.Size = New System.Drawing.Size(24, 24)
        Me.cmdPredMes.TabIndex = 1
        Me.cmdPredMes.Text = "<"
        '
        'cmdDalsMes
        '
        Me.cmdDalsMes.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDalsMes.Location = New System.Drawing.Point(187, 0)
        Me.cmdDalsMes.Name = "cmdDalsMes"
        Me.cmdDalsMes.Size = New System.Drawing.Size(24, 24)
        Me.cmdDalsMes.TabIndex = 2
        Me.cmdDalsMes.Text = ">"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblRok)
        Me.Panel2.Controls.Add(Me.lblMes)
        Me.Panel2.Controls.Add(Me.cmdPredMes)
        Me.Panel2.Controls.Add(Me.cmdDalsMes)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(210, 24)
        Me.Panel2.TabIndex = 4
        '
        'lblRok
        '
        Me.lblRok.Location = New System.Drawing.Point(134, 5)
        Me.lblRok.Name = "lblRok"
        Me.lblRok.Size = New System.Drawing.Size(40, 16)
        Me.lblRok.TabIndex = 1
        Me.lblRok.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMes
        '
        Me.lblMes.Location = New System.Drawing.Point(38, 5)
        Me.lblMes.Name = "lblMes"
        Me.lblMes.Size = New System.Drawing.Size(80, 16)
        Me.lblMes.TabIndex = 0
        Me.lblMes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDni
        '
        Me.pnlDni.Location = New System.Drawing.Point(0, 24)
        Me.pnlDni.Name = "pnlDni"
        Me.pnlDni.Size = New System.Drawing.Size(210, 16)
        Me.pnlDni.TabIndex = 5
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Controls.Add(Me.lblPocetOzn)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.pnlDni)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.cmdDelAll)
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(210, 174)
        Me.Panel3.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(187, 153)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'lblPocetOzn
        '
        Me.lblPocetOzn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPocetOzn.Location = New System.Drawing.Point(125, 152)
        Me.lblPocetOzn.Name = "lblPocetOzn"
        Me.lblPocetOzn.Size = New System.Drawing.Size(27, 18)
        Me.lblPocetOzn.TabIndex = 7
        Me.lblPocetOzn.Text = "0"
        Me.lblPocetOzn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 18)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Počet označených dní:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDelAll
        '
        Me.cmdDelAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDelAll.Image = CType(resources.GetObject("cmdDelAll.Image"), System.Drawing.Image)
        Me.cmdDelAll.Location = New System.Drawing.Point(152, 151)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(18, 18)
        Me.cmdDelAll.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmdDelAll, "Vymazať všetky označené dni")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 15000
        Me.ToolTip1.InitialDelay = 1
        Me.ToolTip1.ReshowDelay = 100
        '
        'menuDelete
        '
        Me.menuDelete.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuDeleteAll})
        '
        'menuDeleteAll
        '
        Me.menuDeleteAll.Index = 0
        Me.menuDeleteAll.Text = "Vymazať všetky označené dni"
        '
        'CheckboxCalendar
        '
        Me.Controls.Add(Me.Panel3)
        Me.Name = "CheckboxCalendar"
        Me.Size = New System.Drawing.Size(210, 176)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
