' Sets up and runs a backup of the application's SQL Server database from a dialog that inherits
' confirm and cancel buttons from AfrmOkZrusit. Init fills the folder and ZIP choice from saved
' settings, and warns when the connection server does not look like this machine. On confirm,
' OnPotvrdClick checks the folder and saves the choices to settings. It then calls Zaloha2, which
' issues BACKUP DATABASE to a dated .bak file and, if ZIP is checked, packs it with ZipFile and
' deletes the .bak. Zaloha2 reads mIntVerSQL and chkZip, so Init must run before confirm.
Option Compare Text

Imports System
Imports System.Environment
Imports System.IO
Imports CalriTro.CBaseClass
Imports CalriTro.CMain
Imports CalriTro.GlobalConst
Imports CalriTro.GlobalVar
Imports CalriTro.GlobalSub
Imports CalriTro.CModules
Imports CalriTro.CFunctions
Imports CalriTro.GlobalFillCombo
Imports SvydoCalc.GlobalCalc
Imports SvydoCalc.GlobalDotG
Imports System.Data.SqlClient
Imports ICSharpCode.SharpZipLib.Checksum
Imports ICSharpCode.SharpZipLib.Zip
Imports Main.GlobalLib
Imports Main.Global

Public Class frmDBZalMail2
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' SQL Server version number as a string, stored by Init. Zaloha2 maps it to the version label
    ''' used in the file name.
    ''' </summary>
    Dim mIntVerSQL As String
    Public Function Init(ByVal IntVersql As String) As Boolean
        Cursor.Current = Cursors.WaitCursor

        eDirTempLocal.Text = Main.GlobalLib.Nastavenia.AdresarZalohaDB
        mIntVerSQL = IntVersql

        ' Only the stored value "0" turns ZIP off; any other value, including an empty one, checks
        ' the box.
        If Main.GlobalLib.Nastavenia.ZipZalohaDB = "0" Then
            chkZip.Checked = False
        Else
            chkZip.Checked = True
        End If

        Dim ServerOK As Boolean
        Dim StrServer As String
        ServerOK = False
        StrServer = Main.GlobalLib.Nastavenia.NastaveniaConn.Server.ToUpper

        ' Drops a named instance suffix, so "PC1\SQLEXPRESS" is compared as "PC1".
        If InStr(StrServer, "\", CompareMethod.Text) > 0 Then
            StrServer = Mid(StrServer, 1, InStr(StrServer, "\", CompareMethod.Text) - 1)
        End If
        If StrServer = "." Then
            ServerOK = True
        ElseIf StrServer = "LOCALHOST" Then
            ServerOK = True
        ElseIf StrServer = "127.0.0.1" Then
            ServerOK = True
        ElseIf Environment.MachineName.ToUpper = StrServer Then
            ServerOK = True
        ElseIf InStr(StrServer, ".", CompareMethod.Text) > 1 Then
            'overenie - moze ist o localhost
            Dim ServerHostAdresy() As System.Net.IPAddress = System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList
            Dim i As Integer
            For i = 0 To ServerHostAdresy.GetUpperBound(0)
                If ServerHostAdresy(i).ToString.ToUpper = StrServer Then
                    ServerOK = True
                End If
            Next
        End If
        ' BACKUP ... TO DISK writes on the server's own file system, so a remote server would not
        ' put the file in the local folder. The user is warned, but Init still returns True and
        ' the dialog stays usable.
        If Not ServerOK Then
            Cursor.Current = Cursors.Default
            MsgBox("Spustená aplikácia SVYDO pravdepodobne nie je pripojená k lokálnemu databázovému serveru - možnosť zálohovania databázy prekonzultujte s administrátorom počítačovej siete.", MsgBoxStyle.Exclamation)
            Init = True
            Exit Function
        End If


        Cursor.Current = Cursors.Default
        Init = True

    End Function


    ''' <summary>
    ''' Runs SQLVerify and ReadBackupHeader on the late-bound restore object, then copies three
    ''' header columns of row 1 into the ByRef outputs. Any exception gives False and leaves the
    ''' outputs unchanged.
    ''' </summary>
    Private Function TestArchivu(ByRef restobj As Object, ByRef objserver As Object, ByRef DBName As String, ByRef DBMediaName As String, ByRef DBServerName As String) As Boolean
        Dim res As Boolean = False
        Dim a As Object


        Try
            res = False
            restobj.SQLVerify(objserver)
            a = restobj.ReadBackupHeader(objserver)
            DBServerName = a.GetColumnString(1, 9)
            DBName = a.GetColumnString(1, 10)
            DBMediaName = a.GetColumnString(1, 1)
            res = True
            a = Nothing

        Catch exNOK As Exception
            GoTo exitf
        End Try
exitf:
        TestArchivu = res
    End Function

    Private Sub cmdDirTempLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirTempLocal.Click
        fbdDir.ShowNewFolderButton = True

        If fbdDir.ShowDialog(Me) = DialogResult.OK Then
            eDirTempLocal.Text = fbdDir.SelectedPath
        End If

        Exit Sub
    End Sub
    ''' <summary>
    ''' Recursively sets every file under Adresar, in all subfolders, to exactly the Archive
    ''' attribute, which clears flags such as ReadOnly or Hidden.
    ''' </summary>
    Private Sub NastavAtribut(ByVal Adresar As String)
        Dim SoubApolozky() As String = System.IO.Directory.GetFiles(Adresar)
        Dim i As Integer
        For i = 0 To SoubApolozky.Length - 1
            System.IO.File.SetAttributes(SoubApolozky(i), IO.FileAttributes.Archive)
        Next

        SoubApolozky = System.IO.Directory.GetDirectories(Adresar)
        For i = 0 To SoubApolozky.Length - 1
            NastavAtribut(SoubApolozky(i))
        Next
    End Sub

    ''' <summary>
    ''' Writes InFile as one entry of a new ZIP at zipFileName, at compression level 6. The entry
    ''' holds only the bare file name, with no folder.
    ''' </summary>
    Private Sub ZipFile(ByVal InFile As String, ByVal zipFileName As String)

        Dim crc As New Crc32()
        Dim OS As New ZipOutputStream(System.IO.File.Create(zipFileName))
        Dim s As FileStream = Nothing
        Try
        OS.SetLevel(6)

        s = File.OpenRead(InFile)

        InFile = New FileInfo(InFile).Name
        Dim entry As New ZipEntry(InFile)
        entry.DateTime = DateTime.Now
        entry.Size = s.Length
        OS.PutNextEntry(entry)

        ' The VB bound 65536 gives a 65537-byte buffer. The first read happens before the loop,
        ' and the loop reads until the running total reaches the file length.
        Dim buff(65536) As Byte
        Dim sourceBytes As Long = s.Read(buff, 0, buff.Length)
        OS.Write(buff, 0, CInt(sourceBytes))
        Try
            While (sourceBytes < s.Length)
                Dim actual As Integer = s.Read(buff, 0, buff.Length)
                OS.Write(buff, 0, actual)
                sourceBytes += actual
            End While
        Catch ex As System.Exception
            Throw ex
        End Try
        s.Close()
        OS.Finish()
        Finally
            If s IsNot Nothing Then s.Close()
            OS.Close()
        End Try
        OS = Nothing
        s = Nothing

    End Sub

    Private Sub frmDBZalMail2_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub frmDBZalMail2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick

        ' Each failed check clears pokracuj and returns before any settings are saved or any
        ' backup is run.
        If eDirTempLocal.Text = "" Then
            MsgBox("Zadajte adresár na lokálnom disku pre uloženie zálohy databázy.", MsgBoxStyle.Exclamation)
            pokracuj = False
            cmdDirTempLocal.Focus()
            Exit Sub
        End If
        If Not Directory.Exists(eDirTempLocal.Text) Then
            MsgBox("Adresár na lokálnom disku pre uloženie zálohy databázy nebol nájdený.", MsgBoxStyle.Exclamation)
            pokracuj = False
            cmdDirTempLocal.Focus()
            Exit Sub
        End If
        If Not chkZip.Checked Then
            If MsgBox("Naozaj nechcete súbor so zálohou databázy komprimovať do formátu ZIP?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                pokracuj = False
                Exit Sub
            End If
        End If

        Dim TempLocalDir As String = eDirTempLocal.Text

        'ulozenie atributov zalohy
        Dim ifrm As New frmInfoCL
        ifrm.Owner = Me
        ifrm.Init("Prebieha zálohovanie databázy, čakajte...", True, False, False)
        ' DoEvents lets the info window paint before the backup blocks the UI thread.
        Application.DoEvents()
        ifrm.Show()
        Application.DoEvents()

        Dim newFileDirTempLocal As String = eDirTempLocal.Text

        ' The folder and the ZIP choice are written to the settings file before the backup, so
        ' they persist even if the backup fails.
        Main.GlobalLib.Nastavenia.AdresarZalohaDB = eDirTempLocal.Text
        Main.GlobalLib.Nastavenia.ZipZalohaDB = "1"
        If chkZip.Checked = False Then Main.GlobalLib.Nastavenia.ZipZalohaDB = "0"
        Main.[Global].WriteXMLSettingsAPP(False)

        cmdPotvrd.Enabled = False
        cmdZrus.Enabled = False
        Cursor.Current = Cursors.WaitCursor

        Dim Chyba As String
        Dim VyslSubor As String

        If Zaloha2(TempLocalDir, Chyba, VyslSubor) = False Then
            If Not (ifrm Is Nothing) Then
                ifrm.Hide()
                ifrm = Nothing
            End If
            MsgBox("Pri vytváraní zálohy databázy." & vbNewLine & Chyba, MsgBoxStyle.Critical)
        Else
            If Not (ifrm Is Nothing) Then
                ifrm.Hide()
                ifrm = Nothing
            End If
            MsgBox("Záloha databázy bola úspešne vytvorená (súbor " & VyslSubor & ").", MsgBoxStyle.Information)
        End If

        Cursor.Current = Cursors.Default
    End Sub


    Public Function Zaloha2(ByVal TempLocalDir As String, ByRef Chyba As String, ByRef VyslSubor As String) As Boolean

        ' Ensures a trailing backslash, so "C:\Zal" and "C:\Zal\" yield the same path.
        If Microsoft.VisualBasic.Right(TempLocalDir, 1) <> "\" Then TempLocalDir = TempLocalDir & "\"
        Dim StrRok As String
        ' The date stamp is yyyyMMdd, so repeated backups on the same day of the same database and
        ' version target the same file, and the old one is replaced.
        StrRok = Format(Today.Year, "0000") & Format(Today.Month, "00") & Format(Today.Day, "00")

        Dim StrMenoDBatab As String
        StrMenoDBatab = Main.GlobalLib.Nastavenia.NastaveniaConn.Databaza.ToUpper

        Dim fileNameBak As String
        Dim fileNameZip As String

        Dim chybav As Boolean
        chybav = False
        Chyba = ""

        Dim cb As CalriTro.CBaseClass
        cb = New CalriTro.CBaseClass
        Dim StrVerzia As String

        StrVerzia = ""
        ' Unknown or empty versions fall back to "v". With database "UCTO" and version "11", the
        ' name becomes Zaloha_UCTO_v2012_<yyyyMMdd>.bak.
        Select Case mIntVerSQL
            Case "8" : StrVerzia = "v2005"
            Case "9" : StrVerzia = "v2005"
            Case "10" : StrVerzia = "v2008"
            Case "11" : StrVerzia = "v2012"
            Case "12" : StrVerzia = "v2014"
            Case "13" : StrVerzia = "v2016"
            Case "14" : StrVerzia = "v2017"
            Case Else : StrVerzia = "v"
        End Select

        fileNameBak = TempLocalDir & "Zaloha_" & StrMenoDBatab & "_" & StrVerzia & "_" & StrRok & ".bak"

        'odstranenie predchadzajucech suborov pre dany den
        If File.Exists(fileNameBak) Then
            Try
                ' ReadOnly is cleared first so that Kill can delete the file; a failure here is
                ' ignored, and Kill then reports it.
                File.SetAttributes(fileNameBak, FileAttributes.Normal)
            Catch exRData As Exception
            End Try
            Try
                Kill(fileNameBak)
            Catch exRData As Exception
                MsgBox("Pri odstraňovaní pôvodného súboru so zálohou došlo k chybe." & vbNewLine & exRData.Message, MsgBoxStyle.Exclamation)
                ' Leaves the function with the default False and Chyba still empty, so the
                ' caller's error box shows no extra detail.
                Exit Function
            End Try
        End If

        If File.Exists(fileNameBak) Then
            MsgBox("Pôvodný súbor so zálohou sa nepodarilo odstrániť.", MsgBoxStyle.Exclamation)
            Exit Function
        End If


        Try
            cb.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            ' Closing brackets in the database name are doubled, and so are single quotes in the
            ' path, so that neither ends its literal early. WITH CHECKSUM makes the server verify
            ' page checksums while writing.
            cb.ExecCommand("BACKUP DATABASE [" & StrMenoDBatab.Replace("]", "]]") & "] TO DISK = '" & fileNameBak.Replace("'", "''") & "' WITH CHECKSUM")

            If File.Exists(fileNameBak) Then
            End If

            If chkZip.Checked Then
                ' The text replace is case-insensitive and swaps ".bak" for ".zip" to name the
                ' archive beside the backup.
                fileNameZip = Replace(fileNameBak, ".bak", ".zip", 1, -1, CompareMethod.Text)
                ZipFile(fileNameBak, fileNameZip)

                ' A failed delete is ignored, which leaves both the .bak and the .zip and still
                ' counts as success.
                Try
                    If File.Exists(fileNameBak) Then
                        File.Delete(fileNameBak)
                    End If
                Catch exRData As Exception
                End Try
            End If

            If chkZip.Checked Then
                VyslSubor = fileNameZip
            Else
                VyslSubor = fileNameBak
            End If
        Catch exrest As Exception
            chybav = True
            Chyba = exrest.Message
        End Try

        cb = Nothing
        Zaloha2 = Not chybav
    End Function


End Class
