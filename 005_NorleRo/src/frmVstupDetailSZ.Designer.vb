Imports CalriTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVstupDetailSZ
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

    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents lblSnimac As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eID As ControlLib.netEditBox
    Friend WithEvents cmdOT As System.Windows.Forms.Button
    Friend WithEvents eZak As ControlLib.netEditBox
    Friend WithEvents opZakazka As System.Windows.Forms.RadioButton
    Friend WithEvents opPrer As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.eCas = New ControlLib.netTimeBox
        Me.ePrerus = New ControlLib.netEditBox
        Me.eDatum = New ControlLib.netDateBox
        Me.lblSnimac = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.eID = New ControlLib.netEditBox
        Me.cmdOT = New System.Windows.Forms.Button
        Me.eZak = New ControlLib.netEditBox
        Me.opZakazka = New System.Windows.Forms.RadioButton
        Me.opPrer = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(20, 40)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 0
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(20, 64)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(20, 88)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(96, 20)
        Me.lblCas.TabIndex = 3
        Me.lblCas.Text = "Čas"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.eZam.Location = New System.Drawing.Point(112, 40)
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
        'eCas
        '
        Me.eCas.ButtonDeleteVisible = False
        Me.eCas.Enable2400 = False
        Me.eCas.EnableEdit = True
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(112, 88)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(92, 24)
        Me.eCas.TabIndex = 2
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'ePrerus
        '
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = False
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(112, 160)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(372, 24)
        Me.ePrerus.TabIndex = 3
        Me.ePrerus.TabStop = False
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
        Me.eDatum.Location = New System.Drawing.Point(112, 64)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(168, 24)
        Me.eDatum.TabIndex = 1
        '
        'lblSnimac
        '
        Me.lblSnimac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSnimac.Location = New System.Drawing.Point(296, 72)
        Me.lblSnimac.Name = "lblSnimac"
        Me.lblSnimac.Size = New System.Drawing.Size(76, 20)
        Me.lblSnimac.TabIndex = 25
        Me.lblSnimac.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Poradové číslo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eID
        '
        Me.eID.AcceptableChars = Nothing
        Me.eID.Caption = ""
        Me.eID.DecimalPlaces = 0
        Me.eID.EnableEdit = False
        Me.eID.EnableNegativeValue = False
        Me.eID.IntPlaces = 0
        Me.eID.KeepEnabledSelectBox = False
        Me.eID.KodDouble = 0
        Me.eID.KodInt1 = 0
        Me.eID.KodInt2 = 0
        Me.eID.KodString1 = Nothing
        Me.eID.KodString2 = Nothing
        Me.eID.Location = New System.Drawing.Point(112, 16)
        Me.eID.MultiLine = False
        Me.eID.Name = "eID"
        Me.eID.NumericValue = False
        Me.eID.Size = New System.Drawing.Size(64, 24)
        Me.eID.TabIndex = 31
        Me.eID.TabStop = False
        Me.eID.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eID.tbText = ""
        Me.eID.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eID.TextBoxMaxLength = 32767
        Me.eID.TextBoxWidth = 0
        Me.eID.TypeCombo = False
        Me.eID.Upper1Char = False
        Me.eID.UpperChars = False
        Me.eID.VisibleCaption = False
        Me.eID.VisibleSelectBox = False
        '
        'cmdOT
        '
        Me.cmdOT.Enabled = False
        Me.cmdOT.Location = New System.Drawing.Point(488, 160)
        Me.cmdOT.Name = "cmdOT"
        Me.cmdOT.Size = New System.Drawing.Size(56, 20)
        Me.cmdOT.TabIndex = 33
        Me.cmdOT.Text = "Odchod"
        '
        'eZak
        '
        Me.eZak.Caption = ""
        Me.eZak.DecimalPlaces = 0
        Me.eZak.EnableEdit = True
        Me.eZak.EnableNegativeValue = False
        Me.eZak.IntPlaces = 0
        Me.eZak.KeepEnabledSelectBox = False
        Me.eZak.KodDouble = 0
        Me.eZak.KodInt1 = 0
        Me.eZak.KodInt2 = 0
        Me.eZak.KodString1 = Nothing
        Me.eZak.KodString2 = Nothing
        Me.eZak.Location = New System.Drawing.Point(112, 124)
        Me.eZak.MultiLine = False
        Me.eZak.Name = "eZak"
        Me.eZak.NumericValue = False
        Me.eZak.Size = New System.Drawing.Size(436, 24)
        Me.eZak.TabIndex = 35
        Me.eZak.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZak.tbText = ""
        Me.eZak.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZak.TextBoxMaxLength = 15
        Me.eZak.TextBoxWidth = 100
        Me.eZak.TypeCombo = False
        Me.eZak.Upper1Char = False
        Me.eZak.UpperChars = False
        Me.eZak.VisibleCaption = True
        Me.eZak.VisibleSelectBox = True
        '
        'opZakazka
        '
        Me.opZakazka.Checked = True
        Me.opZakazka.Location = New System.Drawing.Point(20, 124)
        Me.opZakazka.Name = "opZakazka"
        Me.opZakazka.Size = New System.Drawing.Size(115, 20)
        Me.opZakazka.TabIndex = 36
        Me.opZakazka.TabStop = True
        Me.opZakazka.Text = "Zákazka"
        '
        'opPrer
        '
        Me.opPrer.Location = New System.Drawing.Point(20, 160)
        Me.opPrer.Name = "opPrer"
        Me.opPrer.Size = New System.Drawing.Size(115, 20)
        Me.opPrer.TabIndex = 39
        Me.opPrer.Text = "Prerušenie"
        '
        'frmVstupDetailSZ
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(662, 204)
        Me.Controls.Add(Me.eZak)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.opPrer)
        Me.Controls.Add(Me.opZakazka)
        Me.Controls.Add(Me.eID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.cmdOT)
        Me.Controls.Add(Me.lblSnimac)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblDatum)
        Me.Name = "frmVstupDetailSZ"
        Me.Text = "frmVstupDetailSZ"
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.lblSnimac, 0)
        Me.Controls.SetChildIndex(Me.cmdOT, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eID, 0)
        Me.Controls.SetChildIndex(Me.opZakazka, 0)
        Me.Controls.SetChildIndex(Me.opPrer, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.eZak, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
