Partial Class frmDobyObm

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents eDatDo As ControlLib.netDateBox
    Friend WithEvents eDatOd As ControlLib.netDateBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents lblDatOd As System.Windows.Forms.Label
    Friend WithEvents lblDatDo As System.Windows.Forms.Label
    Friend WithEvents lblMaxRozsah As System.Windows.Forms.Label
    Friend WithEvents lblPopis As System.Windows.Forms.Label
    Friend WithEvents ePopis As ControlLib.netEditBox
    Friend WithEvents lblRozsahOd As System.Windows.Forms.Label
    Friend WithEvents lblRozsahDo As System.Windows.Forms.Label
    Friend WithEvents lblRozsah As System.Windows.Forms.Label
    Friend WithEvents eRozsahDo As ControlLib.netTimeBox
    Friend WithEvents eRozsahOd As ControlLib.netTimeBox
    Friend WithEvents eMax As ControlLib.netTimeBox
    Friend WithEvents lblKodDoba As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.ePrerus = New ControlLib.netEditBox
        Me.eDatDo = New ControlLib.netDateBox
        Me.eDatOd = New ControlLib.netDateBox
        Me.lblDatOd = New System.Windows.Forms.Label
        Me.lblDatDo = New System.Windows.Forms.Label
        Me.lblPopis = New System.Windows.Forms.Label
        Me.lblMaxRozsah = New System.Windows.Forms.Label
        Me.ePopis = New ControlLib.netEditBox
        Me.eRozsahDo = New ControlLib.netTimeBox
        Me.lblRozsahOd = New System.Windows.Forms.Label
        Me.lblRozsahDo = New System.Windows.Forms.Label
        Me.eRozsahOd = New ControlLib.netTimeBox
        Me.lblRozsah = New System.Windows.Forms.Label
        Me.eMax = New ControlLib.netTimeBox
        Me.lblKodDoba = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(16, 16)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(112, 20)
        Me.lblPrerus.TabIndex = 19
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerus
        '
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = True
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(168, 16)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(400, 24)
        Me.ePrerus.TabIndex = 0
        Me.ePrerus.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 100
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'eDatDo
        '
        Me.eDatDo.DateValue = New Date(CType(0, Long))
        Me.eDatDo.EnableEdit = True
        Me.eDatDo.Location = New System.Drawing.Point(168, 136)
        Me.eDatDo.Name = "eDatDo"
        Me.eDatDo.ShowNavig = True
        Me.eDatDo.Size = New System.Drawing.Size(128, 20)
        Me.eDatDo.TabIndex = 6
        '
        'eDatOd
        '
        Me.eDatOd.DateValue = New Date(CType(0, Long))
        Me.eDatOd.EnableEdit = True
        Me.eDatOd.Location = New System.Drawing.Point(168, 112)
        Me.eDatOd.Name = "eDatOd"
        Me.eDatOd.ShowNavig = True
        Me.eDatOd.Size = New System.Drawing.Size(128, 20)
        Me.eDatOd.TabIndex = 5
        '
        'lblDatOd
        '
        Me.lblDatOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatOd.Location = New System.Drawing.Point(16, 112)
        Me.lblDatOd.Name = "lblDatOd"
        Me.lblDatOd.Size = New System.Drawing.Size(96, 20)
        Me.lblDatOd.TabIndex = 187
        Me.lblDatOd.Text = "Platnosť od"
        Me.lblDatOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatDo
        '
        Me.lblDatDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatDo.Location = New System.Drawing.Point(16, 136)
        Me.lblDatDo.Name = "lblDatDo"
        Me.lblDatDo.Size = New System.Drawing.Size(108, 20)
        Me.lblDatDo.TabIndex = 188
        Me.lblDatDo.Text = "Platnosť do"
        Me.lblDatDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPopis
        '
        Me.lblPopis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPopis.Location = New System.Drawing.Point(16, 40)
        Me.lblPopis.Name = "lblPopis"
        Me.lblPopis.Size = New System.Drawing.Size(112, 20)
        Me.lblPopis.TabIndex = 189
        Me.lblPopis.Text = "Popis"
        Me.lblPopis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMaxRozsah
        '
        Me.lblMaxRozsah.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMaxRozsah.Location = New System.Drawing.Point(16, 64)
        Me.lblMaxRozsah.Name = "lblMaxRozsah"
        Me.lblMaxRozsah.Size = New System.Drawing.Size(152, 20)
        Me.lblMaxRozsah.TabIndex = 190
        Me.lblMaxRozsah.Text = "Maximálna dĺžka za celý deň"
        Me.lblMaxRozsah.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePopis
        '
        Me.ePopis.AcceptableChars = Nothing
        Me.ePopis.Caption = ""
        Me.ePopis.DecimalPlaces = 0
        Me.ePopis.EnableEdit = True
        Me.ePopis.EnableNegativeValue = False
        Me.ePopis.IntPlaces = 0
        Me.ePopis.KeepEnabledSelectBox = True
        Me.ePopis.KodDouble = 0
        Me.ePopis.KodInt1 = 0
        Me.ePopis.KodInt2 = 0
        Me.ePopis.KodString1 = Nothing
        Me.ePopis.KodString2 = Nothing
        Me.ePopis.Location = New System.Drawing.Point(168, 40)
        Me.ePopis.MultiLine = False
        Me.ePopis.Name = "ePopis"
        Me.ePopis.NumericValue = False
        Me.ePopis.Size = New System.Drawing.Size(400, 24)
        Me.ePopis.TabIndex = 1
        Me.ePopis.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.ePopis.tbText = ""
        Me.ePopis.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePopis.TextBoxMaxLength = 100
        Me.ePopis.TextBoxWidth = 100
        Me.ePopis.TypeCombo = False
        Me.ePopis.Upper1Char = False
        Me.ePopis.UpperChars = False
        Me.ePopis.VisibleCaption = False
        Me.ePopis.VisibleSelectBox = False
        '
        'eRozsahDo
        '
        Me.eRozsahDo.ButtonDeleteVisible = False
        Me.eRozsahDo.Enable2400 = False
        Me.eRozsahDo.EnableEdit = True
        Me.eRozsahDo.KodInt1 = 0
        Me.eRozsahDo.KodInt2 = 0
        Me.eRozsahDo.KodString1 = Nothing
        Me.eRozsahDo.Location = New System.Drawing.Point(296, 88)
        Me.eRozsahDo.Name = "eRozsahDo"
        Me.eRozsahDo.PomTime = New Date(CType(0, Long))
        Me.eRozsahDo.Size = New System.Drawing.Size(96, 20)
        Me.eRozsahDo.TabIndex = 4
        Me.eRozsahDo.TimeValue = New Date(CType(0, Long))
        '
        'lblRozsahOd
        '
        Me.lblRozsahOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsahOd.Location = New System.Drawing.Point(103, 88)
        Me.lblRozsahOd.Name = "lblRozsahOd"
        Me.lblRozsahOd.Size = New System.Drawing.Size(32, 20)
        Me.lblRozsahOd.TabIndex = 214
        Me.lblRozsahOd.Text = "od"
        Me.lblRozsahOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRozsahDo
        '
        Me.lblRozsahDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsahDo.Location = New System.Drawing.Point(272, 88)
        Me.lblRozsahDo.Name = "lblRozsahDo"
        Me.lblRozsahDo.Size = New System.Drawing.Size(64, 20)
        Me.lblRozsahDo.TabIndex = 213
        Me.lblRozsahDo.Text = "do"
        Me.lblRozsahDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRozsahOd
        '
        Me.eRozsahOd.ButtonDeleteVisible = False
        Me.eRozsahOd.Enable2400 = False
        Me.eRozsahOd.EnableEdit = True
        Me.eRozsahOd.KodInt1 = 0
        Me.eRozsahOd.KodInt2 = 0
        Me.eRozsahOd.KodString1 = Nothing
        Me.eRozsahOd.Location = New System.Drawing.Point(168, 88)
        Me.eRozsahOd.Name = "eRozsahOd"
        Me.eRozsahOd.PomTime = New Date(CType(0, Long))
        Me.eRozsahOd.Size = New System.Drawing.Size(96, 20)
        Me.eRozsahOd.TabIndex = 3
        Me.eRozsahOd.TimeValue = New Date(CType(0, Long))
        '
        'lblRozsah
        '
        Me.lblRozsah.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozsah.Location = New System.Drawing.Point(16, 88)
        Me.lblRozsah.Name = "lblRozsah"
        Me.lblRozsah.Size = New System.Drawing.Size(72, 20)
        Me.lblRozsah.TabIndex = 212
        Me.lblRozsah.Text = "Rozsah"
        Me.lblRozsah.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMax
        '
        Me.eMax.ButtonDeleteVisible = False
        Me.eMax.Enable2400 = False
        Me.eMax.EnableEdit = True
        Me.eMax.KodInt1 = 0
        Me.eMax.KodInt2 = 0
        Me.eMax.KodString1 = Nothing
        Me.eMax.Location = New System.Drawing.Point(168, 64)
        Me.eMax.Name = "eMax"
        Me.eMax.PomTime = New Date(CType(0, Long))
        Me.eMax.Size = New System.Drawing.Size(96, 20)
        Me.eMax.TabIndex = 2
        Me.eMax.TimeValue = New Date(CType(0, Long))
        '
        'lblKodDoba
        '
        Me.lblKodDoba.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKodDoba.Location = New System.Drawing.Point(560, 8)
        Me.lblKodDoba.Name = "lblKodDoba"
        Me.lblKodDoba.Size = New System.Drawing.Size(72, 20)
        Me.lblKodDoba.TabIndex = 216
        Me.lblKodDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKodDoba.Visible = False
        '
        'frmDobyObm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(674, 172)
        Me.Controls.Add(Me.lblKodDoba)
        Me.Controls.Add(Me.eRozsahOd)
        Me.Controls.Add(Me.eMax)
        Me.Controls.Add(Me.eRozsahDo)
        Me.Controls.Add(Me.lblRozsahOd)
        Me.Controls.Add(Me.lblRozsahDo)
        Me.Controls.Add(Me.lblRozsah)
        Me.Controls.Add(Me.ePopis)
        Me.Controls.Add(Me.lblMaxRozsah)
        Me.Controls.Add(Me.lblPopis)
        Me.Controls.Add(Me.eDatDo)
        Me.Controls.Add(Me.eDatOd)
        Me.Controls.Add(Me.lblDatOd)
        Me.Controls.Add(Me.lblDatDo)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Name = "frmDobyObm"
        Me.Text = "Obmedzenie prerušenia pre pracovnú dobu"
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.lblDatDo, 0)
        Me.Controls.SetChildIndex(Me.lblDatOd, 0)
        Me.Controls.SetChildIndex(Me.eDatOd, 0)
        Me.Controls.SetChildIndex(Me.eDatDo, 0)
        Me.Controls.SetChildIndex(Me.lblPopis, 0)
        Me.Controls.SetChildIndex(Me.lblMaxRozsah, 0)
        Me.Controls.SetChildIndex(Me.ePopis, 0)
        Me.Controls.SetChildIndex(Me.lblRozsah, 0)
        Me.Controls.SetChildIndex(Me.lblRozsahDo, 0)
        Me.Controls.SetChildIndex(Me.lblRozsahOd, 0)
        Me.Controls.SetChildIndex(Me.eRozsahDo, 0)
        Me.Controls.SetChildIndex(Me.eMax, 0)
        Me.Controls.SetChildIndex(Me.eRozsahOd, 0)
        Me.Controls.SetChildIndex(Me.lblKodDoba, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
