' Lets the user browse, pick, add, copy, edit and delete rows of the dsPrerusenie table through
' the netBrowseDetail1 browse/detail control, and shows or hides detail fields by the chosen type
' and arrival/departure direction. Init loads the rows through a PrerusenieOp and hands them, with
' the column styles, to the control. From then on the control's events drive the form: each
' OnBefore handler opens a transaction, OnPotvrdit commits it and OnZrusit rolls it back. An edit
' locks its row first, and each successful change reloads the table and repositions the grid.
' Option Compare Text makes string comparisons in the file case-insensitive, including the code
' lookup in PDInOut.
Option Compare Text

Imports CalriTro
Imports ControlLib

''' <summary>
''' Browse and detail form for interruption and surcharge codes (dsPrerusenie); frmPreruseniaA
''' keeps their monthly archive. Every insert,
''' update and delete runs inside a transaction on the shared connection, tracked in mTransNumber.
''' </summary>
Public Class frmPrerusenia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to netBrowseDetail1.Init to set the control's mode, so it has to be set before Init
    ''' is called.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Filled by OnVybrat with the Prerusenie built from the chosen row just before OnVybranyZaznam
    ''' is raised; in multi-selection it is replaced for each selected row.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Copied into mWhereString by Init, so changing it after Init has no effect on later loads or
    ''' reloads.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Copied to netBrowseDetail1.EnableMultiSelection in Init, which decides which branch OnVybrat
    ''' takes.
    ''' </summary>
    Public MultiVyber As Boolean = False

    ''' <summary>
    ''' Column index passed to SetAutoColWidth after the first paint and after every reload.
    ''' </summary>
    Private Const cAutoCol As Integer = 1

    ''' <summary>
    ''' Raised once per picked record; handlers must read VybranyObjekt while handling it, since a
    ''' following event may replace it.
    ''' </summary>
    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Shared application connection captured at construction; Init refuses to run when it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Data access object for dsPrerusenie, created in Init. Its cisDataTable backs the grid, and
    ''' it builds record objects from rows and performs insert, update, delete and reload. Closing
    ''' sets it to Nothing.
    ''' </summary>
    Private mCisM As PrerusenieOp
    ''' <summary>
    ''' The table loaded in Init, bound to the grid and used by both exports.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String
    ''' <summary>
    ''' When non-empty, MyCisAndControlRefresh joins it to mWhereString with AND.
    ''' </summary>
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' True until the first Paint event, which moves focus to the grid once.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Column and value stored by Init and used when the control loads to place the grid on a
    ''' matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' Number returned by dbConn.TransBegin. -1 means the form has no transaction open, and commit
    ''' and rollback then do nothing.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Fixed savepoint name, so every save or delete inside one transaction reuses the same name.
    ''' </summary>
    Private mSavePoint As String = "frmPrerusenia"
    ''' <summary>
    ''' Result of the last dbConn.TransSave; FrmTransRollBackToSave acts only when it is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Alternative texts for lblCD1 and lblCD3, the fikt and pd variants. NastavDetail builds them
    ''' once and VyplnDetail swaps them in per record.
    ''' </summary>
    Private mTextCD1fikt As String
    Private mTextCD1pd As String
    Private mTextCD3fikt As String
    Private mTextCD3pd As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Methods and properties"
    ''' <summary>
    ''' Prepares the form before it is shown and returns True only when the data loaded and the
    ''' control was initialised. Each failure is reported, the cursor is restored where it was
    ''' changed, and False is returned. ModFormulara, MultiVyber and WhereString must already be
    ''' set. The search column is stored only when ColSearchName is non-empty.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "",
                         Optional ByVal SearchValue As String = "") As Boolean
        Dim coll As Collection

        Init = False

        ' Applies the language texts to the form's controls before anything else uses them.
        Main.Global.JazykovaVerzia(Me)

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        ' DoEvents lets pending window messages run before the wait cursor is set for the load.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        mCisM = New PrerusenieOp
        mWhereString = WhereString
        Dim whstring As String = mWhereString
        ' ordstring is never assigned, so mCisM.Init receives Nothing for the ordering.
        Dim ordstring As String    'mOrderString

        mCisM.TableName = "dsPrerusenie"

        mCisM.Init(dbConn,
                  False,
                  whstring,
                  ordstring,
                  False)
        ' The connection state is checked again after mCisM.Init; a closed connection here ends
        ' Init with message 110, like the earlier checks.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' Loads the rows matching the WhereString filter. A CDSException is shown as is;
                ' any other exception is wrapped with the form name and -Init so the message shows
                ' where it came from.
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Init = False
                Exit Function
            Catch eEx As Exception
                CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Init = False
                Exit Function
            End Try

            ' NastavGrid creates coll through its ByRef parameter, so it must run before
            ' netBrowseDetail1.Init receives it.
            NastavGrid(coll)
            NastavDetail()

            netBrowseDetail1.EnableMultiSelection = MultiVyber
            netBrowseDetail1.Init(ModFormulara, mTableM, coll)
        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Init = False
            Exit Function
        End If

        ' On success the wait cursor stays on; netBrowseDetail1_Load restores the default once the
        ' control has loaded.
        Init = True
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Moves the grid to the row whose mColSearchName column holds mSearchValue, as passed to
        ' Init.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmPrerusenia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Wait cursor for the time the form and the control take to load; netBrowseDetail1_Load
        ' resets it.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the five grid columns in display order. The Collection is created here and returned
    ''' through the ByRef parameter, and header texts go through the translation dictionary.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim aColumnstyle As New CDataGridAColumn
        aColumnstyle.MappingName = "KodPrerus"
        aColumnstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        aColumnstyle.Width = 40
        aColumnstyle.NullText = ""

        colstyles.Add(aColumnstyle)

        aColumnstyle = New CDataGridAColumn
        aColumnstyle.MappingName = "NazovPrerus"
        aColumnstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Názov prerušenia pre aplikáciu", "")
        aColumnstyle.Width = 2
        aColumnstyle.NullText = ""

        colstyles.Add(aColumnstyle)

        aColumnstyle = New CDataGridAColumn
        aColumnstyle.MappingName = "SkratkaPrerus"
        aColumnstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
        aColumnstyle.Width = 110
        aColumnstyle.NullText = ""

        colstyles.Add(aColumnstyle)

        aColumnstyle = New CDataGridAColumn
        aColumnstyle.MappingName = "KodPAM"
        aColumnstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Kód PAM", "")
        ' The PAM column gets width 0 when the licence setting PAM is "0", so it takes no space in
        ' the grid while the table keeps the column.
        If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "0" Then
            aColumnstyle.Width = 0
        Else
            aColumnstyle.Width = 110
        End If

        aColumnstyle.NullText = ""

        colstyles.Add(aColumnstyle)

        aColumnstyle = New CDataGridAColumn
        aColumnstyle.MappingName = "PoradCislo"
        aColumnstyle.HeaderText = GlobalLib.PrelozTextSlovnik("P.č.", "")
        aColumnstyle.Width = 30
        aColumnstyle.NullText = ""

        colstyles.Add(aColumnstyle)

    End Sub

    ''' <summary>
    ''' Sets translated texts for the insert button and the DalsiDen option labels. Options 2 and 4
    ''' each have two variants: the fikt texts are shown by default, and VyplnDetail switches to the
    ''' pd texts per record.
    ''' </summary>
    Private Sub NastavDetail()
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Nové", ""))
        lblCD0.Text = GlobalLib.PrelozTextID("lblCD0", "1 - Vždy v deň evidencie, ak nie je iné prerušenie v rámci dňa, alebo je posledné v rámci dňa.")
        mTextCD1fikt = GlobalLib.PrelozTextID("lblCD1", "2 - V deň evidencie, ak nie je iné v rámci dňa, alebo ak je posledné v rámci dňa po prerušení ODCHOD." & vbCrLf &
                                                        " Ak je posledné v rámci dňa po prerušení PRÍCHOD, vyhodnotí sa trvanie podľa parametra ' Fiktívne trvanie prerušenia do ' príslušnej pracovnej doby pre daný deň.")
        mTextCD1pd = GlobalLib.PrelozTextID("lblCD1pd", "2 - V deň evidencie, ak nie je iné v rámci dňa, alebo ak je posledné v rámci dňa po prerušení ODCHOD." & vbCrLf &
                                                        " Ak je posledné v rámci dňa po prerušení PRÍCHOD, vyhodnotí sa ako poldenné.")
        lblCD1.Text = mTextCD1fikt
        lblCD2.Text = GlobalLib.PrelozTextID("lblCD2", "3 - V deň evidencie, ak nie je iné v rámci dňa, alebo ak je posledné v rámci dňa po prerušení ODCHOD." & vbCrLf &
                                                        " Ak je posledné v rámci dňa po prerušení PRÍCHOD, vyhodnotí sa v deň evidencie ako ODCHOD.")

        mTextCD3fikt = GlobalLib.PrelozTextID("lblCD3", "4 - V deň evidencie, ak nie je iné v rámci dňa. Ak je posledné v rámci dňa po prerušení PRÍCHOD, vyhodnotí sa trvanie podľa parametra ' Fiktívne trvanie prerušenia do ' príslušnej pracovnej doby pre daný deň. Ak je posledné v rámci dňa po prerušení ODCHOD, tak sa v daný deň nevyhodnocuje.")
        mTextCD3pd = GlobalLib.PrelozTextID("lblCD3pd", "4 - V deň evidencie, ak nie je iné v rámci dňa. Ak je posledné v rámci dňa po prerušení PRÍCHOD, vyhodnotí sa ako poldenné. Ak je posledné v rámci dňa po prerušení ODCHOD, tak sa v daný deň nevyhodnocuje.")
        lblCD3.Text = mTextCD3fikt

    End Sub

    ''' <summary>
    ''' Fills the detail from the grid's current row, or clears it when the control passes Nothing.
    ''' With an empty table obj stays Nothing, and VyplnDetail then leaves the fields unchanged.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        If Not (current Is Nothing) Then
            Dim obj As Prerusenie
            If mCisM.cisDataTable.Rows.Count > 0 Then
                ' If the record object cannot be built, the error has already been shown and the
                ' detail keeps its previous content.
                If FrmCreateCisObj(current.row, obj, mCisM) = False Then Exit Sub
            End If
            VyplnDetail(obj)
        Else
            ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' Copies a record into the detail controls in the read-only layout; Nothing does nothing.
    ''' Stored codes map to radio buttons. A code with no matching branch leaves the earlier
    ''' selection, except for PracDoba, where every unknown code selects opNahrada.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Prerusenie)
        Dim prac_doba, typ As String

        If Not (o Is Nothing) Then
            eKodPrerus.tbText = o.KodPrerus
            eNazovPrerus.tbText = o.NazovPrerus
            eSkratkaPrerus.tbText = o.SkratkaPrerus
            ePrerusVyh.tbText = o.KodPrerusOdchod

            ' A negative PoradCislo, such as the -1 that OnPotvrdit stores when no order number
            ' applies, is shown as an empty field.
            If o.PoradCislo < 0 Then
                ePC.tbText = ""
            Else
                ePC.tbText = o.PoradCislo
            End If

            ' vyhodnotit
            prac_doba = o.PracDoba

            ' Any code other than 1, 2, 0 or 4 selects opNahrada, and that includes the 3 that
            ' OnPotvrdit writes for opNahrada.
            If prac_doba = "1" Then
                Me.opOdpracovane.rbChecked = True
            ElseIf prac_doba = "2" Then
                Me.opOdpracovanePrip.rbChecked = True
            ElseIf prac_doba = "0" Then
                Me.opNeodpracovane.rbChecked = True
            ElseIf prac_doba = "4" Then
                Me.opNeodpracSoZapoc.rbChecked = True
            Else
                Me.opNahrada.rbChecked = True
            End If

            ' prerusenie
            typ = o.TypPrerus

            ' TypPrerus 0 to 3 select the four type buttons; any other value leaves the previous
            ' selection.
            If typ = "0" Then
                opTPrichOdch.Checked = True
            ElseIf typ = "1" Then
                opTPrer.Checked = True
            ElseIf typ = "2" Then
                opTPriplatok.rbChecked = True
            ElseIf typ = "3" Then
                opTPrechod.rbChecked = True
            End If

            If o.PrichodAN = True Then
                opPrichod.Checked = True
            Else
                opOdchod.Checked = True
            End If

            ' For full-day records, the labels of options 2 and 4 depend on whether the code is
            ' listed in the comma-separated setting PDInOut. Example: with PDInOut "A1,B2", code
            ' "b2" matches under text comparison and gets the pd texts, while "C3" gets the fikt
            ' texts. The labels change only for full-day records when PDInOut is non-empty;
            ' otherwise they keep their earlier text.
            If o.CelodenneAN = True Then
                chkCelodenne.cbChecked = True
                If GlobalLib.Nastavenia.PDInOut <> "" Then
                    Dim pole() As String = Split(GlobalLib.Nastavenia.PDInOut, ",", , CompareMethod.Text)
                    Dim i As Integer
                    Dim pracdobaodchodprichod As Boolean
                    For i = 0 To pole.Length - 1
                        If o.KodPrerus = pole(i) Then
                            pracdobaodchodprichod = True
                            Exit For
                        End If
                    Next
                    If pracdobaodchodprichod Then
                        lblCD1.Text = mTextCD1pd
                        lblCD3.Text = mTextCD3pd
                    Else
                        lblCD1.Text = mTextCD1fikt
                        lblCD3.Text = mTextCD3fikt
                    End If
                End If
            Else
                chkCelodenne.cbChecked = False
            End If

            ' DalsiDen 0 to 3 select opCD0 to opCD3; any other value leaves the selection as it
            ' was.
            Select Case o.DalsiDen
                Case "0"
                    opCD0.rbChecked = True
                Case "1"
                    opCD1.rbChecked = True
                Case "2"
                    opCD2.rbChecked = True
                Case "3"
                    opCD3.rbChecked = True
            End Select

            ' editmod False only recomputes which fields are visible. The stored evaluation and
            ' direction selected above are therefore not overwritten, as edit mode would do for
            ' types 0 and 2.
            Me.NastavPrichodOdchod(False)
            ' KodPAM is filled after the layout call, even when the layout has hidden its field.
            eKodPam.tbText = o.KodPAM

            If o.PrerusTerm = True Then
                chkPrerusTerm.cbChecked = True
            Else
                chkPrerusTerm.cbChecked = False
            End If
            eNazovPrerusTerm.tbText = o.NazovPrerusTerm

        End If
    End Sub

    ''' <summary>
    ''' Starts the transaction the new record will be saved in. If it cannot start, pokracuj False
    ''' stops the insert and the cursor is reset. On success the detail is cleared and the wait
    ''' cursor stays on until OnVlozit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Same as OnBeforeVlozit, but the detail keeps its contents, which become the starting values
    ''' of the copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If FrmTransBegin() Then
            pokracuj = True
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' A new record starts as an interruption on departure, and NastavPrichodOdchod then applies
    ''' that layout in edit mode.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        opTPrer.rbChecked = True
        opOdchod.rbChecked = True
        NastavPrichodOdchod()
        eKodPrerus.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Only moves focus to the code field; the copied values and their layout stay as shown.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKodPrerus.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Empties the text fields, resets the evaluation to opOdpracovane and unchecks both check
    ''' boxes. Type, direction and DalsiDen selections are left as they were. NastavTermFont then
    ''' sets the terminal-name label back to regular.
    ''' </summary>
    Private Sub ClearDetail()
        eKodPrerus.tbText = ""
        eNazovPrerus.tbText = ""
        eSkratkaPrerus.tbText = ""
        ePrerusVyh.tbText = ""
        ePC.tbText = ""
        opOdpracovane.rbChecked = True
        chkCelodenne.cbChecked = False
        eKodPam.tbText = ""
        chkPrerusTerm.cbChecked = False
        eNazovPrerusTerm.tbText = ""
        NastavTermFont()
    End Sub

    ''' <summary>
    ''' The code can be entered only for a new record. For an existing record it identifies the row
    ''' and stays read-only. The Údaje menu is disabled while the detail is
    ''' editable.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        If enabledetail Then
            If netBrowseDetail1.NovyZaznam Then
                eKodPrerus.EnableEdit = True
            Else
                eKodPrerus.EnableEdit = False
            End If
        Else
            eKodPrerus.EnableEdit = False
        End If
        eNazovPrerus.EnableEdit = enabledetail
        eSkratkaPrerus.EnableEdit = enabledetail
        ePrerusVyh.EnableEdit = enabledetail
        ePC.EnableEdit = enabledetail
        opTPrichOdch.EnableEdit = enabledetail
        opTPrer.EnableEdit = enabledetail
        opTPriplatok.EnableEdit = enabledetail
        opTPrechod.EnableEdit = enabledetail
        opPrichod.EnableEdit = enabledetail
        opOdchod.EnableEdit = enabledetail
        opOdpracovane.EnableEdit = enabledetail
        opOdpracovanePrip.EnableEdit = enabledetail
        opNeodpracovane.EnableEdit = enabledetail
        opNeodpracSoZapoc.EnableEdit = enabledetail
        opNahrada.EnableEdit = enabledetail
        chkCelodenne.EnableEdit = enabledetail
        opCD0.EnableEdit = enabledetail
        opCD1.EnableEdit = enabledetail
        opCD2.EnableEdit = enabledetail
        opCD3.EnableEdit = enabledetail
        eKodPam.EnableEdit = enabledetail

        chkPrerusTerm.EnableEdit = enabledetail
        eNazovPrerusTerm.EnableEdit = enabledetail
        ' The statements above enable every option; recomputing the layout disables again the ones
        ' the current type and direction exclude, such as the direction buttons for type 3.
        If enabledetail Then NastavPrichodOdchod()
    End Sub

    ''' <summary>
    ''' Validates the detail, builds a Prerusenie from it and saves it inside the transaction opened
    ''' by OnBeforeVlozit, OnBeforeVlozitKopiou or OnBeforeOpravit. The first failed check shows a
    ''' message, focuses the field and sets pokracuj False. The transaction stays open, so the user
    ''' can correct and confirm again, or cancel, which rolls it back in OnZrusit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        If Trim(eKodPrerus.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKodPrerus.Text, "", "")
            pokracuj = False
            eKodPrerus.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eNazovPrerus.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazovPrerus.Text, "", "")
            pokracuj = False
            eNazovPrerus.TextBoxFocus()
            Exit Sub
        End If

        ' An order number is required only for departure interruptions and surcharges, and it must
        ' be numeric and at least 1. Example: "0" or "abc" give message 139, while "3" passes. In
        ' every other case -1 is written into ePC and later stored as PoradCislo.
        If opOdchod.rbChecked And (opTPriplatok.Checked Or opTPrer.Checked) Then
            If Trim(ePC.tbText) = "" Then
                CMsgText.MessageWDS("100", lblPC.Text, "", "")
                pokracuj = False
                ePC.TextBoxFocus()
                Exit Sub
            End If
            If IsNumeric(ePC.tbText) = False Then
                CMsgText.MessageWDS("139", "'" & lblPC.Text & "'", "", "")
                pokracuj = False
                ePC.TextBoxFocus()
                Exit Sub
            Else
                If CDbl(ePC.tbText) < 1 Then
                    CMsgText.MessageWDS("139", "'" & lblPC.Text & "'", "", "")
                    pokracuj = False
                    ePC.TextBoxFocus()
                    Exit Sub
                End If
            End If
        Else
            ePC.tbText = -1
        End If

        ' Arrival interruptions need a code in ePrerusVyh, and their order number is forced to -1.
        If opPrichod.rbChecked And (opTPrer.Checked) Then
            If Trim(ePrerusVyh.tbText) = "" Then
                CMsgText.MessageWDS("100", lblPrerusVyh.Text, "", "")
                pokracuj = False
                ePrerusVyh.TextBoxFocus()
                Exit Sub
            End If
            ePC.tbText = -1
        End If

        ' A terminal interruption must have a terminal name.
        If chkPrerusTerm.cbChecked = True Then
            If Trim(eNazovPrerusTerm.tbText) = "" Then
                CMsgText.MessageWDS("100", lblNazovPrerusTerm.Text, "", "")
                pokracuj = False
                eNazovPrerusTerm.TextBoxFocus()
                Exit Sub
            End If

        End If


        Dim obj As New Prerusenie

        obj.KodPrerus = eKodPrerus.tbText
        obj.NazovPrerus = eNazovPrerus.tbText

        ' Hidden fields can still hold text from an earlier record or type, so the abbreviation is
        ' taken only while its field is shown. Type 3, for example, hides eSkratkaPrerus and is
        ' saved with an empty abbreviation.
        If eSkratkaPrerus.Visible Then
            obj.SkratkaPrerus = eSkratkaPrerus.tbText
        Else
            obj.SkratkaPrerus = ""
        End If
        obj.KodPrerusOdchod = ePrerusVyh.tbText
        obj.KodPAM = eKodPam.tbText

        ' After the checks above, ePC holds either a validated number of at least 1 or -1.
        obj.PoradCislo = ePC.tbText

        ' TypPrerus follows the checked type button; if none is checked, the object's initial
        ' value is kept.
        If opTPrichOdch.Checked Then
            obj.TypPrerus = "0"
        ElseIf opTPrer.Checked Then
            obj.TypPrerus = "1"
        ElseIf opTPriplatok.rbChecked Then
            obj.TypPrerus = "2"
        ElseIf opTPrechod.rbChecked Then
            obj.TypPrerus = "3"
        End If

        If opPrichod.Checked Then
            obj.PrichodAN = True
        Else
            obj.PrichodAN = False
        End If

        ' Reverse of the mapping in VyplnDetail; opNahrada, the remaining case, is saved as 3.
        If opOdpracovane.rbChecked Then
            obj.PracDoba = "1"
        ElseIf opOdpracovanePrip.rbChecked Then
            obj.PracDoba = "2"
        ElseIf opNeodpracovane.rbChecked Then
            obj.PracDoba = "0"
        ElseIf opNeodpracSoZapoc.rbChecked Then
            obj.PracDoba = "4"
        Else
            obj.PracDoba = "3"
        End If

        ' PrioritaAN is saved as False for every record.
        obj.PrioritaAN = False

        ' DalsiDen matters only for full-day records; otherwise it is reset to 0. With the check
        ' box on and none of opCD0 to opCD2 chosen, it defaults to 3.
        If chkCelodenne.cbChecked = True Then
            obj.CelodenneAN = True
            If opCD0.rbChecked Then
                obj.DalsiDen = "0"
            ElseIf opCD1.rbChecked Then
                obj.DalsiDen = "1"
            ElseIf opCD2.rbChecked Then
                obj.DalsiDen = "2"
            Else
                obj.DalsiDen = "3"
            End If
        Else
            obj.CelodenneAN = False
            obj.DalsiDen = "0"
        End If

        ' Unchecking the terminal option also clears the stored terminal name.
        If chkPrerusTerm.cbChecked = True Then
            obj.PrerusTerm = True
            obj.NazovPrerusTerm = eNazovPrerusTerm.tbText
        Else
            obj.PrerusTerm = False
            obj.NazovPrerusTerm = ""
        End If

        ' Only one arrival record of type 0 may exist. The query counts other rows with
        ' PrichodAN=1 and TypPrerus 0 whose code differs from this one, so editing that record
        ' does not find itself. Quotes in the code are doubled, so O'K becomes 'O''K'. Any match
        ' cancels the save with message 288.
        If obj.PrichodAN = True And obj.TypPrerus = "0" Then
            Dim where As String = "PrichodAN=1 AND TypPrerus='0' AND KodPrerus<>'" & Replace(obj.KodPrerus, "'", "''") & "'"
            If CGlobalFrm.NacitanieZCiselnika(Nothing,
                                         "CalriTro.PrerusenieOp",
                                          "dsPrerusenie",
                                          where,
                                          Nothing, "", "", "", "", "",
                                          False, "") > 0 Then
                pokracuj = False
                CMsgText.MessageWDS("288", "", "", "")
                Exit Sub
            End If
            ' Arrival records of type 0 are saved without an abbreviation.
            obj.SkratkaPrerus = ""
        End If

        ' The same single-record rule applies to departure records of type 0, with message 287.
        If obj.PrichodAN = False And obj.TypPrerus = "0" Then
            Dim where As String = "PrichodAN=0 AND TypPrerus='0' AND KodPrerus<>'" & Replace(obj.KodPrerus, "'", "''") & "'"
            If CGlobalFrm.NacitanieZCiselnika(Nothing,
                                         "CalriTro.PrerusenieOp",
                                          "dsPrerusenie",
                                          where,
                                          Nothing, "", "", "", "", "",
                                          False, "") > 0 Then
                pokracuj = False
                CMsgText.MessageWDS("287", "", "", "")
                Exit Sub
            End If
        End If

        ' For departure records of type 0, message 285 is shown only as a warning and the save
        ' continues.
        If obj.PrichodAN = False And obj.TypPrerus = "0" Then
            ' varovanie 
            CMsgText.MessageWDS("285", "", "", "")
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The savepoint lets a failed write be undone while the transaction stays open, so the
        ' user can try again within it.
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Dim trollback As Boolean = False
        ' The server-time parameter LastWPrerPripl is written with the user's name inside the same
        ' Try, so a failure there also rolls back the record write.
        Try
            If novyzaznam Then
                mCisM.InsertRecord(obj)
            Else
                mCisM.UpdateRecord(obj)
            End If
            CGlobalFrm.WriteDBParamServerTime("LastWPrerPripl", GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez)
        Catch dbEx As CDSException
            dbEx.InfoText = lblKodPrerus.Text & ": " & obj.KodPrerus
            CGlobalFrm.MessageException(dbEx)
            trollback = True
        Catch eEx As Exception
            CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {
                                        .InfoText = lblKodPrerus.Text & ": " & obj.KodPrerus
                                       })
            trollback = True
        End Try

        ' Rolls back to the savepoint and keeps the transaction open; pokracuj False reports the
        ' failure to netBrowseDetail1.
        If trollback Then
            FrmTransRollBackToSave()
            obj = Nothing
            pokracuj = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' If the commit fails, the transaction number is kept, so OnZrusit or Closing can still
        ' roll it back, and the list is not reloaded.
        If Not FrmTransCommit() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' The reload rebinds the grid, so the saved record is found again by its trimmed code in
        ' column 0.
        MyCisAndControlRefresh()

        If Not (obj Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(obj.KodPrerus), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Hands the chosen record or records to the caller through VybranyObjekt and OnVybranyZaznam,
    ''' then closes the form. In single selection the form closes before the event is raised. In
    ''' multi-selection the event is raised once per selected row, so three rows give three events.
    ''' Rows whose object cannot be built are skipped, and with no selected rows the current row is
    ''' used. With an empty table VybranyObjekt is Nothing and the event is still raised.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim obj As Object
        Dim objrow As Object
        If netBrowseDetail1.EnableMultiSelection = False Then
            If (mCisM.cisDataTable.Rows.Count > 0) Then
                If FrmCreateCisObj(netBrowseDetail1.CurrentObject().Row, obj, mCisM) = False Then Exit Sub
            End If
            VybranyObjekt = obj
            obj = Nothing
            Me.Close()
            RaiseEvent OnVybranyZaznam()
        Else
            If Not (netBrowseDetail1.SelectedRows Is Nothing) Then
                If netBrowseDetail1.SelectedRows.Count > 0 Then
                    For Each objrow In netBrowseDetail1.SelectedRows
                        If FrmCreateCisObj(objrow, obj, mCisM) = True Then
                            VybranyObjekt = obj
                            RaiseEvent OnVybranyZaznam()
                        End If
                    Next
                Else
                    If (mCisM.cisDataTable.Rows.Count > 0) Then
                        If FrmCreateCisObj(netBrowseDetail1.CurrentObject().Row, obj, mCisM) = False Then Exit Sub
                    End If
                    VybranyObjekt = obj
                    RaiseEvent OnVybranyZaznam()
                    obj = Nothing
                End If
            Else
                If (mCisM.cisDataTable.Rows.Count > 0) Then
                    If FrmCreateCisObj(netBrowseDetail1.CurrentObject().Row, obj, mCisM) = False Then Exit Sub
                End If
                VybranyObjekt = obj
                RaiseEvent OnVybranyZaznam()
                obj = Nothing
            End If
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cancels an insert or edit by rolling back the form's transaction, then reloads and finds the
    ''' current row again by its code. FrmTransRollBack returns False when no transaction is open,
    ''' and no reload happens then.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Dim obj As Object
        ' The code is read before the reload so that the same row can be found again afterwards.
        If (mCisM.cisDataTable.Rows.Count > 0) Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject().Row, obj, mCisM) = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()
        If Not (obj Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(obj.KodPrerus), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the current row after confirmation 101, unless a dsDoba row refers to its code in
    ''' PauzaPrerus. The delete runs in its own transaction, and the grid position index taken first
    ''' is restored after the reload.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim obj As Object
        Dim vrat As Boolean
        Dim pos As Integer

        pos = netBrowseDetail1.GetGridPosition()
        If (mCisM.cisDataTable.Rows.Count > 0) Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject().Row, obj, mCisM) = False Then Exit Sub
        Else
            Exit Sub
        End If

        If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            ' Quotes are doubled as in OnPotvrdit; any dsDoba row with this PauzaPrerus blocks the
            ' delete with a fixed message.
            Dim where As String = "PauzaPrerus='" & Replace(obj.KodPrerus, "'", "''") & "'"
            If CGlobalFrm.NacitanieZCiselnika(Nothing,
                                         "CalriTro.DobaOp",
                                          "dsDoba",
                                          where,
                                          Nothing, "", "", "", "", "",
                                          False, "") > 0 Then

                MsgBox("Dané prerušenie nie je možné odstrániť nakoľko je priradené v číselníku pracovných dôb pre povinnú prestávku.",
                MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            If Not FrmTransBegin() Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            ' If the delete fails, both the savepoint rollback and the full rollback run, so no
            ' transaction is left open.
            FrmMakeTransSavePoint()

            Try
                mCisM.DeleteRecord(obj)
                vrat = False
            Catch dbEx As CDSException
                dbEx.InfoText = lblKodPrerus.Text & ": " & obj.KodPrerus
                CGlobalFrm.MessageException(dbEx)
                vrat = True
            Catch eEx As Exception
                CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                vrat = True
            End Try
        Else
            obj = Nothing
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If
        obj = Nothing

        If vrat Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        ' The saved index is restored rather than searching by code, since the deleted code is no
        ' longer in the table.
        MyCisAndControlRefresh()
        netBrowseDetail1.SetGridPosition(pos)
        netBrowseDetail1.GridFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads with the current filters and keeps the selection on the same code; with an empty
    ''' table the grid goes to position 0.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        ' nove nacitat z databazy aj ciselnikove obj podla aktualneho stavu
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim obj As Object

        If (mCisM.cisDataTable.Rows.Count > 0) Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject().Row, obj, mCisM) = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()
        If Not (obj Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(obj.KodPrerus), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form only outside edit mode, so an edit must be confirmed or cancelled
    ''' first. F5 reloads and F1 opens help.
    ''' </summary>
    Private Sub frmPrerusenia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Prepares an edit. It warns for type 0 records, opens a transaction, locks the row by code
    ''' and then calls mCisM.ChangedObject with the record. A result of 0 continues. -1 shows
    ''' message 111, reloads, finds the row again and continues. -2 shows message 112, reloads at
    ''' the same position and cancels. -999 marks an exception caught here and also cancels. Each
    ''' cancel rolls back the transaction, and any other result keeps pokracuj True as set after
    ''' locking.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        ' otestovat ci existuje
        Dim obj As Prerusenie
        Dim LockValue As Integer
        Dim vrat As Boolean = False

        If (mCisM.cisDataTable.Rows.Count > 0) Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, obj, mCisM) = False Then
                pokracuj = False : Exit Sub
            End If
        Else
            pokracuj = False : Exit Sub
        End If

        ' Messages 286 and 285 are warnings only; the edit continues after them.
        If obj.PrichodAN = True And obj.TypPrerus = "0" Then
            ' varovanie 
            CMsgText.MessageWDS("286", "", "", "")
        End If

        If obj.PrichodAN = False And obj.TypPrerus = "0" Then
            CMsgText.MessageWDS("285", "", "", "")
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The lock is taken inside the transaction. If beginning or locking fails, the transaction
        ' is rolled back and the edit refused.
        If FrmTransBegin() Then
            If FrmLockRecord("dsPrerusenie", "KodPrerus='" & Replace(obj.KodPrerus, "'", "''") & "'") Then
                pokracuj = True
            Else
                vrat = True
            End If
        Else
            vrat = True
        End If

        If vrat Then
            FrmTransRollBack()
            pokracuj = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Try
            LockValue = mCisM.ChangedObject(obj)
        Catch dbEx As CDSException
            CGlobalFrm.MessageException(dbEx)
            LockValue = -999
        Catch eEx As Exception
            CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            LockValue = -999
        End Try


        vrat = False
        If LockValue <> -999 Then
            Select Case LockValue
                Case 0
                    pokracuj = True
                Case -1
                    CMsgText.MessageWDS("111", "", "", "")
                    ' nove nacitat z databazy, aj kodpopisne obj podla aktualneho stavu
                    MyCisAndControlRefresh()
                    If Not (obj Is Nothing) Then
                        netBrowseDetail1.FindRow(0, Trim(obj.KodPrerus), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2
                    CMsgText.MessageWDS("112", "", "", "")
                    ' nove nacitat z databazy, aj kodpopisne obj podla aktualneho stavu
                    Dim pos As Integer
                    pos = netBrowseDetail1.GetGridPosition()
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(pos)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    vrat = True
            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            vrat = True
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If vrat Then
            FrmTransRollBack()
            pokracuj = False
        End If

    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovPrerus.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' While a record is being edited, message 102 asks first, and No cancels the close. Otherwise
    ''' any transaction still open is rolled back and mCisM is released.
    ''' </summary>
    Private Sub frmPrerusenia_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        FrmTransRollBack()
        mCisM = Nothing
    End Sub

    ''' <summary>
    ''' Runs on every paint, but mPaintPrvyKrat limits the grid focus to the first one.
    ''' </summary>
    Private Sub frmPrerusenia_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads with the caller's WhereString.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        ' Binding is suspended during the reload and resumed in Finally, so it comes back even
        ' when the reload fails. Example: mWhereString "TypPrerus='1'" and mWhereStringPoFiltri
        ' "PrichodAN=0" give "TypPrerus='1' AND PrichodAN=0"; with an empty mWhereString the
        ' filter is used alone. Errors are shown and give False.
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.WhereString = mWhereString
            If mWhereStringPoFiltri <> "" Then
                If mCisM.WhereString <> "" Then mCisM.WhereString = mCisM.WhereString & " AND "
                mCisM.WhereString = mCisM.WhereString & mWhereStringPoFiltri
            End If
            mCisM.Refresh("")
            netBrowseDetail1.SetAutoColWidth(cAutoCol, False)
            MyCisAndControlRefresh = True
        Catch dbEx As CDSException
            CGlobalFrm.MessageException(dbEx)
            MyCisAndControlRefresh = False
        Catch eEx As Exception
            CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
        Return MyCisAndControlRefresh

    End Function
#End Region

    ''' <summary>
    ''' Builds a record object from a grid row through a late-bound call to CisOp.CreateCisObj. On
    ''' any error the message is shown, False is returned and NewObj is left as it was.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch dbEx As CDSException
            CGlobalFrm.MessageException(dbEx)
            FrmCreateCisObj = False
        Catch eEx As Exception
            CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try

    End Function

    ''' <summary>
    ''' Stores the new transaction number in mTransNumber, replacing any earlier one, so the form
    ''' tracks one transaction at a time.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            'transakcia
            mTransNumber = dbConn.TransBegin
            FrmTransBegin = True
        Catch dbEx As CDSException
            CGlobalFrm.MessageException(dbEx)
            FrmTransBegin = False
        Catch eEx As Exception
            CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function

    ''' <summary>
    ''' Does nothing when mTransNumber is -1 and then returns the default False. Only a successful
    ''' commit resets mTransNumber to -1; a failed one keeps it for a later rollback.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch dbEx As CDSException
                CGlobalFrm.MessageException(dbEx)
                FrmTransCommit = False
            Catch eEx As Exception
                CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same pattern as FrmTransCommit: without an open transaction it does nothing and returns
    ''' False, and mTransNumber becomes -1 only after a successful rollback. Closing calls it
    ''' without any check to end whatever is still open.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch dbEx As CDSException
                CGlobalFrm.MessageException(dbEx)
                FrmTransRollBack = False
            Catch eEx As Exception
                CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Sets a savepoint named mSavePoint in the open transaction and records in mExistujeSavePoint
    ''' whether it exists.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch dbEx As CDSException
            CGlobalFrm.MessageException(dbEx)
            FrmMakeTransSavePoint = False
        Catch eEx As Exception
            CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Undoes work back to the savepoint while the transaction stays open, so mTransNumber is
    ''' unchanged. Without a savepoint it does nothing and returns False.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean

        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch dbEx As CDSException
                CGlobalFrm.MessageException(dbEx)
                FrmTransRollBackToSave = False
            Catch eEx As Exception
                CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Locks the rows of TableName matching where through the connection, inside the transaction
    ''' already begun; errors are shown and give False.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch dbEx As CDSException
            CGlobalFrm.MessageException(dbEx)
            FrmLockRecord = False
        Catch eEx As Exception
            CGlobalFrm.MessageException(New CDSException(eEx.Message, eEx, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try

    End Function

#Region "Pomoc a export"
    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens the help file at this form's topic; both the menu and F1 use it.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmPrerusenia.htm")
    End Sub

    ''' <summary>
    ''' Exports mTableM as an xls file under the name Prerusenia.
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "Prerusenia", mTableM, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Decides by column name, ignoring case, whether a column is shown. KodPrerusOdchod, DalsiDen
    ''' and PrioritaAN are hidden and every other column is shown; the answer goes out through the
    ''' ByRef Zobrazit.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "KODPRERUSODCHOD",
                 "DALSIDEN",
                 "PRIORITAAN"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
    End Function

    ''' <summary>
    ''' Maps a column name, ignoring case, to its translated header in NewS; unknown names are
    ''' passed through unchanged.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "KODPRERUS"
                NewS = GlobalLib.PrelozTextSlovnik("Kód prerušenia", "")
            Case "NAZOVPRERUS"
                NewS = GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
            Case "TYPPRERUS"
                NewS = GlobalLib.PrelozTextSlovnik("Typ prerušenia", "")
            Case "SKRATKAPRERUS"
                NewS = GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
            Case "PRICHODAN"
                NewS = GlobalLib.PrelozTextSlovnik("Príchod / odchod", "")
            Case "PRACDOBA"
                NewS = GlobalLib.PrelozTextSlovnik("Vyhodnotiť ako", "")
            Case "KODPAM"
                NewS = GlobalLib.PrelozTextSlovnik("Kód pre PAM", "")
            Case "CELODENNEAN"
                NewS = GlobalLib.PrelozTextSlovnik("Vyhodnotiť ako celodenné ...", "")
            Case "PORADCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Poradové číslo", "")
            Case "NAZOVPRERUSTERM"
                NewS = GlobalLib.PrelozTextSlovnik("Názov pre terminál", "")
            Case "PRERUSTERM"
                NewS = GlobalLib.PrelozTextSlovnik("Prerušenie zo snímacieho terminálu", "")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' Turns stored codes into readable text in NewS. TypPrerus 0 to 2 get labels, and other codes
    ''' such as 3 pass through. PrichodAN and the two flags compare the text with TRUE, so any other
    ''' text counts as false. PracDoba 1 and 2 get labels, and every other code gets the
    ''' Neodpracované label.
    ''' </summary>
    Private Function FormatExport(ByRef ColName As String, ByRef OldS As String, ByRef NewS As Object) As String
        Select Case ColName.ToUpper
            Case "TYPPRERUS"
                Select Case OldS.ToUpper
                    Case "0"
                        NewS = GlobalLib.PrelozTextSlovnik("Príchod / Odchod", "")
                    Case "1"
                        NewS = GlobalLib.PrelozTextSlovnik("Prerušenie", "")
                    Case "2"
                        NewS = GlobalLib.PrelozTextSlovnik("Príplatok", "")
                    Case Else
                        NewS = OldS
                End Select
            Case "PRICHODAN"
                If OldS.ToUpper = "TRUE" Then
                    NewS = GlobalLib.PrelozTextSlovnik("Príchod", "")
                Else
                    NewS = GlobalLib.PrelozTextSlovnik("Odchod", "")
                End If
            Case "CELODENNEAN"
                If OldS.ToUpper = "TRUE" Then
                    NewS = GlobalLib.PrelozTextSlovnik("Áno", "")
                Else
                    NewS = GlobalLib.PrelozTextSlovnik("Nie", "")
                End If
            Case "PRACDOBA"
                Select Case OldS.ToUpper
                    Case "1"
                        NewS = GlobalLib.PrelozTextSlovnik("Odpracované", "")
                    Case "2"
                        NewS = GlobalLib.PrelozTextSlovnik("Odpracované s príplatkom", "")
                    Case Else
                        NewS = GlobalLib.PrelozTextSlovnik("Neodpracované", "")
                End Select
            Case "PRERUSTERM"
                If OldS.ToUpper = "TRUE" Then
                    NewS = GlobalLib.PrelozTextSlovnik("Áno", "")
                Else
                    NewS = GlobalLib.PrelozTextSlovnik("Nie", "")
                End If
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' Exports mTableM as text under the name held in mCisM.TableName.
    ''' </summary>
    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

#End Region

#Region "nastav tlacidla"
    ''' <summary>
    ''' The six type and direction handlers recompute the layout only while editing; in browse mode
    ''' VyplnDetail calls NastavPrichodOdchod itself.
    ''' </summary>
    Private Sub opTPrichOdch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opTPrichOdch.CheckedChanged
        If netBrowseDetail1.EnableEdit Then NastavPrichodOdchod()
    End Sub

    Private Sub opTPrer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opTPrer.CheckedChanged
        If netBrowseDetail1.EnableEdit Then NastavPrichodOdchod()
    End Sub

    Private Sub opTPriplatok_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opTPriplatok.CheckedChanged
        If netBrowseDetail1.EnableEdit Then NastavPrichodOdchod()
    End Sub

    Private Sub opTPrechod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opTPrechod.CheckedChanged
        If netBrowseDetail1.EnableEdit Then NastavPrichodOdchod()
    End Sub

    Private Sub opOdchod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opOdchod.CheckedChanged
        If netBrowseDetail1.EnableEdit Then NastavPrichodOdchod()
    End Sub

    Private Sub opPrichod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opPrichod.CheckedChanged
        If netBrowseDetail1.EnableEdit Then NastavPrichodOdchod()
    End Sub

    ''' <summary>
    ''' Applies visibility rules keyed first on direction and then on type. In edit mode it allows
    ''' the direction buttons only for type 0 and otherwise selects departure.
    ''' </summary>
    Private Sub xxxxxxxxxxxxxxxxxxxxxxxNastavPrichodOdchodX()
        'old
        If opOdchod.rbChecked Then
            If opTPrichOdch.Checked Then
                lblPC.Visible = False
                ePC.Visible = False
                ePC.tbText = ""
                chkCelodenne.Visible = False
                chkCelodenne.cbChecked = False
                opOdpracovane.EnableEdit = False
                opOdpracovanePrip.EnableEdit = False
                opNeodpracovane.EnableEdit = False
                opNeodpracSoZapoc.EnableEdit = False
                opNahrada.EnableEdit = False
            Else
                lblPC.Visible = True
                ePC.Visible = True
                If opTPrer.rbChecked = True Then
                    chkCelodenne.Visible = True
                    If chkCelodenne.cbChecked Then
                        grDalsiDen.Visible = True
                    Else
                        grDalsiDen.Visible = False
                    End If
                Else
                    chkCelodenne.Visible = False
                    chkCelodenne.cbChecked = False
                    grDalsiDen.Visible = False
                End If

                If netBrowseDetail1.EnableEdit Then
                    opOdpracovane.EnableEdit = True
                    opOdpracovanePrip.EnableEdit = True
                    opNeodpracovane.EnableEdit = True
                    opNeodpracSoZapoc.EnableEdit = True
                    opNahrada.EnableEdit = True
                End If
            End If
            lblSkratkaPrerus.Visible = True
            eSkratkaPrerus.Visible = True
            lblKodPam.Visible = True
            eKodPam.Visible = True
            grVyhodnotit.Visible = True
            lblVyhodnotit.Visible = True
        Else
            lblSkratkaPrerus.Visible = False
            eSkratkaPrerus.Visible = False
            eSkratkaPrerus.tbText = ""
            lblKodPam.Visible = False
            eKodPam.Visible = False
            eKodPam.tbText = ""
            lblPC.Visible = False
            ePC.Visible = False
            ePC.tbText = ""
            lblVyhodnotit.Visible = False
            grVyhodnotit.Visible = False
            chkCelodenne.Visible = False
            chkCelodenne.cbChecked = False
            grDalsiDen.Visible = False
        End If

        If netBrowseDetail1.EnableEdit Then
            If opTPrichOdch.rbChecked Then
                opOdchod.EnableEdit = True
                opPrichod.EnableEdit = True
            Else
                opOdchod.EnableEdit = False
                opPrichod.EnableEdit = False
                opOdchod.rbChecked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows, hides and, in edit mode, enables detail fields for the chosen type and direction.
    ''' With editmod False it changes visibility and a few field values, but never enable states or
    ''' the direction and evaluation selections.
    ''' </summary>
    Private Sub NastavPrichodOdchod(Optional ByVal editmod As Boolean = True)
        ' Type 0 has no order number or full-day option. Arrival hides the abbreviation, PAM code
        ' and evaluation. Departure shows them and, in edit mode, fixes the evaluation to
        ' opOdpracovanePrip and locks the other options.
        If opTPrichOdch.rbChecked Then
            chkCelodenne.Visible = False
            grDalsiDen.Visible = False
            GroupBox2.Visible = True
            lblPC.Visible = False
            ePC.Visible = False
            If editmod Then
                opPrichod.EnableEdit = True
                opOdchod.EnableEdit = True
            End If
            If opPrichod.rbChecked Then
                lblKodPam.Visible = False
                eKodPam.Visible = False
                lblSkratkaPrerus.Visible = False
                eSkratkaPrerus.Visible = False
                ePrerusVyh.Visible = False
                lblPrerusVyh.Visible = False
                grVyhodnotit.Visible = False
                lblVyhodnotit.Visible = False
            Else
                ePrerusVyh.Visible = False
                lblPrerusVyh.Visible = False
                lblSkratkaPrerus.Visible = True
                eSkratkaPrerus.Visible = True
                lblKodPam.Visible = True
                eKodPam.Visible = True
                grVyhodnotit.Visible = True
                lblVyhodnotit.Visible = True
                If editmod Then
                    opOdpracovane.EnableEdit = False
                    opOdpracovanePrip.EnableEdit = False
                    opOdpracovanePrip.rbChecked = True
                    opNeodpracovane.EnableEdit = False
                    opNeodpracSoZapoc.EnableEdit = False
                    opNahrada.EnableEdit = False
                End If
            End If
        Else
            ' Type 1 on arrival shows only the ePrerusVyh code and clears the full-day flag and
            ' abbreviation. On departure it shows the order number, full-day option, abbreviation,
            ' PAM code and evaluation.
            If opTPrer.rbChecked Then
                If editmod Then
                    opPrichod.EnableEdit = True
                    opOdchod.EnableEdit = True
                    opOdpracovane.EnableEdit = True
                    opOdpracovanePrip.EnableEdit = True
                    opNeodpracovane.EnableEdit = True
                    opNeodpracSoZapoc.EnableEdit = True
                    opNahrada.EnableEdit = True
                End If
                GroupBox2.Visible = True
                If opPrichod.rbChecked Then
                    lblPC.Visible = False
                    ePC.Visible = False
                    chkCelodenne.Visible = False
                    chkCelodenne.cbChecked = False
                    grDalsiDen.Visible = False
                    lblKodPam.Visible = False
                    eKodPam.Visible = False
                    lblSkratkaPrerus.Visible = False
                    eSkratkaPrerus.Visible = False
                    eSkratkaPrerus.Text = ""
                    lblPrerusVyh.Visible = True
                    ePrerusVyh.Visible = True
                    If editmod Then ePrerusVyh.EnableEdit = True
                    grVyhodnotit.Visible = False
                    lblVyhodnotit.Visible = False
                Else
                    lblPC.Visible = True
                    ePC.Visible = True
                    chkCelodenne.Visible = True
                    If chkCelodenne.cbChecked Then
                        grDalsiDen.Visible = True
                    Else
                        grDalsiDen.Visible = False
                    End If
                    lblSkratkaPrerus.Visible = True
                    eSkratkaPrerus.Visible = True
                    lblPrerusVyh.Visible = False
                    ePrerusVyh.Visible = False
                    lblKodPam.Visible = True
                    eKodPam.Visible = True
                    grVyhodnotit.Visible = True
                    lblVyhodnotit.Visible = True
                End If
            ElseIf opTPriplatok.rbChecked Then
                GroupBox2.Visible = True
                If editmod Then
                    opPrichod.EnableEdit = False
                    opOdchod.EnableEdit = True
                    opOdchod.rbChecked = True
                    opOdpracovane.EnableEdit = True
                    opOdpracovanePrip.EnableEdit = True
                    opNeodpracovane.EnableEdit = True
                    opNeodpracSoZapoc.EnableEdit = True
                    opNahrada.EnableEdit = True
                End If
                lblPC.Visible = True
                ePC.Visible = True
                chkCelodenne.Visible = True
                If chkCelodenne.cbChecked Then
                    grDalsiDen.Visible = True
                Else
                    grDalsiDen.Visible = False
                End If
                lblSkratkaPrerus.Visible = True
                eSkratkaPrerus.Visible = True
                lblPrerusVyh.Visible = False
                ePrerusVyh.Visible = False
                lblKodPam.Visible = True
                eKodPam.Visible = True
                grVyhodnotit.Visible = True
                lblVyhodnotit.Visible = True
            Else
                lblKodPam.Visible = True
                eKodPam.Visible = True
                lblSkratkaPrerus.Visible = True
                eSkratkaPrerus.Visible = False
                chkCelodenne.Visible = False
                grDalsiDen.Visible = False
                lblPC.Visible = False
                ePC.Visible = False
                GroupBox2.Visible = False
                lblVyhodnotit.Visible = False
                grVyhodnotit.Visible = False
                If editmod Then
                    opPrichod.EnableEdit = False
                    opOdchod.EnableEdit = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The bold label goes with the check box being on, which is when OnPotvrdit requires the name.
    ''' In edit mode the name field follows the check box, and unchecking clears it.
    ''' </summary>
    Private Sub chkPrerusTerm_OnCbCheckedChanged() Handles chkPrerusTerm.OnCbCheckedChanged
        NastavTermFont()
        If netBrowseDetail1.EnableEdit Then
            If chkPrerusTerm.cbChecked Then
                eNazovPrerusTerm.EnableEdit = True
            Else
                eNazovPrerusTerm.EnableEdit = False
                eNazovPrerusTerm.tbText = ""
            End If
        End If

    End Sub

    Private Sub NastavTermFont()
        If chkPrerusTerm.cbChecked Then
            lblNazovPrerusTerm.Font = New Font(lblNazovPrerusTerm.Font, FontStyle.Bold)
        Else
            lblNazovPrerusTerm.Font = New Font(lblNazovPrerusTerm.Font, FontStyle.Regular)
        End If

    End Sub

    ''' <summary>
    ''' When the field loses focus, non-empty terminal names are passed through
    ''' CGlobalLibrary.ZhodenieDiak and the result replaces the text.
    ''' </summary>
    Private Sub eNazovPrerusTerm_OnTextBoxLostFocus() Handles eNazovPrerusTerm.OnTextBoxLostFocus
        If eNazovPrerusTerm.tbText <> "" Then
            eNazovPrerusTerm.tbText = CGlobalLibrary.ZhodenieDiak(eNazovPrerusTerm.tbText)
        End If
    End Sub

    ''' <summary>
    ''' Shows the DalsiDen group while full-day is checked and enables its options in edit mode.
    ''' Unchecking only hides the group, and OnPotvrdit then saves DalsiDen as 0.
    ''' </summary>
    Private Sub chkCelodenne_OnCbCheckedChanged() Handles chkCelodenne.OnCbCheckedChanged
        If chkCelodenne.cbChecked Then
            grDalsiDen.Visible = True
            chkCelodenne.BringToFront()
            If netBrowseDetail1.EnableEdit Then
                opCD0.EnableEdit = True
                opCD1.EnableEdit = True
                opCD2.EnableEdit = True
                opCD3.EnableEdit = True
            End If
        Else
            grDalsiDen.Visible = False
        End If
    End Sub
#End Region

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()

    End Sub

    ''' <summary>
    ''' Lookup for ePrerusVyh. It is skipped while the cancel button has focus, so moving to cancel
    ''' does not run it. dIO is True outside edit mode. The filter PrichodAN = 0 AND TypPrerus = '1'
    ''' limits the choice to departure interruptions as this form saves them.
    ''' </summary>
    Private Sub ePrerusVyh_OnDataValidating(ByRef text As String,
                                             ByRef popis As String,
                                             ByVal validate As Boolean,
                                             ByRef focusTextBox As Boolean) Handles ePrerusVyh.OnDataValidating
        If netBrowseDetail1.ButtonZrusit.Focused Then Exit Sub
        Dim dIO As Boolean
        Dim sql As String

        If netBrowseDetail1.EnableEdit = True Then
            dIO = False
        Else
            dIO = True
        End If

        sql = "PrichodAN = 0 AND TypPrerus = '1'"
        CGlobalFrm.VyberPrerusenie(Me,
                                  ePrerusVyh,
                                  text,
                                  popis,
                                  validate,
                                  focusTextBox,
                                  dIO, sql, True, Nothing)

    End Sub

    ''' <summary>
    ''' Lets the menu start an insert by copy through netBrowseDetail1.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    ''' <summary>
    ''' The row stays locked inside the transaction while frmPrerusenieZmenaKodu is open. OK
    ''' commits the change of code, any other result rolls it back.
    ''' </summary>
    Private Sub mnuZmenaKodu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZmenaKodu.Click
        ' Builds the current record; with an empty table nothing happens.
        Dim ActObj As Prerusenie

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, ActObj, mCisM) Then Exit Sub
        Else
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        If Not FrmTransBegin() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' A failed lock rolls back the transaction just begun, so none stays open.
        If Not FrmLockRecord("dsPrerusenie", "KodPrerus='" & Replace(ActObj.KodPrerus, "'", "''") & "'") Then
            FrmTransRollBack()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim ZK As New frmPrerusenieZmenaKodu
        ZK.Prerus = ActObj
        ZK.Init()
        ' After a commit the list is reloaded and the grid moves to the new code from the dialog;
        ' a failed commit is followed by a rollback.
        If ZK.ShowDialog(Me) = DialogResult.OK Then
            If Not FrmTransCommit() Then
                FrmTransRollBack()
                Exit Sub
            End If
            MyCisAndControlRefresh()
            netBrowseDetail1.FindRow(0, Trim(ZK.NovyKod), 0)
        Else
            FrmTransRollBack()
        End If
        ZK = Nothing
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' frmPreruseniaPoradie writes the order numbers itself; OK reloads the list.
    ''' </summary>
    Private Sub mnuPoradie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPoradie.Click
        ' Nothing is shown when frmPreruseniaPoradie.Init fails.
        Dim frm As New frmPreruseniaPoradie
        If frm.Init() Then
            If frm.ShowDialog(Me) = DialogResult.OK Then OnObnovitNetBrowseDetail()
        End If
        frm = Nothing
    End Sub

    ''' <summary>
    ''' The import dialog runs modally; unless it reports Chyba, the list is reloaded and the grid
    ''' goes to the first row.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim frmimp As New frmPreruseniaImport

        frmimp.ShowDialog(Me)
        If Not frmimp.Chyba Then
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            Me.netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
    End Sub

#Region "filter v tabulke"
    ''' <summary>
    ''' Auto-sizes column cAutoCol when the control first paints; MyCisAndControlRefresh repeats
    ''' this after each reload.
    ''' </summary>
    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        netBrowseDetail1.SetAutoColWidth(cAutoCol, False)
    End Sub

#End Region

End Class
