' Event handlers and helpers for the settings dialog's application and attendance tabs. They keep
' dependent controls consistent by enabling, disabling or clearing them when a checkbox changes.
' Numeric fields are clamped to fixed ranges when focus leaves them, and log and folder paths are
' picked through file dialogs. Code-list fields go through shared helpers with two modes: one
' opens a picker and appends the chosen code, the other re-checks every comma-separated code
' against its lookup table, and both finish by removing duplicates. Option Compare Text makes
' every string "=" test in this file case-insensitive.
Option Compare Text

#Region " Imports "

Imports System.IO

Imports CalriTro
Imports CalriTro.Enums.TypDochTab.TypTabulky
Imports CalriTro.Enums.XMLNastavenia.TypDatovehoPrenosu
Imports CalriTro.Enumy.KontrolaKapacity
Imports CalriTro.Global
Imports CalriTro.Enumy.OpravaPriznakuSCitPrep
Imports CalriTro.Enumy.OpravaSpecialBonusu
Imports CalriTro.Enumy.SposobVypNemoci.PreddavkaNeDoch


Imports ControlLib
Imports ControlLib.Classes
Imports ControlLib.eData
Imports ControlLib.eDataGrid
Imports ControlLib.eValidator.eTextSpecFormat
Imports ControlLib.netCalendar.CalendarStringFormat

#End Region

Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

#Region " Premenne "

#End Region

#Region " Ostatne Udalosti "

    ''' <summary>
    ''' Setting DialogResult to Cancel closes the modal dialog and tells the caller that nothing was
    ''' accepted.
    ''' </summary>
    Private Sub frmNastavenia_OnZrusClick() Handles Me.OnZrusClick

        Me.DialogResult = DialogResult.Cancel

    End Sub

#End Region

#Region " Ostatne Udalosti "

#Region " Zalozka Aplikacia "

    Private Sub chkAutUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutUpdate.CheckedChanged

        NastavAutUpdate()

    End Sub

#Region " Neviditelne "

#End Region

    ''' <summary>
    ''' The update folder box is toggled on both ReadOnly and Enabled, together with its browse
    ''' button. When updating is off, the stored path stays in the box but cannot be changed.
    ''' </summary>
    Private Sub NastavAutUpdate()

        If chkAutUpdate.Checked Then
            Me.eDirUpdate.ReadOnly = False
            Me.eDirUpdate.Enabled = True
            Me.cmdDirUpdate.Enabled = True
        Else
            Me.eDirUpdate.ReadOnly = True
            Me.eDirUpdate.Enabled = False
            Me.cmdDirUpdate.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Any numeric entry is forced into 0..31, and non-numeric text becomes 0. For example "45" is
    ''' rewritten as "31" and "abc" as "0". The result is always written back, so the box holds a
    ''' plain integer after leaving.
    ''' </summary>
    Private Sub eOfflinePredMes_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eOfflinePredMes.Leave

        Dim intOfflinePredMes As Integer

        If IsNumeric(eOfflinePredMes.tbText) Then
            ' CInt rounds fractional input, so "3.6" becomes 4 before the range check.
            intOfflinePredMes = CInt(eOfflinePredMes.tbText)
            If intOfflinePredMes < 0 Then intOfflinePredMes = 0
            If intOfflinePredMes > 31 Then intOfflinePredMes = 31
        Else
            intOfflinePredMes = 0
        End If
        eOfflinePredMes.tbText = CStr(intOfflinePredMes)

    End Sub

    ''' <summary>
    ''' The range is 0..16, but non-numeric input falls back to 6 rather than to a bound. For
    ''' example "x" becomes "6" and "20" becomes "16".
    ''' </summary>
    Private Sub eCisloKarty_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eCisloKarty.Leave

        Dim cislo As Integer
        If IsNumeric(eCisloKarty.tbText) Then
            cislo = CInt(eCisloKarty.tbText)
            If cislo < 0 Then cislo = 0
            If cislo > 16 Then cislo = 16
        Else
            cislo = 6
        End If
        eCisloKarty.tbText = CType(cislo, String)

    End Sub

    ''' <summary>
    ''' The range is 10..200, and non-numeric input becomes the lower bound 10. For example "5"
    ''' becomes "10" and "500" becomes "200".
    ''' </summary>
    Private Sub eCmdTimeout_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eCmdTimeout.Leave

        Dim cislo As Integer
        If IsNumeric(eCmdTimeout.tbText) Then
            cislo = CInt(eCmdTimeout.tbText)
            If cislo < 10 _
            Then cislo = 10
            If cislo > 200 _
            Then cislo = 200
        Else
            cislo = 10
        End If
        eCmdTimeout.tbText = CType(cislo, String)

    End Sub

    Private Sub chkSpracLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSpracLog.CheckedChanged

        NastavSpracLog()

    End Sub

    ''' <summary>
    ''' Both the log path box and its browse button follow the checkbox, so a path can only be
    ''' chosen while log processing is enabled.
    ''' </summary>
    Private Sub NastavSpracLog()

        If chkSpracLog.Checked Then
            eSpracLog.Enabled = True
            cmdSpracLog.Enabled = True
        Else
            eSpracLog.Enabled = False
            cmdSpracLog.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The dialog only picks a file name into eSpracLog and writes nothing here. The export folder
    ''' is used as the starting directory only if it exists on disk.
    ''' </summary>
    Private Sub cmdSpracLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpracLog.Click

        dlgSave.DefaultExt = "txt"
        dlgSave.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        dlgSave.FileName = "SpracDochadzky.txt"
        If Directory.Exists(GlobalLib.Nastavenia.DirExport) Then dlgSave.InitialDirectory = GlobalLib.Nastavenia.DirExport
        ' No overwrite prompt is shown, so an existing log file can be chosen without a warning.
        dlgSave.OverwritePrompt = False
        If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eSpracLog.Text = dlgSave.FileName
        End If

    End Sub

    Private Sub frmNastavenia_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown

        ' F1 opens the help page for this dialog.
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()

    End Sub


    Private Sub ZobrazPomoc()

        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.[Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmnastavenia.htm")

    End Sub

    Private Sub eZamCD_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles eZamCD.OnDataValidating

        VyberZamestnancov(eZamCD, text, popis, validate, focusTextBox)

    End Sub

    ''' <summary>
    ''' Each interruption-code field calls VyberCDPreruseni with its own row filter, and the filters
    ''' differ only in the PrichodAN, CelodenneAN and TypPrerus conditions.
    ''' </summary>
    Private Sub eZapNadcKratPriplZoz_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles eZapNadcKratPriplZoz.OnDataValidating

        Dim where As String

        where = "PrichodAN = 0 AND (TypPrerus ='2')"
        VyberCDPreruseni(eZapNadcKratPriplZoz, where, text, popis, validate, focusTextBox)

    End Sub

    Private Sub eElZiadPrer_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles eElZiadPrer.OnDataValidating

        Dim where As String

        ' An empty filter string places no extra condition on the interruption codes offered or
        ' accepted.
        where = ""
        VyberCDPreruseni(eElZiadPrer, where, text, popis, validate, focusTextBox)

    End Sub

    Private Sub ePoldenPrer_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles ePoldenPrer.OnDataValidating

        Dim where As String

        ' ePoldenPrer, ePrestPriCD and ePrerDoplnCDKazdyDen pass the same filter, so a change to
        ' one of these conditions has to be repeated in all three.
        where = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberCDPreruseni(ePoldenPrer, where, text, popis, validate, focusTextBox)

    End Sub

    Private Sub ePrestPriCD_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles ePrestPriCD.OnDataValidating

        Dim where As String

        where = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberCDPreruseni(ePrestPriCD, where, text, popis, validate, focusTextBox)

    End Sub

    Private Sub eKorDobyMenuDoby_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles eKorDobyMenuDoby.OnDataValidating

        ' The period fields pass no extra filter to VyberDob.
        VyberDob(eKorDobyMenuDoby, "", text, popis, validate, focusTextBox)

    End Sub

    Private Sub eDobyNicOdpr_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles eDobyNicOdpr.OnDataValidating

        VyberDob(eDobyNicOdpr, "", text, popis, validate, focusTextBox)

    End Sub

    Private Sub ePrerusUkoncSZ_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles ePrerusUkoncSZ.OnDataValidating

        Dim where As String

        where = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='3')"
        VyberCDPreruseni(ePrerusUkoncSZ, where, text, popis, validate, focusTextBox)

    End Sub

    Private Sub cmdZaltaZo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZaltaZo.Click

        Dim fbdlg As New FolderBrowserDialog

        ' With the new-folder button hidden, only an existing folder can be selected.
        fbdlg.ShowNewFolderButton = False
        If (fbdlg.ShowDialog(Me) = DialogResult.OK) Then
            eZaltaZo.Text = fbdlg.SelectedPath
        End If
        fbdlg = Nothing

        ' The check runs even when the folder dialog is cancelled, so it also re-checks the path
        ' already in eZaltaZo.
        KontrolaZaltaZo()

    End Sub
#End Region

#Region " Zalozka Dochadzka "

    ''' <summary>
    ''' The interruptions form opens in edit mode. It is shown only when Init returns True, and the
    ''' form is disposed whether or not it was shown.
    ''' </summary>
    Private Sub cmdPAMprerus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPAMprerus.Click

        Dim frm As New frmPrerusenia

        frm.ModFormulara = eBrowseDetailMod.modEditacia
        If frm.Init("", "") Then
            frm.ShowDialog(Me)
            ' The PAM grid is reloaded after the editor closes, so it picks up any changes to
            ' interruptions made there.
            OnObnovitPAM()
        End If
        frm.Dispose()
        frm = Nothing

    End Sub

    ''' <summary>
    ''' Reloads the PAM list behind GridPAM with the grid's binding suspended and a wait cursor
    ''' showing. Errors of any kind are shown to the user rather than rethrown, and non-CDS
    ''' exceptions are wrapped with this form's name as context.
    ''' </summary>
    Private Sub OnObnovitPAM()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.GridPAM.SuspendBinding()
        Try
            mCisPAM.Refresh("")
        Catch xCDS As CDSException
            CGlobalFrm.MessageException(xCDS)
        Catch x As Exception
            CGlobalFrm.MessageException(New CDSException(x.Message, x, Me.Name & "-OnObnovitPAM"))
        Finally
            ' Binding is resumed in Finally, so a failed refresh cannot leave the grid suspended.
            Me.GridPAM.ResumeBinding()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#End Region

    Private Sub frmNastavenia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The dialog opens on the PAM tab when ZobrazNastaveniePAM is set and on the application
        ' tab otherwise.
        If Me.ZobrazNastaveniePAM Then
            Me.TabControl1.SelectedTab = TabPaM
        Else
            Me.TabControl1.SelectedTab = TabApp
        End If

    End Sub


    Private Sub chkSledNadcasNo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSledNadcasNo.CheckedChanged

        ' This option and chkSledNadcasPripl exclude each other. Checking this one clears the
        ' other, which in turn runs that checkbox's handler.
        If chkSledNadcasNo.Checked Then
            Me.chkSledNadcasPripl.Checked = False
            Me.chkSledNadcasPripl.Enabled = False
        Else
            Me.chkSledNadcasPripl.Enabled = True
        End If

    End Sub

    Private Sub chkSledNadcasPripl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSledNadcasPripl.CheckedChanged

        ' Changes are ignored while mPoInite is False, so loading the saved values does not clear
        ' or disable the dependent options.
        If Not mPoInite Then Exit Sub

        ' Checking this option clears and disables chkSledNadcasNo. Unchecking it clears the
        ' Sunday option, which cascades through chkSledNadcasNedela_CheckedChanged, and it clears
        ' chkSledNadNeNoAkoNo directly as well.
        If chkSledNadcasPripl.Checked Then
            Me.chkSledNadcasNedela.Enabled = True
            Me.chkSledNadcasNo.Checked = False
            Me.chkSledNadcasNo.Enabled = False
        Else
            Me.chkSledNadcasNedela.Checked = False
            Me.chkSledNadcasNedela.Enabled = False
            Me.chkSledNadNeNoAkoNo.Checked = False
            Me.chkSledNadNeNoAkoNo.Enabled = False
            Me.chkSledNadcasNo.Enabled = True
        End If

    End Sub

    Private Sub chkSledNadcasNedela_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSledNadcasNedela.CheckedChanged

        ' chkSledNadNeNoAkoNo is only available while the Sunday option is checked and is cleared
        ' whenever that option is unchecked.
        If chkSledNadcasNedela.Checked Then
            Me.chkSledNadNeNoAkoNo.Enabled = True
        Else
            Me.chkSledNadNeNoAkoNo.Checked = False
            Me.chkSledNadNeNoAkoNo.Enabled = False
        End If

    End Sub

    Private Sub eZamEvidovanieCD_OnDataValidating( _
            ByRef text As String, _
            ByRef popis As String, _
            ByVal validate As Boolean, _
            ByRef focusTextBox As Boolean) Handles eZamEvidovanieCD.OnDataValidating

        VyberZamestnancov(eZamEvidovanieCD, text, popis, validate, focusTextBox)

    End Sub

    ''' <summary>
    ''' Handles an employee-code field in one of two modes. When validate is False, the picker is
    ''' opened and the chosen employee's OsCislo is appended to text. When validate is True, each
    ''' comma-separated entry in the box is looked up, and only those that yield an employee are
    ''' kept. If the list may hold several codes, duplicates are removed at the end.
    ''' </summary>
    Private Sub VyberZamestnancov(ByRef Edit As ControlLib.netEditBox, _
                                  ByRef text As String, _
                                  ByRef popis As String, _
                                  ByVal validate As Boolean, _
                                  ByRef focusTextBox As Boolean)

        Dim bolSaKontrolovaloPrist As Boolean = False

        ' A box that cannot be edited still opens the picker, but the method then returns without
        ' changing text.
        If Edit.EnableEdit = False Then bolSaKontrolovaloPrist = True

        Dim sKody() As String
        Dim sVystup As String = ""
        Dim i As Integer
        Dim zam As CalriTro.Zamestnanec
        Dim j As Integer
        Dim pole() As String
        Dim janeniem As Boolean = False
        Dim bolBordel As Boolean = False

        If validate = False Then
            zam = New CalriTro.Zamestnanec
            ' Unlike the other pickers, this call passes bolSaKontrolovaloPrist to the picker and
            ' has no extra row filter.
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.zamestnanecOp", _
                        "WDSForm.frmzamestnanci", "dszamestnanec", _
                        "", "OsCislo", _
                        "", "", _
                        "", "", "", "", False, False, bolSaKontrolovaloPrist, zam, "", False, False, "", "")

            If bolSaKontrolovaloPrist = True Then Exit Sub

            If Not zam Is Nothing Then
                ' The first code replaces empty text. Any later code is appended after a comma and
                ' marks the list for de-duplication.
                If text = "" Then
                    text = zam.OsCislo
                Else
                    text = text & "," & zam.OsCislo
                    bolBordel = True
                End If
            End If
        Else
            ' Blank input is not short-circuited here as it is in the other helpers, so it is
            ' split into a single empty entry that is looked up like any other code.
            sKody = Split(Edit.tbText, ",")
            If sKody.Length > 0 Then
                If sKody.Length > 1 Then bolBordel = True
                For i = 0 To sKody.Length - 1
                    zam = New CalriTro.Zamestnanec
                    CGlobalFrm.NacitajZam(Nothing, Trim(sKody(i)), zam)
                    If Not zam Is Nothing Then
                        If sVystup = "" Then
                            ' The output is rebuilt from each object's own OsCislo, not from the
                            ' typed text, so entries whose lookup leaves no employee disappear.
                            ' For example "12, 99" becomes "12" if 99 has no employee.
                            sVystup = zam.OsCislo
                        Else
                            sVystup = sVystup & "," & zam.OsCislo
                        End If
                    End If
                Next
                text = sVystup
            Else
                text = ""
                Exit Sub
            End If
        End If

        'Zrusime prip. vyskyt viac rovnakych kodov
        If bolBordel = True Then
            ' Codes are kept in first-seen order and compared trimmed and upper-cased. For example
            ' "A, b ,a" becomes "A,b": "A" is kept, "b" is kept, and "a" matches "A" and is
            ' dropped.
            sKody = Split(text, ",")
            If sKody.Length > 0 Then
                Dim poc As Integer = sKody.Length
                sVystup = ""
                For i = 0 To poc - 1
                    ' The accepted list is re-split on every pass. While it is still empty it
                    ' splits into one empty element, so a leading blank entry matches that element
                    ' and is dropped.
                    pole = Split(sVystup, ",")
                    janeniem = False
                    For j = 0 To pole.Length - 1
                        If Trim(sKody(i)).ToUpper = Trim(pole(j)).ToUpper Then ' Kod je v poli
                            janeniem = True
                            Exit For
                        End If
                    Next
                    If janeniem = False Then ' Ak kod nie je tak do vystupu
                        If sVystup = "" Then
                            sVystup = Trim(sKody(i))
                        Else
                            sVystup = sVystup & "," & Trim(sKody(i))
                        End If
                    End If
                Next
                text = sVystup
            End If
        End If

    End Sub

    Private Sub chkNeodSvVyh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNeodSvVyh.CheckedChanged
        ' The five reduction options are usable only while chkNeodSvVyh is checked. Turning it off
        ' also clears them, so no hidden option stays in effect.
        If chkNeodSvVyh.Checked = True Then
            Me.chkNeodSvZnizOdpr.Enabled = True
            Me.chkNeodSvZnizNePr.Enabled = True
            Me.chkNeodSvKladNadc.Enabled = True
            Me.chkNeodSvZnizNahr.Enabled = True
            Me.chkNeodSvPodlaKal.Enabled = True
        Else
            Me.chkNeodSvZnizOdpr.Enabled = False
            Me.chkNeodSvZnizOdpr.Checked = False
            Me.chkNeodSvZnizNePr.Enabled = False
            Me.chkNeodSvZnizNePr.Checked = False
            Me.chkNeodSvZnizNahr.Enabled = False
            Me.chkNeodSvZnizNahr.Checked = False
            Me.chkNeodSvKladNadc.Enabled = False
            Me.chkNeodSvKladNadc.Checked = False
            Me.chkNeodSvPodlaKal.Enabled = False
            Me.chkNeodSvPodlaKal.Checked = False
        End If
    End Sub

    Private Sub opExcFontVStd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opExcFontVStd.CheckedChanged
        ' The numeric font size is editable only when the standard-size option is not selected.
        If opExcFontVStd.Checked = True Then
            numExcFontV.Enabled = False
        Else
            numExcFontV.Enabled = True
        End If
    End Sub

    Private Sub ePAMNeexpSkup_OnDataValidating( _
            ByRef text As String, _
            ByRef popis As String, _
            ByVal validate As Boolean, _
            ByRef focusTextBox As Boolean) Handles ePAMNeexpSkup.OnDataValidating

        ' Group codes are validated through VyberSkup with no extra filter.
        VyberSkup(ePAMNeexpSkup, "", text, popis, validate, focusTextBox)

    End Sub

    Private Sub ePrerDoplnCDKazdyDen_OnDataValidating( _
                ByRef text As String, _
                ByRef popis As String, _
                ByVal validate As Boolean, _
                ByRef focusTextBox As Boolean) Handles ePrerDoplnCDKazdyDen.OnDataValidating

        Dim where As String

        where = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberCDPreruseni(ePrerDoplnCDKazdyDen, where, text, popis, validate, focusTextBox)

    End Sub

    ''' <summary>
    ''' Handles an organisational-unit code field with the same two modes as VyberZamestnancov: in
    ''' picker mode the chosen KodOrg is appended, and in validation mode each code is looked up.
    ''' wherefrm restricts both the picker and each lookup.
    ''' </summary>
    Private Sub VyberOrg(ByRef Edit As ControlLib.netEditBox, _
                         ByVal wherefrm As String, _
                         ByRef text As String, _
                         ByRef popis As String, _
                         ByVal validate As Boolean, _
                         ByRef focusTextBox As Boolean)

        Dim where As String
        Dim bolSaKontrolovaloPrist As Boolean = False

        If Edit.EnableEdit = False Then bolSaKontrolovaloPrist = True

        Dim sKody() As String
        Dim sVystup As String = ""
        Dim i As Integer
        Dim org As CalriTro.OrgStrukt
        Dim j As Integer
        Dim pole() As String
        Dim janeniem As Boolean = False
        Dim bolBordel As Boolean = False

        If validate = False Then
            org = New CalriTro.OrgStrukt
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.OrgStruktOp", _
                        "WDSForm.frmOrgStrukt", "dsOrg", _
                        "", "KodOrg", _
                        "", "", _
                        "", "", "", "", True, False, False, org, wherefrm, False, False, "", "")
            If bolSaKontrolovaloPrist = True Then Exit Sub

            If Not org Is Nothing Then
                If text = "" Then
                    text = org.KodOrg
                Else
                    text = text & "," & org.KodOrg
                    bolBordel = True
                End If
            End If
        Else
            ' Blank input returns at once and leaves text as the caller passed it.
            If Trim(Edit.tbText) = "" Then Exit Sub
            sKody = Split(Edit.tbText, ",")
            If sKody.Length > 0 Then
                If sKody.Length > 1 Then bolBordel = True
                For i = 0 To sKody.Length - 1
                    org = New CalriTro.OrgStrukt
                    ' A non-empty filter is appended as " AND (filter)". Once set, it is reused
                    ' for every code in the loop.
                    If wherefrm <> "" Then
                        where = " AND (" & wherefrm & ")"
                    End If
                    ' Single quotes in a code are doubled before it goes into the SQL condition.
                    ' For example the code O'K is written as KodOrg='O''K'.
                    CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.OrgStruktOp", "dsOrgStrukt", _
                        "KodOrg='" & Replace(Trim(sKody(i)), "'", "''") & "' " & where, org, "", "", "", "", "", False, "")
                    If Not org Is Nothing Then
                        If sVystup = "" Then
                            sVystup = org.KodOrg
                        Else
                            sVystup = sVystup & "," & org.KodOrg
                        End If
                    End If
                Next
                text = sVystup
            Else
                text = ""
                Exit Sub
            End If
        End If

        'Zrusime prip. vyskyt viac rovnakych kodov
        If bolBordel = True Then
            sKody = Split(text, ",")
            If sKody.Length > 0 Then
                Dim poc As Integer = sKody.Length
                sVystup = ""
                For i = 0 To poc - 1
                    pole = Split(sVystup, ",")
                    janeniem = False
                    For j = 0 To pole.Length - 1
                        If Trim(sKody(i)).ToUpper = Trim(pole(j)).ToUpper Then ' Kod je v poli
                            janeniem = True
                            Exit For
                        End If
                    Next
                    If janeniem = False Then ' Ak kod nie je tak do vystupu
                        If sVystup = "" Then
                            sVystup = Trim(sKody(i))
                        Else
                            sVystup = sVystup & "," & Trim(sKody(i))
                        End If
                    End If
                Next
                text = sVystup
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles a period-code field (KodDoba) with the same picker and validation modes, filter
    ''' handling and de-duplication as VyberOrg.
    ''' </summary>
    Private Sub VyberDob(ByRef Edit As ControlLib.netEditBox, _
                         ByVal wherefrm As String, _
                         ByRef text As String, _
                         ByRef popis As String, _
                         ByVal validate As Boolean, _
                         ByRef focusTextBox As Boolean)

        Dim where As String
        Dim bolSaKontrolovaloPrist As Boolean = False

        If Edit.EnableEdit = False Then bolSaKontrolovaloPrist = True

        Dim sKody() As String
        Dim sVystup As String = ""
        Dim i As Integer
        Dim doba As CalriTro.Doba
        Dim j As Integer
        Dim pole() As String
        Dim janeniem As Boolean = False
        Dim bolBordel As Boolean = False

        If validate = False Then
            doba = New CalriTro.Doba
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, _
                        "CalriTro.DobaOp", "NorleRo.frmDoby", "dsDoba", _
                        "", _
                        "KodDoba", _
                        "", _
                        "", _
                        "", "", "", "", True, False, False, _
                        doba, wherefrm, False, False, "", "")

            If bolSaKontrolovaloPrist = True Then Exit Sub

            If Not doba Is Nothing Then
                If text = "" Then
                    text = doba.KodDoba
                Else
                    text = text & "," & doba.KodDoba
                    bolBordel = True
                End If
            End If
        Else
            If Trim(Edit.tbText) = "" Then Exit Sub
            sKody = Split(Edit.tbText, ",")
            If sKody.Length > 0 Then
                If sKody.Length > 1 Then bolBordel = True
                For i = 0 To sKody.Length - 1
                    doba = New CalriTro.Doba
                    If wherefrm <> "" Then
                        where = " AND (" & wherefrm & ")"
                    End If
                    ' Each typed code is matched exactly against KodDoba, with quotes doubled,
                    ' plus the optional filter. Only codes whose lookup returns an object survive.
                    CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.DobaOp", "dsDoba", _
                        "KodDoba='" & Replace(Trim(sKody(i)), "'", "''") & "' " & where, doba, "", "", "", "", "", False, "")
                    If Not doba Is Nothing Then
                        If sVystup = "" Then
                            sVystup = doba.KodDoba
                        Else
                            sVystup = sVystup & "," & doba.KodDoba
                        End If
                    End If
                Next
                text = sVystup
            Else
                text = ""
                Exit Sub
            End If
        End If

        'Zrusime prip. vyskyt viac rovnakych kodov
        If bolBordel = True Then
            sKody = Split(text, ",")
            If sKody.Length > 0 Then
                Dim poc As Integer = sKody.Length
                sVystup = ""
                For i = 0 To poc - 1
                    pole = Split(sVystup, ",")
                    janeniem = False
                    For j = 0 To pole.Length - 1
                        If Trim(sKody(i)).ToUpper = Trim(pole(j)).ToUpper Then ' Kod je v poli
                            janeniem = True
                            Exit For
                        End If
                    Next
                    If janeniem = False Then ' Ak kod nie je tak do vystupu
                        If sVystup = "" Then
                            sVystup = Trim(sKody(i))
                        Else
                            sVystup = sVystup & "," & Trim(sKody(i))
                        End If
                    End If
                Next
                text = sVystup
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles a group-code field (KodSkup) with the same picker and validation modes, filter
    ''' handling and de-duplication as VyberOrg.
    ''' </summary>
    Private Sub VyberSkup(ByRef Edit As ControlLib.netEditBox, _
                          ByVal wherefrm As String, _
                          ByRef text As String, _
                          ByRef popis As String, _
                          ByVal validate As Boolean, _
                          ByRef focusTextBox As Boolean)

        Dim where As String
        Dim bolSaKontrolovaloPrist As Boolean = False

        If Edit.EnableEdit = False Then bolSaKontrolovaloPrist = True

        Dim sKody() As String
        Dim sVystup As String = ""
        Dim i As Integer
        Dim skup As CalriTro.Skupina
        Dim j As Integer
        Dim pole() As String
        Dim janeniem As Boolean = False
        Dim bolBordel As Boolean = False

        If validate = False Then
            skup = New CalriTro.Skupina
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.SkupinaOp", _
                        "WDSForm.frmSkupiny", "dsSkupina", _
                        "", "KodSkup", _
                        "", "", _
                        "", "", "", "", True, False, False, skup, wherefrm, False, False, "", "")

            If bolSaKontrolovaloPrist = True Then Exit Sub

            If Not skup Is Nothing Then
                If text = "" Then
                    text = skup.KodSkup
                Else
                    text = text & "," & skup.KodSkup
                    bolBordel = True
                End If
            End If
        Else
            ' Empty input exits without touching text, so a cleared box keeps whatever value the
            ' caller passed in.
            If Trim(Edit.tbText) = "" Then Exit Sub
            sKody = Split(Edit.tbText, ",")
            If sKody.Length > 0 Then
                If sKody.Length > 1 Then bolBordel = True
                For i = 0 To sKody.Length - 1
                    skup = New CalriTro.Skupina
                    If wherefrm <> "" Then
                        where = " AND (" & wherefrm & ")"
                    End If
                    CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.SkupinaOp", "dsSkupina", _
                        "KodSkup='" & Replace(Trim(sKody(i)), "'", "''") & "' " & where, skup, "", "", "", "", "", False, "")
                    If Not skup Is Nothing Then
                        If sVystup = "" Then
                            sVystup = skup.KodSkup
                        Else
                            sVystup = sVystup & "," & skup.KodSkup
                        End If
                    End If
                Next
                text = sVystup
            Else
                text = ""
                Exit Sub
            End If
        End If

        'Zrusime prip. vyskyt viac rovnakych kodov
        If bolBordel = True Then
            ' Duplicates are compared trimmed and case-insensitively, and the first occurrence
            ' wins.
            sKody = Split(text, ",")
            If sKody.Length > 0 Then
                Dim poc As Integer = sKody.Length
                sVystup = ""
                For i = 0 To poc - 1
                    pole = Split(sVystup, ",")
                    janeniem = False
                    For j = 0 To pole.Length - 1
                        If Trim(sKody(i)).ToUpper = Trim(pole(j)).ToUpper Then ' Kod je v poli
                            janeniem = True
                            Exit For
                        End If
                    Next
                    If janeniem = False Then ' Ak kod nie je tak do vystupu
                        If sVystup = "" Then
                            sVystup = Trim(sKody(i))
                        Else
                            sVystup = sVystup & "," & Trim(sKody(i))
                        End If
                    End If
                Next
                text = sVystup
            End If
        End If

    End Sub

#End Region

End Class
