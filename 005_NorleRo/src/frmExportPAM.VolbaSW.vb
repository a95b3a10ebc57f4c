' Dialog that exports attendance data in the format picked in lstSW, whose index is cast directly
' to TypPAM. Confirming checks the month and the license, stores the chosen format and interval
' flag, then builds the export tables in one of three ways, depending on Volanie. Those tables go
' to ExportPam, and its report texts are shown in a protocol dialog. Option Compare Text makes
' every string comparison here case-insensitive, including the license-number match in
' KontrolaLicSAP.
Option Compare Text

Imports CalriTro.CPaM
Imports CalriTro
Imports NorleRo.CGlobalFrm
Imports NorleRo.Main.GlobalLib
Partial Public Class frmExportPAM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Extra SQL condition for employees, typed as Object and converted to String where used. In
    ''' the extended-closure path, a non-empty value is ANDed into the WHERE clause and replaces the
    ''' user's employee-access filter; it is also passed on to every converter.
    ''' </summary>
    Public WhereZam As Object
    '' pridane 13.11.2012 na volanie z okna dochadzky rozhodnutia-ROPO
    '' sumarne zostavy dochadzky na jednoduchy export

#Region "Table"

    '' v prekazkach

#End Region

#Region "Private metody"

    ''' <summary>
    ''' Returns True only when the current license number equals one of the codes in the
    ''' pipe-separated list. Otherwise it shows a warning containing that number and returns False.
    ''' cmdPotvrd calls it only for the SAPces format and stops when it fails.
    ''' </summary>
    Private Function KontrolaLicSAP() As Boolean
        '' L01, O05
        Const ZoznamIc As String = "L01|O05|N28|L08|L09|L10|L11|L12|L13|J34|S25|S28|G52|J34|J35|O61|R22"
        Dim vPole As String()
        Dim vJe As Boolean = False

        ' Split on "|" gives one array element per code. A code that appears twice only adds an
        ' extra comparison and does not change the result.
        vPole = Split(ZoznamIc, "|")

        ' Stops at the first matching code. Because of Option Compare Text, a license number that
        ' differs only in letter case still matches.
        For j As Integer = 0 To vPole.Length - 1
            If vPole(j) = Main.GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic Then vJe = True

            If vJe Then
                Exit For
            End If
        Next

        ' The message is shown here, so callers only need to check the Boolean and return.
        If Not (vJe) Then
            MsgBox("Táto verzia exportu nie je určená pre Vaše licenčné číslo (" & Main.GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic & ").", MsgBoxStyle.Exclamation)
            Return False
        Else
            Return True
        End If

    End Function

#End Region

#Region "Udalosti form"
    '' vypis popisu vybraneho formatu

    Private Sub lstSW_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSW.SelectedIndexChanged
        ' Each index must line up with the TypPAM value of the same number, because cmdPotvrd
        ' casts SelectedIndex straight to that enum. Inserting or reordering list items without
        ' changing the enum would export in the wrong format. Most cases show chkCasInt only when
        ' called from eDoch or eUzavRozs. When that condition is false, the check box keeps
        ' whatever visibility, enabled state and tick the previous selection gave it.
        Select Case lstSW.SelectedIndex
            Case 0
                txtPopis.Text = "Verzia PAM 2.10.17-034"
                ' Format 0 hides the interval check box but leaves its tick as it was. PAMObdobie
                ' is later saved from Checked alone, so a hidden tick can still be stored.
                chkCasInt.Visible = False
            Case 1
                txtPopis.Text = "Helios - formát výsledného suboru XML."
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 2
                txtPopis.Text = "Výstup do textového súboru s pevnou dĺžkou záznamu."
                chkCasInt.Visible = False
            Case 3
                txtPopis.Text = "Výstup do textového súboru s oddeľovačom."
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 4
                txtPopis.Text = "Výstup do textového súboru s oddeľovačom |"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 5
                txtPopis.Text = "Helios - formát výsledného suboru TXT"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 6
                txtPopis.Text = "SAP - formát výsledného suboru TXT"
                chkCasInt.Visible = False
                ' Formats 6 and 23 hide, untick and disable the check box. For these formats both
                ' the saved PAMObdobie and vCasInt end up false.
                chkCasInt.Checked = False
                chkCasInt.Enabled = False
            Case 7
                txtPopis.Text = "Datalock/W - formát výsledného suboru TXT"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 8
                txtPopis.Text = "Datalock/Spin - formát výsledného suboru DBF"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 9
                txtPopis.Text = "Kros - OLYMP - formát výsledného súboru TXT"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 10
                ' Indexes 10 and 12 leave the check box untouched. Index 12 maps to MagmaHcm2,
                ' which cmdPotvrd exports without summing the daily overview.
                txtPopis.Text = "MAGMA HCM - formát výsledného súboru TXT"
            Case 11
                txtPopis.Text = "AMULET - formát výsledného súboru CSV"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 12
                txtPopis.Text = "MAGMA HCM - formát výsledného súboru TXT, údaje exportované pre jednotlivé dni už nie exportované aj sumárne"
            Case 13
                txtPopis.Text = "ANASOFT - formát výsledného súboru TXT"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 14
                txtPopis.Text = "Wéčko mzdy - formát výsledného súboru TXT"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 15
                txtPopis.Text = "SAP MS SR - export do súborov"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 16
                ' Index 16 clears the description and offers intervals only from the attendance
                ' window, not from extended closures. Index 18 below behaves the same way.
                txtPopis.Text = ""
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 17
                txtPopis.Text = "Výstup do textového súboru s oddeľovačom ;"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 18
                txtPopis.Text = "Výstup do xml súboru"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 19
                txtPopis.Text = "Výstup do txt súboru"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 20
                txtPopis.Text = "Výstup do txt súboru"
                chkCasInt.Visible = True
                ' Index 20 forces the check box on. The user can still untick it because it stays
                ' enabled.
                chkCasInt.Checked = True
                chkCasInt.Enabled = True
            Case 21
                txtPopis.Text = "S rozpisom intervalov"
                ' Index 21 makes the check box visible but does not change Enabled. If an earlier
                ' selection disabled it, it stays disabled, and vCasInt cannot become True.
                chkCasInt.Visible = True
            Case 22
                txtPopis.Text = "SAP CES - export do súboru"
                '' okno uzavierok
                If (Volanie = eVolanie.eDoch Or Volanie = eVolanie.eUzavRozs) Then
                    chkCasInt.Visible = True
                    chkCasInt.Enabled = True
                End If
            Case 23
                txtPopis.Text = "Výstup do csv súboru"
                chkCasInt.Visible = False
                chkCasInt.Checked = False
                chkCasInt.Enabled = False
            Case 24
                txtPopis.Text = "Výstup do csv súboru"
                chkCasInt.Visible = True
                chkCasInt.Enabled = True
            Case 25
                txtPopis.Text = "Výstup do dat súboru"
                chkCasInt.Visible = True
                chkCasInt.Enabled = True
            Case Else
                ' Reached with SelectedIndex -1 when the list has no selection.
                txtPopis.Text = ""
        End Select
    End Sub

    '' Potvrdenie komunikacie
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        ' Runs the whole export in order: call-origin and license checks, saving the last format
        ' and interval flag, loading and converting data for the current Volanie, calling
        ' ExportPam, then showing the protocol. Any check or converter that fails ends the handler
        ' before ExportPam. Only a full run sets DialogResult to OK.
        Dim vTypeOut As CalriTro.CPaM.TypPAM

        Dim vTablePAM As DataTable
        Dim vNadcPAM As DataTable
        Dim vTablePAMExt As DataTable
        Dim vTablePAMExtT As DataTable
        Dim vTableRozdelKod As DataTable

        Dim vCasInt As Boolean = False

        Dim mKontrolnyVypis As String
        Dim mProtokolZrazok As String
        Dim mExportFile As String

        Dim vZoznamPrerOsCisel As String
        Dim vTableUzav As DataTable

        Dim vRows As DataRow
        Dim vDataTable As DataTable = Nothing

        Dim vTableUzavPrer As DataTable
        Dim vTableInePrip As DataTable

        ' Relies on the list order matching TypPAM. An empty selection gives -1, which is cast
        ' without a check.
        vTypeOut = CType(Me.lstSW.SelectedIndex, CalriTro.CPaM.TypPAM)

        ' The demo check uses the month from cboMesiacF and is skipped entirely when the call
        ' comes from the attendance window.
        If (Volanie <> eVolanie.eDoch AndAlso Not (KontrolaPamDemo(CInt(Me.cboMesiacF.SelectedValue)))) Then
            Return
        End If

        '' kontrola licencie pre SAP cez priamy zapis do databazy
        If (vTypeOut = CalriTro.CPaM.TypPAM.SAPces AndAlso Not (KontrolaLicSAP())) Then
            Return
        End If

        ' DoEvents lets pending paint messages run before the wait cursor is set for the long
        ' export.
        Application.DoEvents()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' From the attendance window, formats that have their own closure-based converters
        ' (SAPtxt, MagmaHcm, MagmaHcm2, Somi, SofCom) are refused before anything is saved.
        If (Volanie = eVolanie.eDoch) Then
            If (vTypeOut = CalriTro.CPaM.TypPAM.SAPtxt) Then
                MsgBox("Z okna spracovanej dochádzky nie je možný export do SAP.", MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf (vTypeOut = CalriTro.CPaM.TypPAM.MagmaHcm Or vTypeOut = CalriTro.CPaM.TypPAM.MagmaHcm2 Or vTypeOut = CalriTro.CPaM.TypPAM.Somi) Then
                MsgBox("Z okna spracovanej dochádzky nie je možný export do MAGMA HCM.", MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf (vTypeOut = CalriTro.CPaM.TypPAM.SofCom) Then
                MsgBox("Z okna spracovanej dochádzky nie je možný export do SofCom basic.sk.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            '' kontrola ci ma uzavreny mesiac
            If (Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl <> "") Then
                With New UzavOp(False)
                    .Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    .WhereString = "RokUzav = " & Me.Rok & " AND MesiacUzav = " & Me.Mesiac
                    .LoadData()

                    If (.cisDataTable.Rows.Count = 0) Then
                        ' With no closure rows, the user is asked through message 294. Answering
                        ' No restores the cursor and cancels the export.
                        If (CMsgText.MessageWDS("294", "", "", "") = MsgBoxResult.No) Then
                            Application.DoEvents()
                            Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                    End If
                End With
            End If

        Else

            ' The extended-closure origin skips these refusals, because it is the only path with
            ' dedicated converters for SAPtxt, the MagmaHcm formats and Somi.
            If (Volanie <> eVolanie.eUzavRozs) Then
                If (vTypeOut = CalriTro.CPaM.TypPAM.SAPtxt) Then
                    MsgBox("Z okna štandardných uzávierok dochádzky nie je možný export do SAP.", MsgBoxStyle.Exclamation)
                    Exit Sub
                ElseIf (vTypeOut = CalriTro.CPaM.TypPAM.MagmaHcm Or vTypeOut = CalriTro.CPaM.TypPAM.MagmaHcm2 Or vTypeOut = CalriTro.CPaM.TypPAM.Somi) Then
                    MsgBox("Z okna štandardných uzávierok dochádzky nie je možný export do MAGMA HCM.", MsgBoxStyle.Exclamation)
                    Exit Sub
                ElseIf (vTypeOut = CalriTro.CPaM.TypPAM.SofCom) Then
                    MsgBox("Z okna štandardných uzávierok dochádzky nie je možný export do SofCom basic.sk.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If

        End If

        '' ulozenie posledneho faktu exportu dochadzky
        Main.GlobalLib.Nastavenia.LastPAM = vTypeOut
        ' The chosen format is persisted before any data is loaded, so it stays saved even when a
        ' later step cancels or fails.
        WriteDBParamOznam("LastPAM", Main.GlobalLib.Nastavenia.LastPAM)

        '' ulozenie faktu casovych intervalov
        If (Me.chkCasInt.Checked) Then
            ' PAMObdobie follows Checked alone. vCasInt, which actually controls the export, also
            ' requires the box to be visible and enabled.
            Main.GlobalLib.Nastavenia.PAMObdobie = "1"
        Else
            Main.GlobalLib.Nastavenia.PAMObdobie = "0"
        End If
        WriteDBParamOznam("PAMObdobie", Main.GlobalLib.Nastavenia.PAMObdobie)

        ' From here on, Mesiac and Rok come from the combo boxes, and every query and converter
        ' uses these values.
        Me.Mesiac = CType(Me.cboMesiacF.SelectedValue, Integer)
        Me.Rok = CType(Me.cboRokF.SelectedValue, Integer)

        vCasInt = False

        ' Standard closures: all closures and interruptions for the month are loaded and passed to
        ' ConvertTablePAM. The interval flag is passed as a literal False, so the check box has no
        ' effect in this path.
        If (Me.Volanie = eVolanie.eUzav) Then
            '' nacitanie uzavierok a prerusenia za obdobie
            Dim vTableSumUzav As DataTable
            Dim vTableSumPrer As DataTable

            With New UzavOp(False)
                .Init(Main.GlobalLib.DBConnection, False, "", "", False)
                .WhereString = "RokUzav = " & Me.Rok & " AND MesiacUzav = " & Me.Mesiac
                .LoadData()
                vTableSumUzav = .cisDataTable
            End With

            With New UzavPrerOp
                .Init(Main.GlobalLib.DBConnection, False, "", "", False)
                .WhereString = "RokUzav = " & Me.Rok & " AND MesiacUzav = " & Me.Mesiac
                .LoadData()
                vTableSumPrer = .cisDataTable
            End With

            ''vytvor tabuky pre export
            If (Not (ConvertTablePAM(vTypeOut, Me.Mesiac, Me.Rok, eVolanie.eUzav, vTableSumUzav, vTableSumPrer, vTablePAM, vTablePAMExt, vTableRozdelKod, vNadcPAM, False, CType(Me.WhereZam, String)))) Then
                Application.DoEvents()
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

        ElseIf (Me.Volanie = eVolanie.eUzavRozs) Then

            ''nacitaj rozsirene uzavierky

            ' ''Nacitanie zoznamu z DB pre export
            If (chkCasInt.Visible AndAlso chkCasInt.Enabled AndAlso chkCasInt.Checked) Then
                vCasInt = True
            End If

            With New UzavOp(False)
                .Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' ''Nacitanie zoznamu z DB pre export
                Dim vSelect As String = "SELECT * FROM dsUzav WITH (nolock) LEFT JOIN dsZamestnanec with (nolock) ON dsUzav.OsCislo = dsZamestnanec.OsCislo"
                Dim vWhere As String = "RokUzav = " & Rok & " AND MesiacUzav = " & Mesiac
                Dim pridajString As String = ""
                ' With ExportAjExportovanych set, closures in state '5' are also included. For
                ' example, PAMBezPotvrd "0" gives "AND (dsUzav.PriznOpravaUzav='2' OR
                ' dsUzav.PriznOpravaUzav='5' )".
                If (Me.ExportAjExportovanych) Then
                    pridajString = " OR dsUzav.PriznOpravaUzav='5' "
                End If
                ' PAMBezPotvrd "0" restricts the export to state '2'. Any other value also admits
                ' state '1', which matches the wording of the empty-result messages below.
                If (Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMBezPotvrd = "0") Then
                    vWhere = vWhere & " AND (dsUzav.PriznOpravaUzav='2'" & pridajString & ")"
                Else
                    vWhere = vWhere & " AND (dsUzav.PriznOpravaUzav='2'  OR dsUzav.PriznOpravaUzav='1'" & pridajString & ")"
                End If
                If WhereZam <> "" Then
                    vWhere = vWhere & " AND " & WhereZam
                Else
                    ' The access filter applies only when WhereZam is empty, and an empty access
                    ' filter adds no condition at all.
                    Dim vWherePristupKZ As String = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
                    If (vWherePristupKZ <> "") Then
                        vWhere = vWhere & " AND " & vWherePristupKZ
                    End If
                End If
                ' For this format, organisations listed in the non-export table with an empty
                ' KodyPAM are excluded by KodOrg.
                If (vTypeOut = CalriTro.CPaM.TypPAM.AccessDB_reghosp_SOPS) Then
                    ''kontrola ze sa moze poslat dany mesiac
                    Dim vNeexportPAM2 As New PrerusenieNeexportPAMOp
                    vNeexportPAM2.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    Try
                        ' CDSException is shown as raised. Any other exception is wrapped with the
                        ' form name and a step tag. Both restore the cursor and cancel the export.
                        vNeexportPAM2.NacitajNeexportPAM("", vDataTable)
                    Catch exDB As CDSException
                        MessageException(exDB)
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    Catch ex As Exception
                        MessageException(New CDSException(ex.Message, ex, Name & "-CisNeexportPAM1"))
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End Try
                    vNeexportPAM2 = Nothing
                    If (vDataTable.Rows.Count > 0) Then
                        For Each vRows In vDataTable.Rows
                            ' Rows with a non-empty KodyPAM are skipped, so only organisations
                            ' blocked for all codes are excluded.
                            If (vRows("KodyPAM") & "" = "") Then
                                ' vZoznamPrerOsCisel starts as Nothing, which VB compares equal to
                                ' "". The first code therefore gets no leading comma, and the list
                                ' grows like "'A'" and then "'A','B'".
                                If (Not vZoznamPrerOsCisel = "") Then vZoznamPrerOsCisel = vZoznamPrerOsCisel & ","

                                ' Embedded apostrophes are doubled: KodOrg O'K becomes 'O''K'
                                ' inside the IN list.
                                vZoznamPrerOsCisel = vZoznamPrerOsCisel & "'" & Replace(vRows("KodOrg") & "", "'", "''") & "'"
                            End If
                        Next
                        ' An empty list adds nothing, because "NOT IN ()" would be invalid SQL.
                        If (Not vZoznamPrerOsCisel = "") Then vWhere = vWhere & " AND KodOrg NOT IN (" & vZoznamPrerOsCisel & ")"
                    End If
                End If
                ' LoadData receives the full statement, not just WhereString. Rows come back
                ' ordered by surname, which sets the order of the per-employee loop below.
                .LoadData(vSelect & " WHERE " & vWhere & " ORDER BY dsZamestnanec.Priezvisko")
                ' mTableUzavPreExport holds the closures selected for export. It is passed to
                ' whichever converter runs and also drives the daily-overview loop.
                mTableUzavPreExport = .cisDataTable
                ' With no matching closures, the message wording depends on PAMBezPotvrd, and the
                ' handler returns without exporting.
                If (mTableUzavPreExport.Rows.Count = 0) Then
                    If (Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMBezPotvrd = "0") Then
                        MsgBox("Podľa zadaných podmienok neexistujú žiadne potvrdené uzávierky (stav '2').", MsgBoxStyle.Information)
                    Else
                        MsgBox("Podľa zadaných podmienok neexistujú žiadne potvrdené alebo vytvorené uzávierky (stavy '1' a '2').", MsgBoxStyle.Information)
                    End If
                    Return
                Else
                    mPocetExportUzav = mTableUzavPreExport.Rows.Count
                    ' The row count is stored in mPocetExportUzav before the user confirms.
                    ' Answering No leaves the stored count but exports nothing.
                    If (MsgBox("Počet exportovaných uzávierok: " & mTableUzavPreExport.Rows.Count & vbNewLine & vbNewLine & "Pokračovať v exporte?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
                        Exit Sub
                    End If
                End If
            End With

            Dim vTableDenPr As New DataTable
            With New DochZamOAOp("dsDochZamA")
                .Nastavenia = Main.GlobalLib.Nastavenia
            End With

            Dim vDochZamOAxA As New DochZamOAx
            vDochZamOAxA.Nastavenia = Main.GlobalLib.Nastavenia
            vDochZamOAxA.DBConn = Main.GlobalLib.DBConnection
            ' VytvorTableDennyPrehlad prepares vTableDenPr for the month. The loop below then
            ' loads each employee's days into that same table.
            vDochZamOAxA.VytvorTableDennyPrehlad(Me.Mesiac, Me.Rok, vTableDenPr, Nothing)

            ' ''Nacitanie zoznamu z DB pre export
            Dim vTableOp As New UzavPrerOp
            vTableOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            Dim vTableOpIne As New InePriplZamUzavOp
            vTableOpIne.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            '' nacitanie denného prehladu zamestnancov zo zoznamu uzavierok
            For Each vRow As DataRow In mTableUzavPreExport.Rows
                '' nacitanie dennych prehladov za FO
                If Not vDochZamOAxA.NacitajTableDennyPrehlad(False, CStr(vRow("OsCislo")), Me.Mesiac, Me.Rok, vTableDenPr) Then
                    Exit Sub
                End If
                '' nacitanie prerusenia
                vTableOp.WhereString = ("RokUzav = " & Rok & " AND MesiacUzav = " & Mesiac & " AND OsCislo='" & Replace(vRow("OsCislo") & "", "'", "''")) & "'"
                vTableOp.TableName = "dsUzavPrer WITH (nolock)"
                vTableOp.LoadData()
                ''nacitanie iposh priplatkov
                If (Main.GlobalLib.Nastavenia.DB_SumPriplatky) Then
                    vTableOpIne.WhereString = ("InePriplRok = " & Rok & " AND InePriplMesiac = " & Mesiac & " AND OsCislo='" & Replace(vRow("OsCislo") & "", "'", "''")) & "'"
                    vTableOpIne.TableName = "dsInePriplZamUzav WITH (nolock)"
                    vTableOpIne.LoadData()
                End If
            Next

            vTableUzavPrer = vTableOp.cisDataTable
            vTableInePrip = vTableOpIne.cisDataTable

            ' The format picks the converter. SAPtxt, the MagmaHcm pair and Somi have their own
            ' routines, and every other format goes to ConvertTablePAM_RozsUzav.
            If (vTypeOut = CalriTro.CPaM.TypPAM.SAPtxt) Then

                ''vytvor tabuky pre export
                If (Not (ConvertTablePAM_SAP_RozsUzav(Me.Mesiac, Me.Rok, Me.mTableUzavPreExport, vTableDenPr, vTableUzavPrer, vTablePAM, vNadcPAM, vTablePAMExt, vTableRozdelKod, CType(Me.WhereZam, String)))) Then
                    Application.DoEvents()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

            ElseIf (vTypeOut = CalriTro.CPaM.TypPAM.MagmaHcm Or vTypeOut = CalriTro.CPaM.TypPAM.MagmaHcm2) Then
                Dim vSumarDennyPreh As Boolean = True
                ' MagmaHcm sums the daily overview. MagmaHcm2 passes False to export day by day,
                ' which matches the description shown for list index 12.
                If (vTypeOut = CalriTro.CPaM.TypPAM.MagmaHcm2) Then vSumarDennyPreh = False

                ''vytvor tabuky pre export
                If (Not (ConvertTablePAM_MAGMA_RozsUzav(Me.Mesiac, Me.Rok, Me.mTableUzavPreExport, vTableDenPr, vTableUzavPrer, vTablePAM, vNadcPAM, vTablePAMExt, vTableRozdelKod, CType(Me.WhereZam, String), vSumarDennyPreh))) Then
                    Application.DoEvents()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                '' konverzia dat pre SOMI systemy
            ElseIf (vTypeOut = CalriTro.CPaM.TypPAM.Somi) Then
                ' Somi always sums the daily overview.
                Dim vSumarDennyPreh As Boolean = True
                If (Not (ConvertTablePAM_SOMI_RozsUzav(Me.Mesiac, Me.Rok, Me.mTableUzavPreExport, vTableDenPr, vTableUzavPrer, vTablePAM, vNadcPAM, vTablePAMExt, vTableRozdelKod, CType(Me.WhereZam, String), vSumarDennyPreh))) Then
                    Application.DoEvents()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

            Else
                ''vytvor tabuky pre export
                If (Not (ConvertTablePAM_RozsUzav(vTypeOut, Me.Mesiac, Me.Rok, Me.mTableUzavPreExport, vTableDenPr, vTableUzavPrer, vTablePAM, vTablePAMExt, vTableRozdelKod, vNadcPAM, vCasInt, CType(Me.WhereZam, String), vTableInePrip, vTablePAMExtT, vTableUzav))) Then
                    Application.DoEvents()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            End If

        Else
            ' The attendance window, and any Volanie other than eUzav or eUzavRozs, converts the
            ' summaries the caller placed in TableSumarDoch and TableSumarPrer.
            If (chkCasInt.Visible AndAlso chkCasInt.Enabled AndAlso chkCasInt.Checked) Then
                vCasInt = True
            End If
            ' The attendance window has already refused SAPtxt, so this catches any other origin
            ' that reaches this branch.
            If (vTypeOut = CalriTro.CPaM.TypPAM.SAPtxt) Then
                MsgBox("Export do SAP je možný len z uzávierok dochádzky.", MsgBoxStyle.Information)
                Exit Sub
            End If
            ''vytvor tabuky pre export
            If (Not (ConvertTablePAM(vTypeOut, Me.Mesiac, Me.Rok, eVolanie.eDoch, Me.TableSumarDoch, Me.TableSumarPrer, vTablePAM, vTablePAMExt, vTableRozdelKod, vNadcPAM, vCasInt, CType(Me.WhereZam, String)))) Then
                Application.DoEvents()
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        ' The report texts are cleared before ExportPam fills them for the protocol dialog.
        mKontrolnyVypis = ""
        mProtokolZrazok = ""

        ' ExportPam writes the output from the tables built above and returns the check listing,
        ' the deduction protocol and the file name. When it fails, only the cursor is restored.
        If (Not (ExportPam(vTypeOut, Me.IdentifikatorSuborExport, Me.Mesiac, Me.Rok, vTablePAM, vTablePAMExt, vTablePAMExtT, vTableRozdelKod, vNadcPAM, vTableUzav, vCasInt, mKontrolnyVypis, mExportFile, mProtokolZrazok))) Then
            Application.DoEvents()
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Application.DoEvents()
        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Message 220 is shown before the protocol dialog opens.
        CMsgText.MessageWDS("220", "", "", "")

        With New frmExportPAMProt
            .KontrolnyVypis = mKontrolnyVypis
            .ProtokolZrazok = mProtokolZrazok
            .ExportFile = mExportFile
            .Mesiac = Me.Mesiac
            .Rok = Me.Rok
            .Init()
            .ShowDialog(Me)
        End With

        ' Setting DialogResult closes this dialog when it is shown modally, and OK tells the
        ' caller the export completed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub


#Region "Zaverove udalosti"

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        ' Cancel closes the dialog without exporting. Settings already saved by an earlier confirm
        ' stay saved.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

#End Region


    Private Sub frmExportPAM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Uses the main window's shared icon.
        Me.Icon = CGlobalFrm.IconFrmMain

    End Sub

    Private Sub cmdNastav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNastav.Click
        Dim vFrm As frmNastavenia

        ' The settings dialog opens on the PAM section. It is shown only when its Init returns
        ' True, and this form then releases its reference.
        vFrm = New frmNastavenia
        vFrm.ZobrazNastaveniePAM = True
        If (vFrm.Init()) Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub
End Class
