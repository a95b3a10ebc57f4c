Option Compare Text

Imports ControlLib
Imports CalriTro

''' <summary>
''' Check of duplicate card assignment (frmZamestnanci > Možnosti): lists the employees whose
''' card number (CisloKartyZam) another employee also holds, ordered by card.
''' </summary>
Public Class frmZamestnanciKontrDuplKariet
    Inherits AfrmOkZrusit

    Private mTableDupl As New DataTable
    Private gridDupl As New netBrowseDet With {.GridOnly = True}

    Public Function Init() As Boolean
        Dim zam As New ZamestnanecOp
        Try
            zam.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            zam.LoadData()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        End Try
        For Each c In New String() {"CisloKartyZam", "OsCislo", "Priezvisko", "Meno"}
            mTableDupl.Columns.Add(c, GetType(String))
        Next
        Dim karty As New SortedDictionary(Of String, List(Of DataRow))
        For Each r As DataRow In zam.cisDataTable.Rows
            Dim k As String = Trim(r("CisloKartyZam") & "")
            If k = "" Then Continue For
            If Not karty.ContainsKey(k) Then karty(k) = New List(Of DataRow)
            karty(k).Add(r)
        Next
        For Each kv In karty
            If kv.Value.Count < 2 Then Continue For
            For Each r In kv.Value
                mTableDupl.Rows.Add(kv.Key, r("OsCislo") & "", r("Priezvisko") & "", r("Meno") & "")
            Next
        Next
        Me.Text = Main.GlobalLib.PrelozTextSlovnik("Kontrola duplicitného priradenia prístupových kariet")
        Me.ClientSize = New Size(620, 380)
        Me.StartPosition = FormStartPosition.CenterParent
        ResizeControls()
        gridDupl.SetBounds(8, 8, cmdPotvrd.Left - 24, Me.ClientSize.Height - 16)
        Me.Controls.Add(gridDupl)
        Dim colstyles As New Collection
        For Each c In New String()() {New String() {"CisloKartyZam", "Číslo karty", "110"}, New String() {"OsCislo", "Os. číslo", "80"}, New String() {"Priezvisko", "Priezvisko", "150"}, New String() {"Meno", "Meno", "2"}}
            colstyles.Add(New CDataGridAColumn With {.MappingName = c(0), .HeaderText = Main.GlobalLib.PrelozTextSlovnik(c(1)), .Width = CInt(c(2)), .NullText = ""})
        Next
        gridDupl.Init(eBrowseDetailMod.modZobraz, mTableDupl, colstyles)
        gridDupl.SetLastColWidth()
        If mTableDupl.Rows.Count = 0 Then MsgBox(Main.GlobalLib.PrelozTextSlovnik("Žiadna karta nie je priradená viacerým zamestnancom."), MsgBoxStyle.Information)
        Return True
    End Function

End Class
