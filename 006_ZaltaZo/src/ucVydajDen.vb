''' <summary>
''' Dlazdica jedneho jedla vo vydaji (frmOSVydaj): nazov, objednane/vydane/volne kusy a pocet na
''' vydaj (Hodnota) menený tlacidlami + a -. Volne jedlo (VolneJedlo) sa da odstranit.
''' </summary>
Public Class ucVydajDen
    Inherits UserControl

    Public CisloJedla As Integer
    Public IDVyd As Integer
    Public IDObj As Integer
    ''' <summary>
    ''' Set only by the Odstrániť button, just before OnRemove is raised; the control does not
    ''' remove itself.
    ''' </summary>
    Public Vymazany As Boolean
    Public VolneJedlo As Boolean
    Public DruhStravy As String = ""
    Public CisloJedal1a As String = ""
    Public CisloJedal1b As String = ""
    ''' <summary>Pocet na vydaj pri poslednom HodnotaInit.</summary>
    Public PovodnyPocetJedalPreVydaj As Integer
    ''' <summary>
    ''' These counts are only displayed; changing them does not update the label until
    ''' ZobrazObjednaneVydane is called.
    ''' </summary>
    Public PocetObj, PocetVyd, PocetVolneObj, PocetVolneVyd As Integer

    ''' <summary>
    ''' Arguments are passed ByRef, and RaiseEvent passes the fields themselves, so a handler that
    ''' assigns pocet changes mHodnota directly without updating lblHodnota.
    ''' </summary>
    Public Event OnZmenaPoctu(ByRef cislojedla As Integer, ByRef pocet As Integer)
    Public Event OnRemove(ByRef cislojedla As Integer)
    Public Event OnPocetVolnych(ByRef cislojedla As Integer, ByRef pocet As Integer)
    Public Event OnZrusitObjednavku(ByRef cislojedla As Integer, ByRef IDobj As Integer, ByRef IDvyd As Integer, ByRef Mnozstvo As Integer, ByRef DruhStravy As String)

    ''' <summary>
    ''' Backing value for Hodnota; setting it through the property keeps lblHodnota in step.
    ''' </summary>
    Private mHodnota As Integer
    Private lblNazov As New Label With {.Dock = DockStyle.Top, .Height = 60, .Font = New Font("Arial", 14, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleCenter}
    Private lblHodnota As New Label With {.Dock = DockStyle.Top, .Height = 120, .Font = New Font("Arial", 48, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleCenter}
    Private lblPocty As New Label With {.Dock = DockStyle.Top, .Height = 90, .Font = New Font("Arial", 11), .TextAlign = ContentAlignment.MiddleCenter}
    Private WithEvents cmdPlus As New Button With {.Dock = DockStyle.Top, .Height = 70, .Text = "+", .Font = New Font("Arial", 24, FontStyle.Bold)}
    Private WithEvents cmdMinus As New Button With {.Dock = DockStyle.Top, .Height = 70, .Text = "-", .Font = New Font("Arial", 24, FontStyle.Bold)}
    Private WithEvents cmdVolne As New Button With {.Dock = DockStyle.Top, .Height = 40, .Text = "Voľné jedlá"}
    Private WithEvents cmdZrusit As New Button With {.Dock = DockStyle.Top, .Height = 40, .Text = "Zrušiť objednávku"}
    Private WithEvents cmdOdstranit As New Button With {.Dock = DockStyle.Top, .Height = 40, .Text = "Odstrániť"}

    Public Sub New()
        ' Dock Top kladie ovladace odspodu nahor v poradi pridania
        Controls.AddRange(New Control() {cmdOdstranit, cmdZrusit, cmdVolne, cmdMinus, cmdPlus, lblPocty, lblHodnota, lblNazov})
        BorderStyle = BorderStyle.FixedSingle
    End Sub

    Public Property Nazov As String
        Get
            Return lblNazov.Text
        End Get
        Set(value As String)
            lblNazov.Text = value
        End Set
    End Property

    Public Property Farba As Color
        Get
            Return BackColor
        End Get
        Set(value As Color)
            BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' The setter neither checks the range nor raises OnZmenaPoctu; only the + and - buttons raise
    ''' it, and only the - button prevents going below zero.
    ''' </summary>
    Public Property Hodnota As Integer
        Get
            Return mHodnota
        End Get
        Set(value As Integer)
            mHodnota = value
            lblHodnota.Text = CStr(value)
        End Set
    End Property

    ''' <summary>Zmena oproti poslednemu HodnotaInit.</summary>
    Public ReadOnly Property BolaZmena As Boolean
        Get
            ' For example, a baseline of 3 followed by + gives True, and a following - gives False
            ' again.
            Return mHodnota <> PovodnyPocetJedalPreVydaj
        End Get
    End Property

    ''' <summary>
    ''' Takes the current count as the new baseline and refreshes the counts and buttons, so it
    ''' belongs after Hodnota and the Pocet fields are set.
    ''' </summary>
    Public Sub HodnotaInit()
        PovodnyPocetJedalPreVydaj = mHodnota
        ZobrazObjednaneVydane()
    End Sub

    Public Sub ZobrazObjednaneVydane()
        lblPocty.Text = "Objednané: " & PocetObj & vbCrLf & "Vydané: " & PocetVyd & vbCrLf & "Voľné: " & PocetVolneObj & " / vydané " & PocetVolneVyd
        ' A free meal can only be removed, and an ordered meal can only have its order cancelled,
        ' so exactly one of the two buttons is visible.
        cmdOdstranit.Visible = VolneJedlo
        cmdZrusit.Visible = Not VolneJedlo
    End Sub

    Private Sub cmdPlus_Click(sender As Object, e As EventArgs) Handles cmdPlus.Click
        Hodnota = mHodnota + 1
        ' Raised after the label has been updated, with mHodnota passed ByRef.
        RaiseEvent OnZmenaPoctu(CisloJedla, mHodnota)
    End Sub

    Private Sub cmdMinus_Click(sender As Object, e As EventArgs) Handles cmdMinus.Click
        ' At zero the click does nothing and raises no event.
        If mHodnota > 0 Then
            Hodnota = mHodnota - 1
            RaiseEvent OnZmenaPoctu(CisloJedla, mHodnota)
        End If
    End Sub

    Private Sub cmdVolne_Click(sender As Object, e As EventArgs) Handles cmdVolne.Click
        ' PocetVolneObj is passed ByRef, so a handler can change it; the label shows the new
        ' number only after ZobrazObjednaneVydane.
        RaiseEvent OnPocetVolnych(CisloJedla, PocetVolneObj)
    End Sub

    Private Sub cmdZrusit_Click(sender As Object, e As EventArgs) Handles cmdZrusit.Click
        ' The current count to issue is sent as Mnozstvo, not the ordered count.
        RaiseEvent OnZrusitObjednavku(CisloJedla, IDObj, IDVyd, mHodnota, DruhStravy)
    End Sub

    Private Sub cmdOdstranit_Click(sender As Object, e As EventArgs) Handles cmdOdstranit.Click
        ' The flag is set before the event is raised, so the handler already sees the control
        ' marked as deleted.
        Vymazany = True
        RaiseEvent OnRemove(CisloJedla)
    End Sub
End Class
