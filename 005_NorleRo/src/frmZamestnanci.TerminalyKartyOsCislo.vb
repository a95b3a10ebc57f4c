' Handles the employee form's terminal and master pickers, its lookup validation for wage forms
' and overtime types, and its menu actions, which act on the rows of mTableM through the mCisM
' data object and then refresh netBrowseDetail1. Actions that edit a single employee (changing the
' personal number, retiring) run in the same order: begin a transaction, lock that employee's row,
' show the dialog, then commit on OK or roll back. Bulk actions update one record at a time and
' then reload the grid. Other handlers switch dependent controls on or off, but only while
' mEditaciaDetailu or the browse's EnableEdit is set. Option Compare Text makes =, <> and Like
' ignore letter case everywhere in this file.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports SvydoCalc.GlobalCalculations
Imports System.Web

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form

    '  na ktorom sa da zistit ci ma uzivatel pravo na zapis alebo nie a podla toho sa
    '  bude reagovat v programe

#Region "Win Controls"

#End Region

#Region "Dodatocne funkcie"
#End Region

#Region "Vyber terminalov a master"
    ''' <summary>
    ''' Builds a comma-separated list of terminal IDs in text. Outside validation, a picked terminal
    ''' is appended first. In both cases the list is then reduced to IDs found in the first
    ''' mPocetTerminalov entries of mZoznamTerminalov, trimmed and without duplicates. Example: text
    ''' "3, 7,3,99" with a known list of 3 and 7 becomes "3,7".
    ''' </summary>
    Private Sub VyberTerminalov(ByRef Edit As netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        ' Dva parametre: autok pre vstup parameter a ref focusu
        Dim i As Integer
        Dim jePrvok As Boolean
        Dim vybral As Boolean = False

        Dim Terminal As Snimac
        Dim autoVstupFocus As Boolean    ' sa vrati z nadradeneho validating
        ' A read-only editor is passed to the picker as the auto-entry/focus case, and the routine
        ' then returns without changing text.
        If Not Edit.EnableEdit Then
            autoVstupFocus = True
        Else
            autoVstupFocus = False
        End If


        If Not validate Then
            Terminal = New Snimac()
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.SnimacOp", "WDSForm.frmSnimace", "dsSnimac", _
                                                "", "IDSnimac", _
                                                "", "", "", "", "", "", False, False, autoVstupFocus, Terminal, "", False, False, "", "")
            If autoVstupFocus Then Exit Sub

            ' An ID is appended only if the picker left an object in Terminal. Otherwise vybral
            ' stays False and text is returned untouched.
            If Not (Terminal Is Nothing) Then
                vybral = True   ' kvoli tomu ze ak nevyberie autok tak nenastavi NULL ale vybral by z moznosti
                jePrvok = False
                If text = "" Then
                    text = Terminal.IDSnimac
                Else
                    text = text & "," & Terminal.IDSnimac
                End If
            End If
        Else
            ' On validation the typed text has not been picked from a list, so it is always
            ' filtered below.
            vybral = True
        End If


        If vybral Then
            Dim Terminaly() As String
            Dim Terminaly2() As String
            Dim KodTerm As String = ""
            Terminaly = Split(text, ",")
            text = ""
            KodTerm = ""
            For i = 0 To Terminaly.Length - 1
                ' Empty pieces such as those from "1,,2" or a trailing comma are dropped.
                If Terminaly(i) <> "" Then
                    jePrvok = False
                    For y = 0 To mPocetTerminalov - 1
                        ' Only the list entry is trimmed; the stored entries in mZoznamTerminalov
                        ' are compared as they stand.
                        If Trim(Terminaly(i)) = mZoznamTerminalov(y) Then
                            jePrvok = True
                            Exit For
                        End If
                    Next
                    If jePrvok Then
                        jePrvok = False
                        ' KodTerm is re-split for each candidate to detect duplicates. While
                        ' KodTerm is empty, its single empty element never equals a non-empty
                        ' trimmed ID.
                        Terminaly2 = Split(KodTerm, ",")
                        For y = 0 To Terminaly2.Length - 1
                            If Trim(Terminaly(i)) = Trim(Terminaly2(y)) Then
                                jePrvok = True
                                Exit For
                            End If
                        Next
                        If Not jePrvok Then
                            If KodTerm = "" Then
                                KodTerm = Trim(Terminaly(i))
                            Else
                                KodTerm = KodTerm & "," & Trim(Terminaly(i))
                            End If
                        End If
                    End If
                End If
            Next
            ' Unknown IDs are removed without any message, so text can come back empty.
            text = KodTerm

        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick one master unit and replaces text with its IDMaster. Unlike
    ''' VyberTerminalov, validation does nothing here and no list is built.
    ''' </summary>
    Private Sub VyberTerminaluMaster(ByRef Edit As netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        Dim autoVstupFocus As Boolean

        If Not Edit.EnableEdit Then
            autoVstupFocus = True
        Else
            autoVstupFocus = False
        End If

        If Not validate Then
            Dim Terminal As New PSMaster
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.psMasterOp", "NorleRo.frmPSMaster", "psMaster", _
                                    "", "IDMaster", _
                                    "", "", "", "", "", "", False, False, autoVstupFocus, _
                                    Terminal, "", False, False, "", "")
            ' text changes only when the editor is editable and the picker left an object in
            ' Terminal.
            If Not autoVstupFocus Then
                If Not (Terminal Is Nothing) Then
                    text = Terminal.IDMaster
                End If
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The setting PPVedOS decides the source of the access-rights caption: "1" takes the org unit
    ''' code, and "0" (eKodSkup handler below) takes the group code.
    ''' </summary>
    Private Sub eKodOrg_OnTextBoxChanged() Handles eKodOrg.OnTextBoxChanged
        If GlobalLib.Nastavenia.PPVedOS = "1" Then
            NastavNazvyPrePristPrava(eKodOrg.tbText)
        End If
    End Sub
    ''' <summary>
    ''' Sets the opVed caption to mopVedText, plus the quoted code when PrPZoznam is not "1".
    ''' Example: mopVedText "Ved" and Kod "A1" give "Ved" + " " + "   'A1'". With an empty code, the
    ''' outer Trim removes the leftover trailing space.
    ''' </summary>
    Private Sub NastavNazvyPrePristPrava(ByVal Kod As String)
        Dim kodText As String = ""
        If GlobalLib.Nastavenia.PrPZoznam <> "1" Then
            If Kod <> "" Then
                kodText = "   " & "'" & Kod & "'"
            Else
                kodText = ""
            End If
        End If
        opVed.Text = Trim(mopVedText & " " & kodText)
    End Sub

    Private Sub mnuPridajLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPridajLogin.Click
        Dim zamLogin As New frmZamestnanciLogin
        If zamLogin.ShowDialog(Me) = DialogResult.OK Then
            OnObnovitNetBrowseDet()
        End If
    End Sub

    ''' <summary>
    ''' Derives card numbers from personal numbers for every loaded employee. Two confirmation
    ''' messages and an entered code must all pass before any record is touched.
    ''' </summary>
    Private Sub mnuGenCisloKariet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGenCisloKariet.Click
        If CMsgText.MessageWDS("230", "", "", "") = MsgBoxResult.No Then
            Exit Sub
        End If

        If CMsgText.MessageWDS("231", "", "", "") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim Kod As String = InputBox("Zadajte bezpečnostný kód", "Kód pre generovanie čísel prístupových kariet")
        ' Option Compare Text makes this match ignore letter case.
        If Kod <> "BEZPECNOSTNY_KOD" Then
            CMsgText.MessageWDS("232", "", "", "")
            Exit Sub
        End If

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        Dim row As DataRow
        Dim Zamestnanec As Zamestnanec
        ' Each record is saved on its own with UpdateRecord and no surrounding transaction, so a
        ' failure partway leaves the earlier rows already changed.
        For Each row In mTableM.Rows
            Zamestnanec = New Zamestnanec()
            If FrmCreateCisObj(row, Zamestnanec, mCisM) Then
                ' Only personal numbers of up to four characters are used. Longer ones keep their
                ' current card number.
                If Len(Zamestnanec.OsCislo) <= 4 Then
                    ' Left-pads with zeros to six characters. Example: "123" becomes "000123" and
                    ' "4567" becomes "004567".
                    Zamestnanec.CisloKartyZam = Strings.Right("000000" & Zamestnanec.OsCislo, 6)
                    mCisM.UpdateRecord(CType(Zamestnanec, Object))

                    ' Records that at least one card number changed.
                    mNovyAleboZmenaZam = True
                    Zamestnanec = Nothing
                End If
            End If

        Next
        Application.DoEvents()
        Cursor.Current = Cursors.Default
        OnObnovitNetBrowseDet()
    End Sub

    ''' <summary>
    ''' Clears numeric tolerances below 1 and leaves non-numeric text alone. CInt rounds half to
    ''' even, so "0.5" becomes 0 and is cleared, while "1.5" becomes 2 and is kept.
    ''' </summary>
    Private Sub eTolerancia_OnTextBoxLeave() Handles eTolerancia.OnTextBoxLeave
        If IsNumeric(eTolerancia.tbText) Then
            If CInt(eTolerancia.tbText) < 1 Then
                eTolerancia.tbText = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes the personal number of the selected employee. The row is locked inside a transaction
    ''' before frmZamestnanciOsCislo opens, and the change is kept only if the dialog returns OK and
    ''' the commit succeeds.
    ''' </summary>
    Private Sub mnuZmenaOsCisla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZmenaOsCisla.Click
        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim bChyba As Boolean

            'Změna osobního čísla
            Dim Zam As Zamestnanec
            ' Zam is filled from the current grid row. Rights are then checked for that personal
            ' number before any lock is taken.
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, Zam, mCisM) Then Exit Sub
            If Not CGlobalFrm.PristupPravaVlozenieOprava(Zam.OsCislo, False) Then Exit Sub

            Cursor.Current = Cursors.WaitCursor
            If FrmTransBegin() Then     ' zacatie transakcie
                ' Quotes are doubled so the personal number can sit inside the quoted filter. A
                ' count of zero or less means the row could not be locked.
                If FrmLockRecordCount("dsZamestnanec", "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'") <= 0 Then
                    bChyba = True
                End If
            Else
                bChyba = True 'Nastala chyba
            End If
            ' Both a failed begin and a failed lock roll back and leave the dialog unopened.
            If bChyba Then
                FrmTransRollBack()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            'Vlastní operace
            Dim f As New frmZamestnanciOsCislo
            f.Zam = Zam
            f.Init()
            If f.ShowDialog(Me) = DialogResult.OK Then
                If FrmTransCommit() Then    ' odsuhlasenie vykonanej transakcie
                    ' akt cisOp default a akt browse sa robi v commit transakcii
                    MyCisAndControlRefresh()
                    If Not IsNothing(Zam) Then
                        ' The grid moves to the new number returned by the dialog, because the old
                        ' one no longer exists.
                        netBrowseDetail1.FindRow(0, Trim(f.NoveCislo), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                Else
                    FrmTransRollBack()
                End If
            Else
                FrmTransRollBack()
            End If
            f = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Picks the search column from the typed text. Any digit anywhere sends the whole text to
    ''' OsCislo, otherwise it goes to Priezvisko. Example: "Nov" searches surnames and "Nov1"
    ''' searches personal numbers.
    ''' </summary>
    Private Sub eHladaj_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        Dim i As Integer

        If eHladaj.Text <> "" Then
            For i = 1 To Len(eHladaj.Text)
                If IsNumeric(Mid(eHladaj.Text, i, 1)) Then
                    netBrowseDetail1.IncHladanie(eHladaj.Text, "OsCislo")
                    Exit Sub
                End If
            Next
            netBrowseDetail1.IncHladanie(eHladaj.Text, "Priezvisko")
        Else
            ' An empty box still calls the surname search with the empty text.
            netBrowseDetail1.IncHladanie(eHladaj.Text, "Priezvisko")
        End If


    End Sub

    ''' <summary>
    ''' Enter and the Up/Down arrows move focus from the search box into the grid.
    ''' </summary>
    Private Sub eHladaj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        If e.KeyCode = Keys.Enter Then
            netBrowseDetail1.GridFocus()
        ElseIf (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then
            netBrowseDetail1.GridFocus()
        End If
    End Sub

    Private Sub mnuUFexport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUFexport.Click
        Dim UFExp As New frmZamestnanciUFexport
        UFExp.ShowDialog(Me)
    End Sub

    Private Sub mnuUFimport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUFimport.Click
        Dim UFIm As New frmZamestnanciUFImport
        If UFIm.ShowDialog(Me) = DialogResult.OK Then OnObnovitNetBrowseDet()
    End Sub

    ''' <summary>
    ''' Trims leading and trailing spaces from the titles, first name and surname of every loaded
    ''' employee. Each record is saved with OpravaTitPriezMenoTit, and the grid then reloads and
    ''' returns to its first row.
    ''' </summary>
    Private Sub mnuHOdstrMedzier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHOdstrMedzier.Click
        Dim row As DataRow
        Dim Zam As Zamestnanec
        If CMsgText.MessageWDS("270", "", "", "") = MsgBoxResult.No Then Exit Sub
        If mTableM.Rows.Count > 0 Then
            For Each row In mTableM.Rows
                Zam = New Zamestnanec
                ' Rows that cannot be turned into an object are skipped without a message.
                If FrmCreateCisObj(row, Zam, mCisM) Then
                    Zam.Titul_p = Trim(Zam.Titul_p)
                    Zam.Meno = Trim(Zam.Meno)
                    Zam.Priezvisko = Trim(Zam.Priezvisko)
                    Zam.Titul_z = Trim(Zam.Titul_z)
                    mCisM.OpravaTitPriezMenoTit(Zam)
                End If
                Zam = Nothing
            Next
        End If

        CMsgText.MessageWDS("271", "", "", "")
        MyCisAndControlRefresh()
        netBrowseDetail1.SetGridPosition(0)
    End Sub

    ''' <summary>
    ''' Checked shows everyone by clearing the filter. Unchecked restores the filter saved in
    ''' mWhereDatVystupX. The grid reloads either way.
    ''' </summary>
    Private Sub chkVsetci_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVsetci.CheckedChanged


        If chkVsetci.Checked = False Then
            mWhereDatVystup = mWhereDatVystupX
        Else
            mWhereDatVystup = ""
        End If
        OnObnovitNetBrowseDet()
    End Sub

    ''' <summary>
    ''' Retires the selected employee using the same rights check, transaction and lock sequence as
    ''' the personal-number change, but with frmZamestnanciVyrad.
    ''' </summary>
    Private Sub mnuVyradenie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuVyradenie.Click
        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim bChyba As Boolean

            Dim Zam As Zamestnanec
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, Zam, mCisM) Then Exit Sub
            If Not CGlobalFrm.PristupPravaVlozenieOprava(Zam.OsCislo, False) Then Exit Sub

            Cursor.Current = Cursors.WaitCursor
            If FrmTransBegin() Then     ' zacatie transakcie
                If FrmLockRecordCount("dsZamestnanec", "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'") <= 0 Then
                    bChyba = True
                End If
            Else
                bChyba = True 'Nastala chyba
            End If
            If bChyba Then
                FrmTransRollBack()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            Dim f As New frmZamestnanciVyrad
            f.Zam = Zam
            f.Init()
            If f.ShowDialog(Me) = DialogResult.OK Then
                If FrmTransCommit() Then    ' odsuhlasenie vykonanej transakcie
                    ' akt cisOp default a akt browse sa robi v commit transakcii
                    If f.ZmenaKarty Then
                        mNovyAleboZmenaZam = True
                    End If
                    MyCisAndControlRefresh()
                    If Not IsNothing(Zam) Then
                        ' The personal number stays the same here, so the grid looks up the old
                        ' value.
                        netBrowseDetail1.FindRow(0, Zam.OsCislo, 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                Else
                    FrmTransRollBack()
                End If
            Else
                FrmTransRollBack()
            End If
            f = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Exports the loaded table as shown. ZobrazStlpce and NazovStlpca are passed as callbacks that
    ''' decide which columns appear and what their headers are.
    ''' </summary>
    Private Sub mnuExpZoznam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpZoznam.Click
        CGlobalFrm.ExportTableToXLS(Me, "Zamestnanci", mTableM, 0, 0, AddressOf ZobrazStlpce, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds a flat string table in the import layout from the loaded rows and exports it to an
    ''' xls file.
    ''' </summary>
    Private Sub mnuExpPreImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpPreImport.Click
        Dim DataTableExp As New DataTable
        Dim rowD As DataRow
        Dim newRowExp As DataRow

        DataTableExp.Columns.Add("Osobne_cislo", GetType(String))
        DataTableExp.Columns.Add("Titul_pred", GetType(String))
        DataTableExp.Columns.Add("Priezvisko", GetType(String))
        DataTableExp.Columns.Add("Meno", GetType(String))
        DataTableExp.Columns.Add("Titul_za", GetType(String))
        DataTableExp.Columns.Add("Org_utvar", GetType(String))
        DataTableExp.Columns.Add("Datum_od", GetType(String))
        DataTableExp.Columns.Add("Cislo_karty", GetType(String))
        DataTableExp.Columns.Add("Login", GetType(String))
        DataTableExp.Columns.Add("Heslo", GetType(String))
        DataTableExp.Columns.Add("Pristupove_prava", GetType(String))
        DataTableExp.Columns.Add("Funkcia", GetType(String))
        DataTableExp.Columns.Add("Skupina", GetType(String))

        For Each rowD In mTableM.Rows
            ' Appending "" turns DBNull into an empty string. Rows whose personal number equals
            ' the fixed marker value are left out.
            If rowD("OsCislo") & "" <> "XXXXXX" Then
                newRowExp = DataTableExp.NewRow
                newRowExp("Osobne_cislo") = rowD("OsCislo") & ""
                newRowExp("Titul_pred") = rowD("Titul_p") & ""
                newRowExp("Priezvisko") = rowD("Priezvisko") & ""
                newRowExp("Meno") = rowD("Meno") & ""
                newRowExp("Titul_za") = rowD("Titul_z") & ""
                newRowExp("Org_utvar") = rowD("KodOrg") & ""
                ' The start date is written as text formatted by the current culture, not as a
                ' date value.
                newRowExp("Datum_od") = rowD("DatNastup") & ""
                newRowExp("Cislo_karty") = rowD("CisloKartyZam") & ""
                newRowExp("Login") = rowD("Login") & ""
                newRowExp("Heslo") = rowD("Heslo") & ""
                newRowExp("Pristupove_prava") = rowD("PristupPrava") & ""
                ' DataRow column lookup by name ignores case here, so "funkcia" and "skupina" fill
                ' the "Funkcia" and "Skupina" columns.
                newRowExp("funkcia") = rowD("funkcia") & ""
                newRowExp("skupina") = rowD("kodskup") & ""
                DataTableExp.Rows.Add(newRowExp)
            End If
        Next
        CGlobalFrm.ExportTableToXLS(Me, "ImportZamX", DataTableExp, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "Zamestnanci", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Validates or looks up the wage form code. Wage forms are stored as parameters whose KodParam
    ''' is "PamMF" followed by the code, so "1" matches keys starting with PamMF1 and uses PamMF1 as
    ''' the default.
    ''' </summary>
    Private Sub eMzForma_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eMzForma.OnDataValidating
        Dim filter As String
        Dim disableEdit As Boolean


        ' Nothing runs while the Cancel button has focus, so cancelling an edit does not start a
        ' lookup or a validation message.
        If Not netBrowseDetail1.ButtonZrusit.Focused Then
            filter = "KodParam like 'PamMF" & Replace(text, "'", "''") & "%'"

            ' Editing is blocked when either the whole browse or this field is read-only.
            If netBrowseDetail1.EnableEdit Then
                If eMzForma.EnableEdit Then
                    disableEdit = False
                Else
                    disableEdit = True
                End If
            Else
                disableEdit = True    ' Uplna blokacia zapisu
            End If
            '------------------------------------------------------------------------------------------------------------------

            CGlobalFrm.VyberZCiselnika(Me, Not validate, eMzForma, "CalriTro.MzdFormaOp", "WDSForm.frmMzdoveFormy", "dsParam", _
                            filter, "KodParam", _
                            "HodnotaParam", "Kod", "Nazov", "Kod", "PamMF" & text, "", True, False, disableEdit, Nothing, "", False, False, "", "")
            ' The caption and code are read back from the control after the lookup, because the
            ' lookup can replace the typed value.
            popis = eMzForma.Caption
            text = eMzForma.tbText          ' Predtym pokial bolo neplatne zadana nova hodnota tak text bol povodna
            ' Od 28.5.2003 bola pridana moznost default hodnoty aj bez menu a labelu a preto sa text nastavuje tu

        End If
    End Sub
    ''' <summary>
    ''' Same as the wage form validation, but for overtime types, whose parameters are stored under
    ''' the prefix "PamNF" and picked through frmDruhNadcasu.
    ''' </summary>
    Private Sub eDruhNadcasu_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eDruhNadcasu.OnDataValidating
        Dim filter As String
        Dim disableEdit As Boolean


        If Not netBrowseDetail1.ButtonZrusit.Focused Then
            filter = "KodParam like 'PamNF" & Replace(text, "'", "''") & "%'"

            If netBrowseDetail1.EnableEdit Then
                If eDruhNadcasu.EnableEdit Then
                    disableEdit = False
                Else
                    disableEdit = True
                End If
            Else
                disableEdit = True    ' Uplna blokacia zapisu
            End If
            '------------------------------------------------------------------------------------------------------------------

            CGlobalFrm.VyberZCiselnika(Me, Not validate, eDruhNadcasu, "CalriTro.MzdFormaOp", "WDSForm.frmDruhNadcasu", "dsParam", _
                            filter, "KodParam", _
                            "HodnotaParam", "Kod", "Nazov", "Kod", "PamNF" & text, "", True, False, disableEdit, Nothing, "", False, False, "", "")
            popis = eDruhNadcasu.Caption
            text = eDruhNadcasu.tbText          ' Predtym pokial bolo neplatne zadana nova hodnota tak text bol povodna
            ' Od 28.5.2003 bola pridana moznost default hodnoty aj bez menu a labelu a preto sa text nastavuje tu

        End If
    End Sub

    ''' <summary>
    ''' Fills in only the wage form name for a given code. It uses an exact KodParam match instead
    ''' of a prefix, and an empty code just clears the caption.
    ''' </summary>
    Private Sub DoplnNazovMzdFormy(ByVal Kod As String)
        If Kod = "" Then
            eMzForma.Caption = ""
            Exit Sub
        End If

        Dim filter As String
        '------------------------------------------------------------------------------------------------------------------

        filter = "KodParam = 'PamMF" & Replace(Kod, "'", "''") & "'"
        ' Me.Validate is Form.Validate, so the call first validates the active control, and its
        ' negated result is passed on.
        CGlobalFrm.VyberZCiselnika(Me, Not Me.Validate, eMzForma, "CalriTro.MzdFormaOp", "WDSForm.frmMzdoveFormy", "dsParam", _
                        filter, "KodParam", _
                        "HodnotaParam", "Kod", "Nazov", "KodParam", "PamMF" & Kod, "", False, True, False, Nothing, "", False, True, "", "")
    End Sub
    ''' <summary>
    ''' Fills in the overtime type name the same way, using an exact "PamNF" key.
    ''' </summary>
    Private Sub DoplnNazovDruhNadcasu(ByVal Kod As String)
        If Kod = "" Then
            eDruhNadcasu.Caption = ""
            Exit Sub
        End If

        Dim filter As String
        '------------------------------------------------------------------------------------------------------------------

        filter = "KodParam = 'PamNF" & Replace(Kod, "'", "''") & "'"
        CGlobalFrm.VyberZCiselnika(Me, Not Me.Validate, eDruhNadcasu, "CalriTro.MzdFormaOp", "WDSForm.frmMzdoveFormy", "dsParam", _
                        filter, "KodParam", _
                        "HodnotaParam", "Kod", "Nazov", "KodParam", "PamNF" & Kod, "", False, True, False, Nothing, "", False, True, "", "")


    End Sub
    ''' <summary>
    ''' The PAM export box can be edited only while overtime tracking is checked. This applies only
    ''' when the browse is in edit mode.
    ''' </summary>
    Private Sub chkSledNadcas_OnCbCheckedChanged() Handles chkSledNadcas.OnCbCheckedChanged
        If netBrowseDetail1.EnableEdit Then
            If chkSledNadcas.cbChecked Then
                cboNadcasExportPAM.Enabled = True
            Else
                cboNadcasExportPAM.Enabled = False
            End If
        End If
    End Sub

    Private Sub netBrowseDetail1_OnRowAltClick(ByVal row As Integer, ByVal col As Integer) Handles netBrowseDetail1.OnRowAltClick

    End Sub

    Private Sub eTolerancia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles eTolerancia.Load

    End Sub

    Private Sub eTolerancia_OnTextBoxChanged() Handles eTolerancia.OnTextBoxChanged
        NastavToleranciaNadcas()
    End Sub

    ''' <summary>
    ''' A tolerance value and chkDoprFonf exclude each other while the detail is edited. Any
    ''' tolerance text locks the checkbox and clears it, and an empty tolerance unlocks it.
    ''' </summary>
    Private Sub NastavToleranciaNadcas()
        If mEditaciaDetailu Then
            If eTolerancia.tbText = "" Then
                chkDoprFonf.EnableEdit = True
            Else
                chkDoprFonf.EnableEdit = False
                chkDoprFonf.cbChecked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads all employees into a separate ZamestnanecOp instance and lists the personal numbers
    ''' that have leading or trailing spaces, one per line.
    ''' </summary>
    Private Sub mnuKontrolaOsCislo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKontrolaOsCislo.Click
        Dim CisMOs As New ZamestnanecOp()
        CisMOs.TableName = "dsZamestnanec"
        CisMOs.Init(dbConn, False, "", "", False)
        Try
            CisMOs.LoadData()
            Dim Row As DataRow
            Dim retStr As String
            For Each Row In CisMOs.cisDataTable.Rows
                If Trim(Row("OsCislo")) <> Row("OsCislo") Then
                    ' retStr starts as Nothing, which VB treats as "", so the first entry gets no
                    ' line break before it.
                    If retStr <> "" Then retStr = retStr & vbCrLf
                    retStr = retStr & Row("OsCislo") & " - medzera na začiatku alebo konci osobného čísla"
                End If
            Next
            If retStr <> "" Then
                MsgBox(retStr, vbInformation)
            Else
                CMsgText.MessageWDS("309", "", "", "")
            End If
        Catch ex As Exception
            ' Any load or read error is wrapped with the form name and shown, so it does not
            ' escape the menu handler.
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-KontrolaOsCislo"))
        End Try
        CisMOs = Nothing
    End Sub

    ''' <summary>
    ''' While editing, checking opVed enables the three access-scope options and chkVedPristupCis.
    ''' If none of the options is selected, the first one is chosen by default. Unchecking opVed
    ''' disables and clears all of them.
    ''' </summary>
    Private Sub opVed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opVed.CheckedChanged
        If mEditaciaDetailu Then
            If opVed.Checked Then
                ' 8.7.2011 :: aktivacia checkboxov
                opVedSBezOpr.EnableEdit = True
                opVedSPodr.EnableEdit = True
                opVedSVlast.EnableEdit = True
                ' 8.7.2011 :: rozhodnutie ktory sa zaškrtne defaul objem pristupu
                If (Not opVedSBezOpr.Checked And Not opVedSPodr.Checked And Not opVedSVlast.Checked) Then
                    opVedSBezOpr.Checked = True
                End If
                chkVedPristupCis.EnableEdit = True
            Else
                opVedSBezOpr.EnableEdit = False
                opVedSPodr.EnableEdit = False
                opVedSVlast.EnableEdit = False
                opVedSBezOpr.Checked = False
                opVedSPodr.Checked = False
                opVedSVlast.Checked = False

                chkVedPristupCis.EnableEdit = False
            End If
        End If
    End Sub

    Private Sub eKodSkup_OnTextBoxChanged() Handles eKodSkup.OnTextBoxChanged
        If GlobalLib.Nastavenia.PPVedOS = "0" Then
            NastavNazvyPrePristPrava(eKodSkup.tbText)
        End If
    End Sub

    ''' <summary>
    ''' Any non-numeric entitlement, including empty text, is replaced with 0 when the field loses
    ''' focus.
    ''' </summary>
    Private Sub eDovolenkaNarok_OnTextBoxLeave() Handles eDovolenkaNarok.OnTextBoxLeave
        If Not IsNumeric(eDovolenkaNarok.tbText) Then
            eDovolenkaNarok.tbText = 0
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the minimum yearly entitlement: non-numeric or empty text becomes 0.
    ''' </summary>
    Private Sub eDovolenkaNarokMinRok_OnTextBoxLeave() Handles eDovolenkaNarokMinRok.OnTextBoxLeave
        If Not IsNumeric(eDovolenkaNarokMinRok.tbText) Then
            eDovolenkaNarokMinRok.tbText = 0
        End If
    End Sub

    ''' <summary>
    ''' The grid reloads whenever the import form reports no error in Chyba, whichever button closed
    ''' it.
    ''' </summary>
    Private Sub mnuImportDov_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImportDov.Click
        Dim Frm As New frmZamestnanciImportDov
        Frm.ShowDialog(Me)
        If Not Frm.Chyba Then
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
    End Sub
End Class
