''' <summary>
''' Shows the PriezMeno values of TableShow as a read-only grid of labels, three per row, inside
''' pnlZam. On load, pnlMain fills the screen working area, leaving room for cmdClose above and
''' below. pnlZam is then sized to the number of label rows needed. TableShow must be set before the
''' form loads.
''' </summary>
Public Class frmInfoPanel6zam
    Public TableShow As DataTable
    Private Sub frmInfoPanel6zam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lWindow As Rectangle = Screen.AllScreens(0).WorkingArea
        pnlMain.Top = cmdClose.Height + 10
        pnlMain.Left = 20
        pnlMain.Width = lWindow.Width - 40
        pnlMain.Height = lWindow.Height - 2 * (cmdClose.Height + 10)

        pnlZam.Width = pnlMain.Width - 40

        Me.BackColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpoz)
        Me.cmdClose.ForeColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis)

        'priprav pocet zaznamov na zobrazenie os. datov
        Dim vPocetTableZaz As Integer
        Dim vPocetZN As Integer
        Dim vPocetStlpcov As Integer = 3
        Dim vVyskaLabel As Integer = 40
        Dim vVyskaMedzery As Integer = 20
        Dim vSirkaZn As Integer
        ' TableShow must not be Nothing here. An empty table gives zero label rows, and no labels
        ' are created.
        vPocetTableZaz = TableShow.Rows.Count
        vSirkaZn = pnlZam.Width \ vPocetStlpcov

        ' Ceiling division. For 7 records, 7\3=2 is less than 2.33, so 3 rows are used and pnlZam
        ' is (40+20)*3=180 high.
        If vPocetTableZaz \ vPocetStlpcov < vPocetTableZaz / vPocetStlpcov Then
            vPocetZN = vPocetTableZaz \ vPocetStlpcov + 1
        Else
            vPocetZN = vPocetTableZaz \ vPocetStlpcov
        End If
        pnlZam.Height = (vVyskaLabel + vVyskaMedzery) * vPocetZN

        Dim lLabel As Label

        Dim vIndex As Integer
        Dim vStlpec As Integer
        Dim vPoradi As Integer
        ' Fills the grid row by row: record vPoradi goes to row vPoradi\3 and column vPoradi mod
        ' 3.
        For vIndex = 0 To vPocetZN - 1
            For vStlpec = 0 To vPocetStlpcov - 1
                lLabel = New Label
                lLabel.Font = New Font("Arial", 20, FontStyle.Bold)
                lLabel.Size = New Size(vSirkaZn, vVyskaLabel)
                lLabel.BackColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpoz)
                lLabel.ForeColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis)
                lLabel.Location = New Point(vStlpec * vSirkaZn, vIndex * (vVyskaMedzery + vVyskaLabel))
                lLabel.Name = "xxx" & vPoradi
                lLabel.TextAlign = ContentAlignment.MiddleLeft
                lLabel.Text = TableShow.Rows(vPoradi).Item("PriezMeno")
                pnlZam.Controls.Add(lLabel)
                vPoradi += 1
                ' Stops the last row after the final record, so a partial row gets no empty
                ' labels. The ceiling row count makes that row the last one.
                If vPoradi = vPocetTableZaz Then
                    Exit For
                End If
            Next vStlpec
        Next vIndex
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
