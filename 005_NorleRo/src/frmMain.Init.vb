' Prepares the main MDI form after sign-in and keeps its menus and toolbar in step with the
' settings held in Main.GlobalLib.Nastavenia. Init translates the form, builds the title and
' status bar, decides whether the ZaltaZo item appears, runs the rights routine and colours the
' MDI client. The rights routine turns menu items and toolbar buttons on or off from the licensed
' employee count, the signed-in employee's access code and the database feature flags. Toolbar
' clicks are routed to menu items through PerformClick. After the employee list is edited, the
' count is refreshed and the rights routine runs again. Option Compare Text makes every = and <>
' string test in this file case-insensitive, so an access code of "z" matches "Z".
Option Compare Text
Imports System.Windows.Forms
Imports CalriTro.CConst
Imports ControlLib
Imports ControlLib.CKonstGen
Imports SvydoCalc.CVypocMzdy
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the start-up steps in order: language first, so that later translated texts use it;
    ''' then title and status bar; then menu visibility and rights; then colour. The only value it
    ''' assigns is True, and an exception thrown by any step propagates instead of producing False.
    ''' </summary>
    Public Function Init() As Boolean

        NastavJazyk(Main.GlobalLib.Nastavenia.Language, False)
        ' After the language is applied to the form, each toolbar tooltip below is passed through
        ' the dictionary translation with an empty second argument, replacing its own text.
        Main.Global.JazykovaVerzia(Me)

        '20250610 zmeny v texte
        btnCdPd.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnCdPd.ToolTipText, "")
        btnDennaPritomnost.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnDennaPritomnost.ToolTipText, "")
        btnDochZam.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnDochZam.ToolTipText, "")
        btnEmulator.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnEmulator.ToolTipText, "")
        btnKalendare.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnKalendare.ToolTipText, "")
        btnPracDoby.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnPracDoby.ToolTipText, "")
        btnPrerusZam.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnPrerusZam.ToolTipText, "")
        btnPlanCD.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnPlanCD.ToolTipText, "")
        btnUzavierka.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnUzavierka.ToolTipText, "")
        btnZamest.ToolTipText = Main.GlobalLib.PrelozTextSlovnik(btnZamest.ToolTipText, "")

        mPainPrvyKrat = False

        ' Builds the title from the translated base text plus the database name, joined by three
        ' spaces. For example, NazovDB "Firma" gives "<title>   Firma". An empty name leaves
        ' lblNazovDB in its designer state.
        Me.Text = Main.GlobalLib.PrelozTextSlovnik("Dochádzkový systém SVYDO", "")
        If Main.GlobalLib.Nastavenia.NazovDB <> "" Then
            lblNazovDB.Visible = True
            Me.Text += "   " + Main.GlobalLib.Nastavenia.NazovDB

            lblNazovDB.Text = Main.GlobalLib.Nastavenia.NazovDB
        End If
        ' Only panels 1 and 2 are filled here: the licence owner and the signed-in employee's
        ' name. Panel 0 is not touched.
        stbMain.Panels(1).Text = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
        stbMain.Panels(2).Text = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
        ' This check runs after the database name is appended, so the demo prefix comes before it:
        ' "Demoverzia - <title>   Firma".
        If Main.GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = "0" Then
            Me.Text = "Demoverzia - " + Me.Text
        End If
        NastavZaltaZo()
        ' Runs before the MDI colour is set. It also runs again from mnuZamestnanci_Click, so it
        ' must stay callable more than once.
        NastavFormPodlaPoctuZamAPristPrav()

        bgColor()

        Init = True

    End Function

    ''' <summary>
    ''' Does nothing when FarbaMDIbcolor is empty. Otherwise it looks for the MdiClient among the
    ''' form's controls and colours only the first one it finds.
    ''' </summary>
    Private Sub bgColor()
        If Main.GlobalLib.Nastavenia.FarbaMDIbcolor <> "" Then
            Dim itemControl As Control
            For Each itemControl In Me.Controls
                If TypeOf itemControl Is MdiClient Then
                    ' The setting is read as a signed ARGB integer. For example, "-1" is
                    ' 0xFFFFFFFF, which is opaque white. A non-numeric value makes CInt throw.
                    itemControl.BackColor = Color.FromArgb(CInt(Main.GlobalLib.Nastavenia.FarbaMDIbcolor))
                    Exit For
                End If
            Next
            itemControl = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each toolbar button forwards to the click of its menu counterpart, so each action's code is
    ''' kept only in the menu handlers. A button not listed here does nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        If e.Button Is btnDennaPritomnost Then
            mnuPritomnost.PerformClick()
        ElseIf e.Button Is btnDochZam Then
            mnuDochZam.PerformClick()
        ElseIf e.Button Is btnUzavierka Then
            ' With extended closure enabled, the closure button opens the mnuUzav context menu at
            ' the point held in mMouseX and mMouseY, taken as ToolBar1 coordinates. Otherwise it
            ' goes straight to the overview item. This matches how mnuUzavierkaPrehlad is shown or
            ' hidden near the end of the rights routine.
            If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
                mnuUzav.Show(ToolBar1, New Point(mMouseX, mMouseY))
            Else
                mnuUzavierkaPrehlad.PerformClick()
            End If
        ElseIf e.Button Is btnCdPd Then
            mnuCelodenne.PerformClick()
        ElseIf e.Button Is btnPrerusZam Then
            mnuZadavaniePrerus.PerformClick()
        ElseIf e.Button Is btnEmulator Then
            mnuEmulator.PerformClick()
        ElseIf e.Button Is btnZamest Then
            mnuZamestnanci.PerformClick()
        ElseIf e.Button Is btnPracDoby Then
            mnuDoby.PerformClick()
        ElseIf e.Button Is btnKalendare Then
            mnuKalendare.PerformClick()
        ElseIf e.Button Is btnPlanCD Then
            mnuPlanCD.PerformClick()
        ElseIf e.Button Is btnHSZ2 Then
            mnuHSZVyhodnotenie.PerformClick()
        End If

    End Sub


    Private Sub NastavZaltaZo()

        ' The menu item shows only when the folder exists and zaltazo.exe is in it. An empty
        ' setting hides it.
        If Main.GlobalLib.Nastavenia.ZaltaZo <> "" Then
            ' A path to a folder that does not exist hides the item without touching the setting.
            If System.IO.Directory.Exists(Main.GlobalLib.Nastavenia.ZaltaZo) = False Then
                mnuZaltaZo.Visible = False
            Else
                ' The trailing backslash is written back into the settings, so the executable path
                ' and any later use both see it. For example, "C:\Tran" becomes
                ' "C:\Tran\zaltazo.exe".
                If Strings.Right(Main.GlobalLib.Nastavenia.ZaltaZo, 1) <> "\" Then Main.GlobalLib.Nastavenia.ZaltaZo = Main.GlobalLib.Nastavenia.ZaltaZo + "\"
                If System.IO.File.Exists(Main.GlobalLib.Nastavenia.ZaltaZo + "zaltazo.exe") = False Then
                    mnuZaltaZo.Visible = False
                Else
                    mnuZaltaZo.Visible = True
                End If
            End If
        Else
            mnuZaltaZo.Visible = False
        End If
    End Sub

    'JE podmienena prihlasenim zamestnanca
    Private Sub NastavFormPodlaPoctuZamAPristPrav()



        ' With LDAP authentication on ("1") and a server named, password changes are disabled. If
        ' either condition is missing, the item keeps its current state.
        If Main.GlobalLib.Nastavenia.LDAPauth = "1" AndAlso Main.GlobalLib.Nastavenia.LDAPserver <> "" Then
            mnuZmenaHesla.Enabled = False
        End If

        ' A licence count of 9999 switches the limit check off. For example, 120 employees against
        ' a licence of 100 is blocked, while any count against 9999 is not. Both sides of And are
        ' always evaluated.
        If Main.GlobalLib.Nastavenia.PocetZamestnancov > Main.GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam And Main.GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam <> 9999 Then
            ' Message "119" is shown with the actual and the licensed counts. After that, the
            ' attendance menu and the attendance toolbar buttons are disabled.
            CMsgText.MessageWDS("119", Main.GlobalLib.Nastavenia.PocetZamestnancov, Main.GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam, "")
            mnuDochadzka.Enabled = False
            btnDennaPritomnost.Enabled = False
            btnUzavierka.Enabled = False
            btnDochZam.Enabled = False
            btnPlanCD.Enabled = False
            btnCdPd.Enabled = False
            btnPrerusZam.Enabled = False
            btnEmulator.Enabled = False
            ' Even when over the limit, access code "4" still gets the register, service, backup
            ' and setup items, together with the employee, calendar and working-time buttons.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                mnuEvidencia.Enabled = True
                mnuSC.Enabled = True
                mnuInfo.Enabled = True
                mnuWizStart.Enabled = True
                mnuTranZobrazenie.Enabled = True
                mnuZaloha.Enabled = True
                mnuPrenosKariet.Enabled = True
                mnuDBUsers.Enabled = True
                mnuServisPovolitArg.Visible = True
                NastavMenuPrePrikRiadok()
                mnuZaltaZo.Enabled = True
                btnZamest.Enabled = True
                btnKalendare.Enabled = True
                btnPracDoby.Enabled = True
            End If

        Else
            ' Within the licence limit, the attendance functions are re-enabled. The blocks that
            ' follow add items by feature flag and access code. They only enable items, apart from
            ' the explicit False settings for codes "0", "5" and "Z".
            mnuDochadzka.Enabled = True
            btnDennaPritomnost.Enabled = True
            btnDochZam.Enabled = True
            btnUzavierka.Enabled = True
            btnPlanCD.Enabled = True
            btnPrerusZam.Enabled = True
            btnEmulator.Enabled = True
            If Main.GlobalLib.Nastavenia.NastaveniaLicenc.PAM <> "0" Then
                mnuMzdoveFormy.Enabled = True
                mnuDruhyNadcasov.Enabled = True
            End If

            If Main.GlobalLib.Nastavenia.DB_ObedSystem = True Then
                mnuOS.Enabled = True
                mnuOS.Visible = True
            End If

            ' Code "4" additionally gets the items tied to database features. Each feature flag
            ' makes its own group visible or enabled. mnuZakazky is shown by either DB_HZM or
            ' DB_Zak2.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                mnuDBUsers.Enabled = True
                If Main.GlobalLib.Nastavenia.DB_ZaradKateg = True Then
                    mnuZamZarad1.Visible = True
                    mnuZamZarad2.Visible = True
                    mnuZamKateg1.Visible = True
                End If
                If Main.GlobalLib.Nastavenia.DB_PracCinn = True Then
                    mnuPracoviska.Visible = True
                    mnuCinnosti.Visible = True
                    mnuPR.Visible = True
                End If
                If Main.GlobalLib.Nastavenia.DB_HZM = True Then
                    mnuHospodStred.Visible = True
                    mnuZakazky.Visible = True
                    mnuMzdy.Visible = True
                    mnuHS.Visible = True
                End If
                If Main.GlobalLib.Nastavenia.DB_Zak2 = True Then
                    mnuZakazky.Visible = True
                End If

                If Main.GlobalLib.Nastavenia.DB_PrikazNadcas = True Then mnuDochPrikazNadcas.Enabled = True

                If Main.GlobalLib.Nastavenia.DB_ObedSystem = True Then
                    mnuOSDruh.Enabled = True
                    mnuOSAlergeny.Enabled = True
                    mnuOSJedalnyListok.Enabled = True
                    mnuOSNastavenia.Enabled = True
                    mnuOSPrehladObj.Enabled = True
                End If

                If Main.GlobalLib.Nastavenia.DB_SumPriplatky = True Then mnuSumPriplatky.Enabled = True

                If Main.GlobalLib.Nastavenia.DB_ZamEvidKarta = True Then
                    mnuEvidKarta.Visible = True
                    mnuEvidKarta.Enabled = True
                    mnuHodnotenieZam.Visible = True
                    mnuHodnotenieZam.Enabled = True
                End If

            End If
            ' These two attendance items depend only on the feature flags, not on the access code.
            If Main.GlobalLib.Nastavenia.DB_PracCinn = True Then
                mnuDochPracAprCinn.Enabled = True
            End If
            If Main.GlobalLib.Nastavenia.DB_HZM = True Then
                mnuDochHZM.Enabled = True
            End If

            ' When DB_HZM2 is on, mnuHSZ is made visible and btnHSZ2 is left in its designer
            ' state. When it is off, the button is both hidden and disabled, so its forwarded
            ' click cannot be reached.
            If Main.GlobalLib.Nastavenia.DB_HZM2 = True Then
                mnuHSZ.Visible = True
            Else
                btnHSZ2.Visible = False
                btnHSZ2.Enabled = False
            End If

            ' Code "4", or any code carrying the codebook-maintenance right, gets the broad set of
            ' register, absence-entry and service items. Or evaluates both sides.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky = True Then
                If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
                    mnuPreruseniaA.Visible = True
                    mnuPreruseniaA.Enabled = True
                End If
                mnuEvidencia.Enabled = True
                mnuPrenosKariet.Enabled = True
                mnuSaldo.Enabled = True
                mnuZadavaniePrerus.Enabled = True
                mnuCelodenne.Enabled = True
                mnuImportTrvaniaPreruseni.Enabled = True
                If Main.GlobalLib.Nastavenia.DB_SumPriplatky = True Then mnuEvidIndPripl.Enabled = True
                If Main.GlobalLib.Nastavenia.DB_SumPriplatky2 = True Then mnuEvidIndPriplHromad.Enabled = True
                mnuHromOdprac.Enabled = True
                btnCdPd.Enabled = True
                mnuAutCelodenne.Enabled = True
                mnuChybneVstupy.Enabled = True
                mnuKorZLcas.Enabled = True
                If Main.GlobalLib.Nastavenia.DB_SumPriplatky = True Then mnuSumPriplatky.Enabled = True
                mnuSC.Enabled = True
                mnuInfo.Enabled = True
                mnuWizStart.Enabled = True
                mnuTranZobrazenie.Enabled = True
                mnuZaloha.Enabled = True
                If Main.GlobalLib.Nastavenia.CheckVerAPV = "1" Then mnuNastavVerziu.Enabled = True
                mnuServisPovolitArg.Visible = True
                NastavMenuPrePrikRiadok()
                mnuZaltaZo.Enabled = True
                btnZamest.Enabled = True
                btnKalendare.Enabled = True
                btnPracDoby.Enabled = True
            End If
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                mnuZadavaniePrerus.Enabled = True
            End If
            ' The access-code groups overlap. For example, "1" passes this block and the block at
            ' 284, while "2" and "3" pass the blocks at 266, 275 and 284. Each block only enables
            ' items, so the order between them does not matter.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then
                If Main.GlobalLib.Nastavenia.DB_PrikazNadcas = True Then mnuDochPrikazNadcas.Enabled = True
                If Main.GlobalLib.Nastavenia.DB_ZamEvidKarta = True Then
                    mnuHodnotenieZam.Visible = True
                    mnuHodnotenieZam.Enabled = True
                End If


            End If
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then
                mnuZadavaniePrerus.Enabled = True
                mnuCelodenne.Enabled = True
                mnuImportTrvaniaPreruseni.Enabled = True
                btnCdPd.Enabled = True
                mnuHromOdprac.Enabled = True
                If Main.GlobalLib.Nastavenia.DB_SumPriplatky = True Then mnuEvidIndPripl.Enabled = True
            End If

            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                mnuEvidencia.Enabled = True
                mnuPrenosKariet.Enabled = True
                ' Without codebook rights, the register menu stays enabled, but every item inside
                ' it is disabled, leaving only items that are enabled again afterwards.
                ' mnuZamestnanci is enabled after the loop so that the loop cannot switch it back
                ' off.
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky = False Then
                    For Each ctl As MenuItem In mnuEvidencia.MenuItems
                        ctl.Enabled = False
                    Next

                Else
                    ' With codebook rights and PrPVedObmCis "1", the register items are first all
                    ' disabled and then only working times, calendars and calendar generation are
                    ' enabled again. Enabling after the loop matters when these items are among
                    ' its children.
                    If Main.GlobalLib.Nastavenia.PrPVedObmCis = "1" Then
                        For Each ctl As MenuItem In mnuEvidencia.MenuItems
                            ctl.Enabled = False
                        Next
                        mnuDoby.Enabled = True
                        mnuKalendare.Enabled = True
                        mnuKalGen.Enabled = True
                    End If
                End If
                mnuZamestnanci.Enabled = True
                btnZamest.Enabled = True
            End If
            ' Codes "0" and "5" lose overtime processing. Code "5" also loses the three correction
            ' items.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                mnuSpracNadcas.Enabled = False
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                    mnuKorekcieOdpr.Enabled = False
                    mnuKorekciePrerus.Enabled = False
                    mnuKorekDoby.Enabled = False
                End If
            End If
            ' Codes "0" and "Z" lose the daily attendance view and its button when PritZobrZamZak
            ' is "1".
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
                If Main.GlobalLib.Nastavenia.PritZobrZamZak = "1" Then
                    mnuPritomnost.Enabled = False
                    btnDennaPritomnost.Enabled = False
                End If
            End If

            If Main.GlobalLib.Nastavenia.PovolEvidCD <> "" Then
                Dim pole() As String
                Dim i, j As Integer
                ' PovolEvidCD is a comma-separated list of personal numbers allowed to use
                ' automatic full-day entries. Each entry is trimmed and upper-cased before
                ' comparing. For example, "A12, b7" admits employee "B7". The loop stops at the
                ' first match.
                pole = Split(Main.GlobalLib.Nastavenia.PovolEvidCD, ",", , CompareMethod.Text)
                j = pole.Length - 1
                i = 0
                While i <= j
                    If Trim(pole(i)).ToUpper = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo.ToUpper Then
                        mnuAutCelodenne.Enabled = True
                        Exit While
                    End If
                    i += 1
                End While
            End If

            ' Same list matching as above, but PovolEvidovanieCD grants the full-day entry item
            ' and its toolbar button.
            If Main.GlobalLib.Nastavenia.PovolEvidovanieCD <> "" Then
                Dim pole() As String
                Dim i, j As Integer
                pole = Split(Main.GlobalLib.Nastavenia.PovolEvidovanieCD, ",", , CompareMethod.Text)
                j = pole.Length - 1
                i = 0
                While i <= j
                    If Trim(pole(i)).ToUpper = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo.ToUpper Then
                        mnuCelodenne.Enabled = True
                        btnCdPd.Enabled = True
                        Exit While
                    End If
                    i += 1
                End While
            End If
        End If
        ' Runs after both licence branches, so it overrides the emulator states set there. When
        ' the emulator is forbidden, it is re-enabled only if PovolEmulatorVed is "1" and the code
        ' is one of 4, 1, 2, 3, 5, 6. Codes such as "0" or "Z" stay blocked.
        If Main.GlobalLib.Nastavenia.ZakazanyEmulator = "1" Then
            mnuEmulator.Enabled = False
            btnEmulator.Enabled = False
            If Main.GlobalLib.Nastavenia.PovolEmulatorVed = "1" Then
                Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                    Case "4", "1", "2", "3", "5", "6"  '20240625
                        mnuEmulator.Enabled = True
                        btnEmulator.Enabled = True
                End Select
            End If
        End If
        ' Electronic requests take precedence over the absence-plan setting: both plan items and
        ' the plan button are hidden or disabled and mnuElZiadosti is shown. Otherwise PlanCD "0"
        ' disables the plan, and any other value enables it. This overrides the button state set
        ' earlier in the routine.
        If Main.GlobalLib.Nastavenia.PovolElZiadosti = "1" Then
            mnuPlanCDSchval.Visible = False
            mnuPlanCDSchval.Enabled = False
            mnuPlanCD.Visible = False
            mnuPlanCD.Enabled = False
            btnPlanCD.Enabled = False
            mnuElZiadosti.Visible = True
            mnuElZiadosti.Enabled = True

        ElseIf Main.GlobalLib.Nastavenia.PlanCD = "0" Then
            mnuPlanCD.Enabled = False
            btnPlanCD.Enabled = False
        Else
            mnuPlanCD.Enabled = True
            btnPlanCD.Enabled = True
        End If

        ' Plan approval is enabled only when all of these hold: code 4, 2, 3 or 6; electronic
        ' requests not on; PlanCD "1"; and SchvalPlanPrerus "1".
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then
            If Main.GlobalLib.Nastavenia.PovolElZiadosti <> "1" Then
                If Main.GlobalLib.Nastavenia.PlanCD = "1" Then
                    If Main.GlobalLib.Nastavenia.SchvalPlanPrerus = "1" Then
                        mnuPlanCDSchval.Enabled = True
                    End If
                End If
            End If

        End If

        ' And binds tighter than Or, so this reads as (code "6" with PrPVedeEvidZam "1") or (code
        ' "5" with PrPVedeEvidZamBO "1"). In either case only the employee list is enabled inside
        ' the register menu.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" And Main.GlobalLib.Nastavenia.PrPVedeEvidZam = "1" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" And Main.GlobalLib.Nastavenia.PrPVedeEvidZamBO = "1" Then
            mnuEvidencia.Enabled = True
            For Each ctl As MenuItem In mnuEvidencia.MenuItems
                ctl.Enabled = False
            Next
            mnuZamestnanci.Enabled = True
            btnZamest.Enabled = True
        End If

        ' Notes are shown when extended closure is on or absences are kept as notes. In the second
        ' case the separate absence item is hidden.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
            mnuPoznamky.Visible = True
        ElseIf Main.GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
            mnuPoznamky.Visible = True
        Else
            mnuPoznamky.Visible = False
        End If

        If Main.GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
            mnuAbsencie.Visible = False
        End If

        Dim sVal As String
        sVal = "0"
        If sVal = "1" Then
            mnuSamsSep.Visible = True
            mnuSams.Visible = True
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                mnuSams.Enabled = True
            End If
        End If

        ' Extended closure swaps the single overview item for the detail and check items. This
        ' matches the popup that the closure toolbar button opens.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
            mnuUzavierkaPrehlad.Visible = False
            mnuUzavierkaDetail.Visible = True
            mnuUzavierkaKontr.Visible = True
        Else
            mnuUzavierkaPrehlad.Visible = True
            mnuUzavierkaDetail.Visible = False
            mnuUzavierkaKontr.Visible = False
        End If
        ' Code "4" gets the closure imports, and gets the access-system menu when that feature is
        ' on.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            mnuImportUzavDni.Enabled = True
            mnuImportUzavNadcasPrenos.Enabled = True
            If Main.GlobalLib.Nastavenia.DB_PristSystem = True Then
                mnuPS.Enabled = True
                mnuPS.Visible = True
            End If
            '20201227
            If System.IO.File.Exists(Application.StartupPath + "\ZberHIK.exe") Then

                mnuPSHIK.Enabled = True
                mnuPSHIK.Visible = True

            End If

            '20201227-koniec
        End If
        ' For codes other than "4", every access-system subitem is disabled first and then enabled
        ' again from three employee rights. The records right enables only the records item. The
        ' settings right enables all setup items, unless the predefined-only right limits it to
        ' the employee-predefined item.
        If Main.GlobalLib.Nastavenia.DB_PristSystem = True Then
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                mnuPSMaster.Enabled = False
                mnuPSAutomody.Enabled = False
                mnuPSCasPasma.Enabled = False
                mnuPSAccess.Enabled = False
                mnuPSPreddef.Enabled = False
                mnuPSZamPreddef.Enabled = False
                mnuPSTypyZaz.Enabled = False
                mnuPSZaznamy.Enabled = False
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaPSudaje = True Then
                    mnuPS.Enabled = True
                    mnuPS.Visible = True
                    mnuPSZaznamy.Enabled = True
                End If
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaPSnastav = True Then
                    mnuPS.Enabled = True
                    mnuPS.Visible = True
                    If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaPSlenpreddef = True Then
                        mnuPSZamPreddef.Enabled = True
                    Else
                        mnuPSMaster.Enabled = True
                        mnuPSAutomody.Enabled = True
                        mnuPSCasPasma.Enabled = True
                        mnuPSAccess.Enabled = True
                        mnuPSPreddef.Enabled = True
                        mnuPSZamPreddef.Enabled = True
                        mnuPSTypyZaz.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the employee browser for editing with filtering, limited by the access where-clause
    ''' built from the signed-in employee. The dialog opens only if its Init succeeds. Afterwards
    ''' the employee count is re-read and the rights routine runs again, so adding or removing
    ''' employees can cross the licence limit. A second run turns off only the items this routine
    ''' explicitly sets False; other items keep the state an earlier run gave them.
    ''' </summary>
    Private Sub mnuZamestnanci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZamestnanci.Click
        Dim frm As New frmZamestnanci
        ' The two mode flags are combined bitwise, giving edit mode with filtering enabled.
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        frm.WhereString = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
        If frm.Init("", "") Then frm.ShowDialog(Me)
        frm.Dispose()
        frm = Nothing
        Main.GlobalLib.Nastavenia.PocetZamestnancov = Main.GlobalLib.KontrolaPoctuZamestnancov(False)
        NastavFormPodlaPoctuZamAPristPrav()
    End Sub

    ''' <summary>
    ''' Same pattern as the employee browser, but without an access where-clause and without
    ''' recounting afterwards.
    ''' </summary>
    Private Sub mnuSnimace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSnimace.Click
        Dim frm As New frmSnimace
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then frm.ShowDialog(Me)
        frm = Nothing
    End Sub

    Private Sub frmSkupiny_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles frmSkupiny.Click
        Dim frm As New frmSkupiny
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        ' The group browser's Init takes a third argument, passed here as False. The dialog opens
        ' only if Init returns True.
        If frm.Init("", "", False) Then frm.ShowDialog(Me)
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Opens the invalid-cards browser in edit mode with filtering. The dialog opens only if its
    ''' Init returns True.
    ''' </summary>
    Private Sub mnuNeplatneKarty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNeplatneKarty.Click
        Dim frm As New frmNeplatneKarty
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then frm.ShowDialog(Me)
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Opens the working-time browser in the same edit-with-filter mode. The toolbar's working-time
    ''' button also reaches it through PerformClick.
    ''' </summary>
    Private Sub mnuDoby_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDoby.Click
        Dim frm As New frmDoby
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then frm.ShowDialog(Me)
        frm = Nothing
    End Sub

End Class
