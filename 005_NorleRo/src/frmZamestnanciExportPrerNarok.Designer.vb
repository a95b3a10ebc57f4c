Partial Public Class frmZamestnanciExportPrerNarok
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents line2 As ControlLib.netShadowLine
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eDatum As ControlLib.netDateBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblObdobie = New System.Windows.Forms.Label
        Me.eDatum = New ControlLib.netDateBox
        Me.line2 = New ControlLib.netShadowLine
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(16, 16)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(144, 20)
        Me.lblObdobie.TabIndex = 31
        Me.lblObdobie.Text = "Kalendár platný ku dňu"
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(2008, 11, 1, 0, 0, 0, 0)
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(160, 16)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(119, 24)
        Me.eDatum.TabIndex = 0
        '
        'line2
        '
        Me.line2.Location = New System.Drawing.Point(8, 392)
        Me.line2.Name = "line2"
        Me.line2.Size = New System.Drawing.Size(624, 8)
        Me.line2.TabIndex = 49
        Me.line2.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        Me.ToolTip1.ShowAlways = True
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = CType(False, Object)
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(160, 40)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(480, 168)
        Me.netBrowseDetail1.TabIndex = 9
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 20)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Exportované prerušenia"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamestnanciExportPrerNarok
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(730, 216)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.line2)
        Me.Controls.Add(Me.lblObdobie)
        Me.Name = "frmZamestnanciExportPrerNarok"
        Me.Text = "Export nárokov vybraných prerušení"
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.line2, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
