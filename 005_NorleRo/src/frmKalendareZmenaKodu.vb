' Lets the user replace a calendar's code with a new one in an OK/Cancel dialog. Init must run
' after Kalendar is assigned, since it shows that calendar's current code. On confirm, the new
' code is checked for being empty and for already existing in dsKalendar, and the user must agree
' to the change. Only then is a transaction savepoint taken and KalendarOp.OpravaKodu run. A
' failure rolls back to that savepoint; success sets DialogResult to OK.
Option Compare Text
Imports CalriTro
Imports CalriTro.CGlobal
Imports ControlLib.netEditBox

Public Class frmKalendareZmenaKodu
    Inherits NorleRo.AfrmOkZrusit

    Public Kalendar As CalriTro.Kalendar
    Public NovyKod As String
    ''' <summary>
    ''' One fixed savepoint name, shared by the create and rollback helpers so they address the same
    ''' savepoint.
    ''' </summary>
    Private mSavePoint As String = "frmKalendareZmenaKodu"
    ''' <summary>
    ''' Holds what TransSave returned; rollback is attempted only when this is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        eOld.tbText = Kalendar.KodKal
        Return True
    End Function

    Private Sub frmKalendareZmenaKodu_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each rejection clears pokracuj and returns without setting DialogResult, so only the success
    ''' path ends with OK.
    ''' </summary>
    Private Sub frmKalendareZmenaKodu_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim vOldKod As String = Kalendar.KodKal
        If eNew1.tbText.ToUpper = "" Then
            CMsgText.MessageWDS("100", Label1.Text, "", "")
            pokracuj = False
            eNew1.TextBoxFocus()
            Exit Sub
        End If
        Dim vRozm As MsgBoxResult = CMsgText.MessageWDS("324", Kalendar.KodKal, "", "")
        If vRozm = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If
        Dim vErr As Boolean
        ' Single quotes are doubled so the typed code stays one SQL literal, e.g. O'K becomes
        ' 'O''K'.
        Dim vSQL As String = "Select * from dsKalendar WHERE KodKal='" & eNew1.tbText.Replace("'", "''") & "'"
        Dim mKalOp As KalendarOp
        ' A result above zero means some calendar already has the typed code, so the change is
        ' refused before any transaction work starts.
        If CGlobalFrm.NacitanieZCiselnika(Nothing, "Calritro.KalendarOp", "dsKalendar", "",
                                    Nothing, "", "", "", "", "", False, vSQL) > 0 Then
            CMsgText.MessageWDS("325", "", "", "")
            pokracuj = False
            Exit Sub
        End If
        'pri hromadnej oprave cele volanie zapuzdrene v transakcii
        If Not FrmMakeTransSavePoint() Then
            Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        mKalOp = New KalendarOp
        mKalOp.TableName = "dsKalendar"
        mKalOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        mKalOp.Nastavenia = Main.GlobalLib.Nastavenia
        Try
            ' NovyKod is set before the update runs, so it holds the typed code even when the
            ' update fails; callers should rely on DialogResult OK.
            NovyKod = eNew1.tbText
            If Not mKalOp.OpravaKodu(Kalendar, eNew1.tbText) Then
                vErr = True
            End If
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Windows.Forms.Cursor.Current = Cursors.Default
            vErr = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick"))
            vErr = True
        End Try
        mKalOp = Nothing
        ' A False result from OpravaKodu and a thrown exception both lead here and are rolled back
        ' the same way.
        If vErr Then
            Windows.Forms.Cursor.Current = Cursors.Default
            If mExistujeSavePoint Then
                FrmTransRollBackToSave()
            End If
            pokracuj = False
            Exit Sub
        End If
        CMsgText.MessageWDS("326", "", "", "")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmKalendareZmenaKodu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, System.Windows.Forms.HelpNavigator.Topic, "/pg/frmKalendareZmenaKodu.htm")
    End Sub

    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = Main.GlobalLib.DBConnection.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    Private Function FrmTransRollBackToSave() As Boolean
        ' Without a savepoint the function exits early and returns the default False.
        If Not mExistujeSavePoint Then Exit Function

        Try
            Main.GlobalLib.DBConnection.TransRollBackToSave(mSavePoint)
            FrmTransRollBackToSave = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmTransRollBackToSave = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
            FrmTransRollBackToSave = False
        End Try
    End Function

End Class 'frmKalendareZmenaKodu 
