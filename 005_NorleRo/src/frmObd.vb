' Dialog for picking a year and month. The caller sets Rok and Mesiac, then calls Init, which
' fills the year combo from 2008 to four years past the current year and the month combo with "01"
' to "12", then selects the given values. The previous, current and next buttons change only the
' combo selections. Confirming through the base form's OnPotvrdClick copies them back into Rok and
' Mesiac and returns OK, while OnZrusClick returns Cancel. F1 opens the help topic for this
' dialog.
Imports System.Windows.Forms
Imports CalriTro
Imports System.Windows.Forms.ComboBox
Imports ControlLib

Public Class frmObd

    Public Rok As Int32
    Public Mesiac As Int32

    Public Function Init() As Boolean
        ' Applies the language version to this form's texts before the lists are filled.
        Main.[Global].JazykovaVerzia(Me)

        Dim rokyLst As New ArrayList
        Dim c As Int32
        Dim strRok As String
        Dim mesiacLst As ArrayList

        For c = 2008 To Date.Today.Year + 4
            strRok = c
            rokyLst.Add(New CStringInt(strRok, c))
        Next

        ' Each list item shows XString and returns XInt, so SelectedValue gives the year or month
        ' as a number.
        cboRok.DataSource = rokyLst
        cboRok.DisplayMember = "XString"
        cboRok.ValueMember = "XInt"

        mesiacLst = New ArrayList

        For c = 1 To 12
            ' Pads the month to two digits: 7 gives "07", and 12 gives "012", cut back to "12".
            strRok = Strings.Right("0" & c, 2)
            mesiacLst.Add(New CStringInt(strRok, c))
        Next

        cboMesiac.DataSource = mesiacLst
        cboMesiac.DisplayMember = "XString"
        cboMesiac.ValueMember = "XInt"

        cboRok.SelectedValue = Rok
        cboMesiac.SelectedValue = Mesiac
    End Function

    Private Sub frmObd_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' pokracuj is left unchanged; the dialog closes only because DialogResult is set.
    ''' </summary>
    Private Sub frmObd_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Me.Rok = cboRok.SelectedValue
        Me.Mesiac = cboMesiac.SelectedValue

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    Private Sub frmObd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.[Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmObd.htm")
    End Sub

    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        ' These locals shadow the public Rok and Mesiac fields, so stepping never touches the
        ' fields before confirmation.
        Dim Mesiac As Int32 = cboMesiac.SelectedValue
        Dim Rok As Int32 = cboRok.SelectedValue

        If Mesiac = 1 Then
            ' The year combo's display text is the plain year, so from January 2008 no "2007" is
            ' found and the selection stays as it was.
            If cboRok.FindStringExact(CStr(Rok - 1)) < 0 Then Exit Sub
            Mesiac = 12
            Rok -= 1
        Else
            Mesiac -= 1
        End If

        ' The month is set before the year, so January 2010 stepping back becomes month 12 and
        ' then year 2009.
        cboMesiac.SelectedValue = Mesiac
        cboRok.SelectedValue = Rok
    End Sub

    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        Dim Mesiac As Int32 = Date.Today.Month
        Dim Rok As Int32 = Date.Today.Year

        cboMesiac.SelectedValue = Mesiac
        cboRok.SelectedValue = Rok
    End Sub

    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim Mesiac As Int32 = cboMesiac.SelectedValue
        Dim Rok As Int32 = cboRok.SelectedValue

        ' December rolls over to January of the next year without checking that the year is in the
        ' list.
        If Mesiac = 12 Then
            Mesiac = 1
            Rok += 1
        Else
            Mesiac += 1
        End If

        cboMesiac.SelectedValue = Mesiac
        cboRok.SelectedValue = Rok
    End Sub

 
End Class
