' Lets the user pick the application (PEP) for a scanning terminal, either from a grid of the
' folder names under Phantom in the startup directory or by typing or browsing for one. Init must
' run before the form is shown: it fills mTableZoznamPEP through ReadPEP, binds it to gridPep and
' picks the starting mode. The two option buttons switch which input is enabled, and the confirm
' button reads only from the active one. On confirm the chosen name goes into PEP and DialogResult
' becomes OK, so the caller reads PEP after the dialog closes.
Option Compare Text
Option Explicit On 

Imports System.IO
Imports WinSCP
Imports System.data.oledb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.compatibility.VB6


Public Class frmParamTermT2ZozPep
    Inherits System.Windows.Forms.Form
    Public PEP As String
    ''' <summary>
    ''' One uppercase folder name per row, rebuilt by ReadPEP; confirm checks its row count before
    ''' using the grid selection.
    ''' </summary>
    Dim mTableZoznamPEP As DataTable

    Public Function Init() As Boolean

        Dim Cols As New Collection
        NastavGrid(Cols)

        gridPep.EnableMultiSelection = False
        ReadPEP(mTableZoznamPEP)
        gridPep.Init(EBrowseDetailMod.modVyber, mTableZoznamPEP, Cols)

        ' An empty list starts the form in manual entry mode.
        If mTableZoznamPEP.Rows.Count > 0 Then
            opNajdene.Checked = True
        Else
            opVyberPep.Checked = True
            ' Called directly so the grid is disabled and the text box and browse button are
            ' enabled even when opNajdene's checked state did not change.
            opNajdene_CheckedChanged(opNajdene, EventArgs.Empty)
        End If

        Return True

    End Function

    ''' <summary>
    ''' ByRef because a new table is created and handed back to the caller.
    ''' </summary>
    Sub ReadPEP(ByRef tableKonf As DataTable)
        Dim fi As String
        Dim StrNode As String
        Dim NewRow As DataRow

        tableKonf = New DataTable
        tableKonf.Columns.Add("PEP", GetType(System.String))

        ' citanie z adresara Phantom
        For Each fi In Directory.GetDirectories(Application.StartupPath & "\Phantom")

            StrNode = fi
            ' Keeps the text after the last backslash, so "...\Phantom\abc" gives "abc".
            StrNode = Mid(StrNode, InStrRev(StrNode, "\", , CompareMethod.Text) + 1)

            ' tieto preskakujem ........
            If StrNode.ToUpper = "BAT" Or StrNode.ToUpper = "TPRX" Then Continue For

            NewRow = tableKonf.NewRow
            NewRow.Item("PEP") = StrNode.ToUpper
            tableKonf.Rows.Add(NewRow)

        Next


    End Sub

    Private Sub NastavGrid(ByRef cs As Collection)

        Dim C As CDataGridAColumn

        C = New CDataGridAColumn
        C.MappingName = "PEP"
        C.HeaderText = "Aplikácia"
        C.Width = 50
        C.NullText = ""
        cs.Add(C)
        C = Nothing

    End Sub

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click

        Dim PEPE As String


        If opNajdene.Checked Then

            If mTableZoznamPEP.Rows.Count = 0 Then
                MsgBox("Nezadaná aplikácia pre snímací terminál.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            If Not gridPep.CurrentObject Is Nothing Then
                ' DataRow column lookup ignores case, so "pep" finds the "PEP" column.
                PEPE = gridPep.CurrentObject.row.item("pep")
            Else
                MsgBox("Nezadaná aplikácia pre snímací terminál.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

        Else

            If Trim(ePEP.Text) = "" Then
                MsgBox("Nezadaná aplikácia pre snímací terminál.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            PEPE = Trim(ePEP.Text)

        End If

        ' PEP changes only on a valid confirm; Cancel leaves it as it was.
        PEP = PEPE
        DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmParamTermT2ZozPep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gridPep.SetLastColWidth()

    End Sub

    Private Sub cmdVyberPEP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVyberPEP.Click

        Dim oFolder As FolderBrowserDialog
        oFolder = New FolderBrowserDialog()

        oFolder.Description = ""
        oFolder.ShowNewFolderButton = False
        oFolder.SelectedPath = Application.StartupPath & "\Phantom\"

        If (oFolder.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then

            ePEP.Text = Main.VratAdresarCesty(oFolder.SelectedPath)

        End If

        oFolder.Dispose()
        oFolder = Nothing

    End Sub

    ''' <summary>
    ''' Bold type marks the active mode, and only that mode's controls accept input.
    ''' </summary>
    Private Sub opNajdene_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opNajdene.CheckedChanged

        If opNajdene.Checked Then
            opNajdene.Font = New Font(opNajdene.Font, FontStyle.Bold)
            opVyberPep.Font = New Font(opVyberPep.Font, FontStyle.Regular)
            gridPep.Enabled = True
            ePEP.Enabled = False
            ePEP.ReadOnly = True
            cmdVyberPEP.Enabled = False
        Else
            opNajdene.Font = New Font(opNajdene.Font, FontStyle.Regular)
            opVyberPep.Font = New Font(opVyberPep.Font, FontStyle.Bold)
            gridPep.Enabled = False
            ePEP.Enabled = True
            ePEP.ReadOnly = False
            cmdVyberPEP.Enabled = True
        End If


    End Sub
End Class
