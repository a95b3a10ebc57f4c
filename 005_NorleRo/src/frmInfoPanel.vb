Imports CalriTro

''' <summary>
''' Info-panel kiosk of the modes /INFOPANEL to /INFOPANEL4 (frmInfoPanelB serves /INFOPANEL5 and
''' 5E): a full-screen clock that waits for a card. The reader types the card number and Enter; the
''' employee holding that card (dsZamestnanec.CisloKartyZam) then sees the attendance of the current
''' month in the window of the panel type: 1 frmDochZam in info-panel mode, 2 frmDochZamIP2,
''' 3 frmDochZamIP3, 4 frmDochZamIP4 (frmInfoPanelB: frmDochZamIP5).
''' </summary>
Public Class frmInfoPanel

    Protected mTyp As Integer
    ''' <summary>
    ''' Characters typed by the card reader since the last card.
    ''' </summary>
    Protected mPamat As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Typ is the panel type 1 to 4. Returns False, after message 110, without an open connection.
    ''' </summary>
    Public Function Init(ByVal Typ As Integer) As Boolean
        Main.Global.JazykovaVerzia(Me)
        If Main.GlobalLib.DBConnection Is Nothing OrElse Main.GlobalLib.DBConnection.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If
        mTyp = Typ
        Return True
    End Function

    Private Sub frmInfoPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim W As Rectangle = Screen.AllScreens(0).WorkingArea
        Me.Bounds = W
        Me.BackColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpoz)
        lblCas.ForeColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis)
        lblVyzva.ForeColor = lblCas.ForeColor
        lblStav.ForeColor = lblCas.ForeColor
        lblCas.Width = W.Width
        lblVyzva.Width = W.Width
        lblStav.Width = W.Width
        lblVyzva.Top = (W.Height - lblVyzva.Height) \ 2
        lblStav.Top = lblVyzva.Top + lblVyzva.Height + 20
        cmdClose.Left = W.Width - cmdClose.Width
        TimerCas_Tick(Nothing, Nothing)
        TimerCas.Start()
    End Sub

    Private Sub TimerCas_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCas.Tick
        lblCas.Text = Date.Now.ToLongTimeString & "    " & Date.Today.ToShortDateString & "   " & Main.GlobalLib.Den(Date.Today, False)
    End Sub

    Private Sub frmInfoPanel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then
            Dim Karta As String = mPamat
            mPamat = ""
            If Karta <> "" Then ZobrazDochadzku(Karta)
        ElseIf Not Char.IsControl(e.KeyChar) Then
            mPamat &= e.KeyChar
            PoZnaku()
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Called after each typed character; frmInfoPanelB reads cards without Enter here.
    ''' </summary>
    Protected Overridable Sub PoZnaku()
    End Sub

    ''' <summary>
    ''' The personal number of the employee holding the card, or "" when nobody does.
    ''' </summary>
    Public Shared Function OsCisloKarty(ByVal db As CDBConnection, ByVal Karta As String) As String
        Dim cmd As New SqlClient.SqlCommand("SELECT OsCislo FROM dsZamestnanec WHERE CisloKartyZam = @Karta", db.DBConnMSS)
        cmd.Parameters.AddWithValue("@Karta", Karta)
        If db.DBTransMSS IsNot Nothing Then cmd.Transaction = db.DBTransMSS
        Dim o As Object = cmd.ExecuteScalar()
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Return CStr(o)
    End Function

    Protected Sub ZobrazDochadzku(ByVal Karta As String)
        Dim OsCislo As String
        Dim Od As Date = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        Dim Do_ As Date = Od.AddMonths(1).AddDays(-1)

        Try
            OsCislo = OsCisloKarty(Main.GlobalLib.DBConnection, Karta)
        Catch ex As Exception
            lblStav.Text = Main.GlobalLib.PrelozTextSlovnik("Chyba spojenia s databázou")
            Exit Sub
        End Try
        If OsCislo = "" Then
            lblStav.Text = Main.GlobalLib.PrelozTextSlovnik("Neznáma karta") & " " & Karta
            Exit Sub
        End If
        lblStav.Text = ""

        Select Case mTyp
            Case 1
                Dim f As New frmDochZam
                f.ModZobrazFrm = frmDochZam.eModFrm.infopanel
                f.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam
                f.Zam = OsCislo
                f.ObdobieOd = Od
                f.ObdobieDo = Do_
                f.CisloKartyInfoPanel = Karta
                If f.Init() Then f.ShowDialog(Me)
            Case 2
                Dim f As New frmDochZamIP2
                f.ObdobieOd = Od
                f.ObdobieDo = Do_
                f.OsCislo = OsCislo
                f.CisloKartyInfoPanel = Karta
                If f.Init() Then f.ShowDialog(Me)
            Case 3
                Dim f As New frmDochZamIP3
                f.ObdobieOd = Od
                f.ObdobieDo = Do_
                f.OsCislo = OsCislo
                f.CisloKartyInfoPanel = Karta
                If f.Init() Then f.ShowDialog(Me)
            Case 4
                Dim f As New frmDochZamIP4
                f.ObdobieOd = Od
                f.ObdobieDo = Do_
                f.OsCislo = OsCislo
                f.CisloKartyInfoPanel = Karta
                If f.Init() Then f.ShowDialog(Me)
            Case Else
                ZobrazDochadzkuB(OsCislo, Karta)
        End Select
        mPamat = ""
    End Sub

    Protected Overridable Sub ZobrazDochadzkuB(ByVal OsCislo As String, ByVal Karta As String)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
