' Builds the column layout of the daily overview grid. NastavGridDennyPrehlad creates one
' CDataGridAColumn per data field, sets its mapping, header, width and formatting delegates, and
' appends it to the caller's collection. Fixed columns come first, followed by one column per
' interruption type read from mTablePreruseniaA. Visibility is set by width alone: a column with
' width 0 stays mapped but is not shown, and many widths depend on string flags in
' GlobalLib.Nastavenia. Option Compare Text makes the = and <> string comparisons in this file
' case-insensitive, including the flag tests and the interruption-code check.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ControlLib
Imports CalriTro.CGlobalLib

Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
  ''' <summary>
  ''' Appends column styles to colstylesDP in the order they are created, so the sequence below is
  ''' their order in the collection. The collection is not cleared first, so calling this again on
  ''' the same collection adds every column a second time.
  ''' </summary>
  Private Sub NastavGridDennyPrehlad(ByRef colstylesDP As Collection)
    Dim lCol As CDataGridAColumn

    'nastav grid denny prehlad
    lCol = New CDataGridAColumn
    With lCol
      ' Hidden columns like this one use width 0, so the field keeps a mapped column style while
      ' nothing is displayed for it.
      .MappingName = "OsCislo"
      .HeaderText = "OsCislo"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Chyba"
      .HeaderText = "Chyba"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Sviatok"
      .HeaderText = "Sv"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Den"
      .HeaderText = ""
      ' Den and Datum share FormatujColorSviatok, so both cells of a day get their colour from the
      ' same formatter.
      .DataColorFormatter = AddressOf FormatujColorSviatok
      .Width = cIndColOdprPp
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Datum"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
      .Width = 65
      ' Format belongs to DataGridTextBoxColumn, so this cast needs CDataGridAColumn to derive
      ' from it. The pattern dd.MM.yyyy shows day and month as two digits and the year as four,
      ' separated by dots.
      CType(lCol, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
      .NullText = ""
      .DataColorFormatter = AddressOf FormatujColorSviatok
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "KodKal"
      .HeaderText = "Kal"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "KorDoba"
      .HeaderText = "Kor"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "DobaPreDen"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Pracovná doba", "")
      .Width = 85
      .NullText = ""
      ' This column combines a text formatter, a colour formatter and an icon from imlIne drawn at
      ' the right edge, so one cell can show text and an image together.
      .DataFormatter = AddressOf FormatujDennaNocna
      .DataColorFormatter = AddressOf FormatujBezKalendara
      .ImageList = imlIne
      .DrawImage = True
      .ImageAlignment = HorizontalAlignment.Right
    End With
    colstylesDP.Add(lCol)


    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Fond"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Fond", "")
      .Width = cSirkaStlPrer
      ' Fond gets its text from FormatujFond and its colour from FormatujFondFarba.
      .DataFormatter = AddressOf FormatujFond
      .DataColorFormatter = AddressOf FormatujFondFarba
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      ' The arrival and departure evaluation columns use the same FormatujVyhodnotPrichod
      ' formatter and the same imlVyhodnotenie image list and differ only in the mapped field. A
      ' single-space header leaves the caption blank.
      .MappingName = "GrVyhodnotPri"
      .HeaderText = " "
      .ImageAlignment = HorizontalAlignment.Center
      .DataFormatter = AddressOf FormatujVyhodnotPrichod
      .ImageList = imlVyhodnotenie
      .DrawImage = True
      .Width = cIndColNoPrip
      .NullText = ""
    End With
    colstylesDP.Add(lCol)


    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "GrVyhodnotOdch"
      .HeaderText = " "
      .ImageAlignment = HorizontalAlignment.Center
      .DataFormatter = AddressOf FormatujVyhodnotPrichod
      .ImageList = imlVyhodnotenie
      .DrawImage = True
      .Width = cIndColNoPrip
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Prichod"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Príchod", "")
      .Width = cSirkaStlPrer
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Odchod"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Odchod", "")
      .Width = cSirkaStlPrer
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "ManualEvidPrer"
      .HeaderText = ""
      ' The manual interruption marker gets width cIndColNadcas only when ManualEvidPrer equals
      ' "1". Any other value, including an empty one, hides it.
      If GlobalLib.Nastavenia.ManualEvidPrer = "1" Then
        .Width = cIndColNadcas
      Else
        .Width = 0
      End If
      .DataColorFormatter = AddressOf FormatujManualPrer
      .NullText = ""
      .Alignment = HorizontalAlignment.Center
    End With
    colstylesDP.Add(lCol)
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "KorekciaDenPrehl"
      .HeaderText = "K"
      ' KorekciaDenPrehl is always shown at cIndColNadcas, whatever the settings are.
      .Width = cIndColNadcas
      .DataColorFormatter = AddressOf FormatujPriznakKor
      .NullText = ""
      .Alignment = HorizontalAlignment.Center
    End With
    colstylesDP.Add(lCol)
    lCol = Nothing

    'nastav grid denny prehlad
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Odprac"
      .HeaderText = "Odpr."
      ' Odprac is always visible. Its colour comes from FormatujColorChyba, the colour formatter
      ' shared by most time columns below, and its text comes from FormatujHMTime.
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      .Width = cSirkaStlPrer
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracPracovisko"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Na prac.", "")
      .DataFormatter = AddressOf FormatujHMTime
      .DataColorFormatter = AddressOf FormatujColorChyba
      ' The single-line If sets the width from ZobrazOdpracPrac, so this column appears only when
      ' that flag is "1".
      If GlobalLib.Nastavenia.ZobrazOdpracPrac = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracNahrada"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Náhrada", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      If GlobalLib.Nastavenia.ZobrazNahr = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "NeodpracSv"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Náhr.sv.", "")
      .DataFormatter = AddressOf FormatujHMTime
      ' NeodpracSv is shown when NeodSvVyh is "1". It is coloured by FormatujColorNeodpracSviatok
      ' rather than FormatujColorChyba.
      If GlobalLib.Nastavenia.NeodSvVyh = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
      .DataColorFormatter = AddressOf FormatujColorNeodpracSviatok
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "PM"
      .DataColorFormatter = AddressOf FormatujOdchylku
      .Width = cSirkaStlPrer
      .HeaderText = "+/-"
      ' PM and NadcasDenny are hidden by the same condition. With FondPocetPdSv = "1" and
      ' ZobrazNadRozd = "0" both get width 0, and PM also loses its "+/-" header. With
      ' ZobrazNadRozd = "1" both keep the cSirkaStlPrer width set just before. Here And evaluates
      ' both sides, while the twin test below uses AndAlso; the result is the same.
      If GlobalLib.Nastavenia.FondPocetPdSv = "1" And GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
        .Width = 0
        .HeaderText = ""
      End If
      .NullText = ""
      .Alignment = HorizontalAlignment.Center
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "NadcasDenny"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Nadčas", "")
      .DataColorFormatter = AddressOf FormatujNadcas
      ' The overtime column pairs FormatujNadcas for colour with FormatujNadcasNula for text,
      ' unlike the FormatujHMTime columns.
      .DataFormatter = AddressOf FormatujNadcasNula
      .Width = cSirkaStlPrer
      If GlobalLib.Nastavenia.FondPocetPdSv = "1" AndAlso
         GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
        .Width = 0
      End If
      .NullText = ""
    End With
    ' mColNadcas is the only column kept in a field as well as in the collection. Any class code
    ' that reads mColNadcas therefore relies on this method having run first.
    mColNadcas = lCol
    colstylesDP.Add(lCol)

    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "NadcasPpPrip"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Po.nadč.", "")
      .DataFormatter = AddressOf FormatujHMTime
      ' NadcasPpPrip is always hidden, while NadcasNoPrip below becomes visible when SledNadcasNo
      ' is "1".
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "NadcasNoPrip"
      .HeaderText = GlobalLib.PrelozTextSlovnik("No.nadč.", "")
      If GlobalLib.Nastavenia.SledNadcasNo = "1" Then
        .Width = cSirkaStlPrer
      Else
        .Width = 0
      End If
      .DataFormatter = AddressOf FormatujHMTime
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "PopolPrip"
      .HeaderText = GlobalLib.PrelozTextSlovnik("Po.pr.", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime

      ' PopolPrip and NocnyPrip use separate flags, ZobrazPripl and ZobrazPriplNo, so either can
      ' be shown without the other.
      If GlobalLib.Nastavenia.ZobrazPripl = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .DataFormatter = AddressOf FormatujHMTime
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "NocnyPrip"
      .HeaderText = GlobalLib.PrelozTextSlovnik("No.pr.", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime

      If GlobalLib.Nastavenia.ZobrazPriplNo = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracIPp"
      .HeaderText = GlobalLib.PrelozTextSlovnik("O-Pr.p.", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      ' OdpracIPp, OdpracISv and OdpracISvPp all test ZobrazOdpr1, so they appear or disappear
      ' together.
      If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)
    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracISv"
      .HeaderText = GlobalLib.PrelozTextSlovnik("O-Sv.", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)
    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracISvPp"
      .HeaderText = GlobalLib.PrelozTextSlovnik("O-SvPp", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      If GlobalLib.Nastavenia.ZobrazOdpr1 = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)
    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "MzZvPp"
      .HeaderText = GlobalLib.PrelozTextSlovnik("MZ-Pp", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      ' The MZ columns start at width 0 and are widened by flag. For example, ZobrazMZ = "1" with
      ' ZobrazMZPSN = "1" shows MZ-So, MZ-Ne and MZ-Sv and hides MZ-Pp. ZobrazMZ = "1" with
      ' ZobrazMZPSN = "0" shows MZ-Pp and MZ-Sv. MZ-Sv depends only on ZobrazMZ.
      .Width = 0
      If GlobalLib.Nastavenia.ZobrazMZ = "1" AndAlso GlobalLib.Nastavenia.ZobrazMZPSN = "0" Then .Width = cSirkaStlPrer
      .NullText = ""
    End With
    colstylesDP.Add(lCol)
    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "MzZvSo"
      .HeaderText = GlobalLib.PrelozTextSlovnik("MZ-So", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      .Width = 0
      If GlobalLib.Nastavenia.ZobrazMZ = "1" AndAlso GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then .Width = cSirkaStlPrer
      .NullText = ""
    End With
    colstylesDP.Add(lCol)
    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "MzZvNe"
      .HeaderText = GlobalLib.PrelozTextSlovnik("MZ-Ne", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      .Width = 0
      If GlobalLib.Nastavenia.ZobrazMZ = "1" AndAlso GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then .Width = cSirkaStlPrer
      .NullText = ""
    End With
    colstylesDP.Add(lCol)
    'nastav grid denny prehlad
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "MzZvSv"
      .HeaderText = GlobalLib.PrelozTextSlovnik("MZ-Sv", "")
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      If GlobalLib.Nastavenia.ZobrazMZ = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)
    lCol = Nothing
    lCol = New CDataGridAColumn
    With lCol
      ' From here through Tolerancia the columns map break-related and tolerance fields at width
      ' 0. Their headers appear only if a width is changed.
      .MappingName = "OdpracPrerusenie"
      .HeaderText = "OdpracPrerusenie"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracPreruseniePrip"
      .HeaderText = "OdpracPreruseniePrip"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracovaneCezPauzu"
      .HeaderText = "OdprCezPau"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "TrvaniePauzaCezInterval"
      .HeaderText = "TrvaniePauzaCezInterval"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracovanePripPPCezPauzu"
      .HeaderText = "OdPrPpPau"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdpracovanePripNOCezPauzu"
      .HeaderText = "OdPrNoPau"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Tolerancia"
      .HeaderText = "T"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "Poznamka"
      .HeaderText = ""
      ' Poznamka appears as a narrow centred column, at cIndColNadcas, only when AbsenAkoPozn is
      ' "1". Its text comes from FormatujPozn.
      If GlobalLib.Nastavenia.AbsenAkoPozn = "1" Then .Width = cIndColNadcas Else .Width = 0
      .DataFormatter = AddressOf FormatujPozn
      .NullText = ""
      .Alignment = HorizontalAlignment.Center
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      ' NocnaDoba and NeodpracSoZapoc stay mapped but hidden, with no formatters.
      .MappingName = "NocnaDoba"
      .HeaderText = "ND"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "NeodpracSoZapoc"
      .HeaderText = "NSZ"
      .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    'nastav grid denny prehlad
    lCol = New CDataGridAColumn
    With lCol
      .MappingName = "OdprCezSv"
      ' This header is used as written, without passing it through PrelozTextSlovnik as most
      ' visible headers here are. The column is shown when NeodSvZP is "1".
      .HeaderText = "Práca sv."
      .DataColorFormatter = AddressOf FormatujColorChyba
      .DataFormatter = AddressOf FormatujHMTime
      If GlobalLib.Nastavenia.NeodSvZP = "1" Then .Width = cSirkaStlPrer Else .Width = 0
      .NullText = ""
    End With
    colstylesDP.Add(lCol)

    ' Adds one column per interruption type in mTablePreruseniaA, after all fixed columns. The row
    ' whose KodPrerus equals mStlpecPreOdprac is skipped. Because of Option Compare Text, that
    ' match ignores letter case.
    For Each row As DataRow In mTablePreruseniaA.Rows
      If row("KodPrerus") <> mStlpecPreOdprac Then
        'nastav grid denny prehlad
        lCol = New CDataGridAColumn
        With lCol
          .MappingName = CStr(row("KodPrerus"))
          ' Concatenating with "" turns a DBNull abbreviation into an empty string, so a null or
          ' empty SkratkaPrerus falls back to the code. For example, SkratkaPrerus null and
          ' KodPrerus "X1" give the header "X1".
          If row("SkratkaPrerus") & "" <> "" Then
            .HeaderText = CStr(row("SkratkaPrerus") & "")
          Else
            .HeaderText = CStr(row("KodPrerus") & "")
          End If
          .DataColorFormatter = AddressOf FormatujColorChyba
          .DataFormatter = AddressOf FormatujHMTime
          ' Each interruption code must already be a column of mTableDennyPrehlad, because its
          ' Caption is read here. A Caption of "#" hides the column at width 0, and any other
          ' caption gives width cSirkaStlPrer.
          If mTableDennyPrehlad.Columns(.MappingName).Caption = "#" Then .Width = 0 Else .Width = cSirkaStlPrer
          .NullText = ""
        End With
        colstylesDP.Add(lCol)
        lCol = Nothing
      End If
    Next

  End Sub

#End Region

End Class
