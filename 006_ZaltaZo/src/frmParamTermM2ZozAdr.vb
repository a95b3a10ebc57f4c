' Shows the subfolders of the PhantomMaster folder under the application's startup path in a
' single-selection grid and hands back the chosen folder name. Init must run before the form is
' shown, because it builds the grid column, reads the folder list into mTableZoznamADR and binds
' the grid to it. Confirming copies the current row's name into ADR and closes the dialog with OK.
Option Compare Text
Option Explicit On 

Public Class frmParamTermM2ZozAdr

#Region " Declarations "

    ''' <summary>
    ''' Set on confirm to the current row's upper-cased folder name, or Nothing when no row is
    ''' current.
    ''' </summary>
    Public ADR As String

    Private mTableZoznamADR As DataTable

#End Region

#Region "Init, nastav gridy, citaj"

    Public Function Init() As Boolean
        'nastav format gridov
        Dim cs As New Collection
        NastavGrid(cs)

        gridADR.EnableMultiSelection = False

        'citaj parametre pre snímač
        ReadADR(mTableZoznamADR)

        'init gridov
        gridADR.Init(eBrowseDetailMod.modVyber, mTableZoznamADR, cs)

        Return True
    End Function

    ''' <summary>
    ''' ByRef replaces the caller's table with a new one, so any earlier list is discarded.
    ''' </summary>
    Public Sub ReadADR(ByRef tableKonf As DataTable)
        tableKonf = New DataTable

        'pridaj atributy DataTable
        tableKonf.Columns.Add("ADR", Type.GetType("System.String"))

        ' GetDirectories throws if the PhantomMaster folder is missing or unreadable; the list is
        ' then left empty.
        Try
        For Each adresar As String In System.IO.Directory.GetDirectories(Application.StartupPath & _
            "\PhantomMaster")
            Dim row As DataRow

            ' Keeps only the last path segment, e.g. "...\PhantomMaster\Term1" becomes "Term1".
            adresar = Mid(adresar, InStrRev(adresar, "\") + 1)
            'vynechaj adresare BAT a MSTR
            If adresar.ToUpper = "BAT" Then Continue For
            If adresar.ToUpper = "MSTR" Then Continue For
            row = tableKonf.NewRow
            row.Item("ADR") = adresar.ToUpper
            tableKonf.Rows.Add(row)
        Next
        Catch ex As System.IO.IOException
        Catch ex As UnauthorizedAccessException
        End Try
    End Sub

    Private Sub NastavGrid(ByRef cs As Collection)
        'ADR
        Dim ctm As New CDataGridAColumn

        ctm.MappingName = "ADR"
        ctm.HeaderText = "Konfiguračný adresár"
        ctm.Width = 50
        ctm.NullText = ""

        cs.Add(ctm)

        ctm = Nothing
    End Sub

#End Region

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        ' With no folders, the dialog warns and stays open without setting DialogResult.
        If mTableZoznamADR.Rows.Count = 0 Then
            MsgBox("Nezadaná aplikácia pre snímací terminál.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim vybranyAdr As String

        If Not gridADR.CurrentObject Is Nothing Then
            vybranyAdr = gridADR.CurrentObject.row.item("ADR")
        End If

        'ok
        Me.ADR = vybranyAdr
        ' On a modally shown form, setting DialogResult closes it.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        'cancel
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmParamTermM2ZozAdr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gridADR.SetLastColWidth()
    End Sub
End Class
