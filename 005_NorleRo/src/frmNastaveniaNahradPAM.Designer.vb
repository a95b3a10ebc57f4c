<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNastaveniaNahradPAM
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ePovKod As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTyp As System.Windows.Forms.ComboBox
    Friend WithEvents eHodnota As ControlLib.netEditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eNovyKod As ControlLib.netEditBox
    Friend WithEvents lblKodyPAM As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblKodyPAM = New System.Windows.Forms.Label
        Me.ePovKod = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTyp = New System.Windows.Forms.ComboBox
        Me.eHodnota = New ControlLib.netEditBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.eNovyKod = New ControlLib.netEditBox
        Me.SuspendLayout()
        '
        'lblKodyPAM
        '
        Me.lblKodyPAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodyPAM.Location = New System.Drawing.Point(16, 32)
        Me.lblKodyPAM.Name = "lblKodyPAM"
        Me.lblKodyPAM.Size = New System.Drawing.Size(200, 20)
        Me.lblKodyPAM.TabIndex = 23
        Me.lblKodyPAM.Text = "Pôvodný kód pre export"
        Me.lblKodyPAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePovKod
        '
        Me.ePovKod.AcceptableChars = Nothing
        Me.ePovKod.Caption = ""
        Me.ePovKod.DecimalPlaces = 2
        Me.ePovKod.EnableEdit = True
        Me.ePovKod.EnableNegativeValue = False
        Me.ePovKod.IntPlaces = 3
        Me.ePovKod.KeepEnabledSelectBox = False
        Me.ePovKod.KodDouble = 0
        Me.ePovKod.KodInt1 = 0
        Me.ePovKod.KodInt2 = 0
        Me.ePovKod.KodString1 = Nothing
        Me.ePovKod.KodString2 = Nothing
        Me.ePovKod.Location = New System.Drawing.Point(200, 32)
        Me.ePovKod.MultiLine = False
        Me.ePovKod.Name = "ePovKod"
        Me.ePovKod.NumericValue = False
        Me.ePovKod.Size = New System.Drawing.Size(71, 24)
        Me.ePovKod.TabIndex = 0
        Me.ePovKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePovKod.tbText = ""
        Me.ePovKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePovKod.TextBoxMaxLength = 20
        Me.ePovKod.TextBoxWidth = 0
        Me.ePovKod.TypeCombo = False
        Me.ePovKod.Upper1Char = False
        Me.ePovKod.UpperChars = False
        Me.ePovKod.VisibleCaption = False
        Me.ePovKod.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 20)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Pre"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTyp
        '
        Me.cboTyp.FormattingEnabled = True
        Me.cboTyp.Items.AddRange(New Object() {"Osobné číslo", "Organizačný útvar", "Skupinu zamestnancov"})
        Me.cboTyp.Location = New System.Drawing.Point(200, 68)
        Me.cboTyp.Name = "cboTyp"
        Me.cboTyp.Size = New System.Drawing.Size(149, 21)
        Me.cboTyp.TabIndex = 1
        '
        'eHodnota
        '
        Me.eHodnota.AcceptableChars = Nothing
        Me.eHodnota.Caption = ""
        Me.eHodnota.DecimalPlaces = 2
        Me.eHodnota.EnableEdit = True
        Me.eHodnota.EnableNegativeValue = False
        Me.eHodnota.IntPlaces = 3
        Me.eHodnota.KeepEnabledSelectBox = False
        Me.eHodnota.KodDouble = 0
        Me.eHodnota.KodInt1 = 0
        Me.eHodnota.KodInt2 = 0
        Me.eHodnota.KodString1 = Nothing
        Me.eHodnota.KodString2 = Nothing
        Me.eHodnota.Location = New System.Drawing.Point(405, 69)
        Me.eHodnota.MultiLine = False
        Me.eHodnota.Name = "eHodnota"
        Me.eHodnota.NumericValue = False
        Me.eHodnota.Size = New System.Drawing.Size(159, 24)
        Me.eHodnota.TabIndex = 2
        Me.eHodnota.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHodnota.tbText = ""
        Me.eHodnota.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHodnota.TextBoxMaxLength = 20
        Me.eHodnota.TextBoxWidth = 0
        Me.eHodnota.TypeCombo = False
        Me.eHodnota.Upper1Char = False
        Me.eHodnota.UpperChars = False
        Me.eHodnota.VisibleCaption = False
        Me.eHodnota.VisibleSelectBox = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 20)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Vyexportovať s kódom"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNovyKod
        '
        Me.eNovyKod.AcceptableChars = Nothing
        Me.eNovyKod.Caption = ""
        Me.eNovyKod.DecimalPlaces = 2
        Me.eNovyKod.EnableEdit = True
        Me.eNovyKod.EnableNegativeValue = False
        Me.eNovyKod.IntPlaces = 3
        Me.eNovyKod.KeepEnabledSelectBox = False
        Me.eNovyKod.KodDouble = 0
        Me.eNovyKod.KodInt1 = 0
        Me.eNovyKod.KodInt2 = 0
        Me.eNovyKod.KodString1 = Nothing
        Me.eNovyKod.KodString2 = Nothing
        Me.eNovyKod.Location = New System.Drawing.Point(200, 106)
        Me.eNovyKod.MultiLine = False
        Me.eNovyKod.Name = "eNovyKod"
        Me.eNovyKod.NumericValue = False
        Me.eNovyKod.Size = New System.Drawing.Size(71, 24)
        Me.eNovyKod.TabIndex = 3
        Me.eNovyKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNovyKod.tbText = ""
        Me.eNovyKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNovyKod.TextBoxMaxLength = 20
        Me.eNovyKod.TextBoxWidth = 0
        Me.eNovyKod.TypeCombo = False
        Me.eNovyKod.Upper1Char = False
        Me.eNovyKod.UpperChars = False
        Me.eNovyKod.VisibleCaption = False
        Me.eNovyKod.VisibleSelectBox = False
        '
        'frmNastaveniaNahradPAM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(704, 173)
        Me.Controls.Add(Me.eNovyKod)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eHodnota)
        Me.Controls.Add(Me.cboTyp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ePovKod)
        Me.Controls.Add(Me.lblKodyPAM)
        Me.Name = "frmNastaveniaNahradPAM"
        Me.Text = "Nastavenie"
        Me.Controls.SetChildIndex(Me.lblKodyPAM, 0)
        Me.Controls.SetChildIndex(Me.ePovKod, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cboTyp, 0)
        Me.Controls.SetChildIndex(Me.eHodnota, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eNovyKod, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
