''' <summary>
''' Modal dialog that collects three required text values. The confirm handler checks the three text
''' boxes in a fixed order and stops at the first empty one, warning with that field's label and
''' moving focus to it. Only when all three are filled does it copy them to the public fields and
''' close with OK. Cancel and Escape close the dialog without updating those fields.
''' </summary>
Public Class frmMasmanExt
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' These fields are written only after a successful confirm, so a caller should read them only
    ''' when the dialog returned OK.
    ''' </summary>
    Public Master, Access, Hlava As String

#End Region

#Region "Init funkcie"


    Public Sub Init(ByVal novy As Boolean)

    End Sub


#End Region

#Region "Kláves.funkcie"

    Private Sub frmMasmanExt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

#End Region

#Region "Klik na prikazové tlačidlá"

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        ' The comparison is exact, so a value of only spaces passes the check.
        If eMaster.Text = "" Then
            MsgBox("Položka '" & lblMaster.Text & "' nemôže byť prázdna.", vbExclamation)
            eMaster.Focus()
            Return
        End If
        If eAccess.Text = "" Then
            MsgBox("Položka '" & lblAccess.Text & "' nemôže byť prázdna.", vbExclamation)
            eAccess.Focus()
            Return
        End If
        If eHlava.Text = "" Then
            MsgBox("Položka '" & lblHlava.Text & "' nemôže byť prázdna.", vbExclamation)
            eHlava.Focus()
            Return
        End If

        Master = eMaster.Text
        Access = eAccess.Text
        Hlava = eHlava.Text
        ' Setting DialogResult on a modal form closes it, so no explicit Close is needed here.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
#End Region

End Class
