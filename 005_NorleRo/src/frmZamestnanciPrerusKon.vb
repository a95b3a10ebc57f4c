' Edits one employee work-interruption entry: an interruption code picked from a lookup and a
' duration in minutes. The caller sets ZamPrerusKoniec, modFrm and OsCislo, then calls Init, which
' fills the fields from the entry and locks them in display mode. On confirm, the inputs are
' checked, a new ZamPrerusKon replaces ZamPrerusKoniec, and DialogResult becomes OK, so the caller
' reads the result back from that field.
Option Compare Text

Imports CalriTro

Public Class frmZamestnanciPrerusKon
    Inherits AfrmOkZrusit

    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Serves as both input and output: it is read by Init and replaced with a new object when the
    ''' user confirms.
    ''' </summary>
    Public ZamPrerusKoniec As ZamPrerusKon 'Prerusovanie prac. doby zamestnanca
    Public modFrm As CGlobalFrm.eModFormulara
    Public OsCislo As String

    Public Function Init() As Boolean
        Dim Podm As String

        Main.Global.JazykovaVerzia(Me)

        ' Prerusenie

        If Not ZamPrerusKoniec Is Nothing Then

            ePrerus.tbText = ZamPrerusKoniec.KodPrerus
            ' In new mode the duration field keeps whatever it already holds, so stored minutes
            ' are shown only for existing entries.
            If modFrm <> CGlobalFrm.eModFormulara.modNovy Then eTrvanie.tbText = CStr(ZamPrerusKoniec.TrvanieMinuty)

            ' Restricts the lookup to the entry's current code so the field can show that code's
            ' name.
            Podm = "kodPrerus='" & ePrerus.tbText & "'"

            CGlobalFrm.NacitanieZCiselnika(ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", Podm, Nothing, "KodPrerus", "NazovPrerus", "", "", "", False, "")

        End If

        ' Display mode is read-only: both buttons are disabled and neither field can be edited.
        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then

            cmdPotvrd.Enabled = False ' Vypnutie potvrdzovacieho tlacidla
            cmdZrus.Enabled = False  ' Vypnutie zrusovacieho tlacidla

            ePrerus.EnableEdit = False
            eTrvanie.EnableEdit = False

        End If

        Return True

    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmZamestnanciPrerusKon.htm")
    End Sub

    Private Sub frmZamestnanciPrerusKon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open after a failed check.
    ''' </summary>
    Private Sub frmZamestnanciPrerusKon_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick

        Dim ZamPrerusKoniec1 As ZamPrerusKon

        If Not KontrolaPoloziek() Then
            pokracuj = False
            Return
        End If

        Cursor.Current = Cursors.WaitCursor ' kurzor cakania

        ZamPrerusKoniec1 = New ZamPrerusKon

        If Not ZamPrerusKoniec Is Nothing Then

            ZamPrerusKoniec1.KodPrerus = ZamPrerusKoniec.KodPrerus

        End If

        ZamPrerusKoniec1.OsCislo = OsCislo

        ZamPrerusKoniec1.KodPrerus = ePrerus.tbText
        ZamPrerusKoniec1.NazovPrerus = ePrerus.Caption
        ' KontrolaPoloziek has already confirmed this text parses as an Integer, e.g. " 45" gives
        ' 45. Any integer passes, including 0.
        ZamPrerusKoniec1.TrvanieMinuty = CInt(eTrvanie.tbText)

        ' A new object is assigned rather than the old one being edited, so the object the caller
        ' passed in is left unchanged.
        ZamPrerusKoniec = ZamPrerusKoniec1

        Cursor.Current = Cursors.Default

        DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Checks the duration first, then the code. It stops at the first failure, shows message 100
    ''' with that field's label and moves focus to the field.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        Dim trvanie As Integer

        If Not Integer.TryParse(Trim(eTrvanie.tbText), trvanie) Then
            CMsgText.MessageWDS("100", Label1.Text, "", "")
            eTrvanie.TextBoxFocus()
            Return False
        End If

        If Trim(ePrerus.tbText) = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Return False
        End If

        Return True

    End Function

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating

        Dim podmSel As String
        Dim orderB As Boolean

        ' Validation is skipped while the cancel button has focus, so the user can cancel without
        ' entering a valid code.
        If cmdZrus.Focused Then
            Return
        End If

        'jdu zapisat, konrola pomocou select boxu
        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then

            orderB = True

        Else

            orderB = False

        End If

        ' Only interruptions whose PrichodAN is 0 and TypPrerus is '1' are accepted or offered.
        podmSel = "PrichodAN = 0 AND  TypPrerus ='1'"

        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, orderB, podmSel, False, Nothing)

    End Sub

End Class
