<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciPrerusKon
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUkoncOstatne As System.Windows.Forms.CheckBox
    Friend WithEvents eTrvanie As ControlLib.netEditBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPrerus = New System.Windows.Forms.Label()
        Me.ePrerus = New ControlLib.netEditBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eTrvanie = New ControlLib.netEditBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkUkoncOstatne = New System.Windows.Forms.CheckBox()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(16, 40)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(112, 20)
        Me.lblPrerus.TabIndex = 19
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerus
        '
        Me.ePrerus.AcceptableChars = Nothing
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = True
        Me.ePrerus.KodDouble = 0R
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(128, 40)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(392, 24)
        Me.ePrerus.TabIndex = 0
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 100
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 20)
        Me.Label1.TabIndex = 228
        Me.Label1.Text = "Trvanie pri zaevidovaní namiesto odchodu"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTrvanie
        '
        Me.eTrvanie.Caption = ""
        Me.eTrvanie.DecimalPlaces = 2
        Me.eTrvanie.EnableEdit = True
        Me.eTrvanie.EnableNegativeValue = False
        Me.eTrvanie.IntPlaces = 2
        Me.eTrvanie.KeepEnabledSelectBox = True
        Me.eTrvanie.KodDouble = 0R
        Me.eTrvanie.KodInt1 = 0
        Me.eTrvanie.KodInt2 = 0
        Me.eTrvanie.KodString1 = Nothing
        Me.eTrvanie.KodString2 = Nothing
        Me.eTrvanie.Location = New System.Drawing.Point(232, 72)
        Me.eTrvanie.MultiLine = False
        Me.eTrvanie.Name = "eTrvanie"
        Me.eTrvanie.NumericValue = True
        Me.eTrvanie.Size = New System.Drawing.Size(40, 20)
        Me.eTrvanie.TabIndex = 229
        Me.eTrvanie.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTrvanie.tbText = ""
        Me.eTrvanie.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTrvanie.TextBoxMaxLength = 2
        Me.eTrvanie.TextBoxWidth = 50
        Me.eTrvanie.TypeCombo = False
        Me.eTrvanie.Upper1Char = False
        Me.eTrvanie.UpperChars = False
        Me.eTrvanie.VisibleCaption = False
        Me.eTrvanie.VisibleSelectBox = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(288, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 20)
        Me.Label3.TabIndex = 231
        Me.Label3.Text = "minút"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkUkoncOstatne)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 392)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(520, 56)
        Me.GroupBox3.TabIndex = 232
        Me.GroupBox3.TabStop = False
        '
        'chkUkoncOstatne
        '
        Me.chkUkoncOstatne.ForeColor = System.Drawing.Color.Red
        Me.chkUkoncOstatne.Location = New System.Drawing.Point(80, 20)
        Me.chkUkoncOstatne.Name = "chkUkoncOstatne"
        Me.chkUkoncOstatne.Size = New System.Drawing.Size(360, 20)
        Me.chkUkoncOstatne.TabIndex = 1
        Me.chkUkoncOstatne.Text = "Ukončiť platnosť ostatných platných príplatkov zamestnanca "
        '
        'frmZamestnanciPrerusKon
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(650, 136)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eTrvanie)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Name = "frmZamestnanciPrerusKon"
        Me.Text = "Ukončenie pracovnej doby prerušením"
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eTrvanie, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
