<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPSMasterZmenaKodu

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    Friend WithEvents lblOld As System.Windows.Forms.Label
    Friend WithEvents eOld As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eNew1 As ControlLib.netEditBox
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPSMasterZmenaKodu))
        Me.lblOld = New System.Windows.Forms.Label()
        Me.eOld = New ControlLib.netEditBox()
        Me.eNew1 = New ControlLib.netEditBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblOld
        '
        Me.lblOld.Location = New System.Drawing.Point(16, 16)
        Me.lblOld.Name = "lblOld"
        Me.lblOld.Size = New System.Drawing.Size(136, 20)
        Me.lblOld.TabIndex = 19
        Me.lblOld.Text = "Pôvodný kód"
        Me.lblOld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOld
        '
        Me.eOld.Caption = ""
        Me.eOld.DecimalPlaces = 0
        Me.eOld.EnableEdit = False
        Me.eOld.EnableNegativeValue = False
        Me.eOld.IntPlaces = 0
        Me.eOld.KeepEnabledSelectBox = False
        Me.eOld.KodDouble = 0.0R
        Me.eOld.KodInt1 = 0
        Me.eOld.KodInt2 = 0
        Me.eOld.KodString1 = Nothing
        Me.eOld.KodString2 = Nothing
        Me.eOld.Location = New System.Drawing.Point(160, 16)
        Me.eOld.MultiLine = False
        Me.eOld.Name = "eOld"
        Me.eOld.NumericValue = False
        Me.eOld.Size = New System.Drawing.Size(104, 24)
        Me.eOld.TabIndex = 0
        Me.eOld.TabStop = False
        Me.eOld.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        Me.eNew1.KodDouble = 0.0R
        Me.eNew1.KodInt1 = 0
        Me.eNew1.KodInt2 = 0
        Me.eNew1.KodString1 = Nothing
        Me.eNew1.KodString2 = Nothing
        Me.eNew1.Location = New System.Drawing.Point(160, 48)
        Me.eNew1.MultiLine = False
        Me.eNew1.Name = "eNew1"
        Me.eNew1.NumericValue = False
        Me.eNew1.Size = New System.Drawing.Size(104, 24)
        Me.eNew1.TabIndex = 0
        Me.eNew1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNew1.tbText = ""
        Me.eNew1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNew1.TextBoxMaxLength = 10
        Me.eNew1.TextBoxWidth = 0
        Me.eNew1.TypeCombo = False
        Me.eNew1.Upper1Char = False
        Me.eNew1.UpperChars = False
        Me.eNew1.VisibleCaption = False
        Me.eNew1.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Nový kód"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPSMasterZmenaKodu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(372, 87)
        Me.Controls.Add(Me.eNew1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eOld)
        Me.Controls.Add(Me.lblOld)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPSMasterZmenaKodu"
        Me.Text = "Zmena kódu pracovnej doby"
        Me.Controls.SetChildIndex(Me.lblOld, 0)
        Me.Controls.SetChildIndex(Me.eOld, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eNew1, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
