' Dialog that edits the shared global backup settings used for unattended runs and saves them to
' the XML settings file. Init copies the globals into the controls, filling in fixed defaults for
' an empty server or database. cmdPotvrd_Click checks the fields, writes them back into the same
' globals, encrypts the password copy and writes the XML. The option buttons decide which folder
' pickers are enabled and which fields are read on OK.
Option Strict Off
Option Explicit On 
Imports System.Environment
Imports System.Security.Cryptography

Public Class frmAutoConf
    Inherits System.Windows.Forms.Form

    Private mText As String

    ''' <summary>
    ''' Items are appended on every call, so Init is meant to run once per form instance, before the
    ''' form is shown. It always returns True.
    ''' </summary>
    Public Function Init(ByVal NeexistujeTempLocal As Boolean) As Boolean

        cboDeleteDest.Items.Add("Neodstrániť v adresári pre uloženie súboru so zálohou ostatné súbory")
        cboDeleteDest.Items.Add("Odstrániť v adresári pre uloženie súboru so zálohou všetky ostatné súbory s príponou .BAK a .ZIP")
        cboDeleteDest.Items.Add("Odstrániť v adresári pre uloženie súboru so zálohou ostatné súbory s príponou .BAK a .ZIP staršie ako týždeň")
        cboDeleteDest.Items.Add("Odstrániť v adresári pre uloženie súboru so zálohou ostatné súbory s príponou .BAK a .ZIP staršie ako mesiac")

        If gServer = "" Then
            eServer.Text = ".\sqlexpress"

        Else
            eServer.Text = gServer
        End If

        If gDatabase = "" Then
            eDB.Text = "SVYDO"

        Else
            eDB.Text = gDatabase
        End If
        ' --- Autentifikácia
        If gAutentif = cWinAut Then
            opWinAut.Checked = True
        Else
            opSQLAut.Checked = True

            If gUser <> "" Then
                eMeno.Text = gUser
            End If

            If gPwd <> "" Then
                eHeslo.Text = gPwd
            End If
        End If
        ' --- Adresár pre ukladanie záloh

        If gTempDir <> "" Then

            opZalSiet.Checked = True
            ' Clearing the field makes cmdPotvrd_Click's check require a new temp folder before OK
            ' succeeds.
            If NeexistujeTempLocal Then
                eDirTempLocal.Text = ""

            Else
                eDirTempLocal.Text = gTempDir
            End If

            eDirDest.Text = gDir

        Else
            opZalLoc.Checked = True
            eDir.Text = gDir

        End If
        ' The stored value is the list index cmdPotvrd_Click writes, so the four items above must keep
        ' their order.
        cboDeleteDest.SelectedIndex = gDeleteBakFilesTempDir

        ' Only the exact string "1" ticks the box. Any other value leaves the designer state.
        If gZip = "1" Then
            chkZip.Checked = True
        End If

        Init = True
    End Function

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        ' Server and database are stored before any check, so they stay changed in the globals
        ' even when a later check exits early.
        gServer = eServer.Text
        gDatabase = eDB.Text

        If opSQLAut.Checked Then
            If eMeno.Text = "" Then
                MsgBox("Nezadané prihlasovacie meno.", MsgBoxStyle.Exclamation, "DBBR")
                eMeno.Focus()
                Exit Sub
            End If
            gUser = eMeno.Text
            gPwd = eHeslo.Text
            gAutentif = cSQLAut
        Else
            gAutentif = cWinAut
        End If

        ' --- Adresár pre ukladanie záloh
        If opZalLoc.Checked Then
            If eDir.Text = "" Then
                MsgBox("Nezadaný adresár pre ukladanie záloh.", MsgBoxStyle.Exclamation, "DBBR")
                cmdDir.Focus()
                Exit Sub
            End If
            gTempDir = ""
            gDeleteBakFilesTempDir = ""
            gDir = eDir.Text

        Else
            If eDirDest.Text = "" Then
                MsgBox("Nezadaný cieľový adresár pre ukladanie záloh.", MsgBoxStyle.Exclamation, "DBBR")
                cmdDirDest.Focus()
                Exit Sub
            End If
            If eDirTempLocal.Text = "" Then
                MsgBox("Nezadaný adresár na lokálnom disku pre dočasné ukladanie záloh.", MsgBoxStyle.Exclamation, "DBBR")
                cmdDirTempLocal.Focus()
                Exit Sub
            End If
            gTempDir = eDirTempLocal.Text
            gDir = eDirDest.Text
        End If
        ' Stored as the text of the list index, for example "2" for the third item, which Init
        ' assigns back to SelectedIndex.
        gDeleteBakFilesTempDir = CStr(cboDeleteDest.SelectedIndex)

        ' Only gDir passes through DoplnLomitko; gTempDir is saved exactly as picked.
        gDir = DoplnLomitko(gDir)
        If chkZip.Checked Then
            gZip = "1"
        Else
            gZip = "0"
        End If

        ' Lets pending paint messages run before the wait cursor appears for the encryption and
        ' the file write.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Dim gPwdResult As String
        gPwdResult = gPwd

        ' The key is ck1 joined to ck2. Only the copy passed to the XML writer is encrypted, so
        ' gPwd itself stays plain text in memory.
        Dim t As Crypto = New Crypto(ck1 & ck2)
        gPwdResult = t.StringEncrypt(gPwdResult)

        WriteXMLSettingsDB(gSuborXML, gDir, gUser, gPwdResult, gAutentif, gTempDir, gDeleteBakFilesTempDir, gServer, gDatabase, gZip)

        MsgBox("Pre automatické zálohovanie databázy pridajte do plánovača úloh operačného systému spúšťanie aplikácie DBBR.EXE s parametrom /AUTO", MsgBoxStyle.Information)

        ' On a modally shown form, this closes the dialog and returns OK. The early Exit Sub paths
        ' above leave it open for correction.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub


    ''' <summary>
    ''' The credential group is usable only while SQL authentication is selected.
    ''' </summary>
    Private Sub opSQLAut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opSQLAut.CheckedChanged
        If opSQLAut.Checked Then
            grSQLAut.Enabled = True
        Else
            grSQLAut.Enabled = False
        End If

    End Sub

    Private Sub frmAutoConf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Activate()
    End Sub

    Private Sub cmdDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDir.Click
        Dim foldDlg As New FolderBrowserDialog
        foldDlg.ShowNewFolderButton = True
        foldDlg.RootFolder = System.Environment.SpecialFolder.MyComputer

        If foldDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eDir.Text = foldDlg.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Folder fields are not cleared on switching, but cmdPotvrd_Click reads only the fields of the
    ''' selected mode.
    ''' </summary>
    Private Sub opZalLoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZalLoc.CheckedChanged
        If opZalLoc.Checked Then
            cmdDir.Enabled = True
            cmdDirTempLocal.Enabled = False
            cmdDirDest.Enabled = False
        Else
            cmdDir.Enabled = False
            cmdDirTempLocal.Enabled = True
            cmdDirDest.Enabled = True
        End If
    End Sub

    Private Sub cmdDirTempLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirTempLocal.Click
        Dim foldDlg As New FolderBrowserDialog
        foldDlg.ShowNewFolderButton = True
        foldDlg.RootFolder = System.Environment.SpecialFolder.MyComputer

        If foldDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eDirTempLocal.Text = foldDlg.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other two pickers, RootFolder is not set here, so the dialog starts at its
    ''' default root, the desktop.
    ''' </summary>
    Private Sub cmdDirDest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirDest.Click
        Dim foldDlg As New FolderBrowserDialog
        foldDlg.ShowNewFolderButton = True

        If foldDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eDirDest.Text = foldDlg.SelectedPath
        End If
    End Sub
End Class
