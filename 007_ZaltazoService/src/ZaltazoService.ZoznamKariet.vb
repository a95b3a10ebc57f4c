' Rebuilds the dsPlatnaKarta card table in the primary and, when connected, the secondary
' database, then writes card-list files for each configured terminal type. VytvorZoznamKarietDAT
' runs the pipeline: it clears old default-location files, rebuilds each database table inside its
' own transaction while keeping the previous saldo per card, merges both tables and employee lists
' in memory, and hands them to the file builders. VytvorSuborTimeproxSALDO writes one saldo.dat
' per terminal id, and VytvorRiadokTimeproxPreSaldo formats each line of it. Any failure logs an
' error, clears mPrenosUpload and makes the caller return False.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Imports System.Data.SqlClient

Imports CalriTro.DBBase
Imports CalriTro.DBooperations
Imports CalriTro.XMLhelper
Imports CalriTro.PocetnikLib
Imports CalriTro.dsTypes
Imports CalriTro.dsOperations

''' <summary>
''' hlavná trieda služby
''' </summary>
Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase


#Region "[Premenne]"

#End Region

#Region "[p]VytvorZoznamKarietDAT"

    ''' <summary>
    ''' Vytvorenie súborov pre pridelenie a potvrdenie platnosti kariet pre termináli Masteraz a Timeprox
    ''' </summary>
    ''' <returns>True/False=Chyba</returns>
    ''' <remarks></remarks>
    Private Function VytvorZoznamKarietDAT(ByVal Manualny As Boolean, ByRef sDBkrok As String, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection, Optional ByVal ExtDirectory As String = "") As Boolean
        ' Works in a fixed order: delete old files, rebuild primary, rebuild secondary, load
        ' merged data, read the card digit count, then write files for eTimeprox and eMaster
        ' terminals. Primary is committed before secondary starts, so a later failure rolls back
        ' only the open secondary transaction and leaves primary rebuilt. Returns True only when
        ' every file for every enabled terminal type was written.
        Dim cmd As SqlCommand
        Dim DA As SqlDataAdapter
        Dim DT As DataTable
        Dim TableZam As DataTable
        Dim TableKartaZarad As DataTable = Nothing
        Dim dr As DataRow
        Dim StrSQL, IDSnimac As String
        Dim PlatKarta As PlatnaKarta
        Dim FormatzsKarta As String
        Dim FormatZam As String
        Dim FormatSaldo As String
        ' Fallback card width, replaced by the PocetZnKarty row of dsParam when that row exists
        ' and holds a positive number.
        Dim PocetZnKarty As Integer = 6
        Dim NazovSuborVYDOKARTY As String
        Dim NazovSuborMASTERCARDS As String
        Dim ErrMsg As String
        ' Declared outside the Try so the outer Catch can roll back whichever transaction is still
        ' open.
        Dim trans As SqlTransaction = Nothing

        Try
            ' sDBkrok is a ByRef step marker; it is included in the error log, so the caller and
            ' the log show how far the method got before failing.
            sDBkrok = "01df"
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''Ak je definovaná Adresa pre ukladanie FilesEXT'''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If ExtDirectory = "" Then
                ' Old files are removed only for the default location; when an external directory
                ' is given, existing files there are left untouched and simply overwritten per
                ' terminal.
                Dim SuborNaVymazanie As String

                If gParamXMLConfig.TerminalTimeproxKonf Then

                    SuborNaVymazanie = VratDirFile(Module1.eTypTerminalu.eTimeprox, "saldo.dat", "*", "", "", "")
                    Try
                        ' Kill accepts wildcard patterns; a FileNotFoundException just means
                        ' nothing was there to delete and is ignored, while any other error aborts
                        ' the whole run.
                        Kill(SuborNaVymazanie)
                    Catch exFnf As FileNotFoundException
                    Catch ex As Exception
                        ErrMsg = ex.Message
                        ZapisLogFile("#err(ki)# " & ErrMsg, False, EventLogEntryType.Error, "")
                        mPrenosUpload = False
                        Return False
                    End Try
                End If

                If gParamXMLConfig.TerminalMasterKonf Then

                    SuborNaVymazanie = VratDirFile(Module1.eTypTerminalu.eMaster, "cards.dat", "*", "", "", "")
                    Try
                        Kill(SuborNaVymazanie)
                    Catch exFnf As FileNotFoundException
                    Catch ex As Exception
                        ErrMsg = ex.Message
                        ZapisLogFile("#err(ki)# " & ErrMsg, False, EventLogEntryType.Error, "")
                        mPrenosUpload = False
                        Return False
                    End Try
                End If

            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''Najprv PRIMARY'''''''''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            If DBConnPRI IsNot Nothing Then

                sDBkrok = "02"
                'Načítaj platnú kartu
                StrSQL = "SELECT * FROM dsPlatnaKarta "
                ' The current saldo values are read before the table is cleared, because the
                ' DELETE below would otherwise lose them before they can be copied into the new
                ' rows.
                DA = New SqlClient.SqlDataAdapter(StrSQL, DBConnPRI)
                Dim dtPK As New DataTable
                DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DA.Fill(dtPK)
                DA.Dispose()

                sDBkrok = "03"
                'načítaj údaje potrebné pre tabulku aj zam pre vytvorenie názvu
                StrSQL = "SELECT OsCislo, Priezvisko, Meno, CisloKartyZam, Zaradenie FROM dsZamestnanec WHERE CisloKartyZam IS NOT NULL AND CisloKartyZam <> '' ORDER BY Priezvisko ASC"
                ' Only employees with a non-empty card number get a row; they are inserted in
                ' surname order.
                DA = New SqlClient.SqlDataAdapter(StrSQL, DBConnPRI)
                DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DT = New DataTable
                DA.Fill(DT)
                DA.Dispose()

                sDBkrok = "04"
                'Vymaž obsah tabulky dsPlatnaKarta
                cmd = New SqlCommand
                cmd.Connection = DBConnPRI
                ' The transaction is taken on the connection itself, so every later command on
                ' this connection must carry it, as the inserts below do.
                trans = DBConnPRI.BeginTransaction()
                cmd.Transaction = trans
                StrSQL = "DELETE FROM dsPlatnaKarta"
                cmd.CommandText = StrSQL
                cmd.CommandTimeout = gParamXMLConfig.CmdTimeout
                ' The delete and the inserts run in one transaction, so an error mid-loop rolls
                ' the table back to its previous rows.
                cmd.ExecuteNonQuery()

                sDBkrok = "05"
                For i As Integer = 1 To gParamXMLConfig.CardNum
                    FormatzsKarta = FormatzsKarta & " "
                Next
                For i As Integer = 1 To gParamXMLConfig.Name
                    FormatZam = FormatZam & " "
                Next
                For i As Integer = 1 To gParamXMLConfig.Saldo
                    FormatSaldo = FormatSaldo & " "
                Next

                For Each dr In DT.Rows

                    'naplň položky
                    ' číslo kartu
                    PlatKarta = New PlatnaKarta
                    'ic
                    If Len(dr("CisloKartyZam")) <= gParamXMLConfig.CardNum Then
                        PlatKarta.TCisloKart = CStr(dr("CisloKartyZam"))
                    Else
                        'Osekaj predvolby az po definovanu pocet ciclic (zvolena id)
                        PlatKarta.TCisloKart = Strings.Right(CStr(dr("CisloKartyZam")), gParamXMLConfig.CardNum)
                        dr("CisloKartyZam") = PlatKarta.TCisloKart
                    End If

                    'Meno 
                    Dim ss2 As String = Trim(CStr(dr("Priezvisko"))) & " " & Trim(CStr(dr("Meno")))
                    ' The stored name is surname, one space, first name, passed through
                    ' ZhodenieDiak; the later line builder relies on that first space to take the
                    ' surname.
                    ss2 = ZhodenieDiak(ss2)
                    PlatKarta.TZam = ss2

                    'Načítaj saldo pre kartu z dtPK
                    Dim aRows() As DataRow
                    ' The old saldo is carried over only when exactly one old row has this card
                    ' number; no match or several matches leave a single space.
                    aRows = dtPK.Select("TCisloKart='" & PlatKarta.TCisloKart & "'")
                    If aRows.Length = 1 Then
                        PlatKarta.TSaldo = CStr(aRows(0)("TSaldo"))
                    Else
                        PlatKarta.TSaldo = " "
                    End If

                    'vytvor záznam v tabulke dsPlatnaKarta
                    StrSQL = "INSERT INTO dsPlatnaKarta (TCisloKart, TZam, TSaldo) " &
                             "VALUES(@TCisloKart, @TZam, @TSaldo)"
                    cmd = New SqlCommand
                    cmd.Connection = DBConnPRI
                    cmd.Transaction = trans
                    cmd.CommandText = StrSQL
                    ' Values are cut to 16, 32 and 32 characters before insert, so longer card
                    ' numbers or names are silently shortened.
                    cmd.Parameters.AddWithValue("@TCisloKart", Mid(PlatKarta.TCisloKart, 1, 16))
                    cmd.Parameters.AddWithValue("@TZam", Mid(PlatKarta.TZam, 1, 32))
                    cmd.Parameters.AddWithValue("@TSaldo", Mid(PlatKarta.TSaldo, 1, 32))
                    cmd.CommandTimeout = gParamXMLConfig.CmdTimeout
                    cmd.ExecuteNonQuery()

                    PlatKarta = Nothing
                Next
                ' Committing here makes the primary table final even if the secondary step that
                ' follows fails.
                trans.Commit()
                trans = Nothing
                DT = Nothing
                dtPK = Nothing
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''Potom SECUNDARY''''''''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If DBConnSEC IsNot Nothing Then

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'COPY DATA
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                sDBkrok = "02s"
                'Načítaj platnú kartu
                StrSQL = "SELECT * FROM dsPlatnaKarta"
                ' Same rebuild as for primary, run against the secondary connection with its own
                ' transaction and its own old saldo values.
                DA = New SqlClient.SqlDataAdapter(StrSQL, DBConnSEC)
                Dim dtPK As New DataTable
                DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DA.Fill(dtPK)
                DA.Dispose()

                sDBkrok = "03s"
                'načítaj údaje potrebné pre tabulku aj zam pre vytvorenie názvu
                StrSQL = "SELECT OsCislo, Priezvisko, Meno, CisloKartyZam, Zaradenie FROM dsZamestnanec WHERE CisloKartyZam IS NOT NULL AND CisloKartyZam <> '' ORDER BY Priezvisko ASC"
                DA = New SqlClient.SqlDataAdapter(StrSQL, DBConnSEC)
                DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DT = New DataTable
                DA.Fill(DT)
                DA.Dispose()

                sDBkrok = "04s"
                'Vymaž obsah tabulky dsPlatnaKarta
                cmd = New SqlCommand
                cmd.Connection = DBConnSEC
                trans = DBConnSEC.BeginTransaction()
                cmd.Transaction = trans
                StrSQL = "DELETE FROM dsPlatnaKarta"
                cmd.CommandText = StrSQL
                cmd.CommandTimeout = gParamXMLConfig.CmdTimeout
                cmd.ExecuteNonQuery()

                sDBkrok = "05s"
                For i As Integer = 1 To gParamXMLConfig.CardNum
                    FormatzsKarta = FormatzsKarta & " "
                Next
                For i As Integer = 1 To gParamXMLConfig.Name
                    FormatZam = FormatZam & " "
                Next
                For i As Integer = 1 To gParamXMLConfig.Saldo
                    FormatSaldo = FormatSaldo & " "
                Next

                For Each dr In DT.Rows

                    'naplň položky
                    ' číslo kartu
                    PlatKarta = New PlatnaKarta
                    'ic
                    If Len(dr("CisloKartyZam")) <= gParamXMLConfig.CardNum Then
                        PlatKarta.TCisloKart = CStr(dr("CisloKartyZam"))
                    Else
                        'Osekaj predvolby az po definovanu pocet ciclic (zvolena id)
                        PlatKarta.TCisloKart = Strings.Right(CStr(dr("CisloKartyZam")), gParamXMLConfig.CardNum)
                        dr("CisloKartyZam") = PlatKarta.TCisloKart
                    End If

                    'Meno 
                    Dim ss2 As String = Trim(CStr(dr("Priezvisko"))) & " " & Trim(CStr(dr("Meno")))
                    ss2 = ZhodenieDiak(ss2)
                    PlatKarta.TZam = ss2

                    'Načítaj saldo pre kartu z dtPK
                    Dim aRows() As DataRow
                    aRows = dtPK.Select("TCisloKart='" & PlatKarta.TCisloKart & "'")
                    If aRows.Length = 1 Then
                        PlatKarta.TSaldo = CStr(aRows(0)("TSaldo"))
                    Else
                        PlatKarta.TSaldo = " "
                    End If

                    'vytvor záznam v tabulke dsPlatnaKarta
                    StrSQL = "INSERT INTO dsPlatnaKarta (TCisloKart, TZam, TSaldo) " &
                             "VALUES(@TCisloKart, @TZam, @TSaldo)"
                    cmd = New SqlCommand
                    cmd.Connection = DBConnSEC
                    cmd.Transaction = trans
                    cmd.CommandText = StrSQL
                    cmd.Parameters.AddWithValue("@TCisloKart", Mid(PlatKarta.TCisloKart, 1, 16))
                    cmd.Parameters.AddWithValue("@TZam", Mid(PlatKarta.TZam, 1, 32))
                    cmd.Parameters.AddWithValue("@TSaldo", Mid(PlatKarta.TSaldo, 1, 32))
                    cmd.CommandTimeout = gParamXMLConfig.CmdTimeout
                    cmd.ExecuteNonQuery()

                    PlatKarta = Nothing
                Next
                ' Secondary commit; from here on trans is Nothing, so a later error has nothing
                ' left to roll back.
                trans.Commit()
                trans = Nothing
                DT = Nothing
                dtPK = Nothing
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''''''''''''''''''''''''''Dodatočné operácie nad dtSaldo'''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Vyraď z DTsaldo záznamy ktore nemaju ZAM v priechodovom terminali (PRVY FOR) a aktualizuj saldo
            sDBkrok = "06"
            'Vyraďovanie zamestnancov z PRIMARY sa vykoná vždy PRIMARY -> SECONDARY
            Dim dtSaldo As DataTable = Nothing
            ' Both sources use the same ordering, but secondary rows are appended after primary
            ' rows, so the merged table is ordered per source and not as a whole.
            Dim SSQL As String = "Select * from dsPlatnaKarta order by TCisloKart ASC"
            If DBConnPRI IsNot Nothing Then
                dtSaldo = New DataTable
                'Načítaj všetky záznamy z tabulky dsPlatnaKarta
                Dim DA1 As New SqlClient.SqlDataAdapter(SSQL, DBConnPRI)
                DA1.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DA1.Fill(dtSaldo)
                DA1.Dispose()
                If DBConnSEC IsNot Nothing Then
                    Dim DA2 As New SqlClient.SqlDataAdapter(SSQL, DBConnSEC)
                    DA2.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    ' Fill adds the secondary rows to the same table; a card present in both
                    ' databases therefore appears twice in dtSaldo.
                    DA2.Fill(dtSaldo)
                    DA2.Dispose()
                End If

                sDBkrok = "06b"
                'načítaj údaje potrebné pre tabulku vyradenych zamestnancov
                StrSQL = "SELECT OsCislo, Priezvisko, Meno, CisloKartyZam, KodOrg, Zaradenie FROM dsZamestnanec WHERE CisloKartyZam IS NOT NULL AND CisloKartyZam <> '' ORDER BY Priezvisko ASC"
                TableZam = New DataTable
                ' TableZam gathers employees from both databases in the same appending way, and
                ' the file builder takes the first matching row.
                Dim DA3 As New SqlClient.SqlDataAdapter(StrSQL, DBConnPRI)
                DA3.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DA3.Fill(TableZam)
                DA3.Dispose()
                If DBConnSEC IsNot Nothing Then
                    Dim DA4 As New SqlClient.SqlDataAdapter(StrSQL, DBConnSEC)
                    DA4.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    DA4.Fill(TableZam)
                    DA4.Dispose()
                End If
                ' The organisation-to-terminal table is loaded only for VerziaDB_TO = "1" and only
                ' from primary; in other modes it stays Nothing and is never read.
                If gParamXMLConfig.VerziaDB_TO = "1" Then 'bez DESIGN
                    TableKartaZarad = New DataTable
                    Dim DA5 As New SqlClient.SqlDataAdapter("Select * from dsKartaZarad", DBConnPRI)
                    DA5.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    DA5.Fill(TableKartaZarad)
                    DA5.Dispose()
                End If

            Else
                ' Without a primary connection no file is produced, even if the secondary table
                ' was just rebuilt, and no log entry is written.
                Return False
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Pre každý terminál si vytvor vlastný text na základe dtSaldo a konfigurácie cez VytvorSuborSALDO
            sDBkrok = "06a"
            'Potrebujeme pocet cislic pre kartu PocetZnKarty
            Dim dtParam As New DataTable
            SSQL = "SELECT * FROM dsParam WHERE KodParam = 'PocetZnKarty'"
            ' The primary connection is non-null here, because the branch above returns early
            ' otherwise.
            Dim DA6 As New SqlClient.SqlDataAdapter(SSQL, DBConnPRI)
            DA6.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DA6.Fill(dtParam)
            If dtParam.Rows.Count = 1 Then
                Dim Retazec As String = dtParam.Rows(0)("HodnotaParam") & ""
                If IsNumeric(Retazec) Then
                    PocetZnKarty = CInt(Retazec)
                End If
            End If
            DA6.Dispose()
            ' Zero, negative or unread values fall back to 6 digits.
            If PocetZnKarty <= 0 Then
                PocetZnKarty = 6
            End If


            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Priprav zoznam kariet pre terminaly a uloz na miesto 

            sDBkrok = "07"
            If gParamXMLConfig.TerminalTimeproxKonf Then 'Nahraj SALDO.DAT do terminalov

                ' The first call with an empty terminal id writes a file with every card; each
                ' configured terminal then gets its own filtered file, and the first failure stops
                ' the rest.
                If VytvorSuborTimeproxSALDO("", TableZam, dtSaldo, NazovSuborVYDOKARTY, PocetZnKarty, TableKartaZarad, ExtDirectory) = False Then
                    mPrenosUpload = False
                    Return False
                Else
                    For Each dr In gTableConfigT.Rows
                        ' UseInternalClock decides whether the terminal id comes from the INTCLOCK
                        ' or the CLOCK column, and the same choice is used inside
                        ' VytvorSuborTimeproxSALDO to find the config row.
                        If gParamXMLConfig.UseInternalClock = "1" Then
                            IDSnimac = CStr(dr("INTCLOCK"))
                        Else
                            IDSnimac = CStr(dr("CLOCK"))
                        End If
                        If VytvorSuborTimeproxSALDO(IDSnimac, TableZam, dtSaldo, NazovSuborVYDOKARTY, PocetZnKarty, TableKartaZarad, ExtDirectory) = False Then
                            mPrenosUpload = False
                            Return False
                        End If
                    Next
                End If
            End If

            If gParamXMLConfig.TerminalMasterKonf Then 'Nahraj CARDS.DAT do terminalov

                ' The eMaster terminals follow the same pattern: one unfiltered call, then one
                ' call per row of gTableConfigM, stopping at the first failure.
                If VytvorSuborMasterCARDS("", TableZam, dtSaldo, NazovSuborMASTERCARDS, DBConnPRI) = False Then
                    mPrenosUpload = False
                    Return False
                Else
                    For Each dr In gTableConfigM.Rows
                        If gParamXMLConfig.UseInternalClock = "1" Then
                            IDSnimac = CStr(dr("INTCLOCK"))
                        Else
                            IDSnimac = CStr(dr("CLOCK"))
                        End If
                        If VytvorSuborMasterCARDS(IDSnimac, TableZam, dtSaldo, NazovSuborMASTERCARDS, DBConnPRI) = False Then
                            mPrenosUpload = False
                            Return False
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ErrMsg = ex.Message
            ' A failed rollback is ignored so that the original error still gets logged.
            If trans IsNot Nothing Then
                Try
                    trans.Rollback()
                Catch
                End Try
            End If
            ' The log line carries the step marker, e.g. "[04s]" shows that clearing the secondary
            ' table failed.
            ZapisLogFile("#err(xp)#" & " [" & sDBkrok & "] " & ex.Message, False, EventLogEntryType.Error, "")
            mPrenosUpload = False
            Return False
        End Try
        TableZam = Nothing
        DT = Nothing

        Return True
    End Function

#End Region

#Region "[p]VytvorSuborSALDO (RIESENIE pre Timeprox)"

    ''' <summary>
    ''' Priprav data pre súbor SALDO.DAT pre konkrétny terminál
    ''' </summary>
    ''' <param name="IDSnimac"></param>
    ''' <returns>Nazov Suboru</returns>
    ''' <remarks></remarks>
    Private Function VytvorSuborTimeproxSALDO(ByVal IDSnimac As String, ByVal TableZam As DataTable, ByVal TablePlatKarta As DataTable, ByRef NazovSuboru As String, _
                                              ByVal PocetZnKarty As Integer, ByVal TableKartaZarad As DataTable, _
                                              Optional ByVal ExtDirectory As String = "") As Boolean
        ' Writes one saldo.dat for a terminal: an empty IDSnimac includes every card, otherwise
        ' each card is checked against the employee's terminal assignment. The KARTY value of the
        ' terminal's config row caps the number of written lines and pads the file with dummy
        ' lines up to that count. Returns False and logs on any write error.
        Dim SW As StreamWriter = Nothing
        Dim dr As DataRow
        Dim radok, ErrMsg As String
        Dim Err As Boolean = False
        Dim ZaradenieDef As String() = Nothing

        Dim bVyraditZam As Boolean
        Dim aRows() As DataRow
        Dim Zaradenie() As String
        Dim i As Integer

        ' A string of PocetZnKarty zeros, used to left-pad numeric card numbers to the terminal's
        ' digit count.
        Dim maska As String = ""
        For i = 0 To PocetZnKarty - 1
            maska += "0"
        Next

        Try
            Dim PocetZam_FromConfig As Integer = 0
            'Vytvor definiciu vystupného textu 
            NazovSuboru = VratDirFile(Module1.eTypTerminalu.eTimeprox, "saldo.dat", IDSnimac, ExtDirectory, "", "")
            SW = New StreamWriter(NazovSuboru)

            'Vytvor prvy vstupny riadok pre terminal (najprv defaultny, potom nahradime prip. hodnotami z CONFIGU xml cez gTableConfig)
            Dim V1radok As String = "KNB"
            ' The terminal's config row supplies the line format and the line count only when
            ' exactly one row matches; otherwise the format stays "KNB" and no count is applied.
            If gParamXMLConfig.UseInternalClock = "1" Then
                aRows = gTableConfigT.Select("INTCLOCK='" & IDSnimac & "'")
            Else
                aRows = gTableConfigT.Select("CLOCK='" & IDSnimac & "'")
            End If
            If aRows.Length = 1 Then
                'Načítaj z datatable hodnotu LBLK (pocet zamest v konfiguraku)
                Dim LBLK As String = CStr(aRows(0)("KARTY")) 'dtro ws_config_t -> KARTY (zapíš ho najprv jako defaultny)
                ' A non-numeric KARTY keeps the count at 0, which means no cap and no padding.
                If IsNumeric(LBLK) Then
                    PocetZam_FromConfig = CInt(LBLK)
                End If
                V1radok = CStr(aRows(0)("SALDODAT")) 'Súčasný formát podkladu na prevzatia statusu posielaného z ETerminalu
            End If

            Dim CurPocetZam As Integer = 0

            For Each dr In TablePlatKarta.Rows

                ' bVyraditZam = True means the card is written; for the empty terminal id every
                ' card is written without checks.
                If IDSnimac = "" Then
                    bVyraditZam = True
                Else
                    'Over zamestnanca a jeho zaradenie
                    bVyraditZam = False
                    Dim CisloKarty As String = Trim(CStr(dr("TCisloKart")))
                    ' Non-numeric card numbers are never written to a terminal-specific file,
                    ' because bVyraditZam stays False for them.
                    If IsNumeric(CisloKarty) Then
                        If PocetZnKarty > gParamXMLConfig.CardNum Then
                            ' Padding applies only when the terminal expects more digits than
                            ' CardNum, e.g. PocetZnKarty = 8 and CardNum = 6 turn "123456" into
                            ' "00123456", which is then the value searched in TableZam.
                            CisloKarty = Strings.Right(maska & CisloKarty, PocetZnKarty)
                        End If

                        If gParamXMLConfig.VerziaDB_TO = "1" Then 'bez DESIGN

                            'Over v tabulke Zamestanec
                            aRows = TableZam.Select("CisloKartyZam='" & CisloKarty & "'")
                            If aRows.Length > 0 Then
                                Dim Zaradenie2 As String = aRows(0)("KodOrg") & ""
                                If Zaradenie2 = "" Then
                                    bVyraditZam = False
                                Else
                                    'Over korešpondenciu Terminalu a Zaradenie ZAM  cez tabulku dsKartaZarad
                                    Dim aRows2() As DataRow = TableKartaZarad.Select("KodOrg='" & Zaradenie2 & "'")
                                    If aRows2.Length = 1 Then
                                        'Over terminal na povolenie
                                        Dim ZoznamTerm As String = aRows2(0)("ZoznamTerm") & ""
                                        ' The terminal list is split on commas and compared
                                        ' exactly, with no trimming, so "1, 2" does not match
                                        ' terminal id "2".
                                        Dim ZoznamTermArray() As String = Split(ZoznamTerm, ",")
                                        For Each Hodnota As String In ZoznamTermArray
                                            If Hodnota = IDSnimac Then
                                                bVyraditZam = True
                                                Exit For
                                            End If
                                        Next
                                    ElseIf aRows2.Length > 1 Then
                                        'Chyba v konfigu dsKartaZarad
                                    End If
                                End If
                            End If

                        Else 'Riesenie s DESIGN

                            'Over v tabulke Zamestanec
                            aRows = TableZam.Select("CisloKartyZam ='" & CisloKarty & "'")
                            If aRows.Length > 0 Then

                                ' Only the part before the first "|" of the assignment is used, as
                                ' a comma-separated list of allowed terminals.
                                Zaradenie = Split(aRows(0)("zaradenie") & "", "|")
                                ' An empty assignment writes the card unless UploadSetClock is
                                ' "1".
                                If Zaradenie(0) = "" Then
                                    If gParamXMLConfig.UploadSetClock = "1" Then 'a nemá priradenú vychodzi terminal
                                        bVyraditZam = False
                                    Else
                                        bVyraditZam = True
                                    End If
                                Else
                                    ZaradenieDef = Split(Zaradenie(0), ",")  'Povolené Terminali
                                    If ZaradenieDef.Length > 0 Then
                                        For i = 0 To ZaradenieDef.Length - 1
                                            ' Only the last two characters are compared after
                                            ' zero-padding, e.g. entry " 3" becomes "03" and
                                            ' matches id "3" or "03"; an id "103" also yields "03"
                                            ' and matches.
                                            If Strings.Right("0" & Trim(ZaradenieDef(i)), 2) = Strings.Right("0" & IDSnimac, 2) Then
                                                bVyraditZam = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If

                            Else 'Ak ZAM nie je v DBZAM tak skontroluj nastavenie gparamxmlconfig
                                ' Cards with no employee row follow the same UploadSetClock rule
                                ' as an empty assignment.
                                If gParamXMLConfig.UploadSetClock = "1" Then
                                    bVyraditZam = False
                                Else
                                    bVyraditZam = True
                                End If
                            End If

                        End If


                    End If
                End If

                If bVyraditZam Then

                    'vytvor vstupný súbor zo záznamov, ktoré prejdú filtrom

                    'Vytvor riadok ktory je zhodny s Timeprox pre aktulizaciu saldo.dat 
                    CurPocetZam = CurPocetZam + 1

                    ' Every written card counts toward KARTY, and the loop stops once that many
                    ' lines are written, so extra cards beyond the cap never reach this terminal.
                    radok = VytvorRiadokTimeproxPreSaldo(dr, V1radok)

                    SW.WriteLine(radok)
                End If

                'Preruš cyklus načítaním údajov pre zoznam všetkých zamestnancov
                If PocetZam_FromConfig > 0 AndAlso CurPocetZam = PocetZam_FromConfig Then Exit For

            Next

            'POČET ZÁZNAMOV VYHOVUJE 32 , terminal vyžaduje 32xfix
            Do While CurPocetZam < PocetZam_FromConfig
                'Pridaj také-isté posledné riadky aby tabulka mala 32 záznamov
                radok = VytvorRiadokTimeproxPreSaldo(Nothing, V1radok)
                ' Fills the file up to the configured count with dummy lines, e.g. KARTY = 32 with
                ' 20 written cards adds 12 lines whose card field is all zeros.
                SW.WriteLine(radok)
                CurPocetZam = CurPocetZam + 1
            Loop

            'Zapis do Logu 
            ZapisLogFile(VratSuborCesty(NazovSuboru) & " - " & CStr(CurPocetZam), False, EventLogEntryType.Error, "")
        Catch Ex As Exception
            ErrMsg = "Chyba pri zápise údajov zo súboru." & vbCrLf & "[" & Ex.Message & "]"
            ErrMsg = Ex.Message
            Err = True
        Finally
            ' The writer is closed on both the success and the error path, so the file handle is
            ' released before the next terminal's file is opened.
            If SW IsNot Nothing Then
                SW.Close()
            End If
            TableZam = Nothing
        End Try

        ' The error is logged here, after the Finally, so the file is already closed when the log
        ' is written.
        If Err Then
            'zachytily sme chybu zápisu
            ZapisLogFile("#err(wr)# " & ErrMsg, False, EventLogEntryType.Error, "")
            Return False
        End If

        'Uskutočnil sa zápis záznamov do definovaného súboru
        Return True
    End Function

    ''' <summary>
    ''' Priprav riadok o rozsahu 32 cislic pre SALDO.DAT
    ''' </summary>
    ''' <param name="dr">Záznam Platnakarta alebo "Nothing"</param>
    ''' <param name="FormatSaldoDat">Formát definici prenosu položiek z tabulky Formát posielaných záznamov</param>
    ''' <returns>string riadok</returns>
    ''' <remarks></remarks>
    Private Function VytvorRiadokTimeproxPreSaldo(ByVal dr As DataRow, ByVal FormatSaldoDat As String) As String

        ' Builds one semicolon-separated line from a dsPlatnaKarta row: the card field always
        ' comes first, and letters 2 and 3 of the format string choose the optional name and saldo
        ' fields. Field widths come from CardNum, Name and Saldo in the configuration. A Nothing
        ' row produces the padding line used to fill the file to its fixed count.
        Dim zsKarta As String = ""
        Dim zam As String = ""
        Dim saldo As String = ""
        Dim formatedZam As String = ""
        Dim poz As Integer  'pozicia oreziania
        Dim tmp As String

        Dim fZam As String
        ' Each field starts as a blank of its configured width; for a padding line the card field
        ' is zeros instead of spaces.
        For i As Integer = 1 To gParamXMLConfig.CardNum
            If dr IsNot Nothing Then
                zsKarta = zsKarta & " "
            Else
                zsKarta = zsKarta & "0"
            End If
        Next
        For i As Integer = 1 To gParamXMLConfig.Name
            zam = zam & " "
            formatedZam = formatedZam & " "
        Next
        For i As Integer = 1 To gParamXMLConfig.Saldo
            saldo = saldo & " "
        Next

        If dr IsNot Nothing Then
            'skutočné udaje
            zsKarta = Mid(dr("TCisloKart") & zsKarta, 1, gParamXMLConfig.CardNum)
            zam = Mid(dr("Tzam") & zam, 1, gParamXMLConfig.Name)
            saldo = Mid(dr("Tsaldo") & saldo, 1, gParamXMLConfig.Saldo)

            ' The trimmed saldo is split on single spaces: two parts keep the second, three parts
            ' keep the second and third, any other count leaves the short name empty.
            Dim AS1 As String() = Split(Trim(saldo), " ")
            If AS1.Length = 2 Then
                formatedZam = AS1(1)
            ElseIf AS1.Length = 3 Then
                formatedZam = AS1(1) & " " & AS1(2)
            End If
            If Trim(formatedZam) = "" Then
                formatedZam = ""
            End If

            ' poz is the width taken by the saldo tail plus one separating space.
            poz = Len(formatedZam) + 1

            'vytvor meno doplnene prazdnymi znakmi na prislusny 
            tmp = zam
            ' Only the text before the first space is kept, which is the surname given how TZam is
            ' built.
            If InStr(tmp, " ") > 0 Then
                tmp = Mid(tmp, 1, InStr(tmp, " ") - 1)
            End If

            For i As Integer = 1 To gParamXMLConfig.Name
                fZam += " "
            Next

            ' Example with Name = 16 and saldo "A 12:30": tail "12:30", poz = 6, surname "Abc"
            ' padded and cut to 10 characters, giving "Abc        12:30", exactly 16 characters.
            tmp = tmp & fZam
            'skrat saldo na saldo - poz+1 
            formatedZam = Mid(tmp, 1, gParamXMLConfig.Name - poz) & " " & formatedZam
        End If

        Dim txt As String = zsKarta
        ' Letter 2 "N" adds the full name field and "M" the surname plus saldo tail; letter 3 "B"
        ' adds the saldo field, so "KNB" gives card;name;saldo and a one-letter format gives the
        ' card field alone.
        If Len(FormatSaldoDat) > 1 Then
            If Mid(FormatSaldoDat, 2, 1) = "N" Then  'Add NUMBER TO FORMAT
                txt = txt & ";" & zam
            ElseIf Mid(FormatSaldoDat, 2, 1) = "M" Then 'Add Name TO FORMAT
                txt = txt & ";" & formatedZam
            End If
        End If

        If Len(FormatSaldoDat) > 2 Then
            If Mid(FormatSaldoDat, 3, 1) = "B" Then 'Add Balance TO FORMAT
                txt = txt & ";" & saldo
            End If
        End If

        Return txt
    End Function

#End Region

End Class
