' Dialog for editing a single ZamOrg: the caller sets OrgZam and modFrm, calls Init, and reads
' OrgZam back after an OK result. Init shows the existing code and its name looked up from
' OrgStruktOp, then locks controls according to the mode. Typing in eKodOrg is checked against the
' same lookup, and confirming builds a fresh ZamOrg from the controls. Option Compare Text makes
' the string comparisons here case-insensitive.
Option Compare Text

Public Class frmZamestnanciOrg
    Inherits AfrmOkZrusit

    Private dbConn As CalriTro.CDBConnection = GlobalLib.DBConnection
    Public OrgZam As CalriTro.ZamOrg
    Public modFrm As CGlobalFrm.eModFormulara


    Public Function Init() As Boolean
        Dim stSQL As String

        [Global].JazykovaVerzia(Me)

        If OrgZam IsNot Nothing Then
            Me.eKodOrg.tbText = OrgZam.KodOrg
            ' Apostrophes are doubled so a code such as A'B yields the filter KodOrg='A''B' and
            ' does not end the SQL literal.
            stSQL = "KodOrg='" & Replace(eKodOrg.tbText, "'", "''") & "'"
            CGlobalFrm.NacitanieZCiselnika(Me.eKodOrg, "CalriTro.OrgStruktOp", "dsOrgStrukt", stSQL, Nothing, "KodOrg", "NazovOrg", "", "", "", False, "")
            If OrgZam.Podriad = "1" Then
                Me.chkPodriad.Checked = True
            End If
        End If

        ' View mode disables everything, while edit mode only locks the code, so an existing entry
        ' keeps its key.
        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            Me.cmdPotvrd.Enabled = False
            Me.cmdZrus.Enabled = False
            Me.eKodOrg.EnableEdit = False
            Me.chkPodriad.Enabled = False
        Else
            If modFrm = CGlobalFrm.eModFormulara.modOprava Then
                Me.eKodOrg.EnableEdit = False
            End If
        End If
        Return True
    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanciOrg.htm")
    End Sub

    Private Sub frmZamestnanciOrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open; on success a new ZamOrg replaces OrgZam,
    ''' leaving the object passed in unchanged.
    ''' </summary>
    Private Sub frmZamestnanciOrg_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim newOrg As CalriTro.ZamOrg

        If KontrolaPoloziek() = False Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        newOrg = New CalriTro.ZamOrg
        newOrg.KodOrg = eKodOrg.tbText

        newOrg.KodOrg = eKodOrg.tbText
        If chkPodriad.Checked Then
            newOrg.Podriad = "1"
        Else
            newOrg.Podriad = "0"
        End If

        ' The caption holds the name filled in by the lookup during validation.
        newOrg.X_NazovOrg = eKodOrg.Caption
        OrgZam = newOrg

        Cursor.Current = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Function KontrolaPoloziek() As Boolean

        ' A code of only spaces counts as empty.
        If Trim(eKodOrg.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKodOrg.Text, "", "")
            eKodOrg.TextBoxFocus()
            Return False
        End If

        Return True
    End Function

    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        Dim where As String
        Dim sql As String
        Dim zobrazPrezentacne As Boolean

        ' No lookup runs while Cancel has focus, so leaving the field to cancel does not trigger
        ' validation.
        If Not cmdZrus.Focused Then
            If Me.modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
                zobrazPrezentacne = True
            Else
                zobrazPrezentacne = False
            End If
            where = "KodOrg = '" & Replace(text, "'", "''") & "'"
            sql = GlobalLib.WherePrePristupNaOrgUtvar()
            CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", where, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, False, zobrazPrezentacne, Nothing, sql, True, False, "", "")
            ' The ByRef arguments hand the values settled by the lookup back to the validating
            ' control.
            popis = eKodOrg.Caption
            text = eKodOrg.tbText
        End If
    End Sub

End Class
