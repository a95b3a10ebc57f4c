' Edits the attendance corrections of one employee for one day. The caller fills drDP and KodOdpr
' and then calls Init. Init loads the stored worked-time, supplement (night work and daily
' overtime) and per-interruption corrections, and puts each value into a time box. It also keeps a
' copy of each value in PomTime so the confirm handler can tell what changed. Init then builds one
' row of controls per interruption type in pnlPrer2 and loads the day's entry records into a grid.
' On confirm, each changed correction is deleted and, if not zero, inserted again. When chkNaDni
' is checked, every field is also written to each date chosen in the calendar.
Option Compare Text

Imports CalriTro
Imports CalriTro.CGlobalLibrary

Public Class frmKorekciePriplSpolDetail
    Inherits System.Windows.Forms.Form
    Private mTransNumber As Integer 'id transakcie v ramci databazy
    Private mSavePoint As String = "frmKorekciePriplSpolDetail" 'je pomenovanie pre dany savepoint v ramci transakcie
    Private mExistujeSavePoint As Boolean 'ci existuje savepoint pre transakciu
    ''' <summary>
    ''' Day row from the caller. Init reads Datum, OsCislo, KorDoba, DobaPreDen, NadcasDenny,
    ''' NocnyPrip, Fond and NocnaDoba from it. It also reads the column named by KodOdpr and one
    ''' column per interruption code, so all of these must exist.
    ''' </summary>
    Public drDP As DataRow 'dana odprac. doba
    ''' <summary>
    ''' Name of the drDP column that holds the original worked time shown beside the worked-time
    ''' correction.
    ''' </summary>
    Public KodOdpr As String
    ''' <summary>
    ''' Set to True only in the multi-day copy branch of the confirm handler, once for each copied
    ''' date.
    ''' </summary>
    Public ObnovDoch As Boolean = False 'priznak, ze sa ma obnovit dochadzka
    ''' <summary>
    ''' Filled from drDP Datum in Init, not from the clock. Every single-day delete and insert uses
    ''' it.
    ''' </summary>
    Private mDatum As Date 'dnesny datum
    ''' <summary>
    ''' True while Init runs. It is cleared only when Init reaches its end, so it stays True after
    ''' any early return.
    ''' </summary>
    Private mInit As Boolean
    ''' <summary>
    ''' Taken from the global library when the form is built. Init refuses to continue if it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' The correction operation objects are loaded in Init for this employee and date. The confirm
    ''' handler reuses them for delete and insert, so Init must have returned True first. mCisPripl
    ''' is created only when DB_KorPripl is on.
    ''' </summary>
    Private mCisOdpr As KorekciaOdprOp
    Private mCisPripl As KorekciaPriplOp
    Private mCisPrerus As KorekciaPrerOp
    ''' <summary>
    ''' Entry records for the day, bound to gridPrerusenia.
    ''' </summary>
    Private mCisVstupy As VstupOp
    ''' <summary>
    ''' Lets the first Paint move focus to the worked-time box once, so later repaints do not take
    ''' focus from the user.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True        'ci sa ma nastavit focus v metode paint
    Private mInd As Integer
    ''' <summary>
    ''' Layout cursor for the interruption rows. Init resets it to (0,10), and each PridajKorPrer
    ''' call moves Y down by 38. With 3 interruption types Y ends at 10+3*38=124, which becomes the
    ''' panel height.
    ''' </summary>
    Private m_Location As New Point(10, 20)
    ''' <summary>
    ''' Shared grey foreground brushes for grid cells of deleted and recalculated entries, chosen in
    ''' FormatujDeleteColor.
    ''' </summary>
    Private Shared ReadOnly mBrushSmazane As New SolidBrush(Color.FromArgb(200, 200, 200))
    Private Shared ReadOnly mBrushPrepocitane As New SolidBrush(Color.FromArgb(150, 150, 150))

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns False after showing a message if the connection is missing or closed, or if loading
    ''' throws. The caller should use the form only when it returns True.
    ''' </summary>
    Public Function Init() As Boolean
        mInit = True
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If
        If dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If
        ' The calendar is pinned to the month and year of the edited date.
        mDatum = drDP.Item("Datum")
        eDatum.DateValue = mDatum
        chbKalendar.AktualnyMesiac = mDatum.Month
        chbKalendar.AktualnyRok = mDatum.Year
        chbKalendar.ZakazZmenyObd = True
        lblDen.Text = Main.GlobalLib.Den(mDatum, True)
        ' Handles pending window messages so the form can paint before the slower database loading
        ' starts.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        ' The KorDoba checkbox and label appear only when the day row flags KorDoba as "1". The
        ' label text is later saved as KodDoba for each copied date.
        If drDP.Item("KorDoba") & "" = "1" Then
            chkKorDoba.Visible = True
            lblKorDoba.Visible = True
            lblKorDoba.Text = drDP.Item("DobaPreDen") & ""
        End If
        ' Loading runs only on an open connection; otherwise the else branch shows message 110 and
        ' returns False.
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                Dim zam As New Zamestnanec
                ' Interruption types with PrichodAN=0 and TypPrerus='2', in PoradCislo order. Each
                ' gets one panel row, in that order.
                Dim cisPrerus As New PrerusenieOp
                cisPrerus.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                cisPrerus.TableName = "dsPrerusenie"
                cisPrerus.WhereString = "PrichodAN=0 AND (TypPrerus='2')"
                cisPrerus.OrderString = "PoradCislo ASC"
                cisPrerus.LoadData()
                Dim cisPripl As New PrerusenieOp
                cisPripl.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                cisPripl.TableName = "dsPrerusenie"
                cisPripl.WhereString = "PrichodAN=0 AND TypPrerus='0'"
                cisPripl.LoadData()
                ' eZam.tbText becomes the personal number used by every save. DoplnPriezMenoKarta
                ' looks up the employee and clears the box if none is found.
                eZam.tbText = drDP.Item("OsCislo")
                DoplnPriezMenoKarta(eZam.tbText, zam)
                mCisOdpr = New KorekciaOdprOp
                ' Apostrophes in the personal number are doubled so the value stays inside the
                ' quoted literal; for example A'B becomes A''B.
                Dim select_cond As String = "OsCislo='" & Replace(drDP.Item("OsCislo") & "", "'", "''") & "' AND " & "DatKorekcia ='" & MakeSQLDateFormat(mDatum) & "'"
                mCisOdpr.Init(dbConn, False, select_cond, "", False)
                mCisOdpr.LoadData()
                ' DB_KorPripl controls whether supplement corrections exist at all. When it is
                ' off, mCisPripl stays Nothing and both supplement boxes are made read-only. The
                ' confirm handler checks the same setting before it touches mCisPripl.
                If Main.GlobalLib.Nastavenia.DB_KorPripl Then
                    mCisPripl = New KorekciaPriplOp
                    select_cond = "OsCislo='" & Replace(drDP.Item("OsCislo") & "", "'", "''") & "' AND " & "DatKorekciaPripl ='" & MakeSQLDateFormat(mDatum) & "'"
                    mCisPripl.Init(dbConn, False, select_cond, "", False)
                    mCisPripl.LoadData()
                End If
                mCisPrerus = New KorekciaPrerOp
                select_cond = "OsCislo='" & Replace(drDP.Item("OsCislo") & "", "'", "''") & "' AND " & "DatKorekciaPrer ='" & MakeSQLDateFormat(mDatum) & "'"
                mCisPrerus.Init(dbConn, False, select_cond, "", False)
                mCisPrerus.LoadData()
                'ak mam nejaku korekciu na odprac dobu
                If mCisOdpr.cisDataTable.Rows.Count > 0 Then
                    ' Only the first stored row is used. PomTime keeps the loaded value for change
                    ' detection, and KodInt1 keeps the row id, which is copied into the saved
                    ' record.
                    eKorOdpr.PomTime = mCisOdpr.cisDataTable.Rows(0).Item("OdprKorekcia")
                    eKorOdpr.TimeValue = mCisOdpr.cisDataTable.Rows(0).Item("OdprKorekcia")
                    eKorOdpr.KodInt1 = mCisOdpr.cisDataTable.Rows(0).Item("IDKorekcia")
                End If
                ' Shows the computed worked time for the day, formatted as hours and minutes, next
                ' to the correction box.
                eKorOdprP.Text = HMTime.FormatHHMM(drDP(KodOdpr) & "")
                If Main.GlobalLib.Nastavenia.DB_KorPripl Then
                    'doplnaj na korekciu Nadcas
                    Dim s_cond As String = "TypKorekciaPripl='NA'"
                    Dim row_new = mCisPripl.cisDataTable.Select(s_cond)
                    If row_new.Length > 0 Then
                        eKorNadc.PomTime = row_new(0).Item("KorekciaPripl")
                        eKorNadc.TimeValue = row_new(0).Item("KorekciaPripl")
                        eKorNadc.KodInt1 = row_new(0).Item("IDKorekciaPripl")
                    End If
                    eKorNadcP.Text = HMTime.FormatHHMM(drDP("NadcasDenny") & "")
                    ' With the PAM licence flag "1", the PAM codes configured for overtime and
                    ' night supplement are shown beside the boxes.
                    If Main.GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorNadcM.Text = Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel
                        eKorNadcM.Visible = True
                    End If
                    s_cond = "TypKorekciaPripl='NO'"
                    row_new = mCisPripl.cisDataTable.Select(s_cond)
                    If row_new.Length > 0 Then
                        eKorNoc.PomTime = row_new(0).Item("KorekciaPripl")
                        eKorNoc.TimeValue = row_new(0).Item("KorekciaPripl")
                        eKorNoc.KodInt1 = row_new(0).Item("IDKorekciaPripl")
                    End If


                    eKorNocP.Text = HMTime.FormatHHMM(drDP("NocnyPrip") & "")
                    If Main.GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorNocM.Text = Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNoPripl
                        eKorNocM.Visible = True
                    End If
                Else
                    eKorNoc.EnableEdit = False
                    eKorNadc.EnableEdit = False
                End If
                m_Location.X = 0
                m_Location.Y = 10
                'potiahnem z korekcie prerusenia
                For Each row As DataRow In cisPrerus.cisDataTable.Rows
                    Dim kod As String = row.Item("KodPrerus")
                    Dim row_prer = mCisPrerus.cisDataTable.Select("KodPrerus ='" & kod & "'")
                    ' CDate("00:00:00") means zero duration throughout the form. A correction
                    ' equal to it is deleted on save but never inserted again.
                    Dim hodKorekcie As Date = CDate("00:00:00")
                    If row_prer.Length > 0 Then
                        hodKorekcie = row_prer(0).Item("TrvaniePrer")
                    End If
                    'povodnaHodnota ešte potiahnem aj z denných hodnôt
                    Dim povHod As String = HMTime.FormatHHMM(drDP(kod) & "")
                    PridajKorPrer(kod, row.Item("NazovPrerus"), row.Item("KodPam") & "", hodKorekcie, povHod)
                Next
                pnlPrer2.Height = m_Location.Y
                cisPrerus = Nothing
                ' When the day has a positive Fond, it becomes FillTime for time boxes.
                ' Me.Controls reaches only controls placed directly on the form, so the
                ' interruption boxes in pnlPrer2 get FillTime in PridajKorPrer instead.
                If HMTime.StringToSek(drDP("Fond") & "") > 0 Then
                    Dim fond As Date = HMTime.StringToTime2(drDP("Fond"))
                    For Each ctrl As Windows.Forms.Control In Me.Controls
                        If TypeOf (ctrl) Is ControlLib.netTimeBox Then
                            CType(ctrl, ControlLib.netTimeBox).FillTime = fond
                        End If
                    Next
                End If
            Catch cxc As CDSException
                ' Both catch branches report the error, restore the cursor and return False,
                ' leaving the grid unloaded.
                CGlobalFrm.MessageException(cxc)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If
        Dim datum As Date = drDP.Item("Datum")
        Dim posl_text As String
        Dim color_sobota_nedela As Color = Color.DarkGray
        ' Shows the interruption tab with the entry grid first.
        TabControl1.SelectedTab = TabPrerus
        Dim col_style As Collection
        NastavGridPrerus(col_style)
        Dim where_string As String

        ' For a day flagged NocnaDoba "1", entries dated on the next day are also fetched. For
        ' example, the 14th shows entries of the 14th and 15th.
        If drDP.Item("NocnaDoba") & "" = "1" Then
            where_string = "(d.VstupDat = '" & MakeSQLDateFormat(drDP.Item("Datum")) & "' or  d.VstupDat = '" & MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, drDP.Item("Datum"))) & "')"
        Else
            where_string = "d.VstupDat = '" & MakeSQLDateFormat(drDP.Item("Datum") & "") & "'"
        End If
        where_string &= " AND d.OsCislo='" & Replace(drDP.Item("OsCislo") & "", "'", "''") & "'"
        mCisVstupy = New VstupOp(True)
        mCisVstupy.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        ' The full query is the operation's own SELECT text plus this condition. Sorting by date,
        ' time and IDVstup keeps entries in time order, with a stable order for equal times.
        posl_text = mCisVstupy.SQLOp & " WHERE " & where_string
        posl_text &= " ORDER BY  d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
        mCisVstupy.LoadData(posl_text)
        gridPrerusenia.Init(ControlLib.eBrowseDetailMod.modZobraz, mCisVstupy.cisDataTable, col_style)
        mInit = False
        Init = True

    End Function
    ''' <summary>
    ''' Builds the grid column styles into a new collection. ByRef lets the caller's empty variable
    ''' receive it. Prerusenie and SkratkaPrerus get width 0, so they are in the style but take no
    ''' visible space. Every column except the date column uses FormatujDeleteColor.
    ''' </summary>
    Private Sub NastavGridPrerus(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim col As New ControlLib.CDataGridAColumn
        col.MappingName = "IDVstup"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č.", "")
        col.DataColorFormatter = AddressOf FormatujDeleteColor
        col.Width = 60
        col.NullText = ""
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "VstupDat"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        col.Width = 70
        col.Format = "dd.MM.yyyy"
        col.NullText = ""
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "VstupCas"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
        col.DataColorFormatter = AddressOf FormatujDeleteColor
        col.Width = 55
        col.NullText = ""
        col.Format = "HH:mm"
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "Prerusenie"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        col.DataColorFormatter = AddressOf FormatujDeleteColor
        col.Width = 0
        col.NullText = ""
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "SkratkaPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka", "")
        col.DataColorFormatter = AddressOf FormatujDeleteColor
        col.Width = 0
        col.NullText = ""
        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NazovPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
        col.DataColorFormatter = AddressOf FormatujDeleteColor
        col.Width = 250
        col.NullText = ""
        colstyles.Add(col)
    End Sub
    ''' <summary>
    ''' Cell formatter that picks the background brush for date columns. Weekend only uses gBrushSN;
    ''' weekend and holiday uses gBrushSNSvi sized to the cell bounds; weekday holiday uses
    ''' gBrushSvi. In any other case brushB is left as passed in.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, _
                                          ByRef brushB As Brush, _
                                          ByVal MappingName As String, _
                                          ByVal bounds As Rectangle) As String
        If MappingName = "VstupDat" Or MappingName = "Den" Then
            Dim datum As Date = CelyObjekt.ITEM("VstupDat")
            Dim sviatok As String = CelyObjekt.ITEM("Sviatok") & ""
            Dim sobota_nedela As Boolean
            Dim je_sviatok As Boolean
            sobota_nedela = False
            je_sviatok = False
            If datum.DayOfWeek = DayOfWeek.Saturday Or datum.DayOfWeek = DayOfWeek.Sunday Then
                sobota_nedela = True
            End If
            If sviatok = "1" Then
                je_sviatok = True
            End If
            If sobota_nedela And Not je_sviatok Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf sobota_nedela And je_sviatok Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not sobota_nedela And je_sviatok Then
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If
    End Function
    ''' <summary>
    ''' Cell formatter called with the whole row. It greys the text by the row's KodSposobSnim: "D"
    ''' gives the lighter brush and "P" the darker one, and any other code keeps the default.
    ''' </summary>
    Private Function FormatujDeleteColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, _
                                        ByRef brushB As Brush, _
                                        ByVal MappingName As String, _
                                        ByVal bounds As Rectangle) As String
        Dim sposob_snim As String = CelyObjekt.ITEM("KodSposobSnim")
        ' Option Compare Text makes these comparisons case-insensitive, so lower-case codes match
        ' as well.
        If sposob_snim = "D" Then 'smazane
            BrushF = mBrushSmazane
        ElseIf sposob_snim = "P" Then 'prepocitane
            BrushF = mBrushPrepocitane
        End If
    End Function
    Private Sub frmKorekciePriplSpolDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            eKorOdpr.Focus()
            mPaintPrvyKrat = False
        End If
    End Sub
    ''' <summary>
    ''' F1 opens the help topic for this form.
    ''' </summary>
    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmKorekciePriplSpolDetail.htm")
    End Sub

    ''' <summary>
    ''' Returns True, so the confirm handler always goes past this check.
    ''' </summary>
    Private Function Kontrola() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Saves the corrections. If any save throws, the form stays open with the error shown. On
    ''' success it either closes with OK or, when chkPonechatOkno is checked, stays open and clears
    ''' the chosen dates.
    ''' </summary>
    Private Sub cmdPotvrd_OnPotvrdClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If Kontrola() Then
            Cursor.Current = Cursors.WaitCursor
            Dim bChyba As Boolean
            Dim IDkor As Integer
            Try
                Dim str_error As String = ""
                ' Asks the global library whether attendance for this date may still be changed.
                ' If not, shows the returned error text and saves nothing.
                If Not Main.GlobalLib.KontrolaOpravyDochadzky(mDatum, Nothing, str_error) Then
                    CMsgText.MessageWDS(str_error, "", "", "")
                    Exit Sub
                End If
                'odpracovana doba korekcia
                If Not RovnakeCasy(eKorOdpr.PomTime, eKorOdpr.TimeValue) Then
                    Dim korOdpr As New KorekciaOdpr
                    korOdpr.IDKorekcia = eKorOdpr.KodInt1
                    korOdpr.OsCislo = eZam.tbText
                    korOdpr.DatKorekcia = mDatum
                    korOdpr.OdprKorekcia = eKorOdpr.TimeValue
                    korOdpr.ZmenaKorekcia = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    'vymazem vsetky zaznami pre tuto operaciu
                    mCisOdpr.DeleteRecordPodlaOsCisla(korOdpr.OsCislo, mDatum)
                    If korOdpr.OdprKorekcia <> CDate("00:00:00") Then
                        mCisOdpr.InsertRecord(korOdpr, IDkor)
                    End If
                End If

                '------------------------------
                'korekcia dochadzky
                If Main.GlobalLib.Nastavenia.DB_KorPripl Then
                    'nocna praca
                    If Not RovnakeCasy(eKorNoc.PomTime, eKorNoc.TimeValue) Then
                        Dim korPripl As New KorekciaPripl
                        korPripl.OsCislo = eZam.tbText
                        korPripl.DatKorekciaPripl = mDatum
                        korPripl.KorekciaPripl = eKorNoc.TimeValue
                        korPripl.TypKorekciaPripl = "NO"
                        korPripl.ZmenaKorekciaPripl = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        'vymazem vsetky zaznami pre tuto operaciu
                        mCisPripl.DeleteRecordPodlaOsCisla(korPripl.OsCislo, mDatum, "NO")
                        If korPripl.KorekciaPripl <> CDate("00:00:00") Then
                            mCisPripl.InsertRecord(korPripl, IDkor)
                        End If
                        korPripl = Nothing
                    End If
                    'Nadcas denny
                    If Not RovnakeCasy(eKorNadc.PomTime, eKorNadc.TimeValue) Then
                        Dim korPripl As New KorekciaPripl
                        korPripl.OsCislo = eZam.tbText
                        korPripl.DatKorekciaPripl = mDatum
                        korPripl.KorekciaPripl = eKorNadc.TimeValue
                        korPripl.TypKorekciaPripl = "NA"
                        korPripl.ZmenaKorekciaPripl = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        'vymazem vsetky zaznami pre tuto operaciu
                        mCisPripl.DeleteRecordPodlaOsCisla(korPripl.OsCislo, mDatum, "NA")
                        If korPripl.KorekciaPripl <> CDate("00:00:00") Then
                            mCisPripl.InsertRecord(korPripl, IDkor)
                        End If
                        korPripl = Nothing
                    End If

                End If
                ' Walks the interruption panel. Only time boxes named with eXK are corrections,
                ' and their KodString1 carries the interruption code. The PAM labels also contain
                ' eXK but are skipped because they are Labels.
                For Each ctrl As Windows.Forms.Control In pnlPrer2.Controls
                    If TypeOf (ctrl) Is ControlLib.netTimeBox Then
                        Dim txt As ControlLib.netTimeBox = ctrl
                        If InStr(txt.Name, "eXK", CompareMethod.Text) > 0 Then
                            If Not RovnakeCasy(txt.PomTime, txt.TimeValue) Then
                                Dim korPrer As New KorekciaPrer
                                korPrer.OsCislo = eZam.tbText
                                korPrer.KodPrerus = txt.KodString1
                                korPrer.DatKorekciaPrer = mDatum
                                korPrer.TrvaniePrer = txt.TimeValue
                                korPrer.ZmenaKorekciaPrer = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                'vymazem vsetky zaznami pre tuto operaciu
                                mCisPrerus.DeleteRecordPodlaOsCisla(korPrer.OsCislo, mDatum, txt.KodString1)
                                If korPrer.TrvaniePrer <> CDate("00:00:00") Then
                                    mCisPrerus.InsertRecord(korPrer, IDkor)
                                End If
                                korPrer = Nothing
                            End If
                        End If
                    End If
                Next
                'na dni su zaznačené tak to prekopirovať do vsetkych oznacených dni
                If chkNaDni.Checked Then
                    If chbKalendar.Datumy.Count > 0 Then
                        ' Handles the KorekciaDoba records, which are written only when chkKorDoba
                        ' is checked and the label has text.
                        Dim korekciaOp As New KorekciaDobaOp
                        korekciaOp.Init(Me.dbConn, False, "", "", False)
                        For Each datk As Date In chbKalendar.Datumy
                            Dim korOdpr As New KorekciaOdpr
                            korOdpr.IDKorekcia = eKorOdpr.KodInt1
                            korOdpr.OsCislo = eZam.tbText
                            korOdpr.DatKorekcia = datk
                            korOdpr.OdprKorekcia = eKorOdpr.TimeValue
                            korOdpr.ZmenaKorekcia = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            'vymazem vsetky zaznami pre tuto operaciu
                            mCisOdpr.DeleteRecordPodlaOsCisla(korOdpr.OsCislo, datk)
                            If korOdpr.OdprKorekcia <> CDate("00:00:00") Then
                                mCisOdpr.InsertRecord(korOdpr, IDkor)
                            End If
                            If Main.GlobalLib.Nastavenia.DB_KorPripl Then
                                'nocna praca
                                Dim korPripl As New KorekciaPripl
                                korPripl.OsCislo = eZam.tbText
                                korPripl.DatKorekciaPripl = datk
                                korPripl.KorekciaPripl = eKorNoc.TimeValue
                                korPripl.TypKorekciaPripl = "NO"
                                korPripl.ZmenaKorekciaPripl = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                'vymazem vsetky zaznami pre tuto operaciu
                                mCisPripl.DeleteRecordPodlaOsCisla(korPripl.OsCislo, datk, "NO")
                                If korPripl.KorekciaPripl <> CDate("00:00:00") Then
                                    mCisPripl.InsertRecord(korPripl, IDkor)
                                End If
                                korPripl = Nothing

                                'nadcas denny
                                korPripl = New KorekciaPripl
                                korPripl.OsCislo = eZam.tbText
                                korPripl.DatKorekciaPripl = datk
                                korPripl.KorekciaPripl = eKorNadc.TimeValue
                                korPripl.TypKorekciaPripl = "NA"
                                korPripl.ZmenaKorekciaPripl = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                'vymazem vsetky zaznami pre tuto operaciu
                                mCisPripl.DeleteRecordPodlaOsCisla(korPripl.OsCislo, datk, "NA")
                                If korPripl.KorekciaPripl <> CDate("00:00:00") Then
                                    mCisPripl.InsertRecord(korPripl, IDkor)
                                End If
                                korPripl = Nothing
                            End If
                            For Each ctrl As Windows.Forms.Control In pnlPrer2.Controls
                                If TypeOf (ctrl) Is ControlLib.netTimeBox Then
                                    Dim txt As ControlLib.netTimeBox = ctrl
                                    If InStr(txt.Name, "eXK", CompareMethod.Text) > 0 Then
                                        Dim korPrer As New KorekciaPrer
                                        korPrer.OsCislo = eZam.tbText
                                        korPrer.KodPrerus = txt.KodString1
                                        korPrer.DatKorekciaPrer = datk
                                        korPrer.TrvaniePrer = txt.TimeValue
                                        korPrer.ZmenaKorekciaPrer = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                        'vymazem vsetky zaznami pre tuto operaciu
                                        mCisPrerus.DeleteRecordPodlaOsCisla(korPrer.OsCislo, datk, txt.KodString1)
                                        If korPrer.TrvaniePrer <> CDate("00:00:00") Then
                                            mCisPrerus.InsertRecord(korPrer, IDkor)
                                        End If
                                        korPrer = Nothing
                                    End If
                                End If
                            Next
                            If chkKorDoba.Checked And lblKorDoba.Text <> "" Then
                                Dim korDoba As New KorekciaDoba
                                korDoba.DatKorekciaDoba = datk
                                korDoba.OsCislo = eZam.tbText
                                korDoba.KodDoba = lblKorDoba.Text
                                korDoba.ZmenaKorekciaDoba = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                ' Replaces the single day's KorekciaDoba record: the interval from
                                ' datk to datk is deleted, then the new one is inserted.
                                korekciaOp.DeleteInterval(eZam.tbText, datk, datk)
                                korekciaOp.InsertRecord(korDoba, IDkor)
                            End If
                            ObnovDoch = True
                        Next
                        korekciaOp = Nothing
                    End If
                End If
            Catch cxc As CDSException
                ' The error text gets the value of IDkor, which starts at 0 and is passed to each
                ' InsertRecord call above.
                cxc.InfoText = "IDKor: " & IDkor
                CGlobalFrm.MessageException(cxc)
                bChyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmKorekciePriplSpolDetail_OnPotvrdClick") With {.InfoText = "IDKor: " & IDkor})
                bChyba = True
            End Try
            ' On error the form stays open with its values, so the user can retry.
            If bChyba Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            Cursor.Current = Cursors.Default
            '-------------
            If Not chkPonechatOkno.Checked Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MsgBox(("Údaje boli uložené."), MsgBoxStyle.Information)
                chbKalendar.Datumy.Clear()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Treats two times as equal when TimeToSek gives the same seconds; for example 07:30 and 07:30
    ''' both give 27000. When both give 0, they still differ if only one of them equals
    ''' CDate("00:00:00"). A zero-second value carrying another date part is thus not taken as an
    ''' empty field.
    ''' </summary>
    Private Function RovnakeCasy(ByVal t1 As Date, ByVal t2 As Date) As Boolean
        If HMTime.TimeToSek(t1, False) = 0 And HMTime.TimeToSek(t2, False) = 0 Then
            If (t1 = CDate("00:00:00") And t2 <> CDate("00:00:00")) Or (t1 <> CDate("00:00:00") And t2 = CDate("00:00:00")) Then
                Return False
            Else
                Return True
            End If
        Else
            If HMTime.TimeToSek(t1, False) = HMTime.TimeToSek(t2, False) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Does nothing for an empty personal number. Otherwise it looks the employee up through the
    ''' selection routine, filtered by the quoted personal number, and zam receives the result. It
    ''' then fills or clears the name, number, KodOrg and card number shown in eZam.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String, Optional ByRef zam As Zamestnanec = Nothing)
        If OsCislo <> "" Then
            Dim where As String
            where = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
            zam = New Zamestnanec
            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", where, _
                            "", "", "", "", "", "", "", False, True, False, zam, "", False, True, "", "")

            If Not zam Is Nothing Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(zam)
                eZam.tbText = zam.OsCislo
                eZam.KodString1 = zam.KodOrg
                eZam.KodString2 = zam.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim txt As Control
        txt = New ControlLib.netDateBox
        txt.Name = "e" & mInd
        txt.Location = New Point(m_Location.X + 250, m_Location.Y)
        txt.Size = New Size(200, 20)
    End Sub

    ''' <summary>
    ''' Adds one row to pnlPrer2 at the current layout cursor. With X 0, the name label takes x 0 to
    ''' 175, the PAM code slot starts at 185, and the time box starts at 223. The slot's 38 pixels
    ''' are skipped even without the PAM licence, so the columns line up either way.
    ''' </summary>
    Private Sub PridajKorPrer(ByVal Kod As String, ByVal Nazov As String, ByVal KodPam As String, ByVal HodnotaKorekcie As Date, ByVal PovodnaHodnota As String)
        Dim datn As Date = Nothing
        If PovodnaHodnota <> "" Then
            If HMTime.StringToSek(PovodnaHodnota) > 0 Then
                datn = HMTime.StringToTime(PovodnaHodnota)
            End If
        End If

        Dim x As Integer
        x = m_Location.X
        Dim lbl As New Label
        lbl.Text = Nazov
        lbl.Size = New Size(175, 28)
        lbl.BorderStyle = BorderStyle.None
        lbl.TextAlign = ContentAlignment.MiddleLeft
        lbl.Location = New Point(x, m_Location.Y - 4)
        ToolTip1.SetToolTip(lbl, "Kód PAM: " & KodPam)
        pnlPrer2.Controls.Add(lbl)
        x += lbl.Width + 10
        If Main.GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
            Dim txtpam As New Label
            txtpam.Name = "eXKpam" & Nazov
            txtpam.Size = New Size(36, 20)
            txtpam.BorderStyle = BorderStyle.None
            txtpam.BackColor = Color.WhiteSmoke
            txtpam.TextAlign = ContentAlignment.MiddleCenter
            txtpam.Text = KodPam
            txtpam.Location = New Point(x, m_Location.Y)
            pnlPrer2.Controls.Add(txtpam)
        End If
        x += 36 + 2

        Dim txt As ControlLib.netTimeBox
        txt = New ControlLib.netTimeBox
        ' The confirm handler finds these boxes by the eXK name prefix and reads the interruption
        ' code from KodString1.
        txt.Name = "eXK" & Kod
        txt.Enable2400 = True
        txt.KodString1 = Kod
        ' TimeValue and PomTime start equal, so an untouched box is not saved.
        txt.TimeValue = HodnotaKorekcie
        txt.PomTime = HodnotaKorekcie
        If HMTime.StringToSek(drDP("Fond") & "") > 0 Then
            txt.FillTime = HMTime.StringToTime2(drDP("Fond"))
        End If

        txt.Visible = True
        txt.ButtonDeleteVisible = True
        txt.ButtonFullVisible = True
        txt.EnableEdit = True
        txt.Location = New Point(x, m_Location.Y)
        ToolTip1.SetToolTip(txt.TextBox, "Kód PAM: " & KodPam)
        pnlPrer2.Controls.Add(txt)
        x += txt.Width + 2


        Dim txtPov As New Label
        txtPov.Text = PovodnaHodnota
        ' Shows the original value from the day row. The pXK prefix keeps this label from matching
        ' the eXK search.
        txtPov.Name = "pXK" & Kod
        txtPov.Size = New Size(40, 20)
        txtPov.BorderStyle = BorderStyle.Fixed3D
        txtPov.TextAlign = ContentAlignment.MiddleCenter
        txtPov.Location = New Point(x, m_Location.Y)
        pnlPrer2.Controls.Add(txtPov)

        ' The next row goes 38 pixels lower, from the label height of 28 plus a gap of 10.
        m_Location.Y += lbl.Height + 10
        lbl = Nothing
        txt = Nothing
    End Sub

    Private Sub frmKorekciePriplSpolDetail_OnZrusClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Copying to several days is possible only while chkNaDni is checked. Unchecking hides
    ''' chkPonechatOkno and disables the calendar group, but it does not clear the chosen dates.
    ''' </summary>
    Private Sub chkNaDni_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNaDni.CheckedChanged
        If chkNaDni.Checked Then
            chkPonechatOkno.Visible = True
            GroupBox1.Enabled = True
        Else
            chkPonechatOkno.Visible = False
            GroupBox1.Enabled = False
        End If
    End Sub
End Class
