' Lets the user pick a print template from a list, showing a preview picture and a description for
' each choice and loading a saved heading for it. Selecting an entry runs
' lstSablony_SelectedIndexChanged, which sets picNahlad from one of two image lists and txtPopis
' from fixed text, then reads a database parameter keyed by the list position into txtNadpis.
' Confirming saves the chosen position as the last used template, both in GlobalLib.Nastavenia and
' in the database, and then passes it with OsCislo to TlacZostavy. Cancel only sets DialogResult.
' The list position is the only link between the list entries, the Case numbers, the heading key
' and the printing call, so the order of entries in lstSablony must stay aligned with the cases
' below.
Imports CalriTro

Partial Public Class frmDochZamTlac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires on every selection change, including a change to no selection. It rebuilds all three
    ''' outputs each time (preview, description, heading), so nothing from the previous template is
    ''' left on screen.
    ''' </summary>
    Private Sub lstSablony_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSablony.SelectedIndexChanged
        ' SelectedIndex is a zero-based position, not an identifier. Inserting or removing a list
        ' entry shifts every later case, the TLZNadpis key read below and the number sent to
        ' TlacZostavy on confirm.
        Select Case lstSablony.SelectedIndex
            Case 0 'podrobny prehlad so sumarizaciou prerusen
                ' Only the first image of imgNahladP or imgNahladL is used, except case 2, which
                ' takes imgNahladP.Images(1). Cases 0, 16 to 19, 24 to 28 and 31 share
                ' imgNahladP.Images(0), and every other listed case uses imgNahladL.Images(0).
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia."
            Case 1 'zamestnanci v News Gotic
                ' Case 1 and case 3 show the same preview and nearly the same text. Case 3 adds
                ' one sentence saying that breaks also evaluated as full-day and half-day ones
                ' appear as day counts.
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s vyhodnotením odpracovanej doby, rozdielu voči dennému fondu, nadčasov, príplatkov a sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období."
            Case 2 'presuvanie dni a prerusenia celodenne a poldenne
                picNahlad.Image = imgNahladP.Images(1)
                txtPopis.Text = _
                    "Stručný prehľad počtu dní v zadanom období s vyhodnotením trvania prerušení ako celodenné a poldenné."
            Case 3 'zamestnanci v News Gotic
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s vyhodnotením odpracovanej doby, rozdielu voči dennému fondu, nadčasov, príplatkov a sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období. Prerušenia, ktoré sa vyhodnocujú aj ako celodenné a poldenné sú zobrazené v počte dní."
            Case 4 'prehlad dochadzky s rozpisom nadcasov
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s vyhodnotením odpracovanej doby, rozdielu voči dennému fondu, nadčasov, rozpisu nadčasov (pracovné dni, dni prac. pokoja, sviatky, sviatky a dni prac. pokoja), príplatkov a sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období."
            Case 5 'presun dni a prerusenia celodenne a poldenne
                ' Cases 5 and 6 differ only in the warning inside the text. Case 5 says a day with
                ' a daily fund of 00:00 is not counted, while case 6 says such a day is counted as
                ' one day.
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s vyhodnotením odpracovanej doby (aj s prepočtom na dni - UPOZORNENIE: ak je denný fond 00:00, tak sa deň nepripočíta), rozdielu voči dennému fondu, nadčasov, príplatkov a sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období. Prerušenia, ktoré sa vyhodnocujú aj ako celodenné a poldenné sú zobrazené v počte dní."
            Case 6 'presun dni a prerusenia celodenne a poldenne
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s vyhodnotením odpracovanej doby (aj s prepočtom na dni - UPOZORNENIE: ak je denný fond 00:00, tak sa deň pripočíta jeden deň), rozdielu voči dennému fondu, nadčasov, príplatkov a sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období. Prerušenia, ktoré sa vyhodnocujú aj ako celodenné a poldenné sú zobrazené v počte dní."
            Case 7 'pocet sviatkov podla hlavicky
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s počtom sviatkov, vyhodnotením odpracovanej doby (aj s prepočtom na dni - UPOZORNENIE: ak je denný fond 00:00, tak sa deň nepripočíta), rozdielu voči dennému fondu, nadčasov, príplatkov a sumarizáciou upravených trvaní jednotlivých celodenných prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období. V stĺpci 'Sviatky' je počet sviatkov cez pracovné dni, dni pracovného pokoja a dní, počas ktorých je pre deň sviatku priradená pracovná doba."
            Case 8 'pocet sviatkov
                ' Case 8 shows exactly the same preview and description as case 7, so the two
                ' entries cannot be told apart on this form.
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s počtom sviatkov, vyhodnotením odpracovanej doby (aj s prepočtom na dni - UPOZORNENIE: ak je denný fond 00:00, tak sa deň nepripočíta), rozdielu voči dennému fondu, nadčasov, príplatkov a sumarizáciou upravených trvaní jednotlivých celodenných prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období. V stĺpci 'Sviatky' je počet sviatkov cez pracovné dni, dni pracovného pokoja a dní, počas ktorých je pre deň sviatku priradená pracovná doba."
            Case 9 'pocet sviatkov
                ' This description warns that worked days are the days with assigned working time
                ' minus the summed full-day paid breaks. For example, 21 such days and 2 full-day
                ' paid breaks give 19 worked days.
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s počtom sviatkov, vyhodnotením odpracovanej doby (dni) a trvania celodenných a poldenných prerušení - UPOZORNENIE: Počet odpracovaných dní je vypočítaný ako rozdiel dní s priradenou pracovnou dobou a súčtu trvania celodenných prerušení s náhradou mzdy. V stĺpci 'Sviatky' je počet sviatkov cez pracovné dni, dni pracovného pokoja a dní, počas ktorých je pre deň sviatku priradená pracovná doba."
            Case 10 'so sviatkami
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad dochádzky s vyhodnotením odpracovanej doby, rozdielu voči dennému fondu, nadčasov, príplatkov, odpracovaných a neodpracovaných sviatkov a sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období."
            Case 11 'denny prehľad prerušenia
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Denný prehľad odpracovaných hodín a vybraných prerušení, ktoré sa vyskytli v danom období."
            Case 12 'prehlad kontroly dochadzky
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Prehľad dní s chybným striedaním prerušení."
            Case 13 'Sumarny prehlad za viacero mesiacov
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad odpracovanej doby, nadčasov, príplatkov v zadanom období s vyhodnotením sumarizácie trvania prerušení. Zoznam prerušení môže byť obmedzený ich vymenovaním v okne Nastavenia."
            Case 14 'denny prehlad
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Prehľad príchodov, odchodov, odpr. doby a zoznamu prerušení za deň."
            Case 15 'sumarny prehlad rozshireny
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Stručný prehľad odpracovanej doby, nadčasov, príplatkov, mzdových zvýhodnení v zadanom období s vyhodnotením sumarizácie trvania prerušení. Zoznam prerušení môže byť obmedzený ich vymenovaním v okne Nastavenia."
            Case 16 'podrobny prehlad so sumarizaciou prerusen v excel formate
                ' Cases 16 to 19 extend the case 0 text. 16 outputs times, 17 decimal numbers, 18
                ' sums by cost centres and 19 sums by orders, and all four list only breaks that
                ' occur in the period.
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia. Výstup vo formáte času. V sumarizácii prerušení sa zobrazujú len prerušenia vyskytujúce sa v danom období."
            Case 17 'podrobny prehlad so sumarizaciou prerusen v excel formate s desatinnymi casmi
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia. Výstup vo formáte desatinných čísiel. V sumarizácii prerušení sa zobrazujú len prerušenia vyskytujúce sa v danom období."
            Case 18 'podrobny prehlad so sumarizaciou prerusen v excel formate podla hospodarskych stredisk
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia. Výstup vo formáte času. V sumarizácii prerušení sa zobrazujú len prerušenia vyskytujúce sa v danom období. Sumarizácia podľa hospodárskych stredísk."
            Case 19 'podrobny prehlad so sumarizaciou prerusen v excel formate podla zakaziek
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia. Výstup vo formáte času. V sumarizácii prerušení sa zobrazujú len prerušenia vyskytujúce sa v danom období. Sumarizácia podľa zákaziek."
            Case 20 'denny prehlad
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Prehľad príchodov, odchodov, odpr. doby a zoznamu vybraných prerušení za deň."
            Case 24
                ' Case 24 repeats the case 0 text. There are no cases for positions 21 to 23, so
                ' selecting any of them falls through to Case Else.
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia."
            Case 25 'skupiny
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia. Tlačí v hlavičke názov skupiny"
            Case 26 'podrobny prehlad
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia. Zoznam prerušení v dennom prehľade sa nastavuje pred tlačou."
            Case 27 'v dennom prehlade nezobrazuje prichod a odchod
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia."
            Case 28 'podrobny prehlad - Zakazky so sumarnymi prispevkami - sumarne prispevky su vo forme tabulky
                picNahlad.Image = imgNahladP.Images(0)
                ' Text for case 28 says the summary allowance table is printed only with a
                ' database version that records summary allowances.
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia. Pri verzii databázy s možnosťou evidencie sumárnych príplatkov ich vytlačí vo forme tabuľky na konci zostavy."
            Case 29 'sumarny prival za aktualny mesiac, vybrane prerusenia a sumarne prispevky
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Sumárny prehľad dochádzky s vyhodnotením odpracovanej doby, nadčasu za aktuálny mesiac, príplatkov a sumarizáciou vybraných prerušení a sumárne zadávaných príplatkov."
            Case 30 'sumarny prival za aktualny mesiac, rozdiel voci dennemu fondu, vybrane prerusenia a sumarne prispevky
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = _
                    "Sumárny prehľad dochádzky s vyhodnotením odpracovanej doby, rozdielu voči dennému fondu, nadčasu za aktuálny mesiac, príplatkov a sumarizáciou vybraných prerušení a sumárne zadávaných príplatkov."
            Case 31 'podrobny prehlad so sumarizaciou prerusen
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = _
                    "Podrobné vyhodnotenie dochádzky so sumarizáciou trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu, skutočného trvania prerušení za jednotlivé dni zadaného obdobia a zoznamu prerušení za deň"
            ' Reached for positions 21 to 23 and for -1 when nothing is selected. Both the
            ' preview and the description are cleared.
            Case Else
                picNahlad.Image = Nothing
                txtPopis.Text = ""
        End Select
        ' The heading is cleared before the database read. If ReadDBParam throws, the heading of
        ' the previously selected template does not stay visible.
        txtNadpis.Text = ""
        Dim S As String = ""
        ' Builds a three-character suffix from the position. "00" is prefixed and the last three
        ' characters are kept. Index 5 gives "005" and key TLZNadpis005, index 17 gives "0017" cut
        ' to "017", and index 31 gives "031". With no selection, -1 gives "00-1" cut to "0-1", so
        ' the key is TLZNadpis0-1.
        Dim S100 As String = Strings.Right("00" & lstSablony.SelectedIndex, 3)
        ' S starts empty and is handed to ReadDBParam. Whatever S holds after the call becomes the
        ' heading, so a template with no stored heading shows an empty one.
        GlobalLib.ReadDBParam("TLZNadpis" & S100, S, False, False)
        txtNadpis.Text = S
    End Sub

    ''' <summary>
    ''' Saves the choice before printing, so the last used template is recorded even if TlacZostavy
    ''' fails. This handler sets no DialogResult itself.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        ' The position is stored as a string. When nothing is selected, "-1" is saved and -1 is
        ' passed to TlacZostavy.
        GlobalLib.Nastavenia.LastDochPrint = CStr(lstSablony.SelectedIndex)
        ' The in-memory setting and the database parameter "LastDochprint" receive the same
        ' string, so both agree after the write.
        CGlobalFrm.WriteDBParamOznam("LastDochprint", GlobalLib.Nastavenia.LastDochPrint)
        ' The raw list position is passed, which is the same number used by the Case above and by
        ' the heading key. Reordering the list therefore changes which report is printed.
        TlacZostavy(OsCislo, lstSablony.SelectedIndex)
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        ' When the form is shown with ShowDialog, setting DialogResult closes it, and ShowDialog
        ' returns Cancel without anything being printed or saved.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmDochZamTlac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CType requires the object returned by IconFrmMain to be an Icon, otherwise it throws
        ' InvalidCastException while the form loads.
        Icon = CType(CGlobalFrm.IconFrmMain(), System.Drawing.Icon)
    End Sub
End Class
