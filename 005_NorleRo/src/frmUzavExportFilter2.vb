' A dialog for picking a from/to period as year and month combos, prefilled from ObdobieOd and
' ObdobieDo. On confirm, it writes the choice back to those fields as first-of-month dates.
' Callers must set both fields before calling Init, because Init reads them to preselect the
' combos.
Partial Public Class frmUzavExportFilter2
    Inherits AfrmOkZrusit

    Public ObdobieOd As Date
    Public ObdobieDo As Date

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub Init()
        Dim year, i As Integer
        Dim s As String
        Dim rokOdList As New ArrayList
        ' The years offered run from 2004 to four years past the current year.
        For year = 2004 To Date.Today.Year + 4
            s = year
            rokOdList.Add(New CStringInt(s, year))
        Next
        cboRokOd.DataSource = rokOdList
        cboRokOd.DisplayMember = "XString"
        cboRokOd.ValueMember = "XInt"

        ' A separate list is built for each combo so that the two do not share one binding
        ' position and move together.
        Dim rokDoList As New ArrayList
        For year = 2004 To Date.Today.Year + 4
            s = year
            rokDoList.Add(New CStringInt(s, year))
        Next
        cboRokDo.DataSource = rokDoList
        cboRokDo.DisplayMember = "XString"
        cboRokDo.ValueMember = "XInt"

        Dim mesiacfromList As New ArrayList
        For i = 1 To 12
            ' This pads the month to two digits: 3 becomes "03", and 12 becomes "012" trimmed to
            ' "12".
            s = Microsoft.VisualBasic.Right("0" & i, 2)
            mesiacfromList.Add(New CStringInt(s, i))
        Next
        cboMesiacOd.DataSource = mesiacfromList
        cboMesiacOd.DisplayMember = "XString"
        cboMesiacOd.ValueMember = "XInt"

        Dim mesiactoList As New ArrayList
        For i = 1 To 12
            s = Microsoft.VisualBasic.Right("0" & i, 2)
            mesiactoList.Add(New CStringInt(s, i))
        Next
        cboMesiacDo.DataSource = mesiactoList
        cboMesiacDo.DisplayMember = "XString"
        cboMesiacDo.ValueMember = "XInt"

        'doplníme vstupné hodnoty obdobie od-do z reportu
        cboRokOd.SelectedValue = ObdobieOd.Year
        cboMesiacOd.SelectedValue = ObdobieOd.Month
        cboRokDo.SelectedValue = ObdobieDo.Year
        cboMesiacDo.SelectedValue = ObdobieDo.Month
    End Sub

    Private Sub frmUzavExportFilter2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' The day is always 1, so picking 2023 and 07 for the end gives 1 July 2023, not the last
        ' day of that month.
        ObdobieOd = DateSerial(cboRokOd.SelectedValue, cboMesiacOd.SelectedValue, 1)
        ObdobieDo = DateSerial(cboRokDo.SelectedValue, cboMesiacDo.SelectedValue, 1)
    End Sub

    ''' <summary>
    ''' Cancelling leaves ObdobieOd and ObdobieDo as they were before Init.
    ''' </summary>
    Private Sub frmUzavExportFilter2_OnZrusClick() Handles Me.OnZrusClick
        Close()
    End Sub

End Class
