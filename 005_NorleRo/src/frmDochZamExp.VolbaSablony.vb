' Lets the user pick an attendance export template from lstSablony, shows a Slovak description of
' it in txtPopis, and enables only the output options that apply to that template. Every selection
' change runs the same two steps, description first and then NastavMoznostiExportu, so the DBF
' option and the settings button always follow the current index. On confirmation, cmdPotvrd_Click
' turns the format buttons into TypSuboru, refuses templates 3 and 4 when PovolExpManualnych is
' false, saves the index as LastDochExp in memory and in the database, and then passes OsCislo and
' the index to VyberZostavyAExport. Cancel closes the dialog with a Cancel result, and Load sets
' the window icon.
Imports System.Data.OleDb


Imports DCOM.SQLServer
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports ImportExportEx.XLS
Imports Main
Imports CMDMOD
Imports Procedures

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch assigns txtPopis.Text rather than appending to it, so no text from the
    ''' previously chosen template survives a change of selection.
    ''' </summary>
    Private Sub lstSablony_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSablony.SelectedIndexChanged
        ' Each Case number must match the item's position in lstSablony. Descriptions that name a
        ' template file use the index plus one: index 42 needs Export43Template.xls and index 70
        ' needs Export71Template.xls.
        Select Case lstSablony.SelectedIndex
            Case 0
                txtPopis.Text = "Stručný prehľad dochádzky s vyhodnotením odpracovanej doby, rozdielu voči dennému fondu, nadčasov a sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období. "
            ' Indices 0 and 1 share their wording, and the second only adds that time is converted
            ' to decimal numbers. Pairs 9 and 10, 11 and 12, and 25 and 26 follow the same
            ' pattern, so an edit to one text of a pair usually belongs in both.
            Case 1
                txtPopis.Text = "Stručný prehľad dochádzky s vyhodnotením odpracovanej doby, rozdielu voči dennému fondu, nadčasov a sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára v zadanom období. Čas je prepočítaný na desatinné čísla."
            Case 2
                txtPopis.Text = "Rozpis pracovných dôb."
            Case 3
                txtPopis.Text = "Zoznam všetkých len manuálne a emulátorom zaevidovaných prerušení."
            Case 4
                txtPopis.Text = "Zoznam všetkých len manuálne a emulátorom zaevidovaných prerušení, ktoré sa nevyhodnocujú ako celodenné."
            Case 5
                txtPopis.Text = "Prehľad zamestnancov a dní, v ktorých im bola uplatnená toleracia odpracovanej doby pri pevnej pracovnej dobe."
            Case 6
                txtPopis.Text = "Prehľad zamestnancov a dní so neskorým príchodom, skorým odchodom a prípadne vyššieho rozdielu voči fondu podľa nastavení pracovnej doby pre daný deň."
            Case 7
                txtPopis.Text = "Prehľad dní, kedy trvanie prerušenia pre povinnú prestávku prekročilo rozsah zadaný v pracovnej dobe pre daný deň."
            Case 8
                txtPopis.Text = "Prehľad dní, kedy súčet odpracovanej doby a náhrad bol nižší ako denný fond v spracovanom období."
            Case 9
                ' The trailing underscore continues the statement and + joins the parts into one
                ' string. The leading space in each continued part keeps the sentences apart, so
                ' dropping it would run two words together.
                txtPopis.Text = "Prehľad odpracovaných hodín za jednotlivé dni so sumarizáciou trvaní jednotlivých prerušení a sumarizáciou dochádzky." _
                                + " V časti denného prehľadu sa v prípade celodenného prerušenia zobrazi jeho skratka, v prípade odpracovaných hodín zobrazí odpracovaná doba."
            Case 10
                txtPopis.Text = "Prehľad odpracovaných hodín za jednotlivé dni so sumarizáciou trvaní jednotlivých prerušení a sumarizáciou dochádzky." _
                                + " V časti denného prehľadu sa v prípade celodenného prerušenia zobrazi jeho skratka, v prípade odpracovaných hodín zobrazí odpracovaná doba. Čas je prepočítaný na desatinné čísla."
            Case 11
                txtPopis.Text = "Prehľad odpracovaných hodín za jednotlivé dni so sumarizáciou trvaní jednotlivých prerušení a sumarizáciou dochádzky." _
                                + " V časti denného prehľadu sa v prípade celodenného prerušenia zobrazi jeho skratka," _
                                + " v prípade odpracovaných hodín zobrazí odpracovaná doba. Ak sú v rámci dňa aj prerušenia, zobrazí sa pri časový údaj so znakom * (hviezdička)."
            Case 12
                txtPopis.Text = "Prehľad odpracovaných hodín za jednotlivé dni so sumarizáciou trvaní jednotlivých prerušení a sumarizáciou dochádzky." _
                                + " V časti denného prehľadu sa v prípade celodenného prerušenia zobrazi jeho skratka," _
                                + " v prípade odpracovaných hodín zobrazí odpracovaná doba. Ak sú v rámci dňa aj prerušenia, zobrazí sa pri časový údaj so znakom * (hviezdička). Čas je prepočítaný na desatinné čísla."
            Case 13
                txtPopis.Text = "Prehľad dní, pri ktorých dochádzkový systém automaticky doplnil zamestnancovi inú pracovnú dobu z jeho pracovného kalendára."
            Case 14
                txtPopis.Text = "Prehľad trvania vybraných prerušení za jednotlivé dni spracovaného obdobia."
            Case 15
                txtPopis.Text = "Prehľad príchodov a náhodne vygenerovaných odchodov podľa denného fondu."
            Case 16
                txtPopis.Text = "Prehľad príchodov, odchodov a časov vybraných prerušení zamestnancov (intervaly medzi danými a nasledujúcimi prerušeniami)."
            Case 17
                txtPopis.Text = "Prehľad vybraných prerušení zamestnancov, ktorých trvanie prekročilo sledovaný limit v spracovávanom mesiaci."
            Case 18
                txtPopis.Text = "Prehľad plánovaných celodenných prerušení zamestnancov."
            Case 19
                txtPopis.Text = "Prehľad dochádzky s trvaním odpracovaných hodín, dní a prehľadom odpracovanej doby počas jednotlivých dní sledovaného obdobia. Trvanie vybraných sledovaných prerušení sa exportuje do MS Excel-u ako poznámka v danom dni. Exportované údaje su v číselnom formáte a umožňujú ďalšie spracovanie v aplikácii MS Excel"
            Case 20
                ' The DBF export named in this description matches Case 20 in
                ' NastavMoznostiExportu, the only index that enables opDBF. Moving this template
                ' to another index needs both places changed.
                txtPopis.Text = "Prehľad dní, odpracovanej doby a pracovnej doby v daný deň. Možný export do súboru DBF."
            Case 21
                ' Index 21 is also one of the indices for which NastavMoznostiExportu enables
                ' cmdNastav.
                txtPopis.Text = "Prehľad odpracovanej doby za jednotlivé dni s rozpisom podľa pracovných dôb v samostatných riadkoch pre každú pracovnu dobu."
            Case 22
                txtPopis.Text = "Prehľad všetkých zaevidovaných prerušení"
            Case 23
                txtPopis.Text = "Prepočet skutočne odpracovaného času za mesiac vrátane dni pracovného pokoja na pracovné dni od pondelka do piatku so zobrazením rozdielu ako nadčasu."
            Case 24
                txtPopis.Text = "Zobrazenie odpracovaných dní znakom /, sumár vybraných prerušení a údajov dochádzky. Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou."
            Case 25
                txtPopis.Text = "Zobrazenie nadčasu z predchádzajúceho mesiaca, odpracovanej doby bez nadčasu, vzniknutého nadčasu v danom mesiaci, preplatenom nadčase a čerpaní náhradného voľna v mesiaci."
            Case 26
                txtPopis.Text = "Zobrazenie nadčasu z predchádzajúceho mesiaca, odpracovanej doby bez nadčasu, vzniknutého nadčasu v danom mesiaci, preplatenom nadčase a čerpaní náhradného voľna v mesiaci. Čas je prepočítaný na desatinné čísla."
            Case 27
                txtPopis.Text = "Zobrazenie odpracovaných hodín v dennom rozpise, sumár vybraných prerušení a údajov dochádzky. Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou."
            Case 28
                txtPopis.Text = "Prehľad zamestnancov a dní so skorším príchodom a neskorým odchodom podľa nastavení pracovnej doby pre daný deň."
            Case 29
                txtPopis.Text = "Prehľad odpracovanej doby bez nadčasov a nadčasov zamestnancov zoskupených a zosumarizovaných podľa jednotlivých organizačných útvarov."
            Case 30
                txtPopis.Text = "Prehľad odpracovanej doby bez nadčasov a nadčasov zamestnancov zoskupených a zosumarizovaných podľa jednotlivých skupín."
            Case 31
                txtPopis.Text = "Prehľad zamestnancov a dní s uplatneným fiktívnym začiatkom alebo koncom pracovnej doby."
            Case 32
                txtPopis.Text = "Sumárny prehľad dochádzky zamestnancov, odpracovaných hodín počas sviatkov, dní pracovného pokoja, nadčasov a vybraných prerušení."
            Case 33
                ' The hour limits for meal tickets in this text, 4 and 12 hours, are plain text
                ' like those at indices 41 (4 and 11.5) and 56 (3:45 and 11). Editing them here
                ' changes only what the user reads.
                txtPopis.Text = "Zobrazenie odpracovaných hodín v dennom rozpise vždy v trvaní denného fondu, ak v daný deň zamestnanec má odpracované hodiny, sumár vybraných prerušení a údajov dochádzky v dňoch, resp. hodinách." _
                  + " Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou. Pri odpracovaní 4 a viac hodín má zamestnanec 1 stravný lístok." _
                  + " Pri uznanom nadčase korekciou má po odpracovaní 12 a viac hodín nárok na 2 stravné lístky."
            Case 34
                txtPopis.Text = "Zobrazenie odpracovaných hodín v dennom rozpise. Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou."
            Case 35
                txtPopis.Text = "Zobrazenie pracovnej činnosti, odpracovaných hodín v dennom rozpise a v sumári. Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou."
            Case 36
                ' ControlChars.NewLine puts a line break into the string, which separates the meal
                ' ticket rule from the gastro ticket rule.
                txtPopis.Text = "Počet stravných lístkov za mesiac = počet odpracovaných dní (viac ako 4 hodiny) počas " _
                                + "dennej pracovnej dobe cez pracovné dni." + ControlChars.NewLine _
                                + "Počet gastro lístkov = počet odpracovaných dní (viac ako 4 hodiny) " _
                                + "počas nočnej pracovnej doby, sviatkov alebo dní pracovného pokoja."
            Case 37
                txtPopis.Text = "Počet gastro lístkov = počet odpracovaných dní (viac ako 4 hodiny) " _
                                + "počas nočnej pracovnej doby, sviatkov alebo dní pracovného pokoja. V poznámke sú dni s nadčasom."
            Case 38
                ' The NewLine breaks put the opening and closing square brackets of the formula on
                ' their own lines, with the bracketed terms between them.
                txtPopis.Text = "Počet stravných lístkov = počet pracovných dní (pondelok až piatok) v tomto mesiaci – " + ControlChars.NewLine + "[" + ControlChars.NewLine _
                  + "(počet neodpracovaných dní za minulý mesiac (pondelok až piatok) " _
                  + "+ nočné zmeny za minulý mesiac (pondelok až piatok) " _
                  + "+ dni za minulý mesiac (pondelok až piatok), v ktorých je odpracované menej ako 4 hodiny " _
                  + "+ vybrané prerušenia v trvaní denného fondu a dlhšom " _
                  + "(pondelok až piatok, pri kratšom trvaní musí byť odpracované " _
                  + "minimálne 04:00 okrem daného prerušenia, aby vznikol nárok na stravný lístok.)" + ControlChars.NewLine + "]"
            Case 39
                txtPopis.Text = "Prehľad príchodov, odchodov a časov vybraných prerušení zamestnancov."
            Case 40
                ' Here the parts are joined with & rather than +. For two strings the result is
                ' the same, and & never attempts numeric addition.
                txtPopis.Text = "Prehľad príchodov, odchodov, prvého času príchodového prerušenia, posledného času odchodového prerušenia" _
                                & " a zoznam vybraných prerušení zamestnancov."
            Case 41
                txtPopis.Text = "Zobrazenie odpracovaných hodín v dennom rozpise vždy v skutočnom trvaní, sumár vybraných prerušení a údajov dochádzky v dňoch, resp. hodinách." _
                 & " Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou. Pri odpracovaní 4 a viac hodín a menej ako 11,5 hodín má zamestnanec 1 stravný lístok," _
                 & " pri odpracovaní 11,5 a viac hodín má 2 stravné lístky."
            Case 42
                txtPopis.Text = "Zobrazenie odpracovaných dní znakom /, sumár vybraných prerušení a údajov dochádzky." + _
                                " Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou. Export vyžaduje šablónu Export43Template.xls"
            Case 43
                txtPopis.Text = "Prehľad zaevidovaných údajov s výpočtom plnenia plánu a mzdy na jednotlivých hospodárskych strediskách. Export vyžaduje šablónu Export44Template.xls"
            ' Indices 44 and 45 share one description. Indices 59 and 61 do the same further down.
            Case 44, 45
                txtPopis.Text = "Prehľad dochádzky s vyhodnotením čepania a zostatkov dovolenky. "
            Case 46
                txtPopis.Text = ""
            ' Index 46 deliberately shows an empty description, the same result as Case Else.
            Case 47
                txtPopis.Text = "Export vyžaduje šablónu Export48Template.xls"
            Case 48
                txtPopis.Text = "Počet stravných lístkov = počet odpracovaných dní s viac ako 4 hodinami odpracovanými hodinami. Služobná cesta v trvaní dlhšom ako 5 hodín sa nezapočítava do odpracovanej doby."
            Case 49
                txtPopis.Text = "Export časov príchodov,odchodov, lekara pre každého zamestnanca do nového súboru. Export vyžaduje šablónu Export50Template.xls"
            Case 50
                txtPopis.Text = "Prepočítaný odpracovaný čas podľa plánov mesačných fondov a denného fondu."
            Case 51
                txtPopis.Text = "Zobrazenie odpracovaných dní znakom X, sumár vybraných prerušení a údajov dochádzky. Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou." _
                                & " Export vyžaduje šablónu Export52Template.xls"
            Case 52
                txtPopis.Text = "Zobrazenie príchodov, odchodov a odpracovanej doby s nadčasmi s prepočtom na desatinné čísla"
            Case 55
                txtPopis.Text = "Export počtu stravných lístkov vyhodnotených pri spracovaní dochádzky"
            Case 56
                txtPopis.Text = "Zobrazenie odpracovaných hodín v dennom rozpise vždy v skutočnom trvaní, sumár vybraných prerušení a údajov dochádzky v dňoch, resp. hodinách." _
                 & " Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou. Pri odpracovaní 3:45 a viac hodín a menej ako 11 hodín má zamestnanec 1 stravný lístok," _
                 & " pri odpracovaní 11 a viac hodín má 2 stravné lístky."
            Case 57
                ' Export numbers in the texts follow the same index plus one rule as the template
                ' files. Export 25 is index 24, whose description likewise marks worked days with
                ' /.
                txtPopis.Text = "Modifikácia exportu 25 - zobrazenie odpracovaných dní znakom /, sumár vybraných prerušení a údajov dochádzky v desatinných číslach." _
                                & " Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou."
            Case 58
                txtPopis.Text = "Zobrazenie odpracovaných dní znakom /, sumár vybraných prerušení a údajov dochádzky v desatinných číslach." _
                                & " Celodenné a poldenné prerušenia sa zobrazia v dennej časti s ich skratkou."
            Case 59
                txtPopis.Text = "Sumárny prehľad dochádzky a vybraných prerušení."
            Case 61
                txtPopis.Text = "Sumárny prehľad dochádzky a vybraných prerušení."
            Case 62
                txtPopis.Text = "Prehľad údajov dochádzky, nadčasu z uzávierky s vyhodnotením čepania a zostatkov dovolenky. "
            Case 65
                txtPopis.Text = "Prehľad odpracovaných dní sviatkov a pracovného pokoja, ak zamestnanec odpracoval viac ako 4 hodiny, prehľad dní s odpracovanými viac ako 11 hodinami. "
            Case 70
                txtPopis.Text = "Zobrazenie príchodov, odchodov a odpracovanej doby s nadčasmi s prepočtom na desatinné čísla. Export vyžaduje šablónu Export71Template.xls"
            Case 75
                ' By the index plus one rule, export number 54 is index 53, which has no Case of
                ' its own and shows an empty description.
                txtPopis.Text = "Export odpracovanej doby a zákaziek - doplnenie exportu č.54"
            ' Indices with no Case, such as 53, 54, 60, 63, 64, 66 to 69 and 71 to 74, end up here
            ' with an empty description. So does -1 when nothing is selected.
            Case Else
                txtPopis.Text = ""
        End Select
        ' This runs after the description on every change, including index -1, so the output
        ' options always follow the current selection.
        NastavMoznostiExportu(lstSablony.SelectedIndex)
    End Sub
    ''' <summary>
    ''' The index comes in as a parameter instead of being read from lstSablony, and each Select
    ''' gives its control a value on every call. Every call, including one with -1, therefore sets
    ''' the enabled state of both controls.
    ''' </summary>
    Private Sub NastavMoznostiExportu(Index As Integer)
        Select Case Index
            ' Index 20 is the only template whose export may go to a DBF file.
            Case 20
                opDBF.Enabled = True
            Case Else
                ' Disabling a RadioButton does not clear its Checked state. An opDBF chosen under
                ' template 20 stays checked after switching to another template.
                opDBF.Enabled = False
        End Select

        ' This Select does not depend on the DBF one above, so one index could enable both
        ' controls. With the current lists no index does.
        Select Case Index
            ' Indices 60, 63 and 69 enable the settings button although they show no description.
            Case 21, 60, 63, 69
                cmdNastav.Enabled = True
            Case Else
                ' With no selection (-1) the settings button is disabled as well.
                cmdNastav.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' The steps run in a fixed order: file type first, then the permission check, then saving the
    ''' choice, and the export last.
    ''' </summary>
    Private Sub cmdPotvrd_Click(sender As Object, e As System.EventArgs) Handles cmdPotvrd.Click
        ' Only opExcel is tested. Every other state, including opDBF checked, gives TypSuboru the
        ' csv value.
        If opExcel.Checked Then
            ' Choosing the format only sets TypSuboru. It is not passed to VyberZostavyAExport
            ' below, which gets only OsCislo and the index, so it is form state set just before
            ' that call.
            TypSuboru = CGlobalFrm.TypExcel.xls
        Else
            TypSuboru = CGlobalFrm.TypExcel.csv
        End If

        ' Templates 3 and 4 list only manually and emulator-entered interruptions, so they are
        ' refused unless the caller allowed such exports. The check runs before LastDochExp is
        ' saved, so a refused choice is never remembered or exported. Or evaluates both
        ' comparisons, which is harmless here.
        If Not PovolExpManualnych AndAlso (lstSablony.SelectedIndex = 3 Or lstSablony.SelectedIndex = 4) Then
            ' This shows message "218" and leaves the dialog open, so another template can be
            ' picked.
            CMsgText.MessageWDS("218", "", "", "")
            ' TypSuboru was already assigned above, so a refused confirmation still leaves it set
            ' to the current radio button choice, although nothing is saved or exported.
            Exit Sub
        End If

        ' The choice is stored as the list index, both in memory and in the database. Reordering
        ' or inserting items in lstSablony therefore changes which template a saved value points
        ' to. It is saved before the export starts, so it persists even if the export fails.
        Main.GlobalLib.Nastavenia.LastDochExp = CStr(lstSablony.SelectedIndex)
        ' The in-memory setting is written first, then the same string is persisted under the key
        ' "LastDochExp".
        CGlobalFrm.WriteDBParamOznam("LastDochExp", Main.GlobalLib.Nastavenia.LastDochExp)
        ' The selection is read again here and not cached, so a change made since the check above
        ' cannot happen between the steps. This handler sets no DialogResult.
        VyberZostavyAExport(OsCislo, lstSablony.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Cancelling saves nothing and starts no export, so LastDochExp keeps whatever value a
    ''' previous confirmation stored.
    ''' </summary>
    Private Sub cmdZrus_Click(sender As Object, e As System.EventArgs) Handles cmdZrus.Click
        ' On a modal dialog, setting DialogResult closes the form and returns Cancel to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The icon is assigned each time the form loads and comes from CGlobalFrm.IconFrmMain rather
    ''' than from the form's own resources.
    ''' </summary>
    Private Sub frmDochZamExp_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The cast fails at load time if IconFrmMain does not return an Icon.
        Me.Icon = CType(CGlobalFrm.IconFrmMain(), System.Drawing.Icon)
    End Sub


End Class
