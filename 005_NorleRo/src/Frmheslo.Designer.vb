Partial Class frmHeslo

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblOld As System.Windows.Forms.Label
    Friend WithEvents eOld As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eNew1 As ControlLib.netEditBox
    Friend WithEvents eNew2 As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmHeslo))
        Me.lblOld = New System.Windows.Forms.Label
        Me.eOld = New ControlLib.netEditBox
        Me.eNew1 = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.eNew2 = New ControlLib.netEditBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblZam = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblOld
        '
        Me.lblOld.Location = New System.Drawing.Point(16, 48)
        Me.lblOld.Name = "lblOld"
        Me.lblOld.Size = New System.Drawing.Size(112, 20)
        Me.lblOld.TabIndex = 19
        Me.lblOld.Text = "Pôvodné heslo"
        Me.lblOld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOld
        '
        Me.eOld.Caption = ""
        Me.eOld.DecimalPlaces = 0
        Me.eOld.EnableEdit = True
        Me.eOld.EnableNegativeValue = False
        Me.eOld.IntPlaces = 0
        Me.eOld.KeepEnabledSelectBox = False
        Me.eOld.KodDouble = 0
        Me.eOld.KodInt1 = 0
        Me.eOld.KodInt2 = 0
        Me.eOld.KodString1 = Nothing
        Me.eOld.KodString2 = Nothing
        Me.eOld.Location = New System.Drawing.Point(160, 48)
        Me.eOld.MultiLine = False
        Me.eOld.Name = "eOld"
        Me.eOld.NumericValue = False
        Me.eOld.Size = New System.Drawing.Size(104, 24)
        Me.eOld.TabIndex = 0
        Me.eOld.tbPasswordChar = "*"
        Me.eOld.tbText = ""
        Me.eOld.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOld.TextBoxMaxLength = 23
        Me.eOld.TextBoxWidth = 0
        Me.eOld.TypeCombo = False
        Me.eOld.Upper1Char = False
        Me.eOld.UpperChars = False
        Me.eOld.VisibleCaption = False
        Me.eOld.VisibleSelectBox = False
        '
        'eNew1
        '
        Me.eNew1.AcceptableChars = Nothing
        Me.eNew1.Caption = ""
        Me.eNew1.DecimalPlaces = 0
        Me.eNew1.EnableEdit = True
        Me.eNew1.EnableNegativeValue = False
        Me.eNew1.IntPlaces = 0
        Me.eNew1.KeepEnabledSelectBox = False
        Me.eNew1.KodDouble = 0
        Me.eNew1.KodInt1 = 0
        Me.eNew1.KodInt2 = 0
        Me.eNew1.KodString1 = Nothing
        Me.eNew1.KodString2 = Nothing
        Me.eNew1.Location = New System.Drawing.Point(160, 80)
        Me.eNew1.MultiLine = False
        Me.eNew1.Name = "eNew1"
        Me.eNew1.NumericValue = False
        Me.eNew1.Size = New System.Drawing.Size(104, 24)
        Me.eNew1.TabIndex = 1
        Me.eNew1.tbPasswordChar = "*"
        Me.eNew1.tbText = ""
        Me.eNew1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNew1.TextBoxMaxLength = 23
        Me.eNew1.TextBoxWidth = 0
        Me.eNew1.TypeCombo = False
        Me.eNew1.Upper1Char = False
        Me.eNew1.UpperChars = False
        Me.eNew1.VisibleCaption = False
        Me.eNew1.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Nové heslo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNew2
        '
        Me.eNew2.AcceptableChars = Nothing
        Me.eNew2.Caption = ""
        Me.eNew2.DecimalPlaces = 0
        Me.eNew2.EnableEdit = True
        Me.eNew2.EnableNegativeValue = False
        Me.eNew2.IntPlaces = 0
        Me.eNew2.KeepEnabledSelectBox = False
        Me.eNew2.KodDouble = 0
        Me.eNew2.KodInt1 = 0
        Me.eNew2.KodInt2 = 0
        Me.eNew2.KodString1 = Nothing
        Me.eNew2.KodString2 = Nothing
        Me.eNew2.Location = New System.Drawing.Point(160, 104)
        Me.eNew2.MultiLine = False
        Me.eNew2.Name = "eNew2"
        Me.eNew2.NumericValue = False
        Me.eNew2.Size = New System.Drawing.Size(104, 24)
        Me.eNew2.TabIndex = 2
        Me.eNew2.tbPasswordChar = "*"
        Me.eNew2.tbText = ""
        Me.eNew2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNew2.TextBoxMaxLength = 23
        Me.eNew2.TextBoxWidth = 0
        Me.eNew2.TypeCombo = False
        Me.eNew2.Upper1Char = False
        Me.eNew2.UpperChars = False
        Me.eNew2.VisibleCaption = False
        Me.eNew2.VisibleSelectBox = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 20)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Potvrdenie nového hesla"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZam
        '
        Me.lblZam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZam.Location = New System.Drawing.Point(16, 8)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(248, 20)
        Me.lblZam.TabIndex = 24
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmHeslo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(372, 144)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.eNew2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eNew1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eOld)
        Me.Controls.Add(Me.lblOld)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHeslo"
        Me.Text = "Zmena hesla prihláseného zamestnanca"
        Me.Controls.SetChildIndex(Me.lblOld, 0)
        Me.Controls.SetChildIndex(Me.eOld, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eNew1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eNew2, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
