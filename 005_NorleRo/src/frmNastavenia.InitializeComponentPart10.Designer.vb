Imports System.ComponentModel
Imports CalriTro
Imports ControlLib
Partial Public Class frmNastavenia
    Inherits NorleRo.AfrmOkZrusit

#Region "Windows Form Designer generated code"

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart10()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNastavenia))
        '
        'eStrListkyOdprCas
        '
        Me.eStrListkyOdprCas.FillTime = New Date(CType(0, Long))
        Me.eStrListkyOdprCas.KodInt1 = 0
        Me.eStrListkyOdprCas.KodInt2 = 0
        Me.eStrListkyOdprCas.KodString1 = Nothing
        Me.eStrListkyOdprCas.Location = New System.Drawing.Point(211, 38)
        Me.eStrListkyOdprCas.Name = "eStrListkyOdprCas"
        Me.eStrListkyOdprCas.PomTime = New Date(CType(0, Long))
        Me.eStrListkyOdprCas.Size = New System.Drawing.Size(84, 22)
        Me.eStrListkyOdprCas.TabIndex = 5
        Me.eStrListkyOdprCas.TimeValue = New Date(CType(0, Long))
        '
        'Label141
        '
        Me.Label141.Location = New System.Drawing.Point(301, 88)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(176, 22)
        Me.Label141.TabIndex = 67
        Me.Label141.Text = "2 stravné lístky"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkStravneListky
        '
        Me.chkStravneListky.Location = New System.Drawing.Point(19, 14)
        Me.chkStravneListky.Name = "chkStravneListky"
        Me.chkStravneListky.Size = New System.Drawing.Size(504, 26)
        Me.chkStravneListky.TabIndex = 3
        Me.chkStravneListky.Text = "Automatické vyhodnocovanie a tlač stravných listkov"
        '
        'ePrerusStrSys
        '
        Me.ePrerusStrSys.AcceptableChars = Nothing
        Me.ePrerusStrSys.Caption = ""
        Me.ePrerusStrSys.DecimalPlaces = 0
        Me.ePrerusStrSys.EnableEdit = True
        Me.ePrerusStrSys.EnableNegativeValue = False
        Me.ePrerusStrSys.IntPlaces = 0
        Me.ePrerusStrSys.KeepEnabledSelectBox = False
        Me.ePrerusStrSys.KodDouble = 0.0R
        Me.ePrerusStrSys.KodInt1 = 0
        Me.ePrerusStrSys.KodInt2 = 0
        Me.ePrerusStrSys.KodString1 = Nothing
        Me.ePrerusStrSys.KodString2 = Nothing
        Me.ePrerusStrSys.Location = New System.Drawing.Point(279, 265)
        Me.ePrerusStrSys.MultiLine = False
        Me.ePrerusStrSys.Name = "ePrerusStrSys"
        Me.ePrerusStrSys.NumericValue = False
        Me.ePrerusStrSys.Size = New System.Drawing.Size(96, 24)
        Me.ePrerusStrSys.TabIndex = 63
        Me.ePrerusStrSys.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusStrSys.tbText = ""
        Me.ePrerusStrSys.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusStrSys.TextBoxMaxLength = 32767
        Me.ePrerusStrSys.TextBoxWidth = 0
        Me.ePrerusStrSys.TypeCombo = False
        Me.ePrerusStrSys.Upper1Char = False
        Me.ePrerusStrSys.UpperChars = False
        Me.ePrerusStrSys.VisibleCaption = False
        Me.ePrerusStrSys.VisibleSelectBox = True
        '
        'eStrListkyFondCas
        '
        Me.eStrListkyFondCas.ButtonDeleteVisible = False
        Me.eStrListkyFondCas.ButtonFullVisible = False
        Me.eStrListkyFondCas.Enable2400 = False
        Me.eStrListkyFondCas.EnableEdit = True
        Me.eStrListkyFondCas.FillTime = New Date(CType(0, Long))
        Me.eStrListkyFondCas.KodInt1 = 0
        Me.eStrListkyFondCas.KodInt2 = 0
        Me.eStrListkyFondCas.KodString1 = Nothing
        Me.eStrListkyFondCas.Location = New System.Drawing.Point(211, 64)
        Me.eStrListkyFondCas.Name = "eStrListkyFondCas"
        Me.eStrListkyFondCas.PomTime = New Date(CType(0, Long))
        Me.eStrListkyFondCas.Size = New System.Drawing.Size(84, 22)
        Me.eStrListkyFondCas.TabIndex = 7
        Me.eStrListkyFondCas.TimeValue = New Date(CType(0, Long))
        '
        'chkStrListkyFondOp
        '
        Me.chkStrListkyFondOp.Location = New System.Drawing.Point(43, 62)
        Me.chkStrListkyFondOp.Name = "chkStrListkyFondOp"
        Me.chkStrListkyFondOp.Size = New System.Drawing.Size(184, 26)
        Me.chkStrListkyFondOp.TabIndex = 6
        Me.chkStrListkyFondOp.Text = "Pri dennom fonde >="
        '
        'Label123
        '
        Me.Label123.Location = New System.Drawing.Point(18, 265)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(256, 20)
        Me.Label123.TabIndex = 62
        Me.Label123.Text = "Vyhodnocovať počet odobranej stravy v prerušení"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label120
        '
        Me.Label120.Location = New System.Drawing.Point(331, 38)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(176, 22)
        Me.Label120.TabIndex = 9
        Me.Label120.Text = "Odpočítať trvanie prerušení"
        Me.Label120.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eStrListkyOdpr2Cas
        '
        Me.eStrListkyOdpr2Cas.ButtonDeleteVisible = False
        Me.eStrListkyOdpr2Cas.ButtonFullVisible = False
        Me.eStrListkyOdpr2Cas.Enable2400 = False
        Me.eStrListkyOdpr2Cas.EnableEdit = True
        Me.eStrListkyOdpr2Cas.FillTime = New Date(CType(0, Long))
        Me.eStrListkyOdpr2Cas.KodInt1 = 0
        Me.eStrListkyOdpr2Cas.KodInt2 = 0
        Me.eStrListkyOdpr2Cas.KodString1 = Nothing
        Me.eStrListkyOdpr2Cas.Location = New System.Drawing.Point(211, 89)
        Me.eStrListkyOdpr2Cas.Name = "eStrListkyOdpr2Cas"
        Me.eStrListkyOdpr2Cas.PomTime = New Date(CType(0, Long))
        Me.eStrListkyOdpr2Cas.Size = New System.Drawing.Size(84, 22)
        Me.eStrListkyOdpr2Cas.TabIndex = 66
        Me.eStrListkyOdpr2Cas.TimeValue = New Date(CType(0, Long))
        '
        'chkStrListkyOdpr2Op
        '
        Me.chkStrListkyOdpr2Op.Location = New System.Drawing.Point(43, 88)
        Me.chkStrListkyOdpr2Op.Name = "chkStrListkyOdpr2Op"
        Me.chkStrListkyOdpr2Op.Size = New System.Drawing.Size(184, 26)
        Me.chkStrListkyOdpr2Op.TabIndex = 65
        Me.chkStrListkyOdpr2Op.Text = "Pri odpracovaní >="
        '
        'chkStrListkyOdprOp
        '
        Me.chkStrListkyOdprOp.Location = New System.Drawing.Point(43, 36)
        Me.chkStrListkyOdprOp.Name = "chkStrListkyOdprOp"
        Me.chkStrListkyOdprOp.Size = New System.Drawing.Size(184, 26)
        Me.chkStrListkyOdprOp.TabIndex = 4
        Me.chkStrListkyOdprOp.Text = "Pri odpracovaní >="
        '
        'ePrerusPrechod
        '
        Me.ePrerusPrechod.Caption = ""
        Me.ePrerusPrechod.DecimalPlaces = 0
        Me.ePrerusPrechod.EnableEdit = True
        Me.ePrerusPrechod.EnableNegativeValue = False
        Me.ePrerusPrechod.IntPlaces = 0
        Me.ePrerusPrechod.KeepEnabledSelectBox = False
        Me.ePrerusPrechod.KodDouble = 0.0R
        Me.ePrerusPrechod.KodInt1 = 0
        Me.ePrerusPrechod.KodInt2 = 0
        Me.ePrerusPrechod.KodString1 = Nothing
        Me.ePrerusPrechod.KodString2 = Nothing
        Me.ePrerusPrechod.Location = New System.Drawing.Point(279, 233)
        Me.ePrerusPrechod.MultiLine = False
        Me.ePrerusPrechod.Name = "ePrerusPrechod"
        Me.ePrerusPrechod.NumericValue = False
        Me.ePrerusPrechod.Size = New System.Drawing.Size(272, 26)
        Me.ePrerusPrechod.TabIndex = 2
        Me.ePrerusPrechod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusPrechod.tbText = ""
        Me.ePrerusPrechod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusPrechod.TextBoxMaxLength = 100
        Me.ePrerusPrechod.TextBoxWidth = 0
        Me.ePrerusPrechod.TypeCombo = False
        Me.ePrerusPrechod.Upper1Char = False
        Me.ePrerusPrechod.UpperChars = False
        Me.ePrerusPrechod.VisibleCaption = False
        Me.ePrerusPrechod.VisibleSelectBox = True
        '
        'Label115
        '
        Me.Label115.Location = New System.Drawing.Point(20, 233)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(256, 22)
        Me.Label115.TabIndex = 1
        Me.Label115.Text = "Vyhodnocovať počet prerušení typu Prechod"
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSledNadcasPp
        '
        Me.chkSledNadcasPp.Location = New System.Drawing.Point(811, 12)
        Me.chkSledNadcasPp.Name = "chkSledNadcasPp"
        Me.chkSledNadcasPp.Size = New System.Drawing.Size(192, 20)
        Me.chkSledNadcasPp.TabIndex = 39
        Me.chkSledNadcasPp.Text = "Vyhodnotenie nadčasu počas intervalu pre popoludňajší príplatok pevnej pracovnej " &
    "doby"
        Me.chkSledNadcasPp.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        '
        'imgAnoNie
        '
        Me.imgAnoNie.ImageStream = CType(resources.GetObject("imgAnoNie.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgAnoNie.TransparentColor = System.Drawing.Color.Transparent
        Me.imgAnoNie.Images.SetKeyName(0, "")
        Me.imgAnoNie.Images.SetKeyName(1, "")
        '
        'frmNastavenia
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(884, 626)
        Me.Controls.Add(Me.chkSledNadcasPp)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmNastavenia"
        Me.Text = "Nastavenia"
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.Controls.SetChildIndex(Me.chkSledNadcasPp, 0)
        Me.TabControl1.ResumeLayout(False)
        Me.TabApp.ResumeLayout(False)
        Me.TabApp.PerformLayout()
        Me.TabRoz1.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.TabRoz2.ResumeLayout(False)
        Me.TabRoz3.ResumeLayout(False)
        Me.TabRoz4.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.TabRoz5.ResumeLayout(False)
        Me.GroupBox31.ResumeLayout(False)
        Me.TabRoz6.ResumeLayout(False)
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.TabRoz7.ResumeLayout(False)
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox38.ResumeLayout(False)
        Me.GroupBox37.ResumeLayout(False)
        Me.TabRoz8.ResumeLayout(False)
        Me.GroupBox44.ResumeLayout(False)
        Me.TabDoch.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.TabParamPD.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.TabPrava.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.grVedCis.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.TabParamPK.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.TabParamPK2.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.TabTrans.ResumeLayout(False)
        Me.TabTrans.PerformLayout()
        Me.TabCDPD.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.TabPaM.ResumeLayout(False)
        Me.TabSubPAM.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnlPAMmain.ResumeLayout(False)
        Me.pnlPAM.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabExcel.ResumeLayout(False)
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        CType(Me.numExcFontV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox20.ResumeLayout(False)
        CType(Me.numExcelPocDesM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTlac.ResumeLayout(False)
        Me.TabSubTZ.ResumeLayout(False)
        Me.TabSubTZ0.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabSubTZ1.ResumeLayout(False)
        Me.TabSubTZ1.PerformLayout()
        CType(Me.picNahlad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.grTlac1FP.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.TabSubTZ2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.TabEmail.ResumeLayout(False)
        Me.TabSubEmail.ResumeLayout(False)
        Me.tabSubEmailLoc.ResumeLayout(False)
        Me.tabSubEmailLoc.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.tabSubEmailSys.ResumeLayout(False)
        Me.GroupBox41.ResumeLayout(False)
        Me.GroupBox41.PerformLayout()
        Me.GroupBox42.ResumeLayout(False)
        Me.GroupBox42.PerformLayout()
        Me.tabSubEmailNastav.ResumeLayout(False)
        Me.GroupBox43.ResumeLayout(False)
        Me.TabZobraz1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tabZobr1.ResumeLayout(False)
        Me.tabZobr1.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.tabZobr7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.tabZobr2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tabZobr3.ResumeLayout(False)
        Me.GroupBox40.ResumeLayout(False)
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.tabZobr5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tabZobr4.ResumeLayout(False)
        Me.GroupBox29.ResumeLayout(False)
        Me.tabZobr6.ResumeLayout(False)
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        Me.tabZobr8.ResumeLayout(False)
        Me.tabZobr8.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabEmul.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.TabSpr.ResumeLayout(False)
        Me.TabSpr.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.TabSpr2.ResumeLayout(False)
        Me.TabSpr2.PerformLayout()
        Me.GroupBox36.ResumeLayout(False)
        Me.TabSZ.ResumeLayout(False)
        Me.TabStrListky.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
