' Lets the logged-in employee change their password. Init looks up the employee by the session's
' personal number and shows their full name, returning False if no employee comes back. On
' confirm, the handler checks the old password against the session copy, checks that both new
' entries match, then requires a connection that is not Closed. It then saves the encoded password
' and only afterwards updates the session copy. String comparisons in this file ignore case under
' Option Compare Text.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports SelvelioCalc


Public Class frmHeslo
    Inherits NorleRo.AfrmOkZrusit

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        Dim zam As New Zamestnanec
        CGlobalFrm.NacitajZam(Nothing, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, zam)
        If zam Is Nothing = False Then
            Me.lblZam.Text = Main.GlobalLib.CeleMenoZam(zam)
            Init = True
        Else
            Init = False
        End If

    End Function

    Private Sub frmHeslo_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each failed check sets pokracuj to False and exits early, so DialogResult stays unset. On a
    ''' wrong old password only that box is cleared; on a mismatch only the second new entry is
    ''' cleared.
    ''' </summary>
    Private Sub frmHeslo_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        If Me.eOld.tbText.ToUpper <> Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo.ToUpper() Then
            CMsgText.MessageWDS("124", "", "", "")
            pokracuj = False
            Me.eOld.tbText = ""
            Me.eOld.TextBoxFocus()
            Exit Sub
        End If

        If Me.eNew1.tbText.ToUpper <> Me.eNew2.tbText.ToUpper Then
            CMsgText.MessageWDS("125", "", "", "")
            pokracuj = False
            Me.eNew2.tbText = ""
            Me.eNew2.TextBoxFocus()
            Exit Sub
        End If

        '--- preskopci pripojenie k DB
        Dim oDb As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
        If oDb Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            pokracuj = False
            Exit Sub
        Else
            ' Only the Closed state is rejected here; any other connection state goes on to the
            ' save.
            Select Case oDb.GetStateConn
                Case ConnectionState.Closed
                    CMsgText.MessageWDS("110", "", "", "")
                    pokracuj = False
                    Exit Sub
            End Select
        End If

        Dim oZamOp As New CalriTro.ZamestnanecOp
        oZamOp.TableName = "dsZamestnanec"
        oZamOp.Init(oDb, False, "", "", False)

        Try

            ' The database receives the output of CodeDecodePwdZam, not the typed text.
            Dim PassCode As String = CalriTro.CGlobalLibrary.CodeDecodePwdZam(True, Me.eNew1.tbText)
            oZamOp.OpravaHesla(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, PassCode)

        Catch oDx As CalriTro.CDSException

            CGlobalFrm.MessageException(oDx)
            ' Both catch paths restore the default cursor and keep the dialog open.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub

        Catch ex As Exception

            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick"))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub

        End Try

        oZamOp = Nothing

        ' The session keeps the plain typed text, and the next old-password check compares against
        ' it.
        Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.Heslo = Me.eNew1.tbText
        CMsgText.MessageWDS("126", "", "", "")
        Me.DialogResult = DialogResult.OK


    End Sub

    Private Sub frmHeslo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, System.Windows.Forms.HelpNavigator.Topic, "/pg/frmheslo.htm")
    End Sub

End Class
