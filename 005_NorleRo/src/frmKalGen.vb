' Lets the user pick a calendar code and a date range, builds one in-memory row per day
' (mTableShow) from the calendar's stored working-period records (mTableM) and the holiday list
' (mTableSviatky), and lets the user assign working periods (Doba) to those days. Days can be
' filled one at a time, for all weekday holidays at once, by repeating a chosen pattern, or
' cleared by day type. The whole shown interval is then written back inside one database
' transaction that deletes the interval and inserts it again. Init must run before the form is
' shown, and ZobrazKalendar rebuilds the day table after every confirm, save or cancel. Three
' shared flags hold the form state: mUlozenyInterval tracks unsaved edits, mInit suppresses the
' confirm-button blinking during Init, and mZobrazovanieKal stops a rebuild from counting as an
' edit.
Option Compare Text

Imports System.Resources
Imports CalriTro
Imports System.ComponentModel
Imports ControlLib

Public Class frmKalGen
    Inherits System.Windows.Forms.Form

#Region "Deklaracie"
    ''' <summary>
    ''' Calendar code set by the caller before Init; when it is not empty, Init loads and shows that
    ''' calendar at once.
    ''' </summary>
    Public KodKalendara As String
    ''' <summary>
    ''' True only while ZobrazKalendar is rebuilding, so that eDefDoba_OnTextBoxChanged ignores the
    ''' text it sets.
    ''' </summary>
    Private mZobrazovanieKal As Boolean
    ''' <summary>
    ''' Calendar object filled by the lookup in eKal_OnDataValidating; cmdGen_Click reads its
    ''' XNahrSv to preset the holiday option of the pattern dialog.
    ''' </summary>
    Private mVybrKal As Kalendar
    ''' <summary>
    ''' Connection taken from the global library when the form is constructed; Init refuses to
    ''' continue if it is missing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    'Pracovny nacitany kalendar pre sucasny rok
    Private mTableShow As DataTable
    ''' <summary>
    ''' False once any day or the default period has been changed and not yet saved; it drives the
    ''' save prompt in cmdPotvrd_Click and the close prompt in frmKalGen_Closing.
    ''' </summary>
    Private mUlozenyInterval As Boolean ' ci je vsetko poukladane

    'Pracovne doby kalendara
    Private mCisM As CalriTro.DobyKalOp
    ''' <summary>
    ''' Stored records of the selected calendar within the date range, plus its default record dated
    ''' 1.1.1900, as returned by FormSQL.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Base SELECT of DobyKalOp; FormSQL appends the WHERE clause to it.
    ''' </summary>
    Private mSQL As String

    'Pracovne doby 
    Private mCisDoby As DobaOp
    ''' <summary>
    ''' List of all working periods, sorted by KodDoba and shown in gridDoby as the source for every
    ''' assignment.
    ''' </summary>
    Private mTableDoby As DataTable


    'Pracovne sviatky
    Private mCisSviatky As CalriTro.SviatokOp
    ''' <summary>
    ''' All holidays; ZobrazKalendar matches them by DatumSv, and cmdPotvrd_Click checks that each
    ''' year in the range has at least one.
    ''' </summary>
    Private mTableSviatky As DataTable

    ''' <summary>
    ''' Handle of the open transaction from dbConn.TransBegin; commit and rollback act only while it
    ''' is above -1, and rollback resets it to -1.
    ''' </summary>
    Private mTransNumber As Integer
    ''' <summary>
    ''' True while Init runs, so that programmatic changes of the calendar and date fields do not
    ''' start the confirm-button blinking.
    ''' </summary>
    Private mInit As Boolean

#End Region

    ''' <summary>
    ''' Prepares the form and returns False if the connection is unusable or any load fails; the
    ''' caller should show the form only on True. The order matters: the lookup objects are
    ''' initialised first, the period and holiday tables are loaded, the empty day table and both
    ''' grids are set up, and only then is a preselected calendar displayed.
    ''' </summary>
    Public Function Init() As Boolean
        Dim cols As Collection
        Dim cols1 As Collection
        Dim oS As String
        mInit = True
        'nastavenie jazykovej verzie
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        ' Editing buttons stay disabled until a calendar has been displayed; ZobrazKalendar
        ' enables them.
        cmdAdd.Enabled = False
        cmdAddSv.Enabled = False
        cmdDel.Enabled = False
        cmdGen.Enabled = False
        cmdUlozit.Enabled = False
        ' Nothing is edited yet, so closing or confirming will not ask to save.
        mUlozenyInterval = True
        'Kalendarove doby
        mCisM = New DobyKalOp
        mSQL = mCisM.SQLop
        mCisM.Init(dbConn, False, "", "", False)

        'Inicializacia pracovnych dob       
        mCisDoby = New DobaOp
        mCisDoby.TableName = "dsDoba"
        oS = "KodDoba ASC"
        mCisDoby.Init(dbConn, False, "", oS, False)

        'Inicializacia dni sviatkov
        mCisSviatky = New SviatokOp
        mCisSviatky.TableName = "dsSviatok"
        mCisSviatky.Init(dbConn, False, "", "", False)
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                mCisDoby.LoadData()
                mTableDoby = mCisDoby.cisDataTable
                mCisSviatky.LoadData()
                mTableSviatky = mCisSviatky.cisDataTable
            Catch ex As Global.CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New Global.CalriTro.CDSException(ex.Message, ex, Me.Name & "-InitDoby"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try

            ' NastavGridDoby creates the column collection through its ByRef parameter, so cols is
            ' only filled here.
            NastavGridDoby(cols)
            gridDoby.EnableMultiSelection = False
            gridDoby.Init(Global.ControlLib.eBrowseDetailMod.modZobraz, mTableDoby, cols)
            gridDoby.SetLastColWidth()
        End If

        'Inicializacia browseu      
        mTableShow = New DataTable
        mTableShow.Columns.Add("IDDobyKal", GetType(String))
        mTableShow.Columns.Add("Sviatok", GetType(String))
        mTableShow.Columns.Add("Den", GetType(String))
        mTableShow.Columns.Add("DatVRoku", GetType(Date))
        mTableShow.Columns.Add("KodDoba", GetType(String))
        mTableShow.Columns.Add("NazovDoba", GetType(String))

        NastavGridShow(cols1)
        NetBrowseDet1.EnableMultiSelection = False
        NetBrowseDet1.Init(Global.ControlLib.eBrowseDetailMod.modEditacia, mTableShow, cols1)
        NetBrowseDet1.SetLastColWidth()

        ' Default range depends on the current month. Before June it runs from 15 December of last
        ' year to 31 December of this year; from June on it runs from 15 December of this year to
        ' 31 December of next year, so the range always covers a whole year plus the end of the
        ' one before it.
        If Date.Today.Month < 6 Then
            eDatumOd.DateValue = DateSerial(Date.Today.Year - 1, 12, 15)
            eDatumDo.DateValue = DateSerial(Date.Today.Year, 12, 31)
        Else
            eDatumOd.DateValue = DateSerial(Date.Today.Year, 12, 15)
            eDatumDo.DateValue = DateSerial(Date.Today.Year + 1, 12, 31)
        End If
        If KodKalendara <> "" Then
            'Na zaciatku je kalendar uz vybrati a zobrazi sa hned pri iniciaclici
            'Permise pre kalendar su preverene vo formaciach , ktore dokazu toto formular otvorit
            eKal.tbText = KodKalendara
            ' Fills the caption of eKal from the calendar lookup for the given code; the quote is
            ' doubled so a code containing an apostrophe keeps the filter valid.
            CGlobalFrm.NacitanieZCiselnika(eKal, "CalriTro.KalendarOp", "dsKalendar", "KodKal='" & Replace(eKal.tbText, "'", "''") & "'", Nothing, "KodKal", "NazovKal", "", "", "", True, "")
            If dbConn.GetStateConn() = ConnectionState.Open Then
                Try
                    ' Loads the stored records before ZobrazKalendar, which reads mTableM straight
                    ' away.
                    mCisM.LoadData(FormSQL())
                    mTableM = mCisM.cisDataTable
                Catch ex As Global.CalriTro.CDSException
                    CGlobalFrm.MessageException(ex)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return False
                Catch ex As Exception
                    CGlobalFrm.MessageException(New Global.CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init"))
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Return False
                End Try
            End If
            ZobrazKalendar()
        End If
        mInit = False

        Return True
    End Function

    ''' <summary>
    ''' Builds the two visible columns of the period list, code and name, and returns them through
    ''' the ByRef parameter.
    ''' </summary>
    Private Sub NastavGridDoby(ByRef colstyles As Collection)
        Dim col As ControlLib.CDataGridAColumn
        colstyles = New Collection
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "KodDoba"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        col.Width = 90
        col.NullText = ""
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NazovDoba"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Pracovná doba", "")
        ' The name column gets a minimal width here and is then stretched by SetLastColWidth.
        col.Width = 2
        col.NullText = ""
        colstyles.Add(col)
    End Sub

#Region "SQL a Data"
    ''' <summary>
    ''' Builds the query for mTableM. It keeps the records of the selected calendar whose DatVRoku
    ''' lies in the inclusive Od–Do range, plus the calendar's default record dated 1.1.1900, which
    ''' the range filter alone would never return. Example: code K with range 15.12 to 31.12 of the
    ''' next year gives the range condition OR DatVRoku equal to the SQL form of 1.1.1900.
    ''' </summary>
    Private Function FormSQL() As String
        Dim s As String
        s = mSQL

        ' Quotes in the calendar code are doubled; dates go through MakeSQLDateFormat so the text
        ' matches what the database expects.
        s = s & " WHERE KodKal='" & Replace(eKal.tbText, "'", "''") & "'" & _
           " AND ((DatVRoku>='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "' AND " & _
           " DatVRoku<='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "') " & _
           " OR " & _
           " DatVRoku ='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(#1/1/1900#) & "')"


        Return s
    End Function

#End Region

#Region "Validate"
    'kontrola spravnosti kodu kalendara
    Private Sub eKal_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKal.OnDataValidating
        Dim s As String
        ' Matches every calendar whose code starts with the typed text, so a partial code can be
        ' chosen from the lookup form.
        s = "KodKal like '" & Replace(text, "'", "''") & "%'"
        ' When validate is False the lookup may open its selection form; the chosen calendar is
        ' returned into mVybrKal and the text box.
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKal, "CalriTro.KalendarOp", "WDSForm.frmKalendare", "dsKalendar", s, "KodKal", "NazovKal", "", "", "KodKal", text, "", False, False, False, mVybrKal, "", True, False, "", "")
        ' Hands the resolved caption and code back to the control through the ByRef parameters.
        popis = eKal.Caption
        text = eKal.tbText
    End Sub


#End Region
    ''' <summary>
    ''' Reloads mTableM for the current calendar and range. The old rows are cleared first, so a
    ''' failed load leaves the table empty instead of showing data of another calendar or range.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        Dim ret As Boolean = False
        Try
            If mTableM Is Nothing Then
            Else
                mTableM.Clear()
            End If
            mCisM.LoadData(FormSQL())
            mTableM = mCisM.cisDataTable
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            ret = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            ret = False
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Confirms the calendar and range: it checks the inputs, offers to save pending edits,
    ''' rebuilds the day table and warns about years without holidays. Any edits that are not saved
    ''' here are lost, because ZobrazKalendar rebuilds mTableShow from the database.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        Dim i As Integer
        Dim b As Boolean
        Dim d As DataRow
        If eKal.tbText = "" Then
            CMsgText.MessageWDS("100", Me.lblKal.Text & "'", "", "")
            eKal.TextBoxFocus()
            Exit Sub
        End If
        ' A date box that was never filled gives Nothing, which is the default Date value.
        If eDatumOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Label1.Text & " " & Label5.Text, "", "")
            eDatumOd.Focus()
            Exit Sub
        End If
        If eDatumDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Label1.Text & " " & Label2.Text, "", "")
            eDatumDo.Focus()
            Exit Sub
        End If
        ' KontrolaOdDo checks that the Od date does not come after the Do date; on failure focus
        ' returns to the Od field.
        If Not CGlobalFrm.KontrolaOdDo(eDatumOd, eDatumDo, Label1.Text & " " & Label5.Text, Label1.Text & " " & Label2.Text, False, False) Then
            eDatumOd.Focus()
            Exit Sub
        End If

        ' The question is asked only when a table is already shown and holds changes; an empty
        ' table means no calendar has been displayed yet.
        If mTableShow.Rows.Count > 0 AndAlso mUlozenyInterval = False Then
            If CMsgText.MessageWDS("158", "", "", "") = MsgBoxResult.Yes Then
                UlozenieDob()
            End If
        End If
        ZobrazKalendar()

        'Kontroly spravnosti kalendara    
        'kontrola sviatkov
        For i = Microsoft.VisualBasic.DateAndTime.Year(eDatumOd.DateValue) To Microsoft.VisualBasic.DateAndTime.Year(eDatumDo.DateValue)
            b = False
            ' Stops at the first holiday of the year; b stays False only when the year has none.
            For Each d In mTableSviatky.Rows
                If Microsoft.VisualBasic.DateAndTime.Year(d("DatumSv")) = i Then
                    b = True
                    Exit For
                End If
            Next
            If b = False Then
                CMsgText.MessageWDS("273", CType(i, String), "", "")
            End If
        Next
        cmdPotvrd.StopBlik()
        ' The table now matches the database, so there is nothing to save.
        mUlozenyInterval = True
    End Sub


    ''' <summary>
    ''' Rebuilds mTableShow as one row per date from eDatumOd to eDatumDo inclusive, filling each
    ''' row from its stored record and classifying the day. Sviatok becomes "0" for a weekday, "1"
    ''' for Saturday or Sunday, "2" for a holiday on a weekday and "3" for a holiday on a weekend,
    ''' and the colouring, the clear menus and the generator all rely on these codes.
    ''' </summary>
    Private Sub ZobrazKalendar()
        Dim rZobraz As DataRow
        Dim rMaster As DataRow()
        Dim atrSel As String
        Dim d1 As Date
        ' Setting eDefDoba below would otherwise mark the form as edited through
        ' eDefDoba_OnTextBoxChanged.
        mZobrazovanieKal = True
        mTableShow.Clear()
        MyCisAndControlRefresh()
        ' Binding is suspended while the rows are added one by one and is restored by
        ' SetDataBinding after the loop.
        NetBrowseDet1.SuspendBinding()
        eDefDoba.tbText = ""
        ' The record dated 1.1.1900 holds the calendar's default working period; without one,
        ' eDefDoba stays empty.
        rMaster = mTableM.Select("DatVRoku='" & CType(#1/1/1900#, String) & "'")
        If rMaster.Length > 0 Then
            eDefDoba.tbText = rMaster(0)("KodDoba")
        End If

        d1 = eDatumOd.DateValue()
        Do While d1 <= eDatumDo.DateValue()
            rZobraz = mTableShow.NewRow
            rZobraz("DatVRoku") = d1
            atrSel = "DatVRoku='" & d1 & "'"
            rMaster = mTableM.Select(atrSel)
            ' A row is filled from the database only when exactly one stored record matches the
            ' date; with none or several, the day keeps an empty period.
            If rMaster.Length = 1 Then
                rZobraz("KodDoba") = rMaster(0)("KodDoba")
                rZobraz("NazovDoba") = rMaster(0)("NazovDoba")
                rZobraz("IDDObyKal") = rMaster(0)("IDDobyKal")
            End If

            rZobraz("Den") = Main.GlobalLib.Den(d1, False)
            rZobraz("Sviatok") = "0"
            If d1.DayOfWeek = DayOfWeek.Saturday Or d1.DayOfWeek = DayOfWeek.Sunday Then
                rZobraz("Sviatok") = "1"
            End If
            'Sviatok
            atrSel = "DatumSv='" & d1 & "'"
            rMaster = mTableSviatky.Select(atrSel)
            ' A holiday raises the day type: a weekday ("0") becomes "2" and a weekend ("1")
            ' becomes "3".
            If rMaster.Length = 1 Then
                If rZobraz("Sviatok") = "0" Then
                    rZobraz("Sviatok") = "2"
                Else
                    rZobraz("Sviatok") = "3"
                End If
            End If
            mTableShow.Rows.Add(rZobraz)
            rZobraz = Nothing
            d1 = d1.AddDays(1)
        Loop
        NetBrowseDet1.SetDataBinding(mTableShow)
        NetBrowseDet1.SetLastColWidth()
        eDefDoba.EnableEdit = True
        cmdPriradDefDoba.Enabled = True
        cmdAdd.Enabled = True
        cmdAddSv.Enabled = True
        cmdGen.Enabled = True
        cmdDel.Enabled = True
        cmdDelAll.Enabled = True
        ' A fresh table has no changes, so Save and Cancel are turned off until the next edit.
        PristupnyOkZrus(False)
        mZobrazovanieKal = False
    End Sub

    ''' <summary>
    ''' Defines the columns of the day grid. ID and Sv have zero width and stay hidden, but the
    ''' colour formatter still needs Sviatok in each row.
    ''' </summary>
    Private Sub NastavGridShow(ByRef colstyles As Collection)
        Dim col As ControlLib.CDataGridAColumn
        colstyles = New Collection
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "IDDobyKal"
        col.HeaderText = "ID"
        col.Width = 0
        col.NullText = ""
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "Sviatok"
        col.HeaderText = "Sv"
        col.Width = 0
        col.NullText = ""
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "Den"
        col.HeaderText = ""
        ' The day-name and date columns share FormatujColorSviatok, so both are coloured by day
        ' type.
        col.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorSviatok)
        col.Width = 25
        col.NullText = ""
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "DatVRoku"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        col.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorSviatok)
        col.Width = 70
        col.NullText = ""
        col.Format = "dd.MM.yyyy"
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "KodDoba"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        col.Width = 75
        col.NullText = ""
        colstyles.Add(col)
    End Sub

    ''' <summary>
    ''' Picks the background brush for the Den and DatVRoku cells from the row's Sviatok code: "1"
    ''' weekend, "2" holiday on a weekday, and "3" a weekend holiday, whose brush is built for the
    ''' cell bounds. For "0" and for every other column the brushes are left as they came in.
    ''' </summary>
    Private Function FormatujColorSviatok(ByRef CelyObjekt As Object, _
   ByRef o As Object, _
   ByRef BrushF As Brush, _
   ByRef brushB As Brush, _
   ByVal MappingName As String, _
   ByVal bounds As Rectangle) As String
        Dim sb As String
        If MappingName = "DatVRoku" Or MappingName = "Den" Then
            ' Appending "" turns a DBNull value into an empty string, so a row without a day type
            ' gets no colour.
            sb = CelyObjekt.ITEM("Sviatok") & ""
            If sb = "1" Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf sb = "3" Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf sb = "2" Then
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If
    End Function

    ''' <summary>
    ''' Chooses the same three brushes as FormatujColorSviatok, but works out the weekend from the
    ''' date itself and counts a day as a holiday only when Sviatok is "1".
    ''' </summary>
    Private Function FormatujColorOld(ByRef CelyObjekt As Object, _
        ByRef o As Object, _
        ByRef BrushF As Brush, _
        ByRef brushB As Brush, _
        ByVal MappingName As String, _
        ByVal bounds As Rectangle) As String
        Dim Datum As Date
        Dim Sviatok As String
        Dim bSobota As Boolean
        Dim bSviatok As Boolean
        If MappingName = "DatVRoku" Or MappingName = "Den" Then
            Datum = CelyObjekt.ITEM("DatVRoku")
            Sviatok = CelyObjekt.ITEM("Sviatok")
            bSobota = False : bSviatok = False
            If Datum.DayOfWeek = DayOfWeek.Saturday Or Datum.DayOfWeek = DayOfWeek.Sunday Then
                bSobota = True
            End If
            If Sviatok = "1" Then
                bSviatok = True
            End If
            If bSobota = True And bSviatok = False Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf bSobota = True And bSviatok = True Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf bSobota = False And bSviatok = True Then
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If
    End Function
    ''' <summary>
    ''' An empty calendar code locks the range fields and the confirm button and forgets the chosen
    ''' calendar. Any other change unlocks them and, outside Init, makes the confirm button blink to
    ''' show that the displayed calendar no longer matches the input.
    ''' </summary>
    Private Sub eKal_OnTextBoxChanged() Handles eKal.OnTextBoxChanged
        If eKal.tbText = "" Then
            cmdPotvrd.Enabled = False
            eDatumOd.EnableEdit = False
            eDatumDo.EnableEdit = False
            mVybrKal = Nothing
            Exit Sub
        End If
        cmdPotvrd.Enabled = True
        eDatumOd.EnableEdit = True
        eDatumDo.EnableEdit = True
        If mInit = False Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    ''' <summary>
    ''' Assigns the period selected in gridDoby to the current day row. IDDObyKal is reset because
    ''' UlozenieDob inserts every filled day anew. After the change the filter is locked until the
    ''' user saves or cancels.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim d As Doba
        Dim row As DataRow
        d = Nothing
        If mCisDoby.cisDataTable.Rows.Count > 0 Then
            Try
                ' CreateCisObj turns the selected grid row into a Doba; an error is reported and
                ' leaves d as Nothing, which ends the handler.
                d = mCisDoby.CreateCisObj(gridDoby.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdAdd_Click"))
            End Try
        End If
        If d Is Nothing Then Exit Sub
        If NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub
        row = NetBrowseDet1.CurrentObject.Row()
        If row IsNot Nothing Then
            row("KodDoba") = d.KodDoba
            row("NazovDoba") = d.NazovDoba
            row("IDDObyKal") = 0
            mUlozenyInterval = False
            PristupnyOkZrus(True)
            PristupnyFilter(False)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a period assigns it to the current day, the same as the Add button.
    ''' </summary>
    Private Sub gridDoby_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridDoby.OnRowDoubleClick
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears the period of the current day. Because UlozenieDob inserts only rows that have a
    ''' KodDoba, saving removes this day's record from the database.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim row As DataRow
        If NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub
        row = NetBrowseDet1.CurrentObject.Row()
        If row IsNot Nothing Then
            row("KodDoba") = ""
            row("NazovDoba") = ""
            row("IDDObyKal") = ""
            mUlozenyInterval = False
            PristupnyOkZrus(True)
            PristupnyFilter(False)
        End If
    End Sub

    ''' <summary>
    ''' Fills days by repeating a pattern chosen in frmKalGenInterval. The dialog is offered the
    ''' current day through the last shown day as the target, and the whole shown range as its
    ''' limits. The pattern is the list of KodDoba values read from the days PeriodaOd to PeriodaDo
    ''' inclusive. It is then copied day by day from DatumOd and repeated until DatumDo. Holiday
    ''' days ("2" and "3") are overwritten only when VoSviatok is set.
    ''' </summary>
    Private Sub cmdGen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGen.Click
        Dim row As DataRow
        Dim dDo As Date
        Dim dOd As Date
        If Not NetBrowseDet1.CurrentObject Is Nothing Then
            row = NetBrowseDet1.CurrentObject.Row()
            If row IsNot Nothing Then
                dOd = row("DatVRoku")
                ' With no current row, dOd and dDo keep their default Date values when they are
                ' passed to the dialog.
                dDo = mTableShow.Rows(mTableShow.Rows.Count - 1)("DatVRoku")
            End If
        End If
        row = Nothing

        Dim frm As frmKalGenInterval
        Dim colDoba As ArrayList
        Dim rTempS As DataRow()
        Dim pOd As Date
        Dim iPocetDniGen As Integer
        Dim iCnt As Integer
        Dim bOk As Boolean

        frm = New frmKalGenInterval
        frm.DatumOd = dOd
        frm.DatumDo = dDo
        frm.DatumMin = mTableShow.Rows(0)("DatVRoku")
        frm.DatumMax = mTableShow.Rows(mTableShow.Rows.Count - 1)("DatVRoku")
        ' Calendars whose XNahrSv is "1" or "2" open the dialog with holiday filling already
        ' switched on.
        If mVybrKal IsNot Nothing AndAlso (mVybrKal.XNahrSv = "1" Or mVybrKal.XNahrSv = "2") Then
            frm.VoSviatok = True
        End If
        frm.Init()
        If frm.ShowDialog(Me) = DialogResult.OK Then
            'Urcenie generovanych hodnot
            colDoba = New ArrayList
            ' DateDiff gives the day distance, so the pattern has iPocetDniGen + 1 entries.
            ' Example: PeriodaOd on a Monday and PeriodaDo on the following Sunday give 6, so
            ' there are seven entries, indexes 0 to 6.
            iPocetDniGen = Microsoft.VisualBasic.DateAndTime.DateDiff(DateInterval.Day, frm.PeriodaOd, frm.PeriodaDo)
            For iCnt = 0 To iPocetDniGen
                pOd = DateAdd(DateInterval.Day, iCnt, frm.PeriodaOd)
                rTempS = mTableShow.Select("DatVRoku='" & pOd & "'")
                If rTempS.Length = 1 Then
                    colDoba.Add(rTempS(0)("KodDoba"))
                End If
            Next

            ' The outer Do loop restarts the pattern from index 0 each time the For loop ends or
            ' Continue Do is hit; it ends only through one of the Exit Do checks against DatumDo.
            pOd = frm.DatumOd
            Do
                For iCnt = 0 To iPocetDniGen
                    rTempS = mTableShow.Select("DatVRoku='" & pOd & "'")
                    If rTempS.Length = 1 Then
                        If rTempS(0)("Sviatok") = "2" Or rTempS(0)("Sviatok") = "3" Then
                            If frm.VoSviatok = True Then
                                rTempS(0)("KodDoba") = colDoba(iCnt)
                            End If
                        Else
                            rTempS(0)("KodDoba") = colDoba(iCnt)
                        End If
                    End If
                    ' With Pia2SoNe, the entry used for a Friday is also applied to the following
                    ' Saturday and Sunday, with a DatumDo check after each step.
                    If frm.Pia2SoNe = True AndAlso pOd.DayOfWeek = DayOfWeek.Friday Then
                        pOd = Microsoft.VisualBasic.DateAndTime.DateAdd(DateInterval.Day, 1, pOd)
                        If pOd > frm.DatumDo Then
                            Exit Do
                        End If
                        rTempS = mTableShow.Select("DatVRoku='" & pOd & "'")
                        If rTempS.Length = 1 Then
                            If rTempS(0)("Sviatok") = "2" Or rTempS(0)("Sviatok") = "3" Then
                                If frm.VoSviatok = True Then
                                    rTempS(0)("KodDoba") = colDoba(iCnt)
                                End If
                            Else
                                rTempS(0)("KodDoba") = colDoba(iCnt)
                            End If
                        End If
                        pOd = Microsoft.VisualBasic.DateAndTime.DateAdd(DateInterval.Day, 1, pOd)
                        If pOd > frm.DatumDo Then
                            Exit Do
                        End If                                      'Inak existuju zaznamy pre pondelnky a zaroven sa zaradi zapasny 
                        rTempS = mTableShow.Select("DatVRoku='" & pOd & "'")   'ktory bol vz kladny pre prvy pondelok po sobote
                        If rTempS.Length = 1 Then                   'To se projevilo pri kalendaru 2004
                            If rTempS(0)("Sviatok") = "2" Or rTempS(0)("Sviatok") = "3" Then
                                If frm.VoSviatok = True Then
                                    rTempS(0)("KodDoba") = colDoba(iCnt)
                                End If
                            Else
                                rTempS(0)("KodDoba") = colDoba(iCnt)
                            End If
                        End If

                        ' After the weekend, the pattern skips ahead past the entries that repeat
                        ' the Friday code. Example: with the pattern A, A, B and a Friday on index
                        ' 0, Friday, Saturday and Sunday get A; index 1 is also A, index 2 is B,
                        ' so iCnt becomes 1, Next raises it to 2, and Monday gets B.
                        bOk = False
                        Dim iCnt2 As Integer
                        If iCnt < iPocetDniGen Then
                            For iCnt2 = iCnt + 1 To colDoba.Count - 1
                                If colDoba(iCnt) & "" <> colDoba(iCnt2) & "" Then
                                    iCnt = iCnt2 - 1
                                    bOk = True
                                    Exit For
                                End If
                            Next
                            ' When no later entry differs, the date moves to Monday and Continue
                            ' Do starts the pattern again from index 0.
                            If bOk = False Then
                                pOd = Microsoft.VisualBasic.DateAndTime.DateAdd(DateInterval.Day, 1, pOd)
                                If pOd > frm.DatumDo Then
                                    Exit Do
                                Else
                                    Continue Do
                                End If
                            End If
                        End If
                    End If
                    ' Normal step to the next date; each date uses up one pattern entry.
                    pOd = Microsoft.VisualBasic.DateAndTime.DateAdd(DateInterval.Day, 1, pOd)
                    If pOd > frm.DatumDo Then
                        Exit Do
                    End If
                    ' With BezSoNe, Saturdays and Sundays are skipped without using up a pattern
                    ' entry. The DatumDo check is repeated after this skip.
                    If frm.BezSoNe = True Then
                        While pOd.DayOfWeek() = DayOfWeek.Saturday Or pOd.DayOfWeek() = DayOfWeek.Sunday
                            pOd = Microsoft.VisualBasic.DateAndTime.DateAdd(DateInterval.Day, 1, pOd)
                        End While
                        If pOd > frm.DatumDo Then
                            Exit Do
                        End If
                    End If
                Next
            Loop

            ' Generated values exist only in mTableShow until they are saved.
            mUlozenyInterval = False
            PristupnyOkZrus(True)
            PristupnyFilter(False)
        End If
    End Sub

    ''' <summary>
    ''' Saves after the question shown by message 158, where any answer other than No goes ahead. On
    ''' success the table is rebuilt from the database so that it shows the stored state, and the
    ''' filter is unlocked.
    ''' </summary>
    Private Sub cmdUlozit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        If CMsgText.MessageWDS("158", "", "", "") <> MsgBoxResult.No Then
            If UlozenieDob() Then
                ZobrazKalendar()
                PristupnyFilter(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the shown interval to the database as a single transaction and returns True only
    ''' after the commit. It needs mTableShow to hold at least one row, because the first and last
    ''' rows set the deleted range. Steps: begin the transaction and lock the calendar record,
    ''' delete all records from the first shown date to the last, delete the default record of
    ''' 1.1.1900, insert the default again if eDefDoba is filled, then insert one record for each
    ''' day with a non-empty KodDoba. Any failure rolls the whole transaction back.
    ''' </summary>
    Private Function UlozenieDob() As Boolean
        Dim dDatum1 As Date
        Dim dDatum2 As Date
        Dim DK As DobyKal
        Dim DKC As CalriTro.DobyKalOp
        Dim iCnt As Integer
        Dim Ch As Boolean
        DKC = New CalriTro.DobyKalOp
        dDatum1 = mTableShow.Rows(0).Item("DatVRoku")
        dDatum2 = mTableShow.Rows(mTableShow.Rows.Count - 1).Item("DatVRoku")
        ' Ch is set when the transaction cannot start or the calendar row cannot be locked; then
        ' nothing is deleted.
        If FrmTransBegin() Then
            If FrmLockRecord("dsKalendar", "KodKal='" & Replace(eKal.tbText, "'", "''") & "'") = False Then Ch = True
        Else
            Ch = True
        End If
        If Ch = True Then
            Call FrmTransRollBack()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End If


        DKC.Init(dbConn, False, "", "", False)
        Try
            ' The interval is deleted first and rebuilt from the table, so cleared days disappear
            ' and changed days are inserted with their new period.
            If DKC.DeleteInterval(eKal.tbText, dDatum1, dDatum2) = True Then
                'pridanie hodnoty pre Default Doba
                If DKC.DeleteInterval(eKal.tbText, #1/1/1900#, #1/1/1900#) = True Then
                    If eDefDoba.tbText <> "" Then
                        DK = New DobyKal
                        DK.DatVRoku = #1/1/1900#
                        DK.KodKal = eKal.tbText
                        DK.KodDoba = eDefDoba.tbText
                        If DKC.InsertRecord(DK) = False Then
                            Ch = True
                        End If
                    End If

                    If Ch = False Then
                        For iCnt = 0 To CInt(mTableShow.Rows.Count - 1)
                            ' Appending "" lets DBNull and empty strings both count as no period,
                            ' so such days are not inserted.
                            If mTableShow.Rows(iCnt)("KodDoba") & "" <> "" Then
                                DK = New DobyKal
                                DK.DatVRoku = mTableShow.Rows(iCnt)("DatVRoku")
                                DK.KodKal = eKal.tbText
                                DK.KodDoba = mTableShow.Rows(iCnt)("KodDoba")
                                If DKC.InsertRecord(DK) = False Then
                                    Ch = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    ' Stores under the key LastWGenKal the name of the logged-in user, written
                    ' with the server time.
                    CGlobalFrm.WriteDBParamServerTime("LastWGenKal", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez)
                Else
                    Ch = True
                End If
            Else
                Ch = True
            End If
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Ch = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-UlozenieDob"))
            Ch = True
        End Try
        If Ch = True Then
            Call FrmTransRollBack()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        Else
            Call FrmTransCommit()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' The database now matches the table, so closing or confirming will not ask to save.
            mUlozenyInterval = True
            Return True
        End If
    End Function
#Region "Transakcie"
    ''' <summary>
    ''' Starts a transaction on the shared connection and keeps its handle for the commit or
    ''' rollback; errors are shown and give False.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ex As Global.CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New Global.CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Commits the stored transaction; with no handle above -1 it does nothing.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As Global.CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New Global.CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Rolls back the stored transaction and resets the handle to -1, so a second rollback does
    ''' nothing.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As Global.CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New Global.CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Locks the rows of TableName that match the where filter inside the current transaction; any
    ''' error is shown and gives False, which makes UlozenieDob roll back.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As Global.CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New Global.CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function
#End Region

    Private Sub cmdDelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        ' The clear-all button only opens a menu; each menu item clears one group of days.
        mnuDel.Show(cmdDelAll, New Point(3, 10))
    End Sub

    ''' <summary>
    ''' Clears the period of every shown day after the question of message 157; saving then deletes
    ''' the whole interval and inserts only the default record.
    ''' </summary>
    Private Sub mnuDelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelAll.Click
        Dim row As DataRow
        If CMsgText.MessageWDS("157", "", "", "") <> MsgBoxResult.No Then
            For Each row In mTableShow.Rows
                If row IsNot Nothing Then
                    row("KodDoba") = ""
                    row("NazovDoba") = ""
                    row("IDDObyKal") = ""
                End If
            Next
            PristupnyOkZrus(True)
            PristupnyFilter(False)
            mUlozenyInterval = False
        End If
    End Sub

    ''' <summary>
    ''' Clears only weekend days that are not holidays (Sviatok "1").
    ''' </summary>
    Private Sub mnuDelPp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelPp.Click
        Dim row As DataRow
        If CMsgText.MessageWDS("274", "", "", "") <> MsgBoxResult.No Then
            For Each row In mTableShow.Rows
                If row IsNot Nothing AndAlso row("Sviatok") = "1" Then
                    row("KodDoba") = ""
                    row("NazovDoba") = ""
                    row("IDDObyKal") = ""
                End If
            Next
            PristupnyOkZrus(True)
            PristupnyFilter(False)
            mUlozenyInterval = False
        End If
    End Sub

    ''' <summary>
    ''' Clears only holidays that fall on weekdays (Sviatok "2").
    ''' </summary>
    Private Sub mnuDelSv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelSv.Click
        Dim row As DataRow
        If CMsgText.MessageWDS("275", "", "", "") <> MsgBoxResult.No Then
            For Each row In mTableShow.Rows
                If row IsNot Nothing AndAlso row("Sviatok") = "2" Then
                    row("KodDoba") = ""
                    row("NazovDoba") = ""
                    row("IDDObyKal") = ""
                End If
            Next
            PristupnyOkZrus(True)
            PristupnyFilter(False)
            mUlozenyInterval = False
        End If
    End Sub

    ''' <summary>
    ''' Clears only holidays that fall on a weekend (Sviatok "3").
    ''' </summary>
    Private Sub mnuDelSvPp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelSvPp.Click
        Dim row As DataRow
        If CMsgText.MessageWDS("276", "", "", "") <> MsgBoxResult.No Then
            For Each row In mTableShow.Rows
                If row IsNot Nothing AndAlso row("Sviatok") = "3" Then
                    row("KodDoba") = ""
                    row("NazovDoba") = ""
                    row("IDDObyKal") = ""
                End If
            Next
            PristupnyOkZrus(True)
            PristupnyFilter(False)
            mUlozenyInterval = False
        End If
    End Sub

    ''' <summary>
    ''' Clears only ordinary weekdays (Sviatok "0").
    ''' </summary>
    Private Sub mnuDelPD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelPD.Click
        Dim row As DataRow
        If CMsgText.MessageWDS("278", "", "", "") <> MsgBoxResult.No Then
            For Each row In mTableShow.Rows
                If row IsNot Nothing AndAlso row("Sviatok") = "0" Then
                    row("KodDoba") = ""
                    row("NazovDoba") = ""
                    row("IDDObyKal") = ""
                End If
            Next
            PristupnyOkZrus(True)
            PristupnyFilter(False)
            mUlozenyInterval = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the working-period editor in edit mode on the selected period, or on the whole list
    ''' when none can be read. Afterwards it reloads the list and returns to the row that was
    ''' selected before.
    ''' </summary>
    Private Sub cmdZobrazDobu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZobrazDobu.Click
        Dim d As Doba
        Dim poz As Integer
        poz = gridDoby.GetGridPosition
        d = Nothing
        If mCisDoby.cisDataTable.Rows.Count > 0 Then
            Try
                d = mCisDoby.CreateCisObj(gridDoby.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdZobrazDobu_Click"))
            End Try
        End If
        Dim Doby As frmDoby

        Doby = New frmDoby
        Doby.ModFormulara = Global.ControlLib.eBrowseDetailMod.modEditacia
        If d Is Nothing Then
            If Doby.Init("", "") = True Then
                Doby.ShowDialog(Me)
            End If
        Else
            If Doby.Init("KodDoba", d.KodDoba) = True Then
                Doby.ShowDialog(Me)
            End If
        End If
        Doby = Nothing
        RefreshDoby(poz)
    End Sub

    ''' <summary>
    ''' Reloads the period list while its grid binding is suspended. The binding is restored in
    ''' Finally, so the grid is bound again even when the reload fails, and then the given row
    ''' position is restored.
    ''' </summary>
    Private Sub RefreshDoby(Optional ByVal PoslednaPol As Integer = 0)
        gridDoby.SuspendBinding()
        Try
            mCisDoby.Refresh("")
            gridDoby.SetLastColWidth()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-RefreshDoby"))
        Finally
            gridDoby.SetDataBinding(mTableDoby)
        End Try
        gridDoby.SetGridPosition(PoslednaPol)
    End Sub

    ''' <summary>
    ''' Closing with unsaved edits asks first, and a No answer keeps the form open; there is no
    ''' automatic save here.
    ''' </summary>
    Private Sub frmKalGen_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mUlozenyInterval = False Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub NetBrowseDet1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint
        NetBrowseDet1.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Drops all edits by rebuilding the table from the database and unlocks the filter.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        mUlozenyInterval = True
        ZobrazKalendar()
        PristupnyFilter(True)
    End Sub

    ''' <summary>
    ''' The calendar and range fields are locked while edits are pending, so the table cannot be
    ''' rebuilt for another calendar or range before the user saves or cancels.
    ''' </summary>
    Private Sub PristupnyFilter(ByVal Povoleny As Boolean)
        cmdPotvrd.Enabled = Povoleny
        eKal.EnableEdit = Povoleny
        eDatumOd.EnableEdit = Povoleny
        eDatumDo.EnableEdit = Povoleny
    End Sub

    ''' <summary>
    ''' Save and Cancel are enabled only while there are changes to save or drop.
    ''' </summary>
    Private Sub PristupnyOkZrus(ByVal Povoleny As Boolean)
        cmdUlozit.Enabled = Povoleny
        cmdZrus.Enabled = Povoleny
    End Sub

    Private Sub frmKalGen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oRes As System.Resources.ResourceManager
        ' The icon is taken from the resources of frmMain.
        oRes = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(oRes.GetObject("$this.Icon"), System.Drawing.Icon)
    End Sub

    Private Sub frmKalGen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        ' F1 opens this form's topic in the application help file.
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmkalgen.htm")
    End Sub

    ''' <summary>
    ''' After Init, any change to the range makes the confirm button blink until the table is
    ''' rebuilt.
    ''' </summary>
    Private Sub eDatumDo_OnDateBoxChanged() Handles eDatumDo.OnDateBoxChanged
        If mInit = False Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub eDatumOd_OnDateBoxChanged() Handles eDatumOd.OnDateBoxChanged
        If mInit = False Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a day assigns the period selected in gridDoby to it, the same as the Add
    ''' button.
    ''' </summary>
    Private Sub NetBrowseDet1_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles NetBrowseDet1.OnRowDoubleClick
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Sets the selected period as the calendar default, the record that UlozenieDob stores under
    ''' 1.1.1900.
    ''' </summary>
    Private Sub cmdPriradDefDoba_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPriradDefDoba.Click
        Dim d As Doba
        d = Nothing
        If mCisDoby.cisDataTable.Rows.Count > 0 Then
            Try
                d = mCisDoby.CreateCisObj(gridDoby.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdAdd_Click"))
            End Try
        End If
        If d Is Nothing Then Exit Sub
        ' Setting eDefDoba here also raises eDefDoba_OnTextBoxChanged, which marks the same
        ' unsaved state.
        eDefDoba.tbText = d.KodDoba
        mUlozenyInterval = False
        PristupnyOkZrus(True)
        PristupnyFilter(False)
    End Sub

    ''' <summary>
    ''' Outside a rebuild, any change of the default period counts as an edit.
    ''' </summary>
    Private Sub eDefDoba_OnTextBoxChanged() Handles eDefDoba.OnTextBoxChanged
        If mZobrazovanieKal = False Then
            mUlozenyInterval = False
            PristupnyOkZrus(True)
            PristupnyFilter(False)
        End If
    End Sub

    ''' <summary>
    ''' Assigns the selected period to every holiday that falls on a weekday (Sviatok "2"). Weekend
    ''' holidays ("3") and all other days keep their values.
    ''' </summary>
    Private Sub cmdAddSv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSv.Click
        Dim d As Doba
        Dim row As DataRow
        d = Nothing
        If mCisDoby.cisDataTable.Rows.Count > 0 Then
            Try
                d = mCisDoby.CreateCisObj(gridDoby.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdAdd_Click"))
            End Try
        End If
        If d Is Nothing Then Exit Sub
        For Each row In mTableShow.Rows
            If row("Sviatok") = "2" Then
                row("KodDoba") = d.KodDoba
                row("NazovDoba") = d.NazovDoba
                row("IDDObyKal") = 0
            End If
        Next
        mUlozenyInterval = False
        PristupnyOkZrus(True)
        PristupnyFilter(False)
    End Sub
End Class
