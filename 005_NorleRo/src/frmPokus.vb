''' <summary>
''' The developer's trial window that the hidden "frmPokus" button of frmLogin opens (the button sits
''' off the form and is not visible). The trials it held are not known, so it is an empty window.
''' </summary>
Public Class frmPokus
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmPokus"
        Me.Text = "frmPokus"
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

End Class
