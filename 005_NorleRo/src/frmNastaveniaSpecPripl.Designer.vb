<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNastaveniaSpecPripl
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
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eCasOd As ControlLib.netTimeBox
    Friend WithEvents eCasDo As ControlLib.netTimeBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As Label
    Friend WithEvents chkZnizitMzZv As CheckBox
    Friend WithEvents lblPrerus As Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ePrerus = New ControlLib.netEditBox()
        Me.lblPrerus = New System.Windows.Forms.Label()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.eDatum = New ControlLib.netDateBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.eCasOd = New ControlLib.netTimeBox()
        Me.eCasDo = New ControlLib.netTimeBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkZnizitMzZv = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ePrerus
        '
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = CType(0US, UShort)
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = CType(0US, UShort)
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0R
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(202, 112)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(328, 24)
        Me.ePrerus.TabIndex = 26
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
        Me.lblPrerus.Location = New System.Drawing.Point(23, 112)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(187, 20)
        Me.lblPrerus.TabIndex = 25
        Me.lblPrerus.Text = "Vyhodnocované prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(23, 21)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(152, 20)
        Me.lblDatum.TabIndex = 27
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(202, 21)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(116, 20)
        Me.eDatum.TabIndex = 28
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 20)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Interval"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasOd
        '
        Me.eCasOd.ButtonDeleteVisible = False
        Me.eCasOd.ButtonFullVisible = False
        Me.eCasOd.Enable2400 = False
        Me.eCasOd.EnableEdit = True
        Me.eCasOd.FillTime = New Date(CType(0, Long))
        Me.eCasOd.KodInt1 = 0
        Me.eCasOd.KodInt2 = 0
        Me.eCasOd.KodString1 = Nothing
        Me.eCasOd.Location = New System.Drawing.Point(202, 48)
        Me.eCasOd.Name = "eCasOd"
        Me.eCasOd.PomTime = New Date(CType(0, Long))
        Me.eCasOd.Size = New System.Drawing.Size(84, 20)
        Me.eCasOd.TabIndex = 30
        Me.eCasOd.TimeValue = New Date(CType(0, Long))
        '
        'eCasDo
        '
        Me.eCasDo.ButtonDeleteVisible = False
        Me.eCasDo.ButtonFullVisible = False
        Me.eCasDo.Enable2400 = False
        Me.eCasDo.EnableEdit = True
        Me.eCasDo.FillTime = New Date(CType(0, Long))
        Me.eCasDo.KodInt1 = 0
        Me.eCasDo.KodInt2 = 0
        Me.eCasDo.KodString1 = Nothing
        Me.eCasDo.Location = New System.Drawing.Point(341, 48)
        Me.eCasDo.Name = "eCasDo"
        Me.eCasDo.PomTime = New Date(CType(0, Long))
        Me.eCasDo.Size = New System.Drawing.Size(84, 20)
        Me.eCasDo.TabIndex = 31
        Me.eCasDo.TimeValue = New Date(CType(0, Long))
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(302, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 20)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "-"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 20)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Znížiť mzdové zvýhodnenia"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkZnizitMzZv
        '
        Me.chkZnizitMzZv.AutoSize = True
        Me.chkZnizitMzZv.Location = New System.Drawing.Point(202, 79)
        Me.chkZnizitMzZv.Name = "chkZnizitMzZv"
        Me.chkZnizitMzZv.Size = New System.Drawing.Size(15, 14)
        Me.chkZnizitMzZv.TabIndex = 34
        Me.chkZnizitMzZv.UseVisualStyleBackColor = True
        '
        'frmNastaveniaSpecPripl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(726, 174)
        Me.Controls.Add(Me.chkZnizitMzZv)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eCasDo)
        Me.Controls.Add(Me.eCasOd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Name = "frmNastaveniaSpecPripl"
        Me.Text = "Špeciálny príplatok"
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eCasOd, 0)
        Me.Controls.SetChildIndex(Me.eCasDo, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.chkZnizitMzZv, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
