' Menu and grid handlers for the employee form. Import and removal actions open a modal dialog and
' then reload the data. The card-number export writes the filtered employee query to a text file,
' one value per line. The merge action starts a transaction and locks the selected employee's row
' before its dialog opens, then commits or rolls back depending on how that dialog closes.
Imports System.IO
Imports System.Text
Imports CalriTro
Imports Main
Imports Main.GlobalLib
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO.File
Imports SelvelioCalc
Imports System.Data.OleDb
Imports System.DirectoryServices.Protocols

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form
    Public Delegate Sub OnVybranyZaznamEventHandler()


    ''' <summary>
    ''' Opens the import dialog modally. The data is reloaded and the grid moves to its first row
    ''' only when the dialog's Chyba flag is False afterwards. The dialog is disposed in both cases.
    ''' </summary>
    Private Sub mnuImportLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuImportLogin.Click
        Dim frm As frmZamestnanciImportLogin
        frm = New frmZamestnanciImportLogin
        frm.ShowDialog(Me)
        If frm.Chyba = False Then
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same show, check Chyba, refresh and dispose sequence as the login import.
    ''' </summary>
    Private Sub mnuImportSkupOsCislo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuImportSkupOsCislo2.Click
        Dim frm As frmZamestnanciImportSkupOc2
        frm = New frmZamestnanciImportSkupOc2
        frm.ShowDialog(Me)
        If frm.Chyba = False Then
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same show, check Chyba, refresh and dispose sequence as the login import.
    ''' </summary>
    Private Sub mnuImportOrgOsCislo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuImportOrgOsCislo2.Click
        Dim frm As frmZamestnanciImportOrgOc2
        frm = New frmZamestnanciImportOrgOc2
        frm.ShowDialog(Me)
        If frm.Chyba = False Then
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
        frm.Dispose()
    End Sub

    Private Sub mnuExportKarty2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuExportKarty2.Click

        Dim saveFD As New SaveFileDialog()
        saveFD.OverwritePrompt = True
        saveFD.Title = "Uložiť ako"
        saveFD.DefaultExt = "txt"
        saveFD.FileName = "CisloKarty2.txt"
        saveFD.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"

        If saveFD.ShowDialog(Me) = DialogResult.OK Then
            Dim gFile As String = saveFD.FileName
            ' The writer below opens the file in append mode, so an existing file is deleted
            ' first; otherwise new lines would be added after the old content. If the delete
            ' fails, message 262 is shown and the export stops.
            If Exists(gFile) Then
                Try
                    Kill(gFile)
                Catch ex As Exception
                    MessageWDS("262", ex.Message, "", "")
                    Exit Sub
                End Try
            End If
            Try
                Dim mCisM As New ZamestnanecOp
                mCisM.Init(GlobalLib.DBConnection, False, "", "", False)
                mCisM.Nastavenia = GlobalLib.Nastavenia
                mCisM.TableName = "dsZamestnanec"
                mCisM.OrderString = "dsZamestnanec.Priezvisko ASC"
                ' Both empty and NULL card numbers are excluded, so every written line holds a
                ' value. Rows come out in surname order.
                Dim strPred = "(dsZamestnanec.CisloKarty2 <> '' AND " & _
                                " dsZamestnanec.CisloKarty2 IS NOT NULL)"
                mCisM.WhereString = strPred
                mCisM.LoadData()
                ' With no matching rows, no file is created and no confirmation is shown.
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    ' Encoding.Default writes in the system's ANSI code page rather than UTF-8.
                    Using dpWrite As New StreamWriter(gFile, True, System.Text.Encoding.Default)
                    Dim row As DataRow
                    Dim zam As Zamestnanec
                    For Each row In mCisM.cisDataTable.Rows
                        zam = New Zamestnanec
                        ' Each row is turned into an employee object through CreateCisObj, and
                        ' only its second card number is written.
                        zam = CType(mCisM.CreateCisObj(row), Zamestnanec)
                        dpWrite.WriteLine(zam.CisloKarty2)
                    Next
                    dpWrite.Close()
                    End Using
                    MsgBox("Export ukončený.", MsgBoxStyle.Information)
                End If
            Catch ex As Exception
                MsgBox("Pri exporte došlo k chybe: " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If

    End Sub

    Private Sub mnuExportPlatnych_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuExportPlatnych.Click
    End Sub

    Private Sub mnuExpZoznamCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuExpZoznamCSV.Click
        ' Exports the form's current table as CSV. ZobrazStlpce and NazovStlpca are passed as the
        ' callbacks that choose columns and their headers.
        ExportTableToXLS(Me, "Zamestnanci", mTableM, 0, 0, AddressOf ZobrazStlpce, AddressOf NazovStlpca, _
            Nothing, CGlobalFrm.TypExcel.csv, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, _
            "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub mnuOdstrPrerNarok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOdstrPrerNarok.Click
        ' When DB_RozsUzav is off, the menu item does nothing. Otherwise the browse is refreshed
        ' after the dialog closes, whatever its result.
        If GlobalLib.Nastavenia.DB_RozsUzav = True Then
            Dim frm As frmZamestnanciOdstrPrerNarok
            frm = New frmZamestnanciOdstrPrerNarok
            frm.ShowDialog(Me)
            frm.Dispose()
            OnObnovitNetBrowseDet()
        End If
    End Sub


    Private Sub mnuZlucZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuZlucZam.Click
        ' With an empty list there is no current employee to merge.
        If CType(mCisM, CBaseClass).cisDataTable.Rows.Count = 0 Then Exit Sub

        Dim zam As Zamestnanec
        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, zam, mCisM) Then Exit Sub

        ' Stops unless the user may insert or edit the record with this OsCislo.
        If PristupPravaVlozenieOprava(zam.OsCislo, False) = False Then Exit Sub

        Cursor.Current = Cursors.WaitCursor


        Dim fail As Boolean
        ' The row lock is taken inside the transaction so it is held while the merge dialog is
        ' open. Apostrophes are doubled to keep the SQL literal valid, for example O'Neil becomes
        ' O''Neil. A lock count of zero or less counts as failure.
        If FrmTransBegin() = True Then
            If FrmLockRecordCount("dsZamestnanec", "OsCislo='" & Strings.Replace(zam.OsCislo, "'", "''") & "'") <= 0 Then fail = True
        Else
            fail = True
        End If

        ' Rollback also runs when the transaction could not be started.
        If fail Then
            FrmTransRollBack()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim frm As frmZamestnanciZluc = New frmZamestnanciZluc
        frm.Zam = zam

        frm.Init()

        ' OK commits the merge, reloads the data and selects the row matching the dialog's trimmed
        ' NoveCislo. Any other result rolls back, which discards the changes and releases the
        ' lock.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If FrmTransCommit() = False Then
                FrmTransRollBack()
                Exit Sub
            End If
            MyCisAndControlRefresh()
            If Not zam Is Nothing Then
                netBrowseDetail1.FindRow(0, Trim(frm.NoveCislo), 0)
            Else
                netBrowseDetail1.SetGridPosition(0)
            End If
        Else
            FrmTransRollBack()
        End If

        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub gridZamPripl_OnOdstranit(ByRef obj As Object) Handles gridZamPripl.OnOdstranit
    End Sub

    Private Sub gridZamPripl_OnOpravit(ByRef obj As Object) Handles gridZamPripl.OnOpravit
    End Sub

    Private Sub mnuImportEmul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportEmul.Click
        Dim frm As frmZamestnanciImportEmul
        frm = New frmZamestnanciImportEmul
        frm.ShowDialog(Me)
        If frm.Chyba = False Then
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' A letter typed in the grid is moved into the search box. The caret is placed after the text
    ''' so further typing continues the search string. Any exception here is ignored.
    ''' </summary>
    Private Sub netBrowseDetail1_OnKeyPressAZ(ByRef znak As String) Handles _
        netBrowseDetail1.OnKeyPressAZ
        Try
            eHladaj.Text = znak

            eHladaj.Focus()
            eHladaj.SelectionStart = Len(eHladaj.Text)
            eHladaj.SelectionLength = 0
        Catch ex As Exception
        End Try
    End Sub

End Class
