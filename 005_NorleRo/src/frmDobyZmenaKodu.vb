' Lets the user replace the code of a Doba record. Init shows the current code, and the confirm
' handler validates the new code before changing it through DobaOp inside a transaction savepoint.
' The validation checks that the input is not empty, asks the user to confirm, and rejects a code
' that already exists. Any failure sets pokracuj to False, and a failed update rolls back to the
' savepoint. NovyKod keeps the entered code, and success closes the dialog with OK.
Option Compare Text
Option Strict Off
Option Explicit On 

Imports CalriTro

Partial Public Class frmDobyZmenaKodu
    Inherits AfrmOkZrusit

    Public Doba As CalriTro.Doba
    Public NovyKod As String

    ''' <summary>
    ''' Both FrmMakeTransSavePoint and FrmTransRollBackToSave use this name, so a rollback returns
    ''' to the savepoint this form created.
    ''' </summary>
    Private mSavePoint As String = "frmDobyZmenaKodu"

    ''' <summary>
    ''' Holds what TransSave returned, and a rollback is attempted only when it is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Doba must be assigned before this call, because the method reads KodDoba from it. In the
    ''' shown code it always returns True.
    ''' </summary>
    Public Function Init() As Boolean

        [Global].JazykovaVerzia(Me)

        With Me
            'NORMAL FIELDS
            eOld.tbText = Doba.KodDoba
        End With

        Return True

    End Function

    Private Sub frmDobyZmenaKodu_OnZrusClick() Handles Me.OnZrusClick

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Each check that fails sets pokracuj to False and exits before any database change, except
    ''' for the update itself, which is undone by rollback.
    ''' </summary>
    Private Sub frmDobyZmenaKodu_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim lHaveError As Boolean


        Dim lKod As String

        lKod = Doba.KodDoba

        'Sprav data na ulozenie
        If eNew1.tbText.ToUpper = "" Then
            CMsgText.MessageWDS("100", Label1.Text, "", "")
            pokracuj = False
            eNew1.TextBoxFocus()
            Exit Sub
        End If

        'kontrola nad tym, ze sa nechcem zmenit na podobne ako uz existuje
        If CMsgText.MessageWDS("324", Doba.KodDoba, "", "") = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If

        'kontrola existencie kodu
        Dim lDbDoba As Object = Nothing
        ' Single quotes are doubled so the entered text stays inside the quoted filter, so O'K
        ' becomes KodDoba='O''K'. A count above zero means the code is already used.
        If CGlobalFrm.NacitanieZCiselnika(lDbDoba, "Calritro.DobaOP", "dsDoba", "KodDoba='" & eNew1.tbText.Replace("'", "''") & "'", Nothing, "", "", "", "", "", False, "") > 0 Then
            CMsgText.MessageWDS("325", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        'sav si savepoint do transakcie
        If Me.FrmMakeTransSavePoint() = False Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Dim lDobyOP As New DobaOp

        With lDobyOP
            .TableName = "dsDoba"
            .Init(GlobalLib.DBConnection, False, "", "", False)
            .Nastavenia = GlobalLib.Nastavenia


            Try
                ' This is set before the update, so it also holds the entered text when OpravaKodu
                ' fails.
                NovyKod = eNew1.tbText

                If Not .OpravaKodu(Doba, eNew1.tbText) Then
                    lHaveError = True
                End If

            Catch dsEx As CDSException
                CGlobalFrm.MessageException(dsEx)
                Cursor.Current = Cursors.Default
                lHaveError = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick"))
                lHaveError = True
            End Try

            lDobyOP = Nothing

            If lHaveError Then
                Cursor.Current = Cursors.Default
                'rollback
                If mExistujeSavePoint Then
                    ' Undoes only the work done after the savepoint, which leaves any earlier work
                    ' in the outer transaction in place.
                    Call FrmTransRollBackToSave()
                End If
                pokracuj = False
                Exit Sub
            End If
        End With

        CMsgText.MessageWDS("326", "", "", "")
        Me.DialogResult = Windows.Forms.DialogResult.OK


    End Sub

    Private Sub frmDobyZmenaKodu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmdobyzmenakodu.htm")
    End Sub

    ''' <summary>
    ''' Returns True whenever TransSave does not throw, even if it reports no savepoint.
    ''' mExistujeSavePoint keeps that result.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = GlobalLib.DBConnection.TransSave(mSavePoint)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When there is no savepoint, nothing is rolled back and the function returns its default
    ''' value of False.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                GlobalLib.DBConnection.TransRollBackToSave(mSavePoint)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If
    End Function


End Class
