Public Class ucVyberDruh

    ' verejná premenná označujúca druh stravy - hodnoty v tabuľke Strava v stĺpci DruhStravyKod
    Public DruhStravyKod, DruhStravyText As String
    Public Farba As Color ' farba vybraného stravovania
    Dim mPaint1x As Boolean = False
    ' ponúknuť udalosť klikacieho tlačidla
    Public Event OnVyberClick(ByRef DruhJedla As String, ByRef FarbaDruhu As Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ucVyberDruh_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' DruhStravyText must be set before Load, because later changes do not update the caption.
        cmdOK.Text = DruhStravyText ' nastaviť text z verejnej premennej textu
    End Sub

    Private Sub ucVyberDruh_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        ' The background is taken from Farba on the first paint only, so Farba must be set before
        ' the tile is shown; later changes are not applied.
        If mPaint1x = True Then Exit Sub ' toto sa bude vykonávať len raz
        Me.BackColor = Farba ' nastaviť farbu pozadia, panela
        mPaint1x = True
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' spusti udalosť a poskytne premennú pre klienta
        RaiseEvent OnVyberClick(DruhStravyKod, Farba.ToArgb)
    End Sub

End Class
