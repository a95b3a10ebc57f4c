Partial Class frmZamestnanciOdstrPrerNarok
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblStav As System.Windows.Forms.Label

    Friend WithEvents eRok As ControlLib.netEditBox
    Friend WithEvents lblRok As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.lblStav = New System.Windows.Forms.Label
        Me.eRok = New ControlLib.netEditBox
        Me.lblRok = New System.Windows.Forms.Label
        Me.ePrerus = New ControlLib.netEditBox
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblStav
        '
        Me.lblStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(88, 152)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(272, 20)
        Me.lblStav.TabIndex = 25
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRok
        '
        Me.eRok.AcceptableChars = Nothing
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
        Me.eRok.Location = New System.Drawing.Point(111, 21)
        Me.eRok.MultiLine = False
        Me.eRok.Name = "eRok"
        Me.eRok.NumericValue = True
        Me.eRok.Size = New System.Drawing.Size(48, 24)
        Me.eRok.TabIndex = 0
        Me.eRok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eRok.tbText = ""
        Me.eRok.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eRok.TextBoxMaxLength = 4
        Me.eRok.TextBoxWidth = 0
        Me.eRok.TypeCombo = False
        Me.eRok.Upper1Char = False
        Me.eRok.UpperChars = False
        Me.eRok.VisibleCaption = False
        Me.eRok.VisibleSelectBox = False
        '
        'lblRok
        '
        Me.lblRok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRok.Location = New System.Drawing.Point(19, 21)
        Me.lblRok.Name = "lblRok"
        Me.lblRok.Size = New System.Drawing.Size(38, 20)
        Me.lblRok.TabIndex = 31
        Me.lblRok.Text = "Rok"
        Me.lblRok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.ePrerus.Location = New System.Drawing.Point(111, 48)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(320, 24)
        Me.ePrerus.TabIndex = 1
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
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(19, 48)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 32
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamestnanciOdstrPrerNarok
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(557, 99)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.lblRok)
        Me.Controls.Add(Me.lblStav)
        Me.Name = "frmZamestnanciOdstrPrerNarok"
        Me.Text = "Odstránenie nárokov prerušení"
        Me.Controls.SetChildIndex(Me.lblStav, 0)
        Me.Controls.SetChildIndex(Me.lblRok, 0)
        Me.Controls.SetChildIndex(Me.eRok, 0)
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
End Class
