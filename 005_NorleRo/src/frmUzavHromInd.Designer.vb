Partial Class frmUzavHromInd
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents eNadcasPreplat As ControlLib.netTimeBoxWC
    Friend WithEvents lblPreplatL As System.Windows.Forms.Label
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents opPrenDoPrerus As System.Windows.Forms.RadioButton
    Friend WithEvents opPrenDalsiMes As System.Windows.Forms.RadioButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUzavHromInd))
        Me.eNadcasPreplat = New ControlLib.netTimeBoxWC()
        Me.lblPreplatL = New System.Windows.Forms.Label()
        Me.ePrerus = New ControlLib.netEditBox()
        Me.opPrenDoPrerus = New System.Windows.Forms.RadioButton()
        Me.opPrenDalsiMes = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'eNadcasPreplat
        '
        Me.eNadcasPreplat.EnableEdit = True
        Me.eNadcasPreplat.Location = New System.Drawing.Point(128, 24)
        Me.eNadcasPreplat.Name = "eNadcasPreplat"
        Me.eNadcasPreplat.Size = New System.Drawing.Size(94, 20)
        Me.eNadcasPreplat.TabIndex = 70
        Me.eNadcasPreplat.TimeValue = ""
        '
        'lblPreplatL
        '
        Me.lblPreplatL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPreplatL.Location = New System.Drawing.Point(24, 24)
        Me.lblPreplatL.Name = "lblPreplatL"
        Me.lblPreplatL.Size = New System.Drawing.Size(128, 20)
        Me.lblPreplatL.TabIndex = 71
        Me.lblPreplatL.Text = "Preplatiť maximálne"
        Me.lblPreplatL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.ePrerus.KodDouble = 0.0R
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(208, 64)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(320, 24)
        Me.ePrerus.TabIndex = 73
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
        'opPrenDoPrerus
        '
        Me.opPrenDoPrerus.Location = New System.Drawing.Point(24, 64)
        Me.opPrenDoPrerus.Name = "opPrenDoPrerus"
        Me.opPrenDoPrerus.Size = New System.Drawing.Size(184, 24)
        Me.opPrenDoPrerus.TabIndex = 74
        Me.opPrenDoPrerus.Text = "Zvyšok preniesť do prerušenia"
        '
        'opPrenDalsiMes
        '
        Me.opPrenDalsiMes.Location = New System.Drawing.Point(24, 88)
        Me.opPrenDalsiMes.Name = "opPrenDalsiMes"
        Me.opPrenDalsiMes.Size = New System.Drawing.Size(248, 24)
        Me.opPrenDalsiMes.TabIndex = 75
        Me.opPrenDalsiMes.Text = "Zvyšok preniesť do ďalšieho mesiaca"
        '
        'frmUzavHromInd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 136)
        Me.Controls.Add(Me.opPrenDalsiMes)
        Me.Controls.Add(Me.opPrenDoPrerus)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.eNadcasPreplat)
        Me.Controls.Add(Me.lblPreplatL)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUzavHromInd"
        Me.Text = "Vytvorenie uzávierky dochádzky"
        Me.Controls.SetChildIndex(Me.lblPreplatL, 0)
        Me.Controls.SetChildIndex(Me.eNadcasPreplat, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.opPrenDoPrerus, 0)
        Me.Controls.SetChildIndex(Me.opPrenDalsiMes, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
