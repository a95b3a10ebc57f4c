''' <summary>
''' Dialog for choosing a year and month period. The caller sets Rok and Mesiac, calls Init to fill
''' both combo boxes and preselect that period, then shows the form. On confirm, the selection is
''' written back to Rok and Mesiac with DialogResult OK; cancel leaves them untouched. Three buttons
''' move the selection one month back, jump to today's month, or move one month forward, carrying
''' across year boundaries.
''' </summary>
Public Class frmDochZamAObd
    Inherits AfrmOkZrusit

    Public Rok As Int32
    Public Mesiac As Int32

#Region " Funkcie formulara "

    Public Function Init() As Boolean

        Dim rokA As Int32
        Dim mesiacA As Int32
        Dim cbItem As CStringInt
        Dim cbMesiace As ArrayList

        Main.Global.JazykovaVerzia(Me)

        ' ---------------------
        'Roky
        Dim cbRoky As New ArrayList
        ' The year list runs from 2008 through four years past the current one, so in 2024 it
        ' holds 2008 to 2028, which is 21 entries.
        For rokA = 2008 To Date.Today.Year + 4
            cbItem = New CStringInt(CStr(rokA), rokA)
            cbRoky.Add(cbItem)
        Next

        cboRok.DataSource = cbRoky
        cboRok.DisplayMember = "XString"
        cboRok.ValueMember = "XInt"

        ' ---------------------
        'mesiace
        cbMesiace = New ArrayList
        For mesiacA = 1 To 12
            ' Prefixing a zero and keeping the last two characters pads the display text: 7 gives
            ' "07", and 12 gives "012" cut to "12". The item value stays the plain month number.
            cbItem = New CStringInt(Strings.Right("0" & mesiacA, 2), mesiacA)
            cbMesiace.Add(cbItem)
        Next

        cboMesiac.DataSource = cbMesiace
        cboMesiac.DisplayMember = "XString"
        cboMesiac.ValueMember = "XInt"

        ' Selection is matched against the XInt values, so Rok and Mesiac have to be set before
        ' Init is called for a period to be preselected.
        cboRok.SelectedValue = Me.Rok
        cboMesiac.SelectedValue = Me.Mesiac

        Return False
    End Function

    Private Sub frmDochZamAObd_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmDochZamAObd_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Selected values are copied back only on confirm, so the caller reads Rok and Mesiac
        ' after an OK result.
        Me.Rok = CType(cboRok.SelectedValue, Int32)
        Me.Mesiac = CType(cboMesiac.SelectedValue, Int32)

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmDochZamAObd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmDochZamAObd.htm")
    End Sub

#End Region

#Region " Metody ovládacich prvkov formulára "

    Private Sub cmdObdPred_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        Dim Mes As Int32
        Dim Rok As Int32

        Mes = CInt(cboMesiac.SelectedValue)
        Rok = CInt(cboRok.SelectedValue)

        ' January wraps to December of the previous year, so 01/2010 becomes 12/2009.
        If Mes = 1 Then
            Mes = 12
            Rok = Rok - 1
        Else
            Mes = Mes - 1
        End If

        cboMesiac.SelectedValue = Mes
        cboRok.SelectedValue = Rok
    End Sub

    Private Sub cmdObdAkt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        Dim Mes As Int32
        Dim Rok As Int32


        Mes = Date.Today.Month
        Rok = Date.Today.Year
        cboMesiac.SelectedValue = Mes
        cboRok.SelectedValue = Rok
    End Sub

    Private Sub cmdObdDalsi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim Mes As Int32
        Dim Rok As Int32

        Mes = CInt(cboMesiac.SelectedValue)
        Rok = CInt(cboRok.SelectedValue)

        ' December wraps to January of the next year, so 12/2010 becomes 01/2011.
        If Mes = 12 Then
            Mes = 1
            Rok = Rok + 1
        Else
            Mes = Mes + 1
        End If

        cboMesiac.SelectedValue = Mes
        cboRok.SelectedValue = Rok
    End Sub

#End Region


End Class
