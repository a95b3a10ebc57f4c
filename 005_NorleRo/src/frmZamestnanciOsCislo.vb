' Renames an employee's personal number (OsCislo). The caller sets Zam before Init, which shows
' the current number and limits which characters the new number may use. Confirm runs in order:
' reject an empty number, ask for confirmation, and refuse if any employee already holds the new
' number. Only then does ZamestnanecOp.OpravaOsCislo change it. On success the logged-in user's
' stored number is updated when it was the renamed one, and the typed value stays in NoveCislo for
' the caller.
Option Compare Text

Public Class frmZamestnanciOsCislo
    Inherits AfrmOkZrusit

    Public Zam As CalriTro.Zamestnanec
    Public NoveCislo As String
    Private mSavePoint As String = "frmZamestnanciOsCislo"
    Private mExistujeSavePoint As Boolean

    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)

        Me.eNew1.AcceptableChars = "0123456789abcdefghijklmnopqrstuvwzxyABCDEFGHIJKLMNOPQRSTUVWZXY"
        ' When the setting PAMRozOsCislo is "1", a hyphen joins the allowed characters.
        If GlobalLib.Nastavenia.NastaveniaPAM.PAMRozOsCislo = "1" Then
            Me.eNew1.AcceptableChars = Me.eNew1.AcceptableChars & "-"
        End If

        Me.eOld.tbText = Zam.OsCislo
        Return True
    End Function

    Private Sub frmZamestnanciOsCislo_OnZrusClick() Handles MyBase.OnZrusClick
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmZamestnanciOsCislo_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim stare As String = Zam.OsCislo

        If Me.eNew1.tbText.ToUpper = "" Then
            CMsgText.MessageWDS("100", Label1.Text, "", "")
            pokracuj = False
            eNew1.TextBoxFocus()
            Exit Sub
        End If

        ' Answering No to the confirmation keeps the dialog open and changes nothing.
        If CMsgText.MessageWDS("244", GlobalLib.CeleMenoZam(Zam), "", "") = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If

        Dim chyba As Boolean
        Dim nahrada As CalriTro.Zamestnanec = New CalriTro.Zamestnanec
        Dim strOut As String
        Dim zamOp As CalriTro.ZamestnanecOp

        ' A count above zero means the new number is already taken, and the details of that
        ' employee are shown in message 246.
        If CGlobalFrm.NacitanieZCiselnika(Nothing, "Calritro.ZamestnanecOP", "dsZamestnanec", "OsCislo='" & Replace(eNew1.tbText, "'", "''") & "'", nahrada, "", "", "", "", "", False, "") > 0 Then
            If nahrada IsNot Nothing Then
                ' The exit date is written only when it is later than Date.MinValue; otherwise
                ' that line of the message stays blank.
                If nahrada.DatVystup > Date.MinValue Then
                    strOut = nahrada.DatVystup.ToShortDateString
                End If
                strOut = vbCrLf & vbCrLf & "Meno a Priezvisko: " & nahrada.Meno & " " & nahrada.Priezvisko & _
                        vbCrLf & "Dátum nástupu: " & nahrada.DatNastup & _
                        vbCrLf & "Dátum výstupu: " & strOut & _
                        vbCrLf & "Organizačný útvar: " & nahrada.KodOrg & _
                        vbCrLf & "Skupina: " & nahrada.KodSkup
            End If
            CMsgText.MessageWDS("246", strOut, "", "")
            pokracuj = False
            Exit Sub
        End If

        zamOp = New CalriTro.ZamestnanecOp
        zamOp.TableName = "dsZamestnanec"
        zamOp.Init(GlobalLib.DBConnection, False, "", "", False)
        zamOp.Nastavenia = GlobalLib.Nastavenia
        Try
            ' NoveCislo is set before the call, so it holds the typed value even when the change
            ' fails.
            NoveCislo = eNew1.tbText
            ' A False result and a thrown exception both end up in chyba, and the dialog then
            ' stays open.
            If Not zamOp.OpravaOsCislo(Zam, eNew1.tbText) Then
                chyba = True
            End If
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            chyba = True
        Catch ex As Exception
            ' Exceptions of other types are wrapped with the form name so the shared error dialog
            ' can show where they came from.
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick"))
            chyba = True
        End Try
        zamOp = Nothing

        If chyba Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        ' The old number is compared with the logged-in employee's number so that settings do not
        ' keep pointing to a number that no longer exists.
        If stare = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
            GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo = eNew1.tbText
        End If

        CMsgText.MessageWDS("245", "", "", "")
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub frmZamestnanciOsCislo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmzamestnanciOsCislo.htm")
    End Sub

End Class
