' A dialog that lets the user choose one of thirteen attendance report templates for a closed
' period and print it. The caller sets the public tables and period first, then calls Init. Init
' reads mTableSumarUzav and TableZam and may sort them, fills the template list, restores the last
' choice and loads the month's interruption definitions. Selecting a template shows its preview,
' description and stored custom title. The confirm button saves the choice and calls TlacZostavy.
' For most indexes TlacZostavy hands the shared tables to a dedicated print class; for indexes 2,
' 12 and 11 it first builds a heading table and a data table itself.
Option Compare Text

Imports CalriTro
Imports CalriTro.HMTime
Imports NorleRo.CGlobalFrm
Imports VB = Microsoft.VisualBasic

Public Class frmDochZamATlac

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Period bounds. ObdobieOd's year and month choose which interruption definitions Init loads.
    ''' Both bounds give the day columns of template 11 and the period line under the title of
    ''' templates 2, 12 and 11.
    ''' </summary>
    Public ObdobieOd As Date
    Public ObdobieDo As Date
    ''' <summary>
    ''' Employee number handed to every print class. In template 11, when TableZamPreTlac is Nothing
    ''' and this is non-empty, only the summary row with this number is printed.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Employees selected for printing. The print classes receive it, and template 11 includes a
    ''' summary row only when exactly one row here has the same OsCislo.
    ''' </summary>
    Public TableZamPreTlac As DataTable
    Public NazovOrgUtvar As String

    ''' <summary>
    ''' Employee list that drives the rows of templates 2 and 12. Template 3 also receives it. Init
    ''' may replace it with a copy sorted by OsCislo.
    ''' </summary>
    Public TableZam As DataTable
    ''' <summary>
    ''' Interruption definitions with at least KodPrerus, SkratkaPrerus and TypPrerus. In templates
    ''' 2 and 12 they decide which interruption columns are added.
    ''' </summary>
    Public mTPrerusenia As DataTable
    ''' <summary>
    ''' One closed-summary row per employee, looked up by OsCislo. Template 11 iterates it directly,
    ''' so its order is the print order there.
    ''' </summary>
    Public mTableSumarUzav As DataTable
    ''' <summary>
    ''' Daily attendance rows keyed by OsCislo and Datum. Template 11 reads the Odprac and
    ''' NeodpracSv columns from it, plus one column per chosen interruption code.
    ''' </summary>
    Public mTableDennyPrehlad As DataTable
    ''' <summary>
    ''' Column index within the daily table, passed unchanged as IndexStlpecPrerus to templates 1,
    ''' 7, 4, 5 and 8.
    ''' </summary>
    Public mTabDenPrehIndexStlpcaPrerus As Integer
    ''' <summary>
    ''' Per-employee interruption totals with KodPrerus and DlzkaUzavPrer. Templates 2 and 12 copy
    ''' them into the interruption columns.
    ''' </summary>
    Public mTableSumarPrerUzav As DataTable
    ''' <summary>
    ''' Overtime table, passed only to templates 4, 5 and 8.
    ''' </summary>
    Public mTableNadcasyCerpanie As DataTable
    Public mHlavDZ1a As CPrintDZ1aHlav
    Public dbConn As CDBConnection

    Public Event OnVybranaZostava(ByVal index As Integer, ByVal OsCislo As String)


    ''' <summary>
    ''' Prepares the dialog and always returns True. It must run before TlacZostavy, because
    ''' template 11 reads memTPrerusenie, which is set only here.
    ''' </summary>
    Public Function Init() As Boolean

        [Global].JazykovaVerzia(Me)

        ' When the print-order setting is "1", sorted copies replace the summary and employee
        ' fields. The caller's original tables stay unsorted, since only the fields are repointed.
        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacPoradieOsCislo = "1" Then 'Tlač v poradí podľa os.čísla
            Dim TableZam As DataTable = mTableSumarUzav.Copy
            TableZam.DefaultView.Sort = "OsCislo ASC"
            ' DefaultView.ToTable materialises the sort into a new table. Loops over Rows ignore a
            ' view's Sort, so a sorted view alone would not change the print order.
            mTableSumarUzav = TableZam.DefaultView.ToTable
            TableZam = Me.TableZam.Copy
            TableZam.DefaultView.Sort = "OsCislo ASC"
            Me.TableZam = TableZam.DefaultView.ToTable
        End If

        ' The order of these items fixes the zero-based indexes that both Select Case blocks test.
        ' The leading label number is the index plus one, so item "8" is index 7.
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T1A", "1  - Podrobná zostava s denným prehľadom a stručnou sumarizáciou všetkých prerušení"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T2A", "2  - Podrobná zostava s denným prehľadom a prehľadom sumarizácií vybraných prerušení"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T3A", "3  - Stručný prehľad sumarizácií dochádzky s rozpisom nadčasov a trvaním prerušení (čas)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T4A", "4  - Prehľad sumarizácií dochádzky a prehľad sumarizácií vybraných prerušení (čas)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T5A", "5  - Podrobná zostava s denným prehľadom a prehľadom sumarizácií vybraných prerušení (čas)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T6A", "6  - Podrobná zostava s denným prehľadom a prehľadom sumarizácií vybraných prerušení (des. čísla)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T7A", "7  - Podrobná zostava a prehľadom sumarizácií vybraných prerušení (čas)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T8A", "8  - Podrobná zostava s denným prehľadom, prehľadom sumarizácií vybraných prerušení za mesiac a za rok, prenosy nadčasov za rok (čas)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T9A", "9  - Podrobná zostava s denným prehľadom, prehľadom sumarizácií vybraných prerušení za mesiac a za rok, prenosy nadčasov za rok (čas)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T10A", "10 - Prehľad dochádzky a príplatkov (čas)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T11A", "11 - Prehľad dochádzky a príplatkov (des. čísla)"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T12A", "12 - Denný prehľad dochádzky a prerušení"))
        Me.lstSablony.Items.Add(GlobalLib.PrelozTextID("T13A", "13 - Stručný prehľad sumarizácií dochádzky s rozpisom nadčasov, mzdovými zvýhodneniami a trvaním prerušení (čas)"))

        ' Starting at 0 guarantees a valid selection before the saved value is applied.
        Me.lstSablony.SelectedIndex = 0

        Dim Index As Integer
        ' The saved index is used only when it is numeric and not beyond the last item. For
        ' example, a saved 15 with 13 items falls back to 0.
        If IsNumeric(GlobalLib.Nastavenia.LastUzavPrint) Then
            Index = GlobalLib.Nastavenia.LastUzavPrint
            If Index > lstSablony.Items.Count - 1 Then Index = 0
        Else
            Index = 0
        End If
        Me.lstSablony.SelectedIndex = Index

        ' Loads interruption definitions for the year and month of ObdobieOd only.
        ' VratSkratkuPrerusenia later resolves codes to short names from this table.
        Dim tPer As New PrerusenieAOp
        tPer.Init(GlobalLib.DBConnection, False, "", "", False)
        tPer.WhereString = "PrerusRok=" & Me.ObdobieOd.Year & " AND PrerusMesiac=" & Me.ObdobieOd.Month
        tPer.LoadData()
        Me.memTPrerusenie = tPer.cisDataTable

        Return True
    End Function

    ''' <summary>
    ''' Updates the preview picture, description and custom title for the highlighted template.
    ''' </summary>
    Private Sub lstSablony_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSablony.SelectedIndexChanged

        ' Indexes 6, 9, 10 and 11 fall to Case Else and get no description; the preview picture
        ' then stays whatever it was before. Index 8 sets text but keeps the previous picture.
        Select Case lstSablony.SelectedIndex
            Case 0
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia." & vbNewLine & _
                       "Pod denným prehľadom sú sumarizácie všetkých prerušení"
            Case 1
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia." & vbNewLine & _
                       "V dennom prehľade a pod denným prehľadom sú sumarizácie len tých prerušení, ktoré mal zamestnanec v danom období."
            Case 2
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = "Stručný prehľad odpracovanej doby, nadčasov, príplatkov v zadanom období s vyhodnotením sumarizácie trvania prerušení. Zoznam prerušení môže byť obmedzený ich vymenovaním v okne Nastavenia."
            Case 3
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = "Stručný prehľad odpracovanej doby, nadčasov, príplatkov v zadanom období. Pod prehľadom sú sumarizácie len tých prerušení, ktoré mal zamestnanec v danom období."
            Case 4
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia." & vbNewLine & _
                       "V dennom prehľade sú všetky alebo len vybrane prerušenia definované pre tlač v nastaveniach pre podrobnu zostavu a pod denným prehľadom sú sumarizácie len tých prerušení, ktoré mal zamestnanec v danom období. V sumáre za rok sú prerušenia z denného prehľadu. Tlač prenosov nadčasov za jednotlivé mesiace roka."
            Case 5
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia." & vbNewLine & _
                      "V dennom prehľade sú všetky alebo len vybrane prerušenia definované pre tlač v nastaveniach pre podrobnu zostavu a pod denným prehľadom sú sumarizácie len tých prerušení, ktoré mal zamestnanec v danom období. V sumáre za rok sú prerušenia z denného prehľadu. Tlač prenosov nadčasov za jednotlivé mesiace roka."
            Case 7
                picNahlad.Image = imgNahladP.Images(0)
                txtPopis.Text = "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia." & vbNewLine & _
                      "V dennom prehľade a pod denným prehľadom sú sumarizácie len tých prerušení, ktoré mal zamestnanec v danom období."
            Case 8
                txtPopis.Text = "Podrobné vyhodnotenie dochádzky so sumarizáciou upravených trvaní jednotlivých prerušení podľa príslušných parametrov pracovnej doby a pracovného kalendára a podrobným prehľadom času príchodu, odchodu, rozdielu voči dennému fondu a skutočného trvania prerušení za jednotlivé dni zadaného obdobia." & vbNewLine & _
                       "V dennom prehľade sú všetky alebo len vybrane prerušenia definované pre tlač v nastaveniach pre podrobnu zostavu a pod denným prehľadom sú sumarizácie len tých prerušení, ktoré mal zamestnanec v danom období. V sumáre za rok sú prerušenia z denného prehľadu. Tlač prenosov nadčasov za jednotlivé mesiace roka."
            Case 12
                picNahlad.Image = imgNahladL.Images(0)
                txtPopis.Text = "Stručný prehľad odpracovanej doby, nadčasov, príplatkov, mzdových zvýhodnení v zadanom období s vyhodnotením sumarizácie trvania prerušení. Zoznam prerušení môže byť obmedzený ich vymenovaním v okne Nastavenia."
            Case Else
                txtPopis.Text = ""
        End Select

        txtNadpis.Text = ""
        Dim sNadpis As String = ""
        ' Pads the index to three characters for the parameter name. Index 0 gives "00"&"0" →
        ' "000", and index 12 gives "0012" → "012", so the key is TLZuzavNadpis012.
        Dim cislo3zn As String = Strings.Right("00" & lstSablony.SelectedIndex, 3)
        ' An empty result means no custom title. The text box then stays blank, and printing later
        ' falls back to a translated default title.
        GlobalLib.ReadDBParam("TLZuzavNadpis" & cislo3zn, sNadpis, False, False)
        txtNadpis.Text = sNadpis
    End Sub

    ''' <summary>
    ''' Saves the chosen index both in memory and through WriteDBParamOznam before printing, so the
    ''' next Init preselects it even if printing is cancelled.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        GlobalLib.Nastavenia.LastUzavPrint = Me.lstSablony.SelectedIndex
        WriteDBParamOznam("LastUzavPrint", GlobalLib.Nastavenia.LastUzavPrint)

        TlacZostavy(OsCislo, lstSablony.SelectedIndex)
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmDochZamATlac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

    ''' <summary>
    ''' Builds and prints the report for template Index. Each branch fills a print object's inputs,
    ''' then calls Init and then TlacZostavy in that order.
    ''' </summary>
    Private Sub TlacZostavy(ByVal sOsCislo As String, ByVal Index As Integer)
        Dim sNadpis As String = ""
        ' The title key comes from the list's current selection, which equals Index when the call
        ' comes from the confirm button.
        Dim cislo3zn As String = Strings.Right("00" & lstSablony.SelectedIndex, 3)
        GlobalLib.ReadDBParam("TLZuzavNadpis" & cislo3zn, sNadpis, False, False)

        ' Index 0 (the list's first item) has no branch here and ends in the Case Else message.
        Select Case Index
            ' Templates 1 and 7 share CPrintUzavDZ2. Template 7 additionally gets year totals for
            ' a user-chosen list of interruptions.
            Case 1, 7
                Dim tlacZostava As New CPrintUzavDZ2
                Dim TableZoznamPrer As DataTable
                ' The dialog receives an empty three-column table by reference. Whatever rows it
                ' holds afterwards become the interruption list for the yearly sums.
                If Index = 7 Then 'základná zostava + 2 príloha, treba zadať zoznam prerušení pre prehľad sumar.vybr.prer.
                    Dim frmZoznamPrer As New frmDochZamExpZozPrer
                    TableZoznamPrer = New DataTable
                    TableZoznamPrer.Columns.Add("KodPrerus", GetType(System.String))
                    TableZoznamPrer.Columns.Add("SkratkaPrerus", GetType(System.String))
                    TableZoznamPrer.Columns.Add("NazovPrerus", GetType(System.String))
                    frmZoznamPrer.TableZoznam = TableZoznamPrer
                    frmZoznamPrer.Init(frmDochZamExpZozPrer.eModZoznam.TlacUzav7, "")
                    ' Cancelling the interruption list aborts the whole print, before any print
                    ' object is set up.
                    If frmZoznamPrer.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
                End If
                tlacZostava.xTableDennyPrehlad = mTableDennyPrehlad
                tlacZostava.xTablePrerusenie = mTPrerusenia
                tlacZostava.xTableSumarUzav = mTableSumarUzav
                tlacZostava.xTableSumarUzavPrer = mTableSumarPrerUzav
                tlacZostava.IndexStlpecPrerus = mTabDenPrehIndexStlpcaPrerus
                ' The year tables are built here and must be assigned before tlacZostava.Init
                ' runs.
                If Index = 7 Then
                    Dim tableUzavROK As New DataTable
                    Dim tableUzavPrerusROK As New DataTable
                    VyplnTableTlac7(OsCislo, tableUzavROK, tableUzavPrerusROK, TableZoznamPrer)
                    tlacZostava.xTableSumarUzavROK = tableUzavROK
                    tlacZostava.xTableSumarUzavPrerROK = tableUzavPrerusROK
                End If
                tlacZostava.xHlavLabel = mHlavDZ1a
                ' Every branch uses the stored custom title when present, otherwise a translated
                ' default.
                If sNadpis <> "" Then
                    tlacZostava.xNazovZostavy = sNadpis
                Else
                    tlacZostava.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
                End If

                tlacZostava.owner = Me
                tlacZostava.Init()
                tlacZostava.TlacZostavy(OsCislo, TableZamPreTlac)
                tlacZostava = Nothing
            ' Templates 2 and 12 build their own grid. TableShow holds one row per employee, and
            ' TableHlav holds one heading row per TableShow column. CPrintDZ2 prints the two
            ' together.
            Case 2, 12
                Dim TableHlav As New DataTable
                Dim TableShow As New DataTable
                ' Each TableShow column is added together with a TableHlav row, so heading row k
                ' always labels column k. Any new column must keep this pairing and order.
                TableHlav.Columns.Add("Stlpec", GetType(System.String))
                TableShow.Columns.Add("PriezMeno", GetType(System.String))
                Dim rowHlavNew As DataRow = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Priezvisko, meno, titul"
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("OsCislo", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Os. číslo"
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("FondUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Fond"
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("OdpracUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Odprac."
                TableHlav.Rows.Add(rowHlavNew)
                ' The OBN column exists only when this setting is "1". The fill loop below checks
                ' the same setting, so it never writes a missing column.
                If GlobalLib.Nastavenia.ZobrazOdprBezNadc = "1" Then
                    TableShow.Columns.Add("OdpracBezNadcasUzav", GetType(System.String))
                    rowHlavNew = TableHlav.NewRow
                    rowHlavNew("Stlpec") = "OBN"
                    TableHlav.Rows.Add(rowHlavNew)
                End If
                TableShow.Columns.Add("NahradaSumUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Náhr."
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("NeodSoZapFondSumUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Ospr."
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("NahrSvSumUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Náhr.sv."
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("RozdielUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Rozdiel"
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("PrPopUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Po.príp."
                TableHlav.Rows.Add(rowHlavNew)
                ' Template 2 adds three columns from the SvUzav, PpUzav and SvPpUzav fields.
                ' Template 12 adds the MZ columns in the same position.
                If Index = 2 Then
                    TableShow.Columns.Add("OdprSv", GetType(System.String))
                    rowHlavNew = TableHlav.NewRow
                    rowHlavNew("Stlpec") = "O.Sv."
                    TableHlav.Rows.Add(rowHlavNew)

                    TableShow.Columns.Add("OdprPp", GetType(System.String))
                    rowHlavNew = TableHlav.NewRow
                    rowHlavNew("Stlpec") = "O.Pp."
                    TableHlav.Rows.Add(rowHlavNew)

                    TableShow.Columns.Add("OdprSvPp", GetType(System.String))
                    rowHlavNew = TableHlav.NewRow
                    rowHlavNew("Stlpec") = "O.Sv.Pp."
                    TableHlav.Rows.Add(rowHlavNew)
                ElseIf Index = 12 Then
                    TableShow.Columns.Add("MzSoUzav", GetType(System.String))
                    rowHlavNew = TableHlav.NewRow
                    rowHlavNew("Stlpec") = "MZ so."
                    TableHlav.Rows.Add(rowHlavNew)
                    TableShow.Columns.Add("MzNeUzav", GetType(System.String))
                    rowHlavNew = TableHlav.NewRow
                    rowHlavNew("Stlpec") = "MZ ne."
                    TableHlav.Rows.Add(rowHlavNew)
                    TableShow.Columns.Add("MzSvUzav", GetType(System.String))
                    rowHlavNew = TableHlav.NewRow
                    rowHlavNew("Stlpec") = "MZ sv."
                    TableHlav.Rows.Add(rowHlavNew)
                End If
                TableShow.Columns.Add("PrNocUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "No.prác."
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("NadcasUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Nadčas"
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("NadcasPreplatUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "N.prepl."
                TableHlav.Rows.Add(rowHlavNew)
                TableShow.Columns.Add("NadcasPrenosUzav", GetType(System.String))
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "N.pren."
                TableHlav.Rows.Add(rowHlavNew)


                ' Fixed columns are counted here so that the later loop scans only interruption
                ' columns. Both templates add three columns in the variant block, so the count is
                ' 16, or 17 with OBN.
                Dim pocetStlPredPrer As Integer = TableShow.Columns.Count 'Ukazovateľ z ktorého stĺpca sa začinajú stĺpce s prerušeniami

                Dim rowShow As DataRow
                'Načítaj stĺpce pre Prerušenia

                Dim ZoznamPrerVyjadrit As String
                ' Reads a pipe-separated list of interruption codes. For example, "A|B" keeps only
                ' codes A and B, compared case-insensitively. An empty value means every
                ' interruption is shown.
                GlobalLib.ReadDBParam("Tlac2ZoznPrer", ZoznamPrerVyjadrit, False, False)

                Dim tabZoznPrer() As String
                tabZoznPrer = Split(ZoznamPrerVyjadrit, "|", -1, CompareMethod.Text)
                Dim i As Integer
                Dim bolo As Boolean
                ' Adds one column per kept interruption, in the order of mTPrerusenia. The column
                ' is named by KodPrerus, and the heading uses SkratkaPrerus or falls back to the
                ' code.
                For Each TPrerus As DataRow In mTPrerusenia.Rows
                    bolo = False
                    'Hľadaj iba u používateľa len zadané prerušenia
                    If TPrerus("TypPrerus") <> "0" Then ' Preskoč Odprac. pretože je v definícií tabuľky
                        If ZoznamPrerVyjadrit <> "" Then
                            For i = 0 To tabZoznPrer.Length - 1
                                If TPrerus("KodPrerus").ToUpper = tabZoznPrer(i).ToUpper Then
                                    bolo = True
                                    Exit For
                                End If
                            Next
                        Else
                            bolo = True
                        End If

                        If bolo Then
                            ' A code occurring twice in mTPrerusenia would make Columns.Add throw,
                            ' because column names must be unique.
                            TableShow.Columns.Add(TPrerus("KodPrerus"), GetType(System.String))
                            rowHlavNew = TableHlav.NewRow
                            If TPrerus("SkratkaPrerus") & "" <> "" Then
                                rowHlavNew("Stlpec") = TPrerus("SkratkaPrerus")
                            Else
                                rowHlavNew("Stlpec") = TPrerus("KodPrerus")
                            End If
                            TableHlav.Rows.Add(rowHlavNew)
                        End If
                    End If
                Next

                'Vyplň TableShow
                Dim arr As DataRow()
                Dim bZapCas As Boolean
                ' Rows follow TableZam order. Employees without a summary row still get a line
                ' with only their name and number.
                For Each zam As DataRow In TableZam.Rows
                    ' Doubling apostrophes keeps the filter literal valid. A number such as A'1
                    ' becomes 'A''1'. Only the first match, arr(0), is used.
                    arr = mTableSumarUzav.Select("OsCislo='" & Replace(zam("OsCislo") & "", "'", "''") & "'")
                    If arr.Length > 0 Then
                        rowShow = TableShow.NewRow
                        rowShow("PriezMeno") = VratZamestnanca(zam("OsCislo"), "")
                        rowShow("OsCislo") = arr(0)("OsCislo")
                        rowShow("FondUzav") = arr(0)("FondUzav")
                        rowShow("OdpracUzav") = arr(0)("OdpracUzav")
                        If GlobalLib.Nastavenia.ZobrazOdprBezNadc = "1" Then
                            rowShow("OdpracBezNadcasUzav") = arr(0)("OdpracBezNadcasUzav")
                        End If
                        rowShow("NahradaSumUzav") = arr(0)("NahradaSumUzav")
                        rowShow("NeodSoZapFondSumUzav") = arr(0)("NeodSoZapFondSumUzav")
                        rowShow("NahrSvSumUzav") = arr(0)("NahrSvSumUzav")
                        ' Rozdiel, Nadcas and NadcasPrenos go through VratZapCasUzavBrowse, while
                        ' the other values are copied as stored. bZapCas is written by those calls
                        ' but not read here.
                        rowShow("RozdielUzav") = VratZapCasUzavBrowse(CStr(arr(0)("RozdielUzav") & ""), bZapCas)
                        rowShow("PrPopUzav") = arr(0)("PrPopUzav")
                        rowShow("PrNocUzav") = arr(0)("PrNocUzav")
                        If Index = 2 Then
                            rowShow("OdprSv") = arr(0)("SvUzav")
                            rowShow("OdprPp") = arr(0)("PpUzav")
                            rowShow("OdprSvPp") = arr(0)("SvPpUzav")
                        Else
                            rowShow("MzSoUzav") = arr(0)("MzSoUzav")
                            rowShow("MzNeUzav") = arr(0)("MzNeUzav")
                            rowShow("MzSvUzav") = arr(0)("MzSvUzav")
                        End If
                        rowShow("NadcasUzav") = VratZapCasUzavBrowse(CStr(arr(0)("NadcasUzav") & ""), bZapCas)
                        rowShow("NadcasPrenosUzav") = VratZapCasUzavBrowse(CStr(arr(0)("NadcasPrenosUzav") & ""), bZapCas)
                        rowShow("NadcasPreplatUzav") = arr(0)("NadcasPreplatUzav")

                        Dim arrPrer As DataRow()
                        arrPrer = mTableSumarPrerUzav.Select("OsCislo='" & Replace(zam("OsCislo") & "", "'", "''") & "'")
                        ' With no list, every interruption total is written into the column named
                        ' by its code. This relies on each code in mTableSumarPrerUzav having a
                        ' column; a code of type "0" or one missing from mTPrerusenia would make
                        ' the assignment fail.
                        If ZoznamPrerVyjadrit = "" Then 'Doplníme všetky definované prerušenia
                            For i = 0 To arrPrer.Length - 1
                                rowShow(arrPrer(i)("KodPrerus")) = arrPrer(i)("DlzkaUzavPrer") & ""
                            Next
                        Else
                            ' With a list, each interruption column takes the first total whose
                            ' upper-cased code matches its name. Columns with no total stay empty.
                            For j As Integer = pocetStlPredPrer To TableShow.Columns.Count - 1
                                For i = 0 To arrPrer.Length - 1
                                    If arrPrer(i)("KodPrerus").toupper = TableShow.Columns(j).ColumnName Then
                                        rowShow(TableShow.Columns(j).ColumnName) = arrPrer(i)("DlzkaUzavPrer") & ""
                                        Exit For
                                    End If
                                Next
                            Next
                        End If

                        TableShow.Rows.Add(rowShow)
                    Else
                        rowShow = TableShow.NewRow
                        rowShow("PriezMeno") = VratZamestnanca(zam("OsCislo"), "")
                        rowShow("OsCislo") = zam("OsCislo")
                        TableShow.Rows.Add(rowShow)
                    End If

                Next


                Dim frmParamPrintDZ2 As New frmParamPrintDZ2
                ' If Init of the parameter dialog returns False, the dialog is skipped and
                ' printing goes ahead with its Pismo and Velkost. Otherwise printing happens
                ' unless the user cancels.
                If Not frmParamPrintDZ2.Init OrElse frmParamPrintDZ2.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
                    Dim mRepSablObd As New CPrintDZ2()
                    mRepSablObd.owner = Me
                    mRepSablObd.Pismo = frmParamPrintDZ2.Pismo
                    mRepSablObd.Velkost = frmParamPrintDZ2.Velkost
                    mRepSablObd.xTableShow = TableShow
                    mRepSablObd.xTableHlav = TableHlav
                    If sNadpis <> "" Then
                        mRepSablObd.xNazovZostavy = sNadpis
                    Else
                        mRepSablObd.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
                    End If
                    mRepSablObd.xNazovZostavy2 = Me.ObdobieOd.ToShortDateString & " - " & Me.ObdobieDo.ToShortDateString
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        mRepSablObd.xNazovOrg = NazovOrgUtvar
                    End If
                    ' Both lists are comma-separated column names built with VytvorZoznamStlpcov.
                    ' For example, hiding PrPopUzav and then PrNocUzav gives
                    ' "PrPopUzav,PrNocUzav".
                    Dim ZoznamSirsieSt As String = ""
                    Dim ZoznamSkrytSt As String = ""
                    If GlobalLib.Nastavenia.ZobrazPripl = "0" Then
                        ZoznamSkrytSt = VytvorZoznamStlpcov("PrPopUzav", ZoznamSkrytSt)
                    End If
                    If GlobalLib.Nastavenia.ZobrazPriplNo = "0" Then
                        ZoznamSkrytSt = VytvorZoznamStlpcov("PrNocUzav", ZoznamSkrytSt)
                    End If
                    If GlobalLib.Nastavenia.ZobrazNahr = "0" Then 'Ak netlačí sa nahrada
                        ZoznamSkrytSt = VytvorZoznamStlpcov("NahrSvSumUzav", ZoznamSkrytSt)
                    End If

                    ' When the personal number is not printed, the three O.Sv. columns are hidden
                    ' as well. For template 12 those names match no column.
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0" Then 'Os. číslo netlačí
                        ZoznamSkrytSt = VytvorZoznamStlpcov("OdprSv", ZoznamSkrytSt)
                        ZoznamSkrytSt = VytvorZoznamStlpcov("OdprPp", ZoznamSkrytSt)
                        ZoznamSkrytSt = VytvorZoznamStlpcov("OdprSvPp", ZoznamSkrytSt)
                    End If

                    ' The OsCislo column is either hidden or put in the wider-column list, never
                    ' both.
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0" Then 'Os. číslo netlačí
                        ZoznamSkrytSt = VytvorZoznamStlpcov("OsCislo", ZoznamSkrytSt)
                    Else
                        ZoznamSirsieSt = VytvorZoznamStlpcov("OsCislo", ZoznamSirsieSt)
                    End If

                    mRepSablObd.SirsieStlpceCasDni1dm = ZoznamSirsieSt
                    mRepSablObd.SkryteStlpce = ZoznamSkrytSt
                    mRepSablObd.Init()
                    mRepSablObd.TlacZostavy()
                    mRepSablObd = Nothing
                    frmParamPrintDZ2 = Nothing
                End If
            ' Template 3 gets the summaries and TableZam but no daily table.
            Case 3
                Dim tlacZostava As New CPrintUzavDZ3
                tlacZostava.xTableSumarUzav = mTableSumarUzav
                tlacZostava.xTableSumarUzavPrer = mTableSumarPrerUzav
                tlacZostava.xTableZam = TableZam
                tlacZostava.xHlavLabel = mHlavDZ1a
                If sNadpis <> "" Then
                    tlacZostava.xNazovZostavy = sNadpis
                Else
                    tlacZostava.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
                End If
                tlacZostava.owner = Me
                tlacZostava.Init()
                tlacZostava.TlacZostavy(OsCislo, TableZamPreTlac)
                tlacZostava = Nothing
            ' Templates 4 and 5 share CPrintUzavDZ4, which tells them apart through IndexZostavy.
            ' They also receive the overtime table.
            Case 4, 5
                Dim tlacZostava As New CPrintUzavDZ4
                tlacZostava.xTableDennyPrehlad = mTableDennyPrehlad
                tlacZostava.xTablePrerusenie = mTPrerusenia
                tlacZostava.xTableSumarUzav = mTableSumarUzav
                tlacZostava.xTableSumarUzavPrer = mTableSumarPrerUzav
                tlacZostava.xTableNadcasyCerpanie = mTableNadcasyCerpanie
                tlacZostava.IndexStlpecPrerus = mTabDenPrehIndexStlpcaPrerus
                tlacZostava.xHlavLabel = mHlavDZ1a
                If sNadpis <> "" Then
                    tlacZostava.xNazovZostavy = sNadpis
                Else
                    tlacZostava.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
                End If
                tlacZostava.owner = Me
                tlacZostava.IndexZostavy = Index
                tlacZostava.Init()
                tlacZostava.TlacZostavy(OsCislo, TableZamPreTlac)
                tlacZostava = Nothing
            ' Template 6 uses CPrintUzavDZ5 and, unlike 4 and 5, receives neither
            ' IndexStlpecPrerus nor the overtime table.
            Case 6
                Dim tlacZostava As New CPrintUzavDZ5
                tlacZostava.xTableDennyPrehlad = mTableDennyPrehlad
                tlacZostava.xTablePrerusenie = mTPrerusenia
                tlacZostava.xTableSumarUzav = mTableSumarUzav
                tlacZostava.xTableSumarUzavPrer = mTableSumarPrerUzav
                tlacZostava.xHlavLabel = mHlavDZ1a
                If sNadpis <> "" Then
                    tlacZostava.xNazovZostavy = sNadpis
                Else
                    tlacZostava.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
                End If
                tlacZostava.owner = Me
                tlacZostava.IndexZostavy = Index
                tlacZostava.Init()
                tlacZostava.TlacZostavy(OsCislo, TableZamPreTlac)
                tlacZostava = Nothing
            ' Template 8 is the only branch that passes the period start, through xObdobie.
            Case 8
                Dim tlacZostava As New CPrintUzavDZ6
                tlacZostava.xTableDennyPrehlad = mTableDennyPrehlad
                tlacZostava.xTablePrerusenie = mTPrerusenia
                tlacZostava.xTableSumarUzav = mTableSumarUzav
                tlacZostava.xTableSumarUzavPrer = mTableSumarPrerUzav
                tlacZostava.xTableNadcasyCerpanie = mTableNadcasyCerpanie
                tlacZostava.IndexStlpecPrerus = mTabDenPrehIndexStlpcaPrerus
                tlacZostava.xHlavLabel = mHlavDZ1a
                If sNadpis <> "" Then
                    tlacZostava.xNazovZostavy = sNadpis
                Else
                    tlacZostava.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
                End If
                tlacZostava.owner = Me
                tlacZostava.IndexZostavy = Index
                tlacZostava.xObdobie = Me.ObdobieOd
                tlacZostava.Init()
                tlacZostava.TlacZostavy(OsCislo, TableZamPreTlac)
                tlacZostava = Nothing
            ' Templates 9 and 10 share CPrintUzavDZ9, distinguished by IndexZostavy.
            Case 9, 10
                Dim tlacZostava As New CPrintUzavDZ9
                tlacZostava.xTableDennyPrehlad = mTableDennyPrehlad
                tlacZostava.xTablePrerusenie = mTPrerusenia
                tlacZostava.xTableSumarUzav = mTableSumarUzav
                tlacZostava.xTableSumarUzavPrer = mTableSumarPrerUzav
                tlacZostava.xHlavLabel = mHlavDZ1a
                If sNadpis <> "" Then
                    tlacZostava.xNazovZostavy = sNadpis
                Else
                    tlacZostava.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
                End If
                tlacZostava.owner = Me
                tlacZostava.IndexZostavy = Index
                tlacZostava.Init()
                tlacZostava.TlacZostavy(OsCislo, TableZamPreTlac)
                tlacZostava = Nothing
            ' Template 11 builds a day grid. Each printed employee gets one ODPR row, then one row
            ' per chosen interruption that has a value on at least one day.
            Case 11
                Dim TableShowACasDes As New DataTable
                TableShowACasDes.Columns.Add("PriezMeno", GetType(System.String))
                TableShowACasDes.Columns.Add("OsCislo", GetType(System.String))
                TableShowACasDes.Columns.Add("KodOrg", GetType(System.String))
                TableShowACasDes.Columns.Add("Prerus", GetType(System.String))

                Dim rowShow As DataRow
                ' The loop runs from 0 to pocetDni inclusive, so 1st to 31st gives pocetDni 30 and
                ' 31 columns, D1 to D31.
                Dim pocetDni As Integer = DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
                Dim den As String
                Dim i As Integer
                For i = 0 To pocetDni
                    den = DateAdd(DateInterval.Day, i, Me.ObdobieOd).Day.ToString
                    ' Columns are named only by day of month, so the period must not contain the
                    ' same day number twice. For example, 1 Jan to 1 Feb would add D1 twice and
                    ' Columns.Add would throw.
                    TableShowACasDes.Columns.Add("D" & den, GetType(System.String))
                Next

                'Nastavenie hlavičky
                Dim TableHlav As New DataTable
                ' Blank headings for name, number and org unit, then "Preruš.", then one "d."
                ' heading per day, matching TableShowACasDes column by column.
                TableHlav.Columns.Add("Stlpec", GetType(System.String))
                Dim rowHlavNew As DataRow = TableHlav.NewRow
                rowHlavNew("Stlpec") = ""
                TableHlav.Rows.Add(rowHlavNew)
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = ""
                TableHlav.Rows.Add(rowHlavNew)
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = ""
                TableHlav.Rows.Add(rowHlavNew)
                rowHlavNew = TableHlav.NewRow
                rowHlavNew("Stlpec") = "Preruš."
                TableHlav.Rows.Add(rowHlavNew)

                For i = 0 To pocetDni
                    Dim day As DateTime = DateAdd(DateInterval.Day, i, Me.ObdobieOd)
                    den = day.Day.ToString & "."
                    rowHlavNew = TableHlav.NewRow
                    rowHlavNew("Stlpec") = den
                    TableHlav.Rows.Add(rowHlavNew)
                Next

                'Voľba prerusenia
                Dim frmZoznamPrer As New frmDochZamExpZozPrer
                ' The chosen interruptions come back in this table. Each row's KodPrerus must also
                ' name a column of mTableDennyPrehlad.
                Dim TableZoznamPrer As New DataTable
                TableZoznamPrer.Columns.Add("KodPrerus", GetType(System.String))
                TableZoznamPrer.Columns.Add("SkratkaPrerus", GetType(System.String))
                TableZoznamPrer.Columns.Add("NazovPrerus", GetType(System.String))
                frmZoznamPrer.TableZoznam = TableZoznamPrer
                frmZoznamPrer.Init(frmDochZamExpZozPrer.eModZoznam.TlacA, "")
                ' Cancelling the interruption choice aborts the print.
                If frmZoznamPrer.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub


                Dim VysledokTab As String = ""
                ' SkupinaCislo counts every summary row, including those skipped by the filter
                ' below, and is passed as PocetSkupin.
                Dim SkupinaCislo As Integer = 0
                Dim rowCiselnik As DataRow
                For Each rowCiselnik In mTableSumarUzav.Rows

                    SkupinaCislo += 1
                    Dim OrgUtvarZam As String = "", PriezMeno As String = ""
                    Dim jeZam As Boolean = False
                    'zistím či som našiel v zozname zamestnancov
                    If Not Me.TableZamPreTlac Is Nothing Then
                        ' Filter precedence: an employee selection table wins, then a single
                        ' OsCislo, otherwise every summary row is printed.
                        If TableZamPreTlac.Select("OsCislo='" & Replace(rowCiselnik("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                            jeZam = True
                        End If
                    ElseIf Me.OsCislo <> "" Then
                        If Me.OsCislo = rowCiselnik("OsCislo") Then
                            jeZam = True
                        End If
                    Else
                        jeZam = True
                    End If
                    If jeZam Then
                        If jeZam Then 'Prvý riadok
                            PriezMeno = VratZamestnanca(rowCiselnik("OsCislo"), OrgUtvarZam)
                            rowShow = TableShowACasDes.NewRow
                            rowShow("PriezMeno") = PriezMeno
                            rowShow("OsCislo") = rowCiselnik("OsCislo")
                            rowShow("KodOrg") = OrgUtvarZam
                            ' The ODPR row is added for every included employee, even when all its
                            ' day cells are empty.
                            rowShow("Prerus") = "ODPR"
                            For i = 0 To pocetDni
                                ' The date is converted to a string with the current culture and
                                ' embedded in the Datum filter.
                                Dim den2 As String = DateAdd(DateInterval.Day, i, Me.ObdobieOd)
                                Dim arr As DataRow() = mTableDennyPrehlad.Select("OsCislo='" & Replace(rowCiselnik("OsCislo") & "", "'", "''") & "' AND Datum = '" & den2 & "'")
                                If arr.Length > 0 Then
                                    VysledokTab = StringToDesCisloStr(CStr(arr(0)("Odprac") & ""), 1, False, False)
                                    ' When NeodpracSv converts to more than zero, "Sv." is
                                    ' appended, after a slash if a worked value is already there.
                                    If CStr(arr(0)("NeodpracSv") & "") <> "" Then
                                        If StringToDesCislo(CStr(arr(0)("NeodpracSv") & ""), -1) > 0 Then 'Ak sú štatutus zobraz
                                            If VysledokTab <> "" Then VysledokTab &= "/"
                                            VysledokTab &= "Sv."
                                        End If
                                    End If
                                Else
                                    VysledokTab = ""
                                End If
                                den = DateAdd(DateInterval.Day, i, Me.ObdobieOd).Day.ToString
                                rowShow("D" & den) = VysledokTab
                            Next
                            TableShowACasDes.Rows.Add(rowShow)
                        End If

                        'Riadok prerušení
                        If Not frmZoznamPrer.TableZoznam Is Nothing Then
                            ' VratSkratkuPrerusenia labels each interruption row by its short name
                            ' or, failing that, its code. Days without a value keep an empty cell.
                            For Each rowZozP As DataRow In frmZoznamPrer.TableZoznam.Rows
                                rowShow = TableShowACasDes.NewRow
                                rowShow("PriezMeno") = PriezMeno
                                rowShow("OsCislo") = rowCiselnik("OsCislo")
                                rowShow("KodOrg") = OrgUtvarZam
                                Dim HasValue As Boolean = False 'Zistujem či som našiel aspoň jednu hodnotu
                                Dim KodPrerusenia As String = rowZozP("KodPrerus")
                                rowShow("Prerus") = VratSkratkuPrerusenia(KodPrerusenia)
                                For i = 0 To pocetDni
                                    Dim den2 As String = DateAdd(DateInterval.Day, i, Me.ObdobieOd)
                                    Dim arr As DataRow() = mTableDennyPrehlad.Select("OsCislo='" & Replace(rowCiselnik("OsCislo") & "", "'", "''") & "' AND Datum = '" & den2 & "'")
                                    If arr.Length > 0 Then
                                        VysledokTab = StringToDesCisloStr(CStr(arr(0)(KodPrerusenia) & ""), 1, False, False)
                                    Else
                                        VysledokTab = ""
                                    End If
                                    If VysledokTab <> "" Then
                                        den = DateAdd(DateInterval.Day, i, Me.ObdobieOd).Day.ToString
                                        rowShow("D" & den) = VysledokTab
                                        HasValue = True
                                    End If

                                Next
                                ' Rows with no value on any day are dropped, so employees only
                                ' show the interruptions they actually had.
                                If HasValue Then
                                    TableShowACasDes.Rows.Add(rowShow)
                                Else
                                    rowShow = Nothing
                                End If
                            Next
                        End If
                    End If
                Next
                Dim frmParamPrintDZ2 As New frmParamPrintDZ2
                ' The same parameter-dialog rule applies as for templates 2 and 12.
                If Not frmParamPrintDZ2.Init OrElse frmParamPrintDZ2.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
                    Dim mRepCas As New CPrintDZ3()
                    mRepCas.owner = Me
                    mRepCas.Pismo = frmParamPrintDZ2.Pismo
                    mRepCas.Velkost = frmParamPrintDZ2.Velkost
                    mRepCas.xTableShow = TableShowACasDes
                    mRepCas.xTableHlav = TableHlav
                    mRepCas.xTableSumarDoch = mTableSumarUzav
                    mRepCas.xTableSumarPrer = mTableSumarPrerUzav
                    If sNadpis <> "" Then
                        mRepCas.xNazovZostavy = sNadpis
                    Else
                        mRepCas.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
                    End If
                    mRepCas.xNazovZostavy2 = Me.ObdobieOd.ToShortDateString & " - " & Me.ObdobieDo.ToShortDateString
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        mRepCas.xNazovOrg = NazovOrgUtvar
                    End If
                    ' CPrintDZ3 also receives the summary tables, the group count and ZOknaUzav
                    ' set to True.
                    mRepCas.PocetSkupin = SkupinaCislo
                    mRepCas.ZOknaUzav = True
                    mRepCas.Init()
                    mRepCas.TlacZostavy()
                    mRepCas = Nothing
                    frmParamPrintDZ2 = Nothing
                End If
            ' Reached for index 0 and for any index without a branch.
            Case Else
                MsgBox("V tejto verzii neprístupné.", MsgBoxStyle.Information)
        End Select
    End Sub

    ''' <summary>
    ''' Builds year totals for template 7. tableUzavROK receives the closed summaries for the year
    ''' of ObdobieDo. tableUzavPrerusROK receives one row per employee in mTableSumarUzav per
    ''' interruption in dtprer, with durations summed over the whole year.
    ''' </summary>
    Private Sub VyplnTableTlac7(ByVal OsCislo As String, ByRef tableUzavROK As DataTable, ByRef tableUzavPrerusROK As DataTable, ByRef dtprer As DataTable)

        Dim doa As New DochZamOAx
        doa.Nastavenia = GlobalLib.Nastavenia
        doa.DBConn = GlobalLib.DBConnection

        Dim tablecelyRokSPrerus As New DataTable
        ' The Vytvor calls only create the table structures. The following Nacitaj calls fill
        ' them.
        doa.VytvorTableSumUzav(tableUzavROK)
        doa.VytvorTableSumUzavPrer(0, Me.ObdobieDo.Year, tablecelyRokSPrerus) ' Celý rok všetky prerušenia
        doa.VytvorTableSumUzavPrer(0, Me.ObdobieDo.Year, tableUzavPrerusROK) ' Celý rok prerušenia zo zoznamu
        doa.NacitajTableUzavSum(True, OsCislo, 0, Me.ObdobieDo.Year, tableUzavROK)
        ' Year interruption records go into a temporary table first. The loop below then sums them
        ' per code into tableUzavPrerusROK.
        doa.NacitajTableUzavPrerSum(True, OsCislo, 0, Me.ObdobieDo.Year, tablecelyRokSPrerus, dtprer)

        Dim celyRokRow As DataRow
        Dim targetRow As DataRow
        Dim targetRowNew As DataRow
        Dim KodPrerus As String = ""
        Dim CelyRokArr As DataRow()
        ' Output order is employees in mTableSumarUzav order, then interruptions in dtprer order.
        For Each rowZam As DataRow In mTableSumarUzav.Rows
            CelyRokArr = tablecelyRokSPrerus.Select("OsCislo='" & Replace(rowZam("OsCislo") & "", "'", "''") & "'")
            For Each targetRow In dtprer.Rows ' pre každé prerušenie
                ' Despite its name, KodPrerus here holds the running time total for one employee
                ' and one interruption.
                KodPrerus = ""
                targetRowNew = tableUzavPrerusROK.NewRow
                For Each celyRokRow In CelyRokArr 'Prejdi všetky záznamy
                    If celyRokRow("KodPrerus") = targetRow("KodPrerus") Then
                        ' Each matching year record is converted with ConvertCasUzavNormCas and
                        ' added to the total with TimeAdd.
                        KodPrerus = CalriTro.HMTime.TimeAdd(KodPrerus, CalriTro.HMTime.ConvertCasUzavNormCas(CStr(celyRokRow("DlzkaUzavPrer"))))
                    End If
                Next
                ' A row is added even when no year record matched. Its DlzkaUzavPrer then keeps
                ' the accumulator's starting value.
                targetRowNew("OsCislo") = rowZam("OsCislo")
                targetRowNew("KodPrerus") = targetRow("KodPrerus")
                targetRowNew("NazovPrerusX") = targetRow("NazovPrerus")
                targetRowNew("DlzkaUzavPrer") = KodPrerus
                tableUzavPrerusROK.Rows.Add(targetRowNew)
            Next
        Next

    End Sub


    ''' <summary>
    ''' Appends Novy to a comma-separated list, with no separator when the list is still empty. No
    ''' check is made for duplicates.
    ''' </summary>
    Private Function VytvorZoznamStlpcov(ByVal Novy As String, ByVal Povodny As String) As String
        If Povodny = "" Then
            VytvorZoznamStlpcov = Novy
        Else
            VytvorZoznamStlpcov = Povodny & "," & Novy
        End If
    End Function

    ''' <summary>
    ''' Returns the employee's full name and sets OrgUtvarZam to the employee's KodOrg. Callers that
    ''' pass a literal "" for OrgUtvarZam simply discard the org unit.
    ''' </summary>
    Private Function VratZamestnanca(ByVal OsCislo As String, ByRef OrgUtvarZam As String) As String
        Dim zam As New Zamestnanec
        NacitajZam(Nothing, OsCislo, zam)
        ' When zam comes back Nothing, the result is Nothing and OrgUtvarZam is left unchanged.
        If Not zam Is Nothing Then
            OrgUtvarZam = zam.KodOrg
            Return GlobalLib.CeleMenoZam(zam)
        Else
            zam = Nothing
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Lets an administrator edit the stored title of the selected template.
    ''' </summary>
    Private Sub cmdZmenanazvu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZmenanazvu.Click
        ' Only users whose PristPrava is "4" may rename a template.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            MsgBox("Zmeniť názov zostavy môže len používateľ s právom správcu aplikácie.", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim frm As New frmDochZamTlacNazov
        frm.IndexZostavy = lstSablony.SelectedIndex
        frm.Init(1)
        ' After OK the title is re-read from the same TLZuzavNadpis key, so the box shows what was
        ' stored.
        If frm.ShowDialog(Me) = DialogResult.OK Then
            txtNadpis.Text = ""
            Dim sNadpis As String = ""
            Dim cislo3zn As String = Strings.Right("00" & lstSablony.SelectedIndex, 3)
            GlobalLib.ReadDBParam("TLZuzavNadpis" & cislo3zn, sNadpis, False, False)
            txtNadpis.Text = sNadpis
        End If
    End Sub

    ''' <summary>
    ''' Filled in Init with the interruption definitions of ObdobieOd's month. It is Nothing until
    ''' Init has run.
    ''' </summary>
    Private memTPrerusenie As DataTable
    ''' <summary>
    ''' Maps an interruption code to its short name. It returns the code itself when the short name
    ''' is empty or when zero or several definitions match.
    ''' </summary>
    Private Function VratSkratkuPrerusenia(ByVal KodPrerus As String) As String
        Dim Hladaj As String = "KodPrerus='" & KodPrerus & "'"
        Dim arr As DataRow() = memTPrerusenie.Select(Hladaj)
        If arr.Length = 1 Then
            If arr(0)("SkratkaPrerus") & "" = "" Then
                Return KodPrerus
            Else
                Return arr(0)("SkratkaPrerus") & ""
            End If
        Else
            Return KodPrerus
        End If
    End Function

End Class
