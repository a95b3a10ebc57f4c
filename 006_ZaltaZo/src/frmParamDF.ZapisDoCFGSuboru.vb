' Rewrites the daylight-saving begin and end values in configuration text files, and handles this
' parameter form's events: file and folder pickers, input clean-up for number, day and month
' boxes, a test e-mail, and the grid of transfer times held in mTableMasman. The rewrite first
' copies a config file to a TEMP file, then deletes the original, then streams TEMP line by line
' into a new file at the original path. In that new file, the text after the last "=" of the four
' daylight-saving lines is replaced with values from eDenZL/eMesZL/eCasZL and
' eDenLZ/eMesLZ/eCasLZ. xxxxZapisDoCFGSuboruMaster drives the same rewrite through
' xxxxZapisDoCFGSuboruMasterX for one shared master folder and for one folder per configured
' address. The day and month boxes accept only digits as keys and are padded to two digits when
' they lose focus, so the values written look like "05/03".
Imports ZaltaZo.ClsParamXML
Imports WinSCP
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmParamDF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites the file named by gParamXMLConfig.FileTimeproxCfg, using Phantom\TimeproxTEMP.cfg
    ''' under the startup path as the copy. Each step that fails shows a message and leaves the
    ''' method. Only the final rewrite step puts the old content back.
    ''' </summary>
    Private Sub ZapisDoCFGSuboruTimeprox()
        Dim FSubor As String = gParamXMLConfig.FileTimeproxCfg
        Dim FSuborTEMP As String = Application.StartupPath & "\Phantom\TimeproxTEMP.cfg"

        ' A missing config is only reported; no TEMP file is created and nothing is changed.
        If Not IO.File.Exists(FSubor) Then
            MsgBox("Súbor '" & FSubor & "' nebol nájdený.", MsgBoxStyle.Critical)
        Else
            ' A TEMP file left over from an earlier run is deleted first, because File.Copy
            ' without the overwrite flag throws when the target already exists.
            If IO.File.Exists(FSuborTEMP) Then
                Try
                    ' The read-only bit is cleared before deleting, since a read-only file cannot
                    ' be deleted.
                    If (IO.File.GetAttributes(FSuborTEMP) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                        IO.File.SetAttributes(FSuborTEMP, IO.FileAttributes.Normal)
                    End If
                    Kill(FSuborTEMP)
                Catch ex As Exception
                    MsgBox("Chyba pri odstraňovaní dočasného súboru." & vbCrLf & ex.Message)
                    Exit Sub
                End Try
            End If
            Try
                IO.File.Copy(FSubor, FSuborTEMP)
            Catch ex As Exception
                MsgBox("Chyba pri kopírovaní do dočasného súboru." & vbCrLf & ex.Message)
                Exit Sub
            End Try

            Try
                ' The original is deleted rather than overwritten. The StreamWriter below then
                ' creates a new file, so the result no longer carries the read-only flag.
                If (IO.File.GetAttributes(FSubor) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                    IO.File.SetAttributes(FSubor, IO.FileAttributes.Normal)
                End If
                ' From here the original is gone and TEMP holds the only full copy of its old
                ' content until the rewrite below finishes; a failure after this point copies
                ' TEMP back over the original.
                Kill(FSubor)
            Catch ex As Exception
                MsgBox("Chyba pri odstraňovaní pôvodného súboru." & vbCrLf & ex.Message)
                Exit Sub
            End Try

            Try
                ' The reader walks the TEMP copy while the writer creates the new file at the
                ' original path, so the output is built entirely from the old content.
                Using fileReader As New StreamReader(FSuborTEMP), fileWriter As New StreamWriter(FSubor)
                Dim DatumVetaS As String
                ' The test sits at the bottom of the loop, so the final ReadLine that returns
                ' Nothing still passes through the body. InStr on Nothing gives 0, and Nothing <>
                ' "" is False in VB, so nothing extra is written for it.
                Do
                    DatumVetaS = fileReader.ReadLine
                    ' Everything before the last "=" is kept and the value is rebuilt. For
                    ' example, "Date of daylight savings begins=31/3" with eDenZL "31" and eMesZL
                    ' "03" becomes "Date of daylight savings begins= 31/03". If a matching line
                    ' has no "=", InStrRev returns 0 and Mid gets length -1 and throws, which
                    ' lands in the Catch below.
                    If InStr(DatumVetaS, "Date of daylight savings begins") > 0 Then
                        DatumVetaS = Mid(DatumVetaS, 1, InStrRev(DatumVetaS, "=") - 1) & "= " & eDenZL.Text & "/" & eMesZL.Text
                    End If
                    If InStr(DatumVetaS, "Time of daylight savings begins") > 0 Then
                        ' The hour and minute are each padded by prefixing "0" and keeping the
                        ' right two characters. For example, 2:05 becomes "02:05", and 14:30 stays
                        ' "14:30" because "014" is cut to "14".
                        DatumVetaS = Mid(DatumVetaS, 1, InStrRev(DatumVetaS, "=") - 1) & "= " & Strings.Right("0" & Hour(eCasZL.TimeValue).ToString, 2) & ":" & Strings.Right("0" & Minute(eCasZL.TimeValue).ToString, 2)
                    End If
                    If InStr(DatumVetaS, "Date of daylight savings ends") > 0 Then
                        DatumVetaS = Mid(DatumVetaS, 1, InStrRev(DatumVetaS, "=") - 1) & "= " & eDenLZ.Text & "/" & eMesLZ.Text
                    End If
                    If InStr(DatumVetaS, "Time of daylight savings ends") > 0 Then
                        DatumVetaS = Mid(DatumVetaS, 1, InStrRev(DatumVetaS, "=") - 1) & "= " & Strings.Right("0" & Hour(eCasLZ.TimeValue).ToString, 2) & ":" & Strings.Right("0" & Minute(eCasLZ.TimeValue).ToString, 2)
                    End If
                    ' Empty lines are not written, so the rewritten file loses any blank lines the
                    ' original had.
                    If DatumVetaS <> "" Then
                        fileWriter.WriteLine(DatumVetaS)
                    End If
                Loop While Not DatumVetaS Is Nothing
                fileWriter.Close()
                fileReader.Close()
                End Using

            Catch ex As Exception
                ' On any read or write failure, the TEMP copy is copied with overwrite over
                ' whatever partial file now sits at the original path. An error during that
                ' restore is swallowed, so the user sees only the first message. The TEMP file
                ' stays on disk either way and is removed at the start of the next run.
                MsgBox("Chyba pri zápise do súboru." & vbCrLf & ex.Message)
                Try
                    IO.File.Copy(FSuborTEMP, FSubor, True)
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the daylight-saving rewrite for the master configs. It takes the shared folder returned
    ''' by VratDirPhantomMaster plus one folder per address listed in CLOCKSPM and CLOCKIPM.
    ''' </summary>
    Private Sub xxxxZapisDoCFGSuboruMaster()
        Dim IPAdresy As String
        Dim PoleAdr() As String
        Dim FSubor As String

        ' The two lists are joined with a comma only when both are non-empty. For example, "A,B"
        ' and "C" give "A,B,C", and "" and "C" give "C". When both are empty, nothing is rewritten
        ' at all.
        IPAdresy = gParamXMLConfig.CLOCKSPM
        If gParamXMLConfig.CLOCKIPM <> "" Then
            If IPAdresy <> "" Then
                IPAdresy = IPAdresy & "," & gParamXMLConfig.CLOCKIPM
            Else
                IPAdresy = gParamXMLConfig.CLOCKIPM
            End If
        End If
        If IPAdresy <> "" Then
            PoleAdr = Split(IPAdresy, ",")

            ' An empty folder name from VratDirPhantomMaster skips the shared master.cfg, but the
            ' per-address files below are still processed.
            FSubor = VratDirPhantomMaster()
            If FSubor <> "" Then
                FSubor = Application.StartupPath & "\PhantomMaster\" & FSubor
                xxxxZapisDoCFGSuboruMasterX(FSubor & "\master.cfg", FSubor & "\masterTEMP.cfg")
            End If

            Dim i As Integer
            Dim PoleP() As String
            For i = 0 To PoleAdr.Length - 1
                ' Each address maps to the folder CFGMASTER\M followed by the address. Its
                ' master.cfg is rewritten only when that folder has exactly one subdirectory; zero
                ' or several subdirectories are skipped without any message.
                FSubor = Application.StartupPath & "\PhantomMaster\CFGMASTER\M" & PoleAdr(i)
                If Directory.Exists(FSubor) AndAlso FSubor <> "" Then
                    PoleP = Directory.GetDirectories(FSubor)
                    If PoleP.Length = 1 Then
                        xxxxZapisDoCFGSuboruMasterX(PoleP(0) & "\master.cfg", PoleP(0) & "\masterTEMP.cfg")
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Performs the same copy, delete and line-by-line rewrite as ZapisDoCFGSuboruTimeprox, but for
    ''' the paths passed in. When the rewrite step fails here, the error is only reported, and
    ''' TEMPsubor is left holding the old content.
    ''' </summary>
    Private Sub xxxxZapisDoCFGSuboruMasterX(ByVal subor As String, ByVal TEMPsubor As String)
        Dim DatumVeta As String

        ' A missing file is reported with its full path. Because the caller loops over files, one
        ' missing file does not stop the others.
        If Not IO.File.Exists(subor) Then
            MsgBox("Súbor '" & subor & "' nebol nájdený.", MsgBoxStyle.Critical)
        Else
            If IO.File.Exists(TEMPsubor) Then
                Try
                    If (IO.File.GetAttributes(TEMPsubor) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                        IO.File.SetAttributes(TEMPsubor, IO.FileAttributes.Normal)
                    End If
                    Kill(TEMPsubor)
                Catch ex As Exception
                    MsgBox("Chyba pri odstraňovaní dočasného súboru." & vbCrLf & ex.Message)
                    Exit Sub
                End Try
            End If
            Try
                IO.File.Copy(subor, TEMPsubor)
            Catch ex As Exception
                MsgBox("Chyba pri kopírovaní do dočasného súboru." & vbCrLf & ex.Message)
                Exit Sub
            End Try

            Try
                If (IO.File.GetAttributes(subor) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                    IO.File.SetAttributes(subor, IO.FileAttributes.Normal)
                End If
                Kill(subor)
            Catch ex As Exception
                MsgBox("Chyba pri odstraňovaní pôvodného súboru." & vbCrLf & ex.Message)
                Exit Sub
            End Try

            Try
                Using fileReader As New StreamReader(TEMPsubor), fileWriter As New StreamWriter(subor)
                ' The loop rules match the Timeprox rewrite: lines are matched by substring, the
                ' value after the last "=" is replaced, and empty lines are dropped.
                Do
                    DatumVeta = fileReader.ReadLine
                    If InStr(DatumVeta, "Date of daylight savings begins") > 0 Then
                        DatumVeta = Mid(DatumVeta, 1, InStrRev(DatumVeta, "=") - 1) & "= " & eDenZL.Text & "/" & eMesZL.Text
                    End If
                    If InStr(DatumVeta, "Time of daylight savings begins") > 0 Then
                        DatumVeta = Mid(DatumVeta, 1, InStrRev(DatumVeta, "=") - 1) & "= " & Strings.Right("0" & Hour(eCasZL.TimeValue).ToString, 2) & ":" & Strings.Right("0" & Minute(eCasZL.TimeValue).ToString, 2)
                    End If
                    If InStr(DatumVeta, "Date of daylight savings ends") > 0 Then
                        DatumVeta = Mid(DatumVeta, 1, InStrRev(DatumVeta, "=") - 1) & "= " & eDenLZ.Text & "/" & eMesLZ.Text
                    End If
                    If InStr(DatumVeta, "Time of daylight savings ends") > 0 Then
                        DatumVeta = Mid(DatumVeta, 1, InStrRev(DatumVeta, "=") - 1) & "= " & Strings.Right("0" & Hour(eCasLZ.TimeValue).ToString, 2) & ":" & Strings.Right("0" & Minute(eCasLZ.TimeValue).ToString, 2)
                    End If
                    If DatumVeta <> "" Then
                        fileWriter.WriteLine(DatumVeta)
                    End If
                Loop While Not DatumVeta Is Nothing
                fileWriter.Close()
                fileReader.Close()
                End Using

            Catch ex As Exception
                MsgBox("Chyba pri zápise do súboru." & vbCrLf & ex.Message)
            End Try
        End If
    End Sub

    Private Sub cmdZrusit_Click(sender As System.Object, e As System.EventArgs) Handles cmdZrusit.Click
        Close()
    End Sub

    ''' <summary>
    ''' The three save-dialog handlers share cdlSave, so each one sets every property it relies on
    ''' before showing it. CheckFileExists False lets the user name a file that does not exist yet.
    ''' Cancel leaves the text box unchanged.
    ''' </summary>
    Private Sub cmdDirZal_Click(sender As System.Object, e As System.EventArgs) Handles cmdDirZal.Click
        cdlSave.CheckFileExists = False
        cdlSave.Title = "Súbor so zálohou načítaných údajov"
        cdlSave.DefaultExt = "txt"
        cdlSave.FileName = "BackUp.txt"
        cdlSave.InitialDirectory = Application.StartupPath
        cdlSave.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        If cdlSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFileBackup.Text = cdlSave.FileName
        End If
    End Sub

    Private Sub cmdDirZalMaster_Click(sender As System.Object, e As System.EventArgs) Handles cmdDirZalMaster.Click
        cdlSave.CheckFileExists = False
        cdlSave.Title = "Súbor so zálohou načítaných údajov"
        cdlSave.DefaultExt = "txt"
        cdlSave.FileName = "BackUpMaster.txt"
        cdlSave.InitialDirectory = Application.StartupPath
        cdlSave.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        If cdlSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFileBackupMaster.Text = cdlSave.FileName
        End If
    End Sub

    Private Sub cmdDirInfo_Click(sender As System.Object, e As System.EventArgs) Handles cmdDirInfo.Click
        cdlSave.CheckFileExists = False
        cdlSave.Title = "Súbor s protokolom prenosov"
        cdlSave.DefaultExt = "txt"
        cdlSave.FileName = "Protokol.txt"
        cdlSave.InitialDirectory = Application.StartupPath
        cdlSave.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        If cdlSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFileInfo.Text = cdlSave.FileName
        End If
    End Sub

    ''' <summary>
    ''' KeyPress fires before the typed character is inserted, so this checks the text as it stood.
    ''' Non-numeric text, or a value outside 1 to 999, becomes 1, and then only the integer part is
    ''' kept. For example, "12.7" becomes "12", "0" becomes "1", and an empty box becomes "1".
    ''' </summary>
    Private Sub txtInterval_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtInterval.KeyPress
        Dim povodny As String = txtInterval.Text
        If Not IsNumeric(txtInterval.Text) Then
            txtInterval.Text = 1
        Else
            If CType(txtInterval.Text, Double) < 1 Or CType(txtInterval.Text, Double) > 999 Then
                txtInterval.Text = 1
            End If
        End If
        sender.text = Format(Int(Val(txtInterval.Text)), "###")
        ' A changed text puts the caret at the start; selected whole, it is replaced by the key
        ' typed instead of standing behind it, e.g. "2" typed into an empty box gives "2", not "21".
        If txtInterval.Text <> povodny Then txtInterval.SelectAll()
    End Sub

    ''' <summary>
    ''' The icon is loaded from frmMain's resources, so this form shows the same icon as the main
    ''' window.
    ''' </summary>
    Private Sub frmParamDF_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim resources As Resources.ResourceManager
        resources = New Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    End Sub

    ''' <summary>
    ''' Choosing manual upload makes the scheduled upload time read-only; any other choice makes it
    ''' editable again.
    ''' </summary>
    Private Sub opUploadMan_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles opUploadMan.CheckedChanged
        If opUploadMan.Checked Then
            eCasUpload.EnableEdit = False
        Else
            eCasUpload.EnableEdit = True
        End If
    End Sub

    ''' <summary>
    ''' On leaving the box, only the lower bound is enforced. Non-numeric text, or a value whose
    ''' integer part is below 1, becomes "1"; for example, "0.5" gives Int 0 and so "1". Values
    ''' above 999 are left for the KeyPress check.
    ''' </summary>
    Private Sub txtInterval_LostFocus(sender As Object, e As System.EventArgs) Handles txtInterval.LostFocus
        If Not IsNumeric(txtInterval.Text) Then
            txtInterval.Text = "1"
        Else
            If CInt(Int(Val(txtInterval.Text))) < 1 Then
                txtInterval.Text = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clamps the box to 0 to 59 by its integer part. Non-numeric text and negatives become "1",
    ''' and anything over 59 becomes "59". For example, "75" gives "59", "-3" gives "1", and "0"
    ''' stays as it is.
    ''' </summary>
    Private Sub txtDeleteLast_LostFocus(sender As Object, e As System.EventArgs) Handles txtDeleteLast.LostFocus
        Dim ziada As Integer

        If Not IsNumeric(txtDeleteLast.Text) Then
            txtDeleteLast.Text = "1"
        Else
            ziada = Int(Val(txtDeleteLast.Text))
            If ziada < 0 Then
                txtDeleteLast.Text = 1
            End If
            If ziada > 59 Then
                txtDeleteLast.Text = 59
            End If
        End If
    End Sub

    Private Sub eDenLZ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eDenLZ.LostFocus
        FormatujDen(eDenLZ)
    End Sub

    Private Sub eDenZL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eDenZL.LostFocus
        FormatujDen(eDenZL)
    End Sub

    Private Sub eMesLZ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eMesLZ.LostFocus
        FormatujMesiac(eMesLZ)
    End Sub

    Private Sub eMesZL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eMesZL.LostFocus
        FormatujMesiac(eMesZL)
    End Sub

    ''' <summary>
    ''' Empty text is left alone. A number from 1 to 31 is padded to two digits, so "7" becomes
    ''' "07". Anything else is cleared. The day is not checked against the month, so "31" with month
    ''' "02" passes.
    ''' </summary>
    Private Sub FormatujDen(ByRef EditDen As System.Windows.Forms.TextBox)
        If EditDen.Text <> "" Then
            If IsNumeric(EditDen.Text) Then
                Dim vdn As Integer
                vdn = CInt(EditDen.Text)
                If vdn > 0 And vdn < 32 Then
                    EditDen.Text = Strings.Right("0" & vdn, 2)
                Else
                    EditDen.Text = ""
                End If
            Else
                EditDen.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rules as FormatujDen but with the range 1 to 12. For example, "3" becomes
    ''' "03", and "13" or "x" clears the box.
    ''' </summary>
    Private Sub FormatujMesiac(ByRef EditMesiac As System.Windows.Forms.TextBox)
        If EditMesiac.Text <> "" Then
            If IsNumeric(EditMesiac.Text) Then
                Dim vdn As Integer
                vdn = CInt(EditMesiac.Text)
                If vdn > 0 And vdn < 13 Then
                    EditMesiac.Text = Strings.Right("0" & vdn, 2)
                Else
                    EditMesiac.Text = ""
                End If
            Else
                EditMesiac.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four day and month boxes. It lets through digits and control keys
    ''' such as Backspace. Pasted text does not go through KeyPress; the LostFocus formatting still
    ''' clears non-numeric text.
    ''' </summary>
    Private Sub DenMesiac_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles eDenLZ.KeyPress, eDenZL.KeyPress, eMesLZ.KeyPress, eMesZL.KeyPress
        If Not System.Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Returns the trimmed text after the last "=", so "Time of daylight savings ends = 03:00"
    ''' gives "03:00". With no "=", InStrRev gives 0 and the whole line comes back trimmed.
    ''' </summary>
    Private Function VratCasDatumStr5(ByVal Ret As String) As String
        Dim CasStr As String
        CasStr = Trim(Mid(Ret, InStrRev(Ret, "=") + 1))
        VratCasDatumStr5 = CasStr
    End Function

    Private Sub cmdFileSVYDO_Click(sender As System.Object, e As System.EventArgs) Handles cmdFileSVYDO.Click
        cdlOpen.CheckFileExists = False
        cdlOpen.Title = "Súbor aplikácie SVYDO"
        cdlOpen.DefaultExt = "exe"
        cdlOpen.FileName = "svydo.exe"
        cdlOpen.InitialDirectory = Application.StartupPath
        cdlOpen.Filter = "Aplikácie (*.exe)|*.exe|Všetky súbory (*.*)|*.*"
        If cdlOpen.ShowDialog = DialogResult.OK Then
            eFileSVYDO.Text = cdlOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' An address that is empty or only spaces disables the from and to fields and the checkbox.
    ''' Typing any address enables them again.
    ''' </summary>
    Private Sub ePrerMailMail_TextChanged(sender As System.Object, e As System.EventArgs) Handles ePrerMailMail.TextChanged
        If Trim(ePrerMailMail.Text) = "" Then
            ePrerMailOd.EnableEdit = False
            ePrerMailDo.EnableEdit = False
            chkPrerMailSN.Enabled = False
        Else
            ePrerMailOd.EnableEdit = True
            ePrerMailDo.EnableEdit = True
            chkPrerMailSN.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sends a test e-mail to the address or addresses in eMailChyby, using the SMTP, account, port
    ''' and SSL settings as currently entered in the form rather than any saved values.
    ''' </summary>
    Private Sub cmdTestMail_Click(sender As System.Object, e As System.EventArgs) Handles cmdTestMail.Click
        Dim ErrMsg As String
        Dim OverovatKonto As String

        If Trim(eMailChyby.Text) = "" Then
            MsgBox("Položka '" & lblMailChyby.Text & "' nie je zadaná.", MsgBoxStyle.Exclamation)
        Else
            ' Any answer other than No goes ahead with sending.
            If MsgBox("Chcete odoslať skúšobný e-mail na adresu '" & eMailChyby.Text & "' ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                OverovatKonto = ""
                ' SendMail2 takes the authentication and SSL flags as the strings "1" or "".
                If chkMailOver.Checked Then
                    OverovatKonto = "1"
                End If
                Dim SSL As String
                SSL = ""
                If chkMailUseSSL.Checked Then
                    SSL = "1"
                End If
                ' Semicolons in the recipient text are turned into commas before the list is
                ' passed on. On failure, ErrMsg is shown below the error message.
                If SendMail2(eSMTP.Text, eMailAccount.Text, Replace(eMailChyby.Text, ";", ","), "ZaltaZo", "Test", Nothing, ErrMsg, OverovatKonto, eMailOverKonto.Text, eMailOverPwd.Text, eMailPort.Text, SSL) Then
                    MsgBox("E-mail bol odoslaný.", MsgBoxStyle.Information)
                Else
                    MsgBox("Pri odoslaní e-mailu došlo k chybe." & vbCrLf & vbCrLf & ErrMsg, MsgBoxStyle.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' frmAutStart is shown modally, and VratStav is read after it closes so the status label
    ''' reflects whatever the user did there.
    ''' </summary>
    Private Sub cmdAutStart_Click(sender As System.Object, e As System.EventArgs) Handles cmdAutStart.Click
        Dim frmAS As New frmAutStart
        frmAS.Init()
        frmAS.ShowDialog(Me)
        lblStavAutStart.Text = frmAS.VratStav
        frmAS = Nothing
    End Sub

    ''' <summary>
    ''' Unchecking shows the warning, then unchecks and disables chkMaster2Timeprox. Checking
    ''' enables it again but leaves it unchecked. Unlike chkNoTransDB, there is no mInit guard, so a
    ''' change made from code also shows the warning.
    ''' </summary>
    Private Sub chkMasterNoDown_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkNoDownMaster.CheckedChanged
        If Not chkNoDownMaster.Checked Then
            MsgBox("UPOZORNENIE" & vbCrLf & vbCrLf & "Prerušenia z terminálov MASTER budú uložené len v súbore so zálohou údajov a nebudú prenesené do databázy SVYDO.", MsgBoxStyle.Information)
        End If
        If Not chkNoDownMaster.Checked Then
            chkMaster2Timeprox.Enabled = False
            chkMaster2Timeprox.Checked = False
        Else
            chkMaster2Timeprox.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' ShowNewFolderButton is False, so the user can only pick an existing folder. Cancel leaves
    ''' eMSDir unchanged.
    ''' </summary>
    Private Sub cmdMSDir_Click(sender As System.Object, e As System.EventArgs) Handles cmdMSDir.Click
        Dim fd As New FolderBrowserDialog
        fd.Description = "Adresár s exportovanými údajmi z aplikácie MASMAN"
        fd.ShowNewFolderButton = False
        If fd.ShowDialog(Me) = DialogResult.OK Then
            eMSDir.Text = fd.SelectedPath
        End If
        fd = Nothing
    End Sub

    Private Sub cmdMSVystup1_Click(sender As System.Object, e As System.EventArgs) Handles cmdMSVystup1.Click
        Dim fd As New FolderBrowserDialog
        fd.Description = "Adresár pre výsledný export"
        fd.ShowNewFolderButton = False
        If fd.ShowDialog(Me) = DialogResult.OK Then
            eMSVystup.Text = fd.SelectedPath
        End If
        fd = Nothing
    End Sub

    ''' <summary>
    ''' Every control in the group follows chkMSOn. eMSKodOrg is only switched when chkMSImpEmp is
    ''' checked; otherwise it keeps the disabled state that chkMSImpEmp_CheckedChanged gave it.
    ''' </summary>
    Private Sub chkMSOn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMSOn.CheckedChanged
        chkMSOnDZ.Enabled = chkMSOn.Checked
        gridMasman.Enabled = chkMSOn.Checked
        eMSDir.Enabled = chkMSOn.Checked
        cmdMSDir.Enabled = chkMSOn.Checked
        eMSVystup.Enabled = chkMSOn.Checked
        cmdMSVystup1.Enabled = chkMSOn.Checked
        chkMSImpEmp.Enabled = chkMSOn.Checked
        If chkMSImpEmp.Checked Then
            eMSKodOrg.Enabled = chkMSOn.Checked
        End If
    End Sub

    Private Sub gridMasman_OnVlozit() Handles gridMasman.OnVlozit
        ' A count above 6 means seven rows already exist, so the grid is capped at seven transfer
        ' times.
        If mTableMasman.Rows.Count > 6 Then
            MsgBox("Nie je možné zadať viac ako 7 časov prenosu.", MsgBoxStyle.Exclamation)
        Else
            Dim foMasmanDet As New frmMasmanDet
            foMasmanDet.Init(True)
            Dim dr As DataRow
            ' A row is added only when the detail dialog returns OK. The edit and remove buttons
            ' are then refreshed because the table may have just stopped being empty.
            If foMasmanDet.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                dr = mTableMasman.NewRow()
                dr("CasPrenos") = foMasmanDet.CasPrenos
                dr("CasOd") = foMasmanDet.CasOd
                dr("CasDo") = foMasmanDet.CasDo
                dr("DenOd") = foMasmanDet.DenOd
                dr("DenDo") = foMasmanDet.DenDo
                mTableMasman.Rows.Add(dr)
                NastavTlacidloGridMasman()
            End If
            foMasmanDet = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Removes the DataRow behind the grid's current object and refreshes the buttons. When the
    ''' last row goes, Clear is also called on the table.
    ''' </summary>
    Private Sub gridMasman_OnOdstranit() Handles gridMasman.OnOdstranit
        If Not gridMasman.CurrentObject Is Nothing Then
            Dim dr As DataRow
            dr = gridMasman.CurrentObject.row
            mTableMasman.Rows.Remove(dr)
            If mTableMasman.Rows.Count = 0 Then
                mTableMasman.Clear()
            End If
            NastavTlacidloGridMasman()
        End If
    End Sub

    Private Sub gridMasman_OnOpravit() Handles gridMasman.OnOpravit
        If Not gridMasman.CurrentObject Is Nothing Then
            Dim dr As DataRow
            dr = gridMasman.CurrentObject.row

            ' The existing values are copied into the dialog before Init(False). On insert, by
            ' contrast, Init(True) runs on a fresh dialog. The row is written back only on OK, so
            ' Cancel keeps the old values.
            Dim foMasmanDet As New frmMasmanDet
            foMasmanDet.CasPrenos = dr("CasPrenos")
            foMasmanDet.CasOd = dr("CasOd")
            foMasmanDet.CasDo = dr("CasDo")
            foMasmanDet.DenOd = dr("DenOd")
            foMasmanDet.DenDo = dr("DenDo")
            foMasmanDet.Init(False)
            If foMasmanDet.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                dr("CasPrenos") = foMasmanDet.CasPrenos
                dr("CasOd") = foMasmanDet.CasOd
                dr("CasDo") = foMasmanDet.CasDo
                dr("DenOd") = foMasmanDet.DenOd
                dr("DenDo") = foMasmanDet.DenDo
            End If
            foMasmanDet = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Edit and remove are enabled only while mTableMasman has at least one row.
    ''' </summary>
    Private Sub NastavTlacidloGridMasman()
        If mTableMasman.Rows.Count = 0 Then
            gridMasman.ButtonOpravit.Enabled = False
            gridMasman.ButtonOdstranit.Enabled = False
        Else
            gridMasman.ButtonOpravit.Enabled = True
            gridMasman.ButtonOdstranit.Enabled = True
        End If
    End Sub

    Private Sub chkMSImpEmp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMSImpEmp.CheckedChanged
        If chkMSImpEmp.Checked Then
            eMSKodOrg.Enabled = True
        Else
            eMSKodOrg.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' No warning is shown while mInit is True. Outside that, the warning appears only when the box
    ''' becomes checked, not when it is cleared.
    ''' </summary>
    Private Sub chkNoTransDB_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkNoTransDB.CheckedChanged
        If Not mInit Then
            If chkNoTransDB.Checked Then
                MsgBox("UPOZORNENIE" & vbCrLf & vbCrLf & "Prenos údajov zo snímacích zariadení bude prebiehať len na úrovni súborov so zálohou zosnímaných prerušení.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

End Class
