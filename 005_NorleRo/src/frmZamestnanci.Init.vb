' Init gets the employee form ready and returns True only when it reaches its last line. Settings
' in GlobalLib.Nastavenia decide which tabs, fields and menus are present. The login rights code
' PristPrava narrows the ModFormulara mode flags and turns menus on or off. The terminal list and
' employee rows are then loaded, and the combos and the netBrowseDetail1 grid are filled. Any
' early Exit Function returns False. NaplnTooltipEmulator turns a list of interruption codes into
' tooltip text. Option Compare Text makes every = string comparison in this file case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports System.Web
Imports System.Collections.Generic
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmZamestnanci
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind to events raised by the form instances
    ''' put in these fields.
    ''' </summary>
    Private WithEvents frmZ As frmZamestnanci
    Private WithEvents frmSk As frmSkupiny

    Public Overloads Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim lColSearch As Collection
        Dim DTSnimac As DataTable

        ' PPVedOS "1" picks the caption for an organizational-unit leader. Any other value picks
        ' the employee-group caption, and only that branch also puts the caption on opVed and
        ' bolds Label6.
        If GlobalLib.Nastavenia.PPVedOS = "1" Then
            mopVedText = GlobalLib.PrelozTextSlovnik("Vedúci organizačného útvaru", "")
        Else
            mopVedText = GlobalLib.PrelozTextSlovnik("Vedúci skupiny zamestnancov", "")
            opVed.Text = mopVedText
            Label6.Font = New Drawing.Font(Label6.Font, Drawing.FontStyle.Bold)
        End If
        [Global].JazykovaVerzia(Me)
        If GlobalLib.Nastavenia.PrPZoznam = "0" Then
            tabUdaje.TabPages.Remove(tabPristup)
        End If
        If GlobalLib.Nastavenia.DB_ZamPrava2 = True Then grPristupPrava2.Visible = True
        ' Setting the result to False here makes every later Exit Function report failure without
        ' setting it again.
        Init = False
        If GlobalLib.Nastavenia.SumarPrerUzavInd = "1" Then
            lblDovolenkaNarok.Visible = False
            lblDovolenkaNarokMinRok.Visible = False
            eDovolenkaNarok.Visible = False
            eDovolenkaNarokMinRok.Visible = False
            Label20.Visible = False
            Label27.Visible = False
            mnuImportDov.Visible = False
        End If
        Dim PristupnePrava As String = GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
        ' For rights 1, 2 and 3 with PPVLenZaklUdaje "1", seven tabs are removed, so these users
        ' see only the remaining basic-data tabs.
        If (PristupnePrava = "2") Or (PristupnePrava = "3") Or (PristupnePrava = "1") Then
            If GlobalLib.Nastavenia.PPVLenZaklUdaje = "1" Then
                tabUdaje.TabPages.Remove(tabDoch)
                tabUdaje.TabPages.Remove(tabPU)
                tabUdaje.TabPages.Remove(tabKal)
                tabUdaje.TabPages.Remove(tabIne)
                tabUdaje.TabPages.Remove(tabNarok)
                tabUdaje.TabPages.Remove(tabKont)
                tabUdaje.TabPages.Remove(tabPAM)
            End If
        End If

        mNovyAleboZmenaZam = False
        ' Search column and value are stored only when a column name is given, so a call with no
        ' arguments keeps the search values from an earlier call.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        ' A missing connection and a connection whose state is 0 are both reported with message
        ' "110" and end Init with False, before the cursor is changed.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If
        If dbConn.GetStateConn = 0 Then
            CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' The main employee operation object is created fresh on each Init, with today's date.
        mCisM = New ZamestnanecOp(True, Date.Today)

        mCisM.Nastavenia = GlobalLib.Nastavenia
        ' The active-in-current-month condition is always computed, but it is copied into
        ' mWhereDatVystup only when BezDatVyst is "1". Otherwise mWhereDatVystup keeps its earlier
        ' value.
        mWhereDatVystupX = mCisM.WhereAktivnyVAktMesiaciDatVystup("")
        mWhereStringPoFiltri = ""
        If GlobalLib.Nastavenia.BezDatVyst = "1" Then
            chkVsetci.Visible = True
            mWhereDatVystup = mWhereDatVystupX
        End If
        ' With ZamFilterSoSprac "1" the grid starts filtered. A filter with Aktivny "0" is passed
        ' to frmZamestnanciFilter, which is used here only to build its WHERE string.
        If GlobalLib.Nastavenia.ZamFilterSoSprac = "1" Then
            mPamatFilter = New ZamestnanecFilter
            mPamatFilter.Aktivny = "0"
            netBrowseDetail1.ZapnutyFilter = True
            Dim frmZamFilter As New frmZamestnanciFilter
            frmZamFilter.VytvorWhereFiltra(mPamatFilter)
            mWhereStringPoFiltri = frmZamFilter.WhereStringFilter
        End If
        ' mCisM is initialized on the connection before either SQL builder below is called on it.
        mCisM.Init(dbConn, False, "", "", False)

        ' Only rights "4" together with the evidence-card database option use the evidence-card
        ' browse SQL. Every other case uses the standard browse SQL.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" And GlobalLib.Nastavenia.DB_ZamEvidKarta = True Then
            mSQL = mCisM.SQLBrowseEvidKarta()
        Else
            mSQL = mCisM.SQLBrowse()
        End If

        ' The surname order applies only when no order is set yet, so an order chosen earlier
        ' survives a repeated Init.
        If mOrderString = "" Then
            mOrderString = "dsZamestnanec.Priezvisko ASC"
        End If
        ' Each sub-operation gets its TableName before its own Init. The optional ones are set up
        ' only when their database option or PrPZoznam is on.
        mCisZamKal.TableName = "dsZamKal"
        mCisZamKal.Init(dbConn, False, "", "DatZamKalOd", False)
        mCisDobyKal.TableName = "dsDobyKal"
        mCisDobyKal.Init(dbConn, False, "", "", False)
        If GlobalLib.Nastavenia.PrPZoznam = "1" Then
            mCisZamSkup.TableName = "dsZamSkup"
            mCisZamSkup.Init(dbConn, False, "", "", False)
            mCisZamOrg.TableName = "dsZamOrg"
            mCisZamOrg.Init(dbConn, False, "", "", False)
            mCisZamList.TableName = "dsZamList"
            mCisZamList.Init(dbConn, False, "", "", False)

        End If
        If GlobalLib.Nastavenia.DB_RozsUzav = True Then
            mCisZamPrerNarok.TableName = "dsZamPrerNarok"
            mCisZamPrerNarok.Init(dbConn, False, "", "", False)
        End If
        If GlobalLib.Nastavenia.DB_Rozs2 = True Then
            mCisZamPripl.TableName = "dsZamPripl"
            mCisZamPripl.Init(dbConn, False, "", "", False)
        End If
        If GlobalLib.Nastavenia.DB_SumPriplatky2 = True Then
            mInePriplPreddef.TableName = "dsInePriplZamPreddef"
            mInePriplPreddef.Init(dbConn, False, "", "", False)
        End If

        If GlobalLib.Nastavenia.DB_PracCinn = True Then
            lblPracCinn.Visible = True
            cboPracCinn.Visible = True
        End If

        If GlobalLib.Nastavenia.DB_Zam2 = True Then
            lblOC2.Visible = True
            eOsCislo2.Visible = True
        End If
        If GlobalLib.Nastavenia.DB_Zam4 = True Then
            lblAdresa.Visible = True
            eAdresa.Visible = True
        End If
        If GlobalLib.Nastavenia.DB_Zam3 = True Then
            lblCisloKarty2.Visible = True
            eCisloKarty2.Visible = True
            mnuExportKarty2.Visible = True
        End If
        If GlobalLib.Nastavenia.DB_ZamPlanFond = True Then
            mCisZamPlan.TableName = "dsZamPlan"
            mCisZamPlan.Init(dbConn, False, "", "", False)
        End If
        If GlobalLib.Nastavenia.DB_PristSystem = True Then
            eTypPS.Visible = True
            lblTypPS.Visible = True
            cmdTypPS.Visible = True
        End If

        ' The terminal operation is local and is released once its IDs have been copied into
        ' mZoznamTerminalov.
        Dim CisSnimac As New SnimacOp
        CisSnimac.TableName = "dsSnimac"
        CisSnimac.Init(dbConn, False, "", "", False)

        ' Only state 1 continues. A state other than 0 and 1 passes the earlier check but ends at
        ' the Else below with message "110".
        If dbConn.GetStateConn = 1 Then
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                ModFormulara = eBrowseDetailMod.modZobraz
                mnuImport.Enabled = False
                mnuExpPreImport.Enabled = False
            End If
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                ' For rights "5" without PrPVedeEvidZamBO, edit mode is forced only when the mode
                ' has some flag set. A mode of 0 is left alone.
                If GlobalLib.Nastavenia.PrPVedeEvidZamBO = "0" AndAlso CInt(ModFormulara) <> 0 Then
                    ModFormulara = eBrowseDetailMod.modEditacia
                End If
                mnuImport.Enabled = False
                mnuExpPreImport.Enabled = False
                mnuMoznosti.Enabled = False
                mnuHrOpravy.Enabled = False
            End If
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                If GlobalLib.Nastavenia.PPVBezEviZam = "1" Then
                    If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaVedCiselniky Then
                        If GlobalLib.Nastavenia.PrPVedCisEvZam = "0" Then
                            ' When the edit flag is set, the mode is narrowed to exactly
                            ' modEditacia and drops any other flags. The equality tests below
                            ' depend on this narrowing.
                            If (ModFormulara And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then
                                ModFormulara = eBrowseDetailMod.modEditacia
                            Else
                                If (ModFormulara And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then ModFormulara = eBrowseDetailMod.modZobraz
                            End If
                        End If
                    Else
                        If (ModFormulara And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then
                            ModFormulara = eBrowseDetailMod.modEditacia
                        Else
                            If (ModFormulara And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then ModFormulara = eBrowseDetailMod.modZobraz
                        End If
                    End If
                End If
                ' Rights "1" lowers an exact edit mode to browse-only and switches off import and
                ' export-for-import.
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" AndAlso ModFormulara = eBrowseDetailMod.modEditacia Then
                    ModFormulara = eBrowseDetailMod.modZobraz
                    mnuImport.Enabled = False
                    mnuExpPreImport.Enabled = False
                End If
                If GlobalLib.Nastavenia.DB_ZamPrava2 Then
                    ' With the second rights model, EvidZamZakaz "1" has the same effect as rights
                    ' "1": an exact edit mode becomes browse-only.
                    If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristupPrava2Obj.EvidZamZakaz = "1" Then
                        If ModFormulara = eBrowseDetailMod.modEditacia Then
                            ModFormulara = eBrowseDetailMod.modZobraz
                            mnuImport.Enabled = False
                            mnuExpPreImport.Enabled = False
                        End If
                    End If
                End If
            End If
            ' Rights "4" gets the administrative menus. Those tied to an option (second personal
            ' number, group lists, surcharges, card printing) are enabled only when that option is
            ' on.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                mnuImport.Enabled = True
                mnuExpPreImport.Enabled = True
                mnuExportPodriad.Enabled = True
                If GlobalLib.Nastavenia.PrPZoznam = "1" Then
                    mnuExportVedOrg.Enabled = True
                End If
                mnuPridajLogin.Enabled = True
                mnuGenCisloKariet.Enabled = True
                mnuKontrolaOsCislo.Enabled = True
                mnuKontrolaDuplPristKariet.Enabled = True
                mnuOdstranenieCisielKariet.Enabled = True
                mnuImportDov.Enabled = True
                mnuImportLogin.Enabled = True
                If GlobalLib.Nastavenia.DB_Zam2 = True Then
                    mnuImportSkupOsCislo2.Enabled = True
                    mnuImportSkupOsCislo2.Visible = True
                    mnuImportOrgOsCislo2.Enabled = True
                    mnuImportOrgOsCislo2.Visible = True
                End If
                mnuImportPlanFond.Enabled = True
                mnuImportPrerNarok.Enabled = True
                mnuOdstrPrerNarok.Enabled = True
                mnuImportEmul.Enabled = True
                mnuExportPrerNarok.Enabled = True
                mnuMozSep2.Visible = True
                mnuUnifinger.Visible = True
                mnuUnifinger.Enabled = True
                mnuPriradTerm.Enabled = True
                mnuHIne.Enabled = True
                mnuHromZmenaOsCisiel.Enabled = True
                mnuHromZmenaOrg.Enabled = True
                mnuZlucZam.Enabled = True
                If GlobalLib.Nastavenia.DB_Rozs2 = True Then
                    mnuHInePripl.Enabled = True
                    mnuHInePriplOprava.Enabled = True
                End If
                If GlobalLib.Nastavenia.DB_KartyTlac = True Then
                    mnuTlacKartyPrehlad.Enabled = True
                End If
                mnuTlacKarty.Enabled = True
                mnuTlacZiadost.Enabled = True
            End If

            Try
                CisSnimac.LoadData()
                DTSnimac = CisSnimac.cisDataTable
                mPocetTerminalov = DTSnimac.Rows.Count
                ' ReDim takes an upper bound, so 3 terminals give indices 0 to 3 while only 0 to 2
                ' are filled. mPocetTerminalov, not the array length, holds the number of
                ' terminals.
                ReDim mZoznamTerminalov(DTSnimac.Rows.Count)
                Dim idx As Integer
                For idx = 0 To mPocetTerminalov - 1
                    mZoznamTerminalov(idx) = CStr(DTSnimac.Rows(idx)("IDSnimac"))
                Next
                mCisM.LoadData(FormSQL)
                mTableM = mCisM.cisDataTable
                ePocet.Text = CStr(mTableM.Rows.Count)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Exit Function
            Catch exGen As Exception
                CGlobalFrm.MessageException(New CDSException(exGen.Message, exGen, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Exit Function
            End Try

            CisSnimac = Nothing
            DTSnimac = Nothing
            Dim snimace As New ArrayList
            snimace.Add(New CKodText("0", "Sumár nadčasov"))
            snimace.Add(New CKodText("1", "Rozpis s príplatkami"))
            cboNadcasExportPAM.DataSource = snimace
            cboNadcasExportPAM.DisplayMember = "Text"
            cboNadcasExportPAM.ValueMember = "Kod"
            If GlobalLib.Nastavenia.DB_PracCinn = True Then
                ' An empty entry is inserted at index 0 so the activity combo can show that no
                ' activity is selected.
                Dim cisPracCinn As New PracCinnOp
                cisPracCinn.Init(GlobalLib.DBConnection, True, "", "", False)
                cisPracCinn.LoadData()
                Dim PczPrazdny As New PracCinn
                PczPrazdny.KodPracCinn = ""
                PczPrazdny.NazovPracCinn = ""
                cisPracCinn.Data.Insert(0, PczPrazdny)
                cboPracCinn.DataSource = cisPracCinn.Data
                cboPracCinn.DisplayMember = "NazovPracCinn"
                cboPracCinn.ValueMember = "KodPracCinn"
            End If
            Dim SnimacEmul As New ArrayList
            ' Codes Z1 to Z3 refer to the configured lists EmulatorZoznam1 to 3. Their readable
            ' contents are built into mTTemul1 to 3 below.
            SnimacEmul.Add(New CKodText("0", "Povolený"))
            SnimacEmul.Add(New CKodText("A", "Zakázaný"))
            SnimacEmul.Add(New CKodText("C", "Len príchod"))
            SnimacEmul.Add(New CKodText("D", "Len odchod"))
            SnimacEmul.Add(New CKodText("B", "Len príchod a odchod"))
            SnimacEmul.Add(New CKodText("E", "Okrem príchodu a odchodu"))
            SnimacEmul.Add(New CKodText("Z1", "Zoznam prerušení č.1"))
            SnimacEmul.Add(New CKodText("Z2", "Zoznam prerušení č.2"))
            SnimacEmul.Add(New CKodText("Z3", "Zoznam prerušení č.3"))
            ' Tooltips are passed ByRef and appended to, so they are cleared first and a repeated
            ' Init rebuilds them.
            mTTemul1 = ""
            mTTemul2 = ""
            mTTemul3 = ""
            NaplnTooltipEmulator(GlobalLib.Nastavenia.EmulatorZoznam1, mTTemul1)
            NaplnTooltipEmulator(GlobalLib.Nastavenia.EmulatorZoznam2, mTTemul2)
            NaplnTooltipEmulator(GlobalLib.Nastavenia.EmulatorZoznam3, mTTemul3)
            cboEmulator.DataSource = SnimacEmul
            cboEmulator.DisplayMember = "Text"
            cboEmulator.ValueMember = "Kod"
            mCisZamPrerusKon = New ZamPrerusKonOp
            mCisZamPrerusKon.TableName = "dsParam"
            mCisZamPrerusKon.Init(dbConn, False, "", "", False)
            ZamPrerusKonOp.VytvorTablePrerusKon(mTableZamPrerusKon)

            ' The grid and detail are set up before netBrowseDetail1.Init, which receives
            ' lColSearch after NastavGrid has been given it.
            NastavGrid(lColSearch)
            NastavDetail()
            NastavNazvyPrePristPrava("")

            netBrowseDetail1.EnableMultiSelection = True
            ' cmdFilter is always added to the form mode, so the filter button is requested even
            ' in browse mode (a flag, so a mode that has it already stays as it is).
            netBrowseDetail1.Init(ModFormulara Or eBrowseDetailMod.modFilterEnabled, mTableM, lColSearch)
            ' This check runs after the rights handling, so a mode left exactly at browse or edit
            ' disables import and options even when rights "4" enabled them above.
            If ModFormulara = eBrowseDetailMod.modZobraz Or ModFormulara = eBrowseDetailMod.modEditacia Then
                mnuImport.Enabled = False
                mnuExpPreImport.Enabled = False
                mnuMoznosti.Enabled = False
                mnuHrOpravy.Enabled = False
            End If
            ' Changing a personal number needs rights "4" and at least one loaded employee.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" AndAlso mTableM.Rows.Count > 0 Then
                mnuZmenaOsCisla.Enabled = True
            End If

            If GlobalLib.Nastavenia.DB_ZamEvidKarta = True Then
                ' In evidence-card mode the filter button starts disabled and Button2 is moved
                ' directly under Button1. Rights 1 to 6 enable the filter button again, so only
                ' other codes, such as "0", leave it disabled.
                netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnFilterOn, False)
                netBrowseDetail1.Button2.Top = netBrowseDetail1.Button1.Top + netBrowseDetail1.Button1.Height
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" _
                    Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                    netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnFilterOn, True)
                End If

            End If


        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Exit Function
        End If

        tabUdaje.SelectedIndex = 0
        ' Init reports success only here, after every load and setup step has passed.
        Init = True

    End Function

    ''' <summary>
    ''' The names of the interruptions listed in n are appended to tt under a heading line. The text
    ''' is appended, so the caller clears tt first.
    ''' </summary>
    Private Sub NaplnTooltipEmulator(ByVal n As String, ByRef tt As String)
        Dim kod As String
        Dim rowTmp As DataRow
        Dim textHlavicka As String


        ' A leading "#," marks the list as exceptions. For "#,A,B" the heading is "Povolené všetky
        ' okrem: " and n becomes "A,B". Mid does not fail on strings shorter than two characters.
        If Mid(n, 1, 2) = "#," Then
            textHlavicka = "Povolené všetky okrem: "
            n = Mid(n, 3)
        Else
            textHlavicka = "Povolené: "
        End If

        ' The remaining code list is turned by VratWhereIn into a condition on KodPrerus, and that
        ' condition becomes the filter for the interruption table.
        kod = CGlobalLibrary.VratWhereIn(n, "KodPrerus", True)
        Dim CisPrerusOp As New PrerusenieOp
        CisPrerusOp.Init(GlobalLib.DBConnection, False, "", "", False)
        CisPrerusOp.WhereString = kod
        CisPrerusOp.LoadData()

        ' Each row adds a line made of two spaces and its name. Two rows give "  N1", a new line
        ' and "  N2". Only the first line gets no separator before it.
        For Each rowTmp In CisPrerusOp.cisDataTable.Rows
            If tt <> "" Then tt = tt & vbNewLine
            tt = tt & "  " & rowTmp("NazovPrerus")
        Next
        ' The heading and a new line are put in front, so with no matching rows the result is just
        ' the heading.
        tt = textHlavicka & vbNewLine & tt
    End Sub

End Class
