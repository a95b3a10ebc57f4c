' Collects the filter for an export: a month range, a required interruption code, and an optional
' employee, org unit or group restriction, all left in public fields once the user confirms. Init
' fills the year and month combo boxes and sets their defaults. The validating handlers resolve
' typed codes through shared lookup routines. The option-button handlers call NastavVolby, which
' enables one criterion and clears the other two. The confirm handler turns the choices into dates
' and a WHERE fragment. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports CalriTro.CGlobalLibrary
Imports ControlLib
Imports CalriTro
Imports CalriTro.CGlobalFiltre
Imports NorleRo.CGlobalFrm
Imports ControlLib.CGlobalContR


Public Class frmUzavExportFilter1
    Inherits AfrmOkZrusit

#Region "Premenne"
    ''' <summary>
    ''' Set only on confirmation, to the first day of the chosen start month.
    ''' </summary>
    Public ObdobieOd As Date
    ''' <summary>
    ''' Set only on confirmation, to the last day of the chosen end month.
    ''' </summary>
    Public ObdobieDo As Date
    ''' <summary>
    ''' The interruption code as typed, without trimming; confirmation is refused when it is blank.
    ''' </summary>
    Public Prerus As String

    ''' <summary>
    ''' Conditions on dsZamestnanec columns joined with AND; stays an empty string when no employee,
    ''' org or group is entered.
    ''' </summary>
    Public WhereZamOrgSkup As String
#End Region

#Region "Eventy"
#Region "Init"
    ''' <summary>
    ''' Each combo gets its own ArrayList because two WinForms combos bound to the same list share
    ''' one position, so picking a value in one would move the other.
    ''' </summary>
    Sub Init()
        Dim i As Integer
        Dim s As String
        'Roky do cbo
        Dim col1 As New ArrayList
        Dim col2 As ArrayList
        Dim col3 As ArrayList
        ' Years run from 2004 through four years past the current year.
        For i = 2004 To Date.Today.Year + 4
            s = i
            col1.Add(New CStringInt(s, i))
        Next
        cboRokOd.DataSource = col1
        cboRokOd.DisplayMember = "XString"
        cboRokOd.ValueMember = "XInt"

        col2 = New ArrayList
        For i = 2004 To Date.Today.Year + 4
            s = i
            col2.Add(New CStringInt(s, i))
        Next
        cboRokDo.DataSource = col2
        cboRokDo.DisplayMember = "XString"
        cboRokDo.ValueMember = "XInt"

        'Mesiace do cbo
        col2 = New ArrayList
        For i = 1 To 12
            ' Pads months to two characters: "0" & "7" gives "07", while "0" & "12" gives "012",
            ' and Right(…, 2) cuts it back to "12".
            s = Strings.Right("0" & CStr(i), 2)
            col2.Add(New CStringInt(s, i))
        Next
        cboMesiacOd.DataSource = col2
        cboMesiacOd.DisplayMember = "XString"
        cboMesiacOd.ValueMember = "XInt"

        col3 = New ArrayList
        For i = 1 To 12
            s = Strings.Right("0" & CStr(i), 2)
            col3.Add(New CStringInt(s, i))
        Next
        cboMesiacDo.DataSource = col3
        cboMesiacDo.DisplayMember = "XString"
        cboMesiacDo.ValueMember = "XInt"

        ' The default range runs from January of the current year to the current month;
        ' SelectedValue works here because ValueMember is already set to XInt.
        cboRokOd.SelectedValue = Date.Today.Year
        cboMesiacOd.SelectedValue = 1
        cboRokDo.SelectedValue = Date.Today.Year
        cboMesiacDo.SelectedValue = Date.Today.Month
    End Sub
#End Region

#Region "ePrerus_OnDataValidating"
    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, _
                             ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' Skips the lookup while the cancel button has focus, so leaving the form does not trigger
        ' a validation prompt.
        If Not cmdZrus.Focused Then
            Dim prer As Prerusenie = Nothing
            ' The picked Prerusenie object is not used afterwards; only the text returned through
            ' the ByRef parameter matters.
            VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, "", True, prer)
        End If
    End Sub
#End Region

#Region "frmUzavExportFilter1_OnPotvrdClick"
    Private Sub frmUzavExportFilter1_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Setting pokracuj to False keeps the dialog open and returns focus to the empty field.
        If Trim(ePrerus.tbText) = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            pokracuj = False
            ePrerus.TextBoxFocus()
            Exit Sub
        End If

        ObdobieOd = DateSerial(CInt(cboRokOd.SelectedValue), CInt(cboMesiacOd.SelectedValue), 1)
        ' The last day comes from DaysInMonth, so an end month of 02 gives day 29 in a leap year
        ' and 28 otherwise.
        ObdobieDo = DateSerial(CInt(cboRokDo.SelectedValue), CInt(cboMesiacDo.SelectedValue), Date.DaysInMonth(CInt(cboRokDo.SelectedValue), CInt(cboMesiacDo.SelectedValue)))

        Prerus = ePrerus.tbText
        '*** Zamestnanec, org, skupina
        Dim newWhere As String
        Dim w As String = ""
        If eZam.tbText <> "" Then
            newWhere = w
            ' Single quotes are doubled so the code fits inside an SQL string literal; each
            ' criterion extends w through newWhere with AND as the connector.
            VytvorWhere(newWhere, "dsZamestnanec.OsCislo", "=" & "'", Replace(eZam.tbText, "'", "''"), "'", False, "AND")
            w = newWhere
        End If

        If eKodOrg.tbText <> "" Then
            If Not chkOrgPod.cbChecked Then
                newWhere = w
                VytvorWhere(newWhere, "dsZamestnanec.KodOrg", "=" & "'", Replace(eKodOrg.tbText, "'", "''"), "'", False, "AND")
                w = newWhere
            Else
                newWhere = w
                ' With chkOrgPod checked, LIKE 'code%' also matches every org code that starts
                ' with the entered code; for example, 01 matches 01 and 0102.
                VytvorWhere(newWhere, "dsZamestnanec.KodOrg", "like '", Replace(eKodOrg.tbText, "'", "''"), "%'", False, "AND")
                w = newWhere
            End If
        End If

        If eKodSkup.tbText <> "" Then
            newWhere = w
            VytvorWhere(newWhere, "dsZamestnanec.KodSkup", "=" & "'", Replace(eKodSkup.tbText, "'", "''"), "'", False, "AND")
            w = newWhere
        End If
        WhereZamOrgSkup = w
    End Sub

#End Region

#Region "NazovStlpca"
    ''' <summary>
    ''' Maps a column name, compared in upper case, to a translated header that is returned through
    ''' NewS; unknown names pass through unchanged.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko a meno", "")
            Case "ORG" : NewS = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            Case "KODPRERUS" : NewS = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
            Case "PRERCAS" : NewS = Main.GlobalLib.PrelozTextSlovnik("Trvanie - čas", "")
            Case "PRERCISLO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Trvanie - des. číslo", "")
            Case Else : NewS = OldS
        End Select
    End Function
#End Region

#Region "eKodOrg_OnDataValidating"
    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, _
                              ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        If Not ButtonZrusit.Focused Then
            ' Org codes are looked up by exact match, unlike groups, which match by prefix.
            Dim where As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
            Dim org As New OrgStrukt
            VyberZCiselnika(Me, Not validate, eKodOrg, "CalriTro.OrgStruktOp", _
                            "WDSForm.frmOrgStrukt", "dsOrgStrukt", _
                            where, "KodOrg", "NazovOrg", "", "", _
                            "KodOrg", text, "", True, False, False, _
                             org, "", True, False, "", "")
            ' Replaces the typed text with the code of the record the picker returned.
            If Not org Is Nothing Then text = org.KodOrg
        End If
    End Sub
#End Region

#Region "eKodSkup_OnDataValidating"

    Private Sub eKodSkup_OnDataValidating(ByRef text As String, ByRef popis As String, _
                        ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodSkup.OnDataValidating
        If Not ButtonZrusit.Focused Then
            ' A prefix match lets a partial group code narrow the picker list.
            Dim where As String = "KodSkup like '" & Replace(text, "'", "''") & "%'"
            Dim skup As New Skupina
            ' Restricts the groups offered to those the current user's access rights allow.
            Dim p_Where_Prava As String = Main.GlobalLib.WherePrePristupNaSkup()

            VyberZCiselnika(Me, Not validate, eKodSkup, "CalriTro.SkupinaOp", _
                            "WDSForm.frmSkupiny", "dsSkupina", _
                            where, "KodSkup", "NazovSkup", "", "", _
                            "KodSkup", text, "", True, False, False, _
                             skup, p_Where_Prava, True, False, "", "")
            If Not skup Is Nothing Then text = skup.KodSkup
        End If
    End Sub

#End Region

#Region "eZam_OnDataValidating1"
    Private Sub eZam_OnDataValidating1(ByRef text As String, ByRef popis As String, _
                       ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating

        Dim readOnly_ As Boolean
        ' The employee picker opens read-only whenever the employee field is disabled.
        If Not eZam.EnableEdit Then
            readOnly_ = True
        Else
            readOnly_ = False
        End If
        Dim zam As Zamestnanec = Nothing
        VyberZam(Me, eZam, text, popis, validate, focusTextBox, readOnly_, False, zam, True, False, False)
    End Sub
#End Region

#Region "opZam_CheckedChanged"
    Private Sub opZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        ' mNastavTB is True while NastavVolby runs, so CheckedChanged events raised during it do
        ' not start a nested call.
        If Not mNastavTB Then NastavVolby()
    End Sub
#End Region

#Region "opOrg_CheckedChanged"
    Private Sub opOrg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        If Not mNastavTB Then NastavVolby()
    End Sub
#End Region

#Region "opSkup_CheckedChanged"
    Private Sub opSkup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opSkup.CheckedChanged
        If Not mNastavTB Then NastavVolby()
    End Sub
#End Region

#End Region

#Region "Procedury"
#Region "Premenne-Init"
    Private mNastavTB As Boolean
#End Region

#Region "NastavVolby"
    ''' <summary>
    ''' Leaves exactly one of the three criteria editable and shown in bold, and clears the fields
    ''' of the other two, so only the chosen criterion reaches the WHERE fragment.
    ''' </summary>
    Private Sub NastavVolby()
        mNastavTB = True
        If opZam.rbChecked Then 'Zamestnanec
            eZam.EnableEdit = True
            opZam.Font = New Font(opZam.Font, FontStyle.Bold)
            eKodOrg.EnableEdit = False
            eKodOrg.Clear()
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            chkOrgPod.EnableEdit = False
            chkOrgPod.cbChecked = False
            eKodSkup.EnableEdit = False
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
            eKodSkup.Clear()
        ElseIf opOrg.rbChecked Then 'Orgstrukt
            eZam.Clear()
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)

            eKodOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True
            opOrg.Font = New Font(opOrg.Font, FontStyle.Bold)
            ' When PPVedOS is "1" and the user's access right is 1, 2 or 3, the org code is
            ' prefilled with the logged-in employee's OrgClen.
            If Main.GlobalLib.Nastavenia.PPVedOS = "1" Then
                Dim pp As String = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                If pp = "1" OrElse pp = "2" OrElse pp = "3" Then
                    NacitajOrg(eKodOrg, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen, Nothing)
                End If
            End If
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
            eKodSkup.EnableEdit = False
            eKodSkup.Clear()
        ElseIf opSkup.rbChecked Then 'Skupina
            eZam.Clear()
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)

            eKodOrg.EnableEdit = False
            eKodOrg.Clear()
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            chkOrgPod.EnableEdit = False
            chkOrgPod.cbChecked = False

            eKodSkup.EnableEdit = True
            opSkup.Font = New Font(opSkup.Font, FontStyle.Bold)
            ' When PPVedOS is "0" and the access right is 1, 2 or 3, the group is prefilled with
            ' the logged-in employee's KodSkup instead.
            If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
                Dim pp As String = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                If pp = "1" OrElse pp = "2" OrElse pp = "3" Then
                    NacitajSkup(eKodSkup, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.KodSkup)
                End If
            End If
        End If
        ' Reset last so later option changes rerun the setup.
        mNastavTB = False
    End Sub
#End Region

#Region "frmUzavExportFilter1_OnZrusClick"
    Private Sub frmUzavExportFilter1_OnZrusClick() Handles Me.OnZrusClick
        ' Closes without filling the public fields, which keep their previous values.
        Me.Close()
    End Sub

#End Region

#End Region

End Class
