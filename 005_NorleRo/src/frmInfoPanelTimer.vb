Option Compare Text

''' <summary>
''' Small window over an info-panel screen that counts down the seconds left before the screen
''' closes; Init sets the message, ZobrazCas the remaining time (in red when it runs out).
''' </summary>
Public Class frmInfoPanelTimer
    Inherits System.Windows.Forms.Form

    Private lblText As New Label With {.Dock = DockStyle.Top, .Height = 50, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 11, FontStyle.Bold)}
    Private lblCas As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 28, FontStyle.Bold)}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.TopMost = True
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(420, 110)
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width - 420) \ 2, Screen.PrimaryScreen.WorkingArea.Height - 130)
        Me.Controls.Add(lblCas)
        Me.Controls.Add(lblText)
        lblText.Text = Main.GlobalLib.PrelozTextSlovnik("Pre ponechanie zobrazenia otvoreného okna priložte kartu k snímaciemu zariadeniu do:")
    End Sub

    Public Sub Init(ByVal text As String, ByVal Zobrazit As Boolean)
        lblText.Text = Main.GlobalLib.PrelozTextSlovnik(text)
        If Zobrazit Then Me.Show()
    End Sub

    Public Sub ZobrazCas(ByVal cas As String, ByVal Koniec As Boolean)
        lblCas.Text = cas
        lblCas.ForeColor = If(Koniec, Color.Red, Color.Black)
    End Sub

End Class
