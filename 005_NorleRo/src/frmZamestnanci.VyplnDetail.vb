' When the browse control reports a current row, it builds a Zamestnanec from that row and copies
' its values into the detail editors; with no current row, it clears the detail instead.
' VyplnDetail fills the base fields first, then the ZaradenieObj values, then blocks gated by
' GlobalLib.Nastavenia flags, then access rights, and finally the dependent grids. Along the way
' it runs database lookups for the access type and code-list captions. The last step stores the
' object in mPovodnyZam. Option Compare Text makes every string comparison below case-insensitive,
' so "c2" is treated like "C2" and "z1" like "Z1".
Option Compare Text
Option Explicit On

Imports CalriTro
Imports System.Data.SqlClient
Imports ControlLib
Imports System.Collections.ObjectModel

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "
#End Region


    ''' <summary>
    ''' The detail is filled only when there is a current row, the table has rows, and
    ''' FrmCreateCisObj returns True. If it returns False, the detail keeps showing the previous
    ''' employee rather than being cleared.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) _
        Handles netBrowseDetail1.OnShowDetail
        Dim mForm As Zamestnanec
        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If FrmCreateCisObj(current.row, mForm, mCisM) Then
                    VyplnDetail(mForm)
                End If
            End If
        Else
            Call ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' A Nothing argument does nothing: the editors keep their old values and mPovodnyZam is not
    ''' replaced.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Zamestnanec)
        Dim emulator As String
        If Not o Is Nothing Then
            Me.eOsCislo.tbText = o.OsCislo
            If GlobalLib.Nastavenia.DB_Zam2 Then
                Me.eOsCislo2.tbText = o.OsCislo2
            End If
            If GlobalLib.Nastavenia.DB_Zam3 Then
                Me.eCisloKarty2.tbText = o.CisloKarty2
            End If
            If GlobalLib.Nastavenia.DB_Zam4 Then
                Me.eAdresa.tbText = o.Adresa
            End If
            Me.eTitul_P.tbText = o.Titul_p
            Me.ePriezvisko.tbText = o.Priezvisko
            Me.eMeno.tbText = o.Meno
            Me.eTitul_Z.tbText = o.Titul_z
            Me.eDatNastup.DateValue = o.DatNastup
            Me.eDatVystup.DateValue = o.DatVystup
            Me.eKodOrg.tbText = o.KodOrg
            DoplnNazovOrgStrukt(o.KodOrg)
            Me.eFunkcia.tbText = o.Funkcia

            ' These are blanked before being reassigned below, and the two captions are reset so
            ' that only the DoplnNazov calls can set them again.
            Me.eZaradenie.tbText = ""
            Me.eVyhodnotTerm.tbText = ""
            Me.eMzForma.tbText = ""
            Me.eMzForma.Caption = ""
            Me.eNahrSv.tbText = ""
            Me.eDruhNadcasu.tbText = ""
            Me.eDruhNadcasu.Caption = ""

            ' The three checkboxes are only ever set to True further down, and only when
            ' DB_PristSystem is on, so they must start False for each employee.
            Me.chkPSudaje.cbChecked = False
            Me.chkPSnastav.cbChecked = False
            Me.chkPSLenPreddef.cbChecked = False

            Me.eZaradenie.tbText = o.ZaradenieObj.OmedzenieTerm
            Me.eVyhodnotTerm.tbText = o.ZaradenieObj.VyhodnotenieTerm
            Me.eMzForma.tbText = o.ZaradenieObj.MzdForma
            DoplnNazovMzdFormy(o.ZaradenieObj.MzdForma)

            ' Only "1" or "0" is accepted for NadcasExportPAM; any other value, such as "" or "2",
            ' selects "0".
            emulator = "0"
            Select Case o.ZaradenieObj.NadcasExportPAM
                Case "1", "0"
                    emulator = o.ZaradenieObj.NadcasExportPAM
            End Select
            cboNadcasExportPAM.SelectedValue = emulator

            emulator = "0"
            ' The tooltip is cleared first so that only Z1, Z2 and Z3 end up with one. For
            ' example, "B" is selected with no tooltip, while an unlisted "X" falls back to "0".
            ToolTipEmulator.SetToolTip(cboEmulator, "")
            Select Case o.ZaradenieObj.Emulator
                Case "0", "A", "E", "D", "B", "C", "Z1", "Z2", "Z3"
                    emulator = o.ZaradenieObj.Emulator
                    Select Case emulator
                        Case "Z1"
                            ToolTipEmulator.SetToolTip(cboEmulator, mTTemul1)
                        Case "Z2"
                            ToolTipEmulator.SetToolTip(cboEmulator, mTTemul2)
                        Case "Z3"
                            ToolTipEmulator.SetToolTip(cboEmulator, mTTemul3)
                    End Select
                Case Else
                    emulator = "0"
            End Select
            cboEmulator.SelectedValue = emulator


            Me.eDruhNadcasu.tbText = o.ZaradenieObj.DruhNadcas
            DoplnNazovDruhNadcasu(o.ZaradenieObj.DruhNadcas)
            Me.eNahrSv.tbText = o.ZaradenieObj.NahradaSviatok
            If GlobalLib.Nastavenia.DB_PristSystem Then
                ' PSprava is read by position, and a "1" at positions 1, 2 or 3 checks the
                ' matching box. For example, "101" checks chkPSudaje and chkPSLenPreddef, and "1"
                ' checks only chkPSudaje because the Len guards skip the missing positions.
                If Len(o.ZaradenieObj.PSprava) > 0 AndAlso Mid(o.ZaradenieObj.PSprava, 1, 1) = "1" Then
                    Me.chkPSudaje.cbChecked = True
                End If
                If Len(o.ZaradenieObj.PSprava) > 1 AndAlso Mid(o.ZaradenieObj.PSprava, 2, 1) = "1" Then
                    Me.chkPSnastav.cbChecked = True
                End If
                If Len(o.ZaradenieObj.PSprava) > 2 AndAlso Mid(o.ZaradenieObj.PSprava, 3, 1) = "1" Then
                    Me.chkPSLenPreddef.cbChecked = True
                End If

                'nacitanie typu pristupu
                Me.eTypPS.Clear()

                ' The access type is resolved in two steps: look up the employee's row by OsCislo,
                ' then, unless IDDEF is -1 (individual access), look up the predefined definition
                ' by IDDEF to get its name. Apostrophes in OsCislo are doubled so the value stays
                ' inside the SQL string literal.
                Dim mForm2 As New PSZamPreddefOp
                Dim mForm4 As PSPreddefOp
                mForm2.Init(GlobalLib.DBConnection, False, "", "", False)
                mForm2.WhereString = "OsCislo=" & "'" & Replace(o.OsCislo, "'", "''") & "'"
                mForm2.LoadData()
                ' The access type is shown only when exactly one row matches. With zero or several
                ' rows, eTypPS stays cleared and mTypPS keeps its earlier value.
                If mForm2.cisDataTable.Rows.Count = 1 Then
                    If mForm2.cisDataTable.Rows(0).Item("IDDEF") = -1 Then
                        Me.eTypPS.KodInt1 = -1
                        Me.eTypPS.tbText = "Individuálny prístup"
                    Else
                        mForm4 = New PSPreddefOp
                        mForm4.Init(GlobalLib.DBConnection, False, "", "", False)
                        ' IDDEF is concatenated without quotes, so it is compared as a number.
                        mForm4.WhereString = "IDDEF=" & mForm2.cisDataTable.Rows(0).Item("IDDEF")
                        mForm4.LoadData()
                        If mForm4.cisDataTable.Rows.Count = 1 Then
                            Me.eTypPS.KodInt1 = mForm4.cisDataTable.Rows(0).Item("IDDEF")
                            Me.eTypPS.tbText = mForm4.cisDataTable.Rows(0).Item("NazovDef")
                        End If
                        mForm4 = Nothing
                    End If
                    ' mTypPS records the loaded access type, either -1 or the definition's IDDEF,
                    ' so that later code can compare against it.
                    mTypPS = Me.eTypPS.KodInt1
                End If
            End If
            Me.ePoznamkaZam.tbText = o.PoznamkaZam
            Me.chkAktivnyAN.cbChecked = o.AktivnyAN

            If GlobalLib.Nastavenia.DB_PracCinn Then cboPracCinn.SelectedValue = o.KodPracCinn

            If GlobalLib.Nastavenia.DB_HZM Then
                Me.eKodHospodStred.tbText = o.KodHospodStred
                Dim mFormHKOp As New HospodStred
                ' The lookup filters on the code just placed in the editor. The caption is read
                ' from mFormHKOp only when it is not Nothing after the call.
                NacitanieZCiselnika(Me.eKodHospodStred, "CalriTro.HospodStredOp", "dsHospodStred", "KodHospodStred=" & "'" & Replace(Me.eKodHospodStred.tbText, "'", "''") & "'", mFormHKOp, "", "", "", "", "", False, "")
                If Not mFormHKOp Is Nothing Then
                    Me.eKodHospodStred.Caption = mFormHKOp.NazovHospodStred
                End If

                Me.eKodZakazka.tbText = o.KodZakazka
                Dim mFormZKOp As New Zakazka
                NacitanieZCiselnika(Me.eKodZakazka, "CalriTro.ZakazkaOp", "dsZakazka", "KodZakazka=" & "'" & Replace(Me.eKodZakazka.tbText, "'", "''") & "'", mFormZKOp, "", "", "", "", "", False, "")
                If Not mFormZKOp Is Nothing Then
                    Me.eKodZakazka.Caption = mFormZKOp.NazovZakazka
                End If

                ' Wages are shown only when positive; zero or a negative value leaves the editor
                ' empty.
                Me.eMzdaHod.tbText = ""
                If o.MzdaHod > 0 Then Me.eMzdaHod.tbText = o.MzdaHod
                Me.eMzdaPriemer.tbText = ""
                If o.MzdaPriem > 0 Then Me.eMzdaPriemer.tbText = o.MzdaPriem
            End If

            ' This uses the same lookup pattern as above for both assignment codes and the
            ' category code, each filtered on its own key column.
            If GlobalLib.Nastavenia.DB_ZaradKateg Then
                Me.eKodZaradenie1.tbText = o.KodZaradenie1
                Dim mFormZOp As New ZamZaradenie1
                NacitanieZCiselnika(Me.eKodZaradenie1, "CalriTro.ZamZaradenie1Op", "dsZamZaradenie1", "KodZaradenie1=" & "'" & Replace(Me.eKodZaradenie1.tbText, "'", "''") & "'", mFormZOp, "", "", "", "", "", False, "")
                If Not mFormZOp Is Nothing Then
                    Me.eKodZaradenie1.Caption = mFormZOp.NazovZaradenie1
                End If

                Me.eKodZaradenie2.tbText = o.KodZaradenie2
                Dim mFormZKOp As New ZamZaradenie2
                NacitanieZCiselnika(Me.eKodZaradenie2, "CalriTro.ZamZaradenie2Op", "dsZamZaradenie2", "KodZaradenie2=" & "'" & Replace(Me.eKodZaradenie2.tbText, "'", "''") & "'", mFormZKOp, "", "", "", "", "", False, "")
                If Not mFormZKOp Is Nothing Then
                    Me.eKodZaradenie2.Caption = mFormZKOp.NazovZaradenie2
                End If

                Me.eKodKategoria1.tbText = o.KodKategoria1
                Dim mFormKAOp As New ZamKategoria1
                NacitanieZCiselnika(Me.eKodKategoria1, "CalriTro.ZamKategoria1Op", "dsZamKategoria1", "KodKategoria1=" & "'" & Replace(Me.eKodKategoria1.tbText, "'", "''") & "'", mFormKAOp, "", "", "", "", "", False, "")
                If Not mFormKAOp Is Nothing Then
                    Me.eKodKategoria1.Caption = mFormKAOp.NazovKategoria1
                End If
            End If

            ' Tolerancia is decoded as follows. A positive value is shown as is (5 shows "5").
            ' Zero shows blank with the box unchecked. -1 shows blank with chkDoprFonf checked.
            Me.chkDoprFonf.cbChecked = False
            If o.Tolerancia > 0 Then
                Me.eTolerancia.tbText = o.Tolerancia
            Else
                Me.eTolerancia.tbText = ""
                If o.Tolerancia = -1 Then Me.chkDoprFonf.cbChecked = True
            End If

            If GlobalLib.Nastavenia.DB_ZamPrava2 Then

                ' These are reset first because the lines below can only set them to True.
                Me.chkRozsirene.cbChecked = False
                Me.chkPP2EvidZamZakaz.Checked = False
                Me.chkPP2EvidZamPP.Checked = False
                If o.PristupPrava2Obj.Rozsirene = "1" Then Me.chkRozsirene.cbChecked = True
                If o.PristupPrava2Obj.EvidZamZakaz = "1" Then Me.chkPP2EvidZamZakaz.Checked = True
                If o.PristupPrava2Obj.EvidZamPP = "1" Then Me.chkPP2EvidZamPP.Checked = True
            End If

            If o.ZaradenieObj.LenGenerPrest = "1" Then
                Me.chkLenGenerPrest.cbChecked = True
            Else
                Me.chkLenGenerPrest.cbChecked = False
            End If
            If o.ZaradenieObj.NeodpracPrerAkoOdpr = "1" Then
                Me.chkNeodpracPrerAkoOdpr.cbChecked = True
            Else
                Me.chkNeodpracPrerAkoOdpr.cbChecked = False
            End If


            Me.eNadcasNevyh.TimeValue = o.ZaradenieObj.NevyhNadcas
            If o.ZaradenieObj.BezObjedStravy = "1" Then
                Me.chkBezObjedStravy.cbChecked = True
            Else
                Me.chkBezObjedStravy.cbChecked = False
            End If

            Me.chkSledNadcas.cbChecked = o.SledNadcasAN
            ' NevyhNadcas is assigned again here only when it is non-empty.
            If o.ZaradenieObj.NevyhNadcas <> "" Then
                Me.eNadcasNevyh.TimeValue = o.ZaradenieObj.NevyhNadcas
            End If
            Me.eDovolenkaNarok.tbText = o.DovolenkaNarok
            Me.eDovolenkaNarokMinRok.tbText = o.DovolenkaNarokMinRok
            ' Only "2" checks the box; any other value, including "1", leaves it unchecked.
            If o.AutDoplnanie = "2" Then
                Me.chkAutVyhOdprDoby.cbChecked = True
            Else
                Me.chkAutVyhOdprDoby.cbChecked = False
            End If
            Me.eCisloKartyZam.tbText = o.CisloKartyZam

            'PO ZMENE LOGINU SA MUSI ZMENIT AJ MENO V PRISTUP_PRAVA TAK, ABY STAD HO MOHLI NACITAT 
            'PRI UPDATE PRISTUPOVE PRAVA
            Me.eLogin.tbText = o.Login
            ' The decoded password overwrites o.Heslo in place, so the object later stored in
            ' mPovodnyZam holds the decoded value. Both password boxes receive it, so the
            ' confirmation starts out matching.
            o.Heslo = CGlobalLibrary.CodeDecodePwdZam(False, o.Heslo)
            Me.eHeslo1.tbText = o.Heslo
            Me.eHeslo2.tbText = o.Heslo
            Me.eKodSkup.tbText = o.KodSkup
            NacitajSkup(Me.eKodSkup, o.KodSkup)
            ' Access-rights names are set only when PrPZoznam is "0". They are keyed by the
            ' organisational code when PPVedOS is "1", and by the group code otherwise.
            If GlobalLib.Nastavenia.PrPZoznam = "0" Then
                If GlobalLib.Nastavenia.PPVedOS = "1" Then
                    Me.NastavNazvyPrePristPrava(o.KodOrg)
                Else
                    Me.NastavNazvyPrePristPrava(o.KodSkup)
                End If
            End If
            ' PristupPrava may be two characters: a leading "C" sets osZamEvid, and the second
            ' character is the rights level. o.PristupPrava is cut down to that single character.
            ' For example, "C2" checks opVed, opVedSPodr and chkVedPristupCis, while "02" checks
            ' the same options without the checkbox.
            Dim osZamEvid As Boolean = False
            Me.opVedSBezOpr.Checked = False
            Me.opVedSPodr.Checked = False
            Me.opVedSVlast.Checked = False
            Me.chkVedPristupCis.cbChecked = False
            If Len(o.PristupPrava) = 2 Then
                If Mid(o.PristupPrava, 1, 1) = "C" Then
                    osZamEvid = True
                End If
                o.PristupPrava = Mid(o.PristupPrava, 2, 1)
            End If
            ' Any value not listed, including "" or a three-character string, falls to Case Else
            ' and selects opZam.
            Select Case o.PristupPrava
                Case "1" ' vedenie - podriadene bez oprav
                    Me.opVed.Checked = True
                    Me.opVedSBezOpr.Checked = True
                    If osZamEvid Then
                        Me.chkVedPristupCis.cbChecked = True
                    End If
                Case "2" ' vedenie - podriadene
                    Me.opVed.Checked = True
                    Me.opVedSPodr.Checked = True
                    If osZamEvid Then
                        Me.chkVedPristupCis.cbChecked = True
                    End If
                Case "3" ' vedenie - vlastne
                    Me.opVed.Checked = True
                    Me.opVedSVlast.Checked = True
                    If osZamEvid Then
                        Me.chkVedPristupCis.cbChecked = True
                    End If
                Case "5" ' vedenie
                    Me.opVedenie.Checked = True
                Case "6" ' vedenie s opravami
                    Me.opVedenieOpr.Checked = True
                Case "4" ' spravca al info
                    Me.opSpravca.Checked = True
                Case "Z" ' evidujuci zamestnanec
                    Me.opZamEvid.Checked = True
                Case Else '0
                    Me.opZam.Checked = True
            End Select
            Me.eFax.tbText = o.Fax
            Me.eTelefon.tbText = o.Telefon
            Me.eEmail.tbText = o.Email

            'doplnenie doplnkovych browsov z pod druciku
            Call Me.VyplnZamKal(o)
            Call Me.VyplnZamSkup(o)
            Call Me.VyplnZamOrg(o)
            Call Me.VyplnZamList(o)
            If GlobalLib.Nastavenia.DB_RozsUzav Then
                Call Me.VyplnZamPrerNarok(o.OsCislo)
            End If
            If GlobalLib.Nastavenia.DB_Rozs2 Then
                Call Me.VyplnZamPripl(o.OsCislo)
            End If
            If GlobalLib.Nastavenia.DB_SumPriplatky2 Then
                Call Me.VyplnInePriplZamPreddef(o.OsCislo)
            End If
            If GlobalLib.Nastavenia.DB_ZamPlanFond Then
                Call Me.VyplnZamPlan(o.OsCislo)
            End If
            Call Me.VyplnZamPrerusKon(o.OsCislo)

            Call Me.NastavDoplnkoveOvladanieDetailu()

            ' This is stored last, after Heslo has been decoded and PristupPrava shortened, so
            ' mPovodnyZam reflects those changed values.
            mPovodnyZam = o
        End If
    End Sub

    Private Sub NastavDoplnkoveOvladanieDetailu()
        If Me.mTableZamKal.Rows.Count > 0 Then
        Else
        End If

        If Me.mTableZamPripl.Rows.Count > 0 Then
        Else
        End If

    End Sub

    ''' <summary>
    ''' colstyles is passed ByRef and replaced with a new Collection, so any collection the caller
    ''' passes in is discarded. Columns are added in display order.
    ''' </summary>
    Private Sub NastavGridZamPrerNarok(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim mColStyle As New ControlLib.CDataGridAColumn()
        ' OsCislo gets width 0 and no header, so it travels with each row without being visible.
        mColStyle.MappingName = "OsCislo"
        mColStyle.HeaderText = ""
        mColStyle.Width = 0
        mColStyle.NullText = ""
        colstyles.Add(mColStyle)

        mColStyle = New ControlLib.CDataGridAColumn()
        mColStyle.MappingName = "PrerNarokRok"
        ' Header captions go through PrelozTextSlovnik for translation.
        mColStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Rok", "")
        mColStyle.Width = 60
        mColStyle.NullText = ""
        colstyles.Add(mColStyle)

        mColStyle = New ControlLib.CDataGridAColumn()
        mColStyle.MappingName = "KodPrerus"
        mColStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        mColStyle.Width = 50
        mColStyle.NullText = ""
        colstyles.Add(mColStyle)


        mColStyle = New ControlLib.CDataGridAColumn()
        mColStyle.MappingName = "SkratkaPrerus"
        mColStyle.HeaderText = GlobalLib.PrelozTextSlovnik("", "")
        mColStyle.Width = 60
        mColStyle.NullText = ""
        colstyles.Add(mColStyle)

        mColStyle = New ControlLib.CDataGridAColumn()
        mColStyle.MappingName = "NazovPrerus"
        mColStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        mColStyle.Width = 2
        mColStyle.NullText = ""
        colstyles.Add(mColStyle)

        mColStyle = New ControlLib.CDataGridAColumn()
        mColStyle.MappingName = "PrerNarokPrer"
        mColStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Nárok", "")
        mColStyle.Width = 50
        mColStyle.NullText = ""
        colstyles.Add(mColStyle)
    End Sub
End Class
