' Rebuilds the lists of valid cards in the database and writes them out as terminal files.
' VytvorZoznamKarietDAT deletes the old saldo.dat and cards.dat. It then refreshes dsPlatnaKarta
' on the primary database, and on the secondary one when it is given, from employees that have a
' card number, carrying each card's existing TSaldo into the new rows. After that it reads the
' cards and employees back from both databases and passes them to VytvorSuborTimeproxSALDO and
' VytvorSuborMasterCARDS, first with an empty clock and then once per configured terminal.
' VytvorZoznamKarietPF loads the employees valid today and passes them to VytvorSuborPfCards,
' which writes karty.dat. Apart from a missing primary connection, each failure is logged, clears
' mPrenosUpload and returns False; sDBkrok is ByRef, so the caller sees the last step code
' reached.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Threading.Thread
Imports System.Windows.Forms
Imports System.Net.Mail
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports WinSCP
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once the database tables and every enabled terminal file are rebuilt. An empty
    ''' ExtDirectory makes it delete the old terminal files first. A non-empty one skips the
    ''' deletion and is only forwarded to VytvorSuborTimeproxSALDO.
    ''' </summary>
    Private Function VytvorZoznamKarietDAT(ByVal Manualny As Boolean, ByRef sDBkrok As String,
                                           ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection,
                                           Optional ByVal ExtDirectory As String = "") As Boolean
        Dim sSQL As String
        Dim ChybaPopis As String

        Dim rows As DataRow
        Dim TableZam, TableTRADr As DataTable
        Dim TblPlatKart As DataTable
        Dim sCislo As String
        Dim sMeno As String
        Dim sSaldoKart As String
        Dim NazovSuborSALDO As String
        Dim NazovSuborMASTERCARDS As String

        Dim i As Integer
        Dim PPKRec As PlatnaKarta
        ' Default card length for the Timeprox file; it is replaced by the PocetZnKarty parameter
        ' from dsParam when that holds a positive number.
        Dim nPocetZnKarty As Integer = 6
        Dim trPRI As SqlTransaction
        Dim trSEC As SqlTransaction

        Try
            sDBkrok = "01df"

            If ExtDirectory = "" Then
                If gParamXMLConfig.TerminalTimeproxKonf Then
                    Dim SuborNaVymazanie As String
                    ' VratDirFile gives the Timeprox saldo.dat path; a file that is already absent
                    ' is not an error, because FileNotFoundException is swallowed.
                    SuborNaVymazanie = VratDirFile(eTypTerminalu.eTimeprox, "saldo.dat", "*", "", "", "")
                    Try
                        Kill(SuborNaVymazanie)
                    Catch ex As System.IO.FileNotFoundException
                    Catch exc As Exception
                        ' Any other delete failure aborts the rebuild before the database is
                        ' changed.
                        MsgBox("Pri odstraňovaní súborov so zoznamom platných kartičiek došlo k chybe." &
                                vbNewLine & "[" & exc.Message & "]",
                                MsgBoxStyle.Exclamation, "ZaltaZo")
                        ChybaPopis = exc.Message
                        ZapisDoProtokolSuboru("#err(ki)# " & ChybaPopis, "", False)
                        mPrenosUpload = False
                        Return False
                    End Try
                End If

                If gParamXMLConfig.TerminalMasterKonf Then
                    Dim SuborNaVymazanie As String
                    SuborNaVymazanie = VratDirFile(eTypTerminalu.eMaster, "cards.dat", "*", "", "", "")
                    Try
                        Kill(SuborNaVymazanie)
                    Catch ex As System.IO.FileNotFoundException
                    Catch exc As Exception
                        MsgBox("Pri odstraňovaní súborov so zoznamom platných kartičiek došlo k chybe." &
                           vbNewLine & "[" & exc.Message & "]",
                           MsgBoxStyle.Exclamation, "ZaltaZo")
                        ChybaPopis = exc.Message
                        ZapisDoProtokolSuboru("#err(ki)# " & ChybaPopis, "", False)
                        mPrenosUpload = False
                        Return False
                    End Try

                End If
            End If

            'Nacitanie informacii o pritomnosti do DT
            If DBConnPRI IsNot Nothing Then
                'Export karieti
                sDBkrok = "02"
                ' Existing rows are read before the delete below so that each card's TSaldo can be
                ' carried over into the rebuilt rows.
                sSQL = "SELECT * FROM dsPlatnaKarta "

                TableTRADr = New DataTable
                Dim TADataAdapter As New SqlDataAdapter(sSQL, DBConnPRI)
                TADataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                TADataAdapter.Fill(TableTRADr)
                TADataAdapter.Dispose()

                'Import informacii z DB do DT 
                sDBkrok = "03"
                ' Only employees with a non-empty card number get a row; the name and card columns
                ' are the only ones used in the loop below.
                sSQL = "SELECT OsCislo, Priezvisko, Meno, CisloKartyZam, Zaradenie FROM dsZamestnanec " &
                        "WHERE CisloKartyZam IS NOT NULL AND CisloKartyZam <> '' ORDER BY Priezvisko ASC"
                TableZam = New DataTable
                Dim ZAMDataAdapter As New SqlDataAdapter(sSQL, DBConnPRI)
                ZAMDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                ZAMDataAdapter.Fill(TableZam)
                ZAMDataAdapter.Dispose()

                sDBkrok = "04"
                trPRI = DBConnPRI.BeginTransaction()
                Dim cmd0 As New SqlCommand
                With cmd0
                    .Connection = DBConnPRI
                    .Transaction = trPRI
                    ' The delete and the inserts run in one transaction. If a command fails
                    ' partway, it is rolled back and dsPlatnaKarta keeps its previous rows.
                    sSQL = "DELETE FROM dsPlatnaKarta"
                    .CommandText = sSQL
                    .CommandTimeout = gParamXMLConfig.CmdTimeout
                    .ExecuteNonQuery()
                End With

                sDBkrok = "05"

                For i = 1 To gParamXMLConfig.CardNum 'naplnenie 16 miestneho retazca cislic
                    sCislo = sCislo & " "
                Next

                For i = 1 To gParamXMLConfig.Name 'naplnenie 32 miestneho retazca cislic
                    sMeno = sMeno & " "
                Next
                For i = 1 To gParamXMLConfig.Saldo 'naplnenie 32 miestneho retazca cislic
                    sSaldoKart = sSaldoKart & " "
                Next

                For Each rows In TableZam.Rows
                    PPKRec = New PlatnaKarta
                    ' Card numbers longer than CardNum keep their rightmost CardNum characters;
                    ' for example CardNum 10 turns 123456789012 into 3456789012. Shorter numbers
                    ' are kept as they are, with no padding.
                    If Len(rows!CisloKartyZam) <= gParamXMLConfig.CardNum Then
                        PPKRec.TCisloKart = rows!CisloKartyZam
                    Else
                        PPKRec.TCisloKart = Microsoft.VisualBasic.Right(rows!CisloKartyZam, gParamXMLConfig.CardNum)
                        ' The write-back changes only the in-memory row; dsZamestnanec keeps the
                        ' full number, and TableZam is reloaded from the database at step 06b.
                        rows!CisloKartyZam = PPKRec.TCisloKart
                    End If

                    ' The name is stored surname first, with ZhodenieDiak applied to the joined
                    ' text.
                    sMeno = Trim(rows!Priezvisko) & " " & Trim(rows!Meno)
                    sMeno = ZhodenieDiak(sMeno)
                    PPKRec.TZam = sMeno
                    Dim row33() As DataRow
                    ' The old saldo is looked up in TableTRADr by the possibly shortened card
                    ' number, because dsPlatnaKarta itself was already emptied inside this
                    ' transaction.
                    row33 = TableTRADr.Select("TCisloKart='" & PPKRec.TCisloKart & "'")
                    If row33.Length = 1 Then
                        PPKRec.TSaldo = row33(0)("TSaldo")
                    Else
                        ' No match, or more than one row for the same card, gives a single space
                        ' as the saldo.
                        PPKRec.TSaldo = " "
                    End If

                    sSQL = "INSERT INTO dsPlatnaKarta (TCisloKart, TZam, TSaldo) VALUES(@TCisloKart, @TZam, @TSaldo)"
                    'Zápis zamestnanca do SVYDO DB(databáza ktorá slúži na export pre PF)
                    Dim PLCmd As New SqlCommand
                    With PLCmd
                        .Connection = DBConnPRI
                        .Transaction = trPRI
                        .CommandText = sSQL
                        ' Values are cut to 16, 32 and 32 characters whatever CardNum, Name and
                        ' Saldo say, so a CardNum above 16 still stores at most 16 characters.
                        .Parameters.Add("@TCisloKart", Mid(PPKRec.TCisloKart, 1, 16))
                        .Parameters.Add("@TZam", Mid(PPKRec.TZam, 1, 32))
                        .Parameters.Add("@TSaldo", Mid(PPKRec.TSaldo, 1, 32))
                        .CommandTimeout = gParamXMLConfig.CmdTimeout
                        .ExecuteNonQuery()
                    End With
                    PPKRec = Nothing
                Next
                ' The commit makes the delete and all inserts take effect together; after it the
                ' transaction's Connection is Nothing, which the error handler checks to skip the
                ' rollback.
                trPRI.Commit()
                TableZam = Nothing
                TableTRADr = Nothing
            End If

            'Nacitanie informacii o pritomnosti do DT
            If DBConnSEC IsNot Nothing Then
                'Export karieti
                sDBkrok = "02s"

                ' The secondary database goes through the same rebuild in its own transaction and
                ' is committed separately, so a later failure cannot undo the primary commit.
                sSQL = "SELECT * FROM dsPlatnaKarta"
                TableTRADr = New DataTable
                Dim TADataAdapter As New SqlDataAdapter(sSQL, DBConnSec)
                TADataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                TADataAdapter.Fill(TableTRADr)
                TADataAdapter.Dispose()

                'Import informacii z DB do DT 
                sDBkrok = "03s"
                sSQL = "SELECT OsCislo,Priezvisko, Meno, CisloKartyZam, Zaradenie FROM dsZamestnanec " &
                        "WHERE CisloKartyZam IS NOT NULL AND CisloKartyZam <> '' ORDER BY Priezvisko ASC"
                TableZam = New DataTable
                Dim ZAMDataAdapter As New SqlDataAdapter(sSQL, DBConnSec)
                ZAMDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                ZAMDataAdapter.Fill(TableZam)
                ZAMDataAdapter.Dispose()


                sDBkrok = "04s"
                trSEC = DBConnSEC.BeginTransaction()
                Dim cmd0 As New SqlCommand
                With cmd0
                    .Connection = DBConnSec
                    .Transaction = trSEC
                    sSQL = "DELETE FROM dsPlatnaKarta"
                    .CommandText = sSQL
                    .CommandTimeout = gParamXMLConfig.CmdTimeout
                    .ExecuteNonQuery()
                End With

                sDBkrok = "05s"

                For i = 1 To gParamXMLConfig.CardNum 'naplnenie 16 miestneho retazca cislic
                    sCislo = sCislo & " "
                Next
                For i = 1 To gParamXMLConfig.Name 'naplnenie 32 miestneho retazca cislic
                    sMeno = sMeno & " "
                Next
                For i = 1 To gParamXMLConfig.Saldo 'naplnenie 32 miestneho retazca cislic
                    sSaldoKart = sSaldoKart & " "
                Next
                For Each rows In TableZam.Rows
                    PPKRec = New PlatnaKarta
                    If Len(rows!CisloKartyZam) <= gParamXMLConfig.CardNum Then
                        PPKRec.TCisloKart = rows!CisloKartyZam
                    Else
                        PPKRec.TCisloKart = Microsoft.VisualBasic.Right(rows!CisloKartyZam, gParamXMLConfig.CardNum)
                        rows!CisloKartyZam = PPKRec.TCisloKart
                    End If

                    sMeno = Trim(rows!Priezvisko) & " " & Trim(rows!Meno)
                    sMeno = ZhodenieDiak(sMeno)
                    PPKRec.TZam = sMeno
                    Dim row33() As DataRow
                    row33 = TableTRADr.Select("TCisloKart='" & PPKRec.TCisloKart & "'")
                    If row33.Length = 1 Then
                        PPKRec.TSaldo = row33(0)("TSaldo")
                    Else
                        PPKRec.TSaldo = " "
                    End If
                    sSQL = "INSERT INTO dsPlatnaKarta (TCisloKart, TZam, TSaldo) VALUES(@TCisloKart, @TZam, @TSaldo)"
                    'Zápis zamestnanca do SVYDO DB(databáza ktorá slúži na export pre PF)
                    Dim PLCmd As New SqlCommand
                    With PLCmd
                        .Connection = DBConnSEC
                        .Transaction = trSEC
                        .CommandText = sSQL
                        .Parameters.Add("@TCisloKart", Mid(PPKRec.TCisloKart, 1, 16))
                        .Parameters.Add("@TZam", Mid(PPKRec.TZam, 1, 32))
                        .Parameters.Add("@TSaldo", Mid(PPKRec.TSaldo, 1, 32))
                        .CommandTimeout = gParamXMLConfig.CmdTimeout
                        .ExecuteNonQuery()
                    End With
                    PPKRec = Nothing
                Next
                trSEC.Commit()
                TableZam = Nothing
                TableTRADr = Nothing
            End If

            sDBkrok = "06"
            'Vytvorenie saldo.dat pre TIMEPRO
            sSQL = "Select * from dsPlatnaKarta order by TCisloKart ASC"
            ' From here the rows of both databases are read back into shared tables for creating
            ' the files.
            If DBConnPRI IsNot Nothing Then
                TblPlatKart = New DataTable
                Dim PKDataAdapter As New SqlDataAdapter(sSQL, DBConnPRI)
                PKDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                PKDataAdapter.Fill(TblPlatKart)
                PKDataAdapter.Dispose()

                ' Fill appends the secondary rows after the primary ones, so TblPlatKart is sorted
                ' by card within each database but not across both, and a card present in both
                ' appears twice.
                If DBConnSEC IsNot Nothing Then
                    PKDataAdapter = New SqlDataAdapter(sSQL, DBConnSec)
                    PKDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    PKDataAdapter.Fill(TblPlatKart)
                    PKDataAdapter.Dispose()
                End If

                'Import informacii z DB do DT 
                sDBkrok = "06b"
                ' This reload adds KodOrg and returns the untruncated card numbers, since the
                ' write-back at step 05 never reached the database.
                sSQL = "SELECT OsCislo, Priezvisko, Meno, CisloKartyZam, KodOrg, Zaradenie FROM dsZamestnanec " &
                        "WHERE CisloKartyZam IS NOT NULL AND CisloKartyZam <> '' ORDER BY Priezvisko ASC"
                TableZam = New DataTable
                Dim ZAMDataAdapter As New SqlDataAdapter(sSQL, DBConnPRI)
                ZAMDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                ZAMDataAdapter.Fill(TableZam)
                ZAMDataAdapter.Dispose()

                ' Secondary employees are appended to the same table after the primary ones.
                If DBConnSEC IsNot Nothing Then
                    ZAMDataAdapter = New SqlDataAdapter(sSQL, DBConnSec)
                    ZAMDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    ZAMDataAdapter.Fill(TableZam)
                    ZAMDataAdapter.Dispose()
                End If

                ' dsKartaZarad is loaded only when VerziaDB_TO is 1; otherwise TableTRADr is still
                ' Nothing from the cleanup after the primary rebuild when it is passed to
                ' VytvorSuborTimeproxSALDO.
                If gParamXMLConfig.VerziaDB_TO = "1" Then
                    'nacitanie zaradeni z DB 
                    TableTRADr = New DataTable
                    Dim TADataAdapter As New SqlDataAdapter("Select * from dsKartaZarad", DBConnPRI)
                    TADataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    TADataAdapter.Fill(TableTRADr)
                    TADataAdapter.Dispose()
                End If
            Else
                ' Without a primary connection nothing is written and nothing is logged, though a
                ' secondary rebuild above may already be committed.
                Return False
            End If

            sDBkrok = "06a"
            Dim TabPocetZnStr As New DataTable
            ' The card length is read from the primary database only, and it is ignored unless
            ' exactly one matching row exists.
            sSQL = "SELECT * FROM dsParam WHERE KodParam = 'PocetZnKarty'"
            Dim PrmDataAdapter As New SqlDataAdapter(sSQL, DBConnPRI)
            PrmDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            PrmDataAdapter.Fill(TabPocetZnStr)
            If TabPocetZnStr.Rows.Count = 1 Then
                Dim vPocetZnStr As String
                ' Prefixing an empty string turns a DBNull value into empty text, which IsNumeric
                ' rejects, so the default of 6 stays.
                vPocetZnStr = "" & TabPocetZnStr.Rows(0).Item("HodnotaParam")
                If IsNumeric(vPocetZnStr) Then
                    nPocetZnKarty = vPocetZnStr
                End If
            End If
            PrmDataAdapter.Dispose()
            ' A stored value of 0 or -3, for example, falls back to 6.
            If nPocetZnKarty <= 0 Then nPocetZnKarty = 6

            sDBkrok = "07"
            If gParamXMLConfig.TerminalTimeproxKonf Then
                'Vytvorenie saldo.dat pre TIMEPRO
                If Not VytvorSuborTimeproxSALDO("", TableZam, TblPlatKart, NazovSuborSALDO, nPocetZnKarty, TableTRADr, ExtDirectory) Then
                    mPrenosUpload = False
                    Return False
                End If
                For Each ROW As DataRow In gTableConfigT.Rows
                    Dim sCLK As String
                    ' A UseInternalClock value of 1 selects the INTCLOCK column; any other value
                    ' selects CLOCK.
                    If gParamXMLConfig.UseInternalClock = "1" Then
                        sCLK = ROW("INTCLOCK")
                    Else
                        sCLK = ROW("CLOCK")
                    End If
                    If Not VytvorSuborTimeproxSALDO(sCLK, TableZam, TblPlatKart, NazovSuborSALDO, nPocetZnKarty, TableTRADr, ExtDirectory) Then
                        mPrenosUpload = False
                        Return False
                    End If
                Next
            End If

            'Vytvorenie cards.dat pre frmMaster
            If gParamXMLConfig.TerminalMasterKonf Then
                ' Master files follow the same pattern over gTableConfigM. They get the primary
                ' connection but neither nPocetZnKarty nor TableTRADr.
                If Not VytvorSuborMasterCARDS("", TableZam, TblPlatKart, NazovSuborMASTERCARDS, DBConnPRI) Then
                    mPrenosUpload = False
                    Return False
                End If
                For Each ROW As DataRow In gTableConfigM.Rows
                    Dim sCLK As String
                    If gParamXMLConfig.UseInternalClock = "1" Then
                        sCLK = ROW("INTCLOCK")
                    Else
                        sCLK = ROW("CLOCK")
                    End If
                    If Not VytvorSuborMasterCARDS(sCLK, TableZam, TblPlatKart, NazovSuborMASTERCARDS, DBConnPRI) Then
                        mPrenosUpload = False
                        Return False
                    End If
                Next
            End If

        Catch exc As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ChybaPopis = exc.Message
            ' sDBkrok in the log entry shows which step raised the exception.
            ZapisDoProtokolSuboru("#err(xp)# [" & sDBkrok & "] " & exc.Message, "", False)
            ' Connection is Nothing once a transaction has been committed or rolled back, so only
            ' a still-open transaction is rolled back. A failing rollback is ignored so that the
            ' logged error stays the original one.
            If trPRI IsNot Nothing AndAlso trPRI.Connection IsNot Nothing Then
                Try
                    trPRI.Rollback()
                Catch
                End Try
            End If
            If trSEC IsNot Nothing AndAlso trSEC.Connection IsNot Nothing Then
                Try
                    trSEC.Rollback()
                Catch
                End Try
            End If
            mPrenosUpload = False
            Return False
        End Try
        TableZam = Nothing
        TableTRADr = Nothing
        Return True
    End Function


    ''' <summary>
    ''' Builds karty.dat for the PF terminal from employees valid today. Unlike the DAT list, it
    ''' writes to no database table and does not leave out employees without a card number.
    ''' </summary>
    Private Function VytvorZoznamKarietPF(ByVal Manualny As Boolean, ByRef sDBkrok As String,
                                          ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Boolean
        Dim sSQL As String
        Dim ChybaPopis As String

        Dim TableZam As DataTable
        Dim NazovPFCardsDat As String

        Try
            sDBkrok = "01df"
            ' The path is fixed under the ZberPF folder of the application's startup directory.
            NazovPFCardsDat = Application.StartupPath & "\ZberPF\karty.dat"
            'Export kariet z dat suboru
            If gParamXMLConfig.TerminalPF Then
                Try
                    ' Deleting first means a failed rebuild leaves no old karty.dat behind; a
                    ' missing file is ignored.
                    Kill(NazovPFCardsDat)
                Catch ex As System.IO.FileNotFoundException
                Catch exc As Exception
                    MsgBox("Pri odstraňovaní súborov Karty.dat došlo k chybe." &
                       vbNewLine & "[" & exc.Message & "]",
                       MsgBoxStyle.Exclamation, "ZaltaZo")
                    ChybaPopis = exc.Message
                    ZapisDoProtokolSuboru("#err(kipf)# " & ChybaPopis, "", False)
                    mPrenosUpload = False
                    Return False
                End Try
            End If

            'Import informacii z DB do DT 
            If DBConnPRI IsNot Nothing Then
                sDBkrok = "06b"
                ' WherePlatneDatumSQL builds the validity condition for today from the DatNastup
                ' and DatVystup columns.
                sSQL = "SELECT OsCislo, Priezvisko, Meno, CisloKartyZam, KodOrg, Zaradenie FROM dsZamestnanec " &
                        " WHERE " & WherePlatneDatumSQL(System.DateTime.Today, "DatNastup", "DatVystup") & " ORDER BY Priezvisko ASC"
                TableZam = New DataTable
                Dim ZAMDataAdapter As New SqlDataAdapter(sSQL, DBConnPRI)
                ZAMDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                ZAMDataAdapter.Fill(TableZam)
                ZAMDataAdapter.Dispose()

                ' Secondary employees are appended to the same table, so an employee present in
                ' both databases is written twice.
                If DBConnSEC IsNot Nothing Then
                    ZAMDataAdapter = New SqlDataAdapter(sSQL, DBConnSec)
                    ZAMDataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    ZAMDataAdapter.Fill(TableZam)
                    ZAMDataAdapter.Dispose()
                End If
            Else
                Return False
            End If

            sDBkrok = "07"
            If gParamXMLConfig.TerminalPF Then
                'Export kariet z dat suboru
                If Not VytvorSuborPfCards(TableZam, NazovPFCardsDat) Then
                    mPrenosUpload = False
                    Return False
                End If
            End If

        Catch exc As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ChybaPopis = exc.Message
            ZapisDoProtokolSuboru("#err(xp)# [" & sDBkrok & "] " & exc.Message, "", False)
            mPrenosUpload = False
            Return False
        End Try
        TableZam = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Writes one line per employee into a new or overwritten file. Any write failure shows a
    ''' message box, is logged and returns False.
    ''' </summary>
    Private Function VytvorSuborPfCards(TableZam As DataTable, NazovSuboru As String) As Boolean
        Dim WR As StreamWriter
        Dim WrLine As String
        Dim MyMsgBoxPrompt As String
        Dim ChybaPopis As String
        Dim Chyba As Boolean = False

        Try

            WR = New System.IO.StreamWriter(NazovSuboru)
            'nachystanie zamestnancov 
            Dim i As Integer = 0

            Dim rows As DataRow
            For Each rows In TableZam.Rows
                ' The line format is 9 joined to OsCislo, then the card, then the first name
                ' before the surname, each part ended by a semicolon; for example OsCislo 123 with
                ' card 4567 gives 9123;4567; followed by the names. Appending an empty string
                ' turns DBNull names into empty text before ZhodenieDiak.
                WrLine = "9" & rows!OsCislo & ";" & rows!CisloKartyZam & ";" & ZhodenieDiak(rows!Meno & "") & " " & ZhodenieDiak(rows!Priezvisko & "") & ";"
                WR.WriteLine(WrLine)
                i = i + 1
            Next
            ' The log entry gives the file path with the number of lines written.
            ZapisDoProtokolSuboru(VratSuborCesty(NazovSuboru) & " - " & i, "", False)

        Catch exc As Exception
            Chyba = True
            MyMsgBoxPrompt = "Chyba pri zápise údajov zo súboru." & vbNewLine & "[" & exc.Message & "]"
            ChybaPopis = exc.Message
        Finally
            ' Closing in Finally flushes and releases the file even after a failed write, and
            ' before the message box below appears.
            If WR IsNot Nothing Then
                WR.Close()
            End If
            ' This clears only the local parameter; the caller's reference to the table is not
            ' affected.
            TableZam = Nothing
        End Try
        ' The error is reported after the Try block so that the message box does not hold the file
        ' open.
        If Chyba Then
            MessageBox.Show(MyMsgBoxPrompt, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ZapisDoProtokolSuboru("#err(wrpf)# " & ChybaPopis, "", False)
            Return False
        Else
            Return True
        End If
    End Function

End Class
