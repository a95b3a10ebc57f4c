' Turns one employee's row in a monthly attendance summary table into a closing record, and
' provides a helper that tests membership in a separated list. VytvorObjektUzavierka reads the row
' matching the employee number and copies its time and allowance columns into the caller's Uzav
' object. It derives overtime from the chosen closing options and writes the resulting overtime
' split back into that same summary row. Settings on Nastavenia decide which extra columns are
' copied. JeVPoli shares no state with it.
Partial Public Class CGlobalLibrary

    ''' <summary>
    ''' Values are set explicitly and none is zero, so a field of this type left at its default
    ''' value matches no member.
    ''' </summary>
    Public Enum eDataSourceType
        MSSQL = 1
        XML = 3
    End Enum

#Region " Enum Spracovanie podla "
    ''' <summary>
    ''' Numbered from 1, so the default value 0 names no member here either.
    ''' </summary>
    Public Enum eSpracovaniePodla
        eVsetciZam = 1
        eJedenZam = 2
        eOrg = 3
        eZoznamOrg = 4
        eSkup = 5
        eZoznamSkup = 6
        eZakazka = 7
    End Enum
#End Region

#Region " Enum - Sposob zaokruhlovania "
    ''' <summary>
    ''' Starts at 0, so a variable of this type that was never assigned means matematicky.
    ''' </summary>
    Public Enum eSposobZaokruhlovania
        matematicky = 0 '   0.4=0,           0.6=1
        hore = 1 '          0.4=1,           0.6=1
        dole = 2 '          0.4=0,           0.6=0
    End Enum
#End Region

    ''' <summary>
    ''' Fills u in place from the tableSumarDoch row whose OsCislo equals zam.OsCislo. The period
    ''' comes from mesiac and rok, and the closer is the logged-in employee. Overtime fields that no
    ''' branch below sets keep the values u had on entry.
    ''' </summary>
    Private Sub VytvorObjektUzavierka(zam As Zamestnanec, mesiac As Integer, rok As Integer, ByRef tableSumarDoch As DataTable, volbyUzav As UzavVolby, ByRef u As Uzav)
        u.OsCislo = zam.OsCislo
        u.MesiacUzav = mesiac
        u.RokUzav = rok
        u.UzavDat = Date.Now
        u.UzavOC = Nastavenia.NastaveniaPrihlasZam.OsCislo

        Dim dataRows() As DataRow
        ' At least one row must match, because dataRows(0) is read without a check; only the first
        ' match is used.
        dataRows = tableSumarDoch.Select("OsCislo = '" & zam.OsCislo & "'")
        ' Appending "" turns a DBNull column value into an empty string, the pattern used for
        ' every column below.
        u.FondUzav = dataRows(0).Item("Fond") & ""
        u.OdpracUzav = dataRows(0).Item("OdpracovaneSum") & ""
        If Nastavenia.SledNadcasPripl = "1" Then 'tu sa dorobil aby príplatky za ppv boli uzatvorené správne zaokrúhlené
            Dim tmpA As String = dataRows(0).Item("PopolPrip") & ""
            If tmpA <> "" Then
                ' Keeps the text before the first space, so "2:30 x" becomes "2:30".
                tmpA = Trim(Mid(tmpA, 1, InStr(tmpA, " ")))
            End If
            u.PrPopUzav = tmpA
            tmpA = dataRows(0).Item("NocnyPrip") & ""
            If tmpA <> "" Then
                tmpA = Trim(Mid(tmpA, 1, InStr(tmpA, " ")))
            End If
            u.PrNocUzav = tmpA
        Else
            u.PrPopUzav = dataRows(0).Item("PopolPrip") & ""
            u.PrNocUzav = dataRows(0).Item("NocnyPrip") & ""
        End If
        u.SvUzav = dataRows(0).Item("OdpracSvSum") & ""
        u.PpUzav = dataRows(0).Item("OdpracPpSum") & ""
        u.SvPpUzav = dataRows(0).Item("OdpracSvPpSum") & ""
        ' A non-zero Nadcas value wins; only when it is zero is overtime derived from RozdielSum
        ' under the closing options.
        If HMTime.StringToSek(dataRows(0).Item("Nadcas") & "") = 0 Then
            If zam.SledNadcasAN = False Then
                ' For an employee who does not track overtime, KladnyRozAkoNadcas takes only a
                ' positive difference, while RozAkoNadcas takes any non-zero one. A negative
                ' RozdielSum is therefore copied only under RozAkoNadcas.
                If volbyUzav.KladnyRozAkoNadcas Then
                    'Pre nadcas je rozdiel Kladny rozdiel, ale zaporna hodnota = 0
                    If HMTime.StringToSek(dataRows(0).Item("RozdielSum") & "") > 0 Then
                        u.NadcasUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("RozdielSum") & "")
                    End If
                ElseIf volbyUzav.RozAkoNadcas Then
                    If HMTime.StringToSek(dataRows(0).Item("RozdielSum") & "") <> 0 Then
                        If HMTime.StringToSek(dataRows(0).Item("RozdielSum") & "") > 0 Then
                            'Pre nadcas je rozdiel akykolvek ale nie 0
                            u.NadcasUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("RozdielSum") & "")
                        Else
                            u.NadcasUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("RozdielSum") & "")
                        End If
                    End If
                End If
            ElseIf volbyUzav.PreniestZapornyNadcas AndAlso volbyUzav.SpracNadcas Then
                If HMTime.StringToSek(dataRows(0).Item("RozdielSum") & "") < 0 Then
                    u.NadcasUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("RozdielSum") & "")
                End If
            End If
        Else
            u.NadcasUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("Nadcas") & "")
        End If

        If volbyUzav.SpracNadcas Then 'pridanie podmienky volby Spracovanie nadčasu
            If u.NadcasUzav <> "" Then
                ' Transfer is tested first, so when both PreniestNadcas and PreplatitNadcas are
                ' set the overtime goes to transfer only.
                If volbyUzav.PreniestNadcas Then
                    u.NadcasPrenosUzav = u.NadcasUzav
                ElseIf volbyUzav.PreplatitNadcas Then
                    u.NadcasPreplatUzav = u.NadcasUzav
                End If
            End If
            ' The totals are converted back and written into the caller's summary row, so the
            ' table itself shows the amounts just closed.
            dataRows(0).Item("AktUzavNadcCelkSum") = HMTime.ConvertCasUzavNormCas(u.NadcasUzav)
            dataRows(0).Item("AktUzavNadcPrenosSum") = HMTime.ConvertCasUzavNormCas(u.NadcasPrenosUzav)
            dataRows(0).Item("AktUzavNadcPreplatSum") = HMTime.ConvertCasUzavNormCas(u.NadcasPreplatUzav)
        End If

        u.AbsenUzav = dataRows(0).Item("Absencie") & ""

        If Nastavenia.DB_RozsUzav Then
            'vytvor Uzavierku
            u.UzavMeno = Nastavenia.NastaveniaPrihlasZam.MenoPriez
            u.NahradaSumUzav = dataRows(0).Item("OdpracNahradaSum") & ""
            u.NeodSoZapFondSumUzav = dataRows(0).Item("NeodpracSoZapocSum") & ""
            u.NahrSvSumUzav = dataRows(0).Item("NeodpracSvSum") & ""
            u.RozdielUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("RozdielSum") & "")
            u.OdpracSoUzav = dataRows(0).Item("OdpracPpSoSum") & ""
            u.OdpracNeUzav = dataRows(0).Item("OdpracPpNeSum") & ""
            u.MzPpUzav = dataRows(0).Item("MzZvPpSum") & ""
            ' Saturday and Sunday wage columns are read only under DB_Rok2018; otherwise those
            ' fields keep their prior values.
            If Nastavenia.DB_Rok2018 Then
                u.MzSoUzav = dataRows(0).Item("MzZvSoSum") & ""
                u.MzNeUzav = dataRows(0).Item("MzZvNeSum") & ""
            End If
            u.MzSvUzav = dataRows(0).Item("MzZvSvSum") & ""
            u.Pol1Uzav = dataRows(0).Item("OdprCezSvSum") & ""
            u.PriznOpravaUzav = "1"
            If zam.SledNadcasAN Then
                u.NadcasCM = "1"
            Else
                u.NadcasCM = "0"
            End If
            u.PracDniUzav = dataRows(0).Item("OdpracPracDniSum") & ""
            u.OdpracBezNadcasUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("OdpracBezNadcasSum") & "")
            u.Pol2Uzav = ""
            u.Pol3Uzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasPracDni") & "")
            u.NadcasSvUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasSv") & "")
            u.NadcasPpUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasPp") & "")
            u.Pol4Uzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasSobotaSum") & "")
            u.NadcasNeUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasNedelaSum") & "")
            u.NadcasSvPpUzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasSvPp") & "")
            u.Pol5Uzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasSvPp2") & "")
        End If

        If Nastavenia.DB_RozsUzav2 Then
            u.NadcasKladny = dataRows(0).Item("NadcasObdKladny") & ""
            u.NadcasZaporny = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasObdZaporny") & "")
        End If
        'zápis nového nadčasu na uzávierku
        If Nastavenia.RozsNadcasNV = "1" Or Nastavenia.DB_RozsUzav Then
            u.Pol7Uzav = HMTime.ConvertNormCasCasUzav(dataRows(0).Item("NadcasZaAktMesiac") & "")
        End If
    End Sub

    ''' <summary>
    ''' Splits zdroj on sep, trims each piece and compares it with f as given, so padding in f
    ''' itself is not removed.
    ''' </summary>
    Public Shared Function JeVPoli(ByVal f As String,
                                   ByVal zdroj As String,
                                   ByVal sep As String,
                                   Optional ByRef index As Integer = -1) As Boolean
        ' On a match, index is the zero-based position of the first hit; otherwise it ends as the
        ' piece count. For f "B", zdroj "A, B ,C" and sep ",", the result is True with index 1;
        ' for f "D" it is False with index 3.
        index = 0

        Dim parsedArgs() As String = Split(zdroj, sep)
        For Each parsedItem As String In parsedArgs
            If Trim(parsedItem) = f Then
                Return True
            End If
            index += 1
        Next

        Return False
    End Function

End Class
