' STAND-IN: replaces the Phantom terminal communicator library Fantom.dll, which drives Timeprox and
' Master terminals over RS-232 or TCP. No terminal is reachable here, so this stand-in keeps each
' terminal's memory in a text file beside the script, <script dir>\Terminal<CLOCK>.txt (see
' PamatTerminalu): the passes as the terminal reports them ("CLOCK CARD TIME DATE DIR" for Timeprox),
' and the tables, clock and settings that scripts sent to it. A script is run line by line: a
' "CLOCK = c[,ip]" line starts the block of terminal c (MEDIA, BAUD and PORT only describe the line
' to it), each command acts on that terminal's memory, ExitPhantom ends the script. The templates
' TPRX\Timeprox\*.cmd and MSTR\Master\*.cmd beside this file use these commands:
'   ReadTransactions <file>      moves the passes out of the memory into <file> (trans.rep)
'   MarkTransactions             acknowledges the read passes (already out of the memory here)
'   SetTimeDate                  sets the terminal's clock to this computer's date and time
'   ResetTerminal                clears the memory
'   SENDPEP <n>                  loads the terminal's application n
'   TableDownLoad <file>[, ...]  loads a table (saldo.dat, prerus.dat, ttable.tab) by its file name
'   SendPermittedCARDS <file>, SendConfiguration <file>, SendTimeZone <file>,
'   SendTerminalConfiguration <file>   the Master's card list, configuration, time zones, accesses
' A missing script or data file, or an unknown command, gives the error file Phantom.err, as the
' real library does on failure. fantom.log is the log.

Imports System.Text.RegularExpressions

''' <summary>Stand-in of Fantom.dll: runs one command script.</summary>
Public Class Phantom

    Public Shared Function Verzia() As String
        Return "stand-in 1.0"
    End Function

    ''' <summary>Returns 0 when the script ran, 1 when it could not (Phantom.err then exists).</summary>
    Public Shared Function ExecCmd(ByVal CmdSubor As String, ByVal Parametre As String) As Integer
        Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(CmdSubor))
        Dim errSubor As String = Path.Combine(dir, "Phantom.err")
        If File.Exists(errSubor) Then File.Delete(errSubor)
        If Not File.Exists(CmdSubor) Then Return Chyba(dir, "Script not found: " & CmdSubor)

        Dim pamat As PamatTerminalu = Nothing
        Dim clocks As New List(Of String)
        Dim cislo As Integer = 0
        For Each riadok As String In File.ReadAllLines(CmdSubor, Text.Encoding.Default)
            cislo += 1
            Dim r As String = riadok.Trim
            If r = "" OrElse r.StartsWith("#") Then Continue For
            Dim prikaz As String = r.Split(" "c, "="c)(0)
            Dim arg As String = r.Substring(prikaz.Length).Trim
            Select Case prikaz.ToUpperInvariant
                Case "CLOCK"
                    If pamat IsNot Nothing Then pamat.Uloz()
                    Dim clk As String = arg.TrimStart("="c).Split(","c)(0).Trim
                    clocks.Add(clk)
                    pamat = New PamatTerminalu(Path.Combine(dir, "Terminal" & clk & ".txt"))
                Case "MEDIA", "BAUD", "PORT"
                Case "EXITPHANTOM"
                    Exit For
                Case Else
                    Dim chybaPrikazu As String = If(pamat Is Nothing, "no CLOCK line before the command", Vykonaj(prikaz, arg, dir, pamat))
                    If chybaPrikazu <> "" Then Return Chyba(dir, Path.GetFileName(CmdSubor) & ", line " & cislo & " (" & r & "): " & chybaPrikazu)
            End Select
        Next
        If pamat IsNot Nothing Then pamat.Uloz()
        Log(dir, Path.GetFileName(CmdSubor) & " CLOCK " & String.Join(",", clocks))
        Return 0
    End Function

    ''' <summary>Runs one command on the terminal's memory; returns the error text, "" when done.</summary>
    Private Shared Function Vykonaj(ByVal Prikaz As String, ByVal Arg As String, ByVal Dir As String, ByVal Pamat As PamatTerminalu) As String
        Dim sekcia As String
        Select Case Prikaz.ToUpperInvariant
            Case "READTRANSACTIONS"
                Dim prechody As List(Of String) = Pamat.Sekcia(PamatTerminalu.Prechody)
                If prechody.Count > 0 Then File.AppendAllLines(Path.Combine(Dir, Arg), prechody)
                prechody.Clear()
                Return ""
            Case "MARKTRANSACTIONS"
                Return ""
            Case "SETTIMEDATE"
                Pamat.Nastav("TIMEDATE", {Now.ToString("dd.MM.yyyy HH:mm:ss")})
                Return ""
            Case "RESETTERMINAL"
                Pamat.Vymaz()
                Return ""
            Case "SENDPEP"
                Pamat.Nastav("PEP", {Arg})
                Return ""
            Case "TABLEDOWNLOAD"
                ' saldo01.dat -> SALDO, TTABLE01.TAB -> TTABLE: one table whatever script sent it
                sekcia = Regex.Match(Path.GetFileName(Arg.Split(","c)(0).Trim.Replace("\", "/")), "^[A-Za-z]+").Value.ToUpperInvariant
            Case "SENDPERMITTEDCARDS"
                sekcia = "CARDS"
            Case "SENDCONFIGURATION"
                sekcia = "CONFIG"
            Case "SENDTIMEZONE"
                sekcia = "TIMEZONE"
            Case "SENDTERMINALCONFIGURATION"
                sekcia = Path.GetFileNameWithoutExtension(Arg.Replace("\", "/")).ToUpperInvariant
            Case Else
                Return "unknown command"
        End Select
        Dim subor As String = NajdiSubor(Dir, Arg.Split(","c)(0).Trim)
        If subor Is Nothing Then Return "file not found: " & Arg.Split(","c)(0).Trim
        Pamat.Nastav(sekcia, File.ReadAllLines(subor).Where(Function(z) z.Trim <> ""))
        Return ""
    End Function

    ''' <summary>The file a script names (relative to the script, "\" or "/"), its name in any case.</summary>
    Private Shared Function NajdiSubor(ByVal Dir As String, ByVal Nazov As String) As String
        Dim cesta As String = Path.Combine(Dir, Nazov.Replace("\", "/"))
        If File.Exists(cesta) Then Return cesta
        Dim adresar As String = Path.GetDirectoryName(cesta)
        If Not Directory.Exists(adresar) Then Return Nothing
        Return Directory.GetFiles(adresar).FirstOrDefault(Function(f) String.Equals(Path.GetFileName(f), Path.GetFileName(cesta), StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function Chyba(ByVal Dir As String, ByVal Text As String) As Integer
        File.WriteAllText(Path.Combine(Dir, "Phantom.err"), Text & vbCrLf)
        Log(Dir, "ERR " & Text)
        Return 1
    End Function

    Private Shared Sub Log(ByVal Dir As String, ByVal Text As String)
        File.AppendAllText(Path.Combine(Dir, "fantom.log"), Now.ToString("dd.MM.yyyy HH:mm:ss") & " " & Text & vbCrLf)
    End Sub
End Class

''' <summary>
''' A stand-in terminal's memory, a text file of sections: "[NAME]" and its lines (SALDO, PRERUS,
''' TTABLE, CARDS, CONFIG, TIMEZONE, ACCES&lt;n&gt;, TIMEDATE, PEP, KARTY ...). The passes, section
''' TRANS, always come last, and lines before the first section are passes too, so a pass appended
''' to the file, or a file of passes alone, is read as the terminal's.
''' </summary>
Public Class PamatTerminalu

    Public Const Prechody As String = "TRANS"
    Private ReadOnly mSubor As String
    Private ReadOnly mSekcie As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly mPoradie As New List(Of String)

    Public Sub New(ByVal Subor As String)
        mSubor = Subor
        Dim aktualna As List(Of String) = Sekcia(Prechody)
        If Not File.Exists(Subor) Then Exit Sub
        For Each riadok As String In File.ReadAllLines(Subor)
            Dim r As String = riadok.Trim
            If r.StartsWith("[") AndAlso r.EndsWith("]") Then
                aktualna = Sekcia(r.Substring(1, r.Length - 2))
            ElseIf r <> "" Then
                aktualna.Add(riadok)
            End If
        Next
    End Sub

    Public Function Sekcia(ByVal Nazov As String) As List(Of String)
        If Not mSekcie.ContainsKey(Nazov) Then
            mSekcie(Nazov) = New List(Of String)
            mPoradie.Add(Nazov)
        End If
        Return mSekcie(Nazov)
    End Function

    Public Sub Nastav(ByVal Nazov As String, ByVal Riadky As IEnumerable(Of String))
        Dim s As List(Of String) = Sekcia(Nazov)
        s.Clear()
        s.AddRange(Riadky)
    End Sub

    Public Sub Vymaz()
        For Each s As List(Of String) In mSekcie.Values
            s.Clear()
        Next
    End Sub

    Public Sub Uloz()
        Dim riadky As New List(Of String)
        For Each nazov As String In mPoradie.Where(Function(n) n <> Prechody).Concat({Prechody})
            If mSekcie(nazov).Count = 0 AndAlso nazov <> Prechody Then Continue For
            riadky.Add("[" & nazov & "]")
            riadky.AddRange(mSekcie(nazov))
        Next
        File.WriteAllLines(mSubor, riadky)
    End Sub
End Class
