' Shows the electronic requests whose OsCisloZiadost equals the OsCislo in
' GlobalLib.Nastavenia.NastaveniaPrihlasZam and whose request date lies in the chosen range, and
' lets the user delete the entry linked to a request. Init must be called after construction: it
' checks the connection, sets the default date range, prepares mCisZiad (requests) and mCisVstup
' (entries), loads rows through SQLFrm and configures NetBrowseDet1. Changing a date makes
' cmdPotvrd blink. Clicking it validates the range and reloads through MyCisAndControlRefresh,
' which the delete handler also uses. Selecting a row fills the two note boxes from a
' VstupEZiadost built by mCisZiad.
Option Compare Text

Imports CalriTro

Public Class frmVstupElZiadostPrehlad
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Vlastný kod "

    ''' <summary>
    ''' Taken from GlobalLib.DBConnection when the form is created; Init refuses to continue if it
    ''' is Nothing or closed.
    ''' </summary>
    Private dbConn As CalriTro.CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Used only by the delete handler to remove the entry linked to a request.
    ''' </summary>
    Private mCisVstup As CalriTro.VstupOp
    ''' <summary>
    ''' Set once in Init from mCisZiad.cisDataTable; after each refresh the grid is rebound to this
    ''' same reference, and its row count drives the delete button.
    ''' </summary>
    Private mTableZiad As DataTable 'tabuľka pre NetBrowse 
    Private mTransNumber As Integer ' číslo transakcie
    ''' <summary>
    ''' True while Init runs, so date-box change events raised by setting the default dates do not
    ''' start the cmdPotvrd blink.
    ''' </summary>
    Private mInit As Boolean

    Public OsCislo As String

    ' povodny vstup
    Public PovVstup As CalriTro.Vstup

    Private mDnesnyDatumServer As Date

    Private mCisZiad As CalriTro.VstupEZiadostOp

    ''' <summary>
    ''' Returns False when the connection is missing or closed, or when loading fails; the grid is
    ''' set up only after data loaded successfully.
    ''' </summary>
    Public Function Init() As Boolean

        mInit = True
        [Global].JazykovaVerzia(Me)

        ' kontrola DB spojenia
        If dbConn Is Nothing Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Return False
        Else
            ' inicializácia
            eFilterDatumOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            ' Default range starts on the 1st of the current month and ends on 31 December, or
            ' from November on, on 30 June of the next year: on 15.11.2024 it is 01.11.2024 to
            ' 30.06.2025; on 15.03.2024 it is 01.03.2024 to 31.12.2024.
            If Date.Today.Month > 10 Then
                eFilterDatumDo.DateValue = DateSerial(Date.Today.Year + 1, 6, 30)
            Else
                eFilterDatumDo.DateValue = DateSerial(Date.Today.Year, 12, 31)
            End If

            mCisZiad = New CalriTro.VstupEZiadostOp
            ' Settings are assigned before Init so the request object has them during
            ' initialisation.
            mCisZiad.Nastavenia = GlobalLib.Nastavenia
            mCisZiad.Init(dbConn, False, "", "", False)
            mCisVstup = New CalriTro.VstupOp
            mCisVstup.Init(dbConn, False, "", "", False)
        End If

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mDnesnyDatumServer = CGlobalLibrary.ServerDatumCas(dbConn)
                ' First load uses the default date range just set above.
                mCisZiad.LoadData(SQLFrm(True))
                mTableZiad = mCisZiad.cisDataTable
            Catch cdse As CalriTro.CDSException
                Call CGlobalFrm.MessageException(cdse)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch excp As Exception
                Call CGlobalFrm.MessageException(New CalriTro.CDSException(excp.Message, excp, Name & "-InitDoby"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            Dim st As Collection
            ' st is filled by NastavGrid through its ByRef parameter and handed to the grid's Init
            ' below.
            NastavGrid(st)

            ' Editing and inserting are hidden; the grid is opened in display mode, and deleting
            ' is the only action left.
            Me.NetBrowseDet1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
            Me.NetBrowseDet1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)

            Me.NetBrowseDet1.EnableMultiSelection = False

            Me.NetBrowseDet1.Init(ControlLib.eBrowseDetailMod.modZobraz, mTableZiad, st)
            NetBrowseDet1.SetLastColWidth()

            ' Enables the delete button only if the first load returned rows.
            Call NastavOdstranit()

        End If

        mInit = False
        Return True
    End Function

    ''' <summary>
    ''' Builds the grid column styles in display order. IDZiadost must stay first because
    ''' MyCisAndControlRefresh finds rows by column 0. Width 0 hides IDZiadost and MenoZiadost while
    ''' keeping them in the grid.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection

        ' 0
        Dim mycols As ControlLib.CDataGridAColumn
        mycols = New ControlLib.CDataGridAColumn
        mycols.MappingName = "IDZiadost"
        mycols.HeaderText = "IDZ"
        mycols.Width = 0
        mycols.NullText = ""
        colstyles.Add(mycols)

        ' 1
        mycols = New ControlLib.CDataGridAColumn
        mycols.MappingName = "TypOdpoved"
        mycols.HeaderText = ""
        mycols.Width = 25
        mycols.ImageAlignment = HorizontalAlignment.Center
        mycols.ImageList = ImageList1
        ' The formatter sets imgIndex, which picks the icon from ImageList1 for this column.
        mycols.DataFormatter = AddressOf FormatujOdpoved
        mycols.NullText = ""
        mycols.DrawImage = True
        colstyles.Add(mycols)

        ' 2
        mycols = New ControlLib.CDataGridAColumn
        mycols.MappingName = "DatumZiadost"
        mycols.HeaderText = GlobalLib.PrelozTextSlovnik("Dátum žiadosti", "")
        mycols.Width = 85
        ' The cast works because the column style is a DataGridTextBoxColumn, which exposes the
        ' date Format.
        CType(mycols, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        mycols.NullText = ""
        colstyles.Add(mycols)

        ' 3
        mycols = New ControlLib.CDataGridAColumn
        mycols.MappingName = "MenoZiadost"
        mycols.HeaderText = GlobalLib.PrelozTextSlovnik("Žiadateľ", "")
        mycols.Width = 0
        mycols.NullText = ""
        colstyles.Add(mycols)

        ' 4
        mycols = New ControlLib.CDataGridAColumn
        mycols.MappingName = "TypZiadost"
        mycols.HeaderText = ""
        mycols.Width = 25
        mycols.ImageAlignment = HorizontalAlignment.Center
        mycols.ImageList = ImageList1
        mycols.DataFormatter = AddressOf FormatujZiadost
        mycols.NullText = ""
        mycols.DrawImage = True
        colstyles.Add(mycols)

        ' 5
        mycols = New ControlLib.CDataGridAColumn
        mycols.MappingName = "PovUdaje"
        mycols.HeaderText = "Pôvodné údaje"
        mycols.Width = 150
        mycols.ImageAlignment = HorizontalAlignment.Left
        mycols.DataFormatter = AddressOf FormatujPovUdaj
        mycols.NullText = ""
        colstyles.Add(mycols)

        ' 6
        mycols = New ControlLib.CDataGridAColumn
        mycols.MappingName = "NoveUdaje"
        mycols.HeaderText = "Nové údaje"
        mycols.Width = 150
        mycols.ImageAlignment = HorizontalAlignment.Left
        mycols.DataFormatter = AddressOf FormatujNovyUdaj
        mycols.NullText = ""
        colstyles.Add(mycols)

        ' No width is set; SetLastColWidth is called after binding and on every paint.
        mycols = New ControlLib.CDataGridAColumn
        mycols.MappingName = "PoznamkaZiadost"
        mycols.HeaderText = "Žiadosť"
        mycols.ImageAlignment = HorizontalAlignment.Left
        mycols.NullText = ""
        colstyles.Add(mycols)

    End Sub

    ''' <summary>
    ''' Text for the original values: empty when the request has no linked IDVstup, otherwise date,
    ''' time and PRERNAZO joined by spaces. Trim removes only outer spaces: date 03.05.2024, time
    ''' null and PRERNAZO "X" give "03.05.2024  X". A value that cannot be formatted leaves its part
    ''' empty.
    ''' </summary>
    Private Function FormatujPovUdaj(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CelyObjekt Is Nothing Then
            Return ""
        End If
        If CelyObjekt.ITEM("IDVstup") Is DBNull.Value Then
            Return ""
        End If
        Dim mDatum As String
        Dim mCas As String
        Dim mPrerusenie As String
        mDatum = ""
        mCas = ""
        mPrerusenie = ""
        If Not CelyObjekt.ITEM("VstupDat") Is DBNull.Value Then
            Try
                mDatum = Format(CelyObjekt.ITEM("VstupDat"), "dd.MM.yyyy")
            Catch ex As Exception

            End Try
        End If
        If Not CelyObjekt.ITEM("VstupCas") Is DBNull.Value Then
            Try
                mCas = Format(CelyObjekt.ITEM("VstupCas"), "HH:mm")
            Catch ex As Exception

            End Try
        End If
        ' Appending "" turns DBNull into an empty string.
        mPrerusenie = CelyObjekt.ITEM("PRERNAZO") & ""

        Return Trim(mDatum & " " & mCas & " " & mPrerusenie)

    End Function

    ''' <summary>
    ''' Same layout as FormatujPovUdaj for the new values, but without the IDVstup check, so new
    ''' values show even when no entry is linked.
    ''' </summary>
    Private Function FormatujNovyUdaj(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CelyObjekt Is Nothing Then
            Return ""
        End If
        Dim mDatum As String
        Dim mCas As String
        Dim mPrerusenie As String
        mDatum = ""
        mCas = ""
        mPrerusenie = ""
        If Not CelyObjekt.ITEM("NovyDatum") Is DBNull.Value Then
            Try
                mDatum = Format(CelyObjekt.ITEM("NovyDatum"), "dd.MM.yyyy")
            Catch ex As Exception

            End Try
        End If
        If Not CelyObjekt.ITEM("NovyCas") Is DBNull.Value Then
            Try
                mCas = Format(CelyObjekt.ITEM("NovyCas"), "HH:mm")
            Catch ex As Exception

            End Try
        End If
        mPrerusenie = CelyObjekt.ITEM("PRERNAZN") & ""

        Return Trim(mDatum & " " & mCas & " " & mPrerusenie)

    End Function

    ''' <summary>
    ''' Only the icon matters here: "0" selects image 5, "1" image 4, and any other value, including
    ''' null, gives -1. No text is returned.
    ''' </summary>
    Private Function FormatujOdpoved(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim s As String
        s = CelyObjekt.ITEM("TypOdpoved") & ""
        s = s.ToUpper
        Select Case s
            Case "0"
                ' v cakani
                imgIndex = 5
            Case "1"
                ' vybavene
                imgIndex = 4
            Case Else
                imgIndex = -1
        End Select
    End Function

    ''' <summary>
    ''' Maps request type to an ImageList1 index: 1→0, 2→2, 3→1, 4→3; anything else gives -1.
    ''' </summary>
    Private Function FormatujZiadost(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim s As String
        s = CelyObjekt.ITEM("TypZiadost") & ""
        s = s.ToUpper
        Select Case s
            Case "1"
                ' nova
                imgIndex = 0
            Case "2"
                ' zmena
                imgIndex = 2
            Case "3"
                ' rusenie
                imgIndex = 1
            Case "4"
                ' prekont.
                imgIndex = 3
            Case Else
                imgIndex = -1
        End Select
    End Function

    ''' <summary>
    ''' The delete button is enabled exactly when the table has at least one row.
    ''' </summary>
    Private Sub NastavOdstranit()
        If mTableZiad.Rows.Count = 0 Then
            Me.NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        Else
            Me.NetBrowseDet1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If
    End Sub

    ''' <summary>
    ''' Builds the request query: the OsCislo from settings, with single quotes doubled so A'B
    ''' becomes 'A''B', and both date bounds inclusive through MakeSQLDateFormat. Results are sorted
    ''' by request date, oldest first.
    ''' </summary>
    Private Function SQLFrm(ByVal PovinnyZam As Boolean) As String
        Dim mFiltOsCis As String
        Dim rSql As String

        mFiltOsCis = "d.OsCisloZiadost = '" & Replace(GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"

        mFiltOsCis = mFiltOsCis & " AND d.DatumZiadost>='" & CGlobalLibrary.MakeSQLDateFormat(eFilterDatumOd.DateValue) & "'"
        mFiltOsCis = mFiltOsCis & " AND d.DatumZiadost<='" & CGlobalLibrary.MakeSQLDateFormat(eFilterDatumDo.DateValue) & "'"

        If mFiltOsCis <> "" Then
            rSql = mCisZiad.SQLOp & " WHERE " & mFiltOsCis
        Else
            rSql = mCisZiad.SQLOp
        End If

        rSql = rSql & " ORDER BY d.DatumZiadost ASC"

        Return rSql

    End Function

    ''' <summary>
    ''' Deletes the entry linked to the current request row, then reloads and restores the previous
    ''' grid position. Rows without IDVstup or VstupDat leave early, without a refresh.
    ''' </summary>
    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit
        ' Stlacenie tlacidla na odstránenie záznamu
        Dim vstup1 As Vstup
        Dim mPos As Integer
        Dim row As DataRow

        If mTableZiad.Rows.Count > 0 Then
            vstup1 = New Vstup
            mPos = Me.NetBrowseDet1.GetPosition
            row = NetBrowseDet1.CurrentObject.Row

            If row("IDVstup") Is DBNull.Value OrElse row("VstupDat") Is DBNull.Value Then
                Exit Sub
            End If
            vstup1.IDVstup = row("IDVstup")
            'Kontrola Datumu ?
            If CType(row("VstupDat"), Date) < Date.Today Then
                MsgBox("Plánované celodenné prerušenia nie je možné odstrániť spätne.", MsgBoxStyle.Exclamation)
                Exit Sub
            Else

                Try
                    ' The delete passes Nastavenia.DelVstDeakt and the settings OsCislo. Errors
                    ' are reported, and the list is refreshed anyway.
                    mCisVstup.DeleteRecordID(vstup1.IDVstup, GlobalLib.Nastavenia.DelVstDeakt, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                Catch ex As CalriTro.CDSException
                    ex.InfoText = "IDVstup: " & CStr(vstup1.IDVstup)
                    Call CGlobalFrm.MessageException(ex)
                Catch exc As Exception
                    Call CGlobalFrm.MessageException(New CalriTro.CDSException(exc.Message, exc, Name & "-netBrowseDet1_OnOdstranit"))
                End Try

            End If
        End If

        ' The refresh first tries to reselect the same IDZiadost; SetGridPosition then moves to
        ' the index saved before the delete.
        Call MyCisAndControlRefresh("")
        Me.NetBrowseDet1.SetGridPosition(mPos)
    End Sub

    ''' <summary>
    ''' Reloads with the current filter and rebinds the grid. It then selects the given ID in column
    ''' 0, or the IDZiadost of the row current before the reload when the argument is "", or row 0.
    ''' Returns True only when the reload succeeded.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDVstup As String) As Boolean
        Dim vstupIDStr As String
        Dim result As Boolean
        ' Processes pending window messages so the UI is up to date before the wait cursor is
        ' shown.
        Call System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If IDVstup = "" Then
            If mTableZiad.Rows.Count > 0 Then
                vstupIDStr = NetBrowseDet1.CurrentObject.Row("IDZiadost") & ""
            End If
        Else
            vstupIDStr = IDVstup
        End If

        result = False

        Me.NetBrowseDet1.SuspendBinding()
        Try
            mCisZiad.Refresh(SQLFrm(False))
            NetBrowseDet1.SetDataBinding(mTableZiad)
            Me.NetBrowseDet1.SetLastColWidth()
            result = True
        Catch cdse As CalriTro.CDSException

            Call CGlobalFrm.MessageException(cdse)
            result = False
        Catch excp As Exception

            Call CGlobalFrm.MessageException(New CalriTro.CDSException(excp.Message, excp, Name & "-MyCisAndControlRefresh"))
            result = False
        Finally
            ' Runs in Finally, so the row is selected or reset to the first row even after a
            ' failed reload.
            If vstupIDStr <> "" Then
                NetBrowseDet1.FindRow(0, vstupIDStr, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

        ' Re-evaluates the delete button because the reload may have emptied or filled the table.
        Call NastavOdstranit()
        Call System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Return result
    End Function

    Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint
        ' Recalculated on every paint so the last column keeps its width after resizing.
        NetBrowseDet1.SetLastColWidth()
    End Sub

    Private Sub eFilterDatumDo_OnDateBoxChanged() Handles eFilterDatumDo.OnDateBoxChanged
        ' Blinking marks a filter that is not yet applied; cmdPotvrd_Click stops it once the range
        ' passes validation.
        If mInit = False Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub eFilterDatumOd_OnDateBoxChanged() Handles eFilterDatumOd.OnDateBoxChanged
        If mInit = False Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        ' Date.MinValue means the box is empty; the message receives the label texts, and focus
        ' returns to the missing box.
        If eFilterDatumOd.DateValue = Date.MinValue Then
            Call CMsgText.MessageWDS("100", Label1.Text & " " & Label5.Text, "", "")
            Call eFilterDatumOd.Focus()
            Exit Sub
        End If

        If eFilterDatumDo.DateValue = Date.MinValue Then
            Call CMsgText.MessageWDS("100", Label1.Text & " " & Label2.Text, "", "")
            Call eFilterDatumDo.Focus()
            Exit Sub
        End If

        ' Datum od do - kontrola vstupu
        If CGlobalFrm.KontrolaOdDo(eFilterDatumOd, eFilterDatumDo, Label1.Text & " " & Label5.Text, Label1.Text & " " & Label2.Text, False, False) = False Then
            Call eFilterDatumOd.Focus()
            Exit Sub
        End If

        cmdPotvrd.StopBlik()

        MyCisAndControlRefresh("")
    End Sub

    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail

        Dim vstup1 As VstupEZiadost

        ' Cleared first, so an empty table or a failed conversion leaves the note boxes blank
        ' rather than showing the previous row.
        ClearDetail()

        If current IsNot Nothing AndAlso mCisZiad.cisDataTable.Rows.Count > 0 Then
            ' Converts the grid row into a VstupEZiadost and shows its request and response notes.
            If FrmCreateCisObj(current.row, vstup1, mCisZiad) = False Then
                Exit Sub
            Else
                eZiadostZoznam.Text = vstup1.PoznamkaZiadost
                eStanoviskoZoznam.Text = vstup1.PoznamkaOdpoved
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj on CisOp late-bound and stores the result in NewObj. Any exception is
    ''' shown to the user and turned into False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch cdse As CalriTro.CDSException

            Call CGlobalFrm.MessageException(cdse)
            Return False
        Catch excp As Exception

            Call CGlobalFrm.MessageException(New CalriTro.CDSException(excp.Message, excp, Name & "-FrmCreateCisObj"))
            Return False
        End Try

    End Function

    Private Sub ClearDetail()
        eZiadostZoznam.Clear()
        eStanoviskoZoznam.Clear()
    End Sub

#End Region

End Class
