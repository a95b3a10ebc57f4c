''' <summary>
''' Small always-on-top countdown panel of the info-panel windows (frmDochZam in info-panel mode,
''' frmDochZamIP2-4). The owner counts the seconds down and hands each value to ZobrazCas; the
''' panel only shows the text and the remaining time.
''' </summary>
Public Class frmInfoPanelTimer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Text is the prompt above the time. With ZobrazTlacidlo the panel also shows a close button;
    ''' the info panels pass False, since only their own countdown closes them.
    ''' </summary>
    Public Sub Init(ByVal Text As String, ByVal ZobrazTlacidlo As Boolean)
        lblText.Text = Text
        cmdZavriet.Visible = ZobrazTlacidlo
    End Sub

    ''' <summary>
    ''' Cas is shown as given ("00:15"). Upozornenie turns it red for the last seconds.
    ''' </summary>
    Public Sub ZobrazCas(ByVal Cas As String, ByVal Upozornenie As Boolean)
        lblCas.Text = Cas
        If Upozornenie Then
            lblCas.ForeColor = Color.Red
        Else
            lblCas.ForeColor = Color.White
        End If
    End Sub

    Private Sub frmInfoPanelTimer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Bottom right corner of the screen, above the info panel.
        Dim r As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(r.Right - Me.Width, r.Bottom - Me.Height)
    End Sub

    Private Sub cmdZavriet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZavriet.Click
        Me.Close()
    End Sub

End Class
