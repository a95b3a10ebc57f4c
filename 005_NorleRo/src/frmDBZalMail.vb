' Backs up the configured SQL Server database to a local folder through late-bound SQL-DMO COM
' objects, verifies the backup file, optionally packs it into a ZIP archive and offers it for
' mailing. Init must run first: it checks that the configured server is on this machine and opens
' the server connection. The confirm handler later passes that connection to Zaloha, and the
' closing handler disconnects it. Zaloha records the produced file in MailFiles, which decides
' whether the mail button is enabled and is handed to the send form.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.IO
Imports CalriTro
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksum


Public Class frmDBZalMail

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " Objektové premenné "

    ''' <summary>
    ''' SQL-DMO server object, created and connected by Init, used by Zaloha, then disconnected and
    ''' cleared when the form closes. It stays Nothing if Init stops before creating it.
    ''' </summary>
    Private server As Object
    ''' <summary>
    ''' Paths of the files produced by the last Zaloha call; each call starts with a new list, so it
    ''' never holds files from an earlier run.
    ''' </summary>
    Private MailFiles As ArrayList

#End Region

  #Region " Funkcie pre formulár "

  ''' <summary>
  ''' Returns False only when the COM object cannot be created or the connection fails. A non-local
  ''' server gives a warning but still returns True with no connection, so a later backup fails
  ''' inside Zaloha and reports its error there.
  ''' </summary>
  Public Function Init() As Boolean
    Dim LocalConn As Boolean
    Cursor.Current = Cursors.WaitCursor

    eDirTempLocal.Text = GlobalLib.Nastavenia.AdresarZalohaDB
    If GlobalLib.Nastavenia.ZipZalohaDB = "0" Then
      chkZip.Checked = False
    Else
      chkZip.Checked = True
    End If

    ' Drops a named instance part, e.g. "myhost\SQLEXPRESS" becomes "MYHOST", so only the host
    ' name is compared.
    Dim sServer As String = GlobalLib.Nastavenia.NastaveniaConn.Server.ToUpper
    If InStr(sServer, "\", CompareMethod.Text) > 0 Then
      sServer = Mid(sServer, 1, InStr(sServer, "\", CompareMethod.Text) - 1)
    End If
    Dim sError As String
    If sServer = "." Then
      LocalConn = True
    ElseIf sServer = "LOCALHOST" Then
      LocalConn = True
    ElseIf sServer = "127.0.0.1" Then
      LocalConn = True
    ElseIf Environment.MachineName.ToUpper = sServer Then
      LocalConn = True
    ElseIf InStr(sServer, ".", CompareMethod.Text) > 1 Then
      Dim i As Integer
      Dim MyServers() As System.Net.IPAddress = System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList()
      For i = 0 To MyServers.GetUpperBound(0)
        If MyServers(i).ToString.ToUpper = sServer Then
          LocalConn = True
        End If
      Next
    End If
    If Not LocalConn Then
      Cursor.Current = Cursors.Default
      MsgBox("Spustená aplikácia SVYDO pravdepodobne nie je pripojená k lokálnemu databázovému serveru - možnosť zálohovania databázy prekonzultujte s administrátorom počítačovej siete.", MsgBoxStyle.Exclamation)
      Init = True
      Exit Function
    End If

    sError = "Pri vytváraní objektu knižnice SQLDMO došlo k chybe."
    Try
      server = CreateObject("SQLDMO.SQLServer")
      If server Is Nothing Then
        Cursor.Current = Cursors.Default
        MsgBox(sError, MsgBoxStyle.Critical)
        Init = False
        Exit Function
      End If
    Catch ex As Exception
      Cursor.Current = Cursors.Default
      MsgBox(sError, MsgBoxStyle.Critical)
      Init = False
      Exit Function
    End Try
    Try
      ' Uses the SQL login with the stored user and password, or Windows authentication through
      ' loginsecure.
      If Not GlobalLib.Nastavenia.NastaveniaConn.WinAut Then
        server.Connect(GlobalLib.Nastavenia.NastaveniaConn.Server, GlobalLib.Nastavenia.NastaveniaConn.DBUser, GlobalLib.Nastavenia.NastaveniaConn.DBPassword)
      Else
        server.loginsecure = True
        server.Connect(GlobalLib.Nastavenia.NastaveniaConn.Server)
      End If
    Catch ex As Exception
      Cursor.Current = Cursors.Default
      MsgBox("Pri pripojení k databázovému serveru došlo k chybe.", MsgBoxStyle.Critical)
      Init = False
      Exit Function
    End Try

    Cursor.Current = Cursors.Default
    Init = True
    Exit Function

  End Function

  ''' <summary>
  ''' Verifies the backup media with the given restore object, then reads row 1 of its header:
  ''' column 9 into DBServerName, column 10 into DBName and column 1 into DBMediaName. Any exception
  ''' makes the result False.
  ''' </summary>
  Private Function TestArchivu(ByRef restobj As Object, ByRef objserver As Object, ByRef DBName As String, ByRef DBMediaName As String, ByRef DBServerName As String) As Boolean
    Dim res As Object
    TestArchivu = False
    Try
      TestArchivu = False
      restobj.SQLVerify(objserver)
      res = restobj.ReadBackupHeader(objserver)
      DBServerName = res.GetColumnString(1, 9)
      DBName = res.GetColumnString(1, 10)
      DBMediaName = res.GetColumnString(1, 1)
      TestArchivu = True
      res = Nothing
    Catch ex As Exception
      Exit Function
    End Try
  End Function

  Private Sub cmdDirTempLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirTempLocal.Click
    fbdDir.ShowNewFolderButton = True
    If fbdDir.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
    eDirTempLocal.Text = fbdDir.SelectedPath
  End Sub

  ''' <summary>
  ''' Recursively sets every file under the folder, including subfolders, to the Archive attribute
  ''' alone, which replaces any other attributes such as ReadOnly or Hidden.
  ''' </summary>
  Private Sub NastavAtribut(ByVal Adresar As String)
    Dim AktualnyAdresar As String = Adresar
    Dim subory() As String = Directory.GetFiles(AktualnyAdresar)
    Dim suboryi As Integer
    Dim adresare() As String
    Dim adresarei As Integer
    For suboryi = 0 To subory.Length - 1
      File.SetAttributes(subory(suboryi), FileAttributes.Archive)
    Next
    adresare = Directory.GetDirectories(AktualnyAdresar)
    For adresarei = 0 To adresare.Length - 1
      NastavAtribut(adresare(adresarei))
    Next
  End Sub

  ''' <summary>
  ''' Writes InFile as the single entry of a new ZIP at zipFileName. The entry is named by the file
  ''' name without its folder and stamped with the current time. File.Create overwrites an existing
  ''' zipFileName.
  ''' </summary>
  Private Sub ZipFile(ByVal InFile As String, ByVal zipFileName As String)
    Dim crc As New Crc32()
    Dim s As New ZipOutputStream(File.Create(zipFileName))
    s.SetLevel(6) ' 0-9, 9 being the highest level of compression

    Dim fs As FileStream = Nothing
    Try
    fs = File.OpenRead(InFile)
    Dim entry As ZipEntry

    Dim fi As FileInfo = New FileInfo(InFile)
    InFile = fi.Name

    entry = New ZipEntry(InFile)
    entry.DateTime = DateTime.Now
    entry.Size = fs.Length

    s.PutNextEntry(entry)
    ' The array bound is inclusive, so this buffer holds 65537 bytes.
    Dim buffer(65536) As Byte
    Dim bytesRead As Integer
    Dim sourceBytes As Integer

    bytesRead = fs.Read(buffer, 0, buffer.Length)
    s.Write(buffer, 0, bytesRead)
      ' Reads until the running total reaches the file length. An empty file skips the loop
      ' because the first read returns 0.
      While (bytesRead < fs.Length)
        sourceBytes = fs.Read(buffer, 0, buffer.Length)
        s.Write(buffer, 0, sourceBytes)
        bytesRead = bytesRead + sourceBytes
      End While
    Catch ex As Exception
      If Not (fs Is Nothing) Then fs.Close()
      s.Close()
      Throw ex
    End Try
    fs.Close()
    s.Finish()
    s.Close()
  End Sub

  ''' <summary>
  ''' Hands the current MailFiles list to the send form. This form closes only when that dialog ends
  ''' with OK; otherwise the user can try sending again.
  ''' </summary>
  Private Sub cmdMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMail.Click
    Dim frm As New frmDBZalMailSend
    frm.SuboryMailu = MailFiles
    If frm.Init = False Then frm.Dispose() : Exit Sub
    Dim res As Windows.Forms.DialogResult = frm.ShowDialog(Me)
    frm.Dispose()
    If res <> DialogResult.OK Then Exit Sub
    Me.Close()
  End Sub

  Private Sub frmDBZalMail_OnZrusClick() Handles MyBase.OnZrusClick
    DialogResult = Windows.Forms.DialogResult.Cancel
  End Sub

  ''' <summary>
  ''' Disconnect errors are ignored, so closing the form does not fail on a dropped connection.
  ''' </summary>
  Private Sub frmDBZalMail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    If Not (server Is Nothing) Then
      Try
        server.DisConnect()
      Catch ex As Exception
      End Try
      server = Nothing
    End If
  End Sub

  ''' <summary>
  ''' pokracuj ends False on every path, so the dialog stays open after a backup, whether or not it
  ''' succeeded, and the user can then mail the file or cancel.
  ''' </summary>
  Private Sub frmDBZalMail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
    If eDirTempLocal.Text = "" Then
      MsgBox("Zadajte adresár na lokálnom disku pre uloženie zálohy databázy.", MsgBoxStyle.Exclamation)
      pokracuj = False
      cmdDirTempLocal.Focus()
      Exit Sub
    End If
    If Not IO.Directory.Exists(eDirTempLocal.Text) Then
      MsgBox("Adresár na lokálnom disku pre uloženie zálohy databázy nebol nájdený.", MsgBoxStyle.Exclamation)
      pokracuj = False
      cmdDirTempLocal.Focus()
      Exit Sub
    End If
    If chkZip.Checked = False Then
      If MsgBox("Naozaj nechcete súbor so zálohou databázy komprimovať do formátu ZIP?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
        pokracuj = False
        Exit Sub
      End If
    End If

    Dim TempLocalDir As String = eDirTempLocal.Text

    ' vytvoril som tento modal formular ako rodicovsky pre modal formular Informacie - v novom threade
    '  dialog tohto formulara potom vyzadoval kliknutie naviac
    Dim frm As frmInfoCL = New frmInfoCL
    ' The progress window is owned by this form and shown non-modally. The DoEvents calls before
    ' and after it let it paint before the long synchronous backup blocks the UI thread.
    frm.Owner = Me
    frm.Init("Prebieha zálohovanie databázy, čakajte...", True, False, False)
    Application.DoEvents()
    frm.Show()
    Application.DoEvents()

    Dim TempLocalFile As String
    TempLocalFile = eDirTempLocal.Text

    ' The folder and the ZIP choice are saved before the backup runs, so they persist even if it
    ' fails; Init reads them back the next time.
    GlobalLib.Nastavenia.AdresarZalohaDB = eDirTempLocal.Text
    GlobalLib.Nastavenia.ZipZalohaDB = "1"
    If Me.chkZip.Checked = False Then
      GlobalLib.Nastavenia.ZipZalohaDB = "0"
    End If
    Main.Global.WriteXMLSettingsAPP(False)

    cmdPotvrd.Enabled = False
    cmdZrus.Enabled = False
    Cursor.Current = Cursors.WaitCursor

    Dim chyba, vyslSubor As String
    ' On failure, chyba holds the exception message. It is empty when an old backup file could not
    ' be removed, a case that has already shown its own message.
    If Zaloha(TempLocalDir, chyba, vyslSubor) = False Then

      If Not (frm Is Nothing) Then
        frm.Close() : frm = Nothing
      End If
      MsgBox("Pri vytváraní zálohy databázy a jej kontrole došlo k chybe." & vbCrLf & chyba, MsgBoxStyle.Critical)

    Else

      If Not (frm Is Nothing) Then
        frm.Close() : frm = Nothing
      End If
      MsgBox("Záloha databázy bola úspešne vytvorená a skontrolovaná" & " (súbor " & vyslSubor & ").", MsgBoxStyle.Information)

    End If

    ' MailFiles has an entry only when this run got as far as recording a file, so the mail button
    ' follows the latest outcome.
    If Me.MailFiles.Count > 0 Then
      Me.cmdMail.Enabled = True
    Else
      Me.cmdMail.Enabled = False
    End If

    Cursor.Current = Cursors.Default
    cmdPotvrd.Enabled = True
    cmdZrus.Enabled = True

    pokracuj = False

  End Sub

  ''' <summary>
  ''' Returns True only when the backup, the verification step and the optional zipping complete
  ''' without an exception; VyslSubor then names the file to send. The path is TempLocalDir, then
  ''' "ZalohaDB_", the upper-cased database name, "_", the date as yyyymmdd and ".bak". For example,
  ''' folder "C:\Zal" and database "db1" give "C:\Zal\ZalohaDB_DB1_yyyymmdd.bak", so a second run on
  ''' the same day replaces the first file.
  ''' </summary>
  Public Function Zaloha(ByVal TempLocalDir As String, ByRef Chyba As String, ByRef VyslSubor As String) As Boolean
    If Strings.Right(TempLocalDir, 1) <> "\" Then
      TempLocalDir = TempLocalDir & "\"
    End If

    Dim restobj As Object
    Dim RestoreBakFile As String
    Dim datum As String
    ' Four-digit year followed by two-digit month and day.
    datum = Format(Date.Today.Year, "0000") & Format(Date.Today.Month, "00") & Format(Date.Today.Day, "00")
    Me.MailFiles = New ArrayList

    Dim zalohovat As String
    zalohovat = GlobalLib.Nastavenia.NastaveniaConn.Databaza.ToUpper
    Dim ZalohaOk As Boolean = False
    Chyba = ""
    Try
      Dim db As Object
      For Each db In server.Databases
        If UCase(db.Name) = UCase(zalohovat) Then
          db = db
        End If
      Next

      Application.DoEvents()

      restobj = CreateObject("SQLDMO.Backup")

      restobj.Database = GlobalLib.Nastavenia.NastaveniaConn.Databaza.ToUpper
      RestoreBakFile = TempLocalDir & "ZalohaDB_" & zalohovat & "_" & datum & ".bak"
      ' The attributes are reset first so that a read-only old backup can be deleted. If deletion
      ' fails or the file remains, the function returns False and leaves Chyba empty.
      If IO.File.Exists(RestoreBakFile) = True Then
        Try
          IO.File.SetAttributes(RestoreBakFile, IO.FileAttributes.Normal)
        Catch ex As Exception
        End Try
        Try
          Kill(RestoreBakFile)
        Catch ex As Exception
          MsgBox("Pri odstraňovaní pôvodného súboru so zálohou došlo k chybe." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
          Exit Function
        End Try
      End If
      If IO.File.Exists(RestoreBakFile) = True Then
        MsgBox("Pôvodný súbor so zálohou sa nepodarilo odstrániť.", MsgBoxStyle.Exclamation)
        Exit Function
      Else
        Try
          ' The brackets mark the path as a backup device file for SQL-DMO, and Action 0 selects a
          ' full database backup.
          restobj.Files = "[" & RestoreBakFile & "]"
          restobj.MediaName = "Zaloha_" & zalohovat
          restobj.BackupSetName = "Zaloha_" & zalohovat
          restobj.Action = 0
          restobj.BackupSetDescription = "Uplna zaloha databazy " & zalohovat & " zo dna " & Date.Now()
          restobj.SQLBackup(server)
          Dim dbserver, dbname, dbmedianame As String
          ' Verification runs only when the backup file exists at this path. A failed check throws
          ' and is caught below.
          If IO.File.Exists(RestoreBakFile) = True Then
            restobj = CreateObject("SQLDMO.Restore")
            restobj.Files = "[" & RestoreBakFile & "]"
            restobj.Action = 0
            restobj.ReplaceDatabase = True
            ' Only verification and a header read happen here; nothing is restored. A failed
            ' verification stops the steps below.
            If TestArchivu(restobj, server, dbname, dbmedianame, dbserver) = False Then
              Throw New Exception("Kontrola súboru so zálohou databázy nebola úspešná.")
            End If
            restobj = Nothing
          End If
          Dim ZipFileName As String
          ' The ZIP path is the .bak path with ".bak" replaced by ".zip"; the .bak file itself
          ' stays beside it.
          If chkZip.Checked = True Then
            ZipFileName = Replace(RestoreBakFile, ".bak", ".zip")
            Me.ZipFile(RestoreBakFile, ZipFileName)
          End If
          ' Exactly one file is recorded: the ZIP when compression is on, otherwise the .bak.
          If chkZip.Checked = True Then
            Me.MailFiles.Add(ZipFileName)
            VyslSubor = ZipFileName
          Else
            Me.MailFiles.Add(RestoreBakFile)
            VyslSubor = RestoreBakFile
          End If
          restobj = Nothing
        Catch ex As Exception
          ' Despite its name, ZalohaOk set to True here marks failure; the result becomes True
          ' only while it is still False.
          ZalohaOk = True
          Chyba = ex.Message
        End Try

        If ZalohaOk = False Then
          Zaloha = True
        End If
      End If
    Catch ex As Exception
      Chyba = ex.Message
      Exit Function
    End Try

  End Function

#End Region

End Class
