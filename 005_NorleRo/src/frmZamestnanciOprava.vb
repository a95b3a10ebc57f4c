' Applies the same set of changes to every employee code in ZoznamZamestnancov, one code at a time
' through a ZamestnanecOp instance. The caller must fill ZoznamZamestnancov before calling Init,
' because Init reads its Count for the title. Init also loads the picker lists and the terminal
' IDs and creates mCisM, and only then can the dialog be shown. Each checkbox unlocks its own
' editor and recomputes whether OK is allowed. Confirming validates the checked inputs, writes
' them per employee and reports the outcome through Chyba and DialogResult. Option Compare Text
' makes every string comparison in the file case-insensitive, including the terminal ID matching.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports System.Data.SqlClient
Imports SelvelioCalc

Public Class frmZamestnanciOprava

    ''' <summary>
    ''' Employee codes to change, read as strings by the confirm loop. It must be set before Init,
    ''' because a Nothing value fails at the Count check there.
    ''' </summary>
    Public ZoznamZamestnancov As ArrayList
    ''' <summary>
    ''' Set after each confirm attempt so the caller can tell whether any update threw. Cancel
    ''' resets it to False.
    ''' </summary>
    Public Chyba As Boolean
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Created at the end of Init. Every Oprava* write in the confirm handler goes through this one
    ''' instance.
    ''' </summary>
    Dim mCisM As ZamestnanecOp
    Dim mTransNumber As Integer
    ''' <summary>
    ''' IDs of the loaded terminals, filled by Init and used by VyberTerminalov to reject unknown
    ''' IDs. The array has one slot more than there are rows, so mPocetTerminalov, not the array
    ''' length, bounds every search.
    ''' </summary>
    Dim mZoznamTerminalov() As String
    Dim mPocetTerminalov As Integer
    ''' <summary>
    ''' Receive the tooltip text that NaplnTooltipEmulator builds for each of the three interruption
    ''' lists. They start empty because that routine appends to whatever they already hold.
    ''' </summary>
    Dim mTTemul1 As String = ""
    Dim mTTemul2 As String = ""
    Dim mTTemul3 As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Prepares the dialog and always returns True. Failures in the loads surface as exceptions
    ''' instead.
    ''' </summary>
    Public Function Init() As Boolean
        Dim alMF As ArrayList
        Dim alSL As ArrayList
        Main.Global.JazykovaVerzia(Me)

        ' When this licence value is "0", the two checkboxes are disabled here, so they stay
        ' unchecked and never reach the confirm loop or NastavPotvrdit.
        If Main.GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "0" Then
            chkMzForma.Enabled = False
            chkExpNadcasPAM.Enabled = False
        End If

        If Main.GlobalLib.Nastavenia.DB_PracCinn = True Then
            chkPracCinn.Enabled = True
            ' Loads the list for cboPracCinn only when that feature is switched on. Otherwise the
            ' combo keeps no data source, and both the confirm loop and NastavPotvrdit ignore
            ' chkPracCinn.
            Dim PracCinnOp As New PracCinnOp

            PracCinnOp.Init(Main.GlobalLib.DBConnection, True, "", "", False)
            PracCinnOp.LoadData()

            Dim newitem As New PracCinn
            newitem.KodPracCinn = ""
            newitem.NazovPracCinn = ""
            ' A blank item at index 0 lets the user select an empty code as the new value.
            PracCinnOp.Data.Insert(0, newitem)

            cboPracCinn.DataSource = PracCinnOp.Data
            cboPracCinn.DisplayMember = "NazovPracCinn"
            cboPracCinn.ValueMember = "KodPracCinn"
        End If

        ' These two checks can only enable chkNoveHeslo. When neither condition holds, the
        ' checkbox keeps its designer state.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            chkNoveHeslo.Enabled = True
        End If
        If Main.GlobalLib.Nastavenia.DB_ObedSystem = True Or Main.GlobalLib.Nastavenia.ZamStrSys = "1" Then
            chkNoveHeslo.Enabled = True
        End If

        'Naplnit DropDown listy
        alMF = New ArrayList()
        ' The Kod of the selected item, "0" or "1", is what OpravaExpNadcasu receives as
        ' cboNadcasExportPAM.SelectedValue.
        alMF.Add(New CKodText("0", "Sumár nadčasov"))
        alMF.Add(New CKodText("1", "Rozpis s príplatkami"))
        cboNadcasExportPAM.DataSource = alMF
        cboNadcasExportPAM.DisplayMember = "Text"
        cboNadcasExportPAM.ValueMember = "Kod"

        alSL = New ArrayList()
        ' Codes passed to OpravaEmulator. The three "Z" entries correspond to the three
        ' EmulatorZoznam settings whose tooltips are built just below.
        alSL.Add(New CKodText("0", "Povolený"))
        alSL.Add(New CKodText("A", "Zakázaný"))
        alSL.Add(New CKodText("C", "Len príchod"))
        alSL.Add(New CKodText("D", "Len odchod"))
        alSL.Add(New CKodText("B", "Len príchod a odchod"))
        alSL.Add(New CKodText("E", "Okrem príchodu a odchodu"))
        alSL.Add(New CKodText("Z1", "Zoznam prerušení č.1"))
        alSL.Add(New CKodText("Z2", "Zoznam prerušení č.2"))
        alSL.Add(New CKodText("Z3", "Zoznam prerušení č.3"))

        NaplnTooltipEmulator(Main.GlobalLib.Nastavenia.EmulatorZoznam1, mTTemul1)
        NaplnTooltipEmulator(Main.GlobalLib.Nastavenia.EmulatorZoznam2, mTTemul2)
        NaplnTooltipEmulator(Main.GlobalLib.Nastavenia.EmulatorZoznam3, mTTemul3)

        cboEmulator.DataSource = alSL
        cboEmulator.DisplayMember = "Text"
        cboEmulator.ValueMember = "Kod"

        Dim SnimacOp As CBaseClass
        SnimacOp = New SnimacOp
        SnimacOp.TableName = "dsSnimac"
        SnimacOp.Init(dbConn, False, "", "", False)
        SnimacOp.LoadData()
        Dim intCount As Integer
        Dim tb As DataTable
        tb = SnimacOp.cisDataTable
        ' Copies the IDSnimac column into mZoznamTerminalov, for example 3 rows give
        ' mPocetTerminalov = 3 and slots 0 to 2 filled, with slot 3 left empty.
        mPocetTerminalov = tb.Rows.Count
        ReDim mZoznamTerminalov(tb.Rows.Count)
        For intCount = 0 To mPocetTerminalov - 1
            mZoznamTerminalov(intCount) = tb.Rows(intCount)("IDSnimac")
        Next

        ' The title states the number of employees when more than one will be changed.
        If ZoznamZamestnancov.Count = 1 Then
            Text = "Oprava údajov zamestnanca"
        Else
            Text = "Hromadná oprava údajov " & ZoznamZamestnancov.Count & " zamestnancov"
        End If

        mCisM = New ZamestnanecOp
        mCisM.Init(dbConn, False, "", "", False)

        ' Sets the OK button from the designer's initial checkbox states, since no CheckedChanged
        ' event has fired yet.
        NastavPotvrdit()
        Return True
    End Function

    ''' <summary>
    ''' Builds a readable list of interruption names for one setting string and appends it to tt. A
    ''' leading "#," (two characters, stripped before querying) switches the header to the exclusion
    ''' wording. For example, with n = "#,A,B" and two matching rows named X and Y, tt becomes the
    ''' header line, then "  X", then "  Y", joined by CrLf.
    ''' </summary>
    Private Sub NaplnTooltipEmulator(ByVal n As String, ByRef tt As String)
        Dim strTT As String
        Dim dr As DataRow
        Dim str1 As String

        If Mid(n, 1, 2) = "#," Then
            str1 = "Povolené všetky okrem: "
            n = Mid(n, 3)
        Else
            str1 = "Povolené: "
        End If
        ' The remaining comma list becomes a WHERE condition on KodPrerus, which filters the
        ' PrerusenieOp load below.
        strTT = CGlobalLibrary.VratWhereIn(n, "KodPrerus", True)

        Dim op As New PrerusenieOp
        op.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        op.WhereString = strTT
        op.LoadData()
        For Each dr In op.cisDataTable.Rows
            ' A line break goes in only between names, so the first name does not start with an
            ' empty line.
            If tt <> "" Then
                tt += ControlChars.CrLf
            End If
            tt += "  " & (dr("NazovPrerus"))
        Next

        tt = str1 & ControlChars.CrLf & tt
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order, and the first failure stops the handler. It shows message
    ''' "100" with the field's label, focuses that field and sets pokracuj to False so the dialog
    ''' stays open.
    ''' </summary>
    Private Sub frmZamestnanciOprava_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Chyba = False
        If chkOrg.Checked Then
            If Trim(eOrg.tbText) = "" Then
                CMsgText.MessageWDS("100", chkOrg.Text, "", "")
                eOrg.TextBoxFocus()
                pokracuj = False
                Exit Sub
            End If
        End If
        If chkSkup.Checked Then
            If Trim(eSkup.tbText) = "" Then
                CMsgText.MessageWDS("100", chkSkup.Text, "", "")
                eSkup.TextBoxFocus()
                pokracuj = False
                Exit Sub
            End If
        End If
        If chkKal.Checked Then
            If Trim(eKal.tbText) = "" Then
                CMsgText.MessageWDS("100", lblKal.Text, "", "")
                eKal.TextBoxFocus()
                pokracuj = False
                Exit Sub
            End If
            ' A start date is required together with the calendar, because OpravaKalendara
            ' receives both.
            If eKalOd.DateValue = Nothing Then
                CMsgText.MessageWDS("100", lblKalOd.Text, "", "")
                eKalOd.Focus()
                pokracuj = False
                Exit Sub
            End If
        End If
        ' The checkbox handlers select the "Akt" option by default, so this check fails only if
        ' both options of the pair end up cleared.
        If chkSledNadcas.Checked AndAlso (Not opNadcasAkt.rbChecked And Not opNadcasDeakt.rbChecked) Then
            CMsgText.MessageWDS("100", chkSledNadcas.Text, "", "")
            opNadcasAkt.Focus()
            pokracuj = False
            Exit Sub
        End If
        If chkAktivnyAN.Checked AndAlso (Not opAktivnyAkt.rbChecked And Not opAktivnyDeakt.rbChecked) Then
            CMsgText.MessageWDS("100", chkAktivnyAN.Text, "", "")
            opAktivnyAkt.Focus()
            pokracuj = False
            Exit Sub
        End If
        If chkBezObjStravy.Checked AndAlso (Not opBezObjStravyAkt.rbChecked And Not opBezObjStravyDeakt.rbChecked) Then
            CMsgText.MessageWDS("100", chkBezObjStravy.Text, "", "")
            opBezObjStravyAkt.Focus()
            pokracuj = False
            Exit Sub
        End If
        ' Negative tolerances were already blanked when the field lost focus, so they fail here as
        ' non-numeric empty text.
        If chkTolerancia.Checked AndAlso Not IsNumeric(eTolerancia.tbText) Then
            CMsgText.MessageWDS("100", chkTolerancia.Text, "", "")
            eTolerancia.TextBoxFocus()
            pokracuj = False
            Exit Sub
        End If

        Dim strZam As String
        Dim chybaOpravy As Boolean
        ' Both buttons stay disabled during the writes so the user cannot confirm again or cancel
        ' mid-loop. They are re-enabled only on error, because on success the dialog closes.
        cmdPotvrd.Enabled = False
        cmdZrus.Enabled = False
        ' One Try wraps the whole loop. An exception stops the loop at the current employee:
        ' earlier employees keep their changes, and the remaining ones are not touched.
        Try
            For Each strZam In ZoznamZamestnancov
                chybaOpravy = False
                If chkOrg.Checked Then
                    mCisM.OpravaOrgUtvar(strZam, eOrg.tbText)
                End If
                If chkSkup.Checked Then
                    mCisM.OpravaSkupiny(strZam, eSkup.tbText)
                End If
                If chkKal.Checked Then
                    mCisM.OpravaKalendara(strZam, eKal.tbText, eKalOd.DateValue)
                End If
                If chkSledNadcas.Checked Then
                    mCisM.OpravaNadcas(strZam, opNadcasAkt.rbChecked)
                End If
                If chkAktivnyAN.Checked Then
                    mCisM.OpravaAktivny(strZam, opAktivnyAkt.rbChecked)
                End If
                ' This option and chkTolerancia are kept mutually exclusive by their handlers, and
                ' both write through OpravaTolerancia. The options send the fixed values -1 or 0,
                ' while chkTolerancia sends the typed number.
                If chkDopracFondNadcas.Checked Then
                    If opDopracFondNadcasAkt.rbChecked Then
                        mCisM.OpravaTolerancia(strZam, -1)
                    Else
                        mCisM.OpravaTolerancia(strZam, 0)
                    End If
                End If
                If chkTolerancia.Checked Then
                    ' CInt rounds non-integer numeric text rather than rejecting it.
                    mCisM.OpravaTolerancia(strZam, CInt(eTolerancia.tbText))
                End If
                If chkMzForma.Checked Then
                    mCisM.OpravaMzdFormy(strZam, eMzForma.tbText)
                End If
                If chkDruhNadcasu.Checked Then
                    mCisM.OpravaDruhuNadcasu(strZam, eDruhNadcasu.tbText)
                End If
                If chkExpNadcasPAM.Checked Then
                    mCisM.OpravaExpNadcasu(strZam, cboNadcasExportPAM.SelectedValue)
                End If
                If chkObmedzenieTerm.Checked Then
                    mCisM.OpravaObmedzeniaPristupu(strZam, eZaradenie.Text)
                End If
                If chkVyhodnotTerm.Checked Then
                    mCisM.OpravaVyhodnoteniaPristupu(strZam, eVyhodnotTerm.Text)
                End If
                ' The feature flag is checked again because without it cboPracCinn has no data
                ' source.
                If Main.GlobalLib.Nastavenia.DB_PracCinn = True Then
                    If chkPracCinn.Checked Then
                        mCisM.OpravaPracCinn(strZam, cboPracCinn.SelectedValue)
                    End If
                End If
                If chkDatVystup.Checked Then
                    mCisM.OpravaDatVystupLoginHesloCisloKarty(strZam, eDatVystup.DateValue)
                End If
                If chkNoveHeslo.Checked Then
                    Dim s As String
                    ' The new password goes through CodeDecodePwdZam with True before being
                    ' stored. The raw text is never passed to OpravaHesla.
                    s = CGlobalLibrary.CodeDecodePwdZam(True, eNoveHeslo.tbText)
                    mCisM.OpravaHesla(strZam, s)
                End If
                If chkEmulator.Checked Then
                    mCisM.OpravaEmulator(strZam, cboEmulator.SelectedValue)
                End If
                If chkBezObjStravy.Checked Then
                    mCisM.OpravaBezObjedStr(strZam, opBezObjStravyAkt.rbChecked)
                End If
            Next strZam
        Catch ex As CDSException
            ' strZam still holds the employee whose update threw, so the message identifies which
            ' code failed.
            ex.InfoText = "OC: " & strZam
            CGlobalFrm.MessageException(ex)
            chybaOpravy = True
        Catch ex As Exception
            ' Errors that are not CDSException are wrapped in one, so both kinds go through the
            ' same message routine with the same employee information.
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick") With {.InfoText = "OC: " & strZam})
            chybaOpravy = True
        End Try
        ' chybaOpravy is reset at the start of each iteration and set only in the Catch blocks.
        ' After the loop it is therefore True exactly when an exception occurred.
        Chyba = chybaOpravy
        If chybaOpravy Then
            pokracuj = False
            cmdPotvrd.Enabled = True
            cmdZrus.Enabled = True
            Exit Sub
        End If

        ' Setting DialogResult closes the modal dialog and tells the caller that every listed
        ' employee was processed.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmZamestnanciOprava_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = False
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub chkOrg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrg.CheckedChanged
        If chkOrg.Checked = True Then
            eOrg.EnableEdit = True
        Else
            eOrg.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkSkup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSkup.CheckedChanged
        If chkSkup.Checked = True Then
            eSkup.EnableEdit = True
        Else
            eSkup.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkKal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKal.CheckedChanged
        If chkKal.Checked = True Then
            eKal.EnableEdit = True
            eKalOd.EnableEdit = True
        Else
            eKal.EnableEdit = False
            eKalOd.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkSledNadcas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSledNadcas.CheckedChanged
        ' Checking the box preselects "Akt", so the pair always has a choice while checked.
        ' Unchecking clears both options, so no stale choice remains for the next time.
        If chkSledNadcas.Checked = True Then
            opNadcasAkt.EnableEdit = True
            opNadcasAkt.rbChecked = True
            opNadcasDeakt.EnableEdit = True
        Else
            opNadcasAkt.EnableEdit = False
            opNadcasAkt.rbChecked = False
            opNadcasDeakt.EnableEdit = False
            opNadcasDeakt.rbChecked = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkAktivnyAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAktivnyAN.CheckedChanged
        If chkAktivnyAN.Checked = True Then
            opAktivnyAkt.EnableEdit = True
            opAktivnyAkt.rbChecked = True
            opAktivnyDeakt.EnableEdit = True
        Else
            opAktivnyAkt.EnableEdit = False
            opAktivnyAkt.rbChecked = False
            opAktivnyDeakt.EnableEdit = False
            opAktivnyDeakt.rbChecked = False
        End If
        NastavPotvrdit()
    End Sub

    ''' <summary>
    ''' OK is enabled when at least one change checkbox is checked, and disabled when none is.
    ''' chkPracCinn counts only when its feature flag is on, matching the confirm loop.
    ''' </summary>
    Private Sub NastavPotvrdit()
        ButtonOK.Enabled = False
        If chkOrg.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkSkup.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkKal.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkSledNadcas.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkAktivnyAN.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkTolerancia.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkMzForma.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkDruhNadcasu.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkExpNadcasPAM.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkDopracFondNadcas.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkObmedzenieTerm.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkVyhodnotTerm.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If Main.GlobalLib.Nastavenia.DB_PracCinn = True Then
            If chkPracCinn.Checked = True Then
                ButtonOK.Enabled = True
            End If
        End If
        If chkDatVystup.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkNoveHeslo.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkEmulator.Checked = True Then
            ButtonOK.Enabled = True
        End If
        If chkBezObjStravy.Checked = True Then
            ButtonOK.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returning early while the cancel button has focus avoids opening a lookup or validating when
    ''' the user leaves the field to cancel.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        If ButtonZrusit.Focused = True Then
            Exit Sub
        End If
        Dim org As OrgStrukt
        Dim sw As String
        ' Quotes in the typed text are doubled so it stays inside the SQL literal. This filter
        ' matches the code exactly, while the group and calendar lookups use a prefix LIKE.
        sw = "KodOrg = '" & Replace(text, "'", "''") & "'"
        org = New OrgStrukt
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", _
                        sw, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, False, False, org, Main.GlobalLib.WherePrePristupNaOrgUtvar(), _
                        True, False, "", "")
        ' Only a record returned by the lookup overwrites the editor's code and description.
        ' Otherwise the typed text is left as it was.
        If Not org Is Nothing Then
            popis = org.NazovOrg
            text = org.KodOrg
        End If
    End Sub

    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        If ButtonZrusit.Focused = True Then
            Exit Sub
        End If
        Dim skup As Skupina
        Dim sw As String
        ' A trailing % makes a partial code such as "AB" match every group code starting with AB.
        sw = "KodSkup like '" & Replace(text, "'", "''") & "%'"
        skup = New Skupina
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", _
                        sw, "KodSkup", "NazovSkup", "", "", "KodSkup", text, "", True, False, False, skup, Main.GlobalLib.WherePrePristupNaSkup(), _
                        True, False, "", "")
        If Not skup Is Nothing Then
            popis = skup.NazovSkup
            text = skup.KodSkup
        End If
    End Sub

    Private Sub eKal_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKal.OnDataValidating
        If ButtonZrusit.Focused = True Then
            Exit Sub
        End If
        Dim kal As Kalendar
        Dim sw As String
        sw = "KodKal like '" & Replace(text, "'", "''") & "%'"
        kal = New Kalendar
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKal, "CalriTro.KalendarOp", "WDSForm.frmKalendare", "dsKalendar", _
                        sw, "KodKal", "NazovKal", "", "", "KodKal", text, "", True, False, False, kal, "", _
                        True, False, "", "")
        If Not kal Is Nothing Then
            popis = kal.NazovKal
            text = kal.KodKal
        End If
    End Sub

    Private Sub chkTolerancia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTolerancia.CheckedChanged
        ' Checking tolerance unchecks the fill-to-fund option, whose own handler then disables and
        ' clears its options.
        If chkTolerancia.Checked = True Then
            chkDopracFondNadcas.Checked = False
            eTolerancia.EnableEdit = True
        Else
            eTolerancia.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub eTolerancia_OnTextBoxLeave() Handles eTolerancia.OnTextBoxLeave
        If IsNumeric(eTolerancia.tbText) Then
            ' A negative number is cleared, leaving empty text that the confirm check rejects as
            ' non-numeric.
            If CInt(eTolerancia.tbText) < 0 Then
                eTolerancia.tbText = ""
            End If
        End If
    End Sub

    Private Sub chkMzForma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMzForma.CheckedChanged
        If chkMzForma.Checked = True Then
            eMzForma.EnableEdit = True
        Else
            eMzForma.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub eMzForma_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eMzForma.OnDataValidating
        If ButtonZrusit.Focused = True Then
            Exit Sub
        End If
        Dim sw As String
        ' Parameter codes carry the "PamMF" prefix, so typing "12" gives the filter KodParam like
        ' 'PamMF12%'. The same prefix is prepended to the value passed as the lookup's search
        ' text.
        sw = "KodParam like 'PamMF" & Replace(text, "'", "''") & "%'"
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eMzForma, "CalriTro.MzdFormaOp", "WDSForm.frmMzdoveFormy", "dsParam", _
                        sw, "KodParam", "HodnotaParam", "Kod", "Nazov", "Kod", "PamMF" & text, "", True, False, False, Nothing, "", _
                        False, False, "", "")
        ' No record object is passed to this lookup, so the code and description are read back
        ' from the editor control after the call.
        popis = eMzForma.Caption
        text = eMzForma.tbText
    End Sub

    Private Sub chkExpNadcasPAM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpNadcasPAM.CheckedChanged
        If chkExpNadcasPAM.Checked = True Then
            cboNadcasExportPAM.Enabled = True
        Else
            cboNadcasExportPAM.Enabled = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkDopracFondNadcas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDopracFondNadcas.CheckedChanged
        ' The mirror of chkTolerancia_CheckedChanged: checking this box unchecks the tolerance box
        ' and preselects "Akt".
        If chkDopracFondNadcas.Checked = True Then
            chkTolerancia.Checked = False
            opDopracFondNadcasAkt.EnableEdit = True
            opDopracFondNadcasAkt.Checked = True
            opDopracFondNadcasDeakt.EnableEdit = True
        Else
            opDopracFondNadcasAkt.EnableEdit = False
            opDopracFondNadcasDeakt.EnableEdit = False
            opDopracFondNadcasAkt.Checked = False
            opDopracFondNadcasDeakt.Checked = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub eZaradenie_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZaradenie.OnDataValidating
        VyberTerminalov(eZaradenie, text, popis, validate, focusTextBox)
    End Sub

    Private Sub eVyhodnotTerm_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eVyhodnotTerm.OnDataValidating
        VyberTerminalov(eVyhodnotTerm, text, popis, validate, focusTextBox)
    End Sub

    ''' <summary>
    ''' Shared by both terminal fields. When validate is False, a picker is opened and the chosen ID
    ''' is appended to the comma list. Either way the list is then normalized: it is trimmed, empty
    ''' entries and IDs not found in mZoznamTerminalov are dropped, and duplicates are removed while
    ''' first-seen order is kept. For example, " 3,,X,3,5" with known terminals 3 and 5 becomes
    ''' "3,5".
    ''' </summary>
    Private Sub VyberTerminalov(ByRef Edit As ControlLib.netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        Dim ix As Integer
        Dim Nasiel As Boolean
        Dim neEdit As Boolean
        Dim [Rem] As Boolean

        ' A disabled field still lets the picker open, but read-only, and the text is then left
        ' unchanged.
        If Edit.EnableEdit = False Then neEdit = True
        [Rem] = False
        If Not validate Then
            Dim ev1 As Snimac
            ev1 = New Snimac()
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.SnimacOp", "WDSForm.frmSnimace", "dsSnimac", _
                "", "IDSnimac", "", "", "", "", "", "", _
                False, False, neEdit, ev1, "", False, False, "", "")
            If neEdit Then GoTo koniec
            ' If the picker returns no record, [Rem] stays False and the existing text is kept
            ' without normalization.
            If Not ev1 Is Nothing Then
                [Rem] = True
                Nasiel = False
                If text = "" Then
                    text = ev1.IDSnimac
                Else
                    text = text & "," & ev1.IDSnimac
                End If
            End If
        Else
            [Rem] = True
        End If
        If [Rem] Then
            Dim aReplace() As String
            Dim i As Integer
            Dim strMimo As String = ""
            aReplace = Split(text, ",")
            text = ""
            strMimo = ""
            For i = 0 To aReplace.Length - 1
                If aReplace(i) <> "" Then
                    Nasiel = False
                    For ix = 0 To mPocetTerminalov - 1
                        ' The typed entry is trimmed but the loaded ID is not. Under Option
                        ' Compare Text the match ignores case.
                        If Trim(aReplace(i)) = mZoznamTerminalov(ix) Then
                            Nasiel = True
                            Exit For
                        End If
                    Next
                    If Nasiel Then
                        Nasiel = False
                        Dim aMimo() As String
                        ' strMimo holds the accepted IDs so far. Splitting it each time lets a
                        ' repeated ID be detected and skipped.
                        aMimo = Split(strMimo, ",")
                        Dim iMimo As Integer
                        For iMimo = 0 To aMimo.Length - 1
                            If Trim(aReplace(i)) = Trim(aMimo(iMimo)) Then
                                Nasiel = True
                                Exit For
                            End If
                        Next
                        If Not Nasiel Then
                            If strMimo = "" Then
                                strMimo = Trim(aReplace(i))
                            Else
                                strMimo = strMimo & "," & Trim(aReplace(i))
                            End If
                        End If
                    End If
                End If
            Next
            ' Unknown or duplicate IDs therefore vanish silently rather than producing a message.
            text = strMimo
        End If
koniec:
    End Sub

    Private Sub chkObmedzenieTerm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkObmedzenieTerm.CheckedChanged
        If chkObmedzenieTerm.Checked = True Then
            eZaradenie.EnableEdit = True
        Else
            eZaradenie.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkVyhodnotTerm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVyhodnotTerm.CheckedChanged
        If chkVyhodnotTerm.Checked = True Then
            eVyhodnotTerm.EnableEdit = True
        Else
            eVyhodnotTerm.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkDruhNadcasu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDruhNadcasu.CheckedChanged
        If chkDruhNadcasu.Checked = True Then
            eDruhNadcasu.EnableEdit = True
        Else
            eDruhNadcasu.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub eDruhNadcasu_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eDruhNadcasu.OnDataValidating
        If ButtonZrusit.Focused = True Then
            Exit Sub
        End If
        Dim sw As String
        ' Same scheme as the wage form lookup, with the "PamNF" prefix, so "7" gives KodParam like
        ' 'PamNF7%'.
        sw = "KodParam like 'PamNF" & Replace(text, "'", "''") & "%'"
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eDruhNadcasu, "CalriTro.MzdFormaOp", "WDSForm.frmDruhNadcasu", "dsParam", _
                        sw, "KodParam", "HodnotaParam", "Kod", "Nazov", "Kod", "PamNF" & text, "", True, False, False, Nothing, "", _
                        False, False, "", "")
        popis = eDruhNadcasu.Caption
        text = eDruhNadcasu.tbText
    End Sub

    Private Sub chkPracCinn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPracCinn.CheckedChanged
        If chkPracCinn.Checked = True Then
            cboPracCinn.Enabled = True
        Else
            cboPracCinn.Enabled = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkEmulator_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmulator.CheckedChanged
        If chkEmulator.Checked = True Then
            cboEmulator.Enabled = True
        Else
            cboEmulator.Enabled = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkDatVystup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDatVystup.CheckedChanged
        If chkDatVystup.Checked = True Then
            eDatVystup.EnableEdit = True
        Else
            eDatVystup.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    ''' <summary>
    ''' The editor can be unlocked here only if Init enabled chkNoveHeslo.
    ''' </summary>
    Private Sub chkNoveHeslo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoveHeslo.CheckedChanged
        If chkNoveHeslo.Checked = True Then
            eNoveHeslo.EnableEdit = True
        Else
            eNoveHeslo.EnableEdit = False
        End If
        NastavPotvrdit()
    End Sub

    Private Sub chkBezObjStravy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBezObjStravy.CheckedChanged
        ' Same pattern as the other option pairs: checking selects "Akt", and unchecking disables
        ' and clears both options.
        If chkBezObjStravy.Checked = True Then
            opBezObjStravyAkt.EnableEdit = True
            opBezObjStravyAkt.Checked = True
            opBezObjStravyDeakt.EnableEdit = True
        Else
            opBezObjStravyAkt.EnableEdit = False
            opBezObjStravyDeakt.EnableEdit = False
            opBezObjStravyAkt.Checked = False
            opBezObjStravyDeakt.Checked = False
        End If
        NastavPotvrdit()
    End Sub

End Class
