' Manages one employee's monthly attendance closing: changing the period, editing or deleting the
' closing and its interruption summary rows, and confirming closings for one or all employees.
' Editing spans two clicks: cmdOpravit_Click opens a transaction and locks the dsUzav row, then
' cmdPotvrd_Click writes and commits it or cmdZrus_Click rolls it back, while EditacnyModFrm
' switches edit mode on and off. PriznOpravaUzav drives the rules: "0"/"1" can be edited freely,
' "2" and "5" need access level "4", a save resets the state to "1", and confirmation moves "1" to
' "2". Option Compare Text makes these code comparisons case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Web
Imports CalriTro

Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the interruption detail editor on the selected row as an existing item (Novy = False)
    ''' and hands it a copy of the whole summary table. On OK the grid returns to its first row.
    ''' Nothing opens when the table is empty.
    ''' </summary>
    Private Sub gridUzavPrer_OnOpravit()
        Dim tabUzavPrer As DataTable
        tabUzavPrer = mTableSumarUzavPrer.Copy
        If mTableSumarUzavPrer.Rows.Count > 0 Then
            Dim frmUzavS As New frmUzavPrerDetail2
            frmUzavS.CopyTableUzavPrer = tabUzavPrer
            frmUzavS.drUzavPrer = gridUzavPrer.CurrentObject.Row
            frmUzavS.Novy = False
            If frmUzavS.Init Then
                If frmUzavS.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    gridUzavPrer.SetGridPosition(0)
                End If
            End If
            frmUzavS = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected interruption summary row. Rows flagged novy = 1 exist only in memory,
    ''' so they are simply removed from the table. Other rows become a UzavPrer that is deleted from
    ''' the database at once, and then the summary is reloaded.
    ''' </summary>
    Private Sub gridUzavPrer_OnOdstranit()
        If mTableSumarUzavPrer.Rows.Count > 0 Then
            If gridUzavPrer.CurrentObject.Row.item("novy") = 1 Then
                mTableSumarUzavPrer.Rows.Remove(gridUzavPrer.CurrentObject.Row)
                If mTableSumarUzavPrer.Rows.Count = 0 Then
                    mTableSumarUzavPrer.Clear()
                End If
            Else
                Dim PoslednaPol As New UzavPrer
                ' FrmCreateCisObj fills PoslednaPol from the grid row; when it returns False,
                ' neither the delete nor the reload happens.
                If FrmCreateCisObj(gridUzavPrer.CurrentObject.Row, PoslednaPol, mCisUzavPrer) Then
                    mCisUzavPrer.DeleteRecord(PoslednaPol)
                    RefreshUzavPrer(PoslednaPol)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads mTableSumarUzavPrer for the displayed employee and for the month and year of
    ''' ObdobieOd, then redraws the grid and selects its first row. The reload period comes from
    ''' ObdobieOd, not from PoslednaPol.
    ''' </summary>
    Private Sub RefreshUzavPrer(ByVal PoslednaPol As UzavPrer)
        Dim uzavPol As New Uzav
        uzavPol.OsCislo = PoslednaPol.OsCislo
        uzavPol.RokUzav = PoslednaPol.RokUzav
        uzavPol.MesiacUzav = PoslednaPol.MesiacUzav

        mDochZamAx.NacitajTableUzavPrerSum(True, mZamestnanec.OsCislo, ObdobieOd.Month, ObdobieOd.Year, mTableSumarUzavPrer, Nothing)

        gridUzavPrer.RefreshControl()
        gridUzavPrer.SetGridPosition(0)

    End Sub

    ''' <summary>
    ''' Lets the user choose another month. On any result but Cancel the period becomes that whole
    ''' month, and the daily overview, the employee list and the closing are rebuilt for it.
    ''' </summary>
    Private Sub cmdObdobie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdobie.Click
        Dim OsCislo As String = ""
        ' The selected employee is remembered here and restored after NaplnCboZam refills the
        ' combo for the new period.
        OsCislo = cboZam.SelectedValue

        Dim dlgCalendar As New frmDochZamAObd
        dlgCalendar.Mesiac = ObdobieOd.Month
        dlgCalendar.Rok = ObdobieOd.Year
        dlgCalendar.Init()
        If dlgCalendar.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            ' ObdobieOd is day 1 and ObdobieDo is the last day from Date.DaysInMonth, so month 4
            ' gives days 1 to 30 and month 2 of a leap year gives days 1 to 29.
            ObdobieOd = DateSerial(dlgCalendar.Rok, dlgCalendar.Mesiac, 1)
            ObdobieDo = DateSerial(dlgCalendar.Rok, dlgCalendar.Mesiac, Date.DaysInMonth(dlgCalendar.Rok, dlgCalendar.Mesiac))
            dlgCalendar = Nothing

            ' The daily overview and its interruptions are rebuilt into mTableDennyPrehlad and
            ' mTablePreruseniaA before the grid is re-initialised over them in display mode with
            ' sorting off.
            mDochZamAx.VytvorTableDennyPrehlad(ObdobieOd.Month, ObdobieOd.Year, mTableDennyPrehlad, mTablePreruseniaA)

            Dim ColCol As New Collection
            NastavGridDennyPrehlad(ColCol)
            gridDennyPrehlad.EnableMultiSelection = False
            gridDennyPrehlad.Init(ControlLib.eBrowseDetailMod.modZobraz, mTableDennyPrehlad, ColCol)
            gridDennyPrehlad.AllowGridSorting = False

            NaplnCboZam(ObdobieOd)

            cboZam.SelectedValue = OsCislo

            ZobrazUzavierkuZam()
        End If
    End Sub

    ''' <summary>
    ''' Starts editing the displayed closing. The checks run in order: a closing must exist, the
    ''' user needs insert/edit rights for the employee, and a confirmed ("2") or exported ("5")
    ''' closing opens only for access level "4". Any state code outside these cases passes the
    ''' Select Case without a message.
    ''' </summary>
    Private Sub cmdOpravit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpravit.Click
        Dim PriznakOprava As String
        Dim sWhere As String
        Dim lPocetR As Long

        If Not mExistujeUzav Then
            MsgBox("Zamestnanec nemá v danom období vytvorenú uzávierku.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not CGlobalFrm.PristupPravaVlozenieOprava(mZamestnanec.OsCislo, True) Then
            CMsgText.MessageWDS("149", "", "", "")
            Exit Sub
        End If

        PriznakOprava = mUzav.PriznOpravaUzav
        Select Case PriznakOprava
            Case "1", "0"
            Case "2"
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    MsgBox("Opravujete údaje potvrdenej uzávierky dochádzky.", MsgBoxStyle.Information)
                Else
                    MsgBox("Nie je možné opraviť údaje potvrdenej uzávierky dochádzky." & vbCrLf & _
                           "Pre povolenie opravy kontaktujte správcu aplikácie.", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Case "5"
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    MsgBox("Opravujete údaje uzávierky dochádzky, ktoré už boli exportované pre spracovanie miezd.", MsgBoxStyle.Information)
                Else
                    MsgBox("Nie je možné opraviť údaje uzávierky dochádzky, ktoré už boli exportované pre spracovanie miezd." & vbCrLf & _
                           "Opravu môže vykonať len správca aplikácie.", MsgBoxStyle.Information)
                    Exit Sub
                End If
        End Select

        ' Editing a closing in a state other than "0"/"1" is logged before the transaction begins
        ' and before the lock is tried.
        If mUzav.PriznOpravaUzav <> "1" And mUzav.PriznOpravaUzav <> "0" Then
            Dim menoZam As String, Sprava As String
            menoZam = Main.GlobalLib.CeleMenoZam(mZamestnanec) & " (" & mZamestnanec.OsCislo & ")"
            Sprava = "Oprava uzávierky v stave " & mUzav.PriznOpravaUzav & " zamestnanca " & menoZam
            Main.GlobalLib.ZapisDBLog(Sprava, True)
        End If

        ' The transaction begun here stays open after this method returns; cmdPotvrd_Click commits
        ' it and cmdZrus_Click rolls it back.
        If Not FrmTransBegin() Then
            Exit Sub
        End If

        ' Key filter for the closing row. Single quotes in OsCislo are doubled, so AB'C becomes
        ' 'AB''C', while year and month are numbers concatenated directly.
        sWhere = "OsCislo='" & Replace(mUzav.OsCislo, "'", "''") & "' AND RokUzav=" & mUzav.RokUzav & " AND MesiacUzav=" & mUzav.MesiacUzav
        lPocetR = FrmLockRecordCount("dsUzav", sWhere)

        ' A count of zero or less means no row was locked, so the transaction is rolled back and
        ' edit mode is not entered.
        If lPocetR <= 0 Then
            FrmTransRollBack()
            Exit Sub
        End If

        EditacnyModFrm(True)
    End Sub

    ''' <summary>
    ''' Deletes the whole closing after confirmation message "101". It applies the same existence,
    ''' rights and state checks as editing. In one transaction it then removes the interruption
    ''' closings, the month's daily attendance records, the UzavCerpanie rows when RozsNadcasNV is
    ''' "1", and finally the closing header.
    ''' </summary>
    Private Sub cmdOdstranit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOdstranit.Click
        Dim PriznakOprava As String
        Dim sWhere As String
        Dim lPocetR As Long
        Dim lException As Boolean

        If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.No Then
            Exit Sub
        End If

        If Not mExistujeUzav Then
            MsgBox("Zamestnanec nemá v danom období vytvorenú uzávierku.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not CGlobalFrm.PristupPravaVlozenieOprava(mZamestnanec.OsCislo, True) Then
            CMsgText.MessageWDS("149", "", "", "")
            Exit Sub
        End If

        PriznakOprava = mUzav.PriznOpravaUzav
        Select Case PriznakOprava
            Case "1", "0"
            Case "2"
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    MsgBox("Odstraňujete údaje potvrdenej uzávierky dochádzky.", MsgBoxStyle.Information)
                Else
                    MsgBox("Nie je možné odstrániť údaje potvrdenej uzávierky dochádzky." & vbCrLf & _
                           "Pre povolenie odstránenia kontaktujte správcu aplikácie.", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Case "5"
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                    MsgBox("Odstraňujete údaje uzávierky dochádzky, ktoré už boli exportované pre spracovanie miezd.", MsgBoxStyle.Information)
                Else
                    MsgBox("Nie je možné Odstrániť údaje uzávierky dochádzky, ktoré už boli exportované pre spracovanie miezd." & vbCrLf & _
                           "Odstránenie môže vykonať len správca aplikácie.", MsgBoxStyle.Information)
                    Exit Sub
                End If
        End Select

        ' If the transaction cannot begin, nothing is deleted and the view is not refreshed.
        If FrmTransBegin() Then
            sWhere = "OsCislo='" & Replace(mUzav.OsCislo, "'", "''") & "' AND RokUzav=" & mUzav.RokUzav & " AND MesiacUzav=" & mUzav.MesiacUzav
            lPocetR = FrmLockRecordCount("dsUzav", sWhere)
            If lPocetR <= 0 Then
                FrmTransRollBack()
                Exit Sub
            End If

            lException = False
            Try
                If mUzav.PriznOpravaUzav <> "1" And mUzav.PriznOpravaUzav <> "0" Then
                    Dim menoZam As String, Sprava As String
                    menoZam = Main.GlobalLib.CeleMenoZam(mZamestnanec) & " (" & mZamestnanec.OsCislo & ")"
                    Sprava = "Odstránenie uzávierky v stave " & mUzav.PriznOpravaUzav & " zamestnanca " & menoZam
                    Main.GlobalLib.ZapisDBLog(Sprava, True)
                End If

                Dim cisUzavPrer As New UzavPrerOp
                cisUzavPrer.TableName = "dsUzavPrer"
                ' Interruption rows are deleted through Me.dbConn, while the other deletions use
                ' Main.GlobalLib.DBConnection.
                cisUzavPrer.Init(Me.dbConn, False, "", "", False)
                cisUzavPrer.WhereString = "OsCislo='" & Replace(mUzav.OsCislo, "'", "''") & "' AND RokUzav=" & mUzav.RokUzav _
                                        & " AND MesiacUzav=" & mUzav.MesiacUzav

                cisUzavPrer.DeleteRecordUzavPrer()
                cisUzavPrer = Nothing

                Dim DochZamAOp As New DochZamOAOp("dsDochZamA")
                DochZamAOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' Daily records are matched by YEAR(Datum) and MONTH(Datum), so every day of that
                ' employee's month is removed.
                DochZamAOp.WhereString = "OsCislo='" & Replace(mUzav.OsCislo, "'", "''") & "' AND YEAR(Datum)=" & mUzav.RokUzav _
                                         & " AND MONTH(Datum)=" & mUzav.MesiacUzav

                DochZamAOp.DeleteRecordWhere()
                DochZamAOp = Nothing

                If Main.GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
                    Dim UzCerpanOp As New UzavCerpanieOp
                    UzCerpanOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                    UzCerpanOp.DeleteRecordUzavCerpanie(mUzav.OsCislo, mUzav.RokUzav, mUzav.MesiacUzav)
                End If

                ' The closing header is deleted last, after all its dependent rows.
                mCisUzav.DeleteRecord(mUzav)

                lException = False

            Catch ex As CDSException
                MessageException(ex)
                ' Chyba pri databazovej operacii v DataServer
                ' uz bola osetrena
                lException = True
            Catch ex As Exception
                'CDSException vznikol prekladom systemovej vynimky
                MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnOdstranit"))
                lException = True
            End Try

            ' An exception in any deletion rolls them all back together. A failed commit is also
            ' rolled back, and only a successful commit writes the final log entry.
            If lException Then
                FrmTransRollBack()
            Else
                If Not FrmTransCommit() Then
                    FrmTransRollBack()
                Else
                    Main.GlobalLib.ZapisDBLog("Odstránenie uzávierky zamestnanca '" & mUzav.OsCislo & "' za obdobie " & _
                                         mUzav.MesiacUzav & "/" & mUzav.RokUzav, True)
                End If
            End If

            ' Reloads the closing whether the deletion was committed or rolled back.
            ZobrazUzavierkuZam()
        End If
    End Sub

    ''' <summary>
    ''' Abandons editing. It rolls back the transaction opened by cmdOpravit_Click, discarding
    ''' anything written in it, then leaves edit mode and reloads the closing.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        FrmTransRollBack()
        EditacnyModFrm(False)
        ZobrazUzavierkuZam()
    End Sub

    ''' <summary>
    ''' Saves the edited closing. It builds a fresh Uzav from the edit controls keyed by employee,
    ''' year and month, updates the header, writes the changed interruption rows, and commits the
    ''' transaction opened by cmdOpravit_Click.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        Dim UzavOC As Uzav
        UzavOC = New Uzav
        UzavOC.OsCislo = mUzav.OsCislo
        UzavOC.MesiacUzav = mUzav.MesiacUzav
        UzavOC.RokUzav = mUzav.RokUzav

        ' The export date is carried over from the loaded closing rather than taken from a
        ' control.
        UzavOC.DatumExportPamUzav = mUzav.DatumExportPamUzav

        UzavOC.FondUzav = eFondUzav.TimeValueText

        UzavOC.OdpracUzav = eOdpracUzav.TimeValueText
        UzavOC.AbsenUzav = eAbsenUzav.TimeValueText
        UzavOC.PrNocUzav = ePrNocUzav.TimeValueText
        UzavOC.PrPopUzav = ePrPopUzav.TimeValueText

        ' Signed fields combine the control's time text with its PM toggle's KladnaHodnota through
        ' HMTime.VratKladZapCasUzav; the other fields take the text as it stands.
        UzavOC.NadcasUzav = HMTime.VratKladZapCasUzav(eNadcasUzav.TimeValueText, PMNadcas.KladnaHodnota)

        UzavOC.NadcasPrenosUzav = HMTime.VratKladZapCasUzav(eNadcasPrenosUzav.TimeValueText, PMNadcasPrenos.KladnaHodnota)

        UzavOC.NadcasPreplatUzav = eNadcasPreplatUzav.TimeValueText
        UzavOC.SvUzav = eSvUzav.TimeValueText
        UzavOC.PpUzav = ePpUzav.TimeValueText
        UzavOC.SvPpUzav = eSvPpUzav.TimeValueText
        UzavOC.NahradaSumUzav = eNahradaSumUzav.TimeValueText
        UzavOC.NeodSoZapFondSumUzav = eNeodSoZapFondSumUzav.TimeValueText
        UzavOC.NahrSvSumUzav = eNahrSvSumUzav.TimeValueText

        UzavOC.RozdielUzav = HMTime.VratKladZapCasUzav(eRozdielUzav.TimeValueText, PMRozdiel.KladnaHodnota)

        UzavOC.OdpracSoUzav = eOdpracSoUzav.TimeValueText
        UzavOC.OdpracNeUzav = eOdpracNeUzav.TimeValueText

        UzavOC.MzPpUzav = eMzPpUzav.TimeValueText

        ' MzSoUzav and MzNeUzav are set only when DB_Rok2018 is on; otherwise they keep whatever a
        ' new Uzav starts with.
        If Main.GlobalLib.Nastavenia.DB_Rok2018 Then
            UzavOC.MzSoUzav = eMzSoUzav.TimeValueText
            UzavOC.MzNeUzav = eMzNeUzav.TimeValueText
        End If

        UzavOC.MzSvUzav = eMzSvUzav.TimeValueText

        UzavOC.Pol1Uzav = ePol1Uzav.TimeValueText

        UzavOC.PracDniUzav = ePracDniUzav.TimeValueText

        UzavOC.OdpracBezNadcasUzav = HMTime.VratKladZapCasUzav(eOdpracBezNadcasUzav.TimeValueText, PMOdpracBezNadcasUzav.KladnaHodnota)

        UzavOC.Pol6Uzav = HMTime.VratKladZapCasUzav(eZostatokNadcasPreNV.TimeValueText, PMZostatokNadcasPreNV.KladnaHodnota)

        UzavOC.Pol7Uzav = HMTime.VratKladZapCasUzav(eNadcasAktMesiac.TimeValueText, PMNadcasAktMesiac.KladnaHodnota)

        UzavOC.Pol2Uzav = ePol2Uzav.TimeValueText

        UzavOC.Pol3Uzav = HMTime.VratKladZapCasUzav(ePol3Uzav.TimeValueText, PMPol3Uzav.KladnaHodnota)

        UzavOC.NadcasSvUzav = HMTime.VratKladZapCasUzav(eNadcasSvUzav.TimeValueText, PMNadcasSvUzav.KladnaHodnota)

        UzavOC.NadcasPpUzav = HMTime.VratKladZapCasUzav(eNadcasPpUzav.TimeValueText, PMNadcasPpUzav.KladnaHodnota)

        UzavOC.Pol4Uzav = HMTime.VratKladZapCasUzav(ePol4Uzav.TimeValueText, PMPol4Uzav.KladnaHodnota)

        UzavOC.NadcasNeUzav = HMTime.VratKladZapCasUzav(eNadcasNeUzav.TimeValueText, PMNadcasNeUzav.KladnaHodnota)

        UzavOC.NadcasSvPpUzav = HMTime.VratKladZapCasUzav(eNadcasSvPpUzav.TimeValueText, PMNadcasSvPpUzav.KladnaHodnota)

        UzavOC.Pol5Uzav = HMTime.VratKladZapCasUzav(ePol5Uzav.TimeValueText, PMPol5Uzav.KladnaHodnota)

        ' The four extra payout fields are filled only with DB_RozsUzav3, and each one is passed
        ' True as its sign flag.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav3 Then
            UzavOC.NadcasPreplat2 = HMTime.VratKladZapCasUzav(eNadcasPreplat2.TimeValueText, True)
            UzavOC.NadcasPreplat3 = HMTime.VratKladZapCasUzav(eNadcasPreplat3.TimeValueText, True)
            UzavOC.NadcasPreplat4 = HMTime.VratKladZapCasUzav(eNadcasPreplat4.TimeValueText, True)
            UzavOC.NadcasPreplat5 = HMTime.VratKladZapCasUzav(eNadcasPreplat5.TimeValueText, True)
        End If

        ' The closer fields are overwritten with today's date and the logged-in user.
        UzavOC.UzavDat = Date.Today
        UzavOC.UzavOC = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
        UzavOC.UzavMeno = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez

        ' Any saved edit puts the closing back to state "1", even one that was confirmed ("2") or
        ' exported ("5"). PotvrdenieUzav confirms only state "1", so an edited closing has to be
        ' confirmed again.
        UzavOC.PriznOpravaUzav = "1"

        Dim exc As Boolean
        exc = False

        Try
            ' ZOSKUPENIE insert a update uzavierka
            Dim cisuzav As New UzavOp(False)
            cisuzav.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            cisuzav.UpdateRecord(UzavOC)

            ' ZOSKUPENIE insert | update uzavierka preruseni
            For Each riadok As DataRow In mTableSumarUzavPrer.Rows

                If (riadok.Item("zmena") = 1) Then
                    Dim uzavP As New UzavPrer

                    If FrmCreateCisObj(riadok, uzavP, mCisUzavPrer) Then
                        If riadok.Item("novy") = 1 Then
                            mCisUzavPrer.InsertRecord(uzavP)
                        Else
                            mCisUzavPrer.UpdateRecord(uzavP)
                        End If
                    End If
                    uzavP = Nothing
                End If

            Next
        Catch ex As CDSException
            ex.InfoText = "ok1"
            MessageException(ex)
            exc = True
        Catch ex As Exception
            'CDSException vznikol prekladom systemovej vynimky
            MessageException(New CDSException(ex.Message, ex, Me.Name + "-ok2"))
            exc = True
        End Try

        ' After an exception the error is shown, but this method neither commits nor rolls back,
        ' and the form stays in edit mode, so the user can save again or cancel.
        If Not exc Then
            ' When the commit fails it is rolled back and the method exits without leaving edit
            ' mode or refreshing.
            If Not FrmTransCommit() Then
                FrmTransRollBack()
                Exit Sub
            End If

            Dim menoZam As String = Main.GlobalLib.CeleMenoZam(mZamestnanec) & " (" & mZamestnanec.OsCislo & ")"
            Main.GlobalLib.ZapisDBLog("Potvrdenie opravy uzávierky zamestnanca " & menoZam, True)

            EditacnyModFrm(False)
            ZobrazUzavierkuZam()
        End If
    End Sub

    ''' <summary>
    ''' Asks through frmDochZamAPotvrd whether to confirm AktualnyZam or everyone in ZoznamZam for
    ''' the given month. With Vsetkych, the names collected in Protokol are then shown in
    ''' frmDochZamAProt; a single confirmation shows no protocol.
    ''' </summary>
    Public Sub PotvrdenieUzavierky(ByVal uRok As Integer, ByVal uMesiac As Integer, _
                                   ByVal AktualnyZam As Zamestnanec, ByVal ZoznamZam As ArrayList)
        Dim Fform As New frmDochZamAPotvrd
        Fform.Mesiac = uMesiac
        Fform.Rok = uRok
        Fform.Zam = AktualnyZam

        Fform.Init()
        Dim Protokol As String
        If Fform.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            If Fform.Vsetkych Then

                ' Each employee is tried on its own, so one failure does not stop the rest, and
                ' the Boolean result is ignored.
                For Each zam As Zamestnanec In ZoznamZam
                    PotvrdenieUzav(zam, uRok, uMesiac, Protokol)
                Next

                Dim Fform1 As New frmDochZamAProt
                Fform1.Rok = uRok
                Fform1.Mesiac = uMesiac
                Fform1.Protokol = Protokol

                Fform1.Init()

                Fform1.ShowDialog(Me)

            Else
                PotvrdenieUzav(AktualnyZam, uRok, uMesiac, Protokol)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs confirmation for the displayed period and employee with mArrayZam as the full list,
    ''' then redraws the closing, whose state may now be "2".
    ''' </summary>
    Private Sub mnuPotvrdenieUzav_Click(sender As Object, e As System.EventArgs) Handles mnuPotvrdenieUzav.Click
        PotvrdenieUzavierky(ObdobieOd.Year, ObdobieOd.Month, mZamestnanec, mArrayZam)

        ZobrazUzavierkuZam()
    End Sub

    ''' <summary>
    ''' Confirms one employee's closing for a month by moving state "1" to "2" and recording today's
    ''' date and the logged-in user as controller, each in its own transaction. Every path returns
    ''' False, so success shows only as the employee's full name added to Protokol.
    ''' </summary>
    Private Function PotvrdenieUzav(ByVal zam As Zamestnanec, ByVal uRok As Integer, ByVal uMesiac As Integer, _
                                   ByRef Protokol As String) As Boolean

        Dim opUzav As New UzavOp(False)
        opUzav.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        opUzav.WhereString = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND RokUzav=" & uRok _
                                    & " AND MesiacUzav=" & uMesiac
        opUzav.LoadData()

        Dim uzavZam As Uzav

        ' Exactly one closing row must match. No row, several rows, an unconvertible row or a
        ' state other than "1" (such as "2" or "5") ends without any change.
        If opUzav.cisDataTable.Rows.Count = 1 Then
            uzavZam = New Uzav
            If Not FrmCreateCisObj(opUzav.cisDataTable.Rows(0), uzavZam, opUzav) OrElse uzavZam.PriznOpravaUzav <> "1" Then
                Return False
            End If
        Else
            Return False
        End If

        ' Without rights, or when the transaction cannot begin, the closing stays unconfirmed and
        ' nothing is added to Protokol.
        If CGlobalFrm.PristupPravaVlozenieOprava(zam.OsCislo, True) Then
            If FrmTransBegin() Then
                uzavZam.PriznOpravaUzav = "2"
                uzavZam.DatumKontr1Uzav = Date.Today
                uzavZam.OsCisloKontr1Uzav = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                uzavZam.MenoKontr1Uzav = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                opUzav.UpdateRecordPriznak2ORM(uzavZam)

                If Not FrmTransCommit() Then
                    FrmTransRollBack()
                Else
                    ' A vbCrLf goes in only before the second and later names. Protokol starts
                    ' unassigned, which VB compares equal to "", so two confirmations give the
                    ' first name, a line break, then the second name.
                    If Protokol <> "" Then
                        Protokol &= vbCrLf
                    End If
                    Protokol &= Main.GlobalLib.CeleMenoZam(zam)
                End If
            End If
        End If
        Return False
    End Function
End Class
