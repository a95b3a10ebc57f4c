' Fills, clears, unlocks and validates the detail panel for one Doba record on the frmDoby form.
' VyplnDetail copies a record into the controls and keeps it as the original. ClearDetail empties
' the same controls for a new record. The netBrowseDetail1 handlers run the insert sequence: open
' a form transaction, clear or copy the detail, then focus the key field. OnEnableDetail switches
' every editor and grid between edit and display mode. KontrolaPoloziek checks the entered values
' before saving. Option Compare Text makes the string comparisons below, such as the four-space
' SAP code and empty-text tests, ignore case.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports System.Web
Imports NorleRo.CGlobalFrm

Partial Public Class frmDoby
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies one Doba record into the detail controls and does nothing when o is Nothing. It also
    ''' reloads the dependent grids for the record's KodDoba, which are the extra supplements, the
    ''' restrictions and the extra pauses. Only after everything is filled is o stored in
    ''' mPovodnaDoba, so that field always matches what the controls show.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Doba)

        If o IsNot Nothing Then
            eKodDoba.tbText = o.KodDoba
            ' A SAP code of exactly four spaces is shown as "!!!!" so the blank code is visible.
            ' OnEnableDetail turns "!!!!" back into four spaces when editing starts.
            If o.KodSAP = "    " Then
                eKodSAP.tbText = "!!!!"
            Else
                eKodSAP.tbText = o.KodSAP
            End If
            eNazovDoba.tbText = o.NazovDoba
            ePoznamkaDoba.tbText = o.PoznamkaDoba
            ' The type letter is upper-cased and mapped to one of the five option buttons. An
            ' unknown letter leaves every button as it was.
            Select Case o.TypDoba.ToUpper
                Case "P"
                    opPevna.Checked = True
                Case "R"
                    opPruzna.Checked = True
                Case "K"
                    opKlzava.Checked = True
                Case "V"
                    opVolna.Checked = True
                Case "N"
                    opNeobmedzena.Checked = True
            End Select
            eDennyFond.TimeValue = o.DennyFond
            eMaxDlzka.TimeValue = o.MaxDlzka
            eCasMoznyOd.TimeValue = o.CasMoznyOd
            eCasMoznyDo.TimeValue = o.CasMoznyDo
            eCasPritOd.TimeValue = o.CasPritOd
            eCasPritDo.TimeValue = o.CasPritDo
            eCasFiktOd.TimeValue = o.CasFiktOd
            eCasFiktDo.TimeValue = o.CasFiktDo
            chkNocna.cbChecked = o.NocnaAN
            eNadcasMin.TimeValue = o.NadcasMin
            eNadcasMax.TimeValue = o.NadcasMax
            eNadcasZac.TimeValue = o.NadcasZac
            eNadcasOrez.TimeValue = o.NadcasOrez
            eNadcasInt1Od.TimeValue = o.Nadcas1Od
            eNadcasInt1Do.TimeValue = o.Nadcas1Do
            eNadcasInt2Od.TimeValue = o.Nadcas2Od
            eNadcasInt2Do.TimeValue = o.Nadcas2Do

            If o.NadcasIntZaporny = True Then
                chkNadcasIntZaporny.cbChecked = True
            Else
                chkNadcasIntZaporny.cbChecked = False
            End If
            If o.NadcasOdprLenInt = True Then
                chkNadcasOdprLenInt.cbChecked = True
            Else
                chkNadcasOdprLenInt.cbChecked = False
            End If

            ePripPpOd.TimeValue = o.PripPpOd
            ePripPpDo.TimeValue = o.PripPpDo
            ePripPpMin.TimeValue = o.PripPpMin
            ePripNoOd.TimeValue = o.PripNoOd
            ePripNoDo.TimeValue = o.PripNoDo
            ePripNoMin.TimeValue = o.PripNoMin
            VyplnDalsiePriplatky(o.KodDoba)
            eNeplatZac.tbText = o.NeplatZac
            eNeplatKon.tbText = o.NeplatKon
            eTolerancia.tbText = o.Tolerancia
            VyplnObmedzenia(o)
            ' A pause length greater than the default value means the record has a main pause, so
            ' its times and interruption code are shown. Otherwise all pause fields, including the
            ' caption, are blanked so nothing stays from the record shown before.
            If o.PauzaDlzka > Nothing Then
                ePauzaDlzka.TimeValue = o.PauzaDlzka
                ePauzaOd.TimeValue = o.PauzaOd
                ePauzaDo.TimeValue = o.PauzaDo
                ePauzaPrerus.tbText = o.PauzaPrerus
                ' Looks up the interruption code in the PrerusenieOp code list using a KodPrerus
                ' filter. Single quotes in the code are doubled so the filter string stays valid.
                NacitanieZCiselnika(ePauzaPrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus = '" & Replace(ePauzaPrerus.tbText, "'", "''") & "'", Nothing, "KodPrerus", "NazovPrerus", "", "", "", False, "")
            Else
                ePauzaDlzka.TimeValue = Nothing
                ePauzaOd.TimeValue = Nothing
                ePauzaDo.TimeValue = Nothing
                ePauzaPrerus.tbText = ""
                ePauzaPrerus.Caption = ""
            End If
            ' This must follow the pause fields because NastavPauzaFont reads
            ' ePauzaDlzka.ZadanyCas.
            NastavPauzaFont()
            VyplnDalsiePauzy(o.KodDoba)
            ' NastavTypDoby runs after the option buttons have been set from TypDoba.
            NastavTypDoby()
            NastavDoplnkoveOvladanieDetailu()
            mPovodnaDoba = o
        End If
    End Sub

    ''' <summary>
    ''' Shows the four pause labels in bold while a pause length is entered and in regular style
    ''' otherwise. Each label gets a new Font built from its current one, so only the style changes.
    ''' </summary>
    Private Sub NastavPauzaFont()
        If ePauzaDlzka.ZadanyCas Then
            lblPauza.Font = New Font(lblPauza.Font, FontStyle.Bold)
            lblPauzaOd.Font = New Font(lblPauzaOd.Font, FontStyle.Bold)
            lblPauzaDo.Font = New Font(lblPauzaDo.Font, FontStyle.Bold)
            lblPauzaPrerus.Font = New Font(lblPauzaPrerus.Font, FontStyle.Bold)
        Else
            lblPauza.Font = New Font(lblPauza.Font, FontStyle.Regular)
            lblPauzaOd.Font = New Font(lblPauzaOd.Font, FontStyle.Regular)
            lblPauzaDo.Font = New Font(lblPauzaDo.Font, FontStyle.Regular)
            lblPauzaPrerus.Font = New Font(lblPauzaPrerus.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub NastavDoplnkoveOvladanieDetailu()
        If mTableObmedz.Rows.Count > 0 Then
        Else
        End If
    End Sub

    ''' <summary>
    ''' Loads the restrictions grid (gridObmedz) through mCisObmedz for the given record. Passing
    ''' Nothing applies the filter "0=1", which matches no rows and leaves an empty table;
    ''' ClearDetail relies on this. Rows come sorted by KodPrerus and then by PlatnostObmOd
    ''' descending, so within one code the latest validity start comes first.
    ''' </summary>
    Private Sub VyplnObmedzenia(ByVal o As Object)
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        gridObmedz.WarningHide()

        If o IsNot Nothing Then
            mCisObmedz.WhereString = " KodDoba = '" & Replace(CStr(o.KodDoba), "'", "''") & "'"
        Else
            mCisObmedz.WhereString = "0=1"
        End If
        mCisObmedz.OrderString = " KodPrerus ASC, PlatnostObmOd DESC "
        Try
            ' Binding is suspended while the table is cleared and replaced, so the grid is not
            ' redrawn against a half-loaded table.
            gridObmedz.SuspendBinding()
            mTableObmedz.Clear()
            mCisObmedz.LoadData()
            mTableObmedz = mCisObmedz.cisDataTable
            gridObmedz.SetDataBinding(mTableObmedz)
            gridObmedz.SetAutoColWidth(2, False) 'aby bola zobrazená celá firma príp. pozicia v stĺpci
        Catch Cdse As CDSException
            MessageException(Cdse)
            gridObmedz.WarningShow()
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyplnObmedzenia"))
            gridObmedz.WarningShow()
        End Try
        Windows.Forms.Cursor.Current = Cursors.Default
        gridObmedz.SetGridPosition(0)
    End Sub

    ''' <summary>
    ''' Before a plain insert, a form transaction is started. If it cannot start, the insert is
    ''' cancelled through pokracuj and the cursor is restored. On success the wait cursor stays on
    ''' until OnVlozit resets it.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' An insert by copy keeps every value of the current record and blanks only KodDoba, so the
    ''' copy must get a new key. As with a plain insert, a failed transaction start cancels the
    ''' operation.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            eKodDoba.tbText = ""
        Else
            Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Runs after a plain insert is confirmed. It makes Pevna the default type, puts focus on the
    ''' key field and ends the wait cursor set in OnBeforeVlozit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        opPevna.rbChecked = True
        eKodDoba.TextBoxFocus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKodDoba.TextBoxFocus()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Resets every detail control to empty, unchecked or Nothing. The three grids are also
    ''' reloaded with no key: VyplnObmedzenia(Nothing) and an empty KodDoba for the supplements and
    ''' pauses, so they show no rows. NastavPauzaFont runs after the pause length is cleared, so the
    ''' pause labels go back to regular style.
    ''' </summary>
    Private Sub ClearDetail()
        eKodDoba.tbText = ""
        eKodSAP.tbText = ""
        eNazovDoba.tbText = ""
        ePoznamkaDoba.tbText = ""
        opPevna.Checked = False
        opPruzna.Checked = False
        opKlzava.Checked = False
        opVolna.Checked = False
        opNeobmedzena.Checked = False
        eDennyFond.TimeValue = Nothing
        eMaxDlzka.TimeValue = Nothing
        eCasMoznyOd.TimeValue = Nothing
        eCasMoznyDo.TimeValue = Nothing
        eCasPritOd.TimeValue = Nothing
        eCasPritDo.TimeValue = Nothing
        eCasFiktOd.TimeValue = Nothing
        eCasFiktDo.TimeValue = Nothing
        chkNocna.cbChecked = False
        eNadcasMin.TimeValue = Nothing
        eNadcasMax.TimeValue = Nothing
        eNadcasZac.TimeValue = Nothing
        eNadcasOrez.TimeValue = Nothing
        eNadcasInt1Od.TimeValue = Nothing
        eNadcasInt1Do.TimeValue = Nothing
        eNadcasInt2Od.TimeValue = Nothing
        eNadcasInt2Do.TimeValue = Nothing
        chkNadcasIntZaporny.cbChecked = False
        chkNadcasOdprLenInt.cbChecked = False

        ePripPpOd.TimeValue = Nothing
        ePripPpDo.TimeValue = Nothing
        ePripPpMin.TimeValue = Nothing
        ePripNoOd.TimeValue = Nothing
        ePripNoDo.TimeValue = Nothing
        ePripNoMin.TimeValue = Nothing

        eNeplatZac.tbText = ""
        eNeplatKon.tbText = ""
        eTolerancia.tbText = ""

        VyplnObmedzenia(Nothing)
        ePauzaDlzka.TimeValue = Nothing
        ePauzaOd.TimeValue = Nothing
        ePauzaDo.TimeValue = Nothing
        ePauzaPrerus.tbText = ""
        ePauzaPrerus.Caption = ""
        NastavPauzaFont()
        VyplnDalsiePriplatky("")
        VyplnDalsiePauzy("")
    End Sub

    ''' <summary>
    ''' Runs when the detail panel switches between editing and display. The Udaje and Moznosti
    ''' menus are disabled while editing. The key code can be edited only for a new record
    ''' (NovyZaznam), so an existing record's KodDoba cannot change. The other fields follow
    ''' enabledetail directly.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        mnuMoznosti.Enabled = Not enabledetail
        If enabledetail Then
            If netBrowseDetail1.NovyZaznam Then
                eKodDoba.EnableEdit = True
            Else
                eKodDoba.EnableEdit = False
            End If
        Else
            eKodDoba.EnableEdit = False
        End If
        eKodSAP.EnableEdit = enabledetail
        ' Undoes the "!!!!" placeholder from VyplnDetail so that the saved SAP code is four spaces
        ' again.
        If enabledetail = True AndAlso eKodSAP.Text = "!!!!" Then
            eKodSAP.Text = "    "
        End If
        eNazovDoba.EnableEdit = enabledetail
        ePoznamkaDoba.EnableEdit = enabledetail
        opPevna.EnableEdit = enabledetail
        opPruzna.EnableEdit = enabledetail
        opKlzava.EnableEdit = enabledetail
        opVolna.EnableEdit = enabledetail
        opNeobmedzena.EnableEdit = enabledetail
        eDennyFond.EnableEdit = enabledetail
        eMaxDlzka.EnableEdit = enabledetail
        eCasMoznyOd.EnableEdit = enabledetail
        eCasMoznyDo.EnableEdit = enabledetail
        eCasPritOd.EnableEdit = enabledetail
        eCasPritDo.EnableEdit = enabledetail
        eCasFiktOd.EnableEdit = enabledetail
        eCasFiktDo.EnableEdit = enabledetail
        chkNocna.EnableEdit = enabledetail
        eNadcasMin.EnableEdit = enabledetail
        eNadcasMax.EnableEdit = enabledetail
        eNadcasZac.EnableEdit = enabledetail
        eNadcasOrez.EnableEdit = enabledetail
        eNadcasInt1Od.EnableEdit = enabledetail
        eNadcasInt1Do.EnableEdit = enabledetail
        eNadcasInt2Od.EnableEdit = enabledetail
        eNadcasInt2Do.EnableEdit = enabledetail
        chkNadcasIntZaporny.EnableEdit = enabledetail
        chkNadcasOdprLenInt.EnableEdit = enabledetail

        ePripPpOd.EnableEdit = enabledetail
        ePripPpDo.EnableEdit = enabledetail
        ePripPpMin.EnableEdit = enabledetail
        ePripNoOd.EnableEdit = enabledetail
        ePripNoDo.EnableEdit = enabledetail
        ePripNoMin.EnableEdit = enabledetail

        eNeplatZac.EnableEdit = enabledetail
        eNeplatKon.EnableEdit = enabledetail
        eTolerancia.EnableEdit = enabledetail
        If enabledetail Then
            ' The supplements and restrictions grids are switched as a whole between edit mode and
            ' display mode.
            gridInePripl.RefreshControl(eBrowseDetailMod.modEditacia, -1, False)
        Else
            gridInePripl.RefreshControl(eBrowseDetailMod.modZobraz, -1, False)
        End If

        If enabledetail Then
            gridObmedz.RefreshControl(eBrowseDetailMod.modEditacia, -1, False)
        Else
            gridObmedz.RefreshControl(eBrowseDetailMod.modZobraz, -1, False)
        End If
        ePauzaDlzka.EnableEdit = enabledetail
        ' The pause start, end and interruption code are unlocked only when a pause length is
        ' entered, and are locked whenever editing ends. The extra-pauses grid below follows the
        ' same condition.
        If enabledetail Then
            If ePauzaDlzka.ZadanyCas Then
                ePauzaOd.EnableEdit = True
                ePauzaDo.EnableEdit = True
                ePauzaPrerus.EnableEdit = True
            End If
        Else
            ePauzaOd.EnableEdit = False
            ePauzaDo.EnableEdit = False
            ePauzaPrerus.EnableEdit = False
        End If

        If enabledetail AndAlso ePauzaDlzka.ZadanyCas Then
            gridPauzy.RefreshControl(eBrowseDetailMod.modEditacia, -1, False)
        Else
            gridPauzy.RefreshControl(eBrowseDetailMod.modZobraz, -1, False)
        End If
    End Sub

    ''' <summary>
    ''' Checks the detail before it is saved. The first failing check switches to the right tab,
    ''' shows a message, focuses the field and returns False. Message "100" is given the caption of
    ''' the missing field. Which fields are required depends on the chosen type, then on the pause
    ''' settings, then on the supplements.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        Dim Prienik, PrienikOd, PrienikDo, OPod, ODo As Date
        If Trim(eKodDoba.tbText) = "" Then
            TabControl1.SelectedTab = TabZaklUdaje
            CMsgText.MessageWDS("100", lblKodDoba.Text, "", "")
            eKodDoba.TextBoxFocus()
            Return False
        ElseIf Trim(eNazovDoba.tbText) = "" Then
            TabControl1.SelectedTab = TabZaklUdaje
            CMsgText.MessageWDS("100", lblNazovDoba.Text, "", "")
            eNazovDoba.TextBoxFocus()
            Return False
        ElseIf Not opPevna.rbChecked And Not opPruzna.rbChecked And Not opKlzava.rbChecked And Not opVolna.rbChecked And Not opNeobmedzena.rbChecked Then
            TabControl1.SelectedTab = TabZaklUdaje
            CMsgText.MessageWDS("100", lblTypDoba.Text, "", "")
            opPevna.Focus()
            Return False
        Else
            ' Pevna requires a daily fund and both presence times. It also needs the fictitious
            ' end time, unless the shift is marked as a night shift.
            If opPevna.rbChecked Then
                If eDennyFond.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabZaklUdaje
                    CMsgText.MessageWDS("100", lblDennyFond.Text, "", "")
                    eDennyFond.Focus()
                    Return False
                ElseIf eCasPritOd.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabZaklUdaje
                    CMsgText.MessageWDS("100", lblCasPrit.Text & " " & lblCasPritOd.Text, "", "")
                    eCasPritOd.Focus()
                    Return False
                ElseIf eCasPritDo.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabZaklUdaje
                    CMsgText.MessageWDS("100", lblCasPrit.Text & " " & lblCasPritDo.Text, "", "")
                    eCasPritDo.Focus()
                    Return False
                ElseIf Not chkNocna.cbChecked AndAlso eCasFiktDo.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabZaklUdaje
                    CMsgText.MessageWDS("100", lblCasFikt.Text & " " & lblCasFiktDo.Text, "", "")
                    eCasFiktDo.Focus()
                    Return False
                End If
            ElseIf opPruzna.rbChecked Or opKlzava.rbChecked Then
                If eDennyFond.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabZaklUdaje
                    CMsgText.MessageWDS("100", lblDennyFond.Text, "", "")
                    eDennyFond.Focus()
                    Return False
                ElseIf Not chkNocna.cbChecked AndAlso GlobalLib.Nastavenia.KlzPrvyPrich = "0" AndAlso eCasFiktDo.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabZaklUdaje
                    CMsgText.MessageWDS("100", lblCasFikt.Text & " " & lblCasFiktDo.Text, "", "")
                    eCasFiktDo.Focus()
                    Return False
                End If

            ElseIf opVolna.rbChecked Then
                ' For Volna, the possible-time start and end are checked as a pair by
                ' KontrolaOdDo, which shows its own message, so none is shown here.
                If Not KontrolaOdDo(eCasMoznyOd, eCasMoznyDo, lblCasMozny.Text & " " & lblCasMoznyOd.Text, lblCasMozny.Text & " " & lblCasMoznyDo.Text, False, False) Then
                    TabControl1.SelectedTab = TabZaklUdaje
                    eCasMoznyOd.Focus()
                    Return False
                End If
            End If

            ' Only when both durations are entered is the daily fund checked against the maximum
            ' length as a from/to pair.
            If HMTime.IsTimeValue(eDennyFond.TimeValue) And HMTime.IsTimeValue(eMaxDlzka.TimeValue) Then
                If Not KontrolaOdDo(eDennyFond, eMaxDlzka, lblDennyFond.Text, lblMaxDlzka.Text, False, False) Then
                    TabControl1.SelectedTab = TabZaklUdaje
                    eMaxDlzka.Focus()
                    Return False
                End If
            End If

            ' These checks apply only when a main pause length is entered. The pause then needs a
            ' start and an end, and an interruption code. For a non-night shift, start and end are
            ' also checked as a pair with KontrolaOdDo.
            If ePauzaDlzka.TimeValue > Nothing Then
                If ePauzaOd.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabPauza
                    CMsgText.MessageWDS("100", lblPauza.Text & " " & lblPauzaOd.Text, "", "")
                    ePauzaOd.Focus()
                    Return False
                ElseIf ePauzaOd.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabPauza
                    CMsgText.MessageWDS("100", lblPauza.Text & " " & lblPauzaOd.Text, "", "")
                    ePauzaOd.Focus()
                    Return False
                ElseIf Not chkNocna.cbChecked AndAlso Not KontrolaOdDo(ePauzaOd, ePauzaDo, lblPauza.Text & " " & lblPauzaOd.Text & "'", lblPauza.Text & " " & lblPauzaDo.Text & "'", False, False) Then
                    TabControl1.SelectedTab = TabPauza
                    ePauzaDo.Focus()
                    Return False
                ElseIf ePauzaDo.TimeValue = Nothing Then
                    TabControl1.SelectedTab = TabPauza
                    CMsgText.MessageWDS("100", lblPauza.Text & " " & lblPauzaDo.Text, "", "")
                    ePauzaDo.Focus()
                    Return False
                ElseIf ePauzaPrerus.tbText = "" Then
                    TabControl1.SelectedTab = TabPauza
                    CMsgText.MessageWDS("100", lblPauzaPrerus.Text, "", "")
                    ePauzaPrerus.TextBoxFocus()
                    Return False
                ElseIf mTablePauzy.Rows.Count > 0 Then
                    Dim Tb As DataTable = mTablePauzy.Copy

                    Dim Rr As DataRow = Tb.NewRow
                    Rr("PauzaDlzka") = HMTime.FormatHHMM(ePauzaDlzka.TimeValue)
                    Rr("PauzaOd") = HMTime.FormatHHMM(ePauzaOd.TimeValue)
                    Rr("PauzaDo") = HMTime.FormatHHMM(ePauzaDo.TimeValue)

                    Tb.Rows.Add(Rr)
                    Dim i, j As Integer
                    Dim pOd1, pDo1, pOd2, pDo2 As Date
                    For i = 0 To Tb.Rows.Count - 1
                        pOd1 = HMTime.StringToTime(Tb.Rows(i)("PauzaOd"))
                        pDo1 = HMTime.StringToTime(Tb.Rows(i)("PauzaDo"))
                        For j = i + 1 To Tb.Rows.Count - 1
                            pOd2 = HMTime.StringToTime(Tb.Rows(j)("PauzaOd"))
                            pDo2 = HMTime.StringToTime(Tb.Rows(j)("PauzaDo"))
                            If HMTime.VratPrienikCasov(pOd1, pDo1, pOd2, pDo2, Prienik, Prienik, Prienik, Prienik) > 0 Then
                                TabControl1.SelectedTab = TabPauza
                                CMsgText.MessageWDS("305", "", "", "")
                                Return False
                            End If
                        Next
                    Next
                End If
            End If

            Dim PripPP As Boolean = False
            Dim PripNO As Boolean = False
            '+++ Kontrola zadávania prémiového príplatku +++
            If HMTime.IsTimeValue(ePripPpOd.TimeValue) And Not HMTime.IsTimeValue(ePripPpDo.TimeValue) Then
                TabControl1.SelectedTab = TabPripl
                CMsgText.MessageWDS("100", grPripPp.Text & " " & lblPripPpDo.Text, "", "")
                ePripPpDo.Focus()
                Return False
            ElseIf HMTime.IsTimeValue(ePripPpDo.TimeValue) And Not HMTime.IsTimeValue(ePripPpOd.TimeValue) Then
                TabControl1.SelectedTab = TabPripl
                CMsgText.MessageWDS("100", grPripPp.Text & " " & lblPripPpOd.Text, "", "")
                ePripPpOd.Focus()
                Return False
            ElseIf HMTime.IsTimeValue(ePripNoOd.TimeValue) And Not HMTime.IsTimeValue(ePripNoDo.TimeValue) Then
                TabControl1.SelectedTab = TabPripl
                CMsgText.MessageWDS("100", grPripNo.Text & " " & lblPripNoDo.Text, "", "")
                ePripNoDo.Focus()
                Return False
            ElseIf HMTime.IsTimeValue(ePripNoDo.TimeValue) And Not HMTime.IsTimeValue(ePripNoOd.TimeValue) Then
                TabControl1.SelectedTab = TabPripl
                CMsgText.MessageWDS("100", grPripNo.Text & " " & lblPripNoOd.Text, "", "")
                ePripNoOd.Focus()
                Return False
            Else
                ' A supplement counts as entered when its start time is set; the checks above make
                ' sure its end is set too.
                If HMTime.IsTimeValue(ePripPpOd.TimeValue) Then
                    PripPP = True
                End If
                If HMTime.IsTimeValue(ePripNoOd.TimeValue) Then
                    PripNO = True
                End If
                ' When both supplements are entered, their time ranges must not intersect. A
                ' positive result from VratPrienikCasov stops the save with message "192" and puts
                ' focus on the NO start.
                If PripPP = True And PripNO = True Then
                    If HMTime.VratPrienikCasov(ePripPpOd.TimeValue, ePripPpDo.TimeValue, ePripNoOd.TimeValue, ePripNoDo.TimeValue, PrienikOd, PrienikDo, OPod, ODo) > 0 Then
                        TabControl1.SelectedTab = TabPripl
                        CMsgText.MessageWDS("192", "", "", "")
                        ePripNoOd.Focus()
                        Return False
                    End If
                End If
            End If

            ' Reached only when every check above has passed.
            KontrolaPoloziek = True
        End If

    End Function

End Class
