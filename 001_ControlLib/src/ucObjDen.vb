''' <summary>
''' A user control that shows and edits the number of portions of one meal (CisloJedla) ordered for
''' one date (Datum). It locks editing once the order or cancellation deadlines pass. The host fills
''' the public fields before Load. Load keeps Hodnota as the baseline, so ZobrazHodnota can set
''' BolaZmena by comparing against it. A timer moves AktCas forward and reruns KontrolaCasu, which
''' calls ZakazEditaciu when a deadline has passed. Changes are reported through OnZmenaPoctu and
''' clicks on the description through OnPopisClick, and Paint applies colours and layout only once.
''' </summary>
Public Class ucObjDen

    Public Datum As Date
    Public CisloJedla As String

#Region "Ukladane hodnoty"
    Public IDObjednavka As Integer
    Public BolaZmena As Boolean
    Public ZmenaLenZrusenie As Boolean
    Public Hodnota As Integer
    Public MaxHodnota As Integer
    Public Farba As System.Drawing.Color
    Public FontVelkost As String
    Public FontNazov As String
    Public Zakazane As Boolean
    Public PopisJedla As String
    Public ObjPondelokVPiatok As String
    Public ObjDen As String
    Public ObjCas As Date
    Public ZrusDen As String
    Public ZrusCas As Date
    Public AktCas As Date
#End Region

    Public Event OnPopisClick(ByRef datum As Date, ByRef cislojedla As String)
    Public Event OnZmenaPoctu(ByRef datum As Date, ByRef cislojedla As String)

    ''' <summary>
    ''' Set by ZakazEditaciu and never cleared in this class, so once locked the control stays
    ''' locked.
    ''' </summary>
    Public StavZakazane As Boolean = False

    Private Sub ucObjDen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblHodn.Text = Hodnota
        ' Paint converts FontVelkost with CType to Integer, and an empty string would throw there,
        ' so it defaults to 8.
        If FontVelkost = "" Then FontVelkost = "8"
        lblPopis.Text = PopisJedla

        ' The baseline must be stored before ZobrazHodnota, so BolaZmena starts False.
        mPovodnyPocetJedal = Hodnota
        ZobrazHodnota()
        KontrolaCasu()
        ' Zakazane locks fully regardless of the deadlines: both buttons are hidden and no
        ' cancelling is allowed.
        If Zakazane Then ZakazEditaciu()

        tmrCas.Start()

    End Sub

    ''' <summary>
    ''' The count as loaded, used to detect edits and restored when editing is fully locked.
    ''' </summary>
    Dim mPovodnyPocetJedal As Integer

    Private Sub ZobrazHodnota()
        ' A zero count is shown as a blank label.
        If Hodnota <> 0 Then
            lblHodn.Text = Hodnota
        Else
            lblHodn.Text = ""
        End If

        If mPovodnyPocetJedal = Hodnota Then
            BolaZmena = False
        Else
            BolaZmena = True
        End If
    End Sub

    Private Sub cmdMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMinus.Click
        ' The count never drops below 0, and the event fires only when the value really changed.
        If Hodnota > 0 Then
            Hodnota = (Hodnota - 1)
            RaiseEvent OnZmenaPoctu(Datum, CisloJedla)
        End If
        ZobrazHodnota()
    End Sub

    Private Sub cmdPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlus.Click
        ' The cap is 9 unless MaxHodnota is positive; with MaxHodnota 3, clicks stop at 3, and
        ' with 0 they stop at 9.
        Dim max As Integer = 9
        If MaxHodnota > 0 Then max = MaxHodnota
        If Hodnota < max Then
            Hodnota = (Hodnota + 1)
            RaiseEvent OnZmenaPoctu(Datum, CisloJedla)
        End If
        ZobrazHodnota()
    End Sub

    Private Function darkencolor(ByVal c As System.Drawing.Color, Optional ByVal percent As Integer = 10) As System.Drawing.Color
        Dim red As Integer = c.R
        Dim green As Integer = c.G
        Dim blue As Integer = c.B
        ' Each channel loses percent of itself, rounded; for example, 200 at 15 percent becomes
        ' 200 - 30 = 170. The result is opaque because alpha is not passed on.
        Dim darkRed As Integer = red - Convert.ToInt32(percent * (red / 100.0))
        Dim darkGreen As Integer = green - Convert.ToInt32(percent * (green / 100.0))
        Dim darkBlue As Integer = blue - Convert.ToInt32(percent * (blue / 100.0))
        Return Color.FromArgb(Math.Min(darkRed, 255), Math.Min(darkGreen, 255), Math.Min(darkBlue, 255))
    End Function

    Private Sub ucObjDen_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' mPaint1x limits colouring and layout to the first paint, so later resizes do not move
        ' the labels again.
        If Not mPaint1x Then
            Try
                ' If Farba cannot be assigned as the background, yellow is used instead.
                Me.BackColor = Farba
            Catch ex As Exception
                Me.BackColor = Color.Yellow
            End Try

            cmdPlus.BackColor = Farba
            cmdMinus.BackColor = Farba

            'Zatemni nejaky den (napr. predbezny pocet rezervovanych jedal na dalsi den)
            Try
                ' Tomorrow's column is drawn 15 percent darker than the others.
                If DateAdd(DateInterval.Day, 1, Date.Today) = Datum Then
                    Me.BackColor = darkencolor(Farba, 15)
                    cmdPlus.BackColor = darkencolor(Farba, 15)
                    cmdMinus.BackColor = darkencolor(Farba, 15)
                End If
            Catch ex As Exception

            End Try

            Dim w As Integer = Me.Width
            Dim h As Integer = Me.Height

            ' Centres the count label vertically beside the plus button.
            lblHodn.Top = cmdPlus.Top + (cmdPlus.Height - lblHodn.Height) / 2
            lblPopis.Width = w - 10
            ' The description fills the area above the buttons with a 5 pixel margin.
            lblPopis.Height = h - cmdPlus.Height - 15
            lblPopis.Left = 5
            lblPopis.Top = 5
            ' A FontVelkost that is not numeric throws here.
            lblPopis.Font = New System.Drawing.Font(FontNazov, CType(FontVelkost, Integer), System.Drawing.FontStyle.Regular)

            lblHodn.Font = New System.Drawing.Font(FontNazov, lblHodn.Font.Size, lblHodn.Font.Style)

            mPaint1x = True
        End If
    End Sub
    Private mPaint1x As Boolean = False

    Private Sub ZakazEditaciu(Optional ByVal PovolZrusenie As Boolean = False)
        ' The plus button is always hidden. Without PovolZrusenie, minus is hidden too and Hodnota
        ' falls back to the baseline, so unsaved edits are dropped. With it, only lowering the
        ' count stays possible. The timer calls this every tick once a deadline has passed, so a
        ' decrease made while cancelling was allowed is undone when the cancellation deadline
        ' passes.
        StavZakazane = True
        cmdPlus.Visible = False
        If Not PovolZrusenie Then
            cmdMinus.Visible = False
            lblHodn.ForeColor = Color.Gray

            Hodnota = mPovodnyPocetJedal

        Else
            ZmenaLenZrusenie = True
        End If

        ZobrazHodnota()
    End Sub


    Private Sub lblPopis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPopis.Click
        RaiseEvent OnPopisClick(Datum, CisloJedla)
    End Sub

    Private Sub tmrCas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCas.Tick
        ' AktCas starts from the host's value and gains one second per tick, whatever the timer
        ' interval is.
        AktCas = DateAdd(DateInterval.Second, 1, AktCas)
        KontrolaCasu()
    End Sub

    Private Sub KontrolaCasu()
        ' When no order time is set (the default Date), no deadline is checked and the control
        ' stays editable.
        If ObjCas <> Nothing Then
            Dim aktDate As Date = DateSerial(AktCas.Year, AktCas.Month, AktCas.Day)
            Dim aktTime As Date = TimeSerial(AktCas.Hour, AktCas.Minute, AktCas.Second)
            Dim objTime As Date = TimeSerial(ObjCas.Hour, ObjCas.Minute, ObjCas.Second)
            Dim zrusTime As Date = TimeSerial(ZrusCas.Hour, ZrusCas.Minute, ZrusCas.Second)

            Dim povolZrusenie As Boolean = False
            ' With A, cancelling is allowed until zrusTime on the meal day, and with P until
            ' zrusTime on the day before. Any other value always allows it. For example, with P, a
            ' Wednesday meal, a current time of Tuesday 10:00 and ZrusCas 09:00, cancelling is not
            ' allowed.
            If ZrusDen = "A" Then

                If aktDate > Datum Then
                    povolZrusenie = False

                    'Ak aktualny datum = dnes
                Else
                    'Ak aktualny cas mensi nez objednavaci cas, povol zrusenie
                    If aktDate = Datum Then
                        If aktTime > zrusTime Then
                            povolZrusenie = False
                        Else
                            povolZrusenie = True
                        End If

                        'Ak aktualny datum > dnes, povol zrusenie
                    Else
                        povolZrusenie = True

                    End If
                End If

            ElseIf ZrusDen = "P" Then
                If aktDate >= Datum Then
                    povolZrusenie = False

                Else
                    'Ak aktualny cas mensi nez objednavaci cas, povol zrusenie
                    If aktDate = DateAdd(DateInterval.Day, -1, Datum) Then
                        If aktTime > zrusTime Then
                            povolZrusenie = False
                        Else
                            povolZrusenie = True
                        End If

                        'Ak aktualny datum > dnes, povol zrusenie
                    Else
                        povolZrusenie = True

                    End If
                End If

            Else
                povolZrusenie = True

            End If

            ' With A, editing locks after objTime on the meal day and fully on later days.
            If ObjDen = "A" Then
                'Ak je aktualny datum mensie ako dnesok, zakaz editaciu
                If aktDate > Datum Then
                    ZakazEditaciu(povolZrusenie)

                    'Ak aktualny datum = dnes
                ElseIf aktDate >= Datum Then
                    'Ak aktualny cas vacsi nez objednavaci cas, zakaz editaciu
                    If aktTime > objTime Then
                        ZakazEditaciu(povolZrusenie)
                    End If
                End If


            ElseIf ObjPondelokVPiatok = "1" And Datum.DayOfWeek = DayOfWeek.Monday Then
                ' A Monday meal locks after objTime on the Friday before it, and fully from the
                ' Saturday before it onward.
                If aktDate > DateAdd(DateInterval.Day, -3, Datum) Then
                    ZakazEditaciu(povolZrusenie)
                ElseIf aktDate = DateAdd(DateInterval.Day, -3, Datum) And aktTime > objTime Then
                    ZakazEditaciu(povolZrusenie)
                End If


            Else

                'Ak je aktualny datum mensie ako dnesok, zakaz editaciu
                If aktDate >= Datum Then
                    ' Default rule: editing locks fully from the meal day on, and after objTime on
                    ' the day before. For example, for a Thursday meal with objTime 14:00,
                    ' Wednesday 14:00:01 locks it.
                    ZakazEditaciu(povolZrusenie)

                ElseIf aktDate = DateAdd(DateInterval.Day, -1, Datum) Then
                    'Ak aktualny cas vacsi nez objednavaci cas, zakaz editaciu
                    If aktTime > objTime Then
                        ZakazEditaciu(povolZrusenie)
                    End If
                End If

            End If

        End If
    End Sub

End Class

''' <summary>
''' The values 0, 1, 2 and 4 let modFilterEnabled be combined with one other member by Or, but
''' modZobraz, being 0, cannot be tested as a bit.
''' </summary>
Public Enum eTreeDetailMod
    modZobraz = 0
    modEditacia = 1
    modVyber = 2
    modFilterEnabled = 4
End Enum

''' <summary>
''' Every member is a distinct power of two starting at 1, so each one can be combined by Or and
''' tested separately.
''' </summary>
Public Enum eBrowseDetailMod
    modZobraz = 1
    modEditacia = 2
    modVyber = 4
    modFilterEnabled = 8
End Enum
