' Assigns a batch of employees to one organizational unit, taking their employee numbers from the
' "Zamestnanci" sheet of an Excel workbook. On confirm, the handler checks the file and the unit
' code, then reads the sheet through OLE DB into a DataTable and asks the user to accept the row
' count. It then checks that the required column exists and that every value is filled and short
' enough, and only then calls OpravaOrgUtvar once per row. ZakazPotvrdit locks the inputs around
' these stages and unlocks them on every exit after the lock. With Option Compare Text, plain
' string comparisons here ignore case.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmZamestnanciImportOrg
    Inherits AfrmOkZrusit
#Region "Declaration"
    ''' <summary>
    ''' Number of required columns; the column check loops from 0 to this minus one, so only napl(0)
    ''' is checked.
    ''' </summary>
    Private Const cPocetStlpcov As Integer = 1

    Private mCisM As CalriTro.ZamestnanecOp 
    ''' <summary>
    ''' Set True by the cancel handler and by a failed employee load; the confirm handler tests it
    ''' after the sheet read and after the load, and clears it before exiting.
    ''' </summary>
    Public Chyba As Boolean
#End Region

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' The dialog may return a name that does not exist, because the confirm handler checks
        ' existence itself.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' Provider setting "0" offers .xlsx files, and any other value offers .xls; only the
        ' default extension and filter change here.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        If Me.dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eSubor.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' pokracuj is set True only at the end of a fully successful import. Validation runs
    ''' completely before any employee is updated.
    ''' </summary>
    Private Sub frmZamestnanciImportOrg_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim chybaNacitania As Boolean = False

        If Not System.IO.File.Exists(eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        If Trim(eKodOrg.Text) = "" Then
            CMsgText.MessageWDS("100", lblKodOrg.Text, "", "")
            eKodOrg.TextBoxFocus()
            Exit Sub
        End If

        ' Locks the file field and the buttons while the workbook is read.
        ZakazPotvrdit(True)

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim excelfile As String
        excelfile = eSubor.Text

        Dim dt As New Data.DataTable

        Try
            Dim connStr As String = Main.GlobalLib.GetExcelImportProviderConnString(excelfile)
            ' The workbook must contain a sheet named exactly Zamestnanci; the "$" suffix
            ' addresses the whole worksheet as a table.
            Dim dataAdapter As New Data.OleDb.OleDbDataAdapter("SELECT * FROM [Zamestnanci$]", connStr)
            dataAdapter.Fill(dt)
            dataAdapter.Dispose()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            chybaNacitania = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-" & "OnPotvrditClick1"))
            chybaNacitania = True
        End Try

        ' A cancel press or a read failure both end here, so the user can pick another file and
        ' confirm again.
        If Chyba OrElse chybaNacitania Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' The loop only counts rows, so pocByDt equals dt.Rows.Count.
        Dim pocByDt As Integer = 0

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            pocByDt = pocByDt + 1
        Next

        If pocByDt = 0 Then
            CMsgText.MessageWDS("166", "", "", "")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' Message 162 shows the row count and asks the user to confirm; answering No aborts before
        ' any check or write.
        If CMsgText.MessageWDS("162", pocByDt, "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()

        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = pocByDt
        prbPriebeh.Value = 0

        chybaNacitania = False

        Dim iter As Integer

        Dim napl() As String
        Dim maxDlzka() As Integer
        Dim ok As Boolean
        Dim j As Integer

        iter = 1

        ReDim napl(1)
        ReDim maxDlzka(1)

        ' OSOBNE_CISLO is the only required column, and its values may be at most 15 characters.
        napl(0) = "OSOBNE_CISLO" 'číslo pracovníka
        maxDlzka(0) = 15

        For iter = 0 To cPocetStlpcov - 1
            ok = False
            For Each col As DataColumn In dt.Columns
                ' Both names are uppercased, so a header like osobne_cislo is also accepted.
                If col.ToString.ToUpper = napl(iter).ToUpper Then
                    ok = True
                End If
            Next
            If Not ok Then
                CMsgText.MessageWDS("168", napl(iter), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next
        ' iter is a 1-based row counter that drives the progress bar. Errors report it as iter +
        ' 1, so the first data row (i = 0) is reported as row 2.
        iter = 1

        mCisM = New CalriTro.ZamestnanecOp

        With mCisM
            .TableName = "dsZamestnanec"
            ' The employee table must load before any update; a failure sets Chyba and aborts the
            ' import.
            .Init(Main.GlobalLib.DBConnection, False, "", "", False)
            Dim dt1 As DataTable

            Try
                .LoadData()
                dt1 = .cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                Chyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-" & "KontrOrg"))
                Chyba = True
            End Try
        End With

        If Chyba Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        Dim row As Data.DataRow
        ' This validation pass stops at the first bad row, so a single invalid value prevents
        ' every write.
        For i = 0 To pocByDt - 1
            row = dt.Rows(i)
            prbPriebeh.Value = iter

            With row
                For j = 0 To 0
                    If j = 0 Then
                        ' Appending "" turns a DBNull cell into an empty string so Trim does not
                        ' fail on it.
                        If Trim(row(napl(j)) & "") = "" Then
                            CMsgText.MessageWDS("167", napl(j), iter + 1, "")
                            chybaNacitania = True
                            Exit For
                        End If
                    End If
                Next
                If chybaNacitania Then
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Exit Sub
                End If
            End With

            With row
                For j = 0 To 0
                    If j <> 6 Then
                        ' A 16-character number fails this check against the limit of 15.
                        If Len(Trim(row(napl(j)) & "")) > maxDlzka(j) Then
                            CMsgText.MessageWDS("169", napl(j), iter + 1, "")
                            chybaNacitania = True
                            Exit For
                        End If
                    End If
                Next
                If chybaNacitania Then
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Exit Sub
                End If
            End With

            iter = iter + 1
        Next

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        Dim zamestn As CalriTro.Zamestnanec
        ' In the write pass, a failing row shows its error and sets chybaNacitania but the loop
        ' goes on, so later rows are still updated.
        For i = 0 To pocByDt - 1
            row = dt.Rows(i)
            prbPriebeh.Value = i + 1

            If zamestn Is Nothing Then zamestn = New CalriTro.Zamestnanec

            Try
                ' Passes the trimmed employee number and the unit code entered in eKodOrg.
                mCisM.OpravaOrgUtvar(Trim(row(napl(0))), Trim(eKodOrg.tbText))
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                chybaNacitania = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-" & "OnPotvrditClick4"))
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                chybaNacitania = True
            End Try

            zamestn = Nothing
        Next

        ' Any write error keeps the dialog from reporting success, even though some rows may
        ' already be updated.
        If chybaNacitania Then
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ' Message 171 confirms completion, and pokracuj = True lets the base form proceed.
        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True

        Chyba = False

    End Sub

    Private Sub frmZamestnanciImportOrg_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = True
    End Sub

#Region "Private procedures"
    ''' <summary>
    ''' True disables the file field, the browse button, OK and Cancel. False enables them again and
    ''' clears the status label and the progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not zakaz
        cmdFileOpen.Enabled = Not zakaz

        ButtonOK.Enabled = Not zakaz
        ButtonZrusit.Enabled = Not zakaz

        If Not zakaz Then
            lblStav.Text = ""
            lblStav.Refresh()
            prbPriebeh.Value = 0
        End If

    End Sub

    ''' <summary>
    ''' Calls CreateCisObj on CisOp by late binding. On success it stores the result in NewObj and
    ''' returns True; on any exception it shows the error and returns False, leaving NewObj
    ''' unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-" & "FrmCreateCisObj"))
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Looks up the typed code among KodOrg values of the organizational structure through
    ''' VyberZCiselnika, which can also open a picker. It then copies the resolved caption and code
    ''' back into popis and text.
    ''' </summary>
    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        Dim filter As String
        filter = "KodOrg = '" & text & "'"
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodOrg,
              "CalriTro.OrgStruktOp",
              "WDSForm.frmOrgStrukt",
               "dsOrgStrukt",
               filter,
               "KodOrg",
               "NazovOrg",
               "",
               "",
               "KodOrg",
               text,
               "",
               True,
               False,
               False,
               Nothing,
               "",
               True,
               False,
               "",
               "")
        popis = eKodOrg.Caption
        text = eKodOrg.tbText
    End Sub
End Class
