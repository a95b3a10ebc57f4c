''' <summary>
''' Nastavenie pripojenia k Net2 Access Control (sekcia [Net2] v ZaltaZo.xml): server, port,
''' pouzivatel, heslo (sifrovane Crypto), typy udalosti, zalohovy subor a cas importu zamestnancov.
''' </summary>
Public Class frmParamNet2
    Inherits Form

    ''' <summary>
    ''' Keys, labels and mPolia share one index, so the order must match; index 3 is the password.
    ''' </summary>
    Private ReadOnly mKluce() As String = {"N2Server", "N2Port", "N2User", "N2Pwd", "N2EventType", "N2Backup", "N2ImpEmpl"}
    Private ReadOnly mPopisy() As String = {"Server", "Port", "Používateľ", "Heslo", "Typy udalostí", "Záložný súbor", "Čas importu zam."}
    Private mPolia(6) As TextBox
    Private WithEvents cmdOK As New Button With {.Text = "Uložiť", .Width = 90}
    Private cmdZrusit As New Button With {.Text = "Zrušiť", .Width = 90, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Net2 Access Control"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(420, 290)
        ' Rows are 32 px apart; for example, row 6 puts its text box at Top 12 + 192 = 204.
        For i As Integer = 0 To mKluce.Length - 1
            Controls.Add(New Label With {.Text = mPopisy(i), .Left = 10, .Top = 15 + i * 32, .Width = 120})
            mPolia(i) = New TextBox With {.Left = 135, .Top = 12 + i * 32, .Width = 270}
            Controls.Add(mPolia(i))
        Next
        mPolia(3).UseSystemPasswordChar = True
        cmdOK.Location = New Point(215, 250) : cmdZrusit.Location = New Point(315, 250)
        Controls.AddRange(New Control() {cmdOK, cmdZrusit})
        CancelButton = cmdZrusit
    End Sub

    Public Sub Init()
        With gParamXMLConfig
            ' The order must match mKluce. The password is shown in its decoded form, and & ""
            ' turns Nothing into an empty string.
            Dim hodnoty() As String = {.N2Server, .N2Port, .N2User, .N2PwdDecode, .N2EventType, .N2Backup, .N2ImpEmpl}
            For i As Integer = 0 To hodnoty.Length - 1
                mPolia(i).Text = hodnoty(i) & ""
            Next
        End With
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim x As New CXMLINI(gSuborXML)
        ' The password is encrypted once and used for both the file and N2Pwd; an empty password
        ' stays empty instead of being encrypted.
        Dim pwd As String = If(mPolia(3).Text = "", "", New Crypto("YOUR_CRYPTO_KEY_").StringEncrypt(mPolia(3).Text))
        For i As Integer = 0 To mKluce.Length - 1
            ' Index 3 is saved as the encrypted value, every other key as typed.
            x.SaveSetting("Net2", mKluce(i), If(i = 3, pwd, mPolia(i).Text))
        Next
        With gParamXMLConfig
            ' The configuration in memory keeps the encrypted and the plain password in step with
            ' what was just written to the file.
            .N2Server = mPolia(0).Text : .N2Port = mPolia(1).Text : .N2User = mPolia(2).Text : .N2Pwd = pwd : .N2PwdDecode = mPolia(3).Text
            .N2EventType = mPolia(4).Text : .N2Backup = mPolia(5).Text : .N2ImpEmpl = mPolia(6).Text
        End With
        DialogResult = DialogResult.OK
    End Sub
End Class
