' Collects employee filter criteria, restores them from a remembered filter object and turns them
' into an SQL WHERE condition. The caller sets Pamat and prefixTable, then calls Init, which fills
' the combo boxes and tooltips and copies Pamat into the controls. On confirm, the handler copies
' the controls back into Pamat and passes it to VytvorWhereFiltra, which rebuilds
' WhereStringFilter for the caller to read. Option Compare Text makes the string comparisons and
' Select Case tests in the file case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmZamestnanciFilter
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' The remembered filter. Init reads it into the controls, or creates an empty one when it is
    ''' Nothing. The confirm handler overwrites it from the controls.
    ''' </summary>
    Public Pamat As ZamestnanecFilter
    ''' <summary>
    ''' Output of VytvorWhereFiltra. It is reset to empty on each call, so it holds only the
    ''' conditions of the last confirmed filter.
    ''' </summary>
    Public WhereStringFilter As String
    ''' <summary>
    ''' Prefixed to the column names in VytvorWhereFiltra. It must be set before Init, which adds
    ''' the trailing dot.
    ''' </summary>
    Public prefixTable As String = ""

    'for Tooltips
    Private mTTemul1 As String
    ''' <summary>
    ''' Together with mTTemul1, these hold the tooltip texts for the Z1, Z2 and Z3 emulator choices.
    ''' They are built in Init and shown by cboEmulator_SelectedValueChanged.
    ''' </summary>
    Private mTTemul2 As String
    Private mTTemul3 As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Sub Init()

        ' Ensures the prefix ends with a dot, so "z" becomes "z." and a column becomes
        ' "z.OsCislo". An empty prefix stays empty, which leaves the names unqualified.
        If prefixTable <> "" Then
            If Strings.Right(prefixTable, 1) <> "." Then
                prefixTable = prefixTable & "."
            End If
        End If


        ' The work-activity combo is bound only when this setting is on. The confirm handler and
        ' VytvorWhereFiltra check the same setting before touching its value.
        If GlobalLib.Nastavenia.DB_PracCinn Then
            lblPracCinn.Visible = True
            cboPracCinn.Visible = True
            cboPracCinn.Enabled = True

            Dim op As New PracCinnOp
            op.Init(GlobalLib.DBConnection, True, "", "", False)
            op.LoadData()

            ' A blank entry at index 0 lets the user choose no activity. Its empty code makes
            ' VytvorWhereFiltra skip the activity condition.
            Dim obj As New PracCinn
            obj.KodPracCinn = ""
            obj.NazovPracCinn = ""
            op.Data.Insert(0, obj)

            cboPracCinn.DataSource = op.Data
            cboPracCinn.DisplayMember = "NazovPracCinn"
            cboPracCinn.ValueMember = "KodPracCinn"
        End If

        ' Emulator choices pair a code with a caption. The empty first entry means no emulator
        ' condition, and the chosen code is later compared with a field taken from Zaradenie.
        Dim l As New ArrayList

        l.Add(New CKodText("", ""))
        l.Add(New CKodText("0", "Povolený"))
        l.Add(New CKodText("A", "Zakázaný"))
        l.Add(New CKodText("C", "Len príchod"))
        l.Add(New CKodText("D", "Len odchod"))
        l.Add(New CKodText("B", "Len príchod a odchod"))
        l.Add(New CKodText("E", "Okrem príchodu a odchodu"))
        l.Add(New CKodText("Z1", "Zoznam prerušení č.1"))
        l.Add(New CKodText("Z2", "Zoznam prerušení č.2"))
        l.Add(New CKodText("Z3", "Zoznam prerušení č.3"))

        ' The tooltips are built before the combo is bound, because binding can raise
        ' SelectedValueChanged, and that handler reads these fields.
        NaplnTooltipEmulator(GlobalLib.Nastavenia.EmulatorZoznam1, mTTemul1)
        NaplnTooltipEmulator(GlobalLib.Nastavenia.EmulatorZoznam2, mTTemul2)
        NaplnTooltipEmulator(GlobalLib.Nastavenia.EmulatorZoznam3, mTTemul3)

        cboEmulator.DataSource = l
        cboEmulator.DisplayMember = "Text"
        cboEmulator.ValueMember = "Kod"

        If Not Pamat Is Nothing Then

            eOsCislo.tbText = Pamat.OsCislo
            ePriezv.tbText = Pamat.Priezvisko
            eKodSkup.tbText = Pamat.KodSkup
            eKodOrg.tbText = Pamat.KodOrg
            eCisloKartyZam.tbText = Pamat.CisloKartyZam

            ' Tri-state mapping of the Ano/Nie checkbox pair. "0" checks only Ano, "1" checks only
            ' Nie, and "2" or an empty value checks both, meaning no restriction. Any other value
            ' leaves the designer state.
            If Pamat.Aktivny = "2" Or Pamat.Aktivny = "" Then
                chkStavAno.Checked = True
                chkStavNie.Checked = True
            ElseIf Pamat.Aktivny = "0" Then
                chkStavAno.Checked = True
                chkStavNie.Checked = False
            ElseIf Pamat.Aktivny = "1" Then
                chkStavAno.Checked = False
                chkStavNie.Checked = True
            End If

            If Pamat.Nadcas = "2" Or Pamat.Nadcas = "" Then
                chkNadcasAno.Checked = True
                chkNadcasNie.Checked = True
            ElseIf Pamat.Nadcas = "0" Then
                chkNadcasAno.Checked = True
                chkNadcasNie.Checked = False
            ElseIf Pamat.Nadcas = "1" Then
                chkNadcasAno.Checked = False
                chkNadcasNie.Checked = True
            End If

            If Pamat.Karta = "2" Or Pamat.Karta = "" Then
                chkKartaAno.Checked = True
                chkKartaNie.Checked = True
            ElseIf Pamat.Karta = "0" Then
                chkKartaAno.Checked = True
                chkKartaNie.Checked = False
            ElseIf Pamat.Karta = "1" Then
                chkKartaAno.Checked = False
                chkKartaNie.Checked = True
            End If

            ' These flags only switch their checkbox on. A value other than "1" leaves the
            ' checkbox in its designer state.
            If Pamat.Veduci = "1" Then
                chkVeduci.Checked = True
            End If

            If Pamat.BezKalendara = "1" Then
                chkBezKalendara.Checked = True
            End If

            If GlobalLib.Nastavenia.DB_PracCinn Then
                ' An empty code leaves the blank item selected.
                If Pamat.KodPracCinn <> "" Then
                    cboPracCinn.SelectedValue = Pamat.KodPracCinn
                End If
            End If

            If Pamat.SDatumVystupu = "1" Then
                chkDatumVystup.Checked = True
            End If

            eKal.tbText = Pamat.KodKal

            cboEmulator.SelectedValue = Pamat.TypEmul

            ' The password group is usable only when the logged-in employee's access right is "4".
            ' Codes BH, OC and CK each check the option and one radio button, and other codes
            ' leave them untouched.
            gbHeslo.Enabled = False
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                gbHeslo.Enabled = True

                If Pamat.Heslo <> "" Then
                    Select Case Pamat.Heslo
                        Case "BH"
                            chkHeslo.Checked = True
                            opHesloBezHesla.Checked = True
                        Case "OC"
                            chkHeslo.Checked = True
                            opHesloOC.Checked = True
                        Case "CK"
                            chkHeslo.Checked = True
                            opHesloCK.Checked = True
                    End Select
                End If

            End If

        Else
            ' Gives the confirm handler an object to fill when the caller supplied none.
            Pamat = New ZamestnanecFilter
        End If

    End Sub

    Private Sub cboEmulator_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmulator.SelectedValueChanged

        ' The tooltip is cleared first, so any entry other than Z1 to Z3 shows no tooltip. TypeOf
        ' is False for Nothing, which also leaves the tooltip empty when nothing is selected.
        ToolTipEmulator.SetToolTip(cboEmulator, "")

        If TypeOf cboEmulator.SelectedValue Is String Then
            Dim tt As String = CType(cboEmulator.SelectedValue, String)
            Select Case tt
                Case "Z1"
                    ToolTipEmulator.SetToolTip(cboEmulator, mTTemul1)
                Case "Z2"
                    ToolTipEmulator.SetToolTip(cboEmulator, mTTemul2)
                Case "Z3"
                    ToolTipEmulator.SetToolTip(cboEmulator, mTTemul3)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds the tooltip text for one list setting and accumulates it into tt. A leading "#,"
    ''' marks an exclusion list and is stripped. The rest goes to VratWhereIn over KodPrerus, and
    ''' the names of the matching interruption records are appended two-space indented, one per
    ''' line. For example, "#,A,B" yields "Povolené všetky okrem: ", a line break, then the names of
    ''' the records selected by the clause built from "A,B".
    ''' </summary>
    Private Sub NaplnTooltipEmulator(ByVal n As String, ByRef tt As String)

        Dim loztext As String
        If Mid(n, 1, 2) = "#," Then
            loztext = "Povolené všetky okrem: "
            n = Mid(n, 3)
        Else
            loztext = "Povolené: "
        End If

        Dim w As String
        w = CGlobalLibrary.VratWhereIn(n, "KodPrerus", True)

        Dim op As New PrerusenieOp
        op.Init(GlobalLib.DBConnection, False, "", "", False)
        op.WhereString = w
        op.LoadData()
        For Each dr As DataRow In op.cisDataTable.Rows
            ' Adds a line break only between names, so the list gets no leading empty line.
            If tt <> "" Then
                tt = tt & vbCrLf
            End If
            tt = tt & "  " & dr("NazovPrerus")
        Next

        ' The header is prepended after the loop, so it sits above the names.
        tt = loztext & vbCrLf & tt

    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a '...' SQL literal, e.g. O'Neil becomes
    ''' O''Neil. Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function ZdvojApostrof(ByVal s As String) As String
        If s Is Nothing Then Return s
        Return s.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Each VytvorWhere call receives the running WhereStringFilter, a prefixed column, an
    ''' operator, the value and a closing text, with AND as the connector. Values placed inside
    ''' quotes pass through ZdvojApostrof first.
    ''' </summary>
    Public Sub VytvorWhereFiltra(ByVal o As ZamestnanecFilter)

        WhereStringFilter = ""

        CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "OsCislo", "='", ZdvojApostrof(o.OsCislo), "'", False, "AND")
        ' A trailing % gives a prefix match, so "Nov" produces like'Nov%'.
        CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "Priezvisko", "like'", ZdvojApostrof(o.Priezvisko), "%'", False, "AND")
        CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "KodSkup", "='", ZdvojApostrof(o.KodSkup), "'", False, "AND")
        CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "KodOrg", "like'", ZdvojApostrof(o.KodOrg), "%'", False, "AND")
        CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "CisloKartyZam", " like '", ZdvojApostrof(o.CisloKartyZam), "'", False, "AND")
        ' The codes are inverted against the column: "0" (only Ano checked) requires AktivnyAN =
        ' 1, "1" requires 0, and "2" adds nothing. Nadcas below works the same way.
        If o.Aktivny = "0" Then
            CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "AktivnyAN", "=", "1", "", False, "AND")
        ElseIf o.Aktivny = "1" Then
            CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "AktivnyAN", "=", "0", "", False, "AND")
        End If
        If o.Nadcas = "0" Then
            CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "SledNadcasAN", "=", "1", "", False, "AND")
        ElseIf o.Nadcas = "1" Then
            CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "SledNadcasAN", "=", "0", "", False, "AND")
        End If

        ' "Has a card" needs two conditions, not null and not empty. They are built in a separate
        ' string and wrapped in parentheses so they join the filter as one unit. "1" requires only
        ' IS NULL.
        If o.Karta = "0" Then

            Dim w1 As String
            CGlobalLibrary.VytvorWhere(w1, prefixTable & "CisloKartyZam", " IS NOT ", " NULL ", "", False, "AND")
            CGlobalLibrary.VytvorWhere(w1, prefixTable & "CisloKartyZam", "<>", "''", "", False, "AND")
            If w1 <> "" Then
                w1 = "(" & w1 & ")"
                If WhereStringFilter <> "" Then
                    WhereStringFilter = WhereStringFilter & " AND " & w1
                Else
                    WhereStringFilter = w1
                End If
            End If

        ElseIf o.Karta = "1" Then
            CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "CisloKartyZam", " IS ", " NULL ", "", False, "AND")
        End If

        If o.Veduci = "1" Then
            ' Restricts PristupPrava to the list returned by GlobalLib.VratZoznamPravaVed, wrapped
            ' in parentheses for IN.
            CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "PristupPrava", " IN ", "(" & GlobalLib.VratZoznamPravaVed() & ")", "", False, "AND")
        End If

        If o.BezKalendara = "1" Then
            CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "PlatnyKalendar", " IS ", " NULL ", "", False, "AND")
        End If

        If o.SDatumVystupu = "1" Then
            CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "DatVystup", " IS ", " NOT NULL ", "", False, "AND")
        End If

        ' Uses the same setting test as Init, so no activity condition appears when the combo was
        ' never bound.
        If GlobalLib.Nastavenia.DB_PracCinn Then
            If o.KodPracCinn <> "" Then
                CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "KodPracCinn", " ='", ZdvojApostrof(o.KodPracCinn), "'", False, "AND")
            End If
        End If

        CGlobalLibrary.VytvorWhere(WhereStringFilter, prefixTable & "PlatnyKalendar", "='", ZdvojApostrof(o.KodKal), "'", False, "AND")

        If o.TypEmul <> "" Then

            Dim s As String
            ' Zaradenie is treated as a '|'-separated string. The nested CHARINDEX calls find the
            ' 1st to 5th '|', and when all five exist, SUBSTRING returns the text between the 4th
            ' and 5th. For "a|b|c|d|Z1|x" the 4th '|' is at 8 and the 5th at 11, giving
            ' SUBSTRING(.., 9, 11-8-1=2) = "Z1". With fewer separators the CASE yields NULL, which
            ' equals nothing, so such rows are excluded.
            s = " CASE " & _
                "    WHEN " & _
                "        CHARINDEX('|', Zaradenie) > 0 " & _
                "    AND CHARINDEX('|', Zaradenie, CHARINDEX('|', Zaradenie) + 1) > 0 " & _
                "    AND CHARINDEX('|', Zaradenie, " & _
                "            CHARINDEX('|', Zaradenie, " & _
                "                CHARINDEX('|', Zaradenie) + 1 " & _
                "            ) + 1 " & _
                "        ) > 0 " & _
                "    AND CHARINDEX('|', Zaradenie, " & _
                "            CHARINDEX('|', Zaradenie, " & _
                "                CHARINDEX('|', Zaradenie, " & _
                "                    CHARINDEX('|', Zaradenie) + 1 " & _
                "                ) + 1 " & _
                "            ) + 1 " & _
                "        ) > 0 " & _
                "    AND CHARINDEX('|', Zaradenie, " & _
                "            CHARINDEX('|', Zaradenie, " & _
                "                CHARINDEX('|', Zaradenie, " & _
                "                    CHARINDEX('|', Zaradenie, " & _
                "                        CHARINDEX('|', Zaradenie) + 1 " & _
                "                    ) + 1 " & _
                "                ) + 1 " & _
                "            ) + 1 " & _
                "        ) > 0 " & _
                "    THEN " & _
                "        SUBSTRING( " & _
                "            Zaradenie, " & _
                "            CHARINDEX('|', Zaradenie, " & _
                "                CHARINDEX('|', Zaradenie, " & _
                "                    CHARINDEX('|', Zaradenie, " & _
                "                        CHARINDEX('|', Zaradenie) + 1 " & _
                "                    ) + 1 " & _
                "                ) + 1 " & _
                "            ) + 1, " & _
                "            CHARINDEX('|', Zaradenie, " & _
                "                CHARINDEX('|', Zaradenie, " & _
                "                    CHARINDEX('|', Zaradenie, " & _
                "                        CHARINDEX('|', Zaradenie, " & _
                "                            CHARINDEX('|', Zaradenie) + 1 " & _
                "                        ) + 1 " & _
                "                    ) + 1 " & _
                "                ) + 1 " & _
                "            ) " & _
                "            - CHARINDEX('|', Zaradenie, " & _
                "                CHARINDEX('|', Zaradenie, " & _
                "                    CHARINDEX('|', Zaradenie, " & _
                "                        CHARINDEX('|', Zaradenie) + 1 " & _
                "                    ) + 1 " & _
                "                ) + 1 " & _
                "            ) - 1 " & _
                "        ) " & _
                "    ELSE NULL " & _
                "END = '" & ZdvojApostrof(o.TypEmul) & "'"

            ' The expression is appended directly, not through VytvorWhere, so the AND connector
            ' is added here by hand.
            If WhereStringFilter <> "" Then
                WhereStringFilter = WhereStringFilter & " AND "
            End If
            WhereStringFilter = WhereStringFilter & s

        End If

    End Sub


    ''' <summary>
    ''' Reverses Init's mapping: one checkbox of a pair gives "0" or "1", and both or neither gives
    ''' "2", which adds no condition. Pamat is filled completely before VytvorWhereFiltra reads it.
    ''' Setting pokracuj to True reports success back to the base form's confirm event.
    ''' </summary>
    Private Sub frmZamestnanciFilter_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Pamat.OsCislo = eOsCislo.tbText
        Pamat.Priezvisko = ePriezv.tbText
        Pamat.KodSkup = eKodSkup.tbText
        Pamat.KodOrg = eKodOrg.tbText
        Pamat.CisloKartyZam = eCisloKartyZam.tbText
        If chkStavAno.Checked And Not chkStavNie.Checked Then
            Pamat.Aktivny = "0"
        ElseIf Not chkStavAno.Checked And chkStavNie.Checked Then
            Pamat.Aktivny = "1"
        Else
            Pamat.Aktivny = "2"
        End If
        If chkNadcasAno.Checked And Not chkNadcasNie.Checked Then
            Pamat.Nadcas = "0"
        ElseIf Not chkNadcasAno.Checked And chkNadcasNie.Checked Then
            Pamat.Nadcas = "1"
        Else
            Pamat.Nadcas = "2"
        End If
        If chkKartaAno.Checked And Not chkKartaNie.Checked Then
            Pamat.Karta = "0"
        ElseIf Not chkKartaAno.Checked And chkKartaNie.Checked Then
            Pamat.Karta = "1"
        Else
            Pamat.Karta = "2"
        End If
        If chkVeduci.Checked Then
            Pamat.Veduci = "1"
        Else
            Pamat.Veduci = "0"
        End If
        If chkBezKalendara.Checked Then
            Pamat.BezKalendara = "1"
        Else
            Pamat.BezKalendara = "0"
        End If
        If chkDatumVystup.Checked Then
            Pamat.SDatumVystupu = "1"
        Else
            Pamat.SDatumVystupu = "0"
        End If

        If GlobalLib.Nastavenia.DB_PracCinn Then
            ' The blank item stores "", which VytvorWhereFiltra skips.
            Pamat.KodPracCinn = cboPracCinn.SelectedValue
        End If

        Pamat.KodKal = eKal.tbText

        ' Reset first, so no earlier code survives when the password group is not allowed or
        ' chkHeslo is unchecked.
        Pamat.Heslo = ""
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            If chkHeslo.Checked Then
                If opHesloBezHesla.Checked Then
                    Pamat.Heslo = "BH"
                ElseIf opHesloCK.Checked Then
                    Pamat.Heslo = "CK"
                ElseIf opHesloOC.Checked Then
                    Pamat.Heslo = "OC"
                End If
            End If
        End If

        ' The empty first entry stores "", which skips the Zaradenie condition.
        Pamat.TypEmul = cboEmulator.SelectedValue

        VytvorWhereFiltra(Pamat)

        pokracuj = True

    End Sub

    Private Sub eKodOrg_OnSelectClick() Handles eKodOrg.OnSelectClick
        Dim popis As String
        ' The lookup is skipped while the Cancel button has focus, so leaving the field to cancel
        ' does not open a selection dialog. This lookup matches KodOrg exactly, while the group
        ' lookup below uses a prefix match.
        If Me.ButtonZrusit.Focused = False Then
            Dim w As String = "KodOrg = '" & ZdvojApostrof(eKodOrg.tbText) & "'"
            Dim o As New OrgStrukt
            CGlobalFrm.VyberZCiselnika(Me, True, eKodOrg, "CalriTro.OrgStruktOp", "SYTERIAForm.frmOrgStrukt", "dsOrgStrukt", w, "KodOrg", "NazovOrg", "", "", "KodOrg", eKodOrg.tbText, "", True, False, False, o, popis, True, False, "", "")
            If Not o Is Nothing Then eKodOrg.Text = o.KodOrg
        End If
    End Sub

    Private Sub eKodSkup_OnSelectClick() Handles eKodSkup.OnSelectClick
        Dim popis As String
        If Me.ButtonZrusit.Focused = False Then
            Dim w As String = "KodSkup like '" & ZdvojApostrof(eKodSkup.tbText) & "%'"
            Dim o As New Skupina
            CGlobalFrm.VyberZCiselnika(Me, True, eKodSkup, "CalriTro.SkupinaOp", "SYTERIAForm.frmSkupiny", "dsSkupina", w, "KodSkup", "NazovSkup", "", "", "KodSkup", eKodSkup.tbText, "", True, False, False, o, popis, True, False, "", "")
            If Not o Is Nothing Then eKodSkup.Text = o.KodSkup
        End If
    End Sub

    ''' <summary>
    ''' Matches calendars by code prefix. When validate is False the lookup runs with its first flag
    ''' True, and when validate is True it runs with that flag False. The chosen caption and code
    ''' are passed back through the ByRef popis and txt parameters.
    ''' </summary>
    Private Sub eKal_OnDataValidating(ByRef txt As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKal.OnDataValidating
        Dim w As String = "KodKal like '" & ZdvojApostrof(txt) & "%'"
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKal, "CalriTro.KalendarOp", "SYTERIAForm.frmKalendare", "dsKalendar", w, "KodKal", "NazovKal", "", "", "KodKal", txt, "", False, False, False, Nothing, "", True, False, "", "")
        popis = eKal.Caption : txt = eKal.tbText
    End Sub

End Class
