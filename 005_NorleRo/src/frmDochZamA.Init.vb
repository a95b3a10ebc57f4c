' Prepares the employee attendance-closing form. Init checks the database connection, fixes the
' month to show, fills the employee combo, creates the operation objects and data tables, and
' binds those tables to the detail grids; it returns False on any failure it handles.
' NastavVzhladFrm, called from Init, shows, hides, relabels or removes controls and tab pages
' according to the global settings and the signed-in user's rights. The Load handler then sizes
' and centres the form and selects an employee, so Init must run before the form is shown: Load
' relies on the combo and grids that Init prepares. Option Compare Text makes every string test
' here case-insensitive, so for example a right of "z" matches "Z".
Option Compare Text

Imports CalriTro
Imports CalriTro.Zakladna
Imports ControlLib
Imports ControlLib.netBrowseDet

Partial Public Class frmDochZamA
  Inherits System.Windows.Forms.Form

#Region "Definovanie modulovych premennych"

#End Region

#Region "Forms and Control - Event handlers"

  ''' <summary>
  ''' Runs when the form is first shown, after Init has filled cboZam and bound the grids; it fits
  ''' the form to the first screen in Screen.AllScreens, then picks the employee to display.
  ''' </summary>
  Private Sub frmDochZamOA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Icon = CGlobalFrm.IconFrmMain
    ' posun formu (zmena velkosti) v zavislosti od rozlisenia obrazovky
    Dim rec As Rectangle = Windows.Forms.Screen.AllScreens(0).WorkingArea
    ' Only working areas at least 980 pixels wide widen the form, to 10 pixels less than that
    ' width; narrower screens keep the designed width.
    If rec.Width >= 980 Then
      Me.Width = rec.Width - 10
    End If
    ' Centring uses integer division; for example, a working area at Left 0 and 1920 wide gives a
    ' width of 1910 and Left = (1920 - 1910) \ 2 = 5.
    Me.Left = rec.Left + (rec.Width - Me.Width) \ 2
    Me.Top = rec.Top + (rec.Height - Me.Height) \ 2
    ' skaluj dany objekt na max sirku formy
    Dim iClWidthInner As Integer
    ' The client width is read after the form has been widened, so all child sizes follow the new
    ' width; the tab control keeps a 6-pixel margin and the day grid 21.
    iClWidthInner = Me.ClientSize.Width
    tabDoch.Width = iClWidthInner - 6
    ' skaluj dany objekt na max sirku formy
    NetShadowLine3.Width = iClWidthInner + cSirkaStlPrer
    ' netGrid
    gridDennyPrehlad.Width = iClWidthInner - 21

    ' netGridNadcasNV
    If GlobalLib.DBConnection.Nastavenia.NadcasKladZap = "1" Then
      ' The overtime grid is widened only under NadcasKladZap "1", the same setting that makes
      ' Init choose the second overtime column layout.
      gridNadcasNV.Width = iClWidthInner - 21
    End If
    Dim iClHeightInner As Integer
    iClHeightInner = Me.ClientSize.Height
    ' The tab control takes the height left below its top, less 2 pixels; the breaks grid and the
    ' daily grid are then sized from this height, so this step must come first.
    tabDoch.Height = iClHeightInner - tabDoch.Top - 2
    ' Skaluj Height panelu dennyPrehl podla tabDoch vyska
    gridUzavPrer.Height = tabDoch.Height - gridUzavPrer.Top - 34
    ' netGrid
    gridDennyPrehlad.Height = tabDoch.Height - 32

    ' pnlUpozNemaUzav
    pnlUpozNemaUzav.Left = (Me.Width - pnlUpozNemaUzav.Width) \ 2
    ' The warning panel is centred horizontally on the form's outer width and placed at a fixed
    ' top of 200.
    pnlUpozNemaUzav.Top = 200

    Cursor.Current = Cursors.WaitCursor
    ' Init clears this flag, so it stays False until the form is actually being shown.
    mZobrazDoch = True

    ' ak chceme zobrazit konkretneho zamestnanca, tak ho vyhladame v cbo
    If ZobrazOsCislo <> "" Then
      ' A requested personal number is matched through SelectedValue; if the combo is empty, only
      ' the warning panel is shown.
      If cboZam.Items.Count > 0 Then
        ' fixnutie chyby pri custom develop zobrazuje preklepy
        cboZam.Refresh()
        ' vyber vyhladaneho zamestnanca
        cboZam.SelectedValue = ZobrazOsCislo
        ZobrazUzavierkuZam()
        Exit Sub
      Else
        pnlUpozNemaUzav.Visible = True
        Exit Sub
      End If
    ElseIf cboZam.Items.Count > 0 Then
      ' Musime zabranit zobrazeniu chyby pri custom develop (zobrazuju preklepy)
      cboZam.Refresh()
      ' Without a requested number, the first employee in the combo is shown.
      cboZam.SelectedIndex = 0
      ZobrazUzavierkuZam()
    Else
      ' An empty employee list loads no closing and only reveals the panel saying the employee has
      ' no closing.
      pnlUpozNemaUzav.Visible = True
    End If

  End Sub

  ' Comment: inicializacia formu
  Public Function Init() As Boolean
    ' Cleared at the start of each Init and set again by the Load handler.
    mZobrazDoch = False
    ' A missing or closed connection stops initialisation at once, with a message, before any
    ' control or table is touched, and Init returns False.
    If dbConn Is Nothing OrElse dbConn.GetStateConn = ConnectionState.Closed Then
      CMsgText.MessageWDS("110")
      Return False
    Else
      ' jazykova inicializácia formu
      [Global].JazykovaVerzia(Me)
      ' Nastavenie vzhladu formu
      NastavVzhladFrm()
      ' DoEvents lets the form repaint after the language and layout changes, before the slower
      ' data work below.
      Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor
      mCisDoba = New CalriTro.DobaOp
      'nastavenie vlastného zobrazenia 11.08.2014
      Me.mToolTipGrid.ReshowDelay = 0
      Me.mToolTipGrid.InitialDelay = 1

#Region "Nastavenie obdobia pre zobrazovanie dochadzky a uzavierky"

      ' The period is always one whole calendar month. An explicit Rok and Mesiac take precedence;
      ' for example, Mesiac 2 in a leap year gives day 1 to day 29. Otherwise the current month is
      ' used when today's day number is greater than cIndColOdpr, and the previous month when it
      ' is not.
      If Rok > 0 And Mesiac > 0 Then
        ObdobieOd = DateSerial(Rok, Mesiac, 1)
        ObdobieDo = DateSerial(Rok, Mesiac, Date.DaysInMonth(Rok, Mesiac))
      ElseIf Date.Today.Day > cIndColOdpr Then
        ObdobieOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        ObdobieDo = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
      Else
        Dim dt As Date
        ' DateAdd steps back one month across the year boundary, so a January date yields December
        ' of the year before.
        dt = DateAdd(DateInterval.Month, -1, Date.Today)
        ObdobieOd = DateSerial(dt.Year, dt.Month, 1)
        ObdobieDo = DateSerial(dt.Year, dt.Month, Date.DaysInMonth(dt.Year, dt.Month))
      End If
      ' ********************** navolba zam podla Nast a TypSkup ********************** 
      NaplnCboZam(ObdobieOd)
      ' The combo has just been filled for ObdobieOd, so the period must be settled before that
      ' call; both labels show the period dates in short format.
      lblOd.Text = ObdobieOd.ToShortDateString
      lblDo.Text = ObdobieDo.ToShortDateString

#End Region

#Region "Alokacia Op objektov"

      ' Dochadzka uzavierok
      mDochZamA = New CalriTro.DochZamOAOp("dsDochZamA")
      mDochZamA.Nastavenia = GlobalLib.Nastavenia

      ' Dochadzka uzavierok - multiframe v JAM
      mDochZamAx = New CalriTro.DochZamOAx
      ' The multiframe object receives both the settings and the connection, and it builds every
      ' table created below.
      mDochZamAx.Nastavenia = GlobalLib.Nastavenia
      mDochZamAx.DBConn = GlobalLib.DBConnection

      ' Ciselnik uzavierok prerusenia
      mCisUzavPrer = New CalriTro.UzavPrerOp
      ' Each lookup object is initialised with the shared connection and False as its second
      ' argument.
      mCisUzavPrer.Init(GlobalLib.DBConnection, False)

      ' Ciselnik uzavierok
      mCisUzav = New CalriTro.UzavOp(False)
      mCisUzav.Init(GlobalLib.DBConnection, False)

      ' Ine priplatky a sumar uzavierok
      If GlobalLib.Nastavenia.DB_SumPriplatky Then
        ' This object exists only when DB_SumPriplatky is on, so any code using mSumarPripl must
        ' check the same setting.
        mSumarPripl = New CalriTro.InePriplZamUzavOp
        mSumarPripl.Init(GlobalLib.DBConnection, False)
      End If

#End Region

      ' Definovanie Tables 
      Dim iMesiac As Integer
      Dim iRok As Integer
      ' Both Rok and Mesiac must be positive; otherwise the tables are built for the month of
      ' ObdobieOd.
      If Rok > 0 And Mesiac > 0 Then
        ' Mirrors the period logic above, so the tables are built for the same month that the date
        ' labels show.
        iMesiac = Mesiac
        iRok = Rok
      Else
        iMesiac = ObdobieOd.Month
        iRok = ObdobieOd.Year
      End If
      ' Dochadzka za jeden mesiac
      mDochZamAx.VytvorTableDennyPrehlad(iMesiac, iRok, mTableDennyPrehlad, mTablePreruseniaA)
      ' Dochadzka uzavierok sumarne
      mDochZamAx.VytvorTableSumUzav(mTableSumarUzav)
      ' Dochadzka uzavierok sumar Prerusenia
      mDochZamAx.VytvorTableSumUzavPrer(iMesiac, iRok, mTableSumarUzavPrer)
      ' Dochadzka uzavierok sumar Ine priplatky
      If GlobalLib.Nastavenia.DB_SumPriplatky Then mDochZamAx.VytvorTableSumPripl(iMesiac, iRok, mTableSumPripl)
      ' Dochadzka uzavierok Nadcasy

      If GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
        ' Dochadzka uzavierok Nadcasy - PCR
        Dim opUzav As New CalriTro.UzavOp(False)
        ' A separate UzavOp, not mCisUzav, fills mTableNadcasyNV with overtime balance history up
        ' to today; the DB_RozsUzav2 setting is passed through.
        opUzav.Init(GlobalLib.DBConnection, False)
        opUzav.HistoriaUzavZostatkyNadcas(True, "", Date.Today, "", True, GlobalLib.Nastavenia.DB_RozsUzav2, mTableNadcasyNV)
        ' Nadcasy pre cerpanie NV
        mDochZamAx.VytvorTableNadcasCerpanie(mTableNadcasyCerpanie)

        ' The menu for reducing the overtime balance is enabled only when RozsNadcasNV is "1";
        ' otherwise it keeps its designer state.
        mnuZnizZostNadc.Enabled = True
      End If


      ' The tables built above must exist before this block, because each grid is initialised with
      ' its table and with column styles filled by the matching NastavGrid method.
      Try
        ' ************* netBrowseDet  denny prehlad ************
        Dim colstylesDP As New Collection
        NastavGridDennyPrehlad(colstylesDP)
        ' netGridOdpr
        gridDennyPrehlad.EnableMultiSelection = False
        ' The daily overview is bound in display mode, with single selection and no sorting.
        gridDennyPrehlad.Init(eBrowseDetailMod.modZobraz, mTableDennyPrehlad, colstylesDP)
        gridDennyPrehlad.AllowGridSorting = False
        ' ************* netBrowseDet - prerusenia uzavierok************

        ' netBrowseDet - zoznam prerusenia uzavierok
        Dim colstylesDP2 As New Collection
        NastavGridUzavPrer(colstylesDP2)
        gridUzavPrer.EnableMultiSelection = False
        gridUzavPrer.MasterOnly = True
        gridUzavPrer.ButtonEnable(eButtons.btnObnovit, True)
        ' The insert, edit and delete buttons are placed at positions 0, 1 and 2, and the insert
        ' caption is translated through the dictionary.
        gridUzavPrer.ButtonPosition(eButtons.btnVlozit, 0) : gridUzavPrer.ButtonText(eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať"))
        gridUzavPrer.ButtonPosition(eButtons.btnOpravit, 1)
        gridUzavPrer.ButtonPosition(eButtons.btnOdstranit, 2)
        gridUzavPrer.Init(eBrowseDetailMod.modZobraz, mTableSumarUzavPrer, colstylesDP2)
        gridUzavPrer.SetAutoColWidth(4, False)

        ' *************** netbrowseDet Nadcasy NV ********************
        If GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
          ' netBrowseDet - zoznam nadcasov NV
          Dim colstylesDP3 As New Collection
          If GlobalLib.DBConnection.Nastavenia.NadcasKladZap = "1" Then
            ' The overtime grid has two column layouts, selected by NadcasKladZap; the Load
            ' handler widens this grid under the same setting.
            NastavGridNadcasyNV2(colstylesDP3)
          Else
            NastavGridNadcasyNV(colstylesDP3)
          End If
          ' netGridOdpr
          gridNadcasNV.EnableMultiSelection = False
          gridNadcasNV.Init(eBrowseDetailMod.modZobraz, mTableNadcasyNV, colstylesDP3)
          gridNadcasNV.AllowGridSorting = False

          ' *************** netbrowseDet - nadcasy cerpanie ********************

          ' netBrowseDet - zoznam nadcasy cerpanie
          Dim colstylesDPC As New Collection
          ' The drawing grid is bound only together with the overtime grid, under RozsNadcasNV
          ' "1", the same condition that filled both tables.
          NastavGridNadcasyCerp(colstylesDPC)
          ' netGridOdpr
          gridNadcasCerp.EnableMultiSelection = False
          gridNadcasCerp.Init(eBrowseDetailMod.modZobraz, mTableNadcasyCerpanie, colstylesDPC)
          gridNadcasCerp.AllowGridSorting = False
        End If

        ' ************* netBrowseDet - Ine priplatky zamestnanca************
        If GlobalLib.Nastavenia.DB_SumPriplatky = "1" Then
          ' netBrowseDet - zoznam Sumar Ineho priplatku zamestnanca
          Dim colstylesDP4 As New Collection
          NastavGridSumPripl(colstylesDP4)
          gridSumPripl.EnableMultiSelection = False
          ' Uses the columns from NastavGridSumPripl, where the Hodnota column shows the value
          ' with its abbreviation.
          gridSumPripl.Init(eBrowseDetailMod.modZobraz, mTableSumPripl, colstylesDP4)
          gridSumPripl.AllowGridSorting = False
        End If

      Catch ex As CalriTro.CDSException
        ' A library exception keeps its own details and is only tagged with where it arose; any
        ' other exception is wrapped in CDSException with the form name prefixed. In both cases
        ' the cursor is restored and Init returns False.
        ex.InfoText = "INIT-Main1"
        CGlobalFrm.MessageException(ex)
        Cursor.Current = Cursors.Default
        Init = False
        Exit Function
      Catch ex As Exception
        CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-INIT-Main2"))
        Cursor.Current = Cursors.Default
        Init = False
        Exit Function
      End Try

      ' Reached only after every grid required by the settings has been initialised.
      Init = True
    End If
  End Function

  ' Comment: Nastavenie vzhladu Formularu
  Private Sub NastavVzhladFrm()
    ' Zjednotenie tooltip-ov toolbar-u
    ToolTip1.SetToolTip(cmdExport, GlobalLib.PrelozTextSlovnik(Me.ToolTip1.GetToolTip(cmdExport)))
    ' Each toolbar tooltip is read back from the designer and replaced with its dictionary
    ' translation, so the designer text serves as the lookup key.
    ToolTip1.SetToolTip(cmdPrint, GlobalLib.PrelozTextSlovnik(Me.ToolTip1.GetToolTip(cmdPrint)))
    ToolTip1.SetToolTip(cmdZam, GlobalLib.PrelozTextSlovnik(Me.ToolTip1.GetToolTip(cmdZam)))


    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM <> "0" Then
      ' When the licence value is not "0", each closing total's time box gets a tooltip naming the
      ' export item it feeds, taken from the export settings; the three boxes for items 2, 4 and 5
      ' share one item.
      eFondUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMFond
      eNahrSvSumUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNeodpSv
      eNadcasPreplat2.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni
      eNadcasPreplat4.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni
      eNadcasPreplat5.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni
      eNadcasPreplat3.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok
      eNadcasUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel
      eNadcasPreplatUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl
      eNadcasPrenosUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrenos
      eSvUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSv
      ePpUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracPp
      eSvPpUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSvPp
      eOdpracSoUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSo
      eOdpracNeUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracNe
      ePol3Uzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPracDni
      eNadcasSvUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSv
      eNadcasPpUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPp
      ePol4Uzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSo
      eNadcasNeUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcNe
      ePol5Uzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSvPp2
      ePrPopUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMPpPripl
      ePrNocUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMNoPripl
      eMzSvUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSv
      eMzPpUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzPp
      eMzSoUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSo
      eMzNeUzav.ToolTipTimeBox = "Export PAM: " & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzNe

    End If


    'neodpr. SV za ZP
    If GlobalLib.Nastavenia.NeodSvZP = "1" Then
      ' The extra non-worked holiday field is hidden by default and shown only under NeodSvZP "1".
      lblPol1Uzav.Visible = True
      ePol1Uzav.Visible = True
    End If

    '3refno - zadanie9124
    If GlobalLib.Nastavenia.ZobrazNadcas2 = "0" Then
      ' ZobrazNadcas2 "0" hides the previous-month overtime controls and the total overtime
      ' controls.
      lblNadcasMinMesiacL.Visible = False
      eNadcasMinMesiac.Visible = False
      lblNadcasL.Visible = False
      eNadcasUzav.Visible = False
      PMNadcas.Visible = False
    End If
    '<<3refno - zadanie9124

    ' Nazov formy
    mFormNameShow = mFormName
    ' The caption comes from mFormName, copied to mFormNameShow.
    Me.Text = mFormNameShow

    ' Upozornenie pram a zobrazovanie dochadzky
    ' Nazov label 1 
    lblUpozNevygKal2.Text = "Zamestnanec nemá vytvorenú uzávierku dochádzky"

    ' uprava zobrazenia abzencii na label
    If CStr(GlobalLib.Nastavenia.AbsenAkoPozn) = "1" Then
      ' When absences are kept as notes (AbsenAkoPozn "1"), the absence total is hidden.
      eAbsenUzav.Visible = False
      lblAbsenL.Visible = False
    End If

    ' Neodpracovane SV 13.12.2010 
    If GlobalLib.Nastavenia.NeodSvVyh = "1" Then
      eNahrSvSumUzav.Visible = True
      lblNeSvL.Visible = True
    End If

    ' Vycucat exporty pre PPV
    If CStr(GlobalLib.Nastavenia.PPVBezExpPAM) = "1" AndAlso _
        (CStr(GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava) = "1" Or CStr(GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava) = "2" Or CStr(GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava) = "3") Then
      ' Ak ma pravo vytvarat cis vscitky ostatne zakazky
      If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky = True Then
        ' Vyradit exporty do PAM vscitky ostatne zakazky
        If CStr(GlobalLib.Nastavenia.PrPVedCisExpPAM) = "0" Then
          ' This rule applies only under PPVBezExpPAM "1" and rights "1", "2" or "3": the export
          ' menu stays enabled only for users with the code-list right whose PrPVedCisExpPAM is
          ' not "0".
          mnuIneExportPAM.Enabled = False
        End If
      Else
        mnuIneExportPAM.Enabled = False
      End If
    End If

    ' iba zobrazenie 
    If CStr(GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava) = "1" Or
       CStr(GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava) = "5" Or
       CStr(GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava) = "0" Or
       CStr(GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava) = "Z" Then
      ' Rights "1", "5", "0" and "Z" make the form view-only by disabling the Ine, edit and delete
      ' buttons; right "1" is also covered by the export rule above.
      cmdIne.Enabled = False : cmdOpravit.Enabled = False : cmdOdstranit.Enabled = False
    End If

    ' zobrazenie sumaru denny PPe a neodpracovane priplatky
    If GlobalLib.Nastavenia.ZobrazSumPoPripl = "0" Then
      lblPopolPripL.Visible = False
      ePrPopUzav.Visible = False

    End If

    'Zobrazovanie bezNadacasu pri zobrazDochadzRozs - 1, podla nastaveni
    If CStr(GlobalLib.Nastavenia.ZobrazOdprBezNadc) = "1" Then
      eOdpracBezNadcasUzav.Visible = True
      PMOdpracBezNadcasUzav.Visible = True
      lblOdpracBezNadcasL.Visible = True
    End If
    'end Zobrazovanie bezNadacasu pri zobrazDochadzRozs - 1, podla nastaveni

    ' Nadcasy NV a zostatky nadcasov pre NV
    If GlobalLib.Nastavenia.DB_RozsNadcasNV Then
      ' With DB_RozsNadcasNV on, the tab stays and the balance controls appear only when
      ' RozsNadcasNV is "1"; with it off, the tab page is removed, so later code cannot assume
      ' tabNadcasyNV is still in tabDoch.
      If CStr(GlobalLib.Nastavenia.RozsNadcasNV) = "1" Then
        ' Nadcas a zostatky pre na NV
        lblZostatokNadcasPreNV.Visible = True
        eZostatokNadcasPreNV.Visible = True
        PMZostatokNadcasPreNV.Visible = True
        lblNadcasAktMesiac.Visible = True
        eNadcasAktMesiac.Visible = True
        PMNadcasAktMesiac.Visible = True
        ' Only the label text changes here; its visibility still follows ZobrazNadcas2 above.
        lblNadcasMinMesiacL.Text = "Nadčas z predchádzajúcich mesiacov"

      End If
    Else
      ' zmaz tab NadcasyNV 
      Me.tabDoch.TabPages.Remove(tabNadcasyNV)
    End If

    '11.10.2010-->
    If GlobalLib.Nastavenia.DB_RozsUzav Then
      ' The current-month overtime controls are also shown by the block above, so either setting
      ' is enough to show them.
      lblNadcasAktMesiac.Visible = True
      PMNadcasAktMesiac.Visible = True
      eNadcasAktMesiac.Visible = True
    End If
    '<-----

    ' Ine priplatky zamestnanca
    If GlobalLib.Nastavenia.DB_SumPriplatky = Nothing Then
      ' Zmaz sumar inych priplatkov zamestnanca tab
      Me.tabDoch.TabPages.Remove(tabSumPripl)
    End If

    'nadcas klad/zap 
    If GlobalLib.Nastavenia.DB_RozsUzav2 Then
      ' Positive and negative overtime, with their carry-overs, appear only under DB_RozsUzav2,
      ' the same flag that Init passes to the balance history.
      lblNadcasKladny.Visible = True
      lblNadcasKladnyPrenos.Visible = True
      lblNadcasZaporny.Visible = True
      lblNadcasZapornyPrenos.Visible = True
      eNadcasKladny.Visible = True
      eNadcasKladnyPrenos.Visible = True
      eNadcasZaporny.Visible = True
      eNadcasZapornyPrenos.Visible = True
    End If
    'end nadcas klad/zap 


    'nadcas preplatene do 59 minut, od 60 minut 
    If GlobalLib.Nastavenia.DB_RozsUzav3 Then
      lblNadcasPreplat2.Visible = True
      eNadcasPreplat2.Visible = True

      lblNadcasPreplat3.Visible = True
      eNadcasPreplat3.Visible = True

      lblNadcasPreplat4.Visible = True
      ' Items 4 and 5 are moved to fixed positions, with labels at x 8 and boxes at x 200; each
      ' box sits 2 pixels below its label, and the two rows are 22 pixels apart.
      lblNadcasPreplat4.Location = New System.Drawing.Point(8, 418)
      eNadcasPreplat4.Visible = True
      eNadcasPreplat4.Location = New System.Drawing.Point(200, 420)


      lblNadcasPreplat5.Visible = True
      lblNadcasPreplat5.Location = New System.Drawing.Point(8, 440)
      eNadcasPreplat5.Visible = True
      eNadcasPreplat5.Location = New System.Drawing.Point(200, 442)

    End If
    'end nadcas preplatene do 59 minut, od 60 minut 
  End Sub

  ' Definovanie spolocnych stlpcov pre sumar inych priplatkov
  Private Sub NastavGridSumPripl(ByRef colstylesDP As Collection)
    ' The ByRef argument is replaced with a new collection, so whatever Init passed in is
    ' discarded and the caller receives this one.
    colstylesDP = New Collection
    Dim tb As CDataGridAColumn
    tb = New CDataGridAColumn
    tb.MappingName = "InePriplKod" : tb.HeaderText = "Kód" : tb.Width = 40 : tb.NullText = ""
    colstylesDP.Add(tb) : tb = Nothing
    tb = New CDataGridAColumn
    tb.MappingName = "InePriplText" : tb.HeaderText = "Názov" : tb.Width = 40 : tb.NullText = ""
    colstylesDP.Add(tb) : tb = Nothing
    tb = New CDataGridAColumn
    ' The type and abbreviation columns have width 0, so they stay in the row without taking
    ' visible space; the formatter reads InePriplSkr from the row.
    tb.MappingName = "InePriplTyp" : tb.HeaderText = "Typ" : tb.Width = 0 : tb.NullText = ""
    colstylesDP.Add(tb) : tb = Nothing
    tb = New CDataGridAColumn
    tb.MappingName = "InePriplSkr" : tb.HeaderText = "" : tb.Width = 0 : tb.NullText = ""
    colstylesDP.Add(tb) : tb = Nothing
    tb = New CDataGridAColumn
    tb.MappingName = "InePriplHodn" : tb.HeaderText = "Hodnota"
    ' FormatujSkratkaInepripl receives the whole row, so it can add that row's abbreviation to the
    ' value.
    tb.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujSkratkaInepripl)
    tb.Width = 100 : tb.NullText = ""
    colstylesDP.Add(tb) : tb = Nothing

  End Sub
  ' Format datovej bunky - hodnota doplnena o skratku
  Private Function FormatujSkratkaInepripl(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

    Dim sText As String = ""
    ' DBNull gives an empty cell. Otherwise the value is converted to text, and when both it and
    ' the row's abbreviation are non-empty, the abbreviation follows after a space; for example, 8
    ' with abbreviation h shows "8 h".
    If o Is System.DBNull.Value Then
    Else
      sText = CStr(o)
      If sText <> "" Then
        ' CelyObjekt is typed Object, so item is resolved at run time; & "" turns the field into a
        ' string before it is compared.
        If CelyObjekt.item("InePriplSkr") & "" <> "" Then
          sText = sText & " " & CelyObjekt.item("InePriplSkr") & ""
        End If
      End If
    End If
    Return sText
  End Function

#End Region

End Class
