' Adjusts the attendance form for the current settings and the logged-in user's rights, and builds
' the column layout for the weekly attendance grid. NastavVzhladFrm translates tooltips, shows or
' hides summary labels, moves some of them, and enables menus from GlobalLib.Nastavenia and the
' PristPrava code. NastavPristupovePrava then decides, for the employee selected in cboZam,
' whether attendance may be edited, and switches buttons, menus and the surcharge grid between
' edit and view mode. It calls PovolUzavDoch, which repeats the closing rules from
' NastavVzhladFrm, so cmdUzavDoch ends up with the same result whichever of the two methods ran
' last. Option Compare Text makes every string "=" here case-insensitive, so a PristPrava of "z"
' matches "Z".
Option Compare Text

Imports CalriTro
Imports ControlLib

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

    ''' <summary> Nastavenie vzhladu formu </summary>
    Private Sub NastavVzhladFrm()
        ' Each tooltip is read back and replaced with its dictionary translation, so the designer
        ' text serves as the lookup key; running this twice would look up text that is already
        ' translated.
        ToolTip1.SetToolTip(Me.cmdCdPd, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdCdPd), ""))
        ToolTip1.SetToolTip(Me.cmdChyby, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdChyby), ""))
        ToolTip1.SetToolTip(Me.cmdExport, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdExport), ""))
        ToolTip1.SetToolTip(Me.cmdKorekcie, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdKorekcie), ""))
        ToolTip1.SetToolTip(Me.cmdPoznamky, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdPoznamky), ""))
        ToolTip1.SetToolTip(Me.cmdPrerus, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdPrerus), ""))
        ToolTip1.SetToolTip(Me.cmdPrint, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdPrint), ""))
        ToolTip1.SetToolTip(Me.cmdUzavDoch, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdUzavDoch), ""))
        ToolTip1.SetToolTip(Me.cmdZam, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(Me.cmdZam), ""))

        ' These settings only hide labels or only show them; when a flag has any other value, the
        ' control keeps its designer state.
        If GlobalLib.Nastavenia.SumarPrerUzavInd = "1" Then
            lblDovNarokL.Visible = False
            lblDovNarok.Visible = False
            Label20.Visible = False
            lblDovNarokMinRokL.Visible = False
            lblDovNarokMinRok.Visible = False
            Label27.Visible = False
            lblDovCerpL.Visible = False
            lblDovCerp.Visible = False
            lblDovZostL.Visible = False
            lblDovZost.Visible = False
        End If

        ' Rights codes 1, 2, 3, 4 and 6 enable overtime orders only when the database feature is
        ' on. For example, code "3" with DB_PrikazNadcas True enables the menu, while code "5"
        ' leaves it as designed. This block never disables the menu.
        If (GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" _
                Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6") AndAlso GlobalLib.Nastavenia.DB_PrikazNadcas Then
            mnuPrikazNadcas.Enabled = True
        End If

        ' Same test as above but without code "1", so a user with code "1" never gets the offline
        ' refresh button from here.
        If (GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6") AndAlso GlobalLib.Nastavenia.DB_Offline Then
            cmdOfflineRefresh.Visible = True
        End If

        ' Moves the overtime labels into new vertical slots and hides lblNadcas; lblNadcas is
        ' hidden again further down when ZobrazNadcas2 is "0".
        If GlobalLib.Nastavenia.NadcAktRozdiel = "1" Then
            NetShadowLine2.Top = 224
            lblNadcasAktMesiacL.Top = 160
            lblNadcasAktMesiac.Top = 160
            lblFarbaRozdielFondNadcas.Top = 180
            lblFarbaRozdielFondNadcas.Visible = False
            lblRozdielL.Top = 181
            lblRozdiel.Top = 181
            lblNadcasL.Top = 202
            lblNadcas.Top = 202
            lblNadcasL.Visible = False
            lblNadcas.Visible = False
        End If

        If GlobalLib.Nastavenia.ZobrazSumPoPripl = "0" Then
            lblPopolPripL.Visible = False
            lblPopolPrip.Visible = False
        End If

        ' Each summary label's tooltip shows the PAM export setting its value maps to; lblNadcas
        ' and lblUzavAktNadcCelk both show PAMNadcCel.
        ToolTip1.SetToolTip(Me.lblNadcas, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel)
        ToolTip1.SetToolTip(Me.lblUzavAktNadcCelk, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel)
        ToolTip1.SetToolTip(Me.lblUzavAktNadcPreplat, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl)
        ToolTip1.SetToolTip(Me.lblUzavAktNadcPrenos, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrenos)
        ToolTip1.SetToolTip(Me.lblPopolPrip, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMPpPripl)
        ToolTip1.SetToolTip(Me.lblNocnyPrip, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNoPripl)
        ToolTip1.SetToolTip(Me.lblMZPp, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzPp)
        ToolTip1.SetToolTip(Me.lblMZSv, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSv)
        ToolTip1.SetToolTip(Me.lblMzSo, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSo)
        ToolTip1.SetToolTip(Me.lblMzNe, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzNe)
        ToolTip1.SetToolTip(Me.lblSvPrip, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSv)
        ToolTip1.SetToolTip(Me.lblPpPrip, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracPp)
        ToolTip1.SetToolTip(Me.lblPpSoPrip, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSo)
        ToolTip1.SetToolTip(Me.lblPpNePrip, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracNe)
        ToolTip1.SetToolTip(Me.lblNeodpracSv, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNeodpSv)
        ToolTip1.SetToolTip(Me.lblOdprCezSv, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdprCezSv)
        ToolTip1.SetToolTip(Me.lblNadcasPracDni, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPracDni)
        ToolTip1.SetToolTip(Me.lblNadcasSv, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSv)
        ToolTip1.SetToolTip(Me.lblNadcasPp, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPp)
        ToolTip1.SetToolTip(Me.lblNadcasSvPp2, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSvPp2)
        ToolTip1.SetToolTip(Me.lblNadcasNe, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcNe)
        ToolTip1.SetToolTip(Me.lblNadcasSo, "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSo)

        mFormNameShow = mFormName
        Text = mFormNameShow

        ' The warning is assigned in code, not in the designer, so its line break comes from
        ' ControlChars.CrLf. It tells the user the work calendar for the period is not generated
        ' and where in the main window to generate it.
        lblUpozNevygKal2.Text =
"Pracovný kalendár bez nastaveného automatického priraďovania pracovných dôb nie je pre zadané obdobie vygenerovaný - dochádzka zamestnanca nie je správne vyhodnotená." & ControlChars.CrLf &
"Pracovný kalendár vygenerujte v okne zobrazenom po zvolení položky menu 'Evidencia' - 'Generovanie pracovných kalendárov' v hlavnom okne aplikácie."

        ' DB_RozsUzav takes precedence: AbsenAkoPozn is checked only when it is False. When both
        ' are off, the absence labels and cmdPoznamky keep their designer visibility.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            lblAbsen.Visible = True
            lblAbsenL.Visible = True
            cmdPoznamky.Visible = True
        ElseIf GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
            lblAbsen.Visible = False
            lblAbsenL.Visible = False
            cmdPoznamky.Visible = True
        End If

        If GlobalLib.Nastavenia.NeodSvVyh = "1" Then
            lblNeodpracSv.Visible = True
            lblNeodpracSvL.Visible = True
        End If

        If GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
            lblPopolPrip.Width = 85
            lblNocnyPrip.Width = 85
        End If

        If GlobalLib.Nastavenia.SledNadcasNo = "1" Then
            lblNadcasNoPriplL.Visible = True
            lblNadcasNoPripl.Visible = True
        End If

        'uzavreta zam
        If GlobalLib.Nastavenia.ZobrazUzav = "1" Then
            lblUzavAktNadcCelk.Visible = True
            lblUzavAktNadcCelkL.Visible = True
            lblUzavAktNadcPrenos.Visible = True
            lblUzavAktNadcPrenosL.Visible = True
            lblUzavAktNadcPreplat.Visible = True
            lblUzavAktNadcPreplatL.Visible = True
        End If

        If GlobalLib.Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "1" Then
            lblOdprNadcasPAM.Visible = True
            lblOdprNadcasPAML.Visible = True
        End If

        If GlobalLib.Nastavenia.ZobrazOdprBezNadc = "1" Then
            lblOdpracBezNadcas.Visible = True
            lblOdpracBezNadcasL.Visible = True
        End If

        'nadc v nv
        If GlobalLib.Nastavenia.ZobrazNadcasNV = "1" Then
            lblHodinyCelkomNV.Visible = True
            lblNadcasCelkomNV.Visible = True
            lblNadcasCelkomNVL.Visible = True
        End If

        ' This hides the previous-months overtime pair, but the period check below assigns their
        ' visibility again, so the later block decides the final state.
        If GlobalLib.Nastavenia.ZobrazNadcas2 = "0" Then
            lblNadcasMinMesiacL.Visible = False
            lblNadcasMinMesiac.Visible = False
            lblNadcasL.Visible = False
            lblNadcas.Visible = False
        End If

        If GlobalLib.Nastavenia.OknoNadcasUzav = "1" Then
            cmdNadcasy.Visible = False
        End If

        'VYP
        If Not CalriTro.HMTime.JeObdobieVJednomMesiaci(ObdobieOd, ObdobieDo) Then
            lblNadcasMinMesiacL.Visible = False
            lblNadcasMinMesiac.Visible = False
            lblNadcasSumUzavL.Visible = False
            lblNadcasSumUzav.Visible = False
        Else
            lblNadcasMinMesiacL.Visible = GlobalLib.Nastavenia.ZobrazNadcas2 <> "0"
            lblNadcasMinMesiac.Visible = GlobalLib.Nastavenia.ZobrazNadcas2 <> "0"
            lblNadcasSumUzavL.Visible = True
            lblNadcasSumUzav.Visible = True
        End If

        'Povol uzavretie dochadzky
        If CalriTro.HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) Then
            cmdUzavDoch.Enabled = True
        Else
            cmdUzavDoch.Enabled = False
        End If

        If GlobalLib.Nastavenia.ZobrazTyzdDoch = "1" Then
            lblTyzdDoch.Visible = True
            gridTyzdDoch.Visible = True
        End If

        ' Rights codes "0" and "Z" never get the PAM export menu.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            mnuIneExportPAM.Enabled = False
        End If

        ' When PPVBezExpPAM is "1", codes 1 to 3 keep export only with PristPravaVedCiselniky set
        ' and PrPVedCisExpPAM not "0". Example: code "2" with PristPravaVedCiselniky False
        ' disables the menu; with it True and PrPVedCisExpPAM "1", the menu stays as set above.
        If GlobalLib.Nastavenia.PPVBezExpPAM = "1" AndAlso (GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3") Then
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky Then
                If GlobalLib.Nastavenia.PrPVedCisExpPAM = "0" Then
                    mnuIneExportPAM.Enabled = False
                End If
            Else
                mnuIneExportPAM.Enabled = False
            End If
        End If

        ' Same pattern for closing attendance, using PPVBezVytvUzav and PrPVedCisVytvUzav;
        ' PovolUzavDoch reproduces this result.
        If GlobalLib.Nastavenia.PPVBezVytvUzav = "1" AndAlso (GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3") Then
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky Then
                If GlobalLib.Nastavenia.PrPVedCisVytvUzav = "0" Then
                    cmdUzavDoch.Enabled = False
                End If
            Else
                cmdUzavDoch.Enabled = False
            End If
        End If

        If GlobalLib.Nastavenia.NeodSvZP = "1" Then
            lblOdprCezSvL.Visible = True
            lblOdprCezSv.Visible = True
        End If

        ' With the extended overtime view, the current-month pair is shown and the previous-months
        ' label is renamed and greyed out, so it appears as carried-over information.
        If GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
            lblNadcasAktMesiac.Visible = True
            lblNadcasAktMesiacL.Visible = True
            lblNadcasMinMesiacL.Text = "Nadčas z predchádzajúcich mesiacov"
            lblNadcasMinMesiacL.BackColor = SystemColors.Control
            lblNadcasMinMesiac.ForeColor = Color.DarkGray
        End If

        If GlobalLib.Nastavenia.StravneListky = "1" Then
            lblStravListkyL.Visible = True
            lblStravListky.Visible = True
        End If

        If GlobalLib.Nastavenia.ZobrazSledNadcas = "0" Then
            chkNadcas.Visible = False
            lblChkNadcas.Visible = False
        End If

        ' Clears any tooltip on the planned calendar fund label.
        ToolTip1.SetToolTip(lblFondPlanKal, "")
    End Sub

    ''' <summary> Nastavenie pristupovych prav pre zmeny v dochadzke </summary>
    Private Sub NastavPristupovePrava()
        ' True means the selected employee's attendance may be edited, and False
        ' means read-only.
        Dim MozeOpravovat As Boolean
        Dim mZamestnanec As New Zamestnanec

        ' With no employee selected, nothing is editable. Otherwise the shared rights check for
        ' the selected personal number decides, and codes "0" and "5" are then forced to read-only
        ' whatever that check returned.
        If cboZam.SelectedItem IsNot Nothing Then
            MozeOpravovat = CGlobalFrm.PristupPravaVlozenieOprava(CType(cboZam.SelectedItem, Zamestnanec).OsCislo, True)

            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                MozeOpravovat = False
            End If
        Else
            MozeOpravovat = False
        End If

        If MozeOpravovat Then
            ' With PPVBezNastNadc = "1", chkNadcas is enabled first and then disabled again for
            ' the restricted rights.
            If GlobalLib.Nastavenia.PPVBezNastNadc = "1" Then
                chkNadcas.Enabled = True
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                    If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky Then
                        If GlobalLib.Nastavenia.PrPVedCisNastNadc = "0" Then
                            chkNadcas.Enabled = False
                        End If
                    Else
                        chkNadcas.Enabled = False
                    End If
                End If
            Else
                chkNadcas.Enabled = True
            End If

            ' The surcharge button is only ever shown here, never hidden, so once it is visible it
            ' stays visible after switching to a read-only employee.
            If GlobalLib.Nastavenia.ZobrazOknoKorPripl = "1" Then
                cmdPriplatky.Visible = True
                cmdPriplatky.Enabled = True
            End If

            ' Closing follows the same period and rights checks as in NastavVzhladFrm.
            cmdUzavDoch.Enabled = PovolUzavDoch()
            ' Editing unlocks the calendar and work-time menus and the correction buttons
            ' together; the Else branch locks the same set.
            mnuKPDpridaj.Enabled = True
            mnuKPDodstranK.Enabled = True
            mnuKPDodstranPD.Enabled = True

            cmdCdPd.Enabled = True
            cmdKorekcie.Enabled = True

            ' The evaluation button appears only for editable employees when the database tracks
            ' employee cards; the Else branch always hides it.
            If GlobalLib.Nastavenia.DB_ZamEvidKarta Then
                cmdHodnotenie.Visible = True
            End If

            cmdNadcasy.Enabled = True
            ' The surcharge grid is redrawn in edit mode here and in display mode in the Else
            ' branch, so this call must follow any change to MozeOpravovat.
            gridSumarnePriplatky.RefreshControl(ControlLib.eBrowseDetailMod.modEditacia, 0, False)
        Else
            cmdUzavDoch.Enabled = False
            chkNadcas.Enabled = False
            mnuKPDpridaj.Enabled = False
            mnuKPDodstranK.Enabled = False
            mnuKPDodstranPD.Enabled = False
            cmdCdPd.Enabled = False
            cmdKorekcie.Enabled = False
            cmdHodnotenie.Visible = False
            cmdNadcasy.Enabled = False
            gridSumarnePriplatky.RefreshControl(ControlLib.eBrowseDetailMod.modZobraz, 0, False)
        End If
    End Sub

    ''' <summary> Zisti, ci je povolene uzavretie dochadzky </summary>
    Private Function PovolUzavDoch() As Boolean
        ' Returns False for a non-month period first, so the rights check applies only to month
        ' periods.
        If Not CalriTro.HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) Then
            Return False
        End If
        ' Codes 1 to 3 under PPVBezVytvUzav "1" need both PristPravaVedCiselniky and a
        ' PrPVedCisVytvUzav other than "0". Example: a full month, code "2",
        ' PristPravaVedCiselniky True and PrPVedCisVytvUzav "0" gives False. Every other code, or
        ' PPVBezVytvUzav not "1", gives True.
        If GlobalLib.Nastavenia.PPVBezVytvUzav = "1" AndAlso (GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3") Then
            Return GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky AndAlso GlobalLib.Nastavenia.PrPVedCisVytvUzav <> "0"
        End If
        Return True
    End Function

    ''' <summary> Nastavi grid pre tyzdennu dochadzku </summary>
    ''' <param name="colstylesDP"> Kolekcia pre nastavenie stlpcov gridu </param>
    Private Sub NastavGridTyzdDoch(ByRef colstylesDP As Collection)
        Dim coltsColTE As CDataGridAColumn

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            ' A zero width keeps the personal number in the bound data without showing it.
            .MappingName = "OsCislo"
            .HeaderText = "OsCislo"
            .Width = 0
            .NullText = ""
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "Tyzden"
            .HeaderText = ""
            ' The week column has no header and uses the cInterval constant as its width.
            .Width = cInterval
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "OdDo"
            .HeaderText = "Obdobie"
            .Width = 130
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "Fond"
            .HeaderText = "Fond"
            .Width = 70
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            ' Only the fund column uses FormatujHMTime; the other time columns use
            ' FormatujHMTimeBezK.
            .DataFormatter = AddressOf FormatujHMTime
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "Odprac"
            .HeaderText = "Odpracované"
            .Width = 90
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf FormatujHMTimeBezK
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "Nahr"
            .HeaderText = "Náhrady"
            .Width = 90
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf FormatujHMTimeBezK
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "NeodZapFond"
            .HeaderText = "Zap. do fondu"
            .Width = 90
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf FormatujHMTimeBezK
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "NahrSv"
            .HeaderText = "Náhr. sviatok"
            .Width = 90
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf FormatujHMTimeBezK
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "PMTD"
            .HeaderText = "+/-"
            .Width = 60
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            ' The +/- deviation column has only a colour formatter, so its values are shown
            ' without a text formatter. The overtime columns get both a text formatter and a
            ' colour formatter.
            .DataColorFormatter = AddressOf FormatujOdchylkuTyzdDoch
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        coltsColTE = New CDataGridAColumn
        With coltsColTE
            .MappingName = "NadcasT"
            .HeaderText = "Nadčas"
            .Width = 60
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .DataFormatter = AddressOf FormatujHMTimeBezK
            .DataColorFormatter = AddressOf FormatujNadcasTyzdDoch
            colstylesDP.Add(coltsColTE)
        End With
        coltsColTE = Nothing

        ' The extra average-for-overtime column is added only when ZobrazTyzd4M is "1". The grid
        ' is then widened to 812 to make room: the fixed widths add up to 680 plus cInterval
        ' without this column and 740 plus cInterval with it.
        If GlobalLib.Nastavenia.ZobrazTyzd4M = "1" Then
            coltsColTE = New CDataGridAColumn
            With coltsColTE
                .MappingName = "NadcasFondPreplatNadcas"
                .HeaderText = "Priemer pre nadčas"
                .Width = 60
                .NullText = ""
                .Alignment = HorizontalAlignment.Center
                .DataFormatter = AddressOf FormatujHMTimeBezK
                .DataColorFormatter = AddressOf FormatujNadcasTyzdDoch
                colstylesDP.Add(coltsColTE)
            End With
            coltsColTE = Nothing

            gridTyzdDoch.Width = 812
        End If
    End Sub

End Class
