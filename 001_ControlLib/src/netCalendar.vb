''' <summary>
''' The calendar that netDateBox opens below its text box: a month of day buttons, Monday first,
''' with "&lt;" and "&gt;" (or PageUp/PageDown) for the month before and after. A click on a day picks it
''' and closes the popup; Escape, or a click outside, closes it with Escape set.
''' </summary>
Public Class netCalendar
    Inherits System.Windows.Forms.Form

    Public AktMesiac As Integer
    Public AktRok As Integer
    Public Escape As Boolean = True
    Private mDatum As Date
    Private mPrvy As Date
    ' Labels, not buttons: a button 20 pixels high shows no text under Mono.
    Private WithEvents cmdPred As New Label
    Private WithEvents cmdDalsi As New Label
    Private lblMesiac As New Label
    Private mDni(41) As Label

    Const cSirka As Integer = 26
    Const cVyska As Integer = 20

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.Text = ""
        Me.StartPosition = FormStartPosition.Manual
        Me.ShowInTaskbar = False
        Me.KeyPreview = True
        cmdPred.SetBounds(0, 0, cSirka, cVyska)
        cmdPred.Text = "<"
        cmdPred.TextAlign = ContentAlignment.MiddleCenter
        cmdDalsi.SetBounds(6 * cSirka, 0, cSirka, cVyska)
        cmdDalsi.Text = ">"
        cmdDalsi.TextAlign = ContentAlignment.MiddleCenter
        lblMesiac.SetBounds(cSirka, 0, 5 * cSirka, cVyska)
        lblMesiac.TextAlign = ContentAlignment.MiddleCenter
        Me.Controls.AddRange(New Control() {cmdPred, cmdDalsi, lblMesiac})
        Dim nazvy() As String = {"Po", "Ut", "St", "Št", "Pi", "So", "Ne"}
        For i As Integer = 0 To 6
            Me.Controls.Add(New Label With {.Text = nazvy(i), .TextAlign = ContentAlignment.MiddleCenter, .Bounds = New Rectangle(i * cSirka, cVyska, cSirka, cVyska)})
        Next
        For i As Integer = 0 To 41
            mDni(i) = New Label With {.TextAlign = ContentAlignment.MiddleCenter, .Bounds = New Rectangle((i Mod 7) * cSirka, (i \ 7 + 2) * cVyska, cSirka, cVyska)}
            AddHandler mDni(i).Click, AddressOf Den_Click
            Me.Controls.Add(mDni(i))
        Next
        Me.ClientSize = New Size(7 * cSirka, 8 * cVyska)
    End Sub

    ''' <summary>
    ''' Opens modally at the screen point left, top on AktMesiac/AktRok; a month or year out of
    ''' range (netDateBox may pass 0) opens on today.
    ''' </summary>
    Public Sub ShowCalendar(ByVal left As Integer, ByVal top As Integer)
        mDatum = Today
        If AktRok >= 1 AndAlso AktRok <= 9998 AndAlso AktMesiac >= 1 AndAlso AktMesiac <= 12 Then
            mDatum = DateSerial(AktRok, AktMesiac, 1)
        End If
        ZobrazMesiac(DateSerial(mDatum.Year, mDatum.Month, 1))
        Me.Location = New Point(left, top)
        Escape = True
        Me.ShowDialog()
    End Sub

    Public Function GetDate() As Date
        Return mDatum
    End Function

    ' The grid starts on the Monday on or before the 1st, so a month takes up to six rows.
    Private Sub ZobrazMesiac(ByVal prvy As Date)
        mPrvy = prvy
        lblMesiac.Text = prvy.Month & " / " & prvy.Year
        Dim zaciatok As Date = prvy.AddDays(-((prvy.DayOfWeek + 6) Mod 7))
        For i As Integer = 0 To 41
            Dim d As Date = zaciatok.AddDays(i)
            mDni(i).Text = d.Day
            mDni(i).Tag = d
            mDni(i).ForeColor = If(d.Month = prvy.Month, If(d = Today, Color.Red, SystemColors.ControlText), SystemColors.GrayText)
            mDni(i).BackColor = If(d = mDatum, SystemColors.Highlight, SystemColors.Window)
        Next
    End Sub

    Private Sub Den_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        mDatum = CType(sender, Label).Tag
        Escape = False
        Me.Close()
    End Sub

    Private Sub cmdPred_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPred.Click
        ZobrazMesiac(mPrvy.AddMonths(-1))
    End Sub

    Private Sub cmdDalsi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDalsi.Click
        ZobrazMesiac(mPrvy.AddMonths(1))
    End Sub

    Private Sub netCalendar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.PageUp Then
            ZobrazMesiac(mPrvy.AddMonths(-1))
        ElseIf e.KeyCode = Keys.PageDown Then
            ZobrazMesiac(mPrvy.AddMonths(1))
        End If
    End Sub

    Private Sub netCalendar_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Me.Close()
    End Sub
End Class
