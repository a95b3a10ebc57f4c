' Column layouts for the form's overtime grid are built here in two variants: a basic one and a
' wider one that splits overtime and carry-over into positive and negative columns. Each variant
' replaces the caller's collection with a new set of CDataGridAColumn objects, in display order,
' each mapped to a data field by name. Every time-balance column shares one callback pair:
' FormatujNadcas picks the colour and FormatujNadcasString turns the cell value into text through
' HMTime.VratZapCasUzavBrowse. Option Compare Text makes string comparisons in this file
' case-insensitive, including the PrerusNV check.
Option Compare Text

Imports ControlLib.CDataGridAColumn
Imports CalriTro

Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

#Region " Vypis "

    ''' <summary>
    ''' Because colstyles is ByRef, the caller's variable gets the new collection and anything it
    ''' held before is dropped. The add order sets the grid's column order, 12 columns in all.
    ''' Visible widths sum to 700 when PrerusNV is set and 620 otherwise, because only the
    ''' replacement-time column changes.
    ''' </summary>
    Private Sub NastavGridNadcasyNV(ByRef colstyles As Collection)

        ' A new collection is made on each call, so calling twice never duplicates columns.
        colstyles = New Collection

        'rok
        Dim c As New ControlLib.CDataGridAColumn
        ' The year and month fields are mapped with width 0, so they stay part of the style set
        ' but take no space on screen.
        c.MappingName = "Rok"
        c.HeaderText = "rok"
        c.Width = 0
        c.NullText = ""
        colstyles.Add(c)

        'mesiac
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "mesiac"
        c.HeaderText = "mesiac"
        c.Width = 0
        c.NullText = ""
        colstyles.Add(c)

        'obdobie
        c = New ControlLib.CDataGridAColumn
        ' Unlike the columns below, the period header is fixed text and is not passed through
        ' translation.
        c.MappingName = "obdobie"
        c.HeaderText = "Obdobie"
        c.Width = 60
        c.NullText = ""
        colstyles.Add(c)

        'Fond hodin
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "FondUzav"
        ' The Slovak header text goes through PrelozTextSlovnik, so the grid shows whatever text
        ' that call returns for it.
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Fond", "") 'Fond hodin
        c.Width = 55
        c.NullText = ""
        colstyles.Add(c)

        'Odpracovane
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "OdpracUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Odprac.", "")
        c.Width = 55
        c.NullText = ""
        colstyles.Add(c)

        'Rozdiel
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "RozdielUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("+/-", "")
        ' The difference and every overtime balance below get the same colour and text formatter
        ' pair, so they render alike. Fund and worked hours have no formatter and show the raw
        ' value.
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 40
        c.NullText = ""
        colstyles.Add(c)

        'nadcas akt
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "NadcasAkt"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Nadčas akt. mes.", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 100
        c.NullText = ""
        colstyles.Add(c)

        'nadcas celkom
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "NadcasUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Nadčas celkom", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 90
        c.NullText = ""
        colstyles.Add(c)

        'nadcas preplatok
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "NadcasPreplatUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Preplatiť", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 60
        c.NullText = ""
        colstyles.Add(c)

        'nadcas prenos
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "NadcasPrenosUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Prenos", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 60
        c.NullText = ""
        colstyles.Add(c)

        'Cerpanie nahradneho volna
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "CerpanieNV"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Čerpanie NV", "")
        ' The replacement-time column is always added; only its width depends on PrerusNV. With
        ' any non-empty value it is 80 wide, and with an empty one it is 0, so the column count
        ' and order stay the same either way.
        If GlobalLib.Nastavenia.PrerusNV <> "" Then
            c.Width = 80
        Else
            c.Width = 0
        End If
        c.NullText = ""
        colstyles.Add(c)

        'Zostatok nadcasu
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "ZostatokNadcas"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Zostatok nadčasu", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 100
        c.NullText = ""
        colstyles.Add(c)

    End Sub

    ''' <summary>
    ''' The extended layout has 15 columns. The first seven match NastavGridNadcasyNV. Positive and
    ''' negative overtime come before the total, and the single carry-over column is replaced by
    ''' positive and negative carry-over columns. The data source must supply all of these field
    ''' names. Visible widths sum to 980, or 900 without PrerusNV.
    ''' </summary>
    Private Sub NastavGridNadcasyNV2(ByRef colstyles As Collection)

        colstyles = New Collection

        'rok
        Dim c As New ControlLib.CDataGridAColumn
        c.MappingName = "Rok"
        c.HeaderText = "rok"
        c.Width = 0
        c.NullText = ""
        colstyles.Add(c)

        'mesiac
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "mesiac"
        c.HeaderText = "mesiac"
        c.Width = 0
        c.NullText = ""
        colstyles.Add(c)

        'obdobie
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "obdobie"
        c.HeaderText = "Obdobie"
        c.Width = 60
        c.NullText = ""
        colstyles.Add(c)

        'Fond hodin
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "FondUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Fond", "") 'Fond hodin
        c.Width = 55
        c.NullText = ""
        colstyles.Add(c)

        'Odpracovane
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "OdpracUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Odprac.", "")
        c.Width = 55
        c.NullText = ""
        colstyles.Add(c)

        'Rozdiel
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "RozdielUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("+/-", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 40
        c.NullText = ""
        colstyles.Add(c)

        'nadcas akt
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "NadcasAkt"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Nadčas akt. mes.", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 100
        c.NullText = ""
        colstyles.Add(c)

        'nadcas kladný
        c = New ControlLib.CDataGridAColumn
        ' Positive and negative overtime get their own columns here, each using the shared
        ' overtime formatters.
        c.MappingName = "NadcasKladny"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Kladný", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 80
        c.NullText = ""
        colstyles.Add(c)

        'nadcas záporný
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "NadcasZaporny"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Záporný", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 80
        c.NullText = ""
        colstyles.Add(c)

        'nadcas celkom
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "NadcasUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Nadčas celkom", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 90
        c.NullText = ""
        colstyles.Add(c)

        'nadcas preplatok
        c = New ControlLib.CDataGridAColumn
        ' As in the first layout, this payout column uses the overtime formatters, so its value is
        ' shown as time text.
        c.MappingName = "NadcasPreplatUzav"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Preplatiť", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 60
        c.NullText = ""
        colstyles.Add(c)

        'nadcas kladný prenos
        c = New ControlLib.CDataGridAColumn
        ' Carry-over is shown as separate positive and negative amounts instead of the single
        ' NadcasPrenosUzav column of the first layout.
        c.MappingName = "NadcasKladnyPrenos"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Prenos kladný", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 90
        c.NullText = ""
        colstyles.Add(c)

        'nadcas záporný prenos
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "NadcasZapornyPrenos"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Prenos záporný", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 90
        c.NullText = ""
        colstyles.Add(c)

        'Cerpanie nahradneho volna
        c = New ControlLib.CDataGridAColumn
        c.MappingName = "CerpanieNV"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Čerpanie NV", "")
        ' The same PrerusNV rule as in the first layout controls whether replacement time takes
        ' any width.
        If GlobalLib.Nastavenia.PrerusNV <> "" Then
            c.Width = 80
        Else
            c.Width = 0
        End If
        c.NullText = ""
        colstyles.Add(c)

        'Zostatok nadcasu
        c = New ControlLib.CDataGridAColumn
        ' The remaining-overtime column is added last in both layouts, so it is the rightmost
        ' column.
        c.MappingName = "ZostatokNadcas"
        c.HeaderText = GlobalLib.PrelozTextSlovnik("Zostatok nadčasu", "")
        c.DataColorFormatter = New DataColorFormatterDelegate(AddressOf FormatujNadcas)
        c.DataFormatter = New DataFormatterDelegate(AddressOf FormatujNadcasString)
        c.Width = 100
        c.NullText = ""
        colstyles.Add(c)

    End Sub

    ''' <summary>
    ''' Its signature matches DataFormatterDelegate so it can be attached to the grid columns. Only
    ''' o is read, and the result is the text shown in the cell.
    ''' </summary>
    Private Function FormatujNadcasString(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        ' A database null is checked first because CStr on DBNull.Value throws. An empty string is
        ' returned instead, the same as the columns' NullText.
        If o IsNot DBNull.Value Then
            ' This is a fresh local, so it holds False when it is passed to the conversion.
            Dim pFormatujNoAK As Boolean
            ' Any other value is turned into a string with CStr, and HMTime.VratZapCasUzavBrowse
            ' gives the text the grid shows.
            Return HMTime.VratZapCasUzavBrowse(CStr(o), pFormatujNoAK)
        Else
            Return ""
        End If
    End Function

#End Region

End Class
