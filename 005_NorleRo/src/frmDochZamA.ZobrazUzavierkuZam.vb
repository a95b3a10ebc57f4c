' Shows one employee's monthly closing for the form's current period and supports the
' daily-overview grid, help, right-click tracking and printing. ZobrazUzavierkuZam clears the
' detail area and then reads the employee selected in cboZam. It loads the summary, daily,
' interruption and optional tables through mDochZamAx for the month and year of ObdobieOd, then
' copies row 0 of mTableSumarUzav into the editors and status labels. HMTime.VratZapCasUzav
' returns each signed value and sets lKladna, which feeds the matching PM control's KladnaHodnota.
' The mouse-move handler keeps hitRow and hitColumn so a tooltip is set again only when the
' pointer reaches a new cell or header. Option Compare Text makes every string comparison below
' ignore case.
Option Compare Text

Imports CalriTro.Common
Imports CalriTro
Imports CalriTro.HMTime

Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

#Region " Uzavierka zamestnanca z tasku "

    ''' <summary>
    ''' Every exit leaves the form consistent. It exits early when mZobrazDoch is False, when no
    ''' employee is selected, or when the summary table has no rows. Any exception is shown through
    ''' CGlobalFrm.MessageException, and the cursor is then reset.
    ''' </summary>
    Private Sub ZobrazUzavierkuZam()
        Dim lKladna As Boolean
        Dim lRow As DataRow

        ' The reset runs before the Try so that every early exit leaves no data from the previous
        ' employee. mExistujeUzav becomes True only once summary rows are found, and mUzav is
        ' rebuilt only from row 0.
        pnlUpozNemaUzav.Visible = False
        ClearDetail()
        mExistujeUzav = False
        mUzav = Nothing
        Try
            If mZobrazDoch = False Then Exit Sub
            ' cboZam is cast to ComboBox on each use, so its declared type is something else. With
            ' no selection, the title goes back to whatever mFormNameShow last held.
            If CType(cboZam, System.Windows.Forms.ComboBox).SelectedItem Is Nothing Then
                Me.Text = mFormNameShow
                lblOsCislo.Text = ""
                Exit Sub
            End If
            mZamestnanec = CType(cboZam, System.Windows.Forms.ComboBox).SelectedItem
            ' The combined title is stored in mFormNameShow, so a later empty selection reuses it.
            mFormNameShow = mFormName & " - " & Main.GlobalLib.CeleMenoZam(mZamestnanec)
            Me.Text = mFormNameShow
            'Obodobie
            lblOd.Text = ObdobieOd.ToShortDateString
            lblDo.Text = ObdobieDo.ToShortDateString
            lblOsCislo.Text = mZamestnanec.OsCislo
            lblKodOrg.Text = mZamestnanec.KodOrg

            ' Only the month and year of ObdobieOd select the data, and ObdobieDo is only
            ' displayed. When this returns no rows, the warning panel is shown and none of the
            ' other tables or grids are loaded.
            mDochZamAx.NacitajTableUzavSum(True, mZamestnanec.OsCislo, ObdobieOd.Month, ObdobieOd.Year, mTableSumarUzav)
            If mTableSumarUzav.Rows.Count = 0 Then
                pnlUpozNemaUzav.Visible = True
                Exit Sub
            End If

            ' This flag is set before the remaining loads. If one of them throws, the flag stays
            ' True while mUzav is still Nothing.
            mExistujeUzav = True
            ' When the first load reports False, the identical call is made once more, and its
            ' result is not checked.
            If mDochZamAx.NacitajTableDennyPrehlad(True, mZamestnanec.OsCislo, ObdobieOd.Month, ObdobieOd.Year, mTableDennyPrehlad) = False Then
                'pretoze sa natiahne ine obodobie nz the auzavierky -chybajuce dni za obdodbie
                mDochZamAx.NacitajTableDennyPrehlad(True, mZamestnanec.OsCislo, ObdobieOd.Month, ObdobieOd.Year, mTableDennyPrehlad)
            End If
            ' The last argument is passed as Nothing. The grid is re-sized only after its table is
            ' reloaded.
            mDochZamAx.NacitajTableUzavPrerSum(True, mZamestnanec.OsCislo, ObdobieOd.Month, ObdobieOd.Year, mTableSumarUzavPrer, Nothing)
            gridUzavPrer.SetAutoColWidth(4, False)

            'nadcasy nepreplatene
            If (Main.GlobalLib.Nastavenia.RozsNadcasNV = "1") Then
                Dim lUzavOp As New UzavOp(False)
                lUzavOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                lUzavOp.HistoriaUzavZostatkyNadcas(False, mZamestnanec.OsCislo, DateSerial(ObdobieOd.Year, ObdobieOd.Month, 1), Main.GlobalLib.Nastavenia.PrerusNV, True, Main.GlobalLib.Nastavenia.DB_RozsUzav2, mTableNadcasyNV)
                gridNadcasNV.SetDataBinding(mTableNadcasyNV)
                gridNadcasNV.SetLastColWidth()

                'nadcasy cerpanie
                mDochZamAx.NacitajTableNadcasCerpanie(True, mZamestnanec.OsCislo, ObdobieOd.Month, ObdobieOd.Year, mTableNadcasyCerpanie)
                gridNadcasCerp.SetLastColWidth()
            End If
            ' This is a Boolean flag, unlike the string setting above. When it is off,
            ' gridSumPripl is neither reloaded nor re-sized.
            If Main.GlobalLib.Nastavenia.DB_SumPriplatky Then
                mDochZamAx.NacitajTableSumPriplatky(True, mZamestnanec.OsCislo, ObdobieOd.Month, ObdobieOd.Year, mTableSumPripl)
                gridSumPripl.SetAutoColWidth(1, False)
            End If

            ' This guards the Rows(0) read below, so an empty table shows the warning panel
            ' instead of throwing.
            If mTableSumarUzav.Rows.Count = 0 Then
                pnlUpozNemaUzav.Visible = True
                Exit Sub
            End If
            'naliaptie riadok
            lRow = mTableSumarUzav.Rows(0)
            ' The return value is ignored. If creation fails, the message is shown, mUzav keeps
            ' the Nothing set at the start, and the editors below are still filled.
            FrmCreateCisObj(lRow, mUzav, mCisUzav)

            ' Only the text "1" turns the section on. Any other value, including DBNull (which
            ' becomes "" through & ""), turns it off.
            If lRow("NadcasCM") & "" = "1" Then ZobrazNadcas(True) Else ZobrazNadcas(False)

            'FONDpracovnej doby
            eFondUzav.TimeValue = lRow("FondUzav") & ""


            ' Appending "" turns DBNull into an empty string, so a null column gives empty text
            ' rather than an exception. Every column read below uses the same pattern.
            eOdpracUzav.TimeValue = lRow("OdpracUzav") & ""


            'nadcas min
            eNadcasMinMesiac.Text = lRow("NadcasMinMesiac") & ""
            ' The first character decides the colour. Text such as "-1:30" turns red, while an
            ' empty value or "2:00" keeps the normal control text colour.
            If Mid(eNadcasMinMesiac.Text, 1, 1) = "-" Then
                eNadcasMinMesiac.ForeColor = System.Drawing.Color.Red
            Else
                eNadcasMinMesiac.ForeColor = System.Drawing.SystemColors.ControlText
            End If


            'absencie v hodinach
            eAbsenUzav.TimeValue = lRow("AbsenUzav") & ""

            'nocna camost 
            ePrNocUzav.TimeValue = lRow("PrNocUzav") & ""
            'pracovna pohotovost  
            ePrPopUzav.TimeValue = lRow("PrPopUzav") & ""

            'NADCAS uzav. obdobia v hodinach
            eNadcasUzav.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasUzav") & "", lKladna)
            ' VratZapCasUzav returns the value to display and sets lKladna through its ByRef
            ' argument. The same variable is reused by every later call, so each PM control must
            ' be set right after its own call.
            PMNadcas.KladnaHodnota = lKladna

            'PRENOS nadcas. v hodinach
            eNadcasPrenosUzav.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasPrenosUzav") & "", lKladna)
            PMNadcasPrenos.KladnaHodnota = lKladna

            'PREPLAT nadcasov v hodinach
            eNadcasPreplatUzav.TimeValue = lRow("NadcasPreplatUzav") & ""

            'zostatok nadcasu pre preplatu ako DB_RozsUzav.PrerusNV
            eZostatokNadcasPreNV.TimeValue = HMTime.VratZapCasUzav(lRow("Pol6Uzav") & "", lKladna)
            PMZostatokNadcasPreNV.KladnaHodnota = lKladna

            ' This follows the same pattern as above. Pol7Uzav's sign goes to PMNadcasAktMesiac
            ' before lKladna is overwritten again.
            eNadcasAktMesiac.TimeValue = HMTime.VratZapCasUzav(lRow("Pol7Uzav") & "", lKladna)
            PMNadcasAktMesiac.KladnaHodnota = lKladna

            'SV uzavretý - obedobie v hodinach
            eSvUzav.TimeValue = lRow("SvUzav") & ""
            'PP uzavretý - obedobie v hodinach
            ePpUzav.TimeValue = lRow("PpUzav") & ""
            'sučet svátkov a PP
            eSvPpUzav.TimeValue = lRow("SvPpUzav") & ""

            'sucet nahrad 
            eNahradaSumUzav.TimeValue = lRow("NahradaSumUzav") & ""
            'ostatne su v ponuke nahrad a sa neodratavaju
            eNeodSoZapFondSumUzav.TimeValue = lRow("NeodSoZapFondSumUzav") & ""
            'nahrada zo svatku do fondu
            eNahrSvSumUzav.TimeValue = lRow("NahrSvSumUzav") & ""

            'ROZDIEL uzav. obdobia v hodinach
            eRozdielUzav.TimeValue = HMTime.VratZapCasUzav(lRow("RozdielUzav") & "", lKladna)
            PMRozdiel.KladnaHodnota = lKladna

            'odpracovane so zmeny mimo (MH1 - v hodinach)
            eOdpracSoUzav.TimeValue = lRow("OdpracSoUzav") & ""
            'odpracovane zo zmeny mimo (MH2 - v hodinach)
            eOdpracNeUzav.TimeValue = lRow("OdpracNeUzav") & ""
            ' MzPpUzav is always shown. The two fields below are filled only when DB_Rok2018 is
            ' on, otherwise they keep what ClearDetail left.
            eMzPpUzav.TimeValue = lRow("MzPpUzav") & ""

            'vykon prace ze zmeny mimo (MH1-v minutach)
            If (Main.GlobalLib.Nastavenia.DB_Rok2018) Then
                eMzSoUzav.TimeValue = lRow("MzSoUzav") & ""
                'vykon prace ze zmeny mimo (MH2-v minutach)
                eMzNeUzav.TimeValue = lRow("MzNeUzav") & ""
            End If
            'MZ celkom  (v minutach)
            eMzSvUzav.TimeValue = lRow("MzSvUzav") & ""


            ePol1Uzav.TimeValue = lRow("Pol1Uzav") & ""

            ' This is written through TimeValue like the time fields around it.
            ePracDniUzav.TimeValue = lRow("PracDniUzav") & ""


            'Odprac. iba NV
            eOdpracBezNadcasUzav.TimeValue = HMTime.VratZapCasUzav(lRow("OdpracBezNadcasUzav") & "", lKladna)
            PMOdpracBezNadcasUzav.KladnaHodnota = lKladna
            'odpracovany cas celkom (SO+NS+NE)
            ePol2Uzav.TimeValue = lRow("Pol2Uzav") & ""

            'odpracovany cas celkom (SP+PP) + nahrady
            ePol3Uzav.TimeValue = HMTime.VratZapCasUzav(lRow("Pol3Uzav") & "", lKladna)
            PMPol3Uzav.KladnaHodnota = lKladna

            'nadcas v SV
            eNadcasSvUzav.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasSvUzav") & "", lKladna)
            PMNadcasSvUzav.KladnaHodnota = lKladna

            'nadcas v PP
            eNadcasPpUzav.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasPpUzav") & "", lKladna)
            PMNadcasPpUzav.KladnaHodnota = lKladna

            '(odpracovane SO + SP + PP) + nahrady
            ePol4Uzav.TimeValue = HMTime.VratZapCasUzav(lRow("Pol4Uzav") & "", lKladna)
            PMPol4Uzav.KladnaHodnota = lKladna

            'nadcas v noci v NeVolno
            eNadcasNeUzav.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasNeUzav") & "", lKladna)
            PMNadcasNeUzav.KladnaHodnota = lKladna

            'Nadcas v (NeVolno+ SV + PP)
            eNadcasSvPpUzav.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasSvPpUzav") & "", lKladna)
            PMNadcasSvPpUzav.KladnaHodnota = lKladna

            '(odpracovane SO + PRENOS +  SV+ PP) + nahrady
            ePol5Uzav.TimeValue = HMTime.VratZapCasUzav(lRow("Pol5Uzav") & "", lKladna)
            PMPol5Uzav.KladnaHodnota = lKladna

            'PODLA BANSKEHO NADACI 

            If Main.GlobalLib.Nastavenia.DB_RozsUzav2 = True Then

                ' In this block lKladna is computed but no PM control receives it, so only the
                ' returned values are shown.
                eNadcasKladny.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasKladny") & "", lKladna)
                eNadcasKladnyPrenos.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasKladnyPrenos") & "", lKladna)
                eNadcasZaporny.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasZaporny") & "", lKladna)
                eNadcasZapornyPrenos.TimeValue = HMTime.VratZapCasUzav(lRow("NadcasZapornyPrenos") & "", lKladna)

            End If

            If Main.GlobalLib.Nastavenia.DB_RozsUzav3 = True Then
                ' These four values go through ConvertCasUzavNormCas rather than VratZapCasUzav,
                ' so no sign flag is produced. Each assignment is independent, so their order has
                ' no effect.
                eNadcasPreplat2.TimeValue = ConvertCasUzavNormCas(lRow("NadcasPreplat2") & "")
                eNadcasPreplat4.TimeValue = ConvertCasUzavNormCas(lRow("NadcasPreplat4") & "")
                eNadcasPreplat5.TimeValue = ConvertCasUzavNormCas(lRow("NadcasPreplat5") & "")
                eNadcasPreplat3.TimeValue = ConvertCasUzavNormCas(lRow("NadcasPreplat3") & "")
            End If


            lblStavKod.Text = lRow("PriznOpravaUzav") & ""
            ' Codes 0, 1, 2 and 5 each get their own text and a colour shared by both labels. Any
            ' other code, including an empty one from DBNull, clears the text and restores the
            ' default control colour.
            Select Case lblStavKod.Text
                Case "0"
                    lblStavPopis.Text = "Nadčas"
                    lblStavPopis.BackColor = System.Drawing.Color.Pink
                    lblStavKod.BackColor = System.Drawing.Color.Pink
                Case "1"
                    lblStavPopis.Text = "Vytvorená"
                    lblStavPopis.BackColor = System.Drawing.Color.Yellow
                    lblStavKod.BackColor = System.Drawing.Color.Yellow
                Case "2"
                    lblStavPopis.Text = "Potvrdená pre export"
                    lblStavPopis.BackColor = System.Drawing.Color.LightGreen
                    lblStavKod.BackColor = System.Drawing.Color.LightGreen
                Case "5"
                    lblStavPopis.Text = "Vykonaný export"
                    lblStavPopis.BackColor = System.Drawing.Color.LightBlue
                    lblStavKod.BackColor = System.Drawing.Color.LightBlue
                Case Else
                    lblStavPopis.Text = ""
                    lblStavPopis.BackColor = System.Drawing.SystemColors.Control
                    lblStavKod.BackColor = System.Drawing.SystemColors.Control
            End Select

            ' Each audit label is written only when its date is not null, and otherwise keeps its
            ' cleared state. The date is formatted with two-digit day and month separated by dots,
            ' followed by a space and the person's name. A null name becomes "" through &.
            If lRow("UzavDat") Is System.DBNull.Value = False Then
                lblVytvoril.Text = Format(lRow("UzavDat"), "dd.MM.yyyy") & " " & lRow("UzavMeno")
            End If
            If lRow("DatumKontr1Uzav") Is System.DBNull.Value = False Then
                lblUzatvoril.Text = Format(lRow("DatumKontr1Uzav"), "dd.MM.yyyy") & " " & lRow("MenoKontr1Uzav")
            End If
            If lRow("DatumExportPamUzav") Is System.DBNull.Value = False Then
                lblExportPAM.Text = Format(lRow("DatumExportPamUzav"), "dd.MM.yyyy") & " " & lRow("MenoExportPamUzav")
            End If
            Exit Sub

        Catch ex As CDSException
            ' A CDSException is shown as it is. Any other exception is wrapped together with the
            ' form name and method name, so the message shows where it came from.
            CGlobalFrm.MessageException(ex)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ZobrazUzavierkuZam"))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' CreateCisObj is called late-bound on an Object. The result is returned through the ByRef
    ''' NewObj, and the function returns True on success. If the call throws, NewObj keeps its
    ''' previous value, the error is shown, and the function returns False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
            Exit Function
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
            Exit Function
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
            Exit Function
        End Try
    End Function

#End Region

    ''' <summary>
    ''' hitRow and hitColumn hold the cell or header whose tooltip is active, so moving inside the
    ''' same spot does nothing. They are reset to -1 whenever no text is found, so the next entry to
    ''' any spot sets a tooltip again.
    ''' </summary>
    Private Sub gridDennyPrehlad_OnGridMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridDennyPrehlad.OnGridMouseMove
        Dim lHitInfo As DataGrid.HitTestInfo
        Dim lDataGrid As DataGrid
        Dim lBindingManager As BindingManagerBase
        Dim lText As String = ""
        Dim lPos As Integer

        With gridDennyPrehlad
            lDataGrid = .DataGrid
            ' The event's X and Y are relative to the grid, so they can go straight into HitTest.
            lHitInfo = lDataGrid.HitTest(New Point(e.X, e.Y))
            lBindingManager = Me.BindingContext(lDataGrid.DataSource, lDataGrid.DataMember)

            If (lHitInfo.Type = DataGrid.HitTestType.Cell) And ((lHitInfo.Row <> hitRow) Or (lHitInfo.Column <> hitColumn)) Then
                If Not (mToolTipGrid Is Nothing) AndAlso mToolTipGrid.Active = True Then
                    mToolTipGrid.Active = False
                End If

                ' Column 7 combines the values of columns 5 and 7 on two lines. Column 37 shows
                ' the cIndColPozn column. Every other column turns the code in column 1 into a
                ' description through VratDochPopisChyby, except the code "0", which gives no
                ' tooltip.
                If lHitInfo.Column > -1 Then
                    Select Case lHitInfo.Column
                        Case 7
                            lText = Main.GlobalLib.PrelozTextSlovnik("Pracovný kalendár", "") & ": " & lDataGrid.Item(lHitInfo.Row, 5).ToString()
                            lText = lText & Chr(13) & Chr(10) & Main.GlobalLib.PrelozTextSlovnik("Pracovná doba", "") & ": " & lDataGrid.Item(lHitInfo.Row, 7).ToString()
                        Case 37
                            lText = lDataGrid.Item(lHitInfo.Row, cIndColPozn).ToString()
                        Case Else
                            lText = lDataGrid.Item(lHitInfo.Row, 1).ToString()
                            If (lText <> "0") Then
                                lText = Main.GlobalLib.VratDochPopisChyby(lText)
                            Else
                                lText = ""
                            End If
                    End Select
                End If

                If lText <> "" Then
                    hitRow = lHitInfo.Row
                    hitColumn = lHitInfo.Column
                    mToolTipGrid.SetToolTip(lDataGrid, lText)
                    mToolTipGrid.Active = True
                Else
                    hitRow = -1
                    hitColumn = -1
                    mToolTipGrid.Active = False
                End If

            ElseIf (lHitInfo.Type = DataGrid.HitTestType.RowHeader) And ((lHitInfo.Row <> hitRow) Or (lHitInfo.Column <> hitColumn)) Then
                If Not (mToolTipGrid Is Nothing) AndAlso mToolTipGrid.Active = True Then
                    mToolTipGrid.Active = False
                End If
                ' The row header uses column 4. Text that parses as a date is shown as dd.MM.yyyy.
                ' Other non-empty text deactivates the tooltip but still records the position, so
                ' it is not checked again until the pointer moves.
                lText = lDataGrid.Item(lHitInfo.Row, 4).ToString()
                If lText <> "" Then
                    hitRow = lHitInfo.Row
                    hitColumn = lHitInfo.Column
                    If IsDate(lText) Then
                        lText = Format(CDate(lText), "dd.MM.yyyy")
                        mToolTipGrid.SetToolTip(lDataGrid, lText)
                        mToolTipGrid.Active = True
                    Else
                        mToolTipGrid.Active = False
                    End If
                Else
                    hitRow = -1
                    hitColumn = -1
                    mToolTipGrid.Active = False
                End If

            ElseIf (lHitInfo.Type = DataGrid.HitTestType.ColumnHeader) And ((lHitInfo.Row <> hitRow) Or (lHitInfo.Column <> hitColumn)) Then
                If Not (mToolTipGrid Is Nothing) AndAlso mToolTipGrid.Active = True Then
                    mToolTipGrid.Active = False
                End If

                ' The caption is read from mTableDennyPrehlad by the grid's column index, so grid
                ' and table columns must be in the same order. Only the part after the first "|"
                ' is shown: "A|Long text" gives "Long text", and a caption with no bar gives no
                ' tooltip.
                lText = mTableDennyPrehlad.Columns(lHitInfo.Column).Caption
                lPos = InStr(lText, "|")
                If lPos > 0 Then
                    lText = Mid(lText, lPos + 1)
                Else
                    lText = ""
                End If

                If lText <> "" Then
                    hitRow = lHitInfo.Row
                    hitColumn = lHitInfo.Column
                    mToolTipGrid.SetToolTip(lDataGrid, lText)
                    mToolTipGrid.Active = True
                Else
                    hitRow = -1
                    hitColumn = -1
                    mToolTipGrid.Active = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' A form-level KeyDown only sees keys pressed while a child control has focus if the form's
    ''' KeyPreview is on.
    ''' </summary>
    Private Sub frmDochZamOA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()

        ' This opens the given topic inside the help file found at AppHelpPath.
        Help.ShowHelp(Me, Main.[Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamOA.htm")

    End Sub

    ''' <summary>
    ''' A right-button press records its grid coordinates and sets mMouseRightB. Any other button
    ''' clears the flag and leaves the old coordinates in place.
    ''' </summary>
    Private Sub gridDennyPrehlad_OnGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridDennyPrehlad.OnGridMouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mMouseX = e.X
            mMouseY = e.Y
            mMouseRightB = True
        Else
            mMouseRightB = False
        End If
    End Sub

    ''' <summary>
    ''' Both strings are converted to seconds before comparing, so equal times such as "8:00" and
    ''' "8:00" return True.
    ''' </summary>
    Private Function PorovnanieOdprPripl(ByVal Odpr As String, ByVal Pripl As String) As Boolean
        'ak je odpracovnay cas vacsi ako priplatok pre noc
        If HMTime.StringToSek(Odpr) >= HMTime.StringToSek(Pripl) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' With more than one employee in the list, the print menu opens 10 pixels right and below
    ''' cmdPrint's corner. Otherwise the report is printed directly for the selected employee, and
    ''' nothing happens when no employee is selected.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim lZamestnanec As Zamestnanec
        Dim lP As System.Drawing.Point

        If CType(cboZam, System.Windows.Forms.ComboBox).Items.Count > 1 Then
            lP = New Point(10, 10)
            Me.mnuTlac.Show(Me.cmdPrint, lP)
        Else
            lZamestnanec = New Zamestnanec
            If CType(cboZam, System.Windows.Forms.ComboBox).SelectedItem Is Nothing = False Then
                lZamestnanec = CType(cboZam, System.Windows.Forms.ComboBox).SelectedItem
                'vyber zostavy
                VyberZostavyATlac(lZamestnanec.OsCislo, Nothing)
            End If
            lZamestnanec = Nothing
        End If

    End Sub

End Class
