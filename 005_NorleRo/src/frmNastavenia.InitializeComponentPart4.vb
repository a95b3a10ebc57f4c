Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNastavenia))
        Me.eRozsPrerusZoznam.KeepEnabledSelectBox = False
        Me.eRozsPrerusZoznam.KodDouble = 0
        Me.eRozsPrerusZoznam.KodInt1 = 0
        Me.eRozsPrerusZoznam.KodInt2 = 0
        Me.eRozsPrerusZoznam.KodString1 = Nothing
        Me.eRozsPrerusZoznam.KodString2 = Nothing
        Me.eRozsPrerusZoznam.Location = New System.Drawing.Point(251, 20)
        Me.eRozsPrerusZoznam.MultiLine = False
        Me.eRozsPrerusZoznam.Name = "eRozsPrerusZoznam"
        Me.eRozsPrerusZoznam.NumericValue = False
        Me.eRozsPrerusZoznam.Size = New System.Drawing.Size(483, 24)
        Me.eRozsPrerusZoznam.TabIndex = 66
        Me.eRozsPrerusZoznam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eRozsPrerusZoznam.tbText = ""
        Me.eRozsPrerusZoznam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eRozsPrerusZoznam.TextBoxMaxLength = 100
        Me.eRozsPrerusZoznam.TextBoxWidth = 0
        Me.eRozsPrerusZoznam.TypeCombo = False
        Me.eRozsPrerusZoznam.Upper1Char = False
        Me.eRozsPrerusZoznam.UpperChars = False
        Me.eRozsPrerusZoznam.VisibleCaption = False
        Me.eRozsPrerusZoznam.VisibleSelectBox = True
        '
        'Label180
        '
        Me.Label180.Location = New System.Drawing.Point(14, 20)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(262, 20)
        Me.Label180.TabIndex = 65
        Me.Label180.Text = "Zoznam prerušení pre rozšírené spracovanie"
        Me.Label180.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabDoch
        '
        Me.TabDoch.Controls.Add(Me.ePrestTolInt)
        Me.TabDoch.Controls.Add(Me.chkPrestTolPar)
        Me.TabDoch.Controls.Add(Me.chkPrestVzdyCela)
        Me.TabDoch.Controls.Add(Me.ePrestPriCD)
        Me.TabDoch.Controls.Add(Me.Label124)
        Me.TabDoch.Controls.Add(Me.chkPrestAkoSukr)
        Me.TabDoch.Controls.Add(Me.ePrestKratsiInt)
        Me.TabDoch.Controls.Add(Me.chkPrestKratsiPar)
        Me.TabDoch.Controls.Add(Me.GroupBox12)
        Me.TabDoch.Location = New System.Drawing.Point(4, 58)
        Me.TabDoch.Name = "TabDoch"
        Me.TabDoch.Size = New System.Drawing.Size(775, 550)
        Me.TabDoch.TabIndex = 3
        Me.TabDoch.Text = "Povinná prestávka"
        '
        'ePrestTolInt
        '
        Me.ePrestTolInt.ButtonDeleteVisible = False
        Me.ePrestTolInt.ButtonFullVisible = False
        Me.ePrestTolInt.Enable2400 = False
        Me.ePrestTolInt.EnableEdit = True
        Me.ePrestTolInt.FillTime = New Date(CType(0, Long))
        Me.ePrestTolInt.KodInt1 = 0
        Me.ePrestTolInt.KodInt2 = 0
        Me.ePrestTolInt.KodString1 = Nothing
        Me.ePrestTolInt.Location = New System.Drawing.Point(520, 394)
        Me.ePrestTolInt.Name = "ePrestTolInt"
        Me.ePrestTolInt.PomTime = New Date(CType(0, Long))
        Me.ePrestTolInt.Size = New System.Drawing.Size(84, 20)
        Me.ePrestTolInt.TabIndex = 43
        Me.ePrestTolInt.TimeValue = New Date(CType(0, Long))
        '
        'chkPrestTolPar
        '
        Me.chkPrestTolPar.Location = New System.Drawing.Point(16, 394)
        Me.chkPrestTolPar.Name = "chkPrestTolPar"
        Me.chkPrestTolPar.Size = New System.Drawing.Size(496, 20)
        Me.chkPrestTolPar.TabIndex = 42
        Me.chkPrestTolPar.Text = "Tolerancia čerpania dlhšej povinnej prestávky maximálne v trvaní"
        '
        'chkPrestVzdyCela
        '
        Me.chkPrestVzdyCela.Location = New System.Drawing.Point(16, 368)
        Me.chkPrestVzdyCela.Name = "chkPrestVzdyCela"
        Me.chkPrestVzdyCela.Size = New System.Drawing.Size(496, 20)
        Me.chkPrestVzdyCela.TabIndex = 41
        Me.chkPrestVzdyCela.Text = "Vždy vyhodnotiť povinnú prestávku v trvaní podľa parametra na pracovnej dobe"
        '
        'ePrestPriCD
        '
        Me.ePrestPriCD.AcceptableChars = Nothing
        Me.ePrestPriCD.Caption = ""
        Me.ePrestPriCD.DecimalPlaces = 0
        Me.ePrestPriCD.EnableEdit = True
        Me.ePrestPriCD.EnableNegativeValue = False
        Me.ePrestPriCD.IntPlaces = 0
        Me.ePrestPriCD.KeepEnabledSelectBox = False
        Me.ePrestPriCD.KodDouble = 0
        Me.ePrestPriCD.KodInt1 = 0
        Me.ePrestPriCD.KodInt2 = 0
        Me.ePrestPriCD.KodString1 = Nothing
        Me.ePrestPriCD.KodString2 = Nothing
        Me.ePrestPriCD.Location = New System.Drawing.Point(456, 344)
        Me.ePrestPriCD.MultiLine = False
        Me.ePrestPriCD.Name = "ePrestPriCD"
        Me.ePrestPriCD.NumericValue = False
        Me.ePrestPriCD.Size = New System.Drawing.Size(192, 24)
        Me.ePrestPriCD.TabIndex = 39
        Me.ePrestPriCD.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrestPriCD.tbText = ""
        Me.ePrestPriCD.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrestPriCD.TextBoxMaxLength = 50
        Me.ePrestPriCD.TextBoxWidth = 0
        Me.ePrestPriCD.TypeCombo = False
        Me.ePrestPriCD.Upper1Char = False
        Me.ePrestPriCD.UpperChars = False
        Me.ePrestPriCD.VisibleCaption = False
        Me.ePrestPriCD.VisibleSelectBox = True
        '
        'Label124
        '
        Me.Label124.Location = New System.Drawing.Point(16, 344)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(424, 20)
        Me.Label124.TabIndex = 40
        Me.Label124.Text = "Vyplniť trvanie povinnej prestávky v dennom prehľade pri celodenných prerušeniach"
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrestAkoSukr
        '
        Me.chkPrestAkoSukr.Location = New System.Drawing.Point(16, 320)
        Me.chkPrestAkoSukr.Name = "chkPrestAkoSukr"
        Me.chkPrestAkoSukr.Size = New System.Drawing.Size(496, 20)
        Me.chkPrestAkoSukr.TabIndex = 38
        Me.chkPrestAkoSukr.Text = "Vyhodnotiť povinnú prestávku ako súkromné voľno pri čerpaní mimo jej intervalu"
        '
        'ePrestKratsiInt
        '
        Me.ePrestKratsiInt.ButtonDeleteVisible = False
        Me.ePrestKratsiInt.ButtonFullVisible = False
        Me.ePrestKratsiInt.Enable2400 = False
        Me.ePrestKratsiInt.EnableEdit = True
        Me.ePrestKratsiInt.FillTime = New Date(CType(0, Long))
        Me.ePrestKratsiInt.KodInt1 = 0
        Me.ePrestKratsiInt.KodInt2 = 0
        Me.ePrestKratsiInt.KodString1 = Nothing
        Me.ePrestKratsiInt.Location = New System.Drawing.Point(520, 296)
        Me.ePrestKratsiInt.Name = "ePrestKratsiInt"
        Me.ePrestKratsiInt.PomTime = New Date(CType(0, Long))
        Me.ePrestKratsiInt.Size = New System.Drawing.Size(84, 20)
        Me.ePrestKratsiInt.TabIndex = 37
        Me.ePrestKratsiInt.TimeValue = New Date(CType(0, Long))
        '
        'chkPrestKratsiPar
        '
        Me.chkPrestKratsiPar.Location = New System.Drawing.Point(16, 296)
        Me.chkPrestKratsiPar.Name = "chkPrestKratsiPar"
        Me.chkPrestKratsiPar.Size = New System.Drawing.Size(496, 20)
        Me.chkPrestKratsiPar.TabIndex = 36
        Me.chkPrestKratsiPar.Text = "Nevyhodnotiť skutočné trvanie povinnej prestávky pri trvaní intervalu  kratšom ak" & _
            "o"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.chkPauzaPoAjNahr)
        Me.GroupBox12.Controls.Add(Me.Label103)
        Me.GroupBox12.Controls.Add(Me.Label104)
        Me.GroupBox12.Controls.Add(Me.ePauzaInd2O)
        Me.GroupBox12.Controls.Add(Me.ePauzaInd2T)
        Me.GroupBox12.Controls.Add(Me.chkPauzaInd2)
        Me.GroupBox12.Controls.Add(Me.Label55)
        Me.GroupBox12.Controls.Add(Me.Label54)
        Me.GroupBox12.Controls.Add(Me.ePauzaInd1O)
        Me.GroupBox12.Controls.Add(Me.ePauzaInd1T)
        Me.GroupBox12.Controls.Add(Me.chkPauzaInd1)
        Me.GroupBox12.Controls.Add(Me.Label29)
        Me.GroupBox12.Controls.Add(Me.ePauza2x)
        Me.GroupBox12.Controls.Add(Me.ePauzaPoOdpracovani)
        Me.GroupBox12.Controls.Add(Me.lblPauzaPoOdpr)
        Me.GroupBox12.Controls.Add(Me.chkPauzaAjIneNahr)
        Me.GroupBox12.Controls.Add(Me.chkPauzaAjIneOdprac)
        Me.GroupBox12.Controls.Add(Me.chkPauzaAjIneNeodprac)
        Me.GroupBox12.Controls.Add(Me.chkSkutPauza)
        Me.GroupBox12.Location = New System.Drawing.Point(16, 10)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(744, 278)
        Me.GroupBox12.TabIndex = 30
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Vyhodnotenie povinnej prestávky"
        '
        'chkPauzaPoAjNahr
        '
        Me.chkPauzaPoAjNahr.Location = New System.Drawing.Point(368, 19)
        Me.chkPauzaPoAjNahr.Name = "chkPauzaPoAjNahr"
        Me.chkPauzaPoAjNahr.Size = New System.Drawing.Size(256, 20)
        Me.chkPauzaPoAjNahr.TabIndex = 219
        Me.chkPauzaPoAjNahr.Text = "Započítať aj náhrady"
        '
        'Label103
        '
        Me.Label103.Location = New System.Drawing.Point(496, 239)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(16, 20)
        Me.Label103.TabIndex = 218
        Me.Label103.Text = "O:"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label104
        '
        Me.Label104.Location = New System.Drawing.Point(384, 239)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(16, 20)
        Me.Label104.TabIndex = 217
        Me.Label104.Text = "T:"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePauzaInd2O
        '
        Me.ePauzaInd2O.ButtonDeleteVisible = False
        Me.ePauzaInd2O.ButtonFullVisible = False
        Me.ePauzaInd2O.Enable2400 = False
        Me.ePauzaInd2O.EnableEdit = False
        Me.ePauzaInd2O.FillTime = New Date(CType(0, Long))
        Me.ePauzaInd2O.KodInt1 = 0
        Me.ePauzaInd2O.KodInt2 = 0
        Me.ePauzaInd2O.KodString1 = Nothing
        Me.ePauzaInd2O.Location = New System.Drawing.Point(512, 239)
        Me.ePauzaInd2O.Name = "ePauzaInd2O"
        Me.ePauzaInd2O.PomTime = New Date(CType(0, Long))
        Me.ePauzaInd2O.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaInd2O.TabIndex = 216
        Me.ePauzaInd2O.TabStop = False
        Me.ePauzaInd2O.TimeValue = New Date(CType(0, Long))
        '
        'ePauzaInd2T
        '
        Me.ePauzaInd2T.ButtonDeleteVisible = False
        Me.ePauzaInd2T.ButtonFullVisible = False
        Me.ePauzaInd2T.Enable2400 = False
        Me.ePauzaInd2T.EnableEdit = False
        Me.ePauzaInd2T.FillTime = New Date(CType(0, Long))
        Me.ePauzaInd2T.KodInt1 = 0
        Me.ePauzaInd2T.KodInt2 = 0
        Me.ePauzaInd2T.KodString1 = Nothing
        Me.ePauzaInd2T.Location = New System.Drawing.Point(400, 239)
        Me.ePauzaInd2T.Name = "ePauzaInd2T"
        Me.ePauzaInd2T.PomTime = New Date(CType(0, Long))
        Me.ePauzaInd2T.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaInd2T.TabIndex = 215
        Me.ePauzaInd2T.TabStop = False
        Me.ePauzaInd2T.TimeValue = New Date(CType(0, Long))
        '
        'chkPauzaInd2
        '
        Me.chkPauzaInd2.Location = New System.Drawing.Point(16, 231)
        Me.chkPauzaInd2.Name = "chkPauzaInd2"
        Me.chkPauzaInd2.Size = New System.Drawing.Size(360, 32)
        Me.chkPauzaInd2.TabIndex = 214
        Me.chkPauzaInd2.Text = "Doplnenie povinnej prestávky v trvaní (T) pri pracovných dobách s jedným zadaným " & _
            "intervalom po odpracovaní (O)"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(494, 205)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(16, 20)
        Me.Label55.TabIndex = 213
        Me.Label55.Text = "O:"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(384, 205)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(16, 20)
        Me.Label54.TabIndex = 212
        Me.Label54.Text = "T:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePauzaInd1O
        '
        Me.ePauzaInd1O.ButtonDeleteVisible = False
        Me.ePauzaInd1O.ButtonFullVisible = False
        Me.ePauzaInd1O.Enable2400 = False
        Me.ePauzaInd1O.EnableEdit = False
        Me.ePauzaInd1O.FillTime = New Date(CType(0, Long))
        Me.ePauzaInd1O.KodInt1 = 0
        Me.ePauzaInd1O.KodInt2 = 0
        Me.ePauzaInd1O.KodString1 = Nothing
        Me.ePauzaInd1O.Location = New System.Drawing.Point(512, 205)
        Me.ePauzaInd1O.Name = "ePauzaInd1O"
        Me.ePauzaInd1O.PomTime = New Date(CType(0, Long))
        Me.ePauzaInd1O.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaInd1O.TabIndex = 211
        Me.ePauzaInd1O.TabStop = False
        Me.ePauzaInd1O.TimeValue = New Date(CType(0, Long))
        '
        'ePauzaInd1T
        '
        Me.ePauzaInd1T.ButtonDeleteVisible = False
        Me.ePauzaInd1T.ButtonFullVisible = False
        Me.ePauzaInd1T.Enable2400 = False
        Me.ePauzaInd1T.EnableEdit = False
        Me.ePauzaInd1T.FillTime = New Date(CType(0, Long))
        Me.ePauzaInd1T.KodInt1 = 0
        Me.ePauzaInd1T.KodInt2 = 0
        Me.ePauzaInd1T.KodString1 = Nothing
        Me.ePauzaInd1T.Location = New System.Drawing.Point(400, 205)
        Me.ePauzaInd1T.Name = "ePauzaInd1T"
        Me.ePauzaInd1T.PomTime = New Date(CType(0, Long))
        Me.ePauzaInd1T.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaInd1T.TabIndex = 210
        Me.ePauzaInd1T.TabStop = False
        Me.ePauzaInd1T.TimeValue = New Date(CType(0, Long))
        '
        'chkPauzaInd1
        '
        Me.chkPauzaInd1.Location = New System.Drawing.Point(16, 199)
        Me.chkPauzaInd1.Name = "chkPauzaInd1"
        Me.chkPauzaInd1.Size = New System.Drawing.Size(360, 32)
        Me.chkPauzaInd1.TabIndex = 209
        Me.chkPauzaInd1.Text = "Doplnenie povinnej prestávky v trvaní (T) pri pracovných dobách s jedným zadaným " & _
            "intervalom po odpracovaní (O)"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label29.Location = New System.Drawing.Point(13, 167)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(488, 32)
        Me.Label29.TabIndex = 208
        Me.Label29.Text = "Doplnenie povinnej prestávky v dvojnásobnom trvaní pri pracovných dobách s jedným" & _
            " zadaným intervalom po odpracovaní"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePauza2x
        '
        Me.ePauza2x.ButtonDeleteVisible = False
        Me.ePauza2x.ButtonFullVisible = False
        Me.ePauza2x.Enable2400 = False
        Me.ePauza2x.EnableEdit = True
        Me.ePauza2x.FillTime = New Date(CType(0, Long))
        Me.ePauza2x.KodInt1 = 0
        Me.ePauza2x.KodInt2 = 0
        Me.ePauza2x.KodString1 = Nothing
        Me.ePauza2x.Location = New System.Drawing.Point(512, 173)
        Me.ePauza2x.Name = "ePauza2x"
        Me.ePauza2x.PomTime = New Date(CType(0, Long))
        Me.ePauza2x.Size = New System.Drawing.Size(96, 20)
        Me.ePauza2x.TabIndex = 206
        Me.ePauza2x.TimeValue = New Date(CType(0, Long))
        '
        'ePauzaPoOdpracovani
        '
        Me.ePauzaPoOdpracovani.ButtonDeleteVisible = False
        Me.ePauzaPoOdpracovani.ButtonFullVisible = False
        Me.ePauzaPoOdpracovani.Enable2400 = False
        Me.ePauzaPoOdpracovani.EnableEdit = True
        Me.ePauzaPoOdpracovani.FillTime = New Date(CType(0, Long))
        Me.ePauzaPoOdpracovani.KodInt1 = 0
        Me.ePauzaPoOdpracovani.KodInt2 = 0
        Me.ePauzaPoOdpracovani.KodString1 = Nothing
        Me.ePauzaPoOdpracovani.Location = New System.Drawing.Point(272, 19)
        Me.ePauzaPoOdpracovani.Name = "ePauzaPoOdpracovani"
        Me.ePauzaPoOdpracovani.PomTime = New Date(CType(0, Long))
        Me.ePauzaPoOdpracovani.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaPoOdpracovani.TabIndex = 204
        Me.ePauzaPoOdpracovani.TimeValue = New Date(CType(0, Long))
        '
        'lblPauzaPoOdpr
        '
        Me.lblPauzaPoOdpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaPoOdpr.Location = New System.Drawing.Point(16, 19)
        Me.lblPauzaPoOdpr.Name = "lblPauzaPoOdpr"
        Me.lblPauzaPoOdpr.Size = New System.Drawing.Size(264, 20)
        Me.lblPauzaPoOdpr.TabIndex = 205
        Me.lblPauzaPoOdpr.Text = "Doplnenie povinnej prestávky len po odpracovaní"
        Me.lblPauzaPoOdpr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPauzaAjIneNahr
        '
        Me.chkPauzaAjIneNahr.Location = New System.Drawing.Point(16, 79)
        Me.chkPauzaAjIneNahr.Name = "chkPauzaAjIneNahr"
        Me.chkPauzaAjIneNahr.Size = New System.Drawing.Size(711, 32)
        Me.chkPauzaAjIneNahr.TabIndex = 30
        Me.chkPauzaAjIneNahr.Text = "Vyhodnotiť ako povinnú prestávku aj ostatné prerušenia s príznakom 'Náhrada' so " & _
            "snížením doby ich trvania v sumarizácii prerušení"
        '
        'chkPauzaAjIneOdprac
        '
        Me.chkPauzaAjIneOdprac.Location = New System.Drawing.Point(16, 111)
        Me.chkPauzaAjIneOdprac.Name = "chkPauzaAjIneOdprac"
        Me.chkPauzaAjIneOdprac.Size = New System.Drawing.Size(711, 32)
        Me.chkPauzaAjIneOdprac.TabIndex = 29
        Me.chkPauzaAjIneOdprac.Text = "Vyhodnotiť ako povinnú prestávku aj ostatné prerušenia s príznakom 'Odpracované'" & _
            " a 'Odpracované s príplatkom' so snížením doby ich trvania v sumarizácii preruš" & _
            "ení"
        '
        'chkPauzaAjIneNeodprac
        '
        Me.chkPauzaAjIneNeodprac.Location = New System.Drawing.Point(16, 47)
        Me.chkPauzaAjIneNeodprac.Name = "chkPauzaAjIneNeodprac"
        Me.chkPauzaAjIneNeodprac.Size = New System.Drawing.Size(711, 32)
        Me.chkPauzaAjIneNeodprac.TabIndex = 1
        Me.chkPauzaAjIneNeodprac.Text = "Vyhodnotiť ako povinnú prestávku aj ostatné prerušenia s príznakom 'Neodpracovan" & _
            "é' so snížením doby ich trvania v sumarizácii prerušení"
        '
        'chkSkutPauza
        '
        Me.chkSkutPauza.Location = New System.Drawing.Point(16, 137)
        Me.chkSkutPauza.Name = "chkSkutPauza"
        Me.chkSkutPauza.Size = New System.Drawing.Size(552, 32)
        Me.chkSkutPauza.TabIndex = 1
        Me.chkSkutPauza.Text = "Zobraziť skutočné trvanie povinnej prestávky v príslušnom stĺpci denného prehľadu"
        '
        'TabParamPD
        '
        Me.TabParamPD.Controls.Add(Me.eDPevNekrat1Cas)
        Me.TabParamPD.Controls.Add(Me.chkDPevNekrat1)
        Me.TabParamPD.Controls.Add(Me.chkDMaxDlzkaNahr)
        Me.TabParamPD.Controls.Add(Me.chkDMaxNadcasAjPreOdpr)
        Me.TabParamPD.Controls.Add(Me.chkDMinNadcasAjPreOdpr)
        Me.TabParamPD.Controls.Add(Me.chkPruzNadcMoznPrit)
        Me.TabParamPD.Controls.Add(Me.GroupBox17)
        Me.TabParamPD.Location = New System.Drawing.Point(4, 58)
        Me.TabParamPD.Name = "TabParamPD"
        Me.TabParamPD.Size = New System.Drawing.Size(775, 550)
        Me.TabParamPD.TabIndex = 11
        Me.TabParamPD.Text = "Pracovná doba"
        '
        'eDPevNekrat1Cas
        '
        Me.eDPevNekrat1Cas.ButtonDeleteVisible = False
        Me.eDPevNekrat1Cas.ButtonFullVisible = False
        Me.eDPevNekrat1Cas.Enable2400 = False
        Me.eDPevNekrat1Cas.EnableEdit = True
        Me.eDPevNekrat1Cas.FillTime = New Date(CType(0, Long))
        Me.eDPevNekrat1Cas.KodInt1 = 0
        Me.eDPevNekrat1Cas.KodInt2 = 0
        Me.eDPevNekrat1Cas.KodString1 = Nothing
        Me.eDPevNekrat1Cas.Location = New System.Drawing.Point(568, 220)
        Me.eDPevNekrat1Cas.Name = "eDPevNekrat1Cas"
        Me.eDPevNekrat1Cas.PomTime = New Date(CType(0, Long))
        Me.eDPevNekrat1Cas.Size = New System.Drawing.Size(84, 20)
        Me.eDPevNekrat1Cas.TabIndex = 45
        Me.eDPevNekrat1Cas.TimeValue = New Date(CType(0, Long))
        '
        'chkDPevNekrat1
        '
        Me.chkDPevNekrat1.Location = New System.Drawing.Point(16, 212)
        Me.chkDPevNekrat1.Name = "chkDPevNekrat1"
        Me.chkDPevNekrat1.Size = New System.Drawing.Size(520, 40)
        Me.chkDPevNekrat1.TabIndex = 44
        Me.chkDPevNekrat1.Text = "Pri pevnej pracovnej dobe a rozdielnych časoch zadanej povinnej prítomnosti a inte" & _
            "rvalu doby nekrátiť odpracovanú dobu podľa denného fondu po odpracovaní"
        '
        'chkDMaxDlzkaNahr
        '
        Me.chkDMaxDlzkaNahr.Location = New System.Drawing.Point(16, 192)
        Me.chkDMaxDlzkaNahr.Name = "chkDMaxDlzkaNahr"
        Me.chkDMaxDlzkaNahr.Size = New System.Drawing.Size(632, 20)
        Me.chkDMaxDlzkaNahr.TabIndex = 43
        Me.chkDMaxDlzkaNahr.Text = "Pre parameter 'Maximálna dĺžka (s nadčasom)' započítavať aj náhrady"
        '
        'chkDMaxNadcasAjPreOdpr
        '
        Me.chkDMaxNadcasAjPreOdpr.Location = New System.Drawing.Point(16, 160)
        Me.chkDMaxNadcasAjPreOdpr.Name = "chkDMaxNadcasAjPreOdpr"
        Me.chkDMaxNadcasAjPreOdpr.Size = New System.Drawing.Size(729, 32)
        Me.chkDMaxNadcasAjPreOdpr.TabIndex = 42
        Me.chkDMaxNadcasAjPreOdpr.Text = "Parameter 'Maximálna navyše odpracovaná doba presahujúca denný fond vyhodnotená a" & _
            "ko nadčas' použiť aj pre vyhodnotenie odpracovanej doby "
        '
        'chkDMinNadcasAjPreOdpr
        '
        Me.chkDMinNadcasAjPreOdpr.Location = New System.Drawing.Point(16, 128)
        Me.chkDMinNadcasAjPreOdpr.Name = "chkDMinNadcasAjPreOdpr"
        Me.chkDMinNadcasAjPreOdpr.Size = New System.Drawing.Size(742, 32)
        Me.chkDMinNadcasAjPreOdpr.TabIndex = 41
        Me.chkDMinNadcasAjPreOdpr.Text = "Parameter 'Minimálna navyše odpracovaná doba presahujúca denný fond vyhodnotená a" & _
            "ko nadčas' použiť aj pre vyhodnotenie odpracovanej doby "
        '
        'chkPruzNadcMoznPrit
        '
        Me.chkPruzNadcMoznPrit.Location = New System.Drawing.Point(16, 104)
        Me.chkPruzNadcMoznPrit.Name = "chkPruzNadcMoznPrit"
        Me.chkPruzNadcMoznPrit.Size = New System.Drawing.Size(632, 20)
        Me.chkPruzNadcMoznPrit.TabIndex = 40
        Me.chkPruzNadcMoznPrit.Text = "Vyhodnotenie nadčasu pružnej pracovnej doby len v intervale možnej prítomnosti"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.opKlzPrvyPrichod)
        Me.GroupBox17.Controls.Add(Me.opKlzFiktivne)
        Me.GroupBox17.Location = New System.Drawing.Point(16, 10)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(742, 80)
        Me.GroupBox17.TabIndex = 30
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Pracovné doby - ukončenie kĺzavej pracovnej doby"
        '
        'opKlzPrvyPrichod
        '
        Me.opKlzPrvyPrichod.Location = New System.Drawing.Point(24, 40)
        Me.opKlzPrvyPrichod.Name = "opKlzPrvyPrichod"
        Me.opKlzPrvyPrichod.Size = New System.Drawing.Size(682, 32)
        Me.opKlzPrvyPrichod.TabIndex = 1
        Me.opKlzPrvyPrichod.Text = "Pri ukončení dňa prerušením vypočet jeho trvania podľa trvania denného fondu a po" & _
            "vinnej prestávky od prvého príchodu"
        '
        'opKlzFiktivne
        '
        Me.opKlzFiktivne.Location = New System.Drawing.Point(24, 16)
        Me.opKlzFiktivne.Name = "opKlzFiktivne"
        Me.opKlzFiktivne.Size = New System.Drawing.Size(648, 24)
        Me.opKlzFiktivne.TabIndex = 0
        Me.opKlzFiktivne.Text = "Pri ukončení dňa prerušením vypočet jeho trvania podľa parametra 'Fiktívne trvanie" & _
            " do'"
        '
        'TabPrava
        '
        Me.TabPrava.Controls.Add(Me.chkPrPVedeEvidZamBO)
        Me.TabPrava.Controls.Add(Me.chkPrPVedeEvidZam)
        Me.TabPrava.Controls.Add(Me.GroupBox21)
        Me.TabPrava.Controls.Add(Me.GroupBox22)
        Me.TabPrava.Controls.Add(Me.eZamEvidovanieCD)
        Me.TabPrava.Controls.Add(Me.Label10)
        Me.TabPrava.Location = New System.Drawing.Point(4, 58)
        Me.TabPrava.Name = "TabPrava"
        Me.TabPrava.Size = New System.Drawing.Size(775, 550)
        Me.TabPrava.TabIndex = 12
        Me.TabPrava.Text = "Prístupové práva"
        '
        'chkPrPVedeEvidZamBO
        '
        Me.chkPrPVedeEvidZamBO.Location = New System.Drawing.Point(13, 166)
        Me.chkPrPVedeEvidZamBO.Name = "chkPrPVedeEvidZamBO"
        Me.chkPrPVedeEvidZamBO.Size = New System.Drawing.Size(638, 20)
        Me.chkPrPVedeEvidZamBO.TabIndex = 36
        Me.chkPrPVedeEvidZamBO.Text = "Povolená evidencia zamestnancov pri prístupe k dochádzke všetkých zamestnancom"
        '
        'chkPrPVedeEvidZam
        '
        Me.chkPrPVedeEvidZam.Location = New System.Drawing.Point(13, 144)
        Me.chkPrPVedeEvidZam.Name = "chkPrPVedeEvidZam"
        Me.chkPrPVedeEvidZam.Size = New System.Drawing.Size(638, 20)
        Me.chkPrPVedeEvidZam.TabIndex = 35
        Me.chkPrPVedeEvidZam.Text = "Povolená evidencia zamestnancov pri prístupe k dochádzke všetkých zamestnancom s " & _
            "opravou"
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.chkPPVLenZaklUdaje)
        Me.GroupBox21.Controls.Add(Me.grVedCis)
        Me.GroupBox21.Controls.Add(Me.chkPrPZoznam)
        Me.GroupBox21.Controls.Add(Me.opPrPVedOS)
        Me.GroupBox21.Controls.Add(Me.opPrPVedSZ)
        Me.GroupBox21.Location = New System.Drawing.Point(13, 205)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(699, 284)
        Me.GroupBox21.TabIndex = 34
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Prístupové práva vedúcich zamestnancov"
        '
        'chkPPVLenZaklUdaje
        '
        Me.chkPPVLenZaklUdaje.Location = New System.Drawing.Point(16, 84)
        Me.chkPPVLenZaklUdaje.Name = "chkPPVLenZaklUdaje"
        Me.chkPPVLenZaklUdaje.Size = New System.Drawing.Size(307, 20)
        Me.chkPPVLenZaklUdaje.TabIndex = 6
        Me.chkPPVLenZaklUdaje.Text = "Prístup len k základným údajom zamestnanca"
        '
        'grVedCis
        '
        Me.grVedCis.Controls.Add(Me.chkPrPVedCisNastNadc)
        Me.grVedCis.Controls.Add(Me.chkPrPVedCisVytvUzav)
        Me.grVedCis.Controls.Add(Me.chkPrPVedCisExpPAM)
        Me.grVedCis.Controls.Add(Me.chkPrPVedCisVybOrg)
        Me.grVedCis.Controls.Add(Me.chkPrPVedCisEvZam)
        Me.grVedCis.Controls.Add(Me.chkPrPVedObmCis)
        Me.grVedCis.Location = New System.Drawing.Point(43, 120)
        Me.grVedCis.Name = "grVedCis"
        Me.grVedCis.Size = New System.Drawing.Size(608, 146)
        Me.grVedCis.TabIndex = 5
        Me.grVedCis.TabStop = False
        Me.grVedCis.Text = "Pri nastavenom povolenom prístupe do číselníkov v okne evidencie zamestnancov"
        '
        'chkPrPVedCisNastNadc
        '
        Me.chkPrPVedCisNastNadc.Location = New System.Drawing.Point(16, 118)
        Me.chkPrPVedCisNastNadc.Name = "chkPrPVedCisNastNadc"
        Me.chkPrPVedCisNastNadc.Size = New System.Drawing.Size(568, 20)
        Me.chkPrPVedCisNastNadc.TabIndex = 9
        Me.chkPrPVedCisNastNadc.Text = "Povolené nastavenie sledovania nadčasov"
        '
        'chkPrPVedCisVytvUzav
        '
        Me.chkPrPVedCisVytvUzav.Location = New System.Drawing.Point(16, 98)
        Me.chkPrPVedCisVytvUzav.Name = "chkPrPVedCisVytvUzav"
        Me.chkPrPVedCisVytvUzav.Size = New System.Drawing.Size(568, 20)
        Me.chkPrPVedCisVytvUzav.TabIndex = 8
        Me.chkPrPVedCisVytvUzav.Text = "Povolené vytváranie uzávierky"
        '
        'chkPrPVedCisExpPAM
        '
        Me.chkPrPVedCisExpPAM.Location = New System.Drawing.Point(16, 78)
        Me.chkPrPVedCisExpPAM.Name = "chkPrPVedCisExpPAM"
        Me.chkPrPVedCisExpPAM.Size = New System.Drawing.Size(568, 20)
        Me.chkPrPVedCisExpPAM.TabIndex = 7
        Me.chkPrPVedCisExpPAM.Text = "Povolený export do PAM"
        '
        'chkPrPVedCisVybOrg
        '
        Me.chkPrPVedCisVybOrg.Location = New System.Drawing.Point(16, 58)
        Me.chkPrPVedCisVybOrg.Name = "chkPrPVedCisVybOrg"
        Me.chkPrPVedCisVybOrg.Size = New System.Drawing.Size(568, 20)
        Me.chkPrPVedCisVybOrg.TabIndex = 6
        Me.chkPrPVedCisVybOrg.Text = "Povolený výber ľubovoľného organizačného útvaru v evidencii zamestnancov"
        '
        'chkPrPVedCisEvZam
        '
        Me.chkPrPVedCisEvZam.Location = New System.Drawing.Point(16, 38)
        Me.chkPrPVedCisEvZam.Name = "chkPrPVedCisEvZam"
        Me.chkPrPVedCisEvZam.Size = New System.Drawing.Size(568, 20)
        Me.chkPrPVedCisEvZam.TabIndex = 5
        Me.chkPrPVedCisEvZam.Text = "Povolená editácia údajov zamestnancov"
        '
        'chkPrPVedObmCis
        '
        Me.chkPrPVedObmCis.Location = New System.Drawing.Point(16, 18)
        Me.chkPrPVedObmCis.Name = "chkPrPVedObmCis"
        Me.chkPrPVedObmCis.Size = New System.Drawing.Size(568, 20)
        Me.chkPrPVedObmCis.TabIndex = 4
        Me.chkPrPVedObmCis.Text = "Povolený prístup len do číselníkov pracovných dôb a kalendárov"
        '
        'chkPrPZoznam
        '
        Me.chkPrPZoznam.Location = New System.Drawing.Point(16, 62)
        Me.chkPrPZoznam.Name = "chkPrPZoznam"
        Me.chkPrPZoznam.Size = New System.Drawing.Size(608, 20)
        Me.chkPrPZoznam.TabIndex = 3
        Me.chkPrPZoznam.Text = "Rozšírené prístupové práva cez zoznam organizačných útvarov (skupín zamestnancov)" & _
            " a zamestnancov"
        '
        'opPrPVedOS
        '
        Me.opPrPVedOS.Checked = True
        Me.opPrPVedOS.Location = New System.Drawing.Point(16, 18)
        Me.opPrPVedOS.Name = "opPrPVedOS"
        Me.opPrPVedOS.Size = New System.Drawing.Size(296, 20)
        Me.opPrPVedOS.TabIndex = 0
        Me.opPrPVedOS.TabStop = True
        Me.opPrPVedOS.Text = "Cez zaradenie v rámci organizačnej štruktúry"
        '
        'opPrPVedSZ
        '
        Me.opPrPVedSZ.Location = New System.Drawing.Point(16, 40)
        Me.opPrPVedSZ.Name = "opPrPVedSZ"
        Me.opPrPVedSZ.Size = New System.Drawing.Size(296, 20)
        Me.opPrPVedSZ.TabIndex = 1
        Me.opPrPVedSZ.Text = "Cez zaradenie do skupín zamestnancov"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.chkPPVBezVytvUzav)
        Me.GroupBox22.Controls.Add(Me.chkPPVBezExpPAM)
        Me.GroupBox22.Controls.Add(Me.chkPPVBezNastNadc)
        Me.GroupBox22.Controls.Add(Me.chkPPVBezEviPrer)
        Me.GroupBox22.Controls.Add(Me.chkPPVBezEviZam)
        Me.GroupBox22.Location = New System.Drawing.Point(13, 46)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(699, 88)
        Me.GroupBox22.TabIndex = 33
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Prístupové právo zamestnanca - Vedúci org. útvaru (skupiny zamestnancov) s právom" & _
            " opravy"
        '
        'chkPPVBezVytvUzav
        '
        Me.chkPPVBezVytvUzav.Location = New System.Drawing.Point(363, 38)
        Me.chkPPVBezVytvUzav.Name = "chkPPVBezVytvUzav"
        Me.chkPPVBezVytvUzav.Size = New System.Drawing.Size(230, 20)
        Me.chkPPVBezVytvUzav.TabIndex = 4
        Me.chkPPVBezVytvUzav.Text = "Nepovoliť vytváranie uzávierky"
        '
        'chkPPVBezExpPAM
        '
        Me.chkPPVBezExpPAM.Location = New System.Drawing.Point(363, 18)
        Me.chkPPVBezExpPAM.Name = "chkPPVBezExpPAM"
        Me.chkPPVBezExpPAM.Size = New System.Drawing.Size(237, 20)
        Me.chkPPVBezExpPAM.TabIndex = 3
        Me.chkPPVBezExpPAM.Text = "Nepovoliť export do PAM"
        '
        'chkPPVBezNastNadc
        '
        Me.chkPPVBezNastNadc.Location = New System.Drawing.Point(16, 58)
        Me.chkPPVBezNastNadc.Name = "chkPPVBezNastNadc"
        Me.chkPPVBezNastNadc.Size = New System.Drawing.Size(307, 20)
        Me.chkPPVBezNastNadc.TabIndex = 5
        Me.chkPPVBezNastNadc.Text = "Nepovoliť nastavenie sledovania nadčasov"
        '
        'chkPPVBezEviPrer
        '
        Me.chkPPVBezEviPrer.Location = New System.Drawing.Point(16, 38)
        Me.chkPPVBezEviPrer.Name = "chkPPVBezEviPrer"
        Me.chkPPVBezEviPrer.Size = New System.Drawing.Size(568, 20)
        Me.chkPPVBezEviPrer.TabIndex = 2
        Me.chkPPVBezEviPrer.Text = "Nepovoliť editáciu zaznamenaných prerušení zamestnancov"
        '
        'chkPPVBezEviZam
        '
        Me.chkPPVBezEviZam.Location = New System.Drawing.Point(16, 18)
        Me.chkPPVBezEviZam.Name = "chkPPVBezEviZam"
        Me.chkPPVBezEviZam.Size = New System.Drawing.Size(386, 20)
        Me.chkPPVBezEviZam.TabIndex = 1
        Me.chkPPVBezEviZam.Text = "Nepovoliť editáciu údajov v okne evidencie zamestnancov"
        '
        'eZamEvidovanieCD
        '
        Me.eZamEvidovanieCD.Caption = ""
        Me.eZamEvidovanieCD.DecimalPlaces = 0
        Me.eZamEvidovanieCD.EnableEdit = True
        Me.eZamEvidovanieCD.EnableNegativeValue = False
        Me.eZamEvidovanieCD.IntPlaces = 0
        Me.eZamEvidovanieCD.KeepEnabledSelectBox = False
        Me.eZamEvidovanieCD.KodDouble = 0
        Me.eZamEvidovanieCD.KodInt1 = 0
        Me.eZamEvidovanieCD.KodInt2 = 0
        Me.eZamEvidovanieCD.KodString1 = Nothing
        Me.eZamEvidovanieCD.KodString2 = Nothing
        Me.eZamEvidovanieCD.Location = New System.Drawing.Point(320, 16)
        Me.eZamEvidovanieCD.MultiLine = False
        Me.eZamEvidovanieCD.Name = "eZamEvidovanieCD"
        Me.eZamEvidovanieCD.NumericValue = False
        Me.eZamEvidovanieCD.Size = New System.Drawing.Size(320, 24)
        Me.eZamEvidovanieCD.TabIndex = 27
        Me.eZamEvidovanieCD.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamEvidovanieCD.tbText = ""
        Me.eZamEvidovanieCD.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamEvidovanieCD.TextBoxMaxLength = 100
        Me.eZamEvidovanieCD.TextBoxWidth = 0
        Me.eZamEvidovanieCD.TypeCombo = False
        Me.eZamEvidovanieCD.Upper1Char = False
        Me.eZamEvidovanieCD.UpperChars = False
        Me.eZamEvidovanieCD.VisibleCaption = False
        Me.eZamEvidovanieCD.VisibleSelectBox = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(320, 20)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Povoliť evidovanie celodenných prerušení aj zamestnancom"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabParamPK
        '
        Me.TabParamPK.Controls.Add(Me.GroupBox16)
        Me.TabParamPK.Location = New System.Drawing.Point(4, 58)
        Me.TabParamPK.Name = "TabParamPK"
        Me.TabParamPK.Size = New System.Drawing.Size(775, 550)
        Me.TabParamPK.TabIndex = 8
        Me.TabParamPK.Text = "Kalendáre 1"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.chkKalZaokNiePriFikt)
        Me.GroupBox16.Controls.Add(Me.chkKalZaokPrerUprOdp)
        Me.GroupBox16.Controls.Add(Me.chkKalZaokObd)
        Me.GroupBox16.Controls.Add(Me.chkZobrZaokPrOd)
        Me.GroupBox16.Controls.Add(Me.chkKalZaokLenKladny)
        Me.GroupBox16.Controls.Add(Me.chkKalZaokNiePripl)
        Me.GroupBox16.Controls.Add(Me.chkKalZaokNieNadcas)
        Me.GroupBox16.Controls.Add(Me.chkKalZaokNieOdpr)
        Me.GroupBox16.Controls.Add(Me.chkKalZaokOTStred)
        Me.GroupBox16.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(638, 153)
        Me.GroupBox16.TabIndex = 29
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Zaokrúhľovanie vyhodnotených údajov"
        '
        'chkKalZaokNiePriFikt
        '
        Me.chkKalZaokNiePriFikt.Location = New System.Drawing.Point(15, 128)
        Me.chkKalZaokNiePriFikt.Name = "chkKalZaokNiePriFikt"
        Me.chkKalZaokNiePriFikt.Size = New System.Drawing.Size(608, 20)
        Me.chkKalZaokNiePriFikt.TabIndex = 35
        Me.chkKalZaokNiePriFikt.Text = "Nezaokrúhľovať pri ukončení dňa prerušením (Fiktívne trvanie prerušenia do)"
        '
        'chkKalZaokPrerUprOdp
        '
        Me.chkKalZaokPrerUprOdp.Location = New System.Drawing.Point(16, 104)
        Me.chkKalZaokPrerUprOdp.Name = "chkKalZaokPrerUprOdp"
        Me.chkKalZaokPrerUprOdp.Size = New System.Drawing.Size(608, 20)
        Me.chkKalZaokPrerUprOdp.TabIndex = 34
        Me.chkKalZaokPrerUprOdp.Text = "Pri zaokrúhľovaní prerušení podľa parametra pre export do PAM upraviť odpracovanú" & _
            " dobu o rozdiel zaokrúhlenia"
        '
        'chkKalZaokObd
        '
        Me.chkKalZaokObd.Location = New System.Drawing.Point(288, 82)
        Me.chkKalZaokObd.Name = "chkKalZaokObd"
        Me.chkKalZaokObd.Size = New System.Drawing.Size(336, 20)
        Me.chkKalZaokObd.TabIndex = 33
        Me.chkKalZaokObd.Text = "Zaokrúhľovať sumarizované údaje za spracované obdobie"
        '
        'chkZobrZaokPrOd
        '
        Me.chkZobrZaokPrOd.Location = New System.Drawing.Point(16, 60)
        Me.chkZobrZaokPrOd.Name = "chkZobrZaokPrOd"
        Me.chkZobrZaokPrOd.Size = New System.Drawing.Size(608, 20)
        Me.chkZobrZaokPrOd.TabIndex = 28
        Me.chkZobrZaokPrOd.Text = "Pri zaokrúhľovaní prvého príchodu a posledného odchodu zobrazovať zaokrúhlené úda" & _
            "je"
        '
        'chkKalZaokLenKladny
        '
        Me.chkKalZaokLenKladny.Location = New System.Drawing.Point(16, 38)
        Me.chkKalZaokLenKladny.Name = "chkKalZaokLenKladny"
        Me.chkKalZaokLenKladny.Size = New System.Drawing.Size(608, 20)
        Me.chkKalZaokLenKladny.TabIndex = 27
        Me.chkKalZaokLenKladny.Text = "Zaokrúhľovať uvedené položky len ak súčet náhrad a odpracovanej doby za deň je vä" & _
            "čší ako denný fond"
        '
        'chkKalZaokNiePripl
        '
        Me.chkKalZaokNiePripl.Location = New System.Drawing.Point(360, 16)
        Me.chkKalZaokNiePripl.Name = "chkKalZaokNiePripl"
        Me.chkKalZaokNiePripl.Size = New System.Drawing.Size(200, 20)
        Me.chkKalZaokNiePripl.TabIndex = 26
        Me.chkKalZaokNiePripl.Text = "Popoludňajší a nočný príplatok"
        '
        'chkKalZaokNieNadcas
        '
        Me.chkKalZaokNieNadcas.Location = New System.Drawing.Point(213, 16)
        Me.chkKalZaokNieNadcas.Name = "chkKalZaokNieNadcas"
        Me.chkKalZaokNieNadcas.Size = New System.Drawing.Size(144, 20)
        Me.chkKalZaokNieNadcas.TabIndex = 25
        Me.chkKalZaokNieNadcas.Text = "Nadčas"
        '
        'chkKalZaokNieOdpr
        '
        Me.chkKalZaokNieOdpr.Location = New System.Drawing.Point(16, 16)
        Me.chkKalZaokNieOdpr.Name = "chkKalZaokNieOdpr"
        Me.chkKalZaokNieOdpr.Size = New System.Drawing.Size(160, 20)
        Me.chkKalZaokNieOdpr.TabIndex = 24
        Me.chkKalZaokNieOdpr.Text = "Odpracovaná doba"
        '
        'chkKalZaokOTStred
        '
        Me.chkKalZaokOTStred.Location = New System.Drawing.Point(16, 82)
        Me.chkKalZaokOTStred.Name = "chkKalZaokOTStred"
        Me.chkKalZaokOTStred.Size = New System.Drawing.Size(280, 20)
        Me.chkKalZaokOTStred.TabIndex = 32
        Me.chkKalZaokOTStred.Text = "Zaokrúhľovať čas odchodu na stred"
        '
        'TabParamPK2
        '
        Me.TabParamPK2.Controls.Add(Me.GroupBox18)
        Me.TabParamPK2.Location = New System.Drawing.Point(4, 58)
        Me.TabParamPK2.Name = "TabParamPK2"
        Me.TabParamPK2.Size = New System.Drawing.Size(775, 550)
        Me.TabParamPK2.TabIndex = 25
        Me.TabParamPK2.Text = "Kalendáre 2"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.chkAutPriradO20)
        Me.GroupBox18.Controls.Add(Me.opAutDobaInPred)
        Me.GroupBox18.Controls.Add(Me.eAutPriradNulFondKod)
        Me.GroupBox18.Controls.Add(Me.Label132)
        Me.GroupBox18.Controls.Add(Me.opAutDobaAlg)
        Me.GroupBox18.Controls.Add(Me.eAutPriradInterval)
        Me.GroupBox18.Controls.Add(Me.chkAutPriradPreCD)
        Me.GroupBox18.Controls.Add(Me.chkAutPriradNocInOt)
        Me.GroupBox18.Controls.Add(Me.Label37)
        Me.GroupBox18.Controls.Add(Me.chkAutPriradNieFond0)
        Me.GroupBox18.Controls.Add(Me.chkAutPriradNulFondNSv)
        Me.GroupBox18.Controls.Add(Me.chkAutPriradNulFond)
        Me.GroupBox18.Controls.Add(Me.chkAutPriradLenPD)
        Me.GroupBox18.Controls.Add(Me.opAutDobaOutIn)
        Me.GroupBox18.Controls.Add(Me.opAutDobaInOut)
        Me.GroupBox18.Controls.Add(Me.opAutDobaLenIn)
        Me.GroupBox18.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(742, 399)
        Me.GroupBox18.TabIndex = 31
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Automatické dopĺňanie inej pracovnej doby"
        '
        'chkAutPriradO20
        '
        Me.chkAutPriradO20.Location = New System.Drawing.Point(375, 16)
        Me.chkAutPriradO20.Name = "chkAutPriradO20"
        Me.chkAutPriradO20.Size = New System.Drawing.Size(227, 20)
        Me.chkAutPriradO20.TabIndex = 214
        Me.chkAutPriradO20.Text = "Alebo prerušení od kódu O20"
        '
        'opAutDobaInPred
        '
        Me.opAutDobaInPred.Location = New System.Drawing.Point(24, 104)
        Me.opAutDobaInPred.Name = "opAutDobaInPred"
        Me.opAutDobaInPred.Size = New System.Drawing.Size(568, 20)
        Me.opAutDobaInPred.TabIndex = 213
        Me.opAutDobaInPred.Text = "Vyhľadanie inej pracovnej doby podľa času prvého príchodu pred začiatkom pracovnej" & _
            " doby"
        '
        'eAutPriradNulFondKod
        '
        Me.eAutPriradNulFondKod.AcceptableChars = Nothing
        Me.eAutPriradNulFondKod.Caption = ""
        Me.eAutPriradNulFondKod.DecimalPlaces = 0
        Me.eAutPriradNulFondKod.EnableEdit = True
        Me.eAutPriradNulFondKod.EnableNegativeValue = False
        Me.eAutPriradNulFondKod.IntPlaces = 0
        Me.eAutPriradNulFondKod.KeepEnabledSelectBox = True
        Me.eAutPriradNulFondKod.KodDouble = 0
        Me.eAutPriradNulFondKod.KodInt1 = 0
        Me.eAutPriradNulFondKod.KodInt2 = 0
        Me.eAutPriradNulFondKod.KodString1 = Nothing
        Me.eAutPriradNulFondKod.KodString2 = Nothing
        Me.eAutPriradNulFondKod.Location = New System.Drawing.Point(136, 182)
        Me.eAutPriradNulFondKod.MultiLine = False
        Me.eAutPriradNulFondKod.Name = "eAutPriradNulFondKod"
        Me.eAutPriradNulFondKod.NumericValue = False
        Me.eAutPriradNulFondKod.Size = New System.Drawing.Size(104, 24)
        Me.eAutPriradNulFondKod.TabIndex = 212
        Me.eAutPriradNulFondKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eAutPriradNulFondKod.tbText = ""
        Me.eAutPriradNulFondKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eAutPriradNulFondKod.TextBoxMaxLength = 10
        Me.eAutPriradNulFondKod.TextBoxWidth = 0
        Me.eAutPriradNulFondKod.TypeCombo = False
        Me.eAutPriradNulFondKod.Upper1Char = False
        Me.eAutPriradNulFondKod.UpperChars = False
        Me.eAutPriradNulFondKod.VisibleCaption = False
        Me.eAutPriradNulFondKod.VisibleSelectBox = True
        '
        'Label132
        '
        Me.Label132.Location = New System.Drawing.Point(48, 182)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(88, 20)
        Me.Label132.TabIndex = 211
        Me.Label132.Text = "Pracovná doba"
        Me.Label132.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opAutDobaAlg
        '
        Me.opAutDobaAlg.Location = New System.Drawing.Point(24, 82)
        Me.opAutDobaAlg.Name = "opAutDobaAlg"
        Me.opAutDobaAlg.Size = New System.Drawing.Size(568, 20)
        Me.opAutDobaAlg.TabIndex = 210
        Me.opAutDobaAlg.Text = "Vyhľadanie inej pracovnej doby podľa času prvého príchodu a podľa času posledného" & _
            " odchodu"
        '
        'eAutPriradInterval
        '
        Me.eAutPriradInterval.ButtonDeleteVisible = False
        Me.eAutPriradInterval.ButtonFullVisible = False
        Me.eAutPriradInterval.Enable2400 = False
        Me.eAutPriradInterval.EnableEdit = True
        Me.eAutPriradInterval.FillTime = New Date(CType(0, Long))
        Me.eAutPriradInterval.KodInt1 = 0
        Me.eAutPriradInterval.KodInt2 = 0
        Me.eAutPriradInterval.KodString1 = Nothing
        Me.eAutPriradInterval.Location = New System.Drawing.Point(304, 326)
        Me.eAutPriradInterval.Name = "eAutPriradInterval"
        Me.eAutPriradInterval.PomTime = New Date(CType(0, Long))
        Me.eAutPriradInterval.Size = New System.Drawing.Size(96, 20)
        Me.eAutPriradInterval.TabIndex = 206
        Me.eAutPriradInterval.TimeValue = New Date(CType(0, Long))
        '
        'chkAutPriradPreCD
        '
        Me.chkAutPriradPreCD.Location = New System.Drawing.Point(24, 262)
        Me.chkAutPriradPreCD.Name = "chkAutPriradPreCD"
        Me.chkAutPriradPreCD.Size = New System.Drawing.Size(695, 32)
        Me.chkAutPriradPreCD.TabIndex = 209
        Me.chkAutPriradPreCD.Text = "Automaticky doplniť pracovnú dobu pre deň bez priradenej doby, ak korekciou alebo" & _
            " cez evidenciu prerušení bolo zadané celodenné prerušenie"
        '
        'chkAutPriradNocInOt
        '
        Me.chkAutPriradNocInOt.Location = New System.Drawing.Point(24, 294)
        Me.chkAutPriradNocInOt.Name = "chkAutPriradNocInOt"
        Me.chkAutPriradNocInOt.Size = New System.Drawing.Size(675, 32)
        Me.chkAutPriradNocInOt.TabIndex = 208
        Me.chkAutPriradNocInOt.Text = "Automaticky vyhľadať nočnú pracovnú dobu ak posledné prerušenie pred polnocou je " & _
            "príchod a prvé po polnoci odchod"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label37.Location = New System.Drawing.Point(24, 326)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(264, 20)
        Me.Label37.TabIndex = 207
        Me.Label37.Text = "Interval pre vyhľadávanie pracovnej doby"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAutPriradNieFond0
        '
        Me.chkAutPriradNieFond0.Location = New System.Drawing.Point(24, 238)
        Me.chkAutPriradNieFond0.Name = "chkAutPriradNieFond0"
        Me.chkAutPriradNieFond0.Size = New System.Drawing.Size(592, 20)
        Me.chkAutPriradNieFond0.TabIndex = 30
        Me.chkAutPriradNieFond0.Text = "Automaticky nedoplňať pracovnú dobu z kalendára v dňoch so zadaným nulovým denný" & _
            "m fondom"
        '
        'chkAutPriradNulFondNSv
        '
        Me.chkAutPriradNulFondNSv.Enabled = False
        Me.chkAutPriradNulFondNSv.Location = New System.Drawing.Point(48, 206)
        Me.chkAutPriradNulFondNSv.Name = "chkAutPriradNulFondNSv"
        Me.chkAutPriradNulFondNSv.Size = New System.Drawing.Size(679, 32)
        Me.chkAutPriradNulFondNSv.TabIndex = 29
        Me.chkAutPriradNulFondNSv.Text = resources.GetString("chkAutPriradNulFondNSv.Text")
        '
        'chkAutPriradNulFond
        '
        Me.chkAutPriradNulFond.Location = New System.Drawing.Point(24, 149)
        Me.chkAutPriradNulFond.Name = "chkAutPriradNulFond"
        Me.chkAutPriradNulFond.Size = New System.Drawing.Size(703, 32)
        Me.chkAutPriradNulFond.TabIndex = 28
        Me.chkAutPriradNulFond.Text = "Automaticky doplniť pracovnú dobu z kalendára s denným fondom 00:00, ak v daný de" & _
            "ň nie je zaevidované žiadne prerušenie alebo korekcia"
        '
        'chkAutPriradLenPD
        '
        Me.chkAutPriradLenPD.Location = New System.Drawing.Point(24, 130)
        Me.chkAutPriradLenPD.Name = "chkAutPriradLenPD"
        Me.chkAutPriradLenPD.Size = New System.Drawing.Size(600, 20)
        Me.chkAutPriradLenPD.TabIndex = 27
        Me.chkAutPriradLenPD.Text = "Automaticky dopĺňať inú pracovnú dobu len počas pracovných dní (bez dní sviatkov)"
        '
        'opAutDobaOutIn
        '
        Me.opAutDobaOutIn.Location = New System.Drawing.Point(24, 60)
        Me.opAutDobaOutIn.Name = "opAutDobaOutIn"
        Me.opAutDobaOutIn.Size = New System.Drawing.Size(568, 20)
        Me.opAutDobaOutIn.TabIndex = 2
        Me.opAutDobaOutIn.Text = "Vyhľadanie inej pracovnej doby podľa času posledného odchodu, resp. podľa času pr" & _
            "vého príchodu"
        '
        'opAutDobaInOut
        '
        Me.opAutDobaInOut.Location = New System.Drawing.Point(24, 38)
        Me.opAutDobaInOut.Name = "opAutDobaInOut"
        Me.opAutDobaInOut.Size = New System.Drawing.Size(568, 20)
        Me.opAutDobaInOut.TabIndex = 1
        Me.opAutDobaInOut.Text = "Vyhľadanie inej pracovnej doby podľa času prvého príchodu, resp. podľa času posle" & _
            "dného odchodu"
        '
        'opAutDobaLenIn
        '
        Me.opAutDobaLenIn.Location = New System.Drawing.Point(24, 16)
        Me.opAutDobaLenIn.Name = "opAutDobaLenIn"
        Me.opAutDobaLenIn.Size = New System.Drawing.Size(552, 20)
        Me.opAutDobaLenIn.TabIndex = 0
        Me.opAutDobaLenIn.Text = "Vyhľadanie inej pracovnej doby len podľa času prvého príchodu"
        '
        'TabTrans
        '
        Me.TabTrans.Controls.Add(Me.lblZaltaZodi)
        Me.TabTrans.Controls.Add(Me.Label13)
        Me.TabTrans.Controls.Add(Me.Label12)
        Me.TabTrans.Controls.Add(Me.Label11)
        Me.TabTrans.Controls.Add(Me.Label6)
        Me.TabTrans.Controls.Add(Me.eZaltaZo)
        Me.TabTrans.Controls.Add(Me.cmdZaltaZo)
        Me.TabTrans.Controls.Add(Me.Label9)
        Me.TabTrans.Location = New System.Drawing.Point(4, 58)
        Me.TabTrans.Name = "TabTrans"
        Me.TabTrans.Size = New System.Drawing.Size(775, 550)
        Me.TabTrans.TabIndex = 2
        Me.TabTrans.Text = "ZaltaZo"
        '
        'lblZaltaZodi
        '
        Me.lblZaltaZodi.Location = New System.Drawing.Point(192, 104)
        Me.lblZaltaZodi.Name = "lblZaltaZodi"
        Me.lblZaltaZodi.Size = New System.Drawing.Size(384, 224)
        Me.lblZaltaZodi.TabIndex = 27
        Me.lblZaltaZodi.Text = "xxxxx"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(456, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 16)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "je po zadaní"
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(360, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 16)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "k tomuto počítaču"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(192, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(192, 16)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Pri pripojení snímacieho terminálu "
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(192, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(384, 32)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "adresára aplikácie ZaltaZo možné preniesť zosnímané prerušenia z terminálu prim" & _
            "o z aplikácie SVYDO"
        '
        'eZaltaZo
        '
        Me.eZaltaZo.Location = New System.Drawing.Point(192, 64)
        Me.eZaltaZo.MaxLength = 100
        Me.eZaltaZo.Name = "eZaltaZo"
        Me.eZaltaZo.Size = New System.Drawing.Size(384, 20)
        Me.eZaltaZo.TabIndex = 20
        Me.eZaltaZo.TabStop = False
        '
        'cmdZaltaZo
        '
        Me.cmdZaltaZo.Image = CType(resources.GetObject("cmdZaltaZo.Image"), System.Drawing.Image)
        Me.cmdZaltaZo.Location = New System.Drawing.Point(584, 64)
        Me.cmdZaltaZo.Name = "cmdZaltaZo"
        Me.cmdZaltaZo.Size = New System.Drawing.Size(24, 20)
        Me.cmdZaltaZo.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(200, 20)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Adresár aplikácie ZaltaZo"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabCDPD
        '
        Me.TabCDPD.Controls.Add(Me.GroupBox1)
        Me.TabCDPD.Controls.Add(Me.GroupBox2)
        Me.TabCDPD.Controls.Add(Me.GroupBox14)
        Me.TabCDPD.Location = New System.Drawing.Point(4, 58)
        Me.TabCDPD.Name = "TabCDPD"
        Me.TabCDPD.Size = New System.Drawing.Size(775, 550)
        Me.TabCDPD.TabIndex = 13
        Me.TabCDPD.Text = "Celodenné a poldenné prerušenia"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opFondKal)
        Me.GroupBox1.Controls.Add(Me.opFondDoba)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(741, 41)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Trvanie celodenného prerušenia podľa"
        '
        'opFondKal
        '
        Me.opFondKal.Checked = True
        Me.opFondKal.Location = New System.Drawing.Point(16, 14)
        Me.opFondKal.Name = "opFondKal"
        Me.opFondKal.Size = New System.Drawing.Size(264, 20)
        Me.opFondKal.TabIndex = 0
        Me.opFondKal.TabStop = True
        Me.opFondKal.Text = "Príslušného parametra pracovného kalendára"
        '
        'opFondDoba
        '
        Me.opFondDoba.Location = New System.Drawing.Point(298, 14)
        Me.opFondDoba.Name = "opFondDoba"
        Me.opFondDoba.Size = New System.Drawing.Size(288, 20)
        Me.opFondDoba.TabIndex = 1
        Me.opFondDoba.Text = "Dĺžky denného fondu pracovnej doby pre daný deň"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ePDPoslVzdy)
        Me.GroupBox2.Controls.Add(Me.Label170)
        Me.GroupBox2.Controls.Add(Me.chkPDPruzLenJadro)
        Me.GroupBox2.Controls.Add(Me.ePDPocasDna)
        Me.GroupBox2.Controls.Add(Me.Label90)
        Me.GroupBox2.Controls.Add(Me.chkCDJadroPruzOdpPres)
        Me.GroupBox2.Controls.Add(Me.ePDInOut)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.eCDJadroPruz)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.ePoldenPrer)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.chkCD00)
        Me.GroupBox2.Controls.Add(Me.chkCDBezDobyPodlaKal)
        Me.GroupBox2.Controls.Add(Me.chkPDOpravaOdpr)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(741, 261)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Vyhodnotenie dochádzky - záložka Celodenné a poldenné prerušenia"
        '
        'ePDPoslVzdy
        '
        Me.ePDPoslVzdy.AcceptableChars = Nothing
        Me.ePDPoslVzdy.Caption = ""
        Me.ePDPoslVzdy.DecimalPlaces = 0
        Me.ePDPoslVzdy.EnableEdit = True
        Me.ePDPoslVzdy.EnableNegativeValue = False
        Me.ePDPoslVzdy.IntPlaces = 0
        Me.ePDPoslVzdy.KeepEnabledSelectBox = False
        Me.ePDPoslVzdy.KodDouble = 0
        Me.ePDPoslVzdy.KodInt1 = 0
        Me.ePDPoslVzdy.KodInt2 = 0
        Me.ePDPoslVzdy.KodString1 = Nothing
        Me.ePDPoslVzdy.KodString2 = Nothing
        Me.ePDPoslVzdy.Location = New System.Drawing.Point(424, 222)
        Me.ePDPoslVzdy.MultiLine = False
        Me.ePDPoslVzdy.Name = "ePDPoslVzdy"
        Me.ePDPoslVzdy.NumericValue = False
        Me.ePDPoslVzdy.Size = New System.Drawing.Size(192, 24)
        Me.ePDPoslVzdy.TabIndex = 34
        Me.ePDPoslVzdy.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePDPoslVzdy.tbText = ""
        Me.ePDPoslVzdy.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePDPoslVzdy.TextBoxMaxLength = 50
        Me.ePDPoslVzdy.TextBoxWidth = 0
        Me.ePDPoslVzdy.TypeCombo = False
        Me.ePDPoslVzdy.Upper1Char = False
        Me.ePDPoslVzdy.UpperChars = False
        Me.ePDPoslVzdy.VisibleCaption = False
        Me.ePDPoslVzdy.VisibleSelectBox = True
        '
        'Label170
        '
        Me.Label170.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label170.Location = New System.Drawing.Point(8, 222)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(424, 20)
        Me.Label170.TabIndex = 35
        Me.Label170.Text = "Vždy vyhodotiť ako poldenné ak je ako posledné prerušenie"
        Me.Label170.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPDPruzLenJadro
        '
        Me.chkPDPruzLenJadro.Location = New System.Drawing.Point(72, 176)
        Me.chkPDPruzLenJadro.Name = "chkPDPruzLenJadro"
        Me.chkPDPruzLenJadro.Size = New System.Drawing.Size(512, 20)
        Me.chkPDPruzLenJadro.TabIndex = 33
    End Sub

#End Region

End Class
