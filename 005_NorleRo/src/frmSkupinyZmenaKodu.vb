' A dialog for renaming a group's code. Init shows the current code of Skup, then the confirm
' handler checks the new code and asks for confirmation. If no group already has that code, it
' sets a transaction savepoint and calls SkupinaOp.OpravaKodu. On failure it rolls back to the
' savepoint and keeps the dialog open. On success it updates the logged-in employee's group code
' if that code was the renamed one, then closes with OK. Option Compare Text makes the "=" string
' comparisons here case-insensitive.
Option Compare Text

Public Class frmSkupinyZmenaKodu
    Inherits AfrmOkZrusit
    ''' <summary>
    ''' Skup must be assigned before Init or the confirm handler runs, because both read its
    ''' KodSkup.
    ''' </summary>
    Public Skup As CalriTro.Skupina
    ''' <summary>
    ''' NovyKod is assigned just before OpravaKodu is called.
    ''' </summary>
    Public NovyKod As String

    Private mSavePoint As String = "frmSkupinyZmenaKodu"
    ''' <summary>
    ''' mExistujeSavePoint holds what TransSave returned and gates any rollback to mSavePoint.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Init always returns True.
    ''' </summary>
    Public Function Init() As Boolean
        Call Main.Global.JazykovaVerzia(Me)

        eOld.tbText = Skup.KodSkup
        Return True
    End Function

    Private Sub frmSkupinyZmenaKodu_OnZrusClick() Handles Me.OnZrusClick
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each rejection or failure path sets pokracuj to False and exits, so DialogResult is only set
    ''' to OK at the end.
    ''' </summary>
    Private Sub frmSkupinyZmenaKodu_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim oldkod As String
        oldkod = Skup.KodSkup

        If eNew1.tbText.ToUpper = "" Then
            CMsgText.MessageWDS("100", Me.Label1.Text, "", "")
            pokracuj = False
            eNew1.TextBoxFocus()
            Exit Sub
        End If
        If CMsgText.MessageWDS("324", Skup.KodSkup, "", "") = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If
        ' The new code's quotes are doubled for the filter, so O'B becomes KodSkup='O''B'. Any
        ' matching row rejects the code as a duplicate.
        If CGlobalFrm.NacitanieZCiselnika(Nothing, "Calritro.SkupinaOp", "dsSkupina", "KodSkup='" & Replace(eNew1.tbText, "'", "''") & "'", Nothing, "", "", "", "", "", False, "") > 0 Then
            CMsgText.MessageWDS("325", "", "", "")
            pokracuj = False
            Exit Sub
        Else
            Dim chyba As Boolean
            Dim mSkupina As CalriTro.SkupinaOp
            ' The savepoint is taken before the rename so that a failed OpravaKodu can be undone
            ' without touching the rest of the transaction.
            If Not FrmMakeTransSavePoint() Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                pokracuj = False
                Exit Sub
            End If
            mSkupina = New CalriTro.SkupinaOp
            mSkupina.TableName = "dsSkupina"
            mSkupina.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            mSkupina.Nastavenia = Main.GlobalLib.Nastavenia

            Try
                NovyKod = eNew1.tbText
                ' OpravaKodu returning False and an exception both end in the same rollback path
                ' below.
                If Not mSkupina.OpravaKodu(Skup, eNew1.tbText) Then
                    chyba = True
                End If
            Catch ods As CalriTro.CDSException
                Call CGlobalFrm.MessageException(ods)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                chyba = True
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick"))
                chyba = True
            End Try
            mSkupina = Nothing

            If chyba Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' A rollback is attempted only when TransSave reported creating the savepoint.
                If mExistujeSavePoint Then
                    FrmTransRollBackToSave()
                End If
                pokracuj = False
                Exit Sub
            End If
            'zmena kodu uzivatela
            If oldkod = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.KodSkup Then
                Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.KodSkup = eNew1.tbText
            End If
            CMsgText.MessageWDS("326", "", "", "")
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub frmSkupinyZmenaKodu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CType(Main.Global.AppHelpPath, String), HelpNavigator.Topic, "/pg/frmSkupinyZmenaKodu.htm")
    End Sub

    ''' <summary>
    ''' Returns True whatever TransSave returns; only an exception gives False after reporting it.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            Me.mExistujeSavePoint = Main.GlobalLib.DBConnection.TransSave(Me.mSavePoint)
            FrmMakeTransSavePoint = True
        Catch sex As CalriTro.CDSException
            Call CGlobalFrm.MessageException(sex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False when no savepoint exists, since the function value is never assigned in that
    ''' case.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If Me.mExistujeSavePoint Then
            Try
                Main.GlobalLib.DBConnection.TransRollBackToSave(Me.mSavePoint)
                FrmTransRollBackToSave = True
            Catch sex As CalriTro.CDSException
                Call CGlobalFrm.MessageException(sex)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function

End Class
