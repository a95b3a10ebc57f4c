Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Imports WinSCP

Public Class frmOSVydaj
    ''' <summary>
    ''' Set by the caller before Init. "ALL" loads every row of today's menu; any other value limits
    ''' the tiles to that KodDruhStrava and is also handed to the spare-meal dialogs opened from
    ''' this form.
    ''' </summary>
    Public DruhStravy As String
    ''' <summary>
    ''' ARGB integer used as the color of tiles added through cmdPridatVolneJedlo; tiles built from
    ''' the menu take their color from osDruhStrava instead.
    ''' </summary>
    Public FarbaDruhu As Integer
    ''' <summary>
    ''' Set when the operator starts editing tiles so AutomatickyDown does not restart timerDownload
    ''' at the end of a cycle; StartCom clears it again after a save or cancel.
    ''' </summary>
    Private mStopCom As Boolean

    ''' <summary>
    ''' Builds one ucVydajDen per menu row of today into boxes without placing them on screen;
    ''' RozmiestniDlazdice does the layout and RefreshPocetObjedVydaj fills in the real counts, so
    ''' Init calls the three in that order.
    ''' </summary>
    Private Sub VytvorDlazdice()
        Dim DBConnPRI As SqlConnection
        If DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY, True, True) Then

            Try
                Dim mStrSql As String
                Dim mDatabTable As DataTable
                Dim mDatabTableRC As DataTable
                Dim mDatabTableP As DataTable

                mDatabTable = New DataTable()
                mDatabTableRC = New DataTable()
                mDatabTableP = New DataTable()

                ' Lookup table for tile colors: each tile takes FarbaRGB from the single
                ' osDruhStrava row whose KodDruhStrava matches its menu row.
                mStrSql = "SELECT * FROM osDruhStrava"
                Dim DA As New SqlDataAdapter(mStrSql, DBConnPRI)
                DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DA.Fill(mDatabTableRC)
                DA.Dispose()

                'NACITANIE BEZNYCH DAT
                mStrSql = "SELECT * FROM osJedalnyListok WHERE DatumJL='" & FormatRRRRMMDD(Date.Today) & "'"
                ' Menu rows whose CisloJedlaJL is empty or '=' get no tile at all.
                mStrSql = mStrSql & " AND CisloJedlaJL NOT IN ('','=') "

                ' The filter value goes in as a SQL parameter. With "ALL" both the clause and the
                ' parameter are left out, so this If and the one that adds the parameter must stay
                ' in step.
                If DruhStravy <> "ALL" Then
                    mStrSql = mStrSql & " AND KodDruhStrava=@KodDruhStrava"
                End If


                DA = New SqlDataAdapter(mStrSql, DBConnPRI)
                If DruhStravy <> "ALL" Then
                    DA.SelectCommand.Parameters.AddWithValue("@KodDruhStrava", DruhStravy & "")
                End If
                DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DA.Fill(mDatabTable)
                DA.Dispose()


                'CISLA JEDAL cez PARAM
                mStrSql = "Select * from osParam"
                DA = New SqlDataAdapter(mStrSql, DBConnPRI)
                DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DA.Fill(mDatabTableP)
                DA.Dispose()

                Dim rowP() As DataRow
                Dim mCislaJedal1a As String
                mCislaJedal1a = ""
                Dim mCislaJedal1b As String
                mCislaJedal1b = ""

                ' Each of the two osParam values is copied to every tile. If a key is missing or
                ' appears more than once, Length is not 1 and the tiles get an empty string.
                rowP = mDatabTableP.Select("KodParam='CislaJedal1a'")
                If rowP.Length = 1 Then
                    mCislaJedal1a = rowP(0).Item("HodnotaParam") & ""
                End If
                rowP = mDatabTableP.Select("KodParam='CislaJedal1b'")
                If rowP.Length = 1 Then
                    mCislaJedal1b = rowP(0).Item("HodnotaParam") & ""
                End If

                ' Sizes boxes to exactly the number of menu rows. With no rows this is ReDim to
                ' -1, which in VB.NET yields an empty array, so every later loop over boxes simply
                ' runs zero times.
                ReDim Preserve boxes(mDatabTable.Rows.Count - 1)

                Dim row As DataRow
                Dim k As ucVydajDen
                Dim mColorTable() As DataRow
                Dim i As Integer

                Dim PocetObj As Integer
                Dim PocetVyd As Integer

                ' Counts start at zero here; the real ordered and issued numbers are written later
                ' by RefreshPocetObjedVydaj.
                i = 0
                PocetObj = 0
                PocetVyd = 0
                For Each row In mDatabTable.Rows
                    k = New ucVydajDen()
                    k.Size = New Size(200, 600)
                    ' The control name and CisloJedla both come from the menu row. CisloJedla is
                    ' the key that refresh, employee loading and save all use to match a tile to
                    ' database rows.
                    k.Name = "ucJedlo" & row("CisloJedlaJL")
                    k.Nazov = row("PopisJL")
                    k.CisloJedla = row("CisloJedlaJL")
                    k.PocetObj = PocetObj
                    k.PocetVyd = PocetVyd
                    k.PocetVolneObj = PocetObj
                    k.PocetVolneVyd = PocetVyd

                    k.CisloJedal1a = mCislaJedal1a
                    k.CisloJedal1b = mCislaJedal1b

                    ' If the type code has no row, or several rows, in osDruhStrava the tile falls
                    ' back to white.
                    mColorTable = mDatabTableRC.Select("KodDruhStrava='" & row("KodDruhStrava") & "'")
                    If mColorTable.Length = 1 Then
                        k.Farba = Color.FromArgb(CInt(mColorTable(0)("FarbaRGB")))
                    Else
                        k.Farba = Color.White
                    End If
                    k.DruhStravy = row("KodDruhStrava")


                    ' Tiles report back through these events: a count change arms save and cancel,
                    ' a removal re-lays out the screen, a cancel request reverses an issue, and a
                    ' spare-count request opens frmOSVolneJedlo.
                    AddHandler k.OnZmenaPoctu, AddressOf ucVydajDen_OnZmenaPoctu
                    AddHandler k.OnRemove, AddressOf ucVydajDen_OnRemove
                    AddHandler k.OnZrusitObjednavku, AddressOf ucVydajDen_OnZrusitObjednavku
                    AddHandler k.OnPocetVolnych, AddressOf ucVydajDen_OnPocetVolnych

                    boxes(i) = k
                    i = i + 1

                Next

            Catch ex As Exception
                ' Load errors are shown in a message box and also written to the log with the os01
                ' tag.
                MsgBox(ex.Message)
                ZapisDoProtokolSuboru("Chyba" + vbNewLine + "#err(os01)# " + ex.Message)
            End Try
        End If


        ' Runs after both the success and failure paths, so the connection is closed whether or
        ' not the open succeeded or the load threw.
        DBConnectionCLOSE(DBConnPRI)
    End Sub

    ''' <summary>
    ''' Centers the visible tiles in one row with equal gaps. The panel spans the working-area
    ''' width, sits 74 pixels from the top and is 223 pixels shorter than the working area; tiles
    ''' are 200×600 and vertically centered. The gap is (width − n·200) \ (n+1) and tile j is placed
    ''' at gap·(j+1) + 200·j. Example: width 1920 and 4 visible tiles gives gap (1920−800)\5 = 224,
    ''' so the x positions are 224, 648, 1072 and 1496.
    ''' </summary>
    Private Sub RozmiestniDlazdice()
        ' Clearing first means tiles flagged Vymazany simply disappear from the panel when only
        ' the visible ones are added back.
        pnlArea.Controls.Clear()
        Dim mobr_sir As Integer
        Dim mobr_vys As Integer
        mobr_sir = Screen.PrimaryScreen.WorkingArea.Width
        mobr_vys = Screen.PrimaryScreen.WorkingArea.Height

        Try
            pnlArea.Width = mobr_sir
            pnlArea.Height = mobr_vys - 223
            pnlArea.Left = 0
            pnlArea.Top = 74

            Dim mPaddingSciana As Integer


            mPaddingSciana = 10


            Dim mPadTop As Integer
            Dim mDlazkySirka As Integer
            Dim j As Integer
            Dim k As Integer

            j = 0


            ' First pass counts the tiles not flagged Vymazany; only these get a slot in the row.
            For k = 0 To boxes.Length - 1
                If boxes(k).Vymazany = False Then
                    j = j + 1
                End If
            Next

            mPadTop = (pnlArea.Height - 600) \ 2
            mDlazkySirka = 200

            ' With more tiles than the width holds, the gap becomes negative and tiles overlap
            ' rather than wrap to a second row.
            mPaddingSciana = (mobr_sir - j * mDlazkySirka) \ (j + 1)

            j = 0
            For k = 0 To boxes.Length - 1
                If boxes(k).Vymazany = False Then
                    boxes(k).Location = New Point((mPaddingSciana * (j + 1)) + (mDlazkySirka * (j)), mPadTop)
                    pnlArea.Controls.Add(boxes(k))
                    j = j + 1
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Entry point the caller runs after setting DruhStravy. It hides the status indicator and
    ''' notice, builds and lays out the tiles, loads the counts, then either starts terminal polling
    ''' when StrSysUSB is "0" or, for "1E", switches keyboard input to Enter-terminated mode and
    ''' takes focus. Always returns True.
    ''' </summary>
    Public Function Init() As Boolean

        cmdSave.farba = 1
        cmdZrusit.farba = 2

        ZobrazInfoCom(False, True)
        ZobrazInfoOznam("")

        VytvorDlazdice()
        RozmiestniDlazdice()
        RefreshPocetObjedVydaj()
        If gParamXMLConfig.StrSysUSB = "0" Then
            StartCom()
        End If

        If gParamXMLConfig.StrSysUSB = "1E" Then
            mEnter = True
            Me.Focus()
        End If

        Return True

    End Function

    ''' <summary>
    ''' Tiles in creation order, which is also their left-to-right screen order. Removed tiles stay
    ''' in the array and are recognised by Vymazany, so every loop over boxes checks that flag
    ''' before using a tile.
    ''' </summary>
    Private boxes() As ucVydajDen


    ''' <summary>
    ''' Collects card-reader keystrokes. In the default mode (mEnter False) six characters complete
    ''' a card: Timer1 is stopped and the number is processed as a card scan; with fewer characters
    ''' the buffer is shown in lblMeno with an "a" prefix and Timer1 is restarted so a partial read
    ''' can be discarded. With mEnter True characters only accumulate, shown with a "b" prefix,
    ''' until Enter is handled in ProcessCmdKey or KeyDown.
    ''' </summary>
    Private Sub frmOSVydaj_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Return) Then
            If mEnter = False Then
                mPosledneZadaneCislo = mPosledneZadaneCislo & e.KeyChar
                ' Example: a reader typing 123456 reaches length 6 on the sixth key and triggers
                ' processing at once; a single stray key press is left for Timer1 to wipe.
                If Len(mPosledneZadaneCislo) >= 6 Then
                    Timer1.Stop()
                    ' Marks the scan as coming from a card, which makes a later cmdSave tag new
                    ' orders with TypZmena OBJE.
                    mDruhVstup = eDruhVstup.eZam
                    SpracujZaznamVTK(mPosledneZadaneCislo)
                    mPosledneZadaneCislo = ""
                Else
                    lblMeno.Text = "a" & mPosledneZadaneCislo
                    Timer1.Start()
                End If
            Else
                mPosledneZadaneCislo = mPosledneZadaneCislo & e.KeyChar
                lblMeno.Text = "b" & mPosledneZadaneCislo

            End If
        End If


    End Sub

    ''' <summary>
    ''' Fires after a pause in typing. If fewer than six characters arrived, the partial number is
    ''' dropped, the notice panel asks for a new scan and the timer stops. A complete six-character
    ''' number does not reach here because KeyPress clears the buffer when it processes it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If mPosledneZadaneCislo <> "" Then
            If Len(mPosledneZadaneCislo) < 6 Then
                mPosledneZadaneCislo = ""
                ZobrazInfoOznam("Chybné zosnímanie, priložte opäť kartu")
                lblMeno.Text = mPosledneZadaneCislo
                Timer1.Stop()
            End If
        End If

    End Sub

    ''' <summary>
    ''' True puts keyboard input into Enter-terminated mode; only Init sets it, and only for
    ''' StrSysUSB "1E".
    ''' </summary>
    Private mEnter As Boolean
    ''' <summary>
    ''' Characters collected since the last processed card; cleared after each processing attempt
    ''' and when the database cannot be opened.
    ''' </summary>
    Private mPosledneZadaneCislo As String
    Private mCisloKarty As String


    ''' <summary>
    ''' In Enter mode, catches Enter before the focused control sees it, keeps only the last six
    ''' collected characters and processes them as a card; returning True ends handling of the key.
    ''' With nothing collected, or outside Enter mode, the key goes on to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If mEnter = True Then
            Select Case keyData
                Case Keys.Enter

                    If mPosledneZadaneCislo <> "" Then
                        Const val As Integer = 6


                        ' Right(…, 6) keeps the last six characters: 0012345678 becomes 345678,
                        ' while shorter input such as 4521 is kept whole.
                        mPosledneZadaneCislo = Microsoft.VisualBasic.Right(mPosledneZadaneCislo, val)

                        SpracujZaznamVTK(mPosledneZadaneCislo)
                        mPosledneZadaneCislo = ""
                        Return True
                    End If
                Case Else
            End Select
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    ''' <summary>
    ''' Second Enter path in Enter mode, for any StrSysUSB other than "0". ProcessCmdKey returns
    ''' True for Enter whenever characters are collected, so in that case this handler does not
    ''' receive the key. Escape in this mode ends the whole application.
    ''' </summary>
    Private Sub frmOSVydaj_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If mEnter = True Then


            If gParamXMLConfig.StrSysUSB <> "0" Then

                If e.KeyCode = Keys.[Enter] Then
                    If mPosledneZadaneCislo <> "" Then
                        Const val As Integer = 6

                        mPosledneZadaneCislo = Microsoft.VisualBasic.Right(mPosledneZadaneCislo, val)
                        SpracujZaznamVTK(mPosledneZadaneCislo)
                        mPosledneZadaneCislo = ""
                        e.Handled = True
                    End If
                ElseIf e.KeyCode = Keys.Escape Then


                    ' Exit asks the application to close and the following End stops the process
                    ' immediately.
                    Application.[Exit]()
                    End

                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Source of the current employee: a card scan or a selection in frmOSVyberZam. cmdSave maps
    ''' the first to TypZmena OBJE and the second to OBJM.
    ''' </summary>
    Private Enum eDruhVstup
        eZam = 0
        eVydajVyberZam = 2
    End Enum

    ''' <summary>
    ''' Set just before SpracujZaznamVTK and read at save time, so it always reflects the most
    ''' recent identification.
    ''' </summary>
    Private mDruhVstup As eDruhVstup


    ''' <summary>
    ''' Turns a card number into a five-field text line of reader "USB", card, HH:mm:ss time,
    ''' dd.MM.yyyy date and flag "IN", the same layout as a terminal transaction line. It parses
    ''' that line back into a CZaznam and hands both to ZapisDoDB. OsCislo, when given, makes
    ''' ZapisDoDB look the employee up by number instead of by card. Results -3 and -2 show a
    ''' database notice, and -2 also appends the line to ErrorDB.txt; other results are left to
    ''' ZapisDoDB's own display.
    ''' </summary>
    Private Sub SpracujZaznamVTK(CK As String, Optional OsCislo As String = "")
        Dim mText As String

        Dim mDData As String()
        Dim RecordEW As CZaznam
        Dim mChyba As Boolean
        mChyba = False
        Dim TimeStr As DateTime

        Dim dbConnObj As SqlConnection
        Dim mODBCReadOK As Boolean


        Dim mVysledok As Integer
        ' On open failure the typed buffer is cleared so the next scan starts fresh, and no
        ' connection is left to close.
        mODBCReadOK = DBConnectionOPEN(Me, dbConnObj, eTypConn.PRIMARY)
        If mODBCReadOK = False Then
            ZobrazInfoOznam("Chyba pri komunikácii s databázou, zopakujte zosnimanie")

            mPosledneZadaneCislo = ""
            Exit Sub

        Else


            mText = "USB " & CK & " " & Format(Date.Now, "HH:mm:ss") & " " & Format(Date.Today, "dd.MM.yyyy") & " IN"

            mDData = Split(mText, " ")
            ' A card number that contains a space splits into more than five fields and is
            ' reported as an input error instead of being written.
            If mDData.Length = 5 Then

                RecordEW = New CZaznam
                ' Reader names longer than two characters are kept; shorter ones are zero-padded
                ' to two, so "5" becomes "05". For scans built here the name is "USB".
                If Len(Trim(mDData(0))) > 2 Then
                    RecordEW.Snimac = Trim(mDData(0))
                Else
                    RecordEW.Snimac = Microsoft.VisualBasic.Right("0" & Trim(mDData(0)), 2)
                End If

                RecordEW.CisloKarty = Trim(mDData(1))


                ' TimeStr is reused for both the time and the date parse; each result is copied
                ' into the record before the next parse overwrites it.
                If TransJeCas(Trim(mDData(2)), TimeStr, True) Then
                    RecordEW.Cas = TimeStr
                Else
                    mChyba = True
                End If

                If TransJeDatum(Trim(mDData(3)), TimeStr) Then
                    RecordEW.Datum = TimeStr
                Else
                    mChyba = True
                End If

                RecordEW.Prerusenie = Trim(mDData(4))
            Else
                mChyba = True
            End If

            ' Only a fully parsed record reaches the database; otherwise the whole built line is
            ' shown as an input error.
            If mChyba = False Then
                mVysledok = ZapisDoDB(mText, RecordEW, dbConnObj, OsCislo)
                Select Case mVysledok
                    Case -3
                        ZobrazInfoOznam("Chyba pri komunikácii s databázou, zopakujte zosnimanie")

                    Case -2
                        ZapisChybnyVstupZapisuDoDB(eTypTerminalu.eTimeprox, mText)
                        ZobrazInfoOznam("Chyba pri komunikácii s databázou, zopakujte zosnimanie")

                End Select

            Else
                ZobrazInfoOznam("Chyba vstupu " & mText)
            End If
            RecordEW = Nothing
            ' Closed on this branch only, because the failure branch above has already exited.
            DBConnectionCLOSE(dbConnObj)
        End If

    End Sub


    ''' <summary>
    ''' A tile removed itself; laying out again drops it from the panel because RozmiestniDlazdice
    ''' skips Vymazany tiles.
    ''' </summary>
    Private Sub ucVydajDen_OnRemove(ByRef cislojedla As Integer)
        RozmiestniDlazdice()
    End Sub
    ''' <summary>
    ''' Opens frmOSVolneJedlo in edit mode (PridanieVolnehoJedla False) with the tile's dish and
    ''' current count. After OK, the counts are reloaded from the database once for each tile whose
    ''' CisloJedla equals the dialog's dish.
    ''' </summary>
    Private Sub ucVydajDen_OnPocetVolnych(ByRef cislojedla As Integer, ByRef pocet As Integer)
        Dim mform As New frmOSVolneJedlo


        mform.DruhStravy = Me.DruhStravy
        mform.PridanieVolnehoJedla = False
        mform.CisloJedla = cislojedla
        mform.Mnozstvo = pocet
        If mform.ShowDialog(Me) = DialogResult.OK Then
            For Each k In boxes
                If k.CisloJedla = mform.CisloJedla Then
                    RefreshPocetObjedVydaj()

                End If
            Next
        End If
        mform.Dispose()
        mform = Nothing
    End Sub

    ''' <summary>
    ''' Reverses an issue for a tile: the osVydaj row is zeroed, the quantity is added to today's
    ''' osVolneJedlo stock for that dish (inserted if the dish has no stock row yet, incremented
    ''' otherwise), and the order in osObjed is lowered by the same quantity and tagged OBJZ.
    ''' Nothing happens when IDobj is 0 or less.
    ''' </summary>
    Private Sub ucVydajDen_OnZrusitObjednavku(ByRef cislojedla As Integer, ByRef IDobj As Integer, ByRef IDvyd As Integer, ByRef Mnozstvo As Integer, ByRef DruhStravy As String)
        Dim mSQLint As String
        Dim DBConnPRI As SqlConnection
        Dim command As SqlCommand

        If IDobj > 0 Then

            DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY)

            If IDobj > 0 Then

                Try
                    ' The issue row stays but with quantity 0 and a fresh timestamp, so the day
                    ' sums in RefreshPocetObjedVydaj drop by the reversed amount.
                    mSQLint = "UPDATE osVydaj set OsCisloVyd=@OsCisloVyd, MnozstvoVyd=@MnozstvoVyd, DatumVyd=@DatumVyd " &
                              " WHERE IDVyd = @IDVyd"
                    command = New SqlCommand
                    With command
                        .Connection = DBConnPRI
                        .CommandText = mSQLint
                        .Parameters.Add("@IDVyd", IDvyd)
                        .Parameters.Add("@OsCisloVyd", "VYDAJ")
                        .Parameters.Add("@MnozstvoVyd", 0)
                        .Parameters.Add("@DatumVyd", Date.Now)

                        .CommandTimeout = gParamXMLConfig.CmdTimeout
                        .ExecuteNonQuery()
                    End With
                    Dim mvstupneDT As New DataTable
                    ' Today's stock row for the dish decides between insert and increment.
                    ' Example: stock 2 and a reversed quantity of 1 gives 3.
                    mSQLint = "SELECT * FROM osVolneJedlo WHERE Datum='" & MakeSQLDateFormat(Date.Today) & "' AND CisloJedlaJL='" & cislojedla & "'"
                    Dim DA1 As New SqlDataAdapter(mSQLint, DBConnPRI)
                    DA1.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    DA1.Fill(mvstupneDT)
                    DA1.Dispose()
                    If mvstupneDT.Rows.Count = 0 Then
                        mSQLint = "INSERT INTO osVolneJedlo (Datum, KodDruhStrava,CisloJedlaJL,Mnozstvo) VALUES(@Datum, @KodDruhStrava,@CisloJedlaJL ,@Mnozstvo)"
                        Dim command2 As New SqlCommand
                        command2.Connection = DBConnPRI
                        command2.CommandText = mSQLint
                        command2.Parameters.AddWithValue("@Datum", Date.Today)
                        command2.Parameters.AddWithValue("@KodDruhStrava", DruhStravy)
                        command2.Parameters.AddWithValue("@CisloJedlaJL", cislojedla)
                        command2.Parameters.AddWithValue("@Mnozstvo", Mnozstvo)
                        command2.CommandTimeout = gParamXMLConfig.CmdTimeout
                        command2.ExecuteNonQuery()

                    Else
                        mSQLint = "UPDATE osVolneJedlo set Mnozstvo=Mnozstvo + @Mnozstvo WHERE Datum='" & MakeSQLDateFormat(Date.Today) & "' AND CisloJedlaJL='" & cislojedla & "'"
                        command = New SqlCommand
                        With command
                            .Connection = DBConnPRI
                            .CommandText = mSQLint
                            .Parameters.Add("@Mnozstvo", Mnozstvo)

                            .CommandTimeout = gParamXMLConfig.CmdTimeout
                            .ExecuteNonQuery()
                        End With
                    End If


                Catch ex As Exception
                    ZapisDoProtokolSuboru("#inf(ip)# " & ex.Message)

                End Try
                command = Nothing
            End If


            ' Runs only when the tile has an issue key; it lowers the order's quantity by the
            ' reversed amount. Example: MnozstvoObj 2 and Mnozstvo 1 leaves 1.
            If IDvyd > 0 Then
                mSQLint = "UPDATE osObjed set OsCisloPoslZmenaObj=@OsCisloPoslZmenaObj, MnozstvoObj=MnozstvoObj-@MnozstvoObj, TypZmena=@TypZmena " &
                      " WHERE IDObj = @IDObj"
                command = New SqlCommand
                With command
                    .Connection = DBConnPRI
                    .CommandText = mSQLint
                    .Parameters.Add("@IDObj", IDobj)
                    .Parameters.Add("@OsCisloPoslZmenaObj", "VYDAJ")
                    .Parameters.Add("@MnozstvoObj", Mnozstvo)
                    .Parameters.Add("@TypZmena", "OBJZ")
                    Try
                        .CommandTimeout = gParamXMLConfig.CmdTimeout
                        .ExecuteNonQuery()
                    Catch ex As Exception
                        ZapisDoProtokolSuboru("#inf(ip)# " & ex.Message)
                    End Try
                End With
                command = Nothing
            End If
            DBConnectionCLOSE(DBConnPRI)
            ' Counts are reloaded after this connection is closed; RefreshPocetObjedVydaj opens
            ' its own.
            RefreshPocetObjedVydaj()

        End If

    End Sub

    Private Sub cmdZatvorit_Click(sender As Object, e As EventArgs) Handles cmdZatvorit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds a tile for a spare dish chosen in frmOSVolneJedlo in adding mode. The tile starts with
    ''' zero ordered and issued, the dialog quantity as spare stock, and FarbaDruhu as color. Layout
    ''' and counts are refreshed even when the dialog is cancelled.
    ''' </summary>
    Private Sub cmdPridatVolneJedlo_Click(sender As Object, e As EventArgs) Handles cmdPridatVolneJedlo.Click
        Dim mform As New frmOSVolneJedlo
        mform.DruhStravy = Me.DruhStravy
        mform.PridanieVolnehoJedla = True
        If mform.ShowDialog(Me) = DialogResult.OK Then

            ' ReDim Preserve boxes(boxes.Length) adds exactly one slot at the end: 3 tiles (0..2)
            ' become 4 (0..3), so the new tile appears rightmost.
            ReDim Preserve boxes(boxes.Length)
            Dim k As ucVydajDen

            k = New ucVydajDen()
            k.Size = New Size(200, 600)
            ' Named after its array index rather than its dish number, unlike menu tiles.
            k.Name = "ucJedlo" & boxes.Length - 1
            k.CisloJedla = mform.CisloJedla
            k.VolneJedlo = True
            k.PocetObj = 0
            k.PocetVyd = 0
            k.PocetVolneObj = mform.Mnozstvo
            k.PocetVolneVyd = 0
            k.Hodnota = 0
            k.HodnotaInit()
            k.Farba = Color.FromArgb(Me.FarbaDruhu)

            ' This tile gets no OnZrusitObjednavku handler, so a cancel request from it reaches no
            ' handler in this form.
            AddHandler k.OnZmenaPoctu, AddressOf ucVydajDen_OnZmenaPoctu
            AddHandler k.OnRemove, AddressOf ucVydajDen_OnRemove
            AddHandler k.OnPocetVolnych, AddressOf ucVydajDen_OnPocetVolnych
            boxes(boxes.Length - 1) = k

        End If
        RozmiestniDlazdice()
        RefreshPocetObjedVydaj()
        mform.Dispose()
        mform = Nothing

    End Sub

    ''' <summary>
    ''' Acts only while an employee is loaded (lblOsCislo not empty): it stops the burst timer, sets
    ''' mStopCom so polling is not restarted, hides the status indicator and shows the blinking save
    ''' and cancel buttons. The values saved later are read from the tiles themselves by cmdSave.
    ''' </summary>
    Private Sub ucVydajDen_OnZmenaPoctu(ByRef cislojedla As Integer, ByRef pocet As Integer)
        If lblOsCislo.Text <> "" Then
            Timer1.Stop()

            mStopCom = True
            ZobrazInfoCom(False, True)


            cmdSave.Visible = True
            cmdSave.StartBlik()

            cmdZrusit.Visible = True
            cmdZrusit.StartBlik()
        End If


    End Sub

    ''' <summary>
    ''' Reloads today's per-dish totals with five grouped queries and writes them into each visible
    ''' tile before asking it to redraw. Date filters convert datetime columns with SQL Server style
    ''' 112 to yyyymmdd text and compare it with FormatRRRRMMDD of today. A tile keeps its previous
    ''' value for any figure whose query returned no row for its dish.
    ''' </summary>
    Private Sub RefreshPocetObjedVydaj()
        Dim DBConnPRI1 As SqlConnection
        Dim mSQLint As String
        Dim mDatabTable As DataTable
        Dim mDatabTableVydaj As DataTable
        Dim mDatabVolneJedlo As DataTable

        Dim mDatabTableVydajVolne As DataTable
        Dim mDatabTableVydajVolneKObj As DataTable

        Dim mErrDBconn As String
        mErrDBconn = ""
        ' If the database cannot be opened the notice panel shows the reason and the tiles keep
        ' their old numbers.
        If Not DBConnectionOPEN(Me, DBConnPRI1, eTypConn.PRIMARY, False, False, mErrDBconn) Then
            Dim mChybovehlaska As String
            mChybovehlaska = "Chyba v pripojení k databázovému serveru." & vbNewLine & mErrDBconn
            ZobrazInfoOznam(mChybovehlaska)


            Exit Sub
        End If



        Try


            mDatabTableVydaj = New DataTable


            ' Sum of issued quantities per dish today from osVydaj, including rows zeroed by a
            ' reversed issue.
            mSQLint = "select osVydaj.CisloJedlaJL, sum(MnozstvoVyd) as PocetVyd from osVydaj where CONVERT(varchar(8),DatumVyd,112)='" & FormatRRRRMMDD(Date.Today) & "' group by cisloJedlaJL"

            Dim DA As New SqlDataAdapter(mSQLint, DBConnPRI1)
            DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DA.Fill(mDatabTableVydaj)
            DA.Dispose()


            mDatabTable = New DataTable
            mSQLint = "select osObjed.CisloJedlaJL, sum(MnozstvoObj) as PocetObj from osObjed where CONVERT(varchar(8),DatumObj,112)='" & FormatRRRRMMDD(Date.Today) & "' group by cisloJedlaJL"

            DA = New SqlDataAdapter(mSQLint, DBConnPRI1)
            DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DA.Fill(mDatabTable)
            DA.Dispose()


            mDatabVolneJedlo = New DataTable
            mSQLint = "select * from osVolneJedlo where CONVERT(varchar(8),Datum,112)='" & FormatRRRRMMDD(Date.Today) & "' "
            DA = New SqlDataAdapter(mSQLint, DBConnPRI1)
            DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DA.Fill(mDatabVolneJedlo)
            DA.Dispose()

            mDatabTableVydajVolne = New DataTable
            mSQLint = "select osVydajVolne.CisloJedlaJL, sum(MnozstvoVolneVyd) as SumMnozstvoVolneVyd from osVydajVolne where CONVERT(varchar(8),DatumVyd,112)='" & FormatRRRRMMDD(Date.Today) & "' group by CisloJedlaJL"
            DA = New SqlDataAdapter(mSQLint, DBConnPRI1)
            DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DA.Fill(mDatabTableVydajVolne)
            DA.Dispose()

            mDatabTableVydajVolneKObj = New DataTable
            ' Same sum as the previous spare-issue query but only for spare issues tied to an
            ' order (IDObj > 0); it is used to split them out of the osVydaj total.
            mSQLint = "select osVydajVolne.CisloJedlaJL, sum(MnozstvoVolneVyd) as SumMnozstvoVolneVydKObj from osVydajVolne where CONVERT(varchar(8),DatumVyd,112)='" & FormatRRRRMMDD(Date.Today) & "'  AND IDObj > 0 group by CisloJedlaJL"
            DA = New SqlDataAdapter(mSQLint, DBConnPRI1)
            DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DA.Fill(mDatabTableVydajVolneKObj)
            DA.Dispose()


            Dim i As Integer
            Dim rowO() As DataRow
            Dim rowV() As DataRow

            For i = 0 To boxes.Length - 1
                If boxes(i).Vymazany = False Then
                    rowO = mDatabTable.Select("CisloJedlaJL='" & boxes(i).CisloJedla & "'")
                    If rowO.Length = 1 Then
                        boxes(i).PocetObj = rowO(0).Item("PocetObj")
                    End If

                    rowO = mDatabTableVydajVolne.Select("CisloJedlaJL='" & boxes(i).CisloJedla & "'")
                    If rowO.Length = 1 Then
                        boxes(i).PocetVolneVyd = rowO(0).Item("SumMnozstvoVolneVyd")
                    End If

                    Dim k As Integer = 0
                    rowV = mDatabTableVydajVolneKObj.Select("CisloJedlaJL='" & boxes(i).CisloJedla & "'")
                    If rowV.Length = 1 Then
                        ' k is reset to 0 for each tile, so a dish with no order-linked spare
                        ' issues subtracts nothing.
                        k = rowV(0).Item("SumMnozstvoVolneVydKObj")
                    End If
                    rowO = mDatabTableVydaj.Select("CisloJedlaJL='" & boxes(i).CisloJedla & "'")
                    If rowO.Length = 1 Then
                        ' PocetVyd = issued total minus order-linked spare issues. Example:
                        ' osVydaj sums to 7 for the dish and 2 of those were spare issues linked
                        ' to orders, so the tile shows 5.
                        boxes(i).PocetVyd = rowO(0).Item("PocetVyd") - k
                    End If

                    rowO = mDatabVolneJedlo.Select("CisloJedlaJL='" & boxes(i).CisloJedla & "'")
                    If rowO.Length = 1 Then
                        ' PocetVolneObj is the day's spare stock for the dish from osVolneJedlo.
                        boxes(i).PocetVolneObj = rowO(0).Item("Mnozstvo")
                    End If
                    boxes(i).ZobrazObjednaneVydane()
                End If

            Next
        Catch ex As SqlException
            ' SQL errors also log their number; in both cases the connection is closed afterwards.
            ZapisDoProtokolSuboru("#err(rpv)# " & ex.Number & " - " & ex.Message)
        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(rpv)# " & ex.Message)
        End Try

        DBConnectionCLOSE(DBConnPRI1)
    End Sub

    ''' <summary>
    ''' Commits every changed visible tile for the loaded employee in three steps: create a
    ''' zero-quantity order if the tile has none, insert or update the issue row with the tile's
    ''' Hodnota, then record any amount above PovodnyPocetJedalPreVydaj as a spare issue. Afterwards
    ''' the form is cleared, counts are reloaded, the buttons are hidden and polling restarts when
    ''' StrSysUSB is "0". The connection is closed in the Finally even if a step throws.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Dim DBConnPRI As SqlConnection
        Dim mErrDBconn = ""
        Dim mSQLint As String
        DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY)
        Try

        For i = 0 To boxes.Length - 1
            If boxes(i).Vymazany = False Then
                If boxes(i).BolaZmena Then
                    Dim command As SqlCommand

                    ' A new order row is created only when the tile has no IDObj and an employee
                    ' is loaded. SCOPE_IDENTITY returns its key, which is stored in the tile so
                    ' the issue row below can reference it.
                    If boxes(i).IDObj = 0 Then

                        If lblOsCislo.Text <> "" Then
                            'Ak predtym nebola objednavka
                            mSQLint = "INSERT INTO osObjed (OsCislo, MnozstvoObj,Zostatok, DatumObj, CisloJedlaJL,OsCisloPoslZmenaObj, TypZmena) VALUES(@OsCislo, @MnozstvoObj, 0,  @DatumObj, @CisloJedlaJL,@OsCisloPoslZmenaObj, @TypZmena); SELECT SCOPE_IDENTITY() FROM osObjed"
                            command = New SqlCommand
                            command.Connection = DBConnPRI
                            command.CommandText = mSQLint
                            command.Parameters.AddWithValue("@OsCislo", lblOsCislo.Text)
                            command.Parameters.AddWithValue("@OsCisloPoslZmenaObj", "VYDAJ")
                            command.Parameters.AddWithValue("@MnozstvoObj", 0)                 '--- by malo byt 0.00000
                            command.Parameters.AddWithValue("@DatumObj", Date.Today)
                            command.Parameters.AddWithValue("@CisloJedlaJL", boxes(i).CisloJedla)

                            ' OBJM marks an employee chosen without a card; any card scan gives
                            ' OBJE.
                            Select Case Me.mDruhVstup
                                Case eDruhVstup.eVydajVyberZam
                                    command.Parameters.Add("@TypZmena", "OBJM")
                                Case Else
                                    command.Parameters.Add("@TypZmena", "OBJE")
                            End Select

                            Dim OBJnewID As Integer
                            command.CommandTimeout = gParamXMLConfig.CmdTimeout

                            OBJnewID = command.ExecuteScalar
                            boxes(i).IDObj = OBJnewID
                            command = Nothing
                        End If

                    End If


                    ' Without an issue row, one is inserted only for a positive Hodnota; with an
                    ' existing row (the Else branch) the row is updated, even to 0.
                    If boxes(i).IDVyd = 0 Then
                        If boxes(i).Hodnota > 0 Then
                            Try
                                Dim VydnewID As Integer
                                If lblOsCislo.Text <> "" Then


                                    mSQLint = "INSERT INTO osVydaj (IDObj, OsCisloVyd, MnozstvoVyd, DatumVyd, CisloJedlaJL) VALUES(@IDObj, @OsCisloVyd, @MnozstvoVyd,  @DatumVyd, @CisloJedlaJL);SELECT SCOPE_IDENTITY() FROM osVydaj"
                                    Dim command1 As New SqlCommand
                                    command1.Connection = DBConnPRI
                                    command1.CommandText = mSQLint
                                    command1.Parameters.Add("@IDObj", boxes(i).IDObj)
                                    command1.Parameters.Add("@OsCisloVyd", "VYDAJ")
                                    command1.Parameters.Add("@MnozstvoVyd", boxes(i).Hodnota)
                                    command1.Parameters.Add("@DatumVyd", Date.Now)
                                    command1.Parameters.Add("@CisloJedlaJL", boxes(i).CisloJedla)


                                    command1.CommandTimeout = gParamXMLConfig.CmdTimeout
                                    VydnewID = command1.ExecuteScalar

                                    boxes(i).IDVyd = VydnewID

                                End If

                                ' The spare part is Hodnota minus the quantity the tile started
                                ' with. Example: the tile started at 1 and the operator set 3, so
                                ' 2 go to osVydajVolne, linked to the order and issue keys.
                                If boxes(i).Hodnota > boxes(i).PovodnyPocetJedalPreVydaj Then


                                    mSQLint = "INSERT INTO osVydajVolne (OsCislo,  DatumVyd, CisloJedlaJL,MnozstvoVolneVyd, IDObj, IDVyd) VALUES(@OsCislo,  @DatumVyd, @CisloJedlaJL,@MnozstvoVolneVyd, @IDObj, @IDVyd)"
                                    Dim command1 As New SqlCommand
                                    command1.Connection = DBConnPRI
                                    command1.CommandText = mSQLint

                                    command1.Parameters.Add("@OsCislo", lblOsCislo.Text)
                                    command1.Parameters.Add("@DatumVyd", Date.Today)
                                    command1.Parameters.Add("@CisloJedlaJL", boxes(i).CisloJedla)

                                    command1.Parameters.Add("@MnozstvoVolneVyd", boxes(i).Hodnota - boxes(i).PovodnyPocetJedalPreVydaj)
                                    command1.Parameters.Add("@IDObj", boxes(i).IDObj)
                                    command1.Parameters.Add("@IDVyd", boxes(i).IDVyd)

                                    command1.CommandTimeout = gParamXMLConfig.CmdTimeout
                                    command1.ExecuteNonQuery()

                                    command1 = Nothing
                                End If
                            Catch ex As Exception
                                ZapisDoProtokolSuboru("#inf(ip)# " & ex.Message)

                            End Try
                            command = Nothing
                        End If
                    Else
                        Try
                            ' Existing issue: the quantity is overwritten with the tile's current
                            ' Hodnota and the timestamp is refreshed.
                            mSQLint = "UPDATE osVydaj set OsCisloVyd=@OsCisloVyd, MnozstvoVyd=@MnozstvoVyd, DatumVyd=@DatumVyd " &
                      " WHERE IDVyd = @IDVyd"
                            command = New SqlCommand
                            With command
                                .Connection = DBConnPRI
                                .CommandText = mSQLint
                                .Parameters.Add("@IDVyd", boxes(i).IDVyd)
                                .Parameters.Add("@OsCisloVyd", "VYDAJ")
                                .Parameters.Add("@MnozstvoVyd", boxes(i).Hodnota)
                                .Parameters.Add("@DatumVyd", Date.Now)

                                .CommandTimeout = gParamXMLConfig.CmdTimeout
                                .ExecuteNonQuery()
                                ' Same spare rule as for a new issue: only the amount above the
                                ' starting quantity is recorded in osVydajVolne.
                                If boxes(i).Hodnota > boxes(i).PovodnyPocetJedalPreVydaj Then


                                    mSQLint = "INSERT INTO osVydajVolne (OsCislo,  DatumVyd, CisloJedlaJL,MnozstvoVolneVyd, IDObj, IDVyd) VALUES(@OsCislo,  @DatumVyd, @CisloJedlaJL,@MnozstvoVolneVyd, @IDObj, @IDVyd)"

                                    Dim command1 As New SqlCommand
                                    command1.Connection = DBConnPRI
                                    command1.CommandText = mSQLint

                                    command1.Parameters.Add("@OsCislo", lblOsCislo.Text)
                                    command1.Parameters.Add("@DatumVyd", Date.Today)
                                    command1.Parameters.Add("@CisloJedlaJL", boxes(i).CisloJedla)

                                    command1.Parameters.Add("@MnozstvoVolneVyd", boxes(i).Hodnota - boxes(i).PovodnyPocetJedalPreVydaj)
                                    command1.Parameters.Add("@IDObj", boxes(i).IDObj)
                                    command1.Parameters.Add("@IDVyd", boxes(i).IDVyd)

                                    command1.CommandTimeout = gParamXMLConfig.CmdTimeout
                                    command1.ExecuteNonQuery()

                                    command1 = Nothing
                                End If
                            End With

                        Catch ex As Exception
                            ZapisDoProtokolSuboru("#inf(ip)# " & ex.Message)

                        End Try
                    End If

                End If
            End If
        Next
        Finally
            DBConnectionCLOSE(DBConnPRI)
        End Try

        ' ClearForm zeroes the tiles and their keys before the reload, so the counts shown
        ' afterwards come only from the database.
        ClearForm()
        RefreshPocetObjedVydaj()

        cmdSave.StopBlik()
        cmdSave.Visible = False

        cmdZrusit.StopBlik()
        cmdZrusit.Visible = False


        If gParamXMLConfig.StrSysUSB = "0" Then
            StartCom()
        End If

    End Sub

    ''' <summary>
    ''' Discards pending tile edits without writing: restarts polling when StrSysUSB is "0", clears
    ''' the employee and the tiles, and hides the save and cancel buttons. Issue rows that ZapisDoDB
    ''' inserted when the card was scanned stay in the database.
    ''' </summary>
    Private Sub cmdZrusit_Click(sender As Object, e As EventArgs) Handles cmdZrusit.Click
        If gParamXMLConfig.StrSysUSB = "0" Then
            StartCom()
        End If

        ClearForm()
        cmdSave.StopBlik()
        cmdSave.Visible = False

        cmdZrusit.StopBlik()
        cmdZrusit.Visible = False

    End Sub

    ''' <summary>
    ''' Resets the employee labels and every visible tile to Hodnota 0 with no order or issue key.
    ''' HodnotaInit follows each Hodnota assignment here, the same order used wherever the form sets
    ''' Hodnota. ZapisDoDB also calls this before loading a new employee.
    ''' </summary>
    Private Sub ClearForm()
        lblMeno.Text = ""
        lblMeno.BackColor = Color.Transparent
        lblMeno.Refresh()
        lblOsCislo.Text = ""
        lblOsCislo.Refresh()

        Dim i As Integer

        For i = 0 To boxes.Length - 1
            If boxes(i).Vymazany = False Then
                boxes(i).Hodnota = 0
                boxes(i).HodnotaInit()
                boxes(i).IDObj = 0
                boxes(i).IDVyd = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears mStopCom, runs one transfer at once and then starts timerDownload. AutomatickyDown
    ''' stops the timer on entry and restarts it only while mStopCom is False, so the flag must be
    ''' cleared first.
    ''' </summary>
    Private Sub StartCom()
        mStopCom = False

        AutomatickyDown()

        timerDownload.Start()

    End Sub

    ''' <summary>
    ''' One polling cycle. It stops the timer, opens the database and, after a clean previous cycle,
    ''' downloads from every active terminal; after a failed cycle it re-reads the leftover
    ''' transaction file instead. Results -1 or -2 show the red indicator and return without
    ''' restarting the timer. A result of -3 or a failed open counts as a failed attempt, and the
    ''' third attempt in a row is reported by notice and e-mail before the counter resets; polling
    ''' then continues only when NoStopErrConn is "1". Otherwise the timer restarts unless mStopCom
    ''' is set.
    ''' </summary>
    Private Sub AutomatickyDown()
        timerDownload.Stop()

        Dim mCountSpoluFilesT As Integer
        Dim mCountSpoluFilesM As Integer


        Dim DBConnPRI As SqlConnection
        Dim mErrDBconn As String

        Dim mDBZapis As Boolean


        mDBZapis = False
        mErrDBconn = ""
        If Not DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY, False, False, mErrDBconn) Then
            mDBZapis = True
        End If

        If mDBZapis = False Then

            ' mPokusConn 0 means the previous cycle succeeded, so a full download runs.
            If mPokusConn = 0 Then


                mCountSpoluFilesT = PrenosUdajovDownload(eTypTerminaluTM.eTimeprox, False, "", "", DBConnPRI, Nothing)
            Else


                Dim mExtSubor As String
                Dim mNazovSuboru As String
                Dim mClockTerm As String

                mNazovSuboru = "trans.rep"
                mClockTerm = ""
                mExtSubor = ""

                Dim mSuborSIndexom As String
                Dim mAdresarSuboru As String

                mSuborSIndexom = ""
                mAdresarSuboru = ""

                ' VratDirFile's return value is used as the path of the existing transaction file;
                ' PrenosUdajovDownload then only parses it without running the terminal program
                ' and without deleting it.
                mExtSubor = VratDirFile(eTypTerminalu.eTimeprox, mNazovSuboru, mClockTerm, mExtSubor, mSuborSIndexom, mAdresarSuboru)

                mCountSpoluFilesT = PrenosUdajovDownload(eTypTerminaluTM.eTimeprox, False, mExtSubor, "", DBConnPRI, Nothing)

            End If

            DBConnectionCLOSE(DBConnPRI)

            If mCountSpoluFilesT = -1 Or mCountSpoluFilesT = -2 Or mCountSpoluFilesM = -1 Or mCountSpoluFilesM = -2 Then
                ZobrazInfoCom(True)
                Exit Sub
            Else

                If mCountSpoluFilesT = -3 Or mCountSpoluFilesM = -3 Then
                    mPokusConn = mPokusConn + 1
                    ZobrazInfoCom(True)
                Else
                    mPokusConn = 0
                    ZobrazInfoCom(False, True)
                End If

            End If

        Else
            mPokusConn = mPokusConn + 1
            ZobrazInfoCom(True)
        End If

        ' Example: three consecutive cycles with a failed open raise mPokusConn to 1, 2 and 3; the
        ' third triggers the report and resets the counter to 0.
        If mPokusConn = 3 Then
            Dim mChybovehlaska As String
            mChybovehlaska = "Po troch pokusoch sa nepodarilo úspešne pripojiť k databázovému serveru." & vbNewLine & mErrDBconn
            ZobrazInfoOznam(mChybovehlaska)


            ' Semicolon-separated recipients in MailChyby are turned into a comma-separated list
            ' for SendMail2.
            SendMail2(gParamXMLConfig.MailSMTPServer,
                     gParamXMLConfig.MailAccount,
                     Replace(gParamXMLConfig.MailChyby, ";", ","),
                     "ZaltaZo STRAVOVACI SYSTEM",
                     mChybovehlaska,
                     Nothing,
                     Nothing,
                     gParamXMLConfig.MailOver,
                     gParamXMLConfig.MailOverKonto,
                     gParamXMLConfig.MailOverPwd,
                     gParamXMLConfig.MailPort,
                     gParamXMLConfig.MailUseSSL)


            mPokusConn = 0
            If gParamXMLConfig.NoStopErrConn = "1" Then
                If mStopCom = False Then
                    timerDownload.Start()
                End If
            End If

        Else


            If mStopCom = False Then
                timerDownload.Start()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Number of consecutive failed polling cycles; reset by a successful cycle or after the
    ''' three-attempt report.
    ''' </summary>
    Private mPokusConn As Integer = 0


    ''' <summary>
    ''' skry True hides the indicator whatever chyba is; otherwise the indicator is shown as a red
    ''' "Chyba" label for an error or as an empty green one.
    ''' </summary>
    Private Sub ZobrazInfoCom(ByVal chyba As Boolean, Optional ByVal skry As Boolean = False)
        If skry = True Then
            lblInfo.Text = ""
            lblInfo.BackColor = Color.Green
            lblInfo.Visible = False
        Else
            lblInfo.Visible = True
            If chyba = True Then
                lblInfo.Text = "Chyba"
                lblInfo.BackColor = Color.Red
            Else
                lblInfo.Text = ""
                lblInfo.BackColor = Color.Green
            End If

        End If
    End Sub

    ''' <summary>
    ''' Empty text hides the notice panel and any other text shows it. Refresh repaints the panel
    ''' immediately, so the message is visible before the following blocking calls run.
    ''' </summary>
    Private Sub ZobrazInfoOznam(ByVal TextChyby As String)
        If TextChyby = "" Then
            lblInfoText.Text = ""
            pnlInfo.Visible = False
        Else
            pnlInfo.Visible = True
            lblInfoText.Text = TextChyby
        End If
        pnlInfo.Refresh()
    End Sub

    ''' <summary>
    ''' Each tick runs one cycle; AutomatickyDown stops the timer on entry, so cycles do not
    ''' overlap.
    ''' </summary>
    Private Sub timerDownload_Tick(sender As Object, e As EventArgs) Handles timerDownload.Tick
        AutomatickyDown()
    End Sub

    ''' <summary>
    ''' Two modes. With ExtSubor set, it only parses that file (for terminal types other than
    ''' Master) and returns the parse result cast to eVysledok, leaving the file in place. Without
    ''' it, it returns vPoriadku early when the terminal type is disabled in the configuration, and
    ''' otherwise downloads from the single terminal IndexCmdSuboru or from every active row of the
    ''' matching config table. The loop's per-terminal results do not feed the return value, which
    ''' is vPoriadku after the loop.
    ''' </summary>
    Private Function PrenosUdajovDownload(ByVal TypTerminalu As eTypTerminaluTM, ByVal Manualny As Boolean, _
                                       ByVal ExtSubor As String, ByVal IndexCmdSuboru As String,
                                       ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As eVysledok

        Dim mVysledok As eVysledok

        Dim mPocetEvidovanychReplikacii As Integer


        mPocetEvidovanychReplikacii = 0


        ' Shows the indicator in its non-error state while the transfer runs.
        ZobrazInfoCom(False)

        '--------------------------------------------EXTERNY SUBOR----------------------
        If ExtSubor <> "" Then
            If TypTerminalu <> eTypTerminaluTM.eMaster Then
                mPocetEvidovanychReplikacii = NacitanieRepTimeprox(ExtSubor, True, DBConnPRI, DBConnSEC)
            End If
            If mPocetEvidovanychReplikacii <> 0 Then
                ZapisDoProtokolSuboru("Chyba pri zápise do databázy (" & mPocetEvidovanychReplikacii & ")")

            End If

            Return CType(mPocetEvidovanychReplikacii, eVysledok)

        Else


            If TypTerminalu = eTypTerminaluTM.eMaster And gParamXMLConfig.TerminalMasterKonf = False Then
                Return eVysledok.vPoriadku
            End If

            If TypTerminalu = eTypTerminaluTM.eTimeprox And gParamXMLConfig.TerminalTimeproxKonf = False Then
                Return eVysledok.vPoriadku
            End If

            Dim mExtSubor As String
            Dim mNazovSuboru As String
            Dim mClockTerm As String

            If TypTerminalu = eTypTerminaluTM.eMaster Then
                mNazovSuboru = "trans.rep"
                mClockTerm = ""
                mExtSubor = ""
                VratDirFile(eTypTerminalu.eMaster, mNazovSuboru, mClockTerm,
                                         mExtSubor, "", "")
            Else
                mNazovSuboru = "trans.rep"
                mClockTerm = ""
                mExtSubor = ""
                VratDirFile(eTypTerminalu.eTimeprox, mNazovSuboru, mClockTerm,
                                         mExtSubor, "", "")
            End If


            If IndexCmdSuboru <> "" Then


                mVysledok = PrenosUdajovDownload1Term(TypTerminalu, Manualny, IndexCmdSuboru, Nothing, DBConnPRI, DBConnSEC)

                ' A missing communication program ends the single-terminal transfer at once.
                If mVysledok = eVysledok.chybaSuborExeDll Then

                    System.Windows.Forms.Application.DoEvents()


                    Return mVysledok
                End If

            Else
                Dim mTableConfig As DataTable

                If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                    mTableConfig = gTableConfigT
                Else
                    mTableConfig = gTableConfigM
                End If


                For Each mRow As DataRow In mTableConfig.Rows
                    If mRow("AKTIVNY") = "1" Then
                        Dim IndexCmdSuboruO As String
                        ' UseInternalClock "1" takes the terminal index from the INTCLOCK column,
                        ' otherwise from CLOCK.
                        If gParamXMLConfig.UseInternalClock = "1" Then
                            IndexCmdSuboruO = mRow("INTCLOCK")
                        Else
                            IndexCmdSuboruO = mRow("CLOCK") & ""
                        End If
                        mVysledok = PrenosUdajovDownload1Term(TypTerminalu, Manualny, IndexCmdSuboruO, Nothing, DBConnPRI, DBConnSEC)
                    End If
                Next

            End If

            If mPocetEvidovanychReplikacii <> 0 Then
                ZapisDoProtokolSuboru("Chyba pri zápise do databázy (" & mPocetEvidovanychReplikacii & ")")
                Return CType(mPocetEvidovanychReplikacii, eVysledok)
            End If

            Return eVysledok.vPoriadku
        End If

    End Function

    ''' <summary>
    ''' Reads a transaction file line by line, parses each five-field line like a scan (reader,
    ''' card, time, date, flag) and writes it through ZapisDoDB with no employee number. Malformed
    ''' lines are counted but not written. Returns 0 on success, -3 if the connection failed
    ''' (reading stops there) and -2 on a read or delete error. When ZExtSuboru is False and the
    ''' result is 0 the file is deleted, after clearing a read-only flag. With NoTransDB "1" the
    ''' lines are not read, but that deletion still applies.
    ''' </summary>
    Private Function NacitanieRepTimeprox(ByVal SuborREP As String, ByVal ZExtSuboru As Boolean,
                                          ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Integer
        Dim vysledok As Integer
        Dim mDat As DateTime

        Dim myStreamReader As System.IO.StreamReader

        vysledok = 0
        Dim pocetzaznamov As Integer
        pocetzaznamov = 0

        If System.IO.File.Exists(SuborREP) Then
            Dim mRecord As CZaznam

            Dim myInputString As String

            Dim mChybovaHlaska As String

            If gParamXMLConfig.NoTransDB <> "1" Then

                Try
                    myStreamReader = System.IO.File.OpenText(SuborREP)

                    myInputString = myStreamReader.ReadLine()
                    While myInputString IsNot Nothing
                        If myInputString <> "" Then

                            mRecord = New CZaznam

                            Dim mChyba1 As Boolean
                            mChyba1 = False
                            ' Lines beginning with --- are skipped and not counted.
                            If Mid(myInputString, 1, 3) <> "---" Then
                                Dim mDD As String()
                                mDD = Split(myInputString, " ")
                                If mDD.Length = 5 Then
                                    If Len(Trim(mDD(0))) > 2 Then
                                        mRecord.Snimac = Trim(mDD(0))
                                    Else
                                        mRecord.Snimac = Microsoft.VisualBasic.Right("0" & Trim(mDD(0)), 2)
                                    End If
                                    mRecord.CisloKarty = Trim(mDD(1))
                                    If TransJeCas(Trim(mDD(2)), mDat, True) Then
                                        mRecord.Cas = mDat
                                    Else
                                        mChyba1 = True
                                    End If
                                    If TransJeDatum(Trim(mDD(3)), mDat) Then
                                        mRecord.Datum = mDat
                                    Else
                                        mChyba1 = True
                                    End If
                                    mRecord.Prerusenie = Trim(mDD(4))
                                Else
                                    mChyba1 = True
                                End If
                                pocetzaznamov = pocetzaznamov + 1
                                If mChyba1 = False Then
                                    Dim mVysledok As Integer
                                    mVysledok = ZapisDoDB(myInputString, mRecord, DBConnPRI, "")

                                    ' -2 means the row failed while the connection is still
                                    ' usable, so the raw line is kept in ErrorDB.txt and reading
                                    ' continues with the next line.
                                    If mVysledok = -2 Then


                                        ZapisChybnyVstupZapisuDoDB(eTypTerminalu.eTimeprox, myInputString)

                                    ElseIf mVysledok = -3 Then
                                        'vynimocne ak chyba s connection, a nevie zapisat ani do DB chybneho zapisu, tak sa vrati k chybe aj cely prenos

                                        vysledok = -3
                                        ' After a lost connection reading stops here; the non-zero
                                        ' result keeps the file from being deleted below.
                                        Exit While
                                    End If

                                End If

                            End If
                            mRecord = Nothing
                        End If
                        myInputString = myStreamReader.ReadLine()
                    End While

                Catch ex As Exception

                    mChybovaHlaska = "Pri načítavaní údajov zo súboru '" & SuborREP & "' došlo k chybe." & vbNewLine & vbNewLine & vbNewLine & "[" & ex.Message & "]"

                    MsgBox(mChybovaHlaska, MsgBoxStyle.Exclamation, "ZaltaZo")
                    ZapisDoProtokolSuboru("#err(nrt1v)# " & mChybovaHlaska)


                    vysledok = -2

                Finally
                    If myStreamReader IsNot Nothing Then
                        myStreamReader.Close()
                    End If
                End Try

            End If


            If ZExtSuboru = False Then

                If vysledok = 0 And System.IO.File.Exists(SuborREP) Then
                    Try
                        If (System.IO.File.GetAttributes(SuborREP) And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                            System.IO.File.SetAttributes(SuborREP, System.IO.FileAttributes.Normal)
                        End If
                        ' A file that is already gone is ignored; other delete errors are shown,
                        ' logged and returned as -2.
                        Kill(SuborREP)
                    Catch ex As System.IO.FileNotFoundException

                    Catch ex As Exception

                        MsgBox("Pri odstraňovaní súboru '" & SuborREP & "' došlo k chybe." & vbNewLine & "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
                        mChybovaHlaska = ex.Message
                        ZapisDoProtokolSuboru("#err(xkt)# " & mChybovaHlaska)


                        Return -2
                    End Try

                End If
            End If


        End If

        Return vysledok
    End Function

    ''' <summary>
    ''' Appends one raw line to ErrorDB.txt for Timeprox, or ErrorMasterDB.txt otherwise, in the
    ''' application's startup folder; write errors are only logged.
    ''' </summary>
    Private Function ZapisChybnyVstupZapisuDoDB(ByVal TypTerm As eTypTerminalu, ByVal text As String) As Boolean
        Dim myStreamWriter As System.IO.TextWriter
        Try
            If TypTerm = eTypTerminalu.eTimeprox Then
                myStreamWriter = System.IO.File.AppendText(Application.StartupPath & "\ErrorDB.txt")
            Else
                myStreamWriter = System.IO.File.AppendText(Application.StartupPath & "\ErrorMasterDB.txt")
            End If


            myStreamWriter.WriteLine(text)

        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(ed)# " & ex.Message)

        Finally
            If myStreamWriter IsNot Nothing Then
                myStreamWriter.Close()
            End If
        End Try
    End Function


    ''' <summary>
    ''' Handles one terminal: returns chybaIna for an empty index and vPoriadku when the terminal
    ''' type is disabled, runs the download and backup through DownloadBackup1X, then for types
    ''' other than Master parses and deletes the transaction file. Only a missing communication
    ''' program stops before parsing; parse errors are logged and returned as their numeric code
    ''' cast to eVysledok.
    ''' </summary>
    Private Function PrenosUdajovDownload1Term(ByVal TypTerminalu As eTypTerminaluTM, ByVal Manualny As Boolean,
                                          ByVal IndexCmdSuboru As String, ByVal mMailTablePrer As DataTable,
                                          ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As eVysledok

        Dim mSuborREP As String
        Dim mNazovSuboru As String

        Dim mStatusFANTOM As eVysledok

        Dim mPocetEvidovanychReplikacii_T As Integer

        If IndexCmdSuboru = "" Then
            Return eVysledok.chybaIna
        End If

        If TypTerminalu = eTypTerminaluTM.eMaster And gParamXMLConfig.TerminalMasterKonf = False Then
            Return eVysledok.vPoriadku
        End If

        If TypTerminalu = eTypTerminaluTM.eTimeprox And gParamXMLConfig.TerminalTimeproxKonf = False Then
            Return eVysledok.vPoriadku
        End If

        Dim mResultCmd As String = ""
        Dim mResultErr As String = ""


        If TypTerminalu = eTypTerminaluTM.eMaster Then
            mNazovSuboru = "trans.rep"
            mSuborREP = VratDirFile(eTypTerminalu.eMaster, mNazovSuboru, "",
                                         "", mResultCmd, mResultErr)
        Else
            mNazovSuboru = "trans.rep"
            mSuborREP = VratDirFile(eTypTerminalu.eTimeprox, mNazovSuboru, "",
                                         "", mResultErr, mResultCmd)
        End If

        mStatusFANTOM = DownloadBackup1X(CType(TypTerminalu, eTypTerminalu), IndexCmdSuboru, Manualny)
        If mStatusFANTOM = eVysledok.chybaSuborExeDll Then
            System.Windows.Forms.Application.DoEvents()
            Return mStatusFANTOM
        Else

            If TypTerminalu <> eTypTerminaluTM.eMaster Then
                mPocetEvidovanychReplikacii_T = NacitanieRepTimeprox(mSuborREP, False, DBConnPRI, DBConnSEC)
            End If


            If mPocetEvidovanychReplikacii_T <> 0 Then
                ZapisDoProtokolSuboru("Chyba pri zápise do databázy (" & mPocetEvidovanychReplikacii_T & ")")
                Return CType(mPocetEvidovanychReplikacii_T, eVysledok)
            End If

            Return eVysledok.vPoriadku

        End If

    End Function

    ''' <summary>
    ''' Scitavanie udajov z terminalu
    ''' </summary>
    Private Function DownloadBackup1X(ByVal TypTerminalu As eTypTerminalu, ByVal ClockCmd As String,
                             ByVal Manualny As Boolean) As eVysledok

        ' mSoubor records that a transaction file was left over from an earlier transfer; it later
        ' makes the backup wrap the new data in separator lines.
        Dim mSoubor As Boolean
        Dim PocetCmdBezErrSuboru As Integer
        Dim mSuborREP As String

        Dim mFileName As String

        If ClockCmd = "" Then Return eVysledok.chybaIna
        mSoubor = False

        If TypTerminalu = eTypTerminalu.eMaster Then


            mFileName = "citaj.cmd"
            mSuborREP = VratDirFile(eTypTerminalu.eMaster,
                                   "trans.rep", "",
                                         "", "", "")

        Else
            mFileName = "trans.cmd"

            mSuborREP = VratDirFile(eTypTerminalu.eTimeprox,
                                   "trans.rep", "",
                                         "", "", "")

        End If

        ' A leftover file means the previous transfer did not finish parsing. With the internal
        ' clock it is moved aside, or appended if the side file already exists, so the new
        ' download cannot mix with it; without the internal clock it stays in place.
        If File.Exists(mSuborREP) Then
            ZapisDoProtokolSuboru("DB1X - súbor '" & mSuborREP & "' nebol po predchádzajúcom prenose odstránený.")


            If gParamXMLConfig.UseInternalClock = "1" Then
                Dim mSuborREPTmp As String
                ' Example: ...\trans.rep becomes ...\transtmpIC.rep in the same folder.
                mSuborREPTmp = Path.GetDirectoryName(mSuborREP) & "\" & Path.GetFileNameWithoutExtension(mSuborREP) & "tmpIC.rep"
                If File.Exists(mSuborREPTmp) Then
                    Dim myStreamWriterTMP As StreamWriter
                    Dim myStreamReaderTMP As StreamReader
                    Dim myInputStringTMP As String

                    Try
                        myStreamWriterTMP = New StreamWriter(mSuborREPTmp, True)

                        myStreamReaderTMP = New StreamReader(mSuborREP)
                        While myStreamReaderTMP.Peek >= 0
                            myInputStringTMP = myStreamReaderTMP.ReadLine()
                            myStreamWriterTMP.WriteLine(myInputStringTMP)
                        End While

                        myStreamReaderTMP.Close()
                        myStreamWriterTMP.Close()
                        File.Delete(mSuborREP)

                    Catch ex As Exception
                        ZapisDoProtokolSuboru("#err(db1xA)# " & ex.Message)
                    Finally
                        If myStreamReaderTMP IsNot Nothing Then
                            myStreamReaderTMP.Close()
                        End If
                        If myStreamWriterTMP IsNot Nothing Then
                            Try
                                myStreamWriterTMP.Close()
                            Catch ex2 As Exception
                                ZapisDoProtokolSuboru("#err(db1xA)# " & ex2.Message)
                            End Try
                        End If
                    End Try
                Else
                    File.Move(mSuborREP, mSuborREPTmp)

                End If
            End If
            mSoubor = True
        End If


        Dim VysledokFantomStav As eVysledok

        VysledokFantomStav = eVysledok.vPoriadku
        ' The program is run for ClockCmd; only a failure to start it aborts before the backup
        ' step.
        VysledokFantomStav = RunXFantom(CType(TypTerminalu, eTypTerminaluTM), ProcessWindowStyle.Normal, False, mFileName, ClockCmd, Manualny, PocetCmdBezErrSuboru)


        If VysledokFantomStav = eVysledok.chybaSpusteniaExe Then
            Return VysledokFantomStav
        End If

        ' Whatever transaction file exists now is appended to the backup, with separators when a
        ' leftover was found; a failed backup returns chybaIna.
        If File.Exists(mSuborREP) Then
            Dim mOddelovac As Integer = 0
            If mSoubor Then
                mOddelovac = 1
            End If

            Dim bZalohaOK As Boolean = ZalohaPreruseni(TypTerminalu, mSuborREP, mOddelovac)
            If Not bZalohaOK Then
                Return eVysledok.chybaIna
            End If

        End If


        Return eVysledok.vPoriadku
    End Function

    ''' <summary>
    ''' Appends the transaction file to the configured backup file, FileBackupMaster or FileBackup;
    ''' an empty setting disables the backup. Oddelovac 1 brackets the copy with '-----&gt;' and
    ''' '-----&lt;' lines stamped with the current time, 2 with RESET markers, and 0 with nothing.
    ''' When DirBackupDay is set, each non-empty line also goes to a per-day file chosen by the
    ''' line's own date. Returns False only when copying throws.
    ''' </summary>
    Private Function ZalohaPreruseni(ByVal TypTerminalu As eTypTerminalu, ByVal SuborREP As String, ByVal Oddelovac As Integer) As Boolean

        Dim myStreamReader As System.IO.StreamReader
        Dim myStreamWriter As System.IO.StreamWriter

        Dim mZalohaSubor As String
        Dim mZalohaDenna As Boolean

        Dim myInputString As String

        Dim Datum As Date
        Dim DirBackupDOW As String

        Dim mChyba As Boolean
        mZalohaDenna = False
        If TypTerminalu = eTypTerminalu.eMaster Then
            mZalohaSubor = gParamXMLConfig.FileBackupMaster
        Else
            mZalohaSubor = gParamXMLConfig.FileBackup
        End If

        If gParamXMLConfig.DirBackupDay <> "" Then mZalohaDenna = True

        If mZalohaSubor <> "" Then

            If File.Exists(SuborREP) Then
                Try
                    myStreamWriter = System.IO.File.AppendText(mZalohaSubor)
                    myStreamReader = System.IO.File.OpenText(SuborREP)
                    Select Case Oddelovac
                        Case 1
                            myStreamWriter.WriteLine("----------------------------->" & Format(Date.Now, "dd.MM.yyyy HH:mm"))
                        Case 2
                            myStreamWriter.WriteLine("------------- RESET --------->" & Format(Date.Now, "dd.MM.yyyy HH:mm"))
                    End Select

                    myInputString = myStreamReader.ReadLine()
                    While myInputString IsNot Nothing
                        If myInputString <> "" Then

                            myStreamWriter.WriteLine(myInputString)

                            ' Here mChyba set means the date field parsed. Timeprox lines carry
                            ' the date in field 3 and Master lines in field 4. The line is copied
                            ' to DirBackupDay + "Backup" (or "BackupMaster") +
                            ' FormatRRRRMMDD(date) + ".txt". A line with too few fields goes only
                            ' to the main backup.
                            If mZalohaDenna Then 'denna zaloha
                                mChyba = True

                                If myInputString <> "" Then
                                    Dim mDD As String()
                                    mDD = Split(myInputString, " ")
                                    If TypTerminalu = eTypTerminalu.eTimeprox Then
                                        If mDD.Length < 4 OrElse TransJeDatum(Trim(mDD(3)), Datum, False) = False Then mChyba = False
                                        DirBackupDOW = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "Backup"
                                    ElseIf TypTerminalu = eTypTerminalu.eMaster Then
                                        If mDD.Length < 5 OrElse TransJeDatum(Trim(mDD(4)), Datum, False) = False Then mChyba = False
                                        DirBackupDOW = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "BackupMaster"
                                    Else
                                        mChyba = False
                                    End If
                                    If mChyba Then
                                        DirBackupDOW = DirBackupDOW & FormatRRRRMMDD(Datum) & ".txt"
                                        ZalohaDenna(DirBackupDOW, myInputString)
                                    End If

                                End If

                            End If
                        End If
                        myInputString = myStreamReader.ReadLine()
                    End While
                    Select Case Oddelovac
                        Case 1
                            myStreamWriter.WriteLine("-----------------------------<" & Format(Date.Now, "dd.MM.yyyy HH:mm"))
                        Case 2
                            myStreamWriter.WriteLine("------------- RESET ---------<" & Format(Date.Now, "dd.MM.yyyy HH:mm"))
                    End Select


                Catch ex As Exception
                    Dim mChybovaHlaska As String
                    mChybovaHlaska = "Pri zápise zosnímaných prerušení do súboru so zálohou '" & mZalohaSubor & "' došlo k chybe." & vbNewLine & ex.Message
                    ZapisDoProtokolSuboru("#err(zp)# " & mChybovaHlaska)
                    Return False


                Finally
                    If myStreamReader IsNot Nothing Then
                        myStreamReader.Close()
                    End If
                    If myStreamWriter IsNot Nothing Then
                        myStreamWriter.Flush()
                        myStreamWriter.Close()
                    End If
                End Try
            End If

        End If


        Return True

    End Function

    ''' <summary>
    ''' Opens the per-day file, appends one line and closes it on every call, so a transfer opens it
    ''' once per line; errors are logged and the main backup carries on.
    ''' </summary>
    Private Sub ZalohaDenna(ByVal subor As String, ByVal myInputString As String)

        Dim myStreamWriter As System.IO.StreamWriter

        Try
            myStreamWriter = System.IO.File.AppendText(subor)

            myStreamWriter.WriteLine(myInputString)


        Catch ex As Exception
            Dim mChybovaHlaska As String
            mChybovaHlaska = "Pri dennej zálohe do súboru '" & subor & "' došlo k chybe." & " [" & ex.Message & "]"
            ZapisDoProtokolSuboru("#err(dz)# " & mChybovaHlaska)


        Finally

            If myStreamWriter IsNot Nothing Then
                myStreamWriter.Flush()
                myStreamWriter.Close()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Looks the employee up by OsCislo or card number. When exactly one matches, that person
    ''' becomes the current employee: labels are filled, tiles are reset and loaded with today's
    ''' remaining orders, and an issue row is inserted at once for each dish with something left.
    ''' Every record, matched or not, is then logged in osVstup through ZapisDBPlatnyVstup, retried
    ''' once after a 2-second pause on timeout. Returns 0 on success, -2 on a query or logging
    ''' failure and -3 when the connection is missing or closed.
    ''' </summary>
    Private Function ZapisDoDB(ByVal riadok As String, ByVal zaznam As CZaznam,
                           ByRef DBConnPRI As SqlConnection, OsCislo As String) As Integer
        Dim mSQL As String

        Dim chybaText As String

        Dim mErrDBconn As String

        Dim newIDZapZAZ As Integer

        chybaText = ""

        mErrDBconn = ""
        newIDZapZAZ = 0

        Dim DBDatTable As DataTable
        Dim DBConn As SqlConnection


        Try

            DBDatTable = New DataTable
            If OsCislo <> "" Then

                mSQL = "SELECT dsZamestnanec.*, '' as DBCONN FROM dsZamestnanec WHERE OsCislo = @OsCislo"
            Else
                mSQL = "SELECT dsZamestnanec.*, '' as DBCONN FROM dsZamestnanec WHERE CisloKartyZam = @CisloKartyZam"
            End If

            Dim DA As New SqlDataAdapter(mSQL, DBConnPRI)
            If OsCislo <> "" Then
                DA.SelectCommand.Parameters.AddWithValue("@OsCislo", OsCislo)
            Else
                DA.SelectCommand.Parameters.AddWithValue("@CisloKartyZam", zaznam.CisloKarty & "")
            End If
            DBConn = DBConnPRI
            DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DA.Fill(DBDatTable)

            DA.Dispose()

            Dim mCount As Integer
            For mCount = 0 To DBDatTable.Rows.Count - 1
                DBDatTable.Rows(mCount).Item("DBCONN") = "PRI"
            Next

        Catch ex As SqlException
            chybaText = ex.Number & " - " & ex.Message
        Catch ex As Exception
            chybaText = ex.Message
        End Try

        ' A failed lookup returns -3 when the connection is missing or not open and -2 after
        ' logging otherwise; nothing is written to osVstup in either case.
        If chybaText <> "" Then
            If DBConn Is Nothing Then
                Return -3
            ElseIf DBConn.State <> ConnectionState.Open Then
                Return -3
            Else
                mErrDBconn = "Pri načítaní zamestnanca došlo k chybe k chybe!" & vbNewLine & "[" & chybaText & "]"
                ZapisDoProtokolSuboru("#err(lz)# " & mErrDBconn)
                Return -2
            End If
        Else
            Dim i As Integer
            Dim mRow As DataRow

            If DBDatTable.Rows.Count = 1 Then

                i = 0
                ZobrazInfoOznam("")
                ClearForm()


                mRow = DBDatTable.Rows(0)
                Dim mKodSkupinyStr As String

                Dim mZaradenie As String()
                mKodSkupinyStr = "0"
                zaznam.OsCislo = mRow("OsCislo") & ""


                lblOsCislo.Text = mRow("OsCislo") & ""
                lblOsCislo.Refresh()
                lblMeno.BackColor = Color.Transparent
                ' Zaradenie is a pipe-separated list; a twelfth field (index 11) equal to "1"
                ' appends a note to the name and turns the label red. Fewer than twelve fields
                ' leave the default "0".
                mZaradenie = Split(mRow("Zaradenie") & "", "|")
                If mZaradenie.Length > 11 Then
                    mKodSkupinyStr = mZaradenie(11)
                End If

                lblMeno.Text = mRow("Meno") & " " & mRow("Priezvisko")

                If mKodSkupinyStr = "1" Then
                    lblMeno.Text = lblMeno.Text & " - PLATBA V HOTOVOSTI"
                    lblMeno.BackColor = Color.Red
                End If


                lblMeno.Refresh()

                DBDatTable = Nothing

                'Zistenie predchadzajucej objednavky

                DBDatTable = New DataTable
                mSQL = "SELECT osObjed.* FROM osObjed WHERE OsCislo = @OsCislo AND DatumObj='" & FormatRRRRMMDD(Date.Today) & "'"


                ' A flag starting with "S" narrows the order query to one dish: "S12" gives
                ' CisloJedlaJL '12'. Scans built by SpracujZaznamVTK carry "IN" and are not
                ' narrowed.
                If Mid(zaznam.Prerusenie, 1, 1) = "S" Then

                    mSQL = mSQL & " AND CisloJedlaJL='" & CType(Mid(zaznam.Prerusenie, 2), Integer) & "'"

                End If


                Dim DAx As New SqlDataAdapter(mSQL, DBConnPRI)
                DAx.SelectCommand.Parameters.AddWithValue("@OsCislo", zaznam.OsCislo)
                Dim DBConn1 As SqlConnection
                DBConn1 = DBConnPRI
                DAx.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DAx.Fill(DBDatTable)

                DAx.Dispose()

                Dim mVydajTable As DataTable

                mVydajTable = New DataTable
                ' Today's issue rows for the employee, reached through the orders they belong to;
                ' summed below per IDObj.
                mSQL = "SELECT osVydaj.* FROM osVydaj " &
                    " LEFT JOIN osObjed on (osVydaj.IDObj = osObjed.IDObj ) " &
                    " WHERE osObjed.OsCislo = @OsCislo AND CONVERT(varchar(8),DatumVyd,112)='" & FormatRRRRMMDD(Date.Today) & "'"


                DAx = New SqlDataAdapter(mSQL, DBConnPRI)
                DAx.SelectCommand.Parameters.AddWithValue("@OsCislo", zaznam.OsCislo)
                DBConn1 = DBConnPRI
                DAx.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                DAx.Fill(mVydajTable)

                DAx.Dispose()

                Dim mZostatok As Integer
                Dim mMnozstvoZostatok As Integer
                mMnozstvoZostatok = 0

                Dim mMnozstvoVyd As Integer


                ' For each order row, the first matching visible tile gets its IDObj and Hodnota =
                ' ordered minus already issued, floored at 0. Example: ordered 2 and issued 1
                ' earlier today gives 1, and a new osVydaj row of 1 is inserted immediately;
                ' ordered 1 and issued 1 gives 0 and nothing is inserted.
                For Each row1 As DataRow In DBDatTable.Rows

                    ' Reset per order so issues of one order never reduce the remainder of
                    ' another.
                    mMnozstvoVyd = 0
                    For i = 0 To boxes.Length - 1
                        If boxes(i).Vymazany = False Then


                            If boxes(i).CisloJedla = row1("CisloJedlaJL") Then


                                boxes(i).IDObj = row1("IDObj")


                                Dim rowsVyd() As DataRow
                                Dim row2 As DataRow
                                rowsVyd = mVydajTable.Select("IDObj=" & row1("IDObj"))
                                For Each row2 In rowsVyd
                                    mMnozstvoVyd = mMnozstvoVyd + row2("MnozstvoVyd")
                                Next

                                mZostatok = row1("MnozstvoObj") - mMnozstvoVyd

                                If (mZostatok < 0) Then
                                    mZostatok = 0
                                End If

                                boxes(i).Hodnota = mZostatok
                                ' HodnotaInit follows the Hodnota assignment, the same order as in
                                ' ClearForm.
                                boxes(i).HodnotaInit()
                                mMnozstvoZostatok += row1("MnozstvoObj")

                                If (mZostatok > 0) Then

                                    mSQL = "INSERT INTO osVydaj (IDObj, OsCisloVyd, MnozstvoVyd, DatumVyd, CisloJedlaJL) VALUES(@IDObj, @OsCisloVyd, @MnozstvoVyd,  @DatumVyd, @CisloJedlaJL);SELECT SCOPE_IDENTITY() FROM osVydaj"

                                    Dim command As New SqlCommand
                                    command.Connection = DBConnPRI
                                    command.CommandText = mSQL
                                    command.Parameters.Add("@IDObj", row1("IDObj"))
                                    command.Parameters.Add("@OsCisloVyd", "VYDAJ")
                                    command.Parameters.Add("@MnozstvoVyd", mZostatok)
                                    command.Parameters.Add("@DatumVyd", Date.Now)
                                    command.Parameters.Add("@CisloJedlaJL", row1("CisloJedlaJL"))

                                    Try
                                        Dim VydnewIDx As Integer
                                        command.CommandTimeout = gParamXMLConfig.CmdTimeout
                                        VydnewIDx = command.ExecuteScalar()

                                        boxes(i).IDVyd = VydnewIDx

                                    Catch ex As Exception
                                        ZapisDoProtokolSuboru("#inf(ip)# " & DBDatTable.Rows.Count & ex.Message)
                                    End Try

                                End If

                                Exit For
                            End If
                        End If
                    Next


                Next

            Else

                lblMeno.Text = ""
                lblOsCislo.Text = ""

                ZobrazInfoOznam("Neplatná karta")
            End If

            ' The osVstup log is written for matched and unmatched cards alike.
            newIDZapZAZ = ZapisDBPlatnyVstup(riadok, zaznam, DBConnPRI)

            If newIDZapZAZ = -99 Then
                Pauza(2000)
                newIDZapZAZ = ZapisDBPlatnyVstup(riadok, zaznam, DBConnPRI)
                If newIDZapZAZ = -99 Then
                    newIDZapZAZ = -2

                End If
            End If


            DBDatTable = Nothing

            ' Counts are refreshed even when the card was not recognised.
            RefreshPocetObjedVydaj()

            If newIDZapZAZ <> 0 Then
                Return newIDZapZAZ
            Else
                Return 0

            End If
        End If
    End Function

    ''' <summary>
    ''' Runs the external terminal program for one command file name, returning chybaSuborExeDll at
    ''' once if the communication program is missing. With TypConfTerm "1" and an empty ClockCmd it
    ''' loops over every active row of the Timeprox or Master config table, skipping rows whose
    ''' CARDDOWN or PRERUSDOWN flag is not "1" for saldo.cmd and prerus.cmd. A start failure ends
    ''' the loop, while a program error file is remembered as chybaJePhantErr. Otherwise only the
    ''' given ClockCmd is run. PocetCmdBezErrSuboru counts runs that ended vPoriadku.
    ''' </summary>
    Private Function RunXFantom(ByVal TypTerminalu As eTypTerminaluTM, ByVal WindowStyle As System.Diagnostics.ProcessWindowStyle,
                                ByVal NoGUI As Boolean, ByVal CmdSuborBezAdresara As String, ByVal ClockCmd As String,
                                ByVal Manualny As Boolean, ByRef PocetCmdBezErrSuboru As Integer) As eVysledok
        Dim cmdSuborSAdresarom As String
        PocetCmdBezErrSuboru = 0

        cmdSuborSAdresarom = VratCommAppDirFile(CType(TypTerminalu, eTypTerminalu))

        If Not File.Exists(cmdSuborSAdresarom) Then
            Dim mChybovaHlaska As String
            mChybovaHlaska = "Súbor '" & cmdSuborSAdresarom & "' pre komunikáciu s terminálom nebol nájdený."
            ZapisDoProtokolSuboru("#err(rx)# " & mChybovaHlaska, "", Not Manualny)

            ZobrazInfoOznam(mChybovaHlaska)

            Return eVysledok.chybaSuborExeDll
        End If


        Dim mPhant As Boolean

        Dim RunStatus As eVysledok
        RunStatus = eVysledok.vPoriadku
        mPhant = False

        Dim mNazovTS As DataRow


        If gParamXMLConfig.TypConfTerm = "1" Then
            If ClockCmd = "" Then
                If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                    For Each mNazovTS In gTableConfigT.Rows
                        Dim TerminalRun As Boolean
                        Dim IndexCmdSuboruO As String
                        TerminalRun = True
                        If mNazovTS("AKTIVNY") = "1" Then
                            If CmdSuborBezAdresara = "saldo.cmd" Then
                                If mNazovTS("CARDDOWN") & "" <> "1" Then TerminalRun = False
                            End If
                            If CmdSuborBezAdresara = "prerus.cmd" Then
                                If mNazovTS("PRERUSDOWN") & "" <> "1" Then TerminalRun = False
                            End If
                            If TerminalRun Then
                                If gParamXMLConfig.UseInternalClock = "1" Then
                                    IndexCmdSuboruO = mNazovTS("INTCLOCK")
                                Else
                                    IndexCmdSuboruO = mNazovTS("CLOCK") & ""
                                End If

                                Dim mResultCmd As String = ""
                                Dim mResultErr As String = ""
                                cmdSuborSAdresarom = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, IndexCmdSuboruO,
                                                         "", mResultCmd, mResultErr)

                                RunStatus = RunXFantomCmd(CType(eTypTerminalu.eTimeprox, eTypTerminaluTM), WindowStyle, NoGUI, cmdSuborSAdresarom, Manualny)


                                Select Case RunStatus
                                    Case eVysledok.chybaSpusteniaExe
                                        Return RunStatus
                                    Case eVysledok.chybaJePhantErr
                                        mPhant = True
                                    Case eVysledok.vPoriadku
                                        PocetCmdBezErrSuboru = PocetCmdBezErrSuboru + 1
                                    Case Else
                                End Select
                            End If
                        End If
                    Next
                    ' Example: three active terminals where the second leaves an error file give
                    ' PocetCmdBezErrSuboru 2 and chybaJePhantErr overall, although the third
                    ' succeeded.
                    If mPhant Then RunStatus = eVysledok.chybaJePhantErr
                Else
                    For Each mNazovTS In gTableConfigM.Rows
                        If mNazovTS("AKTIVNY") = "1" Then
                            Dim IndexCmdSuboruO As String

                            If gParamXMLConfig.UseInternalClock = "1" Then
                                IndexCmdSuboruO = mNazovTS("INTCLOCK")
                            Else
                                IndexCmdSuboruO = mNazovTS("CLOCK") & ""
                            End If

                            Dim mResultCmd As String = ""
                            Dim mResultErr As String = ""

                            cmdSuborSAdresarom = VratDirFile(eTypTerminalu.eMaster,
                                                             CmdSuborBezAdresara, IndexCmdSuboruO, "",
                                                     mResultErr, mResultCmd)

                            RunStatus = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, NoGUI, cmdSuborSAdresarom, Manualny)


                            Select Case RunStatus
                                Case eVysledok.chybaSpusteniaExe
                                    Return RunStatus
                                Case eVysledok.chybaJePhantErr
                                    mPhant = True
                                Case eVysledok.vPoriadku
                                    PocetCmdBezErrSuboru = PocetCmdBezErrSuboru + 1
                                Case Else
                            End Select
                        End If
                    Next
                    If mPhant Then RunStatus = eVysledok.chybaJePhantErr
                End If
            Else
                If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                    If CmdSuborBezAdresara = "saldo.cmd" Then
                        Dim mNazovTerminalaXX() As DataRow
                        ' With no config row for this clock the flag check is skipped and the
                        ' command runs.
                        mNazovTerminalaXX = gTableConfigT.Select("Clock='" & ClockCmd & "'")

                        If mNazovTerminalaXX.Length > 0 Then
                            If mNazovTerminalaXX(0)("CARDDOWN") & "" <> "1" Then
                                Return eVysledok.vPoriadku
                            End If
                        End If
                    End If

                    If CmdSuborBezAdresara = "prerus.cmd" Then
                        Dim mNazovTerminalaXX() As DataRow
                        mNazovTerminalaXX = gTableConfigT.Select("Clock='" & ClockCmd & "'")

                        If mNazovTerminalaXX.Length > 0 Then
                            If mNazovTerminalaXX(0)("PRERUSDOWN") & "" <> "1" Then
                                Return eVysledok.vPoriadku
                            End If
                        End If
                    End If

                    Dim mResultCmd As String = ""
                    Dim mResultErr As String = ""

                    cmdSuborSAdresarom = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, ClockCmd,
                                                     "", mResultCmd, mResultErr)

                    mPhant = False
                    RunStatus = RunXFantomCmd(CType(eTypTerminalu.eTimeprox, eTypTerminaluTM), WindowStyle, NoGUI, cmdSuborSAdresarom, Manualny)

                    If RunStatus = eVysledok.vPoriadku Then
                        PocetCmdBezErrSuboru = PocetCmdBezErrSuboru + 1
                    End If

                Else

                    Dim mResultCmd As String = ""
                    Dim mResultErr As String = ""

                    cmdSuborSAdresarom = VratDirFile(eTypTerminalu.eMaster, CmdSuborBezAdresara, ClockCmd,
                                                     "", mResultErr, mResultCmd)

                    mPhant = False
                    RunStatus = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, NoGUI, cmdSuborSAdresarom, Manualny)
                    If RunStatus = eVysledok.vPoriadku Then
                        PocetCmdBezErrSuboru = PocetCmdBezErrSuboru + 1
                    End If
                End If
            End If
        Else
            '------------------pustenie starej verzie citaj.cmd---------------------
            If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                Dim mResultCmd As String = ""
                Dim mResultErr As String = ""
                Dim cmdSuborSAdresarom1 As String
                cmdSuborSAdresarom1 = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, ClockCmd,
                                                 "", mResultCmd, mResultErr)

                RunStatus = RunXFantomCmd(CType(eTypTerminalu.eTimeprox, eTypTerminaluTM), WindowStyle, NoGUI, cmdSuborSAdresarom1, Manualny)
                If RunStatus = eVysledok.vPoriadku Then
                    PocetCmdBezErrSuboru = PocetCmdBezErrSuboru + 1
                End If
            Else
                Dim mResultCmd As String = ""
                Dim mResultErr As String = ""
                Dim cmdSuborSAdresarom1 As String

                cmdSuborSAdresarom1 = VratDirFile(eTypTerminalu.eMaster, CmdSuborBezAdresara, ClockCmd,
                                                 "", mResultErr, mResultCmd)

                RunStatus = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, NoGUI, cmdSuborSAdresarom1, Manualny)
                If RunStatus = eVysledok.vPoriadku Then
                    PocetCmdBezErrSuboru = PocetCmdBezErrSuboru + 1
                End If
            End If

        End If
        System.Windows.Forms.Application.DoEvents()


        Return RunStatus

    End Function

    ''' <summary>
    ''' Executes one command file. ComDisabled "1" reports success without running anything. ComApp
    ''' "P" or "F" starts the external program with the quoted command-file path, plus PhantomNoGUI
    ''' when NoGUI is set, and waits until it exits; any other value runs the command in process
    ''' through CommDll. A start exception gives chybaSpusteniaExe, and if the terminal's error file
    ''' exists afterwards the result becomes chybaJePhantErr, replacing even a start failure.
    ''' </summary>
    Private Function RunXFantomCmd(ByVal TypTerminalu As eTypTerminaluTM, ByVal WindowStyle As System.Diagnostics.ProcessWindowStyle,
                                ByVal NoGUI As Boolean, ByVal CmdSuborSAdresarom As String, ByVal Manualny As Boolean) As eVysledok

        If gParamXMLConfig.ComDisabled = "1" Then
            Return eVysledok.vPoriadku
        End If

        Dim myprocess As Process = Nothing

        Dim mVysledok As eVysledok
        mVysledok = eVysledok.vPoriadku
        Dim mNazovSuboru As String

        mNazovSuboru = VratSuborCesty(CmdSuborSAdresarom)

        '-------------------------------FANTOM-------------------------------
        System.Windows.Forms.Application.DoEvents()
        Try

            If gParamXMLConfig.ComApp = "P" Or gParamXMLConfig.ComApp = "F" Then

                myprocess = New Process
                If TypTerminalu = eTypTerminaluTM.eMaster Then
                    myprocess.StartInfo.WorkingDirectory = VratWorkingDir(eTypTerminalu.eMaster)
                Else
                    myprocess.StartInfo.WorkingDirectory = VratWorkingDir(eTypTerminalu.eTimeprox)
                End If
                If TypTerminalu = eTypTerminaluTM.eMaster Then
                    myprocess.StartInfo.FileName = VratCommAppDirFile(eTypTerminalu.eMaster)
                Else
                    myprocess.StartInfo.FileName = VratCommAppDirFile(eTypTerminalu.eTimeprox)
                End If
                myprocess.StartInfo.WindowStyle = WindowStyle

                If NoGUI = True Then
                    ' Chr(34) puts double quotes around the path so spaces in it survive;
                    ' PhantomNoGUI is appended right after the closing quote.
                    myprocess.StartInfo.Arguments = Chr(34) & CmdSuborSAdresarom & Chr(34) & gParamXMLConfig.PhantomNoGUI
                Else
                    myprocess.StartInfo.Arguments = Chr(34) & CmdSuborSAdresarom & Chr(34)
                End If

                myprocess.StartInfo.ErrorDialog = False
                myprocess.StartInfo.UseShellExecute = False
                myprocess.SynchronizingObject = Nothing

                myprocess.Start()
                System.Windows.Forms.Application.DoEvents()

                ' WaitForExit blocks the calling thread until the transfer program finishes; the
                ' preceding DoEvents lets the window repaint once before that.
                myprocess.WaitForExit()

            Else
                Dim dll As CommDll
                dll = New CommDll
                Dim mDllChyba As String = ""
                dll.ExecCmd(CmdSuborSAdresarom, mDllChyba)
                System.GC.Collect()
            End If


        Catch ex As Exception
            mVysledok = eVysledok.chybaSpusteniaExe

            ZapisDoProtokolSuboru("#err(rpd)# (" & mNazovSuboru & ") - " & ex.Message)



        Finally
            If myprocess IsNot Nothing Then
                myprocess.Close()
                myprocess.Dispose()
                myprocess = Nothing
            End If
        End Try

        Dim mErrDir As String

        mErrDir = VratErrDirFile(CType(TypTerminalu, eTypTerminalu))
        If File.Exists(mErrDir) Then
            Dim Hlaska As String

            mVysledok = eVysledok.chybaJePhantErr

            Hlaska = "Pri komunikácii došlo k chybe. (" & mNazovSuboru & ")"

            ZapisDoProtokolSuboru("#err(ph)# " & Hlaska, mErrDir, Not Manualny)
            ZobrazInfoOznam(Hlaska)

        End If

        Return mVysledok

    End Function

    ''' <summary>
    ''' Inserts one osVstup row for the record. An empty OsCislo is stored as NULL, Cas is passed
    ''' through OnlyTimeDB, and an empty KodSposobSnim is set to "A" on the record itself before
    ''' use. Returns 0 on success, -3 when the connection is Nothing or Closed, -99 when the error
    ''' text contains TIMEOUT EXPIRED so ZapisDoDB can retry, and -2 for any other error; every
    ''' failure is logged with the card number.
    ''' </summary>
    Private Function ZapisDBPlatnyVstup(ByVal riadok As String, ByVal zaznam As CZaznam, ByRef DBConn As SqlConnection) As Integer

        Dim command As SqlCommand
        Dim mSQL As String

        Dim chyba As Boolean
        Dim chybatext As String

        chybatext = ""
        chyba = False


        'odosielanie do hlavnej databazy
        mSQL = "INSERT INTO osVstup (Snimac, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie,KodSposobSnim) VALUES (@Snimac, @OsCislo, @KartaZam, @VstupDat, @VstupCas, @Prerusenie,@KodSposobSnim); SELECT SCOPE_IDENTITY() FROM dsVstup"

        command = New SqlCommand(mSQL, DBConn)
        command.Parameters.Add("@Snimac", zaznam.Snimac)
        If zaznam.OsCislo = "" Then
            command.Parameters.Add("@OsCislo", DBNull.Value)
        Else
            command.Parameters.Add("@OsCislo", zaznam.OsCislo)
        End If


        command.Parameters.Add("@KartaZam", zaznam.CisloKarty)
        command.Parameters.Add("@VstupDat", zaznam.Datum)
        command.Parameters.Add("@VstupCas", OnlyTimeDB(zaznam.Cas))
        command.Parameters.Add("@Prerusenie", zaznam.Prerusenie)

        If zaznam.KodSposobSnim = "" Then
            zaznam.KodSposobSnim = "A"
        End If
        command.Parameters.Add("@KodSposobSnim", zaznam.KodSposobSnim)

        Try
            Dim newID As Integer
            command.CommandTimeout = gParamXMLConfig.CmdTimeout
            newID = command.ExecuteScalar()
            command = Nothing

        Catch ex As SqlException
            chyba = True
            chybatext = ex.Number & " - " & ex.Message

        Catch ex As Exception
            chyba = True
            chybatext = ex.Message
        End Try

        command = Nothing

        If chyba = True Then
            ZapisDoProtokolSuboru("#err(pv)# [" & zaznam.CisloKarty & "]" & chybatext)

            If DBConn Is Nothing Then
                Return -3

            ElseIf DBConn.State = ConnectionState.Closed Then

                Return -3
            Else
                Cursor.Current = System.Windows.Forms.Cursors.Default

                ' Timeout is recognised from the upper-cased error message text, so the check
                ' depends on the provider's message wording.
                If InStr(chybatext.ToUpper, "TIMEOUT EXPIRED") > 0 Then
                    Return -99
                Else


                    Dim mChyba As String
                    mChyba = "Chyba pri zápise údajov do databázy!" & vbNewLine & "[" & chybatext & "]" & vbNewLine & "[" & riadok & "]"


                    Return -2
                End If

            End If

        Else
            Return 0
        End If

    End Function


    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Takes focus back for the form whenever the notice panel paints, so card-reader keystrokes
    ''' keep reaching the form's key handlers.
    ''' </summary>
    Private Sub pnlInfo_Paint(sender As Object, e As PaintEventArgs) Handles pnlInfo.Paint
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Centers the notice panel in the working area and turns on KeyPreview, which lets the form's
    ''' KeyPress and KeyDown handlers see keys typed while a child control has focus.
    ''' </summary>
    Private Sub frmOSVydaj_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mobr_sir As Integer
        Dim mobr_vys As Integer
        mobr_sir = Screen.PrimaryScreen.WorkingArea.Width
        mobr_vys = Screen.PrimaryScreen.WorkingArea.Height
        pnlInfo.Location = New Point((mobr_sir - pnlInfo.Width) \ 2,
            (mobr_vys - pnlInfo.Height) \ 2)


        Me.KeyPreview = True
        Me.Focus()


    End Sub

    ''' <summary>
    ''' frmOSHistoria is shown only when its Init returns True, and it is disposed either way.
    ''' </summary>
    Private Sub cmdHistoria_Click(sender As Object, e As EventArgs) Handles cmdHistoria.Click
        Dim mForm As frmOSHistoria
        mForm = New frmOSHistoria()
        If mForm.Init Then
            mForm.ShowDialog(Me)

        End If
        mForm.Dispose()
        mForm = Nothing

    End Sub

    ''' <summary>
    ''' Identification without a card: frmOSVyberZam returns "OsCislo|card", and the pair is
    ''' processed like a scan but looked up by OsCislo, with mDruhVstup set so a later save tags
    ''' orders OBJM. Returned text in any other shape is ignored.
    ''' </summary>
    Private Sub cmdVydajBezKarty_Click(sender As Object, e As EventArgs) Handles cmdVydajBezKarty.Click
        Dim mForm As frmOSVyberZam
        mForm = New frmOSVyberZam()
        If mForm.Init Then
            mForm.ShowDialog(Me)

            If mForm.OsCisloCisloKarty <> "" Then
                Dim casti() As String

                casti = Split(mForm.OsCisloCisloKarty, "|")

                If casti.Length = 2 Then

                    mPosledneZadaneCislo = casti(1)
                    mDruhVstup = eDruhVstup.eVydajVyberZam
                    SpracujZaznamVTK(casti(1), casti(0))

                    mPosledneZadaneCislo = ""

                End If

            End If

        End If
        mForm.Dispose()

    End Sub

    ''' <summary>
    ''' Only hides the notice panel.
    ''' </summary>
    Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
        ZobrazInfoOznam("")
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        RefreshPocetObjedVydaj()

    End Sub

    Private Sub lblMeno_Click(sender As Object, e As EventArgs) Handles lblMeno.Click

    End Sub

    ''' <summary>
    ''' Arms editing the same way as a tile change but without requiring a loaded employee: it stops
    ''' Timer1, pauses polling through mStopCom and shows the blinking save and cancel buttons.
    ''' </summary>
    Private Sub cmdPredaj_Click(sender As Object, e As EventArgs) Handles cmdPredaj.Click

        Timer1.Stop()

        mStopCom = True
        ZobrazInfoCom(False, True)


        cmdSave.Visible = True
        cmdSave.StartBlik()

        cmdZrusit.Visible = True
        cmdZrusit.StartBlik()

    End Sub
End Class
