' Reads a card number arriving as keystrokes and opens meal ordering for the employee who owns
' that card. ZamestnanecOp looks up the employee by card number. If exactly one employee matches
' and meal ordering is allowed, frmOSObjednavanie opens modally for that employee's OsCislo. Init
' must run first to choose the mode. Without Enter, the lookup starts as soon as six characters
' arrive; with Enter, KeyPress only collects characters and KeyDown starts the lookup when Enter
' is pressed. Timer1 throws away an entry left shorter than six characters, and TimerOznam clears
' the status labels after a message has been shown.
Option Compare Text
Option Explicit On 
Option Strict On

Imports System.Data.SqlClient
Imports CalriTro

Public Class frmOSMainObj
    ''' <summary>
    ''' Characters collected so far for the current card. Every lookup, failure and error path
    ''' resets it to "", so each scan starts empty.
    ''' </summary>
    Dim mPosledneZadaneCislo As String
    Dim mCisloKarty As String
    ''' <summary>
    ''' Mode chosen by Init: False means KeyPress does the lookup at six characters; True means
    ''' KeyDown does it on Enter.
    ''' </summary>
    Dim mEnter As Boolean

    ''' <summary>
    ''' Shows the version and stores the input mode. It always returns True.
    ''' </summary>
    Public Function Init(ByVal sEnter As Boolean) As Boolean
        lblVerzia.Text = cVerziaAPV
        mEnter = sEnter
        Return True
    End Function

    ''' <summary>
    ''' Discards a stalled entry. It acts only when the buffer holds one to five characters: it
    ''' clears the buffer, shows a rescan message, starts TimerOznam to hide it and stops itself. A
    ''' buffer of six or more characters, such as one waiting for Enter, is left alone.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If mPosledneZadaneCislo <> "" Then
            If Len(mPosledneZadaneCislo) < 6 Then
                mPosledneZadaneCislo = ""
                Me.lblOznam.Text = "Chybné zosnímanie, priložte opäť kartu"
                Me.lblOznam.Visible = True
                ' The buffer was just cleared, so this empties the shown card number.
                Me.lblCK.Text = mPosledneZadaneCislo
                Me.TimerOznam.Start()
                Me.Timer1.Stop()
            End If
        End If
    End Sub

    Private Sub frmInfoPanel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Try

            ' Carriage returns are never added to the buffer. In Enter mode, KeyDown handles the
            ' Enter key instead.
            If e.KeyChar <> vbCr Then

                If Not mEnter Then

                    Me.lblOznam.Visible = False

                    ' Keys are appended one at a time and the buffer is reset after every lookup,
                    ' so the lookup runs at exactly six characters: typing 123456 triggers it on
                    ' the 6.
                    mPosledneZadaneCislo = mPosledneZadaneCislo & e.KeyChar
                    If Len(mPosledneZadaneCislo) >= 6 Then
                        ' Timer1 is stopped so its tick cannot clear the buffer while the database
                        ' lookup and the modal dialog are running.
                        Me.Timer1.Stop()
                        Me.lblCK.Text = mPosledneZadaneCislo
                        Dim objZam As ZamestnanecOp
                        objZam = New ZamestnanecOp
                        objZam.Init(GlobalLib.DBConnection, False, "", "", False)

                        ' Any apostrophe is doubled so that a quote in the scanned text stays
                        ' inside the string literal of the filter.
                        objZam.WhereString = "CisloKartyZam='" & Replace(mPosledneZadaneCislo, "'", "''") & "'"
                        objZam.LoadData()

                        ' Both zero matches and more than one match fall through to the "card not
                        ' allowed" message.
                        If objZam.cisDataTable.Rows.Count = 1 Then

                            ' A BezObjedStravy value of "1" on the employee's ZaradenieObj blocks
                            ' ordering. The buffer is cleared and the message is shown until
                            ' TimerOznam hides it.
                            If CType(objZam.CreateCisObj(objZam.cisDataTable.Rows(0)), Zamestnanec).ZaradenieObj.BezObjedStravy = "1" Then
                                Me.lblOznam.Text = "Prístupová karta nemá povolené objednávanie stravy"
                                Me.lblOznam.Visible = True
                                mPosledneZadaneCislo = ""
                                Me.Timer1.Start()
                                Me.TimerOznam.Start()

                                Exit Sub
                            End If

                            Dim frmObjedn As frmOSObjednavanie
                            frmObjedn = New frmOSObjednavanie

                            ' The ordering form is built from the OsCislo of the matched row. If
                            ' its Init fails, its errMesage is shown instead of the dialog.
                            If frmObjedn.Init(CType(objZam.cisDataTable.Rows(0)("OsCislo"), String)) Then
                                Me.lblOznam.Text = ""
                                Me.lblOznam.Visible = False
                                frmObjedn.ShowDialog(Me)
                            Else
                                Me.lblOznam.Text = frmObjedn.errMesage
                                Me.lblOznam.Visible = True
                                mPosledneZadaneCislo = ""
                                Me.Timer1.Start()
                                Me.TimerOznam.Start()

                            End If


                            ' This runs after the dialog closes or after Init fails. It resets the
                            ' buffer and shown number and restarts Timer1 so the next scan starts
                            ' empty.
                            mPosledneZadaneCislo = ""
                            Me.lblCK.Text = mPosledneZadaneCislo
                            Me.Timer1.Start()
                        Else
                            Me.lblOznam.Text = "Nepovolená prístupová karta"
                            Me.lblOznam.Visible = True
                            mPosledneZadaneCislo = ""
                            Me.Timer1.Start()
                            Me.TimerOznam.Start()
                        End If

                    Else
                        ' Fewer than six characters so far: the partial number is shown and Timer1
                        ' is kept running so an unfinished entry is discarded on a later tick.
                        Me.lblCK.Text = mPosledneZadaneCislo
                        Me.Timer1.Start()

                    End If
                Else
                    ' In Enter mode characters only pile up here; KeyDown reads and clears them
                    ' when Enter is pressed.
                    mPosledneZadaneCislo = mPosledneZadaneCislo & e.KeyChar
                End If

            End If

        Catch ex As Exception
            ' Any exception during lookup or ordering leads here. The screen shows a generic
            ' message, the buffer is cleared, and the exception text is mailed using the SMTP
            ' settings in GlobalLib.Nastavenia.
            Me.lblOznam.Text = "Pri načítaní zamestnanca z databázy došlo k chybe, kontaktujte administrátora."
            Me.lblOznam.Visible = True
            mPosledneZadaneCislo = ""
            Me.Timer1.Start()
            Me.TimerOznam.Start()

            Dim mMess As String

            SendMail(GlobalLib.Nastavenia.MailSMTP, GlobalLib.Nastavenia.MailOdos, GlobalLib.Nastavenia.MailOSChyby, "SVYDO - chyba objednávania ", ex.Message, Nothing, mMess, GlobalLib.Nastavenia.MailOver, GlobalLib.Nastavenia.MailOverKonto, GlobalLib.Nastavenia.MailOverPwd, GlobalLib.Nastavenia.MailPort, GlobalLib.Nastavenia.MailUseSSL, "2")

        End Try
    End Sub

    ''' <summary>
    ''' Active only in Enter mode. Enter looks up the collected characters, and Escape ends the
    ''' application.
    ''' </summary>
    Private Sub frmInfoPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If mEnter Then

            If e.KeyCode = Keys.Enter Then

                If mPosledneZadaneCislo <> "" Then

                    ' Right keeps the last PocetZnKarty characters. For example, with PocetZnKarty
                    ' = 10, a buffer of "00001234567890" becomes "1234567890".
                    mCisloKarty = Microsoft.VisualBasic.Right(mPosledneZadaneCislo, GlobalLib.Nastavenia.PocetZnKarty)

                    ' The six-character minimum is checked on the whole buffer, not on the trimmed
                    ' card number.
                    If Len(mPosledneZadaneCislo) >= 6 Then
                        Try
                        Me.Timer1.Stop()
                        Me.lblCK.Text = mPosledneZadaneCislo
                        Dim objZam As ZamestnanecOp
                        objZam = New ZamestnanecOp
                        objZam.Init(GlobalLib.DBConnection, False, "", "", False)

                        ' The filter uses the trimmed card number, not the whole buffer as in
                        ' KeyPress.
                        objZam.WhereString = "CisloKartyZam='" & Replace(Microsoft.VisualBasic.Right(mPosledneZadaneCislo, GlobalLib.Nastavenia.PocetZnKarty), "'", "''") & "'"
                        objZam.LoadData()

                        If objZam.cisDataTable.Rows.Count = 1 Then
                            Dim ziskanyZam As Zamestnanec = CType(objZam.CreateCisObj(objZam.cisDataTable.Rows(0)), Zamestnanec)
                            ' Each successful match writes a separator line followed by the card
                            ' number, OsCislo and surname to the meal log.
                            CGlobalFrm.WriteStravaLogFile(" --- ")
                            CGlobalFrm.WriteStravaLogFile((ziskanyZam.CisloKartyZam & " - " & ziskanyZam.OsCislo & " - " & ziskanyZam.Priezvisko))
                            If ziskanyZam.ZaradenieObj.BezObjedStravy = "1" Then
                                Me.lblOznam.Text = "Prístupová karta nemá povolené objednávanie stravy"
                                Me.lblOznam.Visible = True
                                mPosledneZadaneCislo = ""
                                Me.Timer1.Start()
                                Me.TimerOznam.Start()

                                Exit Sub
                            End If

                            Dim frmObjedn As frmOSObjednavanie
                            frmObjedn = New frmOSObjednavanie

                            If frmObjedn.Init(CType(objZam.cisDataTable.Rows(0)("OsCislo"), String)) Then
                                Me.lblOznam.Text = ""
                                Me.lblOznam.Visible = False
                                frmObjedn.ShowDialog(Me)
                            Else
                                Me.lblOznam.Text = frmObjedn.errMesage
                                Me.lblOznam.Visible = True
                                mPosledneZadaneCislo = ""
                                Me.Timer1.Start()
                                Me.TimerOznam.Start()

                            End If

                            mPosledneZadaneCislo = ""
                            Me.lblCK.Text = mPosledneZadaneCislo
                            Me.Timer1.Start()
                        Else
                            Me.lblOznam.Text = "Nepovolená prístupová karta"
                            Me.lblOznam.Visible = True
                            mPosledneZadaneCislo = ""
                            Me.Timer1.Start()
                            Me.TimerOznam.Start()
                        End If
                        Catch ex As Exception
                            Me.lblOznam.Text = "Pri načítaní zamestnanca z databázy došlo k chybe, kontaktujte administrátora."
                            Me.lblOznam.Visible = True
                            mPosledneZadaneCislo = ""
                            Me.Timer1.Start()
                            Me.TimerOznam.Start()

                            Dim mMess As String

                            SendMail(GlobalLib.Nastavenia.MailSMTP, GlobalLib.Nastavenia.MailOdos, GlobalLib.Nastavenia.MailOSChyby, "SVYDO - chyba objednávania ", ex.Message, Nothing, mMess, GlobalLib.Nastavenia.MailOver, GlobalLib.Nastavenia.MailOverKonto, GlobalLib.Nastavenia.MailOverPwd, GlobalLib.Nastavenia.MailPort, GlobalLib.Nastavenia.MailUseSSL, "2")
                        End Try

                    Else
                        Me.lblCK.Text = mPosledneZadaneCislo
                        Me.Timer1.Start()

                    End If

                    ' The key is marked handled only when there was input to process. An empty
                    ' buffer leaves Enter unhandled.
                    e.Handled = True
                End If

            ElseIf e.KeyCode = Keys.Escape Then
                ' Application.Exit closes the forms and End then stops the process at once.
                Application.Exit()
                End
            End If

        End If

    End Sub

    ''' <summary>
    ''' When a font name is configured, it replaces the typeface of the three labels while keeping
    ''' each label's own size and style.
    ''' </summary>
    Private Sub frmOSMainObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov IsNot Nothing Then
            Me.lblText1.Font = New Drawing.Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, Me.lblText1.Font.Size, Me.lblText1.Font.Style)
            Me.lblOznam.Font = New Drawing.Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, Me.lblOznam.Font.Size, Me.lblOznam.Font.Style)
            Me.lblCK.Font = New Drawing.Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, Me.lblCK.Font.Size, Me.lblCK.Font.Style)
        End If
    End Sub

    Private Sub frmOSMainObj_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
    End Sub

    ''' <summary>
    ''' Runs once after a message: it hides the status text, empties the shown card number and stops
    ''' itself until the next message starts it again.
    ''' </summary>
    Private Sub TimerOznam_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerOznam.Tick
        Me.lblOznam.Text = ""
        Me.lblOznam.Visible = False
        Me.lblCK.Text = ""
        Me.TimerOznam.Stop()
    End Sub
End Class
