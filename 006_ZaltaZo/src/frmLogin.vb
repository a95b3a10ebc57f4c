' Edits and saves two SQL Server connections side by side: index 0 is the primary and index 1 the
' secondary, held in parallel control arrays whose index also picks the XML section name from
' mSekcie. The constructor builds both group boxes and fills them from gParamXMLConfig. Test only
' opens each connection and saves nothing. Uložiť writes every field to the XML file, then copies
' the same values into gParamXMLConfig so the running program picks them up without reloading the
' file.
Imports System.Data.SqlClient

''' <summary>
''' Pripojenie ZaltaZo k databaze: primarna [conn] a volitelna sekundarna [connSEC] databaza v
''' ZaltaZo.xml (server, databaza, overenie SQL alebo Windows, pouzivatel, heslo sifrovane Crypto).
''' </summary>
Public Class frmLogin
    Inherits Form

    Private ReadOnly mSekcie() As String = {"conn", "connSEC"}
    ''' <summary>
    ''' Each array is declared with upper bound 1, so it holds two elements, index 0 and 1, the same
    ''' indexes used for mSekcie.
    ''' </summary>
    Private mServer(1), mDatabaza(1), mUser(1), mPwd(1) As TextBox
    Private mSQL(1) As CheckBox
    Private WithEvents cmdTest As New Button With {.Text = "Test", .Width = 90}
    Private WithEvents cmdOK As New Button With {.Text = "Uložiť", .Width = 90}
    Private cmdZrusit As New Button With {.Text = "Zrušiť", .Width = 90, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Pripojenie k databáze"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(620, 250)
        For i As Integer = 0 To 1
            ' The second group box sits 305 px to the right of the first, so both share the same
            ' row layout.
            Dim g As New GroupBox With {.Text = If(i = 0, "Databáza", "Sekundárna databáza"), .Left = 10 + i * 305, .Top = 10, .Width = 295, .Height = 190}
            mServer(i) = Riadok(g, 0, "Server")
            mDatabaza(i) = Riadok(g, 1, "Databáza")
            ' The check box takes the slot of row 2, which is why Riadok is called only for rows
            ' 0, 1, 3 and 4.
            mSQL(i) = New CheckBox With {.Text = "Overenie SQL Server", .Left = 90, .Top = 78, .Width = 190}
            g.Controls.Add(mSQL(i))
            mUser(i) = Riadok(g, 3, "Používateľ")
            mPwd(i) = Riadok(g, 4, "Heslo")
            mPwd(i).UseSystemPasswordChar = True
            Controls.Add(g)
        Next
        With gParamXMLConfig
            ' A checked box means SQL authentication, so it is shown as the inverse of WinAut; the
            ' same inversion is applied when saving.
            mServer(0).Text = .Server : mDatabaza(0).Text = .Database : mSQL(0).Checked = Not .WinAut : mUser(0).Text = .User : mPwd(0).Text = .Pwd
            mServer(1).Text = .ServerSEC : mDatabaza(1).Text = .DatabaseSEC : mSQL(1).Checked = Not .WinAutSEC : mUser(1).Text = .UserSEC : mPwd(1).Text = .PwdSEC
        End With
        cmdTest.Location = New Point(320, 212) : cmdOK.Location = New Point(420, 212) : cmdZrusit.Location = New Point(520, 212)
        Controls.AddRange(New Control() {cmdTest, cmdOK, cmdZrusit})
        CancelButton = cmdZrusit
    End Sub

    ''' <summary>
    ''' Places a label and a text box in row i of the group, 32 px per row; for example, row 3 puts
    ''' the text box at Top 22 + 96 = 118.
    ''' </summary>
    Private Function Riadok(ByVal g As GroupBox, ByVal i As Integer, ByVal Popis As String) As TextBox
        g.Controls.Add(New Label With {.Text = Popis, .Left = 8, .Top = 25 + i * 32, .Width = 80})
        Dim t As New TextBox With {.Left = 90, .Top = 22 + i * 32, .Width = 190}
        g.Controls.Add(t)
        Return t
    End Function


    ''' <summary>Skusi otvorit obe zadane spojenia; sekundarne len ak je zadany server.</summary>
    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        Dim sprava As String = ""
        For i As Integer = 0 To 1
            ' An empty secondary server skips its test, while the primary is always tried, even
            ' with empty fields.
            If i = 1 AndAlso Trim(mServer(1).Text) = "" Then Continue For
            Dim csb As New SqlConnectionStringBuilder With {.DataSource = mServer(i).Text, .InitialCatalog = mDatabaza(i).Text, .IntegratedSecurity = Not mSQL(i).Checked}
            ' User and password go into the connection string only under SQL authentication;
            ' otherwise integrated security is used.
            If mSQL(i).Checked Then csb.UserID = mUser(i).Text : csb.Password = mPwd(i).Text
            Try
                ' The connection is closed as soon as it opens, so the test proves only that it
                ' can connect.
                Using c As New SqlConnection(csb.ConnectionString)
                    c.Open()
                End Using
                sprava &= mServer(i).Text & "/" & mDatabaza(i).Text & ": OK" & vbCrLf
            Catch ex As Exception
                sprava &= mServer(i).Text & "/" & mDatabaza(i).Text & ": " & ex.Message & vbCrLf
            End Try
        Next
        MsgBox(sprava, MsgBoxStyle.Information)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim x As New CXMLINI(gSuborXML)
        Dim krypto As New Crypto("YOUR_CRYPTO_KEY_")
        For i As Integer = 0 To 1
            x.SaveSetting(mSekcie(i), "Server", mServer(i).Text)
            x.SaveSetting(mSekcie(i), "Database", mDatabaza(i).Text)
            x.SaveSetting(mSekcie(i), "Aut", If(mSQL(i).Checked, "SQL", "WIN"))
            x.SaveSetting(mSekcie(i), "User", mUser(i).Text)
            ' An empty password is stored as an empty string rather than encrypted, so it reads
            ' back as empty.
            x.SaveSetting(mSekcie(i), "Pwd", If(mPwd(i).Text = "", "", krypto.StringEncrypt(mPwd(i).Text)))
        Next
        With gParamXMLConfig
            ' The configuration in memory receives the plain password text, while the file got the
            ' encrypted form above.
            .Server = mServer(0).Text : .Database = mDatabaza(0).Text : .WinAut = Not mSQL(0).Checked : .User = mUser(0).Text : .Pwd = mPwd(0).Text
            .ServerSEC = mServer(1).Text : .DatabaseSEC = mDatabaza(1).Text : .WinAutSEC = Not mSQL(1).Checked : .UserSEC = mUser(1).Text : .PwdSEC = mPwd(1).Text
        End With
        ZapisDoProtokolSuboru("Zmena pripojenia k databáze: " & mServer(0).Text & "/" & mDatabaza(0).Text)
        ' Setting DialogResult closes the modal dialog with OK only after both the file and the
        ' configuration have been updated.
        DialogResult = DialogResult.OK
    End Sub
End Class
