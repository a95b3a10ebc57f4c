' Lets the user pick one employee by personal number and returns the choice in Zamest. The caller
' sets Zamest and modFrm, then calls Init, which fills the employee field from Zamest and locks
' controls according to the mode. On confirm, an empty field keeps the dialog open. Otherwise a
' new ZamList holding the entered number and its displayed name replaces Zamest, and the dialog
' closes with OK.
Option Compare Text
Option Explicit On

Public Class frmZamestnanciList
    Inherits AfrmOkZrusit

#Region "Declarations"
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Public Zamest As CalriTro.ZamList
    Public modFrm As CGlobalFrm.eModFormulara
#End Region


    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        ' When Zamest is Nothing, the employee field starts empty.
        If Not Zamest Is Nothing Then
            eZam.tbText = Zamest.OsCisloL

            CGlobalFrm.NacitajZam(eZam, Zamest.OsCisloL, Nothing)

        End If

        ' Display mode disables both buttons and editing, edit mode locks only the employee field,
        ' and new mode leaves everything enabled.
        Select Case modFrm
            Case CGlobalFrm.eModFormulara.modZobrazenie
                cmdPotvrd.Enabled = False
                cmdZrus.Enabled = False
                eZam.EnableEdit = False
            Case CGlobalFrm.eModFormulara.modNovy
            Case CGlobalFrm.eModFormulara.modOprava
                eZam.EnableEdit = False
        End Select

        Return True
    End Function

#Region " Windows Form Designer generated code "


    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmZamestnanciList.htm")
    End Sub

    Private Sub frmZamestnanciList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.F1
                ZobrazPomoc()
        End Select

    End Sub


#End Region

#Region "Events"
    Private Sub frmZamestnanciList_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Setting pokracuj to False keeps the dialog open.
        If Not KontrolaPoloziek() Then
            pokracuj = False
            Exit Sub
        End If


        Cursor.Current = Cursors.WaitCursor
        ' Zamest is replaced, not modified, so the caller reads the result from it after OK.
        Dim res As CalriTro.ZamList = New CalriTro.ZamList()
        res.OsCisloL = eZam.tbText
        res.X_MenoPriez = eZam.Caption
        Zamest = res
        Cursor.Current = Cursors.Default
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Function KontrolaPoloziek() As Boolean
        ' Trim makes a whitespace-only entry count as empty.
        If Trim(eZam.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKodOrg.Text, "", "")
            eZam.TextBoxFocus()
            Return False
        End If
        Return True
    End Function
#End Region

    Private Sub ezam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        ' Lookup is skipped while the cancel button has focus, so the user can cancel without
        ' validating partial input.
        If Not cmdZrus.Focused Then
            CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, False, True, Nothing, False, False, False)
        End If
    End Sub
End Class
