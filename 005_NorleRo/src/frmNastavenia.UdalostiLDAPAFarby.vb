' Handles events of the settings form. The handlers remove rows from the shared
' GlobalLib.Nastavenia.KorDobaPriplTab table and reposition its grid, and store colours and
' folders picked in dialogs into labels and text fields. They lock or unlock editors from check
' boxes and option buttons, and validate code fields through VyberCDPreruseni or VyberZCiselnika
' with a filter built per field. Two buttons run live checks: an LDAP bind with credentials typed
' at run time, and a test e-mail through SendMail or SendMail2. Option Compare Text makes every
' string comparison in this file case-insensitive.
Option Compare Text

Partial Class frmNastavenia
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Removes the row behind the grid's current object from the shared table, then puts the grid
    ''' cursor on the last remaining row. For example, deleting one of 3 rows leaves 2, so the
    ''' position becomes 1.
    ''' </summary>
    Private Sub gridKorDobaPripl_OnOdstranit() Handles gridKorDobaPripl.OnOdstranit
        If gridKorDobaPripl.CurrentObject IsNot Nothing Then
            GlobalLib.Nastavenia.KorDobaPriplTab.Rows.Remove(gridKorDobaPripl.CurrentObject.row)

            ' When the last row has gone, the table is cleared and the grid is reset to position 0
            ' rather than to Count - 1, which would be -1.
            If GlobalLib.Nastavenia.KorDobaPriplTab.Rows.Count = 0 Then
                GlobalLib.Nastavenia.KorDobaPriplTab.Rows.Clear()
                gridKorDobaPripl.SetGridPosition(0)
            Else
                gridKorDobaPripl.SetGridPosition(GlobalLib.Nastavenia.KorDobaPriplTab.Rows.Count - 1)
            End If
        End If

        ' Runs on every path, including when no row was selected and nothing was removed.
        NastavTlacidlaBrowseKorDobaPripl()
    End Sub

    ''' <summary>
    ''' The one dlgColor is shared by all colour buttons. The chosen colour is kept only as the
    ''' label's BackColor, and Cancel leaves the previous colour in place.
    ''' </summary>
    Private Sub cmdFarbaIPpoz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFarbaIPpoz.Click
        If dlgColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then lblFarbaIPpozf.BackColor = dlgColor.Color

    End Sub

    Private Sub cmdFarbaIPpis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFarbaIPpis.Click
        If dlgColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then lblFarbaIPpisf.BackColor = dlgColor.Color

    End Sub
    ''' <summary>
    ''' The filter offers only interruption codes with PrichodAN = 0 and TypPrerus '1' or '2'. The
    ''' ByRef text, popis and focusTextBox are handed on, so VyberCDPreruseni can write them back to
    ''' the control's caller.
    ''' </summary>
    Private Sub ePrerusIP6_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusIP6.OnDataValidating
        Dim filter As String = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePrerusIP6, filter, text, popis, validate, focusTextBox)

    End Sub
    ''' <summary>
    ''' CheckedChanged fires both when this option becomes checked and when another option in its
    ''' group unchecks it. Both the time and day editors are therefore locked exactly while "none"
    ''' is selected.
    ''' </summary>
    Private Sub opAutZakOprPredZiadne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opAutZakOprPredZiadne.CheckedChanged
        If opAutZakOprPredZiadne.Checked = True Then
            eAutZakOprPredX1Cas.EnableEdit = False
            eAutZakOprPredX1Den.EnableEdit = False
        Else
            eAutZakOprPredX1Cas.EnableEdit = True
            eAutZakOprPredX1Den.EnableEdit = True
        End If

    End Sub
    Private Sub eAutPriradNulFondKod_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eAutPriradNulFondKod.OnDataValidating
        ' Builds a prefix LIKE filter on KodDoba and doubles single quotes so the input stays
        ' inside the string literal. For example, O'K gives KodDoba like 'O''K%'.
        Dim filt As String = "KodDoba like '" + Replace(text, "'", "''") + "%'"

        VyberZCiselnika(Me, Not validate, eAutPriradNulFondKod, "CalriTro.DobaOp", "WDSForm.frmDoby", "dsDoba", filt, "KodDoba", "", "", "", "KodDoba",
                        text, "", True, False, False, Nothing, "", True, False, "", "")
        ' After the lookup, whatever VyberZCiselnika left in the control's Caption and tbText is
        ' copied back, so the validating caller sees those values instead of its own input.
        popis = eAutPriradNulFondKod.Caption
        text = eAutPriradNulFondKod.tbText

    End Sub
    Private Sub cmdSprDirSablonyExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSprDirSablonyExcel.Click
        ' Cancel leaves the current folder text unchanged.
        If DirDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then eSprDirSablonyExcel.Text = DirDialog.SelectedPath

    End Sub
    Private Sub cmdMDIbcolor_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMDIbcolor.Click
        If dlgColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then lblMDIbcolor.BackColor = dlgColor.Color

    End Sub
    Private Sub Label145_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label145.Click

    End Sub
    Private Sub eSpecSv1CDPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSpecSv1CDPrer.OnDataValidating
        ' Narrower than the other interruption filters: it also requires CelodenneAN = 1.
        Dim filter As String = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(eSpecSv1CDPrer, filter, text, popis, validate, focusTextBox)

    End Sub
    Private Sub chkLDAP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLDAP.CheckedChanged
        ' The LDAP server field and its test button are usable only while LDAP is switched on.
        If chkLDAP.Checked = True Then
            eLDAP.Enabled = True
            cmdLDAP.Enabled = True
        Else
            eLDAP.Enabled = False
            cmdLDAP.Enabled = False
        End If

    End Sub
    Private Sub cmdLDAP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLDAP.Click
        ' The blank check trims, but the untrimmed eLDAP.Text is what the connection later
        ' receives.
        If Trim(eLDAP.Text) = "" Then
            MsgBox("Nastavte server LDAP", MsgBoxStyle.Exclamation)

            Exit Sub
        End If

        ' InputBox returns an empty string on Cancel, so cancelling the password prompt or leaving
        ' it empty stops before Bind.
        Dim userName As String = InputBox("Zadajte prihlasovacie meno do LDAP")
        Dim pswd As String = InputBox("Zadajte heslo do LDAP")

        ' Only the password is checked, so an empty user name still reaches Bind.
        If pswd = "" Then
            MsgBox("Nezadané heslo do LDAP", MsgBoxStyle.Exclamation)

            Exit Sub
        End If

        Try
            ' Creating the LdapConnection does not contact the server; the first network exchange
            ' is Bind. Using disposes the connection on success and on any exception.
            Using ldap As System.DirectoryServices.Protocols.LdapConnection = New System.DirectoryServices.Protocols.LdapConnection(eLDAP.Text)

            Dim credentials As Net.NetworkCredential = New System.Net.NetworkCredential(userName, pswd)
            ldap.Credential = credentials

            ' A rejected bind throws LdapException, so the success message appears only after the
            ' server accepted the credentials.
            ldap.Bind()

            MsgBox("Úspešné prihlásenie do LDAP")
            End Using

        Catch ex As System.DirectoryServices.Protocols.LdapException
            Dim msg As String = ex.Message
            ' The server's own error text is appended in parentheses. The "(1)" and "(2)" markers
            ' tell LDAP protocol errors apart from any other exception.
            If ex IsNot Nothing Then msg += "(" + ex.ServerErrorMessage + ")"

            MsgBox("Pri prihlásení do LDAP došlo k chybe (1): " + msg)
        Catch ex As Exception
            MsgBox("Pri prihlásení do LDAP došlo k chybe (2): " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same filter as ePrerusIP6: PrichodAN = 0 and TypPrerus '1' or '2'.
    ''' </summary>
    Private Sub ePruzNevyhPoPovPritZ_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePruzNevyhPoPovPritZ.OnDataValidating
        Dim filter As String = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePruzNevyhPoPovPritZ, filter, text, popis, validate, focusTextBox)

    End Sub
    ''' <summary>
    ''' The grid insert, edit and delete handlers from here on have empty bodies, so those grid
    ''' events run no form code.
    ''' </summary>
    Private Sub gridIntDoPrerus_OnOdstranit(ByRef obj As Object) Handles gridIntDoPrerus.OnOdstranit
    End Sub
    Private Sub gridIntDoPrerus_OnVlozit(ByRef obj As Object) Handles gridIntDoPrerus.OnVlozit
    End Sub
    Private Sub gridSumarPrerUzav_OnOdstranit(ByRef obj As Object) Handles gridSumarPrerUzav.OnOdstranit
    End Sub
    Private Sub gridSumarPrerUzav_OnVlozit(ByRef obj As Object) Handles gridSumarPrerUzav.OnVlozit
    End Sub
    Private Sub gridTlac2_OnOdstranit(ByRef obj As Object) Handles gridTlac2.OnOdstranit
    End Sub
    Private Sub gridTlac2_OnVlozit(ByRef obj As Object) Handles gridTlac2.OnVlozit
    End Sub
    Private Sub gridTlac1_OnOdstranit(ByRef obj As Object) Handles gridTlac1.OnOdstranit
    End Sub
    Private Sub gridTlac1_OnVlozit(ByRef obj As Object) Handles gridTlac1.OnVlozit
    End Sub
    Private Sub gridAthos_OnOdstranit(ByRef obj As Object) Handles gridAthos.OnOdstranit
    End Sub
    Private Sub gridAthos_OnOpravit(ByRef obj As Object) Handles gridAthos.OnOpravit
    End Sub
    Private Sub gridAthos_OnVlozit(ByRef obj As Object) Handles gridAthos.OnVlozit
    End Sub
    Private Sub gridNeexportPAM_OnOdstranit(ByRef obj As Object) Handles gridNeexportPAM.OnOdstranit
    End Sub
    Private Sub gridNeexportPAM_OnOpravit(ByRef obj As Object) Handles gridNeexportPAM.OnOpravit
    End Sub
    Private Sub gridNeexportPAM_OnVlozit(ByRef obj As Object) Handles gridNeexportPAM.OnVlozit
    End Sub
    Private Sub gridSpecPripl_OnOdstranit(ByRef obj As Object) Handles gridSpecPripl.OnOdstranit
    End Sub
    Private Sub gridSpecPripl_OnVlozit(ByRef obj As Object) Handles gridSpecPripl.OnVlozit
    End Sub
    ''' <summary>
    ''' Visual Basic lets two methods handle one event. This empty ByRef obj handler and the
    ''' parameterless one above both receive OnOdstranit, and only the other one removes rows.
    ''' </summary>
    Private Sub gridKorDobaPripl_OnOdstranit(ByRef obj As Object) Handles gridKorDobaPripl.OnOdstranit
    End Sub
    Private Sub gridKorDobaPripl_OnVlozit(ByRef obj As Object) Handles gridKorDobaPripl.OnVlozit
    End Sub
    Private Sub cmdTestMailSys_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTestMailSys.Click
        ' Each required field is checked in turn. MessageWDS gets code "100" and the field's label
        ' text, focus moves to the empty field, and the test stops.
        If Trim(eMailSysSMTP.Text) = "" Then
            MessageWDS("100", lblMailSysSMTP.Text, "", "")
            eMailSysSMTP.Focus()

            Exit Sub
        End If

        If Trim(eMailSysOdos.Text) = "" Then
            MessageWDS("100", lblMailSysOdos.Text, "", "")
            eMailSysOdos.Focus()

            Exit Sub
        End If

        Dim prij As String = InputBox("E-mail príjemcu:", "Skúšobné odoslanie e-mailu (globálne nastavenia)")

        ' An empty recipient, which is also what Cancel returns, stops the test. Answering No to
        ' the confirmation stops it too.
        If prij = "" Then
            MsgBox("Nezadaný e-mail príjemcu", MsgBoxStyle.Exclamation)

            Exit Sub
        Else
            If MsgBox("Chcete odoslať skúšobný e-mail na adresu '" + prij + "' ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim er As String = ""
        Dim over As String = ""
        Dim ussl As String = ""

        ' The flags are "1" when their box is checked and stay empty strings otherwise.
        If chkMailSysOver.Checked = True Then over = "1"
        If chkMailSysUseSSL.Checked = True Then ussl = "1"

        ' The web-mail option selects SendMail, anything else selects SendMail2. Both get
        ' identical arguments except the "(WM)" or "(NM)" tag in the test text, so the received
        ' mail shows which path sent it.
        If opMailSysTypWebMail.Checked = True Then
            If SendMail(eMailSysSMTP.Text, eMailSysOdos.Text, Trim(prij), "SVYDO", "Test globalne nastavenie (WM)", Nothing, er, over, eMailSysOverKonto.Text,
                    eMailSysOverPwd.Text, eMailSysPort.Text, ussl, "2") = True Then
                MsgBox("E-mail bol odoslaný.", MsgBoxStyle.Information)
            Else
                ' The er string handed to the send call is shown under the failure message.
                MsgBox("Pri odoslaní e-mailu došlo k chybe." + vbCrLf + vbCrLf + er, MsgBoxStyle.Information)
            End If
        Else
            If SendMail2(eMailSysSMTP.Text, eMailSysOdos.Text, Trim(prij), "SVYDO", "Test globalne nastavenie (NM)", Nothing, er, over, eMailSysOverKonto.Text,
                    eMailSysOverPwd.Text, eMailSysPort.Text, ussl, "2") = True Then
                MsgBox("E-mail bol odoslaný.", MsgBoxStyle.Information)
            Else
                MsgBox("Pri odoslaní e-mailu došlo k chybe." + vbCrLf + vbCrLf + er, MsgBoxStyle.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' An empty filter adds no restriction of its own before VyberCDPreruseni.
    ''' </summary>
    Private Sub eNotifPrerZiad_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eNotifPrerZiad.OnDataValidating
        Dim filter As String = ""

        VyberCDPreruseni(eNotifPrerZiad, filter, text, popis, validate, focusTextBox)

    End Sub
    ''' <summary>
    ''' Same as eNotifPrerZiad: no filter of its own.
    ''' </summary>
    Private Sub eNotifPrerSchval_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eNotifPrerSchval.OnDataValidating
        Dim filter As String = ""

        VyberCDPreruseni(eNotifPrerSchval, filter, text, popis, validate, focusTextBox)

    End Sub
    ''' <summary>
    ''' Performs the same field checks, recipient prompt and confirmation as cmdTestMailSys_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Trim(eMailSysSMTP.Text) = "" Then
            MessageWDS("100", lblMailSysSMTP.Text, "", "")
            eMailSysSMTP.Focus()

            Exit Sub
        End If

        If Trim(eMailSysOdos.Text) = "" Then
            MessageWDS("100", lblMailSysOdos.Text, "", "")
            eMailSysOdos.Focus()

            Exit Sub
        End If

        Dim prij As String = InputBox("E-mail príjemcu:", "Skúšobné odoslanie e-mailu (globálne nastavenia)")

        If prij = "" Then
            MsgBox("Nezadaný e-mail príjemcu", MsgBoxStyle.Exclamation)

            Exit Sub
        Else
            If MsgBox("Chcete odoslať skúšobný e-mail na adresu '" + prij + "' ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim er As String
        Dim over As String
        Dim ussl As String

        If chkMailSysOver.Checked = True Then over = "1"
        If chkMailSysUseSSL.Checked = True Then ussl = "1"

        ' Always goes through SendMail2, whatever mail type option is selected, and uses a test
        ' text without a WM or NM tag.
        If SendMail2(eMailSysSMTP.Text, eMailSysOdos.Text, Trim(prij), "SVYDO", "Test globalne nastavenie", Nothing, er, over, eMailSysOverKonto.Text,
                    eMailSysOverPwd.Text, eMailSysPort.Text, ussl, "2") = True Then
            MsgBox("E-mail bol odoslaný.", MsgBoxStyle.Information)
        Else
            MsgBox("Pri odoslaní e-mailu došlo k chybe." + vbCrLf + vbCrLf + er, MsgBoxStyle.Information)
        End If

    End Sub
End Class
