' Shows an About dialog with the product name and version, the database extensions that are
' switched on, several version numbers and the licence details. Init reads everything from the
' shared GlobalLib settings and fills the labels, so a caller should run it after creating the
' form and before showing it. The confirm button ends the dialog with OK. The two link labels hand
' a web address and a mail address to the operating system shell, and any error from that is
' swallowed. With Option Compare Text, every string comparison here ignores case, so the "Y" and
' "0" checks below also match lowercase input.
Option Compare Text
Option Explicit On

Public Class frmAbout

#Region "Deklaracia premennych"
#End Region

#Region "Funkcie a procedury"

    ''' <summary>
    ''' Only reads settings and writes control properties, so it can be called again to refresh the
    ''' dialog. The order of the steps matters only where a later assignment overwrites what an
    ''' earlier one left.
    ''' </summary>
    Public Sub Init()
        Dim veta As String
        veta = ""
        ' Any licence PAM value other than "0" adds the "(PAM)" suffix to the product line,
        ' including an empty string.
        If GlobalLib.Nastavenia.NastaveniaLicenc.PAM <> "0" Then
            veta = "(PAM)"
        End If
        ' Mid takes the first character of the licence sequence number; an empty number yields ""
        ' and leaves Label3 visible.
        If Mid(GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic, 1, 1) = "Y" Then
            Label3.Visible = False
        End If
        ' This runs before the labels below are filled, so the values set afterwards are what
        ' stays on screen.
        [Global].JazykovaVerzia(Me)

        ' Trim drops the three trailing spaces when there is no suffix. With PAM set, the text
        ' ends in "10.00.04   (PAM)"; without it, the text ends in "10.00.04".
        lblName.Text = Trim(GlobalLib.PrelozTextSlovnik("Dochádzkový systém SVYDO", "") + " 10.00.04   " + veta)
        ' Collects one line per enabled database flag, in the order of the checks below. A
        ' separator is added only when text already exists, so there is no leading or trailing
        ' line break. For example, if only DB_Foto and DB_Offline are true, the result is "Interný
        ' kamerový systém", a line break, then "Offline vyhodnotenie".
        Dim strRozsireniaDB As String
        strRozsireniaDB = ""
        If GlobalLib.Nastavenia.DB_KorPripl Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            ' This is the first flag checked, so the string is still empty here and the plain
            ' assignment matches what an append would give.
            strRozsireniaDB = "Korekcie príplatkov a ostatných časových údajov"
        End If
        If GlobalLib.Nastavenia.DB_Foto Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Interný kamerový systém"
        End If
        If GlobalLib.Nastavenia.DB_ZamPrava Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Rozšírený systém prístupových práv"
        End If
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Rozšírený systém uzávierok, denný archív"
        End If
        If GlobalLib.Nastavenia.DB_Rozs2 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Automatické príplatky zamestnancov"
        End If
        If GlobalLib.Nastavenia.DB_SumPriplatky2 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Možnosť preddefinovania individuálnych príplatkov pre zamestnancov"
        End If
        If GlobalLib.Nastavenia.DB_RozsUzav2 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Druhý rozšírený systém uzávierok"
        End If
        If GlobalLib.Nastavenia.DB_RozsUzav3 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Tretí rozšírený systém uzávierok"
        End If
        If GlobalLib.Nastavenia.DB_PracCinn Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Pracoviská, činnosti"
        End If
        If GlobalLib.Nastavenia.DB_PristSystem Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Prístupový systém"
        End If
        If GlobalLib.Nastavenia.DB_ZaradKateg Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Rozšírené zaradenie zamestnancov"
        End If
        If GlobalLib.Nastavenia.DB_ZamPrava2 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Rozšírené prístupové práva zamestnanca 2"
        End If
        If GlobalLib.Nastavenia.DB_Offline Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Offline vyhodnotenie"
        End If
        If GlobalLib.Nastavenia.DB_Rok2018 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Mzdové zvýhodnenia za sobotu a nedeľu, rozšírené logovanie zmien"
        End If
        If GlobalLib.Nastavenia.DB_KartyTlac Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Tlač kariet a logovanie ich vydávania"
        End If
        If GlobalLib.Nastavenia.DB_SumPriplatky Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Evidencia sumárnych príplatkov"
        End If
        If GlobalLib.Nastavenia.DB_ZamEvidKarta Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Evidenčná karta zamestnanca"
        End If
        If GlobalLib.Nastavenia.DB_ElZiadosti Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Elektronické žiadosti opráv dochádzky"
        End If
        If GlobalLib.Nastavenia.DB_ElZiadosti2 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Elektronické žiadosti opráv dochádzky 2"
        End If
        If GlobalLib.Nastavenia.DB_RozsNadcasNV Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Sledovanie čerpania nadčasov"
        End If
        If GlobalLib.Nastavenia.DB_Foto2 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Kamerový systém pre TIMEPROX 240"
        End If
        If GlobalLib.Nastavenia.DB_Zak2 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Evidencia zákaziek 2"
        End If
        If GlobalLib.Nastavenia.DB_Zam2 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Evidencia druhého osobného čísla"
        End If
        If GlobalLib.Nastavenia.DB_Zam3 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Evidencia druhého čísla karty"
        End If
        If GlobalLib.Nastavenia.DB_Zam4 Then
            If strRozsireniaDB <> "" Then
                strRozsireniaDB = strRozsireniaDB + vbCrLf
            End If
            strRozsireniaDB = strRozsireniaDB + "Evidencia adresy zamestnanca"
        End If
        ' The database version comes straight from the settings object and is independent of the
        ' extension flags.
        lblVerDB.Text = GlobalLib.Nastavenia.VerziaDB
        ' When no flag is set, a single fixed sentence fills the text box instead of an empty box.
        If strRozsireniaDB = "" Then
            strRozsireniaDB = "Databáza neobsahuje ďalšie rozšírenia"
        End If
        txtRozsDB.Text = strRozsireniaDB

        ' The application version of CVerzie.
        lblVerExe.Text = cVerziaAPV

        ' Read from the database, so it can differ from the version beside it.
        lblVerExeCislo.Text = GlobalLib.NacitajVerziuAPVzDB()

        ' This version comes from a constant in the library, so it changes only when that library
        ' is rebuilt.
        lblVerLib.Text = CalriTro.CVerzieLib.cVerziaLib
        ' This version is a literal and does not follow any other version source.
        lblVerCL.Text = "1.05"


        lblSC.Text = GlobalLib.Nastavenia.NastaveniaLicenc.LicenCislo
        lblVL.Text = GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
        lblPC.Text = GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic
        ' The value 9999 means no employee limit and is shown as the word "Neobmedzený". Any other
        ' count is shown as a number.
        If GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam = 9999 Then
            lblPZ.Text = "Neobmedzený"
        Else
            ' The numeric count is converted to text implicitly on assignment.
            lblPZ.Text = GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam
        End If
    End Sub
    ''' <summary>
    ''' When the form is shown modally, setting DialogResult closes it and makes the caller's
    ''' ShowDialog return OK.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Any exception from launching the browser is caught and dropped, so a click with no usable
    ''' handler does nothing and shows no message.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            VisitLink()
        Catch exp As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Process.Start with a URL lets the shell open it in the default browser.
    ''' </summary>
    Sub VisitLink()
        System.Diagnostics.Process.Start("https://vendor.example/")
    End Sub
    ''' <summary>
    ''' Errors are ignored here in the same way as for the web link.
    ''' </summary>
    Private Sub LinkEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEmail.LinkClicked
        Try
            SendMail()
        Catch exp As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The mailto scheme makes the shell open the default mail client with the recipient filled in.
    ''' </summary>
    Sub SendMail()
        System.Diagnostics.Process.Start("mailto:dochadzka@vendor.example")
    End Sub

#End Region


End Class
