' STAND-IN: replaces ZberPF, the collector that gathers the passes of the PF terminals for ZaltaZo
' (the terminals are devices; not to be had here). It runs as the process ZberPF, which ZaltaZo looks
' for (frmMain.StartStop.vb ZberPFSpusteny), in ZaltaZo's folder ZberPF\ until it is ended. A PF terminal's
' memory is a file beside it, Terminal<n>.txt, kept as the Phantom stand-in keeps a terminal's
' (Fantom.PamatTerminalu): one pass a line "CLOCK CARD TIME DATE DIR". Every few seconds (the first
' argument, default 5) the collector
'  - takes karty.dat, the employee list ZaltaZo writes ("9<personal number>;<card>;<name>;"), into
'    each terminal's memory (section KARTY) and removes it;
'  - moves the passes out of each terminal's memory to the end of trans.dat, which ZaltaZo reads.

Module ZberPF

    Sub Main(ByVal Args() As String)
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim sekundy As Integer = If(Args.Length > 0, CInt(Args(0)), 5)
        Do
            Try
                Zber(dir)
            Catch ex As Exception
                File.AppendAllText(Path.Combine(dir, "ZberPF.log"), Now.ToString("dd.MM.yyyy HH:mm:ss") & " " & ex.Message & vbCrLf)
            End Try
            Thread.Sleep(sekundy * 1000)
        Loop
    End Sub

    Private Sub Zber(ByVal Dir As String)
        Dim karty As String = Path.Combine(Dir, "karty.dat")
        Dim terminaly() As String = Directory.GetFiles(Dir, "Terminal*.txt")
        Dim zoznam() As String = Nothing
        If File.Exists(karty) AndAlso terminaly.Length > 0 Then zoznam = File.ReadAllLines(karty)
        For Each subor As String In terminaly
            Dim pamat As New PamatTerminalu(subor)
            If zoznam IsNot Nothing Then pamat.Nastav("KARTY", zoznam)
            Dim prechody As List(Of String) = pamat.Sekcia(PamatTerminalu.Prechody)
            If prechody.Count > 0 Then File.AppendAllLines(Path.Combine(Dir, "trans.dat"), prechody)
            prechody.Clear()
            pamat.Uloz()
        Next
        If zoznam IsNot Nothing Then File.Delete(karty)
    End Sub

End Module
