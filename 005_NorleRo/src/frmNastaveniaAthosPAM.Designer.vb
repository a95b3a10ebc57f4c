<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNastaveniaAthosPAM
    Inherits NorleRo.AfrmOkZrusit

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
    Friend WithEvents eKodPrerus As ControlLib.netEditBox
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents eKoef As ControlLib.netEditBox
    Friend WithEvents lblKodyPAM As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.eKodPrerus = New ControlLib.netEditBox
        Me.lblOrg = New System.Windows.Forms.Label
        Me.lblKodyPAM = New System.Windows.Forms.Label
        Me.eKoef = New ControlLib.netEditBox
        Me.SuspendLayout()
        '
        'eKodPrerus
        '
        Me.eKodPrerus.AcceptableChars = Nothing
        Me.eKodPrerus.Caption = ""
        Me.eKodPrerus.DecimalPlaces = 0
        Me.eKodPrerus.EnableEdit = True
        Me.eKodPrerus.EnableNegativeValue = False
        Me.eKodPrerus.IntPlaces = 0
        Me.eKodPrerus.KeepEnabledSelectBox = False
        Me.eKodPrerus.KodDouble = 0
        Me.eKodPrerus.KodInt1 = 0
        Me.eKodPrerus.KodInt2 = 0
        Me.eKodPrerus.KodString1 = Nothing
        Me.eKodPrerus.KodString2 = Nothing
        Me.eKodPrerus.Location = New System.Drawing.Point(200, 16)
        Me.eKodPrerus.MultiLine = False
        Me.eKodPrerus.Name = "eKodPrerus"
        Me.eKodPrerus.NumericValue = False
        Me.eKodPrerus.Size = New System.Drawing.Size(296, 24)
        Me.eKodPrerus.TabIndex = 0
        Me.eKodPrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodPrerus.tbText = ""
        Me.eKodPrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodPrerus.TextBoxMaxLength = 10
        Me.eKodPrerus.TextBoxWidth = 100
        Me.eKodPrerus.TypeCombo = False
        Me.eKodPrerus.Upper1Char = False
        Me.eKodPrerus.UpperChars = False
        Me.eKodPrerus.VisibleCaption = True
        Me.eKodPrerus.VisibleSelectBox = True
        '
        'lblOrg
        '
        Me.lblOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOrg.Location = New System.Drawing.Point(16, 16)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(96, 20)
        Me.lblOrg.TabIndex = 21
        Me.lblOrg.Text = "Prerušenie"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodyPAM
        '
        Me.lblKodyPAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodyPAM.Location = New System.Drawing.Point(16, 40)
        Me.lblKodyPAM.Name = "lblKodyPAM"
        Me.lblKodyPAM.Size = New System.Drawing.Size(200, 20)
        Me.lblKodyPAM.TabIndex = 23
        Me.lblKodyPAM.Text = "Koeficient"
        Me.lblKodyPAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKoef
        '
        Me.eKoef.AcceptableChars = Nothing
        Me.eKoef.Caption = ""
        Me.eKoef.DecimalPlaces = 2
        Me.eKoef.EnableEdit = True
        Me.eKoef.EnableNegativeValue = False
        Me.eKoef.IntPlaces = 3
        Me.eKoef.KeepEnabledSelectBox = False
        Me.eKoef.KodDouble = 0
        Me.eKoef.KodInt1 = 0
        Me.eKoef.KodInt2 = 0
        Me.eKoef.KodString1 = Nothing
        Me.eKoef.KodString2 = Nothing
        Me.eKoef.Location = New System.Drawing.Point(200, 40)
        Me.eKoef.MultiLine = False
        Me.eKoef.Name = "eKoef"
        Me.eKoef.NumericValue = True
        Me.eKoef.Size = New System.Drawing.Size(71, 24)
        Me.eKoef.TabIndex = 24
        Me.eKoef.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKoef.tbText = ""
        Me.eKoef.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKoef.TextBoxMaxLength = 32767
        Me.eKoef.TextBoxWidth = 0
        Me.eKoef.TypeCombo = False
        Me.eKoef.Upper1Char = False
        Me.eKoef.UpperChars = False
        Me.eKoef.VisibleCaption = False
        Me.eKoef.VisibleSelectBox = False
        '
        'frmNastaveniaAthosPAM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 80)
        Me.Controls.Add(Me.eKoef)
        Me.Controls.Add(Me.lblKodyPAM)
        Me.Controls.Add(Me.eKodPrerus)
        Me.Controls.Add(Me.lblOrg)
        Me.Name = "frmNastaveniaAthosPAM"
        Me.Text = "Nastavenie"
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.eKodPrerus, 0)
        Me.Controls.SetChildIndex(Me.lblKodyPAM, 0)
        Me.Controls.SetChildIndex(Me.eKoef, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
