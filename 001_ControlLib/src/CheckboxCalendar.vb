''' <summary>
''' Shows a Monday-first grid of 42 day buttons where the user picks dates on and off, keeping the
''' picked dates in the public Datumy list. ZobrazKalendar rebuilds the grid for AktualnyMesiac and
''' AktualnyRok whenever the month or year changes through the arrow buttons or the pop-up menus.
''' The Load handler fills those menus and the weekday header before drawing the first grid. Each
''' day button looks itself up in the Sviatky table to colour weekends and holidays. Clicking a
''' button adds or removes its date in Datumy, refreshes the count and tooltip, then raises
''' OnZmenaDatumu; MinDatum and MaxDatum read the same list.
''' </summary>
Public Class CheckboxCalendar

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every day button is cButtonWidth by cButtonHeight pixels, and the weekday labels share
    ''' cButtonWidth so each label sits over its column.
    ''' </summary>
    Const cButtonHeight As Integer = 18
    Const cButtonWidth As Integer = 30
    Const cButtonFontSize As Single = 7

    ''' <summary>
    ''' Holiday table handed to each new day button, whose Init matches rows on a DatumSv column;
    ''' when it is Nothing only weekends get coloured.
    ''' </summary>
    Public Sviatky As DataTable
    ''' <summary>
    ''' Picked dates as boxed Date values in click order; a grid day is found here by value
    ''' equality, so it must match the stored value to the tick, as the midnight dates the grid
    ''' builds do.
    ''' </summary>
    Public Datumy As New ArrayList
    ''' <summary>
    ''' Zero means the current month or year is filled in on the next ZobrazKalendar call; set valid
    ''' values before that call to open a different month.
    ''' </summary>
    Public AktualnyMesiac As Integer = 0

    Public AktualnyRok As Integer = 0

    ''' <summary>
    ''' Read only in the Load handler, so it must be set before the control loads for the previous
    ''' and next month buttons to be hidden.
    ''' </summary>
    Public ZakazZmenyObd As Boolean

    ''' <summary>
    ''' Raised after a click adds or removes a date, once Datumy, the button colour and the count
    ''' label are already updated.
    ''' </summary>
    Public Event OnZmenaDatumu()

    ' vráti najmenší z označených dátumov
    Public Function MinDatum() As Date
        ' Nothing (the zero Date) doubles as the "no value yet" mark and is what an empty list
        ' returns; for picks 5, 2 and 9 March the loop ends on 2 March.
        MinDatum = Nothing
        For inx As Integer = 0 To Datumy.Count - 1
            If MinDatum = Nothing Then
                MinDatum = CDate(Datumy(inx))
            ElseIf MinDatum > Datumy(inx) Then
                MinDatum = CDate(Datumy(inx))
            End If
        Next
    End Function

    ' vráti najväčší z označených dátumov
    Public Function MaxDatum() As Date
        ' Date.MaxValue serves as the start mark and is returned as is when no date is picked.
        MaxDatum = Date.MaxValue
        For inx As Integer = 0 To Datumy.Count - 1
            If MaxDatum = Date.MaxValue Then
                MaxDatum = CDate(Datumy(inx))
            ElseIf MaxDatum < Datumy(inx) Then
                MaxDatum = CDate(Datumy(inx))
            End If
        Next
    End Function

    ''' <summary>
    ''' Day button holding its date, its column PCden (1 for Monday through 7 for Sunday), whether
    ''' it belongs to the shown month, whether it is picked, and a day-type code that SetColor turns
    ''' into a background colour.
    ''' </summary>
    Private Class MyButton
        Inherits System.Windows.Forms.Button

#Region "Custom Properties"

        Private mPCden As Integer
        Public Property PCden() As Integer
            Get
                Return mPCden
            End Get
            Set(ByVal Value As Integer)
                mPCden = Value
            End Set
        End Property


        Private mDatum As Date
        Public Property Datum() As Date
            Get
                Return mDatum
            End Get
            Set(ByVal Value As Date)
                mDatum = Value
            End Set
        End Property

        Private mTypDen As String
        Public Property TypDen() As String
            Get
                Return mTypDen
            End Get
            Set(ByVal Value As String)
                mTypDen = Value
            End Set
        End Property

        Private mAktMesiac As Boolean
        Public Property AktMesiac() As Boolean
            Get
                Return mAktMesiac
            End Get
            Set(ByVal Value As Boolean)
                mAktMesiac = Value
            End Set
        End Property

        Private mOznaceny As Boolean
        Public Property Oznaceny() As Boolean
            Get
                Return mOznaceny
            End Get
            Set(ByVal Value As Boolean)
                mOznaceny = Value
            End Set
        End Property



#End Region

        Private mSviatky As DataTable

        ''' <summary>
        ''' Exactly one matching holiday row gives S, or SV when PCden is 6 or 7; no table, no match
        ''' or several matches fall back to the weekend rule alone, giving V. A weekday with no
        ''' holiday keeps the code unset, which SetColor treats as a working day.
        ''' </summary>
        Public Sub Init()
            Dim dr() As DataRow
            If Not mSviatky Is Nothing Then
                ' The filter is built from the date's default string conversion.
                dr = mSviatky.Select("DatumSv='" & mDatum & "'")
            End If

            If dr Is Nothing Then
                If mPCden = 6 Or mPCden = 7 Then
                    mTypDen = "V" 'víkend
                End If
            ElseIf dr.Length = 1 Then
                If mPCden = 6 Or mPCden = 7 Then
                    mTypDen = "SV" 'sviatok + víkend
                Else
                    mTypDen = "S" 'sviatok
                End If
            Else
                If mPCden = 6 Or mPCden = 7 Then
                    mTypDen = "V" 'víkend
                End If
            End If

            SetColor()
        End Sub

        ''' <summary>
        ''' Days of the shown month get black bold text and other days light grey regular text; a
        ''' picked day is green-yellow whatever its type, otherwise white, red, yellow or orange for
        ''' working day, weekend, holiday, and holiday on a weekend.
        ''' </summary>
        Public Sub SetColor()
            Dim oldFont As Font = Font
            If AktMesiac Then
                ForeColor = Color.Black
                Font = New Font(Font.Name, cButtonFontSize, FontStyle.Bold)
            Else
                ForeColor = Color.LightGray
                Font = New Font(Font.Name, cButtonFontSize, FontStyle.Regular)
            End If
            ' Each call creates a new Font, so the replaced one is disposed here to avoid leaking
            ' one font per repaint.
            If Not oldFont Is Font Then oldFont.Dispose()

            If Oznaceny Then
                BackColor = Color.GreenYellow
            Else

                Select Case TypDen
                    ' An unset code (Nothing) also lands here, since VB string comparison treats
                    ' Nothing as equal to an empty string.
                    Case "" 'pracovný deň
                        BackColor = Color.White
                    Case "V" 'víkend
                        BackColor = Color.Red
                    Case "S" 'sviatok
                        BackColor = Color.Yellow
                    Case "SV" 'sviatok + víkend
                        BackColor = Color.Orange
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Only keeps the table; the day type is worked out later in Init, after the caller has set
        ''' the date and column.
        ''' </summary>
        Public Sub New(ByVal dtSviatky As DataTable)
            mSviatky = dtSviatky
            Oznaceny = False
            BackColor = Color.White
            FlatStyle = FlatStyle.Popup
            Font = New Font(Font.Name, cButtonFontSize, FontStyle.Bold)
        End Sub

    End Class

    ''' <summary>
    ''' Fills the month menu with the culture's twelve month names and the year menu with fourteen
    ''' years, from last year to twelve years ahead, then builds the weekday header and draws the
    ''' first grid.
    ''' </summary>
    Private Sub CheckboxCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        For i = 1 To 12
            menuMesiace.MenuItems.Add(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(i), AddressOf MenuMesVyber)
        Next
        For i = -1 To 12
            menuRoky.MenuItems.Add(CStr(DateTime.Today.Year + i), AddressOf MenuRokVyber)
        Next

        If ZakazZmenyObd Then
            cmdDalsMes.Visible = False
            cmdPredMes.Visible = False
        End If

        'vytvorenie labelov
        For i = 1 To 7
            Dim lbl As Label
            lbl = New Label
            lbl.Name = "lblD" & i
            lbl.Font = New Font(lblRok.Font.Name, cButtonFontSize)
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Height = pnlDni.Height
            lbl.Width = cButtonWidth
            lbl.Top = 0
            lbl.Left = (i - 1) * cButtonWidth
            Dim iDay As Integer
            ' DayOfWeek counts Sunday as 0, so the seventh column takes day 0 to keep the header
            ' Monday-first like the grid; each header shows the first three characters of the day
            ' name.
            If i = 7 Then iDay = 0 Else iDay = i
            lbl.Text = Mid$(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetDayName(iDay), 1, 3)
            pnlDni.Controls.Add(lbl)
        Next

        ZobrazKalendar()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid: disposes the old buttons, fills in today's month or year for any zero,
    ''' steps back to the Monday on or before the 1st, then lays out 42 buttons and restores their
    ''' picked state from Datumy.
    ''' </summary>
    Public Sub ZobrazKalendar()

        ' The controls are copied out first because Clear only detaches them, and they still need
        ' disposing afterwards.
        Dim stare(Panel1.Controls.Count - 1) As Control
        Panel1.Controls.CopyTo(stare, 0)
        Panel1.Controls.Clear()
        For Each c As Control In stare
            If TypeOf c Is MyButton Then
                Dim f As Font = c.Font
                c.Dispose()
                ' The font is disposed after its button, since each button owns the font its
                ' constructor or SetColor gave it.
                f.Dispose()
            End If
        Next

        If AktualnyMesiac = 0 Then
            AktualnyMesiac = DateTime.Today.Month
        End If
        If AktualnyRok = 0 Then
            AktualnyRok = DateTime.Today.Year
        End If

        lblMes.Text = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(AktualnyMesiac)
        lblRok.Text = CStr(AktualnyRok)

        Dim MonthStartDate As Date = DateSerial(AktualnyRok, AktualnyMesiac, 1)
        Dim PocetDniVMesiaci As Integer = DateTime.DaysInMonth(AktualnyRok, AktualnyMesiac)

        Dim PCFirstDay As DayOfWeek = MonthStartDate.DayOfWeek

        Dim DialWeek As Integer = 1

        ' Sunday arrives as 0; mapping it to 7 gives Monday = 1 through Sunday = 7, matching the
        ' grid's columns.
        If PCFirstDay = 0 Then
            PCFirstDay = 7
        End If

        Dim FirstDayOfWeek As Date = MonthStartDate

        'ak prvý deň mesiaca nie je začiatok týždňa (pondelok), tak zobrazením kalendára sa vráti na pondelok
        If CInt(PCFirstDay) > 1 Then
            ' Steps back PCFirstDay - 1 days: a month starting on Wednesday (3) starts the grid 2
            ' days earlier on Monday, and one starting on Sunday (7) starts 6 days earlier.
            FirstDayOfWeek = DateAdd(DateInterval.Day, 0 - (CInt(PCFirstDay) - 1), MonthStartDate)

            Dim d As Date = DateAdd(DateInterval.Day, 41, FirstDayOfWeek) ' posledný deň kalendára
        End If


        Dim DialWeekDay As Integer = 1

        ' Zobrazenie kalendára
        Dim i As Integer
        ' Hidden while the buttons are added so the panel is not redrawn after each one.
        Panel1.Visible = False
        ' Six rows of seven always cover a month, since even a 31-day month starting on Sunday
        ' ends in cell 37; leftover cells show days of the next month.
        For i = 0 To 41
            Dim d As Date = DateAdd(DateInterval.Day, i, FirstDayOfWeek)
            Dim btn As MyButton

            btn = New MyButton(Sviatky)
            ' DialWeekDay runs 1 to 7 across a row, so columns 6 and 7 are what Init treats as the
            ' weekend.
            btn.PCden = DialWeekDay
            btn.Height = cButtonHeight
            btn.Width = cButtonWidth
            btn.Name = "M" & i
            btn.Text = d.Day
            btn.Datum = d
            btn.Top = (DialWeek - 1) * cButtonHeight
            btn.Left = (DialWeekDay - 1) * cButtonWidth
            If d.Month = AktualnyMesiac Then
                btn.AktMesiac = True
            Else
                btn.AktMesiac = False
            End If

            ' Matching against the picked list makes a month show its earlier picks when the user
            ' comes back to it.
            If Datumy.IndexOf(d) > -1 Then
                btn.Oznaceny = True
            End If

            btn.Init()

            Panel1.Controls.Add(btn)
            AddHandler btn.Click, AddressOf Button_Click
            DialWeekDay += 1

            ' After Sunday the column wraps to Monday and the row moves down one button height.
            If DialWeekDay = 8 Then
                DialWeek += 1
                DialWeekDay = 1
            End If
        Next

        NastavToolTipOznacene()
        Panel1.Visible = True
    End Sub

    ''' <summary>
    ''' Builds only the cells needed: trailing days of the previous month, each day of the shown
    ''' month in its weekday column, then next-month days to finish the last row, plus seven more
    ''' when that row is the fifth.
    ''' </summary>
    Private Sub ZobrazKalendarOld()

        Panel1.Controls.Clear()

        If AktualnyMesiac = 0 Then
            AktualnyMesiac = DateTime.Today.Month
        End If
        If AktualnyRok = 0 Then
            AktualnyRok = DateTime.Today.Year
        End If

        lblMes.Text = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(AktualnyMesiac)
        lblRok.Text = CStr(AktualnyRok)

        Dim MonthStartDate As Date = DateSerial(AktualnyRok, AktualnyMesiac, 1)
        Dim PocetDniVMesiaci As Integer = DateTime.DaysInMonth(AktualnyRok, AktualnyMesiac)

        Dim PCFirstDay As DayOfWeek = MonthStartDate.DayOfWeek

        Dim DialWeeks As Integer = PocetDniVMesiaci \ 7

        Dim DialWeek As Integer = 1
        If PocetDniVMesiaci / 7 > DialWeeks Then
            DialWeeks += 1
        End If

        If PCFirstDay = 0 Then
            PCFirstDay = 7
        End If

        Dim btn As MyButton

        ' Add in any days needed (in number) for first week of the month
        Dim DialWeekDay As Integer
        If CInt(PCFirstDay) > 0 Then
            Dim lastMonth As Integer
            Dim lastYear As Integer
            If AktualnyMesiac = 1 Then
                lastMonth = 12
                lastYear = AktualnyRok - 1
            Else
                lastMonth = AktualnyMesiac - 1
                lastYear = AktualnyRok
            End If

            Dim daysInLastMonth As Integer = DateTime.DaysInMonth(lastYear, lastMonth)

            ' Example: a Wednesday start (3) after a 31-day month gives days 30 and 31 in the
            ' Monday and Tuesday cells; a Monday start gives a range from 32 to 31, so the loop
            ' runs zero times.
            Dim firstPrevDay As Integer = daysInLastMonth - CInt(PCFirstDay) + 2

            Dim lastPrevDay As Integer = daysInLastMonth
            DialWeekDay = 1
            Dim d As Integer
            For d = firstPrevDay To lastPrevDay
                btn = New MyButton(Sviatky)
                btn.PCden = DialWeekDay
                btn.Height = cButtonHeight
                btn.Width = cButtonWidth
                btn.Name = "M" & d
                btn.Text = CStr(d)
                btn.Datum = DateSerial(lastYear, lastMonth, d)
                btn.Top = (DialWeek - 1) * cButtonHeight
                btn.Left = (DialWeekDay - 1) * cButtonWidth
                btn.AktMesiac = False
                btn.Init()

                DialWeekDay += 1
                Panel1.Controls.Add(btn)
                AddHandler btn.Click, AddressOf Button_Click
            Next
        End If

        ' Add in the days for the current month
        Dim i As Integer
        For i = 1 To PocetDniVMesiaci
            Dim d As Date = DateSerial(AktualnyRok, AktualnyMesiac, i)

            ' The column comes from each date's own weekday, so the increment below only serves to
            ' spot the end of a row.
            DialWeekDay = d.DayOfWeek
            If DialWeekDay = 0 Then DialWeekDay = 7 'vždy je prvý deň pondelok

            btn = New MyButton(Sviatky)
            btn.PCden = DialWeekDay
            btn.Height = cButtonHeight
            btn.Width = cButtonWidth
            btn.Name = "A" & i
            btn.Text = CStr(i)
            btn.Datum = d
            btn.Top = (DialWeek - 1) * cButtonHeight
            btn.Left = (DialWeekDay - 1) * cButtonWidth
            btn.AktMesiac = True
            btn.Init()


            DialWeekDay += 1
            If DialWeekDay = 8 Then
                DialWeek += 1
            End If
            Panel1.Controls.Add(btn)
            AddHandler btn.Click, AddressOf Button_Click
        Next

        ' Add in the days for next month
        Dim nMesiac, nRok As Integer
        If DialWeekDay < 8 Then
            ' 7 - DialWeekDay + 1 cells remain in the row: a month ending on Thursday leaves
            ' DialWeekDay at 5, so three next-month days fill Friday to Sunday.
            PocetDniVMesiaci = 7 - DialWeekDay + 1
            If DialWeek = 5 Then
                PocetDniVMesiaci = PocetDniVMesiaci + 7
            End If
            For i = 1 To PocetDniVMesiaci
                If AktualnyMesiac = 12 Then
                    nMesiac = 1
                    nRok = AktualnyRok + 1
                Else
                    nMesiac = AktualnyMesiac + 1
                    nRok = AktualnyRok
                End If

                Dim d As Date = DateSerial(nRok, nMesiac, i)
                DialWeekDay = d.DayOfWeek
                If DialWeekDay = 0 Then DialWeekDay = 7

                btn = New MyButton(Sviatky)
                btn.PCden = DialWeekDay
                btn.Height = cButtonHeight
                btn.Width = cButtonWidth
                btn.Name = "A" & i
                btn.Text = CStr(i)
                btn.Top = (DialWeek - 1) * cButtonHeight
                btn.Left = (DialWeekDay - 1) * cButtonWidth
                btn.AktMesiac = False
                btn.Init()
                DialWeekDay += 1
                If DialWeekDay = 8 Then
                    DialWeek += 1
                End If
                Panel1.Controls.Add(btn)
                AddHandler btn.Click, AddressOf Button_Click
            Next
        End If
    End Sub
    ''' <summary>
    ''' An unpicked day is appended to Datumy and a picked one has its first equal entry removed;
    ''' only this button is repainted, the grid is not rebuilt.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As MyButton
        btn = CType(sender, MyButton)


        If btn.Oznaceny = False Then
            Datumy.Add(btn.Datum)
            btn.Oznaceny = True
        Else
            Datumy.Remove(btn.Datum)
            btn.Oznaceny = False
        End If

        btn.SetColor()
        NastavToolTipOznacene()

        RaiseEvent OnZmenaDatumu()
    End Sub

    ''' <summary>
    ''' January steps back to December of the previous year before the grid is rebuilt.
    ''' </summary>
    Private Sub cmdPredMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPredMes.Click
        If AktualnyMesiac = 1 Then
            AktualnyMesiac = 12
            AktualnyRok = AktualnyRok - 1
        Else
            AktualnyMesiac = AktualnyMesiac - 1
        End If
        ZobrazKalendar()
    End Sub

    ''' <summary>
    ''' December rolls over to January of the next year before the grid is rebuilt.
    ''' </summary>
    Private Sub cmdDalsMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDalsMes.Click
        If AktualnyMesiac = 12 Then
            AktualnyMesiac = 1
            AktualnyRok = AktualnyRok + 1
        Else
            AktualnyMesiac = AktualnyMesiac + 1
        End If
        ZobrazKalendar()
    End Sub

    Private Sub lblMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMes.Click
        menuMesiace.Show(lblMes, New Point(5, 5))
    End Sub

    Private Sub MenuMesVyber(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnuMesiac As New MenuItem
        mnuMesiac = CType(sender, MenuItem)
        ' Items were added in month order, so the zero-based Index plus one is the month number.
        AktualnyMesiac = mnuMesiac.Index + 1
        ZobrazKalendar()
    End Sub

    Private Sub MenuRokVyber(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnuRok As New MenuItem
        mnuRok = CType(sender, MenuItem)
        ' The year menu items carry the year as their text, so it is parsed back into the number.
        AktualnyRok = CInt(mnuRok.Text)
        ZobrazKalendar()
    End Sub

    Private Sub lblRok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRok.Click
        menuRoky.Show(lblRok, New Point(5, 5))
    End Sub

    Private Sub menuDeleteAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuDeleteAll.Click
        VymazOznacene()
    End Sub

    ''' <summary>
    ''' Rebuilding after the clear removes every highlight; OnZmenaDatumu is not raised here.
    ''' </summary>
    Public Sub VymazOznacene()
        Datumy.Clear()
        ZobrazKalendar()
    End Sub

    Private Sub cmdDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        menuDelete.Show(cmdDelAll, New Point(8, 8))
    End Sub

    ''' <summary>
    ''' Called after each rebuild and each toggle so the count label and the tooltip list of picked
    ''' dates, in click order, stay in step with Datumy.
    ''' </summary>
    Private Sub NastavToolTipOznacene()
        lblPocetOzn.Text = CStr(Datumy.Count)
        lblPocetOzn.Refresh()
        Dim stxt As String = ""
        For i As Integer = 0 To Datumy.Count - 1
            If stxt <> "" Then stxt &= ", "
            stxt &= Datumy(i)
        Next
        ToolTip1.SetToolTip(PictureBox1, "Označené dni: " & stxt)

    End Sub

End Class
