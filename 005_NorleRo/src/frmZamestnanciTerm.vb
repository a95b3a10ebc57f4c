' Lets the user edit which terminals each employee is assigned to. Init loads the terminal list
' into gridTerm, then loads the employee list into gridZam using the query built by FormSQL from
' the remembered filter. Adding or deleting rewrites the comma-separated terminal IDs before the
' first "|" of a row's zaradenie and flags that row with xzmena = "1". While edits are pending,
' mUlozeny is False, save and cancel are enabled, the filter buttons are disabled, and closing the
' form asks for confirmation. Saving writes every flagged row in one transaction, and saving,
' cancelling or filtering reloads the employee grid through OnObnovitGridZam. Option Compare Text
' makes all string comparisons here case-insensitive, including the terminal-ID match.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmZamestnanciTerm
    Inherits System.Windows.Forms.Form

    Public Zam As CalriTro.Zamestnanec
    ''' <summary>
    ''' Taken from GlobalLib.DBConnection when the form is created; Init stops when it is Nothing or
    ''' closed, and every transaction helper below works through it.
    ''' </summary>
    Dim dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' True means there is nothing to save. Any add or delete sets it to False, a successful save
    ''' or a cancel sets it back to True, and the Closing handler checks it.
    ''' </summary>
    Dim mUlozeny As Boolean
    'Vstupny obj na zapracovanie
    Private mCisZam As ZamestnanecOp

    Private mTableZam As DataTable
    ''' <summary>
    ''' Filter settings handed to frmZamestnanciFilter and kept between dialogs; Nothing after the
    ''' filter is switched off.
    ''' </summary>
    Private mPamatFilter As CalriTro.ZamestnanecFilter
    ''' <summary>
    ''' WHERE fragment produced by the filter dialog and appended by FormSQL; empty means the
    ''' employee list is unfiltered.
    ''' </summary>
    Private mWhereStringPoFiltri As String

    'Vstupny obj na zapracovanie
    Private mCisTerm As SnimacOp
    Private mTableTerm As DataTable

    ''' <summary>
    ''' Makes the Paint handler size the columns and focus the grid only on the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Handle returned by TransBegin; -1 means no transaction is open. Commit and rollback act only
    ''' when it is above -1 and reset it to -1 on success.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' True while Init runs; it is set back to False only on the successful path.
    ''' </summary>
    Private mInit As Boolean

    ''' <summary>
    ''' Must run before the form is used: it checks the connection, then loads terminals and then
    ''' employees. It returns False after message 110 when the connection is missing or closed, or
    ''' after an exception has been reported. If the connection is neither Open nor Closed, the
    ''' loading block is skipped and True is still returned.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstyles As Collection
        Dim colstylesZam As Collection
        mInit = True
        [Global].JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Freshly loaded data has nothing to save, so the form starts out in the saved state.
        mUlozeny = True
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisTerm = New SnimacOp()
                mCisTerm.Init(dbConn, False, "", "NazovSnimac ASC", False)
                mCisTerm.LoadData()
                ' NastavGridTerm creates and fills colstyles through ByRef, so the collection
                ' exists before gridTerm.Init receives it.
                NastavGridTerm(colstyles)
                gridTerm.EnableMultiSelection = True
                gridTerm.Init(eBrowseDetailMod.modZobraz, mCisTerm.cisDataTable, colstyles)

                'vytvorim filter pre prvu obrazovku na ktorej sa da nastavit filter a ktory sa da odobrat 
                'aj ked sa u na dalsej nedostanem a je nulovy
                If mPamatFilter Is Nothing Then
                    mPamatFilter = New ZamestnanecFilter
                    mPamatFilter.Karta = "0"
                End If
                'vytvorim nastavenie
                Dim frmFilter As New frmZamestnanciFilter
                ' The filter form is never shown here; it only turns mPamatFilter into a WHERE
                ' fragment. Unless a filter is already remembered, the first load therefore uses a
                ' default filter with Karta = "0".
                frmFilter.Pamat = mPamatFilter
                frmFilter.VytvorWhereFiltra(mPamatFilter)
                mWhereStringPoFiltri = frmFilter.WhereStringFilter
                ' naplnim tabulku zamestnanci
                mCisZam = New ZamestnanecOp
                mCisZam.Nastavenia = GlobalLib.Nastavenia
                mCisZam.Init(GlobalLib.DBConnection, False, "", "", False)
                ' FormSQL reads mCisZam.SQLBrowseTerm and mWhereStringPoFiltri, so it can only run
                ' after mCisZam exists and the fragment above is set.
                mCisZam.LoadData(FormSQL)
                ' Later refreshes rebind gridZam to this same reference and count its rows for
                ' lblPocet.
                mTableZam = mCisZam.cisDataTable
                lblPocet.Text = CStr(mTableZam.Rows.Count)
                gridZam.EnableMultiSelection = True
                ' The browse control's own insert, edit and delete buttons are hidden, so
                ' employees change only through this form's terminal buttons.
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnOdstranit, False)
                NastavGridZam(colstylesZam)
                gridZam.EnableMultiSelection = True
                gridZam.Init(eBrowseDetailMod.modZobraz, mTableZam, colstylesZam)
                gridZam.SetLastColWidth()

            Catch gEx As CDSException
                ' After an error is reported, Init returns False and mInit stays True.
                CGlobalFrm.MessageException(gEx)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-InitDoby"))
                Return False
            End Try
        End If
        mInit = False
        Return True
    End Function
    ''' <summary>
    ''' Color formatter for the xzmena column. It swaps the background brush to
    ''' gBrushDochZleStriedanie for rows flagged as changed; other rows keep the brush that was
    ''' passed in.
    ''' </summary>
    Private Function FormatujColorZmena(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' Appending "" turns a DBNull into an empty string before CStr, so rows with no flag
        ' compare cleanly.
        If CStr(CelyObjekt.ITEM("xzmena") & "") = "1" Then
            brushB = GlobalLib.gBrushDochZleStriedanie
        End If
    End Function
    ''' <summary>
    ''' Image formatter for the xzmena column: changed rows get image 3 of ImageList1, all others
    ''' get -1. The cell text is always empty.
    ''' </summary>
    Private Function FormatujZmena(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        imgIndex = -1
        If CStr(CelyObjekt.ITEM("xzmena") & "") = "1" Then
            imgIndex = 3
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Appends o.IDSnimac to each selected employee row, or to the current row when nothing is
    ''' selected; nothing happens when o is Nothing. Example: zaradenie "3,7|x" plus terminal 5
    ''' becomes "3,7,5", while adding 7 leaves "3,7". Every touched row is cut to the part before
    ''' the first "|" and gets xzmena "1", even when the ID was already present.
    ''' </summary>
    Private Sub PridajTerminal(ByVal o As Snimac)
        Dim currentRow As DataRow
        Dim lExist As Boolean
        Dim lZarad() As String

        If Not o Is Nothing Then
            'Pridaj Snimac do zamestnancov na vsetky oznacene riadky 
            If Not gridZam.SelectedRows Is Nothing AndAlso gridZam.SelectedRows.Count > 0 Then
                For Each lTestObj As Object In gridZam.SelectedRows
                    lTestObj("xzmena") = "1"
                    lExist = False
                    'Definicia zaradenia je v tavare 1 zaznam PS-Confine-Terminal, cize vzdy len jedno
                    lZarad = Split(lTestObj("zaradenie") & "", "|")
                    If lZarad.Length > 0 Then
                        lTestObj("zaradenie") = lZarad(0)       'v prvej polozke je definicia Confine
                        lZarad = Split(lZarad(0), ",")
                        For Each lTermID As String In lZarad
                            ' Trim lets "3, 7" still match ID 7, and Option Compare Text makes the
                            ' match case-insensitive.
                            If Trim(lTermID) = o.IDSnimac Then
                                lExist = True
                                Exit For
                            End If
                        Next lTermID
                    End If
                    'Zapis iba ak neexistuje - ochrana pred zmnozovanim
                    If Not lExist Then
                        If lTestObj("zaradenie") & "" <> "" Then
                            lTestObj("zaradenie") = lTestObj("zaradenie") & ","
                        End If
                        lTestObj("zaradenie") = lTestObj("zaradenie") & o.IDSnimac
                        ' Only a real append switches the form into edit mode and locks the filter
                        ' buttons. A row whose ID already existed is still flagged by xzmena.
                        mUlozeny = False
                        cmdUlozit.Enabled = True
                        cmdZrus.Enabled = True
                        cmdFilterOn.Enabled = False
                        cmdFilterOff.Enabled = False
                    End If
                Next
            ElseIf Not gridZam.CurrentObject Is Nothing Then
                ' With no selection, the current row's DataRow goes through the same split, check
                ' and append steps as the selected rows above.
                currentRow = gridZam.CurrentObject.Row
                If Not currentRow Is Nothing Then
                    currentRow("xzmena") = "1"
                    lExist = False
                    'Definicia zaradenia je v tavare 1 zaznam PS-Confine-Terminal, cize vzdy len jedno
                    lZarad = Split(currentRow("zaradenie") & "", "|")
                    If lZarad.Length > 0 Then
                        currentRow("zaradenie") = lZarad(0)
                        lZarad = Split(lZarad(0), ",")
                        For Each lTermID As String In lZarad
                            If Trim(lTermID) = o.IDSnimac Then
                                lExist = True
                                Exit For
                            End If
                        Next lTermID
                    End If
                    'Zapis iba ak neexistuje - ochrana pred zmnozovanim
                    If Not lExist Then
                        If currentRow("zaradenie") & "" <> "" Then
                            currentRow("zaradenie") = currentRow("zaradenie") & ","
                        End If
                        currentRow("zaradenie") = currentRow("zaradenie") & o.IDSnimac
                        mUlozeny = False
                        cmdUlozit.Enabled = True
                        cmdZrus.Enabled = True
                        cmdFilterOn.Enabled = False
                        cmdFilterOff.Enabled = False
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each selected terminal is wrapped in a Snimac holding only IDSnimac and passed to
    ''' PridajTerminal. With 2 terminals and 3 employees selected, all six pairs are tried. Without
    ''' a selection, the current terminal row is converted with CreateCisObj. An empty terminal
    ''' table does nothing, and errors such as a missing current row go to MessageException.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Try
            If mCisTerm.cisDataTable.Rows.Count > 0 Then

                'Vyriesenie pridania do grid-u
                Dim lSnm As Snimac

                If Not gridTerm.SelectedRows Is Nothing AndAlso gridTerm.SelectedRows.Count > 0 Then
                    'Vyriesenie pridania do grid-u
                    For Each lRowObj As Object In gridTerm.SelectedRows
                        lSnm = New Snimac
                        lSnm.IDSnimac = lRowObj("IDSnimac")
                        PridajTerminal(lSnm)
                    Next
                Else
                    lSnm = mCisTerm.CreateCisObj(gridTerm.CurrentObject.Row)    'vytvara novy
                    PridajTerminal(lSnm)
                End If
            End If

        Catch gEx As CDSException
            CGlobalFrm.MessageException(gEx)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdAdd_Click"))
        End Try
    End Sub


    Private Sub gridTerm_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridTerm.OnRowDoubleClick
        ' Double-clicking a terminal does the same as the Add button.
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Removes the last terminal ID from each selected row, or from the current row when nothing is
    ''' selected. Example: "3,7,5" becomes "3,7", and "3" or an empty value becomes "". Each
    ''' processed row is flagged and the form enters edit mode, even when its list was already
    ''' empty.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim currentRow As DataRow
        Dim lZarad() As String
        Dim lCount As Integer

        If Not gridZam.SelectedRows Is Nothing AndAlso gridZam.SelectedRows.Count > 0 Then
            For Each lZamObj As Object In gridZam.SelectedRows
                lZarad = Split(lZamObj("zaradenie") & "", "|")
                If lZarad.Length > 0 Then
                    lZamObj("zaradenie") = lZarad(0)
                    lZarad = Split(lZarad(0), ",")
                    ' A single item, including the one empty item Split yields for an empty value,
                    ' clears the list completely.
                    If lZarad.Length = 1 Then
                        lZamObj("xzmena") = "1"
                        lZamObj("zaradenie") = ""
                    Else
                        lZamObj("xzmena") = "1"
                        lZamObj("zaradenie") = ""
                        ' --------------   ak niečo zostalo
                        If lZarad.Length > 0 Then
                            ' The loop stops at Length - 2, so the last ID is dropped and the
                            ' others keep their order.
                            For lCount = 0 To lZarad.Length - 2 'posledny terminal sa odstrani
                                If lZamObj("zaradenie") & "" <> "" Then
                                    lZamObj("zaradenie") = lZamObj("zaradenie") & ","
                                End If
                                lZamObj("zaradenie") = lZamObj("zaradenie") & lZarad(lCount)
                            Next lCount
                        End If
                    End If
                End If
                mUlozeny = False
                cmdUlozit.Enabled = True
                cmdZrus.Enabled = True
                cmdFilterOn.Enabled = False
                cmdFilterOff.Enabled = False
            Next
        ElseIf Not gridZam.CurrentObject Is Nothing Then
            currentRow = gridZam.CurrentObject.Row
            If Not currentRow Is Nothing Then
                lZarad = Split(currentRow("zaradenie") & "", "|")
                If lZarad.Length > 0 Then
                    currentRow("zaradenie") = lZarad(0)
                    lZarad = Split(lZarad(0), ",")
                    If lZarad.Length = 1 Then
                        currentRow("xzmena") = "1"
                        currentRow("zaradenie") = ""
                    Else
                        currentRow("xzmena") = "1"
                        currentRow("zaradenie") = ""
                        ' --------------   ak niečo zostalo
                        If lZarad.Length > 0 Then
                            For lCount = 0 To lZarad.Length - 2
                                If currentRow("zaradenie") & "" <> "" Then
                                    currentRow("zaradenie") = currentRow("zaradenie") & ","
                                End If
                                currentRow("zaradenie") = currentRow("zaradenie") & lZarad(lCount)
                            Next lCount
                        End If
                    End If
                End If
                mUlozeny = False
                cmdUlozit.Enabled = True
                cmdZrus.Enabled = True
                cmdFilterOn.Enabled = False
                cmdFilterOff.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty table does nothing. If the user declines or the save fails, pending edits and the
    ''' button states remain, so the user can retry or cancel. On success the grid is reloaded from
    ''' the database before the buttons return to browse mode.
    ''' </summary>
    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        If mCisZam.cisDataTable.Rows.Count <= 0 Then
            Return
        End If
        If Not UlozeniePristupu() Then Return

        OnObnovitGridZam()

        gridZam.UnSelectAll()
        gridZam.DataGrid.Refresh()
        cmdUlozit.Enabled = False
        cmdZrus.Enabled = False
        cmdFilterOff.Enabled = True
        cmdFilterOn.Enabled = True
    End Sub
    ''' <summary>
    ''' Asks for confirmation, opens a transaction and writes each row with xzmena = "1" through
    ''' OpravaObmedzeniaPristupu using its OsCislo and zaradenie. It commits only if every write
    ''' returned True and nothing threw. The first failure stops the loop and rolls back all writes
    ''' made so far. Returns True, and sets mUlozeny, only after a commit.
    ''' </summary>
    Private Function UlozeniePristupu() As Boolean
        Dim lErr As Boolean
        Dim vol As MsgBoxResult
        vol = MsgBox("Uložiť nastavenie?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If vol = MsgBoxResult.No Then Return False

        ' If TransBegin fails, mTransNumber stays -1 and the rollback below does nothing.
        If Not FrmTransBegin() Then lErr = True
        If lErr Then
            FrmTransRollBack()
            Return False
        End If
        Try
            For Each lRow As DataRow In mCisZam.cisDataTable.Rows
                If lRow("xzmena") & "" = "1" Then
                    ' The & "" passes a DBNull zaradenie as an empty string, which stores an empty
                    ' terminal list for that employee.
                    If Not mCisZam.OpravaObmedzeniaPristupu(lRow("OsCislo"), lRow("Zaradenie") & "") Then
                        lErr = True
                        Exit For
                    End If
                End If
            Next

        Catch gEx As CDSException
            CGlobalFrm.MessageException(gEx)
            lErr = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-UlozeniePristupu"))
            lErr = True
        End Try
        If lErr Then
            FrmTransRollBack()
            Return False
        Else
            ' A failed commit is followed by a rollback attempt, so the transaction is not left
            ' open under mTransNumber.
            If Not FrmTransCommit() Then
                FrmTransRollBack()
                Return False
            End If
            MsgBox("Nastavenie boli uložené.", MsgBoxStyle.Information)
        End If
        mUlozeny = True
        Return True
    End Function

    ''' <summary>
    ''' Writes one row through its own ZamestnanecOp, without this form's transaction helpers;
    ''' returns True when OpravaObmedzeniaPristupu reports success. Unlike the save loop, it passes
    ''' dr("Zaradenie") without appending "".
    ''' </summary>
    Private Function UlozeniePristupuPreZam(ByVal dr As DataRow) As Boolean
        Dim lErr As Boolean = False

        Dim lZamOp As New ZamestnanecOp
        lZamOp.Init(GlobalLib.DBConnection, False, "", "", False)
        'Vlozene do DB
        If Not lZamOp.OpravaObmedzeniaPristupu(dr("OsCislo"), dr("Zaradenie")) Then
            lErr = True
        End If
        Return Not lErr   'vracia uspesnost
    End Function

    ''' <summary>
    ''' Keeps the transaction handle in mTransNumber for commit and rollback. An exception is
    ''' reported, False is returned and mTransNumber keeps its previous value.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch gEx As CDSException
            CGlobalFrm.MessageException(gEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Acts only while a transaction is open; with mTransNumber = -1 it does nothing and returns
    ''' the default False. On failure mTransNumber is kept, so a rollback can still use it.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch gEx As CDSException
                CGlobalFrm.MessageException(gEx)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same guard as the commit; a successful rollback resets mTransNumber to -1.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch gEx As CDSException
                CGlobalFrm.MessageException(gEx)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function


    ''' <summary>
    ''' Wraps LockRecord so that any exception is shown to the user and turned into False.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch gEx As CDSException
            CGlobalFrm.MessageException(gEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With unsaved edits, answering No to message 102 cancels the close. Any other answer closes
    ''' the form without writing the pending edits.
    ''' </summary>
    Private Sub frmPSZamPreedef_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not mUlozeny Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
   
    ''' <summary>
    ''' Discards edits by clearing the selection and reloading the employee data from the database.
    ''' mUlozeny is set first, so the form counts as saved.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        mUlozeny = True
        cmdUnselectAll.PerformClick()
        OnObnovitGridZam()

        cmdUlozit.Enabled = False
        cmdZrus.Enabled = False
        cmdFilterOff.Enabled = True
        cmdFilterOn.Enabled = True
    End Sub
    Private Sub frmPSZamPreedef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        ' The form's icon is loaded from frmMain's resources.
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    End Sub

    Private Sub frmPSZamPreedef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 opens the help topic for this form.
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmPSZamPreedef.htm")
    End Sub
    Private Sub gridZamPreddef_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer)
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Remembers the current employee as an object built by CreateCisObj, reloads the list with the
    ''' current FormSQL and moves back to the same OsCislo. With an empty table the grid goes to row
    ''' 0. If the object cannot be created, the reload is skipped entirely.
    ''' </summary>
    Private Sub OnObnovitGridZam()
        Dim o As Object

        If mCisZam.cisDataTable.Rows.Count > 0 Then
            'vzdy prebuduje kolekciu v cis-operacii,
            If Not FrmCreateCisObj(gridZam.CurrentObject.Row, o, mCisZam) Then
                Return
            End If
        End If
        ' nastavi view (filter)
        ZamCisAndControlRefresh()
        If Not o Is Nothing Then
            gridZam.FindRow(0, Trim(o.OsCislo), 0)
        Else
            gridZam.SetGridPosition(0)
        End If

    End Sub
    ''' <summary>
    ''' Suspends grid binding while mCisZam reloads; the Finally block rebinds mTableZam even after
    ''' a failure, so the grid is never left suspended. Returns False after reporting an exception,
    ''' and OnObnovitGridZam ignores the result.
    ''' </summary>
    Private Function ZamCisAndControlRefresh() As Boolean
        Dim lSuccess As Boolean = False
        gridZam.SuspendBinding()
        Try
            mCisZam.Refresh(FormSQL)

            lblPocet.Text = CStr(mTableZam.Rows.Count)
            gridZam.SetLastColWidth()
            lSuccess = True
        Catch gEx As CDSException
            CGlobalFrm.MessageException(gEx)
            lSuccess = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ZamCisAndControlRefresh"))
            lSuccess = False
        Finally
            gridZam.SetDataBinding(mTableZam)
            gridZam.SetLastColWidth()
        End Try

        Return lSuccess
    End Function

    ''' <summary>
    ''' Builds gridZam's columns. KodOrg and KodSkup get zero width and no header text. The xzmena
    ''' column draws its image and color through the two formatters, and the Obm column's text comes
    ''' from FormatujZaradenieObm.
    ''' </summary>
    Private Sub NastavGridZam(ByRef colstyles As Collection)

        colstyles = New Collection

        Dim col As CDataGridAColumn
        col = New CDataGridAColumn
        col.MappingName = "Priezvisko"
        col.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko", "")
        col.Width = 100
        colstyles.Add(col)

        col = New CDataGridAColumn
        col.MappingName = "Meno"
        col.HeaderText = GlobalLib.PrelozTextSlovnik("Meno", "")
        col.Width = 70
        colstyles.Add(col)

        col = New CDataGridAColumn
        col.MappingName = "KodOrg"
        col.HeaderText = GlobalLib.PrelozTextSlovnik("", "")
        col.NullText = ""
        col.Width = 0
        colstyles.Add(col)

        col = New CDataGridAColumn
        col.MappingName = "NazovOrg"
        col.HeaderText = GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        col.NullText = ""
        col.Width = 120
        colstyles.Add(col)

        col = New CDataGridAColumn
        col.MappingName = "KodSkup"
        col.HeaderText = GlobalLib.PrelozTextSlovnik("", "")
        col.NullText = ""
        col.Width = 0
        colstyles.Add(col)

        col = New CDataGridAColumn
        col.MappingName = "NazovSkup"
        col.HeaderText = GlobalLib.PrelozTextSlovnik("Skupina", "")
        col.NullText = ""
        col.Width = 120
        colstyles.Add(col)

        col = New CDataGridAColumn
        col.MappingName = "xzmena"
        col.HeaderText = ""
        col.NullText = ""
        col.Width = 20
        col.ImageList = ImageList1
        col.DrawImage = True
        col.ImageAlignment = HorizontalAlignment.Center
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujZmena)
        col.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf Me.FormatujColorZmena)
        colstyles.Add(col)

        col = New CDataGridAColumn
        col.MappingName = "Obm"
        col.HeaderText = GlobalLib.PrelozTextSlovnik("Obmedzenie prístupu", "")
        col.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujZaradenieObm)
        col.NullText = ""
        col.Width = 14
        colstyles.Add(col)

    End Sub
    ''' <summary>
    ''' Shows the terminal list, which is the part of Zaradenie before the first "|". For example,
    ''' "3,7|x" displays "3,7", and a Nothing row displays "".
    ''' </summary>
    Private Function FormatujZaradenieObm(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            Return Split(CelyObjekt.ITEM("Zaradenie") & "", "|")(0)
        Else
            Return ""
        End If
    End Function
    Private Sub NastavGridTerm(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim col As CDataGridAColumn
        col = New CDataGridAColumn
        col.MappingName = "IDSnimac"
        col.HeaderText = ""
        col.Width = 30
        col.NullText = ""
        colstyles.Add(col)

        col = New CDataGridAColumn
        col.MappingName = "NazovSnimac"
        col.HeaderText = GlobalLib.PrelozTextSlovnik("Názov terminálu", "")
        col.Width = 2
        col.NullText = ""
        colstyles.Add(col)

    End Sub
    ''' <summary>
    ''' Calls CreateCisObj late-bound, so any operation object that exposes it can be passed. The
    ''' result is returned through NewObj; on an error the message is reported, False is returned
    ''' and NewObj is left unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch gEx As CDSException
            CGlobalFrm.MessageException(gEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the employee query from SQLBrowseTerm, then " WHERE " and the filter fragment when
    ''' one exists, then " ORDER BY Priezvisko ASC". For example, fragment F gives SQLBrowseTerm
    ''' &amp; " WHERE F ORDER BY Priezvisko ASC"; with no fragment, only the ORDER BY is added.
    ''' </summary>
    Private Function FormSQL() As String
        Dim lSQL As String
        lSQL = mCisZam.SQLBrowseTerm
        Dim lWhere As String

        'Pridanie where-y ktore prisli od filtra
        If mWhereStringPoFiltri <> "" Then
            ' lWhere starts as Nothing, which VB compares as equal to "", so the first part gets
            ' no leading " AND ".
            If lWhere <> "" Then lWhere += " AND "
            lWhere += mWhereStringPoFiltri
        End If

        'Pridanie Where do SQL
        If lWhere <> "" Then
            lSQL = lSQL & " WHERE " & lWhere
        End If
        lSQL = lSQL & " ORDER BY Priezvisko ASC"

        Return lSQL
    End Function

    Private Sub frmZamestnanciTerm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The columns can only be sized and the grid focused once the form is visible, and the
        ' flag keeps this from repeating on later paints.
        If mPaintPrvyKrat Then
            gridTerm.SetLastColWidth()
            gridZam.SetLastColWidth()
            gridZam.GridFocus()
            mPaintPrvyKrat = False
        End If

    End Sub
    Private Sub cmdUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnselectAll.Click
        gridZam.UnSelectAll()
        gridZam.DataGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Selecting all employees lets the next Add or Delete apply to every loaded row.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        gridZam.SelectAll()
        gridZam.DataGrid.Refresh()
    End Sub
    ''' <summary>
    ''' The same mPamatFilter object is handed to the dialog, so its settings persist between
    ''' openings. On OK the new fragment replaces the old one and the list reloads. On Cancel the
    ''' fragment and the list stay as they are. Prev is True on both branches, so cancelling keeps
    ''' mPamatFilter.
    ''' </summary>
    Private Sub cmdFilterOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterOn.Click
        Dim frmFilter As frmZamestnanciFilter
        Dim Prev As Boolean

        If mPamatFilter Is Nothing Then
            mPamatFilter = New ZamestnanecFilter
            mPamatFilter.Karta = "0"
            Prev = True
        Else
            Prev = True
        End If
        frmFilter = New frmZamestnanciFilter()
        frmFilter.Pamat = mPamatFilter
        frmFilter.Init()

        If frmFilter.ShowDialog() = DialogResult.OK Then
            'v objekte filtra su naplnene polozky whereStringFilter
            'ty sa pouziju v sqlnom prikaze
            mWhereStringPoFiltri = frmFilter.WhereStringFilter
            OnObnovitGridZam()
            cmdFilterOff.Enabled = True
            frmFilter = Nothing
            Return
        Else
            If Prev = False Then mPamatFilter = Nothing
        End If
        frmFilter = Nothing
    End Sub

    Private Sub cmdFilterOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterOff.Click
        ' With mPamatFilter cleared, the next filter dialog starts from a new ZamestnanecFilter
        ' with Karta "0", and the reload shows all employees.
        Me.mPamatFilter = Nothing
        Me.mWhereStringPoFiltri = ""
        cmdFilterOff.Enabled = False
        OnObnovitGridZam()

    End Sub
    
    Private Sub gridZam_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridZam.OnRowDoubleClick
        ' Double-clicking an employee runs Add, which assigns the selected or current terminal to
        ' that employee.
        cmdAdd.PerformClick()
    End Sub


    Private Sub eHladaj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        ' Incremental search moves the grid to the first surname matching the typed text.
        gridZam.IncHladanie(eHladaj.Text, "Priezvisko")
    End Sub

    Private Sub eHladaj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        ' Enter, Up and Down move focus from the search box into the employee grid.
        Select Case e.KeyCode
            Case Keys.Enter
                gridZam.GridFocus()
            Case Keys.Up, Keys.Down
                gridZam.GridFocus()
        End Select
    End Sub

    ''' <summary>
    ''' Shows the terminals of the current employee only, ignoring any selection. They are loaded
    ''' through a new SnimacOp filtered to the IDs in that employee's list and displayed in
    ''' frmZamestnanciTermInfo.
    ''' </summary>
    Private Sub cmdInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInfo.Click
        Dim currentRow As DataRow
        Dim lSnimacOp As New SnimacOp
        Dim lSnimacTable As DataTable
        Dim lWhere As String
        Dim frmSnimacTermInfo As frmZamestnanciTermInfo
        Dim lZarad() As String

        lSnimacOp.Init(GlobalLib.DBConnection, False, "", "", False)
        If Not gridZam.CurrentObject Is Nothing Then
            currentRow = gridZam.CurrentObject.Row
            If Not currentRow Is Nothing Then
                lZarad = Split(currentRow("zaradenie") & "", "|")
                If lZarad.Length > 0 Then
                    ' The cut value is written back without setting xzmena, so UlozeniePristupu
                    ' saves it only when the row is flagged by some other edit.
                    currentRow("zaradenie") = lZarad(0)       'v prvej polozke je mnozinové info  Confine
                    ' The list before "|" goes through VratZoznamPreIn to form the contents of the
                    ' IN clause.
                    lWhere = "IDSnimac in (" & CGlobalLibrary.VratZoznamPreIn(lZarad(0)) & ")"
                Else
                    ' " 0 = 1 " matches no row, which gives an empty terminal table.
                    lWhere = " 0 = 1 "
                End If
                lSnimacOp.WhereString = lWhere
                lSnimacOp.LoadData()
                lSnimacTable = lSnimacOp.cisDataTable

                frmSnimacTermInfo = New frmZamestnanciTermInfo
                frmSnimacTermInfo.TableTerm = lSnimacTable
                frmSnimacTermInfo.Init()
                frmSnimacTermInfo.ShowDialog(Me)
            End If
        End If

    End Sub
End Class
