' frmInfo: okno, ktoré počas automatickej zálohy (DBBR.EXE /AUTO) oznamuje, že záloha prebieha.
' V pôvodných súboroch chýbalo; napísané podľa volania v Main (New, Init, Show).
Public Class frmInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblInfo As System.Windows.Forms.Label

    Public Sub Init()
        lblInfo = New System.Windows.Forms.Label
        lblInfo.Dock = DockStyle.Fill
        lblInfo.TextAlign = ContentAlignment.MiddleCenter
        lblInfo.Text = "Prebieha automatické zálohovanie databázy '" & gDatabase & "' ..."
        Controls.Add(lblInfo)

        Text = " DBBR   " & cVer
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(420, 120)
    End Sub
End Class
