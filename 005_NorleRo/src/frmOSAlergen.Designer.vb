<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSAlergen
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents imgDennaNocna As System.Windows.Forms.ImageList
    Friend WithEvents eKod As ControlLib.netEditBox
    Friend WithEvents eNazov As ControlLib.netEditBox
    Friend WithEvents ePoznamka As ControlLib.netEditBox
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOSAlergen))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eKod = New ControlLib.netEditBox
        Me.eNazov = New ControlLib.netEditBox
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.ePoznamka = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.imgDennaNocna = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(24, 248)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(80, 20)
        Me.lblNazov.TabIndex = 208
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(24, 224)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(144, 20)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Kód"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKod
        '
        Me.eKod.AcceptableChars = Nothing
        Me.eKod.Caption = ""
        Me.eKod.DecimalPlaces = 0
        Me.eKod.EnableEdit = False
        Me.eKod.EnableNegativeValue = False
        Me.eKod.IntPlaces = 0
        Me.eKod.KeepEnabledSelectBox = False
        Me.eKod.KodDouble = 0.0R
        Me.eKod.KodInt1 = 0
        Me.eKod.KodInt2 = 0
        Me.eKod.KodString1 = Nothing
        Me.eKod.KodString2 = Nothing
        Me.eKod.Location = New System.Drawing.Point(128, 224)
        Me.eKod.MultiLine = False
        Me.eKod.Name = "eKod"
        Me.eKod.NumericValue = False
        Me.eKod.Size = New System.Drawing.Size(192, 20)
        Me.eKod.TabIndex = 1
        Me.eKod.TabStop = False
        Me.eKod.tbPasswordChar = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKod.tbText = ""
        Me.eKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKod.TextBoxMaxLength = 20
        Me.eKod.TextBoxWidth = 0
        Me.eKod.TypeCombo = False
        Me.eKod.Upper1Char = False
        Me.eKod.UpperChars = False
        Me.eKod.VisibleCaption = False
        Me.eKod.VisibleSelectBox = False
        '
        'eNazov
        '
        Me.eNazov.AcceptableChars = Nothing
        Me.eNazov.AutoScroll = True
        Me.eNazov.Caption = ""
        Me.eNazov.DecimalPlaces = 0
        Me.eNazov.EnableEdit = False
        Me.eNazov.EnableNegativeValue = False
        Me.eNazov.IntPlaces = 0
        Me.eNazov.KeepEnabledSelectBox = False
        Me.eNazov.KodDouble = 0.0R
        Me.eNazov.KodInt1 = 0
        Me.eNazov.KodInt2 = 0
        Me.eNazov.KodString1 = Nothing
        Me.eNazov.KodString2 = Nothing
        Me.eNazov.Location = New System.Drawing.Point(128, 248)
        Me.eNazov.MultiLine = True
        Me.eNazov.Name = "eNazov"
        Me.eNazov.NumericValue = False
        Me.eNazov.Size = New System.Drawing.Size(376, 40)
        Me.eNazov.TabIndex = 2
        Me.eNazov.TabStop = False
        Me.eNazov.tbPasswordChar = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazov.tbText = ""
        Me.eNazov.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazov.TextBoxMaxLength = 200
        Me.eNazov.TextBoxWidth = 0
        Me.eNazov.TypeCombo = False
        Me.eNazov.Upper1Char = False
        Me.eNazov.UpperChars = False
        Me.eNazov.VisibleCaption = False
        Me.eNazov.VisibleSelectBox = False
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(6, 6)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(626, 354)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamka
        '
        Me.ePoznamka.AutoScroll = True
        Me.ePoznamka.Caption = ""
        Me.ePoznamka.DecimalPlaces = 0
        Me.ePoznamka.EnableEdit = False
        Me.ePoznamka.EnableNegativeValue = False
        Me.ePoznamka.IntPlaces = 0
        Me.ePoznamka.KeepEnabledSelectBox = False
        Me.ePoznamka.KodDouble = 0.0R
        Me.ePoznamka.KodInt1 = 0
        Me.ePoznamka.KodInt2 = 0
        Me.ePoznamka.KodString1 = Nothing
        Me.ePoznamka.KodString2 = Nothing
        Me.ePoznamka.Location = New System.Drawing.Point(128, 296)
        Me.ePoznamka.MultiLine = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.NumericValue = False
        Me.ePoznamka.Size = New System.Drawing.Size(376, 40)
        Me.ePoznamka.TabIndex = 3
        Me.ePoznamka.TabStop = False
        Me.ePoznamka.tbPasswordChar = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamka.tbText = ""
        Me.ePoznamka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamka.TextBoxMaxLength = 500
        Me.ePoznamka.TextBoxWidth = 0
        Me.ePoznamka.TypeCombo = False
        Me.ePoznamka.Upper1Char = False
        Me.ePoznamka.UpperChars = False
        Me.ePoznamka.VisibleCaption = False
        Me.ePoznamka.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(24, 296)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(89, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgDennaNocna
        '
        Me.imgDennaNocna.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgDennaNocna.ImageStream = CType(resources.GetObject("imgDennaNocna.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDennaNocna.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmOSAlergen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 364)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eKod)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.eNazov)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOSAlergen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alergény"
        Me.ResumeLayout(False)

    End Sub

End Class
