' A dialog for changing the code (IDMaster) of one PSMaster record; the caller sets Master before
' calling Init, which shows the current code. On confirm it checks that a new code was entered,
' asks the user to confirm, and rejects a code already used by another PSMaster row. It then sets
' a database transaction save point and calls OpravaKodu. On failure it rolls back to that save
' point and keeps the dialog open; on success it closes with OK, and NovyKod holds the new code
' for the caller.
Option Compare Text
Option Explicit On 

Imports CalriTro

Public Class frmPSMasterZmenaKodu
    Inherits NorleRo.AfrmOkZrusit

    ''' <summary>
    ''' Must be set before Init, because Init reads IDMaster from it.
    ''' </summary>
    Public Master As CalriTro.PSMaster
    Public NovyKod As String

#Region "Deklaracia premennych"
    Private mSavePoint As String = "frmPSMasterZmenaKodu"
    ''' <summary>
    ''' Set from the result of TransSave, so a rollback is attempted only when the save point was
    ''' actually created.
    ''' </summary>
    Private mExistujeSavePoint As Boolean 'existuje v DB SAVE POINT?->mozeme robit ROLLBACK
#End Region

#Region "Init"
    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)

        eOld.tbText = Master.IDMaster

        Return True
    End Function
#End Region

#Region "Zrusit, Potvrdit"
    Private Sub frmPSMasterZmenaKodu_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub frmPSMasterZmenaKodu_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        ' Setting pokracuj to False keeps the dialog open so the user can correct the input.
        If eNew1.tbText.ToUpper = "" Then
            CMsgText.MessageWDS("100", Me.Label1.Text, "", "")
            pokracuj = False
            eNew1.TextBoxFocus()
            Exit Sub
        End If

        If CMsgText.MessageWDS("324", Master.IDMaster, "", "") = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If

        ' A count above zero means the new code is already taken; single quotes are doubled so the
        ' entered text stays inside the quoted filter value.
        If CGlobalFrm.NacitanieZCiselnika(Nothing, "Calritro.PSMasterOp", "PSMaster", "IDMaster='" & Me.eNew1.tbText.Replace("'", "''") & "'", Nothing, "", "", "", "", "", False, "") > 0 Then
            CMsgText.MessageWDS("325", "", "", "")
            pokracuj = False
            Exit Sub
        End If


        Dim pChyba As Boolean

        ' The save point must exist before any data changes so that a failed code change can be
        ' undone without discarding the rest of the open transaction.
        If Not Me.FrmMakeTransSavePoint Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Dim psMasterOp As New PSMasterOp
        psMasterOp.TableName = "psMaster"
        psMasterOp.Init(GlobalLib.DBConnection, False, "", "", False)
        psMasterOp.Nastavenia = GlobalLib.Nastavenia

        Try
            ' Assigned before the change is attempted, so it holds the entered text even when the
            ' change fails.
            NovyKod = eNew1.tbText
            If Not psMasterOp.OpravaKodu(Master, eNew1.tbText) Then
                pChyba = True
            End If
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            pChyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, CStr(Me.Name & "-OnPotvrdClick")))
            pChyba = True
        End Try

        ' Both a False result from OpravaKodu and an exception lead to the same rollback path
        ' below.
        psMasterOp = Nothing

        If pChyba Then
            Cursor.Current = Cursors.Default
            If mExistujeSavePoint Then 'pri prvom spusteni neexistuje SAVE POINT ->nerobit ROLLBACK
                FrmTransRollBackToSave()
            End If
            pokracuj = False
            Exit Sub
        Else
            CMsgText.MessageWDS("326", "", "", "")
            Me.DialogResult = DialogResult.OK
        End If

    End Sub
#End Region

#Region " Spolocne metody "
    Private Sub frmPSMasterZmenaKodu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr([Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmPSMasterZmenaKodu.htm")
    End Sub
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = GlobalLib.DBConnection.TransSave(mSavePoint)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, CStr(Me.Name & "-FrmMakeTransSavePoint")))
            Return False
        End Try
    End Function
    Private Function FrmTransRollBackToSave() As Boolean
        ' Without a save point nothing is rolled back, and the function returns its default value
        ' of False.
        If mExistujeSavePoint Then
            Try
                GlobalLib.DBConnection.TransRollBackToSave(mSavePoint)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, CStr(Me.Name & "-FrmTransRollBackToSave")))
                Return False
            End Try
        End If
    End Function

#End Region

End Class
