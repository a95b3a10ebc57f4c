Partial Class frmZamestnanciPlan
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.lblRok = New System.Windows.Forms.Label
        Me.lblMesiac = New System.Windows.Forms.Label
        Me.lblFond = New System.Windows.Forms.Label
        Me.eRok = New ControlLib.netEditBox
        Me.eMesiac = New ControlLib.netEditBox
        Me.eFond = New ControlLib.netTimeBoxWC
        Me.SuspendLayout()
        '
        'lblRok
        '
        Me.lblRok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRok.Location = New System.Drawing.Point(16, 16)
        Me.lblRok.Name = "lblRok"
        Me.lblRok.Size = New System.Drawing.Size(112, 20)
        Me.lblRok.TabIndex = 19
        Me.lblRok.Text = "Rok"
        Me.lblRok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMesiac
        '
        Me.lblMesiac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMesiac.Location = New System.Drawing.Point(16, 40)
        Me.lblMesiac.Name = "lblMesiac"
        Me.lblMesiac.Size = New System.Drawing.Size(96, 20)
        Me.lblMesiac.TabIndex = 187
        Me.lblMesiac.Text = "Mesiac"
        Me.lblMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFond
        '
        Me.lblFond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFond.Location = New System.Drawing.Point(16, 64)
        Me.lblFond.Name = "lblFond"
        Me.lblFond.Size = New System.Drawing.Size(168, 20)
        Me.lblFond.TabIndex = 188
        Me.lblFond.Text = "Plánovaný mesačný fond"
        Me.lblFond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRok
        '
        Me.eRok.AcceptableChars = "0123456789"
        Me.eRok.Caption = ""
        Me.eRok.DecimalPlaces = 0
        Me.eRok.EnableEdit = True
        Me.eRok.EnableNegativeValue = False
        Me.eRok.IntPlaces = 4
        Me.eRok.KeepEnabledSelectBox = False
        Me.eRok.KodDouble = 0
        Me.eRok.KodInt1 = 0
        Me.eRok.KodInt2 = 0
        Me.eRok.KodString1 = Nothing
        Me.eRok.KodString2 = Nothing
        Me.eRok.Location = New System.Drawing.Point(216, 16)
        Me.eRok.MultiLine = False
        Me.eRok.Name = "eRok"
        Me.eRok.NumericValue = True
        Me.eRok.Size = New System.Drawing.Size(48, 24)
        Me.eRok.TabIndex = 0
        Me.eRok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eRok.tbText = ""
        Me.eRok.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eRok.TextBoxMaxLength = 4
        Me.eRok.TextBoxWidth = 0
        Me.eRok.TypeCombo = False
        Me.eRok.Upper1Char = False
        Me.eRok.UpperChars = False
        Me.eRok.VisibleCaption = False
        Me.eRok.VisibleSelectBox = False
        '
        'eMesiac
        '
        Me.eMesiac.AcceptableChars = "1234567890"
        Me.eMesiac.Caption = ""
        Me.eMesiac.DecimalPlaces = 0
        Me.eMesiac.EnableEdit = True
        Me.eMesiac.EnableNegativeValue = False
        Me.eMesiac.IntPlaces = 2
        Me.eMesiac.KeepEnabledSelectBox = False
        Me.eMesiac.KodDouble = 0
        Me.eMesiac.KodInt1 = 0
        Me.eMesiac.KodInt2 = 0
        Me.eMesiac.KodString1 = Nothing
        Me.eMesiac.KodString2 = Nothing
        Me.eMesiac.Location = New System.Drawing.Point(216, 40)
        Me.eMesiac.MultiLine = False
        Me.eMesiac.Name = "eMesiac"
        Me.eMesiac.NumericValue = True
        Me.eMesiac.Size = New System.Drawing.Size(32, 24)
        Me.eMesiac.TabIndex = 1
        Me.eMesiac.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMesiac.tbText = ""
        Me.eMesiac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMesiac.TextBoxMaxLength = 2
        Me.eMesiac.TextBoxWidth = 0
        Me.eMesiac.TypeCombo = False
        Me.eMesiac.Upper1Char = False
        Me.eMesiac.UpperChars = False
        Me.eMesiac.VisibleCaption = False
        Me.eMesiac.VisibleSelectBox = False
        '
        'eFond
        '
        Me.eFond.EnableEdit = True
        Me.eFond.Location = New System.Drawing.Point(216, 64)
        Me.eFond.Name = "eFond"
        Me.eFond.Size = New System.Drawing.Size(90, 20)
        Me.eFond.TabIndex = 2
        Me.eFond.TimeValue = ""
        '
        'frmZamestnanciPlan
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 103)
        Me.Controls.Add(Me.eFond)
        Me.Controls.Add(Me.eMesiac)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.lblMesiac)
        Me.Controls.Add(Me.lblFond)
        Me.Controls.Add(Me.lblRok)
        Me.Name = "frmZamestnanciPlan"
        Me.Text = "Mesačný plán"
        Me.Controls.SetChildIndex(Me.lblRok, 0)
        Me.Controls.SetChildIndex(Me.lblFond, 0)
        Me.Controls.SetChildIndex(Me.lblMesiac, 0)
        Me.Controls.SetChildIndex(Me.eRok, 0)
        Me.Controls.SetChildIndex(Me.eMesiac, 0)
        Me.Controls.SetChildIndex(Me.eFond, 0)
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents eRok As ControlLib.netEditBox
    Friend WithEvents eMesiac As ControlLib.netEditBox
    Friend WithEvents eFond As ControlLib.netTimeBoxWC
    Friend WithEvents lblRok As System.Windows.Forms.Label
    Friend WithEvents lblMesiac As System.Windows.Forms.Label
    Friend WithEvents lblFond As System.Windows.Forms.Label
    Private components As System.ComponentModel.IContainer

#End Region

End Class
