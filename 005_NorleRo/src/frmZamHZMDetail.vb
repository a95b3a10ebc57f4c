' A Windows Forms dialog for creating or editing one employee work record: date, cost centre,
' order, wage, performance, duration and a note. Set the public fields first (modFrm, OsCislo,
' Datum, IDHZM), then call Init; Init opens a ZamHZMOp over the global connection, shows the
' employee's default cost centre, order and wages, and outside new mode loads the record by IDHZM.
' The picker validation handlers refresh the labels that hold the cost-centre norm and units, and
' VypocetPlneniaNormy reads those labels to recompute norm fulfilment. On confirm, the base form's
' OnPotvrdClick event builds a record from the controls, inserts or updates it, and reports
' success through pokracuj; Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports SelvelioCalc

Public Class frmZamHZMDetail
    Inherits AfrmOkZrusit


    Private mTransNumber As Integer
    Private mSavePoint As String = "frmZamHZMDetail"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' In modNovy the confirm handler inserts a new record; in any other mode Init loads the record
    ''' by IDHZM and confirm updates it, and modOprava also enables editing of the employee picker.
    ''' </summary>
    Public modFrm As CGlobalFrm.eModFormulara
    Public VolanieZOknaDoch As Boolean
    'ak sa vola zo otvoreneho okna dochadzky, bude vyplneny datum dochadzky
    Public Datum As DateTime
    ''' <summary>
    ''' When non-empty, Init looks up this employee and fills the read-only default cost centre,
    ''' order and wage fields.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Key of the record to load in edit mode; after a successful insert it holds the new record's
    ''' ID, which the caller can read.
    ''' </summary>
    Public IDHZM As Long

    ''' <summary>
    ''' Taken from the global library when the form is constructed; Init refuses to continue when it
    ''' is Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init, and the confirm handler depends on it, so Init must run before the dialog
    ''' is confirmed.
    ''' </summary>
    Private mCisM As ZamHZMOp
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Returns False after showing message 110 when there is no open connection; otherwise returns
    ''' True, even when the record to edit is not found.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        ' Pending window messages are processed before the wait cursor is set and the data loading
        ' starts.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New ZamHZMOp
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        If OsCislo <> "" Then
            Dim zam As New Zamestnanec
            CGlobalFrm.NacitajZam(eZam, OsCislo, zam)
            If Not zam Is Nothing Then
                If zam.KodHospodStred <> "" Then
                    Dim hs As New HospodStred
                    ' Single quotes are doubled so the code fits inside the SQL literal, e.g. a
                    ' code O'K becomes 'O''K'.
                    CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.HospodStredOp", "dsHospodStred", "KodHospodStred='" & Replace(zam.KodHospodStred, "'", "''") & "'", hs, "", "", "", "", "", False, "")
                    If hs IsNot Nothing Then
                        eZamHS.Text = hs.KodHospodStred & " - " & hs.NazovHospodStred
                    End If
                End If

                If zam.KodZakazka <> "" Then
                    Dim z As New Zakazka
                    CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.ZakazkaOp", "dsZakazka", "KodZakazka='" & Replace(zam.KodZakazka, "'", "''") & "'", z, "", "", "", "", "", False, "")
                    If z IsNot Nothing Then
                        eZamZ.Text = z.KodZakazka & " - " & z.NazovZakazka
                    End If
                End If

                ' Only positive wages are shown; zero or a negative value leaves the field blank.
                If zam.MzdaHod > 0 Then
                    eZamMzdaHod.tbText = zam.MzdaHod
                End If

                If zam.MzdaPriem > 0 Then
                    eZamMzdaPriem.tbText = zam.MzdaPriem
                End If
            End If
        End If

        ' A new record gets only the date prefilled; every other field starts empty.
        If modFrm = CGlobalFrm.eModFormulara.modNovy Then
            If Datum > Date.MinValue Then eDatum.DateValue = Datum
        Else
            If modFrm = CGlobalFrm.eModFormulara.modOprava Then
                eZam.EnableEdit = True
            End If
            mCisM.WhereString = "IDZamHZM=" & CStr(IDHZM)
            mCisM.LoadData()

            ' The controls are filled only when exactly one row matches the ID; with zero rows the
            ' form keeps its empty values.
            If mCisM.cisDataTable.Rows.Count = 1 Then
                Dim zhzm As New ZamHZM()
                zhzm = mCisM.CreateCisObj(mCisM.cisDataTable.Rows(0))
                lblNormaHS.Text = ""
                lblNormaHSmc.Text = ""
                lblVykonm.Text = ""
                lblPlnenieNormy.Text = ""
                lblHScj.Text = ""

                If Not zhzm Is Nothing Then
                    eDatum.DateValue = zhzm.DatumHZM
                    If zhzm.KodHospodStred <> "" Then
                        Dim hs As New HospodStred
                        CGlobalFrm.NacitanieZCiselnika(eKodHospodStred, "CalriTro.HospodStredOp", "dsHospodStred", "KodHospodStred='" & Replace(zhzm.KodHospodStred, "'", "''") & "'", hs, "KodHospodStred", "NazovHospodStred", "KodHospodStred", "NazovHospodStred", "", True, "")
                        If hs IsNot Nothing Then
                            ' The norm is shown only when positive, but the unit and time-unit
                            ' labels are filled even when it is not.
                            If hs.Pol4HospodStred > 0 Then
                                lblNormaHS.Text = hs.Pol4HospodStred
                            End If
                            lblNormaHSmc.Text = HospodStredOp.VratMJLomCas(Main.GlobalLib.Nastavenia, hs.Pol1HospodStred)
                            lblVykonm.Text = HospodStredOp.VratMJ(Main.GlobalLib.Nastavenia, hs.Pol1HospodStred)
                            lblHScj.Text = HospodStredOp.VratCasJedn(Main.GlobalLib.Nastavenia, hs.Pol1HospodStred)
                        End If
                    End If


                    If zhzm.KodZakazka <> "" Then
                        ' Passing eKodZakazka fills the order picker directly; no order object is
                        ' needed here.
                        CGlobalFrm.NacitanieZCiselnika(eKodZakazka, "CalriTro.ZakazkaOp", "dsZakazka", "KodZakazka='" & Replace(zhzm.KodZakazka, "'", "''") & "'", Nothing, "KodZakazka", "NazovZakazka", "KodZakazka", "NazovZakazka", "", True, "")
                    End If

                    If zhzm.Mzda > 0 Then
                        eMzda.tbText = CStr(zhzm.Mzda)
                    End If

                    ' Duration and performance are loaded before the fulfilment calculation below,
                    ' because that calculation reads these controls and the norm labels set above.
                    eCas.TimeValue = zhzm.TrvanieHZM
                    ePozn.Text = zhzm.PoznHZM

                    If zhzm.Pol4HZM > 0 Then
                        eVykon.tbText = zhzm.Pol4HZM
                    End If
                    VypocetPlneniaNormy()
                End If
            End If
        End If

        Init = True
    End Function

    Private Sub frmZamHZMDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmZamHZMDetail.htm")
    End Sub

    ''' <summary>
    ''' Only the employee and the date are required; on failure, message 100 names the field by its
    ''' label caption and focus moves to that control.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If Trim(eZam.tbText) = "" Then
            CMsgText.MessageWDS("100", lblZam.Text, "", "")
            eZam.TextBoxFocus()
            Return False
        End If
        If eDatum.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblDatum.Text, "", "")
            eDatum.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub frmZamHZMDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim zhzm As ZamHZM
        Dim chyba As String

        ' False by default, so the dialog stays open on a validation or database failure; it
        ' becomes True only after a successful save.
        pokracuj = False
        If Kontrola() = False Then
            pokracuj = False
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        zhzm = New ZamHZM()

        zhzm.OsCislo = eZam.tbText
        zhzm.DatumHZM = eDatum.DateValue
        zhzm.KodHospodStred = eKodHospodStred.tbText
        zhzm.KodZakazka = eKodZakazka.tbText


        'mzda
        If IsNumeric(eMzda.tbText) Then
            ' Math.Abs stores negative input as positive, e.g. -12.5 becomes 12.5; empty or
            ' non-numeric text stores the fixed value -2147483648 instead.
            zhzm.Mzda = Math.Abs(CDec(eMzda.tbText))
        Else
            zhzm.Mzda = -2147483648D
        End If

        'vykon
        If IsNumeric(eVykon.tbText) Then
            zhzm.Pol4HZM = Math.Abs(CDec(eVykon.tbText))
        Else
            zhzm.Pol4HZM = -2147483648D
        End If

        zhzm.TrvanieHZM = eCas.TimeValue
        zhzm.PoznHZM = ePozn.Text
        ' The record is stamped with the personal number of the logged-in employee.
        zhzm.ZmenaHZM = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        chyba = False
        Try
            If modFrm = CGlobalFrm.eModFormulara.modNovy Then
                ' The new ID is read from zhzm.IDZamHZM after InsertRecord and copied to IDHZM for
                ' the caller.
                mCisM.InsertRecord(zhzm, zhzm.IDZamHZM)
                IDHZM = zhzm.IDZamHZM
            Else
                ' CInt narrows the Long key; a value outside the Integer range throws, and the
                ' general handler below reports it.
                zhzm.IDZamHZM = CInt(IDHZM)
                mCisM.UpdateRecord(zhzm)
            End If
        Catch exDb As CDSException
            exDb.InfoText = "IDZamHZM: " & CStr(zhzm.IDZamHZM)
            CGlobalFrm.MessageException(exDb)
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmZamHZMDetail_OnPotvrdClick") With {.InfoText = "IDZamHZM: " & CStr(zhzm.IDZamHZM)})
            chyba = True
        End Try

        If chyba Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
        pokracuj = True
    End Sub

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        If Me.ButtonZrusit.Focused Then Exit Sub

        Dim comboEnable As Boolean
        If eZam.EnableEdit = False Then
            comboEnable = True
        Else
            comboEnable = False
        End If
        Dim zam As New Zamestnanec
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, comboEnable, True, zam, True, False, False)

    End Sub

    Private Sub eMzda_OnSelectClick() Handles eMzda.OnSelectClick
        CGlobalFrm.VyberZCiselnika(Me, False, eMzda, "CalriTro.MzdaOp", "NorleRo.frmMzda", "dsMzda", "", "HodnMzda", "NazovMzda", "", "", "HodnMzda", Me.Text, "", True, False, True, Nothing, "", True, False, "", "")
        eMzda.tbText = eMzda.tbText
    End Sub

    ''' <summary>
    ''' Validation is skipped while the Cancel button has focus, so closing the dialog does not
    ''' trigger a lookup or an error message.
    ''' </summary>
    Private Sub eKodHospodStred_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodHospodStred.OnDataValidating
        If Me.ButtonZrusit.Focused Then Exit Sub

        Dim comboHiddenItems As Boolean
        ' Passed to the picker as comboHiddenItems, which is True only in new mode.
        If modFrm = CGlobalFrm.eModFormulara.modNovy Then
            comboHiddenItems = True
        Else
            comboHiddenItems = False
        End If

        Dim Where As String = "KodHospodStred = '" & Replace(text, "'", "''") & "'"


        Dim hs As New HospodStred
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodHospodStred, "CalriTro.HospodStredOp", "WDSForm.frmHospodStred", "dsHospodStred", Where, "KodHospodStred", "NazovHospodStred", "", "", "KodHospodStred", text, "", True, False, comboHiddenItems, hs, "", True, False, "", "")

        ' The picker's resolved code and caption are written back through the ByRef arguments, so
        ' the control shows what was actually selected.
        popis = eKodHospodStred.Caption
        text = eKodHospodStred.tbText

        ' All norm labels are cleared first, so an empty or unknown code leaves no stale norm
        ' behind; the units are refilled only when the cost centre's norm is positive, and
        ' otherwise fulfilment shows 0.
        lblNormaHS.Text = ""
        lblNormaHSmc.Text = ""
        lblVykonm.Text = ""
        lblPlnenieNormy.Text = ""
        lblHScj.Text = ""

        If Not hs Is Nothing AndAlso hs.Pol4HospodStred > 0 Then
            lblNormaHS.Text = CStr(hs.Pol4HospodStred)
            lblNormaHSmc.Text = HospodStredOp.VratMJLomCas(Main.GlobalLib.Nastavenia, hs.Pol1HospodStred)
            lblVykonm.Text = HospodStredOp.VratMJ(Main.GlobalLib.Nastavenia, hs.Pol1HospodStred)
            lblHScj.Text = HospodStredOp.VratCasJedn(Main.GlobalLib.Nastavenia, hs.Pol1HospodStred)
        End If
        VypocetPlneniaNormy()
    End Sub

    ''' <summary>
    ''' Same pattern as the cost-centre handler, but an order carries no norm, so no labels are
    ''' refreshed.
    ''' </summary>
    Private Sub eKodZakazka_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodZakazka.OnDataValidating
        If Me.ButtonZrusit.Focused Then Exit Sub

        Dim comboHiddenItems As Boolean
        If modFrm = CGlobalFrm.eModFormulara.modNovy Then
            comboHiddenItems = True
        Else
            comboHiddenItems = False
        End If

        Dim Where As String = "KodZakazka = '" & Replace(text, "'", "''") & "'"

        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodZakazka, "CalriTro.ZakazkaOp", "WDSForm.frmZakazka", "dsZakazka", Where, "KodZakazka", "NazovZakazka", "", "", "KodZakazka", text, "", True, False, comboHiddenItems, Nothing, "", True, False, "", "")

        popis = eKodZakazka.Caption
        text = eKodZakazka.tbText
    End Sub

    ''' <summary>
    ''' This handler has no Cancel-focus check, so it also runs when Cancel has focus.
    ''' </summary>
    Private Sub eZam_OnDataValidating1(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim comboEnable As Boolean
        If eZam.EnableEdit = False Then
            comboEnable = True
        Else
            comboEnable = False
        End If
        Dim zam As New Zamestnanec
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, comboEnable, False, zam, True, False, False)
        ' The default fields are cleared before the lookup results are applied, so an empty or
        ' unknown employee leaves them blank.
        eZamHS.Text = ""
        eZamZ.Text = ""
        eZamMzdaHod.tbText = ""
        eZamMzdaPriem.tbText = ""
        If Not zam Is Nothing Then
            If zam.KodHospodStred <> "" Then
                Dim hs As New HospodStred
                CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.HospodStredOp", "dsHospodStred", "KodHospodStred='" & Replace(zam.KodHospodStred, "'", "''") & "'", hs, "", "", "", "", "", False, "")
                If hs IsNot Nothing Then
                    eZamHS.Text = hs.KodHospodStred & " - " & hs.NazovHospodStred
                End If
            End If

            If zam.KodZakazka <> "" Then
                Dim z As New Zakazka
                CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.ZakazkaOp", "dsZakazka", "KodZakazka='" & Replace(zam.KodZakazka, "'", "''") & "'", z, "", "", "", "", "", False, "")
                If z IsNot Nothing Then
                    eZamZ.Text = z.KodZakazka & " - " & z.NazovZakazka
                End If
            End If

            If zam.MzdaHod > 0 Then
                eZamMzdaHod.tbText = zam.MzdaHod
            End If

            If zam.MzdaPriem > 0 Then
                eZamMzdaPriem.tbText = zam.MzdaPriem
            End If
        End If
    End Sub


    ''' <summary>
    ''' Any change to performance or duration recomputes fulfilment immediately.
    ''' </summary>
    Private Sub eVykon_OnTextBoxChanged() Handles eVykon.OnTextBoxChanged
        VypocetPlneniaNormy()
    End Sub

    Private Sub eCas_OnTextBoxChanged() Handles eCas.OnTextBoxChanged
        VypocetPlneniaNormy()
    End Sub

    ''' <summary>
    ''' Computes only when performance is numeric, a duration is set, the norm label is numeric and
    ''' the time-unit label is not empty; otherwise it shows and returns 0.
    ''' </summary>
    Private Function VypocetPlneniaNormy() As Decimal
        Dim plnenie As Decimal
        Dim vykon As Decimal
        Dim trvanie As Decimal
        Dim norma As Decimal

        plnenie = 0
        lblPlnenieNormy.Text = ""
        If eVykon.tbText <> "" AndAlso IsNumeric(eVykon.tbText) AndAlso eCas.TimeValue <> Date.MinValue AndAlso IsNumeric(lblNormaHS.Text) AndAlso lblHScj.Text <> "" Then
            vykon = CDec(eVykon.tbText)
            ' Duration is converted to a decimal number of hours before it is passed, with the
            ' time unit, to the shared fulfilment formula.
            trvanie = CalriTro.HMTime.TimeToHodinyDesCislo(Me.eCas.TimeValue)
            norma = CDec(lblNormaHS.Text)
            plnenie = CGlobalLibrary.HSPlneniePlanu(vykon, trvanie, norma, Me.lblHScj.Text)
        End If
        ' The result is always written to the label, even when it is 0; the callers in this form
        ' ignore the return value.
        lblPlnenieNormy.Text = CStr(plnenie)
        Return plnenie
    End Function

End Class
