' A filter dialog for an export that collects a date range, an employee scope (all employees,
' chosen organisation units or chosen groups) with its comma-separated code list, and an optional
' work-activity code, and hands them to the caller through public fields. The caller sets
' PovinneObdobie, calls Init, then shows the form. The confirm handler validates the dates, copies
' the control values into the fields and sets DialogResult to OK. The org and group edit boxes
' route their validation events to VyberOrg and VyberSkup, which either append a code picked from
' a list or re-check typed codes against the database and remove duplicates.
Option Compare Text

Public Class frmUzavExportFilter7

    ''' <summary>
    ''' Records which scope option button was checked on confirm, so the caller knows how to read
    ''' ZoznamOrgSkup.
    ''' </summary>
    Public Enum eVolbaZam
        VsetciZam
        Org
        Skup
    End Enum

    Public DatumOd As Date
    Public DatumDo As Date
    Public VolbaZam As eVolbaZam
    ''' <summary>
    ''' Comma-separated org or group codes taken from the matching edit box, or an empty string when
    ''' all employees are chosen.
    ''' </summary>
    Public ZoznamOrgSkup As String
    ''' <summary>
    ''' SelectedValue of the activity combo, which is an empty string when the blank first entry is
    ''' selected.
    ''' </summary>
    Public KodPracCinn As String
    ''' <summary>
    ''' Must be set before Init, because Init bolds the period labels from it and the confirm
    ''' handler checks it again.
    ''' </summary>
    Public PovinneObdobie As Boolean

    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        If Main.GlobalLib.Nastavenia.DB_PracCinn Then
            lblPracCinn.Visible = True
            cboPracCinn.Visible = True
            cboPracCinn.Enabled = True

            ' The activity list is loaded only when the activity setting is on; otherwise the
            ' combo stays hidden and unbound.
            Dim pcOp As New CalriTro.PracCinnOp
            pcOp.Init(Main.GlobalLib.DBConnection, True, "", "", False)
            pcOp.LoadData()
            Dim pc As New CalriTro.PracCinn()
            pc.KodPracCinn = ""
            pc.NazovPracCinn = ""
            ' A blank entry at index 0 lets the user choose no activity, and its empty code then
            ' flows into KodPracCinn.
            pcOp.Data.Insert(0, pc)

            Me.cboPracCinn.DataSource = pcOp.Data
            Me.cboPracCinn.DisplayMember = "NazovPracCinn"
            Me.cboPracCinn.ValueMember = "KodPracCinn"
        End If

        If PovinneObdobie Then
            lblObdobie.Font = New Font(lblObdobie.Font, FontStyle.Bold)
            lblObdobieDo.Font = New Font(lblObdobieDo.Font, FontStyle.Bold)
        End If
    
    End Function

    Private Sub frmUzavExportFilter7_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False and exiting early leaves DialogResult unset and none of the public
    ''' fields changed.
    ''' </summary>
    Private Sub frmUzavExportFilter7_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        If PovinneObdobie Then
            ' Both missing-date checks show the same message with the period label text and move
            ' focus to the empty box.
            If eObdobieOd.DateValue = Nothing Then
                CMsgText.MessageWDS("100", lblObdobie.Text, "", "")
                eObdobieOd.Focus()
                pokracuj = False
                Exit Sub
            End If
            If eObdobieDo.DateValue = Nothing Then
                CMsgText.MessageWDS("100", lblObdobie.Text, "", "")
                eObdobieDo.Focus()
                pokracuj = False
                Exit Sub
            End If
        End If

        ' When the period is optional, empty date values are copied as they are.
        DatumOd = eObdobieOd.DateValue
        DatumDo = eObdobieDo.DateValue
        If opVsZam.Checked Then
            VolbaZam = eVolbaZam.VsetciZam
            ZoznamOrgSkup = ""
        ElseIf opOrg.Checked Then
            VolbaZam = eVolbaZam.Org
            ZoznamOrgSkup = eOrg.tbText
        Else
            VolbaZam = eVolbaZam.Skup
            ZoznamOrgSkup = eSkup.tbText
        End If

        KodPracCinn = Me.cboPracCinn.SelectedValue

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmUzavExportFilter7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmUzavExportFilter7.htm")
    End Sub

    ''' <summary>
    ''' An empty wherefrm means no extra filter is added to the group lookup.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        VyberSkup(eSkup, "", text, popis, validate, focusTextBox)
    End Sub

    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        VyberOrg(eOrg, "", text, popis, validate, focusTextBox)
    End Sub

    ''' <summary>
    ''' With validate False, a code chosen in the org picker is appended to the text. With validate
    ''' True, each comma-separated code typed in the box is looked up, and only lookups that leave a
    ''' non-Nothing object add their KodOrg. Either way, the result is deduplicated when more than
    ''' one code may be present.
    ''' </summary>
    Private Sub VyberOrg(ByRef Edit As ControlLib.netEditBox, ByVal wherefrm As String, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)

        Dim strWhere As String
        Dim nezadane As Boolean = False
        Dim val As Boolean
        Dim zoznam As String()
        Dim zoznam1 As String()
        Dim prac As String = ""
        Dim prejdene As Boolean = False

        ' When the box is not editable, the picker still opens, but the returned text is left
        ' untouched.
        If Edit.EnableEdit = False Then
            nezadane = True
        End If

        If validate = False Then
            'nezadal -vyberie
            Dim org As New CalriTro.OrgStrukt()
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, _
                                        "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrg", _
                                        "", "KodOrg", _
                                        "", "", "", "", "", "", _
                                        True, False, False, _
                                        org, wherefrm, False, False, _
                                        "", "")

            If nezadane = True Then
                Exit Sub
            End If

            If org IsNot Nothing Then
                If text = "" Then
                    text = org.KodOrg
                Else
                    text = text & "," & org.KodOrg
                    ' Appending to existing text can create a repeat, so the dedupe pass is
                    ' requested.
                    prejdene = True
                End If
            End If
        Else
            'validacia -uz su nieco zadane, skontroluje vsetky uz zadane zaznamy
            If Trim(Edit.tbText) = "" Then
                Exit Sub
            End If
            zoznam = Split(Edit.tbText, ",")
            If zoznam.Length > 0 Then
                Dim i As Integer
                If zoznam.Length > 1 Then
                    ' A single typed code cannot repeat, so the dedupe pass runs only when there
                    ' are two or more.
                    prejdene = True
                End If
                For i = 0 To zoznam.Length - 1
                    Dim org As New CalriTro.OrgStrukt()
                    ' strWhere stays Nothing when no filter is given, and it then concatenates as
                    ' an empty string.
                    If wherefrm <> "" Then
                        strWhere = " AND (" & wherefrm & ")"
                    End If
                    ' Single quotes are doubled so that a typed code stays inside the SQL string
                    ' literal.
                    CGlobalFrm.NacitanieZCiselnika(Nothing, _
                        "CalriTro.OrgStruktOp", "dsOrgStrukt", _
                        "KodOrg='" & Replace(Trim(zoznam(i)), "'", "''") & "' " & strWhere, _
                        org, "", "", "", "", "", False, "")
                    If Not org Is Nothing Then
                        If prac = "" Then
                            prac = org.KodOrg
                        Else
                            prac = prac & "," & org.KodOrg
                        End If
                    End If
                Next
                ' The typed text is replaced by the looked-up codes, so any code whose lookup
                ' gives Nothing disappears from the box.
                text = prac
            Else
                text = ""
                Exit Sub
            End If
        End If

        ' This dedupe keeps the first occurrence of each code. Because codes are compared trimmed
        ' and uppercased, " ab" and "AB" match, so "10, 20,10 " becomes "10,20".
        If prejdene Then
            zoznam = Split(text, ",")
            If zoznam.Length > 0 Then
                Dim j As Integer = zoznam.Length

                Dim i As Integer
                prac = ""
                For i = 0 To j - 1
                    ' The list of codes kept so far is rebuilt from prac on each pass and checked
                    ' before the current code is added.
                    zoznam1 = Split(prac, ",")
                    val = False
                    Dim z As Integer
                    For z = 0 To zoznam1.Length - 1
                        If Trim(zoznam(i)).ToUpper = Trim(zoznam1(z)).ToUpper Then
                            val = True
                            Exit For
                        End If
                    Next
                    If val = False Then
                        If prac = "" Then
                            prac = Trim(zoznam(i))
                        Else
                            prac = prac & "," & Trim(zoznam(i))
                        End If
                    End If
                Next


                text = prac
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as VyberOrg, but uses the group picker, the Skupina objects and the
    ''' KodSkup column.
    ''' </summary>
    Private Sub VyberSkup(ByRef Edit As ControlLib.netEditBox, ByVal wherefrm As String, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)

        Dim strWhere As String
        Dim nezadane As Boolean = False
        Dim val As Boolean
        Dim zoznam As String()
        Dim zoznam1 As String()
        Dim prac As String = ""
        Dim prejdene As Boolean = False

        ' When the box is not editable, the picker opens but its choice is discarded.
        If Edit.EnableEdit = False Then
            nezadane = True
        End If

        If validate = False Then
            'nezadal -vyberie
            Dim skup As New CalriTro.Skupina()
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, _
                                        "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", _
                                        "", "KodSkup", _
                                        "", "", "", "", "", "", _
                                        True, False, False, _
                                        skup, wherefrm, False, False, _
                                        "", "")
            If nezadane = True Then
                Exit Sub
            End If

            If Not skup Is Nothing Then
                If text = "" Then
                    text = skup.KodSkup
                Else
                    text = text & "," & skup.KodSkup
                    ' Appending to existing text can repeat a group code, so the dedupe pass is
                    ' requested.
                    prejdene = True
                End If
            End If
        Else
            'validacia -uz su nieco zadane, skontroluje vsetky uz zadane zaznamy
            If Trim(Edit.tbText) = "" Then
                Exit Sub
            End If
            zoznam = Split(Edit.tbText, ",")
            If zoznam.Length > 0 Then
                Dim i As Integer
                If zoznam.Length > 1 Then
                    prejdene = True
                End If
                For i = 0 To zoznam.Length - 1
                    Dim skup As New CalriTro.Skupina()
                    ' The optional filter is wrapped in parentheses so that any OR inside it stays
                    ' bound to the extra AND clause.
                    If wherefrm <> "" Then
                        strWhere = " AND (" & wherefrm & ")"
                    End If
                    ' Each trimmed code is quoted with its apostrophes doubled before it is
                    ' matched against KodSkup.
                    CGlobalFrm.NacitanieZCiselnika(Nothing, _
                        "CalriTro.SkupinaOp", "dsSkupina", _
                        "KodSkup='" & Replace(Trim(zoznam(i)), "'", "''") & "' " & strWhere, _
                        skup, "", "", "", "", "", False, "")
                    If Not skup Is Nothing Then
                        If prac = "" Then
                            prac = skup.KodSkup
                        Else
                            prac = prac & "," & skup.KodSkup
                        End If
                    End If
                Next
                ' Groups whose lookup gives Nothing are dropped, and the box text becomes the
                ' codes as the lookup returned them.
                text = prac
            Else
                text = ""
                Exit Sub
            End If
        End If

        ' As in VyberOrg, repeated group codes are removed case-insensitively after trimming, and
        ' the first occurrence is kept.
        If prejdene Then
            zoznam = Split(text, ",")
            If zoznam.Length > 0 Then
                Dim j As Integer = zoznam.Length

                Dim i As Integer
                prac = ""
                For i = 0 To j - 1
                    zoznam1 = Split(prac, ",")
                    val = False
                    Dim z As Integer
                    For z = 0 To zoznam1.Length - 1
                        If Trim(zoznam(i)).ToUpper = Trim(zoznam1(z)).ToUpper Then
                            val = True
                            Exit For
                        End If
                    Next
                    If val = False Then
                        If prac = "" Then
                            prac = Trim(zoznam(i))
                        Else
                            prac = prac & "," & Trim(zoznam(i))
                        End If
                    End If
                Next


                text = prac
            End If
        End If
    End Sub

End Class
