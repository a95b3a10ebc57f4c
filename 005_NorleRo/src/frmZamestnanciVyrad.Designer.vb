<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciVyrad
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

    Friend WithEvents eDatVystup As ControlLib.netDateBox
    Friend WithEvents lblDatVystup As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eCisloKartyZam As ControlLib.netEditBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmZamestnanciVyrad))
        Me.eDatVystup = New ControlLib.netDateBox
        Me.lblDatVystup = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.eCisloKartyZam = New ControlLib.netEditBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'eDatVystup
        '
        Me.eDatVystup.DateValue = New Date(CType(0, Long))
        Me.eDatVystup.EnableEdit = True
        Me.eDatVystup.Location = New System.Drawing.Point(152, 16)
        Me.eDatVystup.Name = "eDatVystup"
        Me.eDatVystup.ShowNavig = True
        Me.eDatVystup.Size = New System.Drawing.Size(128, 20)
        Me.eDatVystup.TabIndex = 185
        '
        'lblDatVystup
        '
        Me.lblDatVystup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatVystup.Location = New System.Drawing.Point(16, 16)
        Me.lblDatVystup.Name = "lblDatVystup"
        Me.lblDatVystup.Size = New System.Drawing.Size(108, 20)
        Me.lblDatVystup.TabIndex = 186
        Me.lblDatVystup.Text = "Dátum výstupu"
        Me.lblDatVystup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.eZam.Location = New System.Drawing.Point(152, 72)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(360, 24)
        Me.eZam.TabIndex = 187
        Me.eZam.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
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
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 20)
        Me.Label1.TabIndex = 188
        Me.Label1.Text = "Presunúť zamestnancovi"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCisloKartyZam
        '
        Me.eCisloKartyZam.Caption = ""
        Me.eCisloKartyZam.DecimalPlaces = 0
        Me.eCisloKartyZam.EnableEdit = False
        Me.eCisloKartyZam.EnableNegativeValue = False
        Me.eCisloKartyZam.IntPlaces = 0
        Me.eCisloKartyZam.KeepEnabledSelectBox = False
        Me.eCisloKartyZam.KodDouble = 0
        Me.eCisloKartyZam.KodInt1 = 0
        Me.eCisloKartyZam.KodInt2 = 0
        Me.eCisloKartyZam.KodString1 = Nothing
        Me.eCisloKartyZam.KodString2 = Nothing
        Me.eCisloKartyZam.Location = New System.Drawing.Point(152, 48)
        Me.eCisloKartyZam.MultiLine = False
        Me.eCisloKartyZam.Name = "eCisloKartyZam"
        Me.eCisloKartyZam.NumericValue = False
        Me.eCisloKartyZam.Size = New System.Drawing.Size(120, 20)
        Me.eCisloKartyZam.TabIndex = 195
        Me.eCisloKartyZam.TabStop = False
        Me.eCisloKartyZam.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eCisloKartyZam.tbText = ""
        Me.eCisloKartyZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCisloKartyZam.TextBoxMaxLength = 16
        Me.eCisloKartyZam.TextBoxWidth = 0
        Me.eCisloKartyZam.TypeCombo = False
        Me.eCisloKartyZam.Upper1Char = False
        Me.eCisloKartyZam.UpperChars = False
        Me.eCisloKartyZam.VisibleCaption = False
        Me.eCisloKartyZam.VisibleSelectBox = False
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label25.Location = New System.Drawing.Point(16, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(124, 20)
        Me.Label25.TabIndex = 196
        Me.Label25.Text = "Číslo prístupovej karty"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamestnanciVyrad
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(618, 112)
        Me.Controls.Add(Me.eCisloKartyZam)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.eDatVystup)
        Me.Controls.Add(Me.lblDatVystup)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmZamestnanciVyrad"
        Me.Text = "Vyradenie a presun čísla prístupovej karty"
        Me.Controls.SetChildIndex(Me.lblDatVystup, 0)
        Me.Controls.SetChildIndex(Me.eDatVystup, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label25, 0)
        Me.Controls.SetChildIndex(Me.eCisloKartyZam, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
