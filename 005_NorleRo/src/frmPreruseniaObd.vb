''' <summary>
''' Lets the user pick a year and month in a dialog. A caller sets Rok and Mesiac, calls Init, and
''' shows the form. Init fills both combo boxes with items bound by value and preselects those
''' fields. Confirming writes the selections back into the same fields and returns OK, while
''' cancelling returns Cancel. Three buttons move the selection one month back, to today's month, or
''' one month forward, carrying the year across the boundary.
''' </summary>
Public Class frmPreruseniaObd
    Inherits AfrmOkZrusit

    Public Rok As Integer
    Public Mesiac As Integer

    ''
    '' Initializes this form
    ''
    Public Function Init() As Boolean

        '' Lokalizacia formu
        Main.[Global].JazykovaVerzia(Me)

        Dim pocet, i As Integer
        Dim retazec As String
        Dim zoz As ArrayList


        '' Roky
        zoz = New ArrayList
        ' The year list runs from 2008 up to four years past the current year.
        pocet = System.DateTime.Today.Year + 4
        For i = 2008 To pocet
            retazec = i
            zoz.Add(New CStringInt(retazec, i))
        Next
        Me.cboRok.DataSource = zoz
        Me.cboRok.DisplayMember = "XString"
        Me.cboRok.ValueMember = "XInt"


        '' Mesiace
        zoz = New ArrayList
        For i = 1 To 12
            ' Pads to two digits: "0" & 1 gives "01", and "0" & 12 gives "012", which Right trims
            ' to "12".
            retazec = Microsoft.VisualBasic.Right("0" & i, 2)
            zoz.Add(New CStringInt(retazec, i))
        Next
        Me.cboMesiac.DataSource = zoz
        Me.cboMesiac.DisplayMember = "XString"
        Me.cboMesiac.ValueMember = "XInt"

        ' This runs after DataSource and ValueMember are set, so the integers are matched against
        ' each item's XInt value.
        Me.cboRok.SelectedValue = Rok
        Me.cboMesiac.SelectedValue = Mesiac
    End Function

    Private Sub frmPreruseniaObd_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmPreruseniaObd_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' SelectedValue returns the bound XInt, which is converted to Integer on assignment.
        Rok = Me.cboRok.SelectedValue
        Mesiac = Me.cboMesiac.SelectedValue

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#Region " Toolbar "
    ''
    '' Show help.
    ''
    Private Sub frmPreruseniaObd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub


    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.[Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmPreruseniaObd.htm")
    End Sub

#End Region

#Region "Pohyb v obdobi"

    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click

        Dim Mesiac As Integer = Me.cboMesiac.SelectedValue
        Dim Rok As Integer = Me.cboRok.SelectedValue

        ' January steps back to December of the previous year.
        If Mesiac = 1 Then
            Mesiac = 12
            Rok = Rok - 1
        Else
            Mesiac = Mesiac - 1
        End If

        Me.cboMesiac.SelectedValue = Mesiac
        Me.cboRok.SelectedValue = Rok

    End Sub

    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        Dim Mesiac As Integer = DateTime.Today.Month
        Dim Rok As Integer = DateTime.Today.Year

        Me.cboMesiac.SelectedValue = Mesiac
        Me.cboRok.SelectedValue = Rok
    End Sub

    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim Mesiac As Integer = Me.cboMesiac.SelectedValue
        Dim Rok As Integer = Me.cboRok.SelectedValue

        ' December steps forward to January of the next year.
        If Mesiac = 12 Then
            Mesiac = 1
            Rok = Rok + 1
        Else
            Mesiac = Mesiac + 1
        End If

        Me.cboMesiac.SelectedValue = Mesiac
        Me.cboRok.SelectedValue = Rok
    End Sub

#End Region

End Class
