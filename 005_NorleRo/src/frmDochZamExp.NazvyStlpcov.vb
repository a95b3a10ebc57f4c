' Turns internal export column keys into header texts, with one mapper per export layout; nearly
' every label goes through Main.GlobalLib.PrelozTextSlovnik. Each mapper takes the key in OldS and
' writes its answer into the ByRef NewS (or Sirka), so callers must read that argument, not the
' function's return value. Layout 32 has three parallel mappers over the same keys: the first
' header row, a second row with units or sub-labels, and column widths. Layout 33 has only a
' second-row mapper here, and layout 27 builds headers from prefixed keys. Option Compare Text
' makes every Select Case and InStr comparison in this file case-insensitive.
Option Compare Text
Imports CalriTro
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' Gives first-row headers for layout 27: fixed keys get translated short labels, and prefixed
    ''' keys are decoded in Case Else. Keys with no rule are copied through unchanged.
    ''' </summary>
    Private Function NazovStlpcaExp27(ByRef OldS As String, ByRef NewS As String) As String
        Dim S As String
        Select Case OldS.ToUpper
            Case "PC"
                NewS = Main.GlobalLib.PrelozTextSlovnik("P.č.", "")
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "NAZOVORG"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            Case "ODPRHOD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("POH", "")
            Case "ODPRDNI"
                NewS = Main.GlobalLib.PrelozTextSlovnik("POD", "")
            Case "PRERSC"
                NewS = Main.GlobalLib.PrelozTextSlovnik("SC", "")

            Case "MZDZVYHSV"
                NewS = Main.GlobalLib.PrelozTextSlovnik("S", "")
            Case "MZDZVYHSO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("So", "")
            Case "MZDZVYHNE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Ne", "")
            Case "NOCPRACA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Noc", "")
            Case "NADCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("N", "")
            Case "STRLISTKY"
                NewS = Main.GlobalLib.PrelozTextSlovnik("SL", "")
            Case "PRCINN"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Pracovná činnosť", "")
            Case "ODPRACOVANESUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odpracované", "")
            Case Else
                ' The prefix must start at position 1; a key that merely contains "PRER_" later
                ' falls through to the DEN test or to passthrough.
                If InStr(OldS.ToUpper, "PRER_") = 1 Then
                    ' Mid from position 6 skips the five-character prefix and keeps the rest in
                    ' its original case, e.g. "PRER_12" passes "12" to
                    ' mDochZam.VratSkratkuPrerusenia.
                    NewS = mDochZam.VratSkratkuPrerusenia(Mid(OldS, 6), False)
                Else
                    ' Because the key starts with "DEN", any underscore sits at position 4 or
                    ' later, so the text cut off below always contains it and the length passed to
                    ' Mid is never negative.
                    If InStr(OldS.ToUpper, "DEN") = 1 AndAlso InStr(OldS, "_") > 0 Then
                        S = Mid(OldS, 4)
                        ' Keeps what lies between "DEN" and the last underscore, e.g. "DEN05_A"
                        ' gives S = "05_A", InStrRev = 3, and the result is "05". "DEN_1" yields
                        ' an empty header.
                        S = Mid(S, 1, InStrRev(S, "_") - 1)
                        NewS = S
                    Else
                        ' Unknown keys, and keys starting with DEN but without an underscore,
                        ' become their own header text.
                        NewS = OldS
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' Gives the second header row for layout 33, which holds the unit of each column. NewS is
    ''' cleared first, so any key without a rule gets an empty string rather than keeping the
    ''' caller's value.
    ''' </summary>
    Private Function NazovStlpcaExp33_2r(ByRef OldS As String, ByRef NewS As String) As String
        NewS = ""
        ' Under Option Compare Text this prefix test is case-insensitive, even though OldS is not
        ' upper-cased here.
        If InStr(OldS, "PRER_") = 1 Then
            Dim KodPrer = Mid(OldS, 6)
            ' Looks the code up in mTableZoznamPreruseni by KodPrerus, and only the first matching
            ' row is used. If no row matches, NewS stays empty.
            Dim aRows() = mTableZoznamPreruseni.Select("KodPrerus='" & KodPrer & "'")
            If aRows.Length > 0 Then
                ' Appending "" turns the field into a string for the comparison. Only the exact
                ' value "1" labels the column in days; any other value, including an empty field,
                ' gives hours.
                If aRows(0)("VyhodnotitAkoDen") & "" = "1" Then
                    ' Unlike the fixed keys below, these unit labels are assigned literally and
                    ' not passed through PrelozTextSlovnik.
                    NewS = "(dni)"
                Else
                    NewS = "(hod.)"
                End If
            End If
        Else
            ' Only keys listed here get a unit; the rest keep the empty string set at the start.
            Select Case OldS.ToUpper
                Case "ODPRHOD"
                    NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
                Case "ODPRDNI"
                    NewS = Main.GlobalLib.PrelozTextSlovnik("(dni)", "")
                Case "MZDZVYHSV"
                    NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
                Case "MZDZVYHSO"
                    NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
                Case "MZDZVYHNE"
                    NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
                Case "NOCPRACA"
                    NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
                Case "NADCAS"
                    NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
            End Select
        End If
    End Function

    ''' <summary>
    ''' First-row headers for layout 29; unknown keys are copied through as their own header.
    ''' </summary>
    Private Function NazovStlpcaExp29(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "NAZOVORG"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            Case "NAZOVSKUP"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
            Case "ODPRACOVANE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odprac.", "")
            Case "NADCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Nadčas", "")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' First-row headers for layout 32. NazovStlpcaExp32_2r and SirkaStlpcaExport32 handle the same
    ''' sixteen keys, so a column added to one of them needs matching cases in the other two.
    ''' </summary>
    Private Function NazovStlpcaExp32(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "ODPRACOVANESUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odpracované", "")
            Case "ODPRACBEZNADCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("RO", "")
            Case "NADCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Nadčasy", "")
            ' This key carries the shared first-row caption, and the next two keys pass an empty
            ' text. The second row from NazovStlpcaExp32_2r then tells the three apart as So, Ne
            ' and prac.d.
            Case "NADCASPPSOSUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Príplatok (hod.)", "")
            Case "NADCASPPNESUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("", "")
            Case "NADCASPRACDNISUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("", "")
            ' Same grouping pattern: ODPRACSVSUM carries the first-row caption and ODPRACSVPPSUM
            ' passes an empty text. The second row names them týždeň and víkend.
            Case "ODPRACSVSUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Práca ŠS", "")
            Case "ODPRACSVPPSUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("", "")
            Case "NOPRIPL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Noc", "")
            Case "PRERDOVDNI"
                NewS = Main.GlobalLib.PrelozTextSlovnik("RD", "")
            Case "PRERPNSDNI"
                NewS = Main.GlobalLib.PrelozTextSlovnik("PN", "")
            Case "ODPRACNAHRADASUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("P", "")
            Case "POCETDNISV"
                NewS = Main.GlobalLib.PrelozTextSlovnik("ŠS", "")
            Case "POZN"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")
            Case Else
                NewS = OldS
        End Select
    End Function


    ''' <summary>
    ''' Second-row labels for layout 32, mostly units in parentheses or sub-labels under a grouped
    ''' caption. Unknown keys are copied through, so an unlisted column repeats its raw key in the
    ''' second row.
    ''' </summary>
    Private Function NazovStlpcaExp32_2r(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                ' The name and note columns pass an empty text in the second row, because their
                ' caption sits in the first row only.
                NewS = Main.GlobalLib.PrelozTextSlovnik("", "")
            Case "ODPRACOVANESUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
            Case "ODPRACBEZNADCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
            Case "NADCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
            Case "NADCASPPSOSUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("So", "")
            Case "NADCASPPNESUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Ne", "")
            Case "NADCASPRACDNISUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("prac.d.", "")
            Case "ODPRACSVSUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("týždeň", "")
            Case "ODPRACSVPPSUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("víkend", "")
            Case "NOPRIPL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
            Case "PRERDOVDNI"
                NewS = Main.GlobalLib.PrelozTextSlovnik("(dni)", "")
            Case "PRERPNSDNI"
                NewS = Main.GlobalLib.PrelozTextSlovnik("(dni)", "")
            Case "ODPRACNAHRADASUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("(hod.)", "")
            Case "POCETDNISV"
                NewS = Main.GlobalLib.PrelozTextSlovnik("(dni)", "")
            Case "POZN"
                NewS = Main.GlobalLib.PrelozTextSlovnik("", "")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' First-row headers for layout 36. The two list keys, SVPP4ZOZNAM and ODPR11ZOZNAM, pass an
    ''' empty text, and unknown keys are copied through.
    ''' </summary>
    Private Function NazovStlpcaExp36(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "PC"
                NewS = Main.GlobalLib.PrelozTextSlovnik("P.č.", "")
            Case "UA"
                NewS = Main.GlobalLib.PrelozTextSlovnik(" Číslo účtovnej aktivity", "")
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "KODORG"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "FUNKCIA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Funkcia", "")
            Case "PSL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Stravné lístky", "")
            Case "PGL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Gastro lístky", "")
            Case "PPL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Prevzaté", "")
            Case "POZNAMKA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")
            Case "POZNAMKADEN"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Nárok na str. lístok", "")
            Case "DNISVPRACA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Práca vo sviatok", "")
            Case "SLC5H"
                NewS = Main.GlobalLib.PrelozTextSlovnik("SLC > 05:00", "")
            Case "SLC"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Sl. cesta", "")
            Case "PDBSL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Bez str. listka", "")
            Case "ODPRM4"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odpr. < 04:00", "")
            Case "SVPP4"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Sv.Pp. > 04:00", "")
            Case "SVPP4ZOZNAM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("", "")
            Case "ODPR11"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odpr. > 11:00", "")
            Case "ODPR11ZOZNAM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("", "")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' Sets the column width for layout 32 through the ByRef Sirka, keyed like NazovStlpcaExp32.
    ''' There is no Case Else, so for an unlisted key Sirka keeps whatever the caller passed in.
    ''' </summary>
    Private Function SirkaStlpcaExport32(ByRef OldS As String, ByRef Sirka As Integer) As String
        Select Case OldS.ToUpper
            ' The personal-number column gets width 0, unlike every other listed column.
            Case "OSCISLO" : Sirka = 0
            Case "PRIEZMENO" : Sirka = 14
            Case "ODPRACOVANESUM" : Sirka = 14
            Case "ODPRACBEZNADCAS" : Sirka = 6
            Case "NADCAS" : Sirka = 9
            Case "NADCASPPSOSUM" : Sirka = 4
            Case "NADCASPPNESUM" : Sirka = 4
            Case "NADCASPRACDNISUM" : Sirka = 7
            Case "ODPRACSVSUM" : Sirka = 7
            Case "ODPRACSVPPSUM" : Sirka = 7
            Case "NOPRIPL" : Sirka = 5
            Case "PRERDOVDNI" : Sirka = 5
            Case "PRERPNSDNI" : Sirka = 5
            Case "ODPRACNAHRADASUM" : Sirka = 5
            Case "POCETDNISV" : Sirka = 5
            Case "POZN" : Sirka = 12
        End Select

    End Function

    ''' <summary>
    ''' Headers for layout 20. Without a Case Else, an unlisted key leaves NewS exactly as the
    ''' caller passed it, instead of copying OldS.
    ''' </summary>
    Private Function NazovStlpcaExp20(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            Case "DATUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "ODPRACOVANE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odpracované", "")
            Case "PRACDOBA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Pracovná doba", "")
        End Select
    End Function

    ''' <summary>
    ''' Headers for the tolerance export. Like NazovStlpcaExp20, it has no Case Else, so unlisted
    ''' keys leave NewS unchanged.
    ''' </summary>
    Private Function NazovStlpcaExpToler(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            Case "DOBA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Prac. doba", "")
            Case "TOLERANCIA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Tolerancia", "")
            Case "DATUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        End Select
    End Function

    ''' <summary>
    ''' Headers for the arrival and departure export. Unknown keys are copied through, and the
    ''' difference-from-fund column is labelled "+/-".
    ''' </summary>
    Private Function NazovStlpcaExpInOut(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            Case "DATUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "DEN"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Ďeň", "")
            Case "PRICHOD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Príchod", "")
            Case "ODCHOD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odchod", "")
            Case "ODPR"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odpracované", "")
            Case "DOBAPOPIS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Pracovná doba", "")
            Case "ROZDIELVOCIFONDU"
                NewS = Main.GlobalLib.PrelozTextSlovnik("+/-", "")
            Case "VYHODNOTENIE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotenie", "")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' Headers for this export's columns. It has no Case Else, so NewS keeps the caller's value for
    ''' any key not listed.
    ''' </summary>
    Private Function NazovStlpcaPovPrest(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            Case "DATUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "PRACDOBA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Prac. doba", "")
            Case "TRVANIE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Trvanie", "")
        End Select
    End Function

    ''' <summary>
    ''' Returns an empty string and never touches NewS, so a caller reading NewS keeps its own prior
    ''' value for every column.
    ''' </summary>
    Private Function NazovStlpcaExpRozpisDob(ByRef OldS As String, ByRef NewS As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Headers for layout 1. Unknown keys are copied through as their own header.
    ''' </summary>
    Private Function NazovStlpcaExp1(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            Case "PRERUSENIE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód prerušenia", "")
            Case "SKRATKAPRERUS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Skratka prerušenia", "")
            Case "KODSPOSOBSNIM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Manuálne/Emulátor", "")
            Case "VSTUPDAT"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "VSTUPCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
            Case "PRIEZMENOEVID"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zaevidoval", "")
            Case "ROZDIELSUM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Rozdiel", "")
            Case "POZNTEXT"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")
            Case Else
                NewS = OldS
        End Select
    End Function

#End Region
End Class
