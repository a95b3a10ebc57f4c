Partial Class frmDobyPauza
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ePauzaDo As ControlLib.netTimeBox
    Friend WithEvents ePauzaOd As ControlLib.netTimeBox
    Friend WithEvents ePauzaDlzka As ControlLib.netTimeBox
    Friend WithEvents lblPauzaOd As System.Windows.Forms.Label
    Friend WithEvents lblPauzaDo As System.Windows.Forms.Label
    Friend WithEvents lblPauzaDlzka As System.Windows.Forms.Label
    Friend WithEvents lblPauza As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ePauzaDo = New ControlLib.netTimeBox()
        Me.ePauzaOd = New ControlLib.netTimeBox()
        Me.ePauzaDlzka = New ControlLib.netTimeBox()
        Me.lblPauzaOd = New System.Windows.Forms.Label()
        Me.lblPauzaDo = New System.Windows.Forms.Label()
        Me.lblPauzaDlzka = New System.Windows.Forms.Label()
        Me.lblPauza = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ePauzaDo
        '
        Me.ePauzaDo.EnableEdit = True
        Me.ePauzaDo.Location = New System.Drawing.Point(320, 40)
        Me.ePauzaDo.Name = "ePauzaDo"
        Me.ePauzaDo.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaDo.TabIndex = 2
        Me.ePauzaDo.TimeValue = New Date(CType(0, Long))
        '
        'ePauzaOd
        '
        Me.ePauzaOd.EnableEdit = True
        Me.ePauzaOd.Location = New System.Drawing.Point(176, 40)
        Me.ePauzaOd.Name = "ePauzaOd"
        Me.ePauzaOd.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaOd.TabIndex = 1
        Me.ePauzaOd.TimeValue = New Date(CType(0, Long))
        '
        'ePauzaDlzka
        '
        Me.ePauzaDlzka.EnableEdit = True
        Me.ePauzaDlzka.Location = New System.Drawing.Point(176, 16)
        Me.ePauzaDlzka.Name = "ePauzaDlzka"
        Me.ePauzaDlzka.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaDlzka.TabIndex = 0
        Me.ePauzaDlzka.TimeValue = New Date(CType(0, Long))
        '
        'lblPauzaOd
        '
        Me.lblPauzaOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaOd.Location = New System.Drawing.Point(128, 38)
        Me.lblPauzaOd.Name = "lblPauzaOd"
        Me.lblPauzaOd.Size = New System.Drawing.Size(32, 24)
        Me.lblPauzaOd.TabIndex = 231
        Me.lblPauzaOd.Text = "od"
        Me.lblPauzaOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPauzaDo
        '
        Me.lblPauzaDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaDo.Location = New System.Drawing.Point(280, 38)
        Me.lblPauzaDo.Name = "lblPauzaDo"
        Me.lblPauzaDo.Size = New System.Drawing.Size(64, 24)
        Me.lblPauzaDo.TabIndex = 229
        Me.lblPauzaDo.Text = "do"
        Me.lblPauzaDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPauzaDlzka
        '
        Me.lblPauzaDlzka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaDlzka.Location = New System.Drawing.Point(16, 14)
        Me.lblPauzaDlzka.Name = "lblPauzaDlzka"
        Me.lblPauzaDlzka.Size = New System.Drawing.Size(208, 24)
        Me.lblPauzaDlzka.TabIndex = 230
        Me.lblPauzaDlzka.Text = "Trvanie povinnej prestávky"
        Me.lblPauzaDlzka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPauza
        '
        Me.lblPauza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauza.Location = New System.Drawing.Point(16, 38)
        Me.lblPauza.Name = "lblPauza"
        Me.lblPauza.Size = New System.Drawing.Size(132, 24)
        Me.lblPauza.TabIndex = 228
        Me.lblPauza.Text = "Interval"
        Me.lblPauza.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDobyPauza
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(530, 79)
        Me.Controls.Add(Me.ePauzaDlzka)
        Me.Controls.Add(Me.ePauzaOd)
        Me.Controls.Add(Me.ePauzaDo)
        Me.Controls.Add(Me.lblPauzaOd)
        Me.Controls.Add(Me.lblPauzaDo)
        Me.Controls.Add(Me.lblPauzaDlzka)
        Me.Controls.Add(Me.lblPauza)
        Me.Name = "frmDobyPauza"
        Me.Text = "Ďalšia povinná prestávka"
        Me.Controls.SetChildIndex(Me.lblPauza, 0)
        Me.Controls.SetChildIndex(Me.lblPauzaDlzka, 0)
        Me.Controls.SetChildIndex(Me.lblPauzaDo, 0)
        Me.Controls.SetChildIndex(Me.lblPauzaOd, 0)
        Me.Controls.SetChildIndex(Me.ePauzaDo, 0)
        Me.Controls.SetChildIndex(Me.ePauzaOd, 0)
        Me.Controls.SetChildIndex(Me.ePauzaDlzka, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
