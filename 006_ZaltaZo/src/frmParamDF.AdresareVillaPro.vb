' These settings-form handlers do four things: put chosen folders and files into text boxes, force
' numeric fields into allowed ranges when focus leaves them, refill empty key-label fields with
' default text, and enable or disable dependent controls. The largest handler runs a manual export
' test. It copies the export fields into Main.gParamXMLConfig, reads card numbers from the primary
' database, writes them one per line to a text file in the VillaPro folder under the startup path,
' and uploads that file over SFTP. These export steps run in that order, and a failed load, file
' write or port conversion shows a message and ends the handler before the next step.
Imports System.Data.SqlClient
Imports Microsoft.Win32.Registry

Partial Public Class frmParamDF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text box changes only when the dialog returns OK, so Cancel keeps the old path. Backup
    ''' and target folder pickers allow creating a new folder. The import pickers set
    ''' ShowNewFolderButton to False, so only an existing folder can be chosen.
    ''' </summary>
    Private Sub cmdDirBackupDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirBackupDay.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = True
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eDirBackupDay.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    Private Sub cmdDirImport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirImport1.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = False
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eDirImport1.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    Private Sub cmdDirImport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirImport2.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = False
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eDirImport2.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    Private Sub opComFantomDll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opComFantomDll.CheckedChanged
        ' This runs on both checking and unchecking, so cmdVerDll is enabled exactly while
        ' opComFantomDll is checked.
        If opComFantomDll.Checked Then cmdVerDll.Enabled = True Else cmdVerDll.Enabled = False
    End Sub

    ''' <summary>
    ''' The handler creates a CommDll instance only to show its version text, drops the reference
    ''' and then forces a garbage collection.
    ''' </summary>
    Private Sub cmdVerDll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerDll.Click
        Dim nCommDll As New CommDll

        MsgBox("Verzia Fantom.dll: " & nCommDll.Verzia())
        nCommDll = Nothing

        GC.Collect()
    End Sub

    ''' <summary>
    ''' cdlOpen is shared with cmdCamIPlog_Click, so every property is set again on each use.
    ''' CheckFileExists is False, so the user may name an executable that does not exist yet.
    ''' </summary>
    Private Sub cmdCamExeFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCamExeFile.Click
        cdlOpen.CheckFileExists = False
        cdlOpen.DefaultExt = "exe"
        cdlOpen.FileName = "TimeWatch.exe"
        cdlOpen.InitialDirectory = Application.StartupPath
        cdlOpen.Filter = "Aplikácie (*.exe)|*.exe|Všetky súbory (*.*)|*.*"
        If cdlOpen.ShowDialog = DialogResult.OK Then eCamExeFile.Text = cdlOpen.FileName
    End Sub

    Private Sub cmdCamPhotoDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCamPhotoDir.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = True
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eCamPhotoDir.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    Private Sub cmdCamPhotoDirArch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCamPhotoDirArch.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = True
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eCamPhotoDirArch.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    Private Sub cmdCamPhotoDirArchErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCamPhotoDirArchErr.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = True
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eCamPhotoDirArchErr.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    Private Sub chkCamDeletePhoto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCamDeletePhoto.CheckedChanged
        If chkCamDeletePhoto.Checked = True Then
            eCamDeletePhotoDays.Enabled = True
        Else
            eCamDeletePhotoDays.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric text becomes 1. Other values are floored with Int and clamped to 1..732, for
    ''' example "0.5" becomes 1 and "800" becomes 732. An in-range value such as "5.7" is left as
    ''' typed, because the text is rewritten only when the value is out of range.
    ''' </summary>
    Private Sub eCamDeletePhotoDays_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eCamDeletePhotoDays.LostFocus
        Dim PTempIntVal As Integer

        If Not IsNumeric(eCamDeletePhotoDays.Text) Then
            eCamDeletePhotoDays.Text = "1"
            Exit Sub
        End If
        PTempIntVal = Int(Val(eCamDeletePhotoDays.Text))
        If PTempIntVal < 1 Then eCamDeletePhotoDays.Text = 1
        If PTempIntVal > 732 Then eCamDeletePhotoDays.Text = 732
    End Sub

    ''' <summary>
    ''' This uses the same scheme as the photo-days field with a range of 10..600 seconds. For
    ''' example, "abc" becomes 10, "5" becomes 10 and "900" becomes 600.
    ''' </summary>
    Private Sub txtCmdTimeout_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCmdTimeout.LostFocus
        Dim PTempIntVal As Integer

        If Not IsNumeric(txtCmdTimeout.Text) Then
            txtCmdTimeout.Text = "10"
            Exit Sub
        End If
        PTempIntVal = Int(Val(txtCmdTimeout.Text))
        If PTempIntVal < 10 Then txtCmdTimeout.Text = 10
        If PTempIntVal > 600 Then txtCmdTimeout.Text = 600
    End Sub

    ''' <summary>
    ''' Only a truly empty string is refilled with the default label. Text made only of spaces is
    ''' kept as it is.
    ''' </summary>
    Private Sub eKeyF1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles eKeyF1.Leave
        If eKeyF1.Text = "" Then eKeyF1.Text = "BILANCIA"
    End Sub

    Private Sub eKeyF2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles eKeyF2.Leave
        If eKeyF2.Text = "" Then eKeyF2.Text = "KOD PRERUSENIA"
    End Sub

    ''' <summary>
    ''' The handler's name does not match its event. The Handles clause ties it to cmdFileBackupSMS.
    ''' CheckFileExists is False, so a new backup file name is accepted.
    ''' </summary>
    Private Sub cmdUSBFileBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFileBackupSMS.Click
        cdlSave.CheckFileExists = False
        cdlSave.Title = "Súbor so zálohou načítaných údajov"
        cdlSave.DefaultExt = "txt"
        cdlSave.FileName = "BackUpSMS.txt"
        cdlSave.InitialDirectory = Application.StartupPath
        cdlSave.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        If cdlSave.ShowDialog = DialogResult.OK Then txtFileBackupSMS.Text = cdlSave.FileName
    End Sub

    ''' <summary>
    ''' Unlike the other numeric fields, an out-of-range value is reset to 3, not clamped, so "11"
    ''' becomes 3. CInt rounds, so "2.6" passes as 3 but its text stays "2.6", while "2.5" rounds to
    ''' 2 and is reset to 3.
    ''' </summary>
    Private Sub eInternalClockLenght_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles eInternalClockLenght.Leave
        Dim PTempInt As Integer

        If Not IsNumeric(eInternalClockLenght.Text) Then
            eInternalClockLenght.Text = 3
            Exit Sub
        End If
        PTempInt = CInt(eInternalClockLenght.Text)
        If ((PTempInt < 3) Or (PTempInt > 10)) Then eInternalClockLenght.Text = 3
    End Sub

    Private Sub cmdDirTransrep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirTransrep.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = True
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eDirTransrep.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    Private Sub cmdTSDirPrit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTSDirPrit.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = True
        If fdlg.ShowDialog(Me) = DialogResult.OK Then txtTSDirPrit.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    Private Sub cmdCamFTPdir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCamFTPdir.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = True
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eCamFTPdir.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    ''' <summary>
    ''' The same shared cdlOpen dialog is set up here for a text log file instead of an executable.
    ''' </summary>
    Private Sub cmdCamIPlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCamIPlog.Click
        cdlOpen.CheckFileExists = False
        cdlOpen.DefaultExt = "txt"
        cdlOpen.FileName = "CamIPlog.txt"
        cdlOpen.InitialDirectory = Application.StartupPath
        cdlOpen.Filter = "Txt súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        If cdlOpen.ShowDialog = DialogResult.OK Then eCamIPlog.Text = cdlOpen.FileName
    End Sub

    Private Sub cmdCamIPPhotoDirArch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCamIPPhotoDirArch.Click
        Dim fdlg As New FolderBrowserDialog

        fdlg.ShowNewFolderButton = True
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eCamIPPhotoDirArch.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    ''' <summary>
    ''' The whole local file is read into memory and written to the request stream of an FTP STOR
    ''' request, using a fixed local path, a fixed remote target and fixed credentials.
    ''' </summary>
    Private Sub FTP()
        Dim ftpReq As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create("ftp://192.168.1.241/test.txt"), System.Net.FtpWebRequest)
        ftpReq.Credentials = New System.Net.NetworkCredential("ftpuser", "<password>")
        ftpReq.Method = "STOR"
        Dim fileBytes() As Byte = System.IO.File.ReadAllBytes("C:\Temp\test.txt")
        Dim reqStream As System.IO.Stream = ftpReq.GetRequestStream()
        reqStream.Write(fileBytes, 0, fileBytes.Length)
        reqStream.Close()
        reqStream.Dispose()
    End Sub

    Private Sub cmdVillaProTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVillaProTest.Click
        Dim sw As System.IO.TextWriter
        Dim sqlConn As SqlConnection

        ' The message box offers only Yes and No, so any answer other than No runs the export
        ' test.
        If MsgBox("Chcete uložiť zoznam kariet na SFTP server?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.No Then
            Dim sTime As String = ""
            ' The time control's value becomes the text stored in the config. The value #1/1/1900#
            ' maps to "0:00:00", Date.MinValue or a non-date maps to an empty string, and any
            ' other value is converted with CStr, which uses the current culture.
            If IsDate(eExportVPTime.TimeValue) Then
                If eExportVPTime.TimeValue = #1/1/1900# Then
                    sTime = "0:00:00"
                ElseIf eExportVPTime.TimeValue = Date.MinValue Then
                    sTime = ""
                Else
                    sTime = CStr(eExportVPTime.TimeValue)
                End If
            Else
                sTime = ""
            End If
            ' All export fields are copied into the config before any step is checked, so they
            ' stay changed even if the database, file or upload step fails. The later steps read
            ' only these config values.
            Main.gParamXMLConfig.ExportVPTime = sTime
            Main.gParamXMLConfig.ExportVPFTP = eExportVPFTP.Text
            Main.gParamXMLConfig.ExportVPKey = eExportVPKey.Text
            Main.gParamXMLConfig.ExportVPPort = eExportVPPort.Text
            Main.gParamXMLConfig.ExportVPLogin = eExportVPLogin.Text
            Main.gParamXMLConfig.ExportVPPwd = eExportVPPwd.Text
            Main.gParamXMLConfig.ExportVPFilename = eExportVPFilename.Text

            Dim dtKarty As DataTable
            Dim sErr As String

            Try
                Dim sSQL As String
                ' When the connection cannot be opened the handler exits. The Finally block still
                ' calls DBConnectionCLOSE, because Finally also runs on Exit Sub.
                If Not Main.DBConnectionOPEN(Me, sqlConn, eTypConn.PRIMARY, True, False, "") Then
                    Exit Sub
                End If
                ' Only employees with a non-null CisloKarty2 are loaded, so every written line
                ' comes from a real card number.
                sSQL = "SELECT * FROM dsZamestnanec WHERE CisloKarty2 is not null "
                Dim da As New SqlDataAdapter(sSQL, sqlConn)
                dtKarty = New DataTable
                da.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
                da.Fill(dtKarty)
            Catch ex As Exception
                MsgBox("Pri načítaní kariet došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            Finally
                DBConnectionCLOSE(sqlConn)
            End Try

            Try
                If Not System.IO.Directory.Exists(Application.StartupPath & "\VillaPro") Then
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\VillaPro")
                End If
                ' CreateText overwrites any existing file with the same name. An empty
                ' ExportVPFilename makes the path end at the folder, so the call throws and the
                ' Catch shows the message.
                sw = System.IO.File.CreateText(Application.StartupPath & "\VillaPro\" & Main.gParamXMLConfig.ExportVPFilename)
                For Each dr As DataRow In dtKarty.Rows
                    ' Concatenating with an empty string turns the column value into text for
                    ' WriteLine.
                    sw.WriteLine(dr("CisloKarty2") & "")
                Next
                sw.Close()
            Catch ex As Exception
                MsgBox("Pri vytváraní testovacie súboru došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            Finally
                ' Closing the writer a second time after the normal Close does no harm. This line
                ' also closes the writer when an exception occurred mid-write.
                If sw IsNot Nothing Then sw.Close()
            End Try

            sErr = ""
            ' sErr is passed to UploadFile and its text is shown only when the upload fails.
            Dim sftpClient As New SFTP.CSFTPClient
            ' The port text must convert with CInt. Empty or non-numeric text shows an error
            ' message here, before any upload starts.
            Dim nPort As Integer
            Try
                nPort = CInt(Main.gParamXMLConfig.ExportVPPort)
            Catch ex As Exception
                MsgBox("Neplatné číslo portu: " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
            sftpClient.InitSFTP(Main.gParamXMLConfig.ExportVPFTP, Main.gParamXMLConfig.ExportVPLogin, Main.gParamXMLConfig.ExportVPPwd, nPort, Main.gParamXMLConfig.ExportVPKey)
            ' The remote path is always "/upload/" plus the same file name as the local file. A
            ' True result ends the handler after the success message, and False falls through to
            ' the error message.
            If sftpClient.UploadFile(Application.StartupPath & "\VillaPro\" & Main.gParamXMLConfig.ExportVPFilename, "/upload/" & Main.gParamXMLConfig.ExportVPFilename, sErr) Then
                MsgBox("Upload ukončený.", MsgBoxStyle.Information)
                Exit Sub
            End If
            MsgBox("Pri ukladaní súboru na SFTP server došlo k chybe: " & sErr, MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub eExportVPTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eExportVPTime.Load

    End Sub

    Private Sub Label57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label57.Click

    End Sub

    Private Sub eExportVPFilename_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eExportVPFilename.TextChanged

    End Sub

    Private Sub Label58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label58.Click

    End Sub

    Private Sub cmdDirImportSAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirImportSAP.Click
        Dim fdlg As New FolderBrowserDialog

        ' The Description text appears inside the dialog, above the folder tree.
        fdlg.Description = "Adresár pre import z IS SAP"
        fdlg.ShowNewFolderButton = False
        If fdlg.ShowDialog(Me) = DialogResult.OK Then eDirImportSAP.Text = fdlg.SelectedPath
        fdlg = Nothing
    End Sub

    ''' <summary>
    ''' This mirrors the SMS backup picker but puts a different default file name into
    ''' txtFileBackupPF.
    ''' </summary>
    Private Sub cmdDirZalPF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirZalPF.Click
        cdlSave.CheckFileExists = False
        cdlSave.Title = "Súbor so zálohou načítaných údajov"
        cdlSave.DefaultExt = "txt"
        cdlSave.FileName = "BackUpPF.txt"
        cdlSave.InitialDirectory = Application.StartupPath
        cdlSave.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        If cdlSave.ShowDialog = DialogResult.OK Then txtFileBackupPF.Text = cdlSave.FileName
    End Sub

End Class
