' Pings each host listed one per line in a text box and writes one result line per host into a log
' box. Callers set ZoznamIP and call Init to fill the input box. The start button locks the input
' and runs Test on the UI thread under a wait cursor, then unlocks it. Test reuses one CPing
' object, opening, pinging and closing it for each non-blank line.
Imports ZaltaZo.ICMP_Packet

Public Class frmPingCheck
    Inherits System.Windows.Forms.Form

    Public ZoznamIP As String
    Private mVykonajTest As Boolean
    Private mPaint As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public Function Init() As Boolean
        eIP.Text = ZoznamIP
        If ZoznamIP <> "" Then
            mVykonajTest = True
        End If
    End Function

    Private Sub frmPingCheck_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        If Trim(eIP.Text) = "" Then
            MsgBox("Nie sú zadané žiadne IP adresy.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.cmdStart.Enabled = False
        eIP.ReadOnly = True
        eProtokol.Text = ""

        Cursor.Current = Cursors.WaitCursor
        ' Lets the disabled button and cleared log repaint before Test blocks the UI thread.
        Application.DoEvents()
        Test()
        Me.cmdStart.Enabled = True
        eIP.ReadOnly = False
        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub Test()
        Dim PingObj As ICMP_Packet.CPing = New ICMP_Packet.CPing
        Dim RTT As Integer
        Dim Odpoved As String
        Dim IP As String

        For riadok As Integer = 0 To eIP.Lines.Length - 1
            IP = Trim(eIP.Lines(riadok))
            PingObj.HostName = IP
            ' HostName is read back after assignment, so an empty host skips the line with no log
            ' entry.
            If PingObj.HostName <> "" Then
                If PingObj.Open() Then
                    RTT = PingObj.Ping()

                    ' A result of -1 means no reply; any other value is logged as milliseconds,
                    ' e.g. 23 gives "Approximate response time: 23 ms".
                    If RTT <> (-1) Then
                        Odpoved = "Approximate response time: " & RTT & " ms"
                    Else
                        Odpoved = "Host Unreachable"
                    End If
                Else
                    Odpoved = "No host found"
                End If
                ' Close runs whether or not Open succeeded, before the same object is reused for
                ' the next line.
                PingObj.Close()
                ' The first entry gets no leading line break, so the log holds exactly one line
                ' per pinged host.
                If eProtokol.Text = "" Then
                    eProtokol.Text = IP & vbTab & vbTab & Odpoved
                Else
                    eProtokol.Text = eProtokol.Text & vbCrLf & IP & vbTab & vbTab & Odpoved
                End If
            End If
        Next
    End Sub

End Class
