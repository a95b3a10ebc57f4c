''' <summary>
''' The calendar that netDateBox opens below its text box. A click on a day picks it and closes the
''' popup; Escape, or a click outside, closes it with Escape set.
''' </summary>
Public Class netCalendar
    Inherits System.Windows.Forms.Form

    Public AktMesiac As Integer
    Public AktRok As Integer
    Public Escape As Boolean = True
    Friend WithEvents Kalendar As System.Windows.Forms.MonthCalendar

    Public Sub New()
        MyBase.New()
        Kalendar = New System.Windows.Forms.MonthCalendar
        Kalendar.MaxSelectionCount = 1
        Kalendar.Location = New Point(0, 0)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.ShowInTaskbar = False
        Me.KeyPreview = True
        Me.Controls.Add(Kalendar)
        Me.ClientSize = Kalendar.Size
    End Sub

    ''' <summary>
    ''' Opens modally at the screen point left, top on AktMesiac/AktRok; a month or year out of
    ''' range (netDateBox may pass 0) opens on today.
    ''' </summary>
    Public Sub ShowCalendar(ByVal left As Integer, ByVal top As Integer)
        Dim d As Date = Today
        If AktRok >= 1 AndAlso AktRok <= 9998 AndAlso AktMesiac >= 1 AndAlso AktMesiac <= 12 Then
            d = DateSerial(AktRok, AktMesiac, 1)
        End If
        Kalendar.SetDate(d)
        Me.Location = New Point(left, top)
        Escape = True
        Me.ShowDialog()
    End Sub

    Public Function GetDate() As Date
        Return Kalendar.SelectionStart
    End Function

    Private Sub Kalendar_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Kalendar.DateSelected
        Escape = False
        Me.Close()
    End Sub

    Private Sub netCalendar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter Then
            Escape = False
            Me.Close()
        End If
    End Sub

    Private Sub netCalendar_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Me.Close()
    End Sub
End Class
