' Fills the settings dialog frmNastavenia from the shared GlobalLib.Nastavenia object and from
' database lookup tables, in one pass through Init. Option Compare Text makes every = and Select
' Case string test in this file case-insensitive, so stored codes such as "wm", "ftp" or "a" match
' their upper-case literals. Init first trims the tab set by mode and access level, then copies
' stored values into controls, then loads tables through the *Op objects into m-prefixed member
' tables that the grids bind to, and last sets mPoInite.
Option Compare Text

Imports System.IO
Imports CalriTro
Imports ControlLib

Partial Public Class frmNastavenia
	Inherits AfrmOkZrusit

    ''' <summary>
    ''' Returns True only after every section below has been filled. If loading data for mCisPAM,
    ''' mCisNeexportPAM, mCisAthosPAM, mCisNahradPAM or mCisElZiadPozn fails, it shows the error,
    ''' resets the cursor and returns False at once. The controls after that point stay as designed
    ''' and mPoInite is not set. A failed terminal load only shows a message and does not stop Init.
    ''' </summary>
    Public Function Init() As Boolean
        ' Layout collections, one per grid. Each starts as Nothing, is passed to its Nastav...
        ' routine, and is then given as the third argument of that grid's Init together with the
        ' data table.
        Dim prtDS As Microsoft.VisualBasic.Collection
        Dim neexpPAMDS As Microsoft.VisualBasic.Collection
        Dim athosDS As Microsoft.VisualBasic.Collection
        Dim nahradDS As Microsoft.VisualBasic.Collection
        Dim elZiadDS As Microsoft.VisualBasic.Collection
        Dim sumarPrerUzavDS As Microsoft.VisualBasic.Collection
        Dim intDoPrerusDS As Microsoft.VisualBasic.Collection
        Dim specPriplDS As Microsoft.VisualBasic.Collection
        Dim korDobaPriplDS As Microsoft.VisualBasic.Collection
        Dim cisStrTyp As Microsoft.VisualBasic.Collection
        Dim cisStrTyp2 As Microsoft.VisualBasic.Collection

        ' Receive the pipe-separated KodPrerus lists that GlobalLib.ReadDBParam reads for the two
        ' print grids. An empty value leaves the matching grid without rows.
        Dim sTlac1ZoznPrer As String
        Dim sTlac2ZoznPrer As String
        ' Loop variables for matching the stored codes against KodPrerus in freshly loaded
        ' PrerusenieOp rows.
        Dim prerRow, prerRow2 As DataRow

        Dim pocetFontov As Integer = 0
        Dim indexFont As Integer = 0

        ' Receives the form before any value is loaded. Texts assigned later in Init, such as
        ' lblZaltaZo and the grid button captions, are set after this call and replace whatever it
        ' put there.
        [Global].JazykovaVerzia(Me)

        ' Items are added in the same order as FontFamily.Families, so the running counter equals
        ' each name's combo index. The match ignores case. When the stored name is not installed,
        ' indexFont stays 0 and the first family is selected.
        For Each ff As FontFamily In FontFamily.Families
            cboT1FontName.Items.Add(ff.Name)
            If ff.Name.ToUpper = GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontNazov.ToUpper Then
                indexFont = pocetFontov
            End If
            pocetFontov += 1
        Next ff
        cboT1FontName.SelectedIndex = indexFont

        ' A fixed literal assigned after JazykovaVerzia, so this label always shows this text
        ' whatever the language step did to it.
        lblZaltaZodi.Text = "Táto možnosť je určená pre tých odberateľov, ktorí si chcú prenášať zaznamenané prerušenia z terminálu manuálne, resp. nepotrebujú periodický prenos údajov v aplikácii ZaltaZo"

        ' Enabled only when DB_Foto is set; otherwise the checkbox keeps its designer Enabled
        ' state. Its Checked value is still loaded further down in either case.
        If GlobalLib.Nastavenia.DB_Foto Then
            chkPovolEmulWebCam.Enabled = True
        End If

        ' In ZobrazNastaveniePAM mode every listed page goes, leaving TabPaM and TabEmul among the
        ' named pages. Removing a page from TabPages does not dispose its controls, so the rest of
        ' Init still writes values into controls on hidden pages.
        If ZobrazNastaveniePAM Then
            TabControl1.TabPages.Remove(TabSpr)
            TabControl1.TabPages.Remove(TabSpr2)
            TabControl1.TabPages.Remove(TabZobraz1)
            TabControl1.TabPages.Remove(TabDoch)
            TabControl1.TabPages.Remove(TabParamPK)
            TabControl1.TabPages.Remove(TabParamPK2)
            TabControl1.TabPages.Remove(TabParamPD)
            TabControl1.TabPages.Remove(TabTlac)
            TabControl1.TabPages.Remove(TabExcel)
            TabControl1.TabPages.Remove(TabTrans)
            TabControl1.TabPages.Remove(TabApp)
            TabControl1.TabPages.Remove(TabRoz1)
            TabControl1.TabPages.Remove(TabRoz2)
            TabControl1.TabPages.Remove(TabRoz3)
            TabControl1.TabPages.Remove(TabRoz4)
            TabControl1.TabPages.Remove(TabRoz5)
            TabControl1.TabPages.Remove(TabRoz6)
            TabControl1.TabPages.Remove(TabRoz7)
            TabControl1.TabPages.Remove(TabPrava)
            TabControl1.TabPages.Remove(TabCDPD)
            TabControl1.TabPages.Remove(TabEmail)
            TabControl1.TabPages.Remove(TabSZ)
            TabControl1.TabPages.Remove(TabStrListky)
            ' Together with disabling cmdPotvrd, these lines make the PAM page view-only in this
            ' mode: the panel, the interruption button and the key edit fields cannot be changed
            ' and nothing can be confirmed.
            pnlPAM.Enabled = False
            cmdPAMprerus.Enabled = False
            ' Set after the removals, so the only remaining PAM page is shown first.
            TabControl1.SelectedTab = TabPaM
            cmdPotvrd.Enabled = False
            ePAMKodOdb.EnableEdit = False
            chkPAMRozOsCislo.Enabled = False
            chkPAMZnizOdprNadcUzav.Enabled = False
        ElseIf GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            TabControl1.TabPages.Remove(TabSpr)
            TabControl1.TabPages.Remove(TabSpr2)
            TabControl1.TabPages.Remove(TabZobraz1)
            TabControl1.TabPages.Remove(TabDoch)
            TabControl1.TabPages.Remove(TabParamPK)
            TabControl1.TabPages.Remove(TabParamPK2)
            TabControl1.TabPages.Remove(TabParamPD)
            TabControl1.TabPages.Remove(TabTlac)
            TabControl1.TabPages.Remove(TabPaM)
            TabControl1.TabPages.Remove(TabTrans)
            TabControl1.TabPages.Remove(TabRoz1)
            TabControl1.TabPages.Remove(TabRoz2)
            TabControl1.TabPages.Remove(TabRoz3)
            TabControl1.TabPages.Remove(TabRoz4)
            TabControl1.TabPages.Remove(TabRoz5)
            TabControl1.TabPages.Remove(TabRoz6)
            TabControl1.TabPages.Remove(TabRoz7)
            TabControl1.TabPages.Remove(TabExcel)
            TabControl1.TabPages.Remove(TabPrava)
            TabControl1.TabPages.Remove(TabCDPD)
            TabControl1.TabPages.Remove(TabEmul)
            TabControl1.TabPages.Remove(TabSZ)
            TabControl1.TabPages.Remove(TabStrListky)
            TabControl1.TabPages.Remove(TabEmail)
        End If

        ' mPocetTerm starts at 1, so if loading fails the form behaves as if there were one
        ' terminal. A successful load with zero rows sets it to 0. The card-transfer verification
        ' checkbox is enabled further down only when the count is above 1.
        Dim selTerm As SnimacOp
        mPocetTerm = 1
        selTerm = New SnimacOp
        selTerm.TableName = "dsSnimac"
        ' The same Init argument pattern is used for every *Op object here. LoadData runs only
        ' after Init and TableName have been set.
        selTerm.Init(GlobalLib.DBConnection, False, "", "", False)
        Try
            selTerm.LoadData()
            mPocetTerm = selTerm.cisDataTable.Rows.Count
        Catch myException As CDSException
            CGlobalFrm.MessageException(myException)
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Name & "-Init"))
        End Try

        ' Directory and template paths are copied without any check. Only the ZaltaZo path below
        ' is checked for existence.
        eDirExport.Text = GlobalLib.Nastavenia.DirExport
        eDirExportPAM.Text = GlobalLib.Nastavenia.DirExportPAM
        eDirBackup.Text = GlobalLib.Nastavenia.AdresarZalohaDB
        eDirPrikNadcas.Text = GlobalLib.Nastavenia.DirPrikNadcas
        eSablPrikNadcas.Text = GlobalLib.Nastavenia.SablPrikNadcas
        eSprDirSablonyExcel.Text = GlobalLib.Nastavenia.SprDirSablonyExcel

        ' Only "0" clears the box; any other value, including an empty string, checks it. This is
        ' the opposite of the pattern used for most flags below.
        If GlobalLib.Nastavenia.ProtSpr = "0" Then
            chkProtSpr.Checked = False
        Else
            chkProtSpr.Checked = True
        End If

        ' Most flags from here on follow one pattern: only "1" checks the box, and without an Else
        ' branch any other value leaves the designer default in place.
        If GlobalLib.Nastavenia.AutUpdate = "1" Then
            chkAutUpdate.Checked = True
        End If
        eDirUpdate.Text = GlobalLib.Nastavenia.DirUpdate
        ' Called after both chkAutUpdate and eDirUpdate are filled, so it works with the loaded
        ' values rather than the designer defaults.
        NastavAutUpdate()

        If GlobalLib.Nastavenia.LogSpr = "1" Then
            chkSpracLog.Checked = True
        End If
        eSpracLog.Text = GlobalLib.Nastavenia.LogSprFile
        ' Like NastavAutUpdate, called only after both the checkbox and the log file path have
        ' been assigned.
        NastavSpracLog()

        eLogAutCD.Text = GlobalLib.Nastavenia.LogAutCD

        If GlobalLib.Nastavenia.ExcelEn = "1" Then
            chkExcelEn.Checked = True
        End If

        ' The path is shown only if the directory still exists; otherwise eZaltaZo keeps its
        ' current text.
        If GlobalLib.Nastavenia.ZaltaZo <> "" Then
            If Directory.Exists(GlobalLib.Nastavenia.ZaltaZo) Then
                eZaltaZo.Text = GlobalLib.Nastavenia.ZaltaZo
            End If
        End If

        If GlobalLib.Nastavenia.PlanCD = "1" Then
            chkPlanCD.Checked = True
        End If

        ePlanCDzoz.tbText = GlobalLib.Nastavenia.PlanCDzoz

        If GlobalLib.Nastavenia.PlanCDDelPokrCD = "1" Then
            chkPlanCDDelPokrCD.Checked = True
        End If

        ' PovolEmulatorVed is read only when ZakazanyEmulator is "1"; otherwise
        ' chkPovolEmulatorVed keeps its default whatever was stored.
        If GlobalLib.Nastavenia.ZakazanyEmulator = "1" Then
            chkEmulator.Checked = True
            If GlobalLib.Nastavenia.PovolEmulatorVed = "1" Then
                chkPovolEmulatorVed.Checked = True
            End If
        End If
        If GlobalLib.Nastavenia.PovolEmulWebCam = "1" Then
            chkPovolEmulWebCam.Checked = True
        End If
        If GlobalLib.Nastavenia.EmulatorEvid = "1" Then
            chkEmulatorEvid.Checked = True
        End If
        If GlobalLib.Nastavenia.EmulatorAdres = "1" Then
            chkEmulatorAdres.Checked = True
        End If

        If GlobalLib.Nastavenia.ZmenyParUzav = "1" Then
            chkZmenyParUzav.Checked = True
        End If
        If GlobalLib.Nastavenia.DomenaPovol = "1" Then
            chkDomenaPovol.Checked = True
        End If
        If GlobalLib.Nastavenia.LDAPauth = "1" Then
            chkLDAP.Checked = True
        End If
        eLDAP.Text = GlobalLib.Nastavenia.LDAPserver

        ' A leading "#," marks the list and checks the matching chkEmulatorZoznamOkr box, and
        ' Mid(...,3) drops those two characters. Example: "#,A1,B2" checks the box and shows
        ' "A1,B2", while "A1,B2" is shown whole and leaves the box unchecked. The same rule
        ' applies to lists 2 and 3.
        If GlobalLib.Nastavenia.EmulatorZoznam1 <> "" Then
            If Mid(GlobalLib.Nastavenia.EmulatorZoznam1, 1, 2) = "#," Then
                chkEmulatorZoznamOkr1.Checked = True
                eEmulatorZoznam1.tbText = Mid(GlobalLib.Nastavenia.EmulatorZoznam1, 3)
            Else
                eEmulatorZoznam1.tbText = GlobalLib.Nastavenia.EmulatorZoznam1
            End If
        End If
        If GlobalLib.Nastavenia.EmulatorZoznam2 <> "" Then
            If Mid(GlobalLib.Nastavenia.EmulatorZoznam2, 1, 2) = "#," Then
                chkEmulatorZoznamOkr2.Checked = True
                eEmulatorZoznam2.tbText = Mid(GlobalLib.Nastavenia.EmulatorZoznam2, 3)
            Else
                eEmulatorZoznam2.tbText = GlobalLib.Nastavenia.EmulatorZoznam2
            End If
        End If
        If GlobalLib.Nastavenia.EmulatorZoznam3 <> "" Then
            If Mid(GlobalLib.Nastavenia.EmulatorZoznam3, 1, 2) = "#," Then
                chkEmulatorZoznamOkr3.Checked = True
                eEmulatorZoznam3.tbText = Mid(GlobalLib.Nastavenia.EmulatorZoznam3, 3)
            Else
                eEmulatorZoznam3.tbText = GlobalLib.Nastavenia.EmulatorZoznam3
            End If
        End If

        If GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
            chkAbsenAkoPozn.Checked = True
        End If

        ' Clamped to 0..16 before display. Example: 20 shows as "16" and -3 as "0".
        Dim nCK As Integer = GlobalLib.Nastavenia.PocetZnKarty
        If nCK < 0 Then nCK = 0
        If nCK > 16 Then nCK = 16
        eCisloKarty.tbText = CStr(nCK)

        Dim nCKR As Integer = GlobalLib.Nastavenia.PocetZnKartyReader
        If nCKR < 0 Then nCKR = 0
        If nCKR > 16 Then nCKR = 16
        eCisloKartyReader.tbText = CStr(nCKR)

        ' Clamped to 0..31 in the same way. Example: 40 shows as "31".
        Dim nOPM As Integer = GlobalLib.Nastavenia.OfflinePredMes
        If nOPM < 0 Then nOPM = 0
        If nOPM > 31 Then nOPM = 31
        eOfflinePredMes.tbText = CStr(nOPM)

        ' Copied without clamping, unlike the three counts above.
        eCmdTimeout.tbText = GlobalLib.Nastavenia.CmdTimeout

        ' Each field is overwritten only when the stored list is not empty, so an empty setting
        ' keeps the text the control already has.
        If GlobalLib.Nastavenia.PovolEvidCD <> "" Then eZamCD.tbText = GlobalLib.Nastavenia.PovolEvidCD
        If GlobalLib.Nastavenia.PovolEvidovanieCD <> "" Then eZamEvidovanieCD.tbText = GlobalLib.Nastavenia.PovolEvidovanieCD

        ePrerDochVsetTerm.tbText = GlobalLib.Nastavenia.PrerDochVsetTerm
        ePrerBezObm.tbText = GlobalLib.Nastavenia.PrerBezObm
        ePriplNavysMzdZvyh.tbText = GlobalLib.Nastavenia.PriplNavysMzdZvyh
        ePrerDoplnCDKazdyDen.tbText = GlobalLib.Nastavenia.PrerDoplnCDKazdyDen
        ePrerDoplnCDPoPiSv.tbText = GlobalLib.Nastavenia.PrerDoplnCDPoPiSv
        ePrerDoplnCDPdBezSv.tbText = GlobalLib.Nastavenia.PrerDoplnCDPdBezSv
        eZmenyCDDalsiDen.tbText = GlobalLib.Nastavenia.ZmenyCDDalsiDen

        ePrerusDOV.tbText = GlobalLib.Nastavenia.PrerusDOV
        ePrerusLEK.tbText = GlobalLib.Nastavenia.PrerusLEK
        ePrerusPrest.tbText = GlobalLib.Nastavenia.PrerusPREST
        ePrerusTelep.tbText = GlobalLib.Nastavenia.PrerusTELEP
        ePrerusSukr.tbText = GlobalLib.Nastavenia.PrerusSUKR
        ePrerusPNS.tbText = GlobalLib.Nastavenia.PrerusPNS
        ePrerusSC.tbText = GlobalLib.Nastavenia.PrerusSC
        ePrerusNV.tbText = GlobalLib.Nastavenia.PrerusNV
        ePrerusNevyhodnotit.tbText = GlobalLib.Nastavenia.PrerusNevyhodnotit
        ' These flags set Checked in both branches, so the box reflects exactly whether the value
        ' is "1" and no designer default is left.
        If GlobalLib.Nastavenia.PrerusNVNevytZapN = "1" Then
            chkPrerusNVNevytZapN.Checked = True
        Else
            chkPrerusNVNevytZapN.Checked = False
        End If
        If GlobalLib.Nastavenia.PrerusNVZnizNadcKor = "1" Then
            chkPrerusNVZnizNadcKor.Checked = True
        Else
            chkPrerusNVZnizNadcKor.Checked = False
        End If
        If GlobalLib.Nastavenia.PrerusNVNieUzav = "1" Then
            chkPrerusNVNieUzav.Checked = True
        Else
            chkPrerusNVNieUzav.Checked = False
        End If

        If GlobalLib.Nastavenia.OknoNadcasNV = "1" Then
            chkOknoNadcasNV.Checked = True
        Else
            chkOknoNadcasNV.Checked = False
        End If
        If GlobalLib.Nastavenia.OknoNadcasUzav = "1" Then
            chkOknoNadcasUzav.Checked = True
        Else
            chkOknoNadcasUzav.Checked = False
        End If
        If GlobalLib.Nastavenia.OknoNadcasPlusMiMes = "1" Then
            chkOknoNadcasPlusMiMes.Checked = True
        Else
            chkOknoNadcasPlusMiMes.Checked = False
        End If

        ' The five sub-options are read only when NeodSvVyh is "1". Otherwise they are disabled
        ' and their stored values are ignored, so they keep their designer Checked state.
        If GlobalLib.Nastavenia.NeodSvVyh = "1" Then
            chkNeodSvVyh.Checked = True
            If GlobalLib.Nastavenia.NeodSvZnizOdpr = "1" Then
                chkNeodSvZnizOdpr.Checked = True
            End If
            If GlobalLib.Nastavenia.NeodSvZnizNePr = "1" Then
                chkNeodSvZnizNePr.Checked = True
            End If
            If GlobalLib.Nastavenia.NeodSvZnizNahr = "1" Then
                chkNeodSvZnizNahr.Checked = True
            End If
            If GlobalLib.Nastavenia.NeodSvKladNadc = "1" Then
                chkNeodSvKladNadc.Checked = True
            End If
            If GlobalLib.Nastavenia.NeodSvPodlaKal = "1" Then
                chkNeodSvPodlaKal.Checked = True
            End If
        Else
            chkNeodSvZnizOdpr.Enabled = False
            chkNeodSvZnizNePr.Enabled = False
            chkNeodSvZnizNahr.Enabled = False
            chkNeodSvKladNadc.Enabled = False
            chkNeodSvPodlaKal.Enabled = False
        End If

        eSpecSv1Datumy.tbText = GlobalLib.Nastavenia.SpecSv1Datumy
        eSpecSv1CDPrer.tbText = GlobalLib.Nastavenia.SpecSv1CDPrer

        ' Made visible only when DB_ElZiadosti is set. Its Checked value is loaded further down
        ' regardless of visibility.
        If GlobalLib.Nastavenia.DB_ElZiadosti Then
            chkPovolElZiadosti.Visible = True
        End If
        ' Only the Enabled state depends on DB_Rok2018. Further down this option can still be
        ' selected from ZobrazMZPSN while it is disabled.
        If GlobalLib.Nastavenia.DB_Rok2018 Then
            opZobrazMZvSoNe.Enabled = True
        End If
        ' When the DB_ flag is set, the checkbox is enabled and gets its stored value. When it is
        ' not set, the box is disabled and VyhHZM is not read. The RozsNadcasNV and NadcasKladZap
        ' blocks below follow the same scheme.
        If GlobalLib.Nastavenia.DB_HZM Then
            chkVyhHZM.Enabled = True
            If GlobalLib.Nastavenia.VyhHZM = "1" Then
                chkVyhHZM.Checked = True
            Else
                chkVyhHZM.Checked = False
            End If
        Else
            chkVyhHZM.Enabled = False
        End If
        ' DB_RozsUzav also gates chkRozdielPlanKalFond and chkNadcPlanKalFond in the Par section
        ' further down.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            chkVyhZostCerpDov2.Enabled = True
            If GlobalLib.Nastavenia.VyhZostCerpDov2 = "1" Then
                chkVyhZostCerpDov2.Checked = True
            Else
                chkVyhZostCerpDov2.Checked = False
            End If
        Else
            chkVyhZostCerpDov2.Enabled = False
        End If
        If GlobalLib.Nastavenia.KombOtInPar = "1" Then
            chkKombOtInPar.Checked = True
        Else
            chkKombOtInPar.Checked = False
        End If
        If GlobalLib.Nastavenia.KombOtOtPar = "1" Then
            chkKombOtOtPar.Checked = True
        Else
            chkKombOtOtPar.Checked = False
        End If
        ' The stored value is a count of seconds turned into a time with TimeSerial, which rolls
        ' overflow into minutes and hours. Example: "90" gives 00:01:30 and "3700" gives 01:01:40.
        ' Empty leaves the control unchanged; the two Prest intervals below work the same way.
        If GlobalLib.Nastavenia.KombOtInInt <> "" Then
            eKombOtInInt.TimeValue = TimeSerial(0, 0, CInt(GlobalLib.Nastavenia.KombOtInInt))
        End If
        eKombOtInParPrer.tbText = GlobalLib.Nastavenia.KombOtInParPrer

        If GlobalLib.Nastavenia.PrestKratsiPar = "1" Then
            chkPrestKratsiPar.Checked = True
        Else
            chkPrestKratsiPar.Checked = False
        End If
        If GlobalLib.Nastavenia.PrestKratsiInt <> "" Then
            ePrestKratsiInt.TimeValue = TimeSerial(0, 0, CInt(GlobalLib.Nastavenia.PrestKratsiInt))
        End If
        If GlobalLib.Nastavenia.PrestTolPar = "1" Then
            chkPrestTolPar.Checked = True
        Else
            chkPrestTolPar.Checked = False
        End If
        If GlobalLib.Nastavenia.PrestTolInt <> "" Then
            ePrestTolInt.TimeValue = TimeSerial(0, 0, CInt(GlobalLib.Nastavenia.PrestTolInt))
        End If
        If GlobalLib.Nastavenia.PrestAkoSukr = "1" Then
            chkPrestAkoSukr.Checked = True
        Else
            chkPrestAkoSukr.Checked = False
        End If
        If GlobalLib.Nastavenia.PrestVzdyCela = "1" Then
            chkPrestVzdyCela.Checked = True
        Else
            chkPrestVzdyCela.Checked = False
        End If

        ' Same gating as HZM: without DB_RozsNadcasNV the stored RozsNadcasNV value is not read.
        If GlobalLib.Nastavenia.DB_RozsNadcasNV Then
            chkRozsNadcasNV.Enabled = True
            If GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
                chkRozsNadcasNV.Checked = True
            Else
                chkRozsNadcasNV.Checked = False
            End If
        Else
            chkRozsNadcasNV.Enabled = False
        End If
        If GlobalLib.Nastavenia.DB_RozsUzav2 Then
            chkNadcasKladZap.Enabled = True
            If GlobalLib.Nastavenia.NadcasKladZap = "1" Then
                chkNadcasKladZap.Checked = True
            Else
                chkNadcasKladZap.Checked = False
            End If
        Else
            chkNadcasKladZap.Enabled = False
        End If

        If GlobalLib.Nastavenia.SchvalPlanPrerus = "1" Then
            chkSchvalPlanPrerus.Checked = True
        Else
            chkSchvalPlanPrerus.Checked = False
        End If
        If GlobalLib.Nastavenia.PauzaPrekrocUpoz = "1" Then
            chkPauzaPrekrocUpoz.Checked = True
        Else
            chkPauzaPrekrocUpoz.Checked = False
        End If

        If GlobalLib.Nastavenia.TelepVypoc = "1" Then
            chkTelepVypoc.Checked = True
        Else
            chkTelepVypoc.Checked = False
        End If

        ' Each CStringString pairs display text (Kod1) with a value code (Kod2). The codes are day
        ' counts as strings, with "0" for the no-warning entry.
        Dim myTableIntZal As ArrayList
        myTableIntZal = New ArrayList
        myTableIntZal.Add(New CStringString("Neupozorňovať", "0"))
        myTableIntZal.Add(New CStringString("po 2 dňoch", "2"))
        myTableIntZal.Add(New CStringString("po 5 dňoch", "5"))
        myTableIntZal.Add(New CStringString("po týždni", "7"))
        myTableIntZal.Add(New CStringString("po 2 týždňoch", "14"))
        myTableIntZal.Add(New CStringString("po mesiaci", "30"))
        cboZalDB.DataSource = myTableIntZal
        cboZalDB.DisplayMember = "Kod1"
        cboZalDB.ValueMember = "Kod2"
        ' The stored IntervalZalDB is matched against the Kod2 strings, so it must be one of "0",
        ' "2", "5", "7", "14" or "30". Example: "14" selects the "po 2 týždňoch" row.
        cboZalDB.SelectedValue = GlobalLib.Nastavenia.IntervalZalDB

        If GlobalLib.Nastavenia.WarnNoTrans = "1" Then
            chkWarnNoTrans.Checked = True
        End If

        If GlobalLib.Nastavenia.BezDatVyst = "1" Then
            chkBezDatVyst.Checked = True
        End If
        If GlobalLib.Nastavenia.ZamFilterSoSprac = "1" Then
            chkZamFilterSoSprac.Checked = True
        End If
        If GlobalLib.Nastavenia.ZamStrSys = "1" Then
            chkZamStrSys.Checked = True
        End If

        '== Vypoctove parametre Kal=========================================================
        If GlobalLib.Nastavenia.KalZaokNieOdpr = "1" Then
            chkKalZaokNieOdpr.Checked = False
        Else
            chkKalZaokNieOdpr.Checked = True
        End If
        If GlobalLib.Nastavenia.KalZaokNieNadcas = "1" Then
            chkKalZaokNieNadcas.Checked = False
        Else
            chkKalZaokNieNadcas.Checked = True
        End If
        If GlobalLib.Nastavenia.KalZaokNiePripl = "1" Then
            chkKalZaokNiePripl.Checked = False
        Else
            chkKalZaokNiePripl.Checked = True
        End If
        ' From here on the Kal flags are direct again: "1" checks and anything else clears.
        If GlobalLib.Nastavenia.KalZaokLenKladny = "1" Then
            chkKalZaokLenKladny.Checked = True
        Else
            chkKalZaokLenKladny.Checked = False
        End If
        If GlobalLib.Nastavenia.KalZaokOTStred = "1" Then
            chkKalZaokOTStred.Checked = True
        Else
            chkKalZaokOTStred.Checked = False
        End If
        If GlobalLib.Nastavenia.ZobrZaokPrOd = "1" Then
            chkZobrZaokPrOd.Checked = True
        Else
            chkZobrZaokPrOd.Checked = False
        End If
        If GlobalLib.Nastavenia.KalZaokObd = "1" Then
            chkKalZaokObd.Checked = True
        Else
            chkKalZaokObd.Checked = False
        End If
        If GlobalLib.Nastavenia.KalZaokPrerUprOdp = "1" Then
            chkKalZaokPrerUprOdp.Checked = True
        Else
            chkKalZaokPrerUprOdp.Checked = False
        End If
        If GlobalLib.Nastavenia.KalZaokNiePriFikt = "1" Then
            chkKalZaokNiePriFikt.Checked = True
        Else
            chkKalZaokNiePriFikt.Checked = False
        End If
        ' Exactly one of the two options is selected. "1" picks opKlzPrvyPrichod and any other
        ' value picks opKlzFiktivne.
        If GlobalLib.Nastavenia.KlzPrvyPrich = "1" Then
            opKlzPrvyPrichod.Checked = True
        Else
            opKlzFiktivne.Checked = True
        End If

        If GlobalLib.Nastavenia.PruzNadcMoznPrit = "1" Then
            chkPruzNadcMoznPrit.Checked = True
        Else
            chkPruzNadcMoznPrit.Checked = False
        End If
        If GlobalLib.Nastavenia.DMinNadcasAjPreOdpr = "1" Then
            chkDMinNadcasAjPreOdpr.Checked = True
        Else
            chkDMinNadcasAjPreOdpr.Checked = False
        End If
        If GlobalLib.Nastavenia.DMaxNadcasAjPreOdpr = "1" Then
            chkDMaxNadcasAjPreOdpr.Checked = True
        Else
            chkDMaxNadcasAjPreOdpr.Checked = False
        End If
        If GlobalLib.Nastavenia.DMaxDlzkaNahr = "1" Then
            chkDMaxDlzkaNahr.Checked = True
        Else
            chkDMaxDlzkaNahr.Checked = False
        End If
        ' The time is parsed with HMTime.StringToTime only when the flag is "1" and the text is
        ' not empty. When the flag is off, the time field is left as it is.
        If GlobalLib.Nastavenia.DPevNekrat1 = "1" Then
            chkDPevNekrat1.Checked = True
            If GlobalLib.Nastavenia.DPevNekrat1Cas <> "" Then
                eDPevNekrat1Cas.TimeValue = CalriTro.HMTime.StringToTime(GlobalLib.Nastavenia.DPevNekrat1Cas)
            End If
        Else
            chkDPevNekrat1.Checked = False
        End If
        ' Four codes select specific options. Any other value, such as "2" or an empty string,
        ' selects opAutDobaOutIn, so one of the five options is always checked.
        Select Case GlobalLib.Nastavenia.AutPriradDob
            Case "0"
                opAutDobaLenIn.Checked = True
            Case "1"
                opAutDobaInOut.Checked = True
            Case "9"
                opAutDobaAlg.Checked = True
            Case "3"
                opAutDobaInPred.Checked = True
            Case Else
                opAutDobaOutIn.Checked = True
        End Select

        ' Assigned directly to TimeValue without string parsing, unlike the StringToTime
        ' conversions used for other time fields. The pause times further down are assigned the
        ' same way.
        eAutPriradInterval.TimeValue = GlobalLib.Nastavenia.AutPriradInterval

        If GlobalLib.Nastavenia.AutPriradLenPD = "1" Then
            chkAutPriradLenPD.Checked = True
        End If
        If GlobalLib.Nastavenia.AutPriradO20 = "1" Then
            chkAutPriradO20.Checked = True
        End If

        If GlobalLib.Nastavenia.AutPriradNulFond = "1" Then
            chkAutPriradNulFond.Checked = True
        End If
        eAutPriradNulFondKod.tbText = GlobalLib.Nastavenia.AutPriradNulFondKod
        If GlobalLib.Nastavenia.AutPriradNulFondNSv = "1" Then
            chkAutPriradNulFondNSv.Checked = True
        End If
        If GlobalLib.Nastavenia.AutPriradPreCD = "1" Then
            chkAutPriradPreCD.Checked = True
        End If
        If GlobalLib.Nastavenia.AutPriradNieFond0 = "1" Then
            chkAutPriradNieFond0.Checked = True
        End If
        If GlobalLib.Nastavenia.AutPriradNocInOt = "1" Then
            chkAutPriradNocInOt.Checked = True
        End If

        ' Example: with PrenosKariet = "1" and three terminals, opKartAuto is selected and
        ' chkPrenosKarietVer is enabled and loaded. With one terminal the check is cleared and
        ' disabled. Any value other than "1" selects opKartUpoz and also clears and disables it.
        If GlobalLib.Nastavenia.PrenosKariet = "1" Then
            opKartAuto.Checked = True
            If mPocetTerm > 1 Then
                chkPrenosKarietVer.Enabled = True
                If GlobalLib.Nastavenia.PrenosKarietVer = "1" Then
                    chkPrenosKarietVer.Checked = True
                Else
                    chkPrenosKarietVer.Checked = False
                End If
            Else
                chkPrenosKarietVer.Checked = False
                chkPrenosKarietVer.Enabled = False
            End If
        Else
            opKartUpoz.Checked = True
            chkPrenosKarietVer.Checked = False
            chkPrenosKarietVer.Enabled = False
        End If
        If GlobalLib.Nastavenia.DelVstDeakt = "1" Then
            chkDelVstDeakt.Checked = True
        End If
        If GlobalLib.Nastavenia.DelZamDeakt = "1" Then
            chkDelZamDeakt.Checked = True
        End If
        If GlobalLib.Nastavenia.CheckVerAPV = "1" Then
            chkCheckVerAPV.Checked = True
        End If

        ' opAutZakOprPredZiadne is selected first, so it stays selected unless the stored value is
        ' a well-formed three-part string. An empty value, or a value starting with any character
        ' other than "0" or "1", also leaves it selected.
        opAutZakOprPredZiadne.Checked = True
        If GlobalLib.Nastavenia.AutZakOprPred = "0" Then
            opAutZakOprPredZiadne.Checked = True
        ElseIf Mid(GlobalLib.Nastavenia.AutZakOprPred, 1, 1) = "1" Then
            Dim vPred() As String
            ' A limit of -1 keeps all parts. Example: "1|3|08:30" gives "1", "3" and "08:30". That
            ' selects opAutZakOprPredX1, shows day "3" and parses the time with StringToTime2.
            ' "1|3" has two parts and leaves the default option.
            vPred = Split(GlobalLib.Nastavenia.AutZakOprPred, "|", -1, CompareMethod.Text)
            If vPred.Length = 3 Then
                opAutZakOprPredX1.Checked = True
                eAutZakOprPredX1Den.tbText = vPred(1)
                eAutZakOprPredX1Cas.TimeValue = HMTime.StringToTime2(vPred(2))
            End If
        End If

        ' Reset to unchecked and disabled first. It becomes editable, and its stored value is
        ' read, only when FondZPracDoby is "1"; with opFondKal it stays cleared and disabled.
        chkCDBezDobyPodlaKal.Checked = False
        chkCDBezDobyPodlaKal.Enabled = False
        If GlobalLib.Nastavenia.FondZPracDoby = "1" Then
            opFondDoba.Checked = True
            chkCDBezDobyPodlaKal.Enabled = True
            If GlobalLib.Nastavenia.CDBezDobyPodlaKal = "1" Then
                chkCDBezDobyPodlaKal.Checked = True
            End If
        Else
            opFondKal.Checked = True
        End If

        If GlobalLib.Nastavenia.ManualEvidPrer = "1" Then
            chkManualEvid.Checked = True
        End If
        If GlobalLib.Nastavenia.SkutPauza = "1" Then
            chkSkutPauza.Checked = True
        End If
        If GlobalLib.Nastavenia.PauzaPoAjNahr = "1" Then
            chkPauzaPoAjNahr.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazPripl = "1" Then
            chkZobrazPoPripl.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazSumPoPripl = "1" Then
            chkZobrazSumPoPripl.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazPocPrerVKor = "1" Then
            chkZobrazPocPrerVKor.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazUpozChyby = "1" Then
            chkZobrazUpozChyby.Checked = True
        End If
        If GlobalLib.Nastavenia.UzaZobrProt = "1" Then
            chkUzaZobrProt.Checked = True
        End If
        If GlobalLib.Nastavenia.UzaZobrUzav = "1" Then
            chkUzaZobrUzav.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazOknoKorPripl = "1" Then
            chkZobrazOknoKorPripl.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then
            chkZobrazNoPripl.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazNeod = "1" Then
            chkZobrazNeod.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazRozpisNeod = "1" Then
            chkZobrazRozpisNeod.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazSledNadcas = "1" Then
            chkZobrazSledNadcas.Checked = True
        End If

        ' Only "0" selects opZobrazMZvPp. Any other value, including empty, selects
        ' opZobrazMZvSoNe, even when DB_Rok2018 left that option disabled.
        If GlobalLib.Nastavenia.ZobrazMZ = "1" Then chkZobrazMZ.Checked = True
        If GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then
            opZobrazMZvPp.Checked = True
        Else
            opZobrazMZvSoNe.Checked = True
        End If

        If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then chkZobrazOdpr1.Checked = True
        If GlobalLib.Nastavenia.ZobrazOdpr2 = "1" Then chkZobrazOdpr2.Checked = True
        If GlobalLib.Nastavenia.ZobrazOdpr3 = "1" Then chkZobrazOdpr3.Checked = True
        If GlobalLib.Nastavenia.ZobrazNahr = "1" Then chkZobrazNahr.Checked = True
        If GlobalLib.Nastavenia.ZobrazOdpracPrac = "1" Then chkZobrazOdpracPrac.Checked = True
        If GlobalLib.Nastavenia.ZobrazUzav = "1" Then chkZobrazUzav.Checked = True
        If GlobalLib.Nastavenia.ZobrazOdprBezNadc = "1" Then chkZobrazOdprBezNadc.Checked = True
        If GlobalLib.Nastavenia.ZobrazNadcasNV = "1" Then chkZobrazNadcasNV.Checked = True
        If GlobalLib.Nastavenia.ZobrazNadcas2 = "1" Then chkZobrazNadcas2.Checked = True

        ' Same two-way rule: only "0" selects opFilterDoch0, and every other value selects
        ' opFilterDoch1.
        If GlobalLib.Nastavenia.FilterDoch = "0" Then
            opFilterDoch0.Checked = True
        Else
            opFilterDoch1.Checked = True
        End If
        If GlobalLib.Nastavenia.VedCisPredchMesiac = "1" Then
            chkVedCisPredchMesiac.Checked = True
        End If

        ' Pause durations go straight to TimeValue, while their enabling flags need exactly "1".
        ePauzaPoOdpracovani.TimeValue = GlobalLib.Nastavenia.PauzaPoOdpracovani
        If GlobalLib.Nastavenia.PauzaAjIneNeodprPr = "1" Then
            chkPauzaAjIneNeodprac.Checked = True
        End If
        If GlobalLib.Nastavenia.PauzaAjIneOdprPr = "1" Then
            chkPauzaAjIneOdprac.Checked = True
        End If
        If GlobalLib.Nastavenia.PauzaAjIneNahrPr = "1" Then
            chkPauzaAjIneNahr.Checked = True
        End If
        ePauza2x.TimeValue = GlobalLib.Nastavenia.Pauza2x
        If GlobalLib.Nastavenia.PauzaInd1 = "1" Then
            chkPauzaInd1.Checked = True
        End If
        ePauzaInd1O.TimeValue = GlobalLib.Nastavenia.PauzaInd1O
        ePauzaInd1T.TimeValue = GlobalLib.Nastavenia.PauzaInd1T
        If GlobalLib.Nastavenia.PauzaInd2 = "1" Then
            chkPauzaInd2.Checked = True
        End If
        ePauzaInd2O.TimeValue = GlobalLib.Nastavenia.PauzaInd2O
        ePauzaInd2T.TimeValue = GlobalLib.Nastavenia.PauzaInd2T

        ' Plain code lists copied into text fields without validation.
        eElZiadPrer.tbText = GlobalLib.Nastavenia.ElZiadPrer
        ePoldenPrer.tbText = GlobalLib.Nastavenia.PoldenPrer
        ePrerusUkoncSZ.tbText = GlobalLib.Nastavenia.PrerusUkoncSZ
        ePrerusPrechod.tbText = GlobalLib.Nastavenia.PrerusPrechod
        ePrerusStrSys.tbText = GlobalLib.Nastavenia.PrerusStrSys
        ePrestPriCD.tbText = GlobalLib.Nastavenia.PrestPriCD
        '== Vypoctove parametre Kal==========================================================

        '== Vypoctove parametre Par==========================================================
        If GlobalLib.Nastavenia.NadcPracDniVik = "1" Then
            chkNadcPracDniVik.Checked = True
        End If
        If GlobalLib.Nastavenia.ZapNadcKratPriplAN = "1" Then
            chkZapNadcKratPriplAN.Checked = True
        End If
        eZapNadcKratPriplZoz.tbText = GlobalLib.Nastavenia.ZapNadcKratPriplZoz
        eNotifPrerZiad.tbText = GlobalLib.Nastavenia.NotifPrerZiad
        eNotifPrerSchval.tbText = GlobalLib.Nastavenia.NotifPrerSchval

        If GlobalLib.Nastavenia.CD00 = "1" Then
            chkCD00.Checked = True
        End If
        If GlobalLib.Nastavenia.PDOpravaOdpr = "1" Then
            chkPDOpravaOdpr.Checked = True
        End If
        If GlobalLib.Nastavenia.NahrUpravaOdpr = "1" Then
            chkNahrUpravaOdpr.Checked = True
        End If
        If GlobalLib.Nastavenia.NahrUpravaNahr = "1" Then
            chkNahrUpravaNahr.Checked = True
        End If
        If GlobalLib.Nastavenia.NahrUpravaPruOdpr = "1" Then
            chkNahrUpravaPruOdpr.Checked = True
        End If
        If GlobalLib.Nastavenia.NezapPlusRozdTol = "1" Then
            chkNezapPlusRozdTol.Checked = True
        End If
        If GlobalLib.Nastavenia.DoplnPruznaNaFond = "1" Then
            chkDoplnPruznaNaFond.Checked = True
        End If
        If GlobalLib.Nastavenia.NekratPopolPrPrest = "1" Then
            chkNekratPopolPrPrest.Checked = True
        End If
        If GlobalLib.Nastavenia.NekratNocnaPrPrest = "1" Then
            chkNekratNocnaPrPrest.Checked = True
        End If
        If GlobalLib.Nastavenia.ZapNadcAkoKlad = "1" Then
            chkZapNadcAkoKlad.Checked = True
        End If
        If GlobalLib.Nastavenia.NadcAktRozdiel = "1" Then
            chkNadcAktRozdiel.Checked = True
        End If
        ' The same DB_RozsUzav flag as in the Kal section. When it is off, both boxes are disabled
        ' and their stored values are not read.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            If GlobalLib.Nastavenia.RozdielPlanKalFond = "1" Then
                chkRozdielPlanKalFond.Checked = True
            End If
            If GlobalLib.Nastavenia.NadcPlanKalFond = "1" Then
                chkNadcPlanKalFond.Checked = True
            End If
        Else
            chkRozdielPlanKalFond.Enabled = False
            chkNadcPlanKalFond.Enabled = False
        End If
        If GlobalLib.Nastavenia.KladnyRozdPrest = "1" Then
            chkKladnyRozdPrest.Checked = True
        End If

        ' These fields use Text rather than tbText, but the values are still copied without any
        ' conversion.
        ePrerusPruzDF.Text = GlobalLib.Nastavenia.PrerusPruzDF
        ePrerusPruzDF2.Text = GlobalLib.Nastavenia.PrerusPruzDF2
        ePrerusPruzDF2min.Text = GlobalLib.Nastavenia.PrerusPruzDF2min
        ePrerusZamEditNarok.Text = GlobalLib.Nastavenia.PrerusZamEditNarok
        ePrerusIP6.Text = GlobalLib.Nastavenia.PrerusIP6

        If GlobalLib.Nastavenia.IP5PrepDni = "1" Then
            chkIP5PrepDni.Checked = True
        Else
            chkIP5PrepDni.Checked = False
        End If
        If GlobalLib.Nastavenia.T240Rozdiel1 = "1" Then
            chkT240Rozdiel1.Checked = True
        Else
            chkT240Rozdiel1.Checked = False
        End If

        eCDJadroPruz.Text = GlobalLib.Nastavenia.CDJadroPruz
        If GlobalLib.Nastavenia.CDJadroPruzOdpPres = "1" Then
            chkCDJadroPruzOdpPres.Checked = True
        Else
            chkCDJadroPruzOdpPres.Checked = False
        End If
        If GlobalLib.Nastavenia.PDPruzLenJadro = "1" Then
            chkPDPruzLenJadro.Checked = True
        Else
            chkPDPruzLenJadro.Checked = False
        End If
        If GlobalLib.Nastavenia.AutCDPredch = "1" Then
            chkAutCDPredch.Checked = True
        Else
            chkAutCDPredch.Checked = False
        End If
        ePDInOut.Text = GlobalLib.Nastavenia.PDInOut
        ePDPocasDna.Text = GlobalLib.Nastavenia.PDPocasDna
        ePDPoslVzdy.Text = GlobalLib.Nastavenia.PDPoslVzdy

        ' A three-level chain: chkSledNadcasNedela is enabled and read only when SledNadcasPripl
        ' is "1", and chkSledNadNeNoAkoNo is read only when SledNadcasNedela is also "1".
        ' Otherwise the lower boxes keep their designer state.
        If GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
            chkSledNadcasPripl.Checked = True
            chkSledNadcasNedela.Enabled = True
            If GlobalLib.Nastavenia.SledNadcasNedela = "1" Then
                chkSledNadcasNedela.Checked = True
                If GlobalLib.Nastavenia.SledNadNeNoAkoNo = "1" Then
                    chkSledNadNeNoAkoNo.Checked = True
                End If
            End If
        End If
        ' Independent of the chain above; read whatever SledNadcasPripl holds.
        If GlobalLib.Nastavenia.SledNadcasNo = "1" Then
            chkSledNadcasNo.Checked = True
        End If

        eStrLPr1KodPrer.tbText = GlobalLib.Nastavenia.StrLPr1KodPrer
        eStrLPr1KodPrer2.Text = GlobalLib.Nastavenia.StrLPr1KodPrer2

        If GlobalLib.Nastavenia.NadcasSoAkoPracDen = "1" Then
            chkNadcasSoAkoPracDen.Checked = True
        End If
        '== Vypoctove parametre Par==========================================================

        '== Email ========================================
        eMailSMTP.Text = GlobalLib.Nastavenia.MailSMTP
        eMailOdos.Text = GlobalLib.Nastavenia.MailOdos
        ' For MailOver and MailUseSSL any non-empty value checks the box, for example "1" or "0".
        ' The MailSys counterparts below check only on exactly "1".
        If GlobalLib.Nastavenia.MailOver <> "" Then
            chkMailOver.Checked = True
        End If
        eMailOverKonto.Text = GlobalLib.Nastavenia.MailOverKonto
        eMailOverPwd.Text = GlobalLib.Nastavenia.MailOverPwd
        eMailPort.Text = GlobalLib.Nastavenia.MailPort
        If GlobalLib.Nastavenia.MailUseSSL <> "" Then
            chkMailUseSSL.Checked = True
        End If

        eMailPrehPrit.Text = GlobalLib.Nastavenia.MailPrehPrit
        eMailPrehNeskPrich.Text = GlobalLib.Nastavenia.MailPrehNeskPrich
        eMailOSChyby.Text = GlobalLib.Nastavenia.MailOSChyby

        eMailSysSMTP.Text = GlobalLib.Nastavenia.MailSysSMTP
        eMailSysOdos.Text = GlobalLib.Nastavenia.MailSysOdos
        ' Needs exactly "1", unlike MailOver above.
        If GlobalLib.Nastavenia.MailSysOver = "1" Then
            chkMailSysOver.Checked = True
        End If
        eMailSysOverKonto.Text = GlobalLib.Nastavenia.MailSysOverKonto
        eMailSysOverPwd.Text = GlobalLib.Nastavenia.MailSysOverPwd
        eMailSysPort.Text = GlobalLib.Nastavenia.MailSysPort
        If GlobalLib.Nastavenia.MailSysUseSSL = "1" Then
            chkMailSysUseSSL.Checked = True
        End If

        ' Because of Option Compare Text, "WM" in any letter case selects opMailSysTypWebMail.
        ' Every other value, including empty, selects opMailSysTypNetMail.
        If GlobalLib.Nastavenia.MailSysTyp = "WM" Then
            opMailSysTypWebMail.Checked = True
        Else
            opMailSysTypNetMail.Checked = True
        End If
        '== Email ========================================

        '== PAM ========================================
        ePAMMzPp.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzPp
        ePAMMzSo.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSo
        ePAMMzNe.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzNe
        ePAMMzSv.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSv
        ePAMPpPripl.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMPpPripl
        ePAMNoPripl.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNoPripl
        ePAMNadcPrenos.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrenos
        ePAMNadcCel.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel
        ePAMNadcPrepl.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl
        ePAMNadcPracDni.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPracDni
        ePAMNadcSv.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSv
        ePAMNadcPp.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPp
        ePAMNadcSvPp2.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSvPp2
        ePAMNadcNe.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcNe
        ePAMNadcSo.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSo
        ePAMNadcNoPrip.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcNoPrip
        ePAMNadcAktMes.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcAktMes
        ePAMOdprCezSv.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdprCezSv
        ePAMOdpracSv.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSv
        ePAMOdpracPp.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracPp
        ePAMOdpracSvPp.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSvPp
        ePAMOdpracSo.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSo
        ePAMOdpracNe.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracNe
        ePAMFond.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMFond
        ePAMFondDen.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMFondDen
        ePAMNeodpSv.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNeodpSv
        ePAMNadcPreplPracDni.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni
        ePAMNadcPreplPrPok.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok
        ePAM01PlusPrer.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAM01PlusPrer
        ePAM02PlusPrer.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAM02PlusPrer

        ePAMKodOdb.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMKodObd

        If GlobalLib.Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "1" Then
            chkPAMZnizOdprNadcUzav.Checked = True
        End If
        If GlobalLib.Nastavenia.NastaveniaPAM.PAMRozOsCislo = "1" Then
            chkPAMRozOsCislo.Checked = True
        End If
        ePAMIdentFirma.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMIdentFirma

        If GlobalLib.Nastavenia.NastaveniaPAM.PAMBezPotvrd = "1" Then
            chkPAMBezPotvrd.Checked = True
        End If

        If GlobalLib.Nastavenia.NastaveniaPAM.PAMZapNahrSvSAP = "1" Then
            chkPAMZapNahrSvSAP.Checked = True
        End If
        ePAMSAPInyDov.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMSAPInyDov

        If GlobalLib.Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "1" Then
            chkPAMVsetkyPolNadc.Checked = True
        End If
        ePAMNeexpSkup.tbText = GlobalLib.Nastavenia.NastaveniaPAM.PAMNeexpSkup

        ' mCisPAM and mTablePAM are members, so the loaded table stays available to the form after
        ' Init. WhereString is set before LoadData so that only rows with a non-empty KodPAM are
        ' loaded.
        mCisPAM = New PrerusenieOp
        mCisPAM.Init(GlobalLib.DBConnection, False, "", "", False)
        mCisPAM.WhereString = "KodPAM IS NOT NULL AND KodPAM <> ''"
        mCisPAM.TableName = "dsPrerusenie"
        Try
            mCisPAM.LoadData()
            mTablePAM = mCisPAM.cisDataTable
        Catch eOd As CalriTro.CDSException
            CGlobalFrm.MessageException(eOd)
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Name & "-Init"))
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End Try
        ' GridPAM is the only PAM grid opened with modZobraz; the others below use modEditacia.
        NastavGridPAM(prtDS)
        GridPAM.EnableMultiSelection = False
        GridPAM.Init(ControlLib.eBrowseDetailMod.modZobraz, mTablePAM, prtDS)
        GridPAM.SetAutoColWidth(1, False)


        ' The table given as the second argument of NacitajNeexportPAM is the one the grid binds
        ' to next.
        mCisNeexportPAM = New PrerusenieNeexportPAMOp
        mCisNeexportPAM.Init(GlobalLib.DBConnection, False, "", "", False)
        Try
            mCisNeexportPAM.NacitajNeexportPAM("", mTableNeexportPAM)
        Catch eOd As CalriTro.CDSException
            CGlobalFrm.MessageException(eOd)
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        Catch e As Exception
            ' "-Init3" marks this load in the wrapped exception, so it can be told apart from the
            ' PAM load, which uses "-Init".
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Name & "-Init3"))
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End Try
        NastavGridNeexportPAM(neexpPAMDS)
        gridNeexportPAM.EnableMultiSelection = False
        gridNeexportPAM.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableNeexportPAM, neexpPAMDS)
        gridNeexportPAM.SetLastColWidth()

        ' Both the mCisAthosPAM and mCisNahradPAM tables are loaded before either of their grids
        ' is set up. If the second load fails, gridAthos is also left uninitialized.
        mCisAthosPAM = New PAMAthosOp
        mCisAthosPAM.Init(GlobalLib.DBConnection, False, "", "", False)
        Try
            mCisAthosPAM.NacitajAthosPAM(mTableAthosPAM)
        Catch eOd As CalriTro.CDSException
            CGlobalFrm.MessageException(eOd)
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Name & "-Init3b"))
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End Try

        mCisNahradPAM = New PAMNahradKodOp
        mCisNahradPAM.Init(GlobalLib.DBConnection, False, "", "", False)
        Try
            mCisNahradPAM.NacitajPAMNahrada(mTableNahradPAM)
        Catch eOd As CalriTro.CDSException
            CGlobalFrm.MessageException(eOd)
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Name & "-Init3c"))
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End Try

        ' Each grid is configured in the same order: layout routine, single selection, Init with
        ' its member table, then column width.
        NastavgridAthos(athosDS)
        gridAthos.EnableMultiSelection = False
        gridAthos.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableAthosPAM, athosDS)
        gridAthos.SetLastColWidth()

        NastavgridPamNahrad(nahradDS)
        gridPamNahrad.EnableMultiSelection = False
        gridPamNahrad.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableNahradPAM, nahradDS)
        gridPamNahrad.SetLastColWidth()

        ' The notes table follows the same load-then-bind pattern and uses its own "-Init3e" tag.
        mCisElZiadPozn = New ElZiadostPoznOp
        mCisElZiadPozn.Init(GlobalLib.DBConnection, False, "", "", False)
        Try
            mCisElZiadPozn.NacitajElZiadostPozn(mTableElZiadPozn)
        Catch eOd As CalriTro.CDSException
            CGlobalFrm.MessageException(eOd)
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Name & "-Init3e"))
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End Try

        NastavgridElZiadPozn(elZiadDS)
        gridElZiadPozn.EnableMultiSelection = False
        gridElZiadPozn.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableElZiadPozn, elZiadDS)
        gridElZiadPozn.SetLastColWidth()

        ' Only "1" selects the individual mode; any other value selects the list mode.
        If GlobalLib.Nastavenia.SumarPrerUzavInd = "1" Then
            opSumarPrerUzavInd.Checked = True
        Else
            opSumarPrerUzavZoz.Checked = True
        End If
        NastavGridSumarPrerUzav(sumarPrerUzavDS)
        ' Created anew on every Init with three string columns and filled from the comma-separated
        ' SumarPrerUzav setting, not from the database.
        mTableSumarPrerUzav = New DataTable
        mTableSumarPrerUzav.Columns.Add("KodPrerus", GetType(String))
        mTableSumarPrerUzav.Columns.Add("TypLimit", GetType(String))
        mTableSumarPrerUzav.Columns.Add("Limit", GetType(String))
        gridSumarPrerUzav.EnableMultiSelection = False
        ' The insert and filter buttons are hidden and placed at positions 0 and 5, and the remove
        ' button goes to position 1. The same button setup is repeated for the three interval and
        ' supplement grids below.
        gridSumarPrerUzav.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        gridSumarPrerUzav.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnVlozit, 0)
        ' The insert caption goes through PrelozTextSlovnik, while the remove caption "Odobrať" is
        ' assigned as a literal here. The two print grids further down pass both captions through
        ' PrelozTextSlovnik.
        gridSumarPrerUzav.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridSumarPrerUzav.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnFilterOn, 5)
        gridSumarPrerUzav.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
        gridSumarPrerUzav.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnOdstranit, 1)
        gridSumarPrerUzav.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, "Odobrať")
        If GlobalLib.Nastavenia.SumarPrerUzav <> "" Then
            Dim vSumarPrerUzav() As String
            ' The setting is a comma-separated list of entries, each "code" or "code|limit". An
            ' empty setting skips the loop and leaves the table with no rows.
            vSumarPrerUzav = Split(GlobalLib.Nastavenia.SumarPrerUzav, ",", , CompareMethod.Text)
            Dim ivSumarPrerUzav As Integer
            Dim noveSumarPrerUzav As DataRow
            Dim aSumarPrerUzav() As String
            Dim sTypLimit As String
            Dim sLimit As String

            For ivSumarPrerUzav = 0 To vSumarPrerUzav.Length - 1
                ' Example: "DOV|A20,LEK|K5,SC" gives the rows (DOV, A, 20), (LEK, K, empty) and
                ' (SC, empty, empty). An empty entry, such as the one after a trailing comma,
                ' still adds a row with an empty KodPrerus.
                aSumarPrerUzav = Split(vSumarPrerUzav(ivSumarPrerUzav), "|", , CompareMethod.Text)
                sTypLimit = ""
                sLimit = ""
                noveSumarPrerUzav = mTableSumarPrerUzav.NewRow
                noveSumarPrerUzav("KodPrerus") = aSumarPrerUzav(0)
                If aSumarPrerUzav.Length > 1 AndAlso aSumarPrerUzav(1) <> "" Then
                    ' With Option Compare Text a lower-case "a" also matches, and the row then
                    ' stores "A". For "K" any characters after the letter are dropped; other first
                    ' letters give an empty type and limit.
                    If Mid(aSumarPrerUzav(1), 1, 1) = "A" Then
                        sTypLimit = "A"
                        sLimit = Mid(aSumarPrerUzav(1), 2)
                    ElseIf Mid(aSumarPrerUzav(1), 1, 1) = "K" Then
                        sTypLimit = "K"
                        sLimit = ""
                    Else
                        sTypLimit = ""
                        sLimit = ""
                    End If
                End If
                noveSumarPrerUzav("TypLimit") = sTypLimit
                noveSumarPrerUzav("Limit") = sLimit
                mTableSumarPrerUzav.Rows.Add(noveSumarPrerUzav)
            Next
        End If
        ' Bound only after all rows have been added from the setting.
        gridSumarPrerUzav.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableSumarPrerUzav, sumarPrerUzavDS)
        gridSumarPrerUzav.SetLastColWidth()


        ' This grid is bound to the table held in GlobalLib.Nastavenia (IntDoPrerusTab), not to a
        ' table built by this form. The same applies to SpecPriplTab and KorDobaPriplTab below.
        NastavGridIntPrerus(intDoPrerusDS)
        gridIntDoPrerus.EnableMultiSelection = False
        gridIntDoPrerus.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        gridIntDoPrerus.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnVlozit, 0)
        gridIntDoPrerus.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridIntDoPrerus.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnFilterOn, 5)
        gridIntDoPrerus.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
        gridIntDoPrerus.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnOdstranit, 1)
        gridIntDoPrerus.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, "Odobrať")
        gridIntDoPrerus.Init(ControlLib.eBrowseDetailMod.modEditacia, GlobalLib.Nastavenia.IntDoPrerusTab, intDoPrerusDS)
        gridIntDoPrerus.SetLastColWidth()

        NastavGridSpecPripl(specPriplDS)
        gridSpecPripl.EnableMultiSelection = False
        gridSpecPripl.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        gridSpecPripl.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnVlozit, 0)
        gridSpecPripl.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridSpecPripl.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnFilterOn, 5)
        gridSpecPripl.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
        gridSpecPripl.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnOdstranit, 1)
        gridSpecPripl.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, "Odobrať")
        gridSpecPripl.Init(ControlLib.eBrowseDetailMod.modEditacia, GlobalLib.Nastavenia.SpecPriplTab, specPriplDS)
        gridSpecPripl.SetLastColWidth()

        NastavGridKorDobaPripl(korDobaPriplDS)
        gridKorDobaPripl.EnableMultiSelection = False
        gridKorDobaPripl.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        gridKorDobaPripl.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnVlozit, 0)
        gridKorDobaPripl.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridKorDobaPripl.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnFilterOn, 5)
        gridKorDobaPripl.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
        gridKorDobaPripl.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnOdstranit, 1)
        gridKorDobaPripl.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, "Odobrať")
        gridKorDobaPripl.Init(ControlLib.eBrowseDetailMod.modEditacia, GlobalLib.Nastavenia.KorDobaPriplTab, korDobaPriplDS)
        ' Sized with SetAutoColWidth(1, False), like GridPAM, while the other editable grids use
        ' SetLastColWidth.
        gridKorDobaPripl.SetAutoColWidth(1, False)

        '== Tlac ========================================
        eTOkrajBottom.tbText = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajBottom
        eTOkrajLeft.tbText = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajLeft
        eTOkrajRight.tbText = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajRight
        eTOkrajTop.tbText = GlobalLib.Nastavenia.NastaveniaTLZ.mOkrajTop

        ' Only "0" selects opT1NaVysku; any other value selects opT1NaSirku.
        If GlobalLib.Nastavenia.NastaveniaTLZ1.Orientacia = "0" Then
            opT1NaVysku.Checked = True
        Else
            opT1NaSirku.Checked = True
        End If

        ' Sizes 7 to 11 are offered, with the same string as both text and value, so T1FontVelkost
        ' must match one of these strings to be selected.
        Dim arlFontVelk As ArrayList
        arlFontVelk = New ArrayList
        arlFontVelk.Add(New CStringString("7", "7"))
        arlFontVelk.Add(New CStringString("8", "8"))
        arlFontVelk.Add(New CStringString("9", "9"))
        arlFontVelk.Add(New CStringString("10", "10"))
        arlFontVelk.Add(New CStringString("11", "11"))
        cboT1FontVelkost.DataSource = arlFontVelk
        cboT1FontVelkost.DisplayMember = "Kod1"
        cboT1FontVelkost.ValueMember = "Kod2"
        cboT1FontVelkost.SelectedValue = GlobalLib.Nastavenia.NastaveniaTLZ1.T1FontVelkost

        Dim arl As ArrayList
        arl = New ArrayList
        arl.Add(New CStringString("1", "1"))
        arl.Add(New CStringString("3", "3"))
        arl.Add(New CStringString("5", "5"))
        arl.Add(New CStringString("7", "7"))
        cboT1MedzeraDP.DataSource = arl
        cboT1MedzeraDP.DisplayMember = "Kod1"
        cboT1MedzeraDP.ValueMember = "Kod2"
        ' CStr turns the stored value into a string like the Kod2 entries. Example: 5 becomes "5"
        ' and selects the third row.
        cboT1MedzeraDP.SelectedValue = CStr(GlobalLib.Nastavenia.NastaveniaTLZ1.T1MedzeraDP)

        ' opT1FarbaPiPo0 is the default, and it is replaced only when T1FarbaPiPo is "1".
        opT1FarbaPiPo0.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1FarbaPiPo = "1" Then
            opT1FarbaPiPo1.Checked = True
        End If

        ' Colors are stored as signed 32-bit ARGB numbers in text and decoded with Color.FromArgb.
        ' Example: "-65536" is opaque red. A small positive value such as "255" has alpha 0 and
        ' shows as fully transparent. Non-numeric or empty text leaves both labels unchanged.
        If GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP <> "" AndAlso IsNumeric(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP) Then
            Dim nf As Integer
            nf = CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaPP)
            lblT1FPP.ForeColor = Color.FromArgb(nf)
            lblT1FPPu.BackColor = Color.FromArgb(nf)
        End If
        If GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV <> "" AndAlso IsNumeric(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV) Then
            Dim nf As Integer
            nf = CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSV)
            lblT1FSV.ForeColor = Color.FromArgb(nf)
            lblT1FSVu.BackColor = Color.FromArgb(nf)
        End If
        If GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP <> "" AndAlso IsNumeric(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP) Then
            Dim nf As Integer
            nf = CInt(GlobalLib.Nastavenia.NastaveniaTLZ1.FarbaSVPP)
            lblT1FSVPP.ForeColor = Color.FromArgb(nf)
            lblT1FSVPPu.BackColor = Color.FromArgb(nf)
        End If

        ' T1TlacPoznZam takes precedence, and chkT1TlacPozn400 is checked only when the first flag
        ' is not "1". This code therefore never checks both.
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPoznZam = "1" Then
            chkT1TlacPoznZam.Checked = True
        ElseIf GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400 = "1" Then
            chkT1TlacPozn400.Checked = True
        End If
        eT1TlacPozn400.Text = GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacFuncZam = "1" Then chkT1TlacFuncZam.Checked = True

        ' Reset to Transparent first, so a missing or non-numeric FarbaMDIbcolor shows as
        ' Transparent rather than as the designer color.
        lblMDIbcolor.BackColor = Color.Transparent
        If GlobalLib.Nastavenia.FarbaMDIbcolor <> "" AndAlso IsNumeric(GlobalLib.Nastavenia.FarbaMDIbcolor) Then
            Dim nf As Integer
            nf = CInt(GlobalLib.Nastavenia.FarbaMDIbcolor)
            lblMDIbcolor.BackColor = Color.FromArgb(nf)
        End If
        If GlobalLib.Nastavenia.FarbaIPpoz <> "" AndAlso IsNumeric(GlobalLib.Nastavenia.FarbaIPpoz) Then
            Dim nf As Integer
            nf = CInt(GlobalLib.Nastavenia.FarbaIPpoz)
            lblFarbaIPpozf.BackColor = Color.FromArgb(nf)
        End If
        If GlobalLib.Nastavenia.FarbaIPpis <> "" AndAlso IsNumeric(GlobalLib.Nastavenia.FarbaIPpis) Then
            Dim nf As Integer
            nf = CInt(GlobalLib.Nastavenia.FarbaIPpis)
            lblFarbaIPpisf.BackColor = Color.FromArgb(nf)
        End If

        ' Makes sure mTableElZiadPozn is not Nothing when Init finishes. If the load produced no
        ' table, an empty one with the KodPrerus, IDPozn and TextPozn columns is created.
        If mTableElZiadPozn Is Nothing Then
            mTableElZiadPozn = New DataTable
            mTableElZiadPozn.Columns.Add("KodPrerus", GetType(String))
            mTableElZiadPozn.Columns.Add("IDPozn", GetType(String))
            mTableElZiadPozn.Columns.Add("TextPozn", GetType(String))
        End If

        ' The tooltip repeats the same stored text as the field, which helps when it is longer
        ' than the field can show.
        ToolTip1.SetToolTip(eT1TlacPozn400, GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPozn400Text)

        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then chkT1TlacNahr.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then chkT1TlacPriznOpr.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then chkT1TlacPracDoba.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then chkT1TlacPriznKor.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacRozp = "1" Then chkT1TlacRozp.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1TlacMzdZvyh = "1" Then chkT1TlacMzdZvyh.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1VacsiFontMO = "1" Then chkT1VacsiFontMO.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1DatumDD = "1" Then chkT1DatumDD.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntPovPrest = "1" Then chkFT1IntPovPrest.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1IntDoba = "1" Then chkFT1IntDoba.Checked = True
        If GlobalLib.Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "1" Then chkT1ZoznPrerus.Checked = True

        ' Created only when they do not exist yet, each with KodPrerus and NazovPrerus columns.
        ' The loops below import matching rows into them.
        If mTableTlac1Zoznam Is Nothing Then
            mTableTlac1Zoznam = New DataTable
            mTableTlac1Zoznam.Columns.Add("KodPrerus", GetType(String))
            mTableTlac1Zoznam.Columns.Add("NazovPrerus", GetType(String))
        End If

        If mTableTlac2Zoznam Is Nothing Then
            mTableTlac2Zoznam = New DataTable
            mTableTlac2Zoznam.Columns.Add("KodPrerus", GetType(String))
            mTableTlac2Zoznam.Columns.Add("NazovPrerus", GetType(String))
        End If

        ' GlobalLib.ReadDBParam writes the stored list into sTlac1ZoznPrer. The PrerusenieOp rows
        ' are loaded only when that list is not empty.
        GlobalLib.ReadDBParam("Tlac1ZoznPrer", sTlac1ZoznPrer, False, False)
        If sTlac1ZoznPrer <> "" Then
            Dim selPrer As PrerusenieOp
            selPrer = New PrerusenieOp
            selPrer.Init(GlobalLib.DBConnection, False, "", "", False)
            selPrer.TableName = "dsPrerusenie"
            selPrer.LoadData()
            Dim vZoznPrer() As String
            vZoznPrer = Split(sTlac1ZoznPrer, "|", , CompareMethod.Text)
            Dim iPrer As Integer
            ' Rows are added in the order of the stored codes. Each code imports its first
            ' matching row, codes with no match are skipped, and a repeated code is imported
            ' again. Example: "DOV|XYZ|LEK" yields the DOV and LEK rows in that order.
            For iPrer = 0 To vZoznPrer.Length - 1
                For Each prerRow In selPrer.cisDataTable.Rows
                    ' & "" turns a DBNull KodPrerus into an empty string before UCase. Both sides
                    ' are upper-cased, so the match ignores case.
                    If vZoznPrer(iPrer).ToUpper = UCase(prerRow("KodPrerus") & "") Then
                        ' DataTable.ImportRow copies values by column name. Into the two-column
                        ' tables created above, only KodPrerus and NazovPrerus carry over.
                        mTableTlac1Zoznam.ImportRow(prerRow)
                        Exit For
                    End If
                Next prerRow
            Next
        End If
        ' The same procedure for the second print list. It loads its own PrerusenieOp instance and
        ' fills mTableTlac2Zoznam.
        GlobalLib.ReadDBParam("Tlac2ZoznPrer", sTlac2ZoznPrer, False, False)
        If sTlac2ZoznPrer <> "" Then
            Dim selPrer As PrerusenieOp
            selPrer = New PrerusenieOp
            selPrer.Init(GlobalLib.DBConnection, False, "", "", False)
            selPrer.TableName = "dsPrerusenie"
            selPrer.LoadData()
            Dim vZoznPrer() As String
            vZoznPrer = Split(sTlac2ZoznPrer, "|", , CompareMethod.Text)
            Dim iPrer As Integer
            For iPrer = 0 To vZoznPrer.Length - 1
                For Each prerRow2 In selPrer.cisDataTable.Rows
                    If vZoznPrer(iPrer).ToUpper = UCase(prerRow2("KodPrerus") & "") Then
                        mTableTlac2Zoznam.ImportRow(prerRow2)
                        Exit For
                    End If
                Next prerRow2
            Next
        End If

        ' Both print grids get their layout from NastavGridTlac1, each in its own collection
        ' (cisStrTyp and cisStrTyp2).
        NastavGridTlac1(cisStrTyp)
        gridTlac1.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableTlac1Zoznam, cisStrTyp)
        gridTlac1.SetLastColWidth()
        gridTlac1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridTlac1.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        ' Button texts and positions are set after Init, so they apply to the grid as already
        ' built. NastavTlacidlaGridTlac1 runs last, after all of these settings.
        gridTlac1.ButtonOdstranit.Top = 70
        gridTlac1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        gridTlac1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
        NastavTlacidlaGridTlac1()

        NastavGridTlac1(cisStrTyp2)
        gridTlac2.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableTlac2Zoznam, cisStrTyp2)
        gridTlac2.SetLastColWidth()
        gridTlac2.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridTlac2.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        gridTlac2.ButtonOdstranit.Top = 70
        gridTlac2.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        gridTlac2.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnFilterOn, False)
        NastavTlacidlaGridTlac2()

        ' Only "ARIAL" in any letter case selects opT2FontArial. Every other name, including
        ' empty, selects opT2FontArialNarrow.
        If GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontNazov.ToUpper = "ARIAL" Then
            opT2FontArial.Checked = True
        Else
            opT2FontArialNarrow.Checked = True
        End If
        ' "6" and "7" select their options; any other value, including empty, selects opT2Pismo8.
        If GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontVelkost = "6" Then
            opT2Pismo6.Checked = True
        ElseIf GlobalLib.Nastavenia.NastaveniaTLZ2.T2FontVelkost = "7" Then
            opT2Pismo7.Checked = True
        Else
            opT2Pismo8.Checked = True
        End If
        ' These print flags use the opposite default to most flags: only "0" clears the box, and
        ' anything else, including empty, checks it.
        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0" Then
            chkT2TlacOsCislo.Checked = False
        Else
            chkT2TlacOsCislo.Checked = True
        End If
        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "0" Then
            chkT2TlacOrgUtvar.Checked = False
        Else
            chkT2TlacOrgUtvar.Checked = True
        End If
        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacSvPp = "0" Then
            chkT2TlacSvPp.Checked = False
        Else
            chkT2TlacSvPp.Checked = True
        End If
        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacDatumCas = "0" Then
            chkTlacDatumCas.Checked = False
        Else
            chkTlacDatumCas.Checked = True
        End If
        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "0" Then
            chkTlacPoradieOsCislo.Checked = False
        Else
            chkTlacPoradieOsCislo.Checked = True
        End If
        eTlacPata1.tbText = GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPata1
        '== Tlac ========================================

        '== Excel
        If GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            opExcelImportACE.Checked = True
        Else
            opExcelImportJET.Checked = True
        End If
        ' The stored value must lie within numExcelPocDesM's Minimum..Maximum, because
        ' NumericUpDown rejects values outside that range.
        numExcelPocDesM.Value = CDec(GlobalLib.Nastavenia.ExcelPocDesM)
        If GlobalLib.Nastavenia.ExcelFontN = "AN" Then
            opExcFontNAN.Checked = True
        Else
            opExcFontNStd.Checked = True
        End If
        ' An empty or non-numeric ExcelFontV selects the standard size. A numeric value selects
        ' the custom option and goes through CInt, which rounds to the nearest even number on a
        ' tie: "12" gives 12, "10.6" gives 11, and "10.5" gives 10.
        If GlobalLib.Nastavenia.ExcelFontV = "" Then
            opExcFontVStd.Checked = True
        Else
            If Not IsNumeric(GlobalLib.Nastavenia.ExcelFontV) Then
                opExcFontVStd.Checked = True
            Else
                opExcFontVNas.Checked = True
                Dim nFV10 As Integer
                nFV10 = CInt(GlobalLib.Nastavenia.ExcelFontV)
                numExcFontV.Value = CDec(nFV10)
            End If
        End If

        '== Obmedzenie zamestnancov ========================================
        If GlobalLib.Nastavenia.PritZobrZamZak = "1" Then chkPritZobrZamZak.Checked = True
        If GlobalLib.Nastavenia.PritZobrNeakt = "1" Then chkPritZobrNeakt.Checked = True
        If GlobalLib.Nastavenia.PritZobrNepDoby = "1" Then chkPritZobrNepDoby.Checked = True
        If GlobalLib.Nastavenia.PritZobrZamInOt = "1" Then chkPritZobrZamInOt.Checked = True
        If GlobalLib.Nastavenia.PritZobrVedInOt = "1" Then chkPritZobrVedInOt.Checked = True
        If GlobalLib.Nastavenia.PritZobrSnimac = "1" Then chkPritZobrSnimac.Checked = True
        If GlobalLib.Nastavenia.PritZobrOsCislo = "1" Then chkPritZobrOsCislo.Checked = True
        If GlobalLib.Nastavenia.PritZobrOrg = "1" Then chkPritZobrOrg.Checked = True
        If GlobalLib.Nastavenia.PritZobrSkup = "1" Then chkPritZobrSkup.Checked = True
        If GlobalLib.Nastavenia.PritZobrTel = "1" Then chkPritZobrTel.Checked = True
        If GlobalLib.Nastavenia.PritZobrPodlaVyh = "1" Then chkPritZobrPodlaVyh.Checked = True
        ' chkPritZobrPrCinn is enabled and read only when DB_PracCinn is set; otherwise
        ' PritZobrPrCinn is ignored.
        If GlobalLib.Nastavenia.DB_PracCinn Then
            chkPritZobrPrCinn.Enabled = True
            If GlobalLib.Nastavenia.PritZobrPrCinn = "1" Then chkPritZobrPrCinn.Checked = True
        End If

        If GlobalLib.Nastavenia.PritZobrPrerus = "1" Then chkPritZobrPrerus.Checked = True

        '== Obmedzenie zamestnancov ========================================
        If GlobalLib.Nastavenia.PovolElZiadosti = "1" Then chkPovolElZiadosti.Checked = True
        eNazovDB.Text = GlobalLib.Nastavenia.NazovDB
        If GlobalLib.Nastavenia.PritVedLenPodr = "1" Then chkPritVedLenPodr.Checked = True
        If GlobalLib.Nastavenia.PritLenPritNeprit = "1" Then chkPritLenPritNeprit.Checked = True
        If GlobalLib.Nastavenia.PritLenPritNepritVed = "1" Then chkPritLenPritNepritVed.Checked = True

        ' ZobrZam is a positional flag string: characters 1 to 7 map in order to Org, Skup, Nast,
        ' Vyst, Obm, Vyh and Tol. The Len checks keep Mid within the string. Example: "1011000"
        ' checks chkZZOrg, chkZZNast and chkZZVyst, and "10" reads only the first two positions.
        Dim sZobrZam As String = GlobalLib.Nastavenia.ZobrZam
        If Len(sZobrZam) > 0 AndAlso CDbl(Mid(sZobrZam, 1, 1)) = 1 Then chkZZOrg.Checked = True
        If Len(sZobrZam) > 1 AndAlso CDbl(Mid(sZobrZam, 2, 1)) = 1 Then chkZZSkup.Checked = True
        If Len(sZobrZam) > 2 AndAlso CDbl(Mid(sZobrZam, 3, 1)) = 1 Then chkZZNast.Checked = True
        If Len(sZobrZam) > 3 AndAlso CDbl(Mid(sZobrZam, 4, 1)) = 1 Then chkZZVyst.Checked = True
        If Len(sZobrZam) > 4 AndAlso CDbl(Mid(sZobrZam, 5, 1)) = 1 Then chkZZObm.Checked = True
        If Len(sZobrZam) > 5 AndAlso CDbl(Mid(sZobrZam, 6, 1)) = 1 Then chkZZVyh.Checked = True
        If Len(sZobrZam) > 6 AndAlso CDbl(Mid(sZobrZam, 7, 1)) = 1 Then chkZZTol.Checked = True

        If GlobalLib.Nastavenia.TitulyZaMenom = "1" Then chkTitulyZaMenom.Checked = True

        If GlobalLib.Nastavenia.ZobrazTyzdDoch = "1" Then chkZobrazTyzdDoch.Checked = True
        If GlobalLib.Nastavenia.ZobrazTyzd4M = "1" Then chkZobrazTyzd4M.Checked = True

        eCamWebServer.Text = GlobalLib.Nastavenia.CamWebServer
        ' "FTP" in any letter case selects opCamTypFTP; every other value selects opCamTypCAM.
        If GlobalLib.Nastavenia.CamTyp = "FTP" Then
            opCamTypFTP.Checked = True
        Else
            opCamTypCAM.Checked = True
        End If

        If GlobalLib.Nastavenia.ZobrazVymazPrerus = "1" Then chkZobrazVymazPrerus.Checked = True
        If GlobalLib.Nastavenia.ZobrazZaZamOrg = "1" Then chkZobrazZaZamOrg.Checked = True
        If GlobalLib.Nastavenia.ZobrazPrerusSek = "1" Then chkZobrazPrerusSek.Checked = True

        ' The two VyhDenNE flags are inverted: a stored "0" checks the box, and "1" or empty
        ' leaves the designer default.
        If GlobalLib.Nastavenia.VyhDenNE = "0" Then chkVyhDenNE.Checked = True
        If GlobalLib.Nastavenia.VyhDenNENocna = "0" Then chkVyhDenNENocna.Checked = True
        If GlobalLib.Nastavenia.VyhSvPokAkoSv = "1" Then chkVyhSvPokAkoSv.Checked = True
        If GlobalLib.Nastavenia.VyhLenInOt = "1" Then chkVyhLenInOt.Checked = True
        If GlobalLib.Nastavenia.VyhPrePreRovnChyb = "1" Then chkVyhPrePreRovnChyb.Checked = True
        If GlobalLib.Nastavenia.VyhPreOtChyb = "1" Then chkVyhPreOtChyb.Checked = True
        If GlobalLib.Nastavenia.VyhOtPreChyb = "1" Then chkVyhOtPreChyb.Checked = True
        If GlobalLib.Nastavenia.VyhInInChyb = "1" Then chkVyhInInChyb.Checked = True
        If GlobalLib.Nastavenia.VyhOtOtChyb = "1" Then chkVyhOtOtChyb.Checked = True

        If GlobalLib.Nastavenia.PrerZPredchDna = "1" Then chkPrerZPredchDna.Checked = True

        ePrerZPredchDnaZ.tbText = GlobalLib.Nastavenia.PrerZPredchDnaZ

        '== Rozsirenie terminalu =============================================
        eRozsPrerusZoznam.tbText = GlobalLib.Nastavenia.RozsPrerusZoznam
        eRozsPrerusSumar.tbText = GlobalLib.Nastavenia.RozsPrerusSumar
        eNezobOrg.tbText = GlobalLib.Nastavenia.NezobOrg
        eNezobOrgPrit.tbText = GlobalLib.Nastavenia.NezobOrgPrit
        eNezobOrgDoch.tbText = GlobalLib.Nastavenia.NezobOrgDoch
        If GlobalLib.Nastavenia.NezZapDenNadcas = "1" Then chkNezZapDenNadcas.Checked = True
        If GlobalLib.Nastavenia.VyhNadcasAkVypn = "1" Then
            chkVyhNadcasAkVypn.Checked = True
            If GlobalLib.Nastavenia.VyhNadcasAkVypnKD0 = "1" Then chkVyhNadcasAkVypnKD0.Checked = True
        End If
        If GlobalLib.Nastavenia.VyhAkChybKor = "1" Then chkVyhAkChybKor.Checked = True
        If GlobalLib.Nastavenia.UpozNevyhPoslPrer = "1" Then chkUpozNevyhPoslPrer.Checked = True
        If GlobalLib.Nastavenia.AutDochZobrInOt = "1" Then chkAutDochZobrInOt.Checked = True
        If GlobalLib.Nastavenia.ZobrTrvanieSv = "1" Then chkZobrTrvanieSv.Checked = True
        If GlobalLib.Nastavenia.CasInLenOdprac = "1" Then chkCasInLenOdprac.Checked = True
        If GlobalLib.Nastavenia.KorDobyMenuKal = "1" Then chkKorDobyMenuKal.Checked = True

        eKorDobyMenuDoby.tbText = GlobalLib.Nastavenia.KorDobyMenuDoby
        eDobyNicOdpr.tbText = GlobalLib.Nastavenia.DobyNicOdpr
        If GlobalLib.Nastavenia.StravneListky = "1" Then
            chkStravneListky.Checked = True
        Else
            chkStravneListky.Checked = False
        End If
        eUpozOdprDobaCas.Text = GlobalLib.Nastavenia.UpozOdprDobaCas
        eUpozOdprDobaPredmet.Text = GlobalLib.Nastavenia.UpozOdprDobaPredmet
        eUpozOdprDobaText.Text = GlobalLib.Nastavenia.UpozOdprDobaText

        If GlobalLib.Nastavenia.StrListkyOdprOp = "1" Then chkStrListkyOdprOp.Checked = True
        ' Each stored time is parsed only when HMTime.IsTimeValueStr accepts it; otherwise the
        ' time control keeps its current value. The same guard is used for the other stored-time
        ' fields down to ExcelJednCas.
        If HMTime.IsTimeValueStr(GlobalLib.Nastavenia.StrListkyOdprCas) Then
            eStrListkyOdprCas.TimeValue = CalriTro.HMTime.StringToTime(GlobalLib.Nastavenia.StrListkyOdprCas)
        End If
        If GlobalLib.Nastavenia.StrListkyOdpr2Op = "1" Then chkStrListkyOdpr2Op.Checked = True
        If HMTime.IsTimeValueStr(GlobalLib.Nastavenia.StrListkyOdpr2Cas) Then
            eStrListkyOdpr2Cas.TimeValue = CalriTro.HMTime.StringToTime(GlobalLib.Nastavenia.StrListkyOdpr2Cas)
        End If
        If GlobalLib.Nastavenia.StrListkyBezSoNe = "1" Then chkStrListkyBezSoNe.Checked = True
        If GlobalLib.Nastavenia.StrListkyBezSv = "1" Then chkStrListkyBezSv.Checked = True
        If GlobalLib.Nastavenia.StrListkyAutCezSv = "1" Then chkStrListkyAutCezSv.Checked = True
        If GlobalLib.Nastavenia.StrListkyVzdyPrDen = "1" Then chkStrListkyVzdyPrDen.Checked = True
        eStrListkyOdprBezPrer.tbText = GlobalLib.Nastavenia.StrListkyOdprBezPrer
        If GlobalLib.Nastavenia.StrListkyFondOp = "1" Then chkStrListkyFondOp.Checked = True
        If HMTime.IsTimeValueStr(GlobalLib.Nastavenia.StrListkyFondCas) Then
            eStrListkyFondCas.TimeValue = CalriTro.HMTime.StringToTime(GlobalLib.Nastavenia.StrListkyFondCas)
        End If

        If HMTime.IsTimeValueStr(GlobalLib.Nastavenia.OfflineRozdNoc) Then
            eOfflineRozdNoc.TimeValue = CalriTro.HMTime.StringToTime(GlobalLib.Nastavenia.OfflineRozdNoc)
        End If
        If HMTime.IsTimeValueStr(GlobalLib.Nastavenia.MaxDenNadcasKor) Then
            eMaxDenNadcasKor.TimeValue = HMTime.StringToTime(GlobalLib.Nastavenia.MaxDenNadcasKor)
        End If
        If HMTime.IsTimeValueStr(GlobalLib.Nastavenia.ExcelJednCas) Then
            eExcelJednCas.TimeValue = HMTime.StringToTime(GlobalLib.Nastavenia.ExcelJednCas)
        End If

        ' There is no Case Else. A value other than "0", "A" or "B" (in any case) selects none of
        ' the three options here, and the designer selection stays.
        Select Case GlobalLib.Nastavenia.UplatTolPripl
            Case "0"
                opUplatTolPriplNie.Checked = True
            Case "A"
                opUplatTolPriplA.Checked = True
            Case "B"
                opUplatTolPriplB.Checked = True
        End Select

        If GlobalLib.Nastavenia.NeodSvZP = "1" Then
            chkNeodSvZP.Checked = True
        End If
        If GlobalLib.Nastavenia.VyhPruzBezKladnyRoz = "1" Then
            chkVyhPruzBezKladnyRoz.Checked = True
        End If
        If GlobalLib.Nastavenia.PruzNevyhPoPovPrit = "1" Then
            chkPruzNevyhPoPovPrit.Checked = True
        End If
        ePruzNevyhPoPovPritZ.tbText = GlobalLib.Nastavenia.PruzNevyhPoPovPritZ
        If GlobalLib.Nastavenia.TyzBilanc2 = "1" Then
            chkTyzBilanc2.Checked = True
        End If
        If GlobalLib.Nastavenia.TyzBilancNAM = "1" Then
            chkTyzBilancNAM.Checked = True
        End If
        If GlobalLib.Nastavenia.PoslInOt = "1" Then
            chkPoslInOt.Checked = True
        End If
        If GlobalLib.Nastavenia.VyhPrikazNadcasUpr1 = "1" Then
            chkVyhPrikazNadcasUpr1.Checked = True
        End If
        If GlobalLib.Nastavenia.UprOdprRozdBezNadc = "1" Then
            chkUprOdprRozdBezNadc.Checked = True
        End If
        If GlobalLib.Nastavenia.UprOdprBezNadc = "1" Then
            chkUprOdprBezNadc.Checked = True
        End If
        If GlobalLib.Nastavenia.DenBezPrerChyba = "1" Then
            chkDenBezPrerChyba.Checked = True
        End If
        If GlobalLib.Nastavenia.FondPocetPdSv = "1" Then
            chkFondPocetPdSv.Checked = True
        End If
        If GlobalLib.Nastavenia.FondPocetPdSv2 = "1" Then
            chkFondPocetPdSv2.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazNadRozd = "1" Then
            chkZobrazNadRozd.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazPMKD = "1" Then
            chkZobrazPMKD.Checked = True
        End If
        If GlobalLib.Nastavenia.ZobrazPovDoba = "1" Then
            chkZobrazPovDoba.Checked = True
        End If
        If GlobalLib.Nastavenia.DennaDo2Dna = "1" Then chkDennaDo2Dna.Checked = True
        ' Each time is parsed only when its own flag is "1" and the text is not empty.
        ' DennaDo2DnaPoslCas below follows the same rule.
        If GlobalLib.Nastavenia.DennaDo2DnaC = "1" Then
            chkDennaDo2DnaC.Checked = True
            If GlobalLib.Nastavenia.DennaDo2DnaCas <> "" Then
                eDennaDo2DnaCas.TimeValue = CalriTro.HMTime.StringToTime(GlobalLib.Nastavenia.DennaDo2DnaCas)
            End If
        End If
        If GlobalLib.Nastavenia.DennaDo2DnaPoslCPar = "1" Then
            chkDennaDo2DnaPoslCPar.Checked = True
            If GlobalLib.Nastavenia.DennaDo2DnaPoslCas <> "" Then
                eDennaDo2DnaPoslCas.TimeValue = CalriTro.HMTime.StringToTime(GlobalLib.Nastavenia.DennaDo2DnaPoslCas)
            End If
        End If
        If GlobalLib.Nastavenia.DennaDo2DnaInePrer = "1" Then
            chkDennaDo2DnaInePrer.Checked = True
        End If
        If GlobalLib.Nastavenia.DennaDo2DnaNieRovnPr = "1" Then
            chkDennaDo2DnaNieRovnPr.Checked = True
        End If
        eDennaDo2DnaZozPrer.tbText = GlobalLib.Nastavenia.DennaDo2DnaZozPrer

        ' Only "1" selects opPrPVedOS; any other value selects opPrPVedSZ.
        If GlobalLib.Nastavenia.PPVedOS = "1" Then
            opPrPVedOS.Checked = True
        Else
            opPrPVedSZ.Checked = True
        End If
        If GlobalLib.Nastavenia.PPVBezEviZam = "1" Then
            chkPPVBezEviZam.Checked = True
        End If
        If GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
            chkPPVBezEviPrer.Checked = True
        End If
        If GlobalLib.Nastavenia.PPVBezExpPAM = "1" Then
            chkPPVBezExpPAM.Checked = True
        End If
        If GlobalLib.Nastavenia.PPVLenZaklUdaje = "1" Then
            chkPPVLenZaklUdaje.Checked = True
        End If
        If GlobalLib.Nastavenia.PPVBezVytvUzav = "1" Then
            chkPPVBezVytvUzav.Checked = True
        End If
        If GlobalLib.Nastavenia.PPVBezNastNadc = "1" Then
            chkPPVBezNastNadc.Checked = True
        End If

        If GlobalLib.Nastavenia.PrPVedeEvidZam = "1" Then
            chkPrPVedeEvidZam.Checked = True
        End If
        If GlobalLib.Nastavenia.PrPVedeEvidZamBO = "1" Then
            chkPrPVedeEvidZamBO.Checked = True
        End If
        ' chkPrPZoznam is enabled and checked only when DB_ZamPrava is set and PrPZoznam is "1".
        ' With the DB flag set but PrPZoznam not "1", the box keeps its designer state. Without
        ' the DB flag it is disabled.
        If GlobalLib.Nastavenia.DB_ZamPrava Then
            If GlobalLib.Nastavenia.PrPZoznam = "1" Then
                chkPrPZoznam.Enabled = True
                chkPrPZoznam.Checked = True
            End If
        Else
            chkPrPZoznam.Enabled = False
        End If
        If GlobalLib.Nastavenia.PrPVedObmCis = "1" Then
            chkPrPVedObmCis.Checked = True
        End If
        If GlobalLib.Nastavenia.PrPVedCisEvZam = "1" Then
            chkPrPVedCisEvZam.Checked = True
        End If
        If GlobalLib.Nastavenia.PrPVedCisVybOrg = "1" Then
            chkPrPVedCisVybOrg.Checked = True
        End If
        If GlobalLib.Nastavenia.PrPVedCisExpPAM = "1" Then
            chkPrPVedCisExpPAM.Checked = True
        End If
        If GlobalLib.Nastavenia.PrPVedCisVytvUzav = "1" Then
            chkPrPVedCisVytvUzav.Checked = True
        End If
        If GlobalLib.Nastavenia.PrPVedCisNastNadc = "1" Then
            chkPrPVedCisNastNadc.Checked = True
        End If
        '-- nastavenia servis --------------------------------
        eSuborXMLDB.Text = GlobalLib.Nastavenia.SuborConfigXMLDB
        eSuborXMLApp.Text = GlobalLib.Nastavenia.SuborConfigXMLApp

        ' Set only when every section has run, so mPoInite is True only after a complete fill; the
        ' early False returns above leave it unchanged.
        mPoInite = True
        Init = True
    End Function

End Class
