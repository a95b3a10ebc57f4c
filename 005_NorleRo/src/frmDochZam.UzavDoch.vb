' Handlers for an employee attendance form: entering an interruption through a dialog and
' reloading the period, showing grid tooltips, starting a monthly attendance closing, and filling
' a closing record from the employee's summary row. Both grid mouse-move handlers share hitRow,
' hitColumn and mToolTipGrid, so the tooltip is rebuilt only when the pointer reaches a different
' cell or header. The closing record depends on settings in GlobalLib.Nastavenia and on options in
' UzavVolby. Option Compare Text makes the string comparisons and InStr searches below
' case-insensitive.
Option Compare Text

Imports ControlLib
Imports CalriTro
Imports SelvelioCalc

Partial Public Class frmDochZam
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region



    ''' <summary>
    ''' Calls CreateCisObj late-bound on CisOp and returns True with the result in NewObj. On
    ''' failure it shows the error and returns False, leaving NewObj unchanged. A CDSException is
    ''' shown as is; any other exception is wrapped with the form name and this method's name.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch e As CDSException
            CGlobalFrm.MessageException(e)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the interruption dialog, prefilled from the selected day-grid row, and reloads the
    ''' period if the dialog reports changed data. With no selected row, only the personal number is
    ''' passed.
    ''' </summary>
    Private Sub cmdPrerus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrerus.Click
        Dim frm As New frmVstupPrerusenia
        Dim DobaOp As DobaOp
        Dim Doba As Doba

        frm.OsCislo = lblOsCislo.Text
        If Not gridDennyPrehlad.CurrentObject Is Nothing Then
            DobaOp = New DobaOp
            DobaOp.Init(GlobalLib.DBConnection, False, "", "", False)
            Doba = New Doba


            ' Appending "" turns a DBNull or Nothing cell into an empty string, so missing values
            ' compare as "".
            If gridDennyPrehlad.CurrentObject.item("DobaPreDen") & "" <> "" Then
                ' A night shift (NocnaDoba "1") runs past midnight, so the dialog gets a two-day
                ' range; for Datum 5.3. it gets 5.3. to 6.3.
                If gridDennyPrehlad.CurrentObject.item("NocnaDoba") & "" = "1" Then
                    frm.ZaObdobie = True
                    frm.ZaObdobieOd = gridDennyPrehlad.CurrentObject.item("Datum")
                    frm.ZaObdobieDo = DateAdd(DateInterval.Day, 1, gridDennyPrehlad.CurrentObject.item("Datum"))
                Else
                    frm.Datum = gridDennyPrehlad.CurrentObject.item("Datum")
                    frm.ZaObdobieOd = ObdobieOd
                    frm.ZaObdobieDo = ObdobieDo
                End If
            Else
                frm.Datum = gridDennyPrehlad.CurrentObject.item("Datum")
            End If

        End If

        ' The dialog is shown only if Init succeeds, but ZmenaUdajov is still checked afterwards.
        If frm.Init Then
            frm.ShowDialog(Me)
        End If

        ' Entries are reloaded first, then notes with the extended closing schema, or absences as
        ' notes when AbsenAkoPozn is "1". RefreshDochadzkuZam runs last so it sees the reloaded
        ' data.
        If frm.ZmenaUdajov Then
            mDochZam.NacitajPTVstupy(ObdobieOd, ObdobieDo, mZamestnanec)
            If GlobalLib.Nastavenia.DB_RozsUzav Then
                mDochZam.NacitajPTPoznamky(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
            Else
                If GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
                    mDochZam.NacitajPTAbsencie(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
                End If
            End If
            RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
        End If
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Sets the day grid's tooltip for the cell, row header or column header under the pointer.
    ''' hitRow and hitColumn hold the last position that produced a tooltip, so repeated moves
    ''' inside it do nothing.
    ''' </summary>
    Private Sub gridDennyPrehlad_OnGridMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridDennyPrehlad.OnGridMouseMove
        Dim ht As System.Windows.Forms.DataGrid.HitTestInfo
        Dim dg As System.Windows.Forms.DataGrid
        Dim bm As System.Windows.Forms.BindingManagerBase
        Dim s As String
        Dim doch As DataRowView
        Dim value As String

        dg = gridDennyPrehlad.DataGrid()
        ht = dg.HitTest(New System.Drawing.Point(e.X, e.Y))
        bm = Me.BindingContext(dg.DataSource, dg.DataMember)
        s = ""

        If ht.Type = DataGrid.HitTestType.Cell And (ht.Row <> hitRow Or ht.Column <> hitColumn) Then
            If Not mToolTipGrid Is Nothing Then
                If mToolTipGrid.Active Then mToolTipGrid.Active = False
            End If
            If ht.Column > -1 Then
                doch = bm.Current()
                Select Case ht.Column
                    ' Column 7 shows the work calendar from column 5 and the working time from
                    ' column 7.
                    Case 7
                        s = GlobalLib.PrelozTextSlovnik("Pracovný kalendár", "") & ": " & gridDennyPrehlad.DataGrid.Item(ht.Row, 5).ToString
                        s = s & vbCrLf & GlobalLib.PrelozTextSlovnik("Pracovná doba", "") & ": " & gridDennyPrehlad.DataGrid.Item(ht.Row, 7).ToString


                    Case cIndColPozn
                        s = gridDennyPrehlad.DataGrid.Item(ht.Row, cIndColPozn).ToString
                    Case cIndColHS
                        s = gridDennyPrehlad.DataGrid.Item(ht.Row, cIndColHS).ToString
                    ' In the worked-time column, a value added to worked time takes priority.
                    ' Otherwise column 1 holds an error code: "0" means no error and no tooltip,
                    ' and any other code is replaced by its description, plus the error text
                    ' column when the language is SK.
                    Case Else
                        If ht.Column = cIndColOdpr Then
                            If gridDennyPrehlad.DataGrid.Item(ht.Row, cIndColPripocitaneKOdpr).ToString <> "" Then
                                s = "Pripočítané k odpr. dobe: " & gridDennyPrehlad.DataGrid.Item(ht.Row, cIndColPripocitaneKOdpr).ToString
                            End If
                        End If
                        If s = "" Then
                            s = gridDennyPrehlad.DataGrid.Item(ht.Row, 1).ToString
                            If s <> "0" Then
                                s = GlobalLib.VratDochPopisChyby(s)
                                If GlobalLib.Nastavenia.Language = "SK" Then
                                    value = gridDennyPrehlad.DataGrid.Item(ht.Row, cIndColChybaText).ToString
                                    If Not value Is Nothing AndAlso value <> "" Then s = s & " (" & value & ")"
                                End If
                            Else
                                s = ""
                            End If
                        End If
                End Select

            End If
            ' Remembering the position stops the tooltip from being reset on each move. -1 means
            ' nothing is remembered, so the next move over any cell is evaluated again.
            If s <> "" Then
                hitRow = ht.Row
                hitColumn = ht.Column
                Me.mToolTipGrid.SetToolTip(gridDennyPrehlad.DataGrid, s)
                mToolTipGrid.Active = True
            Else
                hitRow = -1
                hitColumn = -1
                mToolTipGrid.Active = False
            End If
        ElseIf ht.Type = DataGrid.HitTestType.RowHeader And (ht.Row <> hitRow Or ht.Column <> hitColumn) Then
            If Not mToolTipGrid Is Nothing Then
                If mToolTipGrid.Active Then mToolTipGrid.Active = False
            End If

            ' Row headers show column 4 as dd.MM.yyyy. If it is not a date, the position is still
            ' remembered, so that row is not checked again until the pointer leaves it.
            s = gridDennyPrehlad.DataGrid.Item(ht.Row, 4).ToString


            If s <> "" Then
                hitRow = ht.Row
                hitColumn = ht.Column
                If IsDate(s) Then
                    s = Format(CDate(s), "dd.MM.yyyy")
                    Me.mToolTipGrid.SetToolTip(gridDennyPrehlad.DataGrid, s)
                    mToolTipGrid.Active = True
                Else
                    mToolTipGrid.Active = False
                End If
            Else
                hitRow = -1
                hitColumn = -1
                mToolTipGrid.Active = False
            End If
        ElseIf ht.Type = DataGrid.HitTestType.ColumnHeader And (ht.Row <> hitRow Or ht.Column <> hitColumn) Then
            If Not mToolTipGrid Is Nothing Then
                If mToolTipGrid.Active Then mToolTipGrid.Active = False
            End If

            ' Column captions use the form "label|tooltip", and the text after the first pipe is
            ' the tooltip. "Fond|Pracovný fond" gives "Pracovný fond", and a caption with no pipe
            ' gives none.
            s = mTableDennyPrehlad.Columns(ht.Column).Caption
            Dim ins As Integer = InStr(s, "|")
            If ins > 0 Then
                s = Mid(s, ins + 1)
            Else
                s = ""
            End If

            If s <> "" Then
                hitRow = ht.Row
                hitColumn = ht.Column

                Me.mToolTipGrid.SetToolTip(gridDennyPrehlad.DataGrid, GlobalLib.PrelozTextSlovnik(s, ""))
                mToolTipGrid.Active = True
            Else
                hitRow = -1
                hitColumn = -1
                mToolTipGrid.Active = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column-header tooltips for the summary grid, split from the caption the same way but shown
    ''' untranslated. It shares hitRow and hitColumn with the day grid.
    ''' </summary>
    Private Sub gridSumarCD_OnGridMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridSumarCD.OnGridMouseMove
        Dim ht As System.Windows.Forms.DataGrid.HitTestInfo
        Dim dg As System.Windows.Forms.DataGrid
        Dim bm As System.Windows.Forms.BindingManagerBase
        Dim s As String

        dg = gridSumarCD.DataGrid()
        ht = dg.HitTest(New System.Drawing.Point(e.X, e.Y))
        bm = Me.BindingContext(dg.DataSource, dg.DataMember)
        s = ""
        If ht.Type = DataGrid.HitTestType.ColumnHeader And (ht.Row <> hitRow Or ht.Column <> hitColumn) Then
            If Not mToolTipGrid Is Nothing Then
                If mToolTipGrid.Active Then mToolTipGrid.Active = False
            End If

            s = mTableSumarCD.Columns(ht.Column).Caption
            Dim ins As Integer = InStr(s, "|")
            If ins > 0 Then
                s = Mid(s, ins + 1)
            Else
                s = ""
            End If

            If s <> "" Then
                hitRow = ht.Row
                hitColumn = ht.Column
                Me.mToolTipGrid.SetToolTip(gridSumarCD.DataGrid, s)
                mToolTipGrid.Active = True
            Else
                hitRow = -1
                hitColumn = -1
                mToolTipGrid.Active = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts the monthly closing. Nothing happens unless the displayed period is one calendar
    ''' month. With more than one employee in the combo, the mnuUzav menu opens instead; otherwise
    ''' the selected employee is closed directly.
    ''' </summary>
    Private Sub cmdUzavDoch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUzavDoch.Click
        Dim udajeUzav As String
        Dim protokol As String
        Dim upozornenie, zrusene As Boolean
        Dim zam As Zamestnanec
        Dim volbyUzav As UzavVolby

        mZobrazeneOknoVolbyUzav = False
        If HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) Then
            If cboZam.Items.Count > 1 Then
                mnuUzav.Show(cmdUzavDoch, New System.Drawing.Point(10, 10))
            Else
                Dim chyba As String = ""

                ' On failure, chyba holds the message code that is shown in the Else branch.
                If GlobalLib.KontrolaOpravyDochadzky(ObdobieOd, ObdobieDo, chyba) Then
                    zam = New Zamestnanec
                    If Not cboZam.SelectedItem Is Nothing Then
                        zam = cboZam.SelectedItem
                        ' Error codes other than 0, 10, 12, 13 and 14 count as real errors. If the
                        ' employee has any in mTableChyby, the user must confirm message 223, and
                        ' No cancels. Quotes in OsCislo are doubled for the DataTable filter.
                        Dim nepresChybaSelect As String = "(Chyba<>'0' AND Chyba<>'12' AND Chyba<>'10' AND Chyba<>'13' AND Chyba<>'14')"
                        If mTableChyby.Select("OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND " & nepresChybaSelect).Length > 0 Then
                            If CMsgText.MessageWDS("223", "", "", "") = MsgBoxResult.No Then Exit Sub
                        End If
                        ' zrusene, protokol and upozornenie are read after this call; when zrusene
                        ' is True, the handler stops without showing anything.
                        VytvorUzavierkuDoch(zam, True, False, zrusene, volbyUzav, udajeUzav, protokol, upozornenie, False)
                        If zrusene Then Exit Sub

                        ' The protocol is shown when UzaZobrZProt is "1" or a warning was raised,
                        ' and only if it is not empty. Otherwise message 344 confirms the closing.
                        If GlobalLib.Nastavenia.UzaZobrProt = "1" Or upozornenie Then
                            If protokol <> "" Then
                                Dim frmProt As New frmDochZamUzavProt With {.Rok = ObdobieOd.Year, .Mesiac = ObdobieOd.Month, .Protokol = protokol, .Upozornenie = upozornenie}
                                frmProt.Init()
                                frmProt.ShowDialog(Me)
                            End If
                        Else
                            CMsgText.MessageWDS("344", "", "", "")
                        End If

                        If GlobalLib.Nastavenia.UzaZobrUzav = "1" Then
                            ZobrazOknoUzavierky(zam.OsCislo)
                        End If
                    End If
                    zam = Nothing
                Else
                    CMsgText.MessageWDS(chyba, "", "", "")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the caller's Uzav object for zam and the month of ObdobieOd. It stamps today's date
    ''' and the logged-in user, then copies totals from the employee's row in mTableSumarDoch. A row
    ''' for zam.OsCislo must exist; only the first match is used. Overtime totals are also written
    ''' back into that summary row.
    ''' </summary>
    Private Sub VytvorObjektUzavierka(ByVal zam As Zamestnanec, ByVal volbyUzav As UzavVolby, ByRef u As Uzav)
        u.Titul_p = zam.Titul_p
        u.Meno = zam.Meno
        u.Priezvisko = zam.Priezvisko
        u.Titul_z = zam.Titul_z
        u.OsCislo = zam.OsCislo
        u.MesiacUzav = ObdobieOd.Month
        u.RokUzav = ObdobieOd.Year
        u.UzavDat = DateTime.Today
        u.UzavOC = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        Dim r() As DataRow = mTableSumarDoch.Select("OsCislo = '" & Replace(zam.OsCislo, "'", "''") & "'")
        u.FondUzav = r(0)("Fond") & ""
        u.OdpracUzav = r(0)("OdpracovaneSum") & ""
        ' With supplement tracking, the supplement columns hold a value followed by a space and
        ' more text, and only the part before the first space is kept: "12:30 x" gives "12:30". A
        ' value with no space gives "", because InStr returns 0 and Mid takes zero characters.
        If GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
            Dim PopolPripl As String = r(0)("PopolPrip") & ""
            If PopolPripl <> "" Then
                PopolPripl = Trim(Mid(PopolPripl, 1, InStr(PopolPripl, " ")))
            End If
            u.PrPopUzav = PopolPripl

            PopolPripl = r(0)("NocnyPrip") & ""
            If PopolPripl <> "" Then
                PopolPripl = Trim(Mid(PopolPripl, 1, InStr(PopolPripl, " ")))
            End If
            u.PrNocUzav = PopolPripl
        Else
            u.PrPopUzav = r(0)("PopolPrip") & ""
            u.PrNocUzav = r(0)("NocnyPrip") & ""
        End If

        u.SvUzav = r(0)("OdpracSvSum") & ""
        u.PpUzav = r(0)("OdpracPpSum") & ""
        u.SvPpUzav = r(0)("OdpracSvPpSum") & ""

        ' When OknoNadcasUzav is "0", overtime is derived here. A non-zero Nadcas total is used
        ' directly. If it is zero and the employee does not track overtime, the difference becomes
        ' overtime: only a positive one with KladnyRozAkoNadcas, or any non-zero one with
        ' RozAkoNadcas. For an employee who tracks overtime, only a negative difference is
        ' carried, and only when both PreniestZapornyNadcas and SpracNadcas are set.
        If GlobalLib.Nastavenia.OknoNadcasUzav = "0" Then
            If HMTime.StringToSek(r(0)("Nadcas") & "") = 0 Then
                If Not zam.SledNadcasAN Then
                    If volbyUzav.KladnyRozAkoNadcas Then
                        If HMTime.StringToSek(r(0)("RozdielSum") & "") > 0 Then u.NadcasUzav = CStr(HMTime.ConvertNormCasCasUzav(r(0)("RozdielSum") & ""))
                    ElseIf volbyUzav.RozAkoNadcas Then
                        If HMTime.StringToSek(r(0)("RozdielSum") & "") <> 0 Then
                            If HMTime.StringToSek(r(0)("RozdielSum") & "") > 0 Then
                                u.NadcasUzav = CStr(HMTime.ConvertNormCasCasUzav(r(0)("RozdielSum") & ""))
                            Else
                                u.NadcasUzav = CStr(HMTime.ConvertNormCasCasUzav(r(0)("RozdielSum") & ""))
                            End If
                        End If
                    End If
                Else
                    If volbyUzav.PreniestZapornyNadcas AndAlso volbyUzav.SpracNadcas Then
                        If HMTime.StringToSek(r(0)("RozdielSum") & "") < 0 Then u.NadcasUzav = CStr(HMTime.ConvertNormCasCasUzav(r(0)("RozdielSum") & ""))
                    End If
                End If
            Else
                u.NadcasUzav = CStr(HMTime.ConvertNormCasCasUzav(r(0)("Nadcas") & ""))
            End If

            ' Processed overtime goes to carry-over, or else to payout; carry-over wins when both
            ' options are set. The three current-closing totals are then written back to the
            ' summary row in normal time format.
            If volbyUzav.SpracNadcas Then
                If u.NadcasUzav <> "" Then
                    If volbyUzav.PreniestNadcas Then
                        u.NadcasPrenosUzav = u.NadcasUzav
                    ElseIf volbyUzav.PreplatitNadcas Then
                        u.NadcasPreplatUzav = u.NadcasUzav
                    End If
                End If

                r(0).Item("AktUzavNadcCelkSum") = CStr(HMTime.ConvertCasUzavNormCas(u.NadcasUzav))
                r(0).Item("AktUzavNadcPrenosSum") = CStr(HMTime.ConvertCasUzavNormCas(u.NadcasPrenosUzav))
                r(0).Item("AktUzavNadcPreplatSum") = CStr(HMTime.ConvertCasUzavNormCas(u.NadcasPreplatUzav))
            End If
        Else
            ' With OknoNadcasUzav not "0", no overtime is set here, so the row gets whatever
            ' overtime values u already holds.
            r(0).Item("AktUzavNadcCelkSum") = CStr(HMTime.ConvertCasUzavNormCas(u.NadcasUzav))
            r(0).Item("AktUzavNadcPrenosSum") = CStr(HMTime.ConvertCasUzavNormCas(u.NadcasPrenosUzav))
            r(0).Item("AktUzavNadcPreplatSum") = CStr(HMTime.ConvertCasUzavNormCas(u.NadcasPreplatUzav))
        End If

        u.AbsenUzav = r(0)("Absencie") & ""

        ' Extended closing fields, filled only when the database uses the extended closing schema.
        ' Time totals pass through ConvertNormCasCasUzav into closing format; the other totals are
        ' copied as text.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            u.UzavMeno = GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
            u.NahradaSumUzav = r(0)("OdpracNahradaSum") & ""
            u.NeodSoZapFondSumUzav = r(0)("NeodpracSoZapocSum") & ""
            u.NahrSvSumUzav = r(0)("NeodpracSvSum") & ""
            u.RozdielUzav = HMTime.ConvertNormCasCasUzav(r(0)("RozdielSum") & "")
            u.OdpracSoUzav = r(0)("OdpracPpSoSum") & ""
            u.OdpracNeUzav = r(0)("OdpracPpNeSum") & ""
            u.MzPpUzav = r(0)("MzZvPpSum") & ""
            ' Saturday and Sunday wage totals exist only with DB_Rok2018.
            If GlobalLib.Nastavenia.DB_Rok2018 Then
                u.MzSoUzav = r(0)("MzZvSoSum") & ""
                u.MzNeUzav = r(0)("MzZvNeSum") & ""
            End If

            u.MzSvUzav = r(0)("MzZvSvSum") & ""
            u.Pol1Uzav = r(0)("OdprCezSvSum") & ""
            u.PriznOpravaUzav = "1"
            ' NadcasCM records whether the employee tracks overtime, as "1" or "0".
            If zam.SledNadcasAN Then
                u.NadcasCM = "1"
            Else
                u.NadcasCM = "0"
            End If
            u.PracDniUzav = r(0)("OdpracPracDniSum") & ""
            u.OdpracBezNadcasUzav = HMTime.ConvertNormCasCasUzav(r(0)("OdpracBezNadcasSum") & "")
            u.Pol2Uzav = ""
            u.Pol3Uzav = HMTime.ConvertNormCasCasUzav(r(0)("NadcasPracDni") & "")
            u.NadcasSvUzav = HMTime.ConvertNormCasCasUzav(r(0)("NadcasSv") & "")
            u.NadcasPpUzav = HMTime.ConvertNormCasCasUzav(r(0)("NadcasPp") & "")
            u.Pol4Uzav = HMTime.ConvertNormCasCasUzav(r(0)("NadcasSobotaSum") & "")
            u.NadcasNeUzav = HMTime.ConvertNormCasCasUzav(r(0)("NadcasNedelaSum") & "")
            u.NadcasSvPpUzav = HMTime.ConvertNormCasCasUzav(r(0)("NadcasSvPp") & "")
            u.Pol5Uzav = HMTime.ConvertNormCasCasUzav(r(0)("NadcasSvPp2") & "")
        End If

        ' Separate positive and negative overtime for the period, where only the negative one is
        ' converted to closing format.
        If GlobalLib.Nastavenia.DB_RozsUzav2 Then
            u.NadcasKladny = r(0)("NadcasObdKladny") & ""
            u.NadcasZaporny = HMTime.ConvertNormCasCasUzav(r(0)("NadcasObdZaporny") & "")
        End If

        ' Overtime for the current month is stored when RozsNadcasNV is "1" or the extended schema
        ' is in use.
        If GlobalLib.Nastavenia.RozsNadcasNV = "1" Or GlobalLib.Nastavenia.DB_RozsUzav Then
            u.Pol7Uzav = HMTime.ConvertNormCasCasUzav(r(0)("NadcasZaAktMesiac") & "")
        End If
    End Sub

End Class
