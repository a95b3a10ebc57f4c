' Shows access-system entry records for one employee, or for the employees the user may see, over
' one day or a date range, with optional time, record-type, access-point and org-unit filters. The
' caller sets the public fields and then calls Init. Init positions the window, applies those
' fields to the controls, fills the combo boxes and picks the grid mode from the user's rights. It
' then loads rows through SQLFrm and adds the client-side Den and Sviatok columns. Filter changes
' after Init only make the confirm button blink. Confirming validates the filters and calls
' MyCisAndControlRefresh, which rebuilds the query, reloads the rows, refills Den and Sviatok and
' restores the row position. FormatujColor colours weekend and holiday dates, and two export paths
' write mTableM to Excel.
Option Compare Text

Imports System.Resources
Imports System.Data.SqlClient
Imports System.DirectoryServices.Protocols
Imports CalriTro

Public Class frmPSVstupPrerusenia
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' Holds the title after translation so that MyCisAndControlRefresh can append a loading
    ''' message and then put the plain title back.
    ''' </summary>
    Private mCaption As String

    ' sirka stlpcov v gride:
    Private Const cSirkaOsCislo As Integer = 80
    Private Const cSirkaMenoPriez As Integer = 120


    ''' <summary>
    ''' When True, Init puts the form's top 10 pixels below LocY instead of centering it vertically.
    ''' </summary>
    Public ZOknaPreruseni As Boolean
    Public LocY As Integer


    ''' <summary>
    ''' When set, the grid's Load handler searches the grid for the row matching this record's
    ''' employee, date and time, so that row opens selected.
    ''' </summary>
    Public vstupDS As CalriTro.Vstup

    ' parametre pre vyvolanie formulara
    Public OsCislo As String
    ''' <summary>
    ''' Day to show in day mode; an unset value (Date.MinValue) means today. Init also uses this
    ''' field as a loop variable while marking holidays, so after a successful load it holds the
    ''' last holiday date processed.
    ''' </summary>
    Public Datum As Date
    ''' <summary>
    ''' Set to True after the bulk-creation dialog runs, so the caller can read it once the form
    ''' closes.
    ''' </summary>
    Public ZmenaUdajov As Boolean = False

    ' parametre pre obdobie
    Public ZaObdobie As Boolean
    ''' <summary>
    ''' Period bounds copied into eObdobieOd and eObdobieDo by Init when ZaObdobie is True.
    ''' </summary>
    Public ZaObdobieOd As Date
    Public ZaObdobieDo As Date


    ' modifikacny mod formulara (R/W)
    Private mModFormulara As ControlLib.eBrowseDetailMod

    ' databazove spojenie objekt
    Private dbConn As CalriTro.CDBConnection = GlobalLib.DBConnection

    ' objekt plniaci 
    Private mCisM As CalriTro.PSVstupPSOp

    ''' <summary>
    ''' DataTable taken from mCisM.cisDataTable. It is the grid's data source and the source for
    ''' both exports, and it carries the extra Den and Sviatok columns added in Init.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String

    ' indikuje znovu-zobrazenie formulara po prvy krat (pre vyriesenie focusu)
    Private mPaintPrvyKrat As Boolean = True


    ''' <summary>
    ''' True means single-day mode. It chooses the date branch and the ORDER BY in SQLFrm and the
    ''' checks in KontrolaPoloziek. opObdobie_CheckedChanged keeps it in step with the radio
    ''' buttons.
    ''' </summary>
    Private mZaDen As Boolean
    ''' <summary>
    ''' True while Init runs, so the change handlers ignore the control values Init sets itself. It
    ''' becomes False only when Init succeeds.
    ''' </summary>
    Private mInit As Boolean = True


#End Region


    ''' <summary>
    ''' Returns False, after showing a message, when there is no open connection or the load throws.
    ''' Because it reads OsCislo, Datum and the ZaObdobie fields, those must be set before the call.
    ''' </summary>
    Public Function Init() As Boolean


        mInit = True


        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        ' Horizontal centering always uses the first screen's working area. For example, a
        ' 1920-pixel-wide area and an 800-pixel form give Left = 560.
        Dim pom As Drawing.Rectangle = Windows.Forms.Screen.AllScreens(0).WorkingArea
        ' vycentrovat
        Me.Left = pom.Left + (pom.Width - Me.Width) \ 2
        ' vycentrovat na Y
        If ZOknaPreruseni = True Then
            Me.Top = LocY + 10
        Else
            Me.Top = pom.Top + (pom.Height - Me.Height) \ 2
        End If

        ' nastavit jazykovu verziu
        [Global].JazykovaVerzia(Me)

        ' zapamatanie povodneho titulku formulara
        mCaption = Me.Text


        ' Every later branch that changes the mode assigns this same display value, so the grid
        ' always opens in display mode.
        mModFormulara = ControlLib.eBrowseDetailMod.modZobraz


        Dim pomZam As Object
        Dim colStyles As Collection


        ' The employee control is passed through an Object variable for NacitajZam's ByRef
        ' parameter and then assigned back.
        If Not OsCislo = "" Then
            ' nacitat zamestnanca
            pomZam = eZam
            CGlobalFrm.NacitajZam(pomZam, OsCislo, Nothing)
            eZam = pomZam
        End If


        If ZaObdobie = False Then
            opZaDen.Checked = True
            mZaDen = True

            ' CDate(Nothing) is Date.MinValue. The file uses it throughout to mean that no date
            ' has been entered.
            If Datum = CDate(Nothing) Then
                eDatum.DateValue = Now
            Else
                eDatum.DateValue = Datum
            End If

            ' Defaults the period to the whole current month, from day 1 to DaysInMonth.
            eObdobieOd.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
            eObdobieDo.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))

        Else
            ' In period mode eDatum keeps whatever value the designer gave it; only the period
            ' bounds come from the caller.
            opObdobie.Checked = True
            mZaDen = False

            eObdobieOd.DateValue = ZaObdobieOd
            eObdobieDo.DateValue = ZaObdobieDo

        End If


        '' TypZaz
        Dim TypZaz As New CalriTro.PSTypyZaz
        ' A blank first item with an empty key makes SQLFrm's SelectedValue <> "" test fail, so
        ' this item means no record-type filter.
        TypZaz.KodTyp = ""
        TypZaz.NazovTyp = ""

        Dim CisOpB As New CalriTro.PSTypyZazOp
        CisOpB.Init(GlobalLib.DBConnection, True, "", "", False)

        CisOpB.LoadData()
        ' The blank item is inserted after LoadData so that it heads the list.
        CisOpB.Data.Insert(0, TypZaz)
        cboTypZaznam.DataSource = CisOpB.Data
        cboTypZaznam.DisplayMember = "NazovTyp"
        cboTypZaznam.ValueMember = "KodTyp"


        ' Access
        Dim Access1 As New CalriTro.PSAccess
        ' A blank first item in the same way as for record types: an empty IDAccess adds no
        ' access-point condition in SQLFrm.
        Access1.IDAccess = ""
        Access1.NazovAccess = ""

        Dim CisOpC As New CalriTro.PSAccessOp
        ' !!! cache = true
        CisOpC.Init(GlobalLib.DBConnection, True, "", "NazovAccess ASC", False)

        CisOpC.LoadData()
        CisOpC.Data.Insert(0, Access1)
        cboAccess.DataSource = CisOpC.Data
        cboAccess.DisplayMember = "NazovAccess"
        cboAccess.ValueMember = "IDAccess"


        ' Rights "0" and "Z" load the logged-in employee and lock eZam, so SQLFrm always filters
        ' on that person. Right "4" only changes the label font here, and later turns on
        ' multi-selection in the grid.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            pomZam = eZam
            CGlobalFrm.NacitajZam(pomZam, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            eZam = pomZam
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            eZam.EnableEdit = False
        ElseIf GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            lblZam.Font = New Font(lblZam.Font, FontStyle.Regular)

        Else
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
            End If

            ' predpokladany READONLY mod pre PPVBezEviPrer = 1
            If GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then mModFormulara = ControlLib.eBrowseDetailMod.modZobraz
        End If


        ' a naplnit grid datami
        If dbConn Is Nothing OrElse dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Must exist before SQLFrm runs, because SQLFrm starts from mCisM.SQLOp.
        mCisM = New CalriTro.PSVstupPSOp(True)   '!!! NEW
        mCisM.Init(dbConn, False, "", "", False)

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try

                ' SQLFrm reads the controls that were set above, so the first load already uses
                ' the caller's employee and dates.
                mCisM.LoadData(SQLFrm)
                mTableM = mCisM.cisDataTable
                ' These columns are not part of the loaded data. They are filled on the client
                ' side here, and by DoplnDenSviatok after each refresh.
                mTableM.Columns.Add("Sviatok", GetType(System.String))
                mTableM.Columns.Add("Den", GetType(System.String))

                Dim acRow As DataRow
                For Each acRow In mTableM.Rows
                    acRow("Den") = GlobalLib.Den(acRow("VstupDat"), False)
                Next

                ' doplnenie svatkov
                Dim sviatok As New SviatokOp
                sviatok.TableName = "dsSviatok"
                sviatok.Init(dbConn, False, "", "", False)
                sviatok.LoadData()
                ' The holiday range comes from the period fields. In day mode those default to the
                ' whole current month.
                sviatok.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Dim dt As DataTable = sviatok.cisDataTable
                Dim rowx As DataRow
                Dim result() As DataRow
                Dim sqla As String
                ' naplnenie stlpca
                For Each rowx In dt.Rows
                    Datum = CDate(rowx("DatumSv"))
                    ' Each holiday date is formatted into a DataTable.Select filter. Matching rows
                    ' get Sviatok "1", which FormatujColor reads to choose the holiday colour.
                    sqla = "VstupDat='" & Datum & "'"
                    result = mTableM.Select(sqla)
                    For Each acRow In result
                        acRow("Sviatok") = "1"
                    Next
                Next
                sviatok = Nothing
                dt = Nothing

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try


            ' NastavGrid creates the collection through the ByRef parameter, so colStyles is
            ' Nothing until this call.
            NastavGrid(colStyles)

            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                NetBrowseDet1.EnableMultiSelection = True
            Else
                NetBrowseDet1.EnableMultiSelection = False
            End If

            NetBrowseDet1.Init(mModFormulara, mTableM, colStyles)

        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        ' Error returns skip this line and leave mInit True, so change handlers stay silent after
        ' a failed Init.
        mInit = False

        Return True

    End Function


    ' nastavi zobrazeny zaznam ak je odkazovany z num. PracPomer
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load
        ' The search passes three column indexes with the matching values from vstupDS, and
        ' FindRow2 starts at row 0.
        If Not vstupDS Is Nothing Then
            Dim colIndex(2) As Integer, findTexts(2) As String
            colIndex(0) = 1 ' cislo zam. "OsCislo"
            findTexts(0) = vstupDS.OsCislo
            colIndex(1) = 5 ' datum "VstupDat"
            findTexts(1) = vstupDS.VstupDat
            colIndex(2) = 6 ' cas "VstupCas"
            findTexts(2) = vstupDS.VstupCas
            NetBrowseDet1.FindRow2(colIndex, findTexts, 0)
        End If
        ' Ends the wait cursor that the form's Load handler turned on.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmVstupPrerus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            ' Escape closes the form. F1 is handled by a second KeyDown handler further down.
            Case Keys.Escape
                Me.Close()
            Case Keys.F2
        End Select
    End Sub

    Private Sub frmVstupPrerus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is loaded from frmMain's resources, so this form shows the main window's icon.
        Dim resources As ResourceManager = New ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        ' nastavit cakaci kurzor
        Cursor.Current = Cursors.WaitCursor
    End Sub


    ' vytvorenie a naplnenie colstyles do DGrid
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim acolStyle As ControlLib.CDataGridAColumn


        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "IDVstupPS"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("P.č.", "")
        acolStyle.Width = 60
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)


        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "OsCislo"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        ' With a single employee selected, the OsCislo and name columns get width 0 and KodOrg
        ' gets 70. With no employee selected the widths are swapped.
        If eZam.tbText <> "" Then
            acolStyle.Width = 0
        Else
            acolStyle.Width = cSirkaOsCislo
        End If
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)

        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "PriezviskoMeno"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        If eZam.tbText <> "" Then
            acolStyle.Width = 0
        Else
            acolStyle.Width = cSirkaMenoPriez
        End If
        acolStyle.DataFormatter = AddressOf ZamKarta
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)

        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "KodOrg"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        If eZam.tbText <> "" Then
            acolStyle.Width = 70
        Else
            acolStyle.Width = 0
        End If
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)

        ' Sviatok and Den have width 0, so they are hidden but still part of the bound row.
        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "Sviatok"
        acolStyle.HeaderText = "Sv"
        acolStyle.Width = 0
        acolStyle.NullText = "0"
        colstyles.Add(acolStyle)

        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "Den"
        acolStyle.HeaderText = ""
        acolStyle.Width = 0
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)

        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "VstupDat"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
        ' VstupDat is the column whose background FormatujColor sets.
        acolStyle.DataColorFormatter = AddressOf FormatujColor
        acolStyle.Width = 65
        ' Format is a DataGridTextBoxColumn property, so the style is cast to that type before
        ' setting the display pattern.
        CType(acolStyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)


        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "VstupCas"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Čas", "")
        acolStyle.Width = 55
        acolStyle.NullText = ""
        CType(acolStyle, DataGridTextBoxColumn).Format = "HH:mm:ss"
        colstyles.Add(acolStyle)


        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "SnimacMAS"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Snímač", "")
        acolStyle.Width = 60
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)

        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "NazovAccess"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Miesto", "")
        acolStyle.Width = 150
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)

        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "NazovSnimac"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Názov", "")
        acolStyle.Width = 100
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)

        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "Type"
        acolStyle.HeaderText = GlobalLib.PrelozTextSlovnik("Typ", "")
        acolStyle.Width = 40
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)

        acolStyle = New ControlLib.CDataGridAColumn
        acolStyle.MappingName = "NazovTyp"
        acolStyle.HeaderText = ""
        acolStyle.Width = 10
        acolStyle.NullText = ""
        colstyles.Add(acolStyle)


    End Sub

    ''' <summary>
    ''' Shows the name. If the name is empty, it shows the card number in brackets instead, so an
    ''' empty name with KartaZam 123 gives "[123]". Appending "" turns a DBNull value into an empty
    ''' string before the test.
    ''' </summary>
    Private Function ZamKarta(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            Dim Pom As String
            Pom = CelyObjekt.Item("PriezviskoMeno") & ""
            If Pom = "" Then
                Pom = "[" & CelyObjekt.Item("KartaZam") & "]"
            End If
            Return Pom
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Sets only the background brush. A weekend day without a holiday gets gBrushSN, a weekend
    ''' holiday gets gBrushSNSvi sized to the cell bounds, and a weekday holiday gets gBrushSvi.
    ''' Other days leave brushB unchanged.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String


        If MappingName = "VstupDat" Or MappingName = "Den" Then
            Dim pomDatum As Date
            Dim x As String

            pomDatum = CelyObjekt.Item("VstupDat")
            ' Sviatok stays DBNull unless a holiday matched, and the & "" turns that into "",
            ' which does not equal "1".
            x = CelyObjekt.Item("Sviatok") & ""

            Dim v As Boolean
            Dim s As Boolean

            v = False
            s = False

            If pomDatum.DayOfWeek = DayOfWeek.Saturday Or pomDatum.DayOfWeek = DayOfWeek.Sunday Then v = True
            If x = "1" Then s = True

            If v And Not s Then
                brushB = GlobalLib.gBrushSN
            ElseIf v And s Then
                brushB = GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not v And s Then
                brushB = GlobalLib.gBrushSvi
            End If

        End If

    End Function

    ' vytvori WHERE podla nastaveny parametrov vyberu
    Private Function SQLFrm() As String
        Dim Pom As String

        Pom = ""

        If eZam.tbText <> "" Then
            ' vyber jedneho zamestnanca - podla os.cisla
            Pom = "d.OsCislo = '" & Replace(eZam.tbText, "'", "''") & "'"

        ElseIf Not GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPravaPSudaje Then
            ' vyber viacerych zamestnancov - podla pracov. pomeru
            Pom = GlobalLib.WherePrePristupKZamestnancom("z")
        End If

        ' pridanie casu ku vyberu
        If mZaDen Then

            ' "Za den" evidence
            If Pom <> "" Then
                Pom += " AND d.VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            Else
                Pom = " d.VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "' "
            End If

        Else

            ' "Za obdobie" eviedence()
            If eObdobieOd.DateValue <> CDate(Nothing) Then
                If Pom <> "" Then
                    Pom += " AND d.VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                Else
                    Pom = " d.VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "'"
                End If
            End If

            If eObdobieDo.DateValue <> CDate(Nothing) Then
                If Pom <> "" Then
                    Pom += " AND d.VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                Else
                    Pom = " d.VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
                End If
            End If

        End If


        ' cas OD
        If eCasOd.TimeValue <> CDate(Nothing) Then
            If Pom <> "" Then Pom += " AND "
            ' VstupCas is compared with a datetime on base date 18991230. ToShortTimeString
            ' follows the current culture's short time pattern, so seconds entered in the time box
            ' can be dropped.
            Pom += " d.VstupCas >='18991230 " & eCasOd.TimeValue.ToShortTimeString & "'"
        End If

        ' cas DO
        If eCasDo.TimeValue <> CDate(Nothing) Then
            If Pom <> "" Then Pom += " AND "
            Pom += " d.VstupCas <='18991230 " & eCasDo.TimeValue.ToShortTimeString & "'"
        End If


        ' The blank first item yields "", so no Type condition is added.
        If cboTypZaznam.SelectedValue <> "" Then
            If Pom <> "" Then Pom += " AND "
            Pom += " d.Type='" & cboTypZaznam.SelectedValue & "'"
        End If

        If cboAccess.SelectedValue <> "" Then
            If Pom <> "" Then Pom += " AND "
            Dim access As String
            Dim reader As String


            ' The access-point key is split into two 2-character parts: "0305" gives Master '03'
            ' and Access '05'.
            access = Mid(cboAccess.SelectedValue, 1, 2)
            reader = Mid(cboAccess.SelectedValue, 3, 2)

            Pom += " d.Master='" & access & "' AND d.Access='" & reader & "'"
        End If


        If eOrg.tbText <> "" Then
            ' filter pod útvar (hladina)
            If Pom <> "" Then Pom += " AND "
            ' LIKE with a trailing % matches the code as a prefix, so all units whose code starts
            ' with the entered code are included.
            Pom += " z.KodOrg like '" & Replace(eOrg.tbText, "'", "''") & "%'"
        End If


        If Pom <> "" Then
            SQLFrm = mCisM.SQLOp & " WHERE " & Pom
        Else
            SQLFrm = mCisM.SQLOp
        End If

        ' doplnenie ORDER BY
        Dim pomOrder As String
        pomOrder = ""

        ' Sorting by surname and first name is only useful when several employees are listed.
        If eZam.tbText = "" Then
            pomOrder = "z.Priezvisko ASC, z.Meno ASC, "
        End If

        ' Day mode orders by time only. Period mode orders by date and then time. IDVstupPS breaks
        ' ties in both cases.
        If mZaDen Then
            SQLFrm += " ORDER BY " & pomOrder & " d.VstupCas ASC, IDVstupPS ASC "
        Else
            SQLFrm += " ORDER BY " & pomOrder & " d.VstupDat ASC, d.VstupCas ASC, IDVstupPS ASC "
        End If

    End Function

    ''' <summary>
    ''' The argument is the IDVstupPS to select after reloading. With "" the current row's ID is
    ''' kept. Returns True only when the reload succeeds.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDVstupPS As String) As Boolean
        Dim s As String
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Me.Text = mCaption & "   (Prebieha načítanie údajov - čakajte...)"

        If IDVstupPS = "" Then
            ' If the table is empty, s stays Nothing. VB treats Nothing as equal to "", so the
            ' Finally block falls back to row 0.
            If mTableM.Rows.Count > 0 Then s = CType(NetBrowseDet1.CurrentObject.Row, DataRow).Item("IDVstupPS")
        Else
            s = IDVstupPS
        End If

        If eZam.tbText <> "" Then
            ' Indexes 1 and 2 are OsCislo and the name column in NastavGrid's order. They are
            ' hidden when the list shows one employee.
            NetBrowseDet1.SetGridColWidth(1, 0)
            NetBrowseDet1.SetGridColWidth(2, 0)
        Else
            NetBrowseDet1.SetGridColWidth(1, cSirkaOsCislo)
            NetBrowseDet1.SetGridColWidth(2, cSirkaMenoPriez)
        End If


        ' refresh
        MyCisAndControlRefresh = False
        NetBrowseDet1.SuspendBinding()
        Try

            mCisM.Refresh(SQLFrm)
            ' Den and Sviatok are computed on the client side, so they are refilled for the
            ' reloaded rows before rebinding.
            DoplnDenSviatok()
            NetBrowseDet1.SetDataBinding(mTableM)
            NetBrowseDet1.SetLastColWidth()

            MyCisAndControlRefresh = True

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            ' nastavime kurzor na povodnu poziciu
            If s <> "" Then
                NetBrowseDet1.FindRow(0, s, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If
            Cursor.Current = Cursors.Default
        End Try

        ' obnov caption formu a kurzor
        Me.Text = mCaption

        Application.DoEvents()
        Cursor.Current = Cursors.Default

    End Function

#Region "Obdobi.. "

    ''' <summary>
    ''' Handles both checking and unchecking. Only one of the two radio buttons has a handler here,
    ''' and it enables the controls for the active mode and keeps mZaDen in step.
    ''' </summary>
    Private Sub opObdobie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opObdobie.CheckedChanged

        If opObdobie.Checked Then
            eDatum.Enabled = False
            lblOd.Enabled = True
            lblDo.Enabled = True
            eObdobieOd.Enabled = True
            eObdobieDo.Enabled = True
            cmdObdAkt.Enabled = True
            cmdObdDalsi.Enabled = True
            cmdObdPred.Enabled = True
            cmdObdDel.Enabled = True
            mZaDen = False
        Else
            lblOd.Enabled = False
            lblDo.Enabled = False
            eDatum.Enabled = True
            eObdobieOd.Enabled = False
            eObdobieDo.Enabled = False
            mZaDen = True
            cmdObdAkt.Enabled = False
            cmdObdDalsi.Enabled = False
            cmdObdPred.Enabled = False
            cmdObdDel.Enabled = False
        End If

    End Sub

#End Region

#Region " KontrolaPoloziek.. "
    ''' <summary>
    ''' Day mode requires a date and reports message 100 with the option's caption. Period mode
    ''' passes both bounds to KontrolaOdDo, labelled with the option and label captions.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        If mZaDen Then
            If eDatum.DateValue = CDate(Nothing) Then
                CMsgText.MessageWDS("100", Me.opZaDen.Text, "", "")
                eDatum.Focus()
                Return False
            End If
        ElseIf Not CGlobalFrm.KontrolaOdDo(eObdobieOd, eObdobieDo, opObdobie.Text & " " & lblOd.Text, opObdobie.Text & " " & lblDo.Text, False, False) Then
            Return False
        End If

        Return True
    End Function
#End Region

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        ' With no employee and an empty period, the query would cover all accessible records.
        ' Message 283 asks first, and No cancels.
        If eZam.tbText = "" And opObdobie.Checked And eObdobieOd.DateValue = CDate(Nothing) And eObdobieDo.DateValue = CDate(Nothing) Then
            If CMsgText.MessageWDS("283", "", "", "") = MsgBoxResult.No Then Return
        End If

        If KontrolaPoloziek() Then
            ' Stops the blinking before reloading, because the grid now matches the filters.
            cmdPotvrd.StopBlik()
            MyCisAndControlRefresh("")
        End If

    End Sub

#Region "eZam"

    ''' <summary>
    ''' Passes eZam's EnableEdit as read-only, so an employee locked in Init for rights "0"/"Z"
    ''' cannot be changed through the picker.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim bolReadOnly As Boolean
        If eZam.EnableEdit = True Then
            bolReadOnly = False
        Else
            bolReadOnly = True
        End If
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, bolReadOnly, False, Nothing, True, False, False)
    End Sub

#End Region

    Private Sub frmPSVstupPrerusenia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Windows.Forms.Help.ShowHelp(Me, [Global].AppHelpPath, Windows.Forms.HelpNavigator.Topic, "/pg/frmPSVstupPrerusenia.htm")
    End Sub
    Private Sub frmPSVstupPrerusenia_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' ak je to prvy krat (po inicializacii), nastav focus na TextBox daneho gridu,
        ' musi tu byt kvoli tomu ze pri show() sa vola toto a este raz vysledny paint...(ak to dame do show() 2. paint to prebije nasetovany focus)
        If mPaintPrvyKrat Then
            NetBrowseDet1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub NetBrowseDet1_OnButton2() Handles NetBrowseDet1.OnButton2
        ' Grid button 2 exports mTableM using ViditelnyStlpec to hide columns and NazovStlpca to
        ' rename headers.
        CGlobalFrm.ExportTableToXLS(Me, "Prerusenia", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ' vrati False ak nema byts st. ViditelnyStlpec
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String

        ' Option Compare Text makes these comparisons ignore case, so mixed-case labels such as
        ' "IDVstupPS" still match the upper-cased name.
        Select Case Col.ToUpper
            Case "IDVstupPS", "KARTAZAM", "CELODENNEAN", "DALSIDEN", "TITUL_P", _
                 "PRIEZVISKO", "MENO", "TITUL_Z", "SVIATOK", "SNIMAC", _
                 "ZMENAVSTUP"
                Zobrazit = False

            Case Else
                Zobrazit = True
        End Select

    End Function

    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        ' Names not listed here keep their column name as the export header.
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")

            Case "VSTUPDAT"
                NewS = GlobalLib.PrelozTextSlovnik("Dátum", "")

            Case "VSTUPCAS"
                NewS = GlobalLib.PrelozTextSlovnik("Čas", "")

            Case "PRERUSENIE"
                NewS = GlobalLib.PrelozTextSlovnik("Kód", "")

            Case "KODSPOSOBSNIM"
                NewS = GlobalLib.PrelozTextSlovnik("Spôsob evidencie", "")

            Case "PRIEZVISKOMENOZMENA"
                NewS = GlobalLib.PrelozTextSlovnik("Zaevidoval", "")

            Case "NAZOVPRERUS"
                NewS = GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")

            Case "SKRATKAPRERUS"
                NewS = GlobalLib.PrelozTextSlovnik("Skratka", "")

            Case "PRIEZVISKOMENO"
                NewS = GlobalLib.PrelozTextSlovnik("Titul, priezvisko, meno", "")

            Case "DEN"
                NewS = "Deň"
            Case Else
                NewS = OldS

        End Select

    End Function


    ''' <summary>
    ''' Opens the bulk-creation dialog prefilled with the chosen employee. Afterwards ZmenaUdajov is
    ''' set and the list is reloaded, whatever the dialog's result.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton3() Handles NetBrowseDet1.OnButton3

        ' !!!! dialogove hromadne vytvaranie zaznamov
        Dim frm As New frmVstupHrom
        frm.BezZatvoreniaFrm = True

        frm.OsCislo = eZam.tbText

        If frm.Init() Then
            frm.ShowDialog(Me)
        End If

        frm = Nothing

        '' Pri hromadnom prihlaseni zmenme priznak zmeny udajov aj pre tento formular
        ZmenaUdajov = True
        MyCisAndControlRefresh("")

    End Sub


    ''' <summary>
    ''' Creates the object late-bound through CisOp.CreateCisObj. It reports any exception and
    ''' returns False, so the caller only checks the result.
    ''' </summary>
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

#Region "opZaDen"

    ''' <summary>
    ''' Once Init has finished, any filter change makes the confirm button blink, because the grid
    ''' no longer matches the filters until confirmed.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub opZaDen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZaDen.CheckedChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

#End Region

#Region "eDatum"

    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

#End Region

#Region "eObdobieOd"

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

#End Region

#Region "eObdobieDo"

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If mInit Then Exit Sub

        cmdPotvrd.StartBlik()
    End Sub

#End Region

#Region "eLenPrer"

    Private Sub eLenPrer_OnTextBoxChanged()
        If mInit Then Exit Sub
        If Not cmdPotvrd.Enabled Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub

#End Region

#Region "Obdobie"

    ''' <summary>
    ''' Moves back one month from eObdobieOd and sets the range to that whole month, so any day in
    ''' March gives 1 February to the last day of February, 28 or 29. A cleared bound (MinValue) is
    ''' left alone.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        If IsDate(eObdobieOd.DateValue) Then
            Dim datum As Date
            datum = eObdobieOd.DateValue
            If datum > CDate(Nothing) Then
                datum = DateAdd(DateInterval.Month, -1, datum)
                eObdobieOd.DateValue = DateSerial(datum.Year, datum.Month, 1)
                eObdobieDo.DateValue = DateSerial(datum.Year, datum.Month, DateTime.DaysInMonth(datum.Year, datum.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the range to the whole current month, the same default Init uses in day mode.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        eObdobieOd.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
    End Sub

    ''' <summary>
    ''' Same as the previous-month button, one month forward: any day in November gives 1 December
    ''' to 31 December.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If IsDate(eObdobieOd.DateValue) Then
            Dim datum As Date
            datum = eObdobieOd.DateValue
            If datum > CDate(Nothing) Then
                datum = DateAdd(DateInterval.Month, 1, datum)
                eObdobieOd.DateValue = DateSerial(datum.Year, datum.Month, 1)
                eObdobieDo.DateValue = DateSerial(datum.Year, datum.Month, DateTime.DaysInMonth(datum.Year, datum.Month))
            End If
        End If
    End Sub

#End Region

    ' doplni stlpce Den a Sviatok po znovunacitani udajov
    Private Sub DoplnDenSviatok()
        Dim acRow As DataRow
        For Each acRow In mTableM.Rows
            acRow("Den") = GlobalLib.Den(acRow("VstupDat"), False)
        Next

        Dim sviatok As New SviatokOp
        sviatok.TableName = "dsSviatok"
        sviatok.Init(dbConn, False, "", "", False)
        sviatok.LoadData()
        sviatok.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieOd.DateValue) & "' AND DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(eObdobieDo.DateValue) & "'"
        Dim rowx As DataRow
        For Each rowx In sviatok.cisDataTable.Rows
            For Each acRow In mTableM.Select("VstupDat='" & CDate(rowx("DatumSv")) & "'")
                acRow("Sviatok") = "1"
            Next
        Next
    End Sub

    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint

        ' Adjusts the last column width on the grid's first paint.
        NetBrowseDet1.SetLastColWidth()
    End Sub

    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click
        ' Both bounds become MinValue, so SQLFrm adds no date condition in period mode.
        eObdobieDo.DateValue = CDate(Nothing)
        eObdobieOd.DateValue = CDate(Nothing)
    End Sub

    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        ' vyberovka pre org. struktury
        Dim stlpceOS As String
        ' Quotes in the typed code are doubled before it goes into the picker's filter.
        stlpceOS = "KodOrg = '" & Replace(text, "'", "''") & "'"

        Dim vybranaOrg As New OrgStrukt
        ' The picker is limited by WherePrePristupNaOrgUtvar to the units the user may access. It
        ' returns the chosen unit in vybranaOrg.
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, _
                          "CalriTro.OrgStruktOp", _
                          "WDSForm.frmOrgStrukt", _
                          "dsOrgStrukt", _
                          stlpceOS, _
                          "KodOrg", "NazovOrg", "", "", _
                          "KodOrg", text, "", True, False, False, _
                          vybranaOrg, GlobalLib.WherePrePristupNaOrgUtvar(), True, False, "", "")

        ' When a unit comes back, its code and name replace the typed text and description. An
        ' emptied text also clears the description.
        If Not vybranaOrg Is Nothing Then
            popis = vybranaOrg.NazovOrg
            text = vybranaOrg.KodOrg
        Else
            text = text
            If text = "" Then popis = ""
            popis = popis
        End If


    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        Dim s As String = "PreruseniaPristSystemu"
        ' Passes no column callbacks, so this export writes every column of mTableM under its
        ' original name.
        CGlobalFrm.ExportTableToXLS(Me, s, mTableM, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

    End Sub

    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        If mInit Then Exit Sub
        cmdPotvrd.StartBlik()
    End Sub


End Class
