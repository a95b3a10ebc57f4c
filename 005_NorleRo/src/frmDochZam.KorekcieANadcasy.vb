' Handles the attendance form's menus, buttons, key presses, timer and grid events. One handler
' builds a per-employee table comparing worked time with fund and compensation. Others open the
' correction and overtime dialogs and keep the window title and protocol grid in step with the
' selected day. Most dialog handlers follow the same order: pass the employee number and the
' period ObdobieOd–ObdobieDo, add the current daily-overview date if there is one, show the dialog
' modally, then reload data and call RefreshDochadzkuZam. Several handlers first run
' GlobalLib.KontrolaOpravyDochadzky and stop with its message when it fails. Option Compare Text
' makes the = and <> string comparisons here, such as the "1"/"0" setting flags, ignore case.
Option Compare Text

Imports CalriTro
Imports ControlLib

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds TableKontrolaPAM with one row per employee in aZam and shows it in frmDochZamRozdiel.
    ''' Interruption definitions are loaded first to decide whether compensation must be summed
    ''' again from each employee's interruption totals or copied from the attendance summary.
    ''' </summary>
    Private Sub mnuKontrolaOdpracPAM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKontrolaOdpracPAM.Click
        Dim KodPAMUplny As Boolean
        Dim PrerusPom As Prerusenie
        Dim ZaokruhliHodinyPAM As Boolean

        ' Every exit path, including both Catch blocks, puts the cursor back to the default.
        Cursor.Current = Cursors.WaitCursor

        Dim bolPAM As Boolean = False

        Dim objPrerus As New PrerusenieOp
        Dim tablePrerusenie As New DataTable

        ' The loaded table is used twice: by the scan that sets bolPAM, and by the per-code lookup
        ' inside the employee loop.
        objPrerus.TableName = "dsPrerusenie"
        Try
            objPrerus.Init(dbConn, False, "", "", False)
            objPrerus.WhereString = "PrichodAN = 0"
            objPrerus.LoadData()
            tablePrerusenie = objPrerus.cisDataTable()
        Catch ex1 As CDSException
            ex1.InfoText = "KoOd1"
            Cursor.Current = Cursors.Default
            CGlobalFrm.MessageException(ex1)
            Exit Sub
        Catch ex As Exception
            Dim dse1 As New CDSException(ex.Message, ex, "KoOd2")
            CGlobalFrm.MessageException(dse1)
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try

        Dim KodPAMPrer As String
        Dim rowPrer As DataRow
        ' bolPAM becomes True only if some interruption has PracDoba "3" and a KodPAM that
        ' CPaM.VrakLenKodPAM reduces to a non-empty code. The loop stops at the first such row.
        ' Appending "" turns a DBNull cell into an empty string before comparing.
        For Each rowPrer In tablePrerusenie.Rows
            If rowPrer("PracDoba") & "" = "3" Then
                KodPAMPrer = ""
                If rowPrer("KodPAM") & "" <> "" Then
                    CPaM.VrakLenKodPAM(rowPrer("KodPAM") & "", KodPAMPrer, GlobalLib.Nastavenia, KodPAMUplny)
                    If KodPAMPrer <> "" Then bolPAM = True : Exit For
                End If
            End If
        Next

        Dim SumarNahradaPrer As String
        Dim TableKontrolaPAM As New DataTable

        ' All columns are strings, so time values stay in the text form that HMTime converts to
        ' and from seconds.
        TableKontrolaPAM.Columns.Add("OsCislo", System.Type.GetType("System.String"))
        TableKontrolaPAM.Columns.Add("PriezMeno", System.Type.GetType("System.String"))
        TableKontrolaPAM.Columns.Add("Nadcas", System.Type.GetType("System.String"))
        TableKontrolaPAM.Columns.Add("NeodpracSvSum", System.Type.GetType("System.String"))
        TableKontrolaPAM.Columns.Add("Nahr", System.Type.GetType("System.String"))
        TableKontrolaPAM.Columns.Add("NahrUpr", System.Type.GetType("System.String"))
        TableKontrolaPAM.Columns.Add("Odprac", System.Type.GetType("System.String"))
        TableKontrolaPAM.Columns.Add("RozdielSum", System.Type.GetType("System.String"))
        TableKontrolaPAM.Columns.Add("OdpracKor", System.Type.GetType("System.String"))


        Dim Zam As Zamestnanec
        Dim rowKontrola, row() As DataRow
        For Each Zam In aZam
            rowKontrola = TableKontrolaPAM.NewRow
            rowKontrola("OsCislo") = Zam.OsCislo
            rowKontrola("PriezMeno") = GlobalLib.CeleMenoZam(Zam)
            ' The "1"/"0" flag copied from SledNadcasAN later decides how OdpracKor is chosen.
            If Zam.SledNadcasAN Then rowKontrola("Nadcas") = "1" Else rowKontrola("Nadcas") = "0"

            ' Apostrophes are doubled so an OsCislo containing one cannot break the filter
            ' expression. Only exactly one match fills the time columns; otherwise the row is
            ' added with just number, name and flag.
            row = mTableSumarDoch.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'")

            If row.Length = 1 Then
                rowKontrola("NeodpracSvSum") = row(0)("NeodpracSvSum")
                rowKontrola("Nahr") = row(0)("OdpracNahradaSum")

                ' When bolPAM is set, NahrUpr is summed again from this employee's rows in
                ' mTableSumarPrer instead of being copied from OdpracNahradaSum.
                If bolPAM Then
                    SumarNahradaPrer = ""
                    Dim rowsPrer() As DataRow = mTableSumarPrer.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'")
                    Dim i As Integer
                    Dim KodPrer As String
                    ' Each interruption total is matched to its definition by KodPrerus. Codes not
                    ' found exactly once, or whose object cannot be created, add nothing. Only
                    ' PracDoba "3" codes count. Their SumarPrerus is rounded through
                    ' CPaM.ZaokruhleniePAM when a PAM code results, otherwise added raw, and
                    ' HMTime.TimeAdd accumulates from "".
                    For i = 0 To rowsPrer.Length - 1
                        ' Reset so a code found for the previous row cannot carry over to this
                        ' one.
                        KodPAMPrer = ""
                        KodPrer = rowsPrer(i)("KodPrerus")
                        Dim rowsP() As DataRow = tablePrerusenie.Select("KodPrerus='" & KodPrer & "'")
                        If rowsP.Length = 1 Then
                            'doplnenie vstupnych parametrov kopirovaneho objektu
                            If FrmCreateCisObj(rowsP(0), PrerusPom, objPrerus) Then
                                ' Both the call's result and PrerusPom itself are checked before
                                ' PrerusPom's fields are read.
                                If Not PrerusPom Is Nothing Then
                                    CPaM.VrakLenKodPAM(PrerusPom.KodPAM, KodPAMPrer, GlobalLib.Nastavenia, KodPAMUplny)
                                    If PrerusPom.PracDoba = "3" Then
                                        If KodPAMPrer <> "" Then
                                            SumarNahradaPrer = HMTime.TimeAdd(SumarNahradaPrer, CPaM.ZaokruhleniePAM(rowsPrer(i)("SumarPrerus") & "", KodPAMPrer, ZaokruhliHodinyPAM, 0))
                                        Else
                                            SumarNahradaPrer = HMTime.TimeAdd(SumarNahradaPrer, rowsPrer(i)("SumarPrerus") & "")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                    rowKontrola("NahrUpr") = SumarNahradaPrer
                Else
                    rowKontrola("NahrUpr") = row(0)("OdpracNahradaSum")
                End If

                rowKontrola("Odprac") = row(0)("OdpracovaneSum")
                rowKontrola("RozdielSum") = row(0)("RozdielSum")

                ' rozdielSuma is the fund minus compensation minus non-worked holiday time,
                ' computed in seconds. For example, a fund of 160 h with NahrUpr 16 h and
                ' NeodpracSvSum 8 h gives 136 h.
                Dim Fond As String = row(0)("Fond") & ""
                Dim NahrUpr As String = rowKontrola("NahrUpr") & ""
                Dim NeodprSum As String = rowKontrola("NeodpracSvSum") & ""
                Dim rozdielSuma As String = HMTime.SekToString(HMTime.StringToSek(Fond) - HMTime.StringToSek(NahrUpr) - HMTime.StringToSek(NeodprSum))
                ' Without overtime tracking, OdpracKor is that expected figure. With tracking it
                ' is the larger of the expected figure and Odprac, compared in seconds: 136 h
                ' expected against 140 h worked gives 140 h, and against 130 h gives 136 h.
                If rowKontrola("Nadcas") & "" <> "1" Then
                    rowKontrola("OdpracKor") = rozdielSuma
                Else
                    If HMTime.StringToSek(rozdielSuma) > HMTime.StringToSek(rowKontrola("Odprac") & "") Then
                        rowKontrola("OdpracKor") = rozdielSuma
                    Else
                        rowKontrola("OdpracKor") = rowKontrola("Odprac") & ""
                    End If
                End If
            End If
            TableKontrolaPAM.Rows.Add(rowKontrola)
        Next

        Cursor.Current = Cursors.Default

        ' The table must be assigned before Init, which is given no other input.
        Dim frmRozdiel As New frmDochZamRozdiel
        frmRozdiel.Table = TableKontrolaPAM
        frmRozdiel.Init()

        ' Only an OK result with a chosen OsCislo moves the form: it selects that employee in
        ' cboZam and switches tabDoch to index 1.
        If frmRozdiel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If frmRozdiel.OsCislo <> "" Then
                cboZam.SelectedValue = frmRozdiel.OsCislo
                tabDoch.SelectedIndex = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the panel that holds this button.
    ''' </summary>
    Private Sub cmdSkrytUpozNevygKal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSkrytUpozNevygKal.Click
        pnlUpozNevygKal.Visible = False
    End Sub

    Private Sub frmDochZam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Only in infopanel mode is each typed character, except carriage return, appended to
        ' mPamat.
        If ModZobrazFrm = eModFrm.infopanel Then
            If e.KeyChar <> vbCr Then
                mPamat = mPamat & e.KeyChar
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts mStartCas down by one per tick and shows it as "00:" plus two digits. Prefixing "00"
    ''' and keeping the right two characters turns 7 into "00:07". The second argument is True once
    ''' the count drops below 5, and reaching 0 closes the form.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        mStartCas = mStartCas - 1
        frmInfoPanelTmr.ZobrazCas("00:" & Strings.Right("00" & mStartCas, 2), mStartCas < 5)
        frmInfoPanelTmr.Refresh()

        If mStartCas = 0 Then Me.Close()
    End Sub

    ''' <summary>
    ''' Both this menu item and cmdKorekcie send the daily grid's position to KorekcieDna. A
    ''' negative position means no row and does nothing.
    ''' </summary>
    Private Sub mnuKorDna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKorDna.Click
        Dim position As Integer = CInt(gridDennyPrehlad.GetPosition())
        If position >= 0 Then
            KorekcieDna(position)
        End If
    End Sub

    ''' <summary>
    ''' Opens the worked-time correction dialog in selection mode. The detail date is passed only
    ''' when the daily overview has rows and a current object.
    ''' </summary>
    Private Sub mnuKorOdprDoby_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKorOdprDoby.Click

        Dim frmKorekcieOdpr As frmKorekcieOdpr = New frmKorekcieOdpr
        frmKorekcieOdpr.OsCislo = Me.lblOsCislo.Text
        frmKorekcieOdpr.DatumOd = ObdobieOd
        frmKorekcieOdpr.DatumDo = ObdobieDo
        If mTableDennyPrehlad.Rows.Count > 0 Then
            If Not gridDennyPrehlad.CurrentObject Is Nothing Then
                frmKorekcieOdpr.DatumPreDetail = CDate(gridDennyPrehlad.CurrentObject.row.item("Datum"))
            End If
        End If

        frmKorekcieOdpr.ModFormulara = eBrowseDetailMod.modVyber

        If frmKorekcieOdpr.Init("", "") Then frmKorekcieOdpr.ShowDialog(Me)
        ' ZmenaUdajov is read whether or not the dialog was shown. When it is set, that correction
        ' set is reloaded for the period before the attendance is refreshed, so the refresh sees
        ' the new corrections.
        If frmKorekcieOdpr.ZmenaUdajov Then
            mDochZam.NacitajPTKorekcieOdpr(ObdobieOd, ObdobieDo, mZamestnanec.OsCislo, "", Nothing, Nothing, "", True)
            RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
        End If

        frmKorekcieOdpr = Nothing
    End Sub


    ''' <summary>
    ''' Same sequence as the worked-time corrections, but for interruption corrections, reloaded
    ''' through NacitajPTKorekciePrer.
    ''' </summary>
    Private Sub mnuKorPrerus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKorPrerus.Click

        Dim frmKorekciePrer As frmKorekciePrer = New frmKorekciePrer
        frmKorekciePrer.OsCislo = Me.lblOsCislo.Text
        frmKorekciePrer.DatumOd = ObdobieOd
        frmKorekciePrer.DatumDo = ObdobieDo
        If mTableDennyPrehlad.Rows.Count > 0 Then
            If Not gridDennyPrehlad.CurrentObject Is Nothing Then
                frmKorekciePrer.DatumPreDetail = CDate(gridDennyPrehlad.CurrentObject.row.item("Datum"))
            End If
        End If

        frmKorekciePrer.ModFormulara = eBrowseDetailMod.modVyber

        If frmKorekciePrer.Init("", "") Then frmKorekciePrer.ShowDialog(Me)

        If frmKorekciePrer.ZmenaUdajov Then
            mDochZam.NacitajPTKorekciePrer(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
            RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
        End If

        frmKorekciePrer = Nothing
    End Sub

    ''' <summary>
    ''' Same sequence for working-time corrections. This dialog takes the current date as
    ''' AktualnyDatum, and its Init has no arguments.
    ''' </summary>
    Private Sub mnuKorPracDob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKorPracDob.Click

        Dim frmKorekcieDoba As frmKorekcieDoba = New frmKorekcieDoba
        frmKorekcieDoba.OsCislo = Me.lblOsCislo.Text
        frmKorekcieDoba.DatumOd = ObdobieOd
        frmKorekcieDoba.DatumDo = ObdobieDo
        Dim DatumPomocny As Date
        If mTableDennyPrehlad.Rows.Count > 0 Then
            If Not gridDennyPrehlad.CurrentObject Is Nothing Then
                DatumPomocny = CDate(gridDennyPrehlad.CurrentObject.row.item("Datum"))
            End If
        End If
        ' Comparing with Nothing compares with the default Date, so an unset DatumPomocny is not
        ' passed and the dialog keeps its own value.
        If DatumPomocny > Nothing Then frmKorekcieDoba.AktualnyDatum = DatumPomocny

        If frmKorekcieDoba.Init() Then frmKorekcieDoba.ShowDialog(Me)

        If frmKorekcieDoba.ZmenaUdajov Then
            mDochZam.NacitajPTKorekcieDob(ObdobieOd, ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
            RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
        End If

        frmKorekcieDoba = Nothing
    End Sub

    Private Sub cmdKorekcie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKorekcie.Click
        Dim position As Integer = CInt(gridDennyPrehlad.GetPosition())
        If position >= 0 Then
            KorekcieDna(position)
        End If
    End Sub

    ''' <summary>
    ''' Picks the overtime dialog from settings. RozsNadcasNV "1" with NadcasKladZap "1" opens
    ''' frmDochZamNadcasNVrozs2, which also gets positive and negative overtime. With RozsNadcasNV
    ''' "1" otherwise, PrerusNVNieUzav "0" opens frmDochZamNadcasNVrozs and any other value opens
    ''' frmDochZamNadcasNVrozs3. Failing those, OknoNadcasNV "1" opens frmDochZamNadcasNVrozs
    ''' without the current-month value, and all remaining cases open frmDochZamNadcas.
    ''' </summary>
    Private Sub cmdNadcasy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNadcasy.Click

        Dim ChybaString As String = ""
        If Not GlobalLib.KontrolaOpravyDochadzky(ObdobieOd, ObdobieDo, ChybaString) Then
            CMsgText.MessageWDS(ChybaString, "", "", "")
            Exit Sub
        End If

        If GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
            If GlobalLib.DBConnection.Nastavenia.NadcasKladZap = "1" Then

                Dim frmNadcasNVrozs2 As New frmDochZamNadcasNVrozs2
                frmNadcasNVrozs2.ZaciatokObd = ObdobieOd
                frmNadcasNVrozs2.NadcasCelkovy = Me.lblNadcas.Text
                frmNadcasNVrozs2.NadcasAktMesiac = Me.lblNadcasAktMesiac.Text
                frmNadcasNVrozs2.NadcasKladny = Me.lblNadcasKladny.Text
                frmNadcasNVrozs2.NadcasZaporny = Me.lblNadcasZaporny.Text
                frmNadcasNVrozs2.NadcasMinMesiac = Me.lblNadcasMinMesiac.Text

                Dim CerpanieNVPom As String
                ' When a PrerusNV code is configured, the employee's total for that code in
                ' mTableSumarPrer is passed on; if several rows match, the first one is used.
                If GlobalLib.Nastavenia.PrerusNV <> "" Then
                    Dim SumarNVPomSel() As DataRow
                    SumarNVPomSel = mTableSumarPrer.Select("KodPrerus='" & GlobalLib.Nastavenia.PrerusNV & "' AND OsCislo='" & Replace(Me.mZamestnanec.OsCislo, "'", "''") & "'")
                    If SumarNVPomSel.Length > 0 Then CerpanieNVPom = SumarNVPomSel(0)("SumarPrerus")
                End If
                frmNadcasNVrozs2.CerpanieNV = CerpanieNVPom

                frmNadcasNVrozs2.OsCislo = Me.mZamestnanec.OsCislo

                ' Attendance is refreshed only when Init succeeds and the dialog was shown,
                ' whatever the dialog's result.
                If frmNadcasNVrozs2.Init("", "") Then
                    frmNadcasNVrozs2.ShowDialog(Me)
                    RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
                End If

                frmNadcasNVrozs2 = Nothing

            Else
                ' Within the extended setting, this flag alone chooses between the two dialog
                ' variants below. Both receive the same inputs.
                If GlobalLib.Nastavenia.PrerusNVNieUzav = "0" Then
                    Dim frmNadcasNVrozs As New frmDochZamNadcasNVrozs
                    frmNadcasNVrozs.ZaciatokObd = ObdobieOd
                    frmNadcasNVrozs.NadcasCelkovy = Me.lblNadcas.Text
                    frmNadcasNVrozs.NadcasAktMesiac = Me.lblNadcasAktMesiac.Text
                    frmNadcasNVrozs.NadcasMinMesiac = Me.lblNadcasMinMesiac.Text

                    Dim CerpanieNVPom As String
                    If GlobalLib.Nastavenia.PrerusNV <> "" Then
                        Dim SumarNVPomSel() As DataRow
                        SumarNVPomSel = mTableSumarPrer.Select("KodPrerus='" & GlobalLib.Nastavenia.PrerusNV & "' AND OsCislo='" & Replace(Me.mZamestnanec.OsCislo, "'", "''") & "'")
                        If SumarNVPomSel.Length > 0 Then CerpanieNVPom = SumarNVPomSel(0)("SumarPrerus")
                    End If
                    frmNadcasNVrozs.CerpanieNV = CerpanieNVPom

                    frmNadcasNVrozs.OsCislo = Me.mZamestnanec.OsCislo

                    If frmNadcasNVrozs.Init("", "") Then
                        frmNadcasNVrozs.ShowDialog(Me)
                        RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
                    End If

                    frmNadcasNVrozs = Nothing

                Else
                    Dim frmNadcasNVrozs As New frmDochZamNadcasNVrozs3
                    frmNadcasNVrozs.ZaciatokObd = ObdobieOd
                    frmNadcasNVrozs.NadcasCelkovy = Me.lblNadcas.Text
                    frmNadcasNVrozs.NadcasAktMesiac = Me.lblNadcasAktMesiac.Text
                    frmNadcasNVrozs.NadcasMinMesiac = Me.lblNadcasMinMesiac.Text

                    Dim CerpanieNVPom As String
                    If GlobalLib.Nastavenia.PrerusNV <> "" Then
                        Dim SumarNVPomSel() As DataRow
                        SumarNVPomSel = mTableSumarPrer.Select("KodPrerus='" & GlobalLib.Nastavenia.PrerusNV & "' AND OsCislo='" & Replace(Me.mZamestnanec.OsCislo, "'", "''") & "'")
                        If SumarNVPomSel.Length > 0 Then CerpanieNVPom = SumarNVPomSel(0)("SumarPrerus")
                    End If
                    frmNadcasNVrozs.CerpanieNV = CerpanieNVPom

                    frmNadcasNVrozs.OsCislo = Me.mZamestnanec.OsCislo

                    If frmNadcasNVrozs.Init("", "") Then
                        frmNadcasNVrozs.ShowDialog(Me)
                        RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
                    End If

                    frmNadcasNVrozs = Nothing
                End If
            End If
        ElseIf GlobalLib.Nastavenia.OknoNadcasNV = "1" Then
            ' Unlike the extended variants, this dialog is given no current-month overtime.
            Dim frmNadcasNV As New frmDochZamNadcasNVrozs
            frmNadcasNV.ZaciatokObd = ObdobieOd
            frmNadcasNV.NadcasCelkovy = Me.lblNadcas.Text
            frmNadcasNV.NadcasMinMesiac = Me.lblNadcasMinMesiac.Text

            Dim CerpanieNVPom As String
            If GlobalLib.Nastavenia.PrerusNV <> "" Then
                Dim SumarNVPomSel() As DataRow
                SumarNVPomSel = Me.mTableSumarPrer.Select("KodPrerus='" & GlobalLib.Nastavenia.PrerusNV & "' AND OsCislo='" & Replace(Me.mZamestnanec.OsCislo, "'", "''") & "'")
                If SumarNVPomSel.Length > 0 Then CerpanieNVPom = SumarNVPomSel(0)("SumarPrerus")
            End If
            frmNadcasNV.CerpanieNV = CerpanieNVPom

            frmNadcasNV.OsCislo = Me.mZamestnanec.OsCislo

            If frmNadcasNV.Init("", "") Then
                frmNadcasNV.ShowDialog(Me)
                RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
            End If

            frmNadcasNV = Nothing

        Else

            ' The basic dialog receives the difference label, the employee's tracking flag, and
            ' the work-day and rest-day overtime labels instead of the extended totals.
            Dim frmNadcas As frmDochZamNadcas = New frmDochZamNadcas
            frmNadcas.ZaciatokObd = ObdobieOd
            frmNadcas.Nadcas = Me.lblNadcas.Text
            frmNadcas.Rozdiel = Me.lblRozdiel.Text
            If GlobalLib.Nastavenia.PrerusNV <> "" Then
                Dim SumarNVPomSel() As DataRow
                SumarNVPomSel = Me.mTableSumarPrer.Select("KodPrerus='" & GlobalLib.Nastavenia.PrerusNV & "' AND OsCislo='" & Replace(Me.mZamestnanec.OsCislo, "'", "''") & "'")
                If SumarNVPomSel.Length > 0 Then frmNadcas.CerpanieNVAktMesiac = SumarNVPomSel(0)("SumarPrerus")
            End If
            frmNadcas.ZamSledNadcas = Me.mZamestnanec.SledNadcasAN
            frmNadcas.NadcasMinMesiac = Me.lblNadcasMinMesiac.Text
            frmNadcas.NadcasPracDni = Me.lblNadcasPracDni.Text
            frmNadcas.NadcasPracPokoja = Me.lblNadcasSvPp2.Text

            frmNadcas.OsCislo = Me.mZamestnanec.OsCislo

            If frmNadcas.Init("", "") Then
                frmNadcas.ShowDialog(Me)
                RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
            End If

            frmNadcas = Nothing


        End If


    End Sub

    Private Sub tabDoch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabDoch.SelectedIndexChanged
        ZobrazNazovFrm()
    End Sub

    ''' <summary>
    ''' Does nothing unless mZobrazDoch is set. On the daily overview tab the title gets the current
    ''' row's day type and date, separated by nine spaces. On other tabs it is just mFormNameShow.
    ''' </summary>
    Private Sub ZobrazNazovFrm()
        If mZobrazDoch Then

            If tabDoch.SelectedTab Is tabDennyPrehlad Then
                Dim TypDna As String
                Dim DatumD As Date
                If Not gridDennyPrehlad.CurrentObject Is Nothing AndAlso Not gridDennyPrehlad.CurrentObject.row Is Nothing Then
                    TypDna = gridDennyPrehlad.CurrentObject.item("Den") & ""
                    DatumD = gridDennyPrehlad.CurrentObject.item("Datum")
                End If

                Me.Text = Trim(mFormNameShow & Space(9) & TypDna & "  " & Format(DatumD, "dd.MM.yyyy"))

            Else
                Me.Text = mFormNameShow
            End If

            ' On the protocol tab, searches gridProtokol's Popis column for the current day's date
            ' as "[dd.MM.yyyy]". Any exception, including one from a missing current object, is
            ' swallowed so switching tabs never raises.
            If tabDoch.SelectedTab Is tabProtokol Then
                Try
                    If Not gridDennyPrehlad.CurrentObject.row Is Nothing Then
                        Dim DatumP As Date = gridDennyPrehlad.CurrentObject.item("Datum")
                        Dim PaternStr As String = "[" + Format(DatumP, "dd.MM.yyyy") + "]"
                        gridProtokol.FindRow("Popis", PaternStr, 0)
                    End If
                Catch ex As Exception

                End Try
            End If

        End If
    End Sub

    ''' <summary>
    ''' Retitles the form when the daily grid shows the detail of another row.
    ''' </summary>
    Private Sub gridDennyPrehlad_OnShowDetail(ByVal current As Object) Handles gridDennyPrehlad.OnShowDetail
        ZobrazNazovFrm()
    End Sub

    ' The clicked cell is what the working-time menu (mnuKPD) acts on; a right click on the
    ' working-time column opens that menu where the mouse went down.
    Private Sub gridDennyPrehlad_OnRowClick(ByVal row As Integer, ByVal col As Integer) Handles gridDennyPrehlad.OnRowClick
        mGDProw = row
        mGDPcol = col
        If col = cIndColDoba And mMouseRightB Then
            mnuKPD.Show(gridDennyPrehlad.DataGrid, New Point(mMouseX, mMouseY))
        End If
    End Sub

    ''' <summary>
    ''' Overwrites db.txt in the working directory with one line per daily overview column. Each
    ''' line holds the column name, three tabs, "nvarchar(10)", a tab and "null,".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim c As System.IO.StreamWriter = New IO.StreamWriter("db.txt")

        Dim column As DataColumn

        For Each column In mTableDennyPrehlad.Columns
            c.WriteLine(column.ColumnName & Chr(9) & Chr(9) & Chr(9) & "nvarchar(10)" & Chr(9) & "null,")
        Next

        c.Close()

    End Sub

    ''' <summary>
    ''' Bulk worked-time correction for the employee selected in cboZam, run only after the period
    ''' check passes. The dialog gets year and month from ObdobieOd, the period bounds,
    ''' mStlpecPreOdprac as KodOdpr, the daily table, and the current row's date. Nothing opens when
    ''' no employee is selected.
    ''' </summary>
    Private Sub mnuHromKorOdprDobyAkt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHromKorOdprDobyAkt.Click


        Dim ChybaString As String = ""
        If Not GlobalLib.KontrolaOpravyDochadzky(ObdobieOd, ObdobieDo, ChybaString) Then
            CMsgText.MessageWDS(ChybaString, "", "", "")
            Exit Sub
        End If

        Dim Zam As New Zamestnanec

        If cboZam.SelectedItem IsNot Nothing Then
            Zam = CType(Me.cboZam.SelectedItem, Zamestnanec)

            Dim frmDochZamKorOdpr As New frmDochZamKorOdpr
            frmDochZamKorOdpr.OsCislo = Zam.OsCislo
            frmDochZamKorOdpr.AktRok = ObdobieOd.Year
            frmDochZamKorOdpr.AktMesiac = ObdobieOd.Month
            frmDochZamKorOdpr.ObdOd = ObdobieOd
            frmDochZamKorOdpr.ObdDo = ObdobieDo
            frmDochZamKorOdpr.KodOdpr = mStlpecPreOdprac
            frmDochZamKorOdpr.TableDennyPrehlad = mTableDennyPrehlad
            If Not gridDennyPrehlad.CurrentObject Is Nothing Then
                frmDochZamKorOdpr.DatumOd = CDate(gridDennyPrehlad.CurrentObject.item("Datum"))
            End If

            frmDochZamKorOdpr.Init()
            frmDochZamKorOdpr.ShowDialog(Me)

            frmDochZamKorOdpr = Nothing
        End If


        Zam = Nothing
    End Sub

    ''' <summary>
    ''' Same dialog and inputs as the single-employee version, except that OsCislo is left empty.
    ''' </summary>
    Private Sub mnuHromKorOdprDobyVsetkym_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHromKorOdprDobyVsetkym.Click


        Dim ChybaString As String = ""
        If Not GlobalLib.KontrolaOpravyDochadzky(ObdobieOd, ObdobieDo, ChybaString) Then
            CMsgText.MessageWDS(ChybaString, "", "", "")
            Exit Sub
        End If


        Dim frmDochZamKorOdpr As New frmDochZamKorOdpr
        frmDochZamKorOdpr.OsCislo = ""
        frmDochZamKorOdpr.AktRok = ObdobieOd.Year
        frmDochZamKorOdpr.AktMesiac = ObdobieOd.Month
        frmDochZamKorOdpr.ObdOd = ObdobieOd
        frmDochZamKorOdpr.ObdDo = ObdobieDo
        frmDochZamKorOdpr.KodOdpr = mStlpecPreOdprac
        frmDochZamKorOdpr.TableDennyPrehlad = mTableDennyPrehlad
        If Not gridDennyPrehlad.CurrentObject Is Nothing Then
            frmDochZamKorOdpr.DatumOd = CDate(gridDennyPrehlad.CurrentObject.item("Datum"))
        End If

        frmDochZamKorOdpr.Init()
        frmDochZamKorOdpr.ShowDialog(Me)

        frmDochZamKorOdpr = Nothing


    End Sub

    ''' <summary>
    ''' Exports mTableZoznamKorekcii to an xls workbook under the name "Korekcie".
    ''' </summary>
    Private Sub mnuExportKorExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportKorExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "Korekcie", mTableZoznamKorekcii, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub mnuPrikazNadcas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrikazNadcas.Click

    End Sub

    ''' <summary>
    ''' Exports mTableSumHZM to an xls workbook under the name "SumHZM", with the same options as
    ''' the corrections export.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CGlobalFrm.ExportTableToXLS(Me, "SumHZM", mTableSumHZM, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub


End Class
