' Builds a printable attendance record for one employee inside Panel1 from DataTables held in
' session, using print settings from Globallib.Nastavenia. Page_PreInit sends unauthenticated
' users to the login page. Page_Load then lays out, in order, a heading with the owner and the
' print time, employee and period details, a block of monthly totals, a day-by-day grid, a list of
' interruption totals two to a row, and a signature line. Every cell comes from AddtableCell or
' AddTableHeader, grid times pass through FormatujHMTimePreTlac, and interruption column headings
' come from VratSkratkuPrerusenia. The database is opened twice, for the employee lookup and for
' the Tlac1ZoznPrer parameter, and is closed after each use.
Option Strict Off

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Imports CalriTro

Public Class Print01
    Inherits System.Web.UI.Page
    Private mObdobieOd As DateTime
    Private mObdobieDo As DateTime
    ''' <summary>
    ''' Index of the first interruption column in the daily table; the grid loops in Page_Load use
    ''' the same value, 51, as a literal.
    ''' </summary>
    Const cIndexStlpecPrerus As Integer = 51
    ''' <summary>
    ''' The member names are lowercase on purpose: AddtableCell writes HorizAlign.ToString straight
    ''' into the CSS text-align rule, so renaming a member changes the emitted CSS.
    ''' </summary>
    Private Enum eHorizAlign
        left
        center
        right
    End Enum

    ''' <summary>
    ''' Runs before any session table is read, so an unauthenticated request is redirected before
    ''' Page_Load can touch the session data.
    ''' </summary>
    Private Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit

        If My.User.IsAuthenticated = False Then
            Response.Redirect("~/login.aspx")
        End If

    End Sub

    ''' <summary>
    ''' Appends one cell holding text as a literal to trow, styled inline. sirkaCm is a number in
    ''' centimetres given as a string, and the width rule is added only when it is non-empty. For
    ''' example, sirkaCm "1.2", Bold True and right alignment give
    ''' "background-color:White;font-weight: bold;width:1.2cm;padding-right:4px; text-align:right;".
    ''' </summary>
    Private Sub AddtableCell(ByRef trow As TableRow, ByVal text As String, Optional ByVal sirkaCm As String = "", Optional ByVal Bold As Boolean = False,
                             Optional HorizAlign As eHorizAlign = eHorizAlign.left)

        Dim tCell As New TableCell()
        Dim cLiteral As New LiteralControl()
        ' The "4cm" default is only overwritten and read when sirkaCm is non-empty, so a cell with
        ' no width argument gets no width rule.
        Dim Sirka As String = "4cm"
        Dim style As String = ""

        cLiteral.Text = text

        If sirkaCm <> "" Then
            Sirka = sirkaCm.ToString & "cm"
        End If

        style = "background-color:White;"

        If Bold = True Then
            style &= "font-weight: bold;"
        End If

        If sirkaCm <> "" Then
            style &= "width:" & Sirka & ";"
        End If

        ' One text-align rule a cell (a style holding the property twice is refused under Mono).
        ' Right-aligned cells also get 4px of padding so numbers do not touch the border.
        If HorizAlign = Print01.eHorizAlign.right Then
            style &= "padding-right:4px; "
        End If
        style &= "text-align:" & HorizAlign.ToString & ";"

        If style <> "" Then
            ' The style always starts with the background rule, so it is never empty and this
            ' attribute is set on every cell.
            tCell.Attributes("style") = style
        End If

        tCell.Controls.Add(cLiteral)
        trow.Cells.Add(tCell)

    End Sub

    ''' <summary>
    ''' Header cells take no styling here; their look comes from the CSS class of the table they are
    ''' added to.
    ''' </summary>
    Private Sub AddTableHeader(ByRef trow As TableHeaderRow, ByVal text As String)

        Dim cell As New TableHeaderCell()

        cell.Controls.Add(New LiteralControl(text))
        trow.Cells.Add(cell)

    End Sub

    ''' <summary>
    ''' Normalises a time string for printing. Empty input returns empty, a single leading "*" is
    ''' removed, and the rest is parsed with HMTime.StringToHMTime and rendered again with
    ''' HMTimeToString. For example, "*7:30" is parsed as "7:30", so the marker never appears in
    ''' print.
    ''' </summary>
    Private Function FormatujHMTimePreTlac(ByVal Cas As String) As String

        If Cas = "" Then
            Return ""
        End If

        If Mid(Cas, 1, 1) = "*" Then
            Cas = Mid(Cas, 2)
        End If

        Cas = HMTime.HMTimeToString(HMTime.StringToHMTime(Cas))

        Return Cas

    End Function

    ''' <summary>
    ''' Looks up the employee by personal number and returns the full name from
    ''' Globallib.CeleMenoZam. It also writes the organisational unit code into OrgUtvarZam through
    ''' ByRef. If the connection cannot be opened, the error text goes to Session("chyba") and the
    ''' request is sent to the error page.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef OrgUtvarZam As String) As String

        Dim Zam As New Zamestnanec()
        Dim ChybaStr As String = ""

        If Globallib.OpenDBConnection(ChybaStr, "20060511", False) = False Then
            Session("chyba") = ChybaStr
            Response.Redirect("wpgDochError.aspx")
            Return ""
        End If

        Dim ZamOp As New ZamestnanecOp()

        ZamOp.Init(Globallib.DBConnection, False, "", "", False)
        ' Single quotes in the number are doubled before it is placed inside the quoted filter
        ' string.
        ZamOp.WhereString = "OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        ZamOp.Nastavenia = Globallib.Nastavenia
        ZamOp.LoadData()
        ' A row is converted only when exactly one record matches; for zero or several matches,
        ' Zam keeps the Zamestnanec created in its declaration.
        If ZamOp.cisDataTable.Rows.Count = 1 Then
            Zam = CType(ZamOp.CreateCisObj(ZamOp.cisDataTable.Rows(0)), Zamestnanec)
        End If
        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ' A failure while closing the connection clears the session user instead of being
            ' raised to the page.
            Session("user") = Nothing
        End Try
        If Not Zam Is Nothing Then

            OrgUtvarZam = Zam.KodOrg
            Return Globallib.CeleMenoZam(Zam)
        Else
            Zam = Nothing
        End If

    End Function

    ''' <summary>
    ''' Every table it reads must already be in session: TableSumarDoch (its first row supplies the
    ''' totals), TableDennyPrehlad (one row per day), TableSumarPrer (interruption totals) and
    ''' TablePrerusenia (used by VratSkratkuPrerusenia). KodStlpcaOdprac names the column that holds
    ''' daily worked time.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim tDoch As DataTable = CType(Session("TableSumarDoch"), DataTable)
        Dim dsDochTable As DataTable = CType(Session("TableDennyPrehlad"), DataTable)
        Dim cols As Integer
        Dim TablePrerus As DataTable = CType(Session("TableSumarPrer"), DataTable)

        Dim StlpecOdprac As String = CStr(Session("KodStlpcaOdprac"))
        Dim divControl As HtmlGenericControl
        Dim pControl As HtmlGenericControl
        Dim tblControl As Table
        Dim HeaderRow As TableHeaderRow
        Dim Radek As TableRow
        Dim r As Integer
        Dim c As Integer

        Dim DatRow As DataRow
        Dim OrgUtvar As String
        Dim OrgUtvarZam As String = ""

        ' Assumes the summary table has at least one row; only that first row is used for the
        ' header and totals.
        DatRow = tDoch.Rows(0)

        ' The column count bounds both interruption-column loops below, which start at index 51.
        cols = dsDochTable.Columns.Count

        ' The returned name lands in OrgUtvar, while the org unit code shown in the details table
        ' arrives through OrgUtvarZam.
        OrgUtvar = VratZamestnanca(CStr(DatRow("OsCislo")), OrgUtvarZam)

        ' div 
        divControl = New HtmlGenericControl("div")
        divControl.Attributes("style") = "overflow: no; margin: auto; padding:0px text-align:left; background-color:white; width:100%; float:left"

        pControl = New HtmlGenericControl("p")
        pControl.InnerHtml = Globallib.Nastavenia.NastaveniaLicenc.Vlastnik

        divControl.Controls.Add(pControl)
        Panel1.Controls.Add(divControl)
        '
        ' div 
        divControl = New HtmlGenericControl("div")
        divControl.Attributes("style") = "float:right;overflow: no; margin: auto; padding:0px text-align:right; position:relative; top:0px; background-color:white"
        pControl = New HtmlGenericControl("span")
        ' Print timestamp, for example "05.03.2024 14:07" in 24-hour form.
        pControl.InnerHtml = Format(Date.Now, "dd.MM.yyyy HH:mm")

        divControl.Controls.Add(pControl)
        Panel1.Controls.Add(divControl)

        '  Header label

        Dim divHeaderCenter As New HtmlGenericControl("div")
        divHeaderCenter.Attributes("style") = " margin:auto; text-align:center;"

        divControl = New HtmlGenericControl("div")
        divControl.Attributes("style") = " margin:auto; padding:0px  text-align:center; background-color:WHITE"

        Dim h1Control As New HtmlGenericControl("h1")

        h1Control.InnerHtml = "EVIDENCIA DOCHÁDZKY"

        divControl.Controls.Add(h1Control)
        divHeaderCenter.Controls.Add(divControl)
        Panel1.Controls.Add(divHeaderCenter)
        Panel1.Controls.Add(New HtmlGenericControl("br"))
        '
        ' Part header 
        tblControl = New Table
        tblControl.Attributes.Add("class", "udaje")
        '                                      ' Zamestnanec

        Radek = New TableRow
        ' The first row sets the label column to 7cm; later rows leave width empty and follow the
        ' table layout.
        AddtableCell(Radek, "Obdobie:", "7", Bold:=True)
        AddtableCell(Radek, CStr(Session("Obdobie")), "7", False)
        tblControl.Rows.Add(Radek)

        Radek = New TableRow
        AddtableCell(Radek, "Priezvisko, meno, titul:", Bold:=True)
        AddtableCell(Radek, CStr(DatRow("PriezMeno") & ""))
        tblControl.Rows.Add(Radek)

        Radek = New TableRow
        AddtableCell(Radek, "Osobné číslo:", Bold:=True)
        AddtableCell(Radek, CStr(DatRow("osCislo") & ""))
        tblControl.Rows.Add(Radek)

        Radek = New TableRow
        AddtableCell(Radek, "Org. utvar:", Bold:=True)
        AddtableCell(Radek, OrgUtvarZam)
        tblControl.Rows.Add(Radek)
        Panel1.Controls.Add(tblControl)

        Panel1.Controls.Add(New HtmlGenericControl("br"))
        tblControl = New Table
        tblControl.Attributes.Add("class", "udaje")

        Radek = New TableRow
        AddtableCell(Radek, "Fond:", "7", Bold:=True)
        ' Summary values are printed as stored in the summary row, without FormatujHMTimePreTlac,
        ' unlike the daily grid.
        AddtableCell(Radek, CStr(DatRow("Fond") & ""), "1.2", False, Print01.eHorizAlign.right)
        tblControl.Rows.Add(Radek)

        ' The previous-month overtime row and the closing overtime row are both shown only when
        ' ZobrazNadcas2 is "1", matching the Nadčas grid column.
        If Globallib.Nastavenia.ZobrazNadcas2 = "1" Then         ' Nadčas z min. mesaca 
            Radek = New TableRow
            AddtableCell(Radek, "Nadčas z minulého mesiaca:", Bold:=True)
            AddtableCell(Radek, CStr(DatRow("NadcasMinMesiac") & ""), "", False, Print01.eHorizAlign.right)
            tblControl.Rows.Add(Radek)
            Panel1.Controls.Add(tblControl)
        End If

        Radek = New TableRow
        AddtableCell(Radek, "Odpracované:", Bold:=True)
        AddtableCell(Radek, CStr(DatRow("OdpracovaneSum") & ""), "", False, Print01.eHorizAlign.right)
        tblControl.Rows.Add(Radek)
        Panel1.Controls.Add(tblControl)

        Radek = New TableRow
        AddtableCell(Radek, "Náhrada:", Bold:=True)
        AddtableCell(Radek, CStr(DatRow("OdpracNahradaSum") & ""), "", False, Print01.eHorizAlign.right)
        tblControl.Rows.Add(Radek)
        Panel1.Controls.Add(tblControl)

        Radek = New TableRow
        AddtableCell(Radek, "Neodpracované so započítaním do fondu:", Bold:=True)
        AddtableCell(Radek, CStr(DatRow("NeodpracSoZapocSum") & ""), "", False, Print01.eHorizAlign.right)
        tblControl.Rows.Add(Radek)
        Panel1.Controls.Add(tblControl)

        Radek = New TableRow
        AddtableCell(Radek, "Náhrada mzdy za sviatok:", Bold:=True)
        AddtableCell(Radek, CStr(DatRow("NeodpracSvSum") & ""), "", False, Print01.eHorizAlign.right)
        tblControl.Rows.Add(Radek)
        Panel1.Controls.Add(tblControl)

        Radek = New TableRow
        AddtableCell(Radek, "Rozdiel:", Bold:=True)
        AddtableCell(Radek, CStr(DatRow("RozdielSum") & ""), "", False, Print01.eHorizAlign.right)
        tblControl.Rows.Add(Radek)
        Panel1.Controls.Add(tblControl)

        If Globallib.Nastavenia.ZobrazNadcas2 = "1" Then         ' Nadčas z min. mesaca 
            Radek = New TableRow
            AddtableCell(Radek, "Nadčas:", Bold:=True)
            AddtableCell(Radek, CStr(DatRow("Nadcas") & ""), "", False, Print01.eHorizAlign.right)
            tblControl.Rows.Add(Radek)
            Panel1.Controls.Add(tblControl)
        End If

        '
        ' table with data                       ' denné hodnoty
        '
        Panel1.Controls.Add(New HtmlGenericControl("br"))

        tblControl = New Table
        tblControl.Attributes.Add("class", "grid")
        ' Each optional heading below is guarded by the same setting and added in the same order
        ' as the matching cell in the row loop; changing one side alone shifts every later column.
        HeaderRow = New TableHeaderRow
        ' The blank first heading sits over the Den column.
        AddTableHeader(HeaderRow, "")
        AddTableHeader(HeaderRow, "Dátum")

        If Globallib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
            AddTableHeader(HeaderRow, "Prac.doba")
        End If
        AddTableHeader(HeaderRow, "Prích.")
        AddTableHeader(HeaderRow, "Odch.")
        If Globallib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
            ' These two blank headings sit over the marker columns ManualEvidPrer and
            ' KorekciaDenPrehl.
            AddTableHeader(HeaderRow, "")
        End If
        If Globallib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
            AddTableHeader(HeaderRow, "")
        End If

        ' The worked-time heading is the abbreviation of the column code from KodStlpcaOdprac, and
        ' each data row reads that same column by name.
        AddTableHeader(HeaderRow, VratSkratkuPrerusenia(StlpecOdprac))

        If Globallib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
            AddTableHeader(HeaderRow, "Náhr.")
        End If
        If Globallib.Nastavenia.NeodSvVyh = "1" Then
            AddTableHeader(HeaderRow, "Náh.sv.")
        End If

        AddTableHeader(HeaderRow, "+/-")

        If Globallib.Nastavenia.ZobrazNadcas2 = "1" Then
            AddTableHeader(HeaderRow, "Nadčas")
        End If

        If Globallib.Nastavenia.ZobrazPripl = "1" Then
            AddTableHeader(HeaderRow, "Po.pr.")
        End If

        If Globallib.Nastavenia.ZobrazPriplNo = "1" Then
            AddTableHeader(HeaderRow, "No.pr.")
        End If

        If Globallib.Nastavenia.ZobrazOdpr1 = "1" Then
            AddTableHeader(HeaderRow, "Od.pp.")
            AddTableHeader(HeaderRow, "Od.sv.")
        End If

        If Globallib.Nastavenia.ZobrazMZ = "1" Then
            AddTableHeader(HeaderRow, "MZ-Pp")
            AddTableHeader(HeaderRow, "MZ-Sv")
        End If

        If Globallib.Nastavenia.NeodSvZP = "1" Then
            AddTableHeader(HeaderRow, "Prác.sv.")
        End If

        Dim Tlac1ZoznPrerText As String = ""
        Dim Tlac1PrerusIDDoZoznamu As String()

        Dim bZapocitat As Boolean
        Dim p As Integer
        Dim ChybaStr As String = ""

        ' Response.Redirect with one argument ends the request, so the parameter read below runs
        ' only with an open connection.
        If Globallib.OpenDBConnection(ChybaStr, "20060511", False) = False Then
            Session("chyba") = ChybaStr
            Response.Redirect("wpgDochError.aspx")
        End If

        ' The Tlac1ZoznPrer parameter is a pipe-separated list of interruption column names to
        ' print; when it is empty, every column from index 51 on is printed.
        Globallib.ReadDBParam("Tlac1ZoznPrer", Tlac1ZoznPrerText, False, False)

        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            Session("user") = Nothing
        End Try

        If Tlac1ZoznPrerText <> "" Then

            ' For example, "AB|cd" becomes {"AB","cd"}; matching is by upper case, so a column
            ' named "Cd" is included.
            Tlac1PrerusIDDoZoznamu = Split(Tlac1ZoznPrerText, "|")

        End If

        ' Adds a heading for each interruption column that passes the filter. The loop at the end
        ' of each data row applies the identical test, so headings and cells stay aligned.
        For i As Integer = 51 To cols - 1

            If Tlac1ZoznPrerText <> "" Then

                bZapocitat = False

                For p = 0 To Tlac1PrerusIDDoZoznamu.Length - 1
                    If dsDochTable.Columns(i).ColumnName.ToUpper = Tlac1PrerusIDDoZoznamu(p).ToUpper Then
                        bZapocitat = True
                        Exit For
                    End If
                Next

            Else

                bZapocitat = True

            End If

            If bZapocitat = True Then

                AddTableHeader(HeaderRow, VratSkratkuPrerusenia(dsDochTable.Columns(i).ColumnName))

            End If

        Next

        tblControl.Rows.Add(HeaderRow)

        ' Shared width, in centimetres, of every time column in the grid.
        Const cSirkaStlpCasu = "0.9"           ' šírka stĺpca
        For r = 0 To dsDochTable.Rows.Count - 1
            Radek = New TableRow
            ' denne hodnoty
            DatRow = dsDochTable.Rows(r)
            AddtableCell(Radek, CStr(DatRow("Den") & ""), "0.4", False)
            ' Datum is formatted as a date, so this column assumes a non-empty date value in every
            ' row.
            AddtableCell(Radek, Format(DatRow("Datum"), "dd.MM.yyyy"), "1.4", False, Print01.eHorizAlign.center)
            If Globallib.Nastavenia.NastaveniaTLZ1.T1TlacPracDoba = "1" Then
                ' Working time is printed as stored, without time normalisation.
                AddtableCell(Radek, DatRow("DobaPreDen") & "", "1.5")
            End If

            AddtableCell(Radek, CStr(DatRow("Prichod") & ""), cSirkaStlpCasu, False, Print01.eHorizAlign.center)
            AddtableCell(Radek, CStr(DatRow("Odchod") & ""), cSirkaStlpCasu, False, Print01.eHorizAlign.center)
            If Globallib.Nastavenia.NastaveniaTLZ1.T1TlacPriznOpr = "1" Then
                AddtableCell(Radek, CStr(DatRow("ManualEvidPrer") & ""), "0.4", False, Print01.eHorizAlign.center)
            End If

            If Globallib.Nastavenia.NastaveniaTLZ1.T1TlacPriznKor = "1" Then
                AddtableCell(Radek, CStr(DatRow("KorekciaDenPrehl") & ""), "0.4", False, Print01.eHorizAlign.center)
            End If

            AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow(StlpecOdprac) & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)

            If Globallib.Nastavenia.NastaveniaTLZ1.T1TlacNahr = "1" Then
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("OdpracNahrada") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
            End If

            If Globallib.Nastavenia.NeodSvVyh = "1" Then
                ' The alignment argument is omitted, so this cell is not bold and falls back to
                ' left alignment, while the neighbouring time cells are right-aligned.
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("NeodpracSv") & "")), cSirkaStlpCasu, ,)
            End If

            AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("PM") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)

            If Globallib.Nastavenia.ZobrazNadcas2 = "1" Then
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("NadcasDenny") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
            End If

            If Globallib.Nastavenia.ZobrazPripl = "1" Then
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("PopolPrip") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
            End If

            If Globallib.Nastavenia.ZobrazPriplNo = "1" Then
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("NocnyPrip") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
            End If

            If Globallib.Nastavenia.ZobrazOdpr1 = "1" Then
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("OdpracIPp") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("OdpracIsV") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
            End If

            If Globallib.Nastavenia.ZobrazMZ = "1" Then
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("MzZvPp") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("MzZvsV") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
            End If

            If Globallib.Nastavenia.NeodSvZP = "1" Then
                AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow("OdprCezSv") & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)
            End If

            ' Repeats the header filter row by row; the list is not cached, so each row compares
            ' every column with every list entry again.
            For i As Integer = 51 To cols - 1

                If Tlac1ZoznPrerText <> "" Then

                    bZapocitat = False

                    For p = 0 To Tlac1PrerusIDDoZoznamu.Length - 1
                        If dsDochTable.Columns(i).ColumnName.ToUpper = Tlac1PrerusIDDoZoznamu(p).ToUpper Then
                            bZapocitat = True
                            Exit For
                        End If
                    Next

                Else

                    bZapocitat = True

                End If

                If bZapocitat = True Then

                    ' Cells are read by column index, the same index that produced the matching
                    ' heading.
                    AddtableCell(Radek, FormatujHMTimePreTlac(CStr(DatRow.Item(i) & "")), cSirkaStlpCasu, False, Print01.eHorizAlign.right)

                End If

            Next

            tblControl.Rows.Add(Radek)


        Next
        Panel1.Controls.Add(tblControl)

        '
        ' hodnoty prerusenia
        Panel1.Controls.Add(New HtmlGenericControl("br"))
        tblControl = New Table
        tblControl.Attributes.Add("class", "udajesmall")

        Radek = Nothing
        r = 0
        ' Places two interruptions per row, so the loop runs (n+1)\2 times. With n = 5, the rows
        ' hold entries 0–1, 2–3, and 4 alone. With n = 0 the loop does not run and an empty table
        ' is added.
        For c = 0 To ((TablePrerus.Rows.Count + 1) \ 2) - 1
            Radek = New TableRow
            AddtableCell(Radek, TablePrerus.Rows(r).Item("SkratkaPrerus") & "", "1.2", Bold:=True)
            AddtableCell(Radek, TablePrerus.Rows(r).Item("NazovPrerus") & "", "5", False)
            AddtableCell(Radek, TablePrerus.Rows(r).Item("SumarPrerus") & "", "1.5", True, Print01.eHorizAlign.right)
            ' A 3cm empty cell separates the first entry of a row from the second.
            AddtableCell(Radek, "", "3", False)
            r = r + 1
            ' For an odd count, the last row holds only one entry; it must be added here because
            ' the normal add is skipped by Exit For.
            If r >= TablePrerus.Rows.Count Then
                tblControl.Rows.Add(Radek)
                Exit For
            End If
            AddtableCell(Radek, TablePrerus.Rows(r).Item("SkratkaPrerus") & "", "1.2", Bold:=True)
            AddtableCell(Radek, TablePrerus.Rows(r).Item("NazovPrerus") & "", "5", False)
            AddtableCell(Radek, TablePrerus.Rows(r).Item("SumarPrerus") & "", "1.5", True, Print01.eHorizAlign.right)
            tblControl.Rows.Add(Radek)
            r = r + 1

            ' Stops once every entry is placed; with an even count this ends after the final full
            ' row.
            If r >= TablePrerus.Rows.Count Then
                Exit For
            End If

        Next
        Panel1.Controls.Add(tblControl)

        '
        ' Podpisove pole
        Panel1.Controls.Add(New HtmlGenericControl("br"))
        Panel1.Controls.Add(New HtmlGenericControl("br"))
        Panel1.Controls.Add(New HtmlGenericControl("br"))
        Panel1.Controls.Add(New HtmlGenericControl("br"))
        tblControl = New Table
        tblControl.Attributes.Add("class", "udaje")
        Radek = New TableRow
        ' The three signature labels are 4cm wide, with 2cm empty cells between them.
        AddtableCell(Radek, "Zamestnanec", "4")
        AddtableCell(Radek, "", "2")
        AddtableCell(Radek, "Vedúci", "4")
        AddtableCell(Radek, "", "2")
        AddtableCell(Radek, "Mzd. účtovník", "4")
        tblControl.Rows.Add(Radek)

        Panel1.Controls.Add(tblControl)

    End Sub

    ''' <summary>
    ''' Returns the abbreviation for an interruption code from the session table TablePrerusenia. It
    ''' falls back to the code itself when no row matches, when more than one row matches, or when
    ''' the single matching row has an empty SkratkaPrerus. For example, if a code has two rows in
    ''' the table, the heading shows the raw code.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String

        Dim prerusenie As DataRow()

        ' The code is placed inside single quotes in a DataTable.Select filter expression.
        Dim str As String = "KodPrerus='" & KodPrerus & "'"

        prerusenie = CType(Session("TablePrerusenia"), DataTable).Select(str)

        If prerusenie.Length = 1 Then
            If prerusenie(0).Item("SkratkaPrerus") & "" = "" Then
                Return KodPrerus
            Else
                Return CStr(prerusenie(0).Item("SkratkaPrerus") & "")
            End If
        Else
            Return KodPrerus
        End If

    End Function
End Class
