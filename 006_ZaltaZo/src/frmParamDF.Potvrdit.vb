' Checks the settings entered on this parameter form and, when they pass, copies them into the
' shared gParamXMLConfig object, writes them through CXMLINI into the file named by gSuborXML, and
' pushes the summer/winter time parameters to the Timeprox and Master terminal configurations. One
' click handler does everything in sequence: it turns each time picker into a string, runs the
' checks, assigns the values and then saves them section by section. The terminal flags already
' held in gParamXMLConfig decide which checks and terminal updates run, and the tables
' mTableMasman and gTableConfigM supply row data. Only a pass through every check closes the
' dialog with OK.
Imports System.IO

Partial Public Class frmParamDF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each failing check shows the tab holding the offending field, usually with a message box,
    ''' and leaves with Exit Sub without touching DialogResult, so the dialog stays open. Several
    ''' values are assigned to gParamXMLConfig between checks: the camera settings, USB3GFileBackup,
    ''' TypConfTerm, FormatSMS and DownloadSMS. A confirm rejected after that point leaves them
    ''' changed in memory while nothing is written to the file.
    ''' </summary>
    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        ' These hold the normalised ContCD, upload and shutdown time strings; an empty string
        ' means the time is not set.
        Dim xContCDStr, xUploadStr, xShutdownAppStr As String

        ' Every time field below follows this rule. A reading that is not a date, or that equals
        ' the time-only midnight literal, becomes "" (not set). A midnight carrying the first
        ' literal's date is kept as "0:00:00", so a real midnight can be told apart from an unset
        ' picker. Any other value is stored as its string form.
        If IsDate(eShutdownApp.TimeValue) Then
            If eShutdownApp.TimeValue = #12/30/1899# Then
                xShutdownAppStr = "0:00:00"
            ElseIf eShutdownApp.TimeValue = #12:00:00 AM# Then
                xShutdownAppStr = ""
            Else
                xShutdownAppStr = eShutdownApp.TimeValue
            End If
        Else
            xShutdownAppStr = ""
        End If

        ' ContCD follows the same rule. A non-empty result here later makes the SVYDO.EXE path
        ' mandatory.
        If IsDate(eCasPokCD.TimeValue) Then
            If eCasPokCD.TimeValue = #12/30/1899# Then
                xContCDStr = "0:00:00"
            ElseIf eCasPokCD.TimeValue = #12:00:00 AM# Then
                xContCDStr = ""
            Else
                xContCDStr = eCasPokCD.TimeValue
            End If
        Else
            xContCDStr = ""
        End If


        ' E-mail settings are only checked when eMailChyby, ePrerMailMail or eMailBackup holds
        ' non-blank text. The SMTP server and then the account are required, and after that each
        ' filled address is passed to FormatMail.
        If Trim$(eMailChyby.Text) <> "" Or Trim$(ePrerMailMail.Text) <> "" Or Trim$(eMailBackup.Text) <> "" Then
            If Trim$(eSMTP.Text) = "" Then
                TabControl1.SelectedTab = TabEMail
                MsgBox("SMTP server pre odchádzajúcu poštu nie je nastavený.", vbExclamation)
                eSMTP.Focus()
                Exit Sub
            End If
            If Trim$(eMailAccount.Text) = "" Then
                TabControl1.SelectedTab = TabEMail
                MsgBox("Položka '" & Label10.Text & "' nemôže byť prázdna.", vbExclamation)
                eMailAccount.Focus()
                Exit Sub
            End If

            ' When FormatMail rejects an address, this handler only switches the tab and focuses
            ' the field; it shows no message of its own. Addresses are checked in the order
            ' eMailChyby, eMailBackup, ePrerMailMail, so only the first bad one is reported.
            If Trim$(eMailChyby.Text) <> "" Then
                If FormatMail(eMailChyby.Text) = False Then
                    TabControl1.SelectedTab = TabEMail
                    eMailChyby.Focus()
                    Exit Sub
                End If
            End If

            If Trim$(eMailBackup.Text) <> "" Then
                If FormatMail(eMailBackup.Text) = False Then
                    TabControl1.SelectedTab = TabEMail
                    eMailBackup.Focus()
                    Exit Sub
                End If
            End If

            If Trim$(ePrerMailMail.Text) <> "" Then
                If FormatMail(ePrerMailMail.Text) = False Then
                    TabControl1.SelectedTab = TabEMail
                    ePrerMailMail.Focus()
                    Exit Sub
                End If
            End If
        End If

        Dim xPrerMailOdStr, xPrerMailDoStr As String

        ' Both interval bounds use the same normalisation: "" means unset and "0:00:00" means an
        ' explicit midnight.
        If IsDate(ePrerMailOd.TimeValue) Then
            If ePrerMailOd.TimeValue = #12/30/1899# Then
                xPrerMailOdStr = "0:00:00"
            ElseIf ePrerMailOd.TimeValue = #12:00:00 AM# Then
                xPrerMailOdStr = ""
            Else
                xPrerMailOdStr = ePrerMailOd.TimeValue
            End If
        Else
            xPrerMailOdStr = ""
        End If

        If IsDate(ePrerMailDo.TimeValue) Then
            If ePrerMailDo.TimeValue = #12/30/1899# Then
                xPrerMailDoStr = "0:00:00"
            ElseIf ePrerMailDo.TimeValue = #12:00:00 AM# Then
                xPrerMailDoStr = ""
            Else
                xPrerMailDoStr = ePrerMailDo.TimeValue
            End If
        Else
            xPrerMailDoStr = ""
        End If

        ' And binds tighter than Or, so this is true exactly when one bound is set and the other
        ' is empty; both empty and both set pass. Example: Od at 8:00 with Do empty makes the
        ' first conjunct True And True, and the confirm is refused.
        If xPrerMailDoStr = "" And xPrerMailOdStr <> "" Or xPrerMailDoStr <> "" And xPrerMailOdStr = "" Then
            TabControl1.SelectedTab = TabDown
            MsgBox("Interval pre odosielanie prerušení e-mailom nie je úplne zadaný.", vbExclamation)
            Exit Sub
        End If

        ' A manual upload mode stores "" whatever the picker shows. Otherwise the picker is
        ' converted without the time-only-midnight branch used for the other fields, so that value
        ' is kept as text here. When the periodic option is selected, the check further down
        ' refuses it instead.
        If opUploadMan.Checked = True Then
            xUploadStr = ""
        Else
            If IsDate(eCasUpload.TimeValue) Then
                If eCasUpload.TimeValue = #12/30/1899# Then
                    xUploadStr = "0:00:00"
                Else
                    xUploadStr = eCasUpload.TimeValue
                End If
            Else
                xUploadStr = ""
            End If
        End If

        ' Mailing daily backups needs the daily backup directory. This only checks that the field
        ' is filled; whether the folder exists is checked further down.
        If eMailBackup.Text <> "" AndAlso Trim$(eDirBackupDay.Text) = "" Then
            TabControl1.SelectedTab = TabDown
            MsgBox("Pri nastavení posielania denných záloh mailom nie je zadaný adresár pre denné zálohy.", vbExclamation)
            eDirBackupDay.Focus()
            Exit Sub
        End If

        ' Camera settings apply only when an executable path is given. The order is: the file
        ' exists, the three directory fields are non-blank, then the three directories exist. An
        ' empty field is therefore reported before any missing folder.
        If Trim$(eCamExeFile.Text) <> "" Then
            If Not File.Exists(eCamExeFile.Text) Then
                TabControl1.SelectedTab = TabCam
                MsgBox("Súbor TimeWatch.exe nebol nájdený.", vbExclamation)
                Exit Sub
            End If
            If Trim$(eCamPhotoDir.Text) = "" Then
                TabControl1.SelectedTab = TabCam
                MsgBox("Adresár s ukladanými súbormi nie je zadaný.", vbExclamation)
                Exit Sub
            End If
            If Trim$(eCamPhotoDirArch.Text) = "" Then
                TabControl1.SelectedTab = TabCam
                MsgBox("Adresár pre archiváciu súborov nie je zadaný.", vbExclamation)
                Exit Sub
            End If
            If Trim$(eCamPhotoDirArchErr.Text) = "" Then
                TabControl1.SelectedTab = TabCam
                MsgBox("Adresár pre archiváciu chybných súborov nie je zadaný.", vbExclamation)
                Exit Sub
            End If


            If Not Directory.Exists(eCamPhotoDir.Text) Then
                TabControl1.SelectedTab = TabCam
                MsgBox("Adresár '" & eCamPhotoDir.Text & "' nebol nájdený.", vbExclamation)
                Exit Sub
            End If
            If Not Directory.Exists(eCamPhotoDirArch.Text) Then
                TabControl1.SelectedTab = TabCam
                MsgBox("Adresár '" & eCamPhotoDirArch.Text & "' nebol nájdený.", vbExclamation)
                Exit Sub
            End If
            If Not Directory.Exists(eCamPhotoDirArchErr.Text) Then
                TabControl1.SelectedTab = TabCam
                MsgBox("Adresár '" & eCamPhotoDirArchErr.Text & "' nebol nájdený.", vbExclamation)
                Exit Sub
            End If

            ' This is only reached when all seven camera checks have passed.
            gParamXMLConfig.CamExeFile = eCamExeFile.Text
            gParamXMLConfig.CamPhotoDir = eCamPhotoDir.Text
            gParamXMLConfig.CamPhotoDirArch = eCamPhotoDirArch.Text
            gParamXMLConfig.CamPhotoDirArchErr = eCamPhotoDirArchErr.Text

        Else
            ' Without an executable, the four camera paths are cleared and three options are
            ' reset. CamDeletePhoto, CamNoInsVideo and CamDeletePhotoDays are then reassigned from
            ' their form controls a few lines below in every case, so the values that reach the
            ' file follow those controls.
            gParamXMLConfig.CamExeFile = ""
            gParamXMLConfig.CamPhotoDir = ""
            gParamXMLConfig.CamPhotoDirArch = ""
            gParamXMLConfig.CamPhotoDirArchErr = ""
            gParamXMLConfig.CamDeletePhoto = "0"
            gParamXMLConfig.CamNoInsVideo = "0"
            gParamXMLConfig.CamDeletePhotoDays = 1
        End If

        ' The FTP and IP camera settings are copied from here on, whichever camera branch ran
        ' above.
        gParamXMLConfig.CamFTPdir = eCamFTPdir.Text
        ' SelectedIndex is -1 when no entry is selected, and that value is stored as it is.
        gParamXMLConfig.CamIPtype = lstCamIPtype.SelectedIndex

        gParamXMLConfig.CamIPlog = eCamIPlog.Text
        If chkCamIPlogNP.Checked Then
            gParamXMLConfig.CamIPlogNP = "1"
        Else
            gParamXMLConfig.CamIPlogNP = "0"
        End If

        gParamXMLConfig.CamIPPhotoDirArch = eCamIPPhotoDirArch.Text

        If chkCamDeletePhoto.Checked Then
            gParamXMLConfig.CamDeletePhoto = "1"
        Else
            gParamXMLConfig.CamDeletePhoto = "0"
        End If

        If chkCamDeletePhotoArch.Checked Then
            gParamXMLConfig.CamDeletePhotoArch = "1"
        Else
            gParamXMLConfig.CamDeletePhotoArch = "0"
        End If

        If chkCamNoInsVideo.Checked Then
            gParamXMLConfig.CamNoInsVideo = "1"
        Else
            gParamXMLConfig.CamNoInsVideo = "0"
        End If
        ' The day count is taken straight from the text box; no range or number check is made
        ' here.
        gParamXMLConfig.CamDeletePhotoDays = eCamDeletePhotoDays.Text

        ' The export time and the two import times use the same normalisation as the earlier time
        ' fields.
        Dim xImport1Sec, xImport2Sec, xExportVPSec As String

        If IsDate(eExportVPTime.TimeValue) Then
            If eExportVPTime.TimeValue = #12/30/1899# Then
                xExportVPSec = "0:00:00"
            ElseIf eExportVPTime.TimeValue = #12:00:00 AM# Then
                xExportVPSec = ""
            Else
                xExportVPSec = eExportVPTime.TimeValue
            End If
        Else
            xExportVPSec = ""
        End If

        If IsDate(eImport1Time.TimeValue) Then
            If eImport1Time.TimeValue = #12/30/1899# Then
                xImport1Sec = "0:00:00"
            ElseIf eImport1Time.TimeValue = #12:00:00 AM# Then
                xImport1Sec = ""
            Else
                xImport1Sec = eImport1Time.TimeValue
            End If
        Else
            xImport1Sec = ""
        End If

        If IsDate(eImport2Time.TimeValue) Then
            If eImport2Time.TimeValue = #12/30/1899# Then
                xImport2Sec = "0:00:00"
            ElseIf eImport2Time.TimeValue = #12:00:00 AM# Then
                xImport2Sec = ""
            Else
                xImport2Sec = eImport2Time.TimeValue
            End If
        Else
            xImport2Sec = ""
        End If

        ' USB3GFileBackup is assigned again with the same text further down. This earlier
        ' assignment already takes effect even when a following check rejects the confirm.
        gParamXMLConfig.USB3GFileBackup = txtFileBackupSMS.Text
        ' Each enabled terminal kind requires its own backup file name to be non-blank. The
        ' TerminalTimeprox, TerminalPF and TerminalMaster flags are read from gParamXMLConfig; no
        ' control on this form changes them.
        If gParamXMLConfig.TerminalTimeprox = True Then
            If Trim$(txtFileBackup.Text) = "" Then
                TabControl1.SelectedTab = TabDown
                MsgBox("Položka '" & lblFileBackup.Text & "' nemôže byť prázdna.", vbExclamation)
                Exit Sub
            End If
        End If

        If gParamXMLConfig.TerminalPF = True Then
            If Trim$(txtFileBackupPF.Text) = "" Then
                TabControl1.SelectedTab = TabDown
                MsgBox("Položka '" & lblFileBackupPF.Text & "' nemôže byť prázdna.", vbExclamation)
                Exit Sub
            End If
        End If

        If gParamXMLConfig.TerminalMaster = True Then
            If Trim$(txtFileBackupMaster.Text) = "" Then
                TabControl1.SelectedTab = TabDown
                MsgBox("Položka '" & lblFileBackupMaster.Text & "' nemôže byť prázdna.", vbExclamation)
                Exit Sub
            End If
        End If

        ' Only a filled daily backup directory is checked, and its trimmed text must name an
        ' existing folder.
        If Trim$(eDirBackupDay.Text) <> "" Then
            If Not Directory.Exists(Trim$(eDirBackupDay.Text)) Then
                TabControl1.SelectedTab = TabDown
                MsgBox("'" & lblDirDZ.Text & "' neexistuje.", vbExclamation)
                eDirBackupDay.Focus()
                Exit Sub
            End If
        End If

        ' txtFileInfo must be non-blank whatever else is configured.
        If Trim$(txtFileInfo.Text) = "" Then
            TabControl1.SelectedTab = TabVseob1
            MsgBox("Položka '" & Label4.Text & "' nemôže byť prázdna.", vbExclamation)
            Exit Sub
        End If

        ' Periodic upload with the picker at the time-only midnight literal is refused, so that
        ' mode never saves an unset time.
        If opUploadPer.Checked = True Then
            If eCasUpload.TimeValue = #12:00:00 AM# Then
                TabControl1.SelectedTab = TabUp
                MsgBox("Položka '" & opUploadPer.Text & "' nemôže byť prázdna.", vbExclamation)
                Exit Sub
            End If
        End If

        Dim xComApp As String
        ' Keep the previous ComApp. The new choice is written to the shared configuration before
        ' the communication-program checks below. Each failing check puts this value back, and it is
        ' also put back after those checks until all later checks pass, so a rejected confirm leaves
        ' ComApp as it was.
        xComApp = gParamXMLConfig.ComApp

        ' The ComApp codes are "P" for opComPhant32, "D" for opComFantomDll and "F" for any other
        ' choice.
        If opComPhant32.Checked Then
            gParamXMLConfig.ComApp = "P"
        ElseIf opComFantomDll.Checked Then
            gParamXMLConfig.ComApp = "D"
        Else
            gParamXMLConfig.ComApp = "F"
        End If

        ' Each enabled terminal kind needs its communication program file. The file is looked up
        ' by VratCommAppDirFile while the new ComApp is in the shared configuration, and a failure
        ' restores the previous value before leaving.
        If gParamXMLConfig.TerminalTimeprox = True Then
            If Not IO.File.Exists(VratCommAppDirFile(eTypTerminalu.eTimeprox)) Then
                TabControl1.SelectedTab = TabVseob1
                MsgBox("Súbor komunikačného programu '" & VratCommAppDirFile(eTypTerminalu.eTimeprox) & "' nebol nájdený.", vbExclamation)
                gParamXMLConfig.ComApp = xComApp
                Exit Sub
            End If
        End If

        If gParamXMLConfig.TerminalMaster = True Then
            If Not IO.File.Exists(VratCommAppDirFile(eTypTerminalu.eMaster)) Then
                TabControl1.SelectedTab = TabVseob1
                MsgBox("Súbor komunikačného programu '" & VratCommAppDirFile(eTypTerminalu.eMaster) & "' nebol nájdený.", vbExclamation)
                gParamXMLConfig.ComApp = xComApp
                Exit Sub
            End If
        End If


        Dim xComAppNew As String = gParamXMLConfig.ComApp
        gParamXMLConfig.ComApp = xComApp

        ' TypConfTerm, FormatSMS and DownloadSMS are written to the shared configuration here,
        ' ahead of the SVYDO and MASMAN checks below.
        If opTypConfTermStd0.Checked Then
            gParamXMLConfig.TypConfTerm = "0"
        Else
            gParamXMLConfig.TypConfTerm = "1"
        End If

        If opFormatSMS0.Checked Then
            gParamXMLConfig.FormatSMS = "0"
        Else
            gParamXMLConfig.FormatSMS = "1"
        End If

        If chkDownloadSMS.Checked Then
            gParamXMLConfig.DownloadSMS = "1"
        Else
            gParamXMLConfig.DownloadSMS = "0"
        End If

        ' A set ContCD time, and any balance option other than opBilancNo, each require the
        ' SVYDO.EXE path to be filled and the file to exist. Each case shows its own message for a
        ' blank path.
        If xContCDStr <> "" Then
            If eFileSVYDO.Text = "" Then
                TabControl1.SelectedTab = TabVseob1
                MsgBox("Pri nastavenom dopĺňaní pokračovania celodenných prerušení nie je zadaná cesta k súboru 'SVYDO.EXE'.", vbExclamation)
                Exit Sub
            ElseIf Not File.Exists(eFileSVYDO.Text) Then
                TabControl1.SelectedTab = TabVseob1
                MsgBox("Súbor 'SVYDO.EXE' nebol nájdený.", vbExclamation)
                eFileSVYDO.Focus()
                Exit Sub
            End If
        End If

        If opBilancNo.Checked = False Then
            If eFileSVYDO.Text = "" Then
                TabControl1.SelectedTab = TabVseob1
                MsgBox("Pri nastavenom spracovaní bilancie dochádzky nie je zadaná cesta k súboru 'SVYDO.EXE'.", vbExclamation)
                Exit Sub
            ElseIf Not File.Exists(eFileSVYDO.Text) Then
                TabControl1.SelectedTab = TabVseob1
                MsgBox("Súbor 'SVYDO.EXE' nebol nájdený.", vbExclamation)
                eFileSVYDO.Focus()
                Exit Sub
            End If
        End If

        Dim xMSTime As String
        xMSTime = ""

        ' MASMAN settings are checked only when chkMSOn is ticked; with chkMSOnDZ also ticked, the
        ' daily backup directory must be filled. If chkMSOn is off, xMSTime stays "" and the
        ' MASMAN directories are saved untrimmed, as typed.
        If chkMSOn.Checked Then
            If chkMSOnDZ.Checked Then
                If Trim$(eDirBackupDay.Text) = "" Then
                    MsgBox("Pri nastavení zhrávania pre MASMAN z denných záloh nie je zadaný adresár pre denné zálohy.", vbExclamation)
                    TabControl1.SelectedTab = TabDown
                    eDirBackupDay.Focus()
                    Exit Sub
                End If
            End If
            ' The trimmed text is written back into the text box so that MSDir later stores the
            ' trimmed path. Both TabControl1 and the inner TabControl2 are switched so the field
            ' is visible.
            eMSDir.Text = Trim$(eMSDir.Text)
            If eMSDir.Text = "" Then
                TabControl1.SelectedTab = TabImpExp
                TabControl2.SelectedTab = SubTabMasman
                MsgBox("Položka '" & lblMSDir.Text & "' nemôže byť prázdna.", vbExclamation)
                Exit Sub
            Else
                If Not Directory.Exists(eMSDir.Text) Then
                    TabControl1.SelectedTab = TabImpExp
                    TabControl2.SelectedTab = SubTabMasman
                    MsgBox("'" & lblMSDir.Text & "' neexistuje.", vbExclamation)
                    Exit Sub
                End If
            End If

            ' The output directory gets the same handling, and its text is later stored as MSExp.
            eMSVystup.Text = Trim$(eMSVystup.Text)
            If eMSVystup.Text = "" Then
                TabControl1.SelectedTab = TabImpExp
                TabControl2.SelectedTab = SubTabMasman
                MsgBox("Položka '" & lblMSVystup.Text & "' nemôže byť prázdna.", vbExclamation)
                Exit Sub
            Else
                If Not Directory.Exists(eMSVystup.Text) Then
                    TabControl1.SelectedTab = TabImpExp
                    TabControl2.SelectedTab = SubTabMasman
                    MsgBox("'" & lblMSVystup.Text & "' neexistuje.", vbExclamation)
                    Exit Sub
                End If
            End If

            ' MSTime is built from every row of mTableMasman as CasPrenos-DenOd,CasOd-DenDo,CasDo,
            ' with rows joined by "|" and no leading or trailing separator. Example: rows
            ' (a,b,c,d,e) and (f,g,h,i,j) give "a-b,c-d,e|f-g,h-i,j"; an empty table gives "".
            Dim xStr As String
            For Each xRow As DataRow In mTableMasman.Rows
                xStr = xRow.Item("CasPrenos") & "-" & xRow.Item("DenOd") & "," & xRow.Item("CasOd") & "-" & xRow.Item("DenDo") & "," & xRow.Item("CasDo")
                If xMSTime <> "" Then
                    xMSTime &= "|"
                End If
                xMSTime &= xStr
            Next
        End If

        ' No check follows this point, so the new ComApp takes effect and NastavComApp runs only
        ' after every validation above has passed.
        gParamXMLConfig.ComApp = xComAppNew
        NastavComApp()

        ' An empty ping time or inspected-card count is stored as 0 instead of empty text.
        If ePing1Time.Text = "" Then
            gParamXMLConfig.Ping1Time = 0
        Else
            gParamXMLConfig.Ping1Time = ePing1Time.Text
        End If

        If txtInspectedCards.Text = "" Then
            gParamXMLConfig.InspectedCards = 0
        Else
            gParamXMLConfig.InspectedCards = txtInspectedCards.Text
        End If

        ' These values are copied as typed. Of them, only the backup file names for enabled
        ' terminal kinds and the daily backup directory were checked above.
        gParamXMLConfig.InspectedTerminals = txtInspectedTerminals.Text
        gParamXMLConfig.USB3GFileBackup = txtFileBackupSMS.Text
        gParamXMLConfig.FileBackup = txtFileBackup.Text
        gParamXMLConfig.FileBackupPF = txtFileBackupPF.Text
        gParamXMLConfig.FileBackupMaster = txtFileBackupMaster.Text
        gParamXMLConfig.DirBackupDay = eDirBackupDay.Text
        gParamXMLConfig.DirTransrep = eDirTransrep.Text
        ' Check boxes map to the strings "1" or "0" from here on, except where noted.
        If chkTrans2x.Checked Then
            gParamXMLConfig.Trans2x = "1"
        Else
            gParamXMLConfig.Trans2x = "0"
        End If

        gParamXMLConfig.TSInterval = txtTSInterval.Text
        gParamXMLConfig.TSDirPrit = txtTSDirPrit.Text
        If chkTSSyncTime.Checked Then
            gParamXMLConfig.TSSyncTime = "1"
        Else
            gParamXMLConfig.TSSyncTime = "0"
        End If

        gParamXMLConfig.Interval = txtInterval.Text
        gParamXMLConfig.DeleteLast = txtDeleteLast.Text
        If chkDeleteTPRXonly.Checked Then
            gParamXMLConfig.DeleteTPRXonly = "1"
        Else
            gParamXMLConfig.DeleteTPRXonly = "0"
        End If
        If chkDeleteNoClock.Checked Then
            gParamXMLConfig.DeleteNoClock = "1"
        Else
            gParamXMLConfig.DeleteNoClock = "0"
        End If
        gParamXMLConfig.DeleteNoPrer = txtDeleteNoPrer.Text
        gParamXMLConfig.DeletePrer = txtDeletePrer.Text
        gParamXMLConfig.CmdTimeout = txtCmdTimeout.Text
        If chkNoCheckStart.Checked Then
            gParamXMLConfig.NoCheckStart = "1"
        Else
            gParamXMLConfig.NoCheckStart = "0"
        End If
        ' InternalClockLenght is only refreshed when the internal clock is turned on. When it is
        ' off, the earlier value is kept and is still saved to the file below.
        If chkUseInternalClock.Checked Then
            gParamXMLConfig.UseInternalClock = "1"
            gParamXMLConfig.InternalClockLenght = eInternalClockLenght.Text
        Else
            gParamXMLConfig.UseInternalClock = "0"
        End If
        If chkNoStopErrConn.Checked Then
            gParamXMLConfig.NoStopErrConn = "1"
        Else
            gParamXMLConfig.NoStopErrConn = "0"
        End If

        If chkNoCheckService.Checked Then
            gParamXMLConfig.NoCheckService = "1"
        Else
            gParamXMLConfig.NoCheckService = "0"
        End If

        If chkNeskPrichodMail.Checked Then
            gParamXMLConfig.NeskPrichodMail = "1"
        Else
            gParamXMLConfig.NeskPrichodMail = "0"
        End If

        If chkKontrolaOdprDoby.Checked Then
            gParamXMLConfig.KontrolaOdprDoby = "1"
        Else
            gParamXMLConfig.KontrolaOdprDoby = "0"
        End If

        If chkEvidDochMaster.Checked Then
            gParamXMLConfig.EvidDochMaster = "1"
        Else
            gParamXMLConfig.EvidDochMaster = "0"
        End If

        ' ErrNoShow is reset first so it can be "1" only when both chkErrContDown and chkErrNoShow
        ' are ticked. With chkErrContDown off, a ticked chkErrNoShow is ignored.
        gParamXMLConfig.ErrNoShow = "0"
        If chkErrContDown.Checked Then
            gParamXMLConfig.ErrContDown = "1"
            If chkErrNoShow.Checked Then
                gParamXMLConfig.ErrNoShow = "1"
            End If
        Else
            gParamXMLConfig.ErrContDown = "0"
        End If
        If chkWaitAutDown.Checked Then
            gParamXMLConfig.WaitAutDown = "1"
        Else
            gParamXMLConfig.WaitAutDown = "0"
        End If
        If chkLowPriorityDown.Checked Then
            gParamXMLConfig.LowPriorityDown = "1"
        Else
            gParamXMLConfig.LowPriorityDown = "0"
        End If
        ' The mapping is inverted here: an unchecked chkNoDownMaster stores "1" and a checked one
        ' stores "0".
        If chkNoDownMaster.Checked = False Then
            gParamXMLConfig.NoDownMaster = "1"
        Else
            gParamXMLConfig.NoDownMaster = "0"
        End If
        If chkMaster2Timeprox.Checked Then
            gParamXMLConfig.Master2Timeprox = "1"
        Else
            gParamXMLConfig.Master2Timeprox = "0"
        End If
        If chkMaster2TabMaster.Checked Then
            gParamXMLConfig.Master2TabMaster = "1"
        Else
            gParamXMLConfig.Master2TabMaster = "0"
        End If

        If chkVerziaDBPS.Checked Then
            gParamXMLConfig.VerziaDB_PS = "1"
        Else
            gParamXMLConfig.VerziaDB_PS = "0"
        End If

        If chkVerziaDBVS.Checked Then
            gParamXMLConfig.VerziaDB_VS = "1"
        Else
            gParamXMLConfig.VerziaDB_VS = "0"
        End If

        If chkVerziaDBSZ.Checked Then
            gParamXMLConfig.VerziaDB_SZ = "1"
        Else
            gParamXMLConfig.VerziaDB_SZ = "0"
        End If
        gParamXMLConfig.KeyF1 = eKeyF1.Text
        gParamXMLConfig.KeyF2 = eKeyF2.Text
        If chkNoTransDB.Checked Then
            gParamXMLConfig.NoTransDB = "1"
        Else
            gParamXMLConfig.NoTransDB = "0"
        End If
        ' The interval strings are already normalised and were checked to be both set or both
        ' empty.
        gParamXMLConfig.PrerMailOd = xPrerMailOdStr
        gParamXMLConfig.PrerMailDo = xPrerMailDoStr
        gParamXMLConfig.PrerMailMail = ePrerMailMail.Text
        If chkPrerMailSN.Checked Then
            gParamXMLConfig.PrerMailSN = "1"
        Else
            gParamXMLConfig.PrerMailSN = "0"
        End If
        ' MailChyby and MailBackup are stored as typed; FormatMail only checked them when they
        ' held non-blank text.
        gParamXMLConfig.MailChyby = eMailChyby.Text
        gParamXMLConfig.MailBackup = eMailBackup.Text
        gParamXMLConfig.ShutdownApp = xShutdownAppStr
        gParamXMLConfig.UploadTime = xUploadStr
        gParamXMLConfig.Import1Time = xImport1Sec
        gParamXMLConfig.DirImport1 = eDirImport1.Text
        gParamXMLConfig.Import2Time = xImport2Sec
        gParamXMLConfig.DirImport2 = eDirImport2.Text
        gParamXMLConfig.ExportVPTime = xExportVPSec
        gParamXMLConfig.ExportVPFTP = eExportVPFTP.Text
        gParamXMLConfig.ExportVPKey = eExportVPKey.Text
        gParamXMLConfig.ExportVPPort = eExportVPPort.Text
        gParamXMLConfig.ExportVPLogin = eExportVPLogin.Text
        gParamXMLConfig.ExportVPPwd = eExportVPPwd.Text
        gParamXMLConfig.ExportVPFilename = eExportVPFilename.Text
        gParamXMLConfig.DirImportSAP = eDirImportSAP.Text
        gParamXMLConfig.DirImportSAPpri = eDirImportSAPpri.Text

        gParamXMLConfig.ContCD = xContCDStr

        If chkPokCDSecDB.Checked Then
            gParamXMLConfig.ContCDSecDB = "1"
        Else
            gParamXMLConfig.ContCDSecDB = "0"
        End If

        gParamXMLConfig.UploadIntNo = txtUploadIntNo.Text

        gParamXMLConfig.UploadSetClock = "0"
        If chkUploadSetClock.Checked Then gParamXMLConfig.UploadSetClock = "1"

        ' The balance option codes are 1 for opBilancMes, 2 for opBilancTyz, 3 for opBilancMesAD,
        ' 4 for opBilancTyzAD, and 0 for anything else, including opBilancNo.
        If opBilancMes.Checked Then
            gParamXMLConfig.Bilanc = "1"

        ElseIf opBilancTyz.Checked Then
            gParamXMLConfig.Bilanc = "2"

        ElseIf opBilancMesAD.Checked Then
            gParamXMLConfig.Bilanc = "3"

        ElseIf opBilancTyzAD.Checked Then
            gParamXMLConfig.Bilanc = "4"

        Else
            gParamXMLConfig.Bilanc = "0"
        End If

        ' SvydoPath is stored only when the file exists. A filled but missing path is saved as ""
        ' without a message; this can only happen when neither ContCD nor a balance option
        ' required the path above.
        If eFileSVYDO.Text <> "" Then
            If IO.File.Exists(eFileSVYDO.Text) Then
                gParamXMLConfig.SvydoPath = eFileSVYDO.Text
            Else
                gParamXMLConfig.SvydoPath = ""
            End If
        Else
            gParamXMLConfig.SvydoPath = ""
        End If

        If chkExitNoDiag.Checked Then
            gParamXMLConfig.ExitNoDial = "1"
        Else
            gParamXMLConfig.ExitNoDial = "0"
        End If

        If chkExitMail.Checked Then
            gParamXMLConfig.ExitMail = "1"
        Else
            gParamXMLConfig.ExitMail = "0"
        End If

        gParamXMLConfig.MailAccount = eMailAccount.Text
        gParamXMLConfig.MailSMTPServer = eSMTP.Text

        ' Unlike the other flags, an unchecked chkMailOver stores "" rather than "0".
        If chkMailOver.Checked Then
            gParamXMLConfig.MailOver = "1"
        Else
            gParamXMLConfig.MailOver = ""
        End If

        gParamXMLConfig.MailOverKonto = eMailOverKonto.Text
        gParamXMLConfig.MailOverPwd = eMailOverPwd.Text
        gParamXMLConfig.MailPort = eMailPort.Text
        If chkMailUseSSL.Checked Then
            gParamXMLConfig.MailUseSSL = "1"
        Else
            gParamXMLConfig.MailUseSSL = "0"
        End If

        ' The earlier check guarantees that FileInfo is non-blank here.
        gParamXMLConfig.FileInfo = txtFileInfo.Text

        If chkMSOn.Checked Then
            gParamXMLConfig.MSOn = "1"
        Else
            gParamXMLConfig.MSOn = "0"
        End If

        If chkMSOnDZ.Checked Then
            gParamXMLConfig.MSOnDZ = "1"
        Else
            gParamXMLConfig.MSOnDZ = "0"
        End If

        gParamXMLConfig.MSTime = xMSTime
        gParamXMLConfig.MSDir = eMSDir.Text
        gParamXMLConfig.MSExp = eMSVystup.Text

        If chkMSImpEmp.Checked Then
            gParamXMLConfig.MSImpEmp = "1"
        Else
            gParamXMLConfig.MSImpEmp = "0"
        End If

        gParamXMLConfig.MSKodOrg = eMSKodOrg.Text

        gParamXMLConfig.StrExportMail = eStrExportMail.Text


        ' All keys go through this one CXMLINI instance on gSuborXML. Each SaveSetting call takes
        ' a section name, a key and the value, in sections such as trans, general, master, cam,
        ' mail, upload, masman, strsys and USB3G.
        Dim xCXML As New CXMLINI(gSuborXML)

        ' The ComApp saved here is the new choice that was put back just before NastavComApp.
        xCXML.SaveSetting("trans", "ComApp", gParamXMLConfig.ComApp)
        xCXML.SaveSetting("trans", "FileBackup", gParamXMLConfig.FileBackup)
        xCXML.SaveSetting("trans", "FileBackupPF", gParamXMLConfig.FileBackupPF)
        xCXML.SaveSetting("trans", "FileBackupMaster", gParamXMLConfig.FileBackupMaster)
        xCXML.SaveSetting("trans", "DirBackupDay", gParamXMLConfig.DirBackupDay)
        xCXML.SaveSetting("trans", "DirTransrep", gParamXMLConfig.DirTransrep)
        xCXML.SaveSetting("trans", "Trans2x", gParamXMLConfig.Trans2x)

        ' The TS settings go to the ZaltazoService section, unlike the neighbouring trans keys.
        xCXML.SaveSetting("ZaltazoService", "TSInterval", gParamXMLConfig.TSInterval)
        xCXML.SaveSetting("ZaltazoService", "TSDirPrit", gParamXMLConfig.TSDirPrit)
        xCXML.SaveSetting("ZaltazoService", "TSSyncTime", gParamXMLConfig.TSSyncTime)

        xCXML.SaveSetting("trans", "Interval", gParamXMLConfig.Interval)
        xCXML.SaveSetting("trans", "DeleteLast", gParamXMLConfig.DeleteLast)
        xCXML.SaveSetting("trans", "DeleteTPRXonly", gParamXMLConfig.DeleteTPRXonly)
        xCXML.SaveSetting("trans", "DeleteNoClock", gParamXMLConfig.DeleteNoClock)
        xCXML.SaveSetting("trans", "DeleteNoPrer", gParamXMLConfig.DeleteNoPrer)
        xCXML.SaveSetting("trans", "DeletePrer", gParamXMLConfig.DeletePrer)
        xCXML.SaveSetting("trans", "UploadTime", gParamXMLConfig.UploadTime)
        xCXML.SaveSetting("trans", "UploadSetClock", gParamXMLConfig.UploadSetClock)
        xCXML.SaveSetting("trans", "UploadIntNo", gParamXMLConfig.UploadIntNo)
        xCXML.SaveSetting("trans", "ErrContDown", gParamXMLConfig.ErrContDown)
        xCXML.SaveSetting("trans", "ErrNoShow", gParamXMLConfig.ErrNoShow)
        xCXML.SaveSetting("trans", "WaitAutDown", gParamXMLConfig.WaitAutDown)
        xCXML.SaveSetting("trans", "LowPriorityDown", gParamXMLConfig.LowPriorityDown)
        xCXML.SaveSetting("master", "NoDownMaster", gParamXMLConfig.NoDownMaster)
        xCXML.SaveSetting("master", "Master2Timeprox", gParamXMLConfig.Master2Timeprox)
        xCXML.SaveSetting("master", "Master2TabMaster", gParamXMLConfig.Master2TabMaster)
        xCXML.SaveSetting("general", "VerziaDB_PS", gParamXMLConfig.VerziaDB_PS)
        xCXML.SaveSetting("general", "VerziaDB_VS", gParamXMLConfig.VerziaDB_VS)
        xCXML.SaveSetting("general", "VerziaDB_SZ", gParamXMLConfig.VerziaDB_SZ)
        xCXML.SaveSetting("general", "KeyF1", gParamXMLConfig.KeyF1)
        xCXML.SaveSetting("general", "KeyF2", gParamXMLConfig.KeyF2)
        xCXML.SaveSetting("general", "NeskPrichodMail", gParamXMLConfig.NeskPrichodMail)
        xCXML.SaveSetting("general", "KontrolaOdprDoby", gParamXMLConfig.KontrolaOdprDoby)
        xCXML.SaveSetting("general", "EvidDochMaster", gParamXMLConfig.EvidDochMaster)

        xCXML.SaveSetting("trans", "PrerMailMail", gParamXMLConfig.PrerMailMail)
        xCXML.SaveSetting("trans", "PrerMailOd", gParamXMLConfig.PrerMailOd)
        xCXML.SaveSetting("trans", "PrerMailDo", gParamXMLConfig.PrerMailDo)
        xCXML.SaveSetting("trans", "PrerMailSN", gParamXMLConfig.PrerMailSN)
        xCXML.SaveSetting("general", "CmdTimeout", gParamXMLConfig.CmdTimeout)
        xCXML.SaveSetting("general", "MailChyby", gParamXMLConfig.MailChyby)
        xCXML.SaveSetting("trans", "MailBackup", gParamXMLConfig.MailBackup)
        xCXML.SaveSetting("general", "NoTransDB", gParamXMLConfig.NoTransDB)
        ' Ping1Time and InspectedCards are written from the shared configuration, so an empty
        ' entry on the form is saved as 0.
        xCXML.SaveSetting("general", "Ping1Time", gParamXMLConfig.Ping1Time)
        xCXML.SaveSetting("upload", "InspectedCards", gParamXMLConfig.InspectedCards)
        xCXML.SaveSetting("upload", "InspectedTerminals", gParamXMLConfig.InspectedTerminals)
        xCXML.SaveSetting("general", "TypConfTerm", gParamXMLConfig.TypConfTerm)
        xCXML.SaveSetting("trans", "FormatSMS", gParamXMLConfig.FormatSMS)
        xCXML.SaveSetting("trans", "DownloadSMS", gParamXMLConfig.DownloadSMS)
        xCXML.SaveSetting("general", "NoCheckStart", gParamXMLConfig.NoCheckStart)
        xCXML.SaveSetting("general", "UseInternalClock", gParamXMLConfig.UseInternalClock)
        xCXML.SaveSetting("general", "InternalClockLenght", gParamXMLConfig.InternalClockLenght)
        xCXML.SaveSetting("general", "NoCheckService", gParamXMLConfig.NoCheckService)
        xCXML.SaveSetting("general", "ExitNoDial", gParamXMLConfig.ExitNoDial)
        xCXML.SaveSetting("general", "ExitMail", gParamXMLConfig.ExitMail)
        xCXML.SaveSetting("general", "ShutdownApp", gParamXMLConfig.ShutdownApp)
        xCXML.SaveSetting("general", "NoStopErrConn", gParamXMLConfig.NoStopErrConn)

        xCXML.SaveSetting("cam", "CamExeFile", gParamXMLConfig.CamExeFile)
        xCXML.SaveSetting("cam", "CamPhotoDir", gParamXMLConfig.CamPhotoDir)
        xCXML.SaveSetting("cam", "CamPhotoDirArch", gParamXMLConfig.CamPhotoDirArch)
        xCXML.SaveSetting("cam", "CamPhotoDirArchErr", gParamXMLConfig.CamPhotoDirArchErr)

        xCXML.SaveSetting("cam", "CamDeletePhoto", gParamXMLConfig.CamDeletePhoto)
        xCXML.SaveSetting("cam", "CamNoInsVideo", gParamXMLConfig.CamNoInsVideo)
        xCXML.SaveSetting("cam", "CamDeletePhotoDays", gParamXMLConfig.CamDeletePhotoDays)
        xCXML.SaveSetting("cam", "CamFTPdir", gParamXMLConfig.CamFTPdir)

        xCXML.SaveSetting("cam", "CamIPtype", gParamXMLConfig.CamIPtype)
        xCXML.SaveSetting("cam", "CamIPlog", gParamXMLConfig.CamIPlog)
        xCXML.SaveSetting("cam", "CamIPlogNP", gParamXMLConfig.CamIPlogNP)
        xCXML.SaveSetting("cam", "CamIPPhotoDirArch", gParamXMLConfig.CamIPPhotoDirArch)

        xCXML.SaveSetting("upload", "SvydoPath", gParamXMLConfig.SvydoPath)
        xCXML.SaveSetting("upload", "Bilanc", gParamXMLConfig.Bilanc)
        xCXML.SaveSetting("trans", "FileInfo", gParamXMLConfig.FileInfo)
        xCXML.SaveSetting("strsys", "StrExportMail", gParamXMLConfig.StrExportMail)
        xCXML.SaveSetting("trans", "ContCD", gParamXMLConfig.ContCD)
        xCXML.SaveSetting("trans", "ContCDSecDB", gParamXMLConfig.ContCDSecDB)

        xCXML.SaveSetting("mail", "MailSMTPServer", gParamXMLConfig.MailSMTPServer)
        xCXML.SaveSetting("mail", "MailAccount", gParamXMLConfig.MailAccount)
        xCXML.SaveSetting("mail", "MailOver", gParamXMLConfig.MailOver)
        xCXML.SaveSetting("mail", "MailOverKonto", gParamXMLConfig.MailOverKonto)
        Dim xMailOverPwd As String = ""
        ' Only the stored copy of the password passes through CodeDecodePwdMail with True;
        ' gParamXMLConfig.MailOverPwd keeps the text as typed.
        xMailOverPwd = CodeDecodePwdMail(True, gParamXMLConfig.MailOverPwd)
        xCXML.SaveSetting("mail", "MailOverPwd", xMailOverPwd)
        xCXML.SaveSetting("mail", "MailUseSSL", gParamXMLConfig.MailUseSSL)
        xCXML.SaveSetting("mail", "MailPort", gParamXMLConfig.MailPort)


        xCXML.SaveSetting("trans", "DirImport1", gParamXMLConfig.DirImport1)
        xCXML.SaveSetting("trans", "Import1Time", gParamXMLConfig.Import1Time)

        xCXML.SaveSetting("trans", "DirImport2", gParamXMLConfig.DirImport2)
        xCXML.SaveSetting("trans", "Import2Time", gParamXMLConfig.Import2Time)

        xCXML.SaveSetting("trans", "ExportVPTime", gParamXMLConfig.ExportVPTime)
        xCXML.SaveSetting("trans", "ExportVPPort", gParamXMLConfig.ExportVPPort)
        xCXML.SaveSetting("trans", "ExportVPFTP", gParamXMLConfig.ExportVPFTP)
        xCXML.SaveSetting("trans", "ExportVPKey", gParamXMLConfig.ExportVPKey)
        xCXML.SaveSetting("trans", "ExportVPLogin", gParamXMLConfig.ExportVPLogin)
        xCXML.SaveSetting("trans", "ExportVPPwd", gParamXMLConfig.ExportVPPwd)
        xCXML.SaveSetting("trans", "ExportVPFilename", gParamXMLConfig.ExportVPFilename)
        xCXML.SaveSetting("trans", "DirImportSAP", gParamXMLConfig.DirImportSAP)
        xCXML.SaveSetting("trans", "DirImportSAPpri", gParamXMLConfig.DirImportSAPpri)

        ' These are the daylight-saving switch parameters. Day and month are taken as text. A time
        ' at or below the time-only midnight literal, which is the smallest DateTime value, counts
        ' as unset and is stored as "". Otherwise the picker's Text is stored rather than its
        ' TimeValue.
        gParamXMLConfig.WSD = eDenZL.Text
        gParamXMLConfig.WSM = eMesZL.Text
        If eCasZL.TimeValue <= #12:00:00 AM# Then
            gParamXMLConfig.WST = ""
        Else
            gParamXMLConfig.WST = eCasZL.Text
        End If

        gParamXMLConfig.SWD = eDenLZ.Text
        gParamXMLConfig.SWM = eMesLZ.Text
        If eCasLZ.TimeValue <= #12:00:00 AM# Then
            gParamXMLConfig.SWT = ""
        Else
            gParamXMLConfig.SWT = eCasLZ.Text
        End If

        ' Missing daylight-saving parameters only produce an information message; saving continues
        ' and the terminal configuration calls below still run.
        If gParamXMLConfig.WSD = "" Or gParamXMLConfig.WSM = "" Or gParamXMLConfig.WST = "" Or gParamXMLConfig.SWD = "" Or gParamXMLConfig.SWM = "" Or gParamXMLConfig.SWT = "" Then
            MsgBox("UPOZORNENIE" & vbNewLine & vbNewLine & "Parametre pre zmenu letného a zimného času nie sú zadané a nebudú uložené do konfiguračných súborov snímacích terminálov.", vbInformation)
        End If

        ' The Timeprox configuration is written after the six WSD to SWT values are set in the
        ' shared configuration and before they are saved to the XML file.
        If gParamXMLConfig.TerminalTimeprox = True Then
            ZapisDoCFGSuboruTimeprox()
        End If

        ' KonfiguraciaMasterCfg is called with eTypZmenyMasterCfg.eZLCas for every row of
        ' gTableConfigM. With the internal clock on (UseInternalClock was set above), INTCLOCK is
        ' passed as the clock and CLOCK as the extra value; otherwise CLOCK is passed and the
        ' extra value is "". ACCESS and DOT are joined with "" so they reach the call as strings.
        If gParamXMLConfig.TerminalMaster = True Then
            Dim xClock, xIntClock As String
            xIntClock = ""
            For Each xRow As DataRow In gTableConfigM.Rows
                If gParamXMLConfig.UseInternalClock = "1" Then
                    xClock = xRow.Item("INTCLOCK")
                    xIntClock = xRow.Item("CLOCK")
                Else
                    xClock = xRow.Item("CLOCK")
                    xIntClock = ""
                End If

                KonfiguraciaMasterCfg(Me, xClock, eTypZmenyMasterCfg.eZLCas, xRow.Item("ADR"), xRow.Item("ACCESS") & "", xRow.Item("DOT") & "", xIntClock)
            Next
        End If

        ' The daylight-saving keys are saved after the terminal configurations are updated, and
        ' empty values are saved as well.
        xCXML.SaveSetting("general", "WSD", gParamXMLConfig.WSD)
        xCXML.SaveSetting("general", "WSM", gParamXMLConfig.WSM)
        xCXML.SaveSetting("general", "WST", gParamXMLConfig.WST)
        xCXML.SaveSetting("general", "SWD", gParamXMLConfig.SWD)
        xCXML.SaveSetting("general", "SWM", gParamXMLConfig.SWM)
        xCXML.SaveSetting("general", "SWT", gParamXMLConfig.SWT)

        ' The MASMAN keys are saved even when chkMSOn is off, with MSTime then empty.
        xCXML.SaveSetting("masman", "MSOn", gParamXMLConfig.MSOn)
        xCXML.SaveSetting("masman", "MSOnDZ", gParamXMLConfig.MSOnDZ)
        xCXML.SaveSetting("masman", "MSTime", gParamXMLConfig.MSTime)
        xCXML.SaveSetting("masman", "MSDir", gParamXMLConfig.MSDir)
        xCXML.SaveSetting("masman", "MSExp", gParamXMLConfig.MSExp)
        xCXML.SaveSetting("masman", "MSImpEmp", gParamXMLConfig.MSImpEmp)
        xCXML.SaveSetting("masman", "MSKodOrg", gParamXMLConfig.MSKodOrg)
        xCXML.SaveSetting("USB3G", "USB3GFileBackup", gParamXMLConfig.USB3GFileBackup)

        ' This drops the reference to the settings object once every key has been written.
        xCXML = Nothing

        ' Setting DialogResult closes a dialog shown with ShowDialog and reports OK to its caller.
        ' Every rejected check above leaves before this line, so the dialog stays open for
        ' correction.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
End Class
