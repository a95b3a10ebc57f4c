''' <summary>
''' Turns one pay element of one employee into an export line for the payroll format chosen by
''' TypPAM, and keeps two text logs in the public string fields. VytvorRiadokPAM is the main path.
''' It strips the code's rounding suffix and period marker, splits an optional second code at
''' "&amp;", and drops codes excluded for the organisation. It then swaps in replacement codes,
''' skips zero values, rounds through ZaokruhleniePAM, and formats the line with the shared number
''' and date helpers. Each handled element also adds a row to KontrolnyVypis through FormatujKVhodn,
''' and negative or configured codes add a row to ProtokolZrazok. Nothing in the class clears either
''' field, so both grow with every call on one instance.
''' </summary>
Public Class CPaM
    ''' <summary>
    ''' Both texts start as Nothing and grow only through PridajKontrVypis and PridajProtokolZrazok,
    ''' one CR LF separated row per call.
    ''' </summary>
    Public KontrolnyVypis, ProtokolZrazok As String

    ''' <summary>
    ''' The value chooses the Case branch in VytvorRiadokPAM that formats the line; SAPtxt also
    ''' keeps the whole element code as given, so it gets no suffix parsing and no rounding.
    ''' </summary>
    Public Enum TypPAM
        SoftipProfit = 0
        HeliosXml = 1
        SoftipPacket = 2
        MRP = 3
        HUMAN = 4
        HeliosTxt = 5
        SAPtxt = 6
        DatalockW = 7
        DatalockSpin = 8
        KrosOlymp = 9
        MagmaHcm = 10
        Amulet = 11
        MagmaHcm2 = 12
        Anasoft = 13
        Wecko = 14
        SAPmssr1 = 15
        Somi = 16
        HUMAN2 = 17
        MoneyS3 = 18
        Athos = 19
        Fenix = 20
        Softip3 = 21
        SAPces = 22
        Somi2 = 23
        Ecosun = 24
        SofCom = 25
        ' The export list (frmExportPAM.lstSW) offers no entry at this value yet; the extended
        ' closure export leaves out organisations excluded whole for it.
        AccessDB_reghosp_SOPS = 26
    End Enum

    ''' <summary>
    ''' A line break goes in only when text already exists, so the first row has no leading blank
    ''' line; an empty Text after existing rows still adds a line break.
    ''' </summary>
    Public Sub PridajKontrVypis(ByVal Text As String)
        If KontrolnyVypis <> "" Then
            KontrolnyVypis = KontrolnyVypis & vbCrLf & Text
        Else
            KontrolnyVypis = Text
        End If
    End Sub

    ''' <summary>
    ''' Same appending rule as the check listing; the rows added here carry the personal number in
    ''' front, because FormatujKVhodn is then called with OsCisloVoVypise.
    ''' </summary>
    Public Sub PridajProtokolZrazok(ByVal Text As String)
        If ProtokolZrazok <> "" Then
            ProtokolZrazok = ProtokolZrazok & vbCrLf & Text
        Else
            ProtokolZrazok = Text
        End If
    End Sub

    ''' <summary>
    ''' Pads the number with ten spaces and keeps the first ten characters, so columns line up and
    ''' longer numbers are cut: "123" becomes "123" plus seven spaces, then two spaces and the name.
    ''' </summary>
    Public Function FormatujKVzam(ByVal OsCislo As String, ByVal Zam As String) As String
        Return Mid(OsCislo & "          ", 1, 10) & "  " & Zam
    End Function

    ''' <summary>
    ''' Builds one check listing row: optional personal number, code right aligned to ten
    ''' characters, the value split into a whole part and a part from the last dot, the date range,
    ''' and the rounding note. The value is usually the already converted export value, so its shape
    ''' depends on the format branch.
    ''' </summary>
    Public Function FormatujKVhodn(ByVal KodPam As String, ByVal Hodn As String, ByVal datumod As Object, ByVal datumdo As Object, ByVal Zaok As String, Optional OsCisloVoVypise As String = "") As String
        Const medzery As String = "             "
        Dim vysl, hodiny, minuty, datumy As String
        datumy = medzery

        ' Dates print only when DatumOd is given and later than Date.MinValue; DatumDo is then
        ' converted with CDate as well, so it must hold a date whenever DatumOd does. Otherwise 13
        ' spaces keep the column width.
        If Not datumod Is Nothing Then
            If CDate(datumod) > Date.MinValue Then
                Dim cdo, cod As String
                cod = Format(CDate(datumod), "dd.MM.")
                cdo = Format(CDate(datumdo), "dd.MM.")
                datumy = cod & "-" & cdo
            End If
        End If

        ' Right aligns the code in ten characters; a longer code loses its leftmost characters.
        Dim kodpampaz As String = Right("          " & KodPam, 10)
        Const medzerahod As String = "     "
        ' For values HMTime.JeCasCislo accepts, the first character is dropped and the rest is
        ' right aligned in eight characters, with the minutes column left blank.
        If HMTime.JeCasCislo(Hodn) Then
            hodiny = Right(medzerahod & Mid(Hodn, 2), 8)
            minuty = medzerahod
        Else
            ' Without a dot, the whole value is right aligned in eight characters.
            If InStr(Hodn, ".") = 0 Then
                hodiny = Right(medzerahod & Hodn, 8)
                minuty = medzerahod
            Else
                ' With a dot, the part before the last dot is right aligned in five characters and
                ' the part from the dot on is padded or cut to five: "12.50" gives "   12" and
                ' ".50  ".
                hodiny = Right(medzerahod & Mid(Hodn, 1, InStrRev(Hodn, ".") - 1), Len(medzerahod))
                minuty = Mid(Mid(Hodn, InStrRev(Hodn, ".")) & medzerahod, 1, Len(medzerahod))
            End If
        End If
        vysl = hodiny & minuty

        ' Any asterisk in the assembled value becomes a space.
        vysl = Replace(vysl, "*", " ")
        FormatujKVhodn = OsCisloVoVypise & " " & kodpampaz & "  " & vysl & " " & datumy & " " & Zaok
    End Function

    'vrati cislo v tvare xxx.00
    Public Shared Function VratDesCislo9bodka2(ByVal Cas As String) As String
        If Cas = "" Then
            VratDesCislo9bodka2 = "0.0"
            Exit Function
        End If
        Dim dc As Decimal = HMTime.StringToDesCislo(Cas, 2)
        If dc = 0 Then
            VratDesCislo9bodka2 = "0.0"
        Else
            VratDesCislo9bodka2 = Replace(dc, ",", ".")
        End If
    End Function

    'vrati cislo v tvare xxx,00 = format CAS
    Public Shared Function VratDesCislo_ciarka2_cas(ByVal Cas As String) As String
        If Cas = "" Then
            VratDesCislo_ciarka2_cas = "0,00"
            Exit Function
        End If
        Dim dc As Decimal = HMTime.StringToDesCislo(Cas, 2)
        If dc = 0 Then
            VratDesCislo_ciarka2_cas = "0,00"
        Else
            VratDesCislo_ciarka2_cas = Replace(Format(dc, "#0.00"), ".", ",")
        End If
    End Function

    'vrati cislo v tvare xxx,00 = format CISLO
    Public Shared Function VratDesCislo_ciarka2_cislo(ByVal Cislo As String) As String
        If Cislo = "" Then
            VratDesCislo_ciarka2_cislo = "0,00"
            Exit Function
        End If
        Dim dc As Decimal = CDec(Cislo)
        If dc = 0 Then
            VratDesCislo_ciarka2_cislo = "0,00"
        Else
            VratDesCislo_ciarka2_cislo = Replace(Format(dc, "#0.00"), ".", ",")
        End If
    End Function

    'vrati cislo v tvare       xxx.00
    Public Shared Function VratDesCislo9bodka2P(ByVal Cas As String) As String
        Const medzery As String = "      "
        Const vysl0 As String = "     0.00"
        If Cas = "" Then
            VratDesCislo9bodka2P = vysl0
            Exit Function
        End If
        Dim dc As Decimal = HMTime.StringToDesCislo(Cas, 2)
        If dc = 0 Then
            VratDesCislo9bodka2P = vysl0
        Else
            Dim vysl As String = CStr(dc)
            vysl = Replace(dc, ",", ".")
            ' After the comma-to-dot swap, the dot position splits whole and fractional parts; a
            ' whole number gets ".00" appended.
            Dim p As Integer = InStr(vysl, ".")
            If p = 0 Then
                vysl = Right(medzery & vysl, 6) & ".00"
            Else
                Dim c1, c2 As String
                c1 = Mid(vysl, 1, p - 1)
                c2 = Mid(vysl, p + 1)
                ' Decimals are padded with zeros or cut to two, not rounded, so 1.239 gives
                ' "1.23"; a whole part longer than six characters loses its leftmost digits.
                vysl = Right(medzery & c1, 6) & "." & Mid(c2 & "00", 1, 2)
            End If
            VratDesCislo9bodka2P = vysl
        End If
    End Function

    'VyrakLenKodPAM
    Public Shared Function VrakLenKodPAM(ByVal KodPam As String, ByRef TypZaokPAM As String, ByRef n As CNastavenia, ByRef preObdobie As Boolean) As String
        Dim p() As String = Split(KodPam, "|")
        If p.Length > 1 Then
            TypZaokPAM = Trim(p(1))
        End If
        preObdobie = False
        If Mid(p(0), 1, 1) = n.NastaveniaPAM.PAMKodObd Then
            If Len(p(0)) > 1 Then
                KodPam = Mid(p(0), 2)
                preObdobie = True
            End If
            VrakLenKodPAM = Trim(KodPam)
        Else
            VrakLenKodPAM = Trim(p(0))
        End If
    End Function

    'VyrakLenKodPAM
    Public Shared Function VrakLenKodPAM2(ByVal KodPam As String, ByRef TypZaokPAM As String, ByRef n As CNastavenia) As String
        Dim p() As String = Split(KodPam, "|")
        If p.Length > 1 Then
            TypZaokPAM = Trim(p(1))
        End If
        VrakLenKodPAM2 = p(0)
    End Function

    'Vrati os cislo pre export. V pripade rozsireneho os cisla vracia menej ako FIRMA-OSCISLO.
    Private Function VratOsCislo(ByVal OsCislo As String, ByRef KodFirma As String, ByRef n As CNastavenia) As String
        Dim p1 As Integer
        If n.NastaveniaPAM.PAMRozOsCislo = "1" Then
            p1 = InStr(OsCislo, "-")
            If p1 > 0 Then
                KodFirma = Mid(OsCislo, 1, p1 - 1)
                VratOsCislo = Mid(OsCislo, p1 + 1)
            Else
                VratOsCislo = OsCislo
            End If
        Else
            VratOsCislo = OsCislo
        End If
    End Function

    'Ak kod 1 znak = PAMKodObd, tak ide o PAM kod za obdobie
    Public Shared Function JeKodPAMObdobie(ByVal Kod As String, ByRef n As CNastavenia) As Boolean
        If Mid(Kod, 1, 1) = n.NastaveniaPAM.PAMKodObd Then
            JeKodPAMObdobie = True
        Else
            JeKodPAMObdobie = False
        End If
    End Function

    'VytvorRiadok
    'KodpamPlny moze mat aj znak OBD. pred kodom. Tento znak odstrani VrakLenKodPAM.
    Public Function VytvorRiadokPAM(ByRef n As CNastavenia, ByVal Index As TypPAM, ByVal OsCislo As String, ByVal KodOrg As String, ByVal KodSkup As String, ByVal KodPrvkuPAMCely As String, ByVal Hodnota As String, ByVal Rok As Integer, ByVal Mesiac As Integer, ByVal tNeexport As DataTable, ByVal tNahradKody As DataTable, Optional ByVal DatumOd As Object = Nothing, Optional ByVal DatumDo As Object = Nothing, Optional ByVal PriezMeno As String = "", Optional ByVal ExportNulovychHodnot As Boolean = False, Optional ByVal SumarDni As Decimal = 0, Optional ByVal NazovPAM As String = "", Optional ByVal DefinovanyTyp As String = "", Optional ByRef DruhyRiadokPAM As String = "") As String
        Dim FirmaOsCislo As String
        ' FirmaOsCislo receives the company part only with extended numbers on; DatalockSpin
        ' writes it as its last column.
        OsCislo = VratOsCislo(OsCislo, FirmaOsCislo, n)
        Dim KodPAM, KodPAMtxt, TypZaokPAM As String
        Dim BolZaokruhlovanie, preObdobie As Boolean
        ' Only SAPtxt bypasses VrakLenKodPAM, so TypZaokPAM stays empty for it, and rounding and
        ' the period flag never apply.
        Select Case Index
            Case TypPAM.SAPtxt
                KodPAM = KodPrvkuPAMCely
            Case Else
                KodPAM = VrakLenKodPAM(KodPrvkuPAMCely, TypZaokPAM, n, preObdobie)
        End Select

        ' An empty code returns before any listing row is written.
        If KodPAM = "" Then
            VytvorRiadokPAM = ""
            Exit Function
        End If

        Dim KodPAM2 As String = ""
        ' The "&" must sit at position three or later, and the split must give exactly two
        ' non-blank parts: "120&121" gives KodPAM "120" and KodPAM2 "121". Otherwise the whole
        ' text stays the code.
        If InStr(KodPAM, "&") > 2 Then
            Dim p() As String = Split(KodPAM, "&")
            If p.Length = 2 Then
                If Not (Trim(p(0)) = "" Or Trim(p(1)) = "") Then
                    KodPAM = Trim(p(0))
                    KodPAM2 = Trim(p(1))
                End If
            End If
        End If

        ' An organisation row with empty KodyPAM excludes every code. Otherwise its comma list is
        ' compared to KodPAM without regard to case. This runs before replacement, so it tests the
        ' code as received, not the substituted one.
        If Not tNeexport Is Nothing Then
            For Each Row As DataRow In tNeexport.Rows
                If Row("KodOrg") = KodOrg Then
                    If Row("KodyPAM") & "" = "" Then
                        VytvorRiadokPAM = ""
                        Exit Function
                    Else
                        Dim p() As String
                        p = Split(Row("KodyPAM") & "", ",")
                        Dim i As Integer
                        For i = 0 To p.Length - 1
                            If Trim(p(i)).ToUpper = KodPAM.ToUpper Then
                                VytvorRiadokPAM = ""
                                Exit Function
                            End If
                        Next
                    End If
                End If
            Next
        End If

        ' Row order matters: the first row whose TYP value (OSC, ORG or SKU) matches both the
        ' personal number, organisation or group and the exact, case-sensitive PovKod supplies
        ' NovyKod. The personal number here already has any company prefix removed.
        If Not tNahradKody Is Nothing Then
            For Each Row As DataRow In tNahradKody.Rows
                Dim ok As Boolean = False
                Select Case Row("TYP") & ""
                    Case "OSC"
                        If Row("HODNOTA") & "" = OsCislo Then
                            If Row("PovKod") & "" = KodPAM Then ok = True
                        End If
                    Case "ORG"
                        If Row("HODNOTA") & "" = KodOrg Then
                            If Row("PovKod") & "" = KodPAM Then ok = True
                        End If
                    Case "SKU"
                        If Row("HODNOTA") & "" = KodSkup Then
                            If Row("PovKod") & "" = KodPAM Then ok = True
                        End If
                End Select
                If ok Then
                    KodPAM = Row("NovyKod") & ""
                    Exit For
                End If
            Next
        End If

        ' Zero skipping applies only when zeros are not requested, no DefinovanyTyp is given, and
        ' HMTime.JeCasCislo rejects the value; such a value with zero seconds is dropped without a
        ' listing row.
        If ExportNulovychHodnot = False Then
            If DefinovanyTyp = "" Then
                If HMTime.JeCasCislo(Hodnota) = False Then
                    If HMTime.StringToSek(Hodnota) = 0 Then
                        VytvorRiadokPAM = ""
                        Exit Function
                    End If
                End If
            End If
        End If

        Dim txtZaok As String
        Dim BolPrenos As Boolean = False
        Dim RozdielMinutHodSystem As Integer
        ' Rounding runs only when the code carried a suffix. KodPAMtxt keeps the original value,
        ' so the note reads "(suffix) original -> rounded".
        If TypZaokPAM <> "" Then
            BolZaokruhlovanie = False
            KodPAMtxt = Hodnota
            Hodnota = ZaokruhleniePAM(Hodnota, TypZaokPAM, BolZaokruhlovanie, RozdielMinutHodSystem)
            If BolZaokruhlovanie = True Then
                txtZaok = "(" & TypZaokPAM & ") " & KodPAMtxt & " -> " & Hodnota
            End If
            ' When rounding brings the value to zero seconds, the note gets " - BEZ PRENOSU" and
            ' BolPrenos makes the function return "". The listing row is still written.
            If BolZaokruhlovanie Then
                If HMTime.StringToSek(Hodnota) = 0 Then
                    txtZaok &= " - BEZ PRENOSU"
                    BolPrenos = True
                End If
            End If
        End If

        Dim VstupnyRetazec As String
        ' Each branch converts Hodnota itself, and that converted text also feeds the listing row
        ' and the negative-value test after the Select.
        Select Case Index
            ' Pipe-delimited: number, empty field, code, two empty fields, value, "H", and three
            ' trailing separators.
            Case TypPAM.SoftipProfit
                Dim oddelovac As String = "|"
                Dim znacka As String = "H"
                Hodnota = VratDesCislo9bodka2(Hodnota)
                VstupnyRetazec = OsCislo & oddelovac & oddelovac & KodPAM & oddelovac & oddelovac & oddelovac & Hodnota & oddelovac & znacka & oddelovac & oddelovac & oddelovac
            ' Writes one Predzp element as text, with fixed zero amounts and 100 percent. Dates
            ' use yyyyMMdd, or null attributes when DatumOd is absent.
            Case TypPAM.HeliosXml
                Hodnota = VratDesCislo9bodka2(Hodnota)
                VstupnyRetazec = "<Predzp>"
                VstupnyRetazec &= "<Cislo>" & OsCislo & "</Cislo>"
                VstupnyRetazec &= "<CisloMS>" & KodPAM & "</CisloMS>"
                VstupnyRetazec &= "<Hodiny>" & Hodnota & "</Hodiny>"
                VstupnyRetazec &= "<Koruny>0.00</Koruny>"
                VstupnyRetazec &= "<Dny>0.00</Dny>"
                VstupnyRetazec &= "<Sazba>0.00</Sazba>"
                VstupnyRetazec &= "<Procento>100.00</Procento>"
                If DatumOd Is Nothing Then
                    VstupnyRetazec &= "<DatumOd null=""1""/>"
                    VstupnyRetazec &= "<DatumDo null=""1""/>"
                Else
                    VstupnyRetazec &= "<DatumOd>" & VratYYYYMMDD(DatumOd) & "</DatumOd>"
                    VstupnyRetazec &= "<DatumDo>" & VratYYYYMMDD(DatumDo) & "</DatumDo>"
                End If
                VstupnyRetazec &= "<DochazkaOd null=""1""/>"
                VstupnyRetazec &= "<DochazkaDo null=""1""/>"
                VstupnyRetazec &= "<DnyKal>0.00</DnyKal>"
                VstupnyRetazec &= "<Utvar null=""1""/>"
                VstupnyRetazec &= "<CisloZakazky null=""1""/>"
                VstupnyRetazec &= "<NakladovyOkruh null=""1""/>"
                VstupnyRetazec &= "<IdVozidlo null=""1""/>"
                VstupnyRetazec &= "<Nasobitel>0.00</Nasobitel>"
                VstupnyRetazec &= "</Predzp>"
            ' Fixed width of 32 characters (6 + 3 + 9 + 4 + 9 + 1). Left pads each field, and any
            ' longer content is cut to the field width.
            Case TypPAM.SoftipPacket
                Hodnota = VratDesCislo9bodka2(Hodnota)
                Dim c1 As String = Left(OsCislo & "      ", 6)
                Dim c2 As String = Left(KodPAM & "   ", 3)
                Dim c3 As String = Left("         ", 9)
                Dim c4 As String = Left("    ", 4)
                Dim c5 As String = Left(Hodnota & "         ", 9)
                Dim c6 As String = " "
                VstupnyRetazec = c1 & c2 & c3 & c4 & c5 & c6
            ' Year and month lead, with the month not zero padded. Without dates, three empty
            ' separators close the line; with dates, both are written as ddMMyyyy.
            Case TypPAM.MRP
                Dim oddel As String = "|"
                Hodnota = VratDesCislo9bodka2(Hodnota)
                If DatumOd Is Nothing Then
                    VstupnyRetazec = CStr(Rok) & oddel & CStr(Mesiac) & oddel & OsCislo & oddel & KodPAM & oddel & Hodnota & oddel & oddel & oddel
                Else
                    VstupnyRetazec = CStr(Rok) & oddel & CStr(Mesiac) & oddel & OsCislo & oddel & KodPAM & oddel & Hodnota & oddel & VratDDMMYYYY(DatumOd) & oddel & VratDDMMYYYY(DatumDo)
                End If
            ' HUMAN and HUMAN2 share one layout and differ only in pipe versus semicolon
            ' separators.
            Case TypPAM.HUMAN
                Dim oddel As String = "|"
                Hodnota = VratDesCislo9bodka2(Hodnota)
                If DatumOd Is Nothing Then
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & oddel & oddel & Hodnota
                Else
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & VratDDMMYYYY(DatumOd) & oddel & VratDDMMYYYY(DatumDo) & oddel & Hodnota
                End If
            Case TypPAM.HUMAN2
                Dim oddel As String = ";"
                Hodnota = VratDesCislo9bodka2(Hodnota)
                If DatumOd Is Nothing Then
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & oddel & oddel & Hodnota
                Else
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & VratDDMMYYYY(DatumOd) & oddel & VratDDMMYYYY(DatumDo) & oddel & Hodnota
                End If
            ' Record of 121 characters. The day-of-month fields c12 and c13 come right after c6,
            ' not in declaration order. Days are padded on the right, so 5 becomes "5 ".
            Case TypPAM.HeliosTxt
                Hodnota = VratDesCislo9bodka2(Hodnota)
                Dim c1 As String = Left(OsCislo & Sx(6, " "), 6)
                Dim c2 As String = Left(PriezMeno & Sx(32, " "), 32)
                Dim c3 As String = Left(KodPAM & Sx(3, " "), 3)
                Dim c4 As String = Sx(19, " ")
                Dim c5 As String = Sx(17, " ")
                Dim c6 As String = Sx(1, " ")
                Dim c7 As String = Sx(3, " ")
                Dim c8 As String = Sx(10, " ")
                Dim c9, c10, c11, c12, c13 As String
                If DatumOd Is Nothing Then
                    c12 = Sx(2, " ")
                    c13 = Sx(2, " ")
                Else
                    c12 = Left(CDate(DatumOd).Day & Sx(2, " "), 2)
                    c13 = Left(CDate(DatumDo).Day & Sx(2, " "), 2)
                End If
                c9 = Sx(10, " ")
                c10 = Left(Hodnota & Sx(6, " "), 6)
                c11 = Sx(10, " ")
                VstupnyRetazec = c1 & c2 & c3 & c4 & c5 & c6 & c12 & c13 & c7 & c8 & c9 & c10 & c11
            ' The number is left padded with zeros and cut to its rightmost eight characters
            ' ("123" gives "00000123"). The code is written full length with no padding, and hours
            ' come from the nine-character VratDesCislo9bodka2P field.
            Case TypPAM.SAPtxt
                Hodnota = VratDesCislo9bodka2P(Hodnota)
                Dim c1 As String = Right(Sx(8, "0") & OsCislo, 8)
                Dim c2 As String = KodPAM
                Dim c3 As String
                Dim c4 As String
                If DatumOd Is Nothing Then
                    c3 = Sx(8, " ")
                    c4 = Sx(8, " ")
                Else
                    c3 = VratYYYYMMDD(DatumOd)
                    c4 = VratYYYYMMDD(DatumDo)
                End If
                Dim c5 As String = Sx(4, " ")
                Dim c6 As String = Sx(4, " ")
                Dim c7 As String = Hodnota
                Dim c8 As String = Sx(10, " ")
                Dim c9, c10 As String
                VstupnyRetazec = c1 & c2 & c3 & c4 & c5 & c6 & c7 & c8 & c9 & c10
            ' Builds an SQL INSERT text with decimals written with dots and single quotes in the
            ' code doubled. A non-numeric number is written as 0. Without a date range, all dates
            ' are the period's first day and the day count stays 0. With a range, the count is
            ' inclusive, so the 1st to the 5th gives 5.
            Case TypPAM.DatalockSpin
                Dim cz8 As Integer = 0
                Dim cz4 As Integer
                If IsNumeric(OsCislo) Then
                    cz4 = CInt(OsCislo)
                Else
                    cz4 = 0
                End If
                Dim poc As Decimal
                Dim datver As Date = DateSerial(Rok, Mesiac, 1)
                Dim cx55 As String = KodPAM
                Dim DatumDo2, DatumOd2 As Date
                Dim Cas2 As Decimal
                If DatumOd Is Nothing Or CDate(DatumOd) = Date.MinValue Then
                    Cas2 = HMTime.StringToDesCislo(Hodnota, -1)
                    DatumOd2 = DateSerial(Rok, Mesiac, 1)
                    DatumDo2 = DateSerial(Rok, Mesiac, 1)
                Else
                    Cas2 = HMTime.StringToDesCislo(Hodnota, -1)
                    poc = CDec(DateDiff(DateInterval.Day, CDate(DatumOd), CDate(DatumDo)) + 1)
                    DatumOd2 = DatumOd
                    DatumDo2 = DatumDo
                End If
                Dim c3 As Decimal = 0

                Dim c4 As Integer = CInt(FirmaOsCislo)
                Dim Datver8, Datzam8, Datdo8 As String
                Datver8 = "Date(" & datver.Year & "," & datver.Month & "," & datver.Day & ")"
                Datdo8 = "Date(" & DatumDo2.Year & "," & DatumDo2.Month & "," & DatumDo2.Day & ")"
                Datzam8 = "Date(" & DatumOd2.Year & "," & DatumOd2.Month & "," & DatumOd2.Day & ")"
                Dim d12, d13, d14 As String
                d12 = Replace(CStr(poc), ",", ".")
                d13 = Replace(CStr(Cas2), ",", ".")
                d14 = Replace(CStr(c3), ",", ".")
                VstupnyRetazec = "Insert Into [*xxx*] Values " & "(" & CStr(cz8) & "," & CStr(cz4) & "," _
                    & Datver8 & ",'" & Replace(cx55, "'", "''") & "'," & d12 & "," & d13 & "," & d14 & "," & Datzam8 & "," & Datdo8 & "," & CStr(c4) & ")"
            ' Comma-separated, starting with a constant. From-day and to-day follow the code, then
            ' two empty fields, the value, and six empty fields.
            Case TypPAM.DatalockW
                Dim cc1 As String = "ZTXTD"      'const
                Dim cc2 As String = OsCislo
                Dim cc3 As String = KodPAM
                Dim cc4, cc5, cc6, cc7, cc13, cc14, cc8 As String
                If DatumOd Is Nothing Then
                    cc8 = VratDesCislo9bodka2(Hodnota)
                    cc6 = "" 'v8
                    cc7 = "" 'v9
                Else
                    cc8 = VratDesCislo9bodka2(Hodnota)    'cas
                    cc6 = CDate(DatumOd).Day
                    cc7 = CDate(DatumDo).Day
                End If
                Dim cc9 As String = "" 'v10
                Dim cc10 As String = "" 'v11
                Dim cc11 As String = "" 'v12
                Dim cc12 As String = "" 'v13
                cc4 = "" 'v6
                cc5 = "" 'v7
                Dim oddel As String = ","
                VstupnyRetazec = cc1 & oddel & cc2 & oddel & cc3 _
                 & oddel & cc6 & oddel & cc7 & oddel & cc13 _
                 & oddel & cc14 & oddel & cc8 & oddel & cc9 _
                 & oddel & cc10 & oddel & cc11 & oddel & cc12 & oddel & cc4 & oddel & cc5
            ' Fixed width: 20-character number, 4-character code, two dd.MM.yyyy dates, then days,
            ' hours and a zero sum, each ten characters, and 20 blanks. Without DatumOd both dates
            ' are the period's first day; a DatumOd of Date.MinValue gives blanks.
            Case TypPAM.KrosOlymp
                Dim c1 As String = Left(OsCislo & Sx(20, " "), 20)
                Dim c2 As String = Left(KodPAM & Sx(4, " "), 4)
                Dim c3, c4, c5, c6, c7, c8, c9 As String
                If DatumOd Is Nothing Then
                    c8 = VratDDbMMbYYYY(DateSerial(Rok, Mesiac, 1))
                    c9 = VratDDbMMbYYYY(DateSerial(Rok, Mesiac, 1))
                Else
                    If DatumOd = Date.MinValue Then
                        c8 = "          "
                        c9 = "          "
                    Else
                        c8 = VratDDbMMbYYYY(CDate(DatumOd))
                        c9 = VratDDbMMbYYYY(CDate(DatumDo))
                    End If
                End If
                c3 = VratDesCislo10bodka2P(SumarDni) 'dni
                c4 = VratDesCislo10bodka2P(HMTime.StringToDesCislo(Hodnota, 2)) 'hodiny
                c5 = VratDesCislo10bodka2P(0) 'sumhoddni
                c6 = Sx(10, " ")
                c7 = Sx(10, " ")
                VstupnyRetazec = c1 & c2 & c8 & c9 & c3 & c4 & c5 & c7 & c6
                ' The second code reuses every other column, so both lines carry the same values
                ' and dates.
                If KodPAM2 <> "" Then
                    c2 = Left(KodPAM2 & Sx(4, " "), 4)
                    DruhyRiadokPAM = c1 & c2 & c8 & c9 & c3 & c4 & c5 & c7 & c6
                End If
            ' The value is written as minutes from HMTime.StringToMin. A missing DatumOd converts
            ' to Date.MinValue through CDate, so it takes the short form without the day of
            ' DatumDo.
            Case TypPAM.MagmaHcm, TypPAM.MagmaHcm2
                Dim oddel As String = "|"
                Dim c2, c3, c4, dd As String
                c2 = OsCislo
                c3 = KodPAM
                dd = HMTime.StringToMin(Hodnota)
                If CDate(DatumOd) > Date.MinValue Then
                    c4 = CDate(DatumDo).Day
                    VstupnyRetazec = c2 & oddel & c3 & oddel & dd & oddel & c4
                Else
                    VstupnyRetazec = c2 & oddel & c3 & oddel & dd
                End If
            ' Values HMTime.JeCasCislo accepts go after eight separators with a "D" flag. Others
            ' go as minutes, either with the day of DatumDo and a trailing separator, or with two
            ' separators and a day count in dot format when SumarDni is positive.
            Case TypPAM.Somi
                If HMTime.JeCasCislo(Hodnota) Then
                    Dim c2, c3 As String
                    Dim oddel As String = "|"
                    c2 = OsCislo
                    c3 = KodPAM
                    VstupnyRetazec = c2 & oddel & c3 & oddel & oddel & oddel & oddel & oddel & oddel & oddel & HMTime.StringToDesCisloStr((Hodnota), -1, True, False) & oddel & "D"
                Else
                    Dim c2, c3, c4, dd, dni As String
                    Dim oddel As String = "|"
                    dni = ""
                    If SumarDni > 0 Then dni = VratDesCisloXbodka2P(SumarDni)
                    c2 = OsCislo
                    c3 = KodPAM
                    dd = HMTime.StringToMin(Hodnota)
                    If CDate(DatumOd) > Date.MinValue Then
                        c4 = CDate(DatumDo).Day
                        VstupnyRetazec = c2 & oddel & c3 & oddel & dd & oddel & c4 & oddel
                    Else
                        VstupnyRetazec = c2 & oddel & c3 & oddel & dd & oddel & oddel & dni
                    End If
                End If
            ' The last field is the period as yyyyMM, with the year padded to four digits and the
            ' month to two.
            Case TypPAM.Amulet
                Dim oddel As String = ";"
                Hodnota = VratDesCislo9bodka2(Hodnota)
                If DatumOd Is Nothing Then
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & oddel & oddel & Hodnota & oddel & VratYYYYMM(Rok, Mesiac)
                Else
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & VratYYYYMMDD(DatumOd) & oddel & VratYYYYMMDD(DatumDo) & oddel & Hodnota & oddel & VratYYYYMM(Rok, Mesiac)
                End If
            ' Dates are always present: without a range, the period's first day fills both. With a
            ' range and a nonzero SumarDni, days are exported and hours set to 0. Dates are
            ' converted to text in the current culture. Days keep the culture's decimal separator,
            ' while hours are forced to a comma, so 7.5 hours gives "007,50".
            Case TypPAM.Anasoft
                Dim cas As Decimal
                Dim datumOd2, datumDo2 As Date
                Dim dni As Decimal
                If DatumOd Is Nothing Or CDate(DatumOd) = Date.MinValue Then
                    cas = HMTime.StringToDesCislo(Hodnota, -1)
                    datumOd2 = DateSerial(Rok, Mesiac, 1)
                    datumDo2 = DateSerial(Rok, Mesiac, 1)
                Else
                    If SumarDni = 0 Then
                        dni = 0
                        cas = HMTime.StringToDesCislo(Hodnota, -1)
                    Else
                        dni = SumarDni
                        cas = 0
                    End If
                    datumOd2 = CDate(DatumOd)
                    datumDo2 = CDate(DatumDo)
                End If
                Dim oddel As String = ";"
                VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & NazovPAM & oddel & datumOd2 & oddel & datumDo2 & oddel & Format(dni, "000.00") & oddel & Replace(Format(cas, "000.00"), ".", ",")
            ' Comma-separated, starting with a constant. Dates are written as bare day numbers,
            ' and the line has fixed empty fields around the value.
            Case TypPAM.Wecko
                Dim ODD As String = "NEPRI"
                Dim oddel As String = ","
                Hodnota = VratDesCislo9bodka2(Hodnota)
                If DatumOd Is Nothing Then
                    VstupnyRetazec = ODD & oddel & OsCislo & oddel & KodPAM & oddel & oddel & oddel & oddel & oddel & Hodnota & oddel & oddel & oddel & oddel & oddel & oddel
                Else
                    VstupnyRetazec = ODD & oddel & OsCislo & oddel & KodPAM & oddel & VratDD(DatumOd) & oddel & VratDD(DatumDo) & oddel & oddel & oddel & Hodnota & oddel & oddel & oddel & oddel & oddel & oddel
                End If
            ' Missing dates become "" through Date.MinValue. Hours are kept only when both dates
            ' are the same day, so a row spanning several days carries an empty hours field.
            Case TypPAM.SAPces
                Dim oddel As String = ";"
                Dim ho As String
                Dim dzc As String = VratYYYYMMDD(DatumOd)
                Dim dzd As String = VratYYYYMMDD(DatumDo)
                If Hodnota <> "" Then
                    ho = Trim(VratDesCislo7bodka2P(HMTime.StringToDesCislo(Hodnota, 2)))
                Else
                    ho = ""
                End If
                If dzc <> dzd Then
                    ho = ""
                End If
                VstupnyRetazec = OsCislo & oddel & dzc & oddel & dzd & oddel & KodPAM & oddel & ho
            ' Tab-separated with dd.MM.yyyy dates and two empty columns between the code and the
            ' hours.
            Case TypPAM.SAPmssr1
                Dim ho As String
                Dim dzc As String = VratDDbMMbYYYY(DatumOd)
                Dim dzd As String = VratDDbMMbYYYY(DatumDo)
                If Hodnota <> "" Then
                    ho = Trim(VratDesCislo7bodka2P(HMTime.StringToDesCislo(Hodnota, 2)))
                Else
                    ho = ""
                End If
                VstupnyRetazec = OsCislo & vbTab & dzc & vbTab & dzd & vbTab & KodPAM & vbTab & vbTab & vbTab & ho
            ' Without DefinovanyTyp, a per-period code with both dates exports the days instead of
            ' a time, for example "3,7". With DefinovanyTyp, "DC" and "CC" are read as numbers,
            ' "CA" as time, and "TX" or any other value passes the text unchanged. The last field
            ' is the month number.
            Case TypPAM.Athos
                Dim oddel As String = "|"
                If DefinovanyTyp = "" Then
                    If preObdobie = False Then
                        Hodnota = VratDesCislo_ciarka2_cas(Hodnota)
                    Else
                        If Not (DatumOd Is Nothing) AndAlso Not (DatumDo Is Nothing) Then
                            Hodnota = CDate(DatumOd).Day & "," & CDate(DatumDo).Day
                        Else
                            Hodnota = VratDesCislo_ciarka2_cas(Hodnota)
                        End If
                    End If
                Else
                    Select Case DefinovanyTyp
                        Case "DC", "CC"
                            Hodnota = VratDesCislo_ciarka2_cislo(Hodnota)
                        Case "CA"
                            Hodnota = VratDesCislo_ciarka2_cas(Hodnota)
                        Case "TX"
                    End Select
                End If
                VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & Hodnota & oddel & Mesiac
            ' An empty value stays empty; otherwise it is a dot decimal with no padding. Dates are
            ' written as bare day numbers.
            Case TypPAM.Fenix
                Dim oddel As String = ";"
                If Hodnota <> "" Then Hodnota = VratDesCisloBodka(HMTime.StringToDesCislo(Hodnota, 2))
                If DatumOd Is Nothing Then
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & Hodnota & oddel & oddel & oddel & oddel
                Else
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & Hodnota & oddel & VratD(DatumOd) & oddel & VratD(DatumDo) & oddel & oddel
                    VratYYYYMM(Rok, Mesiac)
                End If
            ' Same layout as SoftipProfit. With dates, four more empty fields follow and then the
            ' from-day with a trailing separator.
            Case TypPAM.Softip3
                Dim oddelovac As String = "|"
                Dim znacka As String = "H"
                Hodnota = VratDesCislo9bodka2(Hodnota)
                If DatumOd Is Nothing Then
                    VstupnyRetazec = OsCislo & oddelovac & oddelovac & KodPAM & oddelovac & oddelovac & oddelovac & Hodnota & oddelovac & znacka & oddelovac & oddelovac & oddelovac
                Else
                    VstupnyRetazec = OsCislo & oddelovac & oddelovac & KodPAM & oddelovac & oddelovac & oddelovac & Hodnota & oddelovac & znacka & oddelovac & oddelovac & oddelovac & oddelovac & oddelovac & oddelovac & oddelovac & VratD(DatumOd) & oddelovac
                End If
            Case TypPAM.Somi2
                Dim oddel As String = ";"
                Hodnota = VratDesCislo9bodka2(Hodnota)
                VstupnyRetazec = OsCislo & oddel & PriezMeno & oddel & KodPAM & oddel & Hodnota
            Case TypPAM.Ecosun
                Dim oddel As String = ";"
                Hodnota = VratDesCislo9bodka2(Hodnota)
                If DatumOd Is Nothing Then
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & oddel & Hodnota
                Else
                    VstupnyRetazec = OsCislo & oddel & KodPAM & oddel & VratDDMMYYYY(DatumOd) & oddel & Hodnota
                End If
            ' Same layout as KrosOlymp, except a Date.MinValue start also falls back to the
            ' period's first day. It has four blank ten-character columns and no second-code line.
            Case TypPAM.SofCom
                Dim c1 As String = Left(OsCislo & Sx(20, " "), 20)
                Dim c2 As String = Left(KodPAM & Sx(4, " "), 4)
                Dim c3, c4, c5, c6, c7, c8, c9, c10 As String
                If DatumOd Is Nothing Then
                    c9 = VratDDbMMbYYYY(DateSerial(Rok, Mesiac, 1))
                    c10 = VratDDbMMbYYYY(DateSerial(Rok, Mesiac, 1))
                Else
                    If DatumOd = Date.MinValue Then
                        c9 = VratDDbMMbYYYY(DateSerial(Rok, Mesiac, 1))
                        c10 = VratDDbMMbYYYY(DateSerial(Rok, Mesiac, 1))
                    Else
                        c9 = VratDDbMMbYYYY(CDate(DatumOd))
                        c10 = VratDDbMMbYYYY(CDate(DatumDo))
                    End If
                End If
                c3 = VratDesCislo10bodka2P(SumarDni) 'dni
                c4 = VratDesCislo10bodka2P(HMTime.StringToDesCislo(Hodnota, 2)) 'hodiny
                c5 = Sx(10, " ")
                c6 = Sx(10, " ")
                c7 = Sx(10, " ")
                c8 = Sx(10, " ")
                VstupnyRetazec = c1 & c2 & c9 & c10 & c3 & c4 & c5 & c6 & c7 & c8
        End Select

        'pridame do kontrolneho vypisu
        PridajKontrVypis(FormatujKVhodn(KodPAM, Hodnota, DatumOd, DatumDo, txtZaok))
        ' The second code gets its own listing row with the same value and dates.
        If KodPAM2 <> "" Then
            PridajKontrVypis(FormatujKVhodn(KodPAM2, Hodnota, DatumOd, DatumDo, txtZaok))
        End If
        ' Any exception while filling the deductions protocol is ignored, and the line is still
        ' returned.
        Try
            'Pridame minusove hodnoty pre protokol zrazok
            If InStr(Hodnota, "-") > 0 Then
                PridajProtokolZrazok(FormatujKVhodn(KodPAM, Hodnota, DatumOd, DatumDo, txtZaok, OsCislo))
            ElseIf n.NastaveniaPAM.PAMSAPInyDov <> "" Then
                If InStr(KodPAM, n.NastaveniaPAM.PAMSAPInyDov) > 0 Then
                    PridajProtokolZrazok(FormatujKVhodn(KodPAM, Hodnota, DatumOd, DatumDo, txtZaok, OsCislo))
                End If
            End If
        Catch
        End Try

        ' The rounded-to-zero case returns "" here, after its listing row was already written.
        If BolPrenos Then
            VytvorRiadokPAM = ""
        Else
            VytvorRiadokPAM = VstupnyRetazec
        End If
    End Function

    'VratDesCisloBodka
    Public Shared Function VratDesCisloBodka(ByVal Pocet As Decimal) As String
        Return Replace(Pocet, ",", ".")
    End Function

    'vrati cislo v tvare xxx.00
    Public Shared Function VratDesCisloXbodka2P(ByVal Pocet As Decimal) As String
        Return Replace(Format(Pocet, "0.00"), ",", ".")
    End Function

    'VratDesCislo10bodka2P
    Public Shared Function VratDesCislo10bodka2P(ByVal Pocet As Decimal) As String
        Dim vysl As String = Format(Pocet, "0.00")
        vysl = Replace(vysl, ",", ".")
        vysl = Right("       " & vysl, 10)
        Return vysl
    End Function

    'VratDesCislo7bodka2P
    Public Shared Function VratDesCislo7bodka2P(ByVal Pocet As Decimal) As String
        Dim vysl As String = Format(Pocet, "0.00")
        vysl = Replace(vysl, ",", ".")
        vysl = Right("       " & vysl, 7)
        Return vysl
    End Function

    'vrati datum xx.xx.xxxx
    Public Shared Function VratDDbMMbYYYY(ByVal Datum As Date) As String
        If Datum = Date.MinValue Then
            VratDDbMMbYYYY = ""
        Else
            VratDDbMMbYYYY = Format(Day(Datum), "00") & "." & Format(Month(Datum), "00") & "." & Format(Year(Datum), "0000")
        End If
    End Function

    'Zaokruhli udaj Hodnota podla typu zaokruhlenia TypZaokPAM.
    'BoloZaokruhlenie - ci bolo vykonane zaokruhlenie
    'RozdielMinuty - rozdiel minut zaokruhlenej a povodnej hodnoty
    Public Shared Function ZaokruhleniePAM(ByVal Hodnota As String, ByVal TypZaokPAM As String, ByRef BoloZaokruhlenie As Boolean, ByRef RozdielMinuty As Integer) As String
        Const P05 As String = "P05", P15 As String = "P15", P30 As String = "P30", P60 As String = "P60"
        Const M05 As String = "M05", M15 As String = "M15", M30 As String = "M30", M60 As String = "M60"
        Const S05 As String = "S05", S15 As String = "S15", S30 As String = "S30", S60 As String = "S60"
        Dim TypZaokruhlenia, ZaokHodn As String
        Dim PovodneHod, ZaokrHod As Integer
        ZaokHodn = Hodnota
        Dim JeNahor As Boolean

        Select Case TypZaokPAM
            Case P05
                TypZaokruhlenia = "A"
                JeNahor = True
            Case P15
                TypZaokruhlenia = "C"
                JeNahor = True
            Case P30
                TypZaokruhlenia = "D"
                JeNahor = True
            Case P60
                TypZaokruhlenia = "E"
                JeNahor = True
            Case M05
                TypZaokruhlenia = "A"
                JeNahor = False
            Case M15
                TypZaokruhlenia = "C"
                JeNahor = False
            Case M30
                TypZaokruhlenia = "D"
                JeNahor = False
            Case M60
                TypZaokruhlenia = "E"
                JeNahor = False
            Case S05
                HMTime.TestZaokruhliVyslCasStred(Hodnota, TypZaokPAM, JeNahor)
                TypZaokruhlenia = "A"
            Case S15
                HMTime.TestZaokruhliVyslCasStred(Hodnota, TypZaokPAM, JeNahor)
                TypZaokruhlenia = "C"
            Case S30
                HMTime.TestZaokruhliVyslCasStred(Hodnota, TypZaokPAM, JeNahor)
                TypZaokruhlenia = "D"
            Case S60
                HMTime.TestZaokruhliVyslCasStred(Hodnota, TypZaokPAM, JeNahor)
                TypZaokruhlenia = "E"
        End Select
        ' An unset TypZaokruhlenia compares equal to "", so no rounding call is made and
        ' BoloZaokruhlenie keeps the caller's value.
        If TypZaokruhlenia <> "" Then
            If JeNahor Then
                Hodnota = HMTime.ZaokruhliXNahor(Hodnota, TypZaokruhlenia, BoloZaokruhlenie, 0, False)
            Else
                Hodnota = HMTime.ZaokruhliXNadol(Hodnota, TypZaokruhlenia, BoloZaokruhlenie, 0, False)
            End If
        End If

        ' The difference is seconds divided by 60 and stored as an Integer, so it is rounded to
        ' the nearest even: 90 seconds gives 2, while 900 seconds gives 15.
        PovodneHod = HMTime.StringToSek(ZaokHodn)
        ZaokrHod = HMTime.StringToSek(Hodnota)
        RozdielMinuty = (ZaokrHod - PovodneHod) / 60
        Return Hodnota
    End Function

    'Vrati datum 30
    Public Shared Function VratDD(ByVal Datum As Date) As String
        If Datum = Date.MinValue Then
            VratDD = "" : Exit Function
        End If
        Return CStr(Datum.Day)
    End Function

    'Vrati datum 30012012
    Public Shared Function VratDDMMYYYY(ByVal Datum As Date) As String
        If Datum = Date.MinValue Then
            VratDDMMYYYY = "" : Exit Function
        End If
        Return Format(Day(Datum), "00") & Format(Month(Datum), "00") & Format(Year(Datum), "0000")
    End Function

    'Vrati datum 20120423
    Public Shared Function VratYYYYMMDD(ByVal Datum As Date) As String
        If Datum = Date.MinValue Then
            VratYYYYMMDD = "" : Exit Function
        End If
        Return Format(Year(Datum), "0000") & Format(Month(Datum), "00") & Format(Day(Datum), "00")
    End Function

    'Vrati datum 30
    Public Shared Function VratD(ByVal Datum As Date) As String
        If Datum = Date.MinValue Then
            VratD = "" : Exit Function
        End If
        Return Day(Datum)
    End Function

    'Vrati rok a mesiac v tvare 201302
    Public Shared Function VratYYYYMM(ByVal r As Integer, ByVal m As Integer) As String
        Return Right("0000" & r, 4) & Right("00" & m, 2)
    End Function

    'vrati retazec znakov znak v dlzke pocetznakov
    Public Shared Function Sx(ByVal pocetznakov As Integer, Optional ByVal znak As String = " ") As String
        For i As Integer = 1 To pocetznakov
            Sx &= znak
        Next
    End Function

End Class
