<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVstupHromOprava
    Inherits AfrmOkZrusit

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

    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents eNew As ControlLib.netEditBox
    Friend WithEvents eOld As ControlLib.netEditBox
    Friend WithEvents lblOld As System.Windows.Forms.Label
    Friend WithEvents lblPocet As System.Windows.Forms.Label
    Friend WithEvents lblPocetP As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblNew = New System.Windows.Forms.Label
        Me.eNew = New ControlLib.netEditBox
        Me.eOld = New ControlLib.netEditBox
        Me.lblOld = New System.Windows.Forms.Label
        Me.lblPocet = New System.Windows.Forms.Label
        Me.lblPocetP = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblNew
        '
        Me.lblNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNew.Location = New System.Drawing.Point(24, 72)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(120, 20)
        Me.lblNew.TabIndex = 2
        Me.lblNew.Text = "Nové prerušenie"
        Me.lblNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNew
        '
        Me.eNew.Caption = ""
        Me.eNew.DecimalPlaces = 0
        Me.eNew.EnableEdit = True
        Me.eNew.EnableNegativeValue = False
        Me.eNew.IntPlaces = 0
        Me.eNew.KeepEnabledSelectBox = False
        Me.eNew.KodDouble = 0
        Me.eNew.KodInt1 = 0
        Me.eNew.KodInt2 = 0
        Me.eNew.KodString1 = Nothing
        Me.eNew.KodString2 = Nothing
        Me.eNew.Location = New System.Drawing.Point(148, 72)
        Me.eNew.MultiLine = False
        Me.eNew.Name = "eNew"
        Me.eNew.NumericValue = False
        Me.eNew.Size = New System.Drawing.Size(416, 24)
        Me.eNew.TabIndex = 0
        Me.eNew.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNew.tbText = ""
        Me.eNew.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNew.TextBoxMaxLength = 10
        Me.eNew.TextBoxWidth = 80
        Me.eNew.TypeCombo = False
        Me.eNew.Upper1Char = False
        Me.eNew.UpperChars = False
        Me.eNew.VisibleCaption = True
        Me.eNew.VisibleSelectBox = True
        '
        'eOld
        '
        Me.eOld.AcceptableChars = Nothing
        Me.eOld.Caption = ""
        Me.eOld.DecimalPlaces = 0
        Me.eOld.EnableEdit = False
        Me.eOld.EnableNegativeValue = False
        Me.eOld.IntPlaces = 0
        Me.eOld.KeepEnabledSelectBox = True
        Me.eOld.KodDouble = 0
        Me.eOld.KodInt1 = 0
        Me.eOld.KodInt2 = 0
        Me.eOld.KodString1 = Nothing
        Me.eOld.KodString2 = Nothing
        Me.eOld.Location = New System.Drawing.Point(148, 36)
        Me.eOld.MultiLine = False
        Me.eOld.Name = "eOld"
        Me.eOld.NumericValue = False
        Me.eOld.Size = New System.Drawing.Size(416, 24)
        Me.eOld.TabIndex = 0
        Me.eOld.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOld.tbText = ""
        Me.eOld.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOld.TextBoxMaxLength = 10
        Me.eOld.TextBoxWidth = 80
        Me.eOld.TypeCombo = False
        Me.eOld.Upper1Char = False
        Me.eOld.UpperChars = False
        Me.eOld.VisibleCaption = True
        Me.eOld.VisibleSelectBox = True
        '
        'lblOld
        '
        Me.lblOld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOld.Location = New System.Drawing.Point(24, 36)
        Me.lblOld.Name = "lblOld"
        Me.lblOld.Size = New System.Drawing.Size(144, 20)
        Me.lblOld.TabIndex = 19
        Me.lblOld.Text = "Pôvodné prerušenie"
        Me.lblOld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPocet
        '
        Me.lblPocet.Location = New System.Drawing.Point(24, 12)
        Me.lblPocet.Name = "lblPocet"
        Me.lblPocet.Size = New System.Drawing.Size(120, 20)
        Me.lblPocet.TabIndex = 21
        Me.lblPocet.Text = "Počet prerušení"
        Me.lblPocet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPocetP
        '
        Me.lblPocetP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPocetP.Location = New System.Drawing.Point(148, 12)
        Me.lblPocetP.Name = "lblPocetP"
        Me.lblPocetP.Size = New System.Drawing.Size(60, 20)
        Me.lblPocetP.TabIndex = 22
        Me.lblPocetP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmVstupHromOprava
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(690, 107)
        Me.Controls.Add(Me.lblPocetP)
        Me.Controls.Add(Me.lblPocet)
        Me.Controls.Add(Me.eOld)
        Me.Controls.Add(Me.lblOld)
        Me.Controls.Add(Me.eNew)
        Me.Controls.Add(Me.lblNew)
        Me.Name = "frmVstupHromOprava"
        Me.Text = "Hromadná oprava prerušení"
        Me.Controls.SetChildIndex(Me.lblNew, 0)
        Me.Controls.SetChildIndex(Me.eNew, 0)
        Me.Controls.SetChildIndex(Me.lblOld, 0)
        Me.Controls.SetChildIndex(Me.eOld, 0)
        Me.Controls.SetChildIndex(Me.lblPocet, 0)
        Me.Controls.SetChildIndex(Me.lblPocetP, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
