' A dialog that composes an e-mail and sends it through the SMTP settings held in
' GlobalLib.Nastavenia, with optional file attachments. The caller fills SuboryMailu and then
' calls Init. Init returns False if the SMTP server or sender address is blank; otherwise it
' prefills the subject and body and lists the files as checkable items. On confirm, the recipient
' is checked, the settings are saved, each ticked file that still exists is attached, and SendMail
' is called. Success sets DialogResult to OK; failure shows the error and re-enables the button.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Web.Mail
Imports System.IO

Public Class frmDBZalMailSend
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' File paths offered as attachments; set this before Init, because Init reads it. If it is
    ''' Nothing or empty, no items are listed.
    ''' </summary>
    Public SuboryMailu As ArrayList

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Public Function Init() As Boolean

        ' Or evaluates both sides; if either setting is blank, Init returns False and the form
        ' should not be shown.
        If GlobalLib.Nastavenia.MailSMTP = "" Or GlobalLib.Nastavenia.MailOdos = "" Then
            MsgBox("SMTP server (adresa odosielateľa) nie sú zadané v nastaveniach aplikácie.", MsgBoxStyle.Exclamation)
            Init = False
        Else

            Me.ePredmet.Text = "Doch. system - " & GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
            ZobrazPrilohy()
            Me.eText.Text = "Prihlasovacie údaje: [" & GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login & "] [*****] " & vbCrLf & "Verzia: 10.00.04" & vbCrLf & "Vaše kontaktné údaje (meno, priezvisko, telefón): " & _
            vbCrLf & vbCrLf & "Popis problému (pri konkrétnych prípadoch vždy uvádzajte meno zamestnanca a deň):"
            Init = True

        End If
    End Function

    Private Sub ZobrazPrilohy()

        'nastaví prílohy, ktoré bude môcť užívateľ pridať (odškrtnúť)

        Dim i As Integer
        Dim li As ListViewItem

        If Not SuboryMailu Is Nothing AndAlso SuboryMailu.Count > 0 Then

            ListView1.View = View.List
            ListView1.CheckBoxes = True
            ListView1.FullRowSelect = True


            For i = 0 To SuboryMailu.Count - 1

            li = New ListViewItem
            li.Text = SuboryMailu.Item(i)
            ' InStr here follows Option Compare Text, so the match ignores case; a path such as
            ' "a_INI_b.xml" is listed unchecked, and all others start checked.
            If InStr(SuboryMailu.Item(i), "_ini_") > 0 Then
                li.Checked = False
            Else
                li.Checked = True
            End If
            ListView1.Items.Add(li)

            Next

        End If

    End Sub

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click

        Dim ErrText As String
        Dim i As Integer
        Dim MailAttach As System.Collections.ArrayList
        Dim li As ListViewItem

        ' A blank or whitespace-only recipient shows a message and returns focus without sending.
        If Trim(ePrij.Text) = "" Then

            CMsgText.MessageWDS("100", Me.lblPrij.Text, "", "")
            ePrij.Focus()
            Exit Sub

        Else

            'ruší tlačidlo odoslania, aby nedoslo k odoslaniu viac krat pri chybe
            cmdPotvrdit.Enabled = False

            ' Lets the disabled button repaint before the blocking send starts.
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            'zápis nastavení e-mail do XML
            [Global].WriteXMLSettingsAPP(False)
            MailAttach = New ArrayList

            For i = 0 To ListView1.Items.Count - 1

                li = ListView1.Items.Item(i)

                ' Ticked paths no longer on disk are skipped without notice.
                If li.Checked AndAlso File.Exists(li.Text) Then

                    'pridanie prílohy
                    MailAttach.Add(New MailAttachment(li.Text))

                End If

            Next

            ' ErrText is passed so its text can be shown when sending fails.
            If SendMail(GlobalLib.Nastavenia.MailSMTP, GlobalLib.Nastavenia.MailOdos, ePrij.Text, ePredmet.Text, eText.Text, MailAttach, ErrText, GlobalLib.Nastavenia.MailOver, GlobalLib.Nastavenia.MailOverKonto, GlobalLib.Nastavenia.MailOverPwd, GlobalLib.Nastavenia.MailPort, GlobalLib.Nastavenia.MailUseSSL, "2") = True Then

                Application.DoEvents()
                Cursor.Current = Cursors.Default
                MsgBox("E-mail bol odoslaný.", MsgBoxStyle.Information)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Else

                MsgBox("Pri odoslaní e-mailu došlo k chybe." & vbCrLf & vbCrLf & ErrText, MsgBoxStyle.Exclamation)
                ' Re-enabling the button lets the user correct the input and retry.
                cmdPotvrdit.Enabled = True

                Application.DoEvents()
                Cursor.Current = Cursors.Default

            End If

        End If

    End Sub

End Class
