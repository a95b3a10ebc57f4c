' Validates the employee form before saving, hands the chosen employee records back to the caller
' when the form works as a selection dialog, and handles the grid's cancel, delete and refresh
' actions. Deletion runs inside a form transaction with a savepoint. It removes the employee's
' rows from each dependent table keyed by personal number and deletes the main record last, then
' rolls back on any error and commits otherwise. Cancel, refresh and delete all reload through
' MyCisAndControlRefresh and then put the grid back on the same employee or row position. Option
' Compare Text makes the string = and <> comparisons in this file case-insensitive, including the
' check against the logged-in employee's number.
Option Compare Text

Imports Selvelio
Imports CalriTro
Imports ControlLib
Imports ICSharpCode.SharpZipLib
Imports System.Type

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form

#Region "Kontrola polozky tabulky"

#Disable Warning BC42105 ' Funkcia nevráti hodnotu v každom prípade
#Disable Warning BC42106 ' Výraz je predčasná hodnota - je možné ho použiť jedine ako hodnotu funkcie
    ''' <summary>
    ''' Checks the required fields in a fixed order and stops at the first failure. On a failure it
    ''' switches to the tab holding the field, shows a message that receives the field's label text,
    ''' moves focus there and returns False. It returns True only when every check passes. Tab index
    ''' 0 is selected for the basic fields so the focused control is visible.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean
        'kontrolujem polozky ci nie su prazdne
        If Trim(eOsCislo.Text) = "" Then
            'nastavim focus na zadavanie kodu zamestnanca
            tabUdaje.SelectedIndex = 0
            CMsgText.MessageWDS("100", lblOC.Text, "", "")
            eOsCislo.TextBoxFocus()
            Return False
        ElseIf Trim(ePriezvisko.Text) = "" Then
            'nastavim focus na priezvisko
            tabUdaje.SelectedIndex = 0
            CMsgText.MessageWDS("100", lblPriezvisko.Text, "", "")
            ePriezvisko.TextBoxFocus()
            Return False
        ElseIf Trim(eMeno.Text) = "" Then
            'nastavim focus na meno
            tabUdaje.SelectedIndex = 0
            CMsgText.MessageWDS("100", lblMeno.Text, "", "")
            eMeno.TextBoxFocus()
            Return False
        ElseIf eDatNastup.DateValue = Nothing Then
            'nastavim focus na datum nastupu
            tabUdaje.SelectedIndex = 0
            ' Comparing a Date with Nothing tests for the default Date value, so a start date left
            ' at that default counts as empty.
            CMsgText.MessageWDS("100", lblDatNastup.Text, "", "")
            eDatNastup.Focus()
            Return False
        ElseIf CGlobalFrm.KontrolaOdDo(eDatNastup, eDatVystup, lblDatNastup.Text, lblDatVystup.Text, False, False) = False Then
            ' Exit Function without assigning a result returns the Boolean default False, so a
            ' failed entry/exit date range check rejects the form just as the Return False
            ' branches do; no message or focus change happens in this function for that case.
            Exit Function
        End If
        ' The organization and group codes are required only when the personal number is not the
        ' literal "XXXXXX". The group code is checked only after the organization code passes, and
        ' only while setting PPVedOS is "0".
        If eOsCislo.tbText <> "XXXXXX" Then
            If Trim(eKodOrg.Text) = "" Then
                'nastavim focus na organizaciu
                tabUdaje.SelectedIndex = 0
                CMsgText.MessageWDS("100", lblKodOrg.Text, "", "")
                eKodOrg.TextBoxFocus()
                Return False
            ElseIf Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
                If Trim(eKodSkup.Text) = "" Then
                    'nastavim focus na skupinu
                    tabUdaje.SelectedIndex = 0
                    CMsgText.MessageWDS("100", Label6.Text, "", "")
                    eKodSkup.TextBoxFocus()
                    Return False
                End If
            End If
        End If
        ' Password and confirmation are compared after upper-casing, so "abc" and "ABC" match. On
        ' a mismatch the confirmation box is emptied and focus goes back to the first password
        ' box.
        If eHeslo1.tbText.ToUpper <> eHeslo2.tbText.ToUpper Then
            tabUdaje.SelectedTab = tabPU
            CMsgText.MessageWDS("125", "", "", "")
            eHeslo2.tbText = ""
            eHeslo1.TextBoxFocus()
            Return False
        ElseIf Trim(eCisloKartyZam.tbText) <> "" AndAlso Len(Trim(eCisloKartyZam.tbText)) <> Main.GlobalLib.Nastavenia.PocetZnKarty Then
            'kontrola poctu znakov karty zamestnanca
            tabUdaje.SelectedTab = tabPU
            ' A card number is optional, but when it is non-blank its trimmed length must equal
            ' PocetZnKarty. For example, with PocetZnKarty = 10, " 12345 " trims to 5 characters
            ' and is rejected.
            CMsgText.MessageWDS("307", "", "", "")
            eCisloKartyZam.TextBoxFocus()
            Return False
            'osetrenie vzniku zamestnanca
        ElseIf opVed.Checked Then
            ' When opVed is checked, at least one of the three sub-options must also be checked.
            ' Otherwise the form is rejected on the tabPU tab, and focus is not moved.
            If opVedSBezOpr.Checked = False And opVedSPodr.Checked = False And opVedSVlast.Checked = False Then
                tabUdaje.SelectedTab = tabPU
                CMsgText.MessageWDS("310", "", "", "")
                Return False
            End If
        End If
        Return True
    End Function
#Enable Warning BC42105 ' Funkcia nevráti hodnotu v každom prípade
#Enable Warning BC42106 ' Výraz je predčasná hodnota - je možné ho použiť jedine ako hodnotu funkcie
#End Region

#Region "Funkcie pre dialogy"
    ''' <summary>
    ''' Vybratie pracovnika pre dialogove okna
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        ' Publishes the selection through VybranyObjekt and the OnVybranyZaznam event. In
        ' single-selection mode the current row becomes one object. With an empty table CisObj
        ' stays Nothing, so listeners receive Nothing. If building the object from a row fails,
        ' the sub exits without raising the event or closing the form.
        Dim CisObj As Object
        'zrusenie multivyberu povoleny
        If netBrowseDetail1.EnableMultiSelection = False Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CisObj, mCisM) = False Then Exit Sub
            End If
            VybranyObjekt = CisObj
            CisObj = Nothing
            ' In single-selection mode the form is closed before OnVybranyZaznam is raised, so
            ' handlers read VybranyObjekt while the form is already closing.
            Me.Close()
            RaiseEvent OnVybranyZaznam()
        Else
            'Multi vyber je povoleny
            If netBrowseDetail1.SelectedRows Is Nothing = False Then
                If netBrowseDetail1.SelectedRows.Count > 0 Then
                    ' Each selected row that converts successfully raises OnVybranyZaznam once,
                    ' with VybranyObjekt set to that row's object. Rows whose conversion fails are
                    ' skipped silently, so a listener can receive fewer events than there were
                    ' selected rows.
                    For Each Item As Object In netBrowseDetail1.SelectedRows
                        'pokus sa naplnit zaznam pre multivyber
                        If FrmCreateCisObj(Item, CisObj, mCisM) Then
                            VybranyObjekt = CisObj
                            RaiseEvent OnVybranyZaznam()
                        End If
                    Next
                Else
                    'ak je nic nevybrate v multi vybere tak vezme aktualny zaznam
                    If mCisM.cisDataTable.Rows.Count > 0 Then
                        If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CisObj, mCisM) = False Then Exit Sub
                    End If
                    ' With multi-selection on but no rows marked, the current row is used as in
                    ' single mode, but here the event fires before the form closes.
                    VybranyObjekt = CisObj
                    RaiseEvent OnVybranyZaznam()
                    CisObj = Nothing
                End If
            Else
                'ak je nic nevybrate v multi vybere tak vezme aktualny zaznam
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CisObj, mCisM) = False Then Exit Sub
                End If
                VybranyObjekt = CisObj
                RaiseEvent OnVybranyZaznam()
                CisObj = Nothing
            End If
        End If
        ' Every path that reaches this point closes the form. In multi-selection mode this happens
        ' only after all events have been raised.
        Me.Close()

    End Sub

#End Region

#Region "zrusenie transakcie"
    ''' <summary>
    ''' Rolls back the open form transaction, reloads the data and returns the grid to the employee
    ''' that was current. The row's object is built after the rollback but before
    ''' MyCisAndControlRefresh, so its personal number can locate the same employee in the reloaded
    ''' grid. With an empty table the grid goes to position 0. If the rollback or the object
    ''' creation fails, nothing is reloaded.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Dim objKar As Object
        Cursor.Current = Cursors.Default
        If FrmTransRollBack() = False Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, objKar, mCisM) = False Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        MyCisAndControlRefresh()
        If objKar Is Nothing = False Then
            netBrowseDetail1.FindRow(0, Trim(objKar.OsCislo), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        ' chkPlanFondAktRok is enabled again after every cancel that gets this far.
        chkPlanFondAktRok.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Zrusenie pracovneho pomeru"
    ''' <summary>
    ''' Removes the current employee and all their records from the database. Three guards run
    ''' first, and each only shows a message and exits: deletion blocked by DelZamDeakt = "1", a
    ''' non-empty multi-selection, or the current record being the logged-in employee. The user must
    ''' then pass the access check and two confirmations before anything is written.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        If Main.GlobalLib.Nastavenia.DelZamDeakt = "1" Then
            CMsgText.MessageWDS("342", "", "", "") 'Ukoncenie pracovneho vztahu na JEDNOM PC a navraty na ostatkych PC. 
            Exit Sub
        End If
        If netBrowseDetail1.EnableMultiSelection = True Then
            If netBrowseDetail1.SelectedRows IsNot Nothing Then
                If netBrowseDetail1.SelectedRows.Count > 0 Then
                    CMsgText.MessageWDS("184", "", "", "") 'Odstranenie multivyberu zamestnancov nie je povolene.
                    Exit Sub
                End If
            End If
        End If
        If eOsCislo.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
            'Prihlaseny zamestnanec '' nie je mozne odstranit.
            CMsgText.MessageWDS("118", "", "", "")
            Exit Sub
        End If
        Dim objKar As Object
        ' The grid position is saved before the reload so the cursor returns to the same row index
        ' afterwards, landing on whichever employee now occupies that index.
        Dim mPos As Integer = netBrowseDetail1.GetGridPosition
        Dim err As Boolean
        Dim Akcia As String
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, objKar, mCisM) = True Then
                ' objKar is declared As Object, so OsCislo and its other members are resolved
                ' late-bound at run time against whatever FrmCreateCisObj produced.
                If CGlobalFrm.PristupPravaVlozenieOprava(objKar.OsCislo, False) = False Then Exit Sub

                ' A logged-in user with access level "6" (while PrPVedeEvidZam is "1") or "5"
                ' (while PrPVedeEvidZamBO is "1") may not delete an employee whose own access
                ' level is "4".
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" And Main.GlobalLib.Nastavenia.PrPVedeEvidZam = "1" Then
                    If objKar.PristupPrava = "4" Then
                        'Pracovník nemá prava na vedenie evidencie ostatných zamestnancov.
                        CMsgText.MessageWDS("350", "", "", "")
                        Exit Sub
                    End If
                ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" And Main.GlobalLib.Nastavenia.PrPVedeEvidZamBO = "1" Then
                    If objKar.PristupPrava = "4" Then
                        'Pracovník nemá prava na vedenie evidencie ostatných zamestnancov.
                        CMsgText.MessageWDS("350", "", "", "")
                        Exit Sub
                    End If
                End If
                'Zmenit pracovny pomer pre zamestnanca ?
                If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.No Then
                    objKar = Nothing
                    Cursor.Current = Cursors.Default
                    netBrowseDetail1.GridFocus()
                    Exit Sub
                End If
                'Zrusit pracovny pomer pre zamestnanca do  ?,Zrusit aj tu informaciu z odmien
                If CMsgText.MessageWDS("208", "", "", "") = MsgBoxResult.Yes Then
                    Application.DoEvents()
                    Cursor.Current = Cursors.WaitCursor
                    ' The log entry is written before the transaction is opened.
                    Main.GlobalLib.ZapisDBLog("Odstránenie zamestnanca '" & objKar.OsCislo & " " & objKar.priezvisko & " " & objKar.meno & "' z evidencie", True)
                    'otvorenie transakcie
                    If FrmTransBegin() = False Then
                        'zrusenie transakcie
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                    ' A savepoint is set right after the transaction starts, so on error the code
                    ' can roll back to it first and then roll back the whole transaction.
                    FrmMakeTransSavePoint()
                    Try
                        ' Akcia records which deletion step is running. A failure that is not a
                        ' CDSException appends it to the exception source text. For example, a
                        ' failure while deleting absences gives a source ending in
                        ' "-netBrowseDetail1_OnOdstranit 2".
                        Akcia = "1"
                        'tu budem vymazavat postupne data vo vsetkych tabulkach kde sa nachadza osobne cislo
                        'vymazanie vstupu
                        Dim mVstupOp As New VstupOp
                        ' Each dependent table is handled the same way: a new operation object
                        ' gets its data-set table name, is initialised on the shared dbConn, and
                        ' deletes every row for the personal number. All of these steps run before
                        ' the main employee record is deleted at step "100".
                        mVstupOp.TableName = "dsVstup"
                        mVstupOp.Init(dbConn, False, "", "", False)
                        mVstupOp.DeleteRecordPodlaOsCislo(objKar.OsCislo)
                        'vymazanie z absencie
                        Akcia = "2"
                        Dim mAbsenciaOp As New AbsenciaOp
                        mAbsenciaOp.TableName = "dsAbsencia"
                        mAbsenciaOp.Init(dbConn, False, "", "", False)
                        mAbsenciaOp.DeleteRecordPodlaOsCisla(objKar.OsCislo)
                        'vymazanie z Korekcie 
                        Akcia = "3"
                        Dim mKorDobaOp As New KorekciaDobaOp
                        mKorDobaOp.TableName = "dsKorekciaDoba"
                        mKorDobaOp.Init(dbConn, False, "", "", False)
                        mKorDobaOp.DeleteRecordPodlaOsCisla(objKar.OsCislo)
                        'Vymazanie korekcie prerusenia
                        Akcia = "4"
                        Dim mKorPrerOp As New KorekciaPrerOp
                        mKorPrerOp.TableName = "dsKorekciaPrer"
                        mKorPrerOp.Init(dbConn, False, "", "", False)
                        mKorPrerOp.DeleteRecordPodlaOsCisla(objKar.OsCislo, Date.MinValue, "")
                        'Vymazanie korekcie odpracovaneho
                        Akcia = "5"
                        Dim mKorOdprOp As New KorekciaOdprOp
                        mKorOdprOp.TableName = "dsKorekciaOdpr"
                        mKorOdprOp.Init(dbConn, False, "", "", False)
                        mKorOdprOp.DeleteRecordPodlaOsCisla(objKar.OsCislo, Date.MinValue)
                        'Vymazie z uzav. prerus
                        Akcia = "6"
                        Dim mUzavPreOp As New UzavPrerOp
                        mUzavPreOp.TableName = "dsUzavPrer"
                        mUzavPreOp.Init(dbConn, False, "", "", False)
                        ' These two tables are filtered through a hand-built WhereString. Doubling
                        ' single quotes keeps the literal intact, so O'K becomes 'O''K'. Appending
                        ' "" turns a Nothing number into an empty string before Replace.
                        mUzavPreOp.WhereString = "OsCislo='" & Replace(objKar.OsCislo & "", "'", "''") & "'"
                        mUzavPreOp.DeleteRecordUzavPrer()
                        'vymazanie z uzav. pre zamestnanca
                        Akcia = "7"
                        Dim mUzavOp As New UzavOp(False)
                        mUzavOp.TableName = "dsUzav"
                        mUzavOp.Init(dbConn, False, "", "", False)
                        mUzavOp.WhereString = "OsCislo='" & Replace(objKar.OsCislo & "", "'", "''") & "'"
                        mUzavOp.DeleteRecordUzav()
                        'vymazanie z ZamKal
                        Akcia = "8"
                        Dim mZamKalOp As New ZamKalOp
                        mZamKalOp.TableName = "dsZamKal"
                        mZamKalOp.Init(dbConn, False, "", "", False)
                        mZamKalOp.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                        'ak existuje tabulka korekcie prir, tak je potrebne z nej odstranit  zaznamy
                        If Main.GlobalLib.Nastavenia.DB_KorPripl = True Then
                            Akcia = "9"
                            Dim mKorPriplOp As New KorekciaPriplOp
                            mKorPriplOp.TableName = "dsKorekciaPripl"
                            mKorPriplOp.Init(dbConn, False, "", "", False)
                            mKorPriplOp.DeleteRecordPodlaOsCisla(objKar.OsCislo)
                        End If
                        'vymazanie z VstupFoto ak tabulka existuje
                        If Main.GlobalLib.Nastavenia.DB_Foto = True Then
                            Akcia = "10"
                            Dim mVstupFotoOp As New VstupFotoOp
                            mVstupFotoOp.TableName = "dsVstupFoto"
                            mVstupFotoOp.Init(dbConn, False, "", "", False)
                            mVstupFotoOp.DeleteRecordPodlaOsCisla(objKar.OsCislo)
                        End If
                        'Nahradena podmienka nastavenia.DB_PracPrava = True za DB_ZamPrava.
                        If Main.GlobalLib.Nastavenia.DB_ZamPrava = True Then
                            Akcia = "11"
                            Dim mZamOrgOp As New ZamOrgOp
                            mZamOrgOp.TableName = "dsZamOrg"
                            mZamOrgOp.Init(dbConn, False, "", "", False)
                            mZamOrgOp.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                            'vymazanie z ZamSkup  ak tabulka existuje
                            Akcia = "12"
                            Dim mZamSkupOp As New ZamSkupOp
                            mZamSkupOp.TableName = "dsZamSkup"
                            mZamSkupOp.Init(dbConn, False, "", "", False)
                            mZamSkupOp.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                            'vymazanie z ZamList ak tabulka existuje
                            Akcia = "13"
                            Dim mZamListOp As New ZamListOp
                            mZamListOp.TableName = "dsZamList"
                            mZamListOp.Init(dbConn, False, "", "", False)
                            mZamListOp.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                        End If
                        'vymazanie z DochZamOA ak tabulka existuje
                        If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
                            'vymazanie z DochZamOA ak tabulka existuje
                            Akcia = "14"
                            ' DochZamOAOp serves two tables. The table name goes to the
                            ' constructor as well as to TableName: dsDochZamA here, and dsDochZamO
                            ' at step 17.
                            Dim mDochZamOA As New DochZamOAOp("dsDochZamA")
                            mDochZamOA.TableName = "dsDochZamA"
                            mDochZamOA.Init(dbConn, False, "", "", False)
                            mDochZamOA.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                            'vymazanie z Poznamka ak tabulka existuje
                            Akcia = "15"
                            Dim mPoznamkaOp As New PoznamkaOp
                            mPoznamkaOp.TableName = "dsPoznamka"
                            mPoznamkaOp.Init(dbConn, False, "", "", False)
                            mPoznamkaOp.DeleteRecordPodlaOsCisla(objKar.OsCislo)
                            'vymazanie z ZamPrerNarok ak tabulka existuje
                            Akcia = "16"
                            Dim mZamPrerNarokOp As New ZamPrerNarokOp
                            mZamPrerNarokOp.TableName = "dsZamPrerNarok"
                            mZamPrerNarokOp.Init(dbConn, False, "", "", False)
                            mZamPrerNarokOp.DeleteRecordPodlaOsCisla(objKar.OsCislo)
                        End If
                        'vymazanie z DochZamO ak tabulka existuje
                        If Main.GlobalLib.Nastavenia.DB_Offline = True Then
                            Akcia = "17"
                            Dim mDochZamO As New DochZamOAOp("dsDochZamO")
                            mDochZamO.TableName = "dsDochZamO"
                            mDochZamO.Init(dbConn, False, "", "", False)
                            mDochZamO.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                        End If
                        'vymazanie z ZamPripl ak tabulka existuje
                        If Main.GlobalLib.Nastavenia.DB_Rozs2 = True Then
                            Akcia = "18"
                            Dim mZamPriplOp As New ZamPriplOp
                            mZamPriplOp.TableName = "dsZamPripl"
                            mZamPriplOp.Init(dbConn, False, "", "", False)
                            mZamPriplOp.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                        End If
                        'vymazanie z ZamPrCinn ak tabulka existuje
                        If Main.GlobalLib.Nastavenia.DB_PracCinn = True Then
                            Akcia = "19"
                            Dim mZamPrCinnOp As New ZamPrCinnOp
                            mZamPrCinnOp.TableName = "dsZamPrCinn"
                            mZamPrCinnOp.Init(dbConn, False, "", "", False)
                            mZamPrCinnOp.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                        End If
                        'vymazanie z ZamPlan
                        If Main.GlobalLib.Nastavenia.DB_ZamPlanFond = True Then
                            Akcia = "20"
                            Dim mZamPlanOp As New ZamPlanOp
                            mZamPlanOp.TableName = "dsZamPlan"
                            mZamPlanOp.Init(dbConn, False, "", "", False)
                            mZamPlanOp.DeleteRecordPodlaOSCisla(objKar.OsCislo)
                        End If
                        If Main.GlobalLib.Nastavenia.DB_PristSystem = True Then
                        ElseIf Main.GlobalLib.Nastavenia.DB_ObedSystem = True Then
                        Else
                        End If
                        Akcia = "100"
                        ' The main employee record is deleted last, after all rows that reference
                        ' its personal number.
                        mCisM.DeleteRecord(objKar)
                        err = False
                    Catch ex As CDSException
                        ex.InfoText = lblOC.Text & ": " & objKar.OsCislo
                        CGlobalFrm.MessageException(ex)
                        err = True
                    Catch exp As Exception
                        Dim mEx As New CDSException(exp.Message, exp, Name & "-netBrowseDetail1_OnOdstranit " & Akcia)
                        mEx.InfoText = lblOC.Text & ": " & objKar.OsCislo
                        CGlobalFrm.MessageException(mEx)
                        err = True
                    End Try
                Else
                    objKar = Nothing
                    Cursor.Current = Cursors.Default

                    netBrowseDetail1.GridFocus()
                    Exit Sub 'ak bolo zrusene odstranovanie tak vyskoci z procedury
                End If
                ' On error the code rolls back to the savepoint and then rolls back the
                ' transaction; otherwise it commits. The reload and position restore that follow
                ' run in both cases.
                objKar = Nothing
                If err = True Then
                    FrmTransRollBackToSave()
                    FrmTransRollBack()
                Else
                    FrmTransCommit()
                End If
                ' The flag is set after every confirmed delete, whether it was committed or rolled
                ' back.
                mNovyAleboZmenaZam = True
                MyCisAndControlRefresh()
                netBrowseDetail1.SetGridPosition(mPos)
                netBrowseDetail1.GridFocus()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Reloads the grid for F5 and keeps the current employee selected, like the cancel handler but
    ''' without a rollback. mnuZmenaOsCisla is disabled when mTableM is empty. It is enabled when
    ''' rows exist and the logged-in access level is "4", and is otherwise left in its previous
    ''' state.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDet()
        Dim objKar As Object
        Cursor.Current = Cursors.WaitCursor
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, objKar, mCisM) = False Then
                Cursor.Current = Cursors.Default

                Exit Sub
            End If
        End If
        MyCisAndControlRefresh()
        If mTableM.Rows.Count = 0 Then
            mnuZmenaOsCisla.Enabled = False
        Else
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                mnuZmenaOsCisla.Enabled = True
            End If
        End If
        If objKar IsNot Nothing Then
            netBrowseDetail1.FindRow(0, Trim(objKar.OsCislo), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Escape closes the form only while the grid is not in edit mode, and is ignored during
    ''' editing. F5 reloads through OnObnovitNetBrowseDet, and F1 shows help.
    ''' </summary>
    Private Sub frmZamestnanci_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If (netBrowseDetail1.EnableEdit = False) Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDet()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub
End Class
