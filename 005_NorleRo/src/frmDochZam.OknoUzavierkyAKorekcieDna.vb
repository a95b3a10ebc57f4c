' Handles the attendance close for the employee selected in cboZam, or for every employee listed
' there, and afterwards shows the protocol and closing windows. It also handles F1 help and Enter
' in info-panel mode. On the daily overview grid, a right-click either inserts a whole-day
' interruption entry or opens the hourly-rate detail, and a day correction reloads the correction
' tables. The methods share ObdobieOd/ObdobieDo, mTableChyby, mDochZam, mZamestnanec and the mouse
' fields. OnGridMouseDown must run before OnRowAltClick so that mMouseRightB reflects the button
' just pressed. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports ControlLib.GlobalMsgBox
Imports SelvelioCalc

Imports CalriTro
Imports CalriTro.GlobalStrings
Imports ControlLib.CnvFunc
Imports CalriTro.HMTime
Imports CalriTro.GlobalImport
Imports ControlLib
Imports CalriTro.TDochadzka
Imports NorleRo.frmBase.eEventSource
Imports CalriTro.CGlobalLibrary

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

#Region "Premenne"

    ' Mód zobrazenia formulára, parameter pre zobrazenie formulára
    ' Cislo karty pre mod zobrazenia formulara a zobrazeny zamestnanec v dochadzke

    ' Cislo uzivatelskej skupiny pre prideleny rozsah uzivatelsky zodpovednych zamestnancov
    ' Datum od-do z obdobie aktualnej dochadzky

    ' Tabulka s prehladom dennych dochádzky
    ' Tabulka s chybami v dochadzke
    ' Aktuálny zamestnanec

    ' Pre spracovanie pravého tlaèidla

    ' Index stlpca, do ktoreho sa da hromadne upravit hod. suma denne

#End Region '"Premenne"

#Region "Metódy"
    ''' <summary>
    ''' Zníženie príplatkov za nadèas v uzávierke dochádzky
    ''' </summary>
    ''' <param name="casS">Èas v stringovej podobe na zníženie príplatkov nadèasu</param>
    ''' <param name="u">Uzávierka, v ktorej sa má zníži hodnota</param>
    Private Sub ZnizPriplatkyZaNadcasUzav(ByVal casS As String, ByRef u As Uzav)
        ' Removes the overtime amount first from Pol3Uzav and then puts any remainder against
        ' Pol5Uzav. Example: casS "5", Pol3Uzav "3", Pol5Uzav "4" gives Pol3Uzav 0, a remainder of
        ' 2 and Pol5Uzav 2. If Pol3Uzav is empty, the whole amount goes to Pol5Uzav. Because u is
        ' ByRef, the caller sees the new strings, and each tab is written to the database only
        ' when it was touched.
        Dim nadcas, pol3Uzav, pol5Uzav As Decimal
        Dim uzO As New UzavOp(False)

        ' The connection must be initialised before either UpdateRecordPol3Uzav or
        ' UpdateRecordPol5Uzav is called.
        uzO.Init(GlobalLib.DBConnection)

        ' Prevod èasu z parametra
        nadcas = StringToDesCislo(casS)

        ' Zníženie v uzávierke záložky 3
        If u.Pol3Uzav <> "" Then
            pol3Uzav = StringToDesCislo(u.Pol3Uzav)
            ' If tab 3 covers the whole amount, nothing is left over, so the tab 5 block is
            ' skipped.
            If pol3Uzav >= nadcas Then
                pol3Uzav -= nadcas
                nadcas = 0
            Else
                nadcas -= pol3Uzav
                pol3Uzav = 0
            End If
            u.Pol3Uzav = DesCisloToString(pol3Uzav)
            uzO.UpdateRecordPol3Uzav(u)
        End If

        ' Zníženie v uzávierke záložky 5
        If nadcas > 0 Then
            pol5Uzav = StringToDesCislo(u.Pol5Uzav)
            If pol5Uzav >= nadcas Then
                pol5Uzav -= nadcas
            Else
                ' When the remainder exceeds Pol5Uzav, the value is clamped to 0 and the excess is
                ' dropped rather than carried anywhere.
                pol5Uzav = 0
            End If
            u.Pol5Uzav = DesCisloToString(pol5Uzav)
            uzO.UpdateRecordPol5Uzav(u)
        End If

        uzO = Nothing
    End Sub

    ''' <summary>
    ''' Vyvolanie Fin. uzávierky dochádzky
    ''' </summary>
    Private Sub mnuUzavAkt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUzavAkt.Click
        ' rezim, the protocols, upozornenie and jeVynimka are handed to VytvorUzavierkuDoch.
        ' Whatever they hold after that call decides whether the protocol and closing windows
        ' appear.
        Dim rezim As UzavVolby
        Dim protokol1, protokol2 As String
        Dim upozornenie, jeVynimka As Boolean
        Dim strOboCasy As String = ""

        ' V obdobi nesmu byt otvorene opravy dochadzky
        If Not GlobalLib.KontrolaOpravyDochadzky(ObdobieOd, ObdobieDo, strOboCasy) Then
            MessageWDS(strOboCasy)
            Return
        End If

        Dim zam As New Zamestnanec

        ' With no employee selected the handler ends silently, after the period check has already
        ' run.
        If cboZam.SelectedItem Is Nothing Then Exit Sub

        zam = cboZam.SelectedItem

        ' Kontrola chýb na prítomnos od po, chyby na <> 0(A) 12(A) 10(A) 13(O)
        Dim filtr As String = "(Chyba<>'0' AND Chyba<>'12' AND Chyba<>'10' AND Chyba<>'13' AND Chyba<>'14')"
        If mTableChyby.Select("OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND " & filtr).Length > 0 Then
            If MessageWDS("223") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' The second argument is True because the single employee is also the last one processed.
        ' The final False distinguishes this call from the bulk call in mnuUzavVsetci_Click.
        VytvorUzavierkuDoch(zam, True, False, jeVynimka, rezim, protokol1, protokol2, upozornenie, False)

        ' Ak bola preruseny zo strany uzivatela/bola vynimka
        If jeVynimka Then Exit Sub

        ' The protocol is shown when setting UzaZobrProt is "1" or a warning came back, but only
        ' if protokol2 is non-empty. When the setting is off and there is no warning, message 344
        ' is shown instead.
        If GlobalLib.Nastavenia.UzaZobrProt = "1" Or upozornenie Then
            ' Nastavenie zobrazenia protokolu pre porovnanie informácií z min. obd. uzavierky a soucasne vyuzitych hodin
            If protokol2 <> "" Then
                Dim frmDochZamUzavProt As New frmDochZamUzavProt
                frmDochZamUzavProt.Rok = Me.ObdobieOd.Year
                frmDochZamUzavProt.Mesiac = Me.ObdobieOd.Month
                frmDochZamUzavProt.Protokol = protokol2
                frmDochZamUzavProt.Upozornenie = upozornenie
                frmDochZamUzavProt.Init()
                frmDochZamUzavProt.ShowDialog(Me)
            End If
        Else
            MessageWDS("344")
        End If

        If GlobalLib.Nastavenia.UzaZobrUzav = "1" Then
            ZobrazOknoUzavierky(zam.OsCislo)
        End If

    End Sub

    ''' <summary>
    ''' With DB_RozsUzav, frmDochZamA opens for the period's year and month, filtered by osCislo and
    ''' by either the org unit or the group according to SpracovaniePodla. Otherwise frmUzav opens
    ''' without using osCislo. Each dialog is shown only when its Init returns True.
    ''' </summary>
    Private Sub ZobrazOknoUzavierky(ByVal osCislo As String)
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            Dim frmDochZamA As New frmDochZamA
            frmDochZamA.Rok = Me.ObdobieOd.Year
            frmDochZamA.Mesiac = Me.ObdobieOd.Month
            frmDochZamA.ZobrazOsCislo = osCislo
            If SpracovaniePodla = eSpracovaniePodla.eOrg Then
                frmDochZamA.KodOrg = Me.OrgUtvar
            ElseIf SpracovaniePodla = eSpracovaniePodla.eSkup Then
                frmDochZamA.KodSkup = Me.KodSkup
            End If

            If frmDochZamA.Init() Then
                frmDochZamA.ShowDialog(Me)
            End If
            frmDochZamA = Nothing
        Else
            Dim frmUzav As New frmUzav
            frmUzav.ZobrazRok = Me.ObdobieOd.Year
            frmUzav.ZobrazMesiac = Me.ObdobieOd.Month
            If frmUzav.Init("", "") Then
                frmUzav.ShowDialog(Me)
            End If
            frmUzav = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Closes attendance for every employee in cboZam in list order. The error check here covers
    ''' the whole mTableChyby, not one employee. The result variables are declared once outside the
    ''' loop and passed to every call.
    ''' </summary>
    Private Sub mnuUzavVsetci_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUzavVsetci.Click
        Dim i As Integer
        Dim zam As Zamestnanec
        Dim posledny, jeVynimka, prepisatVsetky, upozornenie As Boolean
        Dim rezim As UzavVolby
        Dim protokol1, protokol2 As String
        Dim strOboCasy As String = ""

        ' V obdobi nesmu byt otvorene opravy dochadzky
        If Not GlobalLib.KontrolaOpravyDochadzky(ObdobieOd, ObdobieDo, strOboCasy) Then
            MessageWDS(strOboCasy)
            Return
        End If

        ' i is 1-based, so it equals Items.Count on the last employee. For example, with 3 items,
        ' posledny becomes True on the third pass and stays True.
        i = 1

        ' Kontrola chýb na prítomnos od po, chyby na <> 0(A) 12(A) 10(A) 13(O)
        Dim filtr As String = "(Chyba<>'0' AND Chyba<>'12' AND Chyba<>'10' AND Chyba<>'13' AND Chyba<>'14')"
        If mTableChyby.Select(filtr).Length > 0 Then
            If MessageWDS("223") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        For Each zam In cboZam.Items
            If i = cboZam.Items.Count Then
                posledny = True
            End If

            ' The final True marks a bulk run, and prepisatVsetky is passed to each call.
            VytvorUzavierkuDoch(zam, posledny, prepisatVsetky, jeVynimka, rezim, protokol1, protokol2, upozornenie, True)

            ' Ak bola preruseny zo strany uzivatela/bola vynimka
            If jeVynimka Then Exit For

            i += 1
        Next

        ' The protocol and closing windows appear only if the loop was not interrupted. protokol2
        ' and upozornenie hold what the last call left in them.
        If Not jeVynimka Then
            If GlobalLib.Nastavenia.UzaZobrProt = "1" Or upozornenie Then
                ' Nastavenie zobrazenia protokolu pre porovnanie informácií z min. obd. uzavierky a soucasne vyuzitych hodin
                If protokol2 <> "" Then
                    Dim frmDochZamUzavProt As New frmDochZamUzavProt
                    frmDochZamUzavProt.Rok = Me.ObdobieOd.Year
                    frmDochZamUzavProt.Mesiac = Me.ObdobieOd.Month
                    frmDochZamUzavProt.Protokol = protokol2
                    frmDochZamUzavProt.Upozornenie = upozornenie
                    frmDochZamUzavProt.Init()
                    frmDochZamUzavProt.ShowDialog(Me)
                End If
            Else
                MessageWDS("344")
            End If

            If GlobalLib.Nastavenia.UzaZobrUzav = "1" Then
                ' An empty osCislo means the closing window is not limited to one employee.
                ZobrazOknoUzavierky("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' F1 opens help in every mode. In info-panel mode, Enter advances to the next tab, wrapping
    ''' from the last tab to the first (with 3 tabs, index 2 goes to 0), and restarts the countdown
    ''' display.
    ''' </summary>
    Private Sub frmDochZam_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
        If ModZobrazFrm = eModFrm.infopanel Then
            If e.KeyCode = Keys.Enter Then
                ' When mPamat differs from CisloKartyInfoPanel, Close is requested, but the rest
                ' of the block still runs.
                If mPamat <> CisloKartyInfoPanel Then
                    Me.Close()
                End If
                Dim t As Integer = Me.tabDoch.SelectedIndex
                If t < (Me.tabDoch.TabCount - 1) Then
                    Me.tabDoch.SelectedIndex = t + 1
                Else
                    Me.tabDoch.SelectedIndex = 0
                End If
                mStartCas = cInterval
                ' The countdown is shown as two-digit seconds, e.g. mStartCas 7 gives "00:07". The
                ' second argument is True when fewer than 5 seconds remain.
                frmInfoPanelTmr.ZobrazCas("00:" & (Microsoft.VisualBasic.Right("00" & mStartCas.ToString, 2)), mStartCas < 5)
                frmInfoPanelTmr.Refresh()
                mPamat = ""
            End If
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Call Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmdochzam.htm")
    End Sub

    ''' <summary>
    ''' Stores the click position and whether the right button was used. OnRowAltClick reads this to
    ''' decide whether to act.
    ''' </summary>
    Private Sub gridDennyPrehlad_OnGridMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridDennyPrehlad.OnGridMouseDown
        If e.Button = MouseButtons.Right Then
            mMouseX = e.X
            mMouseY = e.Y
            mMouseRightB = True
        Else
            mMouseRightB = False
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a right-click at row 0 or higher. Interruption columns, from
    ''' mIndexColPrerusDennyPrehlad onward, insert an entry; the cIndColHS column opens the
    ''' hourly-rate detail. Access rights "0", "1" and "5" never qualify; any other value depends on
    ''' PristupPravaVlozenieOprava for the selected employee.
    ''' </summary>
    Private Sub gridDennyPrehlad_OnRowAltClick(ByVal row As Integer, ByVal col As Integer) Handles gridDennyPrehlad.OnRowAltClick
        Dim jePrava As Boolean
        If col >= Me.mDochZam.mIndexColPrerusDennyPrehlad And mMouseRightB Then
            If row < 0 Then
                Exit Sub
            End If
            Dim zam As New Zamestnanec

            Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "0", "1", "5"
                    jePrava = False
                Case Else
                    If cboZam.SelectedItem Is Nothing Then
                        jePrava = False
                    Else
                        zam = cboZam.SelectedItem
                        jePrava = PristupPravaVlozenieOprava(zam.OsCislo)
                    End If
            End Select

            If jePrava Then
                ' Column 4 of the daily grid holds the row's date.
                Const cIndCPreklikDatum As Integer = 4
                Dim cellPrek As String = gridDennyPrehlad.DataGrid(row, cIndCPreklikDatum).ToString
                ' The clicked column's name serves as the interruption code.
                Dim prerus As String = Me.mTableDennyPrehlad.Columns(col).ColumnName
                If IsDate(cellPrek) AndAlso prerus <> "" Then
                    ' Zistenie ci je prerusenie celodenne, ak nie je mozne zneskovatit
                    Dim pr As New Prerusenie
                    ' Known interruptions that are not whole-day are refused. If VratPrerusenie
                    ' cannot find the code, the insert still proceeds.
                    If mDochZam.VratPrerusenie(prerus, pr) AndAlso Not mDochZam.JePrerusCelodenne(pr) Then
                        Exit Sub
                    End If

                    Dim vstup As New Vstup
                    vstup.OsCislo = zam.OsCislo
                    vstup.VstupDat = cellPrek
                    ' A fixed 23:59 time, manual capture code "M", and the logged-in user recorded
                    ' as the one who made the change.
                    vstup.VstupCas = #11:59:00 PM#
                    vstup.Snimac = ""
                    vstup.KartaZam = zam.CisloKartyZam
                    vstup.Prerusenie = prerus
                    vstup.KodSposobSnim = "M"
                    vstup.ZmenaVstup = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

                    Try
                        Dim vstO As New VstupOp
                        vstO.Init(GlobalLib.DBConnection)
                        Dim vst As New Vstup
                        ' Vymaza polozky z vlozeneho prerusenia
                        vstO.DeleteRecordPodlaOsCisloDatumCas(vstup, GlobalLib.Nastavenia.DelVstDeakt, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                        vstO.InsertRecord(vstup, vstup.IDVstup)

                        ' Aktualizacia udajov
                        Me.mDochZam.NacitajPTVstupy(Me.ObdobieOd, Me.ObdobieDo, Me.mZamestnanec)
                        RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
                    Catch ex As Exception
                        ' On failure only the message is shown, and the grid is not refreshed.
                        MsgBox(ex.Message)
                    End Try
                End If
            End If
        ElseIf col = cIndColHS And mMouseRightB Then
            If row < 0 Then
                Exit Sub
            End If
            Dim zam As New Zamestnanec

            Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "0", "1", "5"
                    jePrava = False
                Case Else
                    If cboZam.SelectedItem Is Nothing Then
                        jePrava = False
                    Else
                        zam = cboZam.SelectedItem
                        jePrava = PristupPravaVlozenieOprava(zam.OsCislo)
                    End If
            End Select

            If jePrava Then
                Const cIndCPreklikDatum As Integer = 4
                Dim cellPrek As Date = gridDennyPrehlad.DataGrid(row, cIndCPreklikDatum)
                If IsDate(cellPrek) AndAlso GlobalLib.Nastavenia.DB_HZM Then
                    ' Opens the hourly-rate detail in new-record mode for mZamestnanec on the
                    ' clicked date, only when DB_HZM is enabled. Attendance is refreshed after the
                    ' dialog closes, whatever its result.
                    Dim hzmFrm As New frmZamHZMDetail
                    hzmFrm.VolanieZOknaDoch = True
                    hzmFrm.modFrm = eModFormulara.modNovy

                    hzmFrm.OsCislo = mZamestnanec.OsCislo
                    hzmFrm.Datum = cellPrek
                    If hzmFrm.Init Then
                        hzmFrm.ShowDialog(Me)
                        RefreshDochadzkuZam(Me.ObdobieOd, Me.ObdobieDo, mZamestnanec)
                    End If
                    hzmFrm = Nothing
                End If
            End If
        End If
    End Sub

#End Region '"Metódy"

#Region "Korekcie"
    ''' <summary>
    ''' Uses the same rights rule as the grid right-click. It opens the corrections form for the
    ''' given row and, on OK, reloads worked-hours and interruption corrections, surcharge
    ''' corrections if DB_KorPripl is set, and notes if DB_RozsUzav is set, before refreshing.
    ''' lblOsCislo.Text supplies the employee number for the reloads.
    ''' </summary>
    Private Sub KorekcieDna(ByVal row As Integer)
        Dim jePrava As Boolean
        Dim zam As New Zamestnanec

        Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "0", "1", "5"
                jePrava = False
            Case Else
                If cboZam.SelectedItem Is Nothing Then
                    jePrava = False
                Else
                    zam = cboZam.SelectedItem
                    jePrava = PristupPravaVlozenieOprava(zam.OsCislo)
                End If
        End Select

        If jePrava Then

            ' The grid must be positioned first, because CurrentObject is read right after to pass
            ' the row to the form and to get its date.
            gridDennyPrehlad.SetGridPosition(row)

            Dim opravyForm As New frmKorekcieSpolDetail
            opravyForm.drDP = gridDennyPrehlad.CurrentObject.row

            ' Dátum v korekciách musí patri do možných èasových uzávierok
            Dim strOboCasy As String = ""
            ' Only the day's own date is checked, with Date.MinValue as the end. A date outside
            ' any open closing period aborts before the form is initialised.
            If Not GlobalLib.KontrolaOpravyDochadzky(gridDennyPrehlad.CurrentObject.row.item("datum"), Date.MinValue, strOboCasy) Then
                MessageWDS(strOboCasy)
                Exit Sub
            End If

            ' mStlpecPreOdprac is passed to the form as KodOdpr.
            opravyForm.KodOdpr = mStlpecPreOdprac

            ' Reload
            If opravyForm.Init AndAlso opravyForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                Me.mDochZam.NacitajPTKorekcieOdpr(Me.ObdobieOd, Me.ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)

                If GlobalLib.Nastavenia.DB_KorPripl Then
                    Me.mDochZam.NacitajPTKorekciePripl(Me.ObdobieOd, Me.ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
                End If

                Me.mDochZam.NacitajPTKorekciePrer(Me.ObdobieOd, Me.ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
                ' Nacitanie poznamok
                If GlobalLib.Nastavenia.DB_RozsUzav Then
                    Me.mDochZam.NacitajPTPoznamky(Me.ObdobieOd, Me.ObdobieDo, Me.lblOsCislo.Text, "", Nothing, Nothing, "", True)
                End If

                ' Aktualiza formulara vramci dochadzky zamestnanca
                RefreshDochadzkuZam(Me.ObdobieOd, Me.ObdobieDo, mZamestnanec)
            End If
            opravyForm = Nothing
        End If
    End Sub
#End Region
End Class
