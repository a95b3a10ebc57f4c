' Talks to a GSM modem over a serial port using text-mode AT commands. OpenPort opens and checks
' the port and has to come first; every other method takes the returned port and goes through
' ExecCommand, which sends one command and polls the reply until a terminator appears or a
' deadline passes. Success is judged by an OK line in the reply, except for the send prompt.
Imports System.IO.Ports
Imports System.Text.RegularExpressions

Namespace SMS
''' <summary>
''' GSM modem na seriovom porte, AT prikazy v textovom rezime (AT+CMGF=1): pocet, citanie,
''' odstranenie a odoslanie SMS.
''' </summary>
Public Class clsSMS

    Public Function OpenPort(ByVal PortName As String, ByVal BaudRate As Integer, ByVal DataBits As Integer, ByVal ReadTimeout As Integer, ByVal WriteTimeout As Integer) As SerialPort
        Dim port As New SerialPort(PortName, BaudRate, Parity.None, DataBits, StopBits.One)
        port.ReadTimeout = ReadTimeout
        port.WriteTimeout = WriteTimeout
        ' Replies end lines with CRLF, while commands are written with CR only.
        port.NewLine = vbCrLf
        port.Open()
        ' AT checks that the modem answers, and AT+CMGF=1 switches to text mode; on failure the
        ' port is closed before throwing, so it is not left open.
        If Not OdpovedOK(ExecCommand(port, "AT")) OrElse Not OdpovedOK(ExecCommand(port, "AT+CMGF=1")) Then
            ClosePort(port)
            Throw New Exception("Modem na porte " & PortName & " neodpovedá.")
        End If
        Return port
    End Function

    Public Sub ClosePort(ByVal Port As SerialPort)
        If Port IsNot Nothing AndAlso Port.IsOpen Then Port.Close()
    End Sub

    ''' <summary>Posle prikaz a cita odpoved az po OK, ERROR alebo vyzvu "&gt;".</summary>
    Public Function ExecCommand(ByVal Port As SerialPort, ByVal Prikaz As String) As String
        ' Stale input is discarded so that an earlier reply cannot be taken for this command's
        ' answer.
        Port.DiscardInBuffer()
        Port.Write(Prikaz & vbCr)
        Dim odpoved As String = ""
        ' The deadline is ten times ReadTimeout, but at least 3 s: ReadTimeout 500 gives 5 s, and
        ' 100 gives 3 s.
        Dim koniec As Date = Now.AddMilliseconds(Math.Max(Port.ReadTimeout, 300) * 10)
        Do
            Threading.Thread.Sleep(50)
            odpoved &= Port.ReadExisting()
            ' The loop stops early on an OK line, on any text containing ERROR, or on the "> "
            ' prompt; otherwise whatever arrived by the deadline is returned, possibly partial or
            ' empty.
            If odpoved.Contains(vbCrLf & "OK" & vbCrLf) OrElse odpoved.Contains("ERROR") OrElse odpoved.EndsWith("> ") Then Exit Do
        Loop While Now < koniec
        Return odpoved
    End Function

    Private Function OdpovedOK(ByVal Odpoved As String) As Boolean
        Return Odpoved.Contains(vbCrLf & "OK" & vbCrLf)
    End Function

    ''' <summary>Pocet SMS ulozenych v SIM (+CPMS: "SM",pocet,kapacita).</summary>
    Public Function CountSMSmessages(ByVal Port As SerialPort) As Integer
        ' For example, +CPMS: "SM",3,20 gives 3; a reply that does not match gives 0.
        Dim m As Match = Regex.Match(ExecCommand(Port, "AT+CPMS?"), "\+CPMS:\s*""\w+"",(\d+),")
        If m.Success Then Return CInt(m.Groups(1).Value)
        Return 0
    End Function

    ''' <summary>Zoznam SMS podla prikazu AT+CMGL="stav".</summary>
    Public Function ReadSMS(ByVal Port As SerialPort, ByVal Prikaz As String) As ShortMessageCollection
        Dim zoznam As New ShortMessageCollection
        Dim odpoved As String = ExecCommand(Port, Prikaz)
        If Not OdpovedOK(odpoved) Then Throw New Exception("Modem nevrátil zoznam SMS.")
        ' Each entry needs a header with five fields, the last one quoted, followed by a text
        ' line; only the text up to the first CRLF is captured.
        For Each m As Match In Regex.Matches(odpoved, "\+CMGL: (\d+),""(.+?)"",""(.*?)"",(.*?),""(.+?)""\r\n(.*?)\r\n")
            Dim sms As New ShortMessage
            sms.Index = m.Groups(1).Value
            sms.Status = m.Groups(2).Value
            sms.Sender = m.Groups(3).Value
            sms.Alphabet = m.Groups(4).Value
            sms.Sent = m.Groups(5).Value
            sms.Message = m.Groups(6).Value
            zoznam.Add(sms)
        Next
        Return zoznam
    End Function

    Public Function DeleteMsg(ByVal Port As SerialPort, ByVal Prikaz As String) As Boolean
        Return OdpovedOK(ExecCommand(Port, Prikaz))
    End Function

    Public Function sendMsg(ByVal Port As SerialPort, ByVal TelCislo As String, ByVal Text As String) As Boolean
        ' The text is sent only after the "> " prompt, and Chr(26) (Ctrl+Z) ends the message.
        If Not ExecCommand(Port, "AT+CMGS=""" & TelCislo & """").EndsWith("> ") Then Return False
        Return OdpovedOK(ExecCommand(Port, Text & Chr(26)))
    End Function

End Class
End Namespace
