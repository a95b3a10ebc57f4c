<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class netObdobie
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLomitko = New System.Windows.Forms.Label()
        Me.lblPomlcka = New System.Windows.Forms.Label()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.eIne = New ControlLib.netEditBox()
        Me.eRok = New ControlLib.netEditBox()
        Me.eDatum2 = New ControlLib.netDateBox()
        Me.eDatum1 = New ControlLib.netDateBox()
        Me.SuspendLayout()
        '
        'lblLomitko
        '
        Me.lblLomitko.Location = New System.Drawing.Point(48, 0)
        Me.lblLomitko.Name = "lblLomitko"
        Me.lblLomitko.Size = New System.Drawing.Size(10, 21)
        Me.lblLomitko.TabIndex = 3
        Me.lblLomitko.Text = "/"
        Me.lblLomitko.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLomitko.Visible = False
        '
        'lblPomlcka
        '
        Me.lblPomlcka.Location = New System.Drawing.Point(114, 30)
        Me.lblPomlcka.Name = "lblPomlcka"
        Me.lblPomlcka.Size = New System.Drawing.Size(12, 21)
        Me.lblPomlcka.TabIndex = 4
        Me.lblPomlcka.Text = "-"
        Me.lblPomlcka.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPomlcka.Visible = False
        '
        'cbo2
        '
        Me.cbo2.DropDownHeight = 180
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.IntegralHeight = False
        Me.cbo2.Location = New System.Drawing.Point(64, 0)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(58, 21)
        Me.cbo2.TabIndex = 5
        Me.cbo2.Visible = False
        '
        'eIne
        '
        Me.eIne.AcceptableChars = Nothing
        Me.eIne.Caption = ""
        Me.eIne.DecimalPlaces = 0
        Me.eIne.EnableEdit = True
        Me.eIne.EnableNegativeValue = False
        Me.eIne.IntPlaces = 4
        Me.eIne.KeepEnabledSelectBox = False
        Me.eIne.KodDouble = 0R
        Me.eIne.KodInt1 = 0
        Me.eIne.KodInt2 = 0
        Me.eIne.KodString1 = Nothing
        Me.eIne.KodString2 = Nothing
        Me.eIne.Location = New System.Drawing.Point(0, 55)
        Me.eIne.MultiLine = False
        Me.eIne.Name = "eIne"
        Me.eIne.NumericValue = False
        Me.eIne.Size = New System.Drawing.Size(240, 24)
        Me.eIne.TabIndex = 6
        Me.eIne.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eIne.tbText = ""
        Me.eIne.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eIne.TextBoxMaxLength = 50
        Me.eIne.TextBoxWidth = 40
        Me.eIne.TypeCombo = False
        Me.eIne.Upper1Char = False
        Me.eIne.UpperChars = False
        Me.eIne.Visible = False
        Me.eIne.VisibleCaption = False
        Me.eIne.VisibleSelectBox = False
        '
        'eRok
        '
        Me.eRok.Caption = ""
        Me.eRok.DecimalPlaces = 0
        Me.eRok.EnableEdit = True
        Me.eRok.EnableNegativeValue = False
        Me.eRok.IntPlaces = 4
        Me.eRok.KeepEnabledSelectBox = False
        Me.eRok.KodDouble = 0R
        Me.eRok.KodInt1 = 0
        Me.eRok.KodInt2 = 0
        Me.eRok.KodString1 = Nothing
        Me.eRok.KodString2 = Nothing
        Me.eRok.Location = New System.Drawing.Point(0, 0)
        Me.eRok.MultiLine = False
        Me.eRok.Name = "eRok"
        Me.eRok.NumericValue = True
        Me.eRok.Size = New System.Drawing.Size(42, 24)
        Me.eRok.TabIndex = 2
        Me.eRok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eRok.tbText = ""
        Me.eRok.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eRok.TextBoxMaxLength = 4
        Me.eRok.TextBoxWidth = 40
        Me.eRok.TypeCombo = False
        Me.eRok.Upper1Char = False
        Me.eRok.UpperChars = False
        Me.eRok.Visible = False
        Me.eRok.VisibleCaption = False
        Me.eRok.VisibleSelectBox = False
        '
        'eDatum2
        '
        Me.eDatum2.DateValue = New Date(CType(0, Long))
        Me.eDatum2.EnableEdit = True
        Me.eDatum2.Location = New System.Drawing.Point(130, 30)
        Me.eDatum2.Name = "eDatum2"
        Me.eDatum2.ShowNavig = True
        Me.eDatum2.Size = New System.Drawing.Size(110, 21)
        Me.eDatum2.TabIndex = 1
        Me.eDatum2.Visible = False
        '
        'eDatum1
        '
        Me.eDatum1.DateValue = New Date(CType(0, Long))
        Me.eDatum1.EnableEdit = True
        Me.eDatum1.Location = New System.Drawing.Point(0, 30)
        Me.eDatum1.Name = "eDatum1"
        Me.eDatum1.ShowNavig = True
        Me.eDatum1.Size = New System.Drawing.Size(110, 21)
        Me.eDatum1.TabIndex = 0
        Me.eDatum1.Visible = False
        '
        'netObdobie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.eIne)
        Me.Controls.Add(Me.cbo2)
        Me.Controls.Add(Me.lblPomlcka)
        Me.Controls.Add(Me.lblLomitko)
        Me.Controls.Add(Me.eRok)
        Me.Controls.Add(Me.eDatum2)
        Me.Controls.Add(Me.eDatum1)
        Me.Name = "netObdobie"
        Me.Size = New System.Drawing.Size(252, 22)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents eDatum1 As ControlLib.netDateBox
    Friend WithEvents eDatum2 As ControlLib.netDateBox
    Friend WithEvents eRok As ControlLib.netEditBox
    Friend WithEvents lblLomitko As System.Windows.Forms.Label
    Friend WithEvents lblPomlcka As Label
    Friend WithEvents cbo2 As ComboBox
    Friend WithEvents eIne As ControlLib.netEditBox
End Class
