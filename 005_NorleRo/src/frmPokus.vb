Option Compare Text

''' <summary>
''' Developer's trial window behind the hidden button of frmLogin: shows the database connection
''' and the settings files the program runs on.
''' </summary>
Public Class frmPokus
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "frmPokus"
        Me.ClientSize = New Size(480, 160)
        Dim t As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True}
        Dim n = Main.GlobalLib.Nastavenia.NastaveniaConn
        t.Text = "Server: " & n.Server & vbCrLf & "Databáza: " & n.Databaza & vbCrLf & "Užívateľ: " & n.DBUser & vbCrLf &
            "Spojenie: " & If(Main.GlobalLib.DBConnection Is Nothing, "-", Main.GlobalLib.DBConnection.GetStateConn().ToString) & vbCrLf &
            "Adresár programu: " & Application.StartupPath
        Me.Controls.Add(t)
    End Sub

End Class
