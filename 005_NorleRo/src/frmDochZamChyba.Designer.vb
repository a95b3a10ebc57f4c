Partial Class frmDochZamChyba

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.SuspendLayout()
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 380
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(8, 8)
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(600, 384)
        Me.netBrowseDetail1.TabIndex = 0
        '
        'frmDochZamChyba
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(720, 400)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Name = "frmDochZamChyba"
        Me.Text = "Chyby pri spracovaní dochádzky"
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Private components As System.ComponentModel.IContainer

End Class
