' Builds an Excel attendance workbook for a filtered set of employees and streams it to the
' browser as a download. Page_Load reads the filter from Session("exportxls") and the period from
' Session("datum_od") and Session("datum_do"), loads the matching employees and runs attendance
' processing for each one. Each employee whose processing succeeds gets a sheet with the daily
' overview built by CopyDennyPrehladToShowTable. That employee also gets one row in the summary
' table, which CreateTableSumar builds and AddToTableSumar fills. The summary sheet is added first
' but filled only after the loop, and the database connection is closed before the response is
' written.
Imports System.IO
Imports System.Web
Imports System.Web.UI.WebControls
Imports ClosedXML.Excel
Imports CalriTro
Imports System.Web.UI

Public Class wpgExport
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before Page_Load, so an unauthenticated request is sent to the logout page before any
    ''' session data is read.
    ''' </summary>
    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit

        If Not My.User.IsAuthenticated Then

            Response.Redirect("~/logout.aspx")

        End If

    End Sub

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Globallib supplies the database connection and settings used throughout the page;
        ' without it the user is sent to the logout page.
        If Globallib Is Nothing Then
            Response.Redirect("~/logout.aspx")
        End If


        ' The first four tables are taken from each employee's DochZam inside the loop. dtShow is
        ' assigned by CopyDennyPrehladToShowTable through its ByRef parameter.
        Dim dtSumarDochMes, dtDennyPrehladMes, dtSumarPrerMes, dtTelepraca As DataTable
        Dim dtShow As DataTable  'tabuľka s denným prehľadom pre jeden výstupný riadok na sumár

        ' The session value is pipe-separated: the first part goes to pismenoPriez, and the optional
        ' later parts fill osCislo, kodOrg and kodSkup in that order. Parts that are absent stay
        ' empty. An empty or missing value produces no file at all.
        Dim s As String = CType(Session("exportxls"), String)


        If s <> "" Then


            Dim pismenoPriez As String
            Dim osCislo As String = ""
            Dim kodOrg As String = ""
            Dim kodSkup As String = ""
            Dim p() As String
            ' Split returns at least one element, so p(0) exists even when s has no pipe. For
            ' example, "A|123" gives pismenoPriez "A" and osCislo "123", and leaves kodOrg and
            ' kodSkup empty.
            p = Split(s, "|")

            pismenoPriez = p(0)
            If p.Length > 1 Then osCislo = p(1)
            If p.Length > 2 Then kodOrg = p(2)
            If p.Length > 3 Then kodSkup = p(3)

            Dim s2 As String = ""
            ' On failure s2 receives the error text, which is stored in Session("chyba") for the
            ' error page.
            If Not Globallib.OpenDBConnection(s2, "20060511", False) Then
                Session("chyba") = s2
                Response.Redirect("wpgDochError.aspx")
                Return
            End If

            Dim zamOut As ArrayList
            ' Loads the employees matching the filter and period into zamOut. On failure the
            ' message in s2 is logged, and the test on s2 below then skips the export.
            If Not Globallib.NacitanieZamestnancov(zamOut, s2, pismenoPriez, osCislo, kodOrg, kodSkup, "", CType(Session("datum_od"), Date), CType(Session("datum_do"), Date), "") Then
                FileLogger.WriteLog(s2)
            End If

            ' The workbook is built only when no error text came back. From here on, s2 is reused
            ' to hold sheet names.
            If s2 = "" Then

                Dim prerusenie As New PrerusenieOp
                prerusenie.Init(Globallib.DBConnection, False, "", "", False)
                prerusenie.OrderString = "PoradCislo ASC"
                ' Only interruptions of type '1' or '2' with PrichodAN = 0 are loaded. Each row
                ' becomes one extra column on the summary sheet, in PoradCislo order.
                prerusenie.WhereString = "(TypPrerus ='1' OR TypPrerus ='2') AND PrichodAN=0 "
                prerusenie.OrderString = "PoradCislo ASC"
                prerusenie.LoadData()

                Dim dtPreruseneOP As DataTable = prerusenie.cisDataTable

                ' iIndex is the position of the next employee sheet. It starts at 1 because the
                ' summary sheet is added first, and it advances only when a sheet is actually
                ' added.
                Dim iIndex As Integer = 1

                Using wb As New XLWorkbook()

                    Dim Table As DataTable = New DataTable()
                    wb.AddWorksheet("Sumár")
                    ' Table is passed ByRef and replaced with the new summary table, so the empty
                    ' table created just above is not the one that gets filled.
                    CreateTableSumar(Table, dtPreruseneOP)


                    Dim dochZam As DochZam
                    For Each zam As Zamestnanec In zamOut

                        ' A fresh DochZam is configured for a single employee over the session
                        ' period. It must be initialised with InitA and then InitB before its
                        ' tables are read.
                        dochZam = New DochZam
                        dochZam.GlobalLibX = Globallib
                        dochZam.DBConn = Globallib.DBConnection
                        dochZam.Nastavenia = Globallib.Nastavenia
                        dochZam.AktualnyCas = DateTime.Now
                        dochZam.ObdobieOd = CType(Session("datum_od"), Date)
                        dochZam.ObdobieDo = CType(Session("datum_do"), Date)
                        dochZam.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam
                        dochZam.Zam = zam.OsCislo
                        dochZam.OrgUtvar = ""

                        dochZam.InitA()
                        dochZam.InitB()

                        dtSumarDochMes = dochZam.TableSumarDoch
                        dtDennyPrehladMes = dochZam.TableDennyPrehlad
                        dtSumarPrerMes = dochZam.TableSumarPrer
                        dtTelepraca = dochZam.TableTelepraca

                        ' Employees whose processing returns False get neither a sheet nor a
                        ' summary row.
                        If dochZam.SpracujDochadzkuZam(CType(Session("datum_od"), Date), CType(Session("datum_do"), Date), zam, False) Then

                            ' zapisat na novu strana v xls
                            s2 = zam.Priezvisko + " " + zam.Meno + " " + zam.OsCislo

                            ' Excel limits worksheet names to 31 characters, so longer names are
                            ' shortened while keeping the personal number whole. For example, a
                            ' 26-character name with a 6-character number gives 33 characters; Mid
                            ' keeps 29 - 6 = 23 name characters, and a space plus the number
                            ' brings the total to 30.
                            If Len(s2) > 30 Then
                                s2 = Mid(zam.Priezvisko + " " + zam.Meno, 1, 29 - Len(zam.OsCislo)) + " " + zam.OsCislo
                            End If

                            wb.AddWorksheet(s2)

                            ' Only the first row of the employee's summary table feeds the summary
                            ' sheet.
                            Dim drSumar As DataRow = dtSumarDochMes.Rows(0)
                            ' Pridanie riadku do tabulky so sumarom
                            AddToTableSumar(drSumar, Table, dtSumarPrerMes, dtPreruseneOP)

                            CopyDennyPrehladToShowTable(dtDennyPrehladMes, dtShow, dochZam.KodStlpcaOdprac, dochZam.mIndexColPrerusDennyPrehlad)


                            ' The inserted table's header row is hidden below, so the captions are
                            ' written by hand into row 2. The data starts in row 3, and row 1
                            ' stays empty.
                            For j As Integer = 0 To dtShow.Columns.Count - 1
                                wb.Worksheets(iIndex).Cell(2, j + 1).Value = dtShow.Columns(j).Caption
                                wb.Worksheets(iIndex).Cell(2, j + 1).Style.Font.Bold = True
                            Next

                            wb.Worksheets(iIndex).Cell(3, 1).InsertTable(dtShow)
                            wb.Worksheets(iIndex).Tables.FirstOrDefault.ShowAutoFilter = False
                            wb.Worksheets(iIndex).Tables.FirstOrDefault.ShowHeaderRow = False

                            ' Fixed widths cover only the first eight columns; the interruption
                            ' columns keep the default width.
                            wb.Worksheets(iIndex).Column(1).Width = 3.5

                            wb.Worksheets(iIndex).Column(2).Width = 10
                            wb.Worksheets(iIndex).Column(3).Width = 10
                            wb.Worksheets(iIndex).Column(4).Width = 7
                            wb.Worksheets(iIndex).Column(5).Width = 7
                            wb.Worksheets(iIndex).Column(6).Width = 13
                            wb.Worksheets(iIndex).Column(7).Width = 13
                            wb.Worksheets(iIndex).Column(8).Width = 13


                            iIndex = iIndex + 1


                        End If


                    Next


                    ' This runs after the loop, so the summary sheet holds one row per processed
                    ' employee. Captions go in row 1 and the data starts in row 2.
                    For j As Integer = 0 To Table.Columns.Count - 1
                        wb.Worksheets(0).Cell(1, j + 1).Value = Table.Columns(j).Caption
                        wb.Worksheets(0).Cell(1, j + 1).Style.Font.Bold = True
                    Next


                    wb.Worksheets(0).Cell(2, 1).InsertTable(Table)
                    wb.Worksheets(0).Tables.FirstOrDefault.ShowAutoFilter = False
                    wb.Worksheets(0).Tables.FirstOrDefault.ShowHeaderRow = False


                    wb.Worksheets(0).Column(1).Width = 30

                    For i As Integer = 2 To 7
                        wb.Worksheets(0).Column(i).Width = 12
                    Next

                    ' The summary has seven fixed columns, so interruption i sits at sheet column
                    ' i + 8; for example, the first interruption is in column 8.
                    For i As Integer = 0 To dtPreruseneOP.Rows.Count - 1
                        wb.Worksheets(0).Column(i + 8).Width = 8
                    Next

                    ' The connection is closed before the response is written, because
                    ' Response.End stops the page and no later code would run.
                    Globallib.CloseDBConnection()

                    Response.Clear()
                    Response.Buffer = True
                    Response.Charset = ""
                    Response.ContentType = "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet"
                    Response.AddHeader("content-disposition", "attachment;filename=SVYDOExport" + Format(Date.Today, "yyyyMMdd") + ".xlsx")

                    ' The workbook is saved to memory first and then copied to the output stream.
                    ' Response.End then stops any further page processing.
                    Using MyMemoryStream As New MemoryStream()
                        wb.SaveAs(MyMemoryStream)

                        MyMemoryStream.WriteTo(Response.OutputStream)
                        Response.Flush()
                        Response.End()
                    End Using
                End Using

            Else
                ' On the error path the connection is closed as well.
                Globallib.CloseDBConnection()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the table for one employee's day sheet: ten fixed text columns, then one column for
    ''' each source column from IndexSlpecPrerus onward whose caption is not "#". ciel is ByRef and
    ''' replaced with a new table. Every value is stored as text, and missing values become empty
    ''' strings through concatenation with "". The worked-time column named by stlpecOdpr and the
    ''' NadcasDenny column pass through HMTime.FormatHHMM.
    ''' </summary>
    Private Sub CopyDennyPrehladToShowTable(ByRef zdr As DataTable, ByRef ciel As DataTable, ByRef stlpecOdpr As String, ByVal IndexSlpecPrerus As Integer)
        ' Create Column 
        ciel = New DataTable()
        Dim column As DataColumn
        Dim Row As DataRow

        ' Create new DataColumn, set DataType,  
        column = New DataColumn()
        column.Caption = ""

        column.ColumnName = "Den"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        ' Create new DataColumn, set DataType,  
        column = New DataColumn()
        column.Caption = "Dátum"

        column.ColumnName = "Datum"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Prac.doba"

        column.ColumnName = "PracovnaDoba"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Príchod"

        column.ColumnName = "Prichod"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Odchod"

        column.ColumnName = "Odchod"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Odpracované"

        column.ColumnName = "ODPRAC"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Náhrada"

        column.ColumnName = "Nahrada"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Náhrada za sv."

        column.ColumnName = "NahradaSv"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "+/-"

        column.ColumnName = "PM"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Nadčas"

        column.ColumnName = "NadcasDenny"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        ' Nacitanie mien stlpcov z prerusenii

        For i As Integer = IndexSlpecPrerus To zdr.Columns.Count - 1
            ' Columns captioned "#" are skipped. The others take a short caption from
            ' VratSkrPrerusenia but keep the source column name, so the row copy below can match
            ' them.
            If zdr.Columns(i).Caption <> "#" Then
                column = New DataColumn()
                column.Caption = VratSkrPrerusenia(zdr.Columns(i).Caption)
                column.ColumnName = zdr.Columns(i).ColumnName
                column.DataType = GetType(String)
                ciel.Columns.Add(column)
            End If

        Next i


        For Each rowX As DataRow In zdr.Rows
            Row = ciel.NewRow()

            Row("Den") = rowX("Den") & ""
            ' Datum is the only value turned into date text, in day.month.year form.
            Row("Datum") = Format(rowX("Datum"), "dd.MM.yyyy")
            Row("PracovnaDoba") = rowX("DobaPreDen") & ""
            Row("Prichod") = rowX("Prichod") & ""
            Row("Odchod") = rowX("Odchod") & ""

            ' stlpecOdpr names the source column for worked time; the caller passes
            ' DochZam.KodStlpcaOdprac.
            Row("ODPRAC") = HMTime.FormatHHMM(rowX(stlpecOdpr) & "")
            Row("Nahrada") = rowX("OdpracNahrada") & ""
            Row("NahradaSv") = rowX("NeodpracSv") & ""
            Row("PM") = rowX("PM") & ""


            Row("NadcasDenny") = HMTime.FormatHHMM(rowX("NadcasDenny") & "")

            ' This uses the same start index and "#" filter as the column loop above, so each
            ' copied value has a matching target column.
            For i As Integer = IndexSlpecPrerus To zdr.Columns.Count - 1
                If zdr.Columns(i).Caption <> "#" Then
                    Row(zdr.Columns(i).ColumnName) = rowX(zdr.Columns(i).ColumnName) & ""
                End If

            Next

            ciel.Rows.Add(Row)

        Next rowX
    End Sub

    ''' <summary>
    ''' Replaces ciel (ByRef) with the summary table: seven fixed text columns, then one column per
    ''' interruption row, named by KodPrerus and captioned by SkratkaPrerus. AddToTableSumar fills
    ''' these columns by the same KodPrerus names, so both must use the same interruption table.
    ''' </summary>
    Private Sub CreateTableSumar(ByRef ciel As DataTable, TablePrerusenia As DataTable)
        ' Create Column 
        ciel = New DataTable()
        Dim column As DataColumn
        Dim Row As DataRow

        ' Create new DataColumn, set DataType,  
        column = New DataColumn()
        column.Caption = "Priezvisko, meno"

        column.ColumnName = "PriezviskoMeno"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        ' Create new DataColumn, set DataType,  
        column = New DataColumn()
        column.Caption = "Fond"

        column.ColumnName = "FondSum"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Odpracované"

        column.ColumnName = "OdpracSum"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Náhrada"

        column.ColumnName = "NahradaSum"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Náhrada za sv."

        column.ColumnName = "NahradaSvSum"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "+/-"

        column.ColumnName = "RozdielSum"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        column = New DataColumn()
        column.Caption = "Nadčas"

        column.ColumnName = "NadcasSum"
        column.DataType = GetType(String)
        ciel.Columns.Add(column)

        For Each row In TablePrerusenia.Rows
            column = New DataColumn()
            column.Caption = CType(row("SkratkaPrerus") & "", String)

            ' KodPrerus must be unique across rows, since adding a second column with the same
            ' name to a DataTable throws.
            column.ColumnName = CType(row("KodPrerus"), String)
            column.DataType = GetType(String)
            ciel.Columns.Add(column)
        Next

    End Sub

    ''' <summary>
    ''' Adds one summary row per employee and copies the totals as text. Each interruption column
    ''' gets the employee's total, looked up by personal number and code. Codes with no matching
    ''' total stay empty.
    ''' </summary>
    Private Sub AddToTableSumar(ByRef dr As DataRow, ByRef ciel As DataTable, ByRef tableSumarPrerus As DataTable, ByVal TablePrerus As DataTable)

        Dim rowCiel As DataRow
        rowCiel = ciel.NewRow()
        rowCiel("PriezviskoMeno") = dr("PriezMeno") & ""
        rowCiel("FondSum") = dr("Fond") & ""
        rowCiel("OdpracSum") = dr("OdpracovaneSum") & ""
        rowCiel("NahradaSum") = dr("OdpracNahradaSum") & ""
        rowCiel("NahradaSvSum") = dr("NeodpracSvSum") & ""
        rowCiel("RozdielSum") = dr("RozdielSum") & ""
        rowCiel("NadcasSum") = dr("Nadcas") & ""

        For i As Integer = 0 To TablePrerus.Rows.Count - 1
            rowCiel(TablePrerus.Rows(i)("KodPrerus")) = VratSumarizaciuPrerus(dr("OsCislo"), TablePrerus.Rows(i)("KodPrerus"), tableSumarPrerus)
        Next

        ciel.Rows.Add(rowCiel)

    End Sub

    Function VratSumarizaciuPrerus(ByVal OsCislo As String, ByVal KodPrerus As String, tableSumarPrerus As DataTable) As String

        Dim rowRes As DataRow
        ' Rows.Find requires tableSumarPrerus to have a two-column primary key whose order matches
        ' this key: personal number, then interruption code.
        rowRes = tableSumarPrerus.Rows.Find(New Object() {OsCislo, KodPrerus})
        If Not rowRes Is Nothing Then
            Return CType(rowRes("SumarPrerus"), String)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the text before the first "|", or the whole caption when there is none. For example,
    ''' "AB|long text" gives "AB".
    ''' </summary>
    Private Function VratSkrPrerusenia(ByVal t As String) As String
        Dim res As String = t
        Dim pos = InStr(t, "|")
        If pos > 0 Then
            res = Mid(t, 1, pos - 1)
        End If
        Return res
    End Function
End Class
