' STAND-IN: replaces Net2Comm.exe, the command-line bridge between ZaltaZo and the Paxton Net2
' access-control server (a server that commands doors; not to be had here). The server's memory is a
' text file beside this program, Net2Server.txt, in sections as the Phantom stand-in keeps a
' terminal's (Fantom.PamatTerminalu):
'   [USERS]   one user a line: card|surname|name|personal number|org code|org name
'   [EVENTS]  one pass a line: yyyy-MM-dd HH:mm:ss card address subaddress
' Called as ZaltaZo calls it (frmMain.DownloadBackup.vb Net2Download, frmMain.MasterConfNet2.vb Net2ImportZam):
'   Net2Comm <server> <port> "<user>" "<password>" D "<from>" "<to>"
'       the passes from..to (yyyy-MM-dd HH:mm:ss, both included) into Net2Comm.rep, as the memory holds them
'   Net2Comm <server> <port> "<user>" "<password>" Z
'       the users into Users.txt (code page 1250)
' On failure (no server memory, wrong arguments) it writes the reason into Net2Comm.err instead.
' Its files are beside the program, where ZaltaZo looks for them (its Net2\ folder).

Imports System.Globalization

Module Net2Comm

    Function Main(ByVal Args() As String) As Integer
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim chyba As String = Path.Combine(dir, "Net2Comm.err")
        If File.Exists(chyba) Then File.Delete(chyba)
        Try
            If Args.Length < 5 Then Throw New ArgumentException("Usage: Net2Comm server port user password D from to | Z")
            Dim server As String = Path.Combine(dir, "Net2Server.txt")
            If Not File.Exists(server) Then Throw New IOException("The Net2 server " & Args(0) & ":" & Args(1) & " does not answer (no " & server & ").")
            Dim pamat As New PamatTerminalu(server)
            Select Case Args(4).ToUpperInvariant
                Case "D"
                    If Args.Length < 7 Then Throw New ArgumentException("D needs the interval: from to")
                    Dim od As Date = Cas(Args(5)), po As Date = Cas(Args(6))
                    Dim prechody = pamat.Sekcia("EVENTS").Where(Function(z) z.Length >= 19 AndAlso Cas(z.Substring(0, 19)) >= od AndAlso Cas(z.Substring(0, 19)) <= po)
                    File.WriteAllLines(Path.Combine(dir, "Net2Comm.rep"), prechody)
                Case "Z"
                    File.WriteAllLines(Path.Combine(dir, "Users.txt"), pamat.Sekcia("USERS"), Text.Encoding.GetEncoding(1250))
                Case Else
                    Throw New ArgumentException("Unknown command " & Args(4))
            End Select
            Return 0
        Catch ex As Exception
            File.WriteAllText(chyba, ex.Message & vbCrLf)
            Return 1
        End Try
    End Function

    Private Function Cas(ByVal Text As String) As Date
        Return Date.ParseExact(Text, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

End Module
