' Collects an export period and an employee filter through an OK/Cancel dialog. Init fills the
' year and month combo boxes and sets default selections. The confirm handler then copies those
' selections, the chosen employee scope and the comma-separated code lists into public fields
' before returning OK. The three code edit boxes validate through one shared pattern: picking from
' a lookup dialog appends one code to the box text, while typed text is split on commas, each code
' is looked up under a filter, only codes yielding a record are kept, and repeats are removed
' ignoring case. Option Compare Text makes plain string equality in this file, such as tests
' against "", case-insensitive.
Option Compare Text

Imports CalriTro
Imports SelvelioCalc
Imports ControlLib

Public Class frmObdUzavExpA : Inherits AfrmOkZrusit

    ''' <summary>
    ''' Scope chosen by the radio buttons; it tells how to read ZoznamOrgSkup, which is empty for
    ''' VsetciZam and holds codes from eOrg for Org or from eSkup for Skup.
    ''' </summary>
    Public Enum eVolbaZam
        VsetciZam = 0
        Org = 1
        Skup = 2
    End Enum
    ''' <summary>
    ''' These keep their defaults until the confirm handler fills them, so they reflect the user's
    ''' choice only after the dialog closed with OK.
    ''' </summary>
    Public RokOd As Integer
    Public MesiacOd As Integer
    Public RokDo As Integer
    Public MesiacDo As Integer
    Public VolbaZam As eVolbaZam
    Public ZoznamOrgSkup As String
    ''' <summary>
    ''' Comma-separated interruption codes from ePrerus, stored whatever employee scope is chosen.
    ''' </summary>
    Public ZoznamPrerus As String

    ''' <summary>
    ''' Must run before the dialog is used, because the combo boxes have no data source and no
    ''' default selection until it does.
    ''' </summary>
    Public Function Init() As Boolean
        Dim pom As Integer
        Dim pomobd As String
        Dim s As String

        Call [Global].JazykovaVerzia(Me)

        'rozkladnice
        Dim Rokst As New ArrayList()
        Dim rm As Integer

        ' Offers six years: with current year Y the list runs from Y-4 to Y+1, so the current-year
        ' default set below is always present.
        For rm = System.DateTime.Today.Year - 4 To System.DateTime.Today.Year + 1
            pom = rm
            pomobd = CStr(pom)

            ' Each item shows its text and, through the DisplayMember and ValueMember settings,
            ' yields the integer as SelectedValue.
            Rokst.Add(New CStringInt(pomobd, pom))
        Next
        cboRokOd.DataSource = Rokst
        cboRokOd.DisplayMember = "XString"
        cboRokOd.ValueMember = "XInt"

        ' A separate list is built because binding one ArrayList to both year boxes would make
        ' them share a binding position and change together.
        Dim Rokst1 As New ArrayList()
        For rm = System.DateTime.Today.Year - 4 To System.DateTime.Today.Year + 1
            pom = rm
            pomobd = CStr(pom)

            Rokst1.Add(New CStringInt(pomobd, pom))
        Next
        cboRokDo.DataSource = Rokst1
        cboRokDo.DisplayMember = "XString"
        cboRokDo.ValueMember = "XInt"

        Dim cisloString As String

        Dim Mesiacst As New ArrayList()
        Dim t As Integer
        For t = 1 To 12
            pom = t
            ' Prefixing a zero and keeping the right two characters pads the month: 3 gives "03"
            ' and 12 gives "012", then "12".
            cisloString = "0" & t
            s = Microsoft.VisualBasic.Right(cisloString, 2)
            Mesiacst.Add(New CStringInt(s, pom))
        Next
        cboMesiacOd.DataSource = Mesiacst
        cboMesiacOd.DisplayMember = "XString"
        cboMesiacOd.ValueMember = "XInt"

        ' Separate list for the same reason as the second year list.
        Dim Mesiacst1 As New ArrayList()
        For t = 1 To 12
            pom = t
            cisloString = "0" & t
            s = Microsoft.VisualBasic.Right(cisloString, 2)
            Mesiacst1.Add(New CStringInt(s, pom))
        Next
        cboMesiacDo.DataSource = Mesiacst1
        cboMesiacDo.DisplayMember = "XString"
        cboMesiacDo.ValueMember = "XInt"

        ' Defaults cover the current year from January up to the current month; SelectedValue is
        ' matched against the XInt values.
        cboRokOd.SelectedValue = System.DateTime.Today.Year
        cboMesiacOd.SelectedValue = 1
        cboRokDo.SelectedValue = System.DateTime.Today.Year
        cboMesiacDo.SelectedValue = System.DateTime.Today.Month

    End Function

    ''' <summary>
    ''' Cancel leaves all public fields untouched.
    ''' </summary>
    Private Sub frmObdUzavExpA_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Combo values arrive as integers through ValueMember; pokracuj is left as the base class
    ''' passed it.
    ''' </summary>
    Private Sub frmObdUzavExpA_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        RokOd = cboRokOd.SelectedValue
        MesiacOd = cboMesiacOd.SelectedValue
        RokDo = cboRokDo.SelectedValue
        MesiacDo = cboMesiacDo.SelectedValue

        ' The buttons are tested in order, so when neither opVsZam nor opOrg is checked the group
        ' scope and eSkup are taken.
        If opVsZam.Checked = True Then
            VolbaZam = eVolbaZam.VsetciZam
            ZoznamOrgSkup = ""
        ElseIf opOrg.Checked = True Then
            VolbaZam = eVolbaZam.Org
            ZoznamOrgSkup = eOrg.tbText
        Else
            VolbaZam = eVolbaZam.Skup
            ZoznamOrgSkup = eSkup.tbText
        End If
        ZoznamPrerus = ePrerus.tbText

        Me.DialogResult = DialogResult.OK

    End Sub
    Private Sub frmObdUzavExpA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 opens the help topic for this dialog.
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Dim s As String

        s = "/pg/frmObdUzavExpA.htm"
        ' Shows the topic at this path inside the help file named by [Global].AppHelpPath.
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, s)
    End Sub
    ''' <summary>
    ''' Limits both picking and typed validation to interruption records with PrichodAN = 0 and
    ''' TypPrerus '1' or '2'; the helper appends this inside parentheses after the code match.
    ''' </summary>
    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        Dim wherefrm As String

        wherefrm = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberCDPreruseni(ePrerus, wherefrm, text, popis, validate, focusTextBox)
    End Sub
    ''' <summary>
    ''' Groups are handled with no extra filter, so the empty wherefrm adds no condition.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        VyberSkup(eSkup, "", text, popis, validate, focusTextBox)
    End Sub
    ''' <summary>
    ''' Organisation units are likewise handled with no extra filter.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        VyberOrg(eOrg, "", text, popis, validate, focusTextBox)
    End Sub
    ''' <summary>
    ''' validate False means a pick through the lookup dialog; True means checking the typed text.
    ''' On return, text holds the resulting comma-separated code list.
    ''' </summary>
    Private Sub VyberCDPreruseni(ByRef Edit As netEditBox, ByVal wherefrm As String, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        Dim pPodm As String
        Dim bViacHodnot As Boolean
        Dim iIndex, iIndex2 As Integer
        Dim arrTemp() As String
        Dim arrTemp2() As String
        Dim KodPrerus As String
        Dim Prerusenie As Prerusenie
        Dim bFound As Boolean

        KodPrerus = ""
        bViacHodnot = False
        If validate = False Then
            Prerusenie = New Prerusenie
            ' Opens the interruption lookup filtered by wherefrm, with Prerusenie passed in to
            ' take the chosen record.
            Call CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.PrerusenieOp", "WDSForm.frmPrerusenia", "dsPrerusenie", _
                                 "", "KodPrerus", "", "", "", "", "", "", _
                                  True, False, False, Prerusenie, wherefrm, False, False, "", "")

            If Not Prerusenie Is Nothing Then
                ' An empty box takes the code alone; otherwise the code is appended and the list
                ' is flagged for the duplicate pass, so picking a code already present leaves it
                ' there once.
                If text = "" Then
                    text = Prerusenie.KodPrerus
                Else
                    'zoznam pokial je viac hodnot
                    text = text & "," & Prerusenie.KodPrerus
                    bViacHodnot = True
                End If
            End If
        Else
            'vyber podla zoznamov
            arrTemp = Split(Edit.tbText, ",")
            ' Reads the edit box text rather than the text parameter; more than one entry flags
            ' the list for the duplicate pass.
            If arrTemp.Length > 0 Then
                'POKIAL JE LEN 1 HODNOTA
                If arrTemp.Length > 1 Then
                    bViacHodnot = True
                End If

                For iIndex = 0 To arrTemp.Length - 1
                    Prerusenie = New Prerusenie

                    ' With no filter pPodm stays Nothing, and concatenating Nothing adds no text
                    ' to the condition.
                    If wherefrm <> "" Then
                        pPodm = " AND (" & wherefrm & ")"
                    End If

                    ' Each entry is trimmed and its apostrophes doubled so it stays inside the
                    ' quoted literal: O'K becomes 'O''K'. The filter then follows the key match.
                    Call CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(Trim(arrTemp(iIndex)), "'", "''") & "' " & pPodm, _
                                                    Prerusenie, "", "", "", "", "", False, "")

                    ' The list is rebuilt from loaded records, so an entry whose lookup leaves
                    ' Prerusenie as Nothing drops out of the result.
                    If Not Prerusenie Is Nothing Then
                        If KodPrerus = "" Then
                            KodPrerus = Prerusenie.KodPrerus
                        Else
                            KodPrerus = KodPrerus & "," & Prerusenie.KodPrerus
                        End If
                    End If
                Next

                ' text now holds only the accepted codes, in input order.
                text = KodPrerus
            Else
                text = ""
                Exit Sub
            End If
        End If

        If bViacHodnot = True Then
            arrTemp = Split(text, ",")
            If arrTemp.Length > 0 Then
                'POZRIEM CI TO SPUSTI IBA RAZ AK JE VIAC HODNOT
                'MESI CYKLIT PO CELY POCET
                Dim pomTemp As Integer
                ' Trace: "A, b ,a" splits into "A", " b ", "a"; "A" is kept, "b" is kept after
                ' trimming, and "a" matches "A" ignoring case and is skipped, giving "A,b".
                pomTemp = arrTemp.Length

                KodPrerus = ""
                For iIndex = 0 To pomTemp - 1
                    ' The kept list is split again on every pass so each entry is compared with
                    ' all codes kept so far; on the first pass splitting "" gives one empty
                    ' element, so a leading empty entry counts as already present.
                    arrTemp2 = Split(KodPrerus, ",")

                    bFound = False
                    For iIndex2 = 0 To arrTemp2.Length - 1
                        'ak naslo vypytovany znak tak dalej vyskakuje
                        If Trim(arrTemp(iIndex)).ToUpper = Trim(arrTemp2(iIndex2)).ToUpper Then
                            bFound = True
                            Exit For
                        End If
                    Next

                    If bFound = False Then
                        If KodPrerus = "" Then
                            KodPrerus = Trim(arrTemp(iIndex))
                        Else
                            KodPrerus = KodPrerus & "," & Trim(arrTemp(iIndex))
                        End If
                    End If
                Next
                ' Replaces text with the trimmed list, free of repeats.
                text = KodPrerus
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as VyberCDPreruseni for organisation units, with two additions: when eOrg is not
    ''' editable the picked code is not merged into text, and a blank box ends validation at once.
    ''' </summary>
    Private Sub VyberOrg(ByRef Edit As netEditBox, ByVal wherefrm As String, ByRef text As String, ByRef popis As String, _
                            ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        Dim pPodm As String
        Dim bezEditacie As Boolean = False
        If Edit.EnableEdit = False Then
            bezEditacie = True
        End If
        Dim bViacHodnot As Boolean
        Dim iIndex, iIndex2 As Integer
        Dim arrTemp() As String
        Dim arrTemp2() As String
        Dim KodOrg As String
        Dim OrgStrukt As OrgStrukt
        Dim bFound As Boolean

        KodOrg = ""
        bViacHodnot = False
        If validate = False Then
            OrgStrukt = New OrgStrukt
            Call CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrg", "", _
                                     "KodOrg", "", "", "", "", "", "", _
                                      True, False, False, OrgStrukt, wherefrm, False, False, "", "")

            ' Leaves text as passed in, so whatever VyberZCiselnika did with Edit is the only
            ' effect of the pick.
            If bezEditacie = True Then Exit Sub

            If Not OrgStrukt Is Nothing Then
                If text = "" Then
                    text = OrgStrukt.KodOrg
                Else
                    'zoznam pokial je viac hodnot
                    text = text & "," & OrgStrukt.KodOrg
                    bViacHodnot = True
                End If
            End If
        Else
            'vyber podla zoznamov
            If Trim(Edit.tbText) = "" Then
                ' Blank input skips all lookups and leaves text unchanged.
                Exit Sub
            End If
            arrTemp = Split(Edit.tbText, ",")
            If arrTemp.Length > 0 Then
                'POKIAL JE LEN 1 HODNOTA
                If arrTemp.Length > 1 Then
                    bViacHodnot = True
                End If

                For iIndex = 0 To arrTemp.Length - 1
                    OrgStrukt = New OrgStrukt

                    If wherefrm <> "" Then
                        pPodm = " AND (" & wherefrm & ")"
                    End If

                    ' Uses the same apostrophe doubling and filter suffix as the interruption
                    ' lookup, loading through dsOrgStrukt.
                    Call CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" & Replace(Trim(arrTemp(iIndex)), "'", "''") & "' " & pPodm, _
                                                    OrgStrukt, "", "", "", "", "", False, "")

                    If Not OrgStrukt Is Nothing Then
                        If KodOrg = "" Then
                            KodOrg = OrgStrukt.KodOrg
                        Else
                            KodOrg = KodOrg & "," & OrgStrukt.KodOrg
                        End If
                    End If
                Next

                ' Only codes whose lookup produced a record remain.
                text = KodOrg
            Else
                text = ""
                Exit Sub
            End If
        End If

        If bViacHodnot = True Then
            arrTemp = Split(text, ",")
            If arrTemp.Length > 0 Then
                'POZRIEM CI TO SPUSTI IBA RAZ AK JE VIAC HODNOT
                'MESI CYKLIT PO CELY POCET
                Dim pomTemp As Integer
                pomTemp = arrTemp.Length

                KodOrg = ""
                ' Keeps the first occurrence of each code, compared trimmed and ignoring case, as
                ' traced in VyberCDPreruseni.
                For iIndex = 0 To pomTemp - 1
                    arrTemp2 = Split(KodOrg, ",")

                    bFound = False
                    For iIndex2 = 0 To arrTemp2.Length - 1
                        'ak naslo vypytovany znak tak dalej vyskakuje
                        If Trim(arrTemp(iIndex)).ToUpper = Trim(arrTemp2(iIndex2)).ToUpper Then
                            bFound = True
                            Exit For
                        End If
                    Next

                    If bFound = False Then
                        If KodOrg = "" Then
                            KodOrg = Trim(arrTemp(iIndex))
                        Else
                            KodOrg = KodOrg & "," & Trim(arrTemp(iIndex))
                        End If
                    End If
                Next
                text = KodOrg
            End If
        End If
    End Sub
    ''' <summary>
    ''' Group version of the same flow, including the non-editable and blank-input early exits of
    ''' VyberOrg.
    ''' </summary>
    Private Sub VyberSkup(ByRef Edit As netEditBox, ByVal wherefrm As String, ByRef text As String, ByRef popis As String, _
                           ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        Dim pPodm As String
        Dim bezEditacie As Boolean = False
        If Edit.EnableEdit = False Then
            bezEditacie = True
        End If
        Dim bViacHodnot As Boolean
        Dim iIndex, iIndex2 As Integer
        Dim arrTemp() As String
        Dim arrTemp2() As String
        Dim KodSkup As String
        Dim Skupina As Skupina
        Dim bFound As Boolean

        KodSkup = ""
        bViacHodnot = False
        If validate = False Then
            Skupina = New Skupina
            Call CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", "", _
                                     "KodSkup", "", "", "", "", "", "", _
                                      True, False, False, Skupina, wherefrm, False, False, "", "")

            ' A non-editable eSkup keeps its text unchanged after the dialog.
            If bezEditacie = True Then Exit Sub

            If Not Skupina Is Nothing Then
                If text = "" Then
                    text = Skupina.KodSkup
                Else
                    'zoznam pokial je viac hodnot
                    text = text & "," & Skupina.KodSkup
                    bViacHodnot = True
                End If
            End If
        Else
            'vyber podla zoznamov
            If Trim(Edit.tbText) = "" Then
                ' Blank input skips all lookups and leaves text unchanged.
                Exit Sub
            End If
            arrTemp = Split(Edit.tbText, ",")
            If arrTemp.Length > 0 Then
                'POKIAL JE LEN 1 HODNOTA
                If arrTemp.Length > 1 Then
                    bViacHodnot = True
                End If

                For iIndex = 0 To arrTemp.Length - 1
                    Skupina = New Skupina

                    If wherefrm <> "" Then
                        pPodm = " AND (" & wherefrm & ")"
                    End If

                    ' Each trimmed group code is matched with apostrophes doubled, plus the
                    ' optional filter.
                    Call CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.SkupinaOp", "dsSkupina", "KodSkup='" & Replace(Trim(arrTemp(iIndex)), "'", "''") & "' " & pPodm, _
                                                    Skupina, "", "", "", "", "", False, "")

                    If Not Skupina Is Nothing Then
                        If KodSkup = "" Then
                            KodSkup = Skupina.KodSkup
                        Else
                            KodSkup = KodSkup & "," & Skupina.KodSkup
                        End If
                    End If
                Next

                ' Only codes whose lookup produced a record remain.
                text = KodSkup
            Else
                text = ""
                Exit Sub
            End If
        End If

        If bViacHodnot = True Then
            arrTemp = Split(text, ",")
            If arrTemp.Length > 0 Then
                'POZRIEM CI TO SPUSTI IBA RAZ AK JE VIAC HODNOT
                'MESI CYKLIT PO CELY POCET
                Dim pomTemp As Integer
                pomTemp = arrTemp.Length

                KodSkup = ""
                ' Keeps the first occurrence of each code, compared trimmed and ignoring case.
                For iIndex = 0 To pomTemp - 1
                    arrTemp2 = Split(KodSkup, ",")

                    bFound = False
                    For iIndex2 = 0 To arrTemp2.Length - 1
                        'ak naslo vypytovany znak tak dalej vyskakuje
                        If Trim(arrTemp(iIndex)).ToUpper = Trim(arrTemp2(iIndex2)).ToUpper Then
                            bFound = True
                            Exit For
                        End If
                    Next

                    If bFound = False Then
                        If KodSkup = "" Then
                            KodSkup = Trim(arrTemp(iIndex))
                        Else
                            KodSkup = KodSkup & "," & Trim(arrTemp(iIndex))
                        End If
                    End If
                Next
                ' Replaces text with the list free of repeats.
                text = KodSkup
            End If
        End If
    End Sub

End Class
