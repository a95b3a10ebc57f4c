' Renames the code of one organisational-structure record; string comparisons here ignore case
' because of Option Compare Text. The caller sets Org and calls Init, which shows the current
' code. Confirming validates the new code, asks the user to confirm, rejects a code already in
' use, sets a transaction savepoint and then updates through OrgStruktOP. On failure it rolls back
' to the savepoint and clears pokracuj. On success it returns OK and NovyKod holds the new code.
Option Compare Text
Imports CalriTro
Public Class frmOrgStruktZmenaKodu
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Must be set before Init, which reads its KodOrg.
    ''' </summary>
    Public Org As OrgStrukt
    Public NovyKod As String

    Private mSavePoint As String = "frmOrgStruktZmenaKodu"
    ''' <summary>
    ''' Set from the result of TransSave; rollback is attempted only when it is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        eOld.tbText = Org.KodOrg
        Return True
    End Function

    Private Sub frmOrgStruktZmenaKodu_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub frmOrgStruktZmenaKodu_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim PovOrg As String
        Dim ChybaSpracovania As Boolean
        Dim OpOrg As CalriTro.OrgStruktOP

        PovOrg = Org.KodOrg

        ' A blank new code is rejected with message 100, and focus returns to the input box.
        If eNew1.tbText.ToUpper = "" Then
            CMsgText.MessageWDS("100", Label1.Text, "", "")
            pokracuj = False
            eNew1.TextBoxFocus()
            Exit Sub
        End If

        If CMsgText.MessageWDS("324", Org.KodOrg, "", "") = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If

        ' Apostrophes are doubled so the code can sit inside the quoted filter; any existing row
        ' with that KodOrg means the code is taken.
        If CGlobalFrm.NacitanieZCiselnika(Nothing, "Calritro.OrgStruktOP", "dsOrgStrukt", "KodOrg='" & eNew1.tbText.Replace("'", "''") & "'", Nothing, "", "", "", "", "", False, "") > 0 Then
            CMsgText.MessageWDS("325", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ' The savepoint lets a failed update undo only this change inside the open transaction.
        If FrmMakeTransSavePoint() = False Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        OpOrg = New OrgStruktOP
        OpOrg.TableName = "dsOrgStrukt"
        OpOrg.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        OpOrg.Nastavenia = Main.GlobalLib.Nastavenia

        Try
            ' Assigned before the update, so NovyKod holds the entered text even when the update
            ' fails.
            NovyKod = eNew1.tbText
            If OpOrg.OpravaKodu(Org, eNew1.tbText) = False Then ChybaSpracovania = True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            ChybaSpracovania = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick"))
            ChybaSpracovania = True
        End Try
        OpOrg = Nothing

        If ChybaSpracovania = True Then
            Cursor.Current = Cursors.Default
            If mExistujeSavePoint Then FrmTransRollBackToSave()
            pokracuj = False
            Exit Sub
        End If
        ' If the logged-in employee belonged to the renamed unit, their stored unit code follows
        ' the rename.
        If PovOrg = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen Then
            Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen = eNew1.tbText
        End If
        CMsgText.MessageWDS("326", "", "", "")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmOrgStruktZmenaKodu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub


    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmorgstruktzmenakodu.htm")
    End Sub

    ''' <summary>
    ''' Returns True even when TransSave reports no savepoint; only an exception gives False.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = Main.GlobalLib.DBConnection.TransSave(mSavePoint)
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
    ''' Returns False when no savepoint exists or the rollback throws.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                Main.GlobalLib.DBConnection.TransRollBackToSave(mSavePoint)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If
        Return False
    End Function

End Class
