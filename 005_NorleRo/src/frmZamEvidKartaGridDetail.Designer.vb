<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamEvidKartaGridDetail
    Inherits AfrmOkZrusit

    'Uvolnuje prostriedky po tom, cim form spadne z plochy
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblOC As System.Windows.Forms.Label
    Friend WithEvents eHodnota1 As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ePoznamka As ControlLib.netEditBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZamEvidKartaGridDetail))
        Me.lblOC = New System.Windows.Forms.Label
        Me.eHodnota1 = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ePoznamka = New ControlLib.netEditBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboPolozka = New System.Windows.Forms.ComboBox
        Me.eHodnota2 = New ControlLib.netEditBox
        Me.lblTextHodn = New System.Windows.Forms.Label
        Me.eObdobie = New ControlLib.netObdobie
        Me.cmdSubor = New System.Windows.Forms.Button
        Me.lblSubor = New System.Windows.Forms.Label
        Me.eSubor = New ControlLib.netEditBox
        Me.cmdFileSave = New System.Windows.Forms.Button
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboDruh = New System.Windows.Forms.ComboBox
        Me.lblDruh = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblOC
        '
        Me.lblOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOC.Location = New System.Drawing.Point(20, 36)
        Me.lblOC.Name = "lblOC"
        Me.lblOC.Size = New System.Drawing.Size(96, 20)
        Me.lblOC.TabIndex = 212
        Me.lblOC.Text = "Položka"
        Me.lblOC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eHodnota1
        '
        Me.eHodnota1.AcceptableChars = Nothing
        Me.eHodnota1.Caption = ""
        Me.eHodnota1.DecimalPlaces = 0
        Me.eHodnota1.EnableEdit = True
        Me.eHodnota1.EnableNegativeValue = False
        Me.eHodnota1.IntPlaces = 0
        Me.eHodnota1.KeepEnabledSelectBox = False
        Me.eHodnota1.KodDouble = 0
        Me.eHodnota1.KodInt1 = 0
        Me.eHodnota1.KodInt2 = 0
        Me.eHodnota1.KodString1 = Nothing
        Me.eHodnota1.KodString2 = Nothing
        Me.eHodnota1.Location = New System.Drawing.Point(116, 69)
        Me.eHodnota1.MultiLine = False
        Me.eHodnota1.Name = "eHodnota1"
        Me.eHodnota1.NumericValue = False
        Me.eHodnota1.Size = New System.Drawing.Size(226, 20)
        Me.eHodnota1.TabIndex = 1
        Me.eHodnota1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHodnota1.tbText = ""
        Me.eHodnota1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHodnota1.TextBoxMaxLength = 1000
        Me.eHodnota1.TextBoxWidth = 0
        Me.eHodnota1.TypeCombo = False
        Me.eHodnota1.Upper1Char = False
        Me.eHodnota1.UpperChars = False
        Me.eHodnota1.VisibleCaption = False
        Me.eHodnota1.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 214
        Me.Label1.Text = "Hodnota"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 216
        Me.Label2.Text = "Obdobie"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoznamka
        '
        Me.ePoznamka.Caption = ""
        Me.ePoznamka.DecimalPlaces = 0
        Me.ePoznamka.EnableEdit = True
        Me.ePoznamka.EnableNegativeValue = False
        Me.ePoznamka.IntPlaces = 0
        Me.ePoznamka.KeepEnabledSelectBox = False
        Me.ePoznamka.KodDouble = 0
        Me.ePoznamka.KodInt1 = 0
        Me.ePoznamka.KodInt2 = 0
        Me.ePoznamka.KodString1 = Nothing
        Me.ePoznamka.KodString2 = Nothing
        Me.ePoznamka.Location = New System.Drawing.Point(116, 159)
        Me.ePoznamka.MultiLine = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.NumericValue = False
        Me.ePoznamka.Size = New System.Drawing.Size(402, 79)
        Me.ePoznamka.TabIndex = 4
        Me.ePoznamka.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamka.tbText = ""
        Me.ePoznamka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamka.TextBoxMaxLength = 1000
        Me.ePoznamka.TextBoxWidth = 0
        Me.ePoznamka.TypeCombo = False
        Me.ePoznamka.Upper1Char = False
        Me.ePoznamka.UpperChars = False
        Me.ePoznamka.VisibleCaption = False
        Me.ePoznamka.VisibleSelectBox = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 20)
        Me.Label3.TabIndex = 218
        Me.Label3.Text = "Poznámka"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPolozka
        '
        Me.cboPolozka.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPolozka.FormattingEnabled = True
        Me.cboPolozka.Location = New System.Drawing.Point(116, 38)
        Me.cboPolozka.Name = "cboPolozka"
        Me.cboPolozka.Size = New System.Drawing.Size(402, 21)
        Me.cboPolozka.TabIndex = 0
        '
        'eHodnota2
        '
        Me.eHodnota2.Caption = ""
        Me.eHodnota2.DecimalPlaces = 0
        Me.eHodnota2.EnableEdit = True
        Me.eHodnota2.EnableNegativeValue = False
        Me.eHodnota2.IntPlaces = 0
        Me.eHodnota2.KeepEnabledSelectBox = False
        Me.eHodnota2.KodDouble = 0
        Me.eHodnota2.KodInt1 = 0
        Me.eHodnota2.KodInt2 = 0
        Me.eHodnota2.KodString1 = Nothing
        Me.eHodnota2.KodString2 = Nothing
        Me.eHodnota2.Location = New System.Drawing.Point(116, 93)
        Me.eHodnota2.MultiLine = False
        Me.eHodnota2.Name = "eHodnota2"
        Me.eHodnota2.NumericValue = False
        Me.eHodnota2.Size = New System.Drawing.Size(226, 20)
        Me.eHodnota2.TabIndex = 2
        Me.eHodnota2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHodnota2.tbText = ""
        Me.eHodnota2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHodnota2.TextBoxMaxLength = 1000
        Me.eHodnota2.TextBoxWidth = 0
        Me.eHodnota2.TypeCombo = False
        Me.eHodnota2.Upper1Char = False
        Me.eHodnota2.UpperChars = False
        Me.eHodnota2.VisibleCaption = False
        Me.eHodnota2.VisibleSelectBox = False
        '
        'lblTextHodn
        '
        Me.lblTextHodn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTextHodn.Location = New System.Drawing.Point(348, 62)
        Me.lblTextHodn.Name = "lblTextHodn"
        Me.lblTextHodn.Size = New System.Drawing.Size(170, 20)
        Me.lblTextHodn.TabIndex = 219
        Me.lblTextHodn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobie
        '
        Me.eObdobie.Location = New System.Drawing.Point(116, 119)
        Me.eObdobie.Name = "eObdobie"
        Me.eObdobie.Size = New System.Drawing.Size(252, 22)
        Me.eObdobie.TabIndex = 220
        '
        'cmdSubor
        '
        Me.cmdSubor.Image = CType(resources.GetObject("cmdSubor.Image"), System.Drawing.Image)
        Me.cmdSubor.Location = New System.Drawing.Point(494, 244)
        Me.cmdSubor.Name = "cmdSubor"
        Me.cmdSubor.Size = New System.Drawing.Size(24, 20)
        Me.cmdSubor.TabIndex = 223
        '
        'lblSubor
        '
        Me.lblSubor.Location = New System.Drawing.Point(20, 244)
        Me.lblSubor.Name = "lblSubor"
        Me.lblSubor.Size = New System.Drawing.Size(200, 20)
        Me.lblSubor.TabIndex = 222
        Me.lblSubor.Text = "Súbor"
        Me.lblSubor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSubor
        '
        Me.eSubor.AcceptableChars = Nothing
        Me.eSubor.Caption = ""
        Me.eSubor.DecimalPlaces = 0
        Me.eSubor.EnableEdit = True
        Me.eSubor.EnableNegativeValue = False
        Me.eSubor.IntPlaces = 0
        Me.eSubor.KeepEnabledSelectBox = False
        Me.eSubor.KodDouble = 0
        Me.eSubor.KodInt1 = 0
        Me.eSubor.KodInt2 = 0
        Me.eSubor.KodString1 = Nothing
        Me.eSubor.KodString2 = Nothing
        Me.eSubor.Location = New System.Drawing.Point(116, 244)
        Me.eSubor.MultiLine = False
        Me.eSubor.Name = "eSubor"
        Me.eSubor.NumericValue = False
        Me.eSubor.Size = New System.Drawing.Size(372, 20)
        Me.eSubor.TabIndex = 224
        Me.eSubor.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSubor.tbText = ""
        Me.eSubor.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSubor.TextBoxMaxLength = 1000
        Me.eSubor.TextBoxWidth = 0
        Me.eSubor.TypeCombo = False
        Me.eSubor.Upper1Char = False
        Me.eSubor.UpperChars = False
        Me.eSubor.VisibleCaption = False
        Me.eSubor.VisibleSelectBox = False
        '
        'cmdFileSave
        '
        Me.cmdFileSave.Location = New System.Drawing.Point(527, 244)
        Me.cmdFileSave.Name = "cmdFileSave"
        Me.cmdFileSave.Size = New System.Drawing.Size(103, 20)
        Me.cmdFileSave.TabIndex = 225
        Me.cmdFileSave.Text = "Uložiť na disk"
        Me.cmdFileSave.UseVisualStyleBackColor = True
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(23, 320)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(615, 253)
        Me.netBrowseDetail1.TabIndex = 228
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 297)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 20)
        Me.Label4.TabIndex = 229
        Me.Label4.Text = "Zaevidovať hromadne pre:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDruh
        '
        Me.cboDruh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDruh.FormattingEnabled = True
        Me.cboDruh.Location = New System.Drawing.Point(116, 12)
        Me.cboDruh.Name = "cboDruh"
        Me.cboDruh.Size = New System.Drawing.Size(402, 21)
        Me.cboDruh.TabIndex = 230
        Me.cboDruh.Visible = False
        '
        'lblDruh
        '
        Me.lblDruh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDruh.Location = New System.Drawing.Point(20, 10)
        Me.lblDruh.Name = "lblDruh"
        Me.lblDruh.Size = New System.Drawing.Size(96, 20)
        Me.lblDruh.TabIndex = 231
        Me.lblDruh.Text = "Druh"
        Me.lblDruh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDruh.Visible = False
        '
        'frmZamEvidKartaGridDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(740, 302)
        Me.Controls.Add(Me.cboDruh)
        Me.Controls.Add(Me.lblDruh)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.cmdFileSave)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.cmdSubor)
        Me.Controls.Add(Me.lblSubor)
        Me.Controls.Add(Me.eObdobie)
        Me.Controls.Add(Me.lblTextHodn)
        Me.Controls.Add(Me.eHodnota2)
        Me.Controls.Add(Me.cboPolozka)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eHodnota1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblOC)
        Me.Name = "frmZamEvidKartaGridDetail"
        Me.Text = "Evidenčná položka"
        Me.Controls.SetChildIndex(Me.lblOC, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eHodnota1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.ePoznamka, 0)
        Me.Controls.SetChildIndex(Me.cboPolozka, 0)
        Me.Controls.SetChildIndex(Me.eHodnota2, 0)
        Me.Controls.SetChildIndex(Me.lblTextHodn, 0)
        Me.Controls.SetChildIndex(Me.eObdobie, 0)
        Me.Controls.SetChildIndex(Me.lblSubor, 0)
        Me.Controls.SetChildIndex(Me.cmdSubor, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.cmdFileSave, 0)
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.lblDruh, 0)
        Me.Controls.SetChildIndex(Me.cboDruh, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboPolozka As System.Windows.Forms.ComboBox
    Friend WithEvents eHodnota2 As ControlLib.netEditBox
    Friend WithEvents lblTextHodn As System.Windows.Forms.Label
    Friend WithEvents eObdobie As ControlLib.netObdobie
    Friend WithEvents cmdSubor As System.Windows.Forms.Button
    Friend WithEvents lblSubor As System.Windows.Forms.Label
    Friend WithEvents eSubor As ControlLib.netEditBox
    Friend WithEvents cmdFileSave As System.Windows.Forms.Button
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboDruh As System.Windows.Forms.ComboBox
    Friend WithEvents lblDruh As System.Windows.Forms.Label
End Class
