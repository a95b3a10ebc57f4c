Option Compare Text

Imports CalriTro

''' <summary>
''' Information panel (/INFOPANEL … /INFOPANEL4): a full-screen kiosk that waits for a card read
''' (the reader types the card number and Enter) and shows that employee's attendance in the panel
''' chosen by Init: 1 frmDochZamIP2, 2 frmDochZamIP3, 3 frmDochZamIP4, 4 frmDochZamIP5. Escape
''' closes it.
''' </summary>
Public Class frmInfoPanel
    Inherits System.Windows.Forms.Form

    Protected mTyp As Integer
    Protected mModEnter As Boolean
    Private mTableZam As DataTable
    Private lblCas As New Label With {.Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 26, FontStyle.Bold)}
    Private lblText As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 20, FontStyle.Bold)}
    Private eKarta As New TextBox With {.Left = -500, .Width = 10}
    Private WithEvents TimerCas As New Timer With {.Interval = 1000}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.WindowState = FormWindowState.Maximized
        Me.KeyPreview = True
        Me.Controls.Add(eKarta)
        Me.Controls.Add(lblText)
        Me.Controls.Add(lblCas)
    End Sub

    Public Function Init(ByVal Typ As Integer) As Boolean
        mTyp = Typ
        Try
            Dim zam As New ZamestnanecOp
            zam.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            zam.LoadData()
            mTableZam = zam.cisDataTable
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        End Try
        Me.BackColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpoz)
        lblCas.ForeColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis)
        lblText.ForeColor = lblCas.ForeColor
        lblText.Text = Main.GlobalLib.PrelozTextSlovnik("Priložte kartu k snímaciemu zariadeniu")
        TimerCas.Start()
        Return True
    End Function

    Private Sub TimerCas_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCas.Tick
        lblCas.Text = Date.Now.ToLongTimeString & "    " & Date.Today.ToShortDateString & "   " & Main.GlobalLib.Den(Date.Today, False)
        eKarta.Focus()
    End Sub

    Private Sub frmInfoPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter Then
            Dim karta As String = eKarta.Text.Trim
            eKarta.Text = ""
            e.SuppressKeyPress = True
            If karta <> "" Then ZobrazZamestnanca(karta)
        End If
    End Sub

    ''' <summary>
    ''' The card number is looked up among the loaded employees; an unknown card only says so.
    ''' </summary>
    Private Sub ZobrazZamestnanca(ByVal karta As String)
        Dim r() As DataRow = mTableZam.Select("CisloKartyZam='" & karta.Replace("'", "''") & "'")
        If r.Length = 0 Then
            lblText.Text = Main.GlobalLib.PrelozTextSlovnik("Neznáma karta") & " " & karta
            Exit Sub
        End If
        TimerCas.Stop()
        Dim od As Date = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        Select Case mTyp
            Case 1
                Dim f As New frmDochZamIP2 With {.CisloKartyInfoPanel = karta, .OsCislo = r(0)("OsCislo") & "", .ObdobieOd = od, .ObdobieDo = od.AddMonths(1).AddDays(-1)}
                If f.Init Then f.ShowDialog(Me)
            Case 2
                Dim f As New frmDochZamIP3 With {.CisloKartyInfoPanel = karta, .OsCislo = r(0)("OsCislo") & ""}
                If f.Init Then f.ShowDialog(Me)
            Case 3
                Dim f As New frmDochZamIP4 With {.CisloKartyInfoPanel = karta, .OsCislo = r(0)("OsCislo") & ""}
                If f.Init Then f.ShowDialog(Me)
            Case Else
                Dim f As New frmDochZamIP5 With {.CisloKartyInfoPanel = karta, .OsCislo = r(0)("OsCislo") & "", .ModEnter = mModEnter}
                If f.Init Then f.ShowDialog(Me)
        End Select
        lblText.Text = Main.GlobalLib.PrelozTextSlovnik("Priložte kartu k snímaciemu zariadeniu")
        TimerCas.Start()
    End Sub

End Class
