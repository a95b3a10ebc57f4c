' Shows one employee's overtime history for a closing period and lets the user split the month's
' overtime between payout and carry-over, then writes the split to that month's closing record.
' The caller fills the public fields and calls Init. Init loads the history grid and the closing
' row for the employee, year and month, fills the edit fields from that row, and applies status
' and access-right locks. Editing the previous-month payout runs VypocitajMaxPreplatPredchMesiac
' and then VypocitajZvysok, which clamp the payout and recompute the current-month remainder in
' eNadcasX. cmdPotvrd_Click checks the split against that remainder and saves it inside a database
' transaction tracked by mTransNumber, and closing the form rolls back any transaction still open.
' Option Compare Text makes the string comparisons here case-insensitive, including the
' access-right codes.
Option Compare Text

Imports System.ComponentModel
Imports CalriTro

''' <summary>
''' Init reads all the public fields, so they must be set before Init is called. Init returning
''' False means the form has no usable data or the user lacks access.
''' </summary>
Public Class frmDochZamNadcasNVrozs
    Inherits System.Windows.Forms.Form

    '#######################################################################
    '#######################################################################
    REM Public properties pouzivane na volanie tejto formulari !!!

    Public OsCislo As String 'Osobne cislo pracovnika
    ''' <summary>
    ''' Only the Year and Month parts are used, both in the closing-row filter and in the record
    ''' saved by cmdPotvrd_Click.
    ''' </summary>
    Public ZaciatokObd As Date 'zaciatok obdobia, za ktore sa spravuje uzavierka
    ''' <summary>
    ''' These are time strings that are parsed through HMTime wherever they are used.
    ''' cmdPotvrd_Click stores NadcasCelkovy as NadcasUzav and NadcasAktMesiac as Pol7Uzav; the
    ''' other two are only displayed and used in calculations.
    ''' </summary>
    Public NadcasCelkovy, NadcasMinMesiac, CerpanieNV, NadcasAktMesiac As String 'Nadcas, ktory je mozne previest
    'CerpanieNV - cerpanie nahradneho volna v mesiacoch predchadzajucich mesiacu, za ktory je spravovana uzavierka

    '#######################################################################
    '#######################################################################


    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection 'Connection object
    ''' <summary>
    ''' Loaded in Init with a filter for a single employee, year and month, and reloaded with the
    ''' same filter in cmdPotvrd_Click before saving.
    ''' </summary>
    Private mCisM As UzavOp 'kontajner na Uzavierky
    Private mTableM As DataTable 'kontajner na datove tabulky
    ''' <summary>
    ''' Not read by any shown member.
    ''' </summary>
    Private mAktualneUdaje As Boolean 'identifikator, ci sa momentalne vypisuju udaje
    Private mPaintPrvyKrat As Boolean = True 'Prvykrat prehodi fokus na grid
    ''' <summary>
    ''' Passed together with mSearchValue to CGlobalFrm.NastavGridNaRiadok when the grid loads, to
    ''' position the grid on a row.
    ''' </summary>
    Private mColSearchName As String 'pismeno stlacene v grid-u
    Private mSearchValue As String 'Hodnota vyhladavaneho kodu - pocas vkladania
    ''' <summary>
    ''' -1 means no transaction is open. FrmTransBegin sets the number, and commit or rollback
    ''' resets it to -1.
    ''' </summary>
    Private mTransNumber As Integer = -1 'identifikator cislo transakcie
    Private mSavePoint As String = "frmDochZamNadcasNV" 'Nazov bodu rozpracovanej transakcie
    Private mExistujeSavePoint As Boolean 'identifikuje ci sa pocas transakcie naskytol SavePoint
    ''' <summary>
    ''' Passed as the last argument to HistoriaUzavZostatkyNadcas in Init and in
    ''' cmdUpravitZostatok_Click, and handed to the grid's Init as its data.
    ''' </summary>
    Private mTableShowHistory As DataTable 'obsahuje data z historie
    'TableShowHistory: obsahuje 2 riadky. V prvom sumacne udaje. V druhom udaje z posledneho mesiaca

    Private mInit As Boolean = True 'True representuje, ze napr form_Load odchytava formulara po prvykrat

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Loads the data, fills the controls and applies access rights. The optional arguments are
    ''' kept only when ColSearchName is non-empty, so a call without them leaves any earlier search
    ''' values in place.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim ColumnStyles As Collection

        'preklad textov formularu
        Main.Global.JazykovaVerzia(Me)
        ' Cleared only on the final successful return. Every early Return leaves it True.
        mInit = True

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' There are two separate checks: a missing connection object, and a connection that exists
        ' but is closed. Each shows message 110 and fails before anything is loaded.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        If dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        'vyhodnotenie aktualnych dat za uzavierku
        Application.DoEvents()
        ' The wait cursor stays on until netBrowseDetail1_Load, or an error path, resets it to the
        ' default.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                ' This history reader is a separate UzavOp from mCisM. It is created with True and
                ' used only to fill mTableShowHistory.
                Dim vCisHist As New UzavOp(True)
                vCisHist.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                'History bez zohladnenia noveho mesiaca
                vCisHist.HistoriaUzavZostatkyNadcas(False, OsCislo, ZaciatokObd, Main.GlobalLib.Nastavenia.PrerusNV, False, False, mTableShowHistory)

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            'Nastavi GRID
            NastavGrid(ColumnStyles)

            'prihlasenie objektov uzavierky
            netBrowseDetail1.EnableMultiSelection = True
            ' Multi-selection has to be enabled before the grid's Init. The grid opens in display
            ' mode, using the columns built by NastavGrid.
            netBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modZobraz, mTableShowHistory, ColumnStyles)

            'nastavenie datumoveho kontajneru
            eObdobie.Text = Strings.Right(" " & ZaciatokObd.Month, 2) & " / " & ZaciatokObd.Year
            mCisM = New UzavOp(False)
            mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            mCisM.Nastavenia = Main.GlobalLib.Nastavenia

            ' Apostrophes in OsCislo are doubled so the value stays inside its SQL string literal.
            ' Year and month are numbers and are inserted as they are.
            mCisM.WhereString = "RokUzav=" & ZaciatokObd.Year & " AND MesiacUzav=" & ZaciatokObd.Month & " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
            mCisM.LoadData()

            'Prenesie sa cely nadcas prednasledujuceho mesiaca
            eNadcasMinMesiac.Text = Trim(NadcasMinMesiac)

            ' When there is no positive previous-month overtime, both controls for paying out
            ' previous-month overtime are disabled.
            If HMTime.StringToSek(eNadcasMinMesiac.Text) <= 0 Then
                cmdVsetkoPreplatPredch.Enabled = False
                eNadcasPreplatPredch.Enabled = False
            End If
            'Prenesie sa cely nadcas prednasledujuceho mesiaca

            lblNadcasTentoMes.Text = NadcasAktMesiac

            'Informativny zostatok nadcasu po precerpani nahradneho volna z akt. mesiaca
            eNadcasMinMesiacBezNV.Text = HMTime.TimeDiff(Trim(NadcasMinMesiac), Trim(CerpanieNV))
            ' HMTime.TimeDiff returns a text value. A leading minus means the leave drawn exceeds
            ' the previous-month overtime, and the field turns red.
            If Mid(eNadcasMinMesiacBezNV.Text, 1, 1) = "-" Then
                eNadcasMinMesiacBezNV.ForeColor = System.Drawing.Color.Red
            End If

            eCerpanieNV.Text = Trim(CerpanieNV)

            ' The edit fields are filled only when exactly one closing row exists. With zero or
            ' several rows they keep their designer defaults.
            If mCisM.cisDataTable.Rows.Count = 1 Then
                Dim vCis As New Uzav
                ' CreateCisObj maps the data row to a Uzav so its fields can be read by name.
                vCis = CType(mCisM.CreateCisObj(mCisM.cisDataTable.Rows(0)), Uzav)
                eNadcasPreplatTentoMesiac.TimeValue = vCis.Pol8Uzav
                ' NadcasPreplatUzav holds the total payout and Pol8Uzav holds the current-month
                ' part, matching how cmdPotvrd_Click saves them. Their difference is the
                ' previous-month part. A total of 300 with Pol8 at 120 puts 180 into
                ' eNadcasPreplatPredch; a difference of zero or less leaves the field unchanged.
                Dim NadcasPreplatAkt As Integer = HMTime.StringToSek(vCis.NadcasPreplatUzav)
                Dim NadcasPreplatAktMes As Integer = HMTime.StringToSek(vCis.Pol8Uzav)
                If (NadcasPreplatAkt - NadcasPreplatAktMes) > 0 Then
                    eNadcasPreplatPredch.TimeValue = HMTime.SekToString(NadcasPreplatAkt - NadcasPreplatAktMes)
                End If
                Dim blVysledokFunkcie As Boolean
                ' VratZapCasUzav returns the stored carry-over value and reports its sign through
                ' the ByRef flag. The flag becomes the sign control's KladnaHodnota, which
                ' cmdPotvrd_Click reads when saving.
                eNadcasPrenosTentoMesiac.TimeValue = HMTime.VratZapCasUzav(vCis.NadcasPrenosUzav, blVysledokFunkcie)
                PMNadcasPrenosTentoMesiac.KladnaHodnota = blVysledokFunkcie
                'Kontrola stavu platnosti uzavierky. Ak je by6 potvrdena (2) alebo vyexportovana (5), uzavierka a nadcas su uz needitovatelne
                If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                    ' True here means the closing is confirmed (2) or exported
                    ' (5), and editing is switched off.
                    Dim NeeditovatelnyStav As Boolean = False
                    lblStav.Visible = True
                    lblStavL.Visible = True
                    lblStavText.Visible = True 'Navratove hodnoty su:0-uz je precerpany nadcas, 1-vytvorena uzavierka,2-uzavierka potvrdena, 5-uzavierka je uz vyexportovana
                    lblStav.Text = vCis.PriznOpravaUzav

                    Select Case vCis.PriznOpravaUzav
                        Case "0" 'NADCAS je precerpany
                            lblStavText.Text = "Nadčas"
                            lblStav.BackColor = System.Drawing.Color.Pink
                            lblStavText.BackColor = System.Drawing.Color.Pink
                        Case "1" 'Prvotna stav vytvorenia uzavierky
                            lblStavText.Text = "Vytvorená"
                            lblStav.BackColor = System.Drawing.Color.Yellow
                            lblStavText.BackColor = System.Drawing.Color.Yellow
                        Case "2" 'Potvrdenie uzavierky
                            NeeditovatelnyStav = True
                            lblStavText.Text = "Potvrdená pre export"
                            lblStav.BackColor = System.Drawing.Color.LightGreen
                            lblStavText.BackColor = System.Drawing.Color.LightGreen
                        Case "5" 'Export uzavierky
                            NeeditovatelnyStav = True
                            lblStavText.Text = "Vykonaný export"
                            lblStav.BackColor = System.Drawing.Color.LightBlue
                            lblStavText.BackColor = System.Drawing.Color.LightBlue
                    End Select

                    ' Only statuses 2 and 5 lock the form. Statuses 0, 1 and any other value leave
                    ' editing on.
                    If NeeditovatelnyStav Then
                        GroupBox1.Enabled = False
                        GroupBox2.Enabled = False
                        cmdPotvrd.Enabled = False
                    End If
                End If
            End If

            ' Runs after every field is filled, so eNadcasX and the enabled state of the
            ' current-month controls reflect the loaded closing.
            VypocitajZvysok()
        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        ' Rights "0" and "1" return False even though the controls are already filled. Right "Z"
        ' returns True only when the logged-in employee is this OsCislo, and skips the final step.
        ' Right "4" and any other code continue to the end.
        Dim blRobotnik As Boolean = False
        'Nastavenie prav uzivatela
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
            Return False
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            'Pristup k vlastnym objektom
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo = OsCislo Then
                Return True
            End If
            Return False
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            blRobotnik = True
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
            Return False
        Else
            blRobotnik = True
        End If

        If blRobotnik = False Then
            cmdPotvrd.Enabled = False
            cmdVsetkoPreniest.Enabled = False
            cmdVsetkoPreplatit.Enabled = False
            eNadcasPrenosTentoMesiac.EnableEdit = False
            eNadcasPreplatTentoMesiac.EnableEdit = False
            PMNadcasPrenosTentoMesiac.Enabled = False
        End If

        mInit = False
        Return True
    End Function

#Region "Zobrazenie udajov"

    ''' <summary>
    ''' The order matters: the payout is clamped first, so the remainder is computed from the
    ''' clamped value.
    ''' </summary>
    Private Sub eNadcasPreplatPredch_OnTextBoxChanged() Handles eNadcasPreplatPredch.OnTextBoxChanged
        Me.VypocitajMaxPreplatPredchMesiac()
        Me.VypocitajZvysok()
    End Sub

    ''' <summary>
    ''' Caps the previous-month payout at NadcasMinMesiac minus NadcasAktMesiacSek.
    ''' NadcasAktMesiacSek takes the leave drawn only when the current month's overtime parses to
    ''' zero, and is zero otherwise. Example: previous month 600, current month zero, leave 200
    ''' gives a cap of 400, so an entered 500 is reset to 400.
    ''' </summary>
    Private Sub VypocitajMaxPreplatPredchMesiac()
        Dim NadcasMinMesiac As Integer = HMTime.StringToSek(eNadcasMinMesiac.Text)
        Dim NadcasPreplatPredch As Integer = HMTime.StringToSek(eNadcasPreplatPredch.TimeValue)
        Dim CerpanieNVAkt, NadcasCerpanie As Integer
        CerpanieNVAkt = HMTime.StringToSek(eCerpanieNV.Text)
        NadcasCerpanie = HMTime.StringToSek(NadcasCelkovy)

        Dim NadcasAktMesiacSek As Integer
        If HMTime.StringToSek(NadcasAktMesiac) = 0 Then
            NadcasAktMesiacSek = CerpanieNVAkt
        End If

        If NadcasPreplatPredch > (NadcasMinMesiac - NadcasAktMesiacSek) Then
            eNadcasPreplatPredch.TimeValue = HMTime.SekToString(NadcasMinMesiac - NadcasAktMesiacSek)
        End If
    End Sub

    ''' <summary>
    ''' Computes the current-month overtime left to split and shows it in eNadcasX. It then enables
    ''' the current-month controls according to that remainder.
    ''' </summary>
    Private Sub VypocitajZvysok()
        Dim NadcasMinMesiac As Integer = HMTime.StringToSek(eNadcasMinMesiac.Text)
        Dim NadcasPreplatPredch As Integer = 0
        NadcasPreplatPredch = HMTime.StringToSek(eNadcasPreplatPredch.TimeValue)
        ' The part of previous-month overtime that is not paid out, with a floor of zero. For
        ' example, 600 minus a payout of 200 gives 400.
        Dim NadcasPrenosPred As Integer = NadcasMinMesiac - NadcasPreplatPredch
        If NadcasPrenosPred < 0 Then
            NadcasPrenosPred = 0
        End If

        Dim CerpanieNVAkt, NadcasCerpanie As Integer
        CerpanieNVAkt = HMTime.StringToSek(eCerpanieNV.Text)
        NadcasCerpanie = HMTime.StringToSek(NadcasCelkovy)
        Dim NadcasAktMesiacSek As Integer
        NadcasAktMesiacSek = HMTime.StringToSek(NadcasAktMesiac)

        ' When the current month's overtime parses to zero, every current-month split control is
        ' cleared and disabled.
        If NadcasAktMesiacSek <> 0 Then
            If CerpanieNVAkt = 0 Then
                eNadcasX.Text = NadcasAktMesiac 'Odpracovany nadcas v aktualnom mesiaci
            Else 'Cerpanie nahradneho volna v danom mesiaci nastalo
                ' Only leave exceeding the carried-over previous overtime reduces this month's
                ' overtime. Example: current 300, leave 250, carried 100 gives 300 - (250 - 100) =
                ' 150.
                If CerpanieNVAkt > NadcasPrenosPred Then
                    If NadcasAktMesiacSek > 0 Then 'V aktualnom mesiaci odpracoval nadcas
                        eNadcasX.Text = HMTime.SekToString(NadcasAktMesiacSek - (CerpanieNVAkt - NadcasPrenosPred))
                    Else
                        eNadcasX.Text = NadcasAktMesiac
                    End If
                Else
                    eNadcasX.Text = NadcasAktMesiac
                End If
            End If

            ' A positive remainder allows both payout and carry-over. A zero or negative remainder
            ' allows only carry-over and shows the sign control, so a negative amount can be
            ' carried.
            If HMTime.StringToSek(eNadcasX.Text) > 0 Then
                eNadcasPreplatTentoMesiac.Enabled = True
                eNadcasPrenosTentoMesiac.Enabled = True
                cmdVsetkoPreplatit.Enabled = True
                cmdVsetkoPreniest.Enabled = True
            Else
                eNadcasPrenosTentoMesiac.Enabled = True
                cmdVsetkoPreniest.Enabled = True
                PMNadcasPrenosTentoMesiac.Visible = True
            End If

        Else
            eNadcasPreplatTentoMesiac.Enabled = False
            eNadcasPreplatTentoMesiac.TimeValue = ""
            eNadcasPrenosTentoMesiac.Enabled = False
            eNadcasPrenosTentoMesiac.TimeValue = ""
            eNadcasPrenosTentoMesiac.Enabled = False
            cmdVsetkoPreplatit.Enabled = False
            cmdVsetkoPreniest.Enabled = False
        End If

    End Sub

#End Region

#Region "Nastavenie controlov"

    ''' <summary>
    ''' Restores the default cursor set by Init and the form's Load handler, after sizing the last
    ''' column and moving to the searched row.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmDochZamNadcasNV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub

    ''' <summary>
    ''' Builds the grid's column styles into the ByRef collection used by netBrowseDetail1.Init. A
    ''' width of 0 hides a column while keeping it in the row data.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        'datovy styl stlpcov

        Dim col As New ControlLib.CDataGridAColumn
        ' Rok and mesiac are hidden, but cmdUpravitZostatok_Click reads both from the selected
        ' row.
        col.MappingName = "Rok"
        col.HeaderText = "rok"
        col.Width = 0
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "mesiac"
        col.HeaderText = "mesiac"
        col.Width = 0
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "obdobie"
        col.HeaderText = "Obdobie"
        col.Width = 60
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "FondUzav"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Fond", "")
        col.Width = 55
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "OdpracUzav"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Odprac.", "")
        col.Width = 55
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "RozdielUzav"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("+/-", "")
        ' Signed time columns get both formatters, so their values are displayed through HMTime
        ' and can be coloured.
        col.DataColorFormatter = AddressOf FormatujNadcas
        col.DataFormatter = AddressOf FormatujNadcasString
        col.Width = 40
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NadcasAkt"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas akt. mes.", "")
        col.DataColorFormatter = AddressOf FormatujNadcas
        col.DataFormatter = AddressOf FormatujNadcasString
        col.Width = 100
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NadcasUzav"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas celkom", "")
        col.DataColorFormatter = AddressOf FormatujNadcas
        col.DataFormatter = AddressOf FormatujNadcasString
        col.Width = 90
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NadcasPreplatUzav"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Preplatiť", "")
        col.Width = 60
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NadcasPrenosUzav"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prenos", "")
        col.DataColorFormatter = AddressOf FormatujNadcas
        col.DataFormatter = AddressOf FormatujNadcasString
        col.Width = 60
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "CerpanieNV"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čerpanie NV", "")
        ' The leave-drawn column is shown only when the PrerusNV setting is non-empty.
        If Main.GlobalLib.Nastavenia.PrerusNV <> "" Then
            col.Width = 80
        Else
            col.Width = 0
        End If
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "ZostatokNadcas"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zostatok nadčasu", "")
        col.DataColorFormatter = AddressOf FormatujNadcas
        col.DataFormatter = AddressOf FormatujNadcasString
        col.Width = 100
        col.NullText = ""
        colstyles.Add(col)

    End Sub

    ''' <summary>
    ''' Grid colour callback. When VratZapCasUzavBrowse reports False for the cell value, it
    ''' switches the text brush to gBrushBezKalendara. Appending "" turns a DBNull cell into an
    ''' empty string before CStr.
    ''' </summary>
    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim blVysledokFunkcie As Boolean = False
        HMTime.VratZapCasUzavBrowse(CStr(o & ""), blVysledokFunkcie)
        If blVysledokFunkcie = False Then
            BrushF = Main.GlobalLib.gBrushBezKalendara
        End If
    End Function

    ''' <summary>
    ''' Grid text callback. DBNull cells show as empty; any other value is shown in the form
    ''' VratZapCasUzavBrowse returns.
    ''' </summary>
    Private Function FormatujNadcasString(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot System.DBNull.Value Then
            Dim blVysledokFunkcie As Boolean = False
            Return HMTime.VratZapCasUzavBrowse(CStr(o), blVysledokFunkcie)
        Else
            Return ""
        End If
    End Function

    Private Sub frmDochZamNadcasNV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form only when the grid is not in edit mode. F1 opens the help
            ' topic.
            If netBrowseDetail1.EnableEdit = False Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub frmDochZamNadcasNV_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' While the grid is in edit mode, message 102 is shown, and a No answer cancels the close.
        If netBrowseDetail1.EnableEdit Then
            'A paralelne sa prevadza niektora z transakcii, v takom pripade opytat sa
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Rolls back a transaction left open by an interrupted save. When mTransNumber is already
        ' -1 this does nothing.
        FrmTransRollBack()

        'vyhodenie kontajnerov
        mCisM = Nothing
    End Sub

    Private Sub frmDochZamNadcasNV_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Moves focus to the grid on the first paint only, because the flag is cleared
        ' immediately.
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If

    End Sub

#End Region

#Region "Prevadzkove transakcie"

    ''' <summary>
    ''' The Finally block always rebinds the grid and restores the cursor, even when resizing
    ''' throws.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        netBrowseDetail1.SuspendBinding()  'Odviazanie sa od Tabulky
        Try
            'naplnanie datového gridu 
            netBrowseDetail1.SetLastColWidth()

            Return True

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            Return False
        Finally
            netBrowseDetail1.ResumeBinding() 'Zviazanie sa s Tabulkou
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function

    'Chybové hlášenie pri vytvarani objektu
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            ' CisOp is typed as Object, so CreateCisObj is called late-bound at run time.
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The number returned by TransBegin is the only handle FrmTransCommit and FrmTransRollBack
    ''' use.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' Commit and rollback act only for a transaction number above -1. Both reset the number to
        ' -1 so a later rollback does nothing.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Wraps dbConn.LockRecord. A failure shows the error and returns False instead of throwing.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

    'zobrazenie pomocnika
    Private Sub ZobrazPomoc()
        ' Opens the form's topic in the application help file at Main.Global.AppHelpPath.
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamNadcasNV.htm")
    End Sub

#End Region

#Region "Pomocne"

    Private Sub cmdVsetkoPreplatit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreplatit.Click
        ' Only a positive remainder can be paid out. It moves entirely to payout, and the
        ' carry-over is cleared.
        If HMTime.StringToSek(eNadcasX.Text) > 0 Then
            eNadcasPreplatTentoMesiac.TimeValue = eNadcasX.Text
            eNadcasPrenosTentoMesiac.TimeValue = ""
        End If
    End Sub

    Private Sub cmdVsetkoPreniest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreniest.Click
        ' Any non-zero remainder, including a negative one, moves entirely to carry-over, and the
        ' payout is cleared. VratZapCasUzav supplies the sign for the sign control.
        If HMTime.StringToSek(eNadcasX.Text) <> 0 Then
            eNadcasPreplatTentoMesiac.TimeValue = ""
            Dim blVysledokFunkcie As Boolean
            eNadcasPrenosTentoMesiac.TimeValue = HMTime.VratZapCasUzav(eNadcasX.Text, blVysledokFunkcie)
            PMNadcasPrenosTentoMesiac.KladnaHodnota = blVysledokFunkcie
        End If
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        ' Nothing happens unless CGlobalFrm.PristupPravaVlozenieOprava allows inserting or editing
        ' for this employee.
        If CGlobalFrm.PristupPravaVlozenieOprava(OsCislo, False) Then

            'PrenosCasNadcas >0 kladna hodnota; <0 zaporna hodnota
            Dim PrenosCasNadcas, NadcasPrekazSpolu As Integer
            Dim CasNadcas As Integer
            CasNadcas = HMTime.StringToSek(eNadcasX.Text)

            PrenosCasNadcas = HMTime.StringToSek(eNadcasPrenosTentoMesiac.TimeValue)
            If PMNadcasPrenosTentoMesiac.KladnaHodnota = False Then
                ' The carry-over field holds only a magnitude. The sign control decides whether it
                ' counts as negative.
                PrenosCasNadcas = PrenosCasNadcas * (-1)
            End If
            NadcasPrekazSpolu = HMTime.StringToSek(eNadcasPreplatTentoMesiac.TimeValue)

            'Test kontrolu, ze ziadny typ prekazania nadcasu neprevysuje maximu vrati sa prec chybova hlaska
            If CasNadcas >= 0 Then
                ' For a non-negative remainder, payout plus carry-over may not exceed it. With a
                ' remainder of 300, a payout of 200 and a carry-over of 150 give 350, so saving is
                ' blocked.
                If (NadcasPrekazSpolu + PrenosCasNadcas > CasNadcas) Then
                    MsgBox("Súčet nadčasu na prenos a preplatenie z aktuálneho mesiaca je vyšší ako maximálny nadčas.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Else
                ' For a negative remainder, the user is only warned. With a remainder of -100, a
                ' carry-over of -150 and no payout, -150 < -100 asks whether to save anyway.
                If (NadcasPrekazSpolu + PrenosCasNadcas < CasNadcas) Then
                    If MsgBox("Súčet nadčasu na prenos a preplatenie z aktuálneho mesiaca je vyšší ako maximálny nadčas. " & _
                              "Chcete napriek tomu uložiť?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If
            'Test kontrolu, ze ziadny typ prekazania nadcasu neprevysuje maximu vrati sa prec chybova hlaska

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'Potvrdenie - spustenie transakcie
            If Not FrmTransBegin() Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If

            'Vytovorenie objektov
            Dim OCis As New Uzav
            OCis.OsCislo = OsCislo
            OCis.RokUzav = ZaciatokObd.Year
            OCis.MesiacUzav = ZaciatokObd.Month
            OCis.UzavOC = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
            OCis.UzavMeno = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
            OCis.UzavDat = DateTime.Now

            'Ak uzavierka za obdobie este neexistuje, vytvori sa
            mCisM.cisDataTable.Clear()
            mCisM.WhereString = "RokUzav=" & ZaciatokObd.Year & " AND MesiacUzav=" & ZaciatokObd.Month & " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
            mCisM.LoadData()
            If mCisM.cisDataTable.Rows.Count = 0 Then
                OCis.PriznOpravaUzav = "0"
                mCisM.InsertRecord(OCis)
            End If

            'Formatovany nadcas celkovy
            OCis.NadcasUzav = HMTime.ConvertNormCasCasUzav(NadcasCelkovy)

            'Prevedenie nadcasu do preplatenia
            OCis.NadcasPreplatUzav = Trim(HMTime.TimeAdd(eNadcasPreplatTentoMesiac.TimeValue, eNadcasPreplatPredch.TimeValue))
            ' A zero time is saved as an empty string. The carry-over below is treated the same
            ' way.
            If OCis.NadcasPreplatUzav = "00:00" Then
                OCis.NadcasPreplatUzav = ""
            End If

            'Prevedenie nadcasu do prenosu do dalsieho obdobia
            OCis.NadcasPrenosUzav = HMTime.VratKladZapCasUzav(eNadcasPrenosTentoMesiac.TimeValueText, PMNadcasPrenosTentoMesiac.KladnaHodnota)
            If OCis.NadcasPrenosUzav = "00:00" Then
                OCis.NadcasPrenosUzav = ""
            End If

            OCis.Pol6Uzav = OCis.NadcasPrenosUzav

            'Nadcas tohto mesiaca - pouzite ako pomocne pole
            OCis.Pol7Uzav = HMTime.ConvertNormCasCasUzav(NadcasAktMesiac)

            'preplateny nadcas z akt. mesiaca
            OCis.Pol8Uzav = eNadcasPreplatTentoMesiac.TimeValueText

            Dim blChybaUpdate As Boolean = False
            'Update tabulky cis Obd
            Try
                mCisM.UpdateRecordNadcasRozs(OCis)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                blChybaUpdate = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
                blChybaUpdate = True
            End Try

            ' An update error rolls back the transaction. A commit failure has already been
            ' reported by FrmTransCommit, so the handler just leaves.
            If blChybaUpdate Then
                'Prerušenie transakcie
                FrmTransRollBack()
                OCis = Nothing
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            Else
                'Potvrdenie transakcie
                If Not FrmTransCommit() Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                End If
            End If

            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Setting DialogResult closes the modal form and reports success to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        ' Closing with Cancel runs the Closing handler, which rolls back any open transaction.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdVsetkoPreplatPredch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreplatPredch.Click
        If HMTime.StringToSek(eNadcasMinMesiac.Text) > 0 Then
            ' Fills the previous-month payout with the whole previous-month overtime when that
            ' overtime is positive.
            eNadcasPreplatPredch.TimeValue = eNadcasMinMesiac.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens the balance-correction form for the selected history row, then reloads the history
    ''' into mTableShowHistory.
    ''' </summary>
    Private Sub cmdUpravitZostatok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpravitZostatok.Click
        'Vytiahnutie 1) osobneho cisla, 2) roka, 3) mesiaca, 4) aktuálny zostatok nadcasu
        Dim vOsCislo As String
        ' Appending "" turns a DBNull OsCislo or balance into an empty string. Rok and Mesiac go
        ' through CInt, so those cells must hold numbers.
        vOsCislo = CStr(netBrowseDetail1.CurrentObject.row.item("OsCislo") & "")
        Dim RokUzav, MesiacUzav As Integer
        RokUzav = CInt(netBrowseDetail1.CurrentObject.row.item("Rok"))
        MesiacUzav = CInt(netBrowseDetail1.CurrentObject.row.item("Mesiac"))
        Dim PovZostatok As String
        PovZostatok = CStr(netBrowseDetail1.CurrentObject.row.item("ZostatokNadcas") & "")

        Dim frmDNRoz3opr As New frmDochZamNadcasNVrozs3opr
        frmDNRoz3opr.OsCislo = vOsCislo
        frmDNRoz3opr.RokUzav = RokUzav
        frmDNRoz3opr.MesiacUzav = MesiacUzav
        frmDNRoz3opr.PovZostatok = PovZostatok

        ' The correction form is shown only when its Init succeeds. The history is reloaded only
        ' after that form closes.
        If frmDNRoz3opr.Init = True Then
            frmDNRoz3opr.ShowDialog(Me)

            'Nacitanie novych udajov - tymto sa nacita zoznam aj riadok, ktory treba editovat
            Try
                Dim vCisHist As New UzavOp(True)
                vCisHist.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                'History bez zohladnenia noveho mesiaca
                vCisHist.HistoriaUzavZostatkyNadcas(False, OsCislo, ZaciatokObd, Main.GlobalLib.Nastavenia.PrerusNV, False, False, mTableShowHistory)

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdUprClick"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End Try
        End If

        ' The history is reloaded with this form's OsCislo and ZaciatokObd, not with the values
        ' taken from the selected row.
        frmDNRoz3opr = Nothing

    End Sub

#End Region

End Class
