''' <summary>
''' A dialog that collects a source period (ePerOd–ePerDo), a target period to generate
''' (eDatumOd–eDatumDo) and three checkbox options for generating a work calendar. The caller sets
''' the public fields, with DatumMin and DatumMax as the allowed bounds, then calls Init to load
''' them into the controls before the form is shown. On confirm, KontrolaPoloziek checks the
''' controls. The values and checkbox states are copied back into the public fields only if it
''' passes. Editing either source date refreshes the day-count label and moves the target start past
''' the source end.
''' </summary>
Public Class frmKalGenInterval
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' In KontrolaPoloziek, DatumMin is checked only against the two "from" dates and DatumMax only
    ''' against the two "to" dates.
    ''' </summary>
    Public DatumMin As Date ' minimalny dovoleny datum
    Public DatumMax As Date ' maximalny dovoleny datum
    Public DatumOd As Date
    Public DatumDo As Date
    Public PeriodaOd As Date
    Public PeriodaDo As Date
    Public VoSviatok As Boolean
    Public BezSoNe As Boolean
    Public Pia2SoNe As Boolean

    Public Sub Init()
        If IsDate(DatumMin) Then
            ePerOd.DateValue = DatumMin
        End If
        If IsDate(DatumOd) Then
            eDatumOd.DateValue = DatumOd
            ' If DatumMin is 1 Jan and DatumOd is 10 Jan, the difference is 9, so the source
            ' period ends on 9 Jan. A zero or negative difference makes the source end equal
            ' DatumOd instead.
            If DateDiff(DateInterval.Day, DatumMin, DatumOd) > 0 Then
                ' pracovný kalendár nezačne od začiatku obdobia, preto sa do obdobia "do" doplní deň pred počiatkom pracovného kalendára
                ePerDo.DateValue = DateAdd(DateInterval.Day, -1, DatumOd)
            Else
                ' pracovný kalendár začne od začiatku obdobia
                ePerDo.DateValue = DatumOd
            End If
        End If
        If IsDate(DatumDo) Then
            eDatumDo.DateValue = DatumDo
        End If

        If VoSviatok Then
            ' do intervalu už má zaujem počítať aj sviatky
            chkSviatok.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Setting the ByRef pokracuj flag to False reports the failed check back to the base form's
    ''' confirm event. In that case none of the public fields are overwritten.
    ''' </summary>
    Private Sub frmKalGenInterval_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        If Not KontrolaPoloziek() Then
            ' chybne zadany vstupny udaj
            pokracuj = False
            Exit Sub
        End If
        DatumOd = eDatumOd.DateValue
        DatumDo = eDatumDo.DateValue
        PeriodaOd = ePerOd.DateValue
        PeriodaDo = ePerDo.DateValue
        If chkSviatok.Checked Then
            VoSviatok = True
        Else
            VoSviatok = False
        End If
        If chkBezSoNe.Checked Then
            BezSoNe = True
        Else
            BezSoNe = False
        End If
        If chkPiaSoNe.Checked Then
            Pia2SoNe = True
        Else
            Pia2SoNe = False
        End If
    End Sub
    ''' <summary>
    ''' The checks run in a fixed order, and the first failure shows a message, focuses its control
    ''' and returns False. The order is: required fields, then from-before-to order within each
    ''' pair, then the DatumMin/DatumMax bounds, then the overlap between the two periods.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean
        ' Kontrola povinnych poloziek
        If ePerOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Me.lblPodlaOd.Text, "", "")
            ePerOd.Focus() : Return False
        ElseIf ePerDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Me.lblPodlaDo.Text, "", "")
            ePerDo.Focus() : Return False
        ElseIf eDatumOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Me.lblPreOd.Text, "", "")
            eDatumOd.Focus() : Return False
        ElseIf eDatumDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Me.lblPreDo.Text, "", "")
            eDatumDo.Focus() : Return False
            ' Kontrola tvaru datumu
        ElseIf Not CGlobalFrm.KontrolaOdDo(ePerOd, ePerDo, "Podľa obdobia od", "Podľa obdobia do", False, False) Then
            ePerOd.Focus() : Return False
        ElseIf Not CGlobalFrm.KontrolaOdDo(eDatumOd, eDatumDo, "Vygenerovať pre obdobie od", "Vygenerovať pre obdobie do", False, False) Then
            eDatumOd.Focus() : Return False
            ' Vstupny udaj nesmie presiahnut interval
        ElseIf ePerOd.DateValue < DatumMin Then
            CMsgText.MessageWDS("155", "Dátum 'Podľa obdobia od'", "počiatočný dátum generovaného intrervalu", "")
            ePerOd.Focus() : Return False
        ElseIf ePerDo.DateValue > DatumMax Then
            CMsgText.MessageWDS("156", "Dátum 'Podľa obdobia do'", "posledný dátum generovaného intrervalu", "")
            ePerDo.Focus() : Return False
        ElseIf eDatumOd.DateValue < DatumMin Then
            CMsgText.MessageWDS("155", "Dátum 'Vygenerovať pre obdobie od'", "počiatočný dátum generovaného intrervalu", "")
            eDatumOd.Focus() : Return False
        ElseIf eDatumDo.DateValue > DatumMax Then
            CMsgText.MessageWDS("156", "Dátum 'Vygenerovať pre obdobie do'", "posledný dátum generovaného intrervalu", "")
            eDatumDo.Focus() : Return False
            ' Vygenerovane obdobie nesmie prejst interval podla obdobia
        ElseIf ePerDo.DateValue > eDatumOd.DateValue Then
            CMsgText.MessageWDS("155", "Dátum 'Vygenerovať pre obdobie od'", "'Podľa obdobia do'", "")
            eDatumOd.Focus() : Return False
        Else
            Return True
        End If
    End Function
    Private Sub frmKalGenInterval_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' F1 opens the help topic for this dialog from the application's help file.
            Case Keys.F1 : ZobrazPomoc()
        End Select
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.[Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmkalgen.htm")
    End Sub
    Private Sub ePerOd_OnDateBoxChanged() Handles ePerOd.OnDateBoxChanged
        ZobrazPeriodu()
    End Sub
    Private Sub ePerDo_OnDateBoxChanged() Handles ePerDo.OnDateBoxChanged
        ZobrazPeriodu()
    End Sub
    Private Sub ZobrazPeriodu()
        ' The day count is inclusive: 1 Jan to 7 Jan gives 6 + 1 = 7 with "dní", and equal dates
        ' give 1 with "dňa". A reversed range gives 0 or less, which clears both labels.
        If ePerOd.DateValue <> Nothing And ePerDo.DateValue <> Nothing Then
            ' Vypocet obdobia
            Dim obdobie As Integer = DateDiff(DateInterval.Day, ePerOd.DateValue, ePerDo.DateValue) + 1
            lblPer.Text = obdobie
            If obdobie <= 0 Then
                lblPer.Text = ""
                lblPerDen.Text = ""
            ElseIf obdobie = 1 Then
                lblPerDen.Text = "dňa"
            Else
                lblPerDen.Text = "dní"
            End If
        Else
            lblPer.Text = ""
            lblPerDen.Text = ""
        End If

        ' prisposobenie datumu "od"
        If DateDiff(DateInterval.Day, eDatumOd.DateValue, ePerDo.DateValue) >= 0 Then
            eDatumOd.DateValue = DateAdd(DateInterval.Day, 1, ePerDo.DateValue)
        End If
    End Sub

End Class
