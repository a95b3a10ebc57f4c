' Shows one employee's daily attendance for a date range as a table painted straight onto the
' form, and closes the form after a countdown unless a matching card number is entered. Init must
' run before the first paint, because ZobrazDoch reads the stlpce layout and mTableDennyPrehlad
' that Init builds. Init checks the connection, queries the attendance rows, and turns them into
' one display row per date. It then starts Timer1 and shows a frmInfoPanelTimer. OnPaint redraws
' everything and re-centres the form, and the key and timer handlers share mStartCas and mPamat.
' Option Compare Text makes the = and Select Case string comparisons here case-insensitive.
Option Compare Text
Imports CalriTro
Public Class frmDochZamIP4
    Inherits System.Windows.Forms.Form

#Region "Premenne Tlac"
    ''' <summary>
    ''' Created anew and disposed within each ZobrazDoch call, so it never outlives one paint.
    ''' </summary>
    Private mFormGFX As Graphics

    Private mPPK As Boolean = False


    ''' <summary>
    ''' The header and title fonts are recreated and disposed on every paint. Per-column fonts live
    ''' in stlpce instead.
    ''' </summary>
    Private mFontHlav, mFontN As Font
    ''' <summary>
    ''' Total table width. With the nine widths (sum 920), mOkraj 2 and mMedzX 1, the last SurX is
    ''' 2+920+9 = 931, so this is 931-1+2 = 932.
    ''' </summary>
    Private mSumSirka As Integer
    ''' <summary>
    ''' Title text: full name plus the period. It stays unset if mZam is Nothing.
    ''' </summary>
    Private mCMZ As String

    ''' <summary>
    ''' ReDim stlpce(mPocetStlpcov) creates indexes 0 to 9, but only 0 to 8 are filled and drawn.
    ''' </summary>
    Private stlpce() As Xstlpec
    ''' <summary>
    ''' Only nine columns are drawn, so the OsCislo column of mTableDennyPrehlad never appears.
    ''' </summary>
    Private mPocetStlpcov As Integer = 9

    ''' <summary>
    ''' Space above the header that is left for the title drawn at y 15. The header row starts at
    ''' 60+2 = 62.
    ''' </summary>
    Private mHornyOkraj As Integer = 60
    Private mOkraj As Integer = 2
    Private mMedzX As Integer = 1
    Private mMedzY As Integer = 1
    Private mPosunX As Integer = 6
    Private mVelkostFont As Integer = 9
    ''' <summary>
    ''' Row height for the header and all data rows. Init takes it from column 0's bold font.
    ''' </summary>
    Private mFontHeight As Integer
    Private mVelkostFontN As Integer = 22
    Private mFontHeightN As Integer

#End Region

    ''' <summary>
    ''' Number of Timer1 ticks before the form closes by itself. It is also the value that Enter
    ''' restores.
    ''' </summary>
    Private Const cInterval As Integer = 20

    ''' <summary>
    ''' Characters typed since the last Enter. They are compared with CisloKartyInfoPanel.
    ''' </summary>
    Private mPamat As String
    Private mStartCas As Integer

    ''' <summary>
    ''' Created in Init. The key, tick and closing handlers call it without a null check.
    ''' </summary>
    Dim frmInfoPanelTmr As frmInfoPanelTimer
    Public CisloKartyInfoPanel As String

	''' <summary>
	''' Layout of one drawn column: pixel width, header text, source column in mTableDennyPrehlad,
	''' brushes, computed left edge and font.
	''' </summary>
	Private Structure Xstlpec
        Dim Sirka As Integer
        Dim Hlavicka As String
        Dim NazovStlpca As String
        Dim FarbaF As Brush
        Dim FarbaB As Brush
        Dim SurX As Integer
        Dim Font As Font
    End Structure


    ''' <summary>
    ''' Inclusive bounds. Init makes one display row for each date from ObdobieOd to ObdobieDo.
    ''' </summary>
    Public ObdobieOd, ObdobieDo As Date


    Public OsCislo As String


    Private dbConn As CDBConnection = GlobalLib.DBConnection


    Dim mZobrazDoch As Boolean
    Dim mFormName As String = GlobalLib.PrelozTextSlovnik("Dochádzka zamestnanca", "")

    ''' <summary>
    ''' One row per calendar date, all values already formatted as strings for drawing.
    ''' </summary>
    Dim mTableDennyPrehlad As DataTable

    Dim memTSviatky As DataTable
    ''' <summary>
    ''' Raw query result. It covers one extra day on each side of the period.
    ''' </summary>
    Dim memTVstup As DataTable

    ''' <summary>
    ''' Paints the centred headers, then one band per row of mTableDennyPrehlad, then resizes the
    ''' form to fit and draws the title and a border. It depends on stlpce and mFontHeight from
    ''' Init.
    ''' </summary>
    Private Sub ZobrazDoch()
        Dim i, j As Integer
        Dim SurX As Integer

        mFontHlav = New Font("Arial", mVelkostFont, FontStyle.Bold)
        SurX = mOkraj

        ' Places the columns left to right with a 1 px gap. Column 0 starts at 2, column 1 at
        ' 2+85+1 = 88, and column 2 at 88+45+1 = 134.
        For j = 0 To mPocetStlpcov - 1
            stlpce(j).SurX = SurX
            SurX = SurX + stlpce(j).Sirka + mMedzX
        Next

        mSumSirka = SurX - mMedzX + mOkraj

        Dim mHeight As Integer
        Dim mZistZone As Integer

        mFormGFX = Me.CreateGraphics()
        Dim sz As SizeF

        mHeight = mHornyOkraj + mOkraj

        sz.Height = mFontHeight

        ' Clears the header band with a fixed 1100 px width, which is wider than the 932 px table.
        mFormGFX.FillRectangle(Brushes.White, 1, mHeight, 1100, mFontHeight)

        For j = 0 To mPocetStlpcov - 1
            sz.Width = stlpce(j).Sirka
            Dim SizeTxt As SizeF
            SizeTxt = New SizeF
            ' The layout size limits the measured width to the column width, so the centring
            ' offset below cannot go negative from an over-wide measurement.
            SizeTxt = mFormGFX.MeasureString(stlpce(j).Hlavicka, mFontHlav, sz)

            ' Centres the header. For column 0 (x 2, width 85) and text 40 wide, the offset is 2 +
            ' 45\2 = 24.
            mZistZone = stlpce(j).SurX + (stlpce(j).Sirka - SizeTxt.Width) \ 2

            mFormGFX.DrawString(stlpce(j).Hlavicka, mFontHlav, Brushes.Black, mZistZone, mHeight)
        Next

        mHeight = mHeight + mFontHeight + mMedzY


        ' Each cell gets its background fill, then its text indented mPosunX (6 px) from the
        ' column edge.
        For i = 0 To mTableDennyPrehlad.Rows.Count - 1
            For j = 0 To mPocetStlpcov - 1
                mFormGFX.FillRectangle(stlpce(j).FarbaB, stlpce(j).SurX, mHeight, stlpce(j).Sirka, mFontHeight)

                Dim Hodnota As String

                ' Appending "" turns DBNull cells, such as untouched Nadcas or NoPrip, into empty
                ' text.
                Hodnota = mTableDennyPrehlad.Rows(i)(stlpce(j).NazovStlpca) & ""
                Dim FarbaF As Brush

                FarbaF = stlpce(j).FarbaF

                mFormGFX.DrawString(Hodnota, stlpce(j).Font, FarbaF, stlpce(j).SurX + mPosunX, mHeight)
            Next
            mHeight = mHeight + mFontHeight + mMedzY
        Next

        ' The form's size follows the content, so a longer period makes a taller form.
        Me.Height = mHeight + mOkraj

        Me.Width = mSumSirka

        mFontN = New Font("Arial", mVelkostFontN, FontStyle.Bold)

        mFontHeightN = mFontN.Height

        sz.Height = mFontHeightN
        sz.Width = mSumSirka - 2 * mOkraj

        Dim SizeTxtN As SizeF
        SizeTxtN = New SizeF
        SizeTxtN = mFormGFX.MeasureString(mCMZ, mFontN, sz)
        ''skladanie textu
        mZistZone = (sz.Width - SizeTxtN.Width) \ 2
        ' Centred within mSumSirka - 2*mOkraj. With width 928 and text 500 wide, x is 214. It is
        ' drawn in white at y 15, in the space kept by mHornyOkraj.
        mFormGFX.DrawString(mCMZ, mFontN, Brushes.White, mZistZone, 15)

        Using mPen As New Pen(Color.White)
            ' White outline around the whole client area, drawn after the resize so it uses the
            ' new Width and Height.
            mFormGFX.DrawRectangle(mPen, CType((0), Integer), CType((0), Integer), CType((Width - 1), Integer), CType((Height - 2), Integer))
        End Using

        ' The column fonts in stlpce are not disposed here because every later paint reuses them.
        mFormGFX.Dispose()
        mFontHlav.Dispose()
        mFontN.Dispose()

    End Sub

    ''' <summary>
    ''' Every paint redraws the table, then centres the form on the first screen's working area. A
    ''' 1920 px wide area and a 932 px form give Left = 494 plus the area's left edge.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ZobrazDoch()
        Dim mPomR As Rectangle = System.Windows.Forms.Screen.AllScreens(0).WorkingArea
        Me.Left = mPomR.Left + (mPomR.Width - Me.Width) \ 2
        Me.Top = mPomR.Top + (mPomR.Height - Me.Height) \ 2
    End Sub

    ''' <summary>
    ''' Shows the wait cursor while loading. Init sets mZobrazDoch to False and this sets it to
    ''' True.
    ''' </summary>
    Private Sub frmDochZam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = CGlobalFrm.IconFrmMain
        Cursor.Current = Cursors.WaitCursor

        mZobrazDoch = True
    End Sub

    ''' <summary>
    ''' Returns False without building anything if the connection is missing or closed, or if the
    ''' query fails. On success it fills mCMZ, memTVstup, mTableDennyPrehlad and stlpce, then starts
    ''' the countdown.
    ''' </summary>
    Public Function Init() As Boolean
        mZobrazDoch = False

        Me.Text = mFormName

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        Else
            If dbConn.GetStateConn() = ConnectionState.Closed Then
                CMsgText.MessageWDS("110", "", "", "")
                Return False
            End If
        End If

        ' Lets pending window messages run before the blocking employee lookup and query.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor


        Dim mZam As New Zamestnanec

        CGlobalFrm.NacitajZam(Nothing, Me.OsCislo, mZam)

        If mZam IsNot Nothing Then
            mCMZ = GlobalLib.CeleMenoZam(mZam) & "    " & Me.ObdobieOd.ToShortDateString & " - " & Me.ObdobieDo.ToShortDateString

        End If


        Dim mSqlPodm As String

        '2) SELECT
        Dim strSQL As String = ""
        Dim MakeSQLSort As String

        mSqlPodm = ""

        strSQL = "SELECT dsSamHRdoch.*,dsSamHRprer.SHRPrerText1 ,dsSamHRstav.SHRStavText1 "
        strSQL = strSQL & " FROM dsSamHRdoch "
        strSQL = strSQL & " LEFT JOIN dsSamHRprer on (dsSamHRdoch.SHRPrerKod = dsSamHRprer.SHRPrerKod ) "
        strSQL = strSQL & " LEFT JOIN dsSamHRstav on (dsSamHRdoch.SHRStavKod = dsSamHRStav.SHRStavKod ) "
        ' Doubling apostrophes keeps OsCislo inside the quoted SQL literal.
        mSqlPodm = "(SHRdOsCislo ='" & Replace(Me.OsCislo, "'", "''") & "') "
        Dim mSQLPodmSql As String

        ' The range is widened by one day on each side. For a period from the 1st to the 31st, the
        ' query spans the day before the 1st through the day after the 31st. The loop below only
        ' looks up dates inside the period.
        mSQLPodmSql = " (SHRdDatum >='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, Me.ObdobieOd)) & "' " & _
                      " AND SHRdDatum <='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, ObdobieDo)) & "')"

        strSQL = strSQL & " WHERE " & mSqlPodm & " AND " & mSQLPodmSql

        MakeSQLSort = " ORDER BY SHRdDatum ASC"

        strSQL = strSQL & MakeSQLSort


        ' Declared as Object, so TableName, Init, LoadData and cisDataTable are resolved late, at
        ' run time.
        Dim mDataTableVypracUcty As Object
        mDataTableVypracUcty = New CBaseClass
        mDataTableVypracUcty.TableName = "dsSamHRdoch"
        mDataTableVypracUcty.Init(Me.dbConn)

        Try
            ' Both failure paths show the message, restore the default cursor and return False.
            ' CDSException also gets a context tag in InfoText first.
            mDataTableVypracUcty.LoadData(strSQL)
            memTVstup = mDataTableVypracUcty.cisDataTable
        Catch dsEx As CDSException
            dsEx.InfoText = "INIT-SvPr1"
            MsgBox(dsEx.Message)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        Catch ex As Exception
            MsgBox(ex.Message)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End Try

        Dim aRow As DataRow
        Dim aIndex As Integer

        ' Ten string columns. The captions are not what appears on screen, because ZobrazDoch
        ' takes header text from stlpce.Hlavicka.
        mTableDennyPrehlad = New DataTable

        aIndex = 0
        mTableDennyPrehlad.Columns.Add("OsCislo", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "#"

        aIndex = 1
        mTableDennyPrehlad.Columns.Add("Datum", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Dátum"


        aIndex = 2
        mTableDennyPrehlad.Columns.Add("IN", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Príchod"

        aIndex = 3
        mTableDennyPrehlad.Columns.Add("OT", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Odchod"

        aIndex = 4
        mTableDennyPrehlad.Columns.Add("Prerus", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Prerušenie"

        aIndex = 5
        mTableDennyPrehlad.Columns.Add("Nadcas", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Nadčas"

        aIndex = 6
        mTableDennyPrehlad.Columns.Add("NoPrip", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Nočný príp."

        aIndex = 7
        mTableDennyPrehlad.Columns.Add("Stav", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Stav"

        aIndex = 8
        mTableDennyPrehlad.Columns.Add("Den", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Deň"

        aIndex = 9
        mTableDennyPrehlad.Columns.Add("DenTyp", GetType(String))
        mTableDennyPrehlad.Columns(aIndex).Caption = "Typ dňa"

        Dim mDatum As Date = ObdobieOd
        Dim rowsDen() As DataRow
        Dim mValDatuVstup, mValDatuVystup As Date
        ' Do...Loop While runs at least once, so even when ObdobieDo is before ObdobieOd one row
        ' for ObdobieOd is added.
        Do
            aRow = mTableDennyPrehlad.NewRow
            aRow("Datum") = Format(mDatum, "dd.MM.yyyy")

            ' The date filter is built with ToShortDateString. Only the first matching record per
            ' day is used.
            rowsDen = memTVstup.Select("SHRdDatum='" & mDatum.ToShortDateString & "'")


            If rowsDen.Length > 0 Then

                If rowsDen(0)("SHRdDen") IsNot DBNull.Value Then _
                                    aRow("Den") = FormatujDenX(rowsDen(0)("SHRdDen") & "")

                If rowsDen(0)("SHRdTypDna") IsNot DBNull.Value Then _
                                    aRow("DenTyp") = FormatujTypDnaX(rowsDen(0)("SHRdTypDna") & "")

                ' Date and time come from separate fields, giving text like "dd.MM.yyyy   -
                ' HH:mm". If either field is DBNull, the cell is left empty.
                If rowsDen(0)("SHRdDatIn") IsNot DBNull.Value And rowsDen(0)("SHRdcasIn") IsNot DBNull.Value Then
                    mValDatuVstup = (CType(rowsDen(0)("SHRdDatIn"), Date))
                    mValDatuVystup = (CType(rowsDen(0)("SHRdcasIn"), Date))
                    aRow("IN") = Format(mValDatuVstup, "dd.MM.yyyy") & "   -   " & Format(mValDatuVystup, "HH:mm")
                Else
                    aRow("IN") = ""
                End If
                If rowsDen(0)("SHRdDatOt") IsNot DBNull.Value And rowsDen(0)("SHRdcasOt") IsNot DBNull.Value Then
                    mValDatuVstup = (CType(rowsDen(0)("SHRdDatOt"), Date))
                    mValDatuVystup = (CType(rowsDen(0)("SHRdcasOt"), Date))
                    aRow("OT") = Format(mValDatuVstup, "dd.MM.yyyy") & "   -   " & Format(mValDatuVystup, "HH:mm")
                Else
                    aRow("OT") = ""
                End If

                ' Values of zero or below are never assigned, so those cells stay DBNull and draw
                ' blank.
                If rowsDen(0)("SHRdNadcas") > 0 Then aRow("Nadcas") = rowsDen(0)("SHRdNadcas")

                If rowsDen(0)("SHRdNocPrip") > 0 Then aRow("NoPrip") = rowsDen(0)("SHRdNocPrip")

                ' Shows the joined description followed by the code in parentheses. Stav below
                ' follows the same pattern.
                If rowsDen(0)("SHRprerKod") IsNot DBNull.Value Then
                    aRow("Prerus") = rowsDen(0)("SHRprerText1") & "    (" & rowsDen(0)("SHRprerKod") & ")"
                End If

                If rowsDen(0)("SHRstavKod") IsNot DBNull.Value Then
                    aRow("Stav") = rowsDen(0)("SHRstavText1") & "     (" & rowsDen(0)("SHRstavKod") & ")"
                End If

            Else
                ' A day with no record still keeps its Datum, so every date in the period shows up
                ' as a row.
                aRow("Den") = ""
                aRow("DenTyp") = ""
                aRow("IN") = ""
                aRow("OT") = ""
                aRow("Nadcas") = ""
                aRow("NoPrip") = ""
                aRow("Prerus") = ""
                aRow("Stav") = ""

            End If

            mTableDennyPrehlad.Rows.Add(aRow)

            aRow = Nothing

            mDatum = DateAdd(DateInterval.Day, 1, mDatum)

        Loop While (mDatum <= ObdobieDo)

        ' Column order here sets the order on screen, which differs from the column order of
        ' mTableDennyPrehlad.
        ReDim stlpce(mPocetStlpcov)
        stlpce(0).Sirka = 85
        stlpce(0).Hlavicka = "Dátum"
        stlpce(0).NazovStlpca = "Datum"
        stlpce(0).FarbaF = Brushes.Black
        stlpce(0).FarbaB = Brushes.LightBlue

        ' Only column 0 is bold, and its font height becomes the row height for the whole table.
        stlpce(0).Font = New Font("Arial", mVelkostFont, FontStyle.Bold)
        mFontHeight = stlpce(0).Font.Height

        stlpce(1).Sirka = 45
        stlpce(1).Hlavicka = "Deň"
        stlpce(1).NazovStlpca = "Den"
        stlpce(1).FarbaF = Brushes.Black
        stlpce(1).FarbaB = Brushes.LightBlue

        stlpce(1).Font = New Font("Arial", mVelkostFont, FontStyle.Regular)


        stlpce(2).Sirka = 85
        stlpce(2).Hlavicka = "Typ dňa"
        stlpce(2).NazovStlpca = "DenTyp"
        stlpce(2).FarbaF = Brushes.Black
        stlpce(2).FarbaB = Brushes.LightGray

        stlpce(2).Font = New Font("Arial", mVelkostFont, FontStyle.Regular)


        stlpce(3).Sirka = 135
        stlpce(3).Hlavicka = "Príchod"
        stlpce(3).NazovStlpca = "IN"
        stlpce(3).FarbaF = Brushes.Black
        stlpce(3).FarbaB = Brushes.White

        stlpce(3).Font = New Font("Arial", mVelkostFont, FontStyle.Regular)

        stlpce(4).Sirka = 135
        stlpce(4).Hlavicka = "Odchod"
        stlpce(4).NazovStlpca = "OT"
        stlpce(4).FarbaF = Brushes.Black
        stlpce(4).FarbaB = Brushes.White

        stlpce(4).Font = New Font("Arial", mVelkostFont, FontStyle.Regular)


        stlpce(5).Sirka = 155
        stlpce(5).Hlavicka = "Prerušenie"
        stlpce(5).NazovStlpca = "Prerus"
        stlpce(5).FarbaF = Brushes.Black
        stlpce(5).FarbaB = Brushes.LightBlue

        stlpce(5).Font = New Font("Arial", mVelkostFont, FontStyle.Regular)

        stlpce(6).Sirka = 70
        stlpce(6).Hlavicka = "Nadčas"
        stlpce(6).NazovStlpca = "Nadcas"
        ' Overtime is the only column drawn with green text.
        stlpce(6).FarbaF = Brushes.Green
        stlpce(6).FarbaB = Brushes.LightBlue

        stlpce(6).Font = New Font("Arial", mVelkostFont, FontStyle.Regular)

        stlpce(7).Sirka = 80
        stlpce(7).Hlavicka = "Nočný prípl."
        stlpce(7).NazovStlpca = "NoPrip"
        stlpce(7).FarbaF = Brushes.Black
        stlpce(7).FarbaB = Brushes.LightBlue
        stlpce(7).Font = New Font("Arial", mVelkostFont, FontStyle.Regular)

        stlpce(8).Sirka = 130
        stlpce(8).Hlavicka = "Stav"
        stlpce(8).NazovStlpca = "Stav"
        stlpce(8).FarbaF = Brushes.Black
        stlpce(8).FarbaB = Brushes.LightBlue
        stlpce(8).Font = New Font("Arial", mVelkostFont, FontStyle.Regular)

        ' The countdown starts full. The panel shows the text from Init, and its time is only
        ' updated on the first tick or on Enter.
        mStartCas = cInterval

        Timer1.Start()

        frmInfoPanelTmr = New frmInfoPanelTimer
        frmInfoPanelTmr.Init("Pre ponechanie zobrazenia otvoreného okna priložte kartu k snímaciemu zariadeniu do:", False)
        frmInfoPanelTmr.Show()


        Return True

    End Function

    ''' <summary>
    ''' Maps day numbers "1" to "7" to short day names. Any other value, including "", is returned
    ''' unchanged.
    ''' </summary>
    Private Function FormatujDenX(ByVal Den As String) As String

        Select Case Den
            Case "1" : Den = "Pon"
            Case "2" : Den = "Uto"
            Case "3" : Den = "Str"
            Case "4" : Den = "Štv"
            Case "5" : Den = "Pia"
            Case "6" : Den = "Sob"
            Case "7" : Den = "Ned"
        End Select

        Return Den
    End Function


    ''' <summary>
    ''' Same mapping as FormatujDenX, but it takes an Object and returns "" for DBNull.
    ''' </summary>
    Private Function FormatujDen(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            Dim mR As String = o
            Select Case mR
                Case "1" : mR = "Pon"
                Case "2" : mR = "Uto"
                Case "3" : mR = "Str"
                Case "4" : mR = "Štv"
                Case "5" : mR = "Pia"
                Case "6" : mR = "Sob"
                Case "7" : mR = "Ned"
            End Select
            Return mR
        Else
            Return ("")
        End If

    End Function


    ''' <summary>
    ''' Maps day-type codes "1" to "6" to labels. Unknown codes pass through unchanged, and DBNull
    ''' gives "".
    ''' </summary>
    Private Function FormatujTypDna(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            Dim mR As String = o
            Select Case mR
                Case "1" : mR = "Prac. deň"
                Case "2" : mR = "Sobota"
                Case "3" : mR = "Nedeľa"
                Case "4" : mR = "Št. sviatok"
                Case "5" : mR = "Neprac.deň"
                Case "6" : mR = "Prac.deň DA"
            End Select
            Return mR
        Else
            Return ("")
        End If

    End Function

    ''' <summary>
    ''' Same mapping as FormatujTypDna for a string that is already known not to be DBNull.
    ''' </summary>
    Private Function FormatujTypDnaX(ByVal TypDna As String) As String
        Select Case TypDna
            Case "1" : TypDna = "Prac. deň"
            Case "2" : TypDna = "Sobota"
            Case "3" : TypDna = "Nedeľa"
            Case "4" : TypDna = "Št. sviatok"
            Case "5" : TypDna = "Neprac.deň"
            Case "6" : TypDna = "Prac.deň DA"
        End Select

        Return TypDna
    End Function


    ''' <summary>
    ''' A leading "*" is removed and " K" is appended afterwards. The rest is normalised by a round
    ''' trip through HMTime, so "*x" becomes the HMTime form of x followed by " K".
    ''' </summary>
    Private Function FormatujHMTime(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            Dim mR As String = o
            If mR = "" Then
                Return ""
            End If
            Dim textPostfix As String = ""
            If Mid(mR, 1, 1) = "*" Then
                textPostfix = " K"
                mR = Mid(mR, 2)
            End If
            mR = HMTime.HMTimeToString(HMTime.StringToHMTime(mR)) & textPostfix
            Return mR
        Else
            Return ("")
        End If

    End Function


    ''' <summary>
    ''' On Enter, a buffer that differs from CisloKartyInfoPanel closes the form. A match, for
    ''' example "123" typed when the card number is "123", refills the countdown. Either way the
    ''' buffer is cleared. Escape always closes.
    ''' </summary>
    Private Sub frmDochZam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Enter Then
            If mPamat <> CisloKartyInfoPanel Then
                Me.Close()
            End If
            mStartCas = cInterval
            ' With mStartCas 20, this displays "00:20". The flag is True only when fewer than 5
            ' ticks remain.
            frmInfoPanelTmr.ZobrazCas("00:" & Strings.Right("00" & mStartCas, 2), mStartCas < 5)
            mPamat = ""
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmDochZam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The carriage return is skipped, so the buffer holds only the typed card digits.
        If e.KeyChar <> vbCr Then
            mPamat = mPamat & e.KeyChar
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' One tick per second of display. At 9 the panel shows "00:09", and when the count reaches
        ' 0 the form closes.
        mStartCas = mStartCas - 1
        frmInfoPanelTmr.ZobrazCas("00:" & Strings.Right("00" & mStartCas, 2), mStartCas < 5)
        If mStartCas = 0 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Every close path passes here: timeout, Escape and a wrong card. It stops the countdown and
    ''' closes the info panel created in Init.
    ''' </summary>
    Private Sub frmDochZamIP4_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Timer1.Stop()

        frmInfoPanelTmr.Close()
    End Sub

End Class
