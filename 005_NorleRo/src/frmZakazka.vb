Option Compare Text

Imports CalriTro
Imports System.Web
Imports SelvelioCalc
Imports System.ComponentModel
Imports ControlLib
Imports System.Windows.Forms

Public Class frmZakazka
    Inherits System.Windows.Forms.Form


    ' deklaracie premenných

    Public ModFormulara As eBrowseDetailMod         ' Public modifikátor pre formulár
    Public VybranyObjekt As Object                  ' Ref na vybraný záznam - funkcia control
    Public WhereString As String

    Public Event OnVybranyZaznam()
    ' deklaracie premenných - základné
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As ZakazkaOp                                    ' business object cisenia (resp. copy)
    Private mTableM As DataTable                                    ' datová tabuľka modulu
    Private mWhereString As String                                  ' where string
    Private mWhereStringPoFiltri As String                          ' Where string po odfiltrovani
    Private mOrderString As String                                  ' order by string
    Private mAktualneUdaje As Boolean                                   ' Pri zobrazenie detaiilu bude zapinanmi zaznamami

    ' deklaracie premenných - pre opravu detailu
    Private mPaintPrvyKrat As Boolean = True                            ' Na zabezpecenie focusu grid-u v detile (pri prvom pouziti)
    Private mColSearchName As String                                ' DataField clmn urcujuci vyhladavajucu vlastnost
    Private mSearchValue As String                                  ' Hodnota muceho sa ma najst

    ' pre transakcie
    Private mTransNumber As Integer = -1                                 ' cislo transakcie
    Private mSavePoint As String = "frmZakazka"                     ' savepoint modulu
    Private mExistujeSavePoint As Boolean                           ' Vola sa pred zapisom jedneho zaznamu

    ' deklaracie premennych pre Undo akcie beh aplikacie
    Private mAktZaznam As Zakazka

    ' ostatne
    Private mInit As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Dim colStyles As Collection
        Dim WS As String
        Dim Where As String

        ' While mInit is True, setting the filter text from the config does not start the OK
        ' button blinking. It is reset only when Init succeeds.
        mInit = True

        ' jazyková verzia
        Main.Global.JazykovaVerzia(Me)

        ' nastav filter kodu z app config file
        eKodFilter.tbText = Main.GlobalLib.NacitajAppXMLNastavenie("FilterPrefixKodZak")

        ' Nastav funkcie vyhladavania v browse
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' Each failure path returns False after a message and loads no data.
        If dbConn Is Nothing Then
            MessageWDS("110", "", "", "")
            Init = False
        Else ' connection existuje

            ' test stavu
            If dbConn.GetStateConn() = ConnectionState.Closed Then
                MessageWDS("110", "", "", "")
                Init = False
            Else ' žiadny deadlock a db existuje, aplikuj ine leasing transakcie

                ' kurzor
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' vytvor business objekt pre modul (CisObject)
                mCisM = New ZakazkaOp()

                ' naplnenie premennych pre select data
                mWhereString = WhereString

                ' vytvor business object a naplnenie DefaultView
                Where = mWhereString

                ' Naplnenie CisObjektu dátami a vytvorenie DefaultView

                mCisM.TableName = "dsZakazka"

                mCisM.Init(dbConn, False, Where, WS, False)            ' vytvorenie objektu

                ' The connection is checked again after mCisM.Init before loading.
                If dbConn.GetStateConn() = ConnectionState.Open Then   ' žiadny deadlock, môžem pokračovať
                    Try
                        mCisM.LoadData(FormSQL())                      ' naplnenie objektu dátami
                        mTableM = mCisM.cisDataTable                   ' nastav tabulku modulu
                    Catch ex As CDSException
                        MessageException(ex)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Init = False
                        Exit Function
                    Catch ex As Exception
                        MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Init = False
                        Exit Function
                    End Try

                    ' naplnenie grid a detailu
                    NastavGrid(colStyles)
                    NastavDetail()

                    ' inicializuj grid a detail
                    netBrowseDetail1.EnableMultiSelection = False
                    ' colStyles was filled ByRef by NastavGrid just above.
                    netBrowseDetail1.Init(ModFormulara, mTableM, colStyles)

                Else
                    MessageWDS("110", "", "", "")
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Init = False
                    Exit Function
                End If

                mInit = False
                Init = True

            End If
        End If

    End Function

#Region " Grid a detail "

    ''' <summary>
    ''' Ends the wait cursor started in Load and Init once the grid has loaded and moved to the
    ''' searched row.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load

        '*****************************************hodnoty*********************************
        ' nastavenie ze sa ma manualne roztiahnut posledny stlpec na najsirsiu mozu hodnotu
        netBrowseDetail1.SetLastColWidth()
        ' nastavenie filtra vzhladom na mColSearchName mSearchValue
        NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)

        ' Koniec - obsluha defaultneho controla
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmZakazka_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' datovy objekt nastaveny na waiting kurzor
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    End Sub

    ' Nastavenie grid-u
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim tXtBoxCol As ControlLib.CDataGridAColumn

        ' KodZakazka
        tXtBoxCol = New ControlLib.CDataGridAColumn
        ' nastav atributy
        tXtBoxCol.MappingName = "KodZakazka"
        tXtBoxCol.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        tXtBoxCol.Width = 180
        tXtBoxCol.NullText = ""

        colstyles.Add(tXtBoxCol)            ' pridaj do kolekcie

        ' NazovZakazka
        tXtBoxCol = New ControlLib.CDataGridAColumn
        ' nastav atributy
        tXtBoxCol.MappingName = "NazovZakazka"
        tXtBoxCol.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        ' The name column is last, and SetLastColWidth stretches it to the remaining width.
        tXtBoxCol.Width = 2
        tXtBoxCol.NullText = ""
        colstyles.Add(tXtBoxCol)

    End Sub

    ' Nastavenie detailu
    Private Sub NastavDetail()

    End Sub

    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail

        Dim currenrCisOp As Zakazka

        If Not (current Is Nothing) Then

            ' With an empty table currenrCisOp stays Nothing, and VyplnDetail ignores Nothing, so
            ' the fields keep their text.
            If mCisM.cisDataTable.Rows.Count > 0 Then
                ' vytvor akt business objekt
                If Not FrmCreateCisObj(current.row, currenrCisOp, mCisM) Then Exit Sub
            End If

            ' vyplna objekty podla aktualneho zaznamu
            VyplnDetail(currenrCisOp)

        Else

            ClearDetail()

        End If

    End Sub

    ' Vyplnenie hodnot detailu
    Private Sub VyplnDetail(ByVal o As Object)

        ' o is late-bound, so these members are resolved at run time.
        If Not o Is Nothing Then
            eKodZakazka.tbText = o.KodZakazka
            eNazovZakazka.tbText = o.NazovZakazka
            ePoznamkaZakazka.tbText = o.PoznamkaZakazka
        End If

    End Sub

    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit

        ' Vlozenie noveho zaznamu
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' A new record needs a transaction but no lock, since no row exists yet. The detail is
        ' cleared for fresh input.
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
            Return
        Else
            ' Musi nastat chyba
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If

    End Sub

    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou

        ' Vlozenie noveho zaznamu
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Unlike a plain insert, the detail is not cleared, so the shown record's values become
        ' the starting point of the copy.
        If FrmTransBegin() Then
            pokracuj = True
        Else
            ' Musi nastat chyba
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If

    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit

        eKodZakazka.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou

        eKodZakazka.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ' Vynuluje atribúty detailu
    Private Sub ClearDetail()

        eKodZakazka.tbText = ""
        eNazovZakazka.tbText = ""
        ePoznamkaZakazka.tbText = ""

    End Sub

    ' Zapnutie/Vypnutie detailu
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail

        ' The data menu is disabled while the detail is editable, so a refresh or export cannot
        ' run in the middle of an open edit.
        mnuUdaje.Enabled = Not enabledetail

        If enabledetail Then
            eKodZakazka.EnableEdit = True
            eNazovZakazka.EnableEdit = True
            ePoznamkaZakazka.EnableEdit = True
        Else
            eKodZakazka.EnableEdit = False
            eNazovZakazka.EnableEdit = False
            ePoznamkaZakazka.EnableEdit = False
        End If

    End Sub

    ' Potvrdenie záznamu (insert alebo update)
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        ' Zapis zaznam na server
        Dim vZak As Zakazka
        Dim fStav As Boolean

        ' Vyplnenost niektorych hodnot
        If Trim(eKodZakazka.tbText) = "" Then
            MessageWDS("100", lblKod.Text, "", "")
            pokracuj = False
            eKodZakazka.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eNazovZakazka.tbText) = "" Then
            MessageWDS("100", lblNazov.Text, "", "")
            pokracuj = False
            eNazovZakazka.TextBoxFocus()
            Exit Sub
        End If

        ' nehodu myfla ze sa jej prevadza SAVEPOINT, lebo to nie je mozne co zo zrejmeho dovodu nefunguje dobre!!!
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The savepoint is set before writing. A failed insert or update can then be undone back
        ' to it while the transaction and the edit lock stay open, so the user can correct the
        ' data and confirm again.
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        ' Naplnenie objektu a update do databazy
        vZak = Nothing
        fStav = False

        Try

            vZak = New Zakazka

            vZak.KodZakazka = eKodZakazka.tbText
            vZak.NazovZakazka = eNazovZakazka.tbText
            vZak.PoznamkaZakazka = ePoznamkaZakazka.tbText

            If novyzaznam Then
                mCisM.InsertRecord(vZak)
            Else
                ' A changed code is sent as its own rename from the old code kept in mAktZaznam.
                ' This runs before UpdateRecord, which receives vZak with the new code.
                If mAktZaznam.KodZakazka <> eKodZakazka.tbText Then
                    mCisM.UpdateKodZakazka(mAktZaznam.KodZakazka, eKodZakazka.tbText)
                End If

                mCisM.UpdateRecord(vZak)
            End If

        Catch ex As CDSException

            ex.InfoText = lblKod.Text & ": " & vZak.KodZakazka
            MessageException(ex)
            fStav = True                                            ' Vznikla chyba - nastav true

        Catch ex As Exception

            MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & vZak.KodZakazka})
            fStav = True                                            ' Vznikla chyba - nastav true

        End Try

        ' Invalidacia transkacie a refresh
        If fStav Then
            ' Vznikla chyba a je potreba invalidovat transakciu
            FrmTransRollBackToSave()                                ' Chybu uz osetril Exception. Ak nastala tak je zle
            vZak = Nothing                                          ' znička objekt
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' vsetko je v poriadku mozeme komitnut transakciu a vyplnit upozornenie
        If Not FrmTransCommit() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        ' Refresh tabulky - robit pri kazdom potvrdení, lebo TransRollback() reinqueruje záznamy
        eKodFilter.Clear()
        MyCisAndControlRefresh()

        ' Nastavenie sa na aktualny record
        If Not vZak Is Nothing Then
            ' Column 0 is KodZakazka, the first column style added in NastavGrid.
            netBrowseDetail1.FindRow(0, Trim(vZak.KodZakazka), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        ' Kurzor default
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat

        ' vynuluj vstup
        Dim vVybrany As Object

        ' do objektu si nahraj aktualny zaznam
        If mCisM.cisDataTable.Rows.Count > 0 Then               ' ak existuje aspon 1 zaznam

            ' Naplnenie objektu
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, vVybrany, mCisM) Then Exit Sub

        End If

        ' VybranyObjekt is Nothing when the table is empty or the object could not be created.
        VybranyObjekt = vVybrany
        vVybrany = Nothing

        ' Uzavriet formular
        Me.Close()

        ' Posli event ze sa prevzal zaznam
        RaiseEvent OnVybranyZaznam()

    End Sub

    ' Storno editovania záznamu
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit

        ' rollback transakcnej ulohy
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Rolling back first means the reload below shows only committed data.
        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' naplnenie back objektu
        Dim backRec As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then         ' ak existuje aspon 1 zaznam
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, backRec, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        ' Refresh tabulky - znovu dotiahnu data z databazy
        MyCisAndControlRefresh()                                       ' nacita znovu aj DefaultView *******

        ' Pokus sa nastavit na predchadzajuci objekt
        If Not backRec Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(backRec.KodZakazka), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        ' Focus
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ' Vymazanie záznamu
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit

        Dim vReturnValue As Boolean              ' Fatalna chyba pocas databazovej metody - povodna hodnota false
        Dim delrecObj As Object                  ' Business objekt pre MCisAkcie
        Dim indrow As Integer                    ' Schovaj pozíciu v gride

        ' Odstráň aktuálnu položku z controlu a dátového zdroja
        indrow = netBrowseDetail1.GetGridPosition()

        ' ak existuje aspon 1 zaznam
        If mCisM.cisDataTable.Rows.Count > 0 Then

            ' Naplnenie objektu
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, delrecObj, mCisM) Then Exit Sub

            ' Msgbox - ci chce vymazat
            If MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then

                    ' kurzor
                    System.Windows.Forms.Application.DoEvents()
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    ' transaction begin
                    If Not FrmTransBegin() Then
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    End If

                    ' transaction save
                    FrmMakeTransSavePoint()

                    ' Mazanie
                    Try
                        ' Zamkni zaznam
                        If FrmLockRecordCount(mCisM.TableName, "KodZakazka='" & Replace(delrecObj.KodZakazka, "'", "''") & "'") > 0 Then
                           ' delete
                            mCisM.DeleteRecord(delrecObj)
                            ' vReturnValue is an error flag: False means the delete went through
                            ' and may be committed, True means roll back.
                            vReturnValue = False
                        Else
                            vReturnValue = True
                        End If
                    Catch ex As CDSException

                        ex.InfoText = lblKod.Text & ": " & delrecObj.KodZakazka
                        MessageException(ex)
                        vReturnValue = True                 ' Vznikla chyba - nastav true

                    Catch ex As Exception

                        MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                        vReturnValue = True             ' Vznikla chyba - nastav true

                    End Try

            Else        ' Msgbox

                ' The user declined, so no transaction was begun and there is nothing to roll
                ' back.
                delrecObj = Nothing
                System.Windows.Forms.Cursor.Current = Cursors.Default
                netBrowseDetail1.GridFocus()
                Exit Sub

            End If

            ' invaliduj transakciu a vypis chybu
            delrecObj = Nothing

            ' invalidacia transkacie a refresh
            If vReturnValue Then
                ' Vznikla chyba a je potreba invalidovat transakciu
                FrmTransRollBackToSave()
                ' First undo the work back to the savepoint, then roll back the whole transaction
                ' so nothing from this delete stays open.
                FrmTransRollBack()
            Else
                FrmTransCommit()
            End If

            ' refresh
            MyCisAndControlRefresh()

            ' nastavenie sa na predchadzajuci index v novom databrowseri
            netBrowseDetail1.SetGridPosition(indrow)
            netBrowseDetail1.GridFocus()

            ' kurzor default
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End If

    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit

        OnObnovitNetBrowseDetail()

    End Sub

    Private Sub OnObnovitNetBrowseDetail()

        ' Refresh tabulky - znovu dotiahnu data z databazy
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim backRec As Object
        ' The current row is captured before the refresh rebuilds the table, so the same code can
        ' be found again. With an empty table backRec stays Nothing and the first row is selected.
        If mCisM.cisDataTable.Rows.Count > 0 Then                    ' ak existuje aspon 1 zaznam
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, backRec, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        ' Refresh tabulky - znovu dotiahnu data z databazy
        MyCisAndControlRefresh()                                         ' nacita znovu aj DefaultView *******

        ' Pokus sa nastavit na predchadzajuci objekt
        If Not backRec Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(backRec.KodZakazka), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        ' Focus
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ' ošetrenie klávesových kombinácií
    Private Sub frmZakazka_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' ak je stlačený escape a detail nieje v editačnom móde tak zatvor
        If e.KeyCode = Keys.Escape Then If netBrowseDetail1.EnableEdit = False Then Me.Close()

        If e.KeyCode = Keys.F5 AndAlso netBrowseDetail1.EnableEdit = False Then
            OnObnovitNetBrowseDetail()
        End If

        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub

    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit

        ' naplnenie idcko aktualneho recorda
        Dim aktrecObj As Zakazka
        Dim changedrec As Integer                   ' Zistuje ci ma byt record vymeneny
        Dim vFatalError As Boolean = False          ' Nastala fatalna chyba pocas handlovania vymeny recodu

        ' naplnenie business objektu podla zabratia datoveho radku z browse controlu
        If mCisM.cisDataTable.Rows.Count > 0 Then                ' ak existuje aspon 1 zaznam v DG
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, aktrecObj, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        ' Uloz si data
        mAktZaznam = aktrecObj

        ' > Spustitenie transakcie
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            ' The record is locked by its code, with quotes doubled. The lock lives in the
            ' transaction just begun and ends with the commit in OnPotvrdit or a rollback in
            ' OnZrusit or Closing.
            If FrmLockRecord("dsZakazka", "KodZakazka='" & Replace(aktrecObj.KodZakazka, "'", "''") & "'") Then
                pokracuj = True
            Else
                vFatalError = True
            End If
        Else
            ' Whether the begin or the lock failed, both paths end in the rollback below.
            vFatalError = True                          ' lebo autorollback
        End If

        ' V pripade fatalnej chyby
        If vFatalError Then
            FrmTransRollBack()
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' nastavenie obsluznych propert pre opravu
        Try
            ' Handled results: 0 means unchanged and the edit proceeds. -1 shows message 111,
            ' reloads the table and lets the edit proceed. -2 shows message 112, reloads, refuses
            ' the edit and rolls back. Any other value leaves pokracuj True from the lock step.
            changedrec = mCisM.ChangedObject(aktrecObj)
        Catch ex As CDSException
            MessageException(ex)
            ' -999 marks an exception here, distinct from the 0, -1 and -2 handled below.
            changedrec = -999
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            changedrec = -999
        End Try

        ' Vypocet fatalnej chyby
        vFatalError = False
        If changedrec = -999 Then
            ' fatalna chyba
            netBrowseDetail1.GridFocus()
            pokracuj = False
            vFatalError = True
        Else
            ' iba chyba
            Select Case changedrec
                Case 0
                    pokracuj = True
                Case -1
                    MessageWDS("111", "", "", "")
                    MyCisAndControlRefresh()
                    If Not aktrecObj Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(aktrecObj.KodZakazka), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2
                    MessageWDS("112", "", "", "")
                    ' The grid position is taken before the refresh so the same index can be
                    ' selected again afterwards.
                    Dim rowPos As Integer = netBrowseDetail1.GetGridPosition()
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(rowPos)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    vFatalError = True
            End Select
        End If

        ' kurzor default
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' rollback
        If vFatalError Then
            FrmTransRollBack()
            pokracuj = False
        End If

    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit

        eNazovZakazka.TextBoxFocus()

    End Sub

    Private Sub frmZakazka_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' ak je detail v editacnom mode, opytaj sa ci zatvorit
        If netBrowseDetail1.EnableEdit Then
            If MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' rollback transakcie
        FrmTransRollBack()
        mCisM = Nothing

    End Sub

    Private Sub frmZakazka_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' pri prvom vstupe a paintom, nastav focus do browsera
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If

    End Sub

#End Region

#Region " Databazove funkcie, transakcie, locky, ... "

    ' Funkcia vráti SQL podľa filtra kódu
    Private Function FormSQL() As String

        Dim vSQLstr As String
        vSQLstr = "select * from dsZakazka"
        ' The filter text is read on every call, so any refresh (after save, cancel, delete, F5 or
        ' OK) applies whatever is typed at that moment.
        If eKodFilter.tbText <> "" Then
            ' The match is a substring match on the code, and single quotes are doubled so they
            ' stay literal. Example: filter O'K gives "select * from dsZakazka WHERE KodZakazka
            ' like '%O''K%'". An empty filter adds no WHERE and loads every row.
            vSQLstr = vSQLstr & " WHERE KodZakazka like '%" & Replace(eKodFilter.tbText, "'", "''") & "%'"
        End If

        FormSQL = vSQLstr

    End Function

    Private Function MyCisAndControlRefresh() As Boolean

        MyCisAndControlRefresh = False

        ' Binding is suspended while the table is rebuilt. ResumeBinding sits in Finally so the
        ' grid is never left suspended, even when the reload fails.
        netBrowseDetail1.SuspendBinding()
        Try

            ' refresh objektu
            mCisM.Refresh(FormSQL())

            ' nastavenie ze sa ma manualne roztiahnut posledny stlpec na najsirsiu mozu hodnotu
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
            Exit Function
        Catch ex As CDSException
            MessageException(ex)
            MyCisAndControlRefresh = False
            Exit Function
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
            Exit Function
        Finally
            netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Function

    ' Funkcia vytvori z vyberu objekt CisObject
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            ' vytvorenia business objektu
            NewObj = CisOp.CreateCisObj(o)
            ' On failure NewObj keeps whatever value it had before the call.
            FrmCreateCisObj = True
        Catch ex As CDSException
            MessageException(ex)
            FrmCreateCisObj = False
            Exit Function
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
            Exit Function
        End Try

    End Function

    ' Locky
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long

        Try
            ' Returns how many rows matching where were locked; 0 means the record no longer
            ' exists.
            FrmLockRecordCount = dbConn.LockRecordCount(TableName, where)
            ' ak vrati 0 akosi niekto zmazal record za leho casu
            If FrmLockRecordCount = 0 Then
                MessageWDS("115", "", "", "")
            End If
        Catch ex As CDSException
            MessageException(ex)
            FrmLockRecordCount = -1
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
        End Try

    End Function

    ' Spravenie novej transakcie
    Private Function FrmTransBegin() As Boolean

        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ex As CDSException

            MessageException(ex)
            FrmTransBegin = False

        Catch ex As Exception

            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False

        End Try

    End Function

    ' commit transaction
    Private Function FrmTransCommit() As Boolean

        ' With no open transaction (mTransNumber = -1 after a commit or rollback) nothing is sent and the
        ' function returns False without a message.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch ex As CDSException

                MessageException(ex)
                FrmTransCommit = False

            Catch ex As Exception

                MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False

            End Try
        End If

    End Function

    ' roolback transaction
    Private Function FrmTransRollBack() As Boolean

        ' mTransNumber becomes -1 after a commit or a successful rollback, so repeated calls do nothing.
        ' That is why Closing can call this unconditionally.
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' zmena stavu internej premenne
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ex As CDSException

                MessageException(ex)
                FrmTransRollBack = False

            Catch ex As Exception

                MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False

            End Try
        End If

    End Function

    ' savepoint
    Private Function FrmMakeTransSavePoint() As Boolean

        Try
            ' transaction save
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CDSException

            MessageException(ex)
            FrmMakeTransSavePoint = False
            Exit Function

        Catch ex As Exception

            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
            Exit Function

        End Try

    End Function
    Private Function FrmTransRollBackToSave() As Boolean

        ' Acts only if the last TransSave reported success. The flag is not cleared here, so it
        ' reflects the most recent savepoint attempt.
        If mExistujeSavePoint Then
            Try
                ' transaction save
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch ex As CDSException

                MessageException(ex)
                FrmTransRollBackToSave = False
                Exit Function

            Catch ex As Exception

                MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
                Exit Function

            End Try
        End If

    End Function

    ' Spravenie locku povodnej sady
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean

        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch dsex As CDSException
            MessageException(dsex)
            FrmLockRecord = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try

    End Function

#End Region

    ' Menové príkazy

#Region " Menu príkazy "

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click

        ZobrazPomoc()

    End Sub

    ' Tlač priamo
    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ' Tlač rozšírená
    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click

        netBrowseDetail1.VlozitKopiouClick()

    End Sub

    Private Sub ZobrazPomoc()

        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmZakazka.htm")

    End Sub

    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String

        Select Case Col.ToUpper()
            Case "KODZakazka"
                Zobrazit = True
            Case "NAZOVZakazka"
                Zobrazit = True
            Case "POZNAMKAZakazka"
                Zobrazit = True

            Case Else
                Zobrazit = True
        End Select

    End Function

    ' MŠ data export
    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click

        ExportTableToXLS(Me, "HospodarskeStrediska", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

    End Sub

    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper()
            Case "KodZakazka"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
            Case "NazovZakazka"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
            Case "PoznamkaZakazka"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")


            Case Else
                NewS = OldS
        End Select

    End Function

    ' mš exportTXT data
    Private Sub mnuExpTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ExportTableToTXT(Me, mCisM.TableName, mTableM)

    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    Private Sub cmdPotvrdFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrdFilter.Click
        ' Stops the blinking before the refresh applies the filter.
        cmdPotvrdFilter.StopBlik()
        OnObnovitNetBrowseDetail()
    End Sub

    Private Sub eKodFilter_OnTextBoxChanged() Handles eKodFilter.OnTextBoxChanged
        ' Blinking shows that the typed filter is not yet applied; it is applied by OK, F5 or any
        ' other refresh.
        If Not mInit Then cmdPotvrdFilter.StartBlik()
    End Sub

#End Region

End Class
