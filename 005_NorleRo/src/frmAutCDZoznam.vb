Public Class frmAutCDZoznam
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Shows the employee list exactly as passed; the box is read-only and only for viewing.
    ''' </summary>
    Public Sub Init(ByVal Zoznam As String)
        eZoznam.Text = Zoznam
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
