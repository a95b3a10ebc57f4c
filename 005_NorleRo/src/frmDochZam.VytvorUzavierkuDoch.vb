' Builds and stores one employee's Uzav record for the month and year of ObdobieOd from the form's
' in-memory tables mTableSumarDoch, mTableSumarPrer, mTableDennyPrehlad and mTableSumarPripl.
' Control runs in a fixed order. First options come from a dialog and the Prerusenie list is
' archived. Then rights and any existing record are checked, that record and its dependent rows
' are deleted, and the new Uzav is inserted with its UzavPrer, DochZamOA and InePriplZamUzav rows.
' Last, carried, paid-out and NV hours are moved between earlier months' Pol6Uzav and this month,
' with a UzavCerpanie row per transfer. ByRef flags and the protokol string carry choices and
' results across repeated calls for several employees, while the form fields
' mZobrazeneOknoVolbyUzav and mVytvorenyArchivPrerus stop the options dialog and the archive step
' from repeating once they are set.
Option Compare Text

Imports System.Data.SqlClient
Imports CalriTro

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Results go back only through the ByRef arguments and the form's labels. Zrusit asks the
    ''' caller to stop the whole run, PrepisatVsetky suppresses further overwrite prompts, volbyUzav
    ''' and volbyUzavParam return the options picked in the first dialog so later calls reuse them,
    ''' protokol gains one line per outcome, and UpozNezapisaloUzav is set when an existing record
    ''' blocks writing.
    ''' </summary>
    Private Sub VytvorUzavierkuDoch(ByVal zam As Zamestnanec, ByVal ZobrazProtokol As Boolean, ByRef PrepisatVsetky As Boolean, ByRef Zrusit As Boolean, ByRef volbyUzav As UzavVolby, ByRef volbyUzavParam As String, ByRef protokol As String, ByRef UpozNezapisaloUzav As Boolean, ByVal hromadne As Boolean)
        ' Filled only by the overtime dialog of the second options mode; it stays Nothing when
        ' that dialog is not shown or its Init returns False, and every later use tests it for
        ' Nothing first.
        Dim uzav2 As UzavZenrolia
        ' Snapshot of the existing month's overtime fields; Nothing when no record exists for the
        ' month, which later steps use to decide whether old values can be carried into the new
        ' record.
        Dim UzavierkaOrig As Uzav
        ' A setting of "0" selects the general options dialog; any other value selects the
        ' per-employee overtime dialog in the Else branch, while the P3 to P6 override further
        ' down needs exactly "1".
        If GlobalLib.Nastavenia.OknoNadcasUzav = "0" Then
            ' mZobrazeneOknoVolbyUzav is a form field, so in a run over several employees the
            ' dialog appears for the first call only and the ByRef volbyUzav keeps that choice for
            ' the following calls.
            If Not mZobrazeneOknoVolbyUzav Then
                Dim frmUzavVolbyName As New frmUzavVolby
                frmUzavVolbyName.Init()
                ' Cancelling here sets Zrusit, so the caller stops the whole run and not only this
                ' employee.
                If frmUzavVolbyName.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    Zrusit = True
                    Exit Sub
                End If
                ' The chosen options are written to the ByRef arguments so the caller can hand
                ' them back on the next call, when the dialog is no longer shown.
                volbyUzav = frmUzavVolbyName.Nastavenie
                volbyUzavParam = frmUzavVolbyName.NastavenieParam
                mZobrazeneOknoVolbyUzav = True
                frmUzavVolbyName = Nothing
            End If
        Else
            Dim ZobrazitOknoNadcasUzav As Boolean = False
            If Not hromadne Then
                ZobrazitOknoNadcasUzav = True
            Else
                ZobrazitOknoNadcasUzav = True
            End If
            If ZobrazitOknoNadcasUzav Then
                ' A provisional record built without options (Nothing as the options argument)
                ' supplies the employee's computed values that the overtime dialog shows.
                Dim uzavUdaje As New Uzav
                VytvorObjektUzavierka(zam, Nothing, uzavUdaje)
                ' Apostrophes in OsCislo are doubled so the DataTable.Select filter stays a valid
                ' string literal; a value containing ' is searched as ''.
                Dim drNadc() As DataRow = Me.mTableSumarDoch.Select("OsCislo = '" & Replace(zam.OsCislo, "'", "''") & "'")
                ' Only an exact single match pre-fills the proposed carry; zero or duplicate
                ' summary rows leave whatever VytvorObjektUzavierka put there.
                If drNadc.Length = 1 Then
                    ' NadcasMinMesiac is run through HMTime.ConvertNormCasCasUzav, the same
                    ' conversion applied to most times this method stores in Uzav fields, and & ""
                    ' turns DBNull into an empty string first.
                    uzavUdaje.NadcasPrenosUzav = HMTime.ConvertNormCasCasUzav(drNadc(0)("NadcasMinMesiac") & "")
                End If
                Dim FrmNadcasUzav As New frmDochZamNadcasUzav
                FrmNadcasUzav.TableSumarPrer = Me.mTableSumarPrer
                FrmNadcasUzav.UzavUdajeDoch = uzavUdaje
                ' If Init returns False the dialog is skipped and uzav2 stays Nothing, so the new
                ' record later keeps values from the existing month or from VytvorObjektUzavierka.
                If FrmNadcasUzav.Init("", "") Then
                    ' Cancelling this dialog abandons only the current employee; unlike the first
                    ' mode, Zrusit is left unchanged, so a run over several employees goes on with
                    ' the next one.
                    If FrmNadcasUzav.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    ' UzavVystup holds the dialog's split of hours, read later for the carry and
                    ' payout fields and for the lengths of absence codes P3 to P6.
                    uzav2 = FrmNadcasUzav.UzavVystup
                End If
            End If
        End If

        ' The archive step runs only under DB_RozsUzav and only while mVytvorenyArchivPrerus is
        ' False; once the block finishes without an exception the flag is set and later calls skip
        ' it.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            If Not mVytvorenyArchivPrerus Then
                Try
                    Dim PrerusenieA As New PrerusenieAOp
                    PrerusenieA.Init(Main.GlobalLib.DBConnection)
                    ' Archive rows are keyed by the month and year of ObdobieOd; if any already
                    ' exist for that period the copy is not repeated.
                    PrerusenieA.WhereString = "PrerusMesiac=" & ObdobieOd.Month & " AND PrerusRok=" & ObdobieOd.Year
                    PrerusenieA.LoadData()
                    If PrerusenieA.cisDataTable.Rows.Count = 0 Then
                        ' The copy runs inside a form transaction with the dsPrerusenieA record
                        ' locked; if the transaction cannot be started, the user is told to retry
                        ' later and this employee is abandoned before anything is read.
                        If FrmTransBegin() Then
                            Try
                                If FrmLockRecord("dsPrerusenieA", "") Then
                                    Dim Prerusenie As New PrerusenieOp
                                    Prerusenie.Init(Main.GlobalLib.DBConnection)
                                    Prerusenie.LoadData()
                                    ' Every current Prerusenie row is loaded and copied into a
                                    ' PrerusenieA stamped with ObdobieOd's month and year, so the
                                    ' archive holds a snapshot of the list tagged with the period.
                                    For Each dr As DataRow In Prerusenie.cisDataTable.Rows
                                        Dim Prerus As Prerusenie
                                        ' Rows that FrmCreateCisObj cannot turn into an object are
                                        ' skipped instead of aborting the copy.
                                        If Me.FrmCreateCisObj(dr, Prerus, Prerusenie) Then
                                            Dim PrerusA As New PrerusenieA
                                            PrerusenieAOp.CopyPrerusPrerusA(Prerus, PrerusA, ObdobieOd.Month, ObdobieOd.Year)
                                            PrerusenieA.InsertRecord(PrerusA)
                                            PrerusA = Nothing
                                        End If
                                    Next
                                    ' Committing only after all rows are inserted makes the
                                    ' archive all-or-nothing for the period; an exception in the
                                    ' loop rolls every inserted row back.
                                    FrmTransCommit()
                                Else
                                    FrmTransRollBack()
                                End If
                            Catch ex As Exception
                                Dim msg As String = ex.Message
                                CGlobalFrm.MessageException(New CDSException(msg, ex, Me.Name & "-ArchPr"))
                                FrmTransRollBack()
                                Exit Sub
                            End Try
                        Else
                            MsgBox("Pri archivácii číselníka prerušení došlo k chybe. Zopakujte vytváranie uzávierky neskôr.", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End If
                    ' Set whenever the block finishes without an exception, whether the archive
                    ' already existed or was just written, so later calls in the run do not query
                    ' it again.
                    mVytvorenyArchivPrerus = True
                Catch ex As CDSException
                    ex.InfoText = zam.OsCislo
                    CGlobalFrm.MessageException(ex)
                    Exit Sub
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VytvorUzavierkuDochAP"))
                    Exit Sub
                End Try
            End If
        End If
        ' UzavierkaOp serves the lookup, delete and insert of this month's row and all Pol6Uzav
        ' updates below; the other two objects handle UzavPrer and DochZamOA rows on the same
        ' dbConn.
        Dim UzavierkaOp As New UzavOp(False)
        Dim UzavierkaPrerOp As New UzavPrerOp
        Dim DochZamOAOp As New DochZamOAOp("dsDochZamA")

        Dim ExistujeUzavierka As Boolean = False
        Dim PriznakOpravaUzav As String = ""
        ' Once the user picks overwrite-all, PrepisatVsetky stays True in the caller, so on later
        ' calls this is False and the overwrite prompt is not shown again.
        Dim ZapisatPriznakOpravaUzav As Boolean = Not PrepisatVsetky

        UzavierkaOp.Init(dbConn)
        UzavierkaPrerOp.Init(dbConn)
        DochZamOAOp.Init(dbConn)

        ' Without insert/edit rights for this OsCislo nothing is read or written; the refusal is
        ' only noted in protokol.
        If Not CGlobalFrm.PristupPravaVlozenieOprava(zam.OsCislo, True) Then
            ' Appending a newline only when protokol already has text keeps one entry per line
            ' without a leading blank line; each protokol append in this method repeats this
            ' pattern.
            If protokol <> "" Then protokol &= vbNewLine
            protokol &= GlobalLib.CeleMenoZam(zam) & " (" & zam.OsCislo & ")" & " - nemáte prístupové práva na vytvorenie uzávierky."
            Exit Sub
        End If

        ' The existing record is looked up by OsCislo and the year and month of ObdobieOd, the
        ' same key later used to delete it and to address the new row.
        Dim s As String = "OsCislo ='" & zam.OsCislo & "' AND " & _
                          "RokUzav =" & ObdobieOd.Year & " AND " & _
                          "MesiacUzav=" & ObdobieOd.Month
        UzavierkaOp.WhereString = s
        ' Defaults to True, so an employee without an existing record, or any employee when
        ' DB_RozsUzav is off, goes on to writing; only flags "2" and "5" on an existing record
        ' turn it off.
        Dim UzavierkaZacinaZucto As Boolean = True
        Try
            UzavierkaOp.LoadData()
            ' Only row 0 of the result is read, even if several rows match the key.
            If UzavierkaOp.cisDataTable.Rows.Count > 0 Then
                ExistujeUzavierka = True
                ' PriznOpravaUzav is read only under DB_RozsUzav, the same setting that gates
                ' every use of PriznakOpravaUzav below.
                If GlobalLib.Nastavenia.DB_RozsUzav Then PriznakOpravaUzav = UzavierkaOp.cisDataTable.Rows(0)("PriznOpravaUzav") & ""

                ' The old overtime figures are kept in UzavierkaOrig because the row itself is
                ' deleted before the new one is inserted, so they could not be read back
                ' afterwards.
                UzavierkaOrig = New Uzav

                UzavierkaOrig.NadcasUzav = UzavierkaOp.cisDataTable.Rows(0)("NadcasUzav") & ""
                UzavierkaOrig.NadcasPrenosUzav = UzavierkaOp.cisDataTable.Rows(0)("NadcasPrenosUzav") & ""
                UzavierkaOrig.NadcasPreplatUzav = UzavierkaOp.cisDataTable.Rows(0)("NadcasPreplatUzav") & ""
                ' Each group of columns is read only when its schema extension (DB_RozsUzav,
                ' DB_RozsUzav2, DB_RozsUzav3) is enabled, since indexing a DataRow by an absent
                ' column name throws.
                If GlobalLib.Nastavenia.DB_RozsUzav Then
                    UzavierkaOrig.Pol6Uzav = UzavierkaOp.cisDataTable.Rows(0)("Pol6Uzav") & ""
                    UzavierkaOrig.Pol7Uzav = UzavierkaOp.cisDataTable.Rows(0)("Pol7Uzav") & ""
                    UzavierkaOrig.Pol8Uzav = UzavierkaOp.cisDataTable.Rows(0)("Pol8Uzav") & ""
                End If
                If GlobalLib.Nastavenia.DB_RozsUzav2 Then
                    UzavierkaOrig.NadcasKladnyPrenos = UzavierkaOp.cisDataTable.Rows(0)("NadcasKladnyPrenos") & ""
                    UzavierkaOrig.NadcasZapornyPrenos = UzavierkaOp.cisDataTable.Rows(0)("NadcasZapornyPrenos") & ""
                End If
                If GlobalLib.Nastavenia.DB_RozsUzav3 Then
                    UzavierkaOrig.NadcasPreplat2 = UzavierkaOp.cisDataTable.Rows(0)("NadcasPreplat2") & ""
                    UzavierkaOrig.NadcasPreplat3 = UzavierkaOp.cisDataTable.Rows(0)("NadcasPreplat3") & ""
                    UzavierkaOrig.NadcasPreplat4 = UzavierkaOp.cisDataTable.Rows(0)("NadcasPreplat4") & ""
                    UzavierkaOrig.NadcasPreplat5 = UzavierkaOp.cisDataTable.Rows(0)("NadcasPreplat5") & ""
                    UzavierkaOrig.NadcasPreplat6 = UzavierkaOp.cisDataTable.Rows(0)("NadcasPreplat6") & ""
                End If
                ' The overwrite prompt appears unless overwrite-all was already chosen; under
                ' DB_RozsUzav it is also skipped when the existing record's flag is "0".
                If ZapisatPriznakOpravaUzav Then
                    Dim ZobrazitMsg As Boolean = True
                    If GlobalLib.Nastavenia.DB_RozsUzav Then
                        If (UzavierkaOp.cisDataTable.Rows(0)("PriznOpravaUzav") & "") = "0" Then
                            ZobrazitMsg = False
                        End If
                    End If
                    If ZobrazitMsg Then
                        Dim frm As New frmUzavMsg
                        frm.MenoPriez = GlobalLib.CeleMenoZam(zam)
                        frm.ShowDialog(Me)
                        Dim result As frmUzavMsg.eTypPrepis = frm.Result
                        ' Prepisat continues with this employee, PrepisatVsetky continues and
                        ' suppresses later prompts through the ByRef flag, Preskocit skips this
                        ' employee only, and any other result sets Zrusit so the caller stops the
                        ' run.
                        If result <> frmUzavMsg.eTypPrepis.Prepisat Then
                            If result = frmUzavMsg.eTypPrepis.PrepisatVsetky Then
                                PrepisatVsetky = True
                            Else
                                If result = frmUzavMsg.eTypPrepis.Preskocit Then
                                    UzavierkaOp = Nothing
                                    Exit Sub
                                Else
                                    Zrusit = True
                                    UzavierkaOp = Nothing
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
                If GlobalLib.Nastavenia.DB_RozsUzav Then
                    Dim Priznak As String = UzavierkaOp.cisDataTable.Rows(0)("PriznOpravaUzav") & ""
                    ' A flag of "2" or "5" blocks writing: the reason goes to protokol and
                    ' UzavierkaZacinaZucto turns False, which leads to UpozNezapisaloUzav being
                    ' set instead of any database change.
                    If Priznak = "2" Or Priznak = "5" Then
                        If protokol <> "" Then protokol &= vbNewLine
                        protokol &= GlobalLib.CeleMenoZam(zam) & " (" & zam.OsCislo & ")" & " - zamestnanec už má uzávierku v stave " & Priznak & " - uzávierka nebola vytvorená."
                        UzavierkaZacinaZucto = False
                    Else
                        UzavierkaZacinaZucto = True
                    End If
                End If
            End If
        Catch ex As CDSException
            ex.InfoText = zam.OsCislo
            CGlobalFrm.MessageException(ex)
            Exit Sub
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VytvorUzavierkuDoch1"))
            Exit Sub
        End Try

        ' Created even when nothing will be written, because the code after the If block reads its
        ' OsCislo and NadcasPrenosUzav.
        Dim Uzavierka As New Uzav

        If UzavierkaZacinaZucto Then
            ' VytvorObjektUzavierka fills the record using the options from the first dialog; in
            ' the overtime dialog mode volbyUzav is passed on exactly as the caller supplied it.
            VytvorObjektUzavierka(zam, volbyUzav, Uzavierka)

            If GlobalLib.Nastavenia.OknoNadcasUzav = "0" Then
                ' When none of the three overtime options is chosen and a record existed, the
                ' listed overtime fields are taken from that record instead of from
                ' VytvorObjektUzavierka; for example an old NadcasPreplatUzav survives a re-run.
                If Not (volbyUzav.KladnyRozAkoNadcas Or volbyUzav.RozAkoNadcas Or volbyUzav.SpracNadcas) Then
                    If UzavierkaOrig IsNot Nothing Then
                        Uzavierka.NadcasUzav = UzavierkaOrig.NadcasUzav
                        Uzavierka.NadcasPreplatUzav = UzavierkaOrig.NadcasPreplatUzav
                        Uzavierka.NadcasPrenosUzav = UzavierkaOrig.NadcasPrenosUzav
                        Uzavierka.Pol6Uzav = UzavierkaOrig.Pol6Uzav
                        Uzavierka.Pol8Uzav = UzavierkaOrig.Pol8Uzav
                        If GlobalLib.Nastavenia.DB_RozsUzav2 Then
                            Uzavierka.NadcasKladnyPrenos = UzavierkaOrig.NadcasKladnyPrenos
                            Uzavierka.NadcasZapornyPrenos = UzavierkaOrig.NadcasZapornyPrenos
                        End If
                        If GlobalLib.Nastavenia.DB_RozsUzav3 Then
                            Uzavierka.NadcasPreplat2 = UzavierkaOrig.NadcasPreplat2
                            Uzavierka.NadcasPreplat3 = UzavierkaOrig.NadcasPreplat3
                        End If
                    End If
                End If
            Else
                ' In the overtime dialog mode only DB_RozsUzav3 enables the override: the dialog's
                ' output wins when present, otherwise the existing month's values are kept, and
                ' with neither the values from VytvorObjektUzavierka stay.
                If GlobalLib.Nastavenia.DB_RozsUzav3 Then
                    If uzav2 IsNot Nothing Then
                        Uzavierka.NadcasPrenosUzav = uzav2.PrenosUzav
                        Uzavierka.NadcasPreplat2 = uzav2.PreplatNadcasPracDni
                        Uzavierka.NadcasPreplat3 = uzav2.PreplatNadcasDniPracPokoja
                        Uzavierka.NadcasPreplat4 = uzav2.PreplatNadcasPrenosMinMesiac
                        Uzavierka.NadcasPreplat5 = uzav2.PreplatNadcasOdpracNavyse
                        Uzavierka.NadcasPreplat6 = uzav2.SchvaleneOdpracNavyse
                    ElseIf UzavierkaOrig IsNot Nothing Then
                        Uzavierka.NadcasPrenosUzav = UzavierkaOrig.NadcasPrenosUzav
                        Uzavierka.NadcasPreplat2 = UzavierkaOrig.NadcasPreplat2
                        Uzavierka.NadcasPreplat3 = UzavierkaOrig.NadcasPreplat3
                        Uzavierka.NadcasPreplat4 = UzavierkaOrig.NadcasPreplat4
                        Uzavierka.NadcasPreplat5 = UzavierkaOrig.NadcasPreplat5
                        Uzavierka.NadcasPreplat6 = UzavierkaOrig.NadcasPreplat6
                    End If
                End If
            End If

            ' msg stays empty on success; after the Try it decides whether protokol gets an error
            ' line or the log file gets a success line.
            Dim msg As String = ""
            Try
                ' The DB log entry distinguishes a new record, a re-run over a record flagged "0",
                ' and an overwrite that records the previous flag value.
                If GlobalLib.Nastavenia.DB_RozsUzav Then
                    Dim udalost As String
                    If ExistujeUzavierka Then
                        If PriznakOpravaUzav = "0" Then
                            udalost = "Vytvorenie uzávierky zamestnanca s už sprac. nadčasom " & GlobalLib.CeleMenoZam(zam)
                        Else
                            udalost = "Prepísanie uzávierky zamestnanca " & GlobalLib.CeleMenoZam(zam) & ", pôvodný stav:" & PriznakOpravaUzav
                        End If
                    Else
                        udalost = "Vytvorenie uzávierky zamestnanca " & GlobalLib.CeleMenoZam(zam)
                    End If
                    GlobalLib.ZapisDBLog(udalost)
                End If

                ' Dependent rows for the month are removed before the Uzav row itself, and all of
                ' them before the insert, so the new record starts without leftover DochZamOA,
                ' UzavCerpanie, InePriplZamUzav or UzavPrer rows; each of the first three deletes
                ' is gated by its own setting.
                If ExistujeUzavierka Then
                    If GlobalLib.Nastavenia.DB_RozsUzav Then
                        DochZamOAOp.WhereString = "OsCislo='" & zam.OsCislo & "' AND YEAR(Datum)=" & ObdobieOd.Year & " AND MONTH(Datum)=" & ObdobieOd.Month
                        DochZamOAOp.DeleteRecordWhere()
                    End If
                    If GlobalLib.Nastavenia.RozsNadcasNV = "1" Then
                        Dim UzavierkaCerpanieOp As New UzavCerpanieOp
                        UzavierkaCerpanieOp.Init(Main.GlobalLib.DBConnection)
                        UzavierkaCerpanieOp.DeleteRecordUzavCerpanie(zam.OsCislo, ObdobieOd.Year, ObdobieOd.Month)
                    End If
                    If GlobalLib.Nastavenia.DB_SumPriplatky = "1" Then
                        Dim InePriplZamUzavOp As New InePriplZamUzavOp
                        InePriplZamUzavOp.Init(GlobalLib.DBConnection)
                        InePriplZamUzavOp.DeleteRecord2(zam.OsCislo, ObdobieOd.Year, ObdobieOd.Month)
                    End If
                    UzavierkaPrerOp.WhereString = "OsCislo='" & zam.OsCislo & "' AND " & _
                                                  "RokUzav=" & ObdobieOd.Year & " AND " & _
                                                  "MesiacUzav=" & ObdobieOd.Month
                    UzavierkaPrerOp.DeleteRecordUzavPrer()

                    UzavierkaOp.WhereString = "OsCislo='" & zam.OsCislo & "' AND " & _
                                              "RokUzav=" & ObdobieOd.Year & " AND " & _
                                              "MesiacUzav=" & ObdobieOd.Month
                    UzavierkaOp.DeleteRecordUzav()

                    If protokol <> "" Then protokol &= vbNewLine
                    protokol &= GlobalLib.CeleMenoZam(zam) & " (" & zam.OsCislo & ")" & " - odstránenie pôvodnej uzávierky."

                End If
                ' The new row is inserted before any Pol6Uzav adjustment, because the increment
                ' updates below address this month's row through an Uzav carrying only OsCislo,
                ' RokUzav and MesiacUzav.
                UzavierkaOp.InsertRecord(Uzavierka)

                ' Only summary rows with a non-empty SumarPrerus become UzavPrer rows; an employee
                ' with none gets no UzavPrer at all.
                Dim drSumPrer() As DataRow = Me.mTableSumarPrer.Select("OsCislo = '" & Replace(zam.OsCislo, "'", "''") & "' And SumarPrerus <> ''")
                If drSumPrer.Length > 0 Then
                    Dim UzavPrer As UzavPrer
                    Dim dr1 As DataRow
                    For Each dr1 In drSumPrer
                        ' An empty StrLPr1KodPrer turns off the split below, leaving every row to
                        ' the plain UzavPrer that follows.
                        If GlobalLib.Nastavenia.StrLPr1KodPrer <> "" Then

                            ' For the configured absence code the stored day count is capped by a
                            ' recount of qualifying days; under Option Compare Text this code
                            ' comparison ignores case.
                            If GlobalLib.Nastavenia.StrLPr1KodPrer = (dr1("KodPrerus") & "") Then
                                Dim pocetTD As Integer = 0
                                ' A day qualifies when Fond is at least 6 hours, the worked column
                                ' named by KodStlpcaOdprac is at least 4 hours, Den is one of the
                                ' five listed codes, and worked time minus NocnyPrip is still at
                                ' least 4; for example Fond 08:00, worked 05:00 and NocnyPrip
                                ' 02:00 give 3 and the day is not counted.
                                For Each dr2 As DataRow In mTableDennyPrehlad.Select("OsCislo = '" & Replace(zam.OsCislo, "'", "''") & "'", "Datum ASC")
                                    If HMTime.StringToHod(dr2("Fond") & "") >= HMTime.StringToHod("06:00") Then
                                        If HMTime.StringToHod(dr2(Me.mDochZam.KodStlpcaOdprac) & "") >= HMTime.StringToHod("04:00") Then
                                            Select Case CStr(dr2("Den") & "").ToUpper
                                                Case "PO", "UT", "ST", "ŠT", "PI"
                                                    If HMTime.StringToHod(dr2(Me.mDochZam.KodStlpcaOdprac) & "") - HMTime.StringToHod(dr2("NocnyPrip") & "") >= 4 Then
                                                        pocetTD += 1
                                                    End If
                                            End Select
                                        End If
                                    End If
                                Next
                                ' The stored count is the text after the first character of
                                ' SumarPrerus, so "N15" gives 15; a remainder that is not numeric
                                ' makes the implicit Integer conversion throw into the Catch
                                ' below.
                                Dim pocetZut As Integer = Mid(dr1("SumarPrerus") & "", 2)
                                ' When fewer days qualify, the summary row is lowered so the
                                ' regular UzavPrer written below for this row uses the recount,
                                ' and the excess goes under StrLPr1KodPrer2; "N15" with 12
                                ' qualifying days becomes "N12" plus a separate "N3". The change
                                ' is made in the form's mTableSumarPrer, so it stays after this
                                ' call.
                                If pocetTD < pocetZut Then
                                    dr1("SumarPrerus") = "N" & pocetTD
                                    UzavPrer = New UzavPrer
                                    UzavPrer.OsCislo = zam.OsCislo
                                    UzavPrer.RokUzav = ObdobieOd.Year
                                    UzavPrer.MesiacUzav = ObdobieOd.Month
                                    ' Subtraction binds tighter than &, so the difference is
                                    ' computed first and then appended to "N".
                                    UzavPrer.DlzkaUzavPrer = "N" & pocetZut - pocetTD
                                    UzavPrer.KodPrerus = GlobalLib.Nastavenia.StrLPr1KodPrer2
                                    UzavierkaPrerOp.InsertRecord(UzavPrer)
                                    UzavPrer = Nothing
                                End If
                            End If

                        End If
                        ' Every selected summary row gets one UzavPrer with its own code, in
                        ' addition to any split record written just above.
                        UzavPrer = New UzavPrer
                        UzavPrer.OsCislo = zam.OsCislo
                        UzavPrer.RokUzav = ObdobieOd.Year
                        UzavPrer.MesiacUzav = ObdobieOd.Month
                        UzavPrer.KodPrerus = dr1("KodPrerus") & ""
                        ' With the overtime dialog mode set to "1" and its output present, codes
                        ' P3 to P6 take their length from PA1, PA2, PN1 and PN2 of the dialog;
                        ' other codes, and every code in the first mode, use SumarPrerus.
                        If GlobalLib.Nastavenia.OknoNadcasUzav = "1" AndAlso uzav2 IsNot Nothing Then
                            Select Case CStr(dr1("KodPrerus") & "")
                                Case "P3"
                                    UzavPrer.DlzkaUzavPrer = uzav2.PA1
                                Case "P4"
                                    UzavPrer.DlzkaUzavPrer = uzav2.PA2
                                Case "P5"
                                    UzavPrer.DlzkaUzavPrer = uzav2.PN1
                                Case "P6"
                                    UzavPrer.DlzkaUzavPrer = uzav2.PN2
                                Case Else
                                    UzavPrer.DlzkaUzavPrer = dr1("SumarPrerus") & ""
                            End Select
                        Else
                            UzavPrer.DlzkaUzavPrer = dr1("SumarPrerus") & ""
                        End If
                        UzavierkaPrerOp.InsertRecord(UzavPrer)
                        UzavPrer = Nothing
                    Next
                End If

                Dim ZapisDennyPrehlad As String = ""
                ' The daily overview is stored only under DB_RozsUzav, as one DochZamOA per day
                ' row of this employee, taken in date order.
                If GlobalLib.Nastavenia.DB_RozsUzav Then
                    drSumPrer = mTableDennyPrehlad.Select("OsCislo = '" & Replace(zam.OsCislo, "'", "''") & "'", "Datum ASC")
                    If drSumPrer.Length > 0 Then
                        Dim DochZamOA As DochZamOA
                        Dim dr1 As DataRow
                        For Each dr1 In drSumPrer
                            ' Days that KontrolaZamDatumNastupVystup rejects against DatNastup and
                            ' DatVystup are not stored.
                            If CGlobalLibrary.KontrolaZamDatumNastupVystup(zam.DatNastup, zam.DatVystup, dr1("Datum")) Then
                                DochZamOA = New DochZamOA
                                ' CreateCisObjPartRow builds the object from the day row, given
                                ' the name of the worked-time column and the index of the absence
                                ' column in the daily table.
                                DochZamOA = DochZamOAOp.CreateObjPartRow(dr1, mDochZam.KodStlpcaOdprac, mDochZam.mIndexColPrerusDennyPrehlad)
                                DochZamOAOp.InsertRecord(DochZamOA)
                                DochZamOA = Nothing
                            End If
                        Next
                        ZapisDennyPrehlad = " s denným prehľadom"
                    Else
                        MsgBox("UPOZORNENIE" & vbNewLine & "Uzávierka bola vytvorená bez denného prehľadu.", MsgBoxStyle.Critical)
                        ZapisDennyPrehlad = " bez denného prehľadu !!!"
                    End If

                End If
                ' Supplement rows for this employee are stored only when DB_SumPriplatky is
                ' enabled.
                If (GlobalLib.Nastavenia.DB_SumPriplatky) Then
                    drSumPrer = mTableSumarPripl.Select("OsCislo = '" & Replace(zam.OsCislo, "'", "''") & "'")
                    If drSumPrer.Length > 0 Then
                        Dim InePrpZamUzavOp = New InePriplZamUzavOp
                        InePrpZamUzavOp.Init(Main.GlobalLib.DBConnection)
                        Dim InePrpZamUzav As InePriplZamUzav
                        Dim dr1 As DataRow
                        For Each dr1 In drSumPrer
                            InePrpZamUzav = New InePriplZamUzav
                            ' Each object is stamped with the period, the current time and the
                            ' logged-in user's OsCislo, and only objects with a value in
                            ' InePriplHodn are inserted.
                            InePrpZamUzav = InePrpZamUzavOp.CreateCisObj2(dr1)
                            InePrpZamUzav.InePriplRok = ObdobieOd.Year
                            InePrpZamUzav.InePriplMesiac = ObdobieOd.Month
                            InePrpZamUzav.InePriplEvidDC = DateTime.Now
                            InePrpZamUzav.InePriplEvidOsCislo = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            If InePrpZamUzav.InePriplHodn <> "" Then InePrpZamUzavOp.InsertRecord(InePrpZamUzav)
                            InePrpZamUzav = Nothing
                        Next
                        InePrpZamUzavOp = Nothing
                    End If
                End If
                ' The rest moves hours between months through Pol6Uzav; NadcasKladZap "1" uses
                ' separate positive and negative carry fields, while any other value drives both
                ' directions from the sign of the single NadcasPrenosUzav.
                If GlobalLib.Nastavenia.RozsNadcasNV Then
                    If Main.GlobalLib.DBConnection.Nastavenia.NadcasKladZap = "1" Then
                        Dim UzavierkaCerpanieOp As New UzavCerpanieOp
                        UzavierkaCerpanieOp.Init(Main.GlobalLib.DBConnection)
                        Dim WherePoUz As String
                        ' The key orders months as one number: month 4 of year Y becomes Y*100+4,
                        ' so each earlier month compares smaller and December of one year sorts
                        ' before January of the next.
                        Dim PoUzavierka As String = Uzavierka.RokUzav * 100 + Uzavierka.MesiacUzav
                        ' VytvorWhere receives the key expression, the "<" operator and this
                        ' record's key; its result is embedded in the filters below to keep only
                        ' months before this one.
                        CGlobalLibrary.VytvorWhere(WherePoUz, "((RokUzav * 100) + MesiacUzav ", "<", PoUzavierka, ")")
                        ' This filter takes earlier months with a non-zero Pol6Uzav plus the
                        ' current month's row; the positive-carry step below narrows it to earlier
                        ' months only.
                        Dim whereDal As String = "OsCislo='" & zam.OsCislo & "' AND " & _
                                                "(  " & _
                                                   "((Pol6Uzav is not null AND Pol6Uzav <> '00:00' AND Pol6Uzav <> '') AND " & WherePoUz & " ) " & _
                                                   "OR  " & _
                                                   "(MesiacUzav=" & Uzavierka.MesiacUzav & " AND RokUzav=" & Uzavierka.RokUzav & ") " & _
                                               ")"

                        ' A positive NadcasKladnyPrenos pays off negative Pol6Uzav balances of
                        ' earlier months, oldest first, because the lookup is ordered by year and
                        ' month ascending.
                        If HMTime.StringToSek(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasKladnyPrenos)) > 0 Then
                            Dim Uzavierka2 As New UzavOp(True)
                            Uzavierka2.Init(Main.GlobalLib.DBConnection)
                            whereDal = "OsCislo='" & zam.OsCislo & "' AND " & _
                                                "(  " & _
                                                   "((Pol6Uzav is not null AND Pol6Uzav <> '00:00' AND Pol6Uzav <> '') AND " & WherePoUz & " ) " & _
                                               ")"

                            Uzavierka2.WhereString = whereDal
                            Uzavierka2.OrderString = "RokUzav ASC, MesiacUzav ASC"
                            Uzavierka2.LoadData()
                            If Uzavierka2.cisDataTable.Rows.Count > 0 Then
                                Dim kladnyPrenos As Decimal
                                kladnyPrenos = 0
                                ' The carry is handled as a positive number of hours and decreases
                                ' with every month it pays off.
                                kladnyPrenos = Math.Abs(HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasKladnyPrenos), -1))
                                If kladnyPrenos > 0 Then
                                    For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                        Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                        Dim zap As Boolean = True
                                        Dim cerpanieCitatel1 As String = ""
                                        Dim cerpanieHod1 As Decimal = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka3.Pol6Uzav), -1)

                                        ' Only months with a negative balance take part; any other
                                        ' month is passed over without a UzavCerpanie row.
                                        If cerpanieHod1 < 0 Then
                                            Dim cerpanieUprZaVystup As String
                                            Dim nadcVZmin As Decimal
                                            ' Example: a carry of 5 and a month at -3 clear that
                                            ' month to 0, leave 2, record 3 and add -3 to this
                                            ' month's Pol6Uzav; a following month at -4 becomes
                                            ' -2, records 2 and adds -2 here, and the loop ends.
                                            If kladnyPrenos > cerpanieHod1 * -1 Then
                                                nadcVZmin = 0
                                                kladnyPrenos = kladnyPrenos - cerpanieHod1 * -1
                                                cerpanieCitatel1 = HMTime.DesCisloToString(cerpanieHod1 * -1)
                                                cerpanieUprZaVystup = HMTime.DesCisloToString(cerpanieHod1)
                                            Else
                                                nadcVZmin = cerpanieHod1 + kladnyPrenos
                                                cerpanieCitatel1 = HMTime.DesCisloToString(kladnyPrenos)
                                                cerpanieUprZaVystup = HMTime.DesCisloToString(kladnyPrenos * -1)
                                                kladnyPrenos = 0
                                            End If
                                            ' The earlier month's new balance is written back, and
                                            ' the matching amount is passed to this month's row
                                            ' through the increment update instead of an
                                            ' overwrite.
                                            Uzavierka3.Pol6Uzav = HMTime.ConvertNormCasCasUzav(HMTime.DesCisloToString(nadcVZmin))
                                            UzavierkaOp.UpdateRecordPreCerpanie(Uzavierka3)

                                            Dim uprZaVystup As New Uzav
                                            uprZaVystup.OsCislo = Uzavierka.OsCislo
                                            uprZaVystup.RokUzav = Uzavierka.RokUzav
                                            uprZaVystup.MesiacUzav = Uzavierka.MesiacUzav
                                            uprZaVystup.Pol6Uzav = HMTime.ConvertNormCasCasUzav(cerpanieUprZaVystup)
                                            UzavierkaOp.UpdateRecordPreCerpanieInkrement(uprZaVystup)
                                        Else
                                            zap = False
                                        End If
                                        If zap Then
                                            ' Each transfer is recorded as a UzavCerpanie linking
                                            ' this month (MesiacUzav, RokUzav) to the source month
                                            ' (MesiacZ, RokZ), with the amount, type
                                            ' ZNIZENIEZAPNADCAS, SposobEvid "A" and the logged-in
                                            ' user.
                                            Dim UzavierkaCerpanie As New UzavCerpanie
                                            UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                            UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                            UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                            UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                            UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                            UzavierkaCerpanie.Cerpanie = cerpanieCitatel1
                                            UzavierkaCerpanie.SposobEvid = "A"
                                            UzavierkaCerpanie.TypCerp = "ZNIZENIEZAPNADCAS"
                                            UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                            UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                            UzavierkaCerpanie = Nothing
                                        End If
                                        ' Stops as soon as the carry is used up, leaving later
                                        ' months' balances unchanged.
                                        If kladnyPrenos = 0 Then Exit For
                                    Next
                                End If
                            End If
                            Uzavierka2 = Nothing
                        End If

                        ' A negative NadcasZapornyPrenos works the other way: its absolute value,
                        ' held in kladnyPrenos, draws down positive Pol6Uzav balances of earlier
                        ' months, oldest first.
                        If HMTime.StringToSek(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasZapornyPrenos)) < 0 Then
                            Dim Uzavierka2 As New UzavOp(True)
                            Uzavierka2.Init(Main.GlobalLib.DBConnection)
                            Uzavierka2.WhereString = "OsCislo='" & zam.OsCislo & "' AND " & _
                                                " ((Pol6Uzav is not null AND Pol6Uzav <> '00:00' AND Pol6Uzav <> '') AND " & WherePoUz & " ) "
                            Uzavierka2.OrderString = "RokUzav ASC, MesiacUzav ASC"
                            Uzavierka2.LoadData()
                            If Uzavierka2.cisDataTable.Rows.Count > 0 Then
                                Dim kladnyPrenos As Decimal
                                kladnyPrenos = 0
                                kladnyPrenos = Math.Abs(HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasZapornyPrenos), -1))
                                If kladnyPrenos > 0 Then
                                    For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                        Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                        Dim zap As Boolean = True
                                        Dim cerpanieCitatel1 As String = ""
                                        Dim cerpanieHod1 As Decimal = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka3.Pol6Uzav), -1)
                                        If cerpanieHod1 > 0 Then
                                            Dim nadcVZmin As Decimal
                                            ' Example: a carry of -5 against earlier months at +2
                                            ' and +6 empties the first (records 2, leaves 3), then
                                            ' lowers the second to 3 (records 3) and stops.
                                            If kladnyPrenos > cerpanieHod1 Then
                                                nadcVZmin = 0
                                                kladnyPrenos = kladnyPrenos - cerpanieHod1
                                                cerpanieCitatel1 = HMTime.DesCisloToString(cerpanieHod1)
                                            Else
                                                nadcVZmin = cerpanieHod1 - kladnyPrenos
                                                cerpanieCitatel1 = HMTime.DesCisloToString(kladnyPrenos)
                                                kladnyPrenos = 0
                                            End If
                                            Uzavierka3.Pol6Uzav = HMTime.ConvertNormCasCasUzav(HMTime.DesCisloToString(nadcVZmin))
                                            UzavierkaOp.UpdateRecordPreCerpanie(Uzavierka3)

                                            ' This month is incremented by the drawn amount, with
                                            ' a positive sign unlike the positive-carry step, only
                                            ' when the source row is not the ObdobieOd month
                                            ' itself.
                                            If Not Uzavierka3.RokUzav = ObdobieOd.Year Or Not Uzavierka3.MesiacUzav = ObdobieOd.Month Then
                                                Dim uprZaVystup As New Uzav
                                                uprZaVystup.OsCislo = Uzavierka.OsCislo
                                                uprZaVystup.RokUzav = Uzavierka.RokUzav
                                                uprZaVystup.MesiacUzav = Uzavierka.MesiacUzav
                                                uprZaVystup.Pol6Uzav = HMTime.ConvertNormCasCasUzav(cerpanieCitatel1)
                                                UzavierkaOp.UpdateRecordPreCerpanieInkrement(uprZaVystup)
                                            End If
                                        Else
                                            zap = False
                                        End If
                                        ' Recorded as type ZAPNADCAS with the same month links as
                                        ' in the positive-carry step.
                                        If zap Then
                                            Dim UzavierkaCerpanie As New UzavCerpanie
                                            UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                            UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                            UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                            UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                            UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                            UzavierkaCerpanie.Cerpanie = cerpanieCitatel1
                                            UzavierkaCerpanie.SposobEvid = "A"
                                            UzavierkaCerpanie.TypCerp = "ZAPNADCAS"
                                            UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                            UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                            UzavierkaCerpanie = Nothing
                                        End If
                                        If kladnyPrenos = 0 Then Exit For
                                    Next
                                End If
                            End If
                            Uzavierka2 = Nothing
                        End If

                        ' WherePoUz is rebuilt from empty and whereDal again includes the current
                        ' month, because the payout and NV steps charge any remainder to this
                        ' month's row.
                        WherePoUz = ""
                        CGlobalLibrary.VytvorWhere(WherePoUz, "((RokUzav * 100) + MesiacUzav ", "<", PoUzavierka, ")")
                        whereDal = "OsCislo='" & zam.OsCislo & "' AND " & _
                                                "(  " & _
                                                   "((Pol6Uzav is not null AND Pol6Uzav <> '00:00' AND Pol6Uzav <> '') AND " & WherePoUz & " ) " & _
                                                   "OR  " & _
                                                   "(MesiacUzav=" & Uzavierka.MesiacUzav & " AND RokUzav=" & Uzavierka.RokUzav & ") " & _
                                               ")"

                        ' The payout NadcasPreplatUzav is first reduced by Pol8Uzav, then taken
                        ' from positive balances of earlier months, and whatever is left is
                        ' charged to this month.
                        If HMTime.StringToSek(Uzavierka.NadcasPreplatUzav) > 0 Then
                            Dim Uzavierka2 As New UzavOp(True)
                            Uzavierka2.Init(Main.GlobalLib.DBConnection)
                            Uzavierka2.WhereString = whereDal
                            Uzavierka2.OrderString = "RokUzav ASC, MesiacUzav ASC"
                            Uzavierka2.LoadData()
                            If Uzavierka2.cisDataTable.Rows.Count > 0 Then
                                Dim preplNVyslTemp As Decimal = HMTime.StringToDesCislo(Uzavierka.NadcasPreplatUzav, -1)
                                If preplNVyslTemp > 0 Then
                                    ' Pol8Uzav is booked once, against the current month's row, as
                                    ' a PREPLAT transfer with the trimmed Pol8Uzav text as its
                                    ' amount.
                                    If Uzavierka.Pol8Uzav <> "" Then
                                        For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                            Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                            If Uzavierka3.RokUzav = Uzavierka.RokUzav And Uzavierka3.MesiacUzav = Uzavierka.MesiacUzav Then
                                                Dim prep As String = Trim(Uzavierka.Pol8Uzav)
                                                preplNVyslTemp -= HMTime.StringToDesCislo(prep, -1)
                                                Dim UzavierkaCerpanie As New UzavCerpanie
                                                UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                                UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                                UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                                UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                                UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                                UzavierkaCerpanie.Cerpanie = prep
                                                UzavierkaCerpanie.SposobEvid = "A"
                                                UzavierkaCerpanie.TypCerp = "PREPLAT"
                                                UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                                UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                                UzavierkaCerpanie = Nothing
                                                ' Clearing Pol8Uzav changes only the loaded
                                                ' DataTable row, not the database; Exit For ends the
                                                ' search after the single current-month match.
                                                dr("Pol8Uzav") = ""
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' Rows come oldest first and the current month has the largest
                                ' key, so it is reached last and gets the remainder as a negative
                                ' Pol6Uzav increment; a payout of 10 with Pol8Uzav 2 leaves 8,
                                ' earlier months at +3 and +2 drop to 0, and the last 3 is
                                ' recorded and subtracted here.
                                If preplNVyslTemp > 0 Then
                                    For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                        Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                        Dim zap As Boolean = True
                                        Dim cerpanieCitatel1 As String
                                        If Uzavierka3.RokUzav = Uzavierka.RokUzav And Uzavierka3.MesiacUzav = Uzavierka.MesiacUzav Then
                                            cerpanieCitatel1 = HMTime.DesCisloToString(preplNVyslTemp)
                                            Uzavierka3.Pol6Uzav = HMTime.DesCisloToString(preplNVyslTemp * -1)
                                            UzavierkaOp.UpdateRecordPreCerpanieInkrement(Uzavierka3)
                                        Else
                                            cerpanieCitatel1 = ""
                                            Dim cerpanieHod1 As Decimal = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka3.Pol6Uzav), -1)
                                            ' Earlier months without a positive balance are
                                            ' skipped and get no UzavCerpanie row.
                                            If cerpanieHod1 > 0 Then
                                                Dim nadcVZmin As Decimal
                                                If preplNVyslTemp > cerpanieHod1 Then
                                                    nadcVZmin = 0
                                                    preplNVyslTemp = preplNVyslTemp - cerpanieHod1
                                                    cerpanieCitatel1 = HMTime.DesCisloToString(cerpanieHod1)
                                                Else
                                                    nadcVZmin = cerpanieHod1 - preplNVyslTemp
                                                    cerpanieCitatel1 = HMTime.DesCisloToString(preplNVyslTemp)
                                                    preplNVyslTemp = 0
                                                End If
                                                Uzavierka3.Pol6Uzav = HMTime.DesCisloToString(nadcVZmin)
                                                UzavierkaOp.UpdateRecordPreCerpanie(Uzavierka3)
                                            Else
                                                zap = False
                                            End If
                                        End If
                                        ' Every month the payout touched, the current one
                                        ' included, gets a PREPLAT row with the amount taken from
                                        ' it.
                                        If zap Then
                                            Dim UzavierkaCerpanie As New UzavCerpanie
                                            UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                            UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                            UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                            UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                            UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                            UzavierkaCerpanie.Cerpanie = cerpanieCitatel1
                                            UzavierkaCerpanie.SposobEvid = "A"
                                            UzavierkaCerpanie.TypCerp = "PREPLAT"
                                            UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                            UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                            UzavierkaCerpanie = Nothing
                                        End If
                                        ' Ends once the payout is fully placed; a remainder
                                        ' reaching the current month ends the loop anyway, since
                                        ' that row is last.
                                        If preplNVyslTemp = 0 Then Exit For
                                    Next
                                End If
                            End If
                            Uzavierka2 = Nothing
                        End If

                        ' With PrerusNV configured, the hours summed for that absence code are
                        ' taken from earlier positive balances in the same way, and the part
                        ' reaching this month goes to ZnizPriplatkyZaNadcasUzav instead of a
                        ' Pol6Uzav update.
                        If GlobalLib.Nastavenia.PrerusNV <> "" Then
                            drSumPrer = mTableSumarPrer.Select("OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND KodPrerus='" & GlobalLib.Nastavenia.PrerusNV & "'")
                            ' Nothing is moved unless exactly one summary row matches the code,
                            ' and a sum that is zero or negative is ignored.
                            If drSumPrer.Length = 1 Then
                                Dim Uzavierka2 As New UzavOp(True)
                                Uzavierka2.Init(Main.GlobalLib.DBConnection)
                                Uzavierka2.WhereString = whereDal
                                Uzavierka2.OrderString = "RokUzav ASC, MesiacUzav ASC"
                                Uzavierka2.LoadData()
                                If Uzavierka2.cisDataTable.Rows.Count > 0 Then
                                    If HMTime.StringToDesCislo(drSumPrer(0)("SumarPrerus") & "", -1) > 0 Then
                                        Dim preplNVyslTemp As Decimal = HMTime.StringToDesCislo(drSumPrer(0)("SumarPrerus") & "", -1)
                                        If preplNVyslTemp > 0 Then
                                            For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                                Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                                Dim zap As Boolean = True
                                                Dim cerpanieCitatel1 As String
                                                If Uzavierka3.RokUzav = Uzavierka.RokUzav And Uzavierka3.MesiacUzav = Uzavierka.MesiacUzav Then
                                                    cerpanieCitatel1 = HMTime.DesCisloToString(preplNVyslTemp)
                                                    ' ZnizPriplatkyZaNadcasUzav gets the remaining NV
                                                    ' hours as text together with the new record, and
                                                    ' that amount is also recorded as type NV.
                                                    ZnizPriplatkyZaNadcasUzav(cerpanieCitatel1, Uzavierka)
                                                Else
                                                    cerpanieCitatel1 = ""
                                                    Dim cerpanieHod1 As Decimal = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka3.Pol6Uzav), -1)
                                                    If cerpanieHod1 > 0 Then
                                                        Dim nadcVZmin As Decimal
                                                        If preplNVyslTemp > cerpanieHod1 Then
                                                            nadcVZmin = 0
                                                            preplNVyslTemp = preplNVyslTemp - cerpanieHod1
                                                            cerpanieCitatel1 = HMTime.DesCisloToString(cerpanieHod1)
                                                        Else
                                                            nadcVZmin = cerpanieHod1 - preplNVyslTemp
                                                            cerpanieCitatel1 = HMTime.DesCisloToString(preplNVyslTemp)
                                                            preplNVyslTemp = 0
                                                        End If
                                                        Uzavierka3.Pol6Uzav = HMTime.DesCisloToString(nadcVZmin)
                                                        UzavierkaOp.UpdateRecordPreCerpanie(Uzavierka3)
                                                    Else
                                                        zap = False
                                                    End If
                                                End If
                                                If zap Then
                                                    Dim UzavierkaCerpanie As New UzavCerpanie
                                                    UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                                    UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                                    UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                                    UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                                    UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                                    UzavierkaCerpanie.Cerpanie = cerpanieCitatel1
                                                    UzavierkaCerpanie.TypCerp = "NV"
                                                    UzavierkaCerpanie.SposobEvid = "A"
                                                    UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                                    UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                                    UzavierkaCerpanie = Nothing
                                                End If
                                                If preplNVyslTemp = 0 Then Exit For
                                            Next
                                        End If
                                    End If
                                End If
                                Uzavierka2 = Nothing
                            End If
                            ' A non-empty carry also goes through ZnizPriplatkyZaNadcasUzav,
                            ' independently of the NV sum but still only when PrerusNV is
                            ' configured.
                            If Uzavierka.NadcasPrenosUzav <> "" Then
                                ZnizPriplatkyZaNadcasUzav(Uzavierka.NadcasPrenosUzav, Uzavierka)
                            End If
                        End If
                        UzavierkaCerpanieOp = Nothing
                    Else
                        ' This branch repeats the steps above, but both carry directions follow
                        ' the sign of NadcasPrenosUzav instead of separate positive and negative
                        ' fields.
                        Dim UzavierkaCerpanieOp As New UzavCerpanieOp
                        UzavierkaCerpanieOp.Init(Main.GlobalLib.DBConnection)
                        Dim WherePoUz As String
                        Dim PoUzavierka As String = Uzavierka.RokUzav * 100 + Uzavierka.MesiacUzav
                        CGlobalLibrary.VytvorWhere(WherePoUz, "((RokUzav * 100) + MesiacUzav ", "<", PoUzavierka, ")")
                        ' Unlike the positive-carry step of the other branch, this filter is not
                        ' narrowed, so this month's own row is loaded too and takes part whenever
                        ' its Pol6Uzav is negative.
                        Dim whereDal As String = "OsCislo='" & zam.OsCislo & "' AND " & _
                                                "(  " & _
                                                   "((Pol6Uzav is not null AND Pol6Uzav <> '00:00' AND Pol6Uzav <> '') AND " & WherePoUz & " ) " & _
                                                   "OR  " & _
                                                   "(MesiacUzav=" & Uzavierka.MesiacUzav & " AND RokUzav=" & Uzavierka.RokUzav & ") " & _
                                               ")"
                        ' A positive NadcasPrenosUzav offsets negative balances oldest first and
                        ' books ZNIZENIEZAPNADCAS rows, with the same arithmetic as the
                        ' NadcasKladnyPrenos step.
                        If HMTime.StringToSek(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasPrenosUzav)) > 0 Then
                            Dim Uzavierka2 As New UzavOp(True)
                            Uzavierka2.Init(Main.GlobalLib.DBConnection)
                            Uzavierka2.WhereString = whereDal
                            Uzavierka2.OrderString = "RokUzav ASC, MesiacUzav ASC"
                            Uzavierka2.LoadData()
                            If Uzavierka2.cisDataTable.Rows.Count > 0 Then
                                Dim kladnyPrenos As Decimal
                                kladnyPrenos = 0
                                kladnyPrenos = Math.Abs(HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasPrenosUzav), -1))
                                If kladnyPrenos > 0 Then
                                    For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                        Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                        Dim zap As Boolean = True
                                        Dim cerpanieCitatel1 As String = ""
                                        Dim cerpanieHod1 As Decimal = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka3.Pol6Uzav), -1)

                                        If cerpanieHod1 < 0 Then
                                            Dim cerpanieUprZaVystup As String
                                            Dim nadcVZmin As Decimal
                                            ' Example: a carry of 4 against a month at -6 leaves
                                            ' that month at -2, records 4 and adds -4 to this
                                            ' month, and the carry is spent.
                                            If kladnyPrenos > cerpanieHod1 * -1 Then
                                                nadcVZmin = 0
                                                kladnyPrenos = kladnyPrenos - cerpanieHod1 * -1
                                                cerpanieCitatel1 = HMTime.DesCisloToString(cerpanieHod1 * -1)
                                                cerpanieUprZaVystup = HMTime.DesCisloToString(cerpanieHod1)
                                            Else
                                                nadcVZmin = cerpanieHod1 + kladnyPrenos
                                                cerpanieCitatel1 = HMTime.DesCisloToString(kladnyPrenos)
                                                cerpanieUprZaVystup = HMTime.DesCisloToString(kladnyPrenos * -1)
                                                kladnyPrenos = 0
                                            End If
                                            Uzavierka3.Pol6Uzav = HMTime.ConvertNormCasCasUzav(HMTime.DesCisloToString(nadcVZmin))
                                            UzavierkaOp.UpdateRecordPreCerpanie(Uzavierka3)

                                            Dim uprZaVystup As New Uzav
                                            uprZaVystup.OsCislo = Uzavierka.OsCislo
                                            uprZaVystup.RokUzav = Uzavierka.RokUzav
                                            uprZaVystup.MesiacUzav = Uzavierka.MesiacUzav
                                            uprZaVystup.Pol6Uzav = HMTime.ConvertNormCasCasUzav(cerpanieUprZaVystup)
                                            UzavierkaOp.UpdateRecordPreCerpanieInkrement(uprZaVystup)
                                        Else
                                            zap = False
                                        End If
                                        If zap Then
                                            Dim UzavierkaCerpanie As New UzavCerpanie
                                            UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                            UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                            UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                            UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                            UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                            UzavierkaCerpanie.Cerpanie = cerpanieCitatel1
                                            UzavierkaCerpanie.SposobEvid = "A"
                                            UzavierkaCerpanie.TypCerp = "ZNIZENIEZAPNADCAS"
                                            UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                            UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                            UzavierkaCerpanie = Nothing
                                        End If
                                        If kladnyPrenos = 0 Then Exit For
                                    Next
                                End If
                            End If
                            Uzavierka2 = Nothing
                        End If

                        ' A negative NadcasPrenosUzav draws down positive earlier balances; here
                        ' this month is incremented by each drawn amount with no check on the
                        ' source month.
                        If HMTime.StringToSek(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasPrenosUzav)) < 0 Then
                            Dim Uzavierka2 As New UzavOp(True)
                            Uzavierka2.Init(Main.GlobalLib.DBConnection)
                            Uzavierka2.WhereString = "OsCislo='" & zam.OsCislo & "' AND " & _
                                                " ((Pol6Uzav is not null AND Pol6Uzav <> '00:00' AND Pol6Uzav <> '') AND " & WherePoUz & " ) "
                            Uzavierka2.OrderString = "RokUzav ASC, MesiacUzav ASC"
                            Uzavierka2.LoadData()
                            If Uzavierka2.cisDataTable.Rows.Count > 0 Then
                                Dim kladnyPrenos As Decimal
                                kladnyPrenos = 0
                                kladnyPrenos = Math.Abs(HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasPrenosUzav), -1))
                                If kladnyPrenos > 0 Then
                                    For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                        Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                        Dim zap As Boolean = True
                                        Dim cerpanieCitatel1 As String = ""
                                        Dim cerpanieHod1 As Decimal = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka3.Pol6Uzav), -1)
                                        If cerpanieHod1 > 0 Then
                                            Dim nadcVZmin As Decimal
                                            If kladnyPrenos > cerpanieHod1 Then
                                                nadcVZmin = 0
                                                kladnyPrenos = kladnyPrenos - cerpanieHod1
                                                cerpanieCitatel1 = HMTime.DesCisloToString(cerpanieHod1)
                                            Else
                                                nadcVZmin = cerpanieHod1 - kladnyPrenos
                                                cerpanieCitatel1 = HMTime.DesCisloToString(kladnyPrenos)
                                                kladnyPrenos = 0
                                            End If
                                            Uzavierka3.Pol6Uzav = HMTime.ConvertNormCasCasUzav(HMTime.DesCisloToString(nadcVZmin))
                                            UzavierkaOp.UpdateRecordPreCerpanie(Uzavierka3)

                                            Dim uprZaVystup As New Uzav
                                            uprZaVystup.OsCislo = Uzavierka.OsCislo
                                            uprZaVystup.RokUzav = Uzavierka.RokUzav
                                            uprZaVystup.MesiacUzav = Uzavierka.MesiacUzav
                                            uprZaVystup.Pol6Uzav = HMTime.ConvertNormCasCasUzav(cerpanieCitatel1)
                                            UzavierkaOp.UpdateRecordPreCerpanieInkrement(uprZaVystup)
                                        Else
                                            zap = False
                                        End If
                                        If zap Then
                                            Dim UzavierkaCerpanie As New UzavCerpanie
                                            UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                            UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                            UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                            UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                            UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                            UzavierkaCerpanie.Cerpanie = cerpanieCitatel1
                                            UzavierkaCerpanie.SposobEvid = "A"
                                            UzavierkaCerpanie.TypCerp = "ZAPNADCAS"
                                            UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                            UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                            UzavierkaCerpanie = Nothing
                                        End If
                                        If kladnyPrenos = 0 Then Exit For
                                    Next
                                End If
                            End If
                            Uzavierka2 = Nothing
                        End If

                        ' Rebuilt from empty for the payout and NV steps, which again include this
                        ' month's row.
                        WherePoUz = ""
                        CGlobalLibrary.VytvorWhere(WherePoUz, "((RokUzav * 100) + MesiacUzav ", "<", PoUzavierka, ")")
                        whereDal = "OsCislo='" & zam.OsCislo & "' AND " & _
                                                "(  " & _
                                                   "((Pol6Uzav is not null AND Pol6Uzav <> '00:00' AND Pol6Uzav <> '') AND " & WherePoUz & " ) " & _
                                                   "OR  " & _
                                                   "(MesiacUzav=" & Uzavierka.MesiacUzav & " AND RokUzav=" & Uzavierka.RokUzav & ") " & _
                                               ")"


                        ' Payout works as in the other branch, except that the remainder reaching
                        ' this month is only recorded as PREPLAT; no Pol6Uzav increment is made
                        ' for the current month here.
                        If HMTime.StringToSek(Uzavierka.NadcasPreplatUzav) > 0 Then
                            Dim Uzavierka2 As New UzavOp(True)
                            Uzavierka2.Init(Main.GlobalLib.DBConnection)
                            Uzavierka2.WhereString = whereDal
                            Uzavierka2.OrderString = "RokUzav ASC, MesiacUzav ASC"
                            Uzavierka2.LoadData()
                            If Uzavierka2.cisDataTable.Rows.Count > 0 Then
                                Dim preplNVyslTemp As Decimal = HMTime.StringToDesCislo(Uzavierka.NadcasPreplatUzav, -1)
                                If preplNVyslTemp > 0 Then
                                    If Uzavierka.Pol8Uzav <> "" Then
                                        For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                            Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                            If Uzavierka3.RokUzav = Uzavierka.RokUzav And Uzavierka3.MesiacUzav = Uzavierka.MesiacUzav Then
                                                Dim prep As String = Trim(Uzavierka.Pol8Uzav)
                                                preplNVyslTemp -= HMTime.StringToDesCislo(prep, -1)
                                                Dim UzavierkaCerpanie As New UzavCerpanie
                                                UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                                UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                                UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                                UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                                UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                                UzavierkaCerpanie.Cerpanie = prep
                                                UzavierkaCerpanie.SposobEvid = "A"
                                                UzavierkaCerpanie.TypCerp = "PREPLAT"
                                                UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                                UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                                UzavierkaCerpanie = Nothing
                                                dr("Pol8Uzav") = ""
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If preplNVyslTemp > 0 Then
                                    For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                        Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                        Dim zap As Boolean = True
                                        Dim cerpanieCitatel1 As String
                                        If Uzavierka3.RokUzav = Uzavierka.RokUzav And Uzavierka3.MesiacUzav = Uzavierka.MesiacUzav Then
                                            cerpanieCitatel1 = HMTime.DesCisloToString(preplNVyslTemp)
                                        Else
                                            cerpanieCitatel1 = ""
                                            Dim cerpanieHod1 As Decimal = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka3.Pol6Uzav), -1)
                                            If cerpanieHod1 > 0 Then
                                                Dim nadcVZmin As Decimal
                                                If preplNVyslTemp > cerpanieHod1 Then
                                                    nadcVZmin = 0
                                                    preplNVyslTemp = preplNVyslTemp - cerpanieHod1
                                                    cerpanieCitatel1 = HMTime.DesCisloToString(cerpanieHod1)
                                                Else
                                                    nadcVZmin = cerpanieHod1 - preplNVyslTemp
                                                    cerpanieCitatel1 = HMTime.DesCisloToString(preplNVyslTemp)
                                                    preplNVyslTemp = 0
                                                End If
                                                Uzavierka3.Pol6Uzav = HMTime.DesCisloToString(nadcVZmin)
                                                UzavierkaOp.UpdateRecordPreCerpanie(Uzavierka3)
                                            Else
                                                zap = False
                                            End If
                                        End If
                                        If zap Then
                                            Dim UzavierkaCerpanie As New UzavCerpanie
                                            UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                            UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                            UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                            UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                            UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                            UzavierkaCerpanie.Cerpanie = cerpanieCitatel1
                                            UzavierkaCerpanie.SposobEvid = "A"
                                            UzavierkaCerpanie.TypCerp = "PREPLAT"
                                            UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                            UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                            UzavierkaCerpanie = Nothing
                                        End If
                                        If preplNVyslTemp = 0 Then Exit For
                                    Next
                                End If
                            End If
                            Uzavierka2 = Nothing
                        End If

                        ' This NV step also needs PrerusNVNieUzav to be "0"; otherwise it matches
                        ' the NV step of the other branch, including the ZnizPriplatkyZaNadcasUzav
                        ' call for the carry.
                        If GlobalLib.Nastavenia.PrerusNV <> "" AndAlso GlobalLib.Nastavenia.PrerusNVNieUzav = "0" Then
                            drSumPrer = mTableSumarPrer.Select("OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND KodPrerus='" & GlobalLib.Nastavenia.PrerusNV & "'")
                            If drSumPrer.Length = 1 Then
                                Dim Uzavierka2 As New UzavOp(True)
                                Uzavierka2.Init(Main.GlobalLib.DBConnection)
                                Uzavierka2.WhereString = whereDal
                                Uzavierka2.OrderString = "RokUzav ASC, MesiacUzav ASC"
                                Uzavierka2.LoadData()
                                If Uzavierka2.cisDataTable.Rows.Count > 0 Then
                                    If HMTime.StringToDesCislo(drSumPrer(0)("SumarPrerus") & "", -1) > 0 Then
                                        Dim preplNVyslTemp As Decimal = HMTime.StringToDesCislo(drSumPrer(0)("SumarPrerus") & "", -1)
                                        If preplNVyslTemp > 0 Then
                                            For Each dr As DataRow In Uzavierka2.cisDataTable.Rows
                                                Dim Uzavierka3 As Uzav = UzavierkaOp.CreateCisObj(dr)
                                                Dim zap As Boolean = True
                                                Dim cerpanieCitatel1 As String
                                                If Uzavierka3.RokUzav = Uzavierka.RokUzav And Uzavierka3.MesiacUzav = Uzavierka.MesiacUzav Then
                                                    cerpanieCitatel1 = HMTime.DesCisloToString(preplNVyslTemp)
                                                    ZnizPriplatkyZaNadcasUzav(cerpanieCitatel1, Uzavierka)
                                                Else
                                                    cerpanieCitatel1 = ""
                                                    Dim cerpanieHod1 As Decimal = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(Uzavierka3.Pol6Uzav), -1)
                                                    If cerpanieHod1 > 0 Then
                                                        Dim nadcVZmin As Decimal
                                                        If preplNVyslTemp > cerpanieHod1 Then
                                                            nadcVZmin = 0
                                                            preplNVyslTemp = preplNVyslTemp - cerpanieHod1
                                                            cerpanieCitatel1 = HMTime.DesCisloToString(cerpanieHod1)
                                                        Else
                                                            nadcVZmin = cerpanieHod1 - preplNVyslTemp
                                                            cerpanieCitatel1 = HMTime.DesCisloToString(preplNVyslTemp)
                                                            preplNVyslTemp = 0
                                                        End If
                                                        Uzavierka3.Pol6Uzav = HMTime.DesCisloToString(nadcVZmin)
                                                        UzavierkaOp.UpdateRecordPreCerpanie(Uzavierka3)
                                                    Else
                                                        zap = False
                                                    End If
                                                End If
                                                If zap Then
                                                    Dim UzavierkaCerpanie As New UzavCerpanie
                                                    UzavierkaCerpanie.OsCislo = Uzavierka.OsCislo
                                                    UzavierkaCerpanie.MesiacUzav = Uzavierka.MesiacUzav
                                                    UzavierkaCerpanie.RokUzav = Uzavierka.RokUzav
                                                    UzavierkaCerpanie.MesiacZ = Uzavierka3.MesiacUzav
                                                    UzavierkaCerpanie.RokZ = Uzavierka3.RokUzav
                                                    UzavierkaCerpanie.Cerpanie = cerpanieCitatel1
                                                    UzavierkaCerpanie.TypCerp = "NV"
                                                    UzavierkaCerpanie.SposobEvid = "A"
                                                    UzavierkaCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                                    UzavierkaCerpanieOp.InsertRecord(UzavierkaCerpanie)
                                                    UzavierkaCerpanie = Nothing
                                                End If
                                                If preplNVyslTemp = 0 Then Exit For
                                            Next
                                        End If
                                    End If
                                End If
                                Uzavierka2 = Nothing
                            End If
                            If Uzavierka.NadcasPrenosUzav <> "" Then
                                ZnizPriplatkyZaNadcasUzav(Uzavierka.NadcasPrenosUzav, Uzavierka)
                            End If
                        End If
                        UzavierkaCerpanieOp = Nothing
                    End If
                End If
                ' Reached only when no exception occurred; ZapisDennyPrehlad tells the reader of
                ' protokol whether the daily overview was stored.
                If protokol <> "" Then protokol &= vbNewLine
                protokol &= GlobalLib.CeleMenoZam(zam) & " (" & zam.OsCislo & ")" & " - vytvorenie uzávierky" & ZapisDennyPrehlad
            Catch ex As CDSException
                ex.InfoText = Uzavierka.OsCislo
                CGlobalFrm.MessageException(ex)
                msg = ex.Message
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VytvorUzavierkuDoch2"))
                msg = ex.Message
            End Try
            ' Success goes to the log file with the period as month/year of ObdobieOd; failure
            ' becomes a protokol line carrying the exception text.
            If msg <> "" Then
                If protokol <> "" Then protokol &= vbNewLine
                protokol &= GlobalLib.CeleMenoZam(zam) & " (" & zam.OsCislo & ")" & " - chyba pri vytváraní uzávierky: " & msg
            Else
                CGlobalFrm.WriteLogFile(" Vytvorenie mesačnej uzávierky dochádzky pre zamestnanca " & GlobalLib.CeleMenoZam(zam) & _
                             "  za obdobie " & ObdobieOd.Month & "/" & ObdobieOd.Year)
            End If
        Else
            ' Set only when an existing flag of "2" or "5" blocked writing, for the caller to read
            ' after the run.
            UpozNezapisaloUzav = True
        End If

        ' The labels are refreshed from the summary row of the form's own mZamestnanec, not of
        ' zam, and this runs on every path that gets this far, written or not.
        Dim drNadcAkt() As DataRow = Me.mTableSumarDoch.Select("OsCislo = '" & Replace(mZamestnanec.OsCislo, "'", "''") & "'")
        If drNadcAkt.Length = 1 Then
            lblUzavAktNadcCelk.Text = drNadcAkt(0)("AktUzavNadcCelkSum") & ""
            lblUzavAktNadcPrenos.Text = drNadcAkt(0)("AktUzavNadcPrenosSum") & ""
            lblUzavAktNadcPreplat.Text = drNadcAkt(0)("AktUzavNadcPreplatSum") & ""
        End If

        UzavierkaOp = Nothing

        ' When ZapNadcKratPriplAN is "1" and ZapNadcKratPriplZoz is set, a negative carry on the
        ' in-memory record opens frmUzavKorekciePripl with that record; a record without an
        ' OsCislo never opens it.
        If GlobalLib.Nastavenia.ZapNadcKratPriplAN = "1" Then
            If GlobalLib.Nastavenia.ZapNadcKratPriplZoz <> "" Then
                If Uzavierka.OsCislo <> "" Then
                    If HMTime.StringToSek(HMTime.ConvertCasUzavNormCas(Uzavierka.NadcasPrenosUzav)) < 0 Then
                        Dim RozhodNV As New frmUzavKorekciePripl
                        RozhodNV.uzav = Uzavierka
                        RozhodNV.Init()
                        RozhodNV.ShowDialog(Me)
                    End If
                End If
            End If
        End If
    End Sub

End Class
