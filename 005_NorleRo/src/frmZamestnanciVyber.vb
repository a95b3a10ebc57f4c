' Shows a dialog for picking one employee from a grid. Init creates the grid's in-memory table and
' column styles, then NacitajZamestnancov fills it through ZamestnanecOp using a WHERE clause
' built from access rights, today's active/displayed condition, an optional surname first letter
' and an optional org unit. The letter panel and the org-unit field reload the list inside
' SuspendBinding/ResumeBinding and then clear the search box. Confirming copies the selected row's
' OsCislo into the public field. Option Compare Text makes the string comparisons in this file
' case-insensitive.
Option Compare Text

Imports CalriTro

Public Class frmZamestnanciVyber

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    '********************************  Atributy  *********************************
    '
    Private ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Rows shaped for the grid. The columns are created once, and each reload clears and refills
    ''' the same object, so the grid stays bound to it.
    ''' </summary>
    Private TableZoznamZam As DataTable
    Private mPaint1x As Boolean = False
    ''' <summary>
    ''' Letter chosen on the letter panel. An empty value means no surname-prefix filter.
    ''' </summary>
    Private mPrvePismeno As String = ""
    ''' <summary>
    ''' Result of the dialog, set only when confirm finds a selected row.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Gate for NacitajZamestnancov. Loading does nothing until Init sets it, so events raised
    ''' earlier do not query the database.
    ''' </summary>
    Private mZobrazZam As Boolean = False

    ''' <summary>
    ''' Always returns True. The order matters: the table must exist before loading, and the column
    ''' styles before the grid's Init.
    ''' </summary>
    Public Function Init() As Boolean
        Dim coldetstyles As Collection

        'Preklad FORM-y podla zvoleneho jazyka
        Main.Global.JazykovaVerzia(Me)
        ' Repeated Init calls reuse the existing table instead of rebinding a new one.
        If TableZoznamZam Is Nothing Then
            TableZoznamZam = New DataTable
            TableZoznamZam.Columns.Add("OsCislo", GetType(String))
            TableZoznamZam.Columns.Add("PriezMeno", GetType(String))
            TableZoznamZam.Columns.Add("Priezvisko", GetType(String))
            TableZoznamZam.Columns.Add("KodOrg", GetType(String))
            TableZoznamZam.Columns.Add("KodSkup", GetType(String))
        End If
        PanelPismena1.Init(False, Main.GlobalLib.PrelozTextSlovnik("Všetci", ""), Main.GlobalLib.PrelozTextSlovnik("Len podriadení", ""))
        ' Must come before NacitajZamestnancov, otherwise the first load is skipped.
        mZobrazZam = True
        NacitajZamestnancov()
        ' coldetstyles is created and filled through the ByRef parameter.
        NastavGridZam(coldetstyles)

        ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
        GridZoznamZam.Init(ModFormulara, TableZoznamZam, coldetstyles)
        ' Starts with the cursor on the logged-in employee's row.
        GridZoznamZam.IncHladanie(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "OsCislo")

        Return True
    End Function

    Private Sub NacitajZamestnancov()
        Dim vyb As String
        Dim zamestnancOp As CalriTro.ZamestnanecOp

        If mZobrazZam = True Then

            ' Surname of the current row, remembered so the selection can be restored after the
            ' reload. If reading it fails, it stays empty and nothing is restored.
            vyb = ""
            'Ak existuje nejaky vyber najst index aktualneho
            Try
                'Definuj aktualny vyber
                If Not GridZoznamZam.CurrentObject Is Nothing Then
                    vyb = GridZoznamZam.CurrentObject.Row.Item("Priezvisko") & ""
                End If
            Catch e As Exception
            End Try

            lblInfoZam.Visible = True
            lblInfoZam.Refresh()
            ' Clear keeps the same table instance, so the grid binding survives.
            If Not TableZoznamZam Is Nothing Then TableZoznamZam.Clear()
            GridZoznamZam.Refresh()

            zamestnancOp = New CalriTro.ZamestnanecOp
            zamestnancOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

            Dim where As String

            where = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")

            If mPrvePismeno <> "" Then
                If where <> "" Then
                    where = where & " AND "
                End If
                ' Example: with access clause A and a chosen letter L, the clause becomes "A AND
                ' LOWER(Priezvisko) LIKE '<L converted by the helper>%'".
                where = where & "LOWER(Priezvisko) LIKE '" & _
                                CalriTro.CGlobalLibrary.VyhBezDiakritiky1Pismeno(mPrvePismeno) & "%'"
            End If

            Dim WhereZobrazAktivny As String = _
                Main.GlobalLib.WhereAktivnyAZobrazovanyZam(Today, Today, "dsZamestnanec")
            ' The active/displayed condition for today is appended on every load, so the query is
            ' never left without a WHERE clause.
            If where <> "" Then where = where & " AND "
            where = where & WhereZobrazAktivny

            If eKodOrg.tbText <> "" Then
                If where <> "" Then
                    where = where & " AND "
                End If
                ' Single quotes are doubled, so O'K becomes KodOrg = 'O''K'.
                where = where & "KodOrg = '" & Replace(eKodOrg.tbText, "'", "''") & "'"
            End If

            zamestnancOp.WhereString = where
            zamestnancOp.OrderString = "Priezvisko ASC, Meno ASC"
            zamestnancOp.LoadData()

            For Each row As DataRow In zamestnancOp.cisDataTable.Rows
                Dim rowZam As DataRow = TableZoznamZam.NewRow()
                rowZam("OsCislo") = row("OsCislo")
                ' PriezMeno holds the display name built by CeleMenoZam. Priezvisko is copied
                ' separately so the search can match on it.
                rowZam("PriezMeno") = Main.GlobalLib.CeleMenoZam(row)
                rowZam("Priezvisko") = row("Priezvisko")
                rowZam("KodOrg") = row("KodOrg")
                rowZam("KodSkup") = row("KodSkup")
                TableZoznamZam.Rows.Add(rowZam)
            Next

            zamestnancOp = Nothing
            lblInfoZam.Visible = False

            'Vyber opat nejaky zaznam
            'Skus najst vyber v tabulke podla definovaneho vyberu
            If vyb <> "" Then
                ' Falls back to the search box text if the old surname is no longer in the list.
                ' Callers clear eHladaj only after this reload, so the text is still present here.
                If GridZoznamZam.IncHladanie(vyb, "Priezvisko") = False Then
                    'Skus najst pomocou hodnoty zo vstupneho riadku
                    If eHladaj.Text <> "" Then
                        GridZoznamZam.IncHladanie(eHladaj.Text, "Priezvisko")
                    End If
                Else
                    'vyber sa nasiel, je uz definovany
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binding is suspended while the table is cleared and refilled, and the search text is cleared
    ''' afterwards.
    ''' </summary>
    Private Sub PanelPismena1_StlacenePismeno(ByVal znak As String) Handles PanelPismena1.StlacenePismeno

        GridZoznamZam.SuspendBinding()
        mPrvePismeno = znak
        NacitajZamestnancov()
        eHladaj.Clear()
        GridZoznamZam.ResumeBinding()
    End Sub

    Private Sub frmZamestnanciVyber_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Clearing pokracuj stops the confirm, and OsCislo keeps its previous value.
        If GridZoznamZam.CurrentObject Is Nothing Then pokracuj = False : Return
        OsCislo = GridZoznamZam.CurrentObject.row.item("OsCislo")
    End Sub

    Private Sub frmZamestnanciVyber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanciVyber.htm")
    End Sub

    ''' <summary>
    ''' Builds five column styles in the table's column order. PriezMeno gets a token width of 2
    ''' because OnFirstPaint auto-sizes column index 1. Priezvisko has width 0 to hide it; it stays
    ''' only for searching by surname.
    ''' </summary>
    Private Sub NastavGridZam(ByRef colstyles As Collection)

        colstyles = New Collection
        '1
        Dim colStyle As New ControlLib.CDataGridAColumn
        colStyle.MappingName = "OsCislo"
        colStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        colStyle.Width = 70
        colStyle.NullText = ""
        colstyles.Add(colStyle)

        '2
        colStyle = New ControlLib.CDataGridAColumn
        colStyle.MappingName = "PriezMeno"
        colStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
        colStyle.Width = 2
        colStyle.NullText = ""
        colstyles.Add(colStyle)

        '3
        colStyle = New ControlLib.CDataGridAColumn
        colStyle.MappingName = "Priezvisko"
        colStyle.HeaderText = ""
        colStyle.Width = 0
        colStyle.NullText = ""
        colstyles.Add(colStyle)

        '4
        colStyle = New ControlLib.CDataGridAColumn
        colStyle.MappingName = "KodOrg"
        colStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        colStyle.Width = 60
        colStyle.NullText = ""
        colstyles.Add(colStyle)

        '5
        colStyle = New ControlLib.CDataGridAColumn
        colStyle.MappingName = "KodSkup"
        colStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
        colStyle.Width = 60
        colStyle.NullText = ""
        colstyles.Add(colStyle)

    End Sub

    Private Sub GridZoznamZam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridZoznamZam.Load
        ' Repositions the grid on the logged-in employee once the grid has loaded.
        CGlobalFrm.NastavGridNaRiadok(GridZoznamZam, "OsCislo", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
    End Sub

    Private Sub GridZoznamZam_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles GridZoznamZam.OnRowDoubleClick
        ' A double-click confirms just like the confirm button.
        cmdPotvrd.PerformClick()
    End Sub

    Private Sub eHladaj_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        ' Incremental search matches the typed text against surnames on every keystroke.
        GridZoznamZam.IncHladanie(eHladaj.Text, "Priezvisko")
    End Sub
    Private Sub eHladaj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        ' Arrow keys and Enter hand focus to the grid so the user can move from typing to choosing
        ' a row.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Enter Then
            GridZoznamZam.GridFocus()
        End If

    End Sub


    ''' <summary>
    ''' Same reload sequence as the letter panel, without changing the letter filter.
    ''' </summary>
    Private Sub chkZobrazitVsetkych_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)


        GridZoznamZam.SuspendBinding()
        NacitajZamestnancov()
        eHladaj.Clear()
        GridZoznamZam.ResumeBinding()
    End Sub

    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating
        ' Skipped while the cancel button has focus, so leaving through cancel neither runs the
        ' org-unit lookup nor reloads the list.
        If Me.cmdZrus.Focused = False Then
            Dim hodnota As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
            CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", hodnota, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", False, False, False, Nothing, "", True, False, "", "")
            ' The validated value from the field is written back through the ByRef text before the
            ' list is reloaded with it as a filter.
            text = eKodOrg.tbText
            GridZoznamZam.SuspendBinding()
            NacitajZamestnancov()
            eHladaj.Clear()
            GridZoznamZam.ResumeBinding()
        End If
    End Sub

    Private Sub GridZoznamZam_OnFirstPaint() Handles GridZoznamZam.OnFirstPaint
        ' Index 1 is the PriezMeno column, so the name column takes the automatic width.
        GridZoznamZam.SetAutoColWidth(1, False)
    End Sub
End Class
