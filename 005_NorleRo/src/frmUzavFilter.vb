' Edits a period filter (from year/month to year/month) plus one choice of employee, organisation
' or group, and turns the confirmed choice into a SQL WHERE fragment. Init fills the year and
' month combos, then restores the last filter from Pamat, falling back to the logged-in user's
' rights and settings. NastavVolby keeps the three options mutually consistent, with mNastavTB
' guarding against re-entry. On confirm, the input is checked, copied into Pamat, and
' VytvorWhereFiltra builds WhereStringFilter from it. Init must run before confirmation so that
' Pamat is not Nothing. Option Compare Text makes the string tests on rights, settings and codes
' here case-insensitive.
Option Compare Text

Public Class frmUzavFilter
    Inherits AfrmOkZrusit
    ''' <summary>
    ''' Filter state carried across openings: read by Init to restore the form and overwritten field
    ''' by field on confirm.
    ''' </summary>
    Public Pamat As CalriTro.UzavFilter
    ''' <summary>
    ''' Result of the last successful confirm. It is reset to "" at the start of each build.
    ''' </summary>
    Public WhereStringFilter As String
    ''' <summary>
    ''' True only while NastavVolby runs, so CheckedChanged events raised by its own control changes
    ''' do not call it again.
    ''' </summary>
    Private mNastavTB As Boolean


#Region " Enum "
    Public Enum eTypObd
        mesiac = 0
        interval = 1
    End Enum

#End Region


    Public Sub Init()
        Dim i As Integer
        Dim txt As String

        Dim roky As New ArrayList
        ' Years run from 2004 to four years past the current one, so a current year Y gives
        ' Y-2004+5 entries. The value is the integer year and the display text is the same number.
        For i = 2004 To Date.Today.Year + 4
            txt = i
            roky.Add(New CStringInt(txt, i))
        Next i
        Me.cboRokOd.DataSource = roky
        Me.cboRokOd.DisplayMember = "XString"
        Me.cboRokOd.ValueMember = "XInt"

        Dim crokdo As New ArrayList
        For i = 2004 To Date.Today.Year + 4
            txt = i
            crokdo.Add(New CStringInt(txt, i))
        Next i
        Me.cboRokDo.DataSource = crokdo
        Me.cboRokDo.DisplayMember = "XString"
        Me.cboRokDo.ValueMember = "XInt"

        Dim cmesiacy As New ArrayList
        For i = 1 To 12
            ' Pads to two digits: 3 gives "03" and "03" shown, while 12 gives "012", cut to "12".
            txt = Strings.Right("0" & i, 2)
            cmesiacy.Add(New CStringInt(txt, i))
        Next i
        Me.cboMesiacOd.DataSource = cmesiacy
        Me.cboMesiacOd.DisplayMember = "XString"
        Me.cboMesiacOd.ValueMember = "XInt"

        Dim cmesiacydo As New ArrayList
        For i = 1 To 12
            txt = Strings.Right("0" & i, 2)
            cmesiacydo.Add(New CStringInt(txt, i))
        Next i
        Me.cboMesiacDo.DataSource = cmesiacydo
        Me.cboMesiacDo.DisplayMember = "XString"
        Me.cboMesiacDo.ValueMember = "XInt"

        ' Defaults cover January to the current month of this year. The Pamat branch below
        ' overrides them when a saved filter exists.
        Me.cboRokOd.SelectedValue = Date.Today.Year
        Me.cboMesiacOd.SelectedValue = 1

        Me.cboRokDo.SelectedValue = Date.Today.Year
        Me.cboMesiacDo.SelectedValue = Date.Today.Month

        If Pamat IsNot Nothing Then
            Me.cboMesiacOd.SelectedValue = Pamat.MesiacOd
            Me.cboRokOd.SelectedValue = Pamat.RokOd

            Me.cboMesiacDo.SelectedValue = Pamat.MesiacDo
            Me.cboRokDo.SelectedValue = Pamat.RokDo

            ' Rights "0" lock the form to the logged-in employee. Rights "1"–"3" pick organisation
            ' or group by the PPVedOS setting. Any other value changes no option here.
            Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "0"
                    Me.opZam.rbChecked = True
                    Me.eZam.tbText = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    CGlobalFrm.NacitajZam(Me.eZam, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
                    Me.opOrg.EnableEdit = False
                    Me.opSkup.EnableEdit = False
                Case "1", "2", "3"
                    If GlobalLib.Nastavenia.PPVedOS = "1" Then
                        Me.opSkup.EnableEdit = False
                        Me.opOrg.rbChecked = True
                        ' A saved organisation code wins over the user's own organisation, and the
                        ' subtree checkbox is restored only with it.
                        If Pamat.KodOrg <> "" Then
                            Me.eKodOrg.tbText = Pamat.KodOrg
                            If Pamat.PodrOrg Then Me.chkOrgPod.cbChecked = True
                        Else
                            Me.eKodOrg.tbText = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen
                        End If
                        CGlobalFrm.NacitajOrg(Me.eKodOrg, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen, Nothing)
                    Else
                        Me.opOrg.EnableEdit = False
                        Me.opSkup.rbChecked = True
                        If Pamat.KodSkup <> "" Then
                            Me.eKodSkup.tbText = Pamat.KodSkup
                        Else
                            Me.eKodSkup.tbText = GlobalLib.Nastavenia.NastaveniaPrihlasZam.KodSkup
                        End If
                        CGlobalFrm.NacitajSkup(Me.eKodSkup, Me.eKodSkup.tbText)
                    End If
            End Select
            ' The saved employee or organisation is reapplied only if its option is still editable
            ' after the rights-based setup above.
            If Pamat.OsCislo <> "" AndAlso Me.opZam.EnableEdit Then
                Me.opZam.rbChecked = True
                CGlobalFrm.NacitajZam(Me.eZam, Pamat.OsCislo, Nothing)
            End If
            If Pamat.KodOrg <> "" AndAlso Me.opOrg.EnableEdit Then
                Me.opOrg.rbChecked = True
                CGlobalFrm.NacitajOrg(Me.eKodOrg, Pamat.KodOrg, Nothing)
            End If

        Else
            ' A fresh instance lets the confirm handler write into Pamat without a null check.
            Pamat = New CalriTro.UzavFilter
        End If

    End Sub

    ''' <summary>
    ''' Builds the filter from the period and at most one code, with apostrophes doubled in every
    ''' code value.
    ''' </summary>
    Private Sub VytvorWhereFiltra(ByVal o As CalriTro.UzavFilter)
        Me.WhereStringFilter = ""
        Dim whereStr As String = ""
        ' Packs year and month into one comparable number: 2023/03 becomes 202303 and 2024/01
        ' becomes 202401. Because months stay below 100, comparing these numbers orders periods
        ' correctly across year boundaries.
        Dim od As Integer = o.RokOd * 100 + o.MesiacOd
        Dim Do_ As Integer = o.RokDo * 100 + o.MesiacDo
        CalriTro.CGlobalLibrary.VytvorWhere(whereStr, "((RokUzav * 100) + MesiacUzav ", ">=", od, ")", False, "AND")
        CalriTro.CGlobalLibrary.VytvorWhere(whereStr, "((RokUzav * 100) + MesiacUzav ", "<=", Do_, ")", False, "AND")
        ' The two period conditions are wrapped in parentheses before the code conditions are
        ' passed in with AND.
        whereStr = "(" & whereStr & ")"
        If Pamat.OsCislo <> "" Then
            CalriTro.CGlobalLibrary.VytvorWhere(whereStr, "z.OsCislo", "='", Replace(o.OsCislo, "'", "''"), "'", False, "AND")
        End If
        If Pamat.KodOrg <> "" Then
            If Not Pamat.PodrOrg Then
                CalriTro.CGlobalLibrary.VytvorWhere(whereStr, "z.KodOrg", "='", Replace(o.KodOrg, "'", "''"), "'", False, "AND")
            Else
                ' Subtree mode turns the exact match into a prefix match: code 12 matches 12, 120
                ' and 12A.
                CalriTro.CGlobalLibrary.VytvorWhere(whereStr, "z.KodOrg", "like '", Replace(o.KodOrg, "'", "''"), "%'", False, "AND")
            End If
        End If
        If Pamat.KodSkup <> "" Then
            CalriTro.CGlobalLibrary.VytvorWhere(whereStr, "z.KodSkup", "='", Replace(o.KodSkup, "'", "''"), "'", False, "AND")
        End If

        Me.WhereStringFilter = whereStr
    End Sub


    ''' <summary>
    ''' Sets pokracuj to False and exits at the first failed check. Nothing is written to Pamat
    ''' until every check passes.
    ''' </summary>
    Private Sub frmUzavFilter_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "1", "2", "3", "0"
                ' Only the field belonging to the active choice is required. Otherwise the PPVedOS
                ' setting decides whether the organisation or the group field is the one checked.
                If Me.opZam.Checked Then
                    If Me.eZam.tbText = "" Then
                        CMsgText.MessageWDS("100", Me.lblZam.Text, "", "")
                        If Me.eZam.EnableEdit Then
                            Me.eZam.TextBoxFocus()
                        End If
                        pokracuj = False
                        Exit Sub
                    End If
                ElseIf GlobalLib.Nastavenia.PPVedOS = "1" Then
                    If Me.eKodOrg.tbText = "" Then
                        CMsgText.MessageWDS("100", Me.lblOrg.Text, "", "")
                        If Me.eKodOrg.EnableEdit Then
                            Me.eKodOrg.TextBoxFocus()
                        End If
                        pokracuj = False
                        Exit Sub
                    End If
                Else
                    If Me.eKodSkup.tbText = "" Then
                        CMsgText.MessageWDS("100", Me.lblSkup.Text, "", "")
                        If Me.eKodSkup.EnableEdit Then
                            Me.eKodSkup.TextBoxFocus()
                        End If
                        pokracuj = False
                        Exit Sub
                    End If
                End If
        End Select
        ' Together with the next test, this rejects a start after the end. For example, 2024/05 to
        ' 2024/03 passes the year test but fails the month test, showing message 188.
        If Me.cboRokOd.SelectedValue > Me.cboRokDo.SelectedValue Then
            CMsgText.MessageWDS("188", "", "", "")
            pokracuj = False
            Exit Sub
        End If
        If Me.cboRokOd.SelectedValue = Me.cboRokDo.SelectedValue And Me.cboMesiacOd.SelectedValue > Me.cboMesiacDo.SelectedValue Then
            CMsgText.MessageWDS("188", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        Me.Pamat.MesiacOd = CInt(Me.cboMesiacOd.SelectedValue)
        Me.Pamat.RokOd = CInt(Me.cboRokOd.SelectedValue)

        Me.Pamat.MesiacDo = CInt(Me.cboMesiacDo.SelectedValue)
        Me.Pamat.RokDo = CInt(Me.cboRokDo.SelectedValue)

        ' All three codes are cleared first, so a code left in Pamat from an earlier confirm
        ' cannot reach the filter when another option is now chosen.
        Me.Pamat.OsCislo = ""
        Me.Pamat.KodOrg = ""
        Me.Pamat.KodSkup = ""
        If Me.opZam.rbChecked AndAlso Me.eZam.tbText <> "" Then
            Me.Pamat.OsCislo = Me.eZam.tbText
        End If

        If Me.opOrg.rbChecked AndAlso Me.eKodOrg.tbText <> "" Then
            Me.Pamat.KodOrg = Me.eKodOrg.tbText
            ' PodrOrg is only updated when an organisation is chosen. VytvorWhereFiltra reads it
            ' only when KodOrg is non-empty.
            If Me.chkOrgPod.cbChecked Then
                Me.Pamat.PodrOrg = True
            Else
                Me.Pamat.PodrOrg = False
            End If
        End If

        If Me.opSkup.rbChecked AndAlso Me.eKodSkup.tbText <> "" Then
            Me.Pamat.KodSkup = Me.eKodSkup.tbText
        End If

        VytvorWhereFiltra(Me.Pamat)

        pokracuj = True
    End Sub

    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        ' Skips the lookup when the cancel button has focus, so leaving the form does not start a
        ' code-list selection.
        If ButtonZrusit.Focused Then Exit Sub
        ' Exact code match with apostrophes doubled, so O'K is sent as 'O''K'.
        Dim whereOrg As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Dim stru As New CalriTro.OrgStrukt
        CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eKodOrg, _
                                               "CalriTro.OrgStruktOp", _
                                               "WDSForm.frmOrgStrukt", _
                                               "dsOrgStrukt", whereOrg, _
                                               "KodOrg", "NazovOrg", "", "", _
                                               "KodOrg", text, "", True, False, False, _
                                               stru, "", True, False, "", "")
        ' When the lookup leaves an object, the field text becomes its KodOrg, replacing what was
        ' typed.
        If stru IsNot Nothing Then
            text = stru.KodOrg
        End If
    End Sub

    Private Sub eKodSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodSkup.OnDataValidating
        If ButtonZrusit.Focused Then Exit Sub
        ' Unlike the organisation lookup, groups match by prefix. A further restriction from
        ' WherePrePristupNaSkup is passed in as well.
        Dim wherePS As String = "KodSkup like '" & Replace(text, "'", "''") & "%'"
        Dim skup As New CalriTro.Skupina
        Dim wherePrist As String = Main.GlobalLib.WherePrePristupNaSkup
        CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eKodSkup, _
                                               "CalriTro.SkupinaOp", _
                                               "WDSForm.frmSkupiny", _
                                               "dsSkupina", wherePS, _
                                               "KodSkup", "NazovSkup", "", "", _
                                               "KodSkup", text, "", True, False, False, _
                                               skup, wherePrist, True, False, "", "")
        If skup IsNot Nothing Then
            text = skup.KodSkup
        End If
    End Sub

    Private Sub eZam_OnDataValidating1(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating

        ' The employee lookup is told to run read-only whenever the field is not editable, for
        ' example under rights "0" or another active option.
        Dim readOnly_ As Boolean
        If Not Me.eZam.EnableEdit Then
            readOnly_ = True
        Else
            readOnly_ = False
        End If


        CGlobalFrm.VyberZam(Me, Me.eZam, text, popis, validate, focusTextBox, readOnly_, False, Nothing, True, False, False)


    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        ' All three option handlers share this guard and rebuild the field states only for changes
        ' not made by NastavVolby itself.
        If Not Me.mNastavTB Then
            NastavVolby()
        End If
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        If Not Me.mNastavTB Then
            NastavVolby()
        End If
    End Sub

    Private Sub opSkup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opSkup.CheckedChanged
        If Not Me.mNastavTB Then
            NastavVolby()
        End If
    End Sub

    ''' <summary>
    ''' Enables and bolds the active option's field, and disables, un-bolds and clears the other
    ''' two. The subtree checkbox is editable only with the organisation option, and is unticked
    ''' otherwise.
    ''' </summary>
    Private Sub NastavVolby()
        Me.mNastavTB = True
        If Me.opZam.rbChecked Then
            Me.eZam.EnableEdit = True
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, Drawing.FontStyle.Bold)

            Me.eKodOrg.EnableEdit = False
            Me.eKodOrg.Clear()
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, Drawing.FontStyle.Regular)
            Me.chkOrgPod.EnableEdit = False
            Me.chkOrgPod.cbChecked = False

            Me.eKodSkup.EnableEdit = False
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, Drawing.FontStyle.Regular)
            Me.eKodSkup.Clear()
        ElseIf Me.opOrg.rbChecked Then

            Me.eZam.Clear()
            Me.eZam.EnableEdit = False
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, Drawing.FontStyle.Regular)

            Me.eKodOrg.EnableEdit = True
            Me.chkOrgPod.EnableEdit = True
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, Drawing.FontStyle.Bold)
            ' Users with rights "1"–"3" get their own organisation reloaded when switching to
            ' organisation under PPVedOS "1". The group branch mirrors this for PPVedOS "0".
            If GlobalLib.Nastavenia.PPVedOS = "1" Then
                Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                    Case "1", "2", "3"
                        CGlobalFrm.NacitajOrg(Me.eKodOrg, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen, Nothing)
                End Select
            End If

            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, Drawing.FontStyle.Regular)
            Me.eKodSkup.EnableEdit = False
            Me.eKodSkup.Clear()

        ElseIf Me.opSkup.rbChecked Then
            Me.eZam.Clear()
            Me.eZam.EnableEdit = False
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, Drawing.FontStyle.Regular)

            Me.eKodOrg.EnableEdit = False
            Me.eKodOrg.Clear()
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, Drawing.FontStyle.Regular)
            Me.chkOrgPod.EnableEdit = False
            Me.chkOrgPod.cbChecked = False

            Me.eKodSkup.EnableEdit = True
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, Drawing.FontStyle.Bold)
            If GlobalLib.Nastavenia.PPVedOS = "0" Then
                Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                    Case "1", "2", "3"
                        CGlobalFrm.NacitajSkup(Me.eKodSkup, GlobalLib.Nastavenia.NastaveniaPrihlasZam.KodSkup)
                End Select


            End If


        End If

        ' Cleared only at the end, so every CheckedChanged raised inside this method is ignored.
        Me.mNastavTB = False
    End Sub
   
End Class
