''' <summary>Zobrazenie protokolu prenosov (Init(1): protokol s chybami prenosov).</summary>
Public Class frmInfo
    Inherits Form

    Private txtInfo As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Font("Courier New", 9)}

    Public Sub New()
        Text = "Protokol prenosov"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(700, 450)
        Controls.Add(txtInfo)
    End Sub

    Public Sub Init(ByVal Typ As Integer)
        ' The whole log is read as UTF-8 on every call; if the file is absent, the box keeps its
        ' previous text.
        If IO.File.Exists(gSuborLOG) Then txtInfo.Text = IO.File.ReadAllText(gSuborLOG, System.Text.Encoding.UTF8)
        ' Puts the caret after the last character, at the newest end of the log.
        txtInfo.SelectionStart = txtInfo.TextLength
    End Sub
End Class
