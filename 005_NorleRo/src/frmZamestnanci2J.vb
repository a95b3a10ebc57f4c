' Employee browse window that lists employees in a netBrowseDetail grid and hands the chosen rows
' back to its opener through VybranyObjekt and the OnVybranyZaznam event. Init must run first: it
' checks the connection, creates the ZamestnanecOp, builds the column styles and loads the rows
' with SQL that FormSQL assembles from the caller's WhereString, the employee filter, the
' exit-date condition and the hidden organisation units. Every later reload (F5, filter on or off,
' the two check boxes, name trimming) goes through OnObnovitNetBrowseDet and
' MyCisAndControlRefresh. These rerun that SQL, can thin the rows by the decoded Heslo column,
' rebind mTableM and return the grid to the same employee. Option Compare Text makes every string
' comparison in this file case-insensitive, including the Select Case labels and InStr.
Option Compare Text

Imports NorleRo.frmZamestnanciFilter
Imports CalriTro
Imports ControlLib
Imports ControlLib.netBrowseDet

Public Class frmZamestnanci2J
    Inherits System.Windows.Forms.Form

    Const cGridZamAC As Integer = 5 'pocet stlpcov v Grid-e obdobny ako v tabulke Autent

#Region " Member"
    ''' <summary>
    ''' Shared application connection; Init refuses to open the window when it is Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    'Vypisuje objekt potomka tohoto formulara 
    Public ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Filled from the grid row just before each OnVybranyZaznam is raised; in multi-selection it
    ''' is overwritten row by row, so a handler must read it during the event.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Extra condition set by the caller before Init; FormSQL puts it first and ANDs the other
    ''' conditions after it. Left empty, it adds nothing.
    ''' </summary>
    Public WhereString As String = ""
    Public Event OnVybranyZaznam()

    Private mCisM As ZamestnanecOp
    ''' <summary>
    ''' The DataTable loaded in Init; the Heslo post-filter, the row counter, the TXT export and the
    ''' name trimming all work on this table.
    ''' </summary>
    Private mTableM As DataTable
    Private mSQL As String
    Private mOrderString As String 'vzostupne poradie 
    ''' <summary>
    ''' mWhereDatVystupX holds the exit-date condition computed once in Init; mWhereDatVystup is the
    ''' copy FormSQL actually applies and is blank whenever the "all" check box is ticked;
    ''' mWhereStringPoFiltri is the WHERE text produced by the filter dialog.
    ''' </summary>
    Private mWhereDatVystup, mWhereDatVystupX, mWhereStringPoFiltri As String

    Private mAktualneUdaje As Boolean

    ''' <summary>
    ''' Makes the Paint handler move focus into the grid on the first paint only.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Remembered filter settings passed to the filter dialog; Nothing means no filter is active,
    ''' and FormSQL and MyCisAndControlRefresh both test it.
    ''' </summary>
    Private mPamatFilter As ZamestnanecFilter

    'vyhladavanie
    Private mColSearchName, mSearchValue As String

    'Transakcie
    Private mTransNumber As Integer 'Urcuje vnorenu transakciu
    Private mSavePoint As String = "frmZamestnanci2J"
    Private mExistujeSavePoint As Boolean

    Private mPovodnyZam As Zamestnanec

    Private WithEvents frmZ As frmZamestnanci2J
    ''' <summary>
    ''' Kept so the "valid calendars" check box can show or hide this column by changing its width.
    ''' </summary>
    Private mColPlatnyKal As CDataGridAColumn


#End Region

#Region "Init"
    ''' <summary>
    ''' Returns False when the window must not be shown: no open connection or a load error.
    ''' ColSearchName and SearchValue are only stored here and used by the grid's Load handler to
    ''' place the cursor on a matching row.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colstyles As Collection

        'Preloz stranku
        [Global].JazykovaVerzia(Me)

        ' An empty column name leaves both search fields unset, so no initial positioning is
        ' requested.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Cisselnicka
        mCisM = New ZamestnanecOp(True, Today.Date) '588 chyba, preto Today.DAte
        mCisM.Nastavenia = GlobalLib.Nastavenia

        ' Computed once, so ticking and unticking chkVsetci can restore the same condition without
        ' asking mCisM again.
        mWhereDatVystupX = mCisM.WhereAktivnyVAktMesiaciDatVystup()
        'Kontrola zobrazovanie prazdnych
        mWhereStringPoFiltri = ""
        ' Only with BezDatVyst = "1" is the check box shown and the exit-date condition applied
        ' from the start; otherwise mWhereDatVystup stays unset and FormSQL adds no exit-date
        ' clause.
        If GlobalLib.Nastavenia.BezDatVyst = "1" Then
            chkVsetci.Visible = True
            mWhereDatVystup = mWhereDatVystupX
        End If
        ' With ZamFilterSoSprac = "1" the window opens already filtered: a filter object with
        ' Aktivny = "0" is remembered, the grid shows the filter as on, and a dialog instance that
        ' is never displayed only turns that object into WHERE text.
        If GlobalLib.Nastavenia.ZamFilterSoSprac = "1" Then
            mPamatFilter = New ZamestnanecFilter()
            mPamatFilter.Aktivny = "0"
            netBrowseDetail1.ZapnutyFilter = True
            Dim frm1 As New frmZamestnanciFilter
            frm1.VytvorWhereFiltra(mPamatFilter)
            mWhereStringPoFiltri = frm1.WhereStringFilter
        End If

        ' The browse SQL and the data are read only after mCisM has received the connection.
        mCisM.Init(dbConn)

        'Nastavime SQL
        mSQL = mCisM.SQLBrowse2J

        ' mOrderString starts as Nothing, which VB treats as equal to "", so the first Init always
        ' sorts by surname ascending.
        If mOrderString = "" Then mOrderString = "dsZamestnanec.Priezvisko ASC"

        If dbConn.GetStateConn() = ConnectionState.Open Then

            ModFormulara = eBrowseDetailMod.modZobraz

            Try
                ' FormSQL combines all current conditions; the resulting table is kept in mTableM
                ' and its row count is shown in ePocet.
                mCisM.LoadData(FormSQL())
                mTableM = mCisM.cisDataTable

                ePocet.Text = mTableM.Rows.Count
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
            'Naplnime collections pre grid
            NastavGrid(colstyles)

            netBrowseDetail1.EnableMultiSelection = True

            'naplnim do gridu
            netBrowseDetail1.Init(ModFormulara + 8, mTableM, colstyles)
            'potrebne dat pre zamestnancov da sa pridavat

            If GlobalLib.Nastavenia.DB_ZamEvidKarta Then
                ' With employee card records enabled, Button2 is placed directly under Button1.
                netBrowseDetail1.Button2.Top = netBrowseDetail1.Button1.Top + netBrowseDetail1.Button1.Height

                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Or _
                GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Or _
                GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Or _
                GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or _
                GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or _
                GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                End If

            End If

        Else
            CMsgText.MessageWDS("110")
            Cursor.Current = Cursors.Default
            Return False
        End If

        Return True

    End Function

#End Region

#Region "Pomocne funkcie"
    ''' <summary>
    ''' Conditions are joined with " AND " in a fixed order: WhereString, filter text, exit-date
    ''' condition, hidden organisation units. Example: WhereString "A=1", filter "B", no exit-date
    ''' condition and NezobOrg "X,Y" with no filtered unit give mSQL &amp; " WHERE A=1 AND B AND
    ''' KodOrg NOT IN (...) ORDER BY dsZamestnanec.Priezvisko ASC".
    ''' </summary>
    Private Function FormSQL() As String
        Dim dsstr, sql As String

        sql = mSQL
        dsstr = ""

        If WhereString <> "" Then dsstr = WhereString
        If mWhereStringPoFiltri <> "" Then
            If dsstr <> "" Then dsstr = dsstr & " AND "
            dsstr = dsstr & mWhereStringPoFiltri
        End If

        If mWhereDatVystup <> "" Then
            If dsstr <> "" Then dsstr = dsstr & " AND "
            dsstr = dsstr & mWhereDatVystup
        End If
        ' NezobOrg is a comma-separated list of organisation units hidden from this list.
        If GlobalLib.Nastavenia.NezobOrg <> "" Then

            ' nie su povolene pre konkretny filter - OrgCislo 
            Dim zobrazit As Boolean = True
            ' Units are hidden unless the remembered filter asks for one of them explicitly.
            ' Filtering on KodOrg "y" with NezobOrg "X,Y" matches "Y", so no NOT IN clause is
            ' added and that unit's employees appear.
            If mPamatFilter IsNot Nothing Then
                If mPamatFilter.KodOrg <> "" Then
                    Dim cstrings() As String = Split(GlobalLib.Nastavenia.NezobOrg, ",")
                    For Each _item As String In cstrings
                        If _item.ToUpper = mPamatFilter.KodOrg.ToUpper Then zobrazit = False
                    Next
                End If
            End If

            If zobrazit Then
                Dim dstring As String = "KodOrg NOT IN (" & CGlobalLibrary.VratZoznamPreIn(GlobalLib.Nastavenia.NezobOrg) & ")"
                If dsstr <> "" Then dsstr = dsstr & " AND "
                dsstr = dsstr & dstring
            End If
        End If

        ' With no conditions at all, the bare browse SQL is used without a WHERE clause.
        If dsstr <> "" Then
            sql = sql & " WHERE " & dsstr
        End If


        If mOrderString <> "" Then
            sql = sql & " ORDER BY " & mOrderString
        End If

        Return sql

    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Runs when the grid loads, so the search column and value given to Init position the
        ' cursor once the data is bound.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)

    End Sub
    Private Sub frmZamestnanci2J_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.Default

    End Sub
    'Column styles
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim colstyle As CDataGridAColumn

        colstyles = New Collection

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "OsCislo"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Osobné číslo")
        ' Colours the personal-number cell from another field of the same row, so the colour
        ' formatter is attached to this column.
        colstyle.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujColorAutDoch)
        colstyle.Width = 80

        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Priezvisko"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko")
        colstyle.Width = 100
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Meno"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Meno")
        colstyle.Width = 65
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "KodOrg"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Org. útvar")
        colstyle.NullText = ""
        colstyle.Width = 80
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "NazovOrg"
        colstyle.HeaderText = ""
        colstyle.NullText = ""
        colstyle.Width = 160
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "KodSkup"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Skupina")
        colstyle.NullText = ""
        If Mid(GlobalLib.Nastavenia.ZobrZam, 2, 1) = "1" Then
            colstyle.Width = 45
        Else
            colstyle.Width = 0
        End If
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "DatNastup"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Dát. nástupu")
        ' The date format is set on the DataGridTextBoxColumn base type, so CDataGridAColumn is
        ' cast to it here.
        CType(colstyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        If Mid(GlobalLib.Nastavenia.ZobrZam, 3, 1) = "1" Then
            colstyle.Width = 80
        Else
            colstyle.Width = 0
        End If
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "DatVystup"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Dát. výstupu")
        CType(colstyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        colstyle.NullText = ""
        If Mid(GlobalLib.Nastavenia.ZobrZam, 4, 1) = "1" Then
            colstyle.Width = 80
        Else
            colstyle.Width = 0
        End If
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "PlatnyKalendar"
        colstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Platný kalendár")
        colstyle.Alignment = HorizontalAlignment.Left
        colstyle.NullText = ""
        colstyle.ImageAlignment = HorizontalAlignment.Left
        colstyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujKalendar)
        colstyle.ImageList = img3216
        colstyle.DrawImage = True
        ' Hidden at first; chkPlatneKal_CheckedChanged widens it to 90 when the calendar variant
        ' of the SQL is used.
        colstyle.Width = 0
        colstyles.Add(colstyle)

        mColPlatnyKal = colstyle

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "CisloKartyZam"
        colstyle.HeaderText = ""
        colstyle.Width = 25
        colstyle.Alignment = HorizontalAlignment.Left
        colstyle.ImageAlignment = HorizontalAlignment.Center
        ' The card column shows only an icon from img2216; FormatujKartu picks which one.
        colstyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujKartu)
        colstyle.ImageList = img2216
        colstyle.ImageIndex = 0
        colstyle.DrawImage = True
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "AktivnyAN"
        colstyle.HeaderText = ""
        colstyle.Width = 25
        colstyle.Alignment = HorizontalAlignment.Left
        colstyle.ImageAlignment = HorizontalAlignment.Center
        colstyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujStav)
        colstyle.ImageList = img2216
        colstyle.ImageIndex = 0
        colstyle.DrawImage = True
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "SledNadcasAN"
        colstyle.HeaderText = ""
        ' Displays "N" for rows flagged true and nothing otherwise, through FormatujNadcas.
        colstyle.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujNadcas)
        colstyle.NullText = ""
        colstyle.Alignment = HorizontalAlignment.Center
        colstyle.Width = 15
        colstyles.Add(colstyle)

    End Sub

    ''' <summary>
    ''' Paints the background light green when the row's AutDoplnanie value is neither DBNull nor
    ''' "0"; otherwise brushB is left as the grid supplied it.
    ''' </summary>
    Private Function FormatujColorAutDoch(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        Dim text As String

        Dim hodnota As Object = CelyObjekt.ITEM("AutDoplnanie")
        If hodnota IsNot DBNull.Value AndAlso hodnota <> "0" Then brushB = System.Drawing.Brushes.LightGreen

        Return text

    End Function

    ''' <summary>
    ''' Chooses the icon in img2216 for the active flag: index 2 when the value is False, index 3
    ''' when it is True.
    ''' </summary>
    Private Function FormatujStav(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim text As String

        If Not CType(o, Boolean) Then
            imgIndex = 2
        Else
            imgIndex = 3
        End If

        Return text
    End Function

    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim text As String

        If Not CType(o, Boolean) Then
            text = ""
        Else
            text = "N"
        End If

        Return text
    End Function
    ''' <summary>
    ''' Empty or DBNull card numbers get image 0 and any other value image 1, so the icon shows
    ''' whether the employee has a card.
    ''' </summary>
    Private Function FormatujKartu(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim text As String

        If o IsNot DBNull.Value Then
            text = CType(o, String)
            If text = "" Then
                imgIndex = 0
            Else
                imgIndex = 1
            End If
        Else
            imgIndex = 0
            text = ""
        End If
        Return text
    End Function

    ''' <summary>
    ''' A non-empty calendar name is drawn as text with imgIndex -1; an empty or DBNull value gets
    ''' image 0 and an empty string.
    ''' </summary>
    Private Function FormatujKalendar(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim text As String

        If o IsNot DBNull.Value Then
            text = CType(o, String)
            If text = "" Then
                imgIndex = 0
            Else
                imgIndex = -1
            End If
        Else
            imgIndex = 0
            text = ""
        End If
        Return text
    End Function

    ''' <summary>
    ''' Zaradenie holds two parts separated by "|"; this returns the first. Appending "" turns
    ''' DBNull into an empty string, so "A|B" gives "A" and DBNull gives "".
    ''' </summary>
    Private Function FormatujZaradenieObm(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            'Treba sparsovt a vrat len meno
            Dim _retval As String = CStr(CelyObjekt.ITEM("Zaradenie") & "")
            Return Split(_retval, "|")(0)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the part after the first "|", or "" when there is none; "A|B" gives "B" and "A"
    ''' gives "".
    ''' </summary>
    Private Function FormatujZaradenieVyh(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            'Treba sparsovt a vrat len vyhodnotenie
            Dim _retval As String = CStr(CelyObjekt.ITEM("Zaradenie") & "")
            Dim arr() As String = Split(_retval, "|")
            If arr.Length > 1 Then
                Return arr(1)
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function


#End Region

    ''' <summary>
    ''' Hands the chosen employees to the opener. In single selection, or in multi-selection with
    ''' nothing marked, the current row is used and the event is raised once. With marked rows the
    ''' event is raised once per row that converts, and rows that fail are skipped. An empty table
    ''' still raises the event with VybranyObjekt = Nothing. A failed conversion of the current row
    ''' leaves the window open.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
#Region " Dvojklik na gridene"
        Dim _NewObj As Object '588

        If netBrowseDetail1.EnableMultiSelection = False Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                'naplnime objekt
                If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, _NewObj, mCisM) Then
                    Exit Sub
                End If
            End If
            VybranyObjekt = _NewObj
            _NewObj = Nothing
            Me.Close()
            RaiseEvent OnVybranyZaznam()
        ElseIf Not netBrowseDetail1.SelectedRows Is Nothing Then
            If netBrowseDetail1.SelectedRows.Count > 0 Then
                For Each obj As Object In netBrowseDetail1.SelectedRows
                    If FrmCreateCisObj(obj, _NewObj, mCisM) Then
                        VybranyObjekt = _NewObj
                        RaiseEvent OnVybranyZaznam()
                    End If
                Next
            Else
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    'naplnime objekt
                    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, _NewObj, mCisM) Then
                        Exit Sub
                    End If
                End If
                VybranyObjekt = _NewObj
                RaiseEvent OnVybranyZaznam()
                _NewObj = Nothing
            End If

        Else
            If mCisM.cisDataTable.Rows.Count > 0 Then
                'naplnime objekt
                If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, _NewObj, mCisM) Then
                    Exit Sub
                End If
            End If
            VybranyObjekt = _NewObj
            RaiseEvent OnVybranyZaznam()
            _NewObj = Nothing

        End If

        Me.Close()

#End Region
    End Sub
    ''' <summary>
    ''' Refreshes the data but keeps the user on the same employee: the current row is turned into
    ''' an object first, then after the reload its trimmed OsCislo is given to FindRow. An empty
    ''' table moves the grid to the first position instead. If the current row cannot be converted,
    ''' nothing is reloaded.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDet()
        Cursor.Current = Cursors.WaitCursor
        Dim _NewObj As Object 'musi byt object po skompilovani navratova hodnota objektu

        If mCisM.cisDataTable.Rows.Count > 0 Then
            'naplnime objekt
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, _NewObj, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

        End If

        MyCisAndControlRefresh()
        If Not _NewObj Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(_NewObj.OsCislo), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Escape closes the window only when the grid is not in edit mode; F5 reloads while keeping
    ''' the selected employee; F1 opens the help topic.
    ''' </summary>
    Private Sub frmZamestnanci2J_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDet()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    ''' <summary>
    ''' zapnutFilter tells the grid whether the filter is on. When no filter exists yet, a blank one
    ''' is created just for the dialog and dropped again if the dialog is cancelled. If a filter was
    ''' already active, cancelling keeps the current WHERE text and reports nothing back.
    ''' </summary>
    Private Sub netBrowseDetail1_OnFilterOn(ByRef zapnutFilter As Boolean) Handles netBrowseDetail1.OnFilterOn

        Dim frmZamF As frmZamestnanciFilter
        Dim filtraZapnuta As Boolean


        If mPamatFilter Is Nothing Then
            mPamatFilter = New ZamestnanecFilter()
            filtraZapnuta = False
        Else
            filtraZapnuta = True
        End If

        frmZamF = New frmZamestnanciFilter()
        frmZamF.Pamat = mPamatFilter
        frmZamF.Init()

        ' Only OK applies the dialog: its WHERE text replaces the old filter text and the list is
        ' reloaded before the grid is told the filter is on.
        If frmZamF.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            mWhereStringPoFiltri = frmZamF.WhereStringFilter

            OnObnovitNetBrowseDet()
            zapnutFilter = True
            frmZamF.Dispose()
            frmZamF = Nothing
            Exit Sub
        End If

        If Not filtraZapnuta Then
            zapnutFilter = False
            mPamatFilter = Nothing
        End If

        frmZamF.Dispose()
        frmZamF = Nothing

    End Sub

    ''' <summary>
    ''' Clears both the remembered settings and the WHERE text, so the Heslo post-filter in
    ''' MyCisAndControlRefresh stops applying as well.
    ''' </summary>
    Private Sub netBrowseDetail1_OnFilterOff(ByRef vypnutFilter As Boolean) Handles netBrowseDetail1.OnFilterOff
        mPamatFilter = Nothing
        mWhereStringPoFiltri = ""
        OnObnovitNetBrowseDet()
    End Sub
    Private Sub netBrowseDetail1_OnExit() Handles netBrowseDetail1.OnExit
        Me.Close()
    End Sub

    ''' <summary>
    ''' Binding is suspended during the reload, and the Finally block always rebinds mTableM and
    ''' restores the cursor, even when the reload fails and False is returned.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean

        'Po naplneni pred naplnenim databindingu
        netBrowseDetail1.SuspendBinding()
        Try
            'spravime refresh cisselnika a nastavime stlpce
            mCisM.Refresh(FormSQL())

            ' The Heslo condition cannot be put into SQL because the column is compared only after
            ' CodeDecodePwdZam decodes it. The rows are copied, the table is cleared and only
            ' matching rows are imported back. "BH" keeps rows whose decoded value is empty; "OC"
            ' keeps rows whose decoded value contains the OsCislo; "CK" keeps rows with a
            ' non-empty card number contained in the decoded value.
            If mPamatFilter IsNot Nothing Then
                If mPamatFilter.Heslo <> "" Then
                    Dim zatim As DataTable = mTableM.Copy
                    mTableM.Clear()

                    For Each drow As DataRow In zatim.Rows
                        Dim buff As String = CGlobalLibrary.CodeDecodePwdZam(False, drow.Item("Heslo") & "")
                        If mPamatFilter.Heslo = "BH" Then
                            If buff = "" Then
                                mTableM.ImportRow(drow)
                            End If
                        ElseIf mPamatFilter.Heslo = "OC" Then
                            If InStr(buff, (drow.Item("OsCislo") & "")) > 0 Then
                                mTableM.ImportRow(drow)
                            End If
                        ElseIf mPamatFilter.Heslo = "CK" Then
                            If InStr(buff, drow.Item("CisloKartyZam") & "") > 0 AndAlso
                              (drow.Item("CisloKartyZam") & "") <> "" Then
                                mTableM.ImportRow(drow)
                            End If
                        End If
                    Next
                End If
            End If

            ePocet.Text = mTableM.Rows.Count
            ' Column widths are recalculated after every reload, because the new data can need
            ' different widths.
            netBrowseDetail1.SetAutoColWidth(cGridZamAC, True)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            Return False
        Finally
            netBrowseDetail1.SetDataBinding(mTableM)
            Cursor.Current = Cursors.Default
        End Try

    End Function

#Region "Menu"
    Private Sub frmZamestnanci2J_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Focus is moved into the grid only once, because Paint fires on every repaint.
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub frmZamestnanci2J_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' While the grid is being edited, the close needs the user's confirmation; answering No
        ' cancels it and keeps mCisM.
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        mCisM = Nothing
    End Sub

    ' Vyberove okno nemam volu prefixi 
    Private Function ZobrazStlpce(ByRef Col As String, ByRef Zobrazit As Boolean) As String

        Select Case Col.ToUpper
            Case "OSCISLO", "KODORG", "KODSKUP", "TITUL_P", "PRIEZVISKO", "MENO", "TITUL_Z", _
                 "DATNASTUP", "DATVYSTUP", "Login", "PRISTUPPRAVA", "TELEFON", "FAX", "EMAIL", "CISLOKARTYZAM", _
                "PLATNYKALENDAR", "TOLERANCIA", "FUNKCIA", "POZNAMKAZAM"
                Zobrazit = True
            Case "OSCISLO2"
                If GlobalLib.Nastavenia.DB_Zam2 Then Zobrazit = True
            Case Else
                Zobrazit = False
        End Select

    End Function

    ''' <summary>
    ''' Puts the translated header for a column name into the ByRef NewS; unknown names are returned
    ''' unchanged. The calendar header gets today's short date appended, for example "Platný
    ''' kalendár ku dňu " followed by the date.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo")
            Case "OSCISLO2"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo 2")
            Case "TITUL_P"
                NewS = GlobalLib.PrelozTextSlovnik("Titul")
            Case "PRIEZVISKO"
                NewS = GlobalLib.PrelozTextSlovnik("Priezvisko")
            Case "MENO"
                NewS = GlobalLib.PrelozTextSlovnik("Meno")
            Case "TITUL_Z"
                NewS = GlobalLib.PrelozTextSlovnik("Titul")
            Case "KODORG"
                NewS = GlobalLib.PrelozTextSlovnik("Org. útvar")
            Case "KODSKUP"
                NewS = GlobalLib.PrelozTextSlovnik("Skupina")
            Case "DATNASTUP"
                NewS = GlobalLib.PrelozTextSlovnik("Dátum nástupu")
            Case "DATVYSTUP"
                NewS = GlobalLib.PrelozTextSlovnik("Dátum výstupu")
            Case "LOGIN"
                NewS = GlobalLib.PrelozTextSlovnik("Prihlasovacie meno")
            Case "PRISTUPPRAVA"
                NewS = GlobalLib.PrelozTextSlovnik("Prístupové práva")
            Case "TELEFON"
                NewS = GlobalLib.PrelozTextSlovnik("Telefón")
            Case "FAX"
                NewS = GlobalLib.PrelozTextSlovnik("Fax")
            Case "POZNAMKAZAM"
                NewS = GlobalLib.PrelozTextSlovnik("Poznámka")
            Case "FUNKCIA"
                NewS = GlobalLib.PrelozTextSlovnik("Funkcia")
            Case "EMAIL"
                NewS = GlobalLib.PrelozTextSlovnik("E-mail")
            Case "CISLOKARTYZAM"
                NewS = GlobalLib.PrelozTextSlovnik("Číslo karty")
            Case "PLATNYKALENDAR"
                NewS = GlobalLib.PrelozTextSlovnik("Platný kalendár ku dňu ") & Date.Today.ToShortDateString
            Case "TOLERANCIA"
                NewS = GlobalLib.PrelozTextSlovnik("Tolerancia dochádzky pri pevnej a kĺzavej prac. dobe")
            Case Else
                NewS = OldS
        End Select

    End Function

    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Exports the rows currently held in mTableM under the table name reported by mCisM, so
        ' the Heslo post-filter is reflected in the export.
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        OnObnovitNetBrowseDet()

    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()

        ' Opens this form's topic in the application help file.
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanci2J.htm")

    End Sub

    Private Sub mnuTlac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
#End Region


#Region "okno a tlacidla"

    ''' <summary>
    ''' Incremental search: if the text contains any digit it searches OsCislo, otherwise
    ''' Priezvisko. For example "Nov" searches surnames and "Nov1" searches personal numbers. An
    ''' empty box still sends an empty search on Priezvisko.
    ''' </summary>
    Private Sub eHladaj_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        'inkrementalne vyhladavanie
        Dim i As Integer

        If eHladaj.Text = "" Then
            netBrowseDetail1.IncHladanie(eHladaj.Text, "Priezvisko")
        Else
            For i = 1 To Len(eHladaj.Text)
                If IsNumeric(Mid(eHladaj.Text, i, 1)) Then
                    netBrowseDetail1.IncHladanie(eHladaj.Text, "OsCislo")
                    Exit Sub
                End If
            Next i
            netBrowseDetail1.IncHladanie(eHladaj.Text, "Priezvisko")
        End If

    End Sub

    Private Sub eHladaj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        ' Enter and the arrow keys leave the search box for the grid, so the user can move
        ' straight through the results.
        If e.KeyCode = Keys.Enter Then
            netBrowseDetail1.GridFocus()
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            netBrowseDetail1.GridFocus()
        End If
    End Sub


    ''' <summary>
    ''' After confirmation, trims spaces from the titles, first name and surname of every loaded row
    ''' and saves each employee through OpravaTitPriezMenoTit. Rows that cannot be converted are
    ''' skipped; FrmCreateCisObj has already shown their error. The list is reloaded only after the
    ''' loop finishes, and the grid returns to the first row.
    ''' </summary>
    Private Sub mnuHOdstrMedzier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If CMsgText.MessageWDS("270") <> MsgBoxResult.No Then
            If mTableM.Rows.Count > 0 Then
                Dim drow As DataRow, zam As Zamestnanec
                For Each drow In mTableM.Rows
                    zam = New Zamestnanec()
                    If Not FrmCreateCisObj(drow, zam, mCisM) Then
                    Else
                        With zam
                            .Titul_p = Trim(.Titul_p)
                            .Meno = Trim(.Meno)
                            .Priezvisko = Trim(.Priezvisko)
                            .Titul_z = Trim(.Titul_z)
                        End With
                        mCisM.OpravaTitPriezMenoTit(zam)
                    End If
                    zam = Nothing
                Next
            End If
            CMsgText.MessageWDS("271")
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
        End If
    End Sub

    ''' <summary>
    ''' Ticked means every employee is shown, because the exit-date condition is removed; unticked
    ''' restores the condition computed in Init.
    ''' </summary>
    Private Sub chkVsetci_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVsetci.CheckedChanged

        If chkVsetci.Checked = False Then
            mWhereDatVystup = mWhereDatVystupX
        Else
            mWhereDatVystup = ""
        End If
        OnObnovitNetBrowseDet()
    End Sub

#End Region
    ''' <summary>
    ''' Runs on the grid's first paint, the earliest point at which the columns can be auto-sized.
    ''' </summary>
    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        'autosize
        netBrowseDetail1.SetAutoColWidth(cGridZamAC, True)
    End Sub

    'naplni objekt na zaklade datoveho riadku
    'z netBrowseDetail
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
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
    ''' Switches between the two browse SQL variants and shows the calendar column (width 90) only
    ''' with the calendar variant. Widths are recalculated before the reload, and
    ''' OnObnovitNetBrowseDet then runs the new SQL through FormSQL.
    ''' </summary>
    Private Sub chkPlatneKal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlatneKal.CheckedChanged

        If chkPlatneKal.Checked Then
            ' iny vyber 
            mSQL = mCisM.SQLBrowse2JKal
            mColPlatnyKal.Width = 90
        Else
            mSQL = mCisM.SQLBrowse2J
            mColPlatnyKal.Width = 0
        End If
        netBrowseDetail1.SetAutoColWidth(cGridZamAC, False)
        OnObnovitNetBrowseDet()

    End Sub
End Class
