' Switches the employee detail between browsing and editing, and maintains the gridZamPrerusKon
' rows. netBrowseDetail1 raises OnEnableDetail with True on entering edit and False on leaving it.
' The handler stores the flag in mEditaciaDetailu and then sets menus, fields, permission options
' and child grids, each gated by global settings flags and the logged-in user's PristPrava level.
' The gridZamPrerusKon handlers add a row from a dialog or remove the current row of
' mTableZamPrerusKon. Both suspend binding, change the table, rebind it, and then call
' NastavTlacidlaGridZamPrerusKonEDIT so the edit button matches the row count.
Option Compare Text
Imports CalriTro
Imports ControlLib
Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most controls below get the stored flag or its inverse. Many are changed only when a
    ''' settings flag or access check passes, so a control outside its condition keeps whatever
    ''' state it already had.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        Me.mEditaciaDetailu = enabledetail

        ' Menus and the search box work as the inverse of the flag, so they are usable only while
        ' no detail is being edited.
        Me.mnuUdaje.Enabled = Not enabledetail
        Me.eHladaj.Enabled = Not enabledetail

        ' In modVyber or modZobraz the options and corrections menus stay off whatever the flag
        ' is. The import and export menus are only ever switched off here, never on.
        If ModFormulara = eBrowseDetailMod.modVyber Or ModFormulara = eBrowseDetailMod.modZobraz Then
            Me.mnuImport.Enabled = False
            Me.mnuExpPreImport.Enabled = False

            Me.mnuMoznosti.Enabled = False
            Me.mnuHrOpravy.Enabled = False
        Else
            Me.mnuMoznosti.Enabled = Not enabledetail
            Me.mnuHrOpravy.Enabled = Not enabledetail
        End If

        ' The button is turned off on entering edit. On leaving edit it is turned back on only for
        ' access level "4"; for other levels it keeps its current state.
        If enabledetail Then
            cmdEvidPrerusNarok.Enabled = False
        Else
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                cmdEvidPrerusNarok.Enabled = True
            End If
        End If

        ' The personal number can be edited only while a new record is being edited. For an
        ' existing record it stays locked even in edit mode.
        If Not enabledetail Then
            eOsCislo.EnableEdit = False
        Else
            If netBrowseDetail1.NovyZaznam Then
              eOsCislo.EnableEdit = True
            Else
              eOsCislo.EnableEdit = False
            End If
        End If

        ' These optional fields are touched only when their database flag is set, so with the flag
        ' off their EnableEdit is left unchanged.
        If GlobalLib.Nastavenia.DB_Zam2 Then
            eOsCislo2.EnableEdit = Me.mEditaciaDetailu
        End If
        If GlobalLib.Nastavenia.DB_Zam3 Then
            eCisloKarty2.EnableEdit = Me.mEditaciaDetailu
        End If
        If GlobalLib.Nastavenia.DB_Zam4 Then
            eAdresa.EnableEdit = Me.mEditaciaDetailu
        End If

        chkAktivnyAN.EnableEdit = Me.mEditaciaDetailu

        eTitul_P.EnableEdit = Me.mEditaciaDetailu
        ePriezvisko.EnableEdit = Me.mEditaciaDetailu
        eMeno.EnableEdit = Me.mEditaciaDetailu
        eTitul_Z.EnableEdit = Me.mEditaciaDetailu

        eDatNastup.EnableEdit = Me.mEditaciaDetailu
        eDatVystup.EnableEdit = Me.mEditaciaDetailu
        eKodOrg.EnableEdit = Me.mEditaciaDetailu
        eFunkcia.EnableEdit = Me.mEditaciaDetailu
        ePoznamkaZam.EnableEdit = Me.mEditaciaDetailu

        eNadcasNevyh.EnableEdit = Me.mEditaciaDetailu
        eTolerancia.EnableEdit = Me.mEditaciaDetailu

        ' This checkbox is only ever locked here. Entering edit does not change it in this method.
        If Me.mEditaciaDetailu = False Then
            chkDoprFonf.EnableEdit = False
        End If

        NastavToleranciaNadcas()

        chkSledNadcas.EnableEdit = Me.mEditaciaDetailu

        chkAutVyhOdprDoby.EnableEdit = Me.mEditaciaDetailu
        eDovolenkaNarok.EnableEdit = Me.mEditaciaDetailu
        eDovolenkaNarokMinRok.EnableEdit = Me.mEditaciaDetailu
        chkLenGenerPrest.EnableEdit = Me.mEditaciaDetailu
        chkNeodpracPrerAkoOdpr.EnableEdit = Me.mEditaciaDetailu
        ' Either the lunch-system flag or ZamStrSys = "1" is enough to make this checkbox follow
        ' the edit flag.
        If GlobalLib.Nastavenia.DB_ObedSystem Or GlobalLib.Nastavenia.ZamStrSys = "1" Then
            chkBezObjedStravy.EnableEdit = Me.mEditaciaDetailu
        End If

        ' mPovol starts as the edit flag but is forced False while editing when DB_ZamPrava2 is
        ' set and EvidZamPP is "1". For example, editing with EvidZamPP "1" locks the card number,
        ' login and both password fields while the other fields stay editable.
        Dim mPovol As Boolean = Me.mEditaciaDetailu
        If GlobalLib.Nastavenia.DB_ZamPrava2 AndAlso GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristupPrava2Obj.EvidZamPP = "1" Then
            If enabledetail Then
                mPovol = False
            End If
        End If

        ' Assignment and evaluation terminal become editable only with more than one terminal.
        ' With a count of 0 or 1 they stay locked even in edit mode.
        If Me.mPocetTerminalov > 1 Then
            eZaradenie.EnableEdit = mPovol
            eVyhodnotTerm.EnableEdit = mPovol
        Else
            eZaradenie.EnableEdit = False
            eVyhodnotTerm.EnableEdit = False
        End If

        eCisloKartyZam.EnableEdit = mPovol
        eLogin.EnableEdit = mPovol
        eHeslo1.EnableEdit = mPovol
        eHeslo2.EnableEdit = mPovol

        If GlobalLib.Nastavenia.DB_HZM Then
            eKodHospodStred.EnableEdit = Me.mEditaciaDetailu
            eKodZakazka.EnableEdit = Me.mEditaciaDetailu
            eMzdaHod.EnableEdit = Me.mEditaciaDetailu
            eMzdaPriemer.EnableEdit = Me.mEditaciaDetailu
        End If

        If GlobalLib.Nastavenia.DB_ZaradKateg Then
            eKodZaradenie1.EnableEdit = Me.mEditaciaDetailu
            eKodZaradenie2.EnableEdit = Me.mEditaciaDetailu
            eKodKategoria1.EnableEdit = Me.mEditaciaDetailu
        End If

        ' On leaving edit the select box is always released and refreshed. On entering edit it is
        ' kept enabled only for users with one of the two PS rights or level "4"; otherwise its
        ' previous state stays.
        If GlobalLib.Nastavenia.DB_PristSystem Then
            If Not enabledetail Then
                eTypPS.KeepEnabledSelectBox = False
                eTypPS.RefreshControl()
                cmdTypPS.Enabled = False
            Else
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaPSnastav Or _
                    GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaPSlenpreddef Or _
                    GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    eTypPS.KeepEnabledSelectBox = True
                    eTypPS.RefreshControl()
                    cmdTypPS.Enabled = True
                End If
            End If
        End If

        ' Leaving edit locks every permission option. Entering edit unlocks them only for level
        ' "4", so other users cannot change access rights.
        If Not Me.mEditaciaDetailu Then
            grPristPrava.Enabled = False
            opZam.EnableEdit = False
            opZamEvid.EnableEdit = False
            opVed.EnableEdit = False
            opVedSBezOpr.EnableEdit = False
            opVedSPodr.EnableEdit = False
            opVedSVlast.EnableEdit = False
            chkVedPristupCis.EnableEdit = False
            opVedenie.EnableEdit = False
            opVedenieOpr.EnableEdit = False
            opSpravca.EnableEdit = False
            Me.cboEmulator.Enabled = False
            Me.cboPracCinn.Enabled = False
            If GlobalLib.Nastavenia.DB_PristSystem Then
                chkPSudaje.EnableEdit = False
                chkPSnastav.EnableEdit = False
                chkPSLenPreddef.EnableEdit = False
            End If
            If GlobalLib.Nastavenia.DB_ZamPrava2 Then
                chkRozsirene.EnableEdit = False
                chkPP2EvidZamZakaz.Enabled = False
                chkPP2EvidZamPP.Enabled = False
            End If
        Else
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                grPristPrava.Enabled = True
                opZam.EnableEdit = True
                opZamEvid.EnableEdit = True
                opVed.EnableEdit = True
                ' The four sub-options of opVed are unlocked only if opVed is already checked when
                ' editing starts. Otherwise they stay as they were.
                If opVed.Checked Then
                    opVedSBezOpr.EnableEdit = True
                    opVedSPodr.EnableEdit = True
                    opVedSVlast.EnableEdit = True
                    chkVedPristupCis.EnableEdit = True
                End If
                opVedenie.EnableEdit = True
                opVedenieOpr.EnableEdit = True
                opSpravca.EnableEdit = True
                Me.cboEmulator.Enabled = True
                If GlobalLib.Nastavenia.DB_PracCinn Then
                    Me.cboPracCinn.Enabled = True
                End If
                If GlobalLib.Nastavenia.DB_PristSystem Then
                    chkPSudaje.EnableEdit = True
                    chkPSnastav.EnableEdit = True
                    chkPSLenPreddef.EnableEdit = True
                End If
                If GlobalLib.Nastavenia.DB_ZamPrava2 Then
                    chkRozsirene.EnableEdit = True
                    chkPP2EvidZamZakaz.Enabled = True
                    chkPP2EvidZamPP.Enabled = True
                End If
            End If
        End If

        eKodSkup.EnableEdit = Me.mEditaciaDetailu

        ' The PAM-related fields unlock on entering edit only when the PAM licence value is not
        ' "0". On leaving edit they are always locked, whatever the licence.
        If Me.mEditaciaDetailu Then
            If GlobalLib.Nastavenia.NastaveniaLicenc.PAM <> "0" Then
                eMzForma.EnableEdit = Me.mEditaciaDetailu
                eDruhNadcasu.EnableEdit = Me.mEditaciaDetailu
                Me.cboNadcasExportPAM.Enabled = Me.mEditaciaDetailu
                eNahrSv.EnableEdit = Me.mEditaciaDetailu
            End If
        Else
            eMzForma.EnableEdit = False
            eDruhNadcasu.EnableEdit = False
            Me.cboNadcasExportPAM.Enabled = False
            eNahrSv.EnableEdit = False
        End If

        eFax.EnableEdit = Me.mEditaciaDetailu
        eTelefon.EnableEdit = Me.mEditaciaDetailu
        eEmail.EnableEdit = Me.mEditaciaDetailu

        ' Child grids switch to modEditacia on entering edit and back to the default mode on
        ' leaving. With PrPZoznam "1", PPVedOS "0" selects the group grid with its second button;
        ' any other value selects the organisation grid. Entering edit switches these grids only
        ' for level "4", but leaving refreshes them for every level.
        If enabledetail Then
            gridZamKal.RefreshControl(eBrowseDetailMod.modEditacia)

            If GlobalLib.Nastavenia.PrPZoznam = "1" Then
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    If GlobalLib.Nastavenia.PPVedOS = "0" Then
                        gridPrSkup.RefreshControl(eBrowseDetailMod.modEditacia)
                        gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
                    Else
                        gridPrOrg.RefreshControl(eBrowseDetailMod.modEditacia)
                    End If
                    gridPrZam.RefreshControl(eBrowseDetailMod.modEditacia)
                    ' Inserting into gridPrZam is kept disabled even in edit mode.
                    gridPrZam.ButtonEnable(netBrowseDet.eButtons.btnVlozit, False)
                End If
            End If
        Else
            gridZamKal.RefreshControl()

            If GlobalLib.Nastavenia.PrPZoznam = "1" Then
                If GlobalLib.Nastavenia.PPVedOS = "0" Then
                    gridPrSkup.RefreshControl()
                    gridPrSkup.ButtonEnable(netBrowseDet.eButtons.btnButton2, False)
                Else
                    gridPrOrg.RefreshControl()
                End If
                gridPrZam.RefreshControl()
            End If
        End If

        If GlobalLib.Nastavenia.DB_ZamPlanFond Then
            If enabledetail Then
                gridZamPlan.RefreshControl(eBrowseDetailMod.modEditacia)
            Else
                gridZamPlan.RefreshControl()
            End If
        End If

        If GlobalLib.Nastavenia.DB_Rozs2 Then
            If enabledetail Then
                gridZamPripl.RefreshControl(eBrowseDetailMod.modEditacia)
            Else
                gridZamPripl.RefreshControl()
            End If
        End If

        If GlobalLib.Nastavenia.DB_SumPriplatky2 Then
            If enabledetail Then
                gridInePriplPreddef.RefreshControl(eBrowseDetailMod.modEditacia)
            Else
                gridInePriplPreddef.RefreshControl()
            End If
        End If


        ' This grid changes mode with every call, with no settings flag.
        If enabledetail Then
            gridZamPrerusKon.RefreshControl(eBrowseDetailMod.modEditacia)
        Else
            gridZamPrerusKon.RefreshControl()
        End If

        If GlobalLib.Nastavenia.DB_ZamPlanFond Then
            If enabledetail Then
                gridZamPlan.RefreshControl(eBrowseDetailMod.modEditacia)
            Else
                gridZamPlan.RefreshControl()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables the edit button and then disables it again if the table is empty. After an insert
    ''' the button is therefore on, and after deleting the last row it is off.
    ''' </summary>
    Private Sub NastavTlacidlaGridZamPrerusKonEDIT()
        gridZamPrerusKon.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
        If mTableZamPrerusKon.Rows.Count = 0 Then
            gridZamPrerusKon.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the dialog in modNovy with a fresh ZamPrerusKon. Only on OK is a new DataRow built
    ''' from the dialog's object through mCisZamPrerusKon.CreateTableRow and appended. Cancel leaves
    ''' the table untouched.
    ''' </summary>
    Private Sub gridZamPrerusKon_OnVlozit() Handles gridZamPrerusKon.OnVlozit
        Dim Kont As New frmZamestnanciPrerusKon
        Dim ZamPrerusKon1 As New ZamPrerusKon
        Kont.ZamPrerusKoniec = ZamPrerusKon1
        Kont.modFrm = CGlobalFrm.eModFormulara.modNovy
        ' The object and the mode are assigned before Init and ShowDialog run.
        Kont.Init()

        If Kont.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            gridZamPrerusKon.ButtonVlozit.Enabled = True
            ' Binding is suspended while the row is added and restored by SetDataBinding, so the
            ' grid is rebound to the updated table.
            gridZamPrerusKon.SuspendBinding()
            Dim Row As DataRow = mTableZamPrerusKon.NewRow
            mCisZamPrerusKon.CreateTableRow(Kont.ZamPrerusKoniec, Row)
            mTableZamPrerusKon.Rows.Add(Row)
            gridZamPrerusKon.SetDataBinding(mTableZamPrerusKon)
            gridZamPrerusKon.SetLastColWidth()

            NastavTlacidlaGridZamPrerusKonEDIT()
            gridZamPrerusKon.GridFocus()
        End If

        Kont = Nothing
    End Sub

    ''' <summary>
    ''' Deletes the current row after FrmCreateCisObj succeeds for it and the user confirms message
    ''' "101". Choosing No returns focus to the grid and leaves with no change. Pozicia is read
    ''' before anything changes so the cursor can be put back afterwards.
    ''' </summary>
    Private Sub gridZamPrerusKon_OnOdstranit() Handles gridZamPrerusKon.OnOdstranit
        Dim Pozicia As Integer = gridZamPrerusKon.GetGridPosition
        Dim ZamPrerusKon1 As ZamPrerusKon

        If mTableZamPrerusKon.Rows.Count > 0 Then
            If FrmCreateCisObj(gridZamPrerusKon.CurrentObject.row, ZamPrerusKon1, mCisZamPrerusKon) Then
                If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
                    ' The wait cursor is set only in the Yes branch and is reset after it. The No
                    ' branch exits before either happens.
                    Cursor.Current = Cursors.WaitCursor

                    gridZamPrerusKon.EnableMaster(True)
                    ' The row is taken from the table at the grid's current position, so the grid
                    ' order must match the row order of mTableZamPrerusKon.
                    Dim Poz As Integer = gridZamPrerusKon.GetGridPosition()

                    gridZamPrerusKon.SuspendBinding()
                    Dim Row As DataRow = mTableZamPrerusKon.Rows(Poz)
                    mTableZamPrerusKon.Rows.Remove(Row)
                    If mTableZamPrerusKon.Rows.Count = 0 Then
                        mTableZamPrerusKon.Clear()
                    End If
                    gridZamPrerusKon.SetDataBinding(mTableZamPrerusKon)


                    gridZamPrerusKon.SetLastColWidth()
                Else
                    gridZamPrerusKon.GridFocus()
                    Exit Sub
                End If
                Cursor.Current = Cursors.Default

                NastavTlacidlaGridZamPrerusKonEDIT()
                ' The old position is restored only if rows remain. For example, with three rows
                ' and index 1 deleted, position 1 now shows what was index 2.
                If mTableZamPrerusKon.Rows.Count > 0 Then
                    gridZamPrerusKon.SetGridPosition(Pozicia)
                End If

                ZamPrerusKon1 = Nothing
            End If
        End If
    End Sub
End Class
