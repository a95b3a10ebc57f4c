' A Windows Form browses one code-list table and edits its rows in a browse/detail control, and it
' can also be used to pick records. Init must run before the form is shown: it checks the shared
' connection, loads rows through ZamIneSkupCisOp, builds the grid columns and hands the table to
' netBrowseDetail1. The control's Before* events open a database transaction, and for edits they
' lock the record. OnPotvrdit writes the change under a savepoint and then commits, while OnZrusit
' and closing the form roll back. The form tracks the open transaction in mTransNumber, and every
' Frm* wrapper reports its errors through CGlobalFrm.MessageException.
Option Compare Text

Imports System.ComponentModel
Imports ControlLib
Imports ControlLib.CApplication
Imports CalriTro


Public Class frmZamIneSkupCis
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Raised after VybranyObjekt has been set. With multi-selection it is raised once for each
    ''' selected row and VybranyObjekt is overwritten each time, so a listener must read the value
    ''' inside its handler.
    ''' </summary>
    Public Event OnVybranyZaznam()
    '0-Samostatna spustena forma
    '1-Prezeranie detailu
    '2-Editacia detailu
    '3-Vkladanie detailu
    Public ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Holds the record object that OnVybrat built from a grid row. It is left as Nothing when the
    ''' table had no rows.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Set this before calling Init. Init copies it into mWhereString and passes it to mCisM.Init
    ''' as the load filter.
    ''' </summary>
    Public WhereString As String

    'databazove spojenia
    Dim dbConn As CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Created in Init, and nearly every handler dereferences it, so Init must have run first. The
    ''' Closing handler sets it to Nothing.
    ''' </summary>
    Dim mCisM As ZamIneSkupCisOp
    Dim mTableM As DataTable

    Dim mWhereString As String
    Dim mWhereStringPoFiltri As String
    Dim mOrderString As String
    Dim mAktualneUdaje As Boolean
    Dim mPaintPrvyKrat As Boolean = True

    Dim mNovaZamIneSkupCis As Boolean
    Dim mEditaciaDetailu As Boolean = False

    ''' <summary>
    ''' These two keep the search criteria from Init. netBrowseDetail1_Load uses them to move the
    ''' grid to a matching row. When ColSearchName is empty they stay Nothing.
    ''' </summary>
    Dim mColSearchName As String
    Dim mSearchValue As String
    ''' <summary>
    ''' Set by TransBegin. Commit and rollback act only while it is above -1. A commit or rollback
    ''' sets it back to -1.
    ''' </summary>
    Dim mTransNumber As Integer = -1
    ''' <summary>
    ''' A fixed savepoint name. FrmMakeTransSavePoint creates it and FrmTransRollBackToSave rolls
    ''' back to it.
    ''' </summary>
    Dim mSavePoint As String = "frmZamIneSkupCis"
    ''' <summary>
    ''' Holds the Boolean that dbConn.TransSave returned on the latest FrmMakeTransSavePoint call.
    ''' FrmTransRollBackToSave does nothing while it is False.
    ''' </summary>
    Dim mExistujeSavePoint As Boolean


    ''' <summary>
    ''' Returns False and shows a message when the connection is missing or closed, or when loading
    ''' fails. On every failure path except the missing or closed check at the top, the cursor is
    ''' put back to default. On success the wait cursor stays on until netBrowseDetail1_Load resets
    ''' it. Multivyber decides which branch OnVybrat takes.
    ''' </summary>
    Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "", Optional ByVal Multivyber As Boolean = False) As Boolean
        Dim strWhere As String
        Dim colstyles As Collection

        [Global].JazykovaVerzia(Me)

        'ulozenie vyhladavacie kriteria pre vyhladavanie v datach
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        'kontrola databazoveho spojenia
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        ' Pending window messages are processed first, and then the wait cursor is set.
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Inicializacia objektov
        mCisM = New ZamIneSkupCisOp

        ' - Zarazka
        mWhereString = WhereString

        mCisM.TableName = "dsZamIneSkupCis"
        ' mCisM.Init gets the filter, and the table name must be assigned before this call.
        mCisM.Init(dbConn, False, mWhereString, strWhere, False)

        'Nacitanie dat
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try

                'Natiahnutie datovej tabulky
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

            Catch oex As CDSException
                CGlobalFrm.MessageException(oex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            'Nastavenie gridu
            NastavGrid(colstyles)

            netBrowseDetail1.EnableMultiSelection = Multivyber

            'inicializacia detailu
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)

        Else
            CMsgText.MessageWDS("110")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        Return True

    End Function


#Region "Nastavenie Gridu, detailu"

    ''' <summary>
    ''' Runs when the control loads, after Init has finished. It sizes the last column, moves to the
    ''' row that matches the stored search criteria, and ends the wait cursor started in Init.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load

        netBrowseDetail1.SetLastColWidth()

        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmZamIneSkupCis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is read from frmMain's resources, not from this form's resources.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the two main-grid columns. The name column gets FormatujColorSkup as its color
    ''' formatter, so each cell's background comes from the row's ZamIneSkupPozn value.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim clmstyle As ControlLib.CDataGridAColumn

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "ZamIneSkupKod"
        clmstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Kód")
        clmstyle.Width = 50
        clmstyle.NullText = ""
        colstyles.Add(clmstyle)

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "ZamIneSkupText"
        clmstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Názov")
        clmstyle.DataColorFormatter = AddressOf FormatujColorSkup
        clmstyle.Width = 2
        clmstyle.NullText = ""
        colstyles.Add(clmstyle)


    End Sub

    ''' <summary>
    ''' One shared brush serves every cell and every instance of the form. Its color is changed on
    ''' each call, so the brush handed back stays valid only until the next cell is formatted.
    ''' </summary>
    Private Shared ReadOnly mBrushSkup As New SolidBrush(Color.White)
    ''' <summary>
    ''' Reads ZamIneSkupPozn from the whole row. If the text contains "|", it keeps the text up to
    ''' the last "|", splits that on "|", and uses the first piece as an ARGB integer. Example:
    ''' "-16711936|x|" gives "-16711936|x", then "-16711936", which is 0xFF00FF00, an opaque green
    ''' background. "abc" has no "|", and "|5" gives an empty first piece, so in both cases brushB
    ''' is left unchanged.
    ''' </summary>
    Private Function FormatujColorSkup(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        Dim Stlpcek As String = CelyObjekt.ITEM("ZamIneSkupPozn") & ""
        Dim ColorStr() As String
        Dim ColorBack As Integer

        If Stlpcek <> "" AndAlso InStr(Stlpcek, "|") > 0 Then
            ColorStr = Split(Mid(Stlpcek, 1, InStrRev(Stlpcek, "|") - 1), "|")
            If ColorStr.Length > 0 AndAlso ColorStr(0) <> "" AndAlso IsNumeric(ColorStr(0)) AndAlso CDbl(ColorStr(0)) >= Integer.MinValue AndAlso CDbl(ColorStr(0)) <= Integer.MaxValue Then
                ' A numeric value outside Integer range is skipped. A value with no alpha
                ' byte draws transparent: 16711680 (0x00FF0000) has alpha 0.
                ColorBack = CInt(ColorStr(0))
                mBrushSkup.Color = Color.FromArgb(ColorBack)
                brushB = mBrushSkup
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds a column set for an employee list: personal number, names, org unit and start/end
    ''' dates in dd.MM.yyyy format. The code column keeps its mapping but gets width 0.
    ''' </summary>
    Private Sub NastavGridZalozkaZam(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim clmstyle As ControlLib.CDataGridAColumn

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "ZamIneSkupKod"
        clmstyle.HeaderText = "KS"
        clmstyle.Width = 0
        colstyles.Add(clmstyle)

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "OsCislo"
        clmstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Osobné číslo")
        clmstyle.Width = 80
        colstyles.Add(clmstyle)

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "Priezvisko"
        clmstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko")
        clmstyle.Width = 100
        colstyles.Add(clmstyle)

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "Meno"
        clmstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Meno")
        clmstyle.Width = 10
        colstyles.Add(clmstyle)

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "KodOrg"
        clmstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Org. útvar")
        clmstyle.Width = 70
        colstyles.Add(clmstyle)

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "DatNastup"
        clmstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Dát. nástupu")
        clmstyle.Format = "dd.MM.yyyy"
        clmstyle.Width = 80
        colstyles.Add(clmstyle)

        clmstyle = New ControlLib.CDataGridAColumn
        clmstyle.MappingName = "DatVystup"
        clmstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Dát. výstupu")
        clmstyle.Format = "dd.MM.yyyy"
        clmstyle.NullText = ""
        clmstyle.Width = 80
        colstyles.Add(clmstyle)
    End Sub

    ''' <summary>
    ''' Turns the current grid row into a ZamIneSkupCis object and shows it. If the table is empty,
    ''' o stays Nothing, VyplnDetail returns at once and the fields keep their old text. A Nothing
    ''' current clears the fields.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim o As ZamIneSkupCis


        If Not current Is Nothing Then

            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, o, mCisM) Then
                    Exit Sub
                End If
            End If
            VyplnDetail(o)
        Else
            ClearDetail()

        End If

    End Sub

    ''' <summary>
    ''' A Nothing object is ignored, so the fields are left as they were.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As ZamIneSkupCis)
        If o Is Nothing Then Exit Sub

        eZamIneSkupKod.tbText = o.ZamIneSkupKod
        eZamIneSkupText.tbText = o.ZamIneSkupText
        eZamIneSkupPozn.tbText = o.ZamIneSkupPozn

    End Sub

    ''' <summary>
    ''' Opens a transaction before a new record is entered. If that fails, pokracuj=False cancels
    ''' the insert. On success the fields are cleared, and the wait cursor stays on until OnVlozit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Same as a plain insert, except the fields are not cleared, so the new record starts from the
    ''' values of the current one.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            pokracuj = True
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Focus goes to the code field, because OnEnableDetail makes the code editable only for new
    ''' records.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eZamIneSkupKod.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eZamIneSkupKod.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub ClearDetail()
        eZamIneSkupKod.tbText = ""
        eZamIneSkupText.tbText = ""
        eZamIneSkupPozn.tbText = ""

    End Sub


#End Region

#Region "Toolbar udalosti"


    ''' <summary>
    ''' The data menu is disabled while the detail is editable. The code field can be edited only
    ''' for a new record. Existing records are locked and found again by their code, so changing it
    ''' would break both.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail

        If enabledetail Then
            If netBrowseDetail1.NovyZaznam Then
                eZamIneSkupKod.EnableEdit = True
            Else
                eZamIneSkupKod.EnableEdit = False
            End If

            eZamIneSkupText.EnableEdit = True
            eZamIneSkupPozn.EnableEdit = True
        Else
            eZamIneSkupKod.EnableEdit = False
            eZamIneSkupText.EnableEdit = False
            eZamIneSkupPozn.EnableEdit = False
        End If

    End Sub

    ''' <summary>
    ''' Checks that code and name are filled in. Then it builds an object from the fields, sets a
    ''' savepoint, and inserts or updates. On error it rolls back only to the savepoint, so the
    ''' outer transaction stays open: the user can correct the data and confirm again, or cancel
    ''' through OnZrusit. On success it commits, reloads, and moves the grid to the saved code.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        'ak nieje vyplneny povinny udaj
        If Trim(eZamIneSkupKod.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text)
            pokracuj = False
            eZamIneSkupKod.TextBoxFocus()
            Exit Sub
        End If
        If Trim(eZamIneSkupText.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text)
            pokracuj = False
            eZamIneSkupText.TextBoxFocus()
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim TransObject As ZamIneSkupCis
        Dim chyba As Boolean
        Dim irowsave As Integer


        TransObject = New ZamIneSkupCis


        ' The values are stored untrimmed, and only the grid lookup below trims the code.
        TransObject.ZamIneSkupKod = eZamIneSkupKod.tbText
        TransObject.ZamIneSkupText = eZamIneSkupText.tbText
        TransObject.ZamIneSkupPozn = eZamIneSkupPozn.tbText

        'Vytvorenie savepointu
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        'samotne vykonanie zmien
        chyba = False
        Try
            If novyzaznam Then
                mCisM.InsertRecord(TransObject)
            Else
                mCisM.UpdateRecord(TransObject)
            End If

        Catch oex As CDSException
            oex.InfoText = lblKod.Text & ": " & TransObject.ZamIneSkupKod
            CGlobalFrm.MessageException(oex)
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & TransObject.ZamIneSkupKod})
            chyba = True
        End Try

        If chyba Then
            FrmTransRollBackToSave()

            TransObject = Nothing


            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If


        ' Prerobenie na prezeranie
        If Not FrmTransCommit() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        ' The reload makes the newly written row appear in the grid before it is searched for.
        MyCisAndControlRefresh()


        ' On this path TransObject is always set, so the grid is positioned on the trimmed code in
        ' column 0.
        If Not TransObject Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(TransObject.ZamIneSkupKod), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

        ' Koniec zmien

    End Sub

    ''' <summary>
    ''' In single mode it builds the current row's object, stores it, closes the form and then
    ''' raises the event, so the listener runs after Close. In multi mode it raises the event once
    ''' per selected row. A row that fails to convert is skipped after its error message. With no
    ''' selected rows it falls back to the current row.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim o As Object


        If netBrowseDetail1.EnableMultiSelection = False Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                    Exit Sub
                End If
            End If

            VybranyObjekt = o
            o = Nothing
            Me.Close()

            RaiseEvent OnVybranyZaznam()
        Else
            ' Multivyber
            If Not netBrowseDetail1.SelectedRows Is Nothing Then
                If netBrowseDetail1.SelectedRows.Count > 0 Then
                    Dim myobject As Object
                    ' SelectedRows items are passed as they are, while the current object is
                    ' passed through its Row.
                    For Each myobject In netBrowseDetail1.SelectedRows
                        If FrmCreateCisObj(myobject, o, mCisM) Then
                            VybranyObjekt = o
                            RaiseEvent OnVybranyZaznam()
                        End If
                    Next
                Else
                    If mCisM.cisDataTable.Rows.Count > 0 Then
                        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                            Exit Sub
                        End If
                    End If
                    VybranyObjekt = o
                    RaiseEvent OnVybranyZaznam()
                    o = Nothing
                End If
            Else
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                        Exit Sub
                    End If
                End If
                VybranyObjekt = o
                RaiseEvent OnVybranyZaznam()
                o = Nothing
            End If

            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Rolls back the open transaction, which also drops the record lock. FrmTransRollBack returns
    ''' False when mTransNumber is -1, so with no open transaction the handler exits here. Otherwise
    ''' it remembers the current row's code, reloads to throw away unsaved grid changes, and moves
    ''' back to that code.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Dim o As Object

        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Odblokovanie zaznamu v TableLoks
        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()
        If Not o Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(o.ZamIneSkupKod), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does nothing when the table is empty. After the user confirms, it opens a transaction with a
    ''' savepoint and deletes the record. uzivatelOK is True when the delete threw. In that case it
    ''' rolls back to the savepoint and then the whole transaction; otherwise it commits. The grid
    ''' then goes back to the old index, because the deleted row's code no longer exists.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim uzivatelOK As Boolean
        Dim OldPos As Integer = netBrowseDetail1.GetGridPosition()

        Dim TransObject As Object
        Dim TransObjectStr As String


        If mCisM.cisDataTable.Rows.Count > 0 Then

            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.row, TransObject, mCisM) Then
                Exit Sub
            End If

            ' Otazka na operator

            If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
                Application.DoEvents()
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                If Not FrmTransBegin() Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                FrmMakeTransSavePoint()


                Try
                    mCisM.DeleteRecord(TransObject)
                    uzivatelOK = False
                Catch oex As CDSException
                    oex.InfoText = lblKod.Text & ": " & TransObject.ZamIneSkupKod
                    CGlobalFrm.MessageException(oex)
                    uzivatelOK = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                    uzivatelOK = True
                End Try

            Else
                TransObject = Nothing
                System.Windows.Forms.Cursor.Current = Cursors.Default
                netBrowseDetail1.GridFocus()
                Exit Sub
            End If

            TransObject = Nothing

            ' Both rollbacks are needed: the first undoes the delete, and the second ends the
            ' transaction and resets mTransNumber.
            If uzivatelOK Then
                FrmTransRollBackToSave()
                FrmTransRollBack()
            Else
                FrmTransCommit()
            End If

            MyCisAndControlRefresh()

            netBrowseDetail1.SetGridPosition(OldPos)
            netBrowseDetail1.GridFocus()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub


    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads the table and keeps the user on the same record by its trimmed code, or goes to row
    ''' 0 when nothing was selected. The toolbar, F5 and the menu all use it.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        ' Prerobenie na prezeranie
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim o As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            ' zistim aktualny record
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.row, o, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()
        If Not o Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(o.ZamIneSkupKod), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Escape closes the form only while the detail is not being edited. F5 reloads and F1 opens
    ''' help.
    ''' </summary>
    Private Sub frmZamIneSkupCis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            Me.OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub

    ''' <summary>
    ''' Needs a current row; with an empty table, editing is refused. It opens a transaction and
    ''' locks the row by code, doubling single quotes (O'x becomes 'O''x'). Then ChangedObject
    ''' compares the row with the database. 0 means continue. -1 shows a message, reloads,
    ''' repositions and still continues under the lock. -2 reloads, restores the index and rolls
    ''' back. -999 marks an exception caught here and also rolls back. Any other value leaves
    ''' pokracuj True.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim o As ZamIneSkupCis
        Dim chyba As Boolean = False
        Dim ChangedObject As Integer


        If mCisM.cisDataTable.Rows.Count > 0 Then
            'bol vybranz nejaky riadok
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Vytvorenie savepointu
        If FrmTransBegin() Then
            ' Lock na zaznam

            If FrmLockRecord("dsZamIneSkupCis", "ZamIneSkupKod='" & Replace(o.ZamIneSkupKod, "'", "''") & "'") Then
                pokracuj = True
            Else
                chyba = True
            End If
        Else
            chyba = True
        End If

        If chyba Then
            FrmTransRollBack()
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Try
            ChangedObject = mCisM.ChangedObject(o)
        Catch oex As CDSException
            CGlobalFrm.MessageException(oex)
            ChangedObject = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            ChangedObject = -999
        End Try

        chyba = False
        Select Case ChangedObject
            Case -999
                netBrowseDetail1.GridFocus()
                pokracuj = False
                chyba = True

            Case 0
                pokracuj = True

            Case -1
                ' Iny pouzivatel zmenil rekord
                CMsgText.MessageWDS("111")
                MyCisAndControlRefresh()
                If Not o Is Nothing Then
                    netBrowseDetail1.FindRow(0, Trim(o.ZamIneSkupKod), 0)
                Else
                    netBrowseDetail1.SetGridPosition(0)
                End If
                netBrowseDetail1.GridFocus()
                pokracuj = True

            Case -2
                ' Niekto izolovany vymazal rekord
                CMsgText.MessageWDS("112")
                Dim oldPos As Integer = netBrowseDetail1.GetGridPosition()
                MyCisAndControlRefresh()
                netBrowseDetail1.SetGridPosition(oldPos)
                netBrowseDetail1.GridFocus()
                pokracuj = False
                chyba = True

        End Select

        ' Chyba
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If chyba Then
            FrmTransRollBack()
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Focus goes to the name field, because the code field is read-only when editing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eZamIneSkupText.TextBoxFocus()

    End Sub


    ''' <summary>
    ''' While editing, the user is asked before closing, and a No answer cancels the close.
    ''' Otherwise any open transaction is rolled back so no lock outlives the form. mCisM is then
    ''' released, so no handler that uses it may run after this.
    ''' </summary>
    Private Sub frmZamIneSkupCis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()

        mCisM = Nothing

    End Sub

    ''' <summary>
    ''' The grid gets focus only on the first paint. The flag stops later repaints from taking focus
    ''' back.
    ''' </summary>
    Private Sub frmZamIneSkupCis_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then

            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub


    ''' <summary>
    ''' Grid binding is suspended while mCisM reloads, so the control does not react to a
    ''' half-filled table. Finally resumes binding even on failure. It also resets the cursor, which
    ''' ends any wait cursor the caller set. Returns True only when the reload succeeded.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean


        MyCisAndControlRefresh = False

        ' Refresh pri menach

        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh()
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True

        Catch oex As CDSException
            CGlobalFrm.MessageException(oex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' A late-bound call through Object. On error it shows a message, returns False and leaves
    ''' NewObj as it was.
    ''' </summary>
    Private Function FrmCreateTableRow(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateTableRow(o, NewObj)
            FrmCreateTableRow = True
        Catch oex As CDSException
            CGlobalFrm.MessageException(oex)
            FrmCreateTableRow = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateTableRow = False
        End Try
    End Function

    ''' <summary>
    ''' A late-bound call that builds a record object from a grid row. On error it shows a message,
    ''' returns False and leaves NewObj unchanged, so callers stop on False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch oex As CDSException
            CGlobalFrm.MessageException(oex)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function


    ''' <summary>
    ''' Stores the number that TransBegin returns. Commit and rollback then use it.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean

        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch oex As CDSException
            CGlobalFrm.MessageException(oex)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try

    End Function

    ''' <summary>
    ''' When mTransNumber is -1, nothing is assigned and the result defaults to False with no
    ''' message shown. Callers treat that the same as a failed commit.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean


        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch oex As CDSException
                CGlobalFrm.MessageException(oex)
                FrmTransCommit = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Like commit: with no open transaction it returns False without a message. On success it
    ''' resets mTransNumber to -1.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean

        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch oex As CDSException
                CGlobalFrm.MessageException(oex)
                FrmTransRollBack = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If

    End Function

    Private Function FrmMakeTransSavePoint() As Boolean

        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch oex As CDSException
            CGlobalFrm.MessageException(oex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try

    End Function

    ''' <summary>
    ''' Undoes work done after the savepoint but keeps the transaction open and mTransNumber
    ''' unchanged, so a later commit or rollback is still required. Returns False when no savepoint
    ''' was recorded.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean


        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch oex As CDSException
                CGlobalFrm.MessageException(oex)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If

    End Function

    ''' <summary>
    ''' The where clause is passed as given, so callers must escape quotes themselves, as
    ''' OnBeforeOpravit does.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch oex As CDSException
            CGlobalFrm.MessageException(oex)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try

    End Function


#End Region

    Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens the application's help file at this form's fixed topic page.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamIneSkupCis.htm")
    End Sub

    ''' <summary>
    ''' Passes the work to the control's insert-by-copy action, which raises OnBeforeVlozitKopiou.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        netBrowseDetail1.VlozitKopiouClick()
    End Sub


    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' The same reload as the toolbar and F5, keeping the current record selected.
    ''' </summary>
    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub
End Class
