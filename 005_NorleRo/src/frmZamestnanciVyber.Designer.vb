Partial Class frmZamestnanciVyber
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GridZoznamZam As ControlLib.netBrowseDet
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelPismena1 As ControlLib.PanelPismena
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents lblInfoZam As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblInfoZam = New System.Windows.Forms.Label()
        Me.eKodOrg = New ControlLib.netEditBox()
        Me.PanelPismena1 = New ControlLib.PanelPismena()
        Me.eHladaj = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GridZoznamZam = New ControlLib.netBrowseDet()
        Me.lblKodOrg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(0, 53)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(624, 8)
        Me.NetShadowLine1.TabIndex = 48
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        Me.ToolTip1.ShowAlways = True
        '
        'lblInfoZam
        '
        Me.lblInfoZam.Location = New System.Drawing.Point(208, 240)
        Me.lblInfoZam.Name = "lblInfoZam"
        Me.lblInfoZam.Size = New System.Drawing.Size(320, 23)
        Me.lblInfoZam.TabIndex = 204
        Me.lblInfoZam.Text = "Prebieha načítanie zoznamu zamestnancov...."
        Me.lblInfoZam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoZam.Visible = False
        '
        'eKodOrg
        '
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = True
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = True
        Me.eKodOrg.KodDouble = 0R
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(461, 32)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(152, 21)
        Me.eKodOrg.TabIndex = 202
        Me.eKodOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 150
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = False
        Me.eKodOrg.VisibleSelectBox = True
        '
        'PanelPismena1
        '
        Me.PanelPismena1.Location = New System.Drawing.Point(8, 8)
        Me.PanelPismena1.Name = "PanelPismena1"
        Me.PanelPismena1.Size = New System.Drawing.Size(608, 20)
        Me.PanelPismena1.TabIndex = 26
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(176, 32)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 24
        Me.eHladaj.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(168, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Vyhľadávanie podľa priezviska"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GridZoznamZam
        '
        Me.GridZoznamZam.AllowGridSorting = True
        Me.GridZoznamZam.EnableMultiSelection = CType(False, Object)
        Me.GridZoznamZam.GridHeight = 193
        Me.GridZoznamZam.GridOnly = True
        Me.GridZoznamZam.Location = New System.Drawing.Point(8, 64)
        Me.GridZoznamZam.MasterOnly = False
        Me.GridZoznamZam.Name = "GridZoznamZam"
        Me.GridZoznamZam.Size = New System.Drawing.Size(608, 376)
        Me.GridZoznamZam.TabIndex = 22
        Me.GridZoznamZam.ZapnutyFilter = False
        '
        'lblKodOrg
        '
        Me.lblKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodOrg.Location = New System.Drawing.Point(365, 32)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblKodOrg.TabIndex = 203
        Me.lblKodOrg.Text = "Organizačný útvar"
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamestnanciVyber
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(714, 446)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.PanelPismena1)
        Me.Controls.Add(Me.eKodOrg)
        Me.Controls.Add(Me.eHladaj)
        Me.Controls.Add(Me.lblKodOrg)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblInfoZam)
        Me.Controls.Add(Me.GridZoznamZam)
        Me.Name = "frmZamestnanciVyber"
        Me.Text = "Zoznam zamestnancov"
        Me.Controls.SetChildIndex(Me.GridZoznamZam, 0)
        Me.Controls.SetChildIndex(Me.lblInfoZam, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.lblKodOrg, 0)
        Me.Controls.SetChildIndex(Me.eHladaj, 0)
        Me.Controls.SetChildIndex(Me.eKodOrg, 0)
        Me.Controls.SetChildIndex(Me.PanelPismena1, 0)
        Me.Controls.SetChildIndex(Me.NetShadowLine1, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
