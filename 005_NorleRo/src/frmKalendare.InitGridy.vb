' Sets up a form for managing work calendars. Init checks the database connection, then sets table
' names on the data-access objects for calendars, their periods and, when DB_RozsUzav is on, the
' monthly plan and fund tables, and calls Init on each of them. It then loads the calendar rows,
' adds the computed aNS and aNPREV columns and binds the table with its column styles to
' netBrowseDetail1. Formatter callbacks turn stored codes into display text or image indexes. The
' VyplnDobyKal, VyplnKalPlan and VyplnKalFond methods each filter by one calendar code and reload
' their grid, so they depend on Init having prepared their data-access objects.
Option Compare Text

Imports ControlLib
Imports CalriTro

Partial Public Class frmKalendare
    Inherits System.Windows.Forms.Form

    'kódovník pre doby kalendara
    'kódovník pre kalendárny plán
    'kódovník pre kalendárny fond


    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        [Global].JazykovaVerzia(Me)
        mVygenerujDobyKal = False
        ' The search column and value are stored only when a column name is given. An empty name
        ' keeps any earlier values. netBrowseDetail1_Load later uses them to move the grid to the
        ' matching row.
        If Not ColSearchName = "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' A missing connection and a closed connection both show message 110 and return False
        ' before anything is loaded.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' DoEvents lets pending window messages run before the wait cursor is shown for the slow
        ' loading below.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Dim InitWhereString As String
        Dim OldWhereString As String
        ' A new KalendarOp is created on each Init, so calendar data is reloaded and not reused
        ' from an earlier call.
        mCisM = New KalendarOp
        mWhereString = WhereString
        'vyhľadanie pre konkr.program.
        OldWhereString = mWhereString
        mCisM.TableName = "dsKalendar"
        mCisM.Init(dbConn, False, OldWhereString, InitWhereString, False)

        mCisDobyKal.TableName = "dsDobyKal"
        mCisDobyKal.Init(dbConn, False, "", "", False)

        ' The plan and fund objects are prepared only under this setting. The same flag guards the
        ' import and plan menus below, so the plan and fund grids are only in use when it is on.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            mCisKalPlan.TableName = "dsKalPlan"
            mCisKalPlan.Init(dbConn, False, "", "", False)

            mCisKalFond.TableName = "dsKalFond"
            mCisKalFond.Init(dbConn, False, "", "", False)
        End If

        ' The codes are added in the order 0, 2, 1, 3. Because of that, the combo box binds the
        ' stored value through ValueMember Kod and not through the item's position.
        Dim listZokPod As New ArrayList
        listZokPod.Add(New CKodText("0", "Nezaokrúhľovať"))
        listZokPod.Add(New CKodText("2", "Zaokrúhľovať podľa nastavení zaokrúhľovania príchodu a odchodu"))
        listZokPod.Add(New CKodText("1", "Zaokrúhľovať sumárne podľa parametra kódu pre export do miezd"))
        listZokPod.Add(New CKodText("3", "Zaokrúhľovať len vybrané prerušnia podľa nastavení zaokrúhľovania bez príchodu a odchodu"))
        cboZaokPrerus.DataSource = listZokPod
        cboZaokPrerus.DisplayMember = "Text"
        cboZaokPrerus.ValueMember = "Kod"

        'prenesenie dat
        If dbConn.GetStateConn = ConnectionState.Open Then
            ' A CDSException is shown as it is. Any other exception is wrapped in a CDSException
            ' tagged with the form name and "-Init". Both paths reset the cursor and return False,
            ' so the browse control is never initialized from a partly loaded table.
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
                ' The computed columns must be filled before binding, because the Sviatok and NP
                ' column formatters read aNS and aNPREV from each row.
                UpravMTableM()
            Catch errDS As CDSException
                CGlobalFrm.MessageException(errDS)
                Cursor.Current = Cursors.Default
                Return False
            Catch err As Exception
                CGlobalFrm.MessageException(New CDSException(err.Message, err, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try

            ' colstyles starts unassigned and is created inside NastavGrid through its ByRef
            ' parameter.
            Dim colstyles As Collection
            NastavGrid(colstyles)
            NastavDetail()
            netBrowseDetail1.Button1.Visible = True
            netBrowseDetail1.Button1.Text = "Doby kalendára"
            netBrowseDetail1.Button1.Height = 40
            netBrowseDetail1.EnableMultiSelection = False
            ' This must follow NastavGrid and NastavDetail, because it receives the finished
            ' column styles and the prepared table.
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)

            ' ak je hodnota pre zamestnanca 1 tak nemozem robit kopiu kalendara
            If ModFormulara = eBrowseDetailMod.modZobraz Then
                mnuNovyKopiou.Enabled = False
                mnuImportPlan.Enabled = False
                mnuImportFond.Enabled = False
            End If

            ' Rights value "4" outside display mode enables code change and copy. The import and
            ' plan-correction menus also need DB_RozsUzav. Menus not touched here keep whatever
            ' state they already had.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" AndAlso Not ModFormulara = eBrowseDetailMod.modZobraz Then
                mnuZmenaKodu.Enabled = True
                mnuNovyKopiou.Enabled = True
                If GlobalLib.Nastavenia.DB_RozsUzav Then
                    mnuImportPlan.Enabled = True
                    mnuImportFond.Enabled = True
                    mnuOpravaPlanu.Enabled = True
                End If
            End If

        Else
            ' The connection can still be closed at this point even after the earlier check, and
            ' the same message 110 is shown.
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' FrmCreateCisObj tries to build a Kalendar object from each row. On success, its XNahrSv and
    ''' XNepretrzitaPrev values are written into aNS and aNPREV. On failure, both are set to "0",
    ''' which FormatujNahrSv shows as empty text and FormatujNepretrzita shows with no image.
    ''' </summary>
    Private Sub UpravMTableM()
        Dim icisObj As Kalendar
        For Each dr As DataRow In mTableM.Rows
            If FrmCreateCisObj(dr, icisObj, mCisM) Then
                'nastav tex hodnoty ak pozadujes
                dr.Item("aNS") = icisObj.XNahrSv
                dr.Item("aNPREV") = icisObj.XNepretrzitaPrev
            Else
                'nastav tex hodnoty na defaultne ak pozadujes
                dr.Item("aNS") = "0"
                dr.Item("aNPREV") = "0"
            End If
        Next dr

    End Sub

    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' The grid is moved to the row chosen by the search values from Init once the browse
        ' control loads. The wait cursor set in Init and frmKalendare_Load is reset here.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        ''' presunute sem z frmMain.vb
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmKalendare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Ikona
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))
        ' The icon is read from frmMain's resources, so this form uses the same icon as frmMain.
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the calendar grid columns in display order. Each MappingName must match a column of
    ''' mTableM, including the computed aNS and aNPREV.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim cs As ControlLib.CDataGridAColumn

        'kod
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "KodKal"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Kód kalendára", "")
        cs.Width = 90
        cs.NullText = ""
        colstyles.Add(cs)

        'nazov
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "NazovKal"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Názov", "")
        cs.Width = 2
        cs.NullText = ""
        colstyles.Add(cs)

        'Platnosť od
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "DatPlatKalOd"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Platnosť od", "")
        DirectCast(cs, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        cs.Width = 80
        colstyles.Add(cs)

        'Platnosť do
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "DatPlatKalDo"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Platnosť do", "")
        DirectCast(cs, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        cs.NullText = ""
        cs.Width = 80
        colstyles.Add(cs)

        'Pracovné, okolo
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "DlzkaCelodenne"
        ' When FondZPracDoby is "1", the same DlzkaCelodenne column is labelled as a daily average
        ' instead of a full-day length.
        If GlobalLib.Nastavenia.FondZPracDoby = "1" Then
            cs.HeaderText = GlobalLib.PrelozTextSlovnik("Denný priemer", "")
        Else
            cs.HeaderText = GlobalLib.PrelozTextSlovnik("Celodenné", "")
        End If
        cs.Width = 80
        DirectCast(cs, DataGridTextBoxColumn).Format = "HH:mm"
        cs.NullText = ""
        cs.Alignment = HorizontalAlignment.Left
        colstyles.Add(cs)

        'stlpec Sviatok
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "aNS"
        cs.HeaderText = "Sviatok"
        cs.NullText = ""
        cs.Alignment = HorizontalAlignment.Center
        ' The formatter turns the aNS code into text. For example, "1" is shown as Náhr.sv.
        DirectCast(cs, ControlLib.CDataGridAColumn).DataFormatter = AddressOf FormatujNahrSv
        cs.Width = 50
        colstyles.Add(cs)

        'Aut. doby
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "PrioritaKalAN"
        cs.HeaderText = "Aut.k."
        cs.NullText = ""
        cs.Alignment = HorizontalAlignment.Center
        DirectCast(cs, ControlLib.CDataGridAColumn).DataFormatter = AddressOf FormatujAutDoby
        cs.Width = 40
        colstyles.Add(cs)

        'nepretrzita prevádzka
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "aNPREV"
        cs.HeaderText = "NP"
        cs.NullText = ""
        ' The NP column shows only an image from imgDennaNocna. FormatujNepretrzita returns empty
        ' text and chooses the image index.
        DirectCast(cs, ControlLib.CDataGridAColumn).ImageList = Me.imgDennaNocna
        DirectCast(cs, ControlLib.CDataGridAColumn).ImageAlignment = HorizontalAlignment.Center
        cs.Alignment = HorizontalAlignment.Center
        DirectCast(cs, ControlLib.CDataGridAColumn).DataFormatter = AddressOf FormatujNepretrzita
        DirectCast(cs, ControlLib.CDataGridAColumn).DrawImage = True
        cs.Width = 25
        colstyles.Add(cs)

    End Sub

    ''' <summary>
    ''' Shows "A" when the PrioritaKalAN value converts to False and empty text when it converts to
    ''' True. The value must be one that CBool can convert.
    ''' </summary>
    Private Function FormatujAutDoby(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CBool(o) Then Return ""
        Return "A"

    End Function
    ''' <summary>
    ''' "0" gives empty text and "1" gives Náhr.sv. Every other value, for example "2", falls to
    ''' Case Else and is shown as Odprac.
    ''' </summary>
    Private Function FormatujNahrSv(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Select Case CStr(o)
            Case "0" 'nahrada sa neuplatnuje
                Return ""
            Case "1" 'nahrada sa uplatnuje
                Return "Náhr.sv."
            Case Else 'odpracovany,
                Return "Odprac."
        End Select

    End Function

    ''' <summary>
    ''' Column styles for the periods grid. Its mappings match the columns selected in VyplnDobyKal,
    ''' and NocnaAN is read only by the formatter and not shown as a column.
    ''' </summary>
    Private Sub NastavGridDobyKal(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim cs As ControlLib.CDataGridAColumn

        'kod
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "KodDoba"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        cs.Width = 130
        DirectCast(cs, ControlLib.CDataGridAColumn).ImageAlignment = HorizontalAlignment.Right
        ' The code column shows the period code as text, with a day or night image on its right.
        DirectCast(cs, ControlLib.CDataGridAColumn).DataFormatter = AddressOf FormatujDennaNocna
        DirectCast(cs, ControlLib.CDataGridAColumn).ImageList = Me.imgDennaNocna
        DirectCast(cs, ControlLib.CDataGridAColumn).DrawImage = True
        cs.NullText = ""
        colstyles.Add(cs)

        'nazov
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "NazovDoba"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Názov", "")
        cs.Width = 2
        cs.NullText = ""
        colstyles.Add(cs)

        'typ doby
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "TypDoba"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Typ doby", "")
        cs.Alignment = HorizontalAlignment.Left
        cs.NullText = ""
        DirectCast(cs, ControlLib.CDataGridAColumn).ImageAlignment = HorizontalAlignment.Left
        DirectCast(cs, ControlLib.CDataGridAColumn).DataFormatter = AddressOf FormatujTypDoby
        cs.Width = 70
        colstyles.Add(cs)

        'Denný fond
        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "DennyFond"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Denný fond", "")
        cs.Width = 80
        DirectCast(cs, DataGridTextBoxColumn).Format = "HH:mm"
        cs.NullText = ""
        colstyles.Add(cs)

    End Sub

    ''' <summary>
    ''' Column styles for the plan grid: year, month and planned monthly fund of the dsKalPlan rows.
    ''' </summary>
    Private Sub NastavGridKalPlan(ByRef colstyles As Collection)
        'kod
        colstyles = New Collection
        Dim cs As ControlLib.CDataGridAColumn

        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "PlanKalRok"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Rok", "")
        cs.Width = 60
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "PlanKalMesiac"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Mesiac", "")
        cs.Width = 60
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "PlanKalFond"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Plán mesačného fondu", "")
        cs.Width = 2
        cs.NullText = ""
        colstyles.Add(cs)

    End Sub

    ''' <summary>
    ''' Column styles for the fund grid: year, month and monthly fund of the dsKalFond rows.
    ''' </summary>
    Private Sub NastavGridKalFond(ByRef colstyles As Collection)
        'kod
        colstyles = New Collection
        Dim cs As ControlLib.CDataGridAColumn

        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "FondKalRok"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Rok", "")
        cs.Width = 60
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "FondKalMesiac"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Mesiac", "")
        cs.Width = 60
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn
        cs.MappingName = "FondKalFond"
        cs.HeaderText = GlobalLib.PrelozTextSlovnik("Mesačný fond", "")
        cs.Width = 2
        cs.NullText = ""
        colstyles.Add(cs)

    End Sub

    ''' <summary>
    ''' CelyObjekt is the whole row and o is this column's value. NocnaAN True selects image 1 and
    ''' False selects image 0. The text comes from the row's KodDoba. With no row, index -1 means no
    ''' image and the text is empty.
    ''' </summary>
    Private Function FormatujDennaNocna(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        'o je value tejto colstyles
        If Not CelyObjekt Is Nothing Then
            ' Both reads are late-bound, so NocnaAN must convert to Boolean and KodDoba to String.
            Dim isNocna As Boolean = CelyObjekt.item("NocnaAN")
            Dim nazovDoby As String = CelyObjekt.item("KodDoba")
            'nastav obrazok dennej alebo nocnej
            If isNocna Then
                imgIndex = 1
            Else
                imgIndex = 0
            End If
            Return nazovDoby
        Else
            imgIndex = -1
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Reads aNPREV from the row instead of o. Any value other than "0" selects image 2. "0", such
    ''' as the default set by UpravMTableM, gives -1 and no image.
    ''' </summary>
    Private Function FormatujNepretrzita(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        'o je value tejto colstyles
        If Not CelyObjekt Is Nothing Then
            Dim isValue As String = CelyObjekt.item("aNPREV")
            'nastav obrazok dennej alebo nocnej
            If isValue <> "0" Then
                imgIndex = 2
            Else
                imgIndex = -1
            End If
            Return ""
        Else
            imgIndex = -1
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Option Compare Text makes these comparisons ignore case, so "p" also shows Pevná. Any other
    ''' code reaches the end without a Return, and the result is Nothing.
    ''' </summary>
    Private Function FormatujTypDoby(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        Select Case CStr(o)
            Case "P"
                Return "Pevná"
            Case "R"
                Return "Pružná"
            Case "K"
                Return "Kĺzavá"
            Case "V"
                Return "Denná voľná"
            Case "N"
                Return "Neobmedzená"
        End Select

    End Function

    ''' <summary>
    ''' Single quotes in the code are doubled before it is put in the SQL. For example, O'K becomes
    ''' 'O''K'. An empty code gives the condition "0=1", which matches no row, so the grid is
    ''' emptied.
    ''' </summary>
    Private Sub VyplnDobyKal(ByVal KodKal As String)

        Cursor.Current = Cursors.WaitCursor

        gridDobyKal.WarningHide()

        ' vytvor gridu
        Dim strsql As String
        Dim strKodKalend As String
        If KodKal <> "" Then
            strKodKalend = " KodKal = '" & KodKal.Replace("'", "''") & "'"
        Else
            strKodKalend = "0=1"
        End If

        ' The left join adds each period's attributes from dsDoba to the codes linked to the
        ' calendar, and distinct keeps one row per combination. A link without a matching dsDoba
        ' row yields null dsDoba columns.
        strsql = "Select distinct dsDoba.KodDoba, dsDoba.NocnaAN, dsDoba.NazovDoba, dsDoba.TypDoba, dsDoba.DennyFond from dsDobyKal left join dsDoba on (dsDobyKal.KodDoba = dsDoba.KodDoba) WHERE " & strKodKalend
        Try
            ' naplna grid informaciami
            gridDobyKal.SuspendBinding()
            ' (pre istotu) vycisti data
            mTableDobyKal.Clear()
            ' nacitaj data
            mCisDobyKal.LoadData(strsql)
            ' deklarujeme este raz tabulku
            mTableDobyKal = mCisDobyKal.cisDataTable
            ' The grid is bound again to whatever table the loader now exposes after LoadData.
            gridDobyKal.SetDataBinding(mTableDobyKal)
            gridDobyKal.SetAutoColWidth(1, False)
        Catch errDS As CDSException
            CGlobalFrm.MessageException(errDS)
            ' On failure a warning is shown in the grid. Neither catch returns, so the cursor is
            ' still reset below.
            gridDobyKal.WarningShow()
        Catch err As Exception
            CGlobalFrm.MessageException(New CDSException(err.Message, err, Me.Name & "-VyplnDobyKal"))
            gridDobyKal.WarningShow()
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Uses the same filter rules as VyplnDobyKal. Here the filter goes through WhereString and a
    ''' LoadData call without SQL. The table is checked for Nothing first, because nothing may have
    ''' been loaded into it before the first call.
    ''' </summary>
    Private Sub VyplnKalPlan(ByVal KodKal As String)

        Cursor.Current = Cursors.WaitCursor
        ' vytvor gridu
        gridKalPlan.WarningHide()

        Dim strWere As String
        If KodKal <> "" Then
            strWere = " KodKal = '" & KodKal.Replace("'", "''") & "'"
        Else
            strWere = "0=1"
        End If

        ' naplna grid informaciami
        Try
            gridKalPlan.SuspendBinding()
            ' (pre istotu) vycisti data
            If Not mTableKalPlan Is Nothing Then
                mTableKalPlan.Clear()
            End If
            mCisKalPlan.WhereString = strWere
            mCisKalPlan.LoadData()
            mTableKalPlan = mCisKalPlan.cisDataTable
            gridKalPlan.SetDataBinding(mTableKalPlan)
            gridKalPlan.SetLastColWidth()
        Catch errDS As CDSException
            CGlobalFrm.MessageException(errDS)
            gridKalPlan.WarningShow()
        Catch err As Exception
            CGlobalFrm.MessageException(New CDSException(err.Message, err, Me.Name & "-VyplnKalPlan"))
            gridKalPlan.WarningShow()
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Mirrors VyplnKalPlan for the monthly fund table, and relies on mCisKalFond having been
    ''' initialized in Init under DB_RozsUzav.
    ''' </summary>
    Private Sub VyplnKalFond(ByVal KodKal As String)

        Cursor.Current = Cursors.WaitCursor
        ' vytvor gridu
        gridKalFond.WarningHide()

        Dim strWere As String
        If KodKal <> "" Then
            strWere = " KodKal = '" & KodKal.Replace("'", "''") & "'"
        Else
            strWere = "0=1"
        End If

        ' naplna grid informaciami
        Try
            gridKalFond.SuspendBinding()
            ' (pre istotu) vycisti data
            If Not mTableKalFond Is Nothing Then
                mTableKalFond.Clear()
            End If
            mCisKalFond.WhereString = strWere
            mCisKalFond.LoadData()
            mTableKalFond = mCisKalFond.cisDataTable
            gridKalFond.SetDataBinding(mTableKalFond)
            gridKalFond.SetLastColWidth()
        Catch errDS As CDSException
            CGlobalFrm.MessageException(errDS)
            gridKalFond.WarningShow()
        Catch err As Exception
            CGlobalFrm.MessageException(New CDSException(err.Message, err, Me.Name & "-VyplnKalFond"))
            gridKalFond.WarningShow()
        End Try
        Cursor.Current = Cursors.Default

    End Sub

End Class
