''' <summary>
''' Dialog that collects the target database name, data-file folder and optional login for a
''' restore. The caller sets the public fields, calls Init to copy them into the text boxes, and
''' shows the form. On confirm the trimmed inputs are validated and written back into the same
''' fields before DialogResult becomes OK, while cancel returns Cancel and leaves the fields
''' untouched. When ModZalohaObnovaX is set, the new name must also differ from
''' ModZalohaObnovaXDBname.
''' </summary>
Public Class frmRestoreParam
    Public DBname As String
    Public DBdir As String
    Public ModZalohaObnovaX As Boolean
    Public ModZalohaObnovaXDBname As String
    Public LoginUserName As String
    Public LoginPWD As String
    Public Sub Init()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        eDBname.Text = DBname
        eDataDir.Text = DBdir

        ' When gAutentif is "WIN" the checkbox starts cleared, so confirming without ticking it
        ' stores an empty LoginUserName; otherwise it keeps its designer state.
        If gAutentif = "WIN" Then chkVytvoritConn.Checked = False
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdDataDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataDir.Click
        Dim dlg As New FolderBrowserDialog
        dlg.ShowNewFolderButton = True
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            eDataDir.Text = dlg.SelectedPath
        End If
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        eDBname.Text = Trim(eDBname.Text)
        eLoginUser.Text = Trim(eLoginUser.Text)

        If eDBname.Text = "" Then
            MsgBox("Nezadaný názov databázy pre obnovu zo zálohy.", MsgBoxStyle.Exclamation, "DBBR")
            eDBname.Focus()
            Exit Sub
        End If

        ' The check only runs in this mode and compares the already trimmed name, so " Sales " is
        ' rejected when the original is "Sales".
        If ModZalohaObnovaX AndAlso eDBname.Text = ModZalohaObnovaXDBname Then
            MsgBox("Zadaný názov databázy pre obnovu sa zhoduje s pôvodnou databázou.", MsgBoxStyle.Exclamation, "DBBR")
            eDBname.Focus()
            Exit Sub
        End If

        If eDataDir.Text = "" Then
            MsgBox("Nezadaný adresár súborov databázy.", MsgBoxStyle.Exclamation, "DBBR")
            eDBname.Focus()
            Exit Sub
        End If

        DBname = eDBname.Text
        DBdir = eDataDir.Text
        ' Only when checked are both login fields copied.
        If chkVytvoritConn.Checked Then
            LoginUserName = eLoginUser.Text
            LoginPWD = eLoginPWD.Text
        Else
            LoginUserName = ""
        End If

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
