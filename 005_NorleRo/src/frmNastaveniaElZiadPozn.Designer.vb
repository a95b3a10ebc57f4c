<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNastaveniaElZiadPozn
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
    Friend WithEvents eTextPozn As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboIDPozn As System.Windows.Forms.ComboBox
    Friend WithEvents lblKodyPAM As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.eKodPrerus = New ControlLib.netEditBox
        Me.lblOrg = New System.Windows.Forms.Label
        Me.lblKodyPAM = New System.Windows.Forms.Label
        Me.eTextPozn = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboIDPozn = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'eKodPrerus
        '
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
        Me.lblKodyPAM.Location = New System.Drawing.Point(16, 66)
        Me.lblKodyPAM.Name = "lblKodyPAM"
        Me.lblKodyPAM.Size = New System.Drawing.Size(200, 20)
        Me.lblKodyPAM.TabIndex = 23
        Me.lblKodyPAM.Text = "Text poznámky"
        Me.lblKodyPAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTextPozn
        '
        Me.eTextPozn.Caption = ""
        Me.eTextPozn.DecimalPlaces = 2
        Me.eTextPozn.EnableEdit = True
        Me.eTextPozn.EnableNegativeValue = False
        Me.eTextPozn.IntPlaces = 3
        Me.eTextPozn.KeepEnabledSelectBox = False
        Me.eTextPozn.KodDouble = 0
        Me.eTextPozn.KodInt1 = 0
        Me.eTextPozn.KodInt2 = 0
        Me.eTextPozn.KodString1 = Nothing
        Me.eTextPozn.KodString2 = Nothing
        Me.eTextPozn.Location = New System.Drawing.Point(200, 66)
        Me.eTextPozn.MultiLine = False
        Me.eTextPozn.Name = "eTextPozn"
        Me.eTextPozn.NumericValue = False
        Me.eTextPozn.Size = New System.Drawing.Size(403, 24)
        Me.eTextPozn.TabIndex = 24
        Me.eTextPozn.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTextPozn.tbText = ""
        Me.eTextPozn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTextPozn.TextBoxMaxLength = 100
        Me.eTextPozn.TextBoxWidth = 0
        Me.eTextPozn.TypeCombo = False
        Me.eTextPozn.Upper1Char = False
        Me.eTextPozn.UpperChars = False
        Me.eTextPozn.VisibleCaption = False
        Me.eTextPozn.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Poznámka"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboIDPozn
        '
        Me.cboIDPozn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIDPozn.FormattingEnabled = True
        Me.cboIDPozn.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.cboIDPozn.Location = New System.Drawing.Point(200, 40)
        Me.cboIDPozn.Name = "cboIDPozn"
        Me.cboIDPozn.Size = New System.Drawing.Size(90, 21)
        Me.cboIDPozn.TabIndex = 26
        '
        'frmNastaveniaElZiadPozn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(714, 106)
        Me.Controls.Add(Me.cboIDPozn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eTextPozn)
        Me.Controls.Add(Me.lblKodyPAM)
        Me.Controls.Add(Me.eKodPrerus)
        Me.Controls.Add(Me.lblOrg)
        Me.Name = "frmNastaveniaElZiadPozn"
        Me.Text = "Nastavenie"
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.eKodPrerus, 0)
        Me.Controls.SetChildIndex(Me.lblKodyPAM, 0)
        Me.Controls.SetChildIndex(Me.eTextPozn, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cboIDPozn, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
