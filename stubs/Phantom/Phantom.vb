' STAND-IN: replaces the Phantom terminal communicator library Fantom.dll, which drives Timeprox and
' Master terminals over RS-232 or TCP. No terminal is reachable here, so this stand-in keeps each
' terminal's memory in a text file beside the script: <script dir>\Terminal<CLOCK>.txt, one pass a
' line as the terminal reports it ("CLOCK CARD TIME DATE DIR" for Timeprox). A reading script
' (trans*.cmd, citaj*.cmd) moves those lines into trans.rep and empties the memory; every other
' script (mark, td, saldo, card ...) is only logged. A missing script gives the error file
' fantom.err, as the real library does on failure. fantom.log is the log.

''' <summary>Stand-in of Fantom.dll: runs one command script.</summary>
Public Class Phantom

    Public Shared Function Verzia() As String
        Return "stand-in 1.0"
    End Function

    ''' <summary>Returns 0 when the script ran, 1 when it could not (fantom.err then exists).</summary>
    Public Shared Function ExecCmd(ByVal CmdSubor As String, ByVal Parametre As String) As Integer
        Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(CmdSubor))
        Dim errSubor As String = Path.Combine(dir, "fantom.err")
        If File.Exists(errSubor) Then File.Delete(errSubor)
        If Not File.Exists(CmdSubor) Then
            File.WriteAllText(errSubor, "Script not found: " & CmdSubor & vbCrLf)
            Log(dir, "ERR " & CmdSubor)
            Return 1
        End If

        Dim clocks As New List(Of String)
        For Each riadok As String In File.ReadAllLines(CmdSubor)
            Dim r As String = riadok.Trim
            If r.StartsWith("CLOCK", StringComparison.OrdinalIgnoreCase) AndAlso r.Contains("=") Then
                clocks.Add(r.Substring(r.IndexOf("="c) + 1).Split(","c)(0).Trim)
            End If
        Next

        Dim nazov As String = Path.GetFileNameWithoutExtension(CmdSubor).ToLowerInvariant
        If nazov.StartsWith("trans") OrElse nazov.StartsWith("citaj") Then
            Dim rep As String = Path.Combine(dir, "trans.rep")
            Using sw As New StreamWriter(rep, True)
                For Each clk As String In clocks
                    Dim pamat As String = Path.Combine(dir, "Terminal" & clk & ".txt")
                    If File.Exists(pamat) Then
                        For Each z As String In File.ReadAllLines(pamat)
                            If z.Trim <> "" Then sw.WriteLine(z)
                        Next
                        File.Delete(pamat)
                    End If
                Next
            End Using
        End If
        Log(dir, Path.GetFileName(CmdSubor) & " CLOCK " & String.Join(",", clocks))
        Return 0
    End Function

    Private Shared Sub Log(ByVal Dir As String, ByVal Text As String)
        File.AppendAllText(Path.Combine(Dir, "fantom.log"), Now.ToString("dd.MM.yyyy HH:mm:ss") & " " & Text & vbCrLf)
    End Sub
End Class
