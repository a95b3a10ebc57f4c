' Builds the ordered list of column styles for the daily overview grid, adding one
' ControlLib.CDataGridAColumn per data column to the collection the caller passes in. Each style
' binds to a column through MappingName. Its header is either a literal or comes from
' VratNazovStlpcaDP, and it may get display and colour formatter delegates from this form.
' Visibility is set through Width, which mostly depends on string flags in
' Main.GlobalLib.Nastavenia; a width of 0 keeps the style in the list but gives it no space.
' Interruption columns are built from the rows of mTPrerusenia in two passes that share
' mStlpecPreOdprac, and several styles are also kept in form fields.
Option Compare Text
Option Strict Off

Imports Selvelio.Main
Imports Selvelio.Main.GlobalCalc
Imports Selvelio.Main.GlobalConsts
Imports Selvelio.Main.GlobalUDaje
Imports Main.GlobalLib
Imports ControlLib
Imports System.Data.SqlClient

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every style is appended with Add and nothing is cleared, so any styles already in
    ''' colstylesDP stay ahead of these, and insertion order is the order of the styles in the
    ''' collection. Both interruption passes read mTPrerusenia, and the second pass also reads
    ''' column captions from mTableDennyPrehlad, so both tables must be loaded before this is
    ''' called. Each block creates a new style object, so no two entries share an instance.
    ''' </summary>
    Private Sub NastavGridDennyPrehlad(ByRef colstylesDP As Collection)
        Dim oStyle As ControlLib.CDataGridAColumn
        Dim oRow As DataRow

        ' OsCislo, Chyba and Sviatok get width 0, so they sit in the list but take no room on
        ' screen.
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OsCislo"
        oStyle.HeaderText = "OsCislo"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)
        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Chyba"
        oStyle.HeaderText = "Chyba"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Sviatok"
        oStyle.HeaderText = "Sv"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)
        ' Den and Datum both use FormatujColorSviatok as their colour formatter, so the day cell
        ' and the date cell follow one colouring rule. Den has no header and the narrow width
        ' cIndColNoPrip.
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Den"
        oStyle.HeaderText = ""
        oStyle.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorSviatok)
        oStyle.Width = cIndColNoPrip
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Datum"
        ' MappingName is assigned before HeaderText because VratNazovStlpcaDP looks the header up
        ' by that name. Swapping the two lines would pass a name that has not been set yet. The
        ' same order is kept in every block below that calls it.
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.Width = 65
        ' Format is a member of DataGridTextBoxColumn, so the style is cast to reach it. The
        ' pattern prints a two-digit day and month and a four-digit year, separated by dots.
        CType(oStyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        oStyle.NullText = ""
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorSviatok)
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "KodKal"
        oStyle.HeaderText = "Kal"
        ' KodKal and KorDoba are carried hidden at width 0 with short literal headers and no
        ' formatters.
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)
        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "KorDoba"
        oStyle.HeaderText = "Kor"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)
        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "DobaPreDen"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        ' DobaPreDen is 120 wide only when ZobrazPovDoba is exactly "1". Any other value,
        ' including an empty one, gives 85. Text comes from FormatujDennaNocna and colour from
        ' FormatujBezKalendara, and an image from imlIne is drawn at the right edge of the cell.
        If Main.GlobalLib.Nastavenia.ZobrazPovDoba = "1" Then oStyle.Width = 120 Else oStyle.Width = 85
        oStyle.NullText = ""
        oStyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujDennaNocna)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujBezKalendara)
        oStyle.ImageList = Me.imlIne
        oStyle.DrawImage = True
        oStyle.ImageAlignment = HorizontalAlignment.Right
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Fond"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        ' cSirkaStlPrer is the common width for most visible value columns below. Fond formats its
        ' text with FormatujFond and its colour with FormatujFondFarba.
        oStyle.Width = cSirkaStlPrer
        oStyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujFond)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujFondFarba)
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        ' GrVyhodnotPri and GrVyhodnotOdch are built the same way. Both use
        ' FormatujVyhodnotPrichod with images from imlVyhodnotenie, centred, under a one-space
        ' header, at width cIndColPpPrip.
        oStyle.MappingName = "GrVyhodnotPri"
        oStyle.HeaderText = " "
        oStyle.ImageAlignment = HorizontalAlignment.Center
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujVyhodnotPrichod)
        oStyle.ImageList = Me.imlVyhodnotenie
        oStyle.DrawImage = True
        oStyle.Width = cIndColPpPrip
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "GrVyhodnotOdch"
        oStyle.HeaderText = " "
        oStyle.ImageAlignment = HorizontalAlignment.Center
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujVyhodnotPrichod)
        oStyle.ImageList = Me.imlVyhodnotenie
        oStyle.DrawImage = True
        oStyle.Width = cIndColPpPrip
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Prichod"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.Width = cSirkaStlPrer
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)
        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Odchod"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.Width = cSirkaStlPrer
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "ManualEvidPrer"
        oStyle.HeaderText = ""
        ' The ManualEvidPrer column is shown at cInterval only when the setting of the same name
        ' is "1". Its colour comes from FormatujManualPrer, and its content is centred.
        If Main.GlobalLib.Nastavenia.ManualEvidPrer = "1" Then oStyle.Width = cInterval Else oStyle.Width = 0
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujManualPrer)
        oStyle.NullText = ""
        oStyle.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        ' Unlike most neighbours, KorekciaDenPrehl is always visible at cInterval. It is centred
        ' and coloured by FormatujPriznakKor.
        oStyle.MappingName = "KorekciaDenPrehl"
        oStyle.HeaderText = "K"
        oStyle.Width = cInterval
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujPriznakKor)
        oStyle.NullText = ""
        oStyle.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(oStyle)
        oStyle = Nothing

        ' The first pass takes the first row of mTPrerusenia with TypPrerus "0" and PrichodAN
        ' False, adds its column at this position and stops. The row's code is stored in
        ' mStlpecPreOdprac so that the last pass skips it and the column appears only once. If no
        ' row matches, nothing is added here and this method does not assign mStlpecPreOdprac.
        For Each oRow In mTPrerusenia.Rows
            ' Because And does not short-circuit, PrichodAN is read for every row even when
            ' TypPrerus is not "0". With Option Strict Off, both checks compare late-bound Object
            ' values.
            If oRow("TypPrerus") = "0" And oRow("PrichodAN") = False Then
                oStyle = New ControlLib.CDataGridAColumn
                oStyle.MappingName = oRow("KodPrerus")
                mStlpecPreOdprac = oRow("KodPrerus")
                ' Concatenating with "" turns a DBNull abbreviation into an empty string. A null
                ' or empty SkratkaPrerus therefore falls back to the code: a row with code D and
                ' no abbreviation gets the header D.
                If oRow("SkratkaPrerus") & "" <> "" Then
                    oStyle.HeaderText = oRow("SkratkaPrerus") & ""
                Else
                    oStyle.HeaderText = oRow("KodPrerus") & ""
                End If
                oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
                oStyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujHMTime)
                oStyle.Width = cSirkaStlPrer
                oStyle.NullText = ""
                colstylesDP.Add(oStyle)
                oStyle = Nothing
                Exit For
            End If
        Next

        ' From here, the worked-time columns share FormatujHMTime for text and FormatujColorChyba
        ' for colour. Each one is shown at cSirkaStlPrer only when its own setting is "1"; here
        ' that setting is ZobrazOdpracPrac.
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracPracovisko"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        If Main.GlobalLib.Nastavenia.ZobrazOdpracPrac = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracNahrada"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        If Main.GlobalLib.Nastavenia.ZobrazNahr = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        ' NeodpracSv is the exception in this group: it is coloured by
        ' FormatujColorNeodpracSviatok and depends on NeodSvVyh.
        oStyle.MappingName = "NeodpracSv"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        If Main.GlobalLib.Nastavenia.NeodSvVyh = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorNeodpracSviatok)
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "PM"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujOdchylku)
        oStyle.Width = cSirkaStlPrer
        ' PM is hidden, with its header cleared, only when FondPocetPdSv is "1" and ZobrazNadRozd
        ' is "0". Any other pair, such as "1" and "1", leaves it at cSirkaStlPrer. NadcasDenny
        ' below uses the same test.
        If Main.GlobalLib.Nastavenia.FondPocetPdSv = "1" And Main.GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
            oStyle.Width = 0
            oStyle.HeaderText = ""
        End If
        oStyle.NullText = ""
        oStyle.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "PMKD"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujOdchylku)
        oStyle.Width = cSirkaStlPrer
        ' PMKD is hidden only when ZobrazPMKD is exactly "0", so an empty or unexpected value
        ' keeps it visible. This is the reverse of the "= 1" checks, where such values hide the
        ' column.
        If Main.GlobalLib.Nastavenia.ZobrazPMKD = "0" Then
            oStyle.Width = 0
            oStyle.HeaderText = ""
        End If
        oStyle.NullText = ""
        oStyle.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NadcasDenny"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujNadcas)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujNadcasNula)
        oStyle.Width = cSirkaStlPrer
        If Main.GlobalLib.Nastavenia.FondPocetPdSv = "1" And Main.GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
            oStyle.Width = 0
            oStyle.HeaderText = ""
        End If
        oStyle.NullText = ""
        ' mColNadcas points to the same object that goes into the collection. Anything later set
        ' through that field changes this column's style. Text comes from FormatujNadcasNula and
        ' colour from FormatujNadcas.
        mColNadcas = oStyle
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NadcasPpPrip"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        ' NadcasPpPrip is always hidden, while NadcasNoPrip is shown only when SledNadcasNo is
        ' "1".
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NadcasNoPrip"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        If Main.GlobalLib.Nastavenia.SledNadcasNo = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "PopolPrip"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        ' PopolPrip follows ZobrazPripl and NocnyPrip follows ZobrazPriplNo. Both use the shared
        ' time and colour formatters.
        If Main.GlobalLib.Nastavenia.ZobrazPripl = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NocnyPrip"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        If Main.GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracIPp"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        ' OdpracIPp, OdpracISv and OdpracISvPp follow ZobrazOdpr1, ZobrazOdpr2 and ZobrazOdpr3
        ' respectively.
        If Main.GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracISv"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        If Main.GlobalLib.Nastavenia.ZobrazOdpr2 = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracISvPp"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        If Main.GlobalLib.Nastavenia.ZobrazOdpr3 = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "MzZvPp"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        ' ZobrazMZPSN switches between column sets when ZobrazMZ is "1". A value of "0" shows only
        ' MzZvPp, and "1" shows MzZvSo and MzZvNe instead. Any other value hides all three. MzZvSv
        ' depends on ZobrazMZ alone. Width starts at 0 and is raised only when the condition
        ' holds.
        oStyle.Width = 0
        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" AndAlso Main.GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then oStyle.Width = cSirkaStlPrer
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "MzZvSo"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        oStyle.Width = 0
        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" AndAlso Main.GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then oStyle.Width = cSirkaStlPrer
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "MzZvNe"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        oStyle.Width = 0
        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" AndAlso Main.GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then oStyle.Width = cSirkaStlPrer
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "MzZvSv"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        If Main.GlobalLib.Nastavenia.ZobrazMZ = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = Nothing
        oStyle = New ControlLib.CDataGridAColumn
        ' OdpracPrerusenie through NeodpracSoZapoc are always hidden, with literal headers and no
        ' formatters.
        oStyle.MappingName = "OdpracPrerusenie"
        oStyle.HeaderText = "OdpracPrerusenie"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracPreruseniePrip"
        oStyle.HeaderText = "OdpracPreruseniePrip"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracovaneCezPauzu"
        oStyle.HeaderText = "OdprCezPau"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "TrvaniePauzaCezInterval"
        oStyle.HeaderText = "TrvaniePauzaCezInterval"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracovanePripPPCezPauzu"
        oStyle.HeaderText = "OdPrPpPau"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdpracovanePripNOCezPauzu"
        oStyle.HeaderText = "OdPrNoPau"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Tolerancia"
        oStyle.HeaderText = "T"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NocnaDoba"
        oStyle.HeaderText = "ND"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NeodpracSoZapoc"
        oStyle.HeaderText = "NSZ"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdprCezSv"
        oStyle.HeaderText = VratNazovStlpcaDP(oStyle.MappingName)
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        ' OdprCezSv is shown only when NeodSvZP is "1".
        If Main.GlobalLib.Nastavenia.NeodSvZP = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "Poznamka"
        oStyle.HeaderText = ""

        ' DB_RozsUzav is used directly as the condition, not compared with "1". When it holds,
        ' Poznamka is shown at cInterval whatever AbsenAkoPozn says. Either way, FormatujPozn
        ' formats the text and the content is centred.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
            oStyle.Width = cInterval
        Else
            If Main.GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then oStyle.Width = cInterval Else oStyle.Width = 0
        End If
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujPozn)
        oStyle.NullText = ""
        oStyle.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        ' PrichodS, OdchodS and, below, DlhaPrestavka are hidden columns with empty headers.
        oStyle.MappingName = "PrichodS"
        oStyle.HeaderText = ""
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "OdchodS"
        oStyle.HeaderText = ""
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "HospodStred"
        oStyle.HeaderText = "HS"
        ' HospodStred is shown at cIndColNoPrip only when VyhHZM is "1". It draws centred images
        ' from imlIne selected through FormatujHS.
        If Main.GlobalLib.Nastavenia.VyhHZM = "1" Then oStyle.Width = cIndColNoPrip Else oStyle.Width = 0
        oStyle.ImageAlignment = HorizontalAlignment.Center
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHS)
        oStyle.ImageList = imlIne
        oStyle.DrawImage = True
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "DlhaPrestavka"
        oStyle.HeaderText = ""
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NeodpracBezZapoc"
        ' NeodpracBezZapoc has a fixed literal header rather than one from VratNazovStlpcaDP, and
        ' it is shown only when ZobrazNeod is "1".
        oStyle.HeaderText = "Neodp."
        oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujHMTime)
        If Main.GlobalLib.Nastavenia.ZobrazNeod = "1" Then oStyle.Width = cSirkaStlPrer Else oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "ChybaPopis"
        oStyle.HeaderText = "CHP"
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "PovNadcasPrikaz"
        oStyle.HeaderText = "Nad.pôv."
        oStyle.Width = 0
        oStyle.NullText = ""
        ' The three styles that follow start hidden and are also held in mColNadcasPrikaz1, 2 and
        ' 3. Anything done through those fields acts on these same entries in the collection.
        mColNadcasPrikaz1 = oStyle
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NadcasPrikazPred"
        oStyle.HeaderText = "Nad.pred"
        oStyle.Width = 0
        oStyle.NullText = ""
        mColNadcasPrikaz2 = oStyle
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "NadcasPrikazPo"
        oStyle.HeaderText = "Nad.po"
        oStyle.Width = 0
        oStyle.NullText = ""
        mColNadcasPrikaz3 = oStyle
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "PripocitaneKOdpr"
        oStyle.HeaderText = "Upl.tol."
        oStyle.Width = cSirkaStlPrer
        oStyle.NullText = ""
        ' PripocitaneKOdpr is always shown at cSirkaStlPrer and is also held in mColUplatTol.
        mColUplatTol = oStyle
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "StrListkyDen"
        ' When StravneListky is not "1", only the width is set to 0 and HeaderText keeps its
        ' default. FormatujStrListky and centring apply in both cases.
        If (Main.GlobalLib.Nastavenia.StravneListky = "1") Then
            oStyle.HeaderText = "Str."
            oStyle.Width = cIndColNoPrip
        Else
            oStyle.Width = 0
        End If
        oStyle.DataFormatter = New cdatagridacolumn.DataFormatterDelegate(AddressOf FormatujStrListky)
        oStyle.Alignment = HorizontalAlignment.Center
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "PriznakDen"
        oStyle.HeaderText = ""
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "ZoznamPrerus"
        oStyle.HeaderText = ""
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "KodPovDoba"
        oStyle.HeaderText = ""
        oStyle.Width = 0
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        oStyle = New ControlLib.CDataGridAColumn
        oStyle.MappingName = "PomerTelep"

        ' PomerTelep has no formatter. It gets the fixed width 40 and a header only when
        ' TelepVypoc is "1".
        If (Main.GlobalLib.Nastavenia.TelepVypoc = "1") Then
            oStyle.HeaderText = "Telep."
            oStyle.Width = 40
        Else
            oStyle.Width = 0
        End If

        oStyle.Alignment = HorizontalAlignment.Center
        oStyle.NullText = ""
        colstylesDP.Add(oStyle)

        ' The second pass adds a column for every row of mTPrerusenia except the one whose code
        ' equals mStlpecPreOdprac. Columns follow table row order, so they are always the last
        ' styles in the collection. Under Option Compare Text the comparison ignores case, so a
        ' code that differs from mStlpecPreOdprac only in letter case is skipped too.
        For Each oRow In mTPrerusenia.Rows
            If oRow("KodPrerus") <> mStlpecPreOdprac Then
                oStyle = New ControlLib.CDataGridAColumn
                oStyle.MappingName = oRow("KodPrerus")
                If oRow("SkratkaPrerus") & "" <> "" Then
                    oStyle.HeaderText = oRow("SkratkaPrerus") & ""
                Else
                    oStyle.HeaderText = oRow("KodPrerus") & ""
                End If
                oStyle.DataColorFormatter = New cdatagridacolumn.DataColorFormatterDelegate(AddressOf FormatujColorChyba)
                oStyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujHMTime)

                ' The width comes from the first character of the Caption of the
                ' mTableDennyPrehlad column with the same name. "#" hides the column, "%" gives
                ' 40, and anything else gives cSirkaStlPrer. Every code must exist as a column
                ' there: a missing name makes Columns return no column, and reading Caption then
                ' throws.
                If (Mid(mTableDennyPrehlad.Columns(oStyle.MappingName).Caption, 1, 1) = "#") Then
                    oStyle.Width = 0
                ElseIf (Mid(mTableDennyPrehlad.Columns(oStyle.MappingName).Caption, 1, 1) = "%") Then
                    oStyle.Width = 40
                Else
                    oStyle.Width = cSirkaStlPrer
                End If

                ' IntDoPrerusZozSek is a comma-separated list of column names that switch to width
                ' 60 and FormatujHMTimeSek. This runs after the caption rule, so it overrides even
                ' a "#" width of 0. Example: the setting "A,B" splits into "A" and "B", and a
                ' column named "b" matches "B" because comparisons ignore case. Split does not
                ' trim, so "A, B" gives " B", which does not match. An empty setting skips the
                ' check.
                If (Main.GlobalLib.Nastavenia.IntDoPrerusZozSek <> "") Then
                    Dim zaUpravu As String() = Split(Main.GlobalLib.Nastavenia.IntDoPrerusZozSek, ",")

                    For Each upravaiterator As String In zaUpravu
                        If (upravaiterator = mTableDennyPrehlad.Columns(oStyle.MappingName).ColumnName) Then
                            oStyle.Width = 60
                            oStyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujHMTimeSek)
                            Exit For
                        End If
                    Next
                End If

                ' Each style is appended only after its width and formatter are final, because
                ' later changes would still reach the same object through the collection.
                oStyle.NullText = ""
                colstylesDP.Add(oStyle)
                oStyle = Nothing
            End If
        Next

    End Sub

End Class
