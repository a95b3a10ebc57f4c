' Builds the column-style collections that drive several of the form's data grids. Each method
' appends configured CDataGridAColumn objects to a Collection the caller passes by reference,
' except NastavgridSumarnePriplatky, which first replaces it with a new one. Width-0 columns such
' as OsCislo, Sviatok, InePriplTyp and InePriplSkr stay bound to the row without being shown, and
' FormatujSkratkaInepripl reads the hidden InePriplSkr value while formatting another cell. Some
' headers are passed through Main.GlobalLib.PrelozTextSlovnik and others are fixed strings.
Option Compare Text

Imports ControlLib
Imports ControlLib.CDataGridAColumn
Imports SelvelioCalc.COsoba
Imports CalriTro

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form


#Region " Declares "
#End Region

#Region " Constants "
#End Region

    ''' <summary>
    ''' Columns 0 and 1 of t get no positional style. Column 2 becomes a 60-wide column and every
    ''' later column a 130-wide one, all taking their header from the table caption. t must have at
    ''' least three columns, or Columns.Item(2) throws.
    ''' </summary>
    Private Sub NastavGridNadcasNV(ByVal t As DataTable, ByRef colstylesDP As Collection)
        Dim c As ControlLib.CDataGridAColumn

        c = New CDataGridAColumn
        c.MappingName = "OsCislo"
        c.HeaderText = "OsCislo"
        ' Width 0 keeps OsCislo mapped so the row key is still bound, but it takes no visible
        ' space.
        c.Width = 0
        c.NullText = ""
        colstylesDP.Add(c)
        c = Nothing

        Dim i As Integer
        i = 2
        c = New CDataGridAColumn
        c.MappingName = t.Columns.Item(i).ColumnName
        c.HeaderText = t.Columns.Item(i).Caption
        c.Width = 60
        c.NullText = ""
        c.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(c)
        c = Nothing

        ' With 6 columns this adds styles for indexes 3 to 5, so 5 styles in all including OsCislo
        ' and index 2. With exactly 3 columns the loop runs zero times.
        For i = 3 To t.Columns.Count - 1
            c = New CDataGridAColumn
            c.MappingName = t.Columns.Item(i).ColumnName
            c.HeaderText = t.Columns.Item(i).Caption
            c.Width = 130
            c.NullText = ""
            c.Alignment = HorizontalAlignment.Center
            colstylesDP.Add(c)
            c = Nothing
        Next

    End Sub


    Private Sub NastavgridSumarnePriplatky(ByRef colstylesDP As Collection)
        ' The caller's variable is pointed at this fresh collection, so any styles it held before
        ' are no longer reachable through it.
        colstylesDP = New Collection


        Dim c As ControlLib.CDataGridAColumn
        c = New CDataGridAColumn
        c.MappingName = "InePriplKod"
        c.HeaderText = "Kód"
        c.Width = 40
        c.NullText = ""
        colstylesDP.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "InePriplText"
        c.HeaderText = "Názov"
        c.Width = 40
        c.NullText = ""
        colstylesDP.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "InePriplTyp"
        c.HeaderText = "Typ"
        c.Width = 0
        c.NullText = ""
        colstylesDP.Add(c)
        c = Nothing

        ' Hidden and without a header, this column exists so FormatujSkratkaInepripl can read the
        ' row's abbreviation when it formats InePriplHodn.
        c = New CDataGridAColumn
        c.MappingName = "InePriplSkr"
        c.HeaderText = ""
        c.Width = 0
        c.NullText = ""
        colstylesDP.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "InePriplHodn"
        c.HeaderText = "Hodnota"
        ' The formatter receives the whole row as well as the cell value, which lets it join the
        ' value with the hidden InePriplSkr column.
        c.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujSkratkaInepripl)
        c.Width = 100
        c.NullText = ""
        colstylesDP.Add(c)
        c = Nothing

    End Sub
    ''' <summary>
    ''' Returns an empty string for DBNull. Otherwise it returns the value as text, adding a space
    ''' and the row's InePriplSkr only when both are non-empty. For example, a value of 12 with
    ''' abbreviation "h" gives "12 h", and 12 with no abbreviation gives "12".
    ''' </summary>
    Private Function FormatujSkratkaInepripl(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim s As String
        s = ""
        If Not o Is DBNull.Value Then
            s = CStr(o)
            If s <> "" Then
                ' CelyObjekt is typed Object, so .item is resolved late at run time. The & ""
                ' makes the comparison one between strings.
                If (CelyObjekt.item("InePriplSkr") & "") <> "" Then
                    s = s & " " & CelyObjekt.item("InePriplSkr") & ""
                End If
            End If
        End If

        FormatujSkratkaInepripl = s
    End Function


    ''' <summary>
    ''' Appends a hidden OsCislo column and a narrow, headerless Popis column.
    ''' </summary>
    Private Sub NastavGridProtokol(ByRef colstylesDP As Collection)
        Dim c As ControlLib.CDataGridAColumn

        c = New CDataGridAColumn
        c.MappingName = "OsCislo"
        c.HeaderText = "OsCislo"
        c.Width = 0
        c.NullText = ""
        colstylesDP.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "Popis"
        c.HeaderText = ""
        c.Width = 10
        c.NullText = ""
        colstylesDP.Add(c)
        c = Nothing
    End Sub

    ''' <summary>
    ''' The overtime grid keeps hidden key and holiday columns next to the visible time, duration,
    ''' type and note columns. Start and end share the cIndColHS width, and three columns get
    ''' formatter delegates.
    ''' </summary>
    Private Sub NastavGridProtokolNadcas(ByRef colstylesNA As Collection)
        Dim c As CDataGridAColumn
        c = New CDataGridAColumn
        c.MappingName = "OsCislo"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        c.Width = 0
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "Datum"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        c.Width = 65
        c.NullText = ""
        ' The Datum cell takes its colour from FormatujColorSviatokPN, while the holiday flag
        ' itself sits in the hidden Sviatok column added next.
        c.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorSviatokPN)
        ' Day and month are shown two-digit and the year four-digit, separated by dots,
        ' independent of regional settings.
        c.Format = "dd.MM.yyyy"
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "Sviatok"
        c.HeaderText = "Sv"
        c.Width = 0
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "NadOD"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Od", "")
        c.Width = cIndColHS
        c.NullText = ""
        c.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "NadDo"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Do", "")
        c.Width = cIndColHS
        c.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "TrvanieNadcas"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas", "")
        c.Width = 58
        c.NullText = ""
        colstylesNA.Add(c)

        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "TypNadcas"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Typ", "")
        c.Width = 120
        c.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujTypPripl)
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "TrvanieNadcasUprDen"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Úprava D", "")
        c.Width = 58
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "TrvanieNadcasUpr"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Úprava C", "")
        c.Width = 58
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "Poznamka"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")
        c.Width = 800
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

    End Sub

    ''' <summary>
    ''' Appends the order grid: a hidden OsCislo, the order code and name, from and to dates in
    ''' dd.MM.yyyy format, and the duration.
    ''' </summary>
    Private Sub NastavGridZak2(ByRef colstylesNA As Collection)
        Dim c As ControlLib.CDataGridAColumn
        c = New CDataGridAColumn
        c.MappingName = "OsCislo"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        c.Width = 0
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "KodZak"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        c.Width = 100
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "NazovZak"
        c.HeaderText = "Zákazka"
        c.Width = 400
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "ZakOd"
        c.HeaderText = "Od"
        c.Format = "dd.MM.yyyy"
        c.Width = 80
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "ZakDo"
        c.HeaderText = "Do"
        c.Format = "dd.MM.yyyy"
        c.Width = 80
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing


        c = New CDataGridAColumn
        c.MappingName = "Trvanie"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Trvanie", "")
        c.Width = 80
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing
    End Sub

    ''' <summary>
    ''' Appends the telework grid: a hidden OsCislo, year and month, worked time with and without
    ''' overtime, overtime, telework and ratio, each visible column 100 wide.
    ''' </summary>
    Private Sub NastavGridTelepraca(ByRef colstylesNA As Collection)
        Dim c As ControlLib.CDataGridAColumn

        c = New CDataGridAColumn
        c.MappingName = "OsCislo"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        c.Width = 0
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "Rok"
        c.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        c.Width = 100
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "Mesiac"
        c.HeaderText = "Mesiac"
        c.Width = 100
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "OdpracSum"
        c.HeaderText = "Odpr. s nadčasom"
        c.Width = 100
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "Nadcas"
        c.HeaderText = "Nadčas"
        c.Width = 100
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "OdpracBezNadcas"
        c.HeaderText = "Odpr. bez nadčasu"
        c.Width = 100
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "TP"
        c.HeaderText = "Telepráca"
        c.Width = 100
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

        c = New CDataGridAColumn
        c.MappingName = "Pomer"
        c.HeaderText = "Pomer"
        c.Width = 100
        c.NullText = ""
        colstylesNA.Add(c)
        c = Nothing

    End Sub

    ''' <summary>
    ''' Looks up the named column of mTableDennyPrehlad, keeps only the part of its caption before
    ''' the first "|", and translates it. A caption "Nadčas|x" translates "Nadčas", and a caption
    ''' with no "|" is used whole. An unknown column name makes Columns.Item return Nothing, so
    ''' reading Caption throws.
    ''' </summary>
    Private Function VratNazovStlpcaDP(ByVal ColName As String) As String
        Dim sArr() As String
        sArr = Split(mTableDennyPrehlad.Columns.Item(ColName).Caption, "|")
        VratNazovStlpcaDP = Main.GlobalLib.PrelozTextSlovnik(sArr(0), "")
    End Function

End Class
