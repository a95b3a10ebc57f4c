''' <summary>
''' Dialog for editing the PEP value of the caller-supplied KonfT. The value can be typed or picked
''' from the frmParamTermT2ZozPep list, and confirming writes it back and returns OK.
''' </summary>
Public Class frmParamTermT2HZPEP

#Region "Interne premenne"
    ''' <summary>
    ''' The caller must set this before confirming, because cmdPotvrdit_Click writes PEP into it.
    ''' </summary>
    Public KonfT As cKonfTPRX
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Vstupno/Vystupne metody"
    Private Sub frmParamTermT2HZPEP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        ' An empty box leaves KonfT unchanged and keeps the dialog open, because no DialogResult
        ' is set.
        If ePep.Text = "" Then
            MsgBox("Položka '" & lblPep.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            ePep.Focus()
            Exit Sub
        Else
            KonfT.PEP = ePep.Text
        End If

        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
#End Region

    Private Sub cmdPep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPep.Click
        Dim frmZOZPep As New frmParamTermT2ZozPep

        frmZOZPep.Init()
        ' Only an OK from the picker replaces the text, so cancelling keeps the current entry.
        If frmZOZPep.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ePep.Text = frmZOZPep.PEP
        End If

        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        frmZOZPep.Dispose()
        frmZOZPep = Nothing
    End Sub
End Class
