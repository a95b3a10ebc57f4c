' Runs the main window's menus and window lifecycle. Most handlers create a dialog form,
' optionally set its ModFormulara flags, call its Init and show it modally over this form, usually
' only when Init returns True. Shared state lives in GlobalLib.Nastavenia: the settings, language,
' admin-login and closure handlers read and write it, and Load and Closing use it to restore and
' save the window bounds. All transfer menu items go through CallZaltaZo, which runs an external
' program and waits for it, while Paint and Activated show one-time prompts guarded by flags.
' Option Compare Text makes every string = and Select Case in this file ignore letter case.
Option Compare Text

Imports System.Drawing.Printing
Imports System.IO
Imports System.Web
Imports ICSharpCode.SharpZipLib.Zip

Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Core
Imports System.DirectoryServices.Protocols
Imports System.Diagnostics

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' This is the usual way a browse form is launched: ModFormulara is set before Init runs, and
    ''' when Init returns False the dialog is never shown.
    ''' </summary>
    Private Sub mnuSviatky_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSviatky.Click
        Dim vFrm As New frmSviatky()

        ' Or combines the two flag values, so the form gets modEditacia and modFilterEnabled
        ' together; every ModFormulara assignment in this file uses this same pair.
        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        ' Setting the variable to Nothing drops only this local reference; no Dispose is called on
        ' the closed dialog.
        vFrm = Nothing
    End Sub
    Private Sub mnuSC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSC.Click

        Dim vFrm As New frmSC()
        If vFrm.Init Then vFrm.ShowDialog(Me)
        vFrm = Nothing
        ' This runs after the frmSC dialog closes, and also when Init returned False and nothing
        ' was shown.
        NastavFormPodlaPoctuZamAPristPrav()
    End Sub
    Private Sub mnuOrgStrukt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOrgStrukt.Click


		Dim vFrm As New frmOrgStrukt()

		vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
		If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
		vFrm = Nothing

	End Sub
    Private Sub mnuWizStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWizStart.Click


		Dim vFrm As New frmWizStart()

		' frmWizStart gets no Init call; it is shown as soon as it is constructed.
		vFrm.ShowDialog(Me)

    End Sub
    Private Sub mnuNeopravnenyVstup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNeopravnenyVstup.Click
        Dim vFrm As New frmNeopravnenyVstup()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuPritomnost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPritomnost.Click
        Dim vFrm As New frmPritomnost()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        ' Unlike most browse forms here, frmPritomnost's Init takes no arguments, but ModFormulara
        ' is still set first.
        If vFrm.Init() Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuPrerusenia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrerusenia.Click

        Dim vFrm As New frmPrerusenia()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuPreruseniaA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreruseniaA.Click
        Dim vFrm As New frmPreruseniaA()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuAbsencie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbsencie.Click
        Dim vFrm As New frmAbsencie()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuEmulator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmulator.Click
        Dim vFrm As New frmEmulator()

        If vFrm.Init Then
            vFrm.ShowDialog(Me)
        End If

    End Sub
    Private Sub mnuZadavaniePrerus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZadavaniePrerus.Click

        Dim vFrm As New frmVstupPrerusenia()

        If vFrm.Init() Then vFrm.ShowDialog(Me)
        vFrm = Nothing

    End Sub
    Private Sub mnuKalendare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKalendare.Click

        Dim vFrm As New frmKalendare()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuKalGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKalGen.Click
        Dim vFrm As New frmKalGen()

        ' Init's outcome is not checked, so frmKalGen is shown in every case.
        vFrm.Init()
        vFrm.ShowDialog(Me)
    End Sub

    Private Sub mnuJazykSK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJazykSK.Click
        ' True makes NastavJazyk store the choice and retranslate this form; with False it only
        ' applies the language in memory and reloads the dictionaries.
        NastavJazyk("SK", True)
    End Sub

    Private Sub mnuJazykCZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJazykCZ.Click
        NastavJazyk("CZ", True)
    End Sub
    Private Sub mnuJazykNE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJazykNE.Click
        NastavJazyk("NE", True)
    End Sub
	Private Sub mnuJazykAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJazykAN.Click
		NastavJazyk("AN", True)
	End Sub
    ''' <summary>
    ''' Switches the UI language. It clears every item under mnuJazyk, stores the code, checks the
    ''' matching item and reloads both dictionaries; when Zapis is True it also writes the code to
    ''' the app XML and retranslates this form. Any code other than CZ, NE or AN checks the SK item,
    ''' but Language keeps the code it was given: "PL" leaves Language = "PL" with SK checked.
    ''' </summary>
    Private Sub NastavJazyk(ByVal jazyk As String, ByVal Zapis As Boolean)
        ' Unchecking every item first leaves exactly one language marked after the Select Case
        ' below.
        For Each menuItm As MenuItem In mnuJazyk.MenuItems
            menuItm.Checked = False
        Next


        ' The code is assigned before either dictionary is loaded, so both loads run with the new
        ' value already in place.
        GlobalLib.Nastavenia.Language = jazyk

        ' Under Option Compare Text the cases ignore letter case, so "cz" also checks the CZ item.
        Select Case jazyk

            Case "CZ"
                Me.mnuJazykCZ.Checked = True

			Case "NE"
				Me.mnuJazykNE.Checked = True

			Case "AN"
				Me.mnuJazykAN.Checked = True
			Case Else
				Me.mnuJazykSK.Checked = True
        End Select
        ' The choice is written here, before the dictionary check, so the stored value is the
        ' requested code even when the check below falls back to SK.
        If Zapis = True Then [Global].WriteAppXML("Language", jazyk)

        GlobalLib.NacitajSlovnikMsg()
        GlobalLib.NacitajSlovnik()

        ' For any language other than SK, an empty dsSlovnik with no tables shows message 303 and
        ' resets only the in-memory Language to SK. SK itself never goes through this check.
        If Not (jazyk = "SK") AndAlso GlobalLib.dsSlovnik.Tables.Count = 0 Then
			CMsgText.MessageWDS("303", "", "", "")
			GlobalLib.Nastavenia.Language = "SK"
        End If

        ' This form is retranslated only when Zapis is True, after any fallback to SK above.
        If Zapis = True Then [Global].JazykovaVerzia(Me)

    End Sub
    Private Sub mnuChybneVstupy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChybneVstupy.Click
        Dim vFrm As New frmVstupChyba()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuPlatneKarty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlatneKarty.Click
        Dim vFrm As New frmPlatneKarty()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim vFrm As New frmAbout

        vFrm.Init()
        vFrm.ShowDialog(Me)
    End Sub
    Private Sub mnuZmenaHesla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZmenaHesla.Click
        Dim vFrm As New frmHeslo()

        If vFrm.Init Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing
    End Sub
    Private Sub mnuNastavenia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNastavenia.Click
        Dim vFrm As New frmNastavenia

        If vFrm.Init() Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

        ' This runs after the settings dialog closes, and also when Init failed. The mnuAbsencie
        ' caption follows AbsenAkoPozn: "1" gives "Poznámky", and any other value, including an
        ' empty one, gives "Absencie".
        If GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
            mnuAbsencie.Text = "Poznámky"
        Else
            mnuAbsencie.Text = "Absencie"
        End If

        NastavZaltaZo()
    End Sub

    ''' <summary>
    ''' FilterDoch "1" opens frmDochZamFilter2; any other value opens frmDochZamFilter in its
    ''' eTypPre.Doch variant.
    ''' </summary>
    Private Sub mnuDochZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDochZam.Click
        If GlobalLib.Nastavenia.FilterDoch = "1" Then
            Dim vFrm As New frmDochZamFilter2

            If vFrm.Init() Then
                vFrm.ShowDialog(Me)
            End If
            vFrm = Nothing
        Else
            Dim vFrm As New frmDochZamFilter

            If vFrm.Init(frmDochZamFilter.eTypPre.Doch) Then
                vFrm.ShowDialog(Me)
            End If
            vFrm = Nothing
        End If


    End Sub
    Private Sub mnuCelodenne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCelodenne.Click
        Dim vFrm As New frmVstupCelodenne()
        ' BezZatvoreniaFrm is set before Init and ShowDialog, as for frmHromKorOdpr below.
        vFrm.BezZatvoreniaFrm = True

        If vFrm.Init() Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuKorekcieOdpr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKorekcieOdpr.Click

        Dim vFrm As New frmKorekcieOdpr()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuKorekciePrerus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKorekciePrerus.Click

        Dim vFrm As New frmKorekciePrer()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInfo.Click
        Dim vFrm As New frmInfo()

        If vFrm.Init Then vFrm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Paint fires on every repaint, so mPainPrvyKrat limits these prompts to the first paint, and
    ''' they apply only when the logged-in user's PristPrava is "4". If NoShowWS is not "1", the
    ''' welcome form opens. Otherwise a password of "Admin" in any letter case brings up message 179
    ''' with a password change. WarnNoTrans "1" adds message 238 when KontrolaNoZaltaZo returns
    ''' False.
    ''' </summary>
    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If mPainPrvyKrat = False AndAlso GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            If GlobalLib.Nastavenia.NoShowWS <> "1" Then
                ' The flag is set before ShowDialog, so paints raised while the modal form is open
                ' do not open a second copy.
                mPainPrvyKrat = True
                Dim vFrm As New frmWelcome

                vFrm.ShowDialog(Me)
            Else
                ' Both sides are upper-cased, and Option Compare Text would ignore case anyway, so
                ' "admin" and "ADMIN" match too.
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo.ToUpper = "Admin".ToUpper() Then
                    mPainPrvyKrat = True

                    If CMsgText.MessageWDS("179", "", "", "") = MsgBoxResult.Yes Then
                        Dim vFrm As New frmHeslo()

                        If vFrm.Init Then
                            vFrm.ShowDialog(Me)
                        End If
                        vFrm = Nothing
                    End If
                End If

                If GlobalLib.Nastavenia.WarnNoTrans = "1" Then
                    mPainPrvyKrat = True

                    ' The admin password prompt above and this check can both fire on the same
                    ' first paint, one after the other.
                    If Not GlobalLib.KontrolaNoZaltaZo() Then
                        CMsgText.MessageWDS("238", "", "", "")
                    End If

                End If
            End If

        End If
		' The flag is set here unconditionally, so users without PristPrava "4", or with neither
		' setting active, never reach the block again while this form exists.
		mPainPrvyKrat = True


    End Sub

    ''' <summary>
    ''' Restores the saved bounds and fits them into the primary screen's working area, comparing
    ''' only with its Width and Height, not its X or Y offset. Example with a 1920 by 1040 area and
    ''' a saved Top 900, Left -50, Width 800, Height 400: Left becomes 0, and because Top + Height =
    ''' 1300 &gt; 1040, Top becomes 640.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim vScreen As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea

        Dim vTop As Integer = GlobalLib.Nastavenia.NastaveniaFrm.Top
        Dim vLeft As Integer = GlobalLib.Nastavenia.NastaveniaFrm.Left
        Dim vWidth As Integer = GlobalLib.Nastavenia.NastaveniaFrm.Width
        Dim vHeigth As Integer = GlobalLib.Nastavenia.NastaveniaFrm.Height

		' An origin off the screen, whether negative or past the far edge, resets to 0 rather than
		' being pulled back to the edge.
		If vTop < 0 Then vTop = 0
		If vTop > vScreen.Height Then vTop = 0
		If vLeft < 0 Then vLeft = 0
		If vLeft > vScreen.Width Then vLeft = 0
        ' The size is clamped before the origin adjustment below, so Screen.Height - vHeigth is
        ' never negative there.
        If vHeigth > vScreen.Height Then vHeigth = vScreen.Height
        If vWidth > vScreen.Width Then vWidth = vScreen.Width
        If vTop + vHeigth > vScreen.Height Then vTop = vScreen.Height - vHeigth
        If vLeft + vWidth > vScreen.Width Then vLeft = vScreen.Width - vWidth
        ' 120 is the same minimum height the Resize handler enforces; the 696 width floor applies
        ' only to a window at that minimum height.
        If vHeigth < 120 Then vHeigth = 120
        If vHeigth <= 120 Then
            If vWidth < 696 Then vWidth = 696
        End If

		Me.Top = vTop
		Me.Left = vLeft
		Me.Width = vWidth
		Me.Height = vHeigth

    End Sub

    ''' <summary>
    ''' Copies the current bounds into NastaveniaFrm and saves the settings, so the next Load reads
    ''' them. A minimized WinForms window reports Left and Top of -32000, and Load resets such
    ''' values to 0.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        GlobalLib.Nastavenia.NastaveniaFrm.Top = Me.Top
        GlobalLib.Nastavenia.NastaveniaFrm.Left = Me.Left
        GlobalLib.Nastavenia.NastaveniaFrm.Width = Me.Width
        GlobalLib.Nastavenia.NastaveniaFrm.Height = Me.Height

        [Global].WriteXMLSettingsAPP(False)

    End Sub
    Private Sub mnuKorekDoby_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKorekDoby.Click
        Dim vfrm As New frmKorekcieDoba()

        vFrm.Init()

        vFrm.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' F1 on the main form opens the help introduction, the same page as mnuPomocObsah.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        ' Opens the topic "/pg/uvod.htm" inside the help file at AppHelpPath, converted to String;
        ' with HelpNavigator.Topic the last argument is a path within that file.
        System.Windows.Forms.Help.ShowHelp(Me, CType([Global].AppHelpPath, String), HelpNavigator.Topic, "/pg/uvod.htm")
        Return

    End Sub
    Private Sub mnuPomocObsah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomocObsah.Click
        ZobrazPomoc()
    End Sub
    Private Sub mnuSpracNadcas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpracNadcas.Click
        Dim vFrm As New frmUzavNadcas()

        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    Private Sub mnuAutCelodenne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutCelodenne.Click
        Dim vFrm As New frmAutCD()

        If vFrm.Init() Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub
    ''' <summary>
    ''' Runs zaltazo.exe from the ZaltaZo folder, with its Phantom subfolder as working directory,
    ''' and waits for it to exit on the UI thread. The window does not respond until the transfer
    ''' ends.
    ''' </summary>
    Private Sub CallZaltaZo(ByVal Param As String)
        ' An empty ZaltaZo setting or a missing folder makes every transfer command do nothing,
        ' with no message.
        If Not GlobalLib.Nastavenia.ZaltaZo = "" Then
            If System.IO.Directory.Exists(GlobalLib.Nastavenia.ZaltaZo) Then
                Try

                    ' The wait cursor stays on while WaitForExit blocks, and is reset both in the
                    ' Catch and after the error-file check.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    Dim aProcess As New Process

                    With aProcess.StartInfo
                        ' GetFullPath gives the paths in this system's form: Mono starts no process in
                        ' a folder, nor a program from a path, written with backslashes.
                        .WorkingDirectory = System.IO.Path.GetFullPath(GlobalLib.Nastavenia.ZaltaZo & "\Phantom\")
                        .FileName = System.IO.Path.GetFullPath(GlobalLib.Nastavenia.ZaltaZo & "\zaltazo.exe")
                        ' Param is passed verbatim as the command line of zaltazo.exe. Each
                        ' transfer menu item differs only in this string.
                        .Arguments = Param
                        .ErrorDialog = True
                        .UseShellExecute = False
                    End With

                    ' Start throws when zaltazo.exe is missing or cannot run; the Catch then shows
                    ' the exception message under the caption "SVYDO".
                    aProcess.Start()
                    aProcess.WaitForExit()

                    aProcess.Close()
                    aProcess.Dispose()

                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    System.Windows.Forms.MessageBox.Show(ex.Message, "SVYDO", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
                ' The exit code is never read. A transfer error is reported only through the
                ' existence of ZaltaZo's Phantom.err, and this check also runs after a failed start.
                If System.IO.File.Exists(GlobalLib.Nastavenia.ZaltaZo & "\Phantom\Phantom.err") Then
                    ' The message gives the full path of the error file so the user can open it;
                    ' the file's content is not read here.
                    MsgBox("Pri komunikácii s terminálom pravdepodobne došlo k chybe." & vbNewLine & vbNewLine & "V súbore '" & GlobalLib.Nastavenia.ZaltaZo & "\Phantom\Phantom.err" & "' je uvedený popis chyby.", MsgBoxStyle.Critical)
                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
    End Sub
    Private Sub mnuTransREP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransREP.Click
        CallZaltaZo("DOWN")
    End Sub
    Private Sub mnuTransSALDO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransSALDO.Click
        CallZaltaZo("CARD")
    End Sub
    Private Sub mnuTransDT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransDT.Click
        CallZaltaZo("DT")
    End Sub
    Private Sub mnuTransEXT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransEXT.Click
        CallZaltaZo("EXTBCK")
    End Sub

    ''' <summary>
    ''' Copies the logged-in user's Login and Heslo into the connection settings as AdminLogin and
    ''' AdminPwdDecode, saves the DB settings, then refreshes the two check marks.
    ''' </summary>
    Private Sub mnuServisPovolitArgPovolene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServisPovolitArgPovolene.Click

        GlobalLib.Nastavenia.NastaveniaConn.AdminLogin = GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login
        GlobalLib.Nastavenia.NastaveniaConn.AdminPwdDecode = GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo

        GlobalLib.WriteXMLSettingsDB("", "", "", "")
        NastavMenuPrePrikRiadok()

    End Sub

    ''' <summary>
    ''' Clearing both values and saving makes NastavMenuPrePrikRiadok check the Zakazane item.
    ''' </summary>
    Private Sub mnuServisPovolitArgZakazane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServisPovolitArgZakazane.Click

        GlobalLib.Nastavenia.NastaveniaConn.AdminLogin = ""
        GlobalLib.Nastavenia.NastaveniaConn.AdminPwdDecode = ""

        GlobalLib.WriteXMLSettingsDB("", "", "", "")
        NastavMenuPrePrikRiadok()

    End Sub
    ''' <summary>
    ''' Only AdminLogin decides the state: an empty value checks Zakazane and any other value checks
    ''' Povolene, whatever AdminPwdDecode holds. The two items are always set opposite to each
    ''' other.
    ''' </summary>
    Private Sub NastavMenuPrePrikRiadok()
        If GlobalLib.Nastavenia.NastaveniaConn.AdminLogin = "" Then
            mnuServisPovolitArgZakazane.Checked = True
            mnuServisPovolitArgPovolene.Checked = False
        Else
            mnuServisPovolitArgPovolene.Checked = True
            mnuServisPovolitArgZakazane.Checked = False
        End If
    End Sub
    Private Sub mnuSaldo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaldo.Click
        Dim vFrm As New frmBilan()

        vFrm.Init()
        vFrm.ShowDialog(Me)
    End Sub

    Private Sub mnuKorZLcas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKorZLcas.Click
        Dim vFrm As New frmKorekciaZLcas

        vFrm.Init()
        vFrm.ShowDialog(Me)


    End Sub

    ''' <summary>
    ''' This item opens nothing; it only shows an information message.
    ''' </summary>
    Private Sub mnuTranZobrazenie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTranZobrazenie.Click
        MsgBox("V tejto verzii neprístupné.", MsgBoxStyle.Information)
    End Sub

    Private Sub mnuMzdoveFormy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMzdoveFormy.Click

        Dim vFrm As New frmMzdoveFormy()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        ' Init's result is ignored here, so frmMzdoveFormy opens even if initialisation fails; the
        ' same holds for frmDruhNadcasu below.
        vFrm.Init("", "")
        vFrm.ShowDialog(Me)

    End Sub
	''' <summary>
	''' Picks the backup form from the SQL Server major version, the first dot-separated part of
	''' SERVERPROPERTY('productversion'). For example, "8.00.2039" gives "8", which sets
	''' vVerzia452Viac and opens frmDBZalMail. "15.0.2000.5" gives "15", which opens frmDBZalMail2
	''' with Init("15").
	''' </summary>
	Private Sub mnuZaloha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZaloha.Click
        Dim vVerzia452Viac As Boolean = False
        Dim mMainVerzia As String = ""
        Try
            Dim vVerzia As CalriTro.CBaseClass = New CalriTro.CBaseClass
            vVerzia.Init(GlobalLib.DBConnection, False, "", "", False)
            vVerzia.LoadData("SELECT SERVERPROPERTY('productversion'), SERVERPROPERTY('productlevel'), SERVERPROPERTY('edition')")
            ' Exactly one row is expected; any other count leaves mMainVerzia empty and the flag
            ' False.
            If vVerzia.cisDataTable.Rows.Count = 1 Then
                Dim vVerziaText As String = CType(vVerzia.cisDataTable.Rows(0).Item(0), String)
                If vVerziaText <> "" Then
                    Dim vVerziaArr() As String = Split(vVerziaText, ".", -1, CompareMethod.Text)
                    If vVerziaArr.Length > 0 Then
                        mMainVerzia = vVerziaArr(0)
                        If vVerziaArr(0) = "8" Then
                            vVerzia452Viac = True
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            ' On any failure, including a query error or a value that cannot convert to String,
            ' this message is shown. The method then still opens frmDBZalMail2, with an empty
            ' version string.
            MsgBox("Pri zisťovaní verzie MS SQL Servera došlo k chybe." + vbNewLine + ex.Message, MsgBoxStyle.Exclamation)

        End Try

        If vVerzia452Viac Then
            Dim vFrm As New frmDBZalMail()
            If vFrm.Init() Then
                vFrm.ShowDialog(Me)
            End If
            vFrm = Nothing
        Else
            Dim vFrm As New frmDBZalMail2()
            If vFrm.Init(mMainVerzia) Then
                vFrm.ShowDialog(Me)
            End If
            vFrm = Nothing
        End If
	End Sub
    Private Sub mnuTransPrerusDat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransPrerusDat.Click
        CallZaltaZo("FILETPRXPRERUSDAT")
    End Sub
    Private Sub mnuTransSaldoDat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransSaldoDat.Click
        CallZaltaZo("FILETPRXSALDODAT")
    End Sub
    Private Sub mnuTransPRERUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransPRERUS.Click
        CallZaltaZo("PRERUS")
    End Sub

    ''' <summary>
    ''' Keeps the window at least 120 pixels tall, the same floor used when Load restores the
    ''' bounds.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.Height < 120 Then Me.Height = 120
    End Sub
    Private Sub mnuPlanCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlanCD.Click


        Dim vFrm As New frmPlanCD()
        If vFrm.Init Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Dim vFrm As New frmDochZamIP2
        vFrm.ObdobieOd = DateSerial(2008, 7, 1)
        vFrm.ObdobieDo = DateSerial(2008, 7, 31)
        vFrm.OsCislo = "106"
        vFrm.CisloKartyInfoPanel = "010101"

        If vFrm.Init Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    Private Sub mnuHromOdprac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHromOdprac.Click
        Dim vFrm As New frmHromKorOdpr
        ' BezZatvoreniaFrm is set before Init, as for frmVstupCelodenne.
        vFrm.BezZatvoreniaFrm = True

        If vFrm.Init() Then vFrm.ShowDialog(Me)
        vFrm = Nothing


    End Sub

    Private Sub mnuSamsStav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSamsStav.Click
        Dim vFrm As New frmXSamsStav


        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuSamsPrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSamsPrer.Click

        Dim vFrm As New frmXSamsprer()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing

    End Sub

    ''' <summary>
    ''' When DB_RozsUzav is True this item does nothing; no form or message appears.
    ''' </summary>
    Private Sub mnuUzavierkaPrehlad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUzavierkaPrehlad.Click

        If GlobalLib.Nastavenia.DB_RozsUzav = False Then
            Dim vFrm As New frmUzav()

            vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
            If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
            vFrm = Nothing
        End If
    End Sub

    Private Sub mnuUzavierkaDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUzavierkaDetail.Click
        Dim vFrm As New frmDochZamA()

        If vFrm.Init Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuUzavierkaKontr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUzavierkaKontr.Click
        Dim vFrm As New frmUzavKontr()

        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)

    End Sub
    ''' <summary>
    ''' The popup items re-raise the main menu items' Click, so both paths share the same handlers
    ''' and their conditions, such as the DB_RozsUzav check.
    ''' </summary>
    Private Sub mnuPopUzavPrehlad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopUzavPrehlad.Click
        Me.mnuUzavierkaPrehlad.PerformClick()
    End Sub

    Private Sub mnuPopUzavDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopUzavDetail.Click
        Me.mnuUzavierkaDetail.PerformClick()
    End Sub

    Private Sub mnuPopUzavKontr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopUzavKontr.Click
        Me.mnuUzavierkaKontr.PerformClick()
    End Sub

    ''' <summary>
    ''' e.X and e.Y are relative to ToolBar1, not to the form or the screen.
    ''' </summary>
    Private Sub ToolBar1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolBar1.MouseDown
        mMouseX = e.X
        mMouseY = e.Y
    End Sub

	Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		' Activated fires each time the window gains focus; the check runs only while no MDI child
		' is open.
		If Me.MdiChildren.Length <= 0 Then

            ' Any exception from the check is swallowed, so a failing check never interrupts
            ' activation.
            Try

                ' A positive TransLevelInfo, looked at only while VykonajKontroluTrans is True,
                ' raises the critical warning.
                If GlobalLib.DBConnection.VykonajKontroluTrans = True Then
                    If GlobalLib.DBConnection.TransLevelInfo > 0 Then
                        GlobalLib.DBConnection.VykonajKontroluTrans = False ' Kontrola bude iba raz
                        MsgBox("UPOZORNENIE" + vbNewLine + vbNewLine + "V aplikácii nastala chyba transakčného spracovania. Ukončte aplikáciu a po opätovnom spustení skontrolujte naposledy vykonané opravy.", MsgBoxStyle.Critical)
                    End If
                End If

            Catch ex As Exception

            End Try

        End If

	End Sub

	''' <summary>
	''' With DB_RozsUzav True this opens frmPoznamky. Otherwise it opens frmAbsencie, but only when
	''' AbsenAkoPozn is "1", the same setting that renames mnuAbsencie to "Poznámky". If neither
	''' applies, nothing opens.
	''' </summary>
	Private Sub mnuPoznamky_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPoznamky.Click
		If GlobalLib.Nastavenia.DB_RozsUzav Then
			Dim vFrm As New frmPoznamky()

			vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
			If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
			vFrm = Nothing
		Else
			If GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then
				Dim vFrm As New frmAbsencie()

				vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
				If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
				vFrm = Nothing
			End If
		End If
	End Sub

	Private Sub mnuUzavierkaPrehlad_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUzavierkaPrehlad.Disposed

	End Sub

    ''' <summary>
    ''' frmUzavImport2 is shown without any Init call.
    ''' </summary>
    Private Sub mnuImportUzavDni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportUzavDni.Click
        Dim vFrm As New frmUzavImport2()

        vFrm.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Init's outcome is not checked before the dialog opens; the same applies to frmVerziaAPV
    ''' below.
    ''' </summary>
    Private Sub mnuPopUzavExport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopUzavExport1.Click
        Dim vFrm As New frmUzavExportFilter1

        vFrm.Init()

        vFrm.ShowDialog(Me)
    End Sub

    Private Sub mnuDruhyNadcasov_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDruhyNadcasov.Click

        Dim vFrm As New frmDruhNadcasu()
        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        vFrm.Init("", "")
        vFrm.ShowDialog(Me)

    End Sub

    Private Sub mnuNastavVerziu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNastavVerziu.Click
        Dim vFrm As New frmVerziaAPV()

        vFrm.Init()
        vFrm.ShowDialog(Me)
    End Sub

    Private Sub mnuPracoviska_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPracoviska.Click
        Dim vFrm As New frmPracoviska()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuCinnosti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCinnosti.Click
        Dim vFrm As New frmPracCinn()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    ''' <summary>
    ''' ZaObdobie is set to True before Init.
    ''' </summary>
    Private Sub mnuDochPracAprCinn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDochPracAprCinn.Click
        Dim vFrm As New frmZamPrCinn()
        vFrm.ZaObdobie = True

        If vFrm.Init() Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuPSMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPSMaster.Click
        Dim vFrm As New frmPSMaster()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuPSAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPSAccess.Click
        Dim vFrm As New frmPSAccess()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    ''' <summary>
    ''' The method name differs from the menu item: it handles mnuPSCasPasma and opens
    ''' frmPSTimezone.
    ''' </summary>
    Private Sub mnuCasPasma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPSCasPasma.Click
        Dim vFrm As New frmPSTimezone()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuPSAutomody_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPSAutomody.Click
        Dim vFrm As New frmPSAutomod()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuPSPreddef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPSPreddef.Click
        Dim vFrm As New frmPSPreddef()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuHospodStred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHospodStred.Click
        Dim vFrm As New frmHospodStred()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub

    Private Sub mnuMzdy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMzdy.Click
        Dim vFrm As New frmMzda()

        vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then vFrm.ShowDialog(Me)
        vFrm = Nothing
    End Sub


End Class
