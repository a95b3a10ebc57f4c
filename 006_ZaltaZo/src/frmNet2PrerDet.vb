' Modal dialog that asks for an address and a subaddress, refuses to accept either one empty, and
' hands both values back through the public fields together with an OK or Cancel dialog result.
Imports System.Windows.Forms

Partial Public Class frmNet2PrerDet

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Filled only on confirmation, so the caller should read these after the dialog returns OK.
    ''' </summary>
    Public Adresa As String
    Public Subadresa As String

    Sub Init(ByVal novy As Boolean)

    End Sub

    Private Sub frmNet2PrerDet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click

        ' Each check warns using the label's caption, puts focus back in the empty box and exits,
        ' so nothing is stored until both boxes hold text.
        If Me.eAdresa.Text = "" Then MsgBox("Položka '" & lblAdresa.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly) : eAdresa.Focus() : Exit Sub
        If Me.eSubadresa.Text = "" Then MsgBox("Položka '" & lblSubadresa.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly) : eSubadresa.Focus() : Exit Sub

        Me.Adresa = eAdresa.Text
        Me.Subadresa = eSubadresa.Text
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
