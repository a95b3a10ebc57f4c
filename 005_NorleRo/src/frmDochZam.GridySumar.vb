' Builds the column layouts for several summary grids on the attendance form, and supplies
' callback formatters that pick cell brushes, text or image indices for each row. Each NastavGrid
' routine appends CDataGridAColumn objects to a Collection the caller passes in, and the order of
' the Add calls is the order of the columns. A width of 0 keeps a field bound to the grid but
' hidden, which matters where a formatter reads that field from the row through CelyObjekt.ITEM.
' The formatters are attached with AddressOf to DataColorFormatter or DataFormatter, so the bound
' rows must contain every column name they read. Option Compare Text makes the string comparisons
' and the InStr test below case-insensitive.
Option Compare Text

Imports Main
Imports CalriTro

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Interruption summary layout: a hidden employee key, then code, abbreviation, PAM export
    ''' code, name and total. Every column except the hidden key uses FormatujColorNV, so the whole
    ''' visible row of the configured interruption turns blue.
    ''' </summary>
    Private Sub NastavGridSumarPrer(ByRef colstylesSP As Collection)
        Dim colstyleSP As ControlLib.CDataGridAColumn

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "OsCislo"
        colstyleSP.HeaderText = "OsCislo"
        ' Width 0 keeps OsCislo in the grid's data without showing it.
        colstyleSP.Width = 0
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "KodPrerus"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        colstyleSP.DataColorFormatter = AddressOf FormatujColorNV
        colstyleSP.Width = 60
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "SkratkaPrerus"
        colstyleSP.HeaderText = ""
        colstyleSP.Width = 60
        colstyleSP.DataColorFormatter = AddressOf FormatujColorNV
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "KodPAM"
        colstyleSP.HeaderText = "Export PAM"
        ' The PAM column is visible only when the licence flag equals "1". Any other value leaves
        ' it at width 0.
        If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
            colstyleSP.Width = 75
        Else
            colstyleSP.Width = 0
        End If
        colstyleSP.NullText = ""
        colstyleSP.DataColorFormatter = AddressOf FormatujColorNV
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "NazovPrerus"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        colstyleSP.Width = 400
        colstyleSP.DataColorFormatter = AddressOf FormatujColorNV
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "SumarPrerus"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Sumár", "")
        colstyleSP.DataColorFormatter = AddressOf FormatujColorNV
        ' FormatujHMTime produces the displayed text, while FormatujColorNV still chooses the
        ' colour for the same cell.
        colstyleSP.DataFormatter = AddressOf FormatujHMTime
        colstyleSP.Width = 70
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing


    End Sub
    ''' <summary>
    ''' Closed-period layout: the allowance (Limit), the amount drawn, and the date the limit was
    ''' exceeded. Code and PrekroceneTyp are hidden, but PrekroceneTyp must stay bound because
    ''' FormatujPrekrocLimit reads it to colour Prekrocene.
    ''' </summary>
    Private Sub NastavGridSumarPrerUzav(ByRef colstylesSP As Collection)
        Dim colstyleSP As ControlLib.CDataGridAColumn

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "OsCislo"
        colstyleSP.HeaderText = "OsCislo"
        colstyleSP.Width = 0
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "KodPrerus"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        colstyleSP.Width = 0
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "SkrPrerus"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("", "")
        colstyleSP.Width = 60
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing


        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "Limit"
        colstyleSP.HeaderText = "Nárok"
        colstyleSP.Width = 60
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "PrekroceneTyp"
        colstyleSP.HeaderText = "PT"
        colstyleSP.Width = 0
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "SumarPrerusUzav"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Čerpané", "")
        colstyleSP.Width = 60
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "Prekrocene"
        colstyleSP.HeaderText = "Prekročené"
        colstyleSP.Width = 70
        colstyleSP.NullText = ""
        ' This cast succeeds only because the column object is a DataGridTextBoxColumn. The format
        ' shows the date as two-digit day, two-digit month and four-digit year, separated by dots.
        CType(colstyleSP, System.Windows.Forms.DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        colstyleSP.DataColorFormatter = AddressOf FormatujPrekrocLimit

        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

    End Sub

    ''' <summary>
    ''' Cross-tab layout: two fixed identity columns, then one column for each full-day interruption
    ''' in mTPrerusenia, in table order. Each dynamic column is mapped to the interruption code, so
    ''' the bound table needs a column named after every such code. Rows whose CelodenneAN is not
    ''' True add no column.
    ''' </summary>
    Private Sub NastavGridSumarCD(ByRef colstylesSP As Collection)
        Dim colstyleSP As ControlLib.CDataGridAColumn
        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "OsCislo"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        colstyleSP.Width = 100
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "PriezMeno"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        colstyleSP.Width = 150
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        Dim jRowSP As DataRow
        Dim polden As String

        For Each jRowSP In mTPrerusenia.Rows

            If jRowSP("CelodenneAN") = True Then
                ' Substring test against the configured half-day list. For example, with
                ' PoldenPrer "DOV,PN" and abbreviation "pn", the match ignores case and the header
                ' gets " (1/2)".
                If InStr(GlobalLib.Nastavenia.PoldenPrer, jRowSP("SkratkaPrerus") & "") > 0 Then
                    polden = " (1/2)"
                Else
                    polden = ""
                End If
                colstyleSP = New ControlLib.CDataGridAColumn
                colstyleSP.MappingName = jRowSP("KodPrerus")

                ' Appending "" turns DBNull into an empty string. The header therefore falls back
                ' to the code when the abbreviation is null or blank.
                If (jRowSP("SkratkaPrerus") & "") <> "" Then

                    colstyleSP.HeaderText = jRowSP("SkratkaPrerus") & polden
                Else
                    colstyleSP.HeaderText = jRowSP("KodPrerus") & polden
                End If
                colstyleSP.Width = 70
                colstyleSP.NullText = ""
                colstyleSP.Alignment = HorizontalAlignment.Center
                colstylesSP.Add(colstyleSP)
                colstyleSP = Nothing

            End If

        Next


    End Sub


    ''' <summary>
    ''' Overview layout: identity columns plus five totals. Their headers copy the current text of
    ''' the form's labels, so those labels must already hold their final (translated) text when this
    ''' runs. Only RozdielSum gets a colour formatter.
    ''' </summary>
    Private Sub NastavGridSumarPrehlad(ByRef colstylesSP As Collection)
        Dim colstyleSP As ControlLib.CDataGridAColumn
        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "OsCislo"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        colstyleSP.Width = 100
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "PriezMeno"
        colstyleSP.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        colstyleSP.Width = 150
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "Fond"
        colstyleSP.HeaderText = lblFondL.Text
        colstyleSP.Width = 140
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "OdpracovaneSum"
        colstyleSP.HeaderText = lblOdpracovaneL.Text
        colstyleSP.Width = 140
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "OdpracNahradaSum"
        colstyleSP.HeaderText = lblNahradaL.Text
        colstyleSP.Width = 140
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "Nadcas"
        colstyleSP.HeaderText = lblNadcasL.Text
        colstyleSP.Width = 140
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "RozdielSum"
        colstyleSP.HeaderText = lblRozdielL.Text
        colstyleSP.DataColorFormatter = AddressOf FormatujOdchylkuSumarPrehlad
        colstyleSP.Width = 140
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

    End Sub

    ''' <summary>
    ''' Pause diagnostics layout with fixed, untranslated headers. All six columns are visible.
    ''' </summary>
    Private Sub NastavGridPauzy(ByRef colstylesSP As Collection)
        Dim colstyleSP As ControlLib.CDataGridAColumn
        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "KodDOba"
        colstyleSP.HeaderText = "KodDoba"
        colstyleSP.Width = 100
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "PC"
        colstyleSP.HeaderText = "PC"
        colstyleSP.Width = 40
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "odpracovanecezpauzu"
        colstyleSP.HeaderText = "odpr cez pauzu"
        colstyleSP.Width = 100
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "odpracovanepripppcezpauzu"
        colstyleSP.HeaderText = "odpr PP cez pauzu"
        colstyleSP.Width = 100
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "odpracovanepripnocezpauzu"
        colstyleSP.HeaderText = "odpr NO cez pauzu"
        colstyleSP.Width = 100
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing

        colstyleSP = New ControlLib.CDataGridAColumn
        colstyleSP.MappingName = "trvaniepauzacezinterval"
        colstyleSP.HeaderText = "pauza cez int"
        colstyleSP.Width = 100
        colstyleSP.NullText = ""
        colstylesSP.Add(colstyleSP)
        colstyleSP = Nothing
    End Sub

    ''' <summary>
    ''' Text formatter that ignores o and imgIndex and joins two fields of the row. For example,
    ''' KodPrerus "12" and SkrPrerus "D" give "12   (D)", and null fields become empty.
    ''' </summary>
    Private Function FormatujKodSkrPrerus(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Return CelyObjekt.ITEM("KodPrerus") & "" & "   (" & CelyObjekt.ITEM("SkrPrerus") & "" & ")"
    End Function

    ''' <summary>
    ''' Sets the background of the Prekrocene cell to the error brush whenever the row's
    ''' PrekroceneTyp is non-empty. Other columns, and rows with an empty type, keep the brushes
    ''' they arrived with.
    ''' </summary>
    Private Function FormatujPrekrocLimit(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "Prekrocene" Then
            If (CelyObjekt.ITEM("PrekroceneTyp") & "") <> "" Then
                brushB = GlobalLib.gBrushDochZleStriedanie
            End If
        End If
    End Function
    ''' <summary>
    ''' Holiday shading for the Datum and Den columns by Sviatok code. "1" uses gBrushSN, "3" uses a
    ''' brush built by gBrushSNSvi for the cell's bounds, and "2" uses gBrushSvi. Any other value,
    ''' including null, leaves the background as it was.
    ''' </summary>
    Private Function FormatujColorSviatok(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "Datum" Or MappingName = "Den" Then
            Dim hodn As String = CelyObjekt.ITEM("Sviatok") & ""
            If hodn = "1" Then
                brushB = GlobalLib.gBrushSN
            ElseIf hodn = "3" Then
                brushB = GlobalLib.gBrushSNSvi(bounds)
            ElseIf hodn = "2" Then
                brushB = GlobalLib.gBrushSvi
            End If
        End If
    End Function
    ''' <summary>
    ''' Highlights NeodpracSv only when HMTime.StringToSek turns its text into a positive number of
    ''' seconds. An empty value skips the conversion entirely.
    ''' </summary>
    Private Function FormatujColorNeodpracSviatok(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "NeodpracSv" Then
            Dim hodn As String = CelyObjekt.ITEM("NeodpracSv") & ""
            If hodn <> "" Then
                If HMTime.StringToSek(hodn) > 0 Then
                    brushB = GlobalLib.gBrushSvi
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Same Sviatok mapping as FormatujColorSviatok, but limited to the Datum column.
    ''' </summary>
    Private Function FormatujColorSviatokPN(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "Datum" Then
            Dim hodn As String = CelyObjekt.ITEM("Sviatok") & ""
            If hodn = "1" Then
                brushB = GlobalLib.gBrushSN
            ElseIf hodn = "3" Then
                brushB = GlobalLib.gBrushSNSvi(bounds)
            ElseIf hodn = "2" Then
                brushB = GlobalLib.gBrushSvi
            End If
        End If
    End Function


    ''' <summary>
    ''' Chooses the row background from the Chyba code for every column. "0" shades only Sundays,
    ''' "10", "12", "13" and "14" get the warning brush, and any other value, including empty, gets
    ''' the error brush.
    ''' </summary>
    Private Function FormatujColorChyba(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim JeChyba As String = CelyObjekt.ITEM("Chyba") & ""
        If JeChyba = "0" Then
            ' The empty Catch means an empty or unparsable Datum leaves the background unchanged
            ' instead of raising an error during painting.
            Try
                If CDate(CelyObjekt.ITEM("Datum") & "").DayOfWeek = DayOfWeek.Sunday Then
                    brushB = GlobalLib.gBrushNedela
                End If
            Catch
            End Try
        ElseIf JeChyba = "10" OrElse JeChyba = "12" OrElse JeChyba = "13" OrElse JeChyba = "14" Then
            brushB = GlobalLib.gBrushUpozornenie
        Else
            brushB = GlobalLib.gBrushDochZleStriedanie
        End If

        ' This check runs after the Chyba branch, so it overrides it. The column mapped to the
        ' configured PrerusPREST turns to the error brush when DlhaPrestavka is "1", and a blank
        ' setting skips the check.
        If GlobalLib.Nastavenia.PrerusPREST <> "" Then
            If MappingName = GlobalLib.Nastavenia.PrerusPREST Then
                If (CelyObjekt.ITEM("DlhaPrestavka") & "") = "1" Then
                    brushB = GlobalLib.gBrushDochZleStriedanie
                End If
            End If
        End If


    End Function


    Private Sub gridSumarPrer_Load(sender As System.Object, e As System.EventArgs) Handles gridSumarPrer.Load
        gridSumarPrer.SetAutoColWidth(4, False)
    End Sub

    Private Sub gridSumarPrerUzav_Load(sender As System.Object, e As System.EventArgs) Handles gridSumarPrerUzav.Load
        gridSumarPrerUzav.SetAutoColWidth(2, False)
    End Sub

    ''' <summary>
    ''' Maps the codes "0" to "7" to the image index of the same number, and any other code to -1.
    ''' DBNull also gives -1 and returns empty text, while a non-null value sets only imgIndex.
    ''' </summary>
    Private Function FormatujVyhodnotPrichod(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            Dim hodn As String = o
            If hodn = "0" Then
                imgIndex = 0
            ElseIf hodn = "1" Then
                imgIndex = 1
            ElseIf hodn = "2" Then
                imgIndex = 2
            ElseIf hodn = "3" Then
                imgIndex = 3
            ElseIf hodn = "4" Then
                imgIndex = 4
            ElseIf hodn = "5" Then
                imgIndex = 5
            ElseIf hodn = "6" Then
                imgIndex = 6
            ElseIf hodn = "7" Then
                imgIndex = 7
            Else
                imgIndex = -1
            End If
        Else
            imgIndex = -1
            FormatujVyhodnotPrichod = ""
        End If
    End Function

    ''' <summary>
    ''' Sets blue text for every cell of a row whose KodPrerus equals the configured PrerusNV; the
    ''' comparison ignores case. A blank setting turns this off, and the background brush is never
    ''' touched.
    ''' </summary>
    Private Function FormatujColorNV(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If GlobalLib.Nastavenia.PrerusNV <> "" Then
            If (CelyObjekt.ITEM("KodPrerus") & "") = GlobalLib.Nastavenia.PrerusNV Then
                BrushF = Brushes.Blue
            End If
        End If
    End Function

End Class
