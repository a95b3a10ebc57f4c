' Handles the employee browse grid's filter, edit, exit and close events, and keeps edits inside
' one database transaction whose number is held in mTransNumber. Turning the filter on opens a
' filter dialog; its WHERE text and the remembered settings in mPamatFilter feed the grid refresh.
' MyCisAndControlRefresh reloads mCisM and can then drop rows from mTableM by their decoded
' password. OnBeforeOpravit builds the employee object, checks access, begins a transaction and
' locks the record before an edit; with multi-selection it locks every selected row and hands them
' to a bulk-edit dialog instead. Option Compare Text makes the =, InStr and Select Case string
' comparisons below case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports ControlLib
Imports CalriTro

Partial Public Class frmZamestnanci
       Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

       ' Pomocne premenne


#Region "Form Event handles"

       ' udalosti pre netBrowseDetail1
       Private Sub netBrowseDetail1_OnFilterOn(ByRef zapnutFilter As Boolean) Handles netBrowseDetail1.OnFilterOn
           ' PamatFilter records whether a filter memory existed before this call, which decides
           ' what a cancelled dialog clears.
           Dim PamatFilter As Boolean
           If mPamatFilter Is Nothing Then
               mPamatFilter = New ZamestnanecFilter
               PamatFilter = False
           Else
               PamatFilter = True
           End If

           Dim frm As New frmZamestnanciFilter

           ' nastavime properties vo formulari
           frm.Pamat = mPamatFilter
           ' Pamat is assigned before Init, so Init runs with the remembered filter already in
           ' place.
           frm.Init()

           If frm.ShowDialog(Me) = DialogResult.OK Then
               ' The new WHERE text is stored first, because OnObnovitNetBrowseDet refreshes the
               ' grid right after.
               mWhereStringPoFiltri = frm.WhereStringFilter

               OnObnovitNetBrowseDet()

               zapnutFilter = True

               frm = Nothing

           Else
               ' On cancel a filter that was already active stays on; only a memory created by
               ' this call is dropped and the grid is told the filter is off. Example: the first
               ' filter attempt followed by Cancel returns mPamatFilter to Nothing.
               If Not PamatFilter Then
                   zapnutFilter = False
                   mPamatFilter = Nothing
               End If
               frm = Nothing
           End If

       End Sub

       Private Sub netBrowseDetail1_OnFilterOff(ByRef vypnutFilter As Boolean) Handles netBrowseDetail1.OnFilterOff
           ' Clearing both the memory and the WHERE text makes the next refresh unfiltered and
           ' also switches off the password filter in MyCisAndControlRefresh, which tests
           ' mPamatFilter.
           mPamatFilter = Nothing
           mWhereStringPoFiltri = ""
           OnObnovitNetBrowseDet()
       End Sub

       Private Sub netBrowseDetail1_OnExit() Handles netBrowseDetail1.OnExit
           Me.Close()
       End Sub

       Private Sub netBrowseDetail1_OnRowSelected(ByRef row As Object, ByVal selected As Boolean) Handles netBrowseDetail1.OnRowSelected

       End Sub

       ''' <summary>
       ''' Runs before the grid enters edit mode; pokracuj tells the grid whether to go on. When the
       ''' single-row path ends with pokracuj True, the transaction begun here is still open with
       ''' the record locked.
       ''' </summary>
       Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
           Dim z As Zamestnanec
           Dim OsCisHold As String
           Dim Res As Integer
           ' nieJe gathers every failure to begin the transaction or to lock a row, so one
           ' rollback block handles all of them.
           Dim nieJe As Boolean = False


           If netBrowseDetail1.EnableMultiSelection = True Then
               ' multiselect
               If mCisM.cisDataTable.Rows.Count > 0 Then
                   ' In multi mode z from the current row is used only to remember its number in
                   ' OsCisHold, so the grid can return to that row after the refresh.
                   If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, z, mCisM) Then
                       pokracuj = False
                       Exit Sub
                   End If
               End If
               OsCisHold = z.OsCislo
               Dim pole As New System.Collections.ArrayList
               If Not netBrowseDetail1.SelectedRows Is Nothing AndAlso netBrowseDetail1.SelectedRows.Count > 0 Then
                   ' prejdeme na vsetkych
                   If FrmTransBegin() Then
                       ' Every selected row is checked and locked inside one transaction; an
                       ' access failure or a missing lock rolls back all locks taken so far.
                       For Each row In netBrowseDetail1.SelectedRows
                           If FrmCreateCisObj(row, z, mCisM) Then
                               ' kontrola PP - ak uz zmenilo pristup vynechat zost.rows
                               If Not PristupPravaVlozenieOprava(z.OsCislo, False) Then
                                   pokracuj = False
                                   FrmTransRollBack()
                                   Exit Sub
                               End If
                               ' ok, pokracuj
                               If FrmLockRecordCount("dsZamestnanec", "OsCislo='" & z.OsCislo & "'") > 0 Then
                                   ' pole collects only the numbers whose lock succeeded.
                                   pole.Add(z.OsCislo)
                                   ' Z toho bude transakcia
                                   pokracuj = True
                               Else
                                   ' A count of 0 (row changed, message already shown) or -1
                                   ' (error) both end the loop and lead to the rollback below.
                                   nieJe = True
                                   Exit For
                               End If
                           End If
                       Next
                   Else
                       nieJe = True
                   End If

                   If nieJe Then
                       FrmTransRollBack()
                       pokracuj = False
                       Cursor.Current = Cursors.Default
                       Exit Sub
                   End If

                   ' teraz ma pole vsetkych vybranych a volanie dialogu (transakcia nakoniec )
                   Dim frm As New frmZamestnanciOprava
                   ' The transaction stays open while the dialog runs, then it is committed on OK
                   ' or rolled back otherwise.
                   frm.ZoznamZamestnancov = pole
                   If frm.Init() Then
                       If frm.ShowDialog(Me) = DialogResult.OK Then
                           ' vsetko ok - potvrdit transakciu aj refresh
                           FrmTransCommit()
                           MessageWDS("163")  ' boli zmenene vsetky vybrane zaznamy

                           ' The selection is cleared before the refresh, and FindRow searches
                           ' column 0 for OsCisHold to put the cursor back on the row that was
                           ' current.
                           netBrowseDetail1.UnSelectAll()

                           MyCisAndControlRefresh()

                           netBrowseDetail1.FindRow(0, OsCisHold)

                       Else ' uzivatel nakoniec dal zrusit
                           FrmTransRollBack()
                           If frm.Chyba Then
                               MessageWDS("164")  ' neboli zmenene vsetky vybrane zaznamy
                           End If

                           ' vratenie focusu na gridcontrol , aby mohol updatovat read-only hodnost PrControla a PrVybZdroj
                           netBrowseDetail1.GridFocus()

                       End If
                       Cursor.Current = Cursors.Default
                   Else
                       ' If Init fails, the locks are released without showing the dialog.
                       FrmTransRollBack()
                   End If

                   ' multiselect - opravit
                   pokracuj = False
                   ' Every multi-selection path that reaches this point leaves pokracuj False, so
                   ' the grid never opens single-row edit; the changes are made by the dialog.
                   ' With multi-selection on but no rows selected, control falls through to the
                   ' single-row path below.
                   Exit Sub
               End If
           End If


           ' An empty table cancels the edit, since there is no row to build an object from.
           If mCisM.cisDataTable.Rows.Count > 0 Then
               If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, z, mCisM) Then
                   pokracuj = False
                   Exit Sub
               End If
           Else
               pokracuj = False
               Exit Sub
           End If

           ' ak uz zmenilo pristup vynechat zost.rows
           If Not PristupPravaVlozenieOprava(z.OsCislo, False) Then
               pokracuj = False
               Exit Sub
           End If

           ' Under either of these two settings combinations, an employee whose PristupPrava is
           ' "4" cannot be edited; message 350 is shown and the edit is refused.
           If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" And GlobalLib.Nastavenia.PrPVedeEvidZam = "1" Then
               If z.PristupPrava = "4" Then
                   MessageWDS("350")
                   pokracuj = False
                   Exit Sub
               End If
           End If

           If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" And GlobalLib.Nastavenia.PrPVedeEvidZamBO = "1" Then
               If z.PristupPrava = "4" Then
                   MessageWDS("350")
                   pokracuj = False
                   Exit Sub
               End If
           End If

           ' The wait cursor is set here and every exit below resets it to the default.
           Cursor.Current = Cursors.WaitCursor

           If FrmTransBegin() Then
               ' A positive lock count means the record was found and locked; anything else sends
               ' control to the rollback block.
               If FrmLockRecordCount("dsZamestnanec", "OsCislo='" & z.OsCislo & "'") > 0 Then
                   pokracuj = True
               Else
                   nieJe = True
               End If
           Else
               nieJe = True
           End If

           If nieJe Then
               FrmTransRollBack()
               pokracuj = False
               Cursor.Current = Cursors.Default
               Exit Sub
           End If

           Try
               ' ChangedObject returns 0 to proceed, -1 for a duplicate code (message, refresh,
               ' reposition, still proceed with the transaction open) or -2 for a failed change
               ' (rollback). Any other value leaves pokracuj True from the lock step.
               Res = mCisM.ChangedObject(z)
           Catch ex As CDSException
               CGlobalFrm.MessageException(ex)
               ' -999 is a local marker, so both exception branches share the rollback in the Else
               ' branch below.
               Res = -999
           Catch Ex As Exception
               CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-netBrowseDetail1_OnBeforeOpravit"))
               Res = -999
           End Try

           If Res <> -999 Then
               Select Case Res
                   Case 0
                       pokracuj = True
                       '--------------------------------
                   Case -1
                       MessageWDS("111") ' zaznam kod uz existuje v ciselniku

                       MyCisAndControlRefresh()
                       If Not z Is Nothing Then
                           netBrowseDetail1.FindRow(0, Trim(z.OsCislo))
                       Else
                           netBrowseDetail1.SetGridPosition(0)
                       End If

                       netBrowseDetail1.GridFocus()
                       pokracuj = True
                       '--------------------------------
                   Case -2
                       MessageWDS("112") '  zaznam sa nepodarilo opravit
                       FrmTransRollBack()

                       Dim transGridPos As Integer

                       ' The grid position is saved as an index before the refresh rebinds the
                       ' table, then restored. Example: index 12 before becomes index 12 after,
                       ' which can be a different employee if rows moved.
                       transGridPos = netBrowseDetail1.GetGridPosition()
                       MyCisAndControlRefresh()
                       netBrowseDetail1.SetGridPosition(transGridPos)

                       netBrowseDetail1.GridFocus()
                       pokracuj = False
                       '-------------------------------------------------
               End Select
           Else
               ' exception
               FrmTransRollBack()
               netBrowseDetail1.GridFocus()
               pokracuj = False
           End If

           Cursor.Current = Cursors.Default


       End Sub

       Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit

           ' When the logged-in employee's number matches the edited number, the access-rights
           ' group and options are locked, so no one can change their own rights.
           If GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo = eOsCislo.tbText Then
               ' ak opravuje sam seba, tak nemoze menit seba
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
           End If

           ' focus zabezpeci spravne editovanie edit controlov ... ak sa pouziva TAB order v controloch
           If tabUdaje.SelectedIndex = 0 Then
               eTitul_P.Focus()
           End If

       End Sub

       ''' <summary>
       ''' Returns True only when the reload and the password filter succeed. The Finally block
       ''' always rebinds mTableM and resets the cursor, pairing SuspendBinding with SetDataBinding
       ''' even after an error.
       ''' </summary>
       Private Function MyCisAndControlRefresh() As Boolean
           MyCisAndControlRefresh = False

           netBrowseDetail1.SuspendBinding()

           Try
               mCisM.Refresh(FormSQL)

               If Not mPamatFilter Is Nothing AndAlso mPamatFilter.Heslo <> "" Then
                   Dim TableOrig As DataTable

                   ' Rows are filtered from a copy, because mTableM is cleared and then refilled
                   ' one row at a time with ImportRow.
                   TableOrig = mTableM.Copy

                   mTableM.Clear()

                   Dim Row As DataRow
                   Dim HesloOrig As String
                   For Each Row In TableOrig.Rows

                       ' The stored password is decoded before it is compared; & "" turns a DBNull
                       ' cell into an empty string.
                       HesloOrig = CGlobalLibrary.CodeDecodePwdZam(False, Row.Item("Heslo") & "")

                       ' "BH" keeps rows with an empty password, "OC" rows whose password contains
                       ' the employee number, "CK" rows whose password contains the card number.
                       ' Example: OsCislo "123" with password "a123" is kept under "OC". Any other
                       ' non-empty Heslo code imports no rows.
                       If mPamatFilter.Heslo = "BH" Then
                           If HesloOrig = "" Then
                               mTableM.ImportRow(Row)
                           End If
                       ElseIf mPamatFilter.Heslo = "OC" Then
                           If InStr(HesloOrig, Row.Item("OsCislo") & "") > 0 Then
                               mTableM.ImportRow(Row)
                           End If
                       ElseIf mPamatFilter.Heslo = "CK" Then
                           If InStr(HesloOrig, Row.Item("CisloKartyZam") & "") > 0 Then
                               ' The non-empty card check matters: InStr returns 1 for an empty
                               ' search string whenever the password is non-empty, so without it
                               ' every row without a card would pass.
                               If Row.Item("CisloKartyZam") & "" <> "" Then
                                   mTableM.ImportRow(Row)
                               End If
                           End If
                       End If
                   Next
               End If

               ' The count shown is taken after the password filter, so it matches the rows in the
               ' grid.
               ePocet.Text = mTableM.Rows.Count
               netBrowseDetail1.SetAutoColWidth(1 + mPosunOC2, True)

               MyCisAndControlRefresh = True

           Catch ex As CDSException
               ' o.i. pripadna vynimka zo zdedeneho Refresh
               CGlobalFrm.MessageException(ex)
               MyCisAndControlRefresh = False

           Catch Ex As Exception
               CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-MyCisAndControlRefresh"))
               MyCisAndControlRefresh = False

           Finally
               netBrowseDetail1.SetDataBinding(mTableM)

               Cursor.Current = Cursors.Default
           End Try
       End Function

#End Region

       Private Sub frmZamestnanci_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
           ' mPaintPrvyKrat limits the grid focus to the first paint; later repaints leave focus
           ' alone.
           If mPaintPrvyKrat Then
               netBrowseDetail1.GridFocus()
               mPaintPrvyKrat = False
           End If
       End Sub

       Private Sub frmZamestnanci_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

           ' If the grid is still in edit mode, message 102 asks the user, and No cancels the
           ' close so the edits stay open.
           If netBrowseDetail1.EnableEdit = True Then
               If MessageWDS("102") = MsgBoxResult.No Then
                   e.Cancel = True ' No zmeny
                   Exit Sub
               End If
           End If

           ' After a new or changed employee a reminder is shown. With PrenosKariet "0" message
           ' 240 is shown directly; otherwise the AUTUPLOAD flag is written, and message 241 is
           ' shown only if that write returns True, else 240.
           If mNovyAleboZmenaZam Then
               If GlobalLib.Nastavenia.PrenosKariet = "0" Then
                   MessageWDS("240") ' Vykonajte preklad programu PL1
               Else ' prenaska do buducnosti zmena
                   If WriteDBParamOznam("AUTUPLOAD", PriznakAutUpload()) Then
                       MessageWDS("241") ' Od posledného prekladu programu PL1 došlo k zmenám. Prosím spustite preklad programu PL1
                   Else ' uz vsetky !! nie nejaka chyba
                       MessageWDS("240") ' Vykonajte preklad programu PL1
                   End If
               End If
           End If


           ' Any transaction still open, such as one from a single-row edit, is rolled back; when
           ' mTransNumber is -1 the call does nothing.
           FrmTransRollBack()

           mCisM = Nothing

       End Sub

       ''' <summary>
       ''' CisOp is typed Object, so CreateCisObj is a late-bound call. Errors are shown here and
       ''' turned into False, so callers only need to cancel; the new object comes back through
       ''' NewObj.
       ''' </summary>
       Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
           Try
               NewObj = CisOp.CreateCisObj(o)
               Return True
           Catch ex As CDSException
               CGlobalFrm.MessageException(ex)
               Return False
           Catch Ex As Exception
               CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-FrmCreateCisObj"))
               Return False
           End Try
       End Function

#Region "dbConn control"

       ''' <summary>
       ''' Stores the number returned by TransBegin, which the commit and rollback functions below
       ''' depend on.
       ''' </summary>
       Private Function FrmTransBegin() As Boolean
           Try
               mTransNumber = dbConn.TransBegin()
               Return True
           Catch ex As CDSException
               CGlobalFrm.MessageException(ex)
               Return False
           Catch Ex As Exception
               CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-FrmTransBegin"))
               Return False
           End Try
       End Function

       ''' <summary>
       ''' With no open transaction the function ends without a Return and yields False, the default
       ''' Boolean value.
       ''' </summary>
       Private Function FrmTransCommit() As Boolean
           ' -1 marks "no open transaction". A commit or rollback resets it, and an error keeps the
           ' number so the rollback can be retried.
           If mTransNumber > -1 Then
               Try
                   dbConn.TransCommit(mTransNumber)
                   mTransNumber = -1
                   Return True
               Catch ex As CDSException
                   CGlobalFrm.MessageException(ex)
                   Return False
               Catch Ex As Exception
                   CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-FrmTransCommit"))
                   Return False
               End Try
           End If
       End Function

       Private Function FrmTransRollBack() As Boolean
           If mTransNumber > -1 Then
               Try
                   dbConn.TransRollBack(mTransNumber)
                   mTransNumber = -1
                   Return True
               Catch ex As CDSException
                   CGlobalFrm.MessageException(ex)
                   Return False
               Catch Ex As Exception
                   CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-FrmTransRollBack"))
                   Return False
               End Try
           End If
       End Function

       ''' <summary>
       ''' mExistujeSavePoint holds the result of TransSave, and FrmTransRollBackToSave acts only
       ''' while it is True; neither function resets the flag.
       ''' </summary>
       Private Function FrmMakeTransSavePoint() As Boolean
           Try
               mExistujeSavePoint = dbConn.TransSave(mSavePoint)
               Return True
           Catch ex As CDSException
               CGlobalFrm.MessageException(ex)
               Return False
           Catch Ex As Exception
               CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-FrmMakeTransSavePoint"))
               Return False
           End Try
       End Function

       Private Function FrmTransRollBackToSave() As Boolean
           If mExistujeSavePoint Then
               Try
                   dbConn.TransRollBackToSave(mSavePoint)
                   Return True
               Catch ex As CDSException
                   CGlobalFrm.MessageException(ex)
                   Return False
               Catch Ex As Exception
                   CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-FrmTransRollBackToSave"))
                   Return False
               End Try
           End If
       End Function

       ''' <summary>
       ''' Returns the lock count, 0 after showing message 115, or -1 after showing an error;
       ''' callers treat any value not greater than 0 as a failure.
       ''' </summary>
       Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
           Try
               Dim pocet As Long

               pocet = dbConn.LockRecordCount(TableName, where)

               If pocet = 0 Then
                   ' dany zaznam uz bol niekym zmeneny
                   MessageWDS("115")
               End If
               Return pocet

           Catch ex As CDSException
               CGlobalFrm.MessageException(ex)
               Return -1
           Catch Ex As Exception
               CGlobalFrm.MessageException(New CDSException(Ex.Message, Ex, Name & "-FLRC"))
               Return -1
           End Try
       End Function

#End Region


#Region "eKodOrg"

       Private Sub eKodSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodSkup.OnDataValidating
           Dim where As String
           Dim vyberZoSkupiny As Boolean
           Dim WherePrist As String

           ' The lookup is skipped while the grid's cancel button has focus, so leaving the field
           ' toward Cancel does not open a selection.
           If netBrowseDetail1.ButtonZrusit.Focused Then
               Exit Sub
           End If

           ' A prefix match with doubled single quotes. Example: text O'B gives KodSkup like
           ' 'O''B%'.
           where = "KodSkup like '" & Replace(text, "'", "''") & "%'"

           ' The flag passed to VyberZCiselnika is True only while the grid is not in edit mode.
           If netBrowseDetail1.EnableEdit Then
               vyberZoSkupiny = False
           Else
               vyberZoSkupiny = True
           End If

           WherePrist = GlobalLib.WherePrePristupNaSkup()

           VyberZCiselnika(Me, Not validate, eKodSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", where, "KodSkup", "NazovSkup", "", "", "KodSkup", _
               text, "", True, False, vyberZoSkupiny, Nothing, WherePrist, True, False, "", "")

           ' After the lookup, the code and caption are copied back from the control into the
           ' ByRef parameters.
           popis = eKodSkup.Caption
           text = eKodSkup.tbText

       End Sub

       Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
           Dim where As String
           Dim vyberZoOrgUtvaru As Boolean
           Dim wherePrist As String


           If netBrowseDetail1.ButtonZrusit.Focused Then
               Exit Sub
           End If

           ' Unlike the group lookup, the org unit must match exactly.
           where = "KodOrg = '" & Replace(text, "'", "''") & "'"

           If netBrowseDetail1.EnableEdit Then
               vyberZoOrgUtvaru = False
           Else
               vyberZoOrgUtvaru = True
           End If


           ' When PPVedOS is "0", PristPrava "4" gets no restriction, PrPVedCisVybOrg "0" limits
           ' the lookup to the user's own OrgClen, and anything else gets none. In the other case
           ' PrPVedCisVybOrg "0" uses WherePrePristupNaOrgUtvar, and anything else gets none.
           If GlobalLib.Nastavenia.PPVedOS = "0" Then
               If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                   wherePrist = "" ' vedie cez OS a uz nema priradeny programator
               ElseIf GlobalLib.Nastavenia.PrPVedCisVybOrg = "0" Then
                   wherePrist = "KodOrg='" & GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen & "'"  ' ale moze menit len jeho org.utvar(-y)
               Else
                   wherePrist = ""
               End If
           Else
               If GlobalLib.Nastavenia.PrPVedCisVybOrg = "0" Then
                   wherePrist = GlobalLib.WherePrePristupNaOrgUtvar()
               Else
                   wherePrist = ""
               End If
           End If



           VyberZCiselnika(Me, Not validate, eKodOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", where, "KodOrg", "NazovOrg", "", "", "KodOrg", _
               text, "", True, False, vyberZoOrgUtvaru, Nothing, wherePrist, True, False, "", "")

           popis = eKodOrg.Caption
           text = eKodOrg.tbText

       End Sub

       Private Sub DoplnNazovOrgStrukt(ByVal KodOrg As String)
           ' An empty code only clears the caption, with no lookup.
           If KodOrg = "" Then
               eKodOrg.Caption = ""
               Exit Sub
           End If

           Dim where As String

           ' The lookup fills eKodOrg's caption for an exact code match, without the access
           ' restriction the validator applies.
           where = "KodOrg ='" & Replace(KodOrg, "'", "''") & "'"
           ' poziadame formular o nazov
           ' snazime sa naplnit control
           VyberZCiselnika(Me, False, eKodOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", where, "KodOrg", "NazovOrg", "", "", "KodOrg", _
               KodOrg, "", False, True, False, Nothing, "", True, True, "", "")
       End Sub

#End Region

       Private Function ZobrazStlpce(ByRef Col As String, ByRef Zobrazit As Boolean) As String

           ' Sets Zobrazit through ByRef; the Select Case follows Option Compare Text, so "Login"
           ' matches LOGIN too.
           Select Case Col.ToUpper
               Case "OSCISLO", "KODORG", "KODSKUP", "TITUL_P", "PRIEZVISKO", "MENO", "TITUL_Z", "DATNASTUP", _
                       "DATVYSTUP", "Login", "PRISTUPPRAVA", "TELEFON", "FAX", "EMAIL", "CISLOKARTYZAM", "PLATNYKALENDAR", "TOLERANCIA", "FUNKCIA", "POZNAMKAZAM"
                   Zobrazit = True
               Case "OSCISLO2" ' zobraz len ak je Nastavenia.DB_Zam2 = true
                   ' When DB_Zam2 is False, Zobrazit is left as the caller passed it.
                   If GlobalLib.Nastavenia.DB_Zam2 Then
                       Zobrazit = True
                   End If
               Case Else
                   Zobrazit = False
           End Select

       End Function
   End Class
