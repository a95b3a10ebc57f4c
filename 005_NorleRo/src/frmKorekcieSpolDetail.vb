' Lets one employee's attendance for a single day be corrected: the caller supplies the day row
' drDP and the column name KodOdpr, then calls Init before showing the form. Init checks the
' connection, then loads the stored corrections for that employee and date in three groups: worked
' time, supplements keyed by a two-letter type code, and interruptions keyed by interruption code.
' Each correction box gets the stored value in both TimeValue and PomTime, and the original figure
' from drDP is shown beside it. Interruption rows are built at run time in pnlPrer2, and the day's
' entries fill a read-only grid. On confirm, only boxes whose TimeValue differs from PomTime are
' written, by deleting the stored correction and inserting a new one when the value is not zero.
' Option Compare Text makes every string `=` and `<>` in this file case-insensitive.
Option Compare Text

Imports ControlLib
Imports CalriTro

''' <summary>
''' State is shared between Init and the confirm handler: the loaded correction tables, mDatum and
''' mKorNahrSv are read again when saving, so confirm assumes Init has returned True.
''' </summary>
Public Class frmKorekcieSpolDetail

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmKorekcieSpolDetail"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Day row supplied by the caller before Init. Init reads its Datum, OsCislo, Fond, Sviatok,
    ''' NocnaDoba and the supplement source columns, plus one column per interruption code and the
    ''' column named by KodOdpr.
    ''' </summary>
    Public drDP As DataRow
    ''' <summary>
    ''' Name of the drDP column whose value is shown as the original figure beside the worked-time
    ''' correction box eKorOdpr.
    ''' </summary>
    Public KodOdpr As String
    ''' <summary>
    ''' Copied from drDP "Datum" in Init and used as the correction date in every load filter and in
    ''' every record the confirm handler deletes or inserts.
    ''' </summary>
    Private mDatum As Date
    ''' <summary>
    ''' Set to True when Init starts and reset only when Init completes successfully, so it stays
    ''' True after any early return False.
    ''' </summary>
    Private mInit As Boolean
    ''' <summary>
    ''' Set by Init to True only when drDP "Sviatok" is "2" or "3". The confirm handler writes the
    ''' "NS" supplement correction only while this is True, so the box cannot be saved on other days
    ''' even if edited.
    ''' </summary>
    Private mKorNahrSv As Boolean
    ''' <summary>
    ''' Taken from GlobalLib when the form is constructed. Init refuses to continue when it is
    ''' Nothing or not open.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Worked-time corrections for this employee and day. Filled in Init, then reused by the
    ''' confirm handler for delete and insert.
    ''' </summary>
    Private mCisOdpr As KorekciaOdprOp
    ''' <summary>
    ''' Supplement corrections for this employee and day. Created only when DB_KorPripl is on, and
    ''' every use in the confirm handler sits under the same flag, so it is never touched while
    ''' Nothing.
    ''' </summary>
    Private mCisPripl As KorekciaPriplOp
    ''' <summary>
    ''' Interruption corrections for this employee and day. Init looks up each interruption code in
    ''' its table, and the confirm handler deletes and inserts through it per code.
    ''' </summary>
    Private mCisPrerus As KorekciaPrerOp
    ''' <summary>
    ''' Entry records shown in gridPrerusenia. Loaded in Init with an explicit SQL string rather
    ''' than a where list.
    ''' </summary>
    Private mCisVstupy As VstupOp

    ''' <summary>
    ''' Makes the first Paint move focus to eKorOdpr exactly once.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    Private mInd As Integer
    ''' <summary>
    ''' Layout cursor for the interruption rows. Init resets it to (0,0), each PridajKorPrer call
    ''' advances Y by one row height, and the final Y becomes the panel height.
    ''' </summary>
    Private m_Location As New Point(10, 10)
    ''' <summary>
    ''' Shared by all instances, so they are created once and never disposed per form. The lighter
    ''' grey is used for rows whose KodSposobSnim is "D".
    ''' </summary>
    Private Shared ReadOnly mBrushZmazane As New SolidBrush(Color.FromArgb(200, 200, 200))
    ''' <summary>
    ''' Darker grey, used for rows whose KodSposobSnim is "P".
    ''' </summary>
    Private Shared ReadOnly mBrushPrebrane As New SolidBrush(Color.FromArgb(150, 150, 150))

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns False after showing a message if the connection is missing or not open, or if any
    ''' load fails. Returns True only when every step, including the grid load, has finished. drDP
    ''' and KodOdpr must be set first.
    ''' </summary>
    Public Function Init() As Boolean
        mInit = True
        [Global].JazykovaVerzia(Me)
        ' A missing connection and a closed connection give the same message "110". Both return
        ' before drDP is read.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        Else
            If dbConn.GetStateConn = ConnectionState.Closed Then
                CMsgText.MessageWDS("110", "", "", "")
                Return False
            End If
        End If

        ' The date drives the date box, the weekday label and every correction filter below.
        mDatum = drDP.Item("Datum")
        eDatum.DateValue = mDatum
        lblDen.Text = GlobalLib.Den(mDatum, True)
        ' Lets pending paint messages run so the form is drawn before the wait cursor is shown and
        ' the loads start.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        ' The earlier test only rejects Closed. Any other state that is not Open (for example
        ' Connecting or Broken) reaches the Else branch further down and fails there with the same
        ' message.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try

                ' Passed ByRef to DoplnPriezMenoKarta, which replaces it with the looked-up
                ' employee, and that may be Nothing. The Zaradenie check further down guards
                ' against Nothing.
                Dim z As Zamestnanec = New Zamestnanec


                ' Interruption types with PrichodAN=0 and TypPrerus '1' or '2', ordered by
                ' PoradCislo. Each row becomes one editable line in pnlPrer2, in this order.
                Dim mTypPrerus As PrerusenieOp = New PrerusenieOp
                mTypPrerus.Init(GlobalLib.DBConnection, False, "", "", False)
                mTypPrerus.TableName = "dsPrerusenie"
                mTypPrerus.WhereString = "PrichodAN=0 AND (TypPrerus='1' OR TypPrerus='2')"
                mTypPrerus.OrderString = "PoradCislo ASC"
                mTypPrerus.LoadData()

                'prerusenia typ 0
                Dim mTypPrerus0 As PrerusenieOp = New PrerusenieOp
                mTypPrerus0.Init(GlobalLib.DBConnection, False, "", "", False)
                mTypPrerus0.TableName = "dsPrerusenie"
                mTypPrerus0.WhereString = "PrichodAN=0 AND TypPrerus='0'"
                mTypPrerus0.LoadData()

                ' Puts the employee number in eZam before the lookup. DoplnPriezMenoKarta then
                ' fills the caption and codes from the employee record.
                eZam.tbText = drDP.Item("OsCislo")
                DoplnPriezMenoKarta(eZam.tbText, z)

                'Priprava vlastneho kodu odpracovaneho casu
                mCisOdpr = New KorekciaOdprOp
                Dim where_list As String
                Dim vyhovuju_list As DataRow()

                'odpracovana doba
                where_list = "OsCislo='" & Replace(drDP.Item("OsCislo") & "", "'", "''") & "' AND " & _
                             "DatKorekcia ='" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & "'"
                mCisOdpr.Init(dbConn, False, where_list, "", False)
                mCisOdpr.LoadData()
                ' Supplement corrections are loaded only when DB_KorPripl is on. Otherwise
                ' mCisPripl stays Nothing and the Else branch below makes every supplement box
                ' read-only.
                If GlobalLib.Nastavenia.DB_KorPripl Then
                    mCisPripl = New KorekciaPriplOp
                    where_list = "OsCislo='" & Replace(drDP.Item("OsCislo") & "", "'", "''") & "' AND " & _
                                 "DatKorekciaPripl ='" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & "'"
                    mCisPripl.Init(dbConn, False, where_list, "", False)
                    mCisPripl.LoadData()
                End If
                mCisPrerus = New KorekciaPrerOp
                where_list = "OsCislo='" & Replace(drDP.Item("OsCislo") & "", "'", "''") & "' AND " & _
                                          "DatKorekciaPrer ='" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & "'"
                mCisPrerus.Init(dbConn, False, where_list, "", False)
                mCisPrerus.LoadData()

                ' Only the first stored row is used. Setting PomTime and TimeValue to the same
                ' value makes RovnakeCasy report "unchanged" on confirm until the user edits the
                ' box. KodInt1 keeps the stored ID. With no row the box keeps its designer value.
                If mCisOdpr.cisDataTable.Rows.Count > 0 Then
                    eKorOdpr.PomTime = mCisOdpr.cisDataTable.Rows(0).Item("OdprKorekcia")
                    eKorOdpr.TimeValue = mCisOdpr.cisDataTable.Rows(0).Item("OdprKorekcia")
                    eKorOdpr.KodInt1 = mCisOdpr.cisDataTable.Rows(0).Item("IDKorekcia")
                End If
                ' The original figure comes from the drDP column named by KodOdpr. A DBNull value
                ' becomes "" before formatting.
                eKorOdprP.Text = HMTime.FormatHHMM(drDP.Item(KodOdpr) & "")
                ' The worked-time row label is set in two steps. First it takes the single type-0
                ' KodPAM, if there is exactly one. Then it is replaced by the third "|" field of
                ' the employee's Zaradenie when that field is not blank, so "a|b| X " gives "X"
                ' and "a|b" leaves the first value.
                If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then

                    If mTypPrerus0.cisDataTable.Rows.Count = 1 Then
                        eKorOdprM.Text = mTypPrerus0.cisDataTable.Rows(0).Item("KodPAM") & ""
                        eKorOdprM.Visible = True
                    End If
                    If Not z Is Nothing Then
                        If z.Zaradenie <> "" Then
                            Dim field() As String = Split(z.Zaradenie, "|")
                            If field.Length >= 3 Then
                                If Trim(field(2)) <> "" Then
                                    eKorOdprM.Text = Trim(field(2))
                                    eKorOdprM.Visible = True
                                End If
                            End If
                        End If
                    End If
                End If
                If GlobalLib.Nastavenia.DB_KorPripl Then

                    ' Every supplement row follows the same steps. DataTable.Select picks the
                    ' in-memory rows of one type code, and only the first match fills the box. The
                    ' "P" label shows the original drDP column, and the "M" label shows the
                    ' configured PAM text, visible only under the PAM licence.
                    where_list = "TypKorekciaPripl='NA'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorNadc.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorNadc.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorNadc.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorNadcP.Text = HMTime.FormatHHMM(drDP.Item("NadcasDenny") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorNadcM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel
                        eKorNadcM.Visible = True
                    End If

                    where_list = "TypKorekciaPripl='PP'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorPopol.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorPopol.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorPopol.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorPopolP.Text = HMTime.FormatHHMM(drDP.Item("PopolPrip") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorPopolM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMPpPripl
                        eKorPopolM.Visible = True
                    End If

                    where_list = "TypKorekciaPripl='NO'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorNoc.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorNoc.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorNoc.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorNocP.Text = HMTime.FormatHHMM(drDP.Item("NocnyPrip") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorNocM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMNoPripl
                        eKorNocM.Visible = True
                    End If

                    'Odpracovane
                    where_list = "TypKorekciaPripl='OP'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorOPp.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorOPp.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorOPp.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorOPpP.Text = HMTime.FormatHHMM(drDP.Item("OdpracIPp") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorOPpM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracPp
                        eKorOPpM.Visible = True
                    End If

                    where_list = "TypKorekciaPripl='OS'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorOSv.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorOSv.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorOSv.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorOSvP.Text = HMTime.FormatHHMM(drDP.Item("OdpracISv") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorOSvM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSv
                        eKorOSvM.Visible = True
                    End If

                    where_list = "TypKorekciaPripl='OX'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorOSvPp.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorOSvPp.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorOSvPp.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorOSvPpP.Text = HMTime.FormatHHMM(drDP.Item("OdpracISvPp") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorOSvPpM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSvPp
                        eKorOSvPpM.Visible = True
                    End If


                    where_list = "TypKorekciaPripl='ZP'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorMZPp.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorMZPp.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorMZPp.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorMZPpP.Text = HMTime.FormatHHMM(drDP.Item("MzZvPp") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorMZPpM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzPp
                        eKorMZPpM.Visible = True
                    End If

                    ' The original "So" and "Ne" figures are shown whenever supplements are on.
                    ' Their stored corrections ("ZO", "ZN") are loaded only inside the DB_Rok2018
                    ' block below.
                    eKorMZSoP.Text = HMTime.FormatHHMM(drDP.Item("MzZvSo") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorMZSoM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSo
                        eKorMZSoM.Visible = True
                    End If

                    eKorMZNeP.Text = HMTime.FormatHHMM(drDP.Item("MzZvNe") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorMZNeM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzNe
                        eKorMZNeM.Visible = True
                    End If

                    where_list = "TypKorekciaPripl='ZS'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorMZSv.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorMZSv.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorMZSv.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorMZSvP.Text = HMTime.FormatHHMM(drDP.Item("MzZvSv") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorMZSvM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSv
                        eKorMZSvM.Visible = True
                    End If

                    ' With DB_Rok2018, ZobrazMZPSN "0" leaves only the "ZP" box editable. Any
                    ' other value locks "ZP" and opens "ZO" and "ZN" instead.
                    If GlobalLib.Nastavenia.DB_Rok2018 Then
                        If (GlobalLib.Nastavenia.ZobrazMZPSN = "0") Then
                            eKorMZPp.EnableEdit = True
                            eKorMZSo.EnableEdit = False
                            eKorMZNe.EnableEdit = False
                        Else
                            eKorMZPp.EnableEdit = False
                            eKorMZSo.EnableEdit = True
                            eKorMZNe.EnableEdit = True
                        End If

                        where_list = "TypKorekciaPripl='ZO'"
                        vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                        If vyhovuju_list.Length > 0 Then
                            eKorMZSo.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                            eKorMZSo.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                            eKorMZSo.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                        End If
                        eKorMZSoP.Text = HMTime.FormatHHMM(drDP.Item("MzZvSo") & "")
                        If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                            eKorMZSoM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSo
                            eKorMZSoM.Visible = True
                        End If

                        where_list = "TypKorekciaPripl='ZN'"

                        vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                        If vyhovuju_list.Length > 0 Then
                            eKorMZNe.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                            eKorMZNe.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                            eKorMZNe.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                        End If
                        eKorMZNeP.Text = HMTime.FormatHHMM(drDP.Item("MzZvNe") & "")
                        If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                            eKorMZNeM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMMzNe
                            eKorMZNeM.Visible = True
                        End If
                    End If

                    ' The "NS" box is filled here regardless of the day, but Init later enables it
                    ' only for Sviatok "2" or "3".
                    where_list = "TypKorekciaPripl='NS'"
                    vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                    If vyhovuju_list.Length > 0 Then
                        eKorNahrSv.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorNahrSv.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                        eKorNahrSv.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                    End If
                    eKorNahrSvP.Text = HMTime.FormatHHMM(drDP.Item("NeodpracSv") & "")
                    If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                        eKorNahrSvM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMNeodpSv
                        eKorNahrSvM.Visible = True
                    End If

                    ' The "OV" row is made visible here only when NeodSvZP is "1". The confirm
                    ' handler saves "OV" under the same condition.
                    If GlobalLib.Nastavenia.NeodSvZP = "1" Then
                        Me.lblOdprCezSv.Visible = True
                        Me.eKorOdprCezSvP.Visible = True
                        Me.eKorOdprCezSv.Visible = True
                        Me.eKorOdprCezSvM.Visible = True
                        where_list = "TypKorekciaPripl='OV'"
                        vyhovuju_list = mCisPripl.cisDataTable.Select(where_list)
                        If vyhovuju_list.Length > 0 Then
                            eKorOdprCezSv.PomTime = vyhovuju_list(0).Item("KorekciaPripl")
                            eKorOdprCezSv.TimeValue = vyhovuju_list(0).Item("KorekciaPripl")
                            eKorOdprCezSv.KodInt1 = vyhovuju_list(0).Item("IDKorekciaPripl")
                        End If
                        eKorOdprCezSvP.Text = HMTime.FormatHHMM(drDP.Item("OdprCezSv") & "")
                        If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
                            eKorOdprCezSvM.Text = GlobalLib.Nastavenia.NastaveniaPAM.PAMOdprCezSv
                            eKorOdprCezSvM.Visible = True
                        End If
                    End If

                Else
                    ' Without DB_KorPripl, every supplement box is locked. This matches the
                    ' confirm handler, which skips all supplement writes in that case.
                    eKorNoc.EnableEdit = False
                    eKorPopol.EnableEdit = False
                    eKorNadc.EnableEdit = False
                    eKorMZSv.EnableEdit = False
                    eKorMZPp.EnableEdit = False
                    eKorMZSo.EnableEdit = False
                    eKorMZNe.EnableEdit = False
                    eKorOPp.EnableEdit = False
                    eKorOSv.EnableEdit = False
                    eKorOSvPp.EnableEdit = False
                    eKorNahrSv.EnableEdit = False
                    eKorOdprCezSv.EnableEdit = False

                End If

                ' Applied after the branch above, so "ZP" is locked whenever both settings are
                ' "1", even if the DB_Rok2018 branch had enabled it.
                If GlobalLib.Nastavenia.ZobrazMZ = "1" AndAlso GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then
                    eKorMZPp.EnableEdit = False
                End If

                ' Rows are laid out from the panel's top-left corner, so the cursor must be reset
                ' before the loop.
                m_Location.X = 0
                m_Location.Y = 0
                Dim crdrow As DataRow
                Dim HodnotaKorekcie As Date
                Dim PovodnaHodnota As String
                Dim KodPrerus As String
                Dim Vyhovuju As DataRow()
                ' For each interruption type, the stored correction for that code is looked up
                ' (00:00 when none) and the original value is taken from the drDP column named by
                ' the code. PridajKorPrer then adds the row and moves the cursor down.
                For Each crdrow In mTypPrerus.cisDataTable.Rows
                    HodnotaKorekcie = #12:00:00 AM#
                    KodPrerus = crdrow.Item("KodPrerus")
                    Vyhovuju = mCisPrerus.cisDataTable.Select("KodPrerus ='" & KodPrerus & "'")
                    If Vyhovuju.Length > 0 Then
                        HodnotaKorekcie = Vyhovuju(0).Item("TrvaniePrer")
                    End If
                    PovodnaHodnota = HMTime.FormatHHMM(drDP.Item(KodPrerus) & "")
                    PridajKorPrer(KodPrerus, crdrow.Item("NazovPrerus"), crdrow.Item("KodPam") & "", HodnotaKorekcie, PovodnaHodnota)
                Next
                ' Each row adds 24 pixels (the name label height), so five interruption types give
                ' a panel 120 pixels high.
                pnlPrer2.Height = m_Location.Y

                mTypPrerus = Nothing

                mTypPrerus0 = Nothing

                ' Applies only when Fond is positive. Only controls directly in the form's
                ' Controls collection are visited, not controls nested inside panels or tabs. The
                ' interruption rows get FillTime in PridajKorPrer instead.
                If HMTime.StringToSek(drDP.Item("Fond") & "") > 0 Then
                    Dim c As Control
                    Dim Fond As Date
                    Fond = HMTime.StringToTime2(drDP.Item("Fond"))
                    For Each c In Controls
                        If TypeOf c Is ControlLib.netTimeBox Then
                            CType(c, ControlLib.netTimeBox).FillTime = Fond
                        End If
                    Next
                End If

            Catch ex As CDSException
                [Global].MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                [Global].MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If
        ' Only Sviatok "2" or "3" enables the "NS" row and allows it to be saved. For any other
        ' value it stays disabled and mKorNahrSv stays False.
        mKorNahrSv = False
        If Me.drDP.Item("Sviatok") = "2" Or Me.drDP.Item("Sviatok") = "3" Then
            Me.lblKorNahrSv.Enabled = True
            Me.eKorNahrSv.Enabled = True
            Me.eKorNahrSvP.Enabled = True
            mKorNahrSv = True
        Else
            Me.lblKorNahrSv.Enabled = False
            Me.eKorNahrSv.Enabled = False
            Me.eKorNahrSvP.Enabled = False
        End If

        Dim mDatumKorekcii As Date = Me.drDP.Item("Datum")
        Dim NevyznamnaFarba As Color = Color.DarkGray
        'Nezmazavat
        Select Case Me.drDP.Item("Sviatok")
            Case "0"
                Me.lblKorOPp.ForeColor = NevyznamnaFarba
                Me.lblKorOSv.ForeColor = NevyznamnaFarba
                Me.lblKorOSvPp.ForeColor = NevyznamnaFarba
                Me.lblKorMZPp.ForeColor = NevyznamnaFarba
                Me.lblKorMZSv.ForeColor = NevyznamnaFarba
                Me.lblKorMZSo.ForeColor = NevyznamnaFarba
                Me.lblKorMZNe.ForeColor = NevyznamnaFarba
            Case "1"
                Me.lblKorOSv.ForeColor = NevyznamnaFarba
                Me.lblKorOSvPp.ForeColor = NevyznamnaFarba
                Me.lblKorMZSv.ForeColor = NevyznamnaFarba
                'nedelaSobota
                If mDatumKorekcii.DayOfWeek = System.DayOfWeek.Sunday Then
                    Me.lblKorMZSo.ForeColor = NevyznamnaFarba
                ElseIf mDatumKorekcii.DayOfWeek = System.DayOfWeek.Saturday Then
                    Me.lblKorMZNe.ForeColor = NevyznamnaFarba
                End If

            Case "2"
                Me.lblKorOPp.ForeColor = NevyznamnaFarba
                Me.lblKorOSvPp.ForeColor = NevyznamnaFarba
                Me.lblKorMZPp.ForeColor = NevyznamnaFarba
                'nedelaSobota
                If mDatumKorekcii.DayOfWeek = System.DayOfWeek.Sunday Then
                    Me.lblKorMZSo.ForeColor = NevyznamnaFarba
                ElseIf mDatumKorekcii.DayOfWeek = System.DayOfWeek.Saturday Then
                    Me.lblKorMZNe.ForeColor = NevyznamnaFarba
                End If

        End Select
        ' Without DB_RozsUzav the note tab is removed entirely. The confirm handler saves a note
        ' only under the same flag.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            Me.ePoznamka.Visible = True
        Else
            Me.TabControl1.TabPages.Remove(Me.TabPozn)
        End If
        Me.TabControl1.SelectedTab = Me.TabPrerus

        ' The collection is created inside NastavGridPrerus and handed back through the ByRef
        ' parameter.
        Dim colstyles As Microsoft.VisualBasic.Collection
        Me.NastavGridPrerus(colstyles)

        Dim where As String
        ' When NocnaDoba is "1", entries from day D and day D+1 are both loaded. Otherwise only
        ' day D is loaded. The "d." prefix matches the alias used in VstupOp's base SQL.
        If drDP.Item("NocnaDoba") & "" = "1" Then
            where = "(d.VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(drDP.Item("Datum")) & "' or  d.VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, drDP.Item("Datum"))) & "')"
        Else

            where = "d.VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(CDate(drDP.Item("Datum") & "")) & "'"
        End If
        where = where & " AND d.OsCislo='" & Replace(drDP.Item("OsCislo") & "", "'", "''") & "'"
        Try
            mCisVstupy = New VstupOp(True)
            mCisVstupy.Init(GlobalLib.DBConnection, False, "", "", False)
            ' The order by date, time and ID lists the entries chronologically, with the ID
            ' breaking ties between entries at the same minute.
            Dim sql As String = mCisVstupy.SQLOp & " WHERE " & where
            sql = sql & " ORDER BY  d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
            mCisVstupy.LoadData(sql)

            ' The grid is opened in display mode only. Entries can be viewed here but not edited.
            Me.gridPrerusenia.Init(ControlLib.eBrowseDetailMod.modZobraz, mCisVstupy.cisDataTable, colstyles)
        Catch ex As CDSException
            [Global].MessageException(ex)
            Cursor.Current = Cursors.Default
            Return False
        Catch ex As Exception
            [Global].MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
            Cursor.Current = Cursors.Default
            Return False
        End Try

        ' Reached only when every load succeeded, so mInit is False exactly after a successful
        ' Init.
        mInit = False
        Return True
    End Function
#Region " Nastavovanie GRIDOV "

    ''' <summary>
    ''' Defines six columns. "Prerusenie" and "SkratkaPrerus" have width 0, so they stay mapped but
    ''' are not visible. Every column except the date uses FormatujDeleteColor to grey out rows.
    ''' </summary>
    Private Sub NastavGridPrerus(ByRef colstyles As Microsoft.VisualBasic.Collection)
        colstyles = New Microsoft.VisualBasic.Collection
        Dim Column1 As New CDataGridAColumn
        With Column1
            .MappingName = "IDVstup"
            .HeaderText = GlobalLib.PrelozTextSlovnik("P.č.", "")
            .DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
            .Width = 60
            .NullText = ""
        End With
        colstyles.Add(Column1)

        Column1 = New CDataGridAColumn
        With Column1
            .MappingName = "VstupDat"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
            .Width = 70
            ' Format is set through DataGridTextBoxColumn. The date prints as day.month.year, and
            ' the time column below prints as 24-hour HH:mm.
            CType(Column1, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
            .NullText = ""
        End With
        colstyles.Add(Column1)

        Column1 = New CDataGridAColumn
        With Column1
            .MappingName = "VstupCas"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Čas", "")
            .DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
            .Width = 55
            .NullText = ""
            CType(Column1, DataGridTextBoxColumn).Format = "HH:mm"
        End With
        colstyles.Add(Column1)

        Column1 = New CDataGridAColumn
        With Column1
            .MappingName = "Prerusenie"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
            .DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
            .Width = 0
            .NullText = ""
        End With
        colstyles.Add(Column1)

        Column1 = New CDataGridAColumn
        With Column1
            .MappingName = "SkratkaPrerus"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Skratka", "")
            .DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
            .Width = 0
            .NullText = ""
        End With
        colstyles.Add(Column1)

        Column1 = New CDataGridAColumn
        With Column1
            .MappingName = "NazovPrerus"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Prerušenie", "")
            .DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)
            .Width = 250
            .NullText = ""
        End With
        colstyles.Add(Column1)

    End Sub

    ''' <summary>
    ''' Picks a background brush from two tests on the row: whether VstupDat is a Saturday or
    ''' Sunday, and whether Sviatok is "1". Weekend only gives gBrushSN, both give gBrushSNSvi sized
    ''' to the cell bounds, and Sviatok only gives gBrushSvi. A weekday that is not "1" leaves
    ''' brushB unchanged. It acts only on the "VstupDat" and "Den" columns.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        If MappingName = "VstupDat" Or MappingName = "Den" Then
            Dim datum As Date
            Dim pom As String
            Dim ok As Boolean
            Dim ok2 As Boolean
            datum = CelyObjekt.Item("VstupDat")
            pom = CelyObjekt.Item("Sviatok") & ""
            ok = False
            ok2 = False
            If datum.DayOfWeek = System.DayOfWeek.Saturday Or datum.DayOfWeek = System.DayOfWeek.Sunday Then
                ok = True
            End If
            If pom = "1" Then
                ok2 = True
            End If
            If ok And Not ok2 Then
                brushB = GlobalLib.gBrushSN
            ElseIf ok And ok2 Then
                brushB = GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not ok And ok2 Then
                brushB = GlobalLib.gBrushSvi
            End If
        End If

    End Function
    ''' <summary>
    ''' Greys the text of a row by its KodSposobSnim: "D" uses the lighter brush and "P" the darker
    ''' one. Option Compare Text makes "d" and "p" match too. Any other code leaves the foreground
    ''' brush as it was.
    ''' </summary>
    Private Function FormatujDeleteColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim KodSposobSnim As String
        KodSposobSnim = CelyObjekt.Item("KodSposobSnim")
        If KodSposobSnim = "D" Then  'zmazane ingnorovat
            BrushF = mBrushZmazane
        ElseIf KodSposobSnim = "P" Then    'prebrane Siva
            BrushF = mBrushPrebrane
        End If
    End Function
#End Region

    ''' <summary>
    ''' Focus is moved on the first Paint, when the form is on screen, and the flag stops later
    ''' repaints from taking focus back.
    ''' </summary>
    Private Sub frmKorekcieSpolDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            eKorOdpr.Focus()
            mPaintPrvyKrat = False
        End If
    End Sub
    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        ' Opens the help topic for this form from the application's help file.
        System.Windows.Forms.Help.ShowHelp(Me, CStr([Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmKorekcieSpolDetail.htm")
    End Sub
    ''' <summary>
    ''' Returns True, so the confirm handler always goes on to the attendance check below.
    ''' </summary>
    Private Function Kontrola() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The steps run in a fixed order: the attendance-edit check, then worked time, supplements,
    ''' interruptions and finally the note. Any exception stops the remaining writes and keeps the
    ''' form open. Success sets DialogResult to OK.
    ''' </summary>
    Private Sub cmdPotvrd_OnPotvrdClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If Kontrola() Then
            Dim ExceptionError As Boolean
            Dim idkorekcie As Integer
            Dim txt As String
            Dim kor As KorekciaOdpr
            Dim korprer As KorekciaPrer
            Dim korpripl As KorekciaPripl
            Dim ctl As Control
            Dim hdtb As ControlLib.netTimeBox
            Cursor.Current = Cursors.WaitCursor
            Try
                txt = ""
                ' Runs before any write. On failure the message in txt is shown and the handler
                ' exits without setting DialogResult, so the dialog stays open.
                If Not GlobalLib.KontrolaOpravyDochadzky(mDatum, Nothing, txt) Then
                    CMsgText.MessageWDS(txt, "", "", "")
                    Exit Sub
                End If
                ' Only a changed box is written. The stored correction is deleted by employee and
                ' date, and a new one is inserted only when the new value is not 00:00, so
                ' clearing a box to 00:00 just removes the correction. IDKorekcia is set on the
                ' record, but the delete does not use it.
                If Not RovnakeCasy(eKorOdpr.PomTime, eKorOdpr.TimeValue) Then
                    kor = New KorekciaOdpr
                    kor.IDKorekcia = eKorOdpr.KodInt1
                    kor.OsCislo = eZam.tbText
                    kor.DatKorekcia = mDatum
                    kor.OdprKorekcia = eKorOdpr.TimeValue
                    kor.ZmenaKorekcia = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

                    mCisOdpr.DeleteRecordPodlaOsCisla(kor.OsCislo, mDatum)
                    If CDate(kor.OdprKorekcia) <> #12:00:00 AM# Then
                        ' idkorekcie is passed to every insert and appears in the error's InfoText
                        ' if any step throws.
                        mCisOdpr.InsertRecord(kor, idkorekcie)
                    End If
                End If

                ' Each supplement below repeats the worked-time steps with its own type code. The
                ' delete is scoped by that code, so editing one supplement leaves the other types
                ' of the same day untouched.
                If GlobalLib.Nastavenia.DB_KorPripl Then
                    If Not RovnakeCasy(eKorNadc.PomTime, eKorNadc.TimeValue) Then
                        korpripl = New KorekciaPripl
                        korpripl.OsCislo = eZam.tbText
                        korpripl.DatKorekciaPripl = mDatum
                        korpripl.KorekciaPripl = eKorNadc.TimeValue
                        korpripl.TypKorekciaPripl = "NA"
                        korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "NA")
                        If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                            mCisPripl.InsertRecord(korpripl, idkorekcie)
                        End If
                        korpripl = Nothing
                    End If

                    If Not RovnakeCasy(eKorPopol.PomTime, eKorPopol.TimeValue) Then
                        korpripl = New KorekciaPripl
                        korpripl.OsCislo = eZam.tbText
                        korpripl.DatKorekciaPripl = mDatum
                        korpripl.KorekciaPripl = eKorPopol.TimeValue
                        korpripl.TypKorekciaPripl = "PP"
                        korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "PP")
                        If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                            mCisPripl.InsertRecord(korpripl, idkorekcie)
                        End If
                        korpripl = Nothing
                    End If

                    If Not RovnakeCasy(eKorNoc.PomTime, eKorNoc.TimeValue) Then
                        korpripl = New KorekciaPripl
                        korpripl.OsCislo = eZam.tbText
                        korpripl.DatKorekciaPripl = mDatum
                        korpripl.KorekciaPripl = eKorNoc.TimeValue
                        korpripl.TypKorekciaPripl = "NO"
                        korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "NO")
                        If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                            mCisPripl.InsertRecord(korpripl, idkorekcie)
                        End If
                        korpripl = Nothing
                    End If

                    If Not RovnakeCasy(eKorOPp.PomTime, eKorOPp.TimeValue) Then
                        korpripl = New KorekciaPripl
                        korpripl.OsCislo = eZam.tbText
                        korpripl.DatKorekciaPripl = mDatum
                        korpripl.KorekciaPripl = eKorOPp.TimeValue
                        korpripl.TypKorekciaPripl = "OP"
                        korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "OP")
                        If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                            mCisPripl.InsertRecord(korpripl, idkorekcie)
                        End If
                        korpripl = Nothing
                    End If

                    If Not RovnakeCasy(eKorOSv.PomTime, eKorOSv.TimeValue) Then
                        korpripl = New KorekciaPripl
                        korpripl.OsCislo = eZam.tbText
                        korpripl.DatKorekciaPripl = mDatum
                        korpripl.KorekciaPripl = eKorOSv.TimeValue
                        korpripl.TypKorekciaPripl = "OS"
                        korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "OS")
                        If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                            mCisPripl.InsertRecord(korpripl, idkorekcie)
                        End If
                        korpripl = Nothing
                    End If

                    If Not RovnakeCasy(eKorOSvPp.PomTime, eKorOSvPp.TimeValue) Then
                        korpripl = New KorekciaPripl
                        korpripl.OsCislo = eZam.tbText
                        korpripl.DatKorekciaPripl = mDatum
                        korpripl.KorekciaPripl = eKorOSvPp.TimeValue
                        korpripl.TypKorekciaPripl = "OX"
                        korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "OX")
                        If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                            mCisPripl.InsertRecord(korpripl, idkorekcie)
                        End If
                        korpripl = Nothing
                    End If

                    If Not RovnakeCasy(eKorMZSv.PomTime, eKorMZSv.TimeValue) Then
                        korpripl = New KorekciaPripl
                        korpripl.OsCislo = eZam.tbText
                        korpripl.DatKorekciaPripl = mDatum
                        korpripl.KorekciaPripl = eKorMZSv.TimeValue
                        korpripl.TypKorekciaPripl = "ZS"
                        korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "ZS")
                        If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                            mCisPripl.InsertRecord(korpripl, idkorekcie)
                        End If
                        korpripl = Nothing
                    End If

                    If Not RovnakeCasy(eKorMZPp.PomTime, eKorMZPp.TimeValue) Then
                        korpripl = New KorekciaPripl
                        korpripl.OsCislo = eZam.tbText
                        korpripl.DatKorekciaPripl = mDatum
                        korpripl.KorekciaPripl = eKorMZPp.TimeValue
                        korpripl.TypKorekciaPripl = "ZP"
                        korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "ZP")
                        If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                            mCisPripl.InsertRecord(korpripl, idkorekcie)
                        End If
                        korpripl = Nothing
                    End If

                    ' "ZO" and "ZN" are saved only with DB_Rok2018, matching Init, which fills
                    ' those boxes only under the same flag.
                    If GlobalLib.Nastavenia.DB_Rok2018 Then
                        If Not RovnakeCasy(eKorMZSo.PomTime, eKorMZSo.TimeValue) Then
                            korpripl = New KorekciaPripl
                            korpripl.OsCislo = eZam.tbText
                            korpripl.DatKorekciaPripl = mDatum
                            korpripl.KorekciaPripl = eKorMZSo.TimeValue
                            korpripl.TypKorekciaPripl = "ZO"
                            korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "ZO")
                            If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                                mCisPripl.InsertRecord(korpripl, idkorekcie)
                            End If
                            korpripl = Nothing
                        End If

                        If Not RovnakeCasy(eKorMZNe.PomTime, eKorMZNe.TimeValue) Then
                            korpripl = New KorekciaPripl
                            korpripl.OsCislo = eZam.tbText
                            korpripl.DatKorekciaPripl = mDatum
                            korpripl.KorekciaPripl = eKorMZNe.TimeValue
                            korpripl.TypKorekciaPripl = "ZN"
                            korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "ZN")
                            If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                                mCisPripl.InsertRecord(korpripl, idkorekcie)
                            End If
                            korpripl = Nothing
                        End If
                    End If

                    ' Guarded by mKorNahrSv rather than the enabled state of the box, so "NS" is
                    ' written only on days Init marked with Sviatok "2" or "3".
                    If mKorNahrSv Then
                        If Not RovnakeCasy(eKorNahrSv.PomTime, eKorNahrSv.TimeValue) Then
                            korpripl = New KorekciaPripl
                            korpripl.OsCislo = eZam.tbText
                            korpripl.DatKorekciaPripl = mDatum
                            korpripl.KorekciaPripl = eKorNahrSv.TimeValue
                            korpripl.TypKorekciaPripl = "NS"
                            korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "NS")
                            If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                                mCisPripl.InsertRecord(korpripl, idkorekcie)
                            End If
                            korpripl = Nothing
                        End If
                    End If

                    ' "OV" is saved under the same NeodSvZP "1" condition that made its row
                    ' visible in Init.
                    If GlobalLib.Nastavenia.NeodSvZP = "1" Then
                        If Not RovnakeCasy(eKorOdprCezSv.PomTime, eKorOdprCezSv.TimeValue) Then
                            korpripl = New KorekciaPripl
                            korpripl.OsCislo = eZam.tbText
                            korpripl.DatKorekciaPripl = mDatum
                            korpripl.KorekciaPripl = eKorOdprCezSv.TimeValue
                            korpripl.TypKorekciaPripl = "OV"
                            korpripl.ZmenaKorekciaPripl = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            mCisPripl.DeleteRecordPodlaOsCisla(korpripl.OsCislo, mDatum, "OV")
                            If CDate(korpripl.KorekciaPripl) <> #12:00:00 AM# Then
                                mCisPripl.InsertRecord(korpripl, idkorekcie)
                            End If
                            korpripl = Nothing
                        End If
                    End If
                End If

                'pre vsetky prerusenia v tomto cykle
                For Each ctl In pnlPrer2.Controls
                    If TypeOf ctl Is ControlLib.netTimeBox Then
                        hdtb = DirectCast(ctl, ControlLib.netTimeBox)
                        If InStr(hdtb.Name, "eXK", CompareMethod.Text) > 0 Then
                            If Not RovnakeCasy(hdtb.PomTime, hdtb.TimeValue) Then
                                korprer = New KorekciaPrer
                                korprer.OsCislo = eZam.tbText
                                korprer.KodPrerus = hdtb.KodString1
                                korprer.DatKorekciaPrer = mDatum
                                korprer.TrvaniePrer = hdtb.TimeValue
                                korprer.ZmenaKorekciaPrer = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                mCisPrerus.DeleteRecordPodlaOsCisla(korprer.OsCislo, mDatum, hdtb.KodString1)
                                If Not CDate(korprer.TrvaniePrer) = #12:00:00 AM# Then
                                    mCisPrerus.InsertRecord(korprer, idkorekcie)
                                End If
                                korprer = Nothing
                            End If
                        End If
                    End If
                Next

                ' A note is added only when the text is not empty. Its time is cut to whole
                ' minutes through TimeSerial, and IDVstup 0 means it is not tied to a particular
                ' entry.
                If GlobalLib.Nastavenia.DB_RozsUzav Then
                    If ePoznamka.Text <> "" Then
                        Dim cisPoznamka As Poznamka = New Poznamka
                        cisPoznamka.DatumPozn = eDatum.DateValue
                        cisPoznamka.CasPozn = TimeSerial(Date.Now.Hour, Date.Now.Minute, 0)
                        cisPoznamka.OsCislo = drDP.Item("OsCislo")
                        cisPoznamka.TextPozn = ePoznamka.Text
                        cisPoznamka.IDVstup = 0
                        cisPoznamka.ZaevidovalPozn = GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                        cisPoznamka.ZaevidovalPoznDatCas = System.DateTime.Now
                        Dim msCisPoznam As PoznamkaOp = New PoznamkaOp
                        msCisPoznam.Init(GlobalLib.DBConnection, False, "", "", False)
                        msCisPoznam.InsertRecord(cisPoznamka, cisPoznamka.IDPozn)
                        cisPoznamka = Nothing
                    End If
                End If
            Catch ex As CDSException
                ' Records the last idkorekcie value in InfoText before showing the error.
                ' ExceptionError then keeps the dialog open without setting DialogResult.
                ex.InfoText = "IDKor: " & idkorekcie
                [Global].MessageException(ex)
                ExceptionError = True
            Catch ex As Exception
                [Global].MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmKorekcieSpolDetail_OnPotvrdClick") With {.InfoText = "IDKor: " & idkorekcie})
                ExceptionError = True
            End Try

            If ExceptionError Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Setting DialogResult on a form shown modally closes it and returns OK to the caller.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the two values count as the same. When TimeToSek gives 0 for both, they
    ''' still differ if exactly one of them equals the #12:00:00 AM# literal. For example, a value
    ''' with zero time but a different day part, compared with that literal, counts as changed.
    ''' Otherwise the TimeToSek results are compared: 01:30 against 01:45 is False, and 01:30
    ''' against 01:30 is True.
    ''' </summary>
    Private Function RovnakeCasy(ByVal t1 As Date, ByVal t2 As Date) As Boolean
        If HMTime.TimeToSek(t1, False) = 0 And HMTime.TimeToSek(t2, False) = 0 Then 'obidva NULL
            If t1 = #12:00:00 AM# And t2 <> #12:00:00 AM# Or t1 <> #12:00:00 AM# And t2 = #12:00:00 AM# Then
                Return False
            Else
                Return True
            End If
        ElseIf HMTime.TimeToSek(t1, False) <> HMTime.TimeToSek(t2, False) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Does nothing for an empty number, and zam keeps whatever the caller passed. Otherwise the
    ''' employee is looked up through VyberZCiselnika with a quote-doubled criterion. The eZam
    ''' fields are filled from the result, or all cleared when the lookup yields Nothing, and the
    ''' result is handed back through zam.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String, Optional ByRef zam As Zamestnanec = Nothing)
        Dim zCrit As String
        If OsCislo <> "" Then
            zCrit = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
            Dim zaml As Zamestnanec = New Zamestnanec
            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", _
                          "WDSForm.frmZamestnanci", "dsZamestnanec", zCrit, "", "", "", "", "", "", "", False, True, False, zaml, "", False, True, "", "")

            If Not zaml Is Nothing Then
                eZam.Caption = GlobalLib.CeleMenoZam(zaml)
                eZam.tbText = zaml.OsCislo
                eZam.KodString1 = zaml.KodOrg
                eZam.KodString2 = zaml.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If
            zam = zaml
        End If
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim eKor As netDateBox
        eKor = New netDateBox
        eKor.Name = "e" & mInd
        eKor.Location = New Point(m_Location.X + 250, m_Location.Y)
        eKor.Size = New System.Drawing.Size(200, 20)


    End Sub
    ''' <summary>
    ''' Adds one interruption row to pnlPrer2 at the current cursor Y. From left to right: the name
    ''' label (175 wide), a PAM code label (36), the correction box and the original-value label
    ''' (40). With X at 0, the PAM label starts at 185, the box at 223 and the original label at 225
    ''' plus the box width.
    ''' </summary>
    Private Sub PridajKorPrer(ByVal Kod As String, ByVal Nazov As String, ByVal KodPam As String, ByVal HodnotaKorekcie As Date, ByVal PovodnaHodnota As String)
        Dim PovodnaHod As Date
        PovodnaHod = #12:00:00 AM#
        ' An empty or zero original value leaves PovodnaHod at 00:00. A positive one is parsed
        ' into a time.
        If PovodnaHodnota <> "" Then
            If HMTime.StringToSek(PovodnaHodnota) > 0 Then
                PovodnaHod = HMTime.StringToTime(PovodnaHodnota)
            End If
        End If
        Dim xpos As Integer
        xpos = m_Location.X


        Dim lbl As Label
        lbl = New Label
        lbl.Text = Nazov
        lbl.Size = New Size(175, 24)
        lbl.BorderStyle = BorderStyle.None
        lbl.TextAlign = ContentAlignment.MiddleLeft
        lbl.Location = New Point(xpos, m_Location.Y - 2)
        ' The PAM code is shown as a tooltip on the name label and on the box text field, whether
        ' or not the PAM label is created.
        ToolTip1.SetToolTip(lbl, "Kód PAM: " & KodPam)
        pnlPrer2.Controls.Add(lbl)
        xpos = xpos + lbl.Width + 10

        Dim hdtb As ControlLib.netTimeBox
        Dim uhdtb As Label
        If GlobalLib.Nastavenia.NastaveniaLicenc.PAM = "1" Then
            uhdtb = New Label
            uhdtb.Name = "eXKpam" & Nazov
            uhdtb.Size = New System.Drawing.Size(36, 20)
            uhdtb.BorderStyle = BorderStyle.None
            uhdtb.BackColor = Color.WhiteSmoke
            uhdtb.TextAlign = ContentAlignment.MiddleCenter
            uhdtb.Text = KodPam
            uhdtb.Location = New Point(xpos, m_Location.Y)
            pnlPrer2.Controls.Add(uhdtb)
        End If
        ' The cursor moves past the PAM column even without the PAM licence, so the correction
        ' boxes stay in the same column in both cases.
        xpos = xpos + 36 + 2


        hdtb = New netTimeBox
        ' The "eXK" prefix is what the confirm handler filters on, and KodString1 gives it the
        ' interruption code to save.
        hdtb.Name = "eXK" & Kod
        hdtb.Enable2400 = True
        hdtb.KodString1 = Kod
        hdtb.TimeValue = HodnotaKorekcie
        ' Setting PomTime equal to TimeValue makes an untouched row count as unchanged on confirm.
        hdtb.PomTime = HodnotaKorekcie
        ' Fond is applied here because the loop in Init that sets FillTime does not reach boxes
        ' inside pnlPrer2.
        If HMTime.StringToSek(drDP.Item("Fond") & "") > 0 Then
            hdtb.FillTime = HMTime.StringToTime2(drDP.Item("Fond"))
        End If
        hdtb.Visible = True
        hdtb.ButtonDeleteVisible = True
        hdtb.ButtonFullVisible = True
        hdtb.EnableEdit = True
        hdtb.Location = New Point(xpos, m_Location.Y)

        ToolTip1.SetToolTip(hdtb.TextBox, "Kód PAM: " & KodPam)
        pnlPrer2.Controls.Add(hdtb)
        xpos = xpos + hdtb.Width + 2

        Dim ulbl As Label
        ulbl = New Label
        ulbl.Text = PovodnaHodnota
        ulbl.Name = "pXK" & Kod
        ulbl.Size = New Size(40, 20)
        ulbl.BorderStyle = BorderStyle.Fixed3D
        ulbl.TextAlign = ContentAlignment.MiddleCenter
        ulbl.Location = New Point(xpos, m_Location.Y)
        pnlPrer2.Controls.Add(ulbl)

        ' Rows are spaced by the name label height, 24 pixels, with no extra gap.
        m_Location.Y += lbl.Height + 0
        lbl = Nothing
        hdtb = Nothing
    End Sub

    ''' <summary>
    ''' Shows a message box with the name of each time box directly on the form whose value is not
    ''' 00:00.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As Control
        Dim hdtb As ControlLib.netTimeBox
        For Each ctl In Controls
            If TypeOf ctl Is ControlLib.netTimeBox Then
                hdtb = DirectCast(ctl, ControlLib.netTimeBox)
                If hdtb.TimeValue <> #12:00:00 AM# Then
                    MsgBox(hdtb.Name)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shows a message box with the value of each time box directly on the form that has "eXK" in
    ''' its name and a positive number of seconds.
    ''' </summary>
    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As Control
        Dim hdtb As ControlLib.netTimeBox
        For Each ctl In Controls
            If TypeOf ctl Is ControlLib.netTimeBox Then
                hdtb = DirectCast(ctl, ControlLib.netTimeBox)
                If InStr(hdtb.Name, "eXK", CompareMethod.Text) > 0 Then
                    If HMTime.TimeToSek(hdtb.TimeValue, False) > 0 Then
                        MsgBox(hdtb.TimeValue)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes the dialog with Cancel. No correction is written, since all writes happen only in the
    ''' confirm handler.
    ''' </summary>
    Private Sub frmKorekcieSpolDetail_OnZrusClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrus.Click


        Me.DialogResult = DialogResult.Cancel


    End Sub
End Class
