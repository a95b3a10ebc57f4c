' Shows computed attendance for the employee picked in cboZam on a form built from several partial
' files. RefreshDochadzkuZam drives one cycle: it suspends the grids, has mDochZam recompute and
' refill the form's tables, copies flagged days into mTableChyby through SpracujChyby, rebinds the
' grids, drops zero-length overtime rows, and finally calls ZobrazDochZam. ZobrazDochZam then
' filters every table view to the selected personal number and copies the single matching summary
' row into labels. Most optional steps hang on string flags in Main.GlobalLib.Nastavenia, and
' Option Compare Text makes every string "=" here case-insensitive. The Closing handler hides the
' progress form and asks for confirmation when several employees are loaded.
Option Compare Text
Option Strict Off
Option Explicit On
Imports CalriTro
Imports System.ComponentModel
Imports ControlLib



Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form


#Region " Zobraz dochadzku "
    ''' <summary>
    ''' Relies on the tables already filled by RefreshDochadzkuZam; it only filters and reads them.
    ''' With no selection it returns early, and when mZobrazDoch is False only the title and header
    ''' labels change.
    ''' </summary>
    Private Sub ZobrazDochZam()

        ' Hidden up front so the panel reappears only when the summary row says the calendar was
        ' not generated.
        pnlUpozNevygKal.Visible = False

        'Kontrola na správnu voľbu zamestnanca
        If cboZam.SelectedItem Is Nothing Then
            ' Falls back to whatever title mFormNameShow last held.
            Me.Text = mFormNameShow
            Me.lblOsCislo.Text = ""
            Exit Sub
        End If
        mZamestnanec = cboZam.SelectedItem
        NastavFormAktivneNadcasy(mZamestnanec.OsCislo, mZamestnanec.SledNadcasAN)

        ' The title has the form "<form name> - <full name> - <personal number>" and is kept in
        ' mFormNameShow for the empty-selection path above.
        mFormNameShow = mFormName & " - " & Main.GlobalLib.CeleMenoZam(mZamestnanec) & " - " & mZamestnanec.OsCislo
        Me.Text = mFormNameShow

        Me.lblOsCislo.Text = mZamestnanec.OsCislo
        Me.lblKodOrg.Text = mZamestnanec.KodOrg

        If Me.mZobrazDoch = True Then

            'Default view pre vsetky gridy
            Dim lOsCislo As String = "'" & Replace(mZamestnanec.OsCislo, "'", "''") & "'"


            ' Every view gets the same filter, so each grid shows only this employee even though
            ' the underlying tables can hold rows for all loaded employees.
            mTableDennyPrehlad.DefaultView.RowFilter = "OsCislo = " & lOsCislo
            Me.mTableSumarPrer.DefaultView.RowFilter = "OsCislo = " & lOsCislo
            Me.gridSumarPrer.SetAutoColWidth(4, False)

            Me.mTableSumarPrerUzav.DefaultView.RowFilter = "OsCislo = " & lOsCislo
            Me.gridSumarPrerUzav.SetAutoColWidth(2, False)

            ' The optional tables are filtered only when their setting is "1"; otherwise their
            ' view filters are left untouched.
            If Main.GlobalLib.Nastavenia.ZobrazTyzdDoch = "1" Then
                Me.mTableTyzdDoch.DefaultView.RowFilter = "OsCislo = " & lOsCislo
            End If


            If Main.GlobalLib.Nastavenia.DB_Zak2 = True Then
                Me.mTableSumZak2.DefaultView.RowFilter = "OsCislo = " & lOsCislo
            End If

            If Main.GlobalLib.Nastavenia.TelepVypoc = "1" Then
                Me.mTableTelepraca.DefaultView.RowFilter = "OsCislo = " & lOsCislo
            End If

            If Main.GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
                Me.mTableIntervalNadcas.DefaultView.RowFilter = "OsCislo = " & lOsCislo
            End If


            Me.mTableProtokol.DefaultView.RowFilter = "OsCislo = " & lOsCislo

            Me.mTableNadcasNV.DefaultView.RowFilter = "OsCislo = " & lOsCislo

            Me.mTableSumarPripl.DefaultView.RowFilter = "OsCislo = " & lOsCislo
            Me.gridSumarnePriplatky.SetAutoColWidth(1, False)

            'Zobrazenie sumarnych udajov dochadzky
            Dim lStrFilter As String
            Dim lRadky As DataRow()
            lStrFilter = "OsCislo = " & lOsCislo
            ' Select works on the table itself, independent of any DefaultView filter set above.
            lRadky = mTableSumarDoch.Select(lStrFilter)
            'Je dolezite aby pre jedneho zamestnanca bolo v tabulke prave jedno value
            If lRadky.Length = 1 Then

                ' Concatenating with "" turns a DBNull column into an empty string, which is why
                ' almost every read below uses this pattern.
                Me.lblFond.Text = lRadky(0).Item("Fond") & ""

                ' The fund label is reset to the normal colour and no tooltip first, because the
                ' plan-calendar branch below may turn it yellow.
                lblFond.BackColor = SystemColors.Control
                ToolTip1.SetToolTip(lblFond, "")
                ' There are three outcomes. If a plan-calendar fund exists and RozdielPlanKalFond
                ' is "0", it appears in a separate yellow label. If it exists under any other
                ' setting, the main fund label is highlighted instead. Otherwise the
                ' generated-calendar sum, or nothing, fills the separate label.
                If lRadky(0).Item("FondPodlaKalPlan") & "" <> "" Then
                    'Nastav farbu a zobraz lable pre Fond pra pracovneho kalendara
                    If Main.GlobalLib.Nastavenia.RozdielPlanKalFond = "0" Then
                        lblFondPlanKal.Visible = True
                        lblFondPlanKal.Text = lRadky(0).Item("FondPodlaKalPlan") & ""
                        lblFondPlanKal.BackColor = System.Drawing.Color.Yellow
                        ToolTip1.SetToolTip(lblFondPlanKal, "Fond podľa plánu pracovného kalendára")
                    Else
                        lblFondPlanKal.Visible = False
                        lblFond.BackColor = System.Drawing.Color.Yellow
                        ToolTip1.SetToolTip(lblFond, "Fond podľa plánu pracovného kalendára")
                    End If
                Else
                    If lRadky(0).Item("FondPodlaKalSum") & "" <> "" Then
                        lblFondPlanKal.Visible = True
                        lblFondPlanKal.Text = lRadky(0).Item("FondPodlaKalSum") & ""
                        ToolTip1.SetToolTip(lblFondPlanKal, "Fond za obdobie podľa vygenerovaného pracovného kalendára")
                    Else
                        lblFondPlanKal.Visible = False
                        lblFondPlanKal.Text = ""
                        ToolTip1.SetToolTip(lblFondPlanKal, "")
                    End If
                End If
                Me.lblNadcasMinMesiac.Text = lRadky(0).Item("NadcasMinMesiac") & ""
                ' Only the first character is tested, so "-02:15" turns red. An empty value yields
                ' "" from Mid and keeps the normal colour.
                If Mid(lblNadcasMinMesiac.Text, 1, 1) = "-" Then
                    lblNadcasMinMesiac.ForeColor = Color.Red
                Else
                    lblNadcasMinMesiac.ForeColor = SystemColors.ControlText
                    ' A non-negative value is shown grey instead when RozsNadcasNV is "1".
                    If Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
                        lblNadcasMinMesiac.ForeColor = Color.DarkGray
                    End If
                End If

                Me.lblOdpracovane.Text = lRadky(0).Item("OdpracovaneSum") & ""
                ' A non-empty OdpracSDNadcasSum both highlights the worked-hours label yellow and
                ' becomes its tooltip text; when empty, both are reset.
                If lRadky(0).Item("OdpracSDNadcasSum") & "" = "" Then
                    ToolTipVD.SetToolTip(lblOdpracovane, "")
                    lblOdpracovane.BackColor = SystemColors.Control
                Else
                    ToolTipVD.SetToolTip(lblOdpracovane, lRadky(0).Item("OdpracSDNadcasSum") & "")
                    lblOdpracovane.BackColor = System.Drawing.Color.Yellow
                End If

                Me.lblNahrada.Text = lRadky(0).Item("OdpracNahradaSum") & ""

                Me.lblNeodpracSoZapoc.Text = lRadky(0).Item("NeodpracSoZapocSum") & ""

                If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then
                    Me.lblNeodpracSv.Text = lRadky(0).Item("NeodpracSvSum") & ""
                End If

                Dim lRozdiel As String
                lRozdiel = lRadky(0).Item("RozdielSum") & ""
                If Mid(lRozdiel, 1, 1) = "-" Then
                    lblRozdiel.ForeColor = Color.Red
                Else
                    lblRozdiel.ForeColor = SystemColors.ControlText
                End If
                lblRozdiel.Text = lRozdiel
                ' The label shows RozdielSum, while the tooltip carries RozdielSkutSum from the
                ' same row.
                ToolTipVD.SetToolTip(lblRozdiel, lRadky(0).Item("RozdielSkutSum") & "")

                lblHodinyCelkomNV.Text = lRadky(0).Item("HodinyCelkomNVSum") & ""
                Me.lblNadcasCelkomNV.Text = lRadky(0).Item("NadcasCelkomNVSum") & ""
                Me.lblPopolPrip.Text = lRadky(0).Item("PopolPrip") & ""
                Me.lblNocnyPrip.Text = lRadky(0).Item("NocnyPrip") & ""

                Me.lblNadcas.Text = lRadky(0).Item("Nadcas") & ""

                Me.lblNadcasSumUzav.Text = lRadky(0).Item("NadcasSumUzav") & ""
                Me.lblNadcasAktMesiac.Text = HMTime.FormatHHMM(lRadky(0).Item("NadcasZaAktMesiac") & "")


                Me.lblFarbaRozdielFondNadcas.Visible = False
                ' The colour marker is shown only when Nadcas is non-empty, its StringToSek value
                ' differs from that of RozdielSum, ZobrazNadcas2 is "1" and NadcAktRozdiel is "0".
                If lRadky(0).Item("Nadcas") & "" <> "" Then
                    If HMTime.StringToSek(lRadky(0).Item("Nadcas") & "") <> HMTime.StringToSek(lRadky(0).Item("RozdielSum") & "") Then
                        If Main.GlobalLib.Nastavenia.ZobrazNadcas2 = "1" And Main.GlobalLib.Nastavenia.NadcAktRozdiel = "0" Then
                            Me.lblFarbaRozdielFondNadcas.Visible = True
                        End If
                    End If
                End If

                If Main.GlobalLib.Nastavenia.SledNadcasNo = "1" Then
                    lblNadcasNoPripl.Text = lRadky(0).Item("NadcasNoPripSum") & ""
                End If

                Me.lblNadcasNe.Text = lRadky(0).Item("NadcasNedelaSum") & ""
                Me.lblNadcasSo.Text = lRadky(0).Item("NadcasSobotaSum") & ""
                Me.lblAbsen.Text = lRadky(0).Item("Absencie") & ""
                Me.lblOdpracBezNadcas.Text = lRadky(0).Item("OdpracBezNadcasSum") & ""
                Me.lblPracDni.Text = lRadky(0).Item("OdpracPracDniSum") & ""
                Me.lblSvPrip.Text = lRadky(0).Item("OdpracSvSum") & ""
                Me.lblPpPrip.Text = lRadky(0).Item("OdpracPpSum") & ""
                Me.lblPpSoPrip.Text = lRadky(0).Item("OdpracPpSoSum") & ""
                Me.lblPpNePrip.Text = lRadky(0).Item("OdpracPpNeSum") & ""
                Me.lblSvPpPrip.Text = lRadky(0).Item("OdpracSvPpSum") & ""
                Me.lblNadcasPracDni.Text = lRadky(0).Item("NadcasPracDni") & ""
                Me.lblNadcasSv.Text = lRadky(0).Item("NadcasSv") & ""
                Me.lblNadcasPp.Text = lRadky(0).Item("NadcasPp") & ""
                Me.lblNadcasSvPp.Text = lRadky(0).Item("NadcasSvPp") & ""
                Me.lblNadcasSvPp2.Text = lRadky(0).Item("NadcasSvPp2") & ""
                Me.lblNadcasKladny.Text = lRadky(0).Item("NadcasObdKladny") & ""
                Me.lblNadcasZaporny.Text = lRadky(0).Item("NadcasObdZaporny") & ""

                Me.lblUzavAktNadcCelk.Text = lRadky(0).Item("AktUzavNadcCelkSum") & ""

                Me.lblUzavAktNadcPrenos.Text = lRadky(0).Item("AktUzavNadcPrenosSum") & ""
                Me.lblUzavAktNadcPreplat.Text = lRadky(0).Item("AktUzavNadcPreplatSum") & ""

                Me.lblOdprNadcasPAM.Text = lRadky(0).Item("OdpracSDNadcasPAMSum") & ""

                Me.lblMZSv.Text = lRadky(0).Item("MzZvSvSum") & ""
                Me.lblMZPp.Text = lRadky(0).Item("MzZvPpSum") & ""
                Me.lblMzSo.Text = lRadky(0).Item("MzZvSoSum") & ""
                Me.lblMzNe.Text = lRadky(0).Item("MzZvNeSum") & ""

                If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then
                    Me.lblOdprCezSv.Text = lRadky(0).Item("OdprCezSvSum") & ""
                End If

                ' Leave entitlements come from the employee object, while used and remaining days
                ' come from the summary row.
                Me.lblDovNarok.Text = mZamestnanec.DovolenkaNarok
                Me.lblDovNarokMinRok.Text = mZamestnanec.DovolenkaNarokMinRok
                Me.lblDovCerp.Text = lRadky(0).Item("DovolDniSum") & ""
                Me.lblDovZost.Text = lRadky(0).Item("DovolDniZostSum") & ""

                If lRadky(0).Item("VygenerKal") = False Then
                    pnlUpozNevygKal.Visible = True
                End If

                ' Cleared first so the label stays empty whenever meal vouchers are switched off.
                Me.lblStravListky.Text = ""

                If Main.GlobalLib.Nastavenia.StravneListky = "1" Then
                    Me.lblStravListky.Text = lRadky(0).Item("StrListky")
                End If


                ' ak boli uplatnene tolerancie zobrazit stlp. uplatnene tolernacie 
                If (lRadky(0).Item("BoloUplatTol") & "") = "1" Then
                    mColUplatTol.Width = cSirkaStlPrer
                Else
                    mColUplatTol.Width = 0
                End If


                ' Runs after all labels are filled; the correction menu entries are added only
                ' when KorDobyMenuKal is "1".
                NastavFormAktivneNadcasyPoZobraz(mZamestnanec.SledNadcasAN)
                If Main.GlobalLib.Nastavenia.KorDobyMenuKal = "1" Then
                    PridajPracovneDobyMenuKorekcie(mZamestnanec.OsCislo)
                End If

            Else
                CGlobalFrm.WriteLogFile(" CHYBA - chýba riadok, alebo je viac riadkov v mTableSumarDoch pre zamestnanca: " & mZamestnanec.OsCislo)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The full refresh order matters: suspend bindings, clear errors, recompute, build the error
    ''' list, rebind, restore the row, prune overtime, then display.
    ''' </summary>
    Private Sub RefreshDochadzkuZam(ByVal DatOd As Date, ByVal DatDo As Date, ByRef Zam As CalriTro.Zamestnanec)

        CGlobalFrm.WriteLogFile("----------------------------------------------------------------------")
        ' Logs the name of the combo's current item, not of the Zam argument.
        CGlobalFrm.WriteLogFile(Main.GlobalLib.CeleMenoZam(Me.cboZam.SelectedItem))
        CGlobalFrm.WriteLogFile("---------------------------------------")

        ' Lets pending paint messages run so the wait cursor and the log header take effect before
        ' the long computation.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Vypocet dochadzky a naplnenie tabuliek
        Dim lCurrRowIndex As Integer
        ' The current daily-grid row is remembered before rebinding and restored later only if it
        ' still fits the filtered view.
        lCurrRowIndex = gridDennyPrehlad.DataGrid.CurrentRowIndex
        ' Bindings stay suspended while the tables are refilled and are re-established by the
        ' SetDataBinding calls below.
        gridProtokol.SuspendBinding()
        gridSumarPrer.SuspendBinding()
        gridSumarPrerUzav.SuspendBinding()
        gridDennyPrehlad.SuspendBinding()

        If Main.GlobalLib.Nastavenia.ZobrazTyzdDoch = "1" Then
            gridTyzdDoch.SuspendBinding()
        End If

        ' Cleared before recomputing so SpracujChyby does not add the same errors a second time.
        If mTableChyby IsNot Nothing Then
            mTableChyby.Clear()
        End If


        ' The tables read by every later step are filled by this call.
        mDochZam.RefreshDochadzkuZam(DatOd, DatDo, Zam)


        'Naplnit tabulku chybami
        SpracujChyby()


        gridProtokol.SetDataBinding(mTableProtokol)
        gridSumarPrer.SetDataBinding(mTableSumarPrer)
        gridSumarPrerUzav.SetDataBinding(mTableSumarPrerUzav)
        gridDennyPrehlad.SetDataBinding(mTableDennyPrehlad)

        If Main.GlobalLib.Nastavenia.ZobrazTyzdDoch = "1" Then
            gridTyzdDoch.SetDataBinding(mTableTyzdDoch)
        End If

        ' For example, a saved row 5 is not restored when the filtered view now holds only 3 rows.
        If lCurrRowIndex >= 0 AndAlso mTableDennyPrehlad.DefaultView.Count > lCurrRowIndex Then
            gridDennyPrehlad.DataGrid.CurrentRowIndex = lCurrRowIndex
        End If

        If Main.GlobalLib.Nastavenia.DB_SumPriplatky Then
            gridSumarnePriplatky.SetDataBinding(mTableSumarPripl)
        End If

        ' Done before ZobrazDochZam so its filter applies to the pruned overtime table.
        OdstranVytvaranieNadcasu()

        ZobrazDochZam()



        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Walks every row of the daily table, not the filtered view, so errors are collected for all
    ''' loaded employees. A Chyba value of "0" means no error.
    ''' </summary>
    Private Sub SpracujChyby()
        Dim lRow As DataRow
        Dim lRowChyby As DataRow
        Dim i As Integer

        For Each lRow In mTableDennyPrehlad.Rows
            If lRow.Item("Chyba") <> "0" Then
                lRowChyby = mTableChyby.NewRow
                lRowChyby.Item("OsCislo") = lRow.Item("OsCislo")

                ' Linear name lookup in aZam by personal number; without a match, PriezMeno stays
                ' unset.
                For i = 0 To aZam.Count - 1
                    If aZam(i).OsCislo = lRow.Item("OsCislo") Then
                        lRowChyby.Item("PriezMeno") = Main.GlobalLib.CeleMenoZam(aZam(i))
                        Exit For
                    End If
                Next

                lRowChyby.Item("Sviatok") = lRow.Item("Sviatok")
                lRowChyby.Item("Den") = lRow.Item("Den")
                lRowChyby.Item("Datum") = lRow.Item("Datum")
                lRowChyby.Item("Chyba") = lRow.Item("Chyba")
                lRowChyby.Item("Popis") = Main.GlobalLib.VratDochPopisChyby(CType(lRow.Item("Chyba"), String))

                ' The raw error detail is appended in parentheses only when Language is "SK",
                ' compared case-insensitively.
                If Main.GlobalLib.Nastavenia.Language = "SK" Then
                    If lRow.Item("ChybaPopis") & "" <> "" Then
                        lRowChyby.Item("Popis") = lRowChyby.Item("Popis") & " (" & lRow.Item("ChybaPopis") & ")"
                    End If
                End If
                mTableChyby.Rows.Add(lRowChyby)
            End If
        Next

        ' With errors present and ZobrazUpozChyby "1", the button is shown and blinks only if some
        ' error code differs from '12'. When every error is code 12, the button shows without
        ' blinking. With no errors it is hidden and stopped regardless of the setting.
        If mTableChyby.Rows.Count > 0 Then
            If Main.GlobalLib.Nastavenia.ZobrazUpozChyby = "1" Then
                Me.cmdChyby.Visible = True
                If mTableChyby.Select("Chyba <> '12'").Length > 0 Then
                    Me.cmdChyby.StartBlik()
                Else
                    Me.cmdChyby.StopBlik()
                End If
            End If
        Else
            Me.cmdChyby.Visible = False
            Me.cmdChyby.StopBlik()
        End If


    End Sub

    ''' <summary>
    ''' Runs only when SledNadcasPripl is "1". Each pass removes the first row whose duration reads
    ''' "00:00" and restarts the scan, and the loop ends after a pass that removes nothing. For rows
    ''' 00:00, 01:00, 00:00, pass one removes the first row, pass two removes the last, and pass
    ''' three ends the loop.
    ''' </summary>
    Private Sub OdstranVytvaranieNadcasu()
        Dim lDelta As Boolean
        Dim i As Integer
        Dim lPocet As Integer

        If Main.GlobalLib.Nastavenia.SledNadcasPripl <> "1" Then
            Exit Sub
        End If

        'odstranit prechodne nadcasy (s nulovou dlzkou - tie sa pri nasom zadavani nezobrazia)
        lPocet = mTableIntervalNadcas.Rows.Count
        Do
            lDelta = False
            For i = 0 To lPocet - 1
                If mTableIntervalNadcas.Rows(i).Item("TrvanieNadcasUprDen") = "00:00" Then
                    mTableIntervalNadcas.Rows.Remove(mTableIntervalNadcas.Rows(i))
                    lPocet = lPocet - 1
                    lDelta = True

                    Exit For
                End If
            Next
        Loop While lDelta

        ' Clear is called once the table holds no rows.
        If mTableIntervalNadcas.Rows.Count = 0 Then
            Me.mTableIntervalNadcas.Clear()
        End If

    End Sub


    ''' <summary>
    ''' The reference is dropped only when the progress form was visible; a hidden form keeps its
    ''' reference.
    ''' </summary>
    Private Sub SkryPriebeh()
        If Me.frmPriebeh IsNot Nothing Then
            If Me.frmPriebeh.Visible = True Then
                frmPriebeh.Hide()
                frmPriebeh = Nothing

            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides progress first. With more than one employee loaded, message "205" asks for
    ''' confirmation, and a No answer cancels closing.
    ''' </summary>
    Private Sub frmDochZam_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        SkryPriebeh()

        If aZam.Count > 1 Then
            If CMsgText.MessageWDS("205", "", "", "") = vbNo Then
                e.Cancel = True
            End If
        End If

        ' This runs only when closing was not cancelled above.
        If ModZobrazFrm = eModFrm.infopanel AndAlso Not e.Cancel Then
            ' The timer is stopped before the info-panel timer form is closed.
            Timer1.Stop()
            frmInfoPanelTmr.Close()
        End If

    End Sub

#End Region

End Class
