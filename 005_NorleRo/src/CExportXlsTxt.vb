' Exports a DataTable to Excel by late-bound COM automation, or to a semicolon CSV file or a
' pipe-separated text file, and fills Excel form templates. Each Excel export creates the
' application, switches the thread culture to en-US when the ExcelEn setting is "1", and opens a
' new workbook or a template. It then writes headers and then data through caller delegates,
' saves, quits only when ShowExcel is False, and restores the culture; on failure it quits Excel,
' restores the culture and rethrows. NacitajExcelProcess before an export and UkoncExcelProcess
' after it work as a pair to end stray Excel processes. Option Compare Text makes the = and <>
' string tests case-insensitive.
Option Compare Text

Imports ControlLib

''' <summary>
''' Holds only Shared members, so it is used without an instance. The Excel exports work on Object
''' references, so every Excel member name is resolved at run time, and a wrong one fails only when
''' that statement runs.
''' </summary>
Public Class CExportXlsTxt

    ''' <summary>
    ''' Visibility callback: the callee leaves Zobrazit True to export column Col, or sets it False
    ''' to hide it. Exports reset Zobrazit to True before each call and ask again for every row, so
    ''' the answer must depend only on the column name, or data would shift against the headers.
    ''' None of the calls here use the returned String.
    ''' </summary>
    Public Delegate Function ColVisibleDelegate(ByRef Col As String, ByRef Zobrazit As Boolean) As String
    ''' <summary>
    ''' Header callback: receives the column name in OldS and must put the header text into NewS.
    ''' The caller's buffer is not cleared between columns, so a callee that leaves NewS unset
    ''' repeats the previous column's header.
    ''' </summary>
    Public Delegate Function ColNameDelegate(ByRef OldS As String, ByRef NewS As String) As String
    ''' <summary>
    ''' Second-header-row callback with the same contract. When it is passed, the Format exports
    ''' write its NewS into the row below the headers and move every data row down by one.
    ''' </summary>
    Public Delegate Function ColName2rowDelegate(ByRef OldS As String, ByRef NewS As String) As String
    ''' <summary>
    ''' Width callback: sets Sirka for ColName. The caller's width variable carries over between
    ''' columns and starts at 0, so an unset Sirka reuses the previous column's width, or 0 for the
    ''' first column.
    ''' </summary>
    Public Delegate Function ColWidthDelegate(ByRef ColName As String, ByRef Sirka As Integer) As String
    ''' <summary>
    ''' Value callback: OldS is the cell converted with CStr, and NewS receives what goes into the
    ''' cell. It is called only for non-DBNull cells, so nulls never reach it. Callers pass a String
    ''' variable for NewS, so the written value is text.
    ''' </summary>
    Public Delegate Function DataFormatterDelegate(ByRef ColName As String, ByRef OldS As String, ByRef NewS As Object) As String
    ''' <summary>
    ''' Called with the column name, the raw cell value and a ColFormat created new for that call.
    ''' </summary>
    Public Delegate Function ColFormatDelegate(ByRef ColName As String, ByRef CellValue As Object, ByRef F As ColFormat) As String
    ''' <summary>
    ''' Called like ColFormatDelegate but with a new CellFormat. Only ToXLS invokes it, once for
    ''' each column of each row.
    ''' </summary>
    Public Delegate Function CellFormatDelegate(ByRef ColName As String, ByRef CellValue As Object, ByRef F As CellFormat) As String
    ''' <summary>
    ''' Cell-comment callback: IdentStlpca is the column name, IdentRiadku the row's OsCislo value,
    ''' and poznamka receives the comment text; an empty string adds no comment. The caller's buffer
    ''' is kept between cells, so the callee must set poznamka every time, or the previous comment
    ''' is added again. Any table exported with this delegate needs an OsCislo column, or the row
    ''' lookup throws.
    ''' </summary>
    Public Delegate Function PoznamkyDelegate(ByRef IdentStlpca As String, ByRef IdentRiadku As String, ByRef poznamka As String) As String

    ''' <summary>
    ''' Starts Excel by its COM ProgID. Any failure, such as Excel not being registered, becomes
    ''' Nothing, and each public export checks for Nothing and throws its own message instead.
    ''' </summary>
    Private Shared Function CreateExcelObject() As Object
        Try
            CreateExcelObject = CreateObject("Excel.Application")
        Catch ex As Exception
            CreateExcelObject = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Replaces t with a new empty table that has the four String columns the address-table
    ''' parameters read. Range is a cell reference passed to Worksheet.Range and Hodnota is the
    ''' value written there. AkNieJe "1" makes ToXLS write only when the value is not already on the
    ''' sheet. Because t is ByRef, the caller's variable points to the new table afterwards.
    ''' </summary>
    Public Shared Sub VytvorTableAdresnychUdajov(ByRef t As Data.DataTable)
        t = Nothing
        t = New Data.DataTable
        t.Columns.Add(New DataColumn("Range", GetType(String)))
        t.Columns.Add(New DataColumn("Find", GetType(String)))
        t.Columns.Add(New DataColumn("Hodnota", GetType(String)))
        t.Columns.Add(New DataColumn("AkNieJe", GetType(String)))
    End Sub
    ''' <summary>
    ''' Exports t to the first sheet of a new workbook, or of Template, and saves it as filename.
    ''' Headers go to row 1+OffsetY and data start at row 2+OffsetY, both from column 1+OffsetX. All
    ''' data cells are gathered into a string array and written with one range assignment, then a
    ''' second pass over the rows adds cell comments. With a template, headers are written only when
    ''' PouziCaptionPreNazvyStlpcov is True, and the template keeps its own widths and fonts.
    ''' </summary>
    Public Shared Sub ToXLS(ByVal t As Data.DataTable, ByVal filename As String, Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0, _
                            Optional ByVal ColVisFormatter As ColVisibleDelegate = Nothing, _
                            Optional ByVal ColNameFormatter As ColNameDelegate = Nothing, _
                            Optional ByVal DataFormatter As DataFormatterDelegate = Nothing, _
                            Optional ByVal ColWidth As ColWidthDelegate = Nothing, _
                            Optional ByVal SheetName As String = "", _
                            Optional ByVal ShowExcel As Boolean = True, _
                            Optional ByVal PoznamkyDelegate As PoznamkyDelegate = Nothing, _
                            Optional ByVal ColumnFormat As ColFormatDelegate = Nothing, _
                            Optional ByVal CellFormat As CellFormatDelegate = Nothing, _
                            Optional ByVal TableAdresnychUdajov As Data.DataTable = Nothing, _
                            Optional ByVal Template As String = "", _
                            Optional ByVal PouziCaptionPreNazvyStlpcov As Boolean = False)


        Dim TempCis As System.Globalization.CultureInfo

        ' The thread culture is saved before anything else, so both the success path and the catch
        ' block can put it back after the en-US switch below.
        TempCis = System.Threading.Thread.CurrentThread.CurrentCulture


        Dim mExcel As Object
        mExcel = CExportXlsTxt.CreateExcelObject

        ' Without Excel the export stops here with a Slovak message, before any workbook exists,
        ' so there is nothing to clean up.
        If mExcel Is Nothing Then
            Throw New Exception("Nie je možný export do formátu MS Excel. Aplikácia MS Excel nie je nainštalovaná.")
        End If

        Dim bInvariant As Boolean
        Dim mWork, mSheet As Object
        Try
            ' Excel is shown at once, so the user sees the sheet fill; when ShowExcel is False it
            ' is still quit at the end.
            mExcel.Visible = True


            ' With ExcelEn "1" the thread culture becomes en-US for the rest of the export, which
            ' changes how CStr, CDec and the implicit string conversions below format and parse
            ' numbers and dates. bInvariant records that this call made the switch, and only then
            ' is the saved culture restored.
            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                bInvariant = True
            End If

            ' An empty Template starts a new workbook. Otherwise the template is opened, and since
            ' the only save is the SaveAs to filename at the end, the template file itself is not
            ' written.
            If Template = "" Then
                mWork = mExcel.Workbooks.Add
                mSheet = mWork.Worksheets(1)
            Else
                ' SprDirSablonyExcel is joined to Template by plain concatenation, so the setting
                ' has to end with a path separator: "D:\Sablony\" and "vykaz.xlsx" give
                ' "D:\Sablony\vykaz.xlsx". When the setting is empty, the SablonyExportExcel
                ' folder next to the executable is used.
                If Main.GlobalLib.Nastavenia.SprDirSablonyExcel <> "" Then
                    mWork = mExcel.Workbooks.Open(Main.GlobalLib.Nastavenia.SprDirSablonyExcel & Template)
                Else
                    mWork = mExcel.Workbooks.Open(System.Windows.Forms.Application.StartupPath & "\SablonyExportExcel\" & Template)
                End If
                mSheet = mWork.Worksheets(1)
            End If

            ' The rename happens before any data are written, so a sheet name Excel rejects fails
            ' early and lands in the catch block.
            If SheetName <> "" Then
                mSheet.name = SheetName
            End If

            Dim iPocetStlpcov As Integer
            iPocetStlpcov = 0

            Dim i, j As Integer
            Dim s As String
            Dim sHodnota As String
            Dim sPoznamka As String
            Dim zobrazit As Boolean
            Dim width As Integer
            ' Header pass. iPocetStlpcov counts only visible columns, so hidden columns leave no
            ' gap: with columns A, B and C and B hidden, A goes to sheet column 1+OffsetX and C to
            ' 2+OffsetX.
            For j = 0 To t.Columns.Count - 1
                zobrazit = True
                If Not ColVisFormatter Is Nothing Then
                    ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                End If
                If zobrazit Then
                    ' Without a template, the header is the formatter's text or else the column
                    ' name, set in bold.
                    If Template = "" Then
                        If Not ColNameFormatter Is Nothing Then
                            ColNameFormatter.Invoke(t.Columns(j).ColumnName, s)
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + 1 + OffsetX).Value = s
                        Else
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + 1 + OffsetX).Value = t.Columns(j).ColumnName
                        End If
                        ' A failing Font call on the header cell is swallowed, so formatting
                        ' cannot abort the export; the value is already written by then.
                        Try
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + 1 + OffsetX).Font.Bold = True
                        Catch ex As Exception
                        End Try
                    Else
                        ' With a template, ColNameFormatter is not used. The caption is written
                        ' only on request; otherwise the template's own header row stays as it is.
                        If PouziCaptionPreNazvyStlpcov Then
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + 1 + OffsetX).Value = t.Columns(j).Caption
                        End If

                    End If
                    ' Widths and fonts are applied only to new workbooks; a column gets width 15
                    ' when no ColWidth delegate is given.
                    If Template = "" Then
                        If Not ColWidth Is Nothing Then
                            ColWidth.Invoke(t.Columns(j).ColumnName, width)
                            mSheet.columns(iPocetStlpcov + 1).ColumnWidth = width
                        Else
                            mSheet.columns(iPocetStlpcov + 1).ColumnWidth = 15
                        End If

                        If Main.GlobalLib.Nastavenia.ExcelFontN = "AN" Then
                            If Not Main.GlobalLib.JeFontNaPC("Arial Narrow") Then
                                mSheet.columns(iPocetStlpcov + 1).font.name = "Arial Narrow"
                            End If
                        End If

                        ' ExcelFontV becomes the column font size only when it is numeric; a
                        ' non-numeric setting is ignored instead of failing in CInt.
                        If Main.GlobalLib.Nastavenia.ExcelFontV <> "" Then
                            If IsNumeric(Main.GlobalLib.Nastavenia.ExcelFontV) Then
                                mSheet.columns(iPocetStlpcov + 1).font.size = CInt(Main.GlobalLib.Nastavenia.ExcelFontV)
                            End If
                        End If
                    End If


                    ' Only visible columns advance the counter, which keeps header positions in
                    ' step with the data pass, since that pass makes the same visibility checks.
                    iPocetStlpcov += 1
                End If
            Next

            '---
            If t.Rows.Count > 0 Then
                ' One string array holds all data cells. It is sized to every column of t, and
                ' visible values are packed from the left, so with hidden columns the rightmost
                ' entries stay Nothing. For example, 3 rows and 5 columns with 2 hidden give a 3
                ' by 5 array whose last two columns are empty.
                Dim os(t.Rows.Count - 1, t.Columns.Count - 1) As String
                For i = 0 To t.Rows.Count - 1
                    iPocetStlpcov = 0

                    For j = 0 To t.Columns.Count - 1
                        zobrazit = True
                        If Not ColVisFormatter Is Nothing Then
                            ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                        End If
                        If zobrazit Then
                            ' DBNull becomes an empty string and is never passed to DataFormatter.
                            If t.Rows(i).Item(j) IsNot DBNull.Value Then

                                If Not DataFormatter Is Nothing Then
                                    DataFormatter.Invoke(t.Columns(j).ColumnName, CStr(t.Rows(i).Item(j)), sHodnota)
                                    os(i, iPocetStlpcov) = sHodnota
                                Else
                                    ' Without a formatter, the value is converted to String
                                    ' implicitly under the current thread culture, so numbers and
                                    ' dates enter the array as text in that culture's format.
                                    os(i, iPocetStlpcov) = t.Rows(i).Item(j)
                                End If
                            Else
                                os(i, iPocetStlpcov) = ""
                            End If
                            iPocetStlpcov += 1
                        End If
                    Next
                Next
                ' A single Resize assignment writes the whole block in one COM call instead of one
                ' call per cell. The block starts at row 2+OffsetY, column 1+OffsetX, and has the
                ' array's row and column counts.
                mSheet.Cells(2 + OffsetY, 1 + OffsetX).Resize(os.GetLength(0), os.GetLength(1)).Value = os
            End If

            Dim rw As Integer
            Dim o As Object

            ' Second pass over the same rows, for cell comments. rw = i + 2 matches the row the
            ' block above wrote, and the column counter starts at 1 because the target column here
            ' is iPocetStlpcov + OffsetX.
            If t.Rows.Count > 0 Then
                For i = 0 To t.Rows.Count - 1
                    rw = i + 2
                    iPocetStlpcov = 1
                    For j = 0 To t.Columns.Count - 1
                        zobrazit = True
                        If Not ColVisFormatter Is Nothing Then
                            ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                        End If
                        If zobrazit Then

                            o = t.Rows(i).Item(j)

                            If Not PoznamkyDelegate Is Nothing Then
                                ' The row identifier is read from the OsCislo column; a table
                                ' without that column throws here, which reaches the catch block
                                ' and closes Excel.
                                PoznamkyDelegate.Invoke(t.Columns(j).ColumnName, t.Rows(i)("OsCislo"), sPoznamka)
                                If sPoznamka <> "" Then
                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).AddComment(sPoznamka)
                                End If
                            End If

                            iPocetStlpcov += 1
                        End If
                        If Not ColumnFormat Is Nothing Then
                            Dim c As New ColFormat
                            ColumnFormat.Invoke(t.Columns(j).ColumnName, o, c)
                        End If
                        If Not CellFormat Is Nothing Then
                            Dim c As New CellFormat
                            CellFormat.Invoke(t.Columns(j).ColumnName, o, c)
                        End If
                    Next
                Next
            End If


            ' Fixed cells from the address table are written after the data, so they overwrite any
            ' data cell at the same address.
            If Not TableAdresnychUdajov Is Nothing Then
                Dim row As DataRow

                For Each row In TableAdresnychUdajov.Rows()
                    ' AkNieJe "1" makes the write conditional: Hodnota goes into Range only if a
                    ' search of the whole sheet finds no cell already holding that value. The & ""
                    ' concatenation turns DBNull fields into "".
                    If row("AkNieJe") & "" = "1" Then
                        Try
                            ' The Find arguments are positional: What, After left out, then
                            ' LookIn, LookAt, SearchOrder and SearchDirection, and False for
                            ' MatchCase. Find returns Nothing when no cell matches, and only that
                            ' case writes.
                            If mSheet.Cells.Find(row("Hodnota") & "", , -4163, 2, 1, 1, False) Is Nothing Then
                                mSheet.Range(row.Item("Range")).value = row.Item("Hodnota")
                            End If
                        Catch ex As Exception
                            ' A failure in one conditional row is shown to the user and the loop
                            ' goes on with the next row; the unconditional writes below have no
                            ' such guard and abort the export.
                            MsgBox(ex.Message)
                        End Try
                    Else
                        mSheet.Range(row.Item("Range")).value = row.Item("Hodnota")
                    End If
                Next
            End If

            ' SaveAs gives the workbook its final path. With a template this is the first save, so
            ' the template file is left unchanged.
            mWork.SaveAs(filename)

            ' With ShowExcel False the references are dropped, Excel is quit, and GC.Collect lets
            ' the COM wrappers be released so the Excel process can end. Otherwise Excel stays
            ' open and visible with the saved file.
            If Not ShowExcel Then
                mSheet = Nothing
                mWork = Nothing
                mExcel.Quit()
                mExcel = Nothing
                System.GC.Collect()
            End If

            ' Restores the culture only when this call changed it.
            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

        Catch ex As Exception
            ' On any failure, Excel is quit whatever ShowExcel says, the culture is restored, and
            ' the exception goes back to the caller.
            mSheet = Nothing
            mWork = Nothing
            mExcel.Quit()
            mExcel = Nothing
            System.GC.Collect()

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Simpler export to a new workbook, with no template, sheet name, comments or address table.
    ''' Every cell is written with its own COM call as CStr text; headers start at column 1+OffsetX
    ''' and data at row 2+OffsetY. Nothing here quits Excel on success, so it stays open and
    ''' visible.
    ''' </summary>
    Public Shared Sub ToXLSpok(ByVal t As Data.DataTable, ByVal filename As String, Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0, _
                               Optional ByVal ColVisFormatter As ColVisibleDelegate = Nothing, _
                               Optional ByVal ColNameFormatter As ColNameDelegate = Nothing, _
                               Optional ByVal DataFormatter As DataFormatterDelegate = Nothing, _
                               Optional ByVal ColWidth As ColWidthDelegate = Nothing)


        '------
        Dim TempCis As System.Globalization.CultureInfo

        TempCis = System.Threading.Thread.CurrentThread.CurrentCulture
        '------

        Dim mExcel As Object
        mExcel = CExportXlsTxt.CreateExcelObject
        If mExcel Is Nothing Then
            Throw New Exception("Nie je možný export do formátu MS Excel. Aplikácia MS Excel nie je nainštalovaná.")
        End If

        Dim bInvariant As Boolean
        Dim mWork, mSheet As Object
        Try
            mExcel.Visible = True

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                bInvariant = True
            End If

            mWork = mExcel.Workbooks.Add
            mSheet = mWork.Worksheets(1)

            Dim i, j, col As Integer
            Dim s As String
            Dim o As Object
            Dim zobrazit As Boolean
            Dim width As Integer


            j = 0
            For j = 0 To t.Columns.Count - 1
                zobrazit = True
                If Not ColVisFormatter Is Nothing Then
                    ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                End If
                If zobrazit Then

                    If Not ColNameFormatter Is Nothing Then
                        ColNameFormatter.Invoke(t.Columns(j).ColumnName, s)
                        ' i is still 0 from its declaration and counts visible header columns
                        ' here; the data loop later reuses i as the row index.
                        mSheet.Cells(1 + OffsetY, i + 1 + OffsetX).Value = s
                    Else
                        mSheet.Cells(1 + OffsetY, i + 1 + OffsetX).Value = t.Columns(j).ColumnName
                    End If
                    Try
                        mSheet.Cells(1 + OffsetY, i + 1 + OffsetX).Font.Bold = True
                    Catch ex As Exception
                    End Try
                    If Not ColWidth Is Nothing Then
                        ColWidth.Invoke(t.Columns(j).ColumnName, width)
                        ' The width goes to sheet column i + 1 + OffsetX, the same column as the
                        ' header cell.
                        mSheet.columns(i + 1 + OffsetX).ColumnWidth = width
                    Else
                        mSheet.columns(i + 1 + OffsetX).ColumnWidth = 15
                    End If


                    i += 1
                End If
            Next

            Dim sh As Object
            sh = mSheet
            '---
            If t.Rows.Count > 0 Then
                For i = 0 To t.Rows.Count - 1
                    j = 0
                    ' col counts visible columns within the row and restarts at 0 for each row, so
                    ' hidden columns leave no gap.
                    col = 0
                    For j = 0 To t.Columns.Count - 1

                        zobrazit = True
                        If Not ColVisFormatter Is Nothing Then
                            ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                        End If
                        If zobrazit Then

                            If t.Rows(i).Item(j) IsNot DBNull.Value Then
                                If Not DataFormatter Is Nothing Then
                                    ' o receives the formatter's value and is converted with CStr,
                                    ' so the cell gets text whatever type the formatter returns.
                                    DataFormatter.Invoke(t.Columns(j).ColumnName, CStr(t.Rows(i).Item(j)), o)
                                    sh.Cells(i + 2 + OffsetY, col + 1 + OffsetX).Value = CStr(o)
                                Else
                                    sh.Cells(i + 2 + OffsetY, col + 1 + OffsetX).Value = CStr(t.Rows(i).Item(j))
                                End If
                            Else
                                sh.Cells(i + 2 + OffsetY, col + 1 + OffsetX).Value = ""
                            End If
                            col += 1
                        End If
                    Next
                Next
            End If
            sh = Nothing
            mWork.SaveAs(filename)

            'uvolnenie pamate
            System.GC.Collect()
            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

        Catch ex As Exception
            mSheet = Nothing
            mWork = Nothing
            mExcel.Quit()
            mExcel = Nothing
            System.GC.Collect()

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Typed export: cells are written one by one, and dates, Int16/Int32 and Decimal values are
    ''' sent as typed values instead of text. When ZalozkyPodlaStlpca names a column, each distinct
    ''' value of that column gets its own sheet, named after the value and holding only the matching
    ''' rows. ColName2rowFormatter adds a second header row, and columns ending in @@@@@ keep their
    ''' template content on DBNull. A second sheet named ZA01 in the template is copied under the
    ''' data.
    ''' </summary>
    Public Shared Sub ToXLSFormat(ByVal t As Data.DataTable, ByVal filename As String, Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0, _
                               Optional ByVal ColVisFormatter As ColVisibleDelegate = Nothing, _
                               Optional ByVal ColNameFormatter As ColNameDelegate = Nothing, _
                               Optional ByVal DataFormatter As DataFormatterDelegate = Nothing, _
                               Optional ByVal ColWidth As ColWidthDelegate = Nothing, _
                               Optional ByVal SheetName As String = "", _
                               Optional ByVal ShowExcel As Boolean = True, _
                               Optional ByVal PoznamkyDelegate As PoznamkyDelegate = Nothing, _
                               Optional ByVal ColumnFormat As ColFormatDelegate = Nothing, _
                               Optional ByVal CellFormat As CellFormatDelegate = Nothing, _
                               Optional ByVal ColName2rowFormatter As ColName2rowDelegate = Nothing, _
                               Optional ByVal TableAdresnychUdajov As Data.DataTable = Nothing, _
                               Optional ByVal Template As String = "", _
                               Optional ByVal PouziCaptionPreNazvyStlpcov As Boolean = False, _
                               Optional ByVal ZalozkyPodlaStlpca As String = "" _
                               )


        Dim TempCis As System.Globalization.CultureInfo

        TempCis = System.Threading.Thread.CurrentThread.CurrentCulture


        Dim mExcel As Object
        mExcel = CExportXlsTxt.CreateExcelObject

        If mExcel Is Nothing Then
            Throw New Exception("Nie je možný export do formátu MS Excel. Aplikácia MS Excel nie je nainštalovaná.")
        End If

        Dim bInvariant As Boolean
        Dim mWork, mSheet As Object
        Try
            mExcel.Visible = True


            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                bInvariant = True
            End If

            If Template = "" Then
                mWork = mExcel.Workbooks.Add
                mSheet = mWork.Worksheets(1)
            Else
                If Main.GlobalLib.Nastavenia.SprDirSablonyExcel <> "" Then
                    mWork = mExcel.Workbooks.Open(Main.GlobalLib.Nastavenia.SprDirSablonyExcel & Template)
                Else
                    mWork = mExcel.Workbooks.Open(System.Windows.Forms.Application.StartupPath & "\SablonyExportExcel\" & Template)
                End If
                mSheet = mWork.Worksheets(1)
            End If

            If SheetName <> "" Then
                mSheet.name = SheetName
            End If
            ' The workbook is saved as filename straight after opening. The final mWork.Save
            ' therefore writes to filename, a template file is never overwritten, and a bad
            ' filename fails before any data are written.
            mWork.SaveAs(filename)
            Dim zaloziek As Integer
            Dim dv As Data.DataTable
            Dim tfiltr As Data.DataTable
            ' Without a split column there is one pass over a copy of t. With one, dv holds the
            ' distinct values of that column, one row per future sheet, and tfiltr is rebuilt for
            ' each sheet below.
            If ZalozkyPodlaStlpca = "" Then
                zaloziek = 1
                tfiltr = t.Copy
            Else
                'z,doplnenie nazvy zalozky,filtr pre kazbu zalozku
                dv = t.DefaultView.ToTable(True, ZalozkyPodlaStlpca)
                ' Example: split-column values A, B, A give dv rows A and B, so two sheets, in
                ' order of first appearance.
                zaloziek = dv.Rows.Count
            End If

            ' Each pass fills one sheet: headers, the rows that match the sheet, fixed cells from
            ' the address table and, when present, the ZA01 block.
            For iZaloz As Integer = 1 To zaloziek
                If ZalozkyPodlaStlpca <> "" Then
                    If iZaloz > 1 Then
                        ' Further sheets are added after the previous one, so their order follows
                        ' dv; the first value reuses the sheet already open.
                        mWork.Worksheets.Add(After:=mWork.Worksheets(iZaloz - 1))
                        mWork.Worksheets(iZaloz).Select()
                        mSheet = mWork.Worksheets(iZaloz)
                        ' The sheet is named after the split-column value. A name Excel rejects,
                        ' for example one that is too long or contains a slash, ends the export
                        ' through the catch block.
                        mSheet.name = dv.Rows(iZaloz - 1).Item(ZalozkyPodlaStlpca)
                    Else
                        mSheet.name = dv.Rows(iZaloz - 1).Item(ZalozkyPodlaStlpca)
                    End If
                    Dim drr() As Data.DataRow
                    ' The row filter is built from the name Excel now reports for the sheet, with
                    ' single quotes doubled for the expression syntax: the value Ab'c gives
                    ' Col='Ab''c'. tfiltr is a clone of t, with the same columns, filled with just
                    ' those rows.
                    drr = t.Select(ZalozkyPodlaStlpca & "='" & Replace(mSheet.name & "", "'", "''") & "'")
                    tfiltr = t.Clone
                    For Each dr As Data.DataRow In drr
                        tfiltr.ImportRow(dr)
                    Next
                End If

                Dim iPocetStlpcov As Integer
                ' Here the counter starts at 1 and the target is iPocetStlpcov + OffsetX, so the
                ' first visible column lands at 1+OffsetX.
                iPocetStlpcov = 1

                Dim i, j As Integer
                Dim s As String
                Dim sHodnota As String
                Dim sPoznamka As String
                Dim sCislo As String
                Dim zobrazit As Boolean
                Dim width As Integer
                For j = 0 To t.Columns.Count - 1
                    zobrazit = True
                    If Not ColVisFormatter Is Nothing Then
                        ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                    End If
                    If zobrazit Then
                        ' A header formatter always takes precedence and also writes into a
                        ' template. Without one, the column name or caption is written only for
                        ' new workbooks. The header cell is made bold in both cases.
                        If Not ColNameFormatter Is Nothing Then
                            ColNameFormatter.Invoke(t.Columns(j).ColumnName, s)
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                        Else
                            If Template = "" Then
                                If Not PouziCaptionPreNazvyStlpcov Then
                                    mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).ColumnName
                                Else
                                    mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).Caption
                                End If
                            End If
                        End If

                        Try
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True
                        Catch ex As Exception
                        End Try

                        If Template = "" Then
                            If Not ColWidth Is Nothing Then
                                ColWidth.Invoke(t.Columns(j).ColumnName, width)
                                mSheet.columns(iPocetStlpcov).ColumnWidth = width
                            Else
                                mSheet.columns(iPocetStlpcov).ColumnWidth = 15
                            End If
                        End If

                        ' Optional second header row at 2+OffsetY, in bold; when it is present,
                        ' the data move one row down.
                        If Not ColName2rowFormatter Is Nothing Then
                            ColName2rowFormatter.Invoke(t.Columns(j).ColumnName, s)
                            mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                            Try
                                mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True
                            Catch ex As Exception
                            End Try
                        End If

                        If Template = "" Then
                            If Main.GlobalLib.Nastavenia.ExcelFontN = "AN" Then
                                If Not Main.GlobalLib.JeFontNaPC("Arial Narrow") Then
                                    mSheet.columns(iPocetStlpcov).font.name = "Arial Narrow"
                                End If
                            End If

                            If Main.GlobalLib.Nastavenia.ExcelFontV <> "" Then
                                If IsNumeric(Main.GlobalLib.Nastavenia.ExcelFontV) Then
                                    mSheet.columns(iPocetStlpcov).font.size = CInt(Main.GlobalLib.Nastavenia.ExcelFontV)
                                End If
                            End If
                        End If

                        iPocetStlpcov += 1
                    End If
                Next

                ' The decimal separator is read after the possible en-US switch, so with ExcelEn
                ' "1" it is "." and otherwise it is the separator of the user's culture.
                Dim desOddelovac As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                If tfiltr.Rows.Count > 0 Then
                    Dim rw As Integer
                    Dim o As Object
                    For i = 0 To tfiltr.Rows.Count - 1
                        ' Data start at row 2, or at row 3 when the second header row exists, plus
                        ' OffsetY. For the third data row (i = 2) with ColName2rowFormatter and
                        ' OffsetY 1, that is row 2 + 2 + 1 + 1 = 6.
                        rw = i + 2
                        If Not ColName2rowFormatter Is Nothing Then
                            rw += 1
                        End If
                        iPocetStlpcov = 1
                        For j = 0 To tfiltr.Columns.Count - 1
                            zobrazit = True
                            If Not ColVisFormatter Is Nothing Then
                                ' Visibility is asked with t's column names; tfiltr has the same
                                ' columns in the same order, being a copy or clone of t.
                                ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                            End If
                            If zobrazit Then
                                o = tfiltr.Rows(i).Item(j)
                                Dim typ As System.Type
                                typ = tfiltr.Columns(j).DataType
                                If o IsNot DBNull.Value Then

                                    ' A DataFormatter overrides the typed branches, so every
                                    ' visible non-null cell then receives its string result.
                                    If Not DataFormatter Is Nothing Then
                                        DataFormatter.Invoke(tfiltr.Columns(j).ColumnName, CStr(tfiltr.Rows(i).Item(j)), sHodnota)
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = sHodnota
                                    Else
                                        ' Without a formatter, the column's DataType decides how
                                        ' the value is sent. A Date is sent as a date, so Excel
                                        ' holds a real date rather than text.
                                        If typ Is GetType(Date) Then
                                            Dim dat As Date
                                            dat = tfiltr.Rows(i).Item(j)
                                            mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = dat
                                        Else
                                            ' Int16 and Int32 values go through text and back
                                            ' through CInt, so the cell gets a number. Int64 and
                                            ' other types fall through to the last branch.
                                            If typ Is GetType(Int16) Or typ Is GetType(Int32) Then
                                                sCislo = tfiltr.Rows(i).Item(j)
                                                mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CInt(sCislo)
                                            Else
                                                ' Decimals become text in the current culture, then
                                                ' both "," and "." are replaced by that culture's
                                                ' separator so CDec can parse the text back. With
                                                ' separator ",", 1234.5 gives "1234,5", which stays
                                                ' "1234,5", and CDec yields 1234.5 again; under
                                                ' en-US, "1234.5" stays as it is.
                                                If typ Is GetType(Decimal) Then
                                                    sCislo = tfiltr.Rows(i).Item(j)
                                                    sCislo = Replace(sCislo, ",", desOddelovac)
                                                    sCislo = Replace(sCislo, ".", desOddelovac)
                                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CDec(sCislo)
                                                Else
                                                    ' Any other type, strings included, is assigned
                                                    ' unchanged, and Excel decides how to store it.
                                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = tfiltr.Rows(i).Item(j)
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Not ColumnFormat Is Nothing Then
                                        Dim c As New ColFormat
                                        ColumnFormat.Invoke(tfiltr.Columns(j).ColumnName, o, c)
                                    End If
                                Else
                                    ' A DBNull cell is blanked, except in columns whose name ends
                                    ' with "@@@@@"; those leave the sheet cell untouched, so a
                                    ' template's content there survives.
                                    If Right(tfiltr.Columns(j).ColumnName, 5) <> "@@@@@" Then
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = ""
                                    End If
                                End If
                                ' Comments are added for null and non-null cells alike, after the
                                ' value is written.
                                If Not PoznamkyDelegate Is Nothing Then
                                    PoznamkyDelegate.Invoke(tfiltr.Columns(j).ColumnName, tfiltr.Rows(i)("OsCislo"), sPoznamka)
                                    If sPoznamka <> "" Then
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).AddComment(sPoznamka)
                                    End If
                                End If
                                iPocetStlpcov += 1
                            End If
                        Next
                    Next
                End If
                ' AkNieJe is not read here. Every address row is written on each sheet after that
                ' sheet's data, overwriting whatever is at that address.
                If Not TableAdresnychUdajov Is Nothing Then
                    Dim row As DataRow

                    For Each row In TableAdresnychUdajov.Rows()
                        mSheet.Range(row.Item("Range")).value = row.Item("Hodnota")
                    Next
                End If
                ' A template whose second sheet is named ZA01 carries a block to append under the
                ' data. On that sheet, B1 gives how many rows the block has beyond its first, B2
                ' gives its column count, and the block starts at A3.
                If mWork.Worksheets.Count > 1 AndAlso mWork.Worksheets(2).Name = "ZA01" Then
                    Dim rzac As Object = mWork.Worksheets(2).Cells(1, 2).Value
                    Dim rkon As Object = mWork.Worksheets(2).Cells(2, 2).Value
                    ' Example: B1 = 4 and B2 = 6 copy A3:F7, five rows by six columns, to the
                    ' clipboard.
                    mWork.Worksheets(2).Range(mWork.Worksheets(2).Cells(3, 1), mWork.Worksheets(2).Cells(3 + rzac, rkon)).Copy()
                    ' The block is pasted on the first worksheet at row Rows.Count + OffsetY + 5.
                    ' With 10 rows and OffsetY 0, the data end at row 11 and the block starts at
                    ' row 15. The paste targets sheet 1 on every pass of the sheet loop.
                    mWork.Worksheets(1).Cells(tfiltr.Rows.Count + OffsetY + 5, 1).PasteSpecial(-4104)
                    mWork.Worksheets(1).Cells(1, 1).Select()
                End If
            Next
            ' Save writes to filename, which the early SaveAs set.
            mWork.Save()


            If Not ShowExcel Then
                mSheet = Nothing
                mWork = Nothing
                mExcel.Quit()
                mExcel = Nothing
                System.GC.Collect()
            End If

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

        Catch ex As Exception
            mSheet = Nothing
            mWork = Nothing
            mExcel.Quit()
            mExcel = Nothing
            System.GC.Collect()

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' oExcel lets a caller reuse one Excel instance across calls. me2 is True only when this call
    ''' created the instance; the workbook is first saved as filename then, or when a template was
    ''' opened, so the template itself is never written. Because oExcel is ByRef, quitting on
    ''' ShowExcel False or on failure also sets the caller's variable to Nothing.
    ''' </summary>
    Public Shared Sub ToXLSFormatMULTI(ByVal t As Data.DataTable, ByRef oExcel As Object, ByVal filename As String, Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0, _
                           Optional ByVal ColVisFormatter As ColVisibleDelegate = Nothing, _
                           Optional ByVal ColNameFormatter As ColNameDelegate = Nothing, _
                           Optional ByVal DataFormatter As DataFormatterDelegate = Nothing, _
                           Optional ByVal ColWidth As ColWidthDelegate = Nothing, _
                           Optional ByVal SheetName As String = "", _
                           Optional ByVal ShowExcel As Boolean = True, _
                           Optional ByVal PoznamkyDelegate As PoznamkyDelegate = Nothing, _
                           Optional ByVal ColumnFormat As ColFormatDelegate = Nothing, _
                           Optional ByVal CellFormat As CellFormatDelegate = Nothing, _
                           Optional ByVal ColName2rowFormatter As ColName2rowDelegate = Nothing, _
                           Optional ByVal TableAdresnychUdajov As Data.DataTable = Nothing, _
                           Optional ByVal Template As String = "", _
                           Optional ByVal PouziCaptionPreNazvyStlpcov As Boolean = False _
                           )

        Dim me2 As Boolean = False
        '--
        Dim TempCis As System.Globalization.CultureInfo

        TempCis = System.Threading.Thread.CurrentThread.CurrentCulture


        '--
        If oExcel Is Nothing Then me2 = True
        ' A missing instance is created here; an instance passed in is reused unchanged.
        If oExcel Is Nothing Then oExcel = CExportXlsTxt.CreateExcelObject
        If oExcel Is Nothing Then
            Throw New Exception("Nie je možný export do formátu MS Excel. Aplikácia MS Excel nie je nainštalovaná.")
        End If

        Dim bInvariant As Boolean
        Dim mWork, mSheet As Object

        Try
            oExcel.Visible = True


            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                bInvariant = True
            End If

            If Template = "" Then
                'temp vypnutie messageboxu ci mam nahradit?
                oExcel.Application.DisplayAlerts = False
                ' A reused instance writes into its first workbook, which an earlier call opened
                ' and saved, and gets one new sheet at the end per call. DisplayAlerts is off
                ' around this step so Excel shows no prompt.
                If me2 Then
                    mWork = oExcel.Workbooks.Add
                Else
                    mWork = oExcel.Workbooks(1)
                    mWork.Worksheets.Add(After:=mWork.Worksheets(mWork.Worksheets.count))
                End If
                oExcel.Application.DisplayAlerts = True
                ' Without a template, the data goes to the last sheet: that of the new workbook, or
                ' the one added to the workbook of the Excel instance the caller handed back in.
                mSheet = mWork.Worksheets(mWork.Worksheets.count)
            Else
                If Main.GlobalLib.Nastavenia.SprDirSablonyExcel <> "" Then
                    mWork = oExcel.Workbooks.Open(Main.GlobalLib.Nastavenia.SprDirSablonyExcel & Template)
                Else
                    mWork = oExcel.Workbooks.Open(System.Windows.Forms.Application.StartupPath & "\SablonyExportExcel\" & Template)
                End If
                mSheet = mWork.Worksheets(1)
            End If

            If SheetName <> "" Then
                mSheet.name = SheetName
            End If
            If me2 Or Template <> "" Then mWork.SaveAs(filename)
            Dim iPocetStlpcov As Integer
            iPocetStlpcov = 1

            Dim i, j As Integer
            Dim s As String
            Dim sHodnota As String
            Dim sPoznamka As String
            Dim sCislo As String
            Dim zobrazit As Boolean
            Dim width As Integer
            ' Header and data passes work as in ToXLSFormat without the sheet split, writing to
            ' the sheet chosen above, with data from row 2, or 3 with a second header row, plus
            ' OffsetY.
            For j = 0 To t.Columns.Count - 1
                zobrazit = True
                If Not ColVisFormatter Is Nothing Then
                    ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                End If
                If zobrazit Then
                    If Not ColNameFormatter Is Nothing Then
                        ColNameFormatter.Invoke(t.Columns(j).ColumnName, s)
                        mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                    Else
                        If Template = "" Then
                            If Not PouziCaptionPreNazvyStlpcov Then
                                mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).ColumnName
                            Else
                                mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).Caption
                            End If
                        End If
                    End If
                    Try
                        mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True
                    Catch ex As Exception
                    End Try
                    If Template = "" Then
                        If Not ColWidth Is Nothing Then
                            ColWidth.Invoke(t.Columns(j).ColumnName, width)
                            mSheet.columns(iPocetStlpcov).ColumnWidth = width
                        Else
                            mSheet.columns(iPocetStlpcov).ColumnWidth = 15
                        End If
                    End If
                    If Not ColName2rowFormatter Is Nothing Then
                        ColName2rowFormatter.Invoke(t.Columns(j).ColumnName, s)
                        mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                        Try
                            mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True
                        Catch ex As Exception
                        End Try
                    End If

                    If Template = "" Then
                        If Main.GlobalLib.Nastavenia.ExcelFontN = "AN" Then
                            If Not Main.GlobalLib.JeFontNaPC("Arial Narrow") Then
                                mSheet.columns(iPocetStlpcov).font.name = "Arial Narrow"
                            End If
                        End If

                        If Main.GlobalLib.Nastavenia.ExcelFontV <> "" Then
                            If IsNumeric(Main.GlobalLib.Nastavenia.ExcelFontV) Then
                                mSheet.columns(iPocetStlpcov).font.size = CInt(Main.GlobalLib.Nastavenia.ExcelFontV)
                            End If
                        End If
                    End If
                    iPocetStlpcov += 1
                End If
            Next


            Dim desOddelovac As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            If t.Rows.Count > 0 Then

                Dim rw As Integer
                Dim o As Object
                Dim typ As System.Type

                For i = 0 To t.Rows.Count - 1
                    rw = i + 2
                    If Not ColName2rowFormatter Is Nothing Then
                        rw += 1
                    End If
                    iPocetStlpcov = 1
                    For j = 0 To t.Columns.Count - 1
                        zobrazit = True
                        If Not ColVisFormatter Is Nothing Then
                            ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                        End If
                        If zobrazit Then
                            o = t.Rows(i).Item(j)
                            typ = t.Columns(j).DataType
                            If o IsNot DBNull.Value Then

                                If Not DataFormatter Is Nothing Then
                                    DataFormatter.Invoke(t.Columns(j).ColumnName, CStr(t.Rows(i).Item(j)), sHodnota)
                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = sHodnota
                                Else
                                    If typ Is GetType(Date) Then
                                        Dim dat As Date
                                        dat = t.Rows(i).Item(j)
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = dat
                                    Else
                                        If typ Is GetType(Int16) Or typ Is GetType(Int32) Then
                                            sCislo = t.Rows(i).Item(j)
                                            mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CInt(sCislo)
                                        Else
                                            If typ Is GetType(Decimal) Then
                                                sCislo = t.Rows(i).Item(j)
                                                sCislo = Replace(sCislo, ",", desOddelovac)
                                                sCislo = Replace(sCislo, ".", desOddelovac)
                                                mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CDec(sCislo)
                                            Else
                                                mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = t.Rows(i).Item(j)
                                            End If
                                        End If
                                    End If
                                End If
                                If Not ColumnFormat Is Nothing Then
                                    Dim c As New ColFormat
                                    ColumnFormat.Invoke(t.Columns(j).ColumnName, o, c)
                                End If
                            Else
                                If Right(t.Columns(j).ColumnName, 5) <> "@@@@@" Then
                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = ""
                                End If
                            End If
                            If Not PoznamkyDelegate Is Nothing Then
                                PoznamkyDelegate.Invoke(t.Columns(j).ColumnName, t.Rows(i)("OsCislo"), sPoznamka)
                                If sPoznamka <> "" Then
                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).AddComment(sPoznamka)
                                End If
                            End If
                            iPocetStlpcov += 1
                        End If
                    Next
                Next
            End If


            If Not TableAdresnychUdajov Is Nothing Then
                Dim row As DataRow

                For Each row In TableAdresnychUdajov.Rows()
                    mSheet.Range(row.Item("Range")).value = row.Item("Hodnota")
                Next
            End If
            ' Save writes to the workbook's current path. On a reused instance without a template,
            ' SaveAs was skipped, so the data go to the file saved by the call that created the
            ' instance, and this call's filename is not used.
            mWork.Save()


            ' Quitting here ends the shared instance, so the caller's next call finds oExcel
            ' Nothing and starts a new one, with a new workbook.
            If Not ShowExcel Then
                mSheet = Nothing
                mWork = Nothing
                oExcel.Quit()
                oExcel = Nothing
                System.GC.Collect()
            End If

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

        Catch ex As Exception
            mSheet = Nothing
            mWork = Nothing
            oExcel.Quit()
            oExcel = Nothing
            System.GC.Collect()

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes one sheet per row of TableSheetNames into a new workbook. The sheet name comes from
    ''' ZOBRAZENAHODNOTA, and the sheet holds the rows of t whose column named by KLUC equals
    ''' KLUCHODNOTA. oExcel is reused when given and created otherwise, and it comes back as Nothing
    ''' after a quit. TableSheetNames must be passed, since the loop reads its rows directly.
    ''' </summary>
    Public Shared Sub ToXLSFormat2multiZLE(ByVal t As Data.DataTable, ByRef oExcel As Object, ByVal filename As String, Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0, _
                              Optional ByVal ColVisFormatter As ColVisibleDelegate = Nothing, _
                              Optional ByVal ColNameFormatter As ColNameDelegate = Nothing, _
                              Optional ByVal DataFormatter As DataFormatterDelegate = Nothing, _
                              Optional ByVal ColWidth As ColWidthDelegate = Nothing, _
                              Optional ByVal SheetName As String = "", _
                              Optional ByVal ShowExcel As Boolean = True, _
                              Optional ByVal PoznamkyDelegate As PoznamkyDelegate = Nothing, _
                              Optional ByVal ColumnFormat As ColFormatDelegate = Nothing, _
                              Optional ByVal CellFormat As CellFormatDelegate = Nothing, _
                              Optional ByVal ColName2rowFormatter As ColName2rowDelegate = Nothing, _
                              Optional ByVal TableAdresnychUdajov As Data.DataTable = Nothing, _
                              Optional ByVal Template As String = "", _
                              Optional ByVal PouziCaptionPreNazvyStlpcov As Boolean = False, _
                              Optional ByVal TableSheetNames As Data.DataTable = Nothing _
                              )


        Dim TempCis As System.Globalization.CultureInfo

        TempCis = System.Threading.Thread.CurrentThread.CurrentCulture


        If oExcel Is Nothing Then oExcel = CExportXlsTxt.CreateExcelObject
        If oExcel Is Nothing Then
            Throw New Exception("Nie je možný export do formátu MS Excel. Aplikácia MS Excel nie je nainštalovaná.")
        End If

        Dim bInvariant As Boolean
        Dim mWork, mSheet As Object

        Try
            oExcel.Visible = True


            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                bInvariant = True
            End If

            If Template = "" Then
                ' Even a reused instance gets a new workbook here, so workbooks from earlier calls
                ' are left alone.
                mWork = oExcel.Workbooks.Add
            Else
                If Main.GlobalLib.Nastavenia.SprDirSablonyExcel <> "" Then
                    mWork = oExcel.Workbooks.Open(Main.GlobalLib.Nastavenia.SprDirSablonyExcel & Template)
                Else
                    mWork = oExcel.Workbooks.Open(System.Windows.Forms.Application.StartupPath & "\SablonyExportExcel\" & Template)
                End If

            End If
            'nastane?,zmazanie ak viac ako jeden list,poincialne
            'mblby vyzrie nutne vymazat vsetko lebo to vypusti
            Try
                ' Clears the default sheets, highest index first, inside one Try. The first delete
                ' that fails, for a missing index or because a workbook must keep one sheet, skips
                ' the rest, so at least one sheet always remains.
                mWork.Worksheets(3).delete
                mWork.Worksheets(2).delete
                mWork.Worksheets(1).delete
            Catch ex As Exception

            End Try
            Dim vsheet As Integer

            vsheet = 1
            For Each row As DataRow In TableSheetNames.Rows
                ' Worksheets.Add without arguments inserts the new sheet before the active one and
                ' activates it. Worksheets(vsheet), with vsheet fixed at 1, is therefore always
                ' the sheet just added, and the tabs end up in reverse order: rows A, B, C give
                ' tabs C, B, A, followed by whatever sheet the deletes left.
                mWork.Worksheets.Add()
                mSheet = mWork.Worksheets(vsheet)
                mSheet.name = row("ZOBRAZENAHODNOTA")


                Dim iPocetStlpcov As Integer
                iPocetStlpcov = 1


                Dim i, j As Integer
                Dim s As String
                Dim sHodnota As String
                Dim sPoznamka As String
                Dim sCislo As String
                Dim zobrazit As Boolean
                Dim width As Integer
                For j = 0 To t.Columns.Count - 1
                    zobrazit = True
                    If Not ColVisFormatter Is Nothing Then
                        ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                    End If
                    If zobrazit Then
                        If Not ColNameFormatter Is Nothing Then
                            ColNameFormatter.Invoke(t.Columns(j).ColumnName, s)
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                        Else
                            ' Here the column name or caption is written even into a template,
                            ' whenever no header formatter is given.
                            If Not PouziCaptionPreNazvyStlpcov Then
                                mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).ColumnName
                            Else
                                mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).Caption
                            End If

                        End If


                        mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True
                        If Template = "" Then

                            If Not ColWidth Is Nothing Then
                                ColWidth.Invoke(t.Columns(j).ColumnName, width)
                                mSheet.columns(iPocetStlpcov).ColumnWidth = width
                            Else
                                mSheet.columns(iPocetStlpcov).ColumnWidth = 15
                            End If
                        End If

                        If Not ColName2rowFormatter Is Nothing Then
                            ColName2rowFormatter.Invoke(t.Columns(j).ColumnName, s)
                            mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                            mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True


                        Else
                            mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).ColumnName
                        End If

                        If Template = "" Then
                            If Main.GlobalLib.Nastavenia.ExcelFontN = "AN" Then
                                If Not Main.GlobalLib.JeFontNaPC("Arial Narrow") Then
                                    mSheet.columns(iPocetStlpcov).font.name = "Arial Narrow"
                                End If
                            End If

                            If Main.GlobalLib.Nastavenia.ExcelFontV <> "" Then
                                If IsNumeric(Main.GlobalLib.Nastavenia.ExcelFontV) Then
                                    mSheet.columns(iPocetStlpcov).font.size = CInt(Main.GlobalLib.Nastavenia.ExcelFontV)
                                End If
                            End If
                        End If

                        iPocetStlpcov += 1
                    End If
                Next


                Dim desOddelovac As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Dim ar() As DataRow
                ' Rows for the sheet are picked with a filter expression, where KLUC is the column
                ' name and KLUCHODNOTA the value with single quotes doubled: KLUC Stredisko and
                ' value Ab'c give Stredisko='Ab''c'. A sheet with no matching rows keeps only its
                ' headers and fixed cells.
                ar = t.Select(row("KLUC") & "='" & Replace(row("KLUCHODNOTA") & "", "'", "''") & "'")
                If ar.Length > 0 Then

                    Dim rw As Integer
                    Dim o As Object
                    Dim typ As System.Type

                    For i = 0 To ar.Length - 1
                        ' Rows are numbered by their position in the filtered array, so each sheet
                        ' starts its data at row 2, or at row 3 with the second header row, plus
                        ' OffsetY.
                        rw = i + 2
                        If Not ColName2rowFormatter Is Nothing Then
                            rw += 1
                        End If
                        iPocetStlpcov = 1
                        For j = 0 To t.Columns.Count - 1
                            zobrazit = True
                            If Not ColVisFormatter Is Nothing Then
                                ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                            End If
                            If zobrazit Then
                                o = ar(i).Item(j)
                                typ = t.Columns(j).DataType
                                If o IsNot DBNull.Value Then
                                    If Not DataFormatter Is Nothing Then
                                        DataFormatter.Invoke(t.Columns(j).ColumnName, CStr(ar(i).Item(j)), sHodnota)
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = sHodnota
                                    Else
                                        If typ Is GetType(Date) Then
                                            Dim dat As Date
                                            dat = ar(i).Item(j)
                                            mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = dat
                                        Else
                                            If typ Is GetType(Int16) Or typ Is GetType(Int32) Then
                                                sCislo = ar(i).Item(j)
                                                mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CInt(sCislo)
                                            Else
                                                If typ Is GetType(Decimal) Then
                                                    sCislo = ar(i).Item(j)
                                                    sCislo = Replace(sCislo, ",", desOddelovac)
                                                    sCislo = Replace(sCislo, ".", desOddelovac)
                                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CDec(sCislo)
                                                Else
                                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = ar(i).Item(j)
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Not ColumnFormat Is Nothing Then
                                        Dim c As New ColFormat
                                        ColumnFormat.Invoke(t.Columns(j).ColumnName, o, c)
                                    End If
                                Else
                                    ' Here a null always blanks the cell, whatever the column
                                    ' name.
                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = ""
                                End If
                                If Not PoznamkyDelegate Is Nothing Then
                                    PoznamkyDelegate.Invoke(t.Columns(j).ColumnName, ar(i)("OsCislo"), sPoznamka)
                                    If sPoznamka <> "" Then
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).AddComment(sPoznamka)
                                    End If
                                End If
                                iPocetStlpcov += 1
                            End If
                        Next
                    Next
                End If
                ' Fixed cells are written on every sheet, after that sheet's rows.
                If Not TableAdresnychUdajov Is Nothing Then
                    Dim rowa As DataRow

                    For Each rowa In TableAdresnychUdajov.Rows()
                        mSheet.Range(rowa.Item("Range")).value = rowa.Item("Hodnota")
                    Next
                End If
            Next

            ' The workbook is saved once, after all sheets are filled, under filename.
            mWork.SaveAs(filename)


            If Not ShowExcel Then
                mSheet = Nothing
                mWork = Nothing
                oExcel.Quit()
                oExcel = Nothing
                System.GC.Collect()
            End If

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

        Catch ex As Exception
            mSheet = Nothing
            mWork = Nothing
            oExcel.Quit()
            oExcel = Nothing
            System.GC.Collect()

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Works like ToXLSFormat2multiZLE, but always with its own Excel instance, and adds one extra
    ''' sheet for each DataTable in NextTables, named by its TableName and headed through
    ''' ColNameFormatterDalsieTabulky. The sheet deletes are tried one by one. The visibility,
    ''' value, width and comment delegates serve the main and the extra tables alike, so they also
    ''' receive the extra tables' column names.
    ''' </summary>
    Public Shared Sub ToXLSFormat2(ByVal t As Data.DataTable, ByVal filename As String, Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0, _
                               Optional ByVal ColVisFormatter As ColVisibleDelegate = Nothing, _
                               Optional ByVal ColNameFormatter As ColNameDelegate = Nothing, _
                               Optional ByVal DataFormatter As DataFormatterDelegate = Nothing, _
                               Optional ByVal ColWidth As ColWidthDelegate = Nothing, _
                               Optional ByVal SheetName As String = "", _
                               Optional ByVal ShowExcel As Boolean = True, _
                               Optional ByVal PoznamkyDelegate As PoznamkyDelegate = Nothing, _
                               Optional ByVal ColumnFormat As ColFormatDelegate = Nothing, _
                               Optional ByVal CellFormat As CellFormatDelegate = Nothing, _
                               Optional ByVal ColName2rowFormatter As ColName2rowDelegate = Nothing, _
                               Optional ByVal TableAdresnychUdajov As Data.DataTable = Nothing, _
                               Optional ByVal Template As String = "", _
                               Optional ByVal PouziCaptionPreNazvyStlpcov As Boolean = False, _
                               Optional ByVal TableSheetNames As Data.DataTable = Nothing, _
                               Optional ByVal NextTables As ArrayList = Nothing, _
                               Optional ByVal ColNameFormatterDalsieTabulky As ColNameDelegate = Nothing)

        Dim TempCis As System.Globalization.CultureInfo

        TempCis = System.Threading.Thread.CurrentThread.CurrentCulture


        Dim mExcel As Object
        mExcel = CExportXlsTxt.CreateExcelObject

        If mExcel Is Nothing Then
            Throw New Exception("Nie je možný export do formátu MS Excel. Aplikácia MS Excel nie je nainštalovaná.")
        End If

        Dim bInvariant As Boolean
        Dim mWork, mSheet As Object
        Try
            mExcel.Visible = True


            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                bInvariant = True
            End If

            If Template = "" Then
                mWork = mExcel.Workbooks.Add
            Else

                If Main.GlobalLib.Nastavenia.SprDirSablonyExcel <> "" Then
                    mWork = mExcel.Workbooks.Open(Main.GlobalLib.Nastavenia.SprDirSablonyExcel & Template)
                Else
                    mWork = mExcel.Workbooks.Open(System.Windows.Forms.Application.StartupPath & "\SablonyExportExcel\" & Template)
                End If

            End If
            'delete
            Try
                ' Each delete has its own Try, so a missing or undeletable sheet does not stop the
                ' next attempt. Because a workbook must keep one sheet, deleting sheet 1 fails
                ' when it is the last one, and that sheet stays.
                mWork.Worksheets(3).delete
            Catch ex As Exception

            End Try
            Try
                mWork.Worksheets(2).delete
            Catch ex As Exception

            End Try
            Try
                mWork.Worksheets(1).delete
            Catch ex As Exception

            End Try
            Dim vsheet As Integer
            ' These buffers live outside the sheet loops and keep their last values across sheets
            ' and extra tables, so the delegates that fill them must set them on every call.
            Dim s As String
            Dim sHodnota As String
            Dim sPoznamka As String
            Dim width As Integer


            vsheet = 1
            ' New sheets are inserted before the active one at index 1, so the last row of
            ' TableSheetNames ends up as the first tab.
            For Each row As DataRow In TableSheetNames.Rows
                mWork.Worksheets.Add()
                mSheet = mWork.Worksheets(vsheet)
                mSheet.name = row("ZOBRAZENAHODNOTA")


                Dim iPocetStlpcov As Integer
                iPocetStlpcov = 1


                Dim i, j As Integer
                Dim sCislo As String
                Dim zobrazit As Boolean
                For j = 0 To t.Columns.Count - 1
                    zobrazit = True
                    If Not ColVisFormatter Is Nothing Then
                        ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                    End If
                    If zobrazit Then
                        If Not ColNameFormatter Is Nothing Then
                            ColNameFormatter.Invoke(t.Columns(j).ColumnName, s)
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                        Else
                            If Not PouziCaptionPreNazvyStlpcov Then
                                mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).ColumnName
                            Else
                                mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).Caption
                            End If

                        End If


                        Try
                            mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True
                        Catch ex As Exception
                        End Try
                        If Template = "" Then

                            If Not ColWidth Is Nothing Then
                                ColWidth.Invoke(t.Columns(j).ColumnName, width)
                                mSheet.columns(iPocetStlpcov).ColumnWidth = width
                            Else
                                mSheet.columns(iPocetStlpcov).ColumnWidth = 15
                            End If
                        End If


                        If Not ColName2rowFormatter Is Nothing Then
                            ColName2rowFormatter.Invoke(t.Columns(j).ColumnName, s)
                            mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                            Try
                                mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True

                            Catch ex As Exception
                            End Try

                        Else
                            mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Value = t.Columns(j).ColumnName

                        End If

                        If Template = "" Then
                            If Main.GlobalLib.Nastavenia.ExcelFontN = "AN" Then
                                If Not Main.GlobalLib.JeFontNaPC("Arial Narrow") Then
                                    mSheet.columns(iPocetStlpcov).font.name = "Arial Narrow"
                                End If
                            End If

                            If Main.GlobalLib.Nastavenia.ExcelFontV <> "" Then
                                If IsNumeric(Main.GlobalLib.Nastavenia.ExcelFontV) Then
                                    mSheet.columns(iPocetStlpcov).font.size = CInt(Main.GlobalLib.Nastavenia.ExcelFontV)
                                End If
                            End If
                        End If

                        iPocetStlpcov += 1
                    End If
                Next


                Dim desOddelovac As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Dim ar() As DataRow
                ar = t.Select(row("KLUC") & "='" & Replace(row("KLUCHODNOTA") & "", "'", "''") & "'")
                If ar.Length > 0 Then

                    Dim rw As Integer
                    Dim o As Object
                    Dim typ As System.Type

                    For i = 0 To ar.Length - 1
                        rw = i + 2
                        If Not ColName2rowFormatter Is Nothing Then
                            rw += 1
                        End If
                        iPocetStlpcov = 1
                        For j = 0 To t.Columns.Count - 1
                            zobrazit = True
                            If Not ColVisFormatter Is Nothing Then
                                ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                            End If
                            If zobrazit Then
                                o = ar(i).Item(j)
                                typ = t.Columns(j).DataType
                                If o IsNot DBNull.Value Then
                                    If Not DataFormatter Is Nothing Then
                                        DataFormatter.Invoke(t.Columns(j).ColumnName, CStr(ar(i).Item(j)), sHodnota)
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = sHodnota
                                    Else
                                        If typ Is GetType(Date) Then
                                            Dim dat As Date
                                            dat = ar(i).Item(j)
                                            mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = dat
                                        Else
                                            If typ Is GetType(Int16) Or typ Is GetType(Int32) Then
                                                sCislo = ar(i).Item(j)
                                                mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CInt(sCislo)
                                            Else
                                                If typ Is GetType(Decimal) Then
                                                    sCislo = ar(i).Item(j)
                                                    sCislo = Replace(sCislo, ",", desOddelovac)
                                                    sCislo = Replace(sCislo, ".", desOddelovac)
                                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CDec(sCislo)
                                                Else
                                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = ar(i).Item(j)
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Not ColumnFormat Is Nothing Then
                                        Dim c As New ColFormat
                                        ColumnFormat.Invoke(t.Columns(j).ColumnName, o, c)
                                    End If
                                Else
                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = ""
                                End If
                                If Not PoznamkyDelegate Is Nothing Then
                                    PoznamkyDelegate.Invoke(t.Columns(j).ColumnName, ar(i)("OsCislo"), sPoznamka)
                                    If sPoznamka <> "" Then
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).AddComment(sPoznamka)
                                    End If
                                End If
                                iPocetStlpcov += 1
                            End If
                        Next
                    Next
                End If
                If Not TableAdresnychUdajov Is Nothing Then
                    Dim rowa As DataRow

                    For Each rowa In TableAdresnychUdajov.Rows()
                        mSheet.Range(rowa.Item("Range")).value = rowa.Item("Hodnota")
                    Next
                End If
            Next


            ' Extra tables are written after the keyed sheets and each is exported whole, without
            ' a filter. Because each new sheet again lands at index 1, they appear in front of the
            ' keyed sheets, in reverse order of NextTables.
            If Not NextTables Is Nothing Then
                For Each ta As Data.DataTable In NextTables
                    mWork.Worksheets.Add()
                    mSheet = mWork.Worksheets(vsheet)
                    mSheet.name = ta.TableName

                    Dim iPocetStlpcov As Integer
                    iPocetStlpcov = 1


                    Dim i, j As Integer
                    Dim sCislo As String
                    Dim zobrazit As Boolean
                    For j = 0 To ta.Columns.Count - 1
                        zobrazit = True
                        If Not ColVisFormatter Is Nothing Then
                            ColVisFormatter.Invoke(ta.Columns(j).ColumnName, zobrazit)
                        End If
                        If zobrazit Then
                            ' Headers of extra tables use ColNameFormatterDalsieTabulky instead of
                            ' ColNameFormatter, while the second header row still comes from
                            ' ColName2rowFormatter.
                            If Not ColNameFormatterDalsieTabulky Is Nothing Then
                                ColNameFormatterDalsieTabulky.Invoke(ta.Columns(j).ColumnName, s)
                                mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                            Else
                                If Not PouziCaptionPreNazvyStlpcov Then
                                    mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = ta.Columns(j).ColumnName
                                Else
                                    mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Value = ta.Columns(j).Caption
                                End If

                            End If


                            Try
                                mSheet.Cells(1 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True
                            Catch ex As Exception
                            End Try
                            If Template = "" Then

                                If Not ColWidth Is Nothing Then
                                    ColWidth.Invoke(ta.Columns(j).ColumnName, width)
                                    mSheet.columns(iPocetStlpcov).ColumnWidth = width
                                Else
                                    mSheet.columns(iPocetStlpcov).ColumnWidth = 15
                                End If
                            End If


                            If Not ColName2rowFormatter Is Nothing Then
                                ColName2rowFormatter.Invoke(ta.Columns(j).ColumnName, s)
                                mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Value = s
                                Try
                                    mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Font.Bold = True

                                Catch ex As Exception
                                End Try

                            Else
                                mSheet.Cells(2 + OffsetY, iPocetStlpcov + OffsetX).Value = ta.Columns(j).ColumnName

                            End If

                            If Template = "" Then


                                If Main.GlobalLib.Nastavenia.ExcelFontN = "AN" Then
                                    If Not Main.GlobalLib.JeFontNaPC("Arial Narrow") Then
                                        mSheet.columns(iPocetStlpcov).font.name = "Arial Narrow"
                                    End If
                                End If

                                If Main.GlobalLib.Nastavenia.ExcelFontV <> "" Then
                                    If IsNumeric(Main.GlobalLib.Nastavenia.ExcelFontV) Then
                                        mSheet.columns(iPocetStlpcov).font.size = CInt(Main.GlobalLib.Nastavenia.ExcelFontV)
                                    End If
                                End If
                            End If
                            iPocetStlpcov += 1
                        End If
                    Next


                    Dim desOddelovac As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

                    Dim rw As Integer
                    Dim o As Object
                    Dim typ As System.Type

                    ' There is no row-count check here: an empty table skips this loop and its
                    ' sheet keeps only the headers.
                    For i = 0 To ta.Rows.Count - 1
                        rw = i + 2
                        If Not ColName2rowFormatter Is Nothing Then
                            rw += 1
                        End If
                        iPocetStlpcov = 1
                        For j = 0 To ta.Columns.Count - 1
                            zobrazit = True
                            If Not ColVisFormatter Is Nothing Then
                                ColVisFormatter.Invoke(ta.Columns(j).ColumnName, zobrazit)
                            End If
                            If zobrazit Then
                                o = ta.Rows(i).Item(j)
                                typ = ta.Columns(j).DataType
                                If o IsNot DBNull.Value Then
                                    If Not DataFormatter Is Nothing Then
                                        DataFormatter.Invoke(ta.Columns(j).ColumnName, CStr(ta.Rows(i).Item(j)), sHodnota)
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = sHodnota
                                    Else
                                        If typ Is GetType(Date) Then
                                            Dim dat As Date
                                            dat = ta.Rows(i).Item(j)
                                            mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = dat
                                        Else
                                            If typ Is GetType(Int16) Or typ Is GetType(Int32) Then
                                                sCislo = ta.Rows(i).Item(j)
                                                mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CInt(sCislo)
                                            Else
                                                If typ Is GetType(Decimal) Then
                                                    sCislo = ta.Rows(i).Item(j)
                                                    sCislo = Replace(sCislo, ",", desOddelovac)
                                                    sCislo = Replace(sCislo, ".", desOddelovac)
                                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = CDec(sCislo)
                                                Else
                                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = ta.Rows(i).Item(j)
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Not ColumnFormat Is Nothing Then
                                        Dim c As New ColFormat
                                        ColumnFormat.Invoke(ta.Columns(j).ColumnName, o, c)
                                    End If
                                Else
                                    mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).Value = ""
                                End If
                                If Not PoznamkyDelegate Is Nothing Then
                                    ' When PoznamkyDelegate is passed, each extra table also needs
                                    ' an OsCislo column.
                                    PoznamkyDelegate.Invoke(ta.Columns(j).ColumnName, ta.Rows(i)("OsCislo"), sPoznamka)
                                    If sPoznamka <> "" Then
                                        mSheet.Cells(rw + OffsetY, iPocetStlpcov + OffsetX).AddComment(sPoznamka)
                                    End If
                                End If
                                iPocetStlpcov += 1
                            End If
                        Next
                    Next
                Next
            End If

            mWork.SaveAs(filename)


            If Not ShowExcel Then
                mSheet = Nothing
                mWork = Nothing
                mExcel.Quit()
                mExcel = Nothing
                System.GC.Collect()
            End If

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

        Catch ex As Exception
            mSheet = Nothing
            mWork = Nothing
            mExcel.Quit()
            mExcel = Nothing
            System.GC.Collect()

            If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
                If bInvariant Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = TempCis
                End If
            End If

            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Computes the size at which an image fits inside size while keeping its aspect ratio. The
    ''' results come back only through destWidth and destHeight.
    ''' </summary>
    Public Shared Function resizeImagePreExcel(ByVal imgToResize As System.Drawing.Image, ByVal size As Size, ByRef destWidth As Integer, ByRef destHeight As Integer)

        Dim sourceWidth As Integer = CInt(imgToResize.Width)
        Dim sourceHeight As Integer = CInt(imgToResize.Height)

        Dim nPercent As Single = 0
        Dim nPercentW As Single = 0
        Dim nPercentH As Single = 0

        ' The / operator divides as floating point, so the ratios keep their fractions.
        nPercentW = (size.Width / sourceWidth)
        nPercentH = (size.Height / sourceHeight)

        ' The smaller ratio wins, so neither side exceeds the box. Example: 800 by 600 into 400 by
        ' 400 gives 0.5 and about 0.667, so the factor is 0.5 and the result 400 by 300. Ratios
        ' above 1 enlarge small images.
        If nPercentH < nPercentW Then
            nPercent = nPercentH
        Else
            nPercent = nPercentW
        End If

        destWidth = CInt(sourceWidth * nPercent)
        destHeight = CInt(sourceHeight * nPercent)

    End Function

    ''' <summary>
    ''' arMatches grows by one element per match and receives each address from Range.Address, in
    ''' absolute form such as $B$3; with no match it is left as passed.
    ''' </summary>
    Public Shared Function FindAll(ByVal sText As String, ByRef oSht As Object, _
                                  ByRef sRange As String, _
                                  ByRef arMatches() As String _
                                  ) _
       As Boolean
        ' Return list of cells where sText occurs within sRange of
        ' worksheet oSht.  You should be aware that Find looks
        ' for word parts, so "AAAA" appears to match "AA" etc.
        ' Returns True if at least 1 match is found, else returns False.

        Dim iKnt As Integer
        Dim oCell As Object
        Dim sAddress As Object

        iKnt = 0
        ' Only the search text, LookIn and lookat are given. The other Find settings are whatever
        ' Excel last used, since Excel keeps them between searches.
        oCell = oSht.Range(sRange).Find(what:=sText, _
                                        LookIn:=-4163, _
                                        lookat:=2)
        If Not oCell Is Nothing Then
            sAddress = oCell.Address
            Do While Not oCell Is Nothing
                ReDim Preserve arMatches(iKnt)
                arMatches(iKnt) = oCell.Address
                oCell = oSht.Range(sRange).FindNext(oCell)
                iKnt = iKnt + 1
                ' FindNext wraps around to the start of the range, so the loop stops when it
                ' returns to the first address. Matches at A1 and C5 give arMatches {"$A$1",
                ' "$C$5"} and True.
                If oCell.Address = sAddress Then
                    Exit Do
                End If
            Loop
            FindAll = True
        Else
            FindAll = False
        End If

        FindAll = FindAll

    End Function

#Region "CSV"
    Private Shared Function NoNullRep(ByVal o As Object) As Object
        If Not o Is DBNull.Value Then
            Return o
        Else
            Return DBNull.Value
        End If
    End Function


    ''' <summary>
    ''' Writes a semicolon-separated file in the system ANSI code page (Encoding.Default) and
    ''' replaces any existing file. It writes a header line first, then one line per row, with
    ''' visible columns only.
    ''' </summary>
    ''' <summary>
    ''' Fills an Excel form template, as CExportDocTxt.ToDOCForm does for Word: the workbook is saved
    ''' under FileName first, every [[Kod]] of ZoznamPol becomes its value, each column of table
    ''' fills the cells below its [[Column]] mark, one row per table row, and Obr is placed at the
    ''' [[OBR]] mark. Excel stays open with the filled form.
    ''' </summary>
    Public Shared Sub ToXLSForm(ByVal FileSablona As String, ByVal FileName As String, ByVal ZoznamPol As ArrayList, ByVal table As Data.DataTable, ByRef Obr As Image)
        Dim oExcel As Object = CreateExcelObject()
        If oExcel Is Nothing Then Throw New Exception("Nie je možný export do formátu MS Excel. Aplikácia MS Excel nie je nainštalovaná.")
        Try
            ' Alerts stay off for the whole call, so SaveAs over an existing FileName replaces it
            ' without a prompt.
            oExcel.DisplayAlerts = False
            Dim oWork As Object = oExcel.Workbooks.Open(FileSablona)
            oWork.SaveAs(FileName)
            ' ActiveSheet is the sheet that was active when the template was saved, so all marks
            ' must be on that sheet.
            Dim oSht As Object = oWork.ActiveSheet
            If ZoznamPol IsNot Nothing Then
                For Each ep As ExportPol In ZoznamPol
                    ' Each ExportPol supplies a Kod and a Value, and every occurrence of its mark
                    ' within the used range is replaced.
                    oSht.UsedRange.Replace("[[" & ep.Kod & "]]", ep.Value, 2)
                Next
            End If
            If table IsNot Nothing Then
                For Each col As Data.DataColumn In table.Columns
                    ' A column whose mark does not occur is skipped, so the table may hold more
                    ' columns than the template uses.
                    Dim bunka As Object = oSht.UsedRange.Find("[[" & col.ColumnName & "]]", , -4163, 1)
                    If bunka Is Nothing Then Continue For
                    Dim riadok As Integer = bunka.Row, stlpec As Integer = bunka.Column
                    ' The mark cell is cleared and then receives the first row, so values fill
                    ' downward from the mark: a mark at B4 and three rows give B4, B5 and B6.
                    ' Cells below are overwritten without checking what they hold.
                    bunka.Value = ""
                    For i As Integer = 0 To table.Rows.Count - 1
                        ' & "" turns DBNull into an empty string, so null fields write blank
                        ' cells.
                        oSht.Cells(riadok + i, stlpec).Value = table.Rows(i)(col) & ""
                    Next
                Next
            End If
            If Obr IsNot Nothing Then
                Dim bunka As Object = oSht.UsedRange.Find("[[OBR]]", , -4163, 1)
                If bunka IsNot Nothing Then
                    bunka.Value = ""
                    ' AddPicture takes a file path, so the image goes through a fixed temporary
                    ' PNG file that each call overwrites.
                    Dim subor As String = IO.Path.Combine(IO.Path.GetTempPath(), "SvydoObr.png")
                    Obr.Save(subor, Imaging.ImageFormat.Png)
                    ' The picture is embedded rather than linked, placed at the mark cell's
                    ' top-left corner, and scaled by 0.75, the points-per-pixel ratio at 96 DPI: a
                    ' 400 by 200 pixel image becomes 300 by 150 points.
                    oSht.Shapes.AddPicture(subor, False, True, bunka.Left, bunka.Top, Obr.Width * 0.75, Obr.Height * 0.75)
                End If
            End If
            oWork.Save()
            ' Excel is shown only once the form is complete and saved.
            oExcel.Visible = True
        Catch ex As Exception
            ' Excel is closed only on failure; on success it stays open with the form.
            oExcel.Quit()
            oExcel = Nothing
            GC.Collect()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each visible column becomes one field, in table order, and both header and data fields pass
    ''' through CSVformat. DataFormatter receives CStr of the cell, and its result is used as text.
    ''' </summary>
    Public Shared Sub ToCSV(ByVal t As Data.DataTable, ByVal filename As String, Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0, _
           Optional ByVal ColVisFormatter As ColVisibleDelegate = Nothing, _
           Optional ByVal ColNameFormatter As ColNameDelegate = Nothing, _
           Optional ByVal DataFormatter As DataFormatterDelegate = Nothing)

        Try

            Dim spr As System.IO.StreamWriter
            spr = New System.IO.StreamWriter(filename, False, System.Text.Encoding.Default)

            Dim i, j As Integer
            Dim s As String
            Dim sNazov As String
            Dim sHodnota As String

            Dim sCaption As String
            Dim zobrazit As Boolean

            For j = 0 To t.Columns.Count - 1
                zobrazit = True
                If Not ColVisFormatter Is Nothing Then
                    ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                End If
                If zobrazit Then
                    If Not ColNameFormatter Is Nothing Then
                        ColNameFormatter.Invoke(t.Columns(j).ColumnName, sNazov)
                        sCaption = sNazov
                    Else
                        sCaption = t.Columns(j).ColumnName
                    End If

                    sCaption = CSVformat(sCaption)

                    ' Joins fields with ";" without a leading separator. CSVformat always returns
                    ' at least two quote characters, so the empty test matches only before the
                    ' first field.
                    If s = "" Then
                        s = sCaption
                    Else
                        s = s & ";" & sCaption
                    End If

                End If
            Next
            ' The header line is written even when the table has no rows, so an empty table gives
            ' a one-line file.
            spr.WriteLine(s)

            If t.Rows.Count > 0 Then
                Dim tmp As String
                For i = 0 To t.Rows.Count - 1
                    tmp = ""
                    s = ""
                    For j = 0 To t.Columns.Count - 1
                        zobrazit = True
                        If Not ColVisFormatter Is Nothing Then
                            ColVisFormatter.Invoke(t.Columns(j).ColumnName, zobrazit)
                        End If
                        If zobrazit Then
                            If t.Rows(i).Item(j) IsNot DBNull.Value Then
                                If Not DataFormatter Is Nothing Then
                                    DataFormatter.Invoke(t.Columns(j).ColumnName, CStr(t.Rows(i).Item(j)), sHodnota)
                                    s = sHodnota
                                Else
                                    ' Without a formatter the value is converted to String
                                    ' implicitly, so numbers and dates follow the current thread
                                    ' culture.
                                    s = t.Rows(i).Item(j)
                                End If
                            Else
                                s = ""
                            End If

                            s = CSVformat(s)

                            If tmp = "" Then
                                tmp = s
                            Else
                                tmp = tmp & ";" & s
                            End If
                        End If
                    Next
                    spr.WriteLine(tmp)
                Next
            End If
            spr.Close()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Quotes a field for CSV: inner double quotes are doubled and the whole value is wrapped in
    ''' quotes. dat starts as True, so every value is quoted, not only those with spaces, semicolons
    ''' or commas: abc gives "abc", a"b gives "a""b", and an empty value gives two quote characters.
    ''' </summary>
    Public Shared Function CSVformat(ByVal hodnota As String) As String
        Dim dat As Boolean = True

        If Right(hodnota, 1) = " " Then dat = True
        If Left(hodnota, 1) = " " Then dat = True
        If InStr(hodnota, ";") > 0 Then dat = True
        If InStr(hodnota, ",") > 0 Then dat = True
        If InStr(hodnota, " ") > 0 Then dat = True
        If InStr(hodnota, """") > 0 Then
            hodnota = Replace(hodnota, """", """""")
            dat = True
        End If
        If dat Then
            hodnota = """" & hodnota & """"
        End If
        Return hodnota
    End Function

#End Region

#Region "Text"

    ''' <summary>
    ''' Writes a pipe-separated text file with the Visual Basic file functions: a header line of
    ''' column names, then one line per row. Every field is followed by "|", so lines end with a
    ''' trailing pipe: columns A and B give "A|B|". All columns are written, and no delegates apply.
    ''' </summary>
    Public Shared Sub ToTxt(ByVal t As Data.DataTable, ByVal filename As String)


        Dim RetVal As Integer = FreeFile()
        Dim i As Integer
        Dim j As Integer
        Dim s As String

        ' OpenMode.Output creates the file or replaces its content.
        FileOpen(RetVal, filename, OpenMode.Output)
        s = ""
        For i = 0 To t.Columns.Count - 1
            s = s & t.Columns.Item(i).ColumnName
            s = s & "|"
        Next
        PrintLine(RetVal, s)

        For i = 0 To t.Rows.Count - 1
            s = ""
            For j = 0 To t.Columns.Count - 1
                If t.Rows(i).Item(j) IsNot DBNull.Value Then
                    ' Values are concatenated as strings in the current culture, and DBNull
                    ' becomes an empty field. A value containing "|" or a line break is written as
                    ' it is.
                    s = s & t.Rows(i).Item(j)
                Else
                    s = s & ""
                End If
                s = s & "|"
            Next
            PrintLine(RetVal, s)
        Next
        FileClose(RetVal)


    End Sub

#End Region

    ''' <summary>
    ''' Kills every running process named EXCEL whose Id is not in iProcess, the list
    ''' NacitajExcelProcess recorded before the export. Only instances started after that snapshot
    ''' are ended, whoever started them, and each killed process is disposed.
    ''' </summary>
    Public Shared Sub UkoncExcelProcess(ByVal iProcess() As Long)
        Const cProc = "EXCEL"

        Dim proc As Process
        Dim procesy() As Process
        Dim iIndex As Integer
        Dim bKonec As Boolean

        procesy = System.Diagnostics.Process.GetProcessesByName(cProc)
        If procesy.Length > 0 Then
            'prechadzam vsetky EXCEL apps
            For Each proc In procesy
                'teraz pre kazdy proces hladam, ci je v zozname procesov,
                'ktore este existovali pred spustenim funkcie Excel export.
                'ak nie je v tomto zozname, znamena to, ze
                'mohol byt spusteny Excel export.
                bKonec = False
                iIndex = 0

                ' An empty array would skip this check and mark every Excel process for killing;
                ' NacitajExcelProcess never returns one, as it always leaves at least one element.
                If iProcess.Length > 0 Then
                    For iIndex = 0 To iProcess.Length - 1
                        If iProcess(iIndex) = proc.Id Then
                            'nasiel v pridanom zozname, tento EXCEL proces p
                            'spusteny Excel export nebol.
                            bKonec = True
                            Exit For
                        End If
                    Next
                End If
                If Not bKonec Then
                    proc.Kill()
                    proc.Dispose()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Records the Ids of all running EXCEL processes into iProcess, to be passed to
    ''' UkoncExcelProcess after an export. When none is running, the array has one element, 0, which
    ''' matches no Excel process.
    ''' </summary>
    Public Shared Sub NacitajExcelProcess(ByRef iProcess() As Long)
        Const cProc = "EXCEL"
        Dim proc As Process
        Dim procesy() As Process
        Dim iIndex As Integer

        ReDim iProcess(0)
        procesy = System.Diagnostics.Process.GetProcessesByName(cProc)
        If procesy.Length > 0 Then
            ReDim iProcess(procesy.Length - 1)
            iIndex = 0
            For Each proc In procesy
                iProcess(iIndex) = proc.Id

                iIndex = iIndex + 1
            Next
        End If
    End Sub

End Class
