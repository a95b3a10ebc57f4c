<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSVydajDetail
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents eCisloJedla As ControlLib.netEditBox
    Friend WithEvents lblCislo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eMnozstvo As ControlLib.netEditBox
    Friend WithEvents pmVydaj As ControlLib.netPMButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.eDatum = New ControlLib.netDateBox
        Me.eZam = New ControlLib.netEditBox
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblZam = New System.Windows.Forms.Label
        Me.eCisloJedla = New ControlLib.netEditBox
        Me.lblCislo = New System.Windows.Forms.Label
        Me.eMnozstvo = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pmVydaj = New ControlLib.netPMButton
        Me.SuspendLayout()
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(120, 56)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(168, 24)
        Me.eDatum.TabIndex = 1
        '
        'eZam
        '
        Me.eZam.AcceptableChars = Nothing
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
        Me.eZam.Location = New System.Drawing.Point(120, 24)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(436, 24)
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
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(24, 56)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 22
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(24, 24)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 19
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCisloJedla
        '
        Me.eCisloJedla.AcceptableChars = Nothing
        Me.eCisloJedla.Caption = ""
        Me.eCisloJedla.DecimalPlaces = 0
        Me.eCisloJedla.EnableEdit = True
        Me.eCisloJedla.EnableNegativeValue = False
        Me.eCisloJedla.IntPlaces = 0
        Me.eCisloJedla.KeepEnabledSelectBox = False
        Me.eCisloJedla.KodDouble = 0
        Me.eCisloJedla.KodInt1 = 0
        Me.eCisloJedla.KodInt2 = 0
        Me.eCisloJedla.KodString1 = Nothing
        Me.eCisloJedla.KodString2 = Nothing
        Me.eCisloJedla.Location = New System.Drawing.Point(120, 88)
        Me.eCisloJedla.MultiLine = False
        Me.eCisloJedla.Name = "eCisloJedla"
        Me.eCisloJedla.NumericValue = False
        Me.eCisloJedla.Size = New System.Drawing.Size(40, 24)
        Me.eCisloJedla.TabIndex = 2
        Me.eCisloJedla.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCisloJedla.tbText = ""
        Me.eCisloJedla.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCisloJedla.TextBoxMaxLength = 3
        Me.eCisloJedla.TextBoxWidth = 40
        Me.eCisloJedla.TypeCombo = False
        Me.eCisloJedla.Upper1Char = False
        Me.eCisloJedla.UpperChars = False
        Me.eCisloJedla.VisibleCaption = False
        Me.eCisloJedla.VisibleSelectBox = False
        '
        'lblCislo
        '
        Me.lblCislo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCislo.Location = New System.Drawing.Point(24, 88)
        Me.lblCislo.Name = "lblCislo"
        Me.lblCislo.Size = New System.Drawing.Size(96, 20)
        Me.lblCislo.TabIndex = 24
        Me.lblCislo.Text = "Číslo jedla"
        Me.lblCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMnozstvo
        '
        Me.eMnozstvo.AcceptableChars = "0123456789"
        Me.eMnozstvo.Caption = ""
        Me.eMnozstvo.DecimalPlaces = 0
        Me.eMnozstvo.EnableEdit = True
        Me.eMnozstvo.EnableNegativeValue = False
        Me.eMnozstvo.IntPlaces = 4
        Me.eMnozstvo.KeepEnabledSelectBox = False
        Me.eMnozstvo.KodDouble = 0
        Me.eMnozstvo.KodInt1 = 0
        Me.eMnozstvo.KodInt2 = 0
        Me.eMnozstvo.KodString1 = Nothing
        Me.eMnozstvo.KodString2 = Nothing
        Me.eMnozstvo.Location = New System.Drawing.Point(120, 120)
        Me.eMnozstvo.MultiLine = False
        Me.eMnozstvo.Name = "eMnozstvo"
        Me.eMnozstvo.NumericValue = False
        Me.eMnozstvo.Size = New System.Drawing.Size(40, 20)
        Me.eMnozstvo.TabIndex = 3
        Me.eMnozstvo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMnozstvo.tbText = ""
        Me.eMnozstvo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMnozstvo.TextBoxMaxLength = 4
        Me.eMnozstvo.TextBoxWidth = 0
        Me.eMnozstvo.TypeCombo = False
        Me.eMnozstvo.Upper1Char = False
        Me.eMnozstvo.UpperChars = False
        Me.eMnozstvo.VisibleCaption = False
        Me.eMnozstvo.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 223
        Me.Label1.Text = "Vydané"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pmVydaj
        '
        Me.pmVydaj.EnableEdit = True
        Me.pmVydaj.KladnaHodnota = True
        Me.pmVydaj.Location = New System.Drawing.Point(96, 120)
        Me.pmVydaj.Name = "pmVydaj"
        Me.pmVydaj.Size = New System.Drawing.Size(20, 20)
        Me.pmVydaj.TabIndex = 224
        '
        'frmOSVydajDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(672, 172)
        Me.Controls.Add(Me.pmVydaj)
        Me.Controls.Add(Me.eMnozstvo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eCisloJedla)
        Me.Controls.Add(Me.lblCislo)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblZam)
        Me.Name = "frmOSVydajDetail"
        Me.Text = "Výdaj"
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.lblCislo, 0)
        Me.Controls.SetChildIndex(Me.eCisloJedla, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eMnozstvo, 0)
        Me.Controls.SetChildIndex(Me.pmVydaj, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
