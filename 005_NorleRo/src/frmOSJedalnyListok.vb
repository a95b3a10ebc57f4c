' Shows dated meal entries from the osJedalnyListok table in a browse grid for a chosen date
' range. Users can step the range a week at a time, add, edit and delete entries, open
' frmOSObjednavanie, and import entries from an Excel sheet or a semicolon-separated CSV file.
' Init must run before the form is shown: it checks the shared connection, sets the range to the
' current Monday–Sunday, creates mCisM and loads mTableM through FormSQL. Every later reload goes
' through MyCisAndControlRefresh, which reruns FormSQL against the date boxes and rebinds the
' grid. Editing the range only makes cmdPotvrd blink; the data reloads when it is clicked. Both
' importers put rows into a DataTable with the same column names, then replace each entry by
' deleting its key and inserting it again.
Option Compare Text

Imports System.Data.OleDb
Imports CalriTro

Public Class frmOSJedalnyListok
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


#End Region

	''' <summary>
	''' Passed unchanged to netBrowseDetail1.Init and decides the grid's browse/detail mode.
	''' </summary>
	Public ModFormulara As ControlLib.eBrowseDetailMod
	Public VybranyObjekt As Object
	''' <summary>
	''' Set by the caller before Init; Init copies it into mWhereString and hands it to mCisM.Init.
	''' FormSQL does not use it.
	''' </summary>
	Public WhereString As String
  Public Event OnVybranyZaznam()
   
  ''' <summary>
  ''' Taken once from the shared connection when the form is created, so every method here works on
  ''' the same connection.
  ''' </summary>
  Private dbConn As CDBConnection = GlobalLib.DBConnection

	''' <summary>
	''' Owns mTableM. Init creates it and MyCisAndControlRefresh reloads it in place, so the grid
	''' binding to mTableM stays valid across refreshes.
	''' </summary>
	Private mCisM As OSJedalnyListokOp
	Private mTableM As DataTable
	Private mWhereString As String, mWhereStringPoFiltri As String, mOrderString As String
	''' <summary>
	''' Lets the Paint handler move focus to the grid on the first paint only.
	''' </summary>
	Private mPaintPrvyKrat As Boolean = True
	''' <summary>
	''' ID of the last inserted row. Confirm and insert refreshes use it to put the grid back on
	''' that row.
	''' </summary>
	Private mPoslID As String = ""
  ''' <summary>
  ''' Set only when Init gets a non-empty column name. netBrowseDetail1_Load uses the pair to select
  ''' the first matching row.
  ''' </summary>
  Private mColSearchName As String
  Private mSearchValue As String
	''' <summary>
	''' Mode value passed to SetAutoColWidth on the first paint and after each refresh.
	''' </summary>
	Private mAutoGridMain As Integer = 4

    ''' <summary>
    ''' Returns False, after showing message 110 or the exception, when there is no usable
    ''' connection or the first load fails. The caller should show the form only on True.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
		Dim WDS As String, ch As String, tfn As String

	    ' Translates the form's texts before anything else is filled in.
	    Main.[Global].JazykovaVerzia(Me)

      ' Empty ColSearchName keeps any earlier search values, so the grid is not positioned on a
      ' row.
      If ColSearchName <> "" Then
          mColSearchName = ColSearchName
          mSearchValue = SearchValue
      End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        ' A closed connection is rejected here. The later Open check also catches states such as
        ' Connecting, which are neither Open nor Closed.
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Lets pending paint messages run before the wait cursor is set and the possibly slow load
        ' starts.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Dim pom As Integer
		' Turns DayOfWeek into 1 for Monday … 7 for Sunday, so the days back to Monday are pom -
		' 1. Wednesday gives 3, so the range starts two days earlier. Sunday is 0, becomes 7, and
		' goes back six days.
		pom = CInt(Today.DayOfWeek)
        If pom < 1 Then pom += 7

        Dim pocet_dni_minule As Integer

        pocet_dni_minule = pom - 1 
        Dim dentyzdnaPomDO As Date
        dentyzdnaPomDO = Today.AddDays(-pocet_dni_minule)
        eDatumOd.DateValue = dentyzdnaPomDO
        ' The end date is always the start plus six days, so the range covers one whole
        ' Monday–Sunday week.
        eDatumDo.DateValue = DateAdd(DateInterval.Day, 6, dentyzdnaPomDO)

        ' Stopped after the date boxes are filled, so the confirm button does not start out
        ' blinking for the week that is about to be loaded.
        cmdPotvrd.StopBlik()

        mCisM = New OSJedalnyListokOp

        mWhereString = WhereString
        WDS = mWhereString
        mCisM.TableName = "osJedalnyListok"
        mCisM.Init(dbConn, False, WDS, ch, False)

        If dbConn.GetStateConn = ConnectionState.Open Then

            Try
                ' The first load already applies the date filter from the boxes set above.
                mCisM.LoadData(FormSQL)
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
            Dim ColTab As Collection

            ' NastavGrid builds a fresh column collection through its ByRef parameter.
            NastavGrid(ColTab)
            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, ColTab)
            ' Button1 becomes the import button, which opens the mnuImport menu. Button3 opens
            ' frmOSObjednavanie and is placed first.
            netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton1, GlobalLib.PrelozTextSlovnik("Import",""))
            netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton1, True)
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton1, True)
            netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnButton3, GlobalLib.PrelozTextSlovnik("Zobraziť",""))
            netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButton3, True)
            netBrowseDetail1.ButtonPosition(ControlLib.netBrowseDet.eButtons.btnButton3, 0)

        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If  'stav connection

        Return True
    End Function

	Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
	  ' Runs when the grid control loads, after Init has bound the data. It is the point where the
	  ' search row is selected and the wait cursor from Init/Load is released.
	  CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub frmOSJedalnyListok_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim res As System.Resources.ResourceManager
		' Borrows the icon from frmMain's resources, so all such forms share one icon.
		res = New System.Resources.ResourceManager(GetType(frmMain))
		Me.Icon = CType(res.GetObject("$this.Icon"), System.Drawing.Icon)
		Cursor.Current = Cursors.WaitCursor
	End Sub

  ''' <summary>
  ''' Builds one column per field in display order. Columns with Width 0 (IDJL, ObjedDenJL) are kept
  ''' hidden but still bound, so their values stay readable from the row, e.g. IDJL for edit and
  ''' delete. Most visible columns use FormatujRiadok for the row colour.
  ''' </summary>
  Private Sub NastavGrid(ByRef colstyles As Collection)
    Dim clm As ControlLib.CDataGridAColumn

    colstyles = New Collection

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "IDJL"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("", "")
    clm.Width = 0
    clm.NullText = ""
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "DatumJL"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
    ' The same callback on most visible columns keeps one background colour across the row.
    clm.DataColorFormatter = AddressOf FormatujRiadok
    clm.Width = 75
    clm.NullText = ""
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "KodDruhStrava"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("Druh", "")
    clm.DataColorFormatter = AddressOf FormatujRiadok
    clm.Width = 40
    clm.NullText = ""
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "CisloJedlaJL"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("Číslo", "")
    clm.DataColorFormatter = AddressOf FormatujRiadok
    clm.Width = 40
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "PopisJL"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("Popis jedla", "")
    clm.DataColorFormatter = AddressOf FormatujRiadok
    clm.NullText = ""
    ' Width 10 is only a start value, because SetAutoColWidth resizes columns after loading and
    ' after each refresh.
    clm.Width = 10
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "Vaha"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("Hmotnosť", "")
    clm.DataColorFormatter = AddressOf FormatujRiadok
    clm.NullText = ""
    clm.Width = 60
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "Alergeny"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("Alergény", "")
    clm.DataColorFormatter = AddressOf FormatujRiadok
    clm.NullText = ""
    clm.Width = 60
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "ObjedDenJL"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("", "")
    clm.NullText = ""
    clm.Width = 0
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "ObjedCasJL"
    clm.HeaderText = GlobalLib.PrelozTextSlovnik("Objednávanie", "")
    clm.Width = 140
    clm.NullText = ""
    clm.Alignment = HorizontalAlignment.Left
    clm.DataColorFormatter = AddressOf FormatujRiadok
    ' The cell text comes from FormatujObj, which merges the hidden ObjedDenJL code with this
    ' time, so the column shows a sentence rather than the raw time.
    clm.DataFormatter = AddressOf FormatujObj
    colstyles.Add(clm)

    clm = New ControlLib.CDataGridAColumn
    clm.MappingName = "MaxPocet"
    clm.HeaderText = "Max. počet"
    clm.NullText = ""
    clm.Alignment = HorizontalAlignment.Center
    clm.DataColorFormatter = AddressOf FormatujRiadok
    ' Turns the stored -1 into an empty cell.
    clm.DataFormatter = AddressOf FormatujMaxPocet
    clm.Width = 80
    colstyles.Add(clm)
  End Sub

    ''' <summary>
    ''' Shared by all instances and recoloured for every cell. Each cell gets the same brush object
    ''' with a new colour, so no brush is created per paint.
    ''' </summary>
    Private Shared ReadOnly mBrushRiadok As New SolidBrush(Color.White)
    Private Function FormatujRiadok(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim farba As Integer
        ' FarbaRGB holds a packed 32-bit ARGB value. Color.FromArgb(Integer) also reads the alpha
        ' byte from it, so a stored value with alpha 0 draws a transparent background.
        farba = CelyObjekt.ITEM("FarbaRGB")
        mBrushRiadok.Color = Color.FromArgb(farba)
        brushB = mBrushRiadok
    End Function

    ''' <summary>
    ''' Only reads the row, not o. With code "A" and time 10:30 it returns "Aktuálny deň do 10.30".
    ''' With "P" it returns "Deň vopred do 10.30". Any other code gives an empty cell.
    ''' </summary>
    Private Function FormatujObj(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim ch As Date = CelyObjekt.ITEM("ObjedCasJL")
        Dim day As String = CelyObjekt.ITEM("ObjedDenJL")
        Dim kodStrave As String = CelyObjekt.ITEM("KodDruhStrava")
        ' Because of Option Compare Text, a lowercase "a" or "p" matches here as well.
        If day = "A" Then
            day = "Aktuálny deň do " & Format(ch, "HH.mm")
        ElseIf day = "P" Then
            day = "Deň vopred do " & Format(ch, "HH.mm")
        Else
            day = ""
        End If
        Return day
    End Function


    ''' <summary>
    ''' The value reaches here as o and is compared as text. A MaxPocet of -1 shows as empty, and
    ''' any other value, such as 25, shows as "25".
    ''' </summary>
    Private Function FormatujMaxPocet(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim param As String = o
        If param = "-1" Then 'no limit
            Return ""
        Else
            Return param
        End If
    End Function

    Private Sub frmOSJedalnyListok_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape is ignored while the grid is in edit mode, so the edit is not lost by closing the
        ' form. F1 opens the help topic.
        If e.KeyCode = Keys.Escape Then
            If netBrowseDetail1.EnableEdit = True Then
                Exit Sub
            Else
                Me.Close()
            End If
      ElseIf e.KeyCode = Keys.F1 Then
          ZobrazPomoc()
      End If

    End Sub

    Private Sub frmOSJedalnyListok_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

  ''' <summary>
  ''' Adds its own WHERE to mCisM.mSQL from whichever date boxes hold a value, where Date.MinValue
  ''' means empty. If only the start is set, the result is "... WHERE DatumJL&gt;='…' ORDER BY …".
  ''' With neither box set, all rows are loaded in the same order.
  ''' </summary>
  Private Function FormSQL() As String
    Dim sqlstr, sqlW As String
    sqlstr = mCisM.mSQL

    'od
    If eDatumOd.DateValue > Date.MinValue Then
      sqlW = " DatumJL>='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "'"
    End If

    'do
    If eDatumDo.DateValue > Date.MinValue Then
      ' The separator is added only when the start condition exists, so an end-only filter does
      ' not begin with AND.
      If sqlW <> "" Then sqlW &= " AND "
      sqlW &= "DatumJL<='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
    End If
    
    If sqlW <> "" Then
      sqlstr &= " WHERE " & sqlW
    End If

    'triedenie
    sqlstr &= " ORDER BY DatumJL ASC, osJedalnyListok.KodDruhStrava ASC, CisloJedlaJL ASC "

    Return sqlstr
  End Function

	''' <summary>
	''' Reloads mTableM with the current date filter while binding is suspended, rebinds it and
	''' resizes the columns. It then puts the grid on the row with poslID, or on row 0 for an empty
	''' ID. The edit and show buttons are enabled only when rows exist. Errors are shown and give
	''' False, and the cursor is reset in every case.
	''' </summary>
	Private Function MyCisAndControlRefresh(ByVal poslID As String) As Boolean
		MyCisAndControlRefresh = False
		netBrowseDetail1.SuspendBinding()
		Try
			mCisM.Refresh(FormSQL)
			netBrowseDetail1.SetDataBinding(mTableM)
			netBrowseDetail1.SetAutoColWidth(mAutoGridMain, False)
			MyCisAndControlRefresh = True
			If poslID <> "" Then
				' Looks for poslID in column 0, which NastavGrid maps to IDJL.
				netBrowseDetail1.FindRow(0, poslID, 0)
			Else
				netBrowseDetail1.SetGridPosition(0)
			End If
			netBrowseDetail1.Button1.Enabled = True
			If mTableM.Rows.Count > 0 Then
				netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton2, True)
				netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, True)
				netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, True)
			Else
				netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton2, False)
				netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, False)
				netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnButton3, False)
      End If
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      MyCisAndControlRefresh = False
		Catch ex As Exception
			CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
			MyCisAndControlRefresh = False
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Function

	Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
		Try
			' CisOp is late-bound, so any object with a CreateCisObj method can be passed. Errors
			' are shown and return False with NewObj left unchanged.
			NewObj = CisOp.CreateCisObj(o)
			FrmCreateCisObj = True
		Catch ex As CDSException
			CGlobalFrm.MessageException(ex)
			FrmCreateCisObj = False
		Catch ex As Exception
			CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
			FrmCreateCisObj = False
		End Try
	End Function

	Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		ZobrazPomoc()
	End Sub

  Private Sub ZobrazPomoc()
    System.Windows.Forms.Help.ShowHelp(Me, Main.[Global].AppHelpPath, System.Windows.Forms.HelpNavigator.Topic, "/pg/frmOSJedalnyListok.htm")
  End Sub

  ''' <summary>
  ''' Sets Zobrazit through ByRef: three named columns are hidden and every other column is shown.
  ''' Col.ToUpper makes the match independent of the incoming case.
  ''' </summary>
  Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
    Select Case Col.ToUpper
      Case "OREZANIEDOBA", "KRATENIEDOBA", "PRIORITAKALAN"
        Zobrazit = False
      Case Else
        Zobrazit = True
    End Select
  End Function

  ''' <summary>
  ''' Returns the translated header through NewS, or the original name when it is not listed. Under
  ''' Option Compare Text the mixed-case "KodJedalnyListok" still matches the upper-cased input.
  ''' </summary>
  Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
    Select Case OldS.ToUpper
      Case "KodJedalnyListok"
        NewS = GlobalLib.PrelozTextSlovnik("Kód kalendára","")
      Case "NAZOVKAL"
        NewS = GlobalLib.PrelozTextSlovnik("Názov","")
      Case "DATPLATKALOD"
        NewS = GlobalLib.PrelozTextSlovnik("Platnosť od","")
      Case "DATPLATKALDO"
        NewS = GlobalLib.PrelozTextSlovnik("Platnosť do","")
      Case "POZNAMKAKAL"
        NewS = GlobalLib.PrelozTextSlovnik("Poznámka","")
      Case "DLZKACELODENNE"
        NewS = GlobalLib.PrelozTextSlovnik("Dĺžka trvania celodenného prerušenia","")
      Case Else
        NewS = OldS
    End Select
  End Function

  Private Sub mnuExpTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
  End Sub

  Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
    netBrowseDetail1.SetAutoColWidth(mAutoGridMain, False)
  End Sub

  Private Sub netBrowseDetail1_OnButton1() Handles netBrowseDetail1.OnButton1
    ' Opens the import menu just inside Button1's corner instead of at the mouse position.
    mnuImport.Show(netBrowseDetail1.Button1, New System.Drawing.Point(10, 10))
  End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        cmdPotvrd.StopBlik()
    ' Applies the edited range and keeps the grid on the last inserted row if there is one.
    MyCisAndControlRefresh(mPoslID)
  End Sub

	Private Sub cmdObdPred_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click

        ' Moves a set start date one week back and keeps the end six days later. If the start box
        ' is empty, the range is unchanged but the confirm button still blinks.
        If eDatumOd.DateValue > Date.MinValue Then
			eDatumOd.DateValue = DateAdd(DateInterval.Day, -7, eDatumOd.DateValue)
            eDatumDo.DateValue = DateAdd(DateInterval.Day, 6, eDatumOd.DateValue)
        End If
        'zobrazit tlacidlo potvrd
        cmdPotvrd.StartBlik()
	End Sub

	Private Sub cmdObdDalsi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If eDatumOd.DateValue > Date.MinValue Then
            ' Same as the previous-week handler, but seven days forward. A start of Monday 3rd
            ' gives Monday 10th to Sunday 16th.
            eDatumOd.DateValue = DateAdd(DateInterval.Day, 7, eDatumOd.DateValue)
            eDatumDo.DateValue = DateAdd(DateInterval.Day, 6, eDatumOd.DateValue)
        End If
        'zobrazit tlacidlo potvrd
        cmdPotvrd.StartBlik()
  End Sub

    Private Sub eDatumOd_OnDateBoxChanged() Handles eDatumOd.OnDateBoxChanged
        'zobrazit tlacidlo potvrd
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eDatumDo_OnDateBoxChanged() Handles eDatumDo.OnDateBoxChanged
        'zobrazit tlacidlo potvrd
        cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' Opens frmOSObjednavanie from the range start. With an empty start box it uses this week's
    ''' Monday, worked out the same way as in Init. The dialog shows only if its Init succeeds.
    ''' </summary>
    Private Sub netBrowseDetail1_OnButton3() Handles netBrowseDetail1.OnButton3
        Dim frmD As New NorleRo.frmOSObjednavanie

        If eDatumOd.DateValue > Date.MinValue Then
            frmD.DatumOd = eDatumOd.DateValue
        Else
            Dim pom As Integer
            pom = CInt(Today.DayOfWeek)
            If pom < 1 Then pom += 7

            Dim pocet_dni_minule As Integer

            pocet_dni_minule = pom - 1
            Dim dentyzdnaPomDO As Date
            dentyzdnaPomDO = Today.AddDays(-pocet_dni_minule)
            frmD.DatumOd = dentyzdnaPomDO
        End If

        If frmD.Init("") = True Then
            frmD.ShowDialog(Me)
        End If
        frmD = Nothing
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        Dim frmD As New NorleRo.frmOSJedalnyListokDetail

        If frmD.Init = True Then
            If frmD.ShowDialog() = DialogResult.OK Then
                ' Only a confirmed insert changes mPoslID. After a cancel, the refresh below
                ' returns to the previous inserted row.
                mPoslID = frmD.IDJL
            End If
        End If
        frmD = Nothing
        MyCisAndControlRefresh(mPoslID)
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        ' With an empty table the current row cannot be read, so nothing happens.
        If mTableM.Rows.Count > 0 Then
            Dim p As New OSJedalnyListok
            Dim r As DataRow
            r = netBrowseDetail1.CurrentObject.Row
            p.IDJL = r.Item("IDJL")

            Dim frmD As New NorleRo.frmOSJedalnyListokDetail
            frmD.IDJL = p.IDJL
            If frmD.Init = True Then
                frmD.ShowDialog()
            End If
            frmD = Nothing
            ' Refreshes whatever the dialog result, so edits saved inside the detail form appear,
            ' and keeps the grid on the edited row.
            MyCisAndControlRefresh(p.IDJL)
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim posID As Integer
        If mTableM.Rows.Count > 0 Then
            Dim p As New OSJedalnyListok
            ' Saved before the refresh, because MyCisAndControlRefresh("") moves the grid to row
            ' 0. After deleting, the same index points at the row that followed. With an empty
            ' table it stays 0.
            posID = netBrowseDetail1.GetPosition
            Dim r As DataRow
            r = netBrowseDetail1.CurrentObject.Row
            p.IDJL = r.Item("IDJL")

            ' Message 101 asks for confirmation. Answering No leaves without reloading. A failed
            ' delete is shown and the grid still reloads.
            If CMsgText.MessageWDS("101","","","") = MsgBoxResult.Yes Then
                Try
                    mCisM.DeleteRecordID(p.IDJL)
                Catch ex As CDSException
                    ex.InfoText = "IDJL: " & p.IDJL
                    CGlobalFrm.MessageException(ex)
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                End Try
            Else
                Exit Sub
            End If
        End If
        MyCisAndControlRefresh("")
        netBrowseDetail1.SetGridPosition(posID)
    End Sub

	Private Sub mnuImportExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImportExcel.Click
		Dim filename As String
		Dim err As Boolean = False

		' The dialog accepts any typed name, so existence is checked below and reported with
		' message 165.
		dlgOpen.CheckFileExists = False
		dlgOpen.Title = "Otvoriť"
        ' Setting "0" offers .xlsx files and any other value offers .xls. The connection string
        ' comes from GlobalLib for the chosen file.
        If GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        If (dlgOpen.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK) Then Exit Sub

		filename = dlgOpen.FileName
		If Not System.IO.File.Exists(filename) Then
			CMsgText.MessageWDS("165","","","")
			Exit Sub
		End If

        Dim dt As New DataTable
        Try
            Dim provConString As String
            provConString = GlobalLib.GetExcelImportProviderConnString(filename)
            ' Reads every row of the sheet named JL. The loop below reads cells by the names
            ' DATUM, DRUH, CISLOJEDLA, POPIS, OBJDEN, OBJCAS, MAXPOCET and ALERGENY.
            Dim cmd As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [JL$]", provConString)
            cmd.Fill(dt)
            cmd.Dispose()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            err = True
        End Try

        If err = True Then Exit Sub

        err = False
        Dim op As New OSJedalnyListokOp
        op.TableName = "osJedalnyListok"
        op.Init(GlobalLib.DBConnection, False, "", "", False)
        Dim opDruhStrava As New OSDruhStravaOp
        opDruhStrava.Init(GlobalLib.DBConnection, False, "", "", False)
        ' Loads all meal types once. Each imported row looks up its type here, both to validate it
        ' and to take the ordering defaults.
        opDruhStrava.LoadData()
        Dim tabDruhStrava As DataTable = opDruhStrava.cisDataTable

        Dim r As DataRow
        Dim r2 As DataRow()
        Dim cis As OSJedalnyListok
        Dim i As Integer, Str As String, retID As Integer
        Try
            ' Starts at index 1, so the first row the adapter returns is not imported. Rows
            ' without a date are skipped.
            For i = 1 To dt.Rows.Count - 1
                If (dt.Rows(i).Item("DATUM") & "") <> "" Then
                    r2 = tabDruhStrava.Select("KodDruhStrava='" & dt.Rows(i).Item("DRUH") & "'")
                    ' Rows whose DRUH matches no meal type, or more than one, are skipped without
                    ' a message.
                    If r2.Length = 1 Then
                        cis = New OSJedalnyListok

                        cis.DatumJL = dt.Rows(i).Item("DATUM")  'je to date
                        cis.KodDruhStrava = dt.Rows(i).Item("DRUH") 'je to text
                        cis.CisloJedlaJL = dt.Rows(i).Item("CISLOJEDLA") & ""

                        ' Deletes the existing entry with the same date, type and number before
                        ' inserting, so importing the same file twice replaces entries instead of
                        ' duplicating them.
                        op.DeleteRecord2(cis)
                        cis.PopisJL = dt.Rows(i).Item("POPIS") & "" 'je to text
                        cis.Alergeny = dt.Rows(i).Item("ALERGENY") & "" 'je to text

                        ' Number "=" or empty marks an entry that cannot be ordered: no day code,
                        ' no time, and MaxPocet -1, which the grid shows as empty.
                        If cis.CisloJedlaJL = "=" Or cis.CisloJedlaJL = "" Then
                            cis.ObjedDenJL = ""
                            cis.ObjedCasJL = Nothing
                            cis.MaxPocet = -1
                        Else
                            Str = dt.Rows(i).Item("OBJDEN") & "" 'ak je zadane, musi byt 'A' alebo 'P'
                            If Str = "" Then
                                Str = r2(0).Item("PreddefObjedDen")
                            Else
                                ' An order day other than A or P, in any case, falls back to the
                                ' meal type's PreddefObjedDen, so only A, P or the default is
                                ' stored.
                                If Str.ToUpper <> "A" And Str.ToUpper <> "P" Then
                                    Str = r2(0).Item("PreddefObjedDen")
                                End If
                            End If
                            cis.ObjedDenJL = Str

                            Str = dt.Rows(i).Item("OBJCAS") & "" 'ak je zadane, musi to byt cas
                            ' A missing or invalid time takes the meal type's PreddefObjedCas.
                            ' Otherwise the text is converted with HMTime.StringToTime2.
                            If HMTime.IsTimeValueStr(Str) = False Then
                                cis.ObjedCasJL = r2(0).Item("PreddefObjedCas")
                            Else
                                cis.ObjedCasJL = HMTime.StringToTime2(Str)
                            End If

                            Str = dt.Rows(i).Item("MAXPOCET") & "" 'ak je zadane, musi to byt integer
                            If Str = "" Then
                                cis.MaxPocet = r2(0).Item("MaxPocet")
                            Else
                                ' "12" gives 12, while an empty or non-numeric cell such as "x"
                                ' takes the meal type's MaxPocet.
                                If IsNumeric(Str) = False Then
                                    cis.MaxPocet = r2(0).Item("MaxPocet")
                                Else
                                    cis.MaxPocet = CInt(Str)
                                End If
                            End If
                        End If

                        op.InsertRecord(cis, retID)

                    End If
                End If
            Next
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            err = True
        End Try

        If err = False Then
            ' Message 171 and a reload run only when every row was handled without an exception.
            CMsgText.MessageWDS("171","","","")
            MyCisAndControlRefresh("")
        End If

    End Sub
	Private Sub mnuImportCSV_Click(sender As Object, e As EventArgs) Handles mnuImportCSV.Click
		Dim filename As String
		Dim err As Boolean = False

		dlgOpen.CheckFileExists = False
		dlgOpen.Title = "Otvoriť"
		dlgOpen.DefaultExt = "csv"
		dlgOpen.Filter = "Súbory CSV (*.csv)|*.csv|Všetky súbory (*.*)|*.*"

		If (dlgOpen.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK) Then Exit Sub
		
		filename = dlgOpen.FileName
		If Not System.IO.File.Exists(filename) Then
			CMsgText.MessageWDS("165", "", "", "")
			Exit Sub
		End If

		Dim dt As New DataTable
		dt.Columns.Add("DATUM", GetType(Date)) ' 0
		dt.Columns.Add("DRUH", GetType(String)) ' 1
		dt.Columns.Add("CISLOJEDLA", GetType(String)) ' 2
		dt.Columns.Add("POPIS", GetType(String)) ' 3
		dt.Columns.Add("OBJDEN", GetType(String)) ' 4
		dt.Columns.Add("OBJCAS", GetType(String)) ' 5
		dt.Columns.Add("MAXPOCET", GetType(Int16)) ' 6
		dt.Columns.Add("ALERGENY", GetType(String)) ' 7

		' Reads the file as Windows-1250 text. The first line is read here and two more in the
		' loop below, so the first two lines are skipped and the third is the first data line.
		Dim inputStream As System.IO.StreamReader = New System.IO.StreamReader(filename, System.Text.Encoding.GetEncoding(1250))
		Dim strData As String = inputStream.ReadLine
		Dim arrData() As String
        Dim r As DataRow

		For rowCt As Integer = 0 To 1 ' preskocenie 2 prve riadky
			strData = inputStream.ReadLine
        Next

		Try
        While (strData IsNot Nothing)
			arrData = Split(strData, ";")
			' Lines with fewer than eight fields, blank lines among them, are skipped without a
			' message. Extra fields after the eighth are ignored.
			If arrData.Length >= 8 Then
				r = dt.NewRow()
				' CDate parses with the current culture's date format. A line it can't parse stops
				' the read and is reported.
				r("DATUM") = CDate(Trim(arrData(0)))
				r("DRUH") = Trim(arrData(1))
				r("CISLOJEDLA") = Trim(arrData(2))
				r("POPIS") = Trim(arrData(3))
				r("OBJDEN") = Trim(arrData(4))
				r("OBJCAS") = Trim(arrData(5))
				' Column 6 is taken when it is numeric. Otherwise it stays empty, so the meal
				' type's default is used below.
				If IsNumeric(Trim(arrData(6))) Then r("MAXPOCET") = CInt(Trim(arrData(6)))
				r("ALERGENY") = Trim(arrData(7))
				dt.Rows.Add(r)
			End If
			strData = inputStream.ReadLine
		End While
		Catch ex As Exception
			CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-mnuImportCSV_Click"))
			err = True
		Finally
			' The reader is closed whether or not a line failed. A failed line stops the import
			' before any database write.
			inputStream.Close()
		End Try
		If err = True Then Exit Sub
		err = False
		Dim op As New OSJedalnyListokOp
		op.TableName = "osJedalnyListok"
		op.Init(GlobalLib.DBConnection, False, "", "", False)
		Dim opDruhStrava As New OSDruhStravaOp
		opDruhStrava.Init(GlobalLib.DBConnection, False, "", "", False)
		opDruhStrava.LoadData()
		Dim tabDruhStrava As DataTable = opDruhStrava.cisDataTable

		Dim r2 As DataRow()
		Dim cis As OSJedalnyListok
		Dim i As Integer, Str As String, retID As Integer
		Try
			' Starts at 0 because the header lines were already dropped while reading the file.
			' From here on each row is handled as in the Excel import: delete by key, then insert
			' with the meal type's defaults filling invalid fields.
			For i = 0 To dt.Rows.Count - 1
				If (dt.Rows(i).Item("DATUM") & "") <> "" Then
					r2 = tabDruhStrava.Select("KodDruhStrava='" & dt.Rows(i).Item("DRUH") & "'")
					If r2.Length = 1 Then
						cis = New OSJedalnyListok

						cis.DatumJL = dt.Rows(i).Item("DATUM")  'je to date
						cis.KodDruhStrava = dt.Rows(i).Item("DRUH") 'je to text
						cis.CisloJedlaJL = dt.Rows(i).Item("CISLOJEDLA") & ""

						' Removes any entry with this date, type and number first, so a re-import
						' replaces it.
						op.DeleteRecord2(cis)
						cis.PopisJL = dt.Rows(i).Item("POPIS") & "" 'je to text
						cis.Alergeny = dt.Rows(i).Item("ALERGENY") & "" 'je to text

						' "=" or an empty number makes an entry that cannot be ordered: MaxPocet
						' -1 and no day or time.
						If cis.CisloJedlaJL = "=" Or cis.CisloJedlaJL = "" Then
							cis.ObjedDenJL = ""
							cis.ObjedCasJL = Nothing
                            cis.MaxPocet = -1
                        Else
							Str = dt.Rows(i).Item("OBJDEN") & "" 'ak je zadane, musi byt 'A' alebo 'P'
							If Str = "" Then
								Str = r2(0).Item("PreddefObjedDen")
							Else
								' Invalid day codes fall back to the meal type's default, as in
								' the Excel import.
								If Str.ToUpper <> "A" And Str.ToUpper <> "P" Then
									Str = r2(0).Item("PreddefObjedDen")
								End If
							End If
							cis.ObjedDenJL = Str

							Str = dt.Rows(i).Item("OBJCAS") & "" 'ak je zadane, musi to byt cas
							If HMTime.IsTimeValueStr(Str) = False Then
								cis.ObjedCasJL = r2(0).Item("PreddefObjedCas")
							Else
								cis.ObjedCasJL = HMTime.StringToTime2(Str)
							End If

							Str = dt.Rows(i).Item("MAXPOCET") & "" 'ak je zadane, musi to byt integer
							If Str = "" Then
								cis.MaxPocet = r2(0).Item("MaxPocet")
							Else
								If IsNumeric(Str) = False Then
									cis.MaxPocet = r2(0).Item("MaxPocet")
								Else
									cis.MaxPocet = CInt(Str)
								End If
							End If
						End If

						op.InsertRecord(cis, retID)

					End If
				End If
			Next
		Catch ex As CDSException
			CGlobalFrm.MessageException(ex)
			Cursor.Current = Cursors.Default
			err = True
		Catch ex As Exception
			CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
			Cursor.Current = Cursors.Default
			err = True
		End Try

		If err = False Then
			' Reports success and reloads only if no row threw.
			CMsgText.MessageWDS("171", "", "", "")
			MyCisAndControlRefresh("")
		End If

	End Sub

End Class
