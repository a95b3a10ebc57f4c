' Drives a Windows Forms tool that backs up and restores SQL Server databases by sending BACKUP
' and RESTORE statements to the server held in the globals gServer, gAutentif, gUser and gPwd.
' Init must run before the form is used: it fills the combo boxes and picks a backup mode from the
' saved temp directory. The confirm button sends work to ZalohaDB for three backup modes: direct,
' through a local temp folder, or anonymizing. It sends restores to ObnovaDB. The anonymizing mode
' chains a backup, a restore under a new name, updates that blank out personal columns, and an
' optional second backup. RunNonQuery, RunQuery and TestExistujeDB open a fresh connection per
' statement, and ZalohaDB writes the chosen folder, temp directory and zip flag back to the XML
' settings.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Const cInfoRepair = "Ak databázový server je v móde SQL Server autentikácie, po obnove databázy spustite aplikáciu DBLogin a obnovte databázové pripojenie."
    Private Const cInfoRepair2 = "Ak databázový server je v móde SQL Server autentikácie, v následne zobrazenom okne vytvorte databázové prihlásenie."

    ''' <summary>
    ''' True only while Init runs, so the database combo's SelectedIndexChanged handler does not
    ''' rebuild file names while the data source is bound and the default database is preselected.
    ''' </summary>
    Private mInit As Boolean

    ''' <summary>
    ''' Must be called once after construction and before the form is shown. It clears mInit only at
    ''' the end, after TypZalohovania has already built the initial file names once.
    ''' </summary>
    Public Sub Init()
        mInit = True
        Me.Text = " DBBR   " + cVer

        ' The order of these four entries matters because cmdPotvrd_Click passes the selected
        ' index, as a string, to ZalohaDB, which matches it against its delete-mode constants;
        ' reordering them changes which purge rule a choice triggers.
        cboDeleteDest.Items.Add("Neodstrániť v adresári pre uloženie súboru so zálohou ostatné súbory")
        cboDeleteDest.Items.Add("Odstrániť v adresári pre uloženie súboru so zálohou všetky ostatné súbory s príponou .BAK a .ZIP")
        cboDeleteDest.Items.Add("Odstrániť v adresári pre uloženie súboru so zálohou ostatné súbory s príponou .BAK a .ZIP staršie ako týždeň")
        cboDeleteDest.Items.Add("Odstrániť v adresári pre uloženie súboru so zálohou ostatné súbory s príponou .BAK a .ZIP staršie ako mesiac")
        cboDeleteDest.SelectedIndex = 0

        ' The combo shows the gDatabases list through a BindingSource; a new list object must be
        ' bound again, as ObnovaDB does after a restore.
        Dim bs As New BindingSource(gDatabases, String.Empty)
        cboDatabazy.DataSource = bs

        ' Preselects Svydo by a case-insensitive match; if no item matches, whatever item the
        ' binding selected stays selected.
        If cboDatabazy.Items.Count > 0 Then
            For i As Integer = 0 To cboDatabazy.Items.Count - 1
                If UCase(cboDatabazy.Items(i)) = UCase("Svydo") Then
                    cboDatabazy.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        ' A non-empty gTempDir means the last saved backup went through a local temp directory, so
        ' network mode is preselected and both temp-directory boxes are filled; otherwise local
        ' mode is preselected. A proposed file name is filled only when the saved folder gDir
        ' still exists.
        If gTempDir <> "" Then
            opZalSiet.Checked = True
            eDirTempLocal.Text = gTempDir
            eDirTempLocalX.Text = gTempDir
            If System.IO.Directory.Exists(gDir) Then eFileBackupNET.Text = gDir + NazovSuboruZalohy(cboDatabazy.Text)
        Else
            opZalLoc.Checked = True
            If System.IO.Directory.Exists(gDir) Then eFileBackupLOC.Text = gDir + NazovSuboruZalohy(cboDatabazy.Text)
        End If

        ' Enables the group box of the selected mode and rebuilds the proposed file names.
        TypZalohovania()

        mInit = False
    End Sub

    ''' <summary>
    ''' Both radio fonts are reset first so exactly one is bold afterwards; the backup and restore
    ''' group boxes are always enabled opposite to each other.
    ''' </summary>
    Private Sub opBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opBackup.CheckedChanged
        opBackup.Font = New Font(opBackup.Font, FontStyle.Regular)
        opRestore.Font = New Font(opRestore.Font, FontStyle.Regular)
        If opBackup.Checked = True Then
            opBackup.Font = New Font(opBackup.Font, FontStyle.Bold)
            grNew.Enabled = True
            grUpdate.Enabled = False
        Else
            opRestore.Font = New Font(opRestore.Font, FontStyle.Bold)
            grNew.Enabled = False
            grUpdate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Every exit path of cmdPotvrd_Click calls this to re-enable the button and drop the wait
    ''' cursor that the handler set on entry.
    ''' </summary>
    Private Sub PotvrditEnabled()
        cmdPotvrd.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Validates the inputs of the selected mode and hands the work to ZalohaDB or ObnovaDB. Each
    ''' validation failure shows a message, focuses the control to fix and returns through
    ''' PotvrditEnabled.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        ' The button is disabled and DoEvents lets the disabled state and wait cursor paint before
        ' the long-running server calls block the UI thread.
        cmdPotvrd.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Dim AdresarSuborSource As String = ""
        Dim AdresarTemp As String = ""
        Dim NazovDB As String = ""
        ' The combo index (0 to 3) travels as a string; ZalohaDB compares it with its delete-mode
        ' constants.
        Dim DeleteBakFilesInDestDir As String = CStr(cboDeleteDest.SelectedIndex)
        Dim Zip As String

        If opBackup.Checked = True Then
            '---------------------------- zalohovanie databazy

            'vytvorenie zalohy
            Zip = "0"
            ' The zip flag is also a string, "1" or "0"; ZalohaDB both acts on it and saves it in
            ' the settings.
            If chkZip.Checked Then Zip = "1"

            If cboDatabazy.Text = "" Then
                MsgBox("Nezadaný názov databázy pre vytvorenie zálohy.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DBBR")
                cboDatabazy.Focus()
                Call PotvrditEnabled()
                Exit Sub
            End If
            ' Local mode: BACKUP TO DISK is executed by the server, so the chosen path must be
            ' reachable from the server machine itself.
            If opZalLoc.Checked Then
                'zalohovanie do adresara na lokalnom pevnom disku
                If eFileBackupLOC.Text = "" Then
                    MsgBox("Nezadaný súbor pre vytvorenie zálohy.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DBBR")
                    cmdFileBackupLOC.Focus()
                    Call PotvrditEnabled()
                    Exit Sub
                End If
                AdresarSuborSource = eFileBackupLOC.Text
                ' Clearing gTempDir here decides which mode Init preselects on the next start,
                ' through the settings saved by ZalohaDB.
                AdresarTemp = ""
                gTempDir = ""
                NazovDB = cboDatabazy.Text

                ' An empty temp directory selects ZalohaDB's direct mode, where the server writes
                ' to the final path.
                Call ZalohaDB(False, AdresarSuborSource, AdresarTemp, NazovDB, DeleteBakFilesInDestDir, False, Zip)

            ElseIf opZalSiet.Checked Then
                'zalohovanie do adresara na sietovom pevnom disku
                If eFileBackupNET.Text = "" Then
                    MsgBox("Nezadaný súbor pre vytvorenie zálohy.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DBBR")
                    cmdFileBackupNET.Focus()
                    Call PotvrditEnabled()
                    Exit Sub
                End If
                ' Network mode needs an existing temp directory: the server writes the backup
                ' there and ZalohaDB then moves the file to the network path. A directory that is
                ' not found also clears the box.
                If eDirTempLocal.Text = "" Then
                    MsgBox("Nezadaný adresár na lokálnom disku pre dočasné ukladanie záloh.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DBBR")
                    cmdDirTempLocal.Focus()
                    Call PotvrditEnabled()
                    Exit Sub
                End If
                If Directory.Exists(eDirTempLocal.Text) = False Then
                    MsgBox("Adresár na lokálnom disku pre dočasné ukladanie záloh nebol nájdený.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DBBR")
                    eDirTempLocal.Text = ""
                    cmdDirTempLocal.Focus()
                    Call PotvrditEnabled()
                    Exit Sub
                End If
                AdresarSuborSource = eFileBackupNET.Text
                AdresarTemp = eDirTempLocal.Text
                ' Stored in gTempDir so ZalohaDB saves it and Init preselects network mode on the
                ' next start.
                gTempDir = AdresarTemp
                NazovDB = cboDatabazy.Text

                Call ZalohaDB(False, AdresarSuborSource, AdresarTemp, NazovDB, DeleteBakFilesInDestDir, False, Zip)
            Else
                ' Third mode, an anonymized copy: only a temp directory is needed, because the
                ' intermediate backup file is created inside it and deleted after the restore.
                If eDirTempLocalX.Text = "" Then
                    MsgBox("Nezadaný adresár na lokálnom disku pre dočasné ukladanie záloh.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DBBR")
                    cmdDirTempLocalX.Focus()
                    Call PotvrditEnabled()
                    Exit Sub
                End If
                If Directory.Exists(eDirTempLocalX.Text) = False Then
                    MsgBox("Adresár na lokálnom disku pre dočasné ukladanie záloh nebol nájdený.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DBBR")
                    eDirTempLocalX.Text = ""
                    cmdDirTempLocalX.Focus()
                    Call PotvrditEnabled()
                    Exit Sub
                End If
                AdresarTemp = eDirTempLocalX.Text
                gTempDir = AdresarTemp

                ' The intermediate file is named from the database name with _ForGDPR appended.
                ' Passing ObnovaGDPR True makes ZalohaDB overwrite an existing file of that name
                ' without asking and skip the purge of old files, the success message, the
                ' read-only attribute and the backup date. The handler returns as soon as that
                ' backup fails, since ZalohaDB has already reported why.
                AdresarSuborSource = DoplnLomitko(eDirTempLocalX.Text) + NazovSuboruZalohy(cboDatabazy.Text + "_ForGDPR")
                NazovDB = cboDatabazy.Text

                'vytvorenie zalohy
                If ZalohaDB(False, AdresarSuborSource, AdresarTemp, NazovDB, "0", True, "0") = False Then
                    Call PotvrditEnabled()
                    Exit Sub
                End If
                'obnova do noveho nazvu
                NazovDB = cboDatabazy.Text + "_GDPR"
                ' The restored copy gets the suffix _GDPR. ObnovaDB takes NazovDB by reference and
                ' replaces it with the name confirmed in its dialog, so the following updates,
                ' prompts and the second backup target the database actually restored.
                If ObnovaDB(AdresarSuborSource, NazovDB, True) = False Then
                    Call PotvrditEnabled()
                    Exit Sub
                End If

                Try
                    ' The intermediate backup is no longer needed once restored; a failure to
                    ' delete it is ignored.
                    Kill(AdresarSuborSource)
                Catch exc As Exception
                End Try

                '--------------------------odstranenie osbnych udajov v db 
                If MsgBox("V obnovenej databáze '" + NazovDB + "' budú odstránené osobné údaje. Pokračovať?", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Call PotvrditEnabled()
                    Exit Sub
                End If

                ' Both updates run only against the restored copy, never the source database.
                ' Every employee row gets DEL in name, surname, email and phone; Login becomes
                ' OsCislo for rows whose PristupPrava is not '4'. If the first update succeeds and
                ' the second fails, the copy stays partly changed and the error is shown.
                Try
                    'odstranenie mena priezviska, emailu, telefonu
                    Call RunNonQuery("update dsZamestnanec SET Meno='DEL', Priezvisko='DEL', Email='DEL', Telefon='DEL'", NazovDB)
                    'nastavenie osobneho cisla ako login pre bezneho pouzivatela
                    Call RunNonQuery("update dsZamestnanec SET Login=OsCislo Where PristupPrava<>'4'", NazovDB)
                    MsgBox("V databáze '" + NazovDB + "' boli odstránené osobné údaje.", MsgBoxStyle.Information)
                Catch exc As Exception
                    Call PotvrditEnabled()
                    MsgBox("Pri odstraňovaní osobných údajov došlo k chybe: " + exc.Message, MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try

                '-------------------------- novy backup s vymazanymi udajmi
                If MsgBox("Chcete vytvoriť zálohu databázy '" + NazovDB + "' s odstránenými osobnými údajmi?", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Call PotvrditEnabled()
                    Exit Sub
                End If

                ' The second backup goes straight to the file chosen here, with an empty temp
                ' directory, so it uses direct mode. With OverwritePrompt off and ObnovaGDPR True,
                ' an existing file of the chosen name is replaced without any question.
                dlgSave.CheckFileExists = False
                dlgSave.Title = "Súbor so zálohou databázy " + NazovDB
                dlgSave.DefaultExt = ".bak"
                dlgSave.OverwritePrompt = False
                dlgSave.RestoreDirectory = True
                dlgSave.InitialDirectory = System.IO.Path.GetDirectoryName(AdresarSuborSource)
                dlgSave.Filter = "Súbory so zálohami (*.bak)|*.bak|Všetky súbory (*.*)|*.*"
                dlgSave.FileName = NazovSuboruZalohy(NazovDB)
                If dlgSave.ShowDialog(Me) = DialogResult.OK Then
                    ' Purge mode "0" and zip "0" are passed; the purge is skipped anyway because
                    ' ObnovaGDPR is True.
                    Dim Vytvorena As Boolean = ZalohaDB(False, dlgSave.FileName, "", NazovDB, "0", True, "0")
                    Call PotvrditEnabled()
                    If Vytvorena Then MsgBox("Záloha databázy '" + NazovDB + "' bola vytvorená v súbore " + dlgSave.FileName, MsgBoxStyle.Information)
                End If
            End If

        ElseIf opRestore.Checked = True Then
            '---------------------------- obnova databazy
            If eFileRestore.Text = "" Then
                MsgBox("Nezadaný súbor so zálohou databázy.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "DBBR")
                cmdFileRestore.Focus()
                Call PotvrditEnabled()
                Exit Sub
            End If
            ' The file must be checked here because the open dialog has CheckFileExists turned
            ' off.
            If System.IO.File.Exists(eFileRestore.Text) = False Then
                MsgBox("Súbor so zálohou databázy neexistuje.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "DBBR")
                cmdFileRestore.Focus()
                Call PotvrditEnabled()
                Exit Sub
            End If

            If MsgBox("Naozaj chcete obnoviť databázu zo zálohy?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DBBR") = MsgBoxResult.No Then
                Call PotvrditEnabled()
                Exit Sub

            End If
            ' ObnovaDB shows its own dialog for the target name and folder. The combo's database
            ' name is passed in and is overwritten with the restored name, which this handler does
            ' not use further.
            AdresarSuborSource = eFileRestore.Text
            NazovDB = cboDatabazy.Text
            Call ObnovaDB(AdresarSuborSource, NazovDB, False)
        End If

        Call PotvrditEnabled()
    End Sub

    ''' <summary>
    ''' Creates one backup file and returns True on success. AutoModZalohy True means unattended:
    ''' questions count as answered yes, errors go to WriteErrToFile where the code branches on the
    ''' flag, and success ends the process. The steps run in a set order: check that the database
    ''' exists, clear any earlier file at the final path, split the path, check directories,
    ''' optionally purge old backups, run BACKUP, verify, optionally zip, move, log, mark read-only,
    ''' record the date and save the settings.
    ''' </summary>
    Public Function ZalohaDB(ByVal AutoModZalohy As Boolean, ByVal AdresarSuborDest As String, ByVal TempLocalDir As String, ByVal NazovDB As String, ByVal DeleteBakFilesInDestDir As String, ByVal ObnovaGDPR As Boolean, ByVal Zip As String) As Boolean
        Dim ErrOccurs As Boolean
        Dim ErrTxt As String
        Dim BackupSuccess As Boolean = False

        'kontrola nazvu DB
        Try
            ' TestExistujeDB rethrows connection errors, so they are reported apart from a plain
            ' not-found result.
            If TestExistujeDB(NazovDB) = False Then
                MsgBox("Databáza '" + NazovDB + "' na danom serveri nebola nájdená.", MsgBoxStyle.Exclamation, "DBBR")
                ZalohaDB = False
                Exit Function
            End If
        Catch exc As Exception
            If AutoModZalohy = False Then MsgBox("Pri kontrole databázy '" + NazovDB + "' na serveri došlo k chybe." + Chr(13) + Chr(10) + exc.Message, MsgBoxStyle.Exclamation, "DBBR") Else WriteErrToFile("Pri kontrole databázy '" + NazovDB + "' na serveri došlo k chybe - " + exc.Message, "")
            ZalohaDB = False
            Exit Function
        End Try

        ' TempLocalDir = "" selects the direct mode below; any other value selects the
        ' temp-then-move mode.
        TempLocalDir = DoplnLomitko(TempLocalDir)

        Application.DoEvents()

        ' With zipping on, the file that ends up at the destination is the .zip, so that name is
        ' checked and deleted. Example: D:\Zal\Db.bak with Zip "1" checks D:\Zal\Db.zip.
        Dim TempSourceSuborName As String = AdresarSuborDest
        If Zip = "1" Then TempSourceSuborName = Replace(TempSourceSuborName, ".bak", ".zip")

        'mazanie povodneho suboru so zalohou
        If System.IO.File.Exists(TempSourceSuborName) Then

            ' Unattended and anonymizing runs overwrite without asking.
            If AutoModZalohy = False And ObnovaGDPR = False Then
                If MsgBox("Súbor " + TempSourceSuborName + " so zálohou databázy '" + NazovDB + "' už existuje. Prepísať súbor a pokračovať v zálohovaní?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DBBR") = MsgBoxResult.No Then
                    ZalohaDB = False
                    Exit Function
                End If
                Application.DoEvents()
            End If
            ' Finished backups are left read-only further down, and Kill fails on a read-only
            ' file, so the attribute is reset to Normal first. A failure here is left for Kill to
            ' report.
            Try
                System.IO.File.SetAttributes(TempSourceSuborName, IO.FileAttributes.Normal)
            Catch exc As Exception
            End Try
            Try
                Kill(TempSourceSuborName)
            Catch exc As Exception
                If AutoModZalohy = False Then
                    MsgBox("Pri odstraňovaní pôvodného súboru so zálohou " + TempSourceSuborName + " došlo k chybe." + Chr(13) + Chr(10) + exc.Message, MsgBoxStyle.Exclamation, "DBBR")
                Else
                    WriteErrToFile("Pri odstraňovaní pôvodného súboru so zálohou " + TempSourceSuborName + " došlo k chybe - " + exc.Message, "")
                End If
                ZalohaDB = False
                Exit Function
            End Try
        End If


        ' This checks the .bak name, not the zip name. With zipping on, a .bak left at the
        ' destination path also stops the backup. Without zipping, it catches a delete that left
        ' the file in place.
        If System.IO.File.Exists(AdresarSuborDest) Then
            If AutoModZalohy = False Then MsgBox("Pôvodný súbor so zálohou sa nepodarilo odstrániť.", MsgBoxStyle.Exclamation, "DBBR") Else WriteErrToFile("Pôvodný súbor so zálohou sa nepodarilo odstrániť, zálohovanie prerušené", "")
            ZalohaDB = False
            Exit Function
        End If

        ErrOccurs = False
        ErrTxt = ""

        ' Directory part, with its trailing separator, and file name of the destination, both
        ' filled by RozdelPath.
        Dim LocalESQL_ADR As String = ""
        Dim LocalESQL_SUB As String = ""

        Try

            ' Direct mode: only the destination directory must exist, because the server writes
            ' the file there itself.
            If TempLocalDir = "" Then

                'rozpoznanie adresara a suboru pre dest
                RozdelPath(AdresarSuborDest, LocalESQL_ADR, LocalESQL_SUB)
                If System.IO.Directory.Exists(LocalESQL_ADR) = False Then
                    If AutoModZalohy = False Then MsgBox("Adresár '" + LocalESQL_ADR + "' nebol nájdený.", MsgBoxStyle.Exclamation, "DBBR") Else WriteErrToFile("Adresár '" + LocalESQL_ADR + "' nebol nájdený", "")
                    ZalohaDB = False
                    Exit Function
                End If
            Else
                'rozpoznanie adresara a suboru pre dest
                RozdelPath(AdresarSuborDest, LocalESQL_ADR, LocalESQL_SUB)

                ' Temp mode: both the temp directory and the final directory must exist, and both
                ' are checked before the server starts writing.
                If System.IO.Directory.Exists(TempLocalDir) = False Then
                    If AutoModZalohy = False Then MsgBox("Adresár '" + TempLocalDir + "' nebol nájdený.", MsgBoxStyle.Exclamation, "DBBR") Else WriteErrToFile("Adresár '" + TempLocalDir + "' nebol nájdený", "")
                    ZalohaDB = False
                    Exit Function
                End If
                If System.IO.Directory.Exists(LocalESQL_ADR) = False Then
                    If AutoModZalohy = False Then MsgBox("Adresár '" + LocalESQL_ADR + "' nebol nájdený.", MsgBoxStyle.Exclamation, "DBBR") Else WriteErrToFile("Adresár '" + LocalESQL_ADR + "' nebol nájdený", "")
                    ZalohaDB = False
                    Exit Function
                End If

                'mazanie povodneho suboru so zalohou
                If System.IO.File.Exists(TempLocalDir + LocalESQL_SUB) Then
                    ' The backup is written into the temp directory under the destination's file
                    ' name, so a file left there from an earlier run is deleted first. Example:
                    ' temp C:\Tmp\ and destination \\srv\zal\Db.bak give C:\Tmp\Db.bak.
                    Try
                        System.IO.File.SetAttributes(TempLocalDir + LocalESQL_SUB, IO.FileAttributes.Normal)
                    Catch exc As Exception
                    End Try
                    Try
                        Kill(TempLocalDir + LocalESQL_SUB)
                    Catch exc As Exception
                        If AutoModZalohy = False Then
                            MsgBox("Pri odstraňovaní súboru '" + TempLocalDir + LocalESQL_SUB + "' so zálohou došlo k chybe." + Chr(13) + Chr(10) + exc.Message, MsgBoxStyle.Exclamation, "DBBR")
                        Else
                            WriteErrToFile("Pri odstraňovaní súboru '" + TempLocalDir + LocalESQL_SUB + "' so zálohou došlo k chybe - " + exc.Message, "")
                        End If
                        ZalohaDB = False
                        Exit Function
                    End Try
                End If

            End If

            ' The purge runs before the new backup exists, so the file about to be created is
            ' never among the deleted ones. It works on the final destination directory, not the
            ' temp directory.
            If ObnovaGDPR = False Then 'kontrola mazania suboru
                If DeleteBakFilesInDestDir <> cDeleteNo Then
                    Dim YesToDeleteBakFilesInDestDir As Boolean
                    ' Interactive runs ask a question worded for the chosen option; unattended
                    ' runs treat the option as already confirmed.
                    If AutoModZalohy = False Then
                        Dim otazka As String
                        Select Case DeleteBakFilesInDestDir
                            Case cDeleteAll
                                otazka = "Naozaj chcete odstrániť všetky ostatné súbory so zálohami databázy?"
                            Case cDeleteWeek
                                otazka = "Naozaj chcete odstrániť všetky ostatné súbory so zálohami databázy staršie ako týždeň?"
                            Case cDeleteMonth
                                otazka = "Naozaj chcete odstrániť všetky ostatné súbory so zálohami databázy staršie ako mesiac?"
                        End Select
                        If MsgBox(otazka, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then YesToDeleteBakFilesInDestDir = True Else YesToDeleteBakFilesInDestDir = False
                    Else
                        YesToDeleteBakFilesInDestDir = True
                    End If

                    If YesToDeleteBakFilesInDestDir = True Then
                        'odstranenie pripadnych suborov s priponou BAK a ZIP v adresari
                        If System.IO.Directory.Exists(LocalESQL_ADR) Then
                            ' GetFiles without a pattern lists only the top level of the
                            ' directory, so subfolders are left alone.
                            Dim arrList() As String = System.IO.Directory.GetFiles(LocalESQL_ADR)
                            For i As Integer = 0 To arrList.Length - 1
                                ' Only the last three characters are compared, ignoring case.
                                ' D:\Zal\Old.BAK and D:\Zal\x.zip match, while D:\Zal\a.bak.txt
                                ' does not.
                                If Microsoft.VisualBasic.Right(arrList(i), 3).ToUpper = "BAK" Or Microsoft.VisualBasic.Right(arrList(i), 3).ToUpper = "ZIP" Then
                                    Dim DeleteBakFiles As Boolean = False
                                    Select Case DeleteBakFilesInDestDir
                                        Case cDeleteAll
                                            DeleteBakFiles = True
                                        Case cDeleteWeek
                                            ' This uses the creation date and whole calendar days,
                                            ' so "older than a week" means at least 8 days. The
                                            ' month option below uses 31 days.
                                            If DateDiff(DateInterval.Day, System.IO.File.GetCreationTime(arrList(i)), Date.Today) > 7 Then DeleteBakFiles = True
                                        Case cDeleteMonth
                                            ' Example: a file created 31 days before today gives
                                            ' 31, which is not above 31, so it stays; at 32 days
                                            ' it is deleted.
                                            If DateDiff(DateInterval.Day, System.IO.File.GetCreationTime(arrList(i)), Date.Today) > 31 Then DeleteBakFiles = True
                                    End Select
                                    If DeleteBakFiles Then
                                        ' If the attribute cannot be reset, the file is skipped
                                        ' silently. Only a failed Kill is reported, and the loop
                                        ' goes on to the next file either way.
                                        Dim ErrOccursFile As Boolean = False
                                        Try
                                            System.IO.File.SetAttributes(arrList(i), IO.FileAttributes.Normal)
                                        Catch exc As Exception
                                            ErrOccursFile = True
                                        End Try
                                        If ErrOccursFile = False Then
                                            Try
                                                Kill(arrList(i))
                                            Catch exc As Exception
                                                If AutoModZalohy = False Then
                                                    MsgBox("Pri odstraňovaní súboru '" + arrList(i) + "' došlo k chybe." + Chr(13) + Chr(10) + exc.Message, MsgBoxStyle.Exclamation, "DBBR")
                                                Else
                                                    WriteErrToFile("Pri odstraňovaní súboru '" + arrList(i) + "' došlo k chybe - " + exc.Message, "")
                                                End If
                                            End Try
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If

            End If


            ' The server writes to the temp copy when a temp directory is set, otherwise straight
            ' to the destination.
            Dim DestFile As String
            If TempLocalDir <> "" Then
                DestFile = TempLocalDir + LocalESQL_SUB
            Else
                DestFile = AdresarSuborDest
            End If


            ' The database name is escaped with SqlName and the path with SqlStr because both are
            ' spliced into the statement text. A failure throws, and the outer Catch turns it into
            ' ErrOccurs.
            Call RunNonQuery("backup database [" + SqlName(NazovDB) + "] to disk='" + SqlStr(DestFile) + "'")
            'kontrola zalohy
            Try
                ' RESTORE VERIFYONLY reads the new file on the server and confirms it is a
                ' readable backup set before it is zipped or moved.
                If RunQuery("RESTORE VERIFYONLY FROM DISK  = '" + SqlStr(DestFile) + "'") Is Nothing Then
                    If AutoModZalohy = False Then MsgBox("Pri kontrole vytvoreného súboru so zálohou došlo k chybe.", MsgBoxStyle.Exclamation, "DBBR") Else WriteErrToFile("Pri kontrole vytvoreného súboru so zálohou došlo k chybe", "")
                    ZalohaDB = False
                    Exit Function
                End If
            Catch exc As Exception
                If AutoModZalohy = False Then MsgBox("Pri kontrole vytvoreného súboru so zálohou došlo k chybe (exc). " + Chr(13) + Chr(10) + exc.Message, MsgBoxStyle.Exclamation, "DBBR") Else WriteErrToFile("Pri kontrole vytvoreného súboru so zálohou došlo k chybe (exc) - " + exc.Message, "")
                ZalohaDB = False
                Exit Function
            End Try

            'presun suboru so zalohou
            Dim SuborNaPresun As String = TempLocalDir + LocalESQL_SUB

            ' Zipping works on whichever file the server wrote, temp or final. It then puts the
            ' .zip name into both the file to move and the final path, and deletes the .bak.
            ' Example: DestFile C:\Tmp\Db.bak becomes C:\Tmp\Db.zip and AdresarSuborDest
            ' \\srv\zal\Db.bak becomes \\srv\zal\Db.zip. A failed delete of the .bak is only
            ' logged.
            If Zip = "1" Then
                Dim NewDestFile As String = Replace(DestFile, ".bak", ".zip")
                ZipFile(DestFile, NewDestFile)
                SuborNaPresun = NewDestFile
                AdresarSuborDest = Replace(AdresarSuborDest, ".bak", ".zip")
                If System.IO.File.Exists(DestFile) Then
                    Try
                        System.IO.File.SetAttributes(DestFile, IO.FileAttributes.Normal)
                        Kill(DestFile)
                    Catch exc As Exception
                        WriteErrToFile("Pri odstraňovaní súboru so zálohou '" + DestFile + "' došlo k chybe: " + exc.Message, "")
                    End Try
                End If
            End If

            ' File.Move does not overwrite an existing target, which is why any earlier file at
            ' the destination was removed at the start.
            If TempLocalDir <> "" Then
                Try
                    System.IO.File.Move(SuborNaPresun, AdresarSuborDest)
                Catch exc As Exception
                    If AutoModZalohy = False Then
                        MsgBox("Pri presune súboru z '" + SuborNaPresun + "' do '" + AdresarSuborDest + "' došlo k chybe." + Chr(13) + Chr(10) + exc.Message, MsgBoxStyle.Exclamation, "DBBR")
                    Else
                        WriteErrToFile("Pri presune súboru z '" + SuborNaPresun + "' do '" + AdresarSuborDest + "' došlo k chybe - " + exc.Message, "")
                    End If
                    ErrOccurs = True
                    ErrTxt = exc.Message
                End Try
            End If

        Catch exc As Exception
            ' An exception from the purge listing, backup, zip or move steps lands here, and the
            ' remaining steps inside the Try are skipped.
            ErrOccurs = True
            ErrTxt = exc.Message
        End Try

        ' Errors are both shown and logged; success is announced only in interactive runs that are
        ' not part of the anonymizing flow.
        If ErrOccurs = True Then
            MsgBox("Pri vytváraní zálohy databázy a jej kontrole došlo k chybe." + Chr(13) + Chr(10) + ErrTxt, MsgBoxStyle.Critical, "DBBR")
            Call WriteErrToFile("Pri vytváraní zálohy databázy a jej kontrole došlo k chybe - " + ErrTxt, "")
        ElseIf AutoModZalohy = False And ObnovaGDPR = False Then
            MsgBox("Záloha databázy bola úspešne vytvorená.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "DBBR")
            Application.DoEvents()
        End If

        ' A successful run is logged with the server, the database and the final file name, which
        ' is the .zip name when zipping.
        If ErrOccurs = False Then
            If AutoModZalohy = False Then
                WriteErrToFile("Vytvorenie zálohy datababázy '" + NazovDB + "' z databázového servera '" + gServer + "' do súboru '" + AdresarSuborDest + "'", "")
            Else
                WriteErrToFile("Automatické vytvorenie zálohy datababázy '" + NazovDB + "' z databázového servera '" + gServer + "' do súboru '" + AdresarSuborDest + "'", "")
                BackupSuccess = True
            End If

            ' ReadOnly plus Archive (1 + 32 in the FileAttributes enum) marks the finished file,
            ' and a failure to set them is ignored. The backup date is written into the database
            ' only after the backup, so the backup file itself still holds the earlier date.
            If ObnovaGDPR = False Then
                Try
                    System.IO.File.SetAttributes(AdresarSuborDest, (IO.FileAttributes.ReadOnly + IO.FileAttributes.Archive))
                Catch exc As Exception
                End Try
                'zapis datumu zalohy do DB
                Dim retval As String = ZapisDatumZalohy(NazovDB)
            End If
        End If

        ' Interactive runs keep the destination folder in gDir, which later seeds the file dialogs
        ' and proposed file names. They then save the settings, with the password encrypted by a
        ' Crypto instance built from ck1 & ck2.
        If AutoModZalohy = False Then
            ' AdresarSuborDest must contain a backslash or a slash here. With none, InStrRev returns 0,
            ' the length becomes -1 and Mid$ throws. Example: D:\Zal\Db.bak gives D:\Zal before
            ' DoplnLomitko.
            gDir = Mid$(AdresarSuborDest, 1, Math.Max(InStrRev(AdresarSuborDest, "\"), InStrRev(AdresarSuborDest, "/")) - 1)
            gDir = DoplnLomitko(gDir)
            Dim temp As String = gPwd
            Dim cPwd As New Crypto(ck1 & ck2)
            temp = cPwd.StringEncrypt(temp)
            WriteXMLSettingsDB(gSuborXML, gDir, gUser, temp, gAutentif, gTempDir, gDeleteBakFilesTempDir, gServer, gDatabase, Zip)
        End If

        ' In unattended mode a successful backup ends the whole process with Application.Exit
        ' followed by End, so such a caller never receives the True result.
        If ErrOccurs = True Then
            ZalohaDB = False
        Else
            If BackupSuccess = True Then
                Application.Exit()
                End
            End If
            ZalohaDB = True
        End If


    End Function

    ''' <summary>
    ''' Restores a backup file into a database whose name and data folder the user confirms in
    ''' frmRestoreParam, then optionally maps a SQL login to it. NazovDB is ByRef and receives the
    ''' name actually restored. Returns False on cancel, on an unusable backup header or on any
    ''' exception, which is shown; returns True after the success message.
    ''' </summary>
    Function ObnovaDB(ByVal AdresarSuborDest As String, ByRef NazovDB As String, ByVal ObnovaGDPR As Boolean) As Boolean
        Dim InstProductVersion As String = 0
        Dim InstNameOnly As String = ""

        Application.DoEvents()

        Try

            Cursor.Current = Cursors.WaitCursor

            ' FILELISTONLY returns one row per database file in the backup. Exactly two rows are
            ' required: the first is taken as the data file and the second as the log file, and
            ' the MOVE clauses need their logical names. A backup with more files is refused.
            Dim DTName As DataTable = RunQuery("RESTORE FILELISTONLY FROM DISK = '" + SqlStr(AdresarSuborDest) + "'")
            If DTName Is Nothing Then
                MsgBox("Chyba pri zisťovaní hlavičky zálohy (1).", MsgBoxStyle.Exclamation, "DBBR")
                ObnovaDB = False : Exit Function
            End If

            If DTName.Rows.Count <> 2 Then
                MsgBox("Chyba pri zisťovaní hlavičky zálohy (2).", MsgBoxStyle.Exclamation, "DBBR")
                ObnovaDB = False : Exit Function
            End If

            Dim NoveDBname As String = ""
            Dim NovyDir As String = ""
            '-----------------------------------------
            Dim mdfName As String = DTName.Rows(0).Item("LogicalName")
            Dim ldfName As String = DTName.Rows(1).Item("LogicalName")
            '-----------------------------------------
            Dim DTMaster As DataTable = RunQuery("RESTORE HEADERONLY FROM DISK = '" + SqlStr(AdresarSuborDest) + "'")
            ' HEADERONLY supplies the name the database had when it was backed up, which becomes
            ' the dialog's default name.
            If DTMaster IsNot Nothing Then
                Dim NazovComputer_DTMaster As String = DTMaster.Rows(0).Item("ServerName") & ""
                NoveDBname = DTMaster.Rows(0).Item("DatabaseName") & ""
                InstNameOnly = NoveDBname
            End If
            '-----------------------------------------

            Dim DTMaster2 As DataTable = RunQuery("SELECT Filename FROM Sysdatabases WHERE name = 'Master'")
            ' The folder of master's data file becomes the default target folder. Example:
            ' C:\SQL\DATA\master.mdf gives C:\SQL\DATA.
            If DTMaster2 IsNot Nothing Then
                NovyDir = System.IO.Path.GetDirectoryName(DTMaster2.Rows(0).Item("filename") & "")
            End If

            ' In the anonymizing flow the caller's _GDPR name replaces the backed-up name as the
            ' default, and the dialog also receives the original name.
            If ObnovaGDPR Then NoveDBname = NazovDB

            Dim frmRestoreParam As New frmRestoreParam
            frmRestoreParam.DBdir = NovyDir
            frmRestoreParam.DBname = NoveDBname
            If ObnovaGDPR Then
                frmRestoreParam.ModZalohaObnovaX = True
                frmRestoreParam.ModZalohaObnovaXDBname = InstNameOnly
            End If
            frmRestoreParam.Init()
            ' Cancelling the dialog returns False before anything changes on the server.
            If frmRestoreParam.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                ObnovaDB = False : Exit Function
            End If

            Application.DoEvents()

            Cursor.Current = Cursors.WaitCursor

            NoveDBname = frmRestoreParam.DBname
            NovyDir = frmRestoreParam.DBdir
            ' NovyDir needs a trailing separator because the database name is appended to it
            ' directly in the MOVE clauses.
            NovyDir = DoplnLomitko(NovyDir)

            ' The existence check uses the name from the dialog, so overwriting any existing
            ' database, the source one included, needs a yes here; the restore itself then uses
            ' REPLACE.
            If TestExistujeDB(NoveDBname) Then

                Cursor.Current = Cursors.Default
                If MsgBox("Databáza '" + NoveDBname + "' na danom serveri existuje. Chcete prepísať pôvodnú databázu?",
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DBBR") = MsgBoxResult.No Then ObnovaDB = False : Exit Function

            End If
            Cursor.Current = Cursors.WaitCursor

            ' Written back before the restore so the caller sees the chosen name.
            NazovDB = NoveDBname

            ' Both files are moved into the chosen folder under the new database name. Example:
            ' folder D:\Data\ and name Svydo_GDPR give D:\Data\Svydo_GDPR.mdf and
            ' D:\Data\Svydo_GDPR.ldf, whatever the original physical names were.
            Dim strSQl As String = "RESTORE DATABASE [" + SqlName(NoveDBname) + "] FROM DISK = '" + SqlStr(AdresarSuborDest) +
                                   "' WITH REPLACE,Move '" + SqlStr(mdfName) +
                                   "' TO '" + SqlStr(NovyDir + NoveDBname) + ".mdf',Move '" + SqlStr(ldfName) +
                                   "' TO '" + SqlStr(NovyDir + NoveDBname) + ".ldf'"

            Call RunNonQuery(strSQl)

            'nacitanie zoznamu databaz do cboDB
            Dim DatabazyOld As String = cboDatabazy.SelectedValue

            ' The database list is rebuilt so a newly created database appears in the combo, and
            ' the previous selection is found again by a case-insensitive name match.
            gDatabases = New List(Of String)
            Dim Mess As String = ""
            If MakeConnect2(gDatabases, Mess) Then
                Dim bs As New BindingSource(gDatabases, String.Empty)
                cboDatabazy.DataSource = bs

                'vyber databazu vo vstupnom combo
                If cboDatabazy.Items.Count > 0 Then
                    For i As Integer = 0 To cboDatabazy.Items.Count - 1
                        If UCase(cboDatabazy.Items(i)) = UCase(DatabazyOld) Then
                            cboDatabazy.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If

            End If

            'zistenie verzie instancie
            strSQl = "SELECT SERVERPROPERTY('MachineName') AS ComputerName, SERVERPROPERTY('ServerName') AS InstanceName, " +
                     " SERVERPROPERTY('Edition') AS Edition, " +
                     " SERVERPROPERTY('ProductVersion') AS ProductVersion,  " +
                     " SERVERPROPERTY('ProductLevel') AS ProductLevel;   "
            ' Column 3 is ProductVersion, and only the major number before the first dot is kept.
            ' Example: 8.00.2039 gives 8 and 15.0.2000.5 gives 15. Version 8 uses the older system
            ' tables and procedures; every other version uses the sys catalog views with CREATE
            ' and DROP statements.
            InstProductVersion = RunQuery(strSQl, "").Rows(0).Item(3)
            If InstProductVersion <> "" Then
                If InStr(InstProductVersion, ".") > 0 Then
                    InstProductVersion = Mid$(InstProductVersion, 1, InStr(InstProductVersion, ".") - 1)
                End If
            End If

            ' nadefinovanie prihlasovacieho pouzivatela
            If frmRestoreParam.LoginUserName <> "" Then

                ' When the dialog supplies a login name, any database user of that name carried
                ' over from the backup is removed first, so it can be recreated against the login
                ' on this server.
                If InstProductVersion = "8" Then
                    strSQl = "IF  EXISTS (SELECT * FROM dbo.sysusers WHERE name = N'" + SqlStr(frmRestoreParam.LoginUserName) + "')" + " " +
                             " EXEC dbo.sp_revokedbaccess N'" + SqlStr(frmRestoreParam.LoginUserName) + "'"
                Else
                    'najdenie vlastnika schemy
                    strSQl = "SELECT name FROM sys.schemas WHERE principal_id = USER_ID('" + SqlStr(frmRestoreParam.LoginUserName) + "')"
                    ' A user that owns a schema cannot be dropped, so the schema it owns is handed
                    ' to dbo before DROP USER runs in the restored database.
                    Dim DTsp As DataTable = RunQuery(strSQl, frmRestoreParam.DBname)
                    If DTsp.Rows.Count > 0 Then
                        strSQl = "ALTER AUTHORIZATION ON SCHEMA::[" & SqlName(DTsp.Rows(0).Item("name")) & "] TO dbo "
                        Call RunNonQuery(strSQl, frmRestoreParam.DBname)
                    End If

                    strSQl = "IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N'" + SqlStr(frmRestoreParam.LoginUserName) + "') " +
                             " DROP USER [" + SqlName(frmRestoreParam.LoginUserName) + "]"
                End If
                Call RunNonQuery(strSQl, frmRestoreParam.DBname)

                ' The server login is created only if it is missing, with password policy and
                ' expiration checks off; an existing login keeps its current password.
                If InstProductVersion = "8" Then
                    strSQl = "IF NOT EXISTS (SELECT * FROM syslogins WHERE name = N'" + SqlStr(frmRestoreParam.LoginUserName) + "') " +
                             " EXEC sp_addlogin  N'" + SqlStr(frmRestoreParam.LoginUserName) + "', N'" + SqlStr(frmRestoreParam.LoginPWD) + "'"
                    Call RunNonQuery(strSQl, "master")
                Else
                    strSQl = "IF NOT EXISTS (SELECT * FROM sys.server_principals WHERE name = N'" + SqlStr(frmRestoreParam.LoginUserName) + "') " +
                             " CREATE LOGIN [" + SqlName(frmRestoreParam.LoginUserName) + "] WITH PASSWORD=N'" + SqlStr(frmRestoreParam.LoginPWD) + "', CHECK_EXPIRATION=OFF, CHECK_POLICY=OFF"
                    Call RunNonQuery(strSQl)
                End If

                ' The database user is then recreated for the login and added to db_owner; both
                ' version branches run the same sp_addrolemember call.
                If InstProductVersion = "8" Then
                    strSQl = "IF not EXISTS (SELECT * FROM dbo.sysusers WHERE name = N'" + SqlStr(frmRestoreParam.LoginUserName) + "')" + " " +
                        " EXEC dbo.sp_adduser N'" + SqlStr(frmRestoreParam.LoginUserName) + "', N'" + SqlStr(frmRestoreParam.LoginUserName) + "'"
                    Call RunNonQuery(strSQl, frmRestoreParam.DBname)
                Else
                    strSQl = " CREATE USER [" + SqlName(frmRestoreParam.LoginUserName) + "] FOR LOGIN [" + SqlName(frmRestoreParam.LoginUserName) + "]"
                    Call RunNonQuery(strSQl, frmRestoreParam.DBname)
                End If

                If InstProductVersion = "8" Then
                    strSQl = " EXEC sp_addrolemember N'db_owner', N'" + SqlStr(frmRestoreParam.LoginUserName) + "'"
                    Call RunNonQuery(strSQl, frmRestoreParam.DBname)
                Else
                    strSQl = " EXEC sp_addrolemember N'db_owner', N'" + SqlStr(frmRestoreParam.LoginUserName) + "'"
                    Call RunNonQuery(strSQl, frmRestoreParam.DBname)
                End If

            End If

            frmRestoreParam = Nothing
            Cursor.Current = Cursors.Default
            MsgBox("Databáza '" + NoveDBname + "' bola obnovená.", MsgBoxStyle.Information)


        Catch exc As Exception
            ' Any failure returns False, including one in the login steps after a completed
            ' restore, so False does not mean the database was left untouched.
            Cursor.Current = Cursors.Default
            MsgBox("Pri obnove databázy došlo k chybe: " + Chr(13) + Chr(10) + exc.Message, MsgBoxStyle.Critical)
            ObnovaDB = False : Exit Function
        End Try


        ObnovaDB = True


    End Function

    ''' <summary>
    ''' Escapes a value for a T-SQL string literal by doubling single quotes: a'b becomes a''b.
    ''' Callers add the surrounding quotes themselves.
    ''' </summary>
    Private Shared Function SqlStr(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    ''' <summary>
    ''' Escapes a value for a bracketed T-SQL identifier by doubling closing brackets: a]b becomes
    ''' a]]b inside [ ].
    ''' </summary>
    Private Shared Function SqlName(ByVal s As String) As String
        Return Replace(s, "]", "]]")
    End Function

    ''' <summary>
    ''' Runs one statement on a new connection to gServer, in Master when no database is given. It
    ''' uses Windows authentication when gAutentif equals cWinAut, otherwise gUser and gPwd.
    ''' Exceptions reach the caller.
    ''' </summary>
    Sub RunNonQuery(ByVal que As String, Optional ByVal NazovDB As String = "")
        If NazovDB = "" Then NazovDB = "Master"
        Dim _ConnectStr As String
        If gAutentif = cWinAut Then
            _ConnectStr = "Data Source=" + gServer + ";Database=" + NazovDB + ";integrated security=SSPI;"
        Else
            _ConnectStr = "Data Source=" + gServer + ";Database=" + NazovDB + ";User ID=" + gUser + ";Password=" + gPwd
        End If
        Using cn As New SqlConnection(_ConnectStr)
            Try
                cn.Open()
                Using oCMD As New SqlCommand(que, cn)
                    ' Zero removes the command timeout, so long backups and restores are not cut
                    ' off.
                    oCMD.CommandTimeout = 0
                    oCMD.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Throw ex
            Finally
                cn.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Uses the same connection rules as RunNonQuery and returns the first result set, filled into
    ''' a new DataTable.
    ''' </summary>
    Private Function RunQuery(ByVal que As String, Optional ByVal NazovDB As String = "") As DataTable
        If NazovDB = "" Then NazovDB = "Master"
        Dim _ConnectStr As String
        If gAutentif = cWinAut Then
            _ConnectStr = "Data Source=" + gServer + ";Database=" + NazovDB + ";integrated security=SSPI;"
        Else
            _ConnectStr = "Data Source=" + gServer + ";Database=" + NazovDB + ";User ID=" + gUser + ";Password=" + gPwd
        End If
        Using cn As New SqlConnection(_ConnectStr)
            Try
                Dim dt As New DataTable
                cn.Open()
                Using oCMD As New SqlCommand(que, cn)
                    oCMD.CommandTimeout = 0
                    Dim oDA As New SqlDataAdapter(oCMD)
                    oDA.Fill(dt)
                    Dim dsDataSet As New DataSet()
                    dsDataSet.Tables.Add(dt)
                End Using
                Return dt
            Catch ex As Exception
                Throw ex
            Finally
                cn.Close()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' End stops the process at once, without further form events.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        End
    End Sub

    ''' <summary>
    ''' Starts in the last saved backup folder; whether the chosen file exists is checked on
    ''' confirm.
    ''' </summary>
    Private Sub cmdFileRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFileRestore.Click
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Súbor so zálohou"
        If gDir <> "" Then
            dlgOpen.InitialDirectory = gDir
        Else
            dlgOpen.InitialDirectory = ""
        End If
        dlgOpen.Filter = "Súbory so zálohami (*.bak)|*.bak|Všetky súbory (*.*)|*.*"

        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            eFileRestore.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' Replaces the BACKUP row of dsParam in the given database with today's date, in the current
    ''' culture's short date format. Errors are swallowed, so a database without dsParam still
    ''' counts as backed up.
    ''' </summary>
    Private Function ZapisDatumZalohy(ByVal NazovDB As String) As String
        'vytvorenie noveho parametra DSparam a zapisanie posledneho datumu zalohy
        Try
            RunNonQuery("DELETE FROM dsParam WHERE KodParam = 'BACKUP'; INSERT INTO dsParam (KodParam,hodnotaParam) VALUES ('BACKUP','" + Date.Today.ToShortDateString + "') ", NazovDB)
        Catch exc As Exception
        End Try
    End Function

    ''' <summary>
    ''' The automatic-backup configuration form is set up with Init(False) and shown modally.
    ''' </summary>
    Private Sub mnuAutZal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutZal.Click
        Dim frmAutoConf As New frmAutoConf
        frmAutoConf.Init(False)
        frmAutoConf.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Proposes a file name for the selected database, in gDir or in c:\ when no folder is saved.
    ''' OverwritePrompt is off because ZalohaDB asks before replacing an existing file.
    ''' </summary>
    Private Sub cmdFileBackupLOC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFileBackupLOC.Click
        dlgSave.CheckFileExists = False
        dlgSave.Title = "Súbor so zálohou"
        dlgSave.DefaultExt = ".bak"
        dlgSave.OverwritePrompt = False
        dlgSave.RestoreDirectory = True
        If gDir <> "" Then
            dlgSave.InitialDirectory = gDir
        Else
            If IO.Directory.Exists("c:\") Then dlgSave.InitialDirectory = "c:\"
        End If
        dlgSave.Filter = "Súbory so zálohami (*.bak)|*.bak|Všetky súbory (*.*)|*.*"
        dlgSave.FileName = NazovSuboruZalohy(cboDatabazy.Text)
        If dlgSave.ShowDialog(Me) = DialogResult.OK Then
            eFileBackupLOC.Text = dlgSave.FileName
        End If
    End Sub

    ''' <summary>
    ''' Same as the local picker, but fills the network path box.
    ''' </summary>
    Private Sub cmdFileBackupNET_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFileBackupNET.Click
        dlgSave.CheckFileExists = False
        dlgSave.Title = "Súbor so zálohou"
        dlgSave.DefaultExt = ".bak"
        dlgSave.OverwritePrompt = False
        dlgSave.RestoreDirectory = True
        If gDir <> "" Then
            dlgSave.InitialDirectory = gDir
        Else
            If IO.Directory.Exists("c:\") Then dlgSave.InitialDirectory = "c:\"
        End If
        dlgSave.Filter = "Súbory so zálohami (*.bak)|*.bak|Všetky súbory (*.*)|*.*"
        dlgSave.FileName = NazovSuboruZalohy(cboDatabazy.Text)
        If dlgSave.ShowDialog(Me) = DialogResult.OK Then
            eFileBackupNET.Text = dlgSave.FileName
        End If
    End Sub

    ''' <summary>
    ''' Picks the local temp directory used by network mode.
    ''' </summary>
    Private Sub cmdDirTempLocal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDirTempLocal.Click
        Dim FBD As New FolderBrowserDialog
        FBD.ShowNewFolderButton = True
        FBD.RootFolder = Environment.SpecialFolder.MyComputer
        If FBD.ShowDialog(Me) = DialogResult.OK Then
            eDirTempLocal.Text = FBD.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Handles all three mode radios. A change fires for both the unchecked and the newly checked
    ''' radio, which does no harm because TypZalohovania reads the current state.
    ''' </summary>
    Private Sub opZal____CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZalLoc.CheckedChanged, OpZalObnovaX.CheckedChanged, opZalSiet.CheckedChanged
        TypZalohovania()
    End Sub

    ''' <summary>
    ''' Enables exactly one of the three group boxes, with the final branch covering the anonymizing
    ''' mode. It then rebuilds the proposed file names, also during Init.
    ''' </summary>
    Private Sub TypZalohovania()
        If opZalLoc.Checked = True Then
            grZalLoc.Enabled = True
            grZalNet.Enabled = False
            grZalObnX.Enabled = False
        ElseIf opZalSiet.Checked = True Then
            grZalLoc.Enabled = False
            grZalNet.Enabled = True
            grZalObnX.Enabled = False
        Else
            grZalLoc.Enabled = False
            grZalNet.Enabled = False
            grZalObnX.Enabled = True
        End If
        VytvorNazovSuboruPreBackup()
    End Sub

    ''' <summary>
    ''' Examples: C:\a\b.bak gives C:\a\ and b.bak; /a/b.bak gives /a/ and b.bak; C:\a\ gives C:\a\
    ''' and ""; b.bak with no backslash or slash gives "" and b.bak. The function always returns True.
    ''' </summary>
    Private Function RozdelPath(ByVal Cesta As String, ByRef Adresar As String, ByRef Subor As String) As Boolean
        ' Surrounding spaces are removed before splitting.
        Cesta = Trim(Cesta)
        If Cesta = "" Then
            Adresar = "" : Subor = "" : RozdelPath = True : Exit Function
        ElseIf Microsoft.VisualBasic.Right(Cesta, 1) = "\" OrElse Microsoft.VisualBasic.Right(Cesta, 1) = "/" Then
            Adresar = Cesta : Subor = "" : RozdelPath = True : Exit Function
        End If
        ' The later of the last backslash and the last slash marks the split. With neither, the
        ' index is 0, giving an empty directory and the whole string as the file name.
        Dim InStrRevX As Integer = Math.Max(InStrRev(Cesta, "\"), InStrRev(Cesta, "/"))
        Adresar = Mid$(Cesta, 1, InStrRevX)
        Subor = Mid$(Cesta, InStrRevX + 1)
        RozdelPath = True
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ConnectionStr As String = "server=.\sql2014;database=master;integrated Security=SSPI"
        Dim CommandStr As String = "RESTORE FILELISTONLY FROM DISK = 'c:\adest\ZalohaDB_hm_20171010.bak'"

        Using connection As New SqlConnection(ConnectionStr)
            Using command As New SqlCommand(CommandStr, connection)
                Dim dt As New DataTable
                Dim oDA As New SqlDataAdapter(command)
                oDA.Fill(dt)
                For Each d As DataRow In dt.Rows
                    Console.WriteLine("Logical name: {0}", d.Item("LogicalName"))
                    Console.WriteLine("Physical file name: {0}", d.Item("PhysicalName"))
                Next
                Dim dsDataSet As New DataSet()
                dsDataSet.Tables.Add(dt)

            End Using
        End Using
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CommandStr As String = "SELECT Filename FROM Sysdatabases WHERE name = 'Master'"
        Using connection As New SqlConnection("server=.\sql2014;database=master;integrated Security=SSPI")
            Using command As New SqlCommand(CommandStr, connection)
                Dim dt As New DataTable
                Dim oDA As New SqlDataAdapter(command)
                oDA.Fill(dt)
                Dim dsDataSet As New DataSet()
                dsDataSet.Tables.Add(dt)
            End Using
        End Using
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim table As DataTable = System.Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources()
        For Each row As DataRow In table.Rows
            MsgBox(row("ServerName") & "\" & row("InstanceName") & "   " & row(2) & "  " & row(3))
        Next
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CommandStr As String = "SELECT @@VERSION AS VER"
        CommandStr = "SELECT SERVERPROPERTY('MachineName') AS ComputerName, SERVERPROPERTY('ServerName') AS InstanceName, " +
                     " SERVERPROPERTY('Edition') AS Edition, " +
                     " SERVERPROPERTY('ProductVersion') AS ProductVersion,  " +
                     " SERVERPROPERTY('ProductLevel') AS ProductLevel;   "
        MsgBox(RunQuery(CommandStr, "").Rows(0).Item(0))
    End Sub

    ''' <summary>
    ''' Skipped during Init; after that, every new database choice proposes fresh file names.
    ''' </summary>
    Private Sub cboDatabazy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabazy.SelectedIndexChanged
        If mInit = False Then VytvorNazovSuboruPreBackup()
    End Sub

    ''' <summary>
    ''' For the local and network path boxes in turn, takes the folder of the current path, or gDir
    ''' when the box is empty, and puts a new file name for the selected database there, but only
    ''' when that folder exists. Example: D:\Zal\Old.bak with database X becomes D:\Zal\ plus
    ''' NazovSuboruZalohy(X). Any exception, such as one from an invalid path, stops the update
    ''' silently.
    ''' </summary>
    Private Sub VytvorNazovSuboruPreBackup()
        Try
            'vytvor novy nazov suboru pre backup
            Dim FullDir As String
            If eFileBackupLOC.Text <> "" Then FullDir = eFileBackupLOC.Text Else FullDir = gDir
            FullDir = System.IO.Path.GetDirectoryName(FullDir)
            FullDir = DoplnLomitko(FullDir)
            If System.IO.Directory.Exists(FullDir) Then eFileBackupLOC.Text = FullDir + NazovSuboruZalohy(cboDatabazy.Text)

            If eFileBackupNET.Text <> "" Then FullDir = eFileBackupNET.Text Else FullDir = gDir
            FullDir = System.IO.Path.GetDirectoryName(FullDir)
            FullDir = DoplnLomitko(FullDir)
            If System.IO.Directory.Exists(FullDir) Then eFileBackupNET.Text = FullDir + NazovSuboruZalohy(cboDatabazy.Text)
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picks the temp directory used by the anonymizing mode.
    ''' </summary>
    Private Sub cmdDirTempLocalX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirTempLocalX.Click
        Dim FBD As New FolderBrowserDialog
        FBD.ShowNewFolderButton = True
        FBD.RootFolder = Environment.SpecialFolder.MyComputer
        If FBD.ShowDialog(Me) = DialogResult.OK Then
            eDirTempLocalX.Text = FBD.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it works without a form instance. Looks the name up in master.dbo.sysdatabases
    ''' through a parameter, sending a Nothing name as an empty string. Returns True when at least
    ''' one row matches; connection or query errors are rethrown.
    ''' </summary>
    Public Shared Function TestExistujeDB(ByVal database As String) As Boolean
        Dim _ConnectStr As String
        If gAutentif = cWinAut Then
            _ConnectStr = "Data Source=" + gServer + ";Database=Master;integrated security=SSPI;"
        Else
            _ConnectStr = "Data Source=" + gServer + ";Database=Master;User ID=" + gUser + ";Password=" + gPwd
        End If
        Dim strSQL As String = "select * from master.dbo.sysdatabases where name=@name"
        Dim blVYSL As Boolean = False
        Try
            Using cn As New SqlConnection(_ConnectStr)
                cn.Open()
                Using oCMD As New SqlCommand(strSQL, cn)
                    oCMD.CommandTimeout = 0
                    oCMD.Parameters.AddWithValue("@name", If(database, ""))
                    Using reader As SqlDataReader = oCMD.ExecuteReader()
                        blVYSL = reader.HasRows()
                    End Using
                End Using
            End Using
            Return blVYSL
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes InFile as the single entry of a new zip archive at compression level 6. The entry
    ''' carries only the file name, without folders, and the current time. The input is read in
    ''' chunks until the count of bytes read reaches the file length.
    ''' </summary>
    Private Sub ZipFile(ByVal InFile As String, ByVal zipFileName As String)
        Dim crc As New ICSharpCode.SharpZipLib.Checksum.Crc32()
        Dim s As ICSharpCode.SharpZipLib.Zip.ZipOutputStream = New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(System.IO.File.Create(zipFileName))

        s.SetLevel(6)

        Dim fs As FileStream = File.OpenRead(InFile)
        InFile = New FileInfo(InFile).Name

        Dim entry As ICSharpCode.SharpZipLib.Zip.ZipEntry = New ICSharpCode.SharpZipLib.Zip.ZipEntry(InFile)
        entry.DateTime = DateTime.Now
        entry.Size = fs.Length
        s.PutNextEntry(entry)

        ' VB array bounds give the upper index, so this buffer holds 65537 bytes.
        Dim buffer As Byte() = New Byte(65536) {}
        ' The first chunk is written before the loop; an empty file reads 0 bytes and skips the
        ' loop.
        Dim sourceBytes As Long = fs.Read(buffer, 0, buffer.Length)
        s.Write(buffer, 0, sourceBytes)

        Try
            While sourceBytes < fs.Length
                Dim readBytes As Integer = fs.Read(buffer, 0, buffer.Length)
                s.Write(buffer, 0, readBytes)
                sourceBytes = sourceBytes + readBytes

            End While

        Catch ex As Exception
            Throw ex
        End Try

        ' Finish writes the zip's closing directory records to the stream before the underlying
        ' file is closed.
        fs.Close()
        s.Finish()
        s.Close()
    End Sub

End Class
