' Shows one employee's attendance for the previous and the current month as two tables painted
' side by side on the first screen, with the employee's full name above them and, under the
' current month, a footer of closed interruption totals. The form's construction reads
' Main.GlobalLib, so that must be set first. The caller sets OsCislo and the mode flags, then
' calls Init, which checks the database connection, fills column descriptors 0 to 9 in stlpce and
' creates the Graphics that all later drawing uses. Load records the screen size. Each Paint
' reloads the data through ZobrazDoch and restarts a countdown that closes the form; keystrokes or
' the close button can close it sooner.
Option Compare Text
Imports CalriTro.CGlobalLibrary
Imports CalriTro.HMTime
Imports CalriTro.CMsgText
Imports System.Drawing.Text

Public Class frmDochZamIP5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Layout and look of one table column. SurX is not set by Init but recomputed by ZobrazDoch
    ''' for each table, because the same descriptors serve both the left and the right table.
    ''' </summary>
    Private Structure Xstlpec
        Dim Sirka As Int32
        Dim Hlavicka As String
        Dim NazovStlpca As String
        Dim FarbaF As Brush
        Dim FarbaB As Brush
        Dim SurX As Int32
        Dim Font As Font
    End Structure

    ''' <summary>
    ''' Created once in Init with CreateGraphics; Paint and ZobrazDoch draw through it rather than
    ''' through the PaintEventArgs graphics, so Init must run before the first Paint.
    ''' </summary>
    Private mFormGFX As Graphics

    Private mPPK As Boolean = False

    ''' <summary>
    ''' Bold header-row font built in Init.
    ''' </summary>
    Private mFontHlav As Font
    ''' <summary>
    ''' Large bold font for the employee name and month titles, rebuilt on every Paint.
    ''' </summary>
    Private mFontN As Font
    ''' <summary>
    ''' Employee full name set in Init and centred at the top in Paint.
    ''' </summary>
    Private mCMZ As String

    ''' <summary>
    ''' Init fills stlpce indices 0 to mPocetStlpcov - 1, and ZobrazDoch treats the last of these as
    ''' the stretchable column.
    ''' </summary>
    Private mPocetStlpcov As Int32 = 10
    '******************************************************************************************
    Private stlpce() As Xstlpec
    ''' <summary>
    ''' Left margin of each table; ZobrazDoch also subtracts it twice from the half-screen width
    ''' when sizing the last column.
    ''' </summary>
    Private mPLokraj As Int32 = 15
    ''' <summary>
    ''' Horizontal gap between columns, and how far the grey frame reaches out from a cell.
    ''' </summary>
    Private mMedzX As Int32 = 2
    ''' <summary>
    ''' Vertical gap between rows, and how far the grey frame reaches above and below a cell.
    ''' </summary>
    Private mMedzY As Int32 = 2
    ''' <summary>
    ''' Padding above and below the text in a cell; each row is mFontHeight + 2 * mBOkr tall.
    ''' </summary>
    Private mBOkr As Int32 = 1
    ''' <summary>
    ''' Left indent of left-aligned cell text.
    ''' </summary>
    Private mPosunX As Int32 = 4
    Private mVelkostFont As Int32 = 10
    Private mVelkostFontHlavN As Int32 = 8
    ''' <summary>
    ''' Height of column 0's font, taken in Init; all row heights are derived from it.
    ''' </summary>
    Private mFontHeight As Int32
    '******************************************************************************************
    Private mVelkostFontN As Int32 = 22
    Private mNazovFontN As String = "Arial"
    Private mFontHeightN As Int32
    '******************************************************************************************
    Private mScreenWidth As Int32
    Private mScreenHeight As Int32
    '******************************************************************************************
    Private cInterval As Integer = Main.GlobalLib.Nastavenia.InfoPanelCloseSec
    ''' <summary>
    ''' Characters typed while the panel is open; the KeyPress and TimerVstup handlers close the
    ''' form based on its length.
    ''' </summary>
    Private mPosledneZadaneCislo As String
    ''' <summary>
    ''' Countdown value shown in lblCasDo; Paint resets it to cInterval and Timer1 decrements it.
    ''' </summary>
    Private mStartCas As Int32
    Public CisloKartyInfoPanel As String
    Public OsCislo As String
    '*****************************************************************************************
    Public ModEnter As Boolean
    ''' <summary>
    ''' When True, Load shows the close button.
    ''' </summary>
    Public ModInfoPanel6 As Boolean
    '******************************************************************************************
    Dim dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Dim memTSviatky As Data.DataTable
    Dim memTVstup As Data.DataTable

    '******************************************************************************************
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H2000000 is WS_EX_COMPOSITED, which has Windows double-buffer the form and its
            ' child controls, reducing flicker from the direct drawing.
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

    '******************************************************************************************
    Private Function ZobrazDoch(ByVal ObdobieOd As Date, ByVal ObdobieDo As Date, ByVal x As Int32,
                               ByVal y As Int32, Optional ByVal AjSumarPrerusUzav As Boolean = False) As Boolean

        ' Draws one month's table with its left edge at x. The incoming y is the space already
        ' used above, and the table is placed halfway down the remaining height. With
        ' AjSumarPrerusUzav it also draws the interruption footer at the bottom of the screen. It
        ' returns False, with nothing drawn, if DochZam cannot initialise or process the month.
        Dim j, i As Int32
        ' Reserves 32 font heights for the rows when centring vertically.
        Dim PocRiadkov As Int32 = 32 * mFontHeight

        ' Example: screen height 1040, incoming y 70, mFontHeight 16 (512 reserved) and title font
        ' height 34 give (1040 - 70 - 512 - 34) \ 2 = 212.
        y = (mScreenHeight - y - PocRiadkov - mFontN.Height) \ 2

        '******************** zistenie sirky tabulky v obd. hodnotach ****************************
        Dim sur As Int32 = 0
        Dim fSpolu As Int32 = 0
        ' Places columns left to right, each followed by an mMedzX gap. Column 7 at width 0 still
        ' takes its gap. sur is relative to the table start, so the width of the last column does
        ' not depend on x.
        For j = 0 To mPocetStlpcov - 2
            stlpce(j).SurX = sur + x
            sur = sur + stlpce(j).Sirka + mMedzX
            fSpolu = fSpolu + stlpce(j).Sirka + mMedzX
        Next
        stlpce(mPocetStlpcov - 1).SurX = sur + x
        ' The last column takes what is left of half the screen. Example with PMKD shown: the
        ' widths plus 9 gaps total 494. On a 1920-pixel screen it gets 960 - 30 - 494 = 436, and
        ' fSpolu becomes 930. This overrides the width Init gives it.
        stlpce(mPocetStlpcov - 1).Sirka = (mScreenWidth \ 2) - (2 * mPLokraj) - sur
        fSpolu = fSpolu + stlpce(mPocetStlpcov - 1).Sirka
        '*****************************************************************************************
        Dim oDochZam As New CalriTro.DochZam
        oDochZam.DBConn = dbConn
        oDochZam.Nastavenia = Main.GlobalLib.Nastavenia
        oDochZam.GlobalLibX = Main.GlobalLib
        oDochZam.AktualnyCas = Now
        oDochZam.ObdobieOd = ObdobieOd
        oDochZam.ObdobieDo = ObdobieDo
        oDochZam.Zam = OsCislo
        oDochZam.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eJedenZam
        ' InitA, then InitB, then SpracujDochadzkuZam must run in this order. Afterwards
        ' TableSumarDoch and TableDennyPrehlad hold the month's summary and its daily rows.
        oDochZam.InitA()
        If Not oDochZam.InitB() Then Return False
        Dim zam As New CalriTro.Zamestnanec
        NacitajZamCelyObj(OsCislo, zam)
        If Not oDochZam.SpracujDochadzkuZam(ObdobieOd, ObdobieDo, zam, False) Then Return False
        Dim xTableSum As Data.DataTable = oDochZam.TableSumarDoch
        Dim xTablePrehlad As Data.DataTable = oDochZam.TableDennyPrehlad
        '**********************************************************************************
        Dim oFill As Brush = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis))
        Dim Size As New SizeF
        ' Month and year without leading zeros, centred over the full table width fSpolu.
        Dim Akt As String = ObdobieOd.Month & "/" & ObdobieOd.Year

        Size.Height = mFontN.Height
        Dim RozdSize = mFormGFX.MeasureString(Akt, mFontN, Size)
        Dim xac As Int32 = (fSpolu - RozdSize.Width) \ 2
        mFormGFX.DrawString(Akt, mFontN, oFill, xac + x, y + 2)
        oFill.Dispose()
        y = y + mFontN.Height + mMedzY
        Size.Height = mFontHeight
        '*****************************************************************************************
        mFormGFX.FillRectangle(Brushes.White, x, y, fSpolu, mFontHeight + 2 * mBOkr)

        For i = 0 To mPocetStlpcov - 1
            Size.Width = stlpce(i).Sirka
            ' Measuring with the width limited to the column gives the width the header will use,
            ' so it can be centred in its column.
            RozdSize = mFormGFX.MeasureString(stlpce(i).Hlavicka, mFontHlav, Size)
            xac = stlpce(i).SurX + (stlpce(i).Sirka - RozdSize.Width) \ 2
            mFormGFX.DrawString(stlpce(i).Hlavicka, mFontHlav, Brushes.Black, xac, y + 2)
        Next
        '*****************************************************************************************
        y = y + mFontHeight + 2 * mBOkr + mMedzY
        '*****************************************************************************************
        Dim rSirka As New SizeF
        Dim r As DataRow
        Dim bg As Brush
        Dim Text, Kod As String
        Dim FarbaF, FarbaB As Brush
        Dim TextM, RozdielSum As String

        Dim oFillGrey As Brush = New SolidBrush(Color.Gray)

        ' On a white form background, each cell gets a grey frame that extends mMedzX/mMedzY
        ' beyond it, so the white cells stay visible.
        Dim sivyRamcek As Boolean = False 'zvysena kontrolu na skutocne vykreslovanie, rozhoduje spaleheava spravca
        If (CType(Me.BackColor.ToArgb, Integer) = CType(Color.White.ToArgb, Integer)) Then
            sivyRamcek = True
        End If

        cmdClose.ForeColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis)

        ' One row per record of the daily overview. After each row y advances by mFontHeight + 2 *
        ' mBOkr + mMedzY.
        For Each r In xTablePrehlad.Rows
            j = 0
            bg = stlpce(j).FarbaB

            '**************************************************************************************
            Select Case r.Item("Sviatok") & ""
                Case "1"
                    bg = Main.GlobalLib.gBrushSN
                Case "3"
                    bg = Main.GlobalLib.gBrushSNSvi(New Rectangle(stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight))
                Case "2"
                    bg = Main.GlobalLib.gBrushSvi
            End Select
            ' Kod keeps the first non-empty KodKal of the month. It is used later to load the
            ' calendar for converting times into whole days.
            If Kod = "" Then
                Kod = r.Item("KodKal") & ""
            End If
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            mFormGFX.FillRectangle(bg, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
            If (r.Item("Sviatok") & "") = "3" Then bg.Dispose()

            Text = (r.Item("Datum") & " ") & r.Item("Den")
            mFormGFX.DrawString(Text, stlpce(j).Font, stlpce(j).FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)
            '**************************************************************************************
            j = 1
            FarbaF = stlpce(j).FarbaF
            ' The arrival is drawn in red when GrVyhodnotPri is "2", and the departure when it is
            ' "3".
            If (r.Item("GrVyhodnotPri") & "") = "2" Then FarbaF = Brushes.Red
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            mFormGFX.FillRectangle(stlpce(j).FarbaB, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
            Text = r.Item("Prichod") & ""
            mFormGFX.DrawString(Text, stlpce(j).Font, FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)
            '**************************************************************************************
            j = 2
            FarbaF = stlpce(j).FarbaF
            If (r.Item("GrVyhodnotPri") & "") = "3" Then FarbaF = Brushes.Red
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            mFormGFX.FillRectangle(stlpce(j).FarbaB, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
            Text = r.Item("Odchod") & ""
            mFormGFX.DrawString(Text, stlpce(j).Font, FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)
            '**************************************************************************************
            bg = stlpce(j).FarbaB
            Select Case r.Item("Chyba") & ""
                Case "0"
                Case "10", "12", "13", "14"
                Case Else
                    bg = Main.GlobalLib.gBrushDochZleStriedanie
            End Select

            '**************************************************************************************
            j = 3
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            mFormGFX.FillRectangle(bg, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
            ' The worked-time column name comes from DochZam's KodStlpcaOdprac property and is not
            ' fixed here.
            Text = FormatHHMM(r(oDochZam.KodStlpcaOdprac) & "")
            mFormGFX.DrawString(Text, stlpce(j).Font, stlpce(j).FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)
            '**************************************************************************************
            j = 4
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            mFormGFX.FillRectangle(bg, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
            Text = FormatHHMM(r("OdpracNahrada") & "")
            mFormGFX.DrawString(Text, stlpce(j).Font, stlpce(j).FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)
            '**************************************************************************************
            j = 5
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            mFormGFX.FillRectangle(bg, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
            Text = FormatHHMM(r("NeodpracSv") & "")
            mFormGFX.DrawString(Text, stlpce(j).Font, stlpce(j).FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)

            '**************************************************************************************
            j = 6
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            FarbaB = stlpce(j).FarbaB
            FarbaF = stlpce(j).FarbaF
            ' A non-empty Tolerancia turns the background yellow. The text is red when the value
            ' starts with "-", and green when its seconds are positive.
            If (r.Item("Tolerancia") & "") <> "" Then FarbaB = Brushes.Yellow
            TextM = r.Item("PM") & ""
            If Mid(TextM, 1, 1) = "-" Then
                FarbaF = Brushes.Red
            ElseIf StringToSek(TextM) > 0 Then
                FarbaF = Brushes.Green
            End If
            Text = FormatHHMM(r.Item("PM") & "")
            ' An empty difference gets the row background instead of the yellow one, and no text.
            If Text = "" Then
                mFormGFX.FillRectangle(bg, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
            Else
                mFormGFX.FillRectangle(FarbaB, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
                rSirka = New SizeF
                rSirka = mFormGFX.MeasureString(Text, stlpce(j).Font)
                ' The text is right-aligned: \ binds tighter than -, so the measured width is
                ' rounded to whole pixels first and then subtracted from the column's right edge.
                i = stlpce(j).SurX + stlpce(j).Sirka - rSirka.Width \ 1
                mFormGFX.DrawString(Text, stlpce(j).Font, FarbaF, i, y + mBOkr)
            End If
            '**************************************************************************************
            j += 1
            ' When the setting is off, column 7 has width 0 and nothing is drawn in it.
            If Main.GlobalLib.Nastavenia.ZobrazPMKD = "1" Then
                If sivyRamcek = True Then
                    mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
                End If
                mFormGFX.FillRectangle(bg, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
                Text = r.Item("PMKD") & ""

                mFormGFX.DrawString(Text, stlpce(j).Font, stlpce(j).FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)
            End If
            '**************************************************************************************
            j += 1
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            mFormGFX.FillRectangle(bg, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)

            Text = FormatHHMM(r("NadcasDenny") & "")
            mFormGFX.DrawString(Text, stlpce(j).Font, stlpce(j).FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)

            '**************************************************************************************
            j += 1
            If sivyRamcek = True Then
                mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
            End If
            mFormGFX.FillRectangle(bg, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)

            Text = ""
            ' Interruption columns start at mIndexColPrerusDennyPrehlad and run to the last
            ' column. Each one with a positive time adds "abbreviation: HH:MM".
            For i = oDochZam.mIndexColPrerusDennyPrehlad To oDochZam.TableDennyPrehlad.Columns.Count - 1
                Dim col As Data.DataColumn = oDochZam.TableDennyPrehlad.Columns(i)
                If StringToSek(r.Item(col.ColumnName) & "") > 0 Then
                    If Text <> "" Then Text = Text & ", "
                    Dim aRx As String = Text & VratSkratkuPrerus(col.Caption) & ": " & FormatHHMM(r.Item(col.ColumnName) & "")

                    rSirka = mFormGFX.MeasureString(aRx, stlpce(j).Font)
                    ' A candidate that would not fit the column ends the list with " ... " after
                    ' the entries that do fit.
                    If rSirka.Width < stlpce(j).Sirka Then

                        Text = aRx
                    Else
                        Text = Text & " ... "
                        Exit For
                    End If
                End If
            Next

            Text = FormatHHMM(Text)
            mFormGFX.DrawString(Text, stlpce(j).Font, stlpce(j).FarbaF, stlpce(j).SurX + mPosunX, y + mBOkr)
            '**************************************************************************************
            '**************************************************************************************
            y = y + mFontHeight + 2 * mBOkr + mMedzY

        Next

        ' Month summary row below the last day. The total difference goes under column 6, coloured
        ' by the same sign rule as the daily values.
        j = 6
        FarbaB = stlpce(j).FarbaB
        FarbaF = stlpce(j).FarbaF


        RozdielSum = FormatHHMM(xTableSum.Rows(0).Item("RozdielSum") & "")

        If Mid(RozdielSum, 1, 1) = "-" Then
            FarbaF = Brushes.Red
        ElseIf StringToSek(RozdielSum) > 0 Then
            FarbaF = Brushes.Green
        End If

        If sivyRamcek = True Then
            mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
        End If
        mFormGFX.FillRectangle(FarbaB, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
        rSirka = mFormGFX.MeasureString(RozdielSum, stlpce(j).Font)
        i = stlpce(j).SurX + stlpce(j).Sirka - rSirka.Width \ 1
        mFormGFX.DrawString(RozdielSum, stlpce(j).Font, FarbaF, i, y + mBOkr)
        '**************************************************************************************
        If Main.GlobalLib.Nastavenia.ZobrazPMKD = "1" Then
            j = 8
        Else
            j = 8
        End If
        ' The overtime total goes under column 8, right-aligned like the difference.
        FarbaB = stlpce(j).FarbaB
        FarbaF = stlpce(j).FarbaF

        RozdielSum = FormatHHMM(xTableSum.Rows(0).Item("Nadcas") & "")
        If Mid(RozdielSum, 1, 1) = "-" Then
            FarbaF = Brushes.Red
        ElseIf StringToSek(RozdielSum) > 0 Then
            FarbaF = Brushes.Green
        End If
        If sivyRamcek = True Then
            mFormGFX.FillRectangle(oFillGrey, stlpce(j).SurX - mMedzX, y - mMedzY, stlpce(j).Sirka + 2 * mMedzX, mFontHeight + 2 * mBOkr + 2 * mMedzY)
        End If
        ' The grey brush is last needed just above, so it is released here.
        oFillGrey.Dispose()
        mFormGFX.FillRectangle(FarbaB, stlpce(j).SurX, y, stlpce(j).Sirka, mFontHeight + 2 * mBOkr)
        rSirka = mFormGFX.MeasureString(RozdielSum, stlpce(j).Font)
        i = stlpce(j).SurX + stlpce(j).Sirka - rSirka.Width \ 1
        mFormGFX.DrawString(RozdielSum, stlpce(j).Font, FarbaF, i, y + mBOkr)
        '**************************************************************************************
        y = y + mFontHeight + mMedzY
        ' Footer of closed interruptions. Each one shows as "name: entitlement / used", and the
        ' entries are separated by spaces.
        If AjSumarPrerusUzav Then
            Dim kat As New CalriTro.PrerusenieOp
            kat.Init(Main.GlobalLib.DBConnection, False)
            kat.LoadData()
            '***********************************************
            Dim ret As String = ""
            Dim TableSumarPrerUzav As DataTable = oDochZam.TableSumarPrerUzav
            If Not TableSumarPrerUzav Is Nothing Then
                Dim oKal As New CalriTro.KalendarOp

                Dim kal As CalriTro.Kalendar = Nothing
                ' Days mode needs both the setting and a month calendar code. The code's single
                ' quotes are doubled so it can be embedded in the filter string.
                If Main.GlobalLib.Nastavenia.IP5PrepDni = "1" And Kod <> "" Then
                    oKal.Init(Main.GlobalLib.DBConnection, False)
                    oKal.WhereString = "KodKal='" & Replace(Kod, "'", "''") & "'"
                    oKal.LoadData()
                    If oKal.cisDataTable.Rows.Count > 0 Then kal = oKal.CreateCisObj(oKal.cisDataTable.Rows(0))

                End If

                For Each r In TableSumarPrerUzav.Rows
                    Dim Caption As String = r.Item("SkrPrerus") & ""
                    Dim Limit As String = "00:00"
                    Dim CerpACeleDni As String = "0/0"
                    Dim rsKat() As DataRow = kat.cisDataTable.Select("KodPrerus='" & r!KodPrerus & "'")
                    ' The interruption's full name from the catalogue replaces the abbreviation
                    ' only when exactly one catalogue row matches.
                    If rsKat.Length = 1 Then Caption = rsKat(0)!NazovPrerus
                    '****************************************************** 
                    If r.Item("SumarPrerusUzav") & "" <> "" Then Limit = r.Item("SumarPrerusUzav") & ""
                    If ret <> "" Then ret = ret & "            "
                    If Main.GlobalLib.Nastavenia.IP5PrepDni = "1" And Not kal Is Nothing Then
                        ' In days mode, both times are divided by the calendar's full-day length
                        ' before zaokruhlenie2. Example: a Limit of "16:00" (57600 s) with an
                        ' "08:00" day (28800 s) gives 2.
                        CerpACeleDni = zaokruhlenie2(StringToSek(r.Item("Limit") & "") / TimeToSek(kal.DlzkaCelodenne), 0, 1) &
                                       " / " &
                                       zaokruhlenie2(StringToSek(Limit) / TimeToSek(kal.DlzkaCelodenne), 0, 1)
                        ret = ret & Caption & ": " & CerpACeleDni
                    Else
                        ret = ret & Caption & ": " & r.Item("Limit") & " / " & Limit
                    End If
                Next
            End If
            If ret <> "" Then ret = "(Nárok / Čerpané):               " & ret
            '****************************************************
            Using fPata As New Font(mNazovFontN, 14, FontStyle.Regular)
                ' Light grey band near the bottom edge of the screen. The text is centred on
                ' (mScreenWidth - 20) \ 2. Example: screen width 1920 and text width 800 give x =
                ' 950 - 400 = 550.
                mFormGFX.FillRectangle(Brushes.LightGray, 20, mScreenHeight - 25, mScreenWidth - 40, 30)
                rSirka = mFormGFX.MeasureString(ret, fPata)
                i = ((mScreenWidth - 20) \ 2) - (rSirka.Width \ 1) \ 2
                mFormGFX.DrawString(ret, fPata, Brushes.Black, i, mScreenHeight - 22)
            End Using
        End If

    End Function
    '*****************************************************************************************************
    Private Function VratSkratkuPrerus(ByVal caption As String) As String
        ' Returns the caption text before the first "|", or the whole caption if it has none.
        Dim ar() As String
        ar = Split(caption, "|")
        Return ar(0)
    End Function

    ''' <summary>
    ''' Must run before the form is painted. It returns False, after showing message "110", when
    ''' there is no connection or it is closed.
    ''' </summary>
    Public Function Init() As Boolean
        If dbConn Is Nothing Then
            MessageWDS("110", , , )
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            MessageWDS("110", , , )
            Return False
        End If

        ' Processes pending window messages before the employee and column setup continue.
        Application.DoEvents()

        mFontHlav = New Font(mNazovFontN, mVelkostFontHlavN, FontStyle.Bold)

        Dim zam As New CalriTro.Zamestnanec
        Dim r As Object = Nothing
        CGlobalFrm.NacitajZam(r, OsCislo, zam)
        If Not zam Is Nothing Then
            mCMZ = Main.GlobalLib.CeleMenoZam(zam)
        End If
        ' ReDim allocates indices 0 through mPocetStlpcov; only 0 to 9 are filled below.
        ReDim stlpce(mPocetStlpcov)
        '********************************************************************************************
        stlpce(0).Sirka = 95
        stlpce(0).Hlavicka = "Dátum"
        stlpce(0).NazovStlpca = "Datum"
        stlpce(0).FarbaF = Brushes.Black
        stlpce(0).FarbaB = Brushes.White
        stlpce(0).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        ' Row heights in ZobrazDoch depend on this value, so it is taken from the first column's
        ' font.
        mFontHeight = stlpce(0).Font.Height
        '********************************************************************************************
        stlpce(1).Sirka = 45
        stlpce(1).Hlavicka = "Príchod"
        stlpce(1).NazovStlpca = "Prichod"
        stlpce(1).FarbaF = Brushes.Black
        stlpce(1).FarbaB = Brushes.White
        stlpce(1).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        '********************************************************************************************
        stlpce(2).Sirka = 45
        stlpce(2).Hlavicka = "Odchod"
        stlpce(2).NazovStlpca = "Odchod"
        stlpce(2).FarbaF = Brushes.Black
        stlpce(2).FarbaB = Brushes.White
        stlpce(2).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        '********************************************************************************************
        stlpce(3).Sirka = 45
        stlpce(3).Hlavicka = "Odprac."
        stlpce(3).NazovStlpca = "Odprac"
        stlpce(3).FarbaF = Brushes.Black
        stlpce(3).FarbaB = Brushes.White
        stlpce(3).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        '********************************************************************************************
        stlpce(4).Sirka = 45
        stlpce(4).Hlavicka = "Náhr."
        stlpce(4).NazovStlpca = "Nahrada"
        stlpce(4).FarbaF = Brushes.Black
        stlpce(4).FarbaB = Brushes.White
        stlpce(4).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        '********************************************************************************************
        stlpce(5).Sirka = 45
        stlpce(5).Hlavicka = "Náhr.sv."
        stlpce(5).NazovStlpca = "Nahrada"
        stlpce(5).FarbaF = Brushes.Black
        stlpce(5).FarbaB = Brushes.White

        stlpce(5).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)

        '********************************************************************************************
        stlpce(5).Sirka = 45
        stlpce(5).Hlavicka = "Náhr.sv."
        stlpce(5).NazovStlpca = "Nahrada"
        stlpce(5).FarbaF = Brushes.Black
        stlpce(5).FarbaB = Brushes.White
        stlpce(5).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        '********************************************************************************************
        stlpce(6).Sirka = 52
        stlpce(6).Hlavicka = "+ / -"
        stlpce(6).NazovStlpca = "Rozdiel"
        stlpce(6).FarbaF = Brushes.Black
        stlpce(6).FarbaB = Brushes.White
        stlpce(6).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        '********************************************************************************************
        If Main.GlobalLib.Nastavenia.ZobrazPMKD = "1" Then
            stlpce(7).Sirka = 52
            stlpce(7).Hlavicka = "Sum +/-"
            stlpce(7).NazovStlpca = "PMKD"
            stlpce(7).FarbaF = Brushes.Black
            stlpce(7).FarbaB = Brushes.White
            stlpce(7).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        Else
            ' With the PMKD column hidden, width 0 keeps the slot in the layout while ZobrazDoch
            ' draws nothing there.
            stlpce(7).Sirka = 0
            stlpce(7).Hlavicka = ""
            stlpce(7).NazovStlpca = "PMKD"
            stlpce(7).FarbaF = Brushes.Black
            stlpce(7).FarbaB = Brushes.White
            stlpce(7).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        End If
        '********************************************************************************************
        stlpce(8).Sirka = 52
        stlpce(8).Hlavicka = "Nadčas"
        stlpce(8).NazovStlpca = "Nadcas"
        stlpce(8).FarbaF = Brushes.Black
        stlpce(8).FarbaB = Brushes.White
        stlpce(8).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        '********************************************************************************************
        stlpce(9).Sirka = 10
        stlpce(9).Hlavicka = "Prerušenia"
        stlpce(9).NazovStlpca = "Prerus"
        stlpce(9).FarbaF = Brushes.Black
        stlpce(9).FarbaB = Brushes.White
        stlpce(9).Font = New Font(mNazovFontN, mVelkostFont, FontStyle.Regular)
        '********************************************************************************************
        BackColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpoz)
        lblCasDo.ForeColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis)

        ' Created last, once the layout is known; every later drawing goes through this Graphics.
        mFormGFX = Me.CreateGraphics
        Return True
    End Function
    '*****************************************************************************************************
    Private Sub frmDochZam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' In Enter mode, Enter and Escape are the only keys that close the form.
        If ModEnter Then
            If e.KeyCode = Keys.Return Then Me.Close()
            If e.KeyCode = Keys.Escape Then Me.Close()
        End If
    End Sub
    '*****************************************************************************************************
    Private Sub frmDochZam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter is never added to the typed characters.
        If e.KeyChar = Chr(13) Then Exit Sub
        If Not ModEnter Then
            mPosledneZadaneCislo = mPosledneZadaneCislo & e.KeyChar
            ' Any typed character starts the entry timer; if six characters arrive before it
            ' ticks, the form closes at once.
            If Len(mPosledneZadaneCislo) > 0 Then TimerVstup.Start()
            If Len(mPosledneZadaneCislo) = 6 Then
                TimerVstup.Stop()
                Me.Close()
            End If
        Else
            mPosledneZadaneCislo = mPosledneZadaneCislo & e.KeyChar
        End If
    End Sub
    '*****************************************************************************************************
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Counts down once per tick and shows the remaining value. The form closes when it reaches
        ' exactly 0.
        mStartCas -= 1
        lblCasDo.Text = mStartCas
        lblCasDo.Refresh()
        If mStartCas = 0 Then Me.Close()
    End Sub
    '*****************************************************************************************************
    Private Sub TimerVstup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerVstup.Tick
        ' The timer fires only once. If fewer than six characters were typed, the entry is cleared
        ' and the form closes.
        TimerVstup.Stop()
        If Len(mPosledneZadaneCislo) < 6 Then
            mPosledneZadaneCislo = ""
            Me.Close()
        End If
    End Sub
    '*****************************************************************************************************
    Private Sub frmDochZamIP5_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Stops the countdown so it cannot tick again after the form closes.
        Timer1.Stop()
    End Sub
    '*****************************************************************************************************
    Private Sub frmDochZamIP5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rect As Rectangle
        ' Takes the working area of the first screen in AllScreens. Its width is split in half
        ' between the two tables.
        rect = System.Windows.Forms.Screen.AllScreens(0).WorkingArea
        mScreenWidth = rect.Width
        mScreenHeight = rect.Height
        If ModInfoPanel6 Then cmdClose.Visible = True

    End Sub
    '*****************************************************************************************************
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    '*****************************************************************************************************
    Private Sub frmDochZamIP5_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The name font is recreated on every paint, and the previous one is disposed first.
        If mFontN IsNot Nothing Then mFontN.Dispose()
        mFontN = New Font(mNazovFontN, mVelkostFontN, FontStyle.Bold)
        mFontHeightN = mFontN.Height

        Dim RozdSize As New SizeF
        RozdSize.Height = mFontHeightN
        RozdSize.Width = mScreenWidth
        Dim Size As New SizeF

        Size = mFormGFX.MeasureString(mCMZ, mFontN, RozdSize)
        Dim oFill As Brush = New SolidBrush(Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis))
        mFormGFX.DrawString(mCMZ, mFontN, oFill, (RozdSize.Width - Size.Width) \ 2, 15)
        oFill.Dispose()

        ' Both tables start below the centred name, leaving 15 pixels above it and below it.
        Dim ykor As Int32 = 30 + Size.Height

        '************ Dochadzka *********************************************************************
        Dim ObdobieOd, ObdobieDo, NowDate As Date

        '*****************************************************************************************
        NowDate = Today

        ' Steps back one month for the left table. Only the year and month are used, so a day
        ' clamped by DateAdd does not matter. The period runs from day 1 to DaysInMonth.
        NowDate = DateAdd(DateInterval.Month, -1, NowDate)
        ObdobieOd = DateSerial(NowDate.Year, NowDate.Month, 1)
        ObdobieDo = DateSerial(NowDate.Year, NowDate.Month, Date.DaysInMonth(NowDate.Year, NowDate.Month))
        ZobrazDoch(ObdobieOd, ObdobieDo, mPLokraj, ykor)

        ' Moves forward again to the current month, drawn in the right half with the interruption
        ' footer.
        NowDate = DateAdd(DateInterval.Month, 1, NowDate)
        ObdobieOd = DateSerial(NowDate.Year, NowDate.Month, 1)
        ObdobieDo = DateSerial(NowDate.Year, NowDate.Month, Date.DaysInMonth(NowDate.Year, NowDate.Month))
        ZobrazDoch(ObdobieOd, ObdobieDo, (mScreenWidth \ 2) + mPLokraj, ykor, True)
        '******************************************************************************************
        mStartCas = cInterval
        Timer1.Start()

    End Sub


End Class
