<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNastaveniaNeexpPAM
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
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents eKodyPAM As System.Windows.Forms.TextBox
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents lblKodyPAM As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.eOrg = New ControlLib.netEditBox
        Me.lblOrg = New System.Windows.Forms.Label
        Me.lblKodyPAM = New System.Windows.Forms.Label
        Me.eKodyPAM = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'eOrg
        '
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = True
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0
        Me.eOrg.KodInt1 = 0
        Me.eOrg.KodInt2 = 0
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(200, 16)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(296, 24)
        Me.eOrg.TabIndex = 0
        Me.eOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = 10
        Me.eOrg.TextBoxWidth = 100
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.VisibleCaption = True
        Me.eOrg.VisibleSelectBox = True
        '
        'lblOrg
        '
        Me.lblOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOrg.Location = New System.Drawing.Point(16, 16)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(96, 20)
        Me.lblOrg.TabIndex = 21
        Me.lblOrg.Text = "Org. útvar"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodyPAM
        '
        Me.lblKodyPAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodyPAM.Location = New System.Drawing.Point(16, 40)
        Me.lblKodyPAM.Name = "lblKodyPAM"
        Me.lblKodyPAM.Size = New System.Drawing.Size(200, 20)
        Me.lblKodyPAM.TabIndex = 23
        Me.lblKodyPAM.Text = "Kódy pre PAM (oddelené čiarkou)"
        Me.lblKodyPAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodyPAM
        '
        Me.eKodyPAM.Location = New System.Drawing.Point(200, 40)
        Me.eKodyPAM.MaxLength = 100
        Me.eKodyPAM.Name = "eKodyPAM"
        Me.eKodyPAM.Size = New System.Drawing.Size(296, 20)
        Me.eKodyPAM.TabIndex = 1
        Me.eKodyPAM.Text = ""
        '
        'frmNastaveniaNeexpPAM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 80)
        Me.Controls.Add(Me.eKodyPAM)
        Me.Controls.Add(Me.lblKodyPAM)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.lblOrg)
        Me.Name = "frmNastaveniaNeexpPAM"
        Me.Text = "Nastavenie"
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.eOrg, 0)
        Me.Controls.SetChildIndex(Me.lblKodyPAM, 0)
        Me.Controls.SetChildIndex(Me.eKodyPAM, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
