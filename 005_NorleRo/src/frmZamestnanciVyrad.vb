' Dialog that records an employee's exit date and can move that employee's access card number to
' another employee. The caller sets Zam, calls Init, then shows the dialog. On confirm the handler
' validates the input, opens a transaction savepoint, and writes the exit date and any card move.
' If any step fails it rolls back to the savepoint and keeps the dialog open. ZmenaKarty tells the
' caller whether the card moved.
Option Compare Text
Imports CalriTro
Public Class frmZamestnanciVyrad
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Must be set before Init, which reads its card number; the confirm handler uses its OsCislo
    ''' for every update.
    ''' </summary>
    Public Zam As Zamestnanec

    ''' <summary>
    ''' Set to True only after the card number has been cleared on Zam and written to the target
    ''' employee.
    ''' </summary>
    Public ZmenaKarty As Boolean

    ''' <summary>
    ''' The same savepoint name is used by every instance, and rollback targets this name.
    ''' </summary>
    Private mSavePoint As String = "frmZamestnanciVyrad"
    ''' <summary>
    ''' Holds the result of TransSave, so rollback is attempted only when a savepoint was really
    ''' created.
    ''' </summary>
    Private mExistujeSavePoint As Boolean


    Private Sub frmZamestnanciVyrad_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        Me.eCisloKartyZam.tbText = Zam.CisloKartyZam
        ' With no card to hand over, the target-employee field is disabled, so the confirm handler
        ' skips the whole card move.
        If Trim(Zam.CisloKartyZam) = "" Then
            eZam.EnableEdit = False
        End If
        ZmenaKarty = False

        Return True
    End Function

    Private Sub frmZamestnanciVyrad_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim chyba As Boolean
        Dim z As New ZamestnanecOp
        z.TableName = "dsZamestnanec"
        z.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        z.Nastavenia = Main.GlobalLib.Nastavenia


        ' Date.MinValue means no exit date was entered, so message 100 is shown with the label's
        ' caption and the dialog stays open.
        If eDatVystup.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.lblDatVystup.Text, "", "")
            pokracuj = False
            Exit Sub
        End If

        'kontrola cisla prist.karty zamestnanec, ktoremu presuvame;
        If Me.eZam.tbText <> "" Then
            ' When the chosen employee's KodString2 is filled, message 279 asks first, and a No
            ' answer cancels confirmation.
            If Me.eZam.KodString2 <> "" Then
                If CMsgText.MessageWDS("279", "", "", "") = MsgBoxResult.No Then
                    pokracuj = False
                    Exit Sub
                End If
            End If

            If Trim(Zam.CisloKartyZam) <> "" Then
                Dim z2 As New Zamestnanec
                ' A True result blocks confirmation; message 106 names the employee returned in
                ' z2, or is empty when none came back.
                If z.KontrolaCislaKarty(Zam.OsCislo, Zam.CisloKartyZam, z2) Then
                    Dim zamstr As String
                    If Not z2 Is Nothing Then
                        zamstr = z2.OsCislo & " - " & z2.Meno & " " & z2.Priezvisko
                    End If
                    CMsgText.MessageWDS("106", zamstr, "", "")
                    pokracuj = False
                    Exit Sub

                End If
            End If

        End If


        ' The savepoint is taken before any write, so the exit date and both card updates can be
        ' undone together.
        If Not Me.FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If


        Try

            If Not z.OpravaDatVystup(Zam.OsCislo, eDatVystup.DateValue) Then chyba = True

            If Not chyba Then

                If Me.eZam.tbText <> "" Then

                    ' The card is cleared from the leaving employee first, and only then written
                    ' to the target; a failure in either step sets chyba.
                    If z.OpravaCislaKarty(Zam.OsCislo, "") Then
                        If Not z.OpravaCislaKarty(eZam.tbText, eCisloKartyZam.tbText) Then
                            chyba = True
                        Else
                            ZmenaKarty = True
                        End If
                    Else
                        chyba = True
                    End If

                End If

            End If


        Catch dbEx As CDSException

            CGlobalFrm.MessageException(dbEx)
            Cursor.Current = Cursors.Default
            chyba = True

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick"))
            chyba = True
        End Try

        z = Nothing

        ' Any failure, including a caught exception, rolls back and sets pokracuj to False so the
        ' dialog remains open.
        If chyba Then
            Cursor.Current = Cursors.Default
            If mExistujeSavePoint Then

                Me.FrmTransRollBackToSave()

            End If
            pokracuj = False
            Exit Sub

        End If

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub frmZamestnanciVyrad_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmzamestnancivyrad.htm")
    End Sub

    ''' <summary>
    ''' Returns True even when TransSave reports no savepoint; in that case a later failure cannot
    ''' be rolled back.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean

        Try

            mExistujeSavePoint = Main.GlobalLib.DBConnection.TransSave(mSavePoint)
            Return True

        Catch dbEx As CDSException

            CGlobalFrm.MessageException(dbEx)
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try

    End Function

    Private Function FrmTransRollBackToSave() As Boolean

        ' Leaves with the default False when there is no savepoint to return to.
        If mExistujeSavePoint = False Then Exit Function

        Try

            Main.GlobalLib.DBConnection.TransRollBackToSave(mSavePoint)

            Return True

        Catch dbEx As CDSException

            CGlobalFrm.MessageException(dbEx)
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
            Return False
        End Try


    End Function


    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating

        Dim vybranyZam As Zamestnanec

        ' Looks up the employee typed in eZam through the shared picker, which may rewrite text
        ' and popis and decide focus.
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, False, True, vybranyZam, False, False, False)

    End Sub
End Class
