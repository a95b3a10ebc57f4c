' Shows the logged-in employee's electronic requests within a date range in a grid, with the
' request and response notes of the selected row, and lets the user delete the full-day
' interruption entry linked to a request. Init checks the shared connection, sets the default
' filter range, prepares two data-operation objects, loads the requests through SQLFrm and binds
' them to the grid using the columns built by NastavGrid and its formatter callbacks. Changing a
' filter date only makes the confirm button blink; cmdPotvrd validates the range and calls
' MyCisAndControlRefresh, which reloads with the same SQLFrm query and reselects the previous row.
' The mInit flag keeps the date handlers quiet while Init sets the defaults, and PovVstup must be
' assigned before Init to fill the correction and removal sections.
Imports CalriTro
Imports ControlLib


Public Class frmVstupElZiadost

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Shared connection taken from Main.GlobalLib; Init stops with a message when it is Nothing or
    ''' closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Used here only by NetBrowseDet1_OnOdstranit to delete the linked Vstup record.
    ''' </summary>
    Private mCisVstup As VstupOp
    ''' <summary>
    ''' The data table of mCisZiad captured after the first load; the grid is bound to it, and
    ''' MyCisAndControlRefresh rebinds this same reference after mCisZiad.Refresh.
    ''' </summary>
    Private mTableZiad As DataTable
    Private mTransNumber As Integer
    ''' <summary>
    ''' True only while Init runs, so the date-changed handlers do not start the blink when Init
    ''' assigns the default filter dates.
    ''' </summary>
    Private mInit As Boolean
    Public OsCislo As String
    ''' <summary>
    ''' When set before Init, supplies the original entry shown in the correction and removal
    ''' sections; when Nothing those sections are disabled.
    ''' </summary>
    Public PovVstup As Vstup
    Private mDnesnyDatumServer As DateTime

    ''' <summary>
    ''' Supplies the base query SQLOp, the loaded data table and CreateCisObj, which builds the
    ''' detail object for the selected row.
    ''' </summary>
    Private mCisZiad As VstupEZiadostOp

    ''' <summary>
    ''' Returns False when the connection is missing or closed or the first load fails, so the
    ''' caller can avoid showing a half-initialised form.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstyles As Collection
        mInit = True
        Main.Global.JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        'Nacitanie obdobia, za ktore sa maju zobrazit ziadosti
        eFilterDatumOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        ' The range starts on the first day of the current month and ends on 31 December, except
        ' in November and December, where it runs to 30 June of the next year; in March the range
        ' is the first of March to the end of December.
        If Date.Today.Month > 10 Then
            eFilterDatumDo.DateValue = DateSerial(Date.Today.Year + 1, 6, 30)
        Else
            eFilterDatumDo.DateValue = DateSerial(Date.Today.Year, 12, 31)
        End If

        mCisVstup = New VstupOp(True)
        mCisVstup.Init(dbConn, False, "", "", False)

        mCisZiad = New VstupEZiadostOp()
        mCisZiad.Nastavenia = Main.GlobalLib.Nastavenia
        mCisZiad.Init(dbConn, False, "", "", False)


        ' Data is loaded and the grid configured only when the connection is still open after both
        ' data-operation objects were initialised.
        If dbConn.GetStateConn = ConnectionState.Open Then

            Try
                ' The server time and the request list are read in one try block; if either
                ' throws, the cursor is reset and Init fails.
                mDnesnyDatumServer = CGlobalLibrary.ServerDatumCas(dbConn)
                mCisZiad.LoadData(SQLFrm(True))
                mTableZiad = mCisZiad.cisDataTable

            Catch ds As CDSException
                CGlobalFrm.MessageException(ds)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch ex As Exception
                ' Other exceptions are wrapped in a CDSException tagged with the form name, so
                ' both catch paths report through MessageException.
                Dim ds As New CDSException(ex.Message, ex, Me.Name & "-" & "InitDoby")
                CGlobalFrm.MessageException(ds)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try

            ' NastavGrid fills colstyles ByRef and must run before NetBrowseDet1.Init, which
            ' consumes the column list.
            NastavGrid(colstyles)
            ' Insert and edit buttons are hidden and the grid opens in view mode with single
            ' selection, leaving delete as the only action.
            NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)
            NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.EnableMultiSelection = CType(False, Object)
            NetBrowseDet1.Init(eBrowseDetailMod.modZobraz, mTableZiad, colstyles)
            NetBrowseDet1.SetLastColWidth()
            NastavOdstranit()
        End If

        ' Without an original entry, the correction and removal options and their groups cannot be
        ' used.
        If PovVstup Is Nothing Then
            opOprava.Enabled = False
            grOprava.Enabled = False
            opOdstranenie.Enabled = False
            grOdstranenie.Enabled = False
        Else
            Dim datA As String
            Dim casA As String
            Dim povUdaj As String
            Dim prerusA As String

            datA = Format(PovVstup.VstupDat, "dd.MM.yyyy")
            casA = Format(PovVstup.VstupCas, "HH:mm:ss")
            prerusA = PovVstup.NazovPrerus

            ' Produces text such as the date as dd.MM.yyyy, two spaces, the time as HH:mm:ss, two
            ' spaces, then the interruption name.
            povUdaj = datA & "  " & casA & "  " & prerusA
            Me.ePovPrerusOprava.Text = povUdaj
            Me.ePovPrerusOdstranenie.Text = povUdaj

            Me.eDatumOprava.DateValue = PovVstup.VstupDat
            Me.eCasOprava.TimeValue = PovVstup.VstupCas

            ' Looks up the interruption code currently in ePrerusOprava in the PrerusenieOp list
            ' to fill its description; quotes in the code are doubled for the SQL filter.
            CGlobalFrm.NacitanieZCiselnika(ePrerusOprava, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(ePrerusOprava.tbText, "'", "''") & "'", Nothing, "KodPrerus", "NazovPrerus", "", "", "", False, "")
        End If

        mInit = False
        Return True
    End Function
    ''' <summary>
    ''' Builds the eight grid columns in display order; IDZiadost stays first because
    ''' MyCisAndControlRefresh searches column 0 for it, and a width of 0 keeps IDZiadost and
    ''' MenoZiadost out of view.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim ts As CDataGridAColumn
        colstyles = New Collection

        ts = New CDataGridAColumn()
        With ts
            .MappingName = "IDZiadost"
            .HeaderText = "IDZ"
            .Width = 0
            .NullText = ""
        End With
        colstyles.Add(ts)

        ' Icon column: FormatujOdpoved only sets imgIndex into ImageList1 and returns Nothing, so
        ' the cell shows a picture instead of the raw value.
        ts = New CDataGridAColumn()
        With ts
            .MappingName = "TypOdpoved"
            .HeaderText = ""
            .Width = 25
            .ImageAlignment = HorizontalAlignment.Center
            .ImageList = ImageList1
            .DataFormatter = AddressOf FormatujOdpoved
            .NullText = ""
            .DrawImage = True
        End With
        colstyles.Add(ts)
        ts = New CDataGridAColumn()
        With ts
            .MappingName = "DatumZiadost"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            .Width = 65
            .Format = "dd.MM.yyyy"
            .NullText = ""
        End With
        colstyles.Add(ts)

        ts = New CDataGridAColumn()
        With ts
            .MappingName = "MenoZiadost"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Žiadateľ", "")
            .Width = 0
            .NullText = ""
        End With
        colstyles.Add(ts)

        ts = New CDataGridAColumn()
        With ts
            .MappingName = "TypZiadost"
            .HeaderText = ""
            .Width = 25
            .ImageAlignment = HorizontalAlignment.Center
            .ImageList = ImageList1
            .DataFormatter = AddressOf FormatujZiadost
            .NullText = ""
            .DrawImage = True
        End With
        colstyles.Add(ts)

        ' The text of this and the next column is assembled by the formatters from other fields of
        ' the row, not read from the mapped column.
        ts = New CDataGridAColumn()
        With ts
            .MappingName = "PovUdaje"
            .HeaderText = "Pôvodné údaje"
            .Width = 150
            .ImageAlignment = HorizontalAlignment.Left
            .DataFormatter = AddressOf FormatujPovUdaj
            .NullText = ""
        End With
        colstyles.Add(ts)

        ts = New CDataGridAColumn()
        With ts
            .MappingName = "NoveUdaje"
            .HeaderText = "Nové údaje"
            .Width = 150
            .ImageAlignment = HorizontalAlignment.Left
            .DataFormatter = AddressOf FormatujNovyUdaj
            .NullText = ""
        End With
        colstyles.Add(ts)

        ' No width is set because NetBrowseDet1.SetLastColWidth sizes the last column to the
        ' remaining space.
        ts = New CDataGridAColumn()
        With ts
            .MappingName = "PoznamkaZiadost"
            .HeaderText = "Žiadosť"
            .ImageAlignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        colstyles.Add(ts)
    End Sub
    ''' <summary>
    ''' Returns "" when the row or its linked IDVstup is missing; otherwise joins date, time without
    ''' seconds and the name from PRERNAZO, leaving a part blank when it is DBNull or cannot be
    ''' formatted.
    ''' </summary>
    Private Function FormatujPovUdaj(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String


        If CelyObjekt Is Nothing Then
            Return ""
        End If

        If CelyObjekt.Item("IDVstup") Is DBNull.Value Then
            Return ""
        End If

        Dim datA As String = ""
        Dim casA As String = ""
        Dim prerusA As String = ""


        If CelyObjekt.Item("VstupDat") IsNot DBNull.Value Then
            Try
                datA = Format(CelyObjekt.Item("VstupDat"), "dd.MM.yyyy")
            Catch ex As Exception
            End Try
        End If
        If CelyObjekt.Item("VstupCas") IsNot DBNull.Value Then
            Try
                casA = Format(CelyObjekt.Item("VstupCas"), "HH:mm")
            Catch ex As Exception
            End Try
        End If

        ' Appending "" turns a DBNull name into an empty string instead of failing.
        prerusA = CelyObjekt.Item("PRERNAZO") & ""

        ' Trim drops outer spaces from missing parts: a null date, time 08:30 and name X give "
        ' 08:30 X", returned as "08:30 X".
        Return Trim(datA & " " & casA & " " & prerusA)


    End Function
    ''' <summary>
    ''' Same assembly as FormatujPovUdaj for the requested values, but with no IDVstup check, so a
    ''' row without new values yields "".
    ''' </summary>
    Private Function FormatujNovyUdaj(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If CelyObjekt Is Nothing Then
            Return ""
        End If

        Dim datN As String = ""
        Dim casN As String = ""
        Dim PrerusN As String = ""

        If CelyObjekt.Item("NovyDatum") IsNot DBNull.Value Then
            Try
                datN = Format(CelyObjekt.Item("NovyDatum"), "dd.MM.yyyy")
            Catch ex As Exception
            End Try
        End If
        If CelyObjekt.Item("NovyCas") IsNot DBNull.Value Then
            Try
                casN = Format(CelyObjekt.Item("NovyCas"), "HH:mm")
            Catch ex As Exception
            End Try
        End If
        PrerusN = CelyObjekt.Item("PRERNAZN") & ""

        Return Trim(datN & " " & casN & " " & PrerusN)
    End Function
    ''' <summary>
    ''' Response code 0 maps to image 5 and 1 to image 4; anything else, including an empty or null
    ''' value, gives -1 and no icon.
    ''' </summary>
    Private Function FormatujOdpoved(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim TypOdpoved As String = CelyObjekt.Item("TypOdpoved") & ""
        Select Case TypOdpoved.ToUpper
            Case "0"    'Neschvalena
                imgIndex = 5
            Case "1"    'Schvalena
                imgIndex = 4
            Case Else
                imgIndex = -1
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Request codes 1 to 4 map to images 0, 2, 1 and 3; any other value gives -1 and no icon.
    ''' </summary>
    Private Function FormatujZiadost(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim TypZiadost As String = CelyObjekt.Item("TypZiadost") & ""
        Select Case TypZiadost.ToUpper
            Case "1" 'Prerusenie
                imgIndex = 0
            Case "2" 'Prerusenie-oprava
                imgIndex = 2
            Case "3" 'Prerusenie-odstranenie
                imgIndex = 1
            Case "4" 'Celodenne prerusenie
                imgIndex = 3
            Case Else
                imgIndex = -1
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Delete is enabled only while the table has rows; called after every load or reload.
    ''' </summary>
    Private Sub NastavOdstranit()
        If mTableZiad.Rows.Count = 0 Then NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False) Else NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
    End Sub
    ''' <summary>
    ''' Builds the list query: the base SQLOp, requests of the logged-in employee whose DatumZiadost
    ''' lies in the inclusive filter range, sorted oldest first.
    ''' </summary>
    Private Function SQLFrm(ByVal PovinnyZam As Boolean) As String
        Dim SqlW As String
        Dim SQLRetazec As String

        ' Uses the logged-in employee's number from the settings, with quotes doubled before
        ' embedding it in the SQL text.
        SqlW = "d.OsCisloZiadost = '" & Replace(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"
        SqlW = SqlW & " AND d.DatumZiadost>='" & CGlobalLibrary.MakeSQLDateFormat(eFilterDatumOd.DateValue) & "'"
        SqlW = SqlW & " AND d.DatumZiadost<='" & CGlobalLibrary.MakeSQLDateFormat(eFilterDatumDo.DateValue) & "'"

        If SqlW <> "" Then
            SQLRetazec = mCisZiad.SQLOp & " WHERE " & SqlW
        Else
            SQLRetazec = mCisZiad.SQLOp
        End If

        SQLRetazec = SQLRetazec & " ORDER BY d.DatumZiadost ASC"
        SQLFrm = SQLRetazec
    End Function
    ''' <summary>
    ''' Deletes the Vstup linked to the selected request; rows without IDVstup or VstupDat are
    ''' ignored, and entries dated before today are refused, while today itself is allowed.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit
        Dim RowIndex As Integer
        If mTableZiad.Rows.Count > 0 Then
            Dim dRow As DataRow
            Dim vstup As New Vstup
            RowIndex = NetBrowseDet1.GetPosition
            dRow = NetBrowseDet1.CurrentObject.Row
            If dRow("IDVstup") Is DBNull.Value OrElse dRow("VstupDat") Is DBNull.Value Then Exit Sub
            vstup.IDVstup = dRow("IDVstup")
            ' The check uses the local machine's Date.Today.
            If CDate(dRow("VstupDat")) < Date.Today Then
                MsgBox("Plánované celodenné prerušenia nie je možné odstrániť spätne.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            Try
                ' The delete passes the DelVstDeakt setting and the logged-in employee's number
                ' along with the record ID.
                mCisVstup.DeleteRecordID(vstup.IDVstup, Main.GlobalLib.Nastavenia.DelVstDeakt, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
            Catch ds As CDSException
                ' Adds the record ID to the exception text before it is shown.
                ds.InfoText = "IDVstup: " & CType(vstup.IDVstup, String)
                CGlobalFrm.MessageException(ds)
            Catch ex As Exception
                Dim ds As New CDSException(ex.Message, ex, Me.Name & "-" & "netBrowseDet1_OnOdstranit")
                CGlobalFrm.MessageException(ds)
            End Try
        End If
        ' The list is reloaded even when the delete failed, then the grid returns to the row index
        ' the user had selected.
        MyCisAndControlRefresh("")
        NetBrowseDet1.SetGridPosition(RowIndex)
    End Sub
    ''' <summary>
    ''' Remembers the IDZiadost of the current row, or uses the given ID, reloads with SQLFrm,
    ''' rebinds the grid and reselects that request; returns True only when the reload succeeded.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDVstup As String) As Boolean
        Dim OldID As String
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If IDVstup = "" Then
            If mTableZiad.Rows.Count > 0 Then
                Dim dRow As DataRow
                dRow = NetBrowseDet1.CurrentObject.Row
                OldID = dRow("IDZiadost") & ""
            End If
        Else
            OldID = IDVstup
        End If

        MyCisAndControlRefresh = False

        ' Binding is suspended before the reload; SetDataBinding then attaches the reloaded table.
        NetBrowseDet1.SuspendBinding()
        Try
            mCisZiad.Refresh(SQLFrm(False))
            NetBrowseDet1.SetDataBinding(mTableZiad)
            NetBrowseDet1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch ds As CDSException
            CGlobalFrm.MessageException(ds)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            Dim ds As New CDSException(ex.Message, ex, Me.Name & "-" & "MyCisAndControlRefresh")
            CGlobalFrm.MessageException(ds)
            MyCisAndControlRefresh = False
        Finally
            ' Runs on failure too, so the selection and cursor are restored; the ID is searched in
            ' column 0, else the first row is selected.
            If OldID <> "" Then
                NetBrowseDet1.FindRow(0, OldID, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
        ' The delete button state is recomputed from the reloaded row count.
        NastavOdstranit()
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Function
    ''' <summary>
    ''' The last column width is recalculated on each repaint so it keeps filling the grid.
    ''' </summary>
    Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint
        NetBrowseDet1.SetLastColWidth()
    End Sub
    ''' <summary>
    ''' Outside Init, the blink signals that the filter changed but the list is not reloaded until
    ''' cmdPotvrd is clicked.
    ''' </summary>
    Private Sub eFilterDatumDo_OnDateBoxChanged() Handles eFilterDatumDo.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub
    Private Sub eFilterDatumOd_OnDateBoxChanged() Handles eFilterDatumOd.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub
    Private Function Kontrola() As Boolean


        If Not opNove.Checked AndAlso Not opOprava.Checked AndAlso Not opOdstranenie.Checked AndAlso opCD.Checked Then

        End If


        Return True
    End Function
    Private Sub cmdUlozit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click

        If Not Kontrola() Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        Dim chybaText As String
        Dim zamestnanec As New Zamestnanec
        CGlobalFrm.NacitajZam(Nothing, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, zamestnanec)
        If zamestnanec Is Nothing Then
        Else
            Try
            Catch ds As Exception
                chybaText = ds.Message
            End Try
            If chybaText <> "" Then
                CMsgText.MessageWDS("203", vbNewLine & vbNewLine & chybaText, "", "")
            End If
        End If
        Exit Sub


    End Sub
    ''' <summary>
    ''' Restricts the interruption picker to the comma-separated codes in PlanCDzoz: a setting of
    ''' A,B becomes KodPrerus IN ('A','B').
    ''' </summary>
    Private Sub ePrerusCD_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusCD.OnDataValidating
        Dim Kody As String = ""
        Dim arKody() As String = Split(Main.GlobalLib.Nastavenia.PlanCDzoz, ",")
        Dim i As Integer
        For i = 0 To arKody.Length - 1
            If Kody <> "" Then Kody = Kody & ","
            Kody = Kody & "'" & Replace(arKody(i), "'", "''") & "'"
        Next
        Dim CustWhere As String = "KodPrerus IN (" & Kody & ")"
        CGlobalFrm.VyberPrerusenie(Me, ePrerusCD, text, popis, validate, focusTextBox, False, CustWhere, True, Nothing)

    End Sub
    ''' <summary>
    ''' Copies the start date to the end date for a one-day range.
    ''' </summary>
    Private Sub cmdRovnyDatum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRovnyDatum.Click
        eDatumCDDo.DateValue = eDatumCDOd.DateValue
    End Sub
    ''' <summary>
    ''' Both filter dates must be filled and form a valid range via KontrolaOdDo; only then does the
    ''' blink stop and the list reload.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If eFilterDatumOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Label1.Text & " " & Label5.Text, "", "")
            eFilterDatumOd.Focus()
            Exit Sub
        ElseIf eFilterDatumDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Label1.Text & " " & Label2.Text, "", "")
            eFilterDatumDo.Focus()
            Exit Sub
        Else
            If Not CGlobalFrm.KontrolaOdDo(eFilterDatumOd, eFilterDatumDo, Label1.Text & " " & Label5.Text, Label1.Text & " " & Label2.Text, False, False) Then
                eFilterDatumOd.Focus()
                Exit Sub
            End If
        End If
        cmdPotvrd.StopBlik()
        MyCisAndControlRefresh("")
    End Sub
    ''' <summary>
    ''' Clears the notes first so an empty table or a failed object build leaves nothing from the
    ''' previous row.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        Dim CisObject As VstupEZiadost
        ClearDetail()
        If (Not current Is Nothing) Then
            If Not Me.mCisZiad.cisDataTable.Rows.Count = 0 Then
                If Not Me.FrmCreateCisObj(current.row, CisObject, mCisZiad) Then Exit Sub
            Else
                Exit Sub
            End If
            eZiadost.Text = CisObject.PoznamkaZiadost
            eStanovisko.Text = CisObject.PoznamkaOdpoved

        End If

    End Sub

    ''' <summary>
    ''' Builds the detail object through the given operation object's CreateCisObj; errors are
    ''' reported and give False, leaving NewObj unassigned by this call.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean


        Try


            NewObj = CisOp.CreateCisObj(o)

            FrmCreateCisObj = True

        Catch ds As CDSException
            CGlobalFrm.MessageException(ds)
            FrmCreateCisObj = False
        Catch ex As Exception
            Dim ds As New CDSException(ex.Message, ex, Me.Name & "-" & "FrmCreateCisObj")
            CGlobalFrm.MessageException(ds)
            FrmCreateCisObj = False
        End Try
    End Function
    Private Sub ClearDetail()
        eZiadost.Clear()
        eStanovisko.Clear()
    End Sub

End Class
