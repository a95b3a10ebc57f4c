' Sets up a form that browses and edits rows of the "dsDoba" table, with three editable subgrids
' for restrictions, breaks and other surcharges. Init checks the shared connection, creates and
' configures one data object per table, loads the main table, then binds it to netBrowseDetail1
' with column styles built by NastavGrid, after NastavDetail has prepared the subgrids. Each grid
' receives a Collection of CDataGridAColumn objects whose MappingName values refer to columns of
' the bound table, and formatter callbacks supply per-row text and image index. When the browse
' control selects a row, OnShowDetail turns it into a Doba object and fills the detail panel, or
' clears the panel when nothing is selected.
Option Compare Text
Option Strict Off
Option Explicit On

Imports SvydoCalc.SC_Data
Imports SvydoCalc.SC_Data.SC_SharedCis
Imports CalriTro
Imports ControlLib
Imports ControlLib.netBrowseDet

Partial Public Class frmDoby

    Inherits System.Windows.Forms.Form

#Region "Premenne"

    'event požiadaca formulár frmVyberCis o zobrazenie načítaných dát

#End Region
#Region "Init"

    ''' <summary>
    ''' Returns False and stops early when dbConn is missing or closed, or when loading the main
    ''' table throws, so callers must check the result before showing the form. The steps run in a
    ''' fixed order: data objects are configured, the main rows are loaded, then subgrids and the
    ''' main grid are bound.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "",
                         Optional ByVal SearchValue As String = "") As Boolean

        Main.[Global].JazykovaVerzia(Me)
        ' The label texts are saved after JazykovaVerzia has processed the form, so the stored
        ' values are the texts produced by that call.
        mLabelCasMozny = Me.lblCasMozny.Text
        mLabelCasPovinny = Me.lblCasPrit.Text

        ' An empty ColSearchName leaves mColSearchName and mSearchValue unchanged, so SearchValue
        ' alone has no effect.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' A missing connection and a closed one show the same message and return before any data
        ' object is created or the wait cursor is set.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Pending window messages are processed first so the form can repaint before the wait
        ' cursor appears and the slower loading begins.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        mCisM = New DobaOp
        ' WhereString is read once here, and this cached filter is the one passed to the main data
        ' object.
        mWhereString = WhereString
        Dim where As String = mWhereString
        Dim order As String

        mCisM.TableName = "dsDoba"
        ' Init only configures the object with connection and filter; rows are read later by
        ' LoadData, inside the open-connection check.
        mCisM.Init(dbConn, False, where, order, False)

        'incializacia čsloiníka Obmedzení
        mCisObmedz.TableName = "dsObmedzenie"
        ' The restriction data object has no filter and is ordered by KodPrerus.
        mCisObmedz.Init(dbConn, False, "", "KodPrerus", False)

        'incializacia čsloiníka Pauzy
        mCisPauzy = New DobaPauzaOp
        ' The break and surcharge objects both use the table name "dsParam", with no filter and no
        ' order.
        mCisPauzy.TableName = "dsParam"
        mCisPauzy.Init(dbConn, False, "", "", False)
        ' mTablePauzy is built locally with six string columns; NastavGridPauza maps styles to
        ' only three of them, so the other three are held in the table without being shown.
        mTablePauzy = New DataTable
        mTablePauzy.Columns.Add("KodDoba", GetType(String))
        mTablePauzy.Columns.Add("PauzaDlzka", GetType(String))
        mTablePauzy.Columns.Add("PauzaOd", GetType(String))
        mTablePauzy.Columns.Add("PauzaDo", GetType(String))
        mTablePauzy.Columns.Add("PC", GetType(String))
        mTablePauzy.Columns.Add("PauzaPrerus", GetType(String))

        ' ina pripl 
        'incializacia čsloiníka ine pripplatky 
        mCisInePripl = New DobaInepriplOp
        mCisInePripl.TableName = "dsParam"
        mCisInePripl.Init(dbConn, False, "", "", False)

        ' The surcharge table's columns come from VytvorTablePreInePripl; the styles in
        ' NastavGridInePripl refer to those column names.
        DobaInepriplOp.VytvorTablePreInePripl(mTableInePripl)



        ' The connection state is read again after the data objects were configured; if it is no
        ' longer open, the same message is shown and Init fails.
        If dbConn.GetStateConn = ConnectionState.Open Then

            Try
                ' A CDSException is shown unchanged, while any other exception is wrapped into a
                ' CDSException tagged with the form name and "-Init", so the message routine
                ' receives a single type. Each branch restores the cursor because the wait cursor
                ' is still active.
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            Dim colstyles As Collection
            ' colstyles is created inside NastavGrid through the ByRef parameter.
            NastavGrid(colstyles)

            ' The subgrids are initialized before netBrowseDetail1.Init, so they already exist
            ' when the main control starts showing detail.
            NastavDetail()

            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)
            ' In edit mode, creating a new record by copying is disabled.
            If ModFormulara = eBrowseDetailMod.modEditacia Then
                mnuNovyKopiou.Enabled = False
            End If
            ' ak nie je pristupovy klud tak zakazat
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" AndAlso ModFormulara <> eBrowseDetailMod.modEditacia Then
                ' The code-change menu is enabled only when PristPrava equals "4" and the form is
                ' not in edit mode. SAP import also requires DB_RozsUzav. Otherwise both keep
                ' their designer state.
                mnuZmenaKodu.Enabled = True
                If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
                    mnuImportSAP.Enabled = True
                End If
            End If

        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        ' Reaching this line means the main browse control has been bound to the loaded table.
        Return True

    End Function

#End Region

#Region "Formular Events"
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Moves the grid to the row matching the column and value stored by Init. Resetting the
        ' cursor here ends the wait state set in frmDoby_Load and Init.
        CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmDoby_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is taken from frmMain's resources, so both forms show the same icon.
        Me.Icon = (New System.Resources.ResourceManager(GetType(frmMain))).GetObject("$this.Icon")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub

#End Region
#Region "Nastav Grid"

    ''' <summary>
    ''' Columns appear in the order they are added. The KodSAP column is included only when
    ''' DB_RozsUzav is True, the same condition that makes eKodSAP visible in NastavDetail.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim grid1 As New ControlLib.CDataGridAColumn
        grid1.MappingName = "KodDoba"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        grid1.Width = 130
        grid1.ImageAlignment = System.Windows.Forms.HorizontalAlignment.Right
        ' The code column draws an image from imgDennaNocna at the index FormatujDennaNocna
        ' returns alongside the text.
        grid1.DataFormatter = AddressOf FormatujDennaNocna
        grid1.ImageList = imgDennaNocna
        grid1.DrawImage = True
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "NazovDoba"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        grid1.Width = 2
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "TypDoba"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Typ doby", "")
        grid1.Alignment = HorizontalAlignment.Left
        grid1.NullText = ""
        grid1.ImageAlignment = System.Windows.Forms.HorizontalAlignment.Left
        grid1.DataFormatter = AddressOf FormatujTypDoby
        grid1.Width = 70
        colstyles.Add(grid1)

        grid1 = New CDataGridAColumn
        grid1.MappingName = "DennyFond"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Denný fond", "")
        grid1.Width = 80
        ' Format is set through the DataGridTextBoxColumn base type; "HH:mm" shows only hours and
        ' minutes of the stored value.
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
            grid1 = New CDataGridAColumn
            grid1.MappingName = "KodSAP"
            grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód SAP", "")
            grid1.Width = 80
            grid1.NullText = ""
            colstyles.Add(grid1)
        End If

    End Sub

    'format noveho stlpca  obrazok  pre príznak diennej nociennej
    Private Function FormatujDennaNocna(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        ' Reads fields from the whole row late bound (Option Strict Off), not from the cell value
        ' o. For example, a row with NocnaAN True gets image index 1 next to its KodDoba text, and
        ' False gets 0. With no row, the index is -1 and the text is empty.
        If CelyObjekt Is Nothing = False Then
            Dim toNocny As Boolean = CelyObjekt.ITEM("NocnaAN")
            Dim nazov As String = CelyObjekt.ITEM("KodDoba")

            If toNocny = True Then
                imgIndex = 1
            Else
                imgIndex = 0
            End If

            Return nazov
        Else
            imgIndex = -1
            Return ""
        End If
    End Function

    'format noveho stlpca  obrazok  pre typy doby 
    Private Function FormatujTypDoby(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim vystup As String
        ' typ doby
        Select Case CStr(o)
            Case "P" 'pevna
                vystup = opPevna.Text
            Case "R" 'pruzna
                vystup = opPruzna.Text
            Case "K" 'klzava
                vystup = opKlzava.Text
            Case "V" 'volna
                vystup = opVolna.Text
            Case "N" 'neobmedzena
                vystup = opNeobmedzena.Text

        End Select

        Return vystup
    End Function

#Region "Nastavenie gridu pre obmedzeni "

    ''' <summary>
    ''' IDObm is added with width 0. Dates use "dd.MM.yyyy" and times use "HH:mm".
    ''' </summary>
    Private Sub NastavGridObmedz(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim grid1 As New ControlLib.CDataGridAColumn
        grid1.MappingName = "IDObm"
        grid1.HeaderText = "IDobm"
        grid1.Width = 0
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "KodPrerus"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód preruš.", "Prerušenie")
        grid1.Width = 70
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "TextObm"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Popis obmedzenia", "Popis")
        grid1.Width = 80
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "MaxRozsah"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Max.", "")
        grid1.Width = 40
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "CasObmOd"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Od", "")
        grid1.Width = 40
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "CasObmDo"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Do", "")
        grid1.Width = 40
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PlatnostObmOd"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Platnosť od", "")
        grid1.Width = 75
        CType(grid1, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PlatnostObmDo"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Platnosť do", "")
        CType(grid1, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        grid1.NullText = ""
        grid1.Width = 75
        colstyles.Add(grid1)
    End Sub
#End Region
    ' vykresli grid pauzy 
    Private Sub NastavGridPauza(ByRef colstyles As Collection)
        ' Only the length, start and end columns of mTablePauzy get styles, each formatted as
        ' "HH:mm".
        colstyles = New Collection


        Dim grid1 As New ControlLib.CDataGridAColumn
        grid1.MappingName = "PauzaDlzka"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Trvanie", "")
        grid1.Width = 60
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PauzaOd"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Od", "")
        grid1.Width = 60
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PauzaDo"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Do", "")
        grid1.Width = 60
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

    End Sub
    ' vykresli grid ine priplatky 
    Private Sub NastavGridInePripl(ByRef colstyles As Collection)
        ' KodDoba, PriplMin and PriplMax are added with width 0, while PriplOd and PriplDo are
        ' formatted as "HH:mm".
        colstyles = New Collection
        Dim grid1 As New ControlLib.CDataGridAColumn
        grid1.MappingName = "KodDoba"
        grid1.HeaderText = ""
        grid1.Width = 0
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "KodPrerus"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Príplatok", "")
        grid1.Width = 100
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PriplOd"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Od", "")
        grid1.Width = 60
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PriplDo"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Do", "")
        grid1.Width = 60
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PriplMin"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Min.", "")
        grid1.Width = 0
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PriplMax"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Max.", "")
        grid1.Width = 0
        CType(grid1, DataGridTextBoxColumn).Format = "HH:mm"
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PriplZaok"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zaokr.", "")
        grid1.Width = 60
        grid1.NullText = ""
        colstyles.Add(grid1)

        grid1 = New ControlLib.CDataGridAColumn
        grid1.MappingName = "PriplTyp"
        grid1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotiť v dňoch", "")
        grid1.Width = 2
        grid1.NullText = ""
        colstyles.Add(grid1)

    End Sub


#End Region

#Region "Detail events"
    ''' <summary>
    ''' Relies on Init having already created mTableInePripl and mTablePauzy, because both are bound
    ''' here.
    ''' </summary>
    Private Sub NastavDetail()

        ' Limits eKodDoba to ASCII digits, letters, hyphen and underscore.
        eKodDoba.AcceptableChars = "0123456789" & "abcdefghijklmnopqrstuvwzxy" & "ABCDEFGHIJKLMNOPQRSTUVWZXY" & "-_"

        If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
            Me.lblKodSAP.Visible = True
            Me.eKodSAP.Visible = True
        End If
        ' Gives the main control's insert button the translated caption "Nová".
        Me.netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Nová", ""))

        ' grid Ine priplatky
        Dim colstyles4 As Collection
        NastavGridInePripl(colstyles4)

        ' Every subgrid is set to single selection, master-only mode and edit mode, with the
        ' Opravit button hidden and insert placed before delete.
        gridInePripl.EnableMultiSelection = False
        gridInePripl.MasterOnly = True
        gridInePripl.ButtonVisible(eButtons.btnOpravit, False)
        gridInePripl.ButtonPosition(eButtons.btnVlozit, 0)
        gridInePripl.ButtonText(eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridInePripl.ButtonPosition(eButtons.btnOdstranit, 1)


        gridInePripl.Init(eBrowseDetailMod.modEditacia, mTableInePripl, colstyles4)


        'grid obmedzeni
        Dim table As New DataTable

        Dim colstyles As Collection
        NastavGridObmedz(colstyles)

        gridObmedz.EnableMultiSelection = False
        gridObmedz.MasterOnly = True
        gridObmedz.ButtonVisible(eButtons.btnOpravit, False)
        ' gridObmedz adds btnButton1, labelled "Detail", at position 0, which shifts insert to 1
        ' and delete to 2.
        gridObmedz.ButtonPosition(eButtons.btnButton1, 0)
        gridObmedz.ButtonVisible(eButtons.btnButton1, True)
        gridObmedz.ButtonText(eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Detail", ""))
        gridObmedz.ButtonEnable(eButtons.btnButton1, True)

        gridObmedz.ButtonPosition(eButtons.btnVlozit, 1)
        gridObmedz.ButtonText(eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridObmedz.ButtonPosition(eButtons.btnOdstranit, 2)

        ' gridObmedz is bound to a new empty DataTable with no columns. The local variable is
        ' cleared right afterwards, so this method keeps no reference to it.
        gridObmedz.Init(eBrowseDetailMod.modEditacia, table, colstyles)
        table = Nothing
        ' grid pauzyy
        Dim colstyles3 As Collection
        NastavGridPauza(colstyles3)

        gridPauzy.EnableMultiSelection = False
        gridPauzy.MasterOnly = True
        gridPauzy.ButtonVisible(eButtons.btnOpravit, False)
        gridPauzy.ButtonPosition(eButtons.btnVlozit, 0)
        gridPauzy.ButtonText(eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridPauzy.ButtonPosition(eButtons.btnOdstranit, 1)

        ' gridPauzy is bound to the form-level mTablePauzy, so rows added in the grid go into that
        ' table.
        gridPauzy.Init(eBrowseDetailMod.modEditacia, mTablePauzy, colstyles3)
    End Sub

    ''' <summary>
    ''' If FrmCreateCisObj returns False, the handler exits without calling VyplnDetail, and the
    ''' detail panel keeps its previous contents. A Nothing selection clears the panel instead.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        If current Is Nothing = False Then
            Dim doba As Doba

            ' With an empty main table, doba stays Nothing and VyplnDetail is called with
            ' Nothing.
            If mCisM.cisDataTable.Rows.Count > 0 Then
                'Nastavenie pracov6ej tabulky
                If FrmCreateCisObj(current.row, doba, mCisM) = False Then
                    Exit Sub
                End If
            End If

            VyplnDetail(doba)
        Else
            ClearDetail()
        End If
    End Sub


#End Region


End Class
