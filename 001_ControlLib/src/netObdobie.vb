''' <summary>
''' A user control for entering one period in a shape chosen by Init: a date range, a single date, a
''' year, a year with month, half-year or quarter, or free text. Init shows only the child controls
''' that shape needs, clears their values and fills cbo2 with its items; the other methods branch on
''' the stored mTypObd, so Init has to run first. Kontrola checks that the entry is complete.
''' GetObdobie and GetObdobieOdDo read it back as display text, a sort date or a from/to range, and
''' SetObdobie and SetObdobieZDatumu fill it in. While those setters and Init run, mInit stops the
''' child change handlers from raising OnChange.
''' </summary>
Public Class netObdobie
    Inherits System.Windows.Forms.UserControl

    Public Enum eTypObdobia
        eDatumOdDo
        eDatum
        eRok
        eRokMesiac
        ePolrok
        eKvartal
        ''' <summary>
        ''' In Init, Kontrola, GetObdobie and SetObdobie, eIne and any value not listed above go to
        ''' the Case Else branch, which uses the eIne free-text box.
        ''' </summary>
        eIne = 10
    End Enum

    ''' <summary>
    ''' Every RaiseEvent in this class passes Me as obj.
    ''' </summary>
    Public Delegate Sub OnChangeEventHandler(ByRef obj As Object)
    Public Event OnChange As OnChangeEventHandler

    ''' <summary>
    ''' Until Init is called this holds the enum default 0, which is eDatumOdDo.
    ''' </summary>
    Private mTypObd As eTypObdobia
    ''' <summary>
    ''' Set to True only while Init, SetObdobie or SetObdobieZDatumu run, so child controls filled
    ''' from code do not raise OnChange.
    ''' </summary>
    Private mInit As Boolean
    Private mTag As String

    ''' <summary>
    ''' Shadows Control.Tag with a String kept in mTag. Code that reaches the control through a
    ''' Control reference still gets the base Object Tag.
    ''' </summary>
    Public Shadows Property Tag As String
        Get
            Return mTag
        End Get
        Set(value As String)
            mTag = value
        End Set
    End Property

    ''' <summary>
    ''' Can be called again to switch type, because it first hides and resets every child control
    ''' and only then shows the ones the new type uses.
    ''' </summary>
    Public Sub Init(ByVal TypObd As eTypObdobia)
        mInit = True
        mTypObd = TypObd
        ' nastav komponenty
        eDatum1.Top = 0
        lblPomlcka.Top = 0
        eDatum2.Top = 0
        eIne.Top = 0

        eDatum1.Visible = False
        lblPomlcka.Visible = False
        eDatum2.Visible = False
        eRok.Visible = False
        lblLomitko.Visible = False
        cbo2.Visible = False
        eIne.Visible = False

        ' Date.MinValue counts as empty: Kontrola reports a missing date when it sees it.
        eDatum1.DateValue = Date.MinValue
        eDatum2.DateValue = Date.MinValue

        ' Clearing here keeps a year or old cbo2 items from surviving a switch to another type.
        eRok.Clear()
        cbo2.Items.Clear()
        eIne.Clear()

        Select Case TypObd
            Case eTypObdobia.eDatumOdDo
                eDatum1.Visible = True
                lblPomlcka.Visible = True
                eDatum2.Visible = True

            Case eTypObdobia.eDatum
                eDatum1.Visible = True

            Case eTypObdobia.eRok
                eRok.Visible = True

            Case eTypObdobia.eRokMesiac
                eRok.Visible = True
                lblLomitko.Visible = True
                cbo2.Visible = True
                ' Two-digit texts match the zero-padded month that SetObdobieZDatumu writes.
                ' DateSerial and DaysInMonth convert them back to month numbers, so "03" becomes
                ' 3.
                cbo2.Items.Add("01")
                cbo2.Items.Add("02")
                cbo2.Items.Add("03")
                cbo2.Items.Add("04")
                cbo2.Items.Add("05")
                cbo2.Items.Add("06")
                cbo2.Items.Add("07")
                cbo2.Items.Add("08")
                cbo2.Items.Add("09")
                cbo2.Items.Add("10")
                cbo2.Items.Add("11")
                cbo2.Items.Add("12")

            Case eTypObdobia.ePolrok
                eRok.Visible = True
                lblLomitko.Visible = True
                cbo2.Items.Clear()
                cbo2.Visible = True
                cbo2.Items.Add("P.1")
                cbo2.Items.Add("P.2")

            Case eTypObdobia.eKvartal
                eRok.Visible = True
                lblLomitko.Visible = True
                cbo2.Items.Clear()
                cbo2.Visible = True
                cbo2.Items.Add("Q.1")
                cbo2.Items.Add("Q.2")
                cbo2.Items.Add("Q.3")
                cbo2.Items.Add("Q.4")

            Case Else
                eIne.Visible = True

        End Select

        mInit = False
    End Sub
    ' vrati false, ak data nie su kompletne 
    Public Function Kontrola(ByRef chyba As String) As Boolean
        ' Only checks that the fields needed by the current type are not empty, and stops at the
        ' first missing one with its message in chyba. When it returns True, chyba is left as the
        ' caller passed it. The year text is not checked to be numeric.
        Select Case mTypObd
            Case eTypObdobia.eDatumOdDo
                If eDatum1.DateValue = Date.MinValue Then
                    chyba = "Vyplňte dátum od."
                    Return False
                End If
                If eDatum2.DateValue = Date.MinValue Then
                    chyba = "Vyplňte dátum do."
                    Return False
                End If

            Case eTypObdobia.eDatum
                If eDatum1.DateValue = Date.MinValue Then
                    chyba = "Vyplňte dátum."
                    Return False
                End If

            Case eTypObdobia.eRok
                If eRok.tbText = "" Then
                    chyba = "Vyplňte rok."
                    Return False
                End If

            Case eTypObdobia.eRokMesiac
                If eRok.tbText = "" Then
                    chyba = "Vyplňte rok."
                    Return False
                End If
                If cbo2.Text = "" Then
                    chyba = "Vyplňte mesiac."
                    Return False
                End If

            Case eTypObdobia.ePolrok
                If eRok.tbText = "" Then
                    chyba = "Vyplňte rok"
                    Return False
                End If
                If cbo2.Text = "" Then
                    chyba = "Vyplňte polrok."
                    Return False
                End If

            Case eTypObdobia.eKvartal
                If eRok.tbText = "" Then
                    chyba = "Vyplňte rok."
                    Return False
                End If
                If cbo2.Text = "" Then
                    chyba = "Vyplňte štvrťrok."
                    Return False
                End If

            Case Else
                If eIne.Text = "" Then
                    chyba = "Vyplňte obdobie."
                    Return False
                End If

        End Select
        Return True
    End Function

    ''' <summary>
    ''' Returns the text form of the period and sets ObdobiePoradie to a date for ordering periods,
    ''' normally the first day of the period.
    ''' </summary>
    Public Function GetObdobie(ByRef ObdobiePoradie As Date) As String
        Dim Mes As Integer
        Dim Kv As Integer

        ' Both results start empty, so free text yields Date.MinValue as its sort date.
        GetObdobie = ""
        ObdobiePoradie = Date.MinValue

        Select Case mTypObd
            Case eTypObdobia.eDatumOdDo
                ' The & operator turns both dates into text in the current culture's format.
                ' SetObdobie splits this text on "-" to read it back.
                GetObdobie = eDatum1.DateValue & " - " & eDatum2.DateValue
                ObdobiePoradie = eDatum1.DateValue

            Case eTypObdobia.eDatum
                GetObdobie = eDatum1.DateValue
                ObdobiePoradie = eDatum1.DateValue

            Case eTypObdobia.eRok
                GetObdobie = eRok.tbText
                ' DateSerial converts the year text to a number implicitly: "2024" gives 1 Jan
                ' 2024.
                ObdobiePoradie = DateSerial(eRok.tbText, 1, 1)

            Case eTypObdobia.eRokMesiac
                GetObdobie = eRok.tbText & "/" & cbo2.Text
                ' For year 2024 and month "03", this returns "2024/03" with sort date 1 Mar 2024.
                ObdobiePoradie = DateSerial(eRok.tbText, cbo2.Text, 1)

            Case eTypObdobia.ePolrok
                GetObdobie = eRok.tbText & "/" & cbo2.Text     ' ak chcete iny format obdobie , tak si to prerobte
                ' SelectedIndex 0 is "P.1". For "2024/P.2" the sort date is DateSerial(2024, 6,
                ' 1), that is 1 Jun 2024.
                If cbo2.SelectedIndex = 0 Then
                    Mes = 1
                Else
                    Mes = 6
                End If
                ObdobiePoradie = DateSerial(eRok.tbText, Mes, 1)

            Case eTypObdobia.eKvartal
                GetObdobie = eRok.tbText & "/" & cbo2.Text     ' ak chcete iny format obdobie , tak si to prerobte
                ' Kv is the first month of the chosen quarter: index 2 ("Q.3") gives 7, so 1 Jul.
                ' If nothing is selected (index -1), Kv stays 0 and DateSerial(year, 0, 1) rolls
                ' back to 1 Dec of the previous year.
                If cbo2.SelectedIndex = 0 Then
                    Kv = 1
                ElseIf cbo2.SelectedIndex = 1 Then
                    Kv = 4
                ElseIf cbo2.SelectedIndex = 2 Then
                    Kv = 7
                ElseIf cbo2.SelectedIndex = 3 Then
                    Kv = 10
                End If
                ObdobiePoradie = DateSerial(eRok.tbText, Kv, 1)
            Case Else
                GetObdobie = eIne.tbText
                ObdobiePoradie = Date.MinValue
        End Select
    End Function

    ' vrati od do dane obdobie
    Public Sub GetObdobieOdDo(ByRef DatOd As Date, ByRef DatDo As Date)
        ' Returns the first and last day the period covers. Types with no branch below fall
        ' through to the Date.MinValue pair at the end.
        Dim MesOd As Integer
        Dim MesDo As Integer
        Dim MesKvOd As Integer
        Dim MesKvDo As Integer

        Select Case mTypObd
            Case eTypObdobia.eDatumOdDo
                DatOd = eDatum1.DateValue
                DatDo = eDatum2.DateValue
                Return

            Case eTypObdobia.eDatum
                DatOd = eDatum1.DateValue
                DatDo = eDatum1.DateValue
                Return

            Case eTypObdobia.eRok
                ' "2024" gives 1 Jan 2024 to 31 Dec 2024.
                DatOd = DateSerial(eRok.tbText, 1, 1)
                DatDo = DateSerial(eRok.tbText, 12, 31)
                Return

            Case eTypObdobia.eRokMesiac
                DatOd = DateSerial(eRok.tbText, cbo2.Text, 1)
                ' DaysInMonth gives the last day, so "2024" with "02" ends on 29 Feb 2024.
                DatDo = DateSerial(eRok.tbText, cbo2.Text, Date.DaysInMonth(eRok.tbText, cbo2.Text))
                Return

            Case eTypObdobia.ePolrok
                ' These bounds match SetObdobieZDatumu, which puts months 1 to 6 in the first
                ' half-year.
                If (cbo2.SelectedIndex = 0) Then
                    MesOd = 1
                    MesDo = 6
                Else
                    MesOd = 7
                    MesDo = 12
                End If
                DatOd = DateSerial(eRok.tbText, MesOd, 1)
                ' For the second half-year this gives 1 Jul to 31 Dec of the year.
                DatDo = DateSerial(eRok.tbText, MesDo, Date.DaysInMonth(eRok.tbText, MesDo))
                Return

            Case eTypObdobia.eKvartal
                ' Each quarter index maps to its first and last month, for example index 1 ("Q.2")
                ' gives April to June.
                If cbo2.SelectedIndex = 0 Then
                    MesKvOd = 1
                    MesKvDo = 3
                ElseIf cbo2.SelectedIndex = 1 Then
                    MesKvOd = 4
                    MesKvDo = 6
                ElseIf cbo2.SelectedIndex = 2 Then
                    MesKvOd = 7
                    MesKvDo = 9
                ElseIf cbo2.SelectedIndex = 3 Then
                    MesKvOd = 10
                    MesKvDo = 12
                End If
                DatOd = DateSerial(eRok.tbText, MesKvOd, 1)
                ' With no quarter selected both months stay 0, and Date.DaysInMonth throws
                ' ArgumentOutOfRangeException for month 0.
                DatDo = DateSerial(eRok.tbText, MesKvDo, Date.DaysInMonth(eRok.tbText, MesKvDo))
                Return

        End Select

        ' Reached only for eIne and other types that have no branch above.
        DatOd = Date.MinValue
        DatDo = Date.MinValue
    End Sub

    ''' <summary>
    ''' Parses text in the shape GetObdobie produces. A part that fails to parse leaves that field
    ''' at its previous value rather than clearing it.
    ''' </summary>
    Public Sub SetObdobie(ByVal obd As String)
        mInit = True
        Dim seg() As String
        Select Case mTypObd
            Case eTypObdobia.eDatumOdDo
                ' Splits "d1 - d2" into its two dates, and Trim removes the spaces around the
                ' dash.
                seg = Split(obd, "-")
                Dim aDatum As Date
                If (seg.Length > 0) Then
                    If Date.TryParse(Trim(seg(0)), aDatum) Then
                        eDatum1.DateValue = aDatum
                    End If
                End If
                If (seg.Length > 1) Then
                    If Date.TryParse(Trim(seg(1)), aDatum) Then
                        eDatum2.DateValue = aDatum
                    End If
                End If

            Case eTypObdobia.eDatum
                Dim aDatum As Date

                If Date.TryParse(obd, aDatum) Then
                    eDatum1.DateValue = aDatum
                End If

            Case eTypObdobia.eRok
                Dim aRok As Integer
                If Integer.TryParse(obd, aRok) Then
                    ' The parsed Integer is written back as text, so " 2024" is stored as "2024".
                    eRok.tbText = aRok
                End If

            Case eTypObdobia.eRokMesiac
                seg = Split(obd, "/")
                Dim aRok As Integer
                If (seg.Length > 0) Then
                    If Integer.TryParse(Trim(seg(0)), aRok) Then
                        eRok.tbText = aRok
                    End If
                End If
                If (seg.Length > 1) Then
                    ' The part after "/" is copied into cbo2.Text as it is, without being checked
                    ' against the items.
                    cbo2.Text = Trim(seg(1))
                End If

            Case eTypObdobia.ePolrok
                seg = Split(obd, "/")
                Dim aRok As Integer
                If (seg.Length > 0) Then
                    If Integer.TryParse(Trim(seg(0)), aRok) Then
                        eRok.tbText = aRok
                    End If
                End If
                If (seg.Length > 1) Then
                    cbo2.Text = Trim(seg(1))
                End If

            Case eTypObdobia.eKvartal
                seg = Split(obd, "/")
                Dim aRok As Integer
                If (seg.Length > 0) Then
                    If Integer.TryParse(Trim(seg(0)), aRok) Then
                        eRok.tbText = aRok
                    End If
                End If
                If (seg.Length > 1) Then
                    cbo2.Text = Trim(seg(1))
                End If
            Case Else
                ' Free text is stored whole, with no splitting.
                eIne.tbText = obd
        End Select
        mInit = False
    End Sub

    ' nastavi obdobie z datumu
    Public Sub SetObdobieZDatumu(ByVal datum As Date)
        mInit = True
        ' There is no Case Else here, so for eIne the control is left unchanged.
        Select Case mTypObd
            Case eTypObdobia.eDatumOdDo
                eDatum1.DateValue = datum
                ' A single date fills both ends, so the range is one day long.
                eDatum2.DateValue = datum

            Case eTypObdobia.eDatum
                eDatum1.DateValue = datum

            Case eTypObdobia.eRok
                eRok.tbText = datum.Year

            Case eTypObdobia.eRokMesiac
                eRok.tbText = datum.Year
                ' Pads the month to two digits to match the items: 3 gives "03", while 11 gives
                ' "011" and then "11".
                cbo2.Text = Strings.Right("0" & datum.Month.ToString, 2)

            Case eTypObdobia.ePolrok
                eRok.tbText = datum.Year
                ' Months 1 to 6 select "P.1": April gives index 0 and July gives index 1.
                If datum.Month < 7 Then
                    cbo2.SelectedIndex = 0
                Else
                    cbo2.SelectedIndex = 1
                End If

            Case eTypObdobia.eKvartal
                eRok.tbText = datum.Year
                ' The month picks the quarter index: August gives 2, which is "Q.3".
                Select Case datum.Month
                    Case 1, 2, 3
                        cbo2.SelectedIndex = 0
                    Case 4, 5, 6
                        cbo2.SelectedIndex = 1
                    Case 7, 8, 9
                        cbo2.SelectedIndex = 2
                    Case 10, 11, 12
                        cbo2.SelectedIndex = 3
                End Select
        End Select
        mInit = False
    End Sub

    ''' <summary>
    ''' Each child change handler below does the same thing: while mInit is False it passes the
    ''' change on as one OnChange event that carries this control.
    ''' </summary>
    Private Sub eDatum1_OnDateBoxChanged() Handles eDatum1.OnDateBoxChanged
        If Not mInit Then
            RaiseEvent OnChange(Me)
        End If
    End Sub

    Private Sub eDatum2_OnDateBoxChanged() Handles eDatum2.OnDateBoxChanged
        If Not mInit Then
            RaiseEvent OnChange(Me)
        End If
    End Sub

    Private Sub eRok_OnTextBoxChanged() Handles eRok.OnTextBoxChanged
        If Not mInit Then
            RaiseEvent OnChange(Me)
        End If
    End Sub

    ''' <summary>
    ''' Fires for user picks and for SelectedIndex set from code. Only the mInit check tells these
    ''' apart.
    ''' </summary>
    Private Sub cbo2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo2.SelectedIndexChanged
        If Not mInit Then
            RaiseEvent OnChange(Me)
        End If
    End Sub

    Private Sub eIne_OnTextBoxChanged() Handles eIne.OnTextBoxChanged
        If Not mInit Then
            RaiseEvent OnChange(Me)
        End If
    End Sub
End Class
