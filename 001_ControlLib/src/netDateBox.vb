' A date entry control: a text box holds day.month.year with its two dots kept as fixed
' separators, a button opens a calendar popup, and an up/down control steps the date by one day.
' Key handlers keep the dots in place and test each typed digit against the field it joins (day up
' to 31, month up to 12, year under four characters) before letting it in. Text and DateValue read
' and write the text box, and CDate("0:0:0") stands for no date, shown as "..". The EnableEdit and
' ShowNavig setters call RefreshControl so the child controls follow the flags. Validation and
' calendar picks raise OnDataValidating so the host can change the date or ask for focus back.
Imports System.ComponentModel

Public Class netDateBox
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Month and year handed to the calendar popup in ShowCalendar.
    ''' </summary>
    Public AktMesiac As Integer
    Public AktRok As Integer

#Region " Interne napocitanie prvej sirky a kotvenie"
    ''' <summary>
    ''' Set to False on the first Paint so the child layout there runs once.
    ''' </summary>
    Private mPaint1Krat As Boolean = True

    ''' <summary>
    ''' Only Left and Top are filled, in ShowCalendar, from the box's screen rectangle.
    ''' </summary>
    Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
    Declare Function GetWindowRect Lib "user32" Alias "GetWindowRect" _
      (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer

#End Region

#Region " Eventy "
    Public Event OnDateBoxLostFocus()
    Public Event OnDateBoxChanged()
    ''' <summary>
    ''' Gets the same CancelEventArgs as the text box's Validating, so a handler can set Cancel on
    ''' it.
    ''' </summary>
    Public Event OnDateBoxValidating(ByVal e As CancelEventArgs)
    ''' <summary>
    ''' Raised with DateValue, a property, as the ByRef argument, so VB writes a handler's change to
    ''' d back through the DateValue setter; setting focusDateBox to True makes the control focus
    ''' its text box.
    ''' </summary>
    Public Event OnDataValidating(ByRef d As Date, ByVal validate As Boolean, ByRef focusDateBox As Boolean)
#End Region

#Region " Vlastnosti standartne spravanie "
    ''' <summary>
    ''' The getter gives back the raw text only when it parses as a date, else an empty string. The
    ''' setter goes through DateValue, so a string that is not a date shows as "..".
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            If IsDate(TextBox1.Text) = True Then
                Return TextBox1.Text
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            If IsDate(Value) = True Then
                DateValue = CDate(Value)
            Else
                DateValue = CDate("0:0:0")
            End If
        End Set
    End Property

    Public Property DateValue() As Date
        Get
            If IsDate(TextBox1.Text) = True Then
                Return CDate(TextBox1.Text)
            Else
                Return CDate("0:0:0")
            End If
        End Get
        Set(ByVal Value As Date)
            ' Dates at or before the no-date value are shown as "..". Others are written
            ' day.month.year with no leading zeros, so a day or month below ten takes one digit.
            If Value <> CDate("0:0:0") And Value > CDate("0:0:0") Then
                TextBox1.Text = DateAndTime.Day(Value) & "." & Month(Value) & "." & Year(Value)
            Else
                TextBox1.Text = ".."
            End If
        End Set
    End Property
#End Region

#Region " MyRefreshControls metoda - toto nutne po kazdej zmene vlastnosti "
    ''' <summary>
    ''' Must run after each change to the edit or navigation flags; the property setters and Load
    ''' call it.
    ''' </summary>
    Public Sub RefreshControl()
        UpDown.Visible = mShowNavig
        UpDown.Enabled = mEnableEdit
        cmdSelectBox.Enabled = mEnableEdit
        Me.TabStop = mEnableEdit
    End Sub
#End Region

#Region "Editovatelnost"
    Private mEnableEdit As Boolean
    <Description("Povoliť editáciu"), Browsable(True)> Public Property EnableEdit() As Boolean
        Get
            Return mEnableEdit
        End Get
        Set(ByVal Value As Boolean)
            mEnableEdit = Value
            TextBox1.EnableEdit = Value
            RefreshControl()
        End Set
    End Property
#End Region

#Region "Navigacia"
    Private mShowNavig As Boolean = True
    Public Property ShowNavig() As Boolean
        Get
            Return mShowNavig
        End Get
        Set(ByVal Value As Boolean)
            mShowNavig = Value
            RefreshControl()
        End Set
    End Property
#End Region

#Region " Kontroly, udalosti editacie pri danych moznostiach))"
    ''' <summary>
    ''' Returns the text with the selection removed but its dots kept. Example: "12.05.2021" with
    ''' "2.05" selected (start 1, length 4) gives "1" &amp; "." &amp; ".2021" = "1..2021"; the whole
    ''' text selected gives "..". Callers use it only when the selection holds a dot.
    ''' </summary>
    Private Function DeleteSelText() As String
        Dim mText As String
        Dim mTextDel As String
        mTextDel = TextBox1.SelectedText
        mText = Mid(TextBox1.Text, 1, TextBox1.SelectionStart) & ""
        ' The inner InStr finds the first dot, so the outer one is above zero only when the
        ' selection holds a second dot.
        If InStr(InStr(1, mTextDel, ".") + 1, mTextDel, ".") > 0 Then
            mText = mText & ".."
        Else
            mText = mText & "."
        End If
        mText = mText & Mid(TextBox1.Text, TextBox1.SelectionStart + TextBox1.SelectionLength + 1)
        DeleteSelText = mText
    End Function

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Dim cDruhe As Object
        Dim cPrve As Object

        ' With editing off every key is marked handled, so the text stays read-only even when
        ' focused.
        If Not TextBox1.EnableEdit Then
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Delete Then
            cPrve = InStr(1, TextBox1.Text, ".")
            cDruhe = InStr(cPrve + 1, TextBox1.Text, ".")
            ' InStr is 1-based and SelectionStart 0-based, so these tests are true when the caret
            ' sits just before a dot, where Delete would remove it.
            If TextBox1.SelectionStart = cPrve - 1 Or TextBox1.SelectionStart = cDruhe - 1 Then
                e.Handled = True
            End If
            'Delete Selected Text
            If TextBox1.SelectionLength > 1 Then
                If InStr(TextBox1.SelectedText, ".") > 0 Then
                    e.Handled = True

                    'stratil sa mi oznaceny text
                    Dim p As Object = TextBox1.SelectionStart
                    ' Setting Text moves the caret, so the selection start is saved above and put
                    ' back after.
                    TextBox1.Text = DeleteSelText()
                    TextBox1.SelectionStart = p
                End If
            End If
        End If
    End Sub

    Private Sub MyValidatingCode()
        If TextBox1.Text.Length = 0 Then Exit Sub
        ' Text that does not parse, or parses with a year of zero or less, is replaced by the
        ' empty "..".
        If Not IsDate(TextBox1.Text) OrElse Year(CDate(TextBox1.Text)) <= 0 Then
            TextBox1.Text = ".."
        End If
    End Sub

    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        Try
            MyValidatingCode()
        Catch ex As Exception
            e.Cancel = True
            ' On a failure the text box's validation is cancelled and focus is moved within the
            ' control, the direction chosen by whether Text is empty.
            Me.Select(False, Me.Text.Length <> 0)
        End Try
        RaiseEvent OnDateBoxValidating(e)

        Dim focusDateBox As Boolean = False
        ' Validate is True here; the calendar button passes False for the same event.
        RaiseEvent OnDataValidating(DateValue, True, focusDateBox)
        If focusDateBox Then TextBox1.Focus()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        '0123456789<BSp>

        If InStr(1, "0123456789", e.KeyChar, CompareMethod.Text) = 0 Then 'Povolenie len tychto keysov
            Dim cDruhe As Object
            Dim cPrve As Object

            If e.KeyChar = ChrW(8) Then ' mazanie

                cPrve = InStr(1, TextBox1.Text, ".")
                cDruhe = InStr(cPrve + 1, TextBox1.Text, ".")

                'Delete Selected Text
                If TextBox1.SelectionLength > 0 Then
                    If InStr(TextBox1.SelectedText, ".") > 0 Then
                        e.Handled = True

                        'stratil sa mi oznaceny text
                        Dim p As Object = TextBox1.SelectionStart
                        TextBox1.Text = DeleteSelText()
                        TextBox1.SelectionStart = p

                    End If
                Else
                    ' The caret index equals a 1-based dot index when it sits just after that dot.
                    ' Example: "12.05.2021" has its first dot at 3, so backspace at caret 3 is
                    ' suppressed and the caret moves to 2, hopping over the dot instead of
                    ' deleting it.
                    If TextBox1.SelectionStart = cPrve Or TextBox1.SelectionStart = cDruhe Then
                        e.Handled = True
                        If TextBox1.SelectionStart > 0 Then
                            TextBox1.SelectionStart = TextBox1.SelectionStart - 1
                        End If
                    End If

                End If

            Else
                e.Handled = True
            End If
        Else
            'No handled case
            Dim cPrve As Object
            Dim cDruhe As Object
            If TextBox1.SelectionLength > 0 Then
                ' A digit typed over a selection that holds a dot would remove a separator, so it
                ' is refused.
                If InStr(TextBox1.SelectedText, ".") > 0 Then
                    e.Handled = True
                Else
                    cPrve = InStr(1, TextBox1.Text, ".")
                    cDruhe = InStr(cPrve + 1, TextBox1.Text, ".")
                    ' The text as it would be once the selection is replaced, so the field checks
                    ' see the field without the selected digits.
                    Dim total As Object = Mid(TextBox1.Text, 1, TextBox1.SelectionStart) & Mid(TextBox1.Text, TextBox1.SelectionStart + TextBox1.SelectionLength + 1)

                    ' Caret before the first dot means the day field, from the first dot up to
                    ' before the second the month, after that the year.
                    If TextBox1.SelectionStart < cPrve Then
                        If Not ValidDate1(total, e.KeyChar, TextBox1.SelectionStart) Then
                            e.Handled = True
                            Exit Sub
                        End If
                    ElseIf TextBox1.SelectionStart >= cPrve And TextBox1.SelectionStart < cDruhe Then
                        If Not ValidDate2(total, e.KeyChar, TextBox1.SelectionStart) Then
                            e.Handled = True
                            Exit Sub
                        End If
                    Else
                        If Not ValidDate3(total, e.KeyChar, TextBox1.SelectionStart) Then
                            e.Handled = True
                            Exit Sub
                        End If
                    End If
                End If
            Else
                cPrve = InStr(1, TextBox1.Text, ".")
                cDruhe = InStr(cPrve + 1, TextBox1.Text, ".")
                If TextBox1.SelectionStart < cPrve Then
                    If Not ValidDate1(TextBox1.Text, e.KeyChar, TextBox1.SelectionStart) Then
                        e.Handled = True
                        Exit Sub
                    End If
                ElseIf TextBox1.SelectionStart >= cPrve And TextBox1.SelectionStart < cDruhe Then
                    If Not ValidDate2(TextBox1.Text, e.KeyChar, TextBox1.SelectionStart) Then
                        e.Handled = True
                        Exit Sub
                    End If
                Else
                    If TextBox1.SelectionStart >= cDruhe Then
                        If Not ValidDate3(TextBox1.Text, e.KeyChar, TextBox1.SelectionStart) Then
                            e.Handled = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refuses a new digit when the part after the second dot already has four or more characters.
    ''' </summary>
    Protected Function ValidDate3(ByVal text As String, ByVal s As String, ByVal pos As Integer) As Boolean
        Dim cDruhe As Object
        Dim cVstup As String

        cDruhe = InStr(InStr(1, text, ".") + 1, text, ".")
        cVstup = Mid(text, cDruhe + 1) & ""
        If cVstup.Length >= 4 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The day is the text before the first dot. The digit is put in front when the caret is at 0
    ''' and added at the end otherwise. Example: day "3" plus "5" at the end gives 35, refused; "1"
    ''' at the front gives 13, allowed.
    ''' </summary>
    Protected Function ValidDate1(ByVal text As String, ByVal s As String, ByVal pos As Integer) As Boolean

        Dim cPrve As Object
        Dim cVstup As Object

        cPrve = InStr(1, text, ".")

        cVstup = Mid(text, 1, cPrve - 1) & ""
        If pos = 0 Then
            cVstup = s & cVstup
        Else
            cVstup = cVstup & s
        End If

        If Not IsNumeric(cVstup) Then
            Return False
        End If

        If CInt(cVstup) <= 31 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rule for the month between the dots: the digit goes in front only when the caret sits
    ''' just after the first dot, and the result must be at most 12.
    ''' </summary>
    Protected Function ValidDate2(ByVal text As String, ByVal s As String, ByVal pos As Integer) As Boolean
        Dim cPrve As Object
        Dim cDruhe As Object
        Dim cVstup As Object
        Dim MyText As String = text

        cPrve = InStr(1, MyText, ".")
        cDruhe = InStr(cPrve + 1, MyText, ".")

        cVstup = Mid(MyText, cPrve + 1, cDruhe - cPrve - 1) & ""
        If pos = cPrve Then
            cVstup = s & cVstup
        Else
            cVstup = cVstup & s
        End If

        If Not IsNumeric(cVstup) Then
            Return False
        End If

        If CInt(cVstup) <= 12 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Dim cPrve As Object
        Dim cDruhe As Object

        cPrve = InStr(1, TextBox1.Text, ".")
        cDruhe = InStr(cPrve + 1, TextBox1.Text, ".")

        ' Moves the caret on to the next field once a field holds two digits. Example:
        ' "12.05.2021" with caret 2, just before the dot at 3, has a day of length 2, so the caret
        ' goes to 3.
        If TextBox1.SelectionStart = cPrve - 1 Then
            If (Mid(TextBox1.Text, 1, cPrve - 1) & "").Length = 2 Then TextBox1.SelectionStart += 1
        ElseIf TextBox1.SelectionStart = cDruhe - 1 Then
            If (Mid(TextBox1.Text, cPrve + 1, cDruhe - cPrve - 1) & "").Length = 2 Then TextBox1.SelectionStart = TextBox1.SelectionStart + 1
        End If
        RaiseEvent OnDateBoxChanged()
    End Sub

    ''' <summary>
    ''' Places the popup at the text box's screen position, shows it, and on a pick writes the date
    ''' straight into the text box as d.m.yyyy.
    ''' </summary>
    Private Sub ShowCalendar()
        Dim dlgCalendar As New netCalendar
        Dim cD As DateTime
        Dim cDatum As String
        Dim cTop As Object
        Dim cLeft As Object
        Dim posW As New RECT

        ' The box's screen rectangle, as user32's GetWindowRect gave it, which Mono does not have.
        Dim r As Rectangle = Me.RectangleToScreen(TextBox1.Bounds)
        posW.Left = r.Left
        posW.Top = r.Top
        Dim mScreenSize As Rectangle = Screen.GetWorkingArea(Me)

        cLeft = posW.Left

        ' The rectangle is in screen coordinates. The popup opens below the box if the working
        ' area has room, else above it. Example: area bottom 768, top 700, box 20, calendar 160:
        ' 768 - 700 - 20 = 48 is too little, so top = 700 - 160 + 4 = 544.
        If mScreenSize.Bottom - posW.Top - TextBox1.Height >= dlgCalendar.ClientSize.Height Then
            cTop = posW.Top + TextBox1.Height
        Else
            cTop = posW.Top - dlgCalendar.ClientSize.Height + 4
        End If

        If Not (AktMesiac = Today.Month) Or Not (AktRok = Today.Year) Then
            dlgCalendar.AktMesiac = AktMesiac
            dlgCalendar.AktRok = AktRok
        Else
            dlgCalendar.AktMesiac = Today.Month
            dlgCalendar.AktRok = Today.Year
        End If

        dlgCalendar.ShowCalendar(cLeft, cTop)

        ' Escape and GetDate are read once ShowCalendar has returned; on Escape the text is left
        ' as it was.
        If Not dlgCalendar.Escape Then
            cD = dlgCalendar.GetDate
            cDatum = cD.Day & "." & cD.Month & "." & Year(cD)
            TextBox1.Text = cDatum
        End If
        dlgCalendar = Nothing
    End Sub

    Private Sub cmdSelectBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectBox.Click
        ' After the calendar closes the host gets OnDataValidating with validate False and can ask
        ' for focus back.
        Me.ShowCalendar()
        Dim focusDateBox As Boolean = False
        RaiseEvent OnDataValidating(DateValue, False, focusDateBox)
        If focusDateBox Then TextBox1.Focus()
    End Sub

    Private Sub netADateBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshControl()
    End Sub

    Private Sub cmdSelectBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdSelectBox.KeyDown
        ' Enter opens the calendar as a click does, but raises no OnDataValidating afterwards.
        If e.KeyCode = Keys.Enter Then
            Me.ShowCalendar()
        End If
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        RaiseEvent OnDateBoxLostFocus()
    End Sub

    ''' <summary>
    ''' Steps the date back one day. Text that is not a date is replaced by now, and the DateValue
    ''' setter keeps only its day, month and year.
    ''' </summary>
    Private Sub cmdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cDatum As Date

        If IsDate(TextBox1.Text) Then
            cDatum = CDate(TextBox1.Text)
            DateValue = DateAdd(DateInterval.Day, -1, cDatum)
        Else
            DateValue = Now
        End If
    End Sub

    ''' <summary>
    ''' Same as cmdPred_Click, one day forward.
    ''' </summary>
    Private Sub cmdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cDatum As Date

        If IsDate(TextBox1.Text) Then
            cDatum = CDate(TextBox1.Text)
            DateValue = DateAdd(DateInterval.Day, 1, cDatum)
        Else
            DateValue = Now
        End If
    End Sub

    Private Sub UpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDown.ValueChanged
        Dim cDatum As Date

        ' Each click moves the value to 1 or -1 from 0. The step is applied and the value reset to
        ' 0; that reset raises this event again with 0, which matches neither branch.
        If UpDown.Value = 1 Then
            If IsDate(TextBox1.Text) Then
                cDatum = CDate(TextBox1.Text)
                DateValue = DateAdd(DateInterval.Day, 1, cDatum)
            Else
                DateValue = Now
            End If
            UpDown.Value = 0
        ElseIf UpDown.Value = -1 Then
            If IsDate(TextBox1.Text) Then
                cDatum = CDate(TextBox1.Text)
                DateValue = DateAdd(DateInterval.Day, -1, cDatum)
            Else

                DateValue = Now
            End If
            UpDown.Value = 0
        End If

    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Focus puts the caret at the start, in the day field, with nothing selected.
        TextBox1.SelectionStart = 0
        TextBox1.SelectionLength = 0
    End Sub

    Private Sub netDateBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaint1Krat Then
            mPaint1Krat = False
            ' The up/down sits right of the text box, and Panel1 is 4 pixels larger than the
            ' calendar button each way, placed 19 pixels after the up/down's left edge.
            UpDown.Left = TextBox1.Width
            UpDown.Width = 20
            Panel1.Left = UpDown.Left + 19
            Panel1.Height = cmdSelectBox.Height + 4
            Panel1.Width = cmdSelectBox.Width + 4
        End If
    End Sub
#End Region
End Class
