Partial Class frmVstupFotoDetail
#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents lblSnimac As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents eSubor As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.eCas = New ControlLib.netTimeBox
        Me.ePrerus = New ControlLib.netEditBox
        Me.eDatum = New ControlLib.netDateBox
        Me.lblSnimac = New System.Windows.Forms.Label
        Me.eSubor = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(24, 16)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 0
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(24, 40)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(24, 88)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 2
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(24, 64)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(96, 20)
        Me.lblCas.TabIndex = 3
        Me.lblCas.Text = "Čas"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(116, 16)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(388, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'eCas
        '
        Me.eCas.ButtonDeleteVisible = False
        Me.eCas.EnableEdit = True
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(116, 64)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(92, 24)
        Me.eCas.TabIndex = 2
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'ePrerus
        '
        Me.ePrerus.AcceptableChars = Nothing
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(116, 88)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(388, 24)
        Me.ePrerus.TabIndex = 3
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 80
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(116, 40)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(168, 24)
        Me.eDatum.TabIndex = 1
        '
        'lblSnimac
        '
        Me.lblSnimac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSnimac.Location = New System.Drawing.Point(300, 44)
        Me.lblSnimac.Name = "lblSnimac"
        Me.lblSnimac.Size = New System.Drawing.Size(76, 20)
        Me.lblSnimac.TabIndex = 25
        Me.lblSnimac.Visible = False
        '
        'eSubor
        '
        Me.eSubor.Caption = ""
        Me.eSubor.DecimalPlaces = 0
        Me.eSubor.EnableEdit = True
        Me.eSubor.EnableNegativeValue = False
        Me.eSubor.IntPlaces = 0
        Me.eSubor.KeepEnabledSelectBox = False
        Me.eSubor.KodDouble = 0
        Me.eSubor.KodInt1 = 0
        Me.eSubor.KodInt2 = 0
        Me.eSubor.KodString1 = Nothing
        Me.eSubor.KodString2 = Nothing
        Me.eSubor.Location = New System.Drawing.Point(116, 112)
        Me.eSubor.MultiLine = False
        Me.eSubor.Name = "eSubor"
        Me.eSubor.NumericValue = False
        Me.eSubor.Size = New System.Drawing.Size(388, 24)
        Me.eSubor.TabIndex = 27
        Me.eSubor.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSubor.tbText = ""
        Me.eSubor.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSubor.TextBoxMaxLength = 10
        Me.eSubor.TextBoxWidth = 80
        Me.eSubor.TypeCombo = False
        Me.eSubor.Upper1Char = False
        Me.eSubor.UpperChars = False
        Me.eSubor.VisibleCaption = False
        Me.eSubor.VisibleSelectBox = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Videozáznam"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(116, 140)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(360, 232)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'frmVstupFotoDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(614, 384)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSnimac)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblZam)
        Me.Name = "frmVstupFotoDetail"
        Me.Text = "frmVstupDetail"
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.lblSnimac, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
