' Dialog that changes the code of an existing Prerusenie record. Init shows the current code; on
' confirm, the new code must be non-empty, the user must agree, and no PrerusenieOP row may
' already use it. Only then is a transaction savepoint taken and PrerusenieOp.OpravaKodu called. A
' failed update rolls back to that savepoint and returns False through pokracuj; success sets
' DialogResult to OK.
Option Compare Text

Imports CalriTro
Imports ControlLib

Partial Public Class frmPrerusenieZmenaKodu

    ''' <summary>
    ''' Must be assigned by the caller before Init, which reads its KodPrerus as the old code.
    ''' </summary>
    Public Prerus As Prerusenie

    Dim mSavePoint As String = "frmPrerusenieZmenaKodu"
    ''' <summary>
    ''' Holds the result of TransSave; FrmTransRollBackToSave does nothing while this is False.
    ''' </summary>
    Dim mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Assigned just before OpravaKodu runs, so it holds the typed code even when the update fails.
    ''' </summary>
    Public NovyKod As String

    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)

        eOld.tbText = Prerus.KodPrerus
        Return True
    End Function

    Private Sub frmPrerusenieZmenaKodu_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Every rejection or failure sets pokracuj to False and exits before DialogResult is set.
    ''' </summary>
    Private Sub frmPrerusenieZmenaKodu_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim lPrerusOp As PrerusenieOp

        Dim lKodOld As String
        Dim lChyba As Boolean

        lKodOld = Prerus.KodPrerus

        If eNew1.tbText.ToUpper = "" Then
            CMsgText.MessageWDS("100", Label1.Text, "", "")
            pokracuj = False
            eNew1.TextBoxFocus()
            Exit Sub
        End If

        If CMsgText.MessageWDS("324", Prerus.KodPrerus, "", "") = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If

        ' Apostrophes are doubled so the typed code stays one SQL literal, e.g. O'K becomes
        ' 'O''K'. A count above zero means the code is taken.
        If [Global].NacitanieZCiselnika(Nothing, _
           "Calritro.PrerusenieOP", _
           "dsPrerusenie", _
           "KodPrerus='" & Replace(eNew1.tbText, "'", "''") & "'", Nothing, _
           "", "", "", "", "", False, "") > 0 Then

            CMsgText.MessageWDS("325", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ' The savepoint is taken only after all checks pass, so a rollback undoes just the code
        ' change.
        If Me.FrmMakeTransSavePoint = False Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        lPrerusOp = New PrerusenieOp
        lPrerusOp.TableName = "dsPrerusenie"
        lPrerusOp.Init(GlobalLib.DBConnection, False, "", "", False)
        lPrerusOp.Nastavenia = GlobalLib.Nastavenia

        Try
            NovyKod = eNew1.tbText
            ' A False return and a thrown exception both end in lChyba and the same rollback path.
            If lPrerusOp.OpravaKodu(Prerus, eNew1.tbText) = False Then lChyba = True

        Catch ex As CDSException
            [Global].MessageException(ex)
            Cursor.Current = System.Windows.Forms.Cursors.Default
            lChyba = True


        Catch ex As Exception
            [Global].MessageException(New CDSException( _
                        ex.Message, _
                        ex, _
                  Me.Name & "-OnPotvrdClick"))
            lChyba = True
        End Try

        lPrerusOp = Nothing

        If lChyba Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Rolls back only when TransSave actually reported a savepoint.
            If mExistujeSavePoint Then FrmTransRollBackToSave()
            pokracuj = False
            Exit Sub
        End If

        CMsgText.MessageWDS("326", "", "", "")
        DialogResult = DialogResult.OK


    End Sub

    Private Sub frmPrerusenieZmenaKodu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmpreruseniezmenakodu.htm")
    End Sub

    ''' <summary>
    ''' Returns False only when TransSave throws. A False result from TransSave still lets the
    ''' update run, with no point to roll back to.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = GlobalLib.DBConnection.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CDSException
            [Global].MessageException(ex)
            FrmMakeTransSavePoint = False

        Catch ex As Exception
            [Global].MessageException(New CDSException( _
                        ex.Message, _
                        ex, _
                  Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    Private Function FrmTransRollBackToSave() As Boolean
        ' Without a savepoint this exits returning the default False.
        If mExistujeSavePoint = False Then Exit Function
        Try
            GlobalLib.DBConnection.TransRollBackToSave(mSavePoint)
            FrmTransRollBackToSave = True
        Catch ex As CDSException
            [Global].MessageException(ex)
            FrmTransRollBackToSave = False

        Catch ex As Exception
            [Global].MessageException(New CDSException( _
                        ex.Message, _
                        ex, _
                  Me.Name & "-FrmTransRollBackToSave"))
            FrmTransRollBackToSave = False
        End Try
    End Function

End Class
