' Lists records loaded through ZamPriplOp into a DataTable shown in the NetBrowseDet1 grid,
' filtered by employee, interruption code, a validity period and the logged-in user's access to
' employees. Init must run before the form is shown: it checks the connection, creates mCisM,
' loads rows with the SQL from FormSQL, builds the grid columns, lays out the buttons and applies
' access rights. Editing a filter only makes cmdPotvrd blink; clicking it reloads through
' MyCisAndControlRefresh, which also recomputes the buttons. New, single and bulk edits open
' frmZamestnanciPripl, and a bulk edit runs inside a transaction whose number the Frm* helpers
' share in mTransNumber. Option Compare Text makes every "=" and "<>" between strings in this file
' case-insensitive.
Option Compare Text
Imports ControlLib
Imports ControlLib.netBrowseDet
Imports CalriTro


Public Class frmZamestnanciPriplOprava

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Premenne"
    ''' <summary>
    ''' Number returned by dbConn.TransBegin. Commit and rollback act only while it is above -1, and
    ''' a successful rollback sets it back to -1.
    ''' </summary>
    Private mTransNumber As Integer
    Private hitRow As Integer = -1
    Private hitColumn As Integer = -1
    ''' <summary>
    ''' Init sets its ReshowDelay to 0.
    ''' </summary>
    Private mToolTipGrid As New ToolTip
    ''' <summary>
    ''' Form title saved by Init, so that MyCisAndControlRefresh can restore it after showing its
    ''' temporary loading text.
    ''' </summary>
    Private mCaption As String
    ''' <summary>
    ''' Column passed to SetAutoColWidth on the grid's first paint. In the order built by
    ''' NastavGrid, 0 is IDZamPripl, 1 is OsCislo and 2 is PriezviskoMeno.
    ''' </summary>
    Private mIndexCol As Integer = 2
    Private mModFormulara As eBrowseDetailMod
    Private dbConn As CalriTro.CDBConnection = Global.NorleRo.Main.GlobalLib.DBConnection
    Private mCisM As CalriTro.ZamPriplOp
    ''' <summary>
    ''' Same table as mCisM.cisDataTable and bound to the grid. Its row count decides which buttons
    ''' NastavTlacidlaPristPrava enables.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String
    ''' <summary>
    ''' Set only until the first Paint, so the grid gets focus once and later repaints do not take
    ''' focus back.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' True while Init runs and stays True if Init fails. The filter change handlers return early
    ''' while it is set, so the initial load does not start cmdPotvrd blinking.
    ''' </summary>
    Private mInit As Boolean = True
    Private mSQL As String
#End Region


#Region " INIT "
    ''' <summary>
    ''' Returns False, with the message already shown, when there is no open connection or loading
    ''' fails; the form is then not usable.
    ''' </summary>
    Public Function Init() As Boolean
        Dim Col As Collection
        Global.NorleRo.Main.Global.JazykovaVerzia(Me)
        ' Read after JazykovaVerzia, so the saved caption is the translated one.
        Me.mCaption = Me.Text

        mModFormulara = eBrowseDetailMod.modEditacia

        mInit = True
        mToolTipGrid.ReshowDelay = 0
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")  '=Neexistuje vytvorene spojenie s DB alebo nie je spravne otvorene!
            Return False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")  '=Neexistuje vytvorene spojenie s DB alebo nie je spravne otvorene!
            Return False
        End If

        ' Lets pending paint messages run before the wait cursor is set and the load begins.
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        mCisM = New ZamPriplOp
        mCisM.Init(dbConn, False, "", "", False)
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                ' FormSQL reads mCisM.SQLZamop, so this call needs mCisM to be created and
                ' initialised first.
                mCisM.LoadData(FormSQL())
                mTableM = mCisM.cisDataTable

            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try

            ' NastavGrid takes Col ByRef and fills it with a new collection. The grid is
            ' initialised only after the data loaded without an exception.
            NastavGrid(Col)
            ' Set before Init, so the grid starts with multi-row selection, which the bulk edit
            ' and the select-all menu rely on.
            NetBrowseDet1.EnableMultiSelection = True
            NetBrowseDet1.Init(mModFormulara, mTableM, Col)

            Me.NastavDetail()

            ' Runs last because the rights check reads mTableM.Rows.Count and may clear the table
            ' that was just bound.
            Me.NastavTlacidlaPristPrava()
        Else
            CMsgText.MessageWDS("110", "", "", "")  '=Neexistuje vytvorene spojenie s DB alebo nie je spravne otvorene!
            Cursor.Current = Cursors.Default
            Return False
        End If
        mInit = False
        Return True
    End Function


    ''' <summary>
    ''' Sets button states from the PristPrava code, the employee filter and the row count in order,
    ''' so a later step can undo an earlier one. With no employee filter and a code other than "4",
    ''' the table is emptied. Codes "0", "1" and "5", and codes "2", "3" and "6" when PPVBezEviPrer
    ''' is "1", disable everything and stop. Code "2" makes the user's own records read-only.
    ''' Example: code "3", PPVBezEviPrer "0", empty filter: the table is cleared, then the final
    ''' branch disables new, edit and export because Rows.Count is 0, while delete and filter stay
    ''' enabled.
    ''' </summary>
    Private Sub NastavTlacidlaPristPrava()
        'standardne nastavenie tlacidiel DS
        If Me.mTableM.Rows.Count > 0 Then
            NetBrowseDet1.ButtonEnable(eButtons.btnButton2, True)
            NetBrowseDet1.ButtonEnable(eButtons.btnButton2, True)
        Else
            NetBrowseDet1.ButtonEnable(eButtons.btnButton2, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnButton2, False)
        End If

        ' Without a chosen employee, every code but "4" sees an empty grid. The table is cleared
        ' while binding is suspended and then bound again, so the grid shows no rows.
        If Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" AndAlso eZam.tbText = "" Then
            If mTableM IsNot Nothing Then
                NetBrowseDet1.SuspendBinding()
                mTableM.Clear()
                NetBrowseDet1.SetDataBinding(mTableM)
            End If
            NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnButton2, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnFilterOn, True)
        End If

        If Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or
           Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or
           Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnFilterOn, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnButton2, False)
            Exit Sub
        End If

        'osobe vztahujuce sa na eviduje prerusenia

        If (Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or
           Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or
           Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6") AndAlso Global.NorleRo.Main.GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then

            NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnFilterOn, False)
            NetBrowseDet1.ButtonEnable(eButtons.btnButton2, False)
            Exit Sub
        End If


        ' The employee in the filter is compared with the logged-in user's OsCislo without regard
        ' to case, because of Option Compare Text.
        If Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
            'Osoby, ktorej pri prihlasovani do aplikacie bolo umoznene pristupit k zaznamom prerusenia len pre vybraneho zamestnanca
            If eZam.tbText = Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then 'kontrola ci dany zamestnanec  vybrany filtrom je np. tym istym ktorym je prihlaseny uzivatel
                'ak je
                NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
                NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
                NetBrowseDet1.ButtonEnable(eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(eButtons.btnOdstranit, False)
                NetBrowseDet1.ButtonEnable(eButtons.btnFilterOn, True)
                NetBrowseDet1.ButtonEnable(eButtons.btnButton2, False)
            Else
                'ak nie je
                NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, True)
                NetBrowseDet1.ButtonEnable(eButtons.btnOdstranit, True)
                NetBrowseDet1.ButtonEnable(eButtons.btnFilterOn, True)
                NetBrowseDet1.ButtonEnable(eButtons.btnButton2, True)
                ' New and edit depend on having rows here. Export was already enabled just above
                ' regardless of rows.
                If mTableM.Rows.Count > 0 Then ' ak existuju zaznamy
                    NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, True)
                    NetBrowseDet1.ButtonEnable(eButtons.btnOpravit, True)

                Else
                    NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
                    NetBrowseDet1.ButtonEnable(eButtons.btnOpravit, False)
                End If
            End If
        Else
            'ostatne povolenia na prerusenia -> povolenie vsetko
            NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, True)
            NetBrowseDet1.ButtonEnable(eButtons.btnOdstranit, True)
            NetBrowseDet1.ButtonEnable(eButtons.btnFilterOn, True)
            NetBrowseDet1.ButtonEnable(eButtons.btnButton2, True)
            ' For these codes export is also tied to the row count, unlike the code "2" branch.
            If mTableM.Rows.Count > 0 Then ' ak existuju zaznamy
                NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, True)
                NetBrowseDet1.ButtonEnable(eButtons.btnOpravit, True)
                NetBrowseDet1.ButtonEnable(eButtons.btnButton2, True)
            Else
                NetBrowseDet1.ButtonEnable(eButtons.btnVlozit, False)
                NetBrowseDet1.ButtonEnable(eButtons.btnOpravit, False)
                NetBrowseDet1.ButtonEnable(eButtons.btnButton2, False)

            End If


        End If

    End Sub


    ''' <summary>
    ''' Restores the cursor that the form's Load handler switched to the wait cursor.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' A second handler below also handles MyBase.KeyDown, and both run for the same key press.
    ''' </summary>
    Private Sub frmVstupPrerus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Escape) Then ' ESC
            Me.Close()
            Exit Sub
        End If
        Select Case e.KeyCode

            Case Else
        End Select
    End Sub

    Private Sub frmVstupPrerus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is read from frmMain's resources, so every form shares the main window's icon.
        Dim oRes As Resources.ResourceManager = New Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(oRes.GetObject("$this.Icon"), System.Drawing.Icon)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    End Sub
#End Region

#Region "NASTAV GRID"
    ''' <summary>
    ''' Builds the column styles in display order and hands them back through the ByRef parameter.
    ''' The grid's columns are only these, while the export takes all columns of mTableM.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim oneColumn As CDataGridAColumn
        colstyles = New Collection
        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "IDZamPripl"
        oneColumn.HeaderText = ""
        ' The ID column is kept with width 0, so it stays in the grid but is not visible. It sits
        ' at index 0, and the FindRow calls elsewhere pass 0 together with an IDZamPripl value.
        oneColumn.Width = 0
        oneColumn.NullText = ""
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "OsCislo"
        oneColumn.HeaderText = ""
        oneColumn.Width = 80
        oneColumn.NullText = ""
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "PriezviskoMeno"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul")
        oneColumn.Width = 120
        oneColumn.NullText = ""
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "KodPrerus"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Kód")
        oneColumn.Width = 35
        oneColumn.NullText = ""
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "SkratkaPrerus"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("")
        oneColumn.Width = 40
        oneColumn.NullText = ""
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "NazovPrerus"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia")
        oneColumn.Width = 170
        oneColumn.NullText = ""
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "DatZamPriplOd"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Platnosť od")
        oneColumn.Width = 65
        oneColumn.Format = "dd.MM.yyyy"
        oneColumn.NullText = ""
        colstyles.Add(oneColumn)


        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "DatZamPriplDo"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Platnosť do")
        oneColumn.Format = "dd.MM.yyyy"
        oneColumn.NullText = ""
        oneColumn.Width = 65
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "ZamPriplOd"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Od")
        ' Time-of-day values are shown as hours and minutes only, so seconds are not displayed.
        oneColumn.Format = "HH:mm"
        oneColumn.NullText = ""
        oneColumn.Width = 40
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "ZamPriplDo"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Do")
        oneColumn.Format = "HH:mm"
        oneColumn.NullText = ""
        oneColumn.Width = 40
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "ZamPriplMin"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Min.")
        oneColumn.Format = "HH:mm"
        oneColumn.NullText = ""
        oneColumn.Width = 40
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "ZamPriplMax"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Max.")
        oneColumn.Format = "HH:mm"
        oneColumn.NullText = ""
        oneColumn.Width = 40
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "ZamPriplPerc"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Perc.")
        ' Shows two decimals: 7.5 shows as 7.50 and 0.25 stays 0.25.
        oneColumn.Format = "#0.00"
        oneColumn.NullText = ""
        oneColumn.Width = 40
        colstyles.Add(oneColumn)

        oneColumn = New CDataGridAColumn
        oneColumn.MappingName = "ZamPriplTyp"
        oneColumn.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Dni")
        oneColumn.NullText = ""
        oneColumn.Width = 50
        colstyles.Add(oneColumn)

    End Sub
#End Region

#Region "NastavDetail"
    ''' <summary>
    ''' Hides the select and delete buttons and moves the remaining action buttons into a column at
    ''' tops 4, 34 and 64, which is 30 pixels apart. Button2 becomes the export button.
    ''' </summary>
    Private Sub NastavDetail()
        NetBrowseDet1.ButtonVybrat.Visible = False
        NetBrowseDet1.ButtonText(eButtons.btnVlozit, "Nový")
        NetBrowseDet1.ButtonVisible(eButtons.btnOdstranit, False)
        NetBrowseDet1.ButtonVlozit.Top = 4
        NetBrowseDet1.ButtonOpravit.Top = 34
        NetBrowseDet1.ButtonOdstranit.Top = 64

        NetBrowseDet1.Button2.Visible = True

        ' The leading spaces leave room for the image placed at the left of the centred text.
        NetBrowseDet1.ButtonText(eButtons.btnButton2, "     Export")
        NetBrowseDet1.Button2.TextAlign = ContentAlignment.MiddleCenter
        NetBrowseDet1.Button2.ImageAlign = ContentAlignment.MiddleLeft
        NetBrowseDet1.Button2.ImageList = imlButtons
        NetBrowseDet1.Button2.ImageIndex = 0

    End Sub
#End Region

    ''' <summary>
    ''' Builds the full SELECT from mCisM.SQLZamop and joins each non-empty condition with AND.
    ''' Single quotes in typed values are doubled before being placed in the SQL. An empty period
    ''' bound is Date.MinValue.
    ''' </summary>
    Private Function FormSQL() As String
        Dim sWhere As String = ""
        Dim sOt1 As String = ""


        'cast prvych parametrov
        If eZam.tbText <> "" Then sWhere = "dsZamPripl.OsCislo = '" & eZam.tbText.Replace("'", "''") & "'"
        If ePrerus.tbText <> "" Then
            If sWhere <> "" Then sWhere = sWhere & " AND "
            sWhere = sWhere & " dsZamPripl.KodPrerus ='" & ePrerus.tbText.Replace("'", "''") & "'"
        End If


        'cast "obdobie"
        If eObdobieOd.DateValue > Date.MinValue And eObdobieDo.DateValue = Date.MinValue Then
            sOt1 = "(DatZamPriplDo>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' OR  DatZamPriplDo IS NULL) "
        ElseIf eObdobieOd.DateValue = Date.MinValue And eObdobieDo.DateValue > Date.MinValue Then
            sOt1 = "(DatZamPriplOd<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "' OR  DatZamPriplOd IS NULL) "
        ElseIf eObdobieOd.DateValue > Date.MinValue And eObdobieDo.DateValue > Date.MinValue Then
            sOt1 = "((DatZamPriplOd<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "' AND  DatZamPriplDo>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND  DatZamPriplOd IS NOT NULL AND DatZamPriplDo IS NOT NULL) " & _
                    " OR (DatZamPriplOd<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "' AND  DatZamPriplDo IS NULL) " & _
                    " OR (DatZamPriplDo>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND  DatZamPriplOd IS NULL) )" & _
                    " "
        End If
        If sOt1 <> "" Then
            If sWhere <> "" Then sWhere = sWhere & " AND "
            sWhere = sWhere & sOt1
        End If

        'cast pre pracovnikov ..................

        Dim sOt4 As String = Global.NorleRo.Main.GlobalLib.WherePrePristupKZamestnancom("z")
        If sOt4 <> "" Then
            If sWhere <> "" Then sWhere = sWhere & " AND "
            sWhere = sWhere & sOt4
        End If

        ' koniec casti podla prav pre pristup k zamestnancom ....


        If sWhere <> "" Then
            FormSQL = mCisM.SQLZamop & " WHERE " & sWhere
        Else
            FormSQL = mCisM.SQLZamop
        End If

        FormSQL = FormSQL & " ORDER BY z.Priezvisko ASC, z.Meno ASC"

    End Function

    ''' <summary>
    ''' Reloads mCisM with the current filters and repositions the grid. An ID above 0 selects that
    ''' record, and the default -1 goes to the first row. Errors are shown to the user instead of
    ''' being passed on.
    ''' </summary>
    Private Function MyCisAndControlRefresh(Optional ByVal ID As Integer = -1) As Boolean

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.Text = mCaption & "   (Prebieha načítanie údajov - čakajte...)"
        ' The selection is cleared before the reload so that stale selected rows do not carry over
        ' into a later bulk edit.
        NetBrowseDet1.UnSelectAll()
        MyCisAndControlRefresh = False

        NetBrowseDet1.SuspendBinding()
        Try
            mCisM.Refresh(FormSQL())

        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            If ID > 0 Then
                NetBrowseDet1.FindRow(0, CStr(ID))
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


        Me.Text = mCaption
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Buttons are recomputed after each reload because row counts and filters may have
        ' changed, and this may clear the table again when there is no employee filter.
        NastavTlacidlaPristPrava()
    End Function

    ''' <summary>
    ''' Deletes the current row after confirmation message 101. Only IDZamPripl is filled in the
    ''' record passed to DeleteRecord. Declining returns before any reload, while a failed delete
    ''' still reloads the grid.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit
        Dim oneRec As ZamPripl
        Dim PosOdstr As Integer

        If mTableM.Rows.Count > 0 Then
            oneRec = New ZamPripl
            ' The position is taken before the reload, so after the delete the grid goes back to
            ' the same index, which then shows the following row.
            PosOdstr = NetBrowseDet1.GetPosition
            With CType(NetBrowseDet1.CurrentObject.Row, DataRow)
                oneRec.IDZamPripl = .Item("IDZamPripl")
                If CMsgText.MessageWDS("101", "", "", "") <> MsgBoxResult.Yes Then Exit Sub
                Try
                    mCisM.DeleteRecord(oneRec)
                Catch ex As CalriTro.CDSException
                    ex.InfoText = "IDZamPripl: " & oneRec.IDZamPripl
                    CGlobalFrm.MessageException(ex)

                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-netBrowseDet1_OnOdstranit"))

                End Try

            End With
        End If

        MyCisAndControlRefresh()
        NetBrowseDet1.SetGridPosition(PosOdstr)

    End Sub

    ''' <summary>
    ''' The dialog writes the new record itself. Only on OK is the list reloaded, and it moves to
    ''' the ID the dialog left in InyPripl.
    ''' </summary>
    Private Sub NetBrowseDet1_OnVlozit() Handles NetBrowseDet1.OnVlozit 'PRIDANIE JEDNOTLIVEJ POLOZKY
        Dim fCisZam As New frmZamestnanciPripl
        fCisZam.zapisdoDB = True
        fCisZam.ZadanieZam = True
        fCisZam.modFrm = CGlobalFrm.eModFormulara.modNovy
        fCisZam.Init()

        If fCisZam.ShowDialog(Me) = DialogResult.OK Then
            MyCisAndControlRefresh(fCisZam.InyPripl.IDZamPripl)
        End If
        fCisZam.Dispose()
        fCisZam = Nothing

    End Sub

    ''' <summary>
    ''' With selected rows, the edit is a bulk edit in one transaction. Without them, only the
    ''' current row is edited and the grid is reloaded whatever the dialog returns. SelItemID comes
    ''' from the current row and is used to find that row again after a bulk reload.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOpravit() Handles NetBrowseDet1.OnOpravit
        Dim SelItemID As Integer
        Dim oneRec As CalriTro.ZamPripl

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(NetBrowseDet1.CurrentObject.Row, oneRec, mCisM) Then Exit Sub

        End If

        SelItemID = oneRec.IDZamPripl

        Dim mSelPriplList As New ArrayList
        Dim list As Object
        'Hromadne urobit opravy
        If NetBrowseDet1.SelectedRows IsNot Nothing AndAlso
           NetBrowseDet1.SelectedRows.Count > 0 Then
            Dim pocPrip As String
            ' Picks the Slovak plural form for the confirmation: 1 gives "1 príplatok", 2 to 4
            ' give for example "3 príplatky", and 5 or more give for example "7 príplatkov".
            If NetBrowseDet1.SelectedRows.Count = 1 Then pocPrip = "1 príplatok" Else If NetBrowseDet1.SelectedRows.Count > 1 And NetBrowseDet1.SelectedRows.Count < 5 Then pocPrip = NetBrowseDet1.SelectedRows.Count & " príplatky" Else pocPrip = NetBrowseDet1.SelectedRows.Count & " príplatkov"

            If MsgBox("Skutočne chcete hromadne opraviť " & pocPrip & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            ' The transaction starts before the records are collected and stays open while the
            ' dialog is shown. The dialog's OK commits it, and any other result or a failed Init
            ' rolls it back.
            If FrmTransBegin() Then
                For Each list In NetBrowseDet1.SelectedRows
                    ' A row whose object cannot be created shows its error and is left out, so the
                    ' list may be shorter than the selection.
                    If FrmCreateCisObj(list, oneRec, mCisM) Then
                        mSelPriplList.Add(oneRec)
                    End If
                Next

            Else ' chyba
                FrmTransRollBack()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Dim zamPo As New frmZamestnanciPripl
            zamPo.ZoznamPripl = mSelPriplList
            zamPo.zapisdoDB = True
            zamPo.modFrm = CGlobalFrm.eModFormulara.modOprava
            If zamPo.Init() Then
                Dim vys As DialogResult
                vys = zamPo.ShowDialog(Me)
                If vys = DialogResult.OK Then
                    FrmTransCommit()
                    NetBrowseDet1.UnSelectAll()
                    MyCisAndControlRefresh()
                    NetBrowseDet1.FindRow(0, CStr(SelItemID))
                Else
                    FrmTransRollBack()
                    Dim ChybovaHlaska As String = zamPo.Chyba
                    NetBrowseDet1.GridFocus()
                End If
                zamPo.Dispose()
                Cursor.Current = Cursors.Default
                Exit Sub
            Else
                FrmTransRollBack()
            End If


        ElseIf mTableM.Rows.Count > 0 Then
            'osobene opravy
            oneRec = New ZamPripl()

            ' The object is created through a new ZamPriplOp, not through mCisM, so mCisM's own
            ' state is not touched by the single edit.
            Dim cisZamOp As New ZamPriplOp
            If Not FrmCreateCisObj(NetBrowseDet1.CurrentObject.Row, oneRec, cisZamOp) Then Exit Sub

            Dim fCisZam As New frmZamestnanciPripl
            fCisZam.modFrm = CGlobalFrm.eModFormulara.modOprava
            fCisZam.OsCislo = oneRec.OsCislo
            fCisZam.InyPripl = oneRec
            fCisZam.zapisdoDB = True
            If fCisZam.Init() Then
                fCisZam.ShowDialog(Me)
            End If
            fCisZam.Dispose()
            fCisZam = Nothing
            ' bola chyba pri aktualizacii: ak EviPri je 0435 a zadali sme do čiar az do ROZ, v OP sa zobrazovali IDČka (12, 13, 14) 
            MyCisAndControlRefresh(oneRec.IDZamPripl)
        End If

    End Sub

    ''' <summary>
    ''' Applies the filters: stops the blinking that the change handlers started and reloads.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        cmdPotvrd.StopBlik()
        MyCisAndControlRefresh()
        NastavTlacidlaPristPrava()
    End Sub

    ''' <summary>
    ''' EditOsoba is the inverse of eZam.EnableEdit. Buttons are recomputed right away, because the
    ''' rights depend on which employee is chosen.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim EditOsoba As Boolean
        If eZam.EnableEdit = False Then
            EditOsoba = True
        Else
            EditOsoba = False
        End If
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, EditOsoba, True, Nothing, True, False, False)
        NastavTlacidlaPristPrava()
    End Sub

    Private Sub frmZamestnanciPriplOprava_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                ZobrazPomoc()
            Case Else

        End Select

    End Sub

    Private Sub ZobrazPomoc()
        ' Opens the topic with this form's name inside the application's help file.
        Help.ShowHelp(Me, Global.NorleRo.Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanciPriplOprava.htm")
    End Sub

    Private Sub frmZamestnanciPriplOprava_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat = True Then
            NetBrowseDet1.GridFocus()
            Me.mPaintPrvyKrat = False
        End If

    End Sub

    ''' <summary>
    ''' Exports the whole loaded table to an xls file. The two callbacks hide some columns and give
    ''' the others readable headers.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton2() Handles NetBrowseDet1.OnButton2

        CGlobalFrm.ExportTableToXLS(Me, _
        "PriplatkyZam", mTableM, , , AddressOf ViditelnyStlpec, _
        AddressOf NazovStlpca, , _
        CGlobalFrm.TypExcel.xls, , , True)

    End Sub

    ''' <summary>
    ''' The answer is returned through the ByRef Zobrazit argument. Names are upper-cased first, so
    ''' matching ignores case.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "IDZAMPRIPL", "ZAMPRIPLZAOK", "ZAMPRIPLPOVPREST", "ZAMPRIPLKODPAM"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
    End Function

    ''' <summary>
    ''' The new header is returned through NewS. Any column not listed keeps its own name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Osobné číslo")
            Case "KODPRERUS"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Kód príplatku")
            Case "DATZAMPRIPLOD"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Platnosť od")
            Case "DATZAMPRIPLDO"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Platnosť do")
            Case "ZAMPRIPLOD"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Interval od")
            Case "ZAMPRIPLDO"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Interval do")
            Case "ZAMPRIPLMIN"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Minimálna dĺžka")
            Case "ZAMPRIPLMAX"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Maximálna dĺžka")
            Case "ZAMPRIPLVYHDEN"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Pri nočnej dobe")
            Case "ZAMPRIPLTYP"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Vyhodnocované dni")
            Case "ZAMPRIPLPERC"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Trvanie z odpr. doby (%)")
            Case "NAZOVPRERUS"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia")
            Case "SKRATKAPRERUS"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Skratka")
            Case "PRIEZVISKOMENO"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Titul, priezvisko, meno")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' CreateCisObj is called late-bound on an Object, so any type that has that method can be
    ''' passed. Callers pass both a DataRow and items from SelectedRows. On failure the error is
    ''' shown, False is returned and NewObj is left as it was.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True

        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmCreateCisObj"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' These change handlers only signal that the filter differs from the loaded data. The reload
    ''' waits for cmdPotvrd.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()

    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eLenPrer_OnTextBoxChanged()
        If mInit = True Then Exit Sub
        If cmdPotvrd.Enabled = True Then cmdPotvrd.StartBlik()

    End Sub


    ''' <summary>
    ''' Returns the count reported by dbConn. A count of 0 also shows message 115, and any exception
    ''' gives -1.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Try
            FrmLockRecordCount = dbConn.LockRecordCount(TableName, where)

            If FrmLockRecordCount = 0 Then CMsgText.MessageWDS("115", "", "", "") 'V súbore je niekto iný prihlásený.
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return CType(-1, Long)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FLRC"))
            Return CType(-1, Long)
        End Try
    End Function

    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Commits the transaction whose number FrmTransBegin stored. When mTransNumber is -1 nothing
    ''' is done, and the function returns its default value False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransCommit"))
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
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If


    End Function

    ''' <summary>
    ''' Moves the period to the whole month before the current start date. For example, a start in
    ''' mid-March gives 1 February to the last day of February, 28 or 29 depending on the year. An
    ''' empty start (Date.MinValue) leaves the period unchanged.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        If IsDate(eObdobieOd.DateValue) Then
            Dim novDat As Date
            novDat = eObdobieOd.DateValue

            If novDat > Date.MinValue Then
                novDat = DateAdd(DateInterval.Month, -1, novDat)

                ' The start is set to day 1, so the day DateAdd lands on, for example after moving
                ' back from the 31st, does not matter.
                eObdobieOd.DateValue = DateSerial(novDat.Year, novDat.Month, 1)
                eObdobieDo.DateValue = DateSerial(novDat.Year, novDat.Month, Date.DaysInMonth(novDat.Year, novDat.Month))
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sets the period to the current calendar month. As with the other period buttons, the date
    ''' change handlers then make cmdPotvrd blink, but nothing is reloaded here.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))
    End Sub

    ''' <summary>
    ''' Moves forward one whole month in the same way as the previous-month button.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If IsDate(eObdobieOd.DateValue) Then
            Dim novDat As Date
            novDat = eObdobieOd.DateValue
            If novDat > Date.MinValue Then
                novDat = DateAdd(DateInterval.Month, 1, novDat)

                eObdobieOd.DateValue = DateSerial(novDat.Year, novDat.Month, 1)
                eObdobieDo.DateValue = DateSerial(novDat.Year, novDat.Month, Date.DaysInMonth(novDat.Year, novDat.Month))


            End If
        End If


    End Sub

    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint
        Me.NetBrowseDet1.SetAutoColWidth(mIndexCol, False)
    End Sub

    ''' <summary>
    ''' Date.MinValue in both fields makes FormSQL add no period condition.
    ''' </summary>
    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click
        eObdobieDo.DateValue = Date.MinValue
        eObdobieOd.DateValue = Date.MinValue

    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        Dim Vsetky As Boolean
        Dim where As String
        Vsetky = False

        ' Fixed condition passed to the selection of interruption codes, which limits the codes
        ' that can be chosen for this filter.
        where = "PrichodAN = 0 AND (PracDoba ='2') AND  TypPrerus ='2'"


        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, _
        Vsetky, where, False, Nothing)

    End Sub

    ''' <summary>
    ''' Works only when multi-selection is on, which Init enables. The refresh redraws the selection
    ''' marks.
    ''' </summary>
    Private Sub mnuOznac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOznac.Click
        If NetBrowseDet1.EnableMultiSelection = True Then
            NetBrowseDet1.SelectAll()
            NetBrowseDet1.DataGrid.Refresh()
        End If
    End Sub

    Private Sub mnuOdzanc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOdzanc.Click
        If NetBrowseDet1.EnableMultiSelection = True Then
            NetBrowseDet1.UnSelectAll()
            NetBrowseDet1.DataGrid.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Runs before an edit starts and cancels it through pokracuj when the selected rows do not all
    ''' have the same KodPrerus. kodPrip starts as Nothing, which VB treats as equal to "", so the
    ''' first row sets it. With Option Compare Text the comparison ignores case: codes differing
    ''' only in case pass, while two different codes show message 289.
    ''' </summary>
    Private Sub NetBrowseDet1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles NetBrowseDet1.OnBeforeOpravit
        If NetBrowseDet1.EnableMultiSelection = True Then
            Dim oneRec As CalriTro.ZamPripl
            Dim PriplList As New ArrayList
            Dim list As Object

            Dim kodPrip As String
            'Hromadne urobit opravy
            If NetBrowseDet1.SelectedRows IsNot Nothing AndAlso
               NetBrowseDet1.SelectedRows.Count > 0 Then
                For Each list In NetBrowseDet1.SelectedRows
                    If FrmCreateCisObj(list, oneRec, mCisM) Then
                        If kodPrip = "" Then
                            kodPrip = oneRec.KodPrerus
                        Else
                            If kodPrip.ToUpper <> oneRec.KodPrerus Then
                                CMsgText.MessageWDS("289", "", "", "")
                                pokracuj = False
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    Private Sub ePrerus_OnTextBoxChanged() Handles ePrerus.OnTextBoxChanged
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub
End Class
