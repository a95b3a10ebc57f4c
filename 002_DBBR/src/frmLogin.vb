''' <summary>
''' A login dialog that lets the user pick a database server and Windows or SQL authentication,
''' keeping the choices in shared g-variables. Init fills the server list and restores earlier
''' settings. Confirming checks the input and calls MakeConnect2 with a fresh gDatabases list. Only
''' if that succeeds does it encrypt the password, write all settings to the XML file and close with
''' OK.
''' </summary>
Public Class frmLogin

    Public Sub Init()
        Dim Server As List(Of ServerInstance) = New List(Of ServerInstance)
        Server = ServerInstance.GetLocalServerList()

        cboZoznamServer.DataSource = Server
        cboZoznamServer.ValueMember = "Fullname"
        cboZoznamServer.DisplayMember = "FullNameVersion"

        If gServer <> "" Then cboZoznamServer.SelectedValue = gServer
        Text = " DBBR   " & cVer
        If gAutentif = cWinAut Then
            opWinAut.Checked = True
        Else
            opSQLAut.Checked = True
            eMeno.Text = gUser
        End If
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        ' A server typed into the box rather than picked from the list has no SelectedValue, so
        ' the typed text is used.
        If cboZoznamServer.SelectedValue Is Nothing Then
            gServer = cboZoznamServer.Text
        Else
            gServer = CStr(cboZoznamServer.SelectedValue)
        End If

        If gServer = "" Then
            MsgBox("Nezadaný databázový server.", MsgBoxStyle.Exclamation, "DBBR")
            cboZoznamServer.Focus()
            Exit Sub
        End If

        If opSQLAut.Checked Then
            gAutentif = cSQLAut
            ' Only SQL authentication requires a user name, and the password may be empty; Windows
            ' authentication leaves gUser and gPwd as they were.
            If eMeno.Text = "" Then
                MsgBox("Nezadané prihlasovacie meno.", MsgBoxStyle.Exclamation, "DBBR")
                eMeno.Focus()
                Exit Sub
            Else
                gUser = eMeno.Text
            End If
            gPwd = eHeslo.Text
        Else : gAutentif = cWinAut
        End If
        ' DoEvents lets the dialog repaint before the wait cursor shows for the connection
        ' attempt.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim sError As String = ""
        ' pre istotu naplnime zoznam databáz ak by sa neaplnil pre užívateľa
        gDatabases = New List(Of String)
        ' On failure the dialog stays open for a retry, but the g-variables already hold the new
        ' values.
        If MakeConnect2(gDatabases, sError) = False Then
            MsgBox("Pri pripojení k databázovému serveru došlo k chybe: " & sError, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'šifrovanie hesla a zápis do konfiguráku
        Dim newPass As String = gPwd
        ' The key joins ck1 and ck2, and only the encrypted password is written.
        Dim oCrypto As Crypto = New Crypto(ck1 & ck2)
        newPass = oCrypto.StringEncrypt(newPass)
        WriteXMLSettingsDB(gSuborXML, gDir, gUser, newPass, gAutentif, gTempDir, gDeleteBakFilesTempDir, gServer, gDatabase, gZip)

        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub opSQLAut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opSQLAut.CheckedChanged
        If opSQLAut.Checked Then
            grSQLAut.Enabled = True
        Else
            grSQLAut.Enabled = False
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Brings the dialog to the front when it loads.
        Activate()
    End Sub

End Class
