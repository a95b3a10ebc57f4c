' Init fills the parameter form from the global gParamXMLConfig object, one setting group at a
' time. It also writes back into that object: time settings that are empty or fail IsDate are
' reset to "", and a half-set mail window is cleared on both ends. The mass-transfer schedule is
' parsed from the MSTime string into mTableMasman. The column style collections come from
' NastavGridMasman and NastavGridStrSys and are built before each grid's Init call, which receives
' them. mInit is True while the load runs, and the wait cursor is shown for the same span.
Imports System.IO
Imports System.Net.Mail
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports WinSCP
Imports System.ServiceProcess

Partial Public Class frmParamDF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most settings are "0"/"1" strings, and checkbox lines of the form If ... Then Checked = True
    ''' only ever check a box, never clear it, so they depend on the designer default being
    ''' unchecked.
    ''' </summary>
    Public Sub Init()
        ' These flags record whether PrerMailOd and PrerMailDo each held a usable time. Both start
        ' False and are compared after both are read.
        Dim odVste As Boolean
        Dim odVyst As Boolean

        mInit = True
        Cursor.Current = Cursors.WaitCursor
        ' Pumping the message queue here lets the wait cursor appear before the long run of
        ' control assignments.
        System.Windows.Forms.Application.DoEvents()

        ' automaticke spustanie aplikacie
        Dim f As New frmAutStart
        ' The frmAutStart instance is created only to read its VratStav text and is then released
        ' without being shown.
        Me.lblStavAutStart.Text = f.VratStav
        f = Nothing

        ' Master
        If gParamXMLConfig.TerminalMaster = False Then
            Me.lblFileBackupMaster.Visible = False
            Me.txtFileBackupMaster.Visible = False
            Me.cmdDirZalMaster.Visible = False
            Me.chkNoDownMaster.Visible = False
        End If

        If gParamXMLConfig.TerminalTimeprox = False Then
            Me.lblFileBackup.Visible = False
            Me.txtFileBackup.Visible = False
            Me.cmdDirZal.Visible = False
        End If

        ' Prenosove adresare
        eDirBackupDay.Text = gParamXMLConfig.DirBackupDay
        eDirTransrep.Text = gParamXMLConfig.DirTransrep

        ' parametre dochadzkoveho systemu
        If gParamXMLConfig.Trans2x = "1" Then chkTrans2x.Checked = True

        ' "P" selects Phant32 and "F" selects Fantom. Any other value, including an empty string,
        ' falls through to the DLL option, so exactly one option is always checked.
        If gParamXMLConfig.ComApp = "P" Then
            opComPhant32.Checked = True
        ElseIf gParamXMLConfig.ComApp = "F" Then
            opComFantom.Checked = True
        Else
            opComFantomDll.Checked = True
        End If

        ' Only "1" picks the individual terminal configuration, and everything else shows the
        ' standard one. The SMS format below works the other way round: only "0" picks format 0.
        If gParamXMLConfig.TypConfTerm = "1" Then
            opTypConfTermInd1.Checked = True
        Else
            opTypConfTermStd0.Checked = True
        End If

        If gParamXMLConfig.FormatSMS = "0" Then
            opFormatSMS0.Checked = True
        Else
            opFormatSMS1.Checked = True
        End If

        If gParamXMLConfig.DownloadSMS = "1" Then
            chkDownloadSMS.Checked = True
        End If

        ' suborove subory
        txtFileBackup.Text = gParamXMLConfig.FileBackup
        txtFileBackupPF.Text = gParamXMLConfig.FileBackupPF
        txtFileBackupMaster.Text = gParamXMLConfig.FileBackupMaster
        txtFileBackupSMS.Text = gParamXMLConfig.USB3GFileBackup

        ' Sec and SecDelete change only the unit shown in the labels. txtInterval and
        ' txtDeleteLast receive the stored numbers unchanged, so the same value reads as seconds
        ' or minutes depending on the flag.
        If gParamXMLConfig.Sec = "1" Then
            Me.lblInterval.Text = "Interval zberu (v sekundách)"
        Else
            Me.lblInterval.Text = "Interval zberu (v minútach)"
        End If

        If gParamXMLConfig.SecDelete = "1" Then
            Me.lblDeleteLast.Text = "Vymazať pri zápise predchádzajúce prerušenia zamestnanca v rozsahu (v sekundách)"
        Else
            Me.lblDeleteLast.Text = "Vymazať pri zápise predchádzajúce prerušenia zamestnanca v rozsahu (v minútach)"
        End If

        txtInterval.Text = gParamXMLConfig.Interval
        txtDeleteLast.Text = gParamXMLConfig.DeleteLast

        ' These checkboxes are set in both branches, unlike the one-line If checks, so they
        ' reflect the stored flag whatever the designer default is.
        If gParamXMLConfig.DeleteTPRXonly = "1" Then
            chkDeleteTPRXonly.Checked = True
        Else
            chkDeleteTPRXonly.Checked = False
        End If

        If gParamXMLConfig.DeleteNoClock = "1" Then
            chkDeleteNoClock.Checked = True
        Else
            chkDeleteNoClock.Checked = False
        End If

        txtTSInterval.Text = gParamXMLConfig.TSInterval
        txtTSDirPrit.Text = gParamXMLConfig.TSDirPrit
        If gParamXMLConfig.TSSyncTime = "1" Then
            chkTSSyncTime.Checked = True
        Else
            chkTSSyncTime.Checked = False
        End If

        txtDeleteNoPrer.Text = gParamXMLConfig.DeleteNoPrer
        txtDeletePrer.Text = gParamXMLConfig.DeletePrer

        txtCmdTimeout.Text = gParamXMLConfig.CmdTimeout

        ' A time setting is handled in three ways. An empty or non-date value is blanked in the
        ' config and the picker is left alone. Midnight, as judged by CGlobal.JeCasPolnoc, becomes
        ' 00:00 on 1.1.1900. Anything else goes through CDate. Or evaluates both sides, which is
        ' harmless because IsDate("") is False anyway.
        If gParamXMLConfig.PrerMailOd = "" Or Not IsDate(gParamXMLConfig.PrerMailOd) Then
            gParamXMLConfig.PrerMailOd = ""
        Else
            If CGlobal.JeCasPolnoc(gParamXMLConfig.PrerMailOd) Then
                ePrerMailOd.TimeValue = New Date(1900, 1, 1, 0, 0, 0)
            Else
                ePrerMailOd.TimeValue = CDate(gParamXMLConfig.PrerMailOd)
            End If
            odVste = True
        End If

        If gParamXMLConfig.PrerMailDo = "" Or Not IsDate(gParamXMLConfig.PrerMailDo) Then
            gParamXMLConfig.PrerMailDo = ""
        Else
            If CGlobal.JeCasPolnoc(gParamXMLConfig.PrerMailDo) Then
                ePrerMailDo.TimeValue = New Date(1900, 1, 1, 0, 0, 0)
            Else
                ePrerMailDo.TimeValue = CDate(gParamXMLConfig.PrerMailDo)
            End If
            odVyst = True
        End If
        ' A window needs both ends. If only one end was valid, for example Od "08:00" and Do "",
        ' then odVste is True and odVyst is False, so both config values are cleared. The picker
        ' already set from the valid end keeps its time.
        If odVste <> odVyst Then
            gParamXMLConfig.PrerMailOd = ""
            gParamXMLConfig.PrerMailDo = ""
        End If
        ePrerMailMail.Text = gParamXMLConfig.PrerMailMail
        If gParamXMLConfig.PrerMailSN = "1" Then chkPrerMailSN.Checked = True

        eKeyF1.Text = gParamXMLConfig.KeyF1
        eKeyF2.Text = gParamXMLConfig.KeyF2
        eMailChyby.Text = gParamXMLConfig.MailChyby
        eMailBackup.Text = gParamXMLConfig.MailBackup
        ' Date.MinValue counts as never sent, so the box stays empty until a real date is stored.
        ' Other dates show as dd.MM.yyyy.
        If gParamXMLConfig.MailBackupLast > Date.MinValue Then eMailBackupLast.Text = Format(gParamXMLConfig.MailBackupLast, "dd.MM.yyyy")

        If gParamXMLConfig.NoCheckStart = "1" Then chkNoCheckStart.Checked = True
        If gParamXMLConfig.UseInternalClock = "1" Then chkUseInternalClock.Checked = True
        ' CInt converts the stored string, so a non-numeric value raises an exception here and the
        ' rest of the load does not run.
        eInternalClockLenght.Text = CInt(gParamXMLConfig.InternalClockLenght)
        If gParamXMLConfig.NoStopErrConn = "1" Then chkNoStopErrConn.Checked = True
        If gParamXMLConfig.NoCheckService = "1" Then chkNoCheckService.Checked = True
        ' ErrNoShow is only applied when ErrContDown is "1". Otherwise chkErrNoShow keeps its
        ' default whatever is stored.
        If gParamXMLConfig.ErrContDown = "1" Then
            chkErrContDown.Checked = True
            If gParamXMLConfig.ErrNoShow = "1" Then chkErrNoShow.Checked = True
        End If
        If gParamXMLConfig.WaitAutDown = "1" Then chkWaitAutDown.Checked = True
        If gParamXMLConfig.LowPriorityDown = "1" Then chkLowPriorityDown.Checked = True
        If gParamXMLConfig.NeskPrichodMail = "1" Then chkNeskPrichodMail.Checked = True
        If gParamXMLConfig.KontrolaOdprDoby = "1" Then chkKontrolaOdprDoby.Checked = True
        If gParamXMLConfig.EvidDochMaster = "1" Then chkEvidDochMaster.Checked = True
        If gParamXMLConfig.Master2Timeprox = "1" Then chkMaster2Timeprox.Checked = True
        If gParamXMLConfig.Master2TabMaster = "1" Then chkMaster2TabMaster.Checked = True
        If gParamXMLConfig.VerziaDB_PS = "1" Then chkVerziaDBPS.Checked = True
        If gParamXMLConfig.VerziaDB_VS = "1" Then chkVerziaDBVS.Checked = True
        If gParamXMLConfig.VerziaDB_SZ = "1" Then chkVerziaDBSZ.Checked = True
        ' This check is inverted. The box is checked when NoDownMaster is anything other than "1",
        ' including an empty string, so it displays the opposite of the stored flag.
        If gParamXMLConfig.NoDownMaster <> "1" Then
            chkNoDownMaster.Checked = True
        Else
            chkNoDownMaster.Checked = False
        End If
        If gParamXMLConfig.NoTransDB = "1" Then chkNoTransDB.Checked = True

        If gParamXMLConfig.ShutdownApp = "" Or Not IsDate(gParamXMLConfig.ShutdownApp) Then
            gParamXMLConfig.ShutdownApp = ""
        Else
            If CGlobal.JeCasPolnoc(gParamXMLConfig.ShutdownApp) Then
                eShutdownApp.TimeValue = New Date(1900, 1, 1, 0, 0, 0)
            Else
                eShutdownApp.TimeValue = CDate(gParamXMLConfig.ShutdownApp)
            End If
        End If

        ePing1Time.Text = gParamXMLConfig.Ping1Time

        txtInspectedCards.Text = gParamXMLConfig.InspectedCards
        txtInspectedTerminals.Text = gParamXMLConfig.InspectedTerminals

        txtUploadIntNo.Text = gParamXMLConfig.UploadIntNo
        ' The upload mode follows from the time. A missing or invalid UploadTime selects manual
        ' upload and blanks the setting, while a valid time selects periodic upload and loads the
        ' picker.
        If gParamXMLConfig.UploadTime = "" Or Not IsDate(gParamXMLConfig.UploadTime) Then
            opUploadMan.Checked = True
            gParamXMLConfig.UploadTime = ""
        Else
            opUploadPer.Checked = True
            If CGlobal.JeCasPolnoc(gParamXMLConfig.UploadTime) Then
                eCasUpload.TimeValue = New Date(1900, 1, 1, 0, 0, 0)
            Else
                eCasUpload.TimeValue = CDate(gParamXMLConfig.UploadTime)
            End If
        End If
        If gParamXMLConfig.UploadSetClock = "1" Then chkUploadSetClock.Checked = True

        ' Bilanc codes "0" to "4" map to five options. Any other value checks none of them here
        ' and leaves the designer defaults.
        Select Case gParamXMLConfig.Bilanc
            Case "0"
                Me.opBilancNo.Checked = True
            Case "1"
                Me.opBilancMes.Checked = True
            Case "2"
                Me.opBilancTyz.Checked = True
            Case "3"
                Me.opBilancMesAD.Checked = True
            Case "4"
                Me.opBilancTyzAD.Checked = True
        End Select

        ' The path is shown only while the file exists on disk. The config value itself is kept
        ' even when the file is missing.
        If gParamXMLConfig.SvydoPath <> "" Then
            If File.Exists(gParamXMLConfig.SvydoPath) Then
                eFileSVYDO.Text = gParamXMLConfig.SvydoPath
            Else
                eFileSVYDO.Text = ""
            End If
        End If

        If gParamXMLConfig.ContCD = "" Or Not IsDate(gParamXMLConfig.ContCD) Then
            gParamXMLConfig.ContCD = ""
        Else
            If CGlobal.JeCasPolnoc(gParamXMLConfig.ContCD) Then
                eCasPokCD.TimeValue = New Date(1900, 1, 1, 0, 0, 0)
            Else
                eCasPokCD.TimeValue = CDate(gParamXMLConfig.ContCD)
            End If
        End If

        If gParamXMLConfig.ContCDSecDB = "1" Then chkPokCDSecDB.Checked = True
        ' The checkbox can be checked from ContCDSecDB yet disabled when ServerSEC is empty,
        ' because the checked state is set before the enabled state.
        If gParamXMLConfig.ServerSEC <> "" Then
            chkPokCDSecDB.Enabled = True
        Else
            chkPokCDSecDB.Enabled = False
        End If

        ' The helper runs only when WSD is empty. It is called before the six reads below, so
        ' anything it places in gParamXMLConfig is what the boxes display.
        If gParamXMLConfig.WSD = "" Then NacitajZLCasTimeproxCfg()
        eDenZL.Text = gParamXMLConfig.WSD
        eMesZL.Text = gParamXMLConfig.WSM
        ZobrazCas(gParamXMLConfig.WST, eCasZL)
        eDenLZ.Text = gParamXMLConfig.SWD
        eMesLZ.Text = gParamXMLConfig.SWM
        ZobrazCas(gParamXMLConfig.SWT, eCasLZ)

        txtFileInfo.Text = gParamXMLConfig.FileInfo

        ' Only an explicit "0" clears these two boxes. An empty or missing value leaves them
        ' checked.
        If gParamXMLConfig.ExitNoDial = "0" Then
            chkExitNoDiag.Checked = False
        Else
            chkExitNoDiag.Checked = True
        End If
        If gParamXMLConfig.ExitMail = "0" Then
            chkExitMail.Checked = False
        Else
            chkExitMail.Checked = True
        End If

        eMailAccount.Text = gParamXMLConfig.MailAccount
        eSMTP.Text = gParamXMLConfig.MailSMTPServer
        ' When no SMTP server is configured, DetectMail fills server and konto through ByRef
        ' arguments. Its results are used only if it returns True. They reach the text boxes, not
        ' gParamXMLConfig.
        If eSMTP.Text = "" Then
            Dim server As String
            Dim konto As String
            If DetectMail(server, konto) Then
                eMailAccount.Text = konto
                eSMTP.Text = server
            End If
        End If
        ' Any non-empty MailOver value, not just "1", checks the override box.
        If gParamXMLConfig.MailOver <> "" Then chkMailOver.Checked = True
        eMailOverKonto.Text = gParamXMLConfig.MailOverKonto
        eMailOverPwd.Text = gParamXMLConfig.MailOverPwd

        If gParamXMLConfig.MailUseSSL = "1" Then chkMailUseSSL.Checked = True
        eMailPort.Text = gParamXMLConfig.MailPort

        ' kamery
        eCamExeFile.Text = gParamXMLConfig.CamExeFile
        eCamPhotoDir.Text = gParamXMLConfig.CamPhotoDir
        eCamPhotoDirArch.Text = gParamXMLConfig.CamPhotoDirArch
        eCamPhotoDirArchErr.Text = gParamXMLConfig.CamPhotoDirArchErr
        If gParamXMLConfig.CamDeletePhoto = "1" Then chkCamDeletePhoto.Checked = True
        If gParamXMLConfig.CamNoInsVideo = "1" Then chkCamNoInsVideo.Checked = True
        eCamDeletePhotoDays.Text = gParamXMLConfig.CamDeletePhotoDays
        If gParamXMLConfig.CamDeletePhotoArch = "1" Then chkCamDeletePhotoArch.Checked = True
        eCamFTPdir.Text = gParamXMLConfig.CamFTPdir
        ' CamIPtype is used directly as the list index, so a value outside the list's item range
        ' raises an exception at this point.
        lstCamIPtype.SelectedIndex = gParamXMLConfig.CamIPtype
        eCamIPlog.Text = gParamXMLConfig.CamIPlog
        If gParamXMLConfig.CamIPlogNP = "1" Then chkCamIPlogNP.Checked = True
        eCamIPPhotoDirArch.Text = gParamXMLConfig.CamIPPhotoDirArch

        ' masman
        mTableMasman = New DataTable
        ' These five string columns hold one schedule entry each, and their names match the
        ' MappingName values built in NastavGridMasman.
        mTableMasman.Columns.Add("CasPrenos", GetType(String))
        mTableMasman.Columns.Add("DenOd", GetType(String))
        mTableMasman.Columns.Add("CasOd", GetType(String))
        mTableMasman.Columns.Add("DenDo", GetType(String))
        mTableMasman.Columns.Add("CasDo", GetType(String))

        ' The style collection must be filled before gridMasman.Init, which receives it together
        ' with the loaded table.
        Dim colstylesSP As New Collection
        NastavGridMasman(colstylesSP)
        gridMasman.EnableMultiSelection = False
        gridMasman.ButtonVisible(netBrowseDet.eButtons.btnVybrat, False)
        gridMasman.ButtonVisible(netBrowseDet.eButtons.btnFilterOn, False)
        gridMasman.ButtonVisible(netBrowseDet.eButtons.btnFilterOff, False)
        ' The remaining three buttons are stacked 30 pixels apart, at tops 4, 34 and 64.
        gridMasman.ButtonVlozit.Top = 4
        gridMasman.ButtonOpravit.Top = 34
        gridMasman.ButtonOdstranit.Top = 64

        ' masovy sprievodkovy system
        If gParamXMLConfig.MSOn = "1" Then chkMSOn.Checked = True
        If gParamXMLConfig.MSOnDZ = "1" Then chkMSOnDZ.Checked = True
        ' The temporaries are declared outside the loop. They are not reset per record because a
        ' row is added only when zlyP stays False, and then every one of them was assigned in the
        ' same pass.
        Dim zaznP(), zaznD(), detP() As String
        Dim a As Integer
        Dim zlyP As Boolean
        Dim t1 As String
        Dim od As String
        Dim t2 As String
        Dim do_ As String
        Dim cas As String
        Dim row As DataRow
        ' MSTime holds records separated by "|". Each record must be A-B,C-D,E, which gives
        ' CasPrenos=FormatHHMM(A), DenOd=B, CasOd=FormatHHMMSS(C), DenDo=D and
        ' CasDo=FormatHHMMSS(E).
        zaznP = Split(gParamXMLConfig.MSTime, "|")
        For a = 0 To zaznP.Length - 1
            zlyP = False
            zaznD = Split(zaznP(a), "-")
            ' A record without exactly three dash parts, or with a part lacking exactly two comma
            ' parts, is skipped silently. An empty MSTime splits into one empty record, which
            ' fails the first test, so it yields no rows.
            If zaznD.Length = 3 Then
                cas = FormatHHMM(zaznD(0))
                detP = Split(zaznD(1), ",")
                If detP.Length = 2 Then
                    od = detP(0)
                    t1 = FormatHHMMSS(detP(1))
                Else
                    zlyP = True
                End If
                detP = Split(zaznD(2), ",")
                If detP.Length = 2 Then
                    do_ = detP(0)
                    t2 = FormatHHMMSS(detP(1))
                Else
                    zlyP = True
                End If
            Else
                zlyP = True
            End If
            If zlyP = False Then
                row = mTableMasman.NewRow
                row("CasPrenos") = cas
                row("DenOd") = od
                row("CasOd") = t1
                row("DenDo") = do_
                row("CasDo") = t2
                mTableMasman.Rows.Add(row)
            End If
        Next
        ' The grid opens in edit mode over mTableMasman, so edits made in the grid land in that
        ' table rather than in MSTime.
        gridMasman.Init(eBrowseDetailMod.modEditacia, mTableMasman, colstylesSP)
        Me.gridMasman.SetAutoColWidth(0)

        Dim colstyles As New Collection
        NastavGridStrSys(colstyles)
        ' The plan table from the config is handed to the grid as is. The column styles from
        ' NastavGridStrSys point at its Cas, Typ and DATUMODOS columns.
        gridStrSys.Init(eBrowseDetailMod.modEditacia, gParamXMLConfig.StrExportPlanTable, colstyles)
        gridStrSys.SetLastColWidth()
        eStrExportMail.Text = gParamXMLConfig.StrExportMail

        eMSDir.Text = gParamXMLConfig.MSDir
        eMSVystup.Text = gParamXMLConfig.MSExp
        If gParamXMLConfig.MSImpEmp = "1" Then chkMSImpEmp.Checked = True
        eMSKodOrg.Text = gParamXMLConfig.MSKodOrg


        ' import dat IN
        eDirImport1.Text = gParamXMLConfig.DirImport1
        eImport1LastFile.Text = gParamXMLConfig.Import1LastFile
        ' Both imports and the export follow the same time rule as the mail window: invalid or
        ' empty means blank in the config, and midnight means 00:00 on 1.1.1900.
        If gParamXMLConfig.Import1Time = "" Or Not IsDate(gParamXMLConfig.Import1Time) Then
            gParamXMLConfig.Import1Time = ""
        Else
            If CGlobal.JeCasPolnoc(gParamXMLConfig.Import1Time) Then
                eImport1Time.TimeValue = New Date(1900, 1, 1, 0, 0, 0)
            Else
                eImport1Time.TimeValue = CDate(gParamXMLConfig.Import1Time)
            End If
        End If

        ' export dat OUT
        eExportVPFilename.Text = gParamXMLConfig.ExportVPFilename
        eExportVPFTP.Text = gParamXMLConfig.ExportVPFTP
        eExportVPKey.Text = gParamXMLConfig.ExportVPKey
        eExportVPLogin.Text = gParamXMLConfig.ExportVPLogin
        eExportVPPwd.Text = gParamXMLConfig.ExportVPPwd
        eExportVPPort.Text = gParamXMLConfig.ExportVPPort
        If gParamXMLConfig.ExportVPTime = "" Or Not IsDate(gParamXMLConfig.ExportVPTime) Then
            gParamXMLConfig.ExportVPTime = ""
        Else
            If CGlobal.JeCasPolnoc(gParamXMLConfig.ExportVPTime) Then
                eExportVPTime.TimeValue = New Date(1900, 1, 1, 0, 0, 0)
            Else
                eExportVPTime.TimeValue = CDate(gParamXMLConfig.ExportVPTime)
            End If
        End If
        ' import dat IN 2
        eDirImport2.Text = gParamXMLConfig.DirImport2
        eImport2LastFile.Text = gParamXMLConfig.Import2LastFile
        If gParamXMLConfig.Import2Time = "" Or Not IsDate(gParamXMLConfig.Import2Time) Then
            gParamXMLConfig.Import2Time = ""
        Else
            If CGlobal.JeCasPolnoc(gParamXMLConfig.Import2Time) Then
                eImport2Time.TimeValue = New Date(1900, 1, 1, 0, 0, 0)
            Else
                eImport2Time.TimeValue = CDate(gParamXMLConfig.Import2Time)
            End If
        End If

        ' import pracovnych pomerov (SAP)
        eDirImportSAP.Text = gParamXMLConfig.DirImportSAP
        eDirImportSAPpri.Text = gParamXMLConfig.DirImportSAPpri

        ' The cursor and mInit are restored only on this normal exit path, after the last control
        ' has been filled.
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        mInit = False
    End Sub

    ''' <summary>
    ''' NastavGridMasman adds five column styles to the caller's collection in the same order as the
    ''' mTableMasman columns. The day columns are 20 pixels wide, have no header and are centred.
    ''' NullText "" shows empty cells as blank, and setting the local variable to Nothing after each
    ''' Add does not remove the style from the collection.
    ''' </summary>
    Private Sub NastavGridMasman(ByRef colstylesSP As Collection)
        Dim colstyleSP As CDataGridAColumn

        colstyleSP = New CDataGridAColumn
        colstyleSP.MappingName = "CasPrenos"
        colstyleSP.HeaderText = "Čas prenosu"
        colstyleSP.Width = 50
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New CDataGridAColumn
        colstyleSP.MappingName = "DenOd"
        colstyleSP.HeaderText = ""
        colstyleSP.Width = 20
        colstyleSP.NullText = ""
        colstyleSP.Alignment = HorizontalAlignment.Center
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New CDataGridAColumn
        colstyleSP.MappingName = "CasOd"
        colstyleSP.HeaderText = "Čas od"
        colstyleSP.Width = 70
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New CDataGridAColumn
        colstyleSP.MappingName = "DenDo"
        colstyleSP.HeaderText = ""
        colstyleSP.Width = 20
        colstyleSP.NullText = ""
        colstyleSP.Alignment = HorizontalAlignment.Center
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New CDataGridAColumn
        colstyleSP.MappingName = "CasDo"
        colstyleSP.HeaderText = "Čas do"
        colstyleSP.Width = 70
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing
    End Sub

    ''' <summary>
    ''' NastavGridStrSys builds three column styles, for Cas, Typ and DATUMODOS, in that display
    ''' order. Only Typ is centred, and NullText "" keeps rows without a send date blank.
    ''' </summary>
    Private Sub NastavGridStrSys(ByRef colstylesSP As Collection)
        Dim colstyleSP As CDataGridAColumn

        colstyleSP = New CDataGridAColumn
        colstyleSP.MappingName = "Cas"
        colstyleSP.HeaderText = "Čas"
        colstyleSP.Width = 50
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New CDataGridAColumn
        colstyleSP.MappingName = "Typ"
        colstyleSP.HeaderText = "Typ"
        colstyleSP.Width = 50
        colstyleSP.NullText = ""
        colstyleSP.Alignment = HorizontalAlignment.Center
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New CDataGridAColumn
        colstyleSP.MappingName = "DATUMODOS"
        colstyleSP.HeaderText = "Odoslané"
        colstyleSP.Width = 70
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing
    End Sub

End Class
