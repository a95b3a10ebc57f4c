' Shows a week grid of orderable items for one person: one row per distinct item number and one
' column per day, with a ucObjDen cell wherever a menu row exists for that date and number. Init
' must run before the form is shown. It opens the connection, reads the server clock, loads the
' person and fixes the inclusive range mDatumOd to mDatumDo. The first Paint then calls
' ZobrazJedalnyListok to build the grid from the menu, the person's existing orders and the meal
' types. cmdUloz checks per-day totals and writes each changed cell, then closes or rebuilds. An
' empty personal number gives a read-only view that starts at the public DatumOd.
Option Compare Text
Imports CalriTro.CGlobalLibrary
Public Class frmOSObjednavanie
    Inherits System.Windows.Forms.Form
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Holds the text Init sets before it returns False on a connection or clock failure, for the
    ''' caller to show.
    ''' </summary>
    Public errMesage As String
    ''' <summary>
    ''' Opened in Init, shared by every load, by the detail dialog and by saving, and closed in
    ''' FormClosing.
    ''' </summary>
    Dim mLocalDBConn As CalriTro.CDBConnection
    ''' <summary>
    ''' Read once from the database in Init, then moved forward only by the timer. Each cell gets it
    ''' as AktCas, so cells judge ordering and cancel times against this clock rather than the local
    ''' one.
    ''' </summary>
    Dim mCasServer As Date     'serverovy cas
    ''' <summary>
    ''' Start and end of the shown range, both inclusive. Init sets them, and Prev/Next move both by
    ''' seven days before the grid is rebuilt.
    ''' </summary>
    Dim mDatumOd As Date
    Dim mDatumDo As Date
    ''' <summary>
    ''' Keeps the grid from being rebuilt on every repaint; only the first Paint builds it.
    ''' </summary>
    Dim mPaint1x As Boolean = False
    Private mOsCislo As String
    Private mZam As CalriTro.Zamestnanec
    ''' <summary>
    ''' Resized to the item count in ZobrazJedalnyListok and filled by row index.
    ''' </summary>
    Private boxes() As ControlLib.ucObjDen


    ''' <summary>
    ''' Returns False when the connection fails, the server time cannot be read or the person is not
    ''' found. In those cases nothing is shown, so the caller should not display the form.
    ''' </summary>
    Public Function Init(ByVal OsCislo As String) As Boolean
        WriteStravaLogFile("OB Init1: " & OsCislo)
        mOsCislo = OsCislo

        ' An empty personal number means a read-only view: without this button nothing can be
        ' saved, and every cell is later marked Zakazane.
        If OsCislo = "" Then cmdUloz.Visible = False


        If OsCislo <> "" Then
            Dim Chyba As String
            ' Chyba receives the error text from the open call, and that text is mailed to the
            ' error address if the connection is Nothing.
            mLocalDBConn = GlobalLib.OpenLocalDBConnection(Chyba, "20060511")
            If mLocalDBConn Is Nothing Then
                errMesage = "Pri pripojení k serveru došlo k chybe. zopakujte zosnímanie karty alebo kontaktujte administrátora."
                SendMail(GlobalLib.Nastavenia.MailSMTP, GlobalLib.Nastavenia.MailOdos, GlobalLib.Nastavenia.MailOSChyby, "SVYDO - chyba objednávania ", Chyba, Nothing, Nothing, GlobalLib.Nastavenia.MailOver, GlobalLib.Nastavenia.MailOverKonto, GlobalLib.Nastavenia.MailOverPwd, GlobalLib.Nastavenia.MailPort, GlobalLib.Nastavenia.MailUseSSL, "2")
                Return False
            End If



            Dim cont As New CalriTro.VstupOp
            cont.Init(mLocalDBConn, False, "", "", False)
            Dim casTable As System.Data.DataTable

            '----- nacitanie casu zo serveru
            Dim strSql As String = "SELECT GETDATE() as cas"
            ' GETDATE supplies the database server's clock, so every kiosk compares deadlines
            ' against the same time. If the query does not return exactly one row, the local clock
            ' is used instead.
            Try
                cont.LoadData(strSql)
                casTable = cont.cisDataTable()
                If casTable.Rows.Count = 1 Then
                    mCasServer = casTable.Rows(0)("cas")
                Else
                    mCasServer = Date.Now
                End If
            Catch ex As Exception
                errMesage = "Pri načítaní času zo servera došlo k chybe."
                SendMail(GlobalLib.Nastavenia.MailSMTP, GlobalLib.Nastavenia.MailOdos, GlobalLib.Nastavenia.MailOSChyby, "SVYDO - chyba objednávania ", errMesage & ControlChars.CrLf & ex.Message, Nothing, Nothing, GlobalLib.Nastavenia.MailOver, GlobalLib.Nastavenia.MailOverKonto, GlobalLib.Nastavenia.MailOverPwd, GlobalLib.Nastavenia.MailPort, GlobalLib.Nastavenia.MailUseSSL, "2")
                Return False
            End Try
        Else
            Dim Chyba As String
            ' The read-only branch does not check the connection here. A connection that is not
            ' open is caught at first Paint, which shows a message and closes the form.
            mLocalDBConn = GlobalLib.OpenLocalDBConnection(Chyba, "20060511")
            mCasServer = Date.Now
        End If


        '----------------
        lblCas.Text = Format(mCasServer, "HH:mm:ss")
        ' Starts the label clock from mCasServer; tmrCas_Tick then advances it.
        tmrCas.Start()
        '--------------
        If mOsCislo <> "" Then
            ' mZam is tested right after this call, and Nothing ends Init with False.
            GlobalLib.NacitajZam(mOsCislo, mZam)
            If mZam Is Nothing Then
                Return False
            End If

            Dim textNarok As String
            ' textNarok stays Nothing unless this setting is "1", and concatenating Nothing leaves
            ' only the full name on the label.
            If GlobalLib.Nastavenia.NastaveniaOS.NarokZobrazit = "1" Then
                textNarok = VratNarokVydane()
            End If

            lblZam.Text = textNarok & GlobalLib.CeleMenoZam(mZam)
        End If
        If OsCislo = "" Then

            ' In read-only mode the week starts at DatumOd, which the caller must set before
            ' calling Init. The range is 7 days when VydajSoNe is "1" and 5 days otherwise.
            mDatumOd = DatumOd
            If GlobalLib.Nastavenia.NastaveniaOS.VydajSoNe = "1" Then
                mDatumDo = DateAdd(DateInterval.Day, 6, mDatumOd)
            Else
                mDatumDo = DateAdd(DateInterval.Day, 4, mDatumOd)
            End If

        Else
            Dim sysdate = DateTime.Today
            ' DayOfWeek counts Sunday as 0, so it is moved to 7 and den becomes the number of days
            ' since Monday. Wednesday gives 3, so den is 2 and the week starts two days back;
            ' Sunday gives 7, so den is 6.
            Dim denvt As Integer = CInt(sysdate.DayOfWeek)
            If denvt < 1 Then denvt = denvt + 7
            Dim den As Integer = denvt - 1
            Dim dPonedelok As DateTime = sysdate.AddDays(-den)
            mDatumOd = dPonedelok

            If GlobalLib.Nastavenia.NastaveniaOS.VydajSoNe = "1" Then
                mDatumDo = DateAdd(DateInterval.Day, 6, dPonedelok)
            Else
                mDatumDo = DateAdd(DateInterval.Day, 4, dPonedelok)

                ' In five-day mode, Friday through Sunday normally jump to next week, because this
                ' week's ordering is assumed to be over.
                If System.DateTime.Today.DayOfWeek = DayOfWeek.Friday Or System.DateTime.Today.DayOfWeek = DayOfWeek.Saturday Or System.DateTime.Today.DayOfWeek = DayOfWeek.Sunday Then
                    Dim posunTyzden As Boolean = True

                    If System.DateTime.Today.DayOfWeek = DayOfWeek.Friday Then
                        'zistenie posledneho casu objed pre tento den
                        Try
                            ' Finds the latest ObjedCasJL among today's menu rows flagged
                            ' ObjedDenJL = 'A'. If that time of day is still ahead of now, the
                            ' current week stays. With a latest time of 10:00, 09:30 keeps this
                            ' week and 10:30 moves to the next one.
                            Dim strsql As String = "select max(ObjedCasJL) as MaxCas  from osJedalnyListok " & _
                                                   " WHERE ObjedDenJL = 'A' " & _
                                                   "and DatumJL='" & MakeSQLDateFormat(System.DateTime.Today) & "' "
                            Dim cont As New CalriTro.CBaseClass
                            cont.Init(mLocalDBConn, False, "", "", False)
                            cont.LoadData(strsql)
                            If cont.cisDataTable.Rows.Count > 0 Then
                                Dim maxCasObjed As Object = cont.cisDataTable.Rows(0)("MaxCas")
                                If IsDate(maxCasObjed) Then
                                    If CDate(maxCasObjed).TimeOfDay > System.DateTime.Now.TimeOfDay Then
                                        posunTyzden = False
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            ' If the query fails, the current week stays rather than jumping
                            ' ahead.
                            posunTyzden = False
                        End Try
                    End If

                    If posunTyzden Then
                        dPonedelok = DateAdd(DateInterval.Day, 7, dPonedelok)
                        mDatumOd = dPonedelok
                        ' The end is reset to four days after the new Monday, because this branch
                        ' runs only in five-day mode.
                        mDatumDo = DateAdd(DateInterval.Day, 4, dPonedelok)
                    End If

                End If
            End If


        End If

        '--------------------------------------
        lblCas.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, lblCas.Font.Size, lblCas.Font.Style)
        lblZam.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, lblZam.Font.Size, lblZam.Font.Style)

        cmdUloz.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, cmdUloz.Font.Size, cmdUloz.Font.Style)
        cmdZrus.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, cmdZrus.Font.Size, cmdZrus.Font.Style)

        cmdPrev.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, cmdPrev.Font.Size, cmdPrev.Font.Style)
        cmdNext.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, cmdNext.Font.Size, cmdNext.Font.Style)


        WriteStravaLogFile("OB InitE: ")
        Return True
    End Function

    Private Function VratNarokVydane() As String

    End Function


    ''' <summary>
    ''' Rebuilds the whole panel from the database for mDatumOd to mDatumDo. It returns False after
    ''' showing any exception, which can leave the panel partly built.
    ''' </summary>
    Private Function ZobrazJedalnyListok() As Boolean
        WriteStravaLogFile("ZJL---")
        ' Disposing a control removes it from its parent's collection. The loop therefore runs
        ' backwards, so no index shifts before it is visited.
        For k As Integer = pnlArea.Controls.Count - 1 To 0 Step -1
            pnlArea.Controls(k).Dispose()
        Next
        pnlArea.Controls.Clear()

        Try

            Dim typdru As New CalriTro.OSDruhStravaOp
            typdru.Init(mLocalDBConn, False, "", "", False)
            typdru.LoadData()
            Dim zak As Integer 'koncovy pocet jeadal
            Dim l As Integer
            Dim sqlstr As String
            Dim listok As String
            Dim pomarray() As DataRow
            Dim pomarray2() As DataRow
            Dim pomarrayzakaz() As DataRow

            ' The copies detach the rows from the op objects. JLForma's table is cleared and
            ' reloaded below, which would otherwise empty tJL.
            Dim tdruhStrav As DataTable = typdru.cisDataTable.Copy


            Dim objForma As New CalriTro.OSObjedOp
            objForma.Init(mLocalDBConn, False, "", "", False)

            Dim st As String = " DatumObj>='" & MakeSQLDateFormat(mDatumOd) & "'"
            st = st & " AND DatumObj<='" & MakeSQLDateFormat(mDatumDo) & "'"
            ' Doubling apostrophes keeps the personal number inside the SQL string literal.
            st = st & " AND OsCislo='" & Replace(mOsCislo, "'", "''") & "'"


            sqlstr = "Select * from osObjed WHERE " & st 'naplni Table objForma
            objForma.LoadData(sqlstr)

            Dim tObjed As DataTable = objForma.cisDataTable.Copy
            WriteStravaLogFile("OB ZJLsTableObjcount:" & CStr(tObjed.Rows.Count))

            Dim JLForma As New CalriTro.OSJedalnyListokOp
            JLForma.Init(mLocalDBConn, False, "", "", False)

            Dim st2 As String = " DatumJL>='" & MakeSQLDateFormat(mDatumOd) & "'"
            st2 = st2 & " AND DatumJL<='" & MakeSQLDateFormat(mDatumDo) & "'"
            sqlstr = JLForma.mSQL & " WHERE " & st2 'naplni Table jedalnyListokForma
            JLForma.LoadData(sqlstr)
            Dim tJL As DataTable = JLForma.cisDataTable.Copy
            WriteStravaLogFile("OB ZJLsTableJLcount:" & CStr(tJL.Rows.Count))
            'vypocita pocet jedal

            JLForma.cisDataTable.Clear()

            ' Lists the distinct item numbers in the range, in sorted order, and that order sets
            ' the row order. '' and '=' are left out because those rows only add description text
            ' in VratPopisJedla.
            sqlstr = "select distinct CisloJedlaJL from osJedalnyListok " 'naplni zoznam cisiel jedal
            st = "WHERE CisloJedlaJL not in ('','=') AND (datumJL>='" & MakeSQLDateFormat(mDatumOd) & "' AND  datumJL<='" & MakeSQLDateFormat(mDatumDo) & "')"
            sqlstr = sqlstr & st & " order by CisloJedlaJL "


            JLForma.cisDataTable = Nothing
            JLForma.LoadData(sqlstr)
            Dim dsForma As DataTable = JLForma.cisDataTable.Copy 'vraci zoznam cisiel jedal

            ' Top stores each row's y position, so labels and cells in the same row line up.
            dsForma.Columns.Add("Top", GetType(Int16))

            For l = 0 To dsForma.Rows.Count - 1
                If listok <> "" Then listok = listok & ","
                ' Builds a quoted list such as '1','2','3' for VratPocetJedal.
                listok = listok & "'" & dsForma.Rows(l)("CisloJedlaJL") & "'"
            Next

            If listok <> "" Then
                zak = JLForma.VratPocetJedal(listok, mDatumOd, mDatumDo)
            Else
                zak = 0
            End If

            ReDim Preserve boxes(0)
            ' With zak = 0 the upper bound becomes -1, which gives an empty array rather than an
            ' error.
            ReDim Preserve boxes(zak - 1)


            WriteStravaLogFile("OB ZJLpocet:" & CStr(zak))

            Dim Height As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
            pnlTop.Width = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
            pnlArea.Width = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
            pnlArea.Height = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - pnlTop.Height

            ' Vertical space left for rows after the 45-pixel header strip that holds the day
            ' labels.
            Dim wid As Integer = pnlArea.Height - 45

            Dim zakJ As Integer = dsForma.Rows.Count
            WriteStravaLogFile("OB ZJLpocetJ:" & CStr(zakJ))

            Dim lhead As Integer = 10
            Dim hhead As Integer = 100

            ' Cells start at x = 120, after the item-number column. A 1920-pixel screen in
            ' five-day mode gives 1780 \ 5 = 356 pixels per column, so a cell is 346 wide plus a
            ' 10-pixel gap.
            Dim sirkaObl As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - 140
            Dim lhodn As Integer
            If GlobalLib.Nastavenia.NastaveniaOS.VydajSoNe = "1" Then
                lhodn = sirkaObl \ 7
            Else
                lhodn = sirkaObl \ 5
            End If
            Dim hhodn As Integer = 150

            Dim pocDni = 5
            If GlobalLib.Nastavenia.NastaveniaOS.VydajSoNe = "1" Then pocDni = 7
            hhodn = lhodn - lhead
            For i = 0 To pocDni - 1
                Dim lb As Date = DateAdd(DateInterval.Day, i, mDatumOd)
                Dim lblDen As New Label
                lblDen.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, 12, FontStyle.Bold)
                ' Column i starts at 120 + 356 × i in the 1920-pixel example: 120, 476, 832 and so
                ' on.
                lblDen.Left = 120 + (hhodn + lhead) * i
                lblDen.Top = 10
                lblDen.Size = New Size(hhodn, 25)
                ' CStr formats the date in the current culture.
                lblDen.Text = CStr(lb)
                lblDen.BackColor = Color.Transparent
                lblDen.TextAlign = ContentAlignment.MiddleCenter
                lblDen.ForeColor = Color.Black
                pnlArea.Controls.Add(lblDen)
            Next

            If zakJ > 0 Then

                Dim iJL As Integer
                Dim lOF As Integer
                WriteStravaLogFile("OB ZJLpocetJ>0")
                ' A single row would fill the whole height, so it is limited to a third of it.
                ' With wid = 900 and three rows, lOF is 300, cells are 290 high and rows start at
                ' 45, 345 and 645.
                If zakJ = 1 Then
                    lOF = wid \ 3
                Else
                    lOF = wid \ zakJ
                End If
                Dim hOF As Integer = lOF - lhead

                For l = 1 To dsForma.Rows.Count
                    dsForma.Rows(l - 1)("Top") = 45 + ((l - 1) * lOF)
                Next

                If GlobalLib.Nastavenia.NastaveniaOS.NezobrazitCisloJL <> "1" Then
                    WriteStravaLogFile("OB ZJL CJ " & CStr(dsForma.Rows.Count))
                    For l = 1 To dsForma.Rows.Count

                        Dim l4 As New Label
                        ' The shown label can differ from the stored item number; see
                        ' NahradCisloJedla.
                        Dim lab As String = NahradCisloJedla(CStr(dsForma.Rows(l - 1)("CisloJedlaJL") & ""))


                        ' One-character labels are drawn at 48 pt and longer ones at 24 pt to fit
                        ' the 100-pixel column.
                        If Len(lab) = 1 Then
                            l4.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, 48, FontStyle.Bold)
                        Else
                            l4.Font = New Font(GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, 24, FontStyle.Bold)
                        End If

                        l4.Left = 10
                        l4.Top = CInt(dsForma.Rows(l - 1)("Top"))
                        l4.Size = New Size(100, hOF)
                        l4.Text = lab
                        l4.BackColor = Color.Transparent
                        l4.TextAlign = ContentAlignment.MiddleCenter
                        l4.ForeColor = Color.Black
                        pnlArea.Controls.Add(l4)

                    Next
                End If


                For i = 0 To pocDni - 1

                    Dim lb As Date = DateAdd(DateInterval.Day, i, mDatumOd)
                    '*******************************************
                    For iJL = 0 To dsForma.Rows.Count - 1

                        ' Finds the menu row for this day and item number. A missing row leaves an
                        ' empty slot, and if several rows match only the first is used.
                        pomarray = tJL.Select("DatumJL='" & lb & "' AND CisloJedlaJL='" & dsForma.Rows(iJL)("CisloJedlaJL") & "'")
                        If pomarray.Length > 0 Then

                            ' Looks up the meal type of the menu row, which supplies the cancel
                            ' limits below.
                            pomarrayzakaz = tdruhStrav.Select("KodDruhStrava='" & pomarray(0)("KodDruhStrava") & "" & "'")

                            Dim ob As New ControlLib.ucObjDen
                            ob.Size = New Size(hhodn, hOF)
                            ob.Location = New Point(120 + (hhodn + lhead) * i, CInt(dsForma.Rows(iJL)("Top")))

                            ob.Name = "TextBox" & iJL
                            ob.PopisJedla = VratPopisJedla(tJL, lb, pomarray(0)("KodDruhStrava") & "", pomarray(0)("CisloJedlaJL") & "")
                            ob.MaxHodnota = GlobalLib.Nastavenia.NastaveniaOS.MaxPocetJedal
                            ob.Datum = lb
                            ob.CisloJedla = pomarray(0)("CisloJedlaJL")

                            ob.FontVelkost = GlobalLib.Nastavenia.NastaveniaOS.ObjedFontVelk
                            ob.FontNazov = GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov
                            ob.AktCas = mCasServer
                            ob.ObjDen = pomarray(0)("ObjedDenJL")
                            ob.ObjCas = pomarray(0)("ObjedCasJL")
                            ob.ObjPondelokVPiatok = GlobalLib.Nastavenia.NastaveniaOS.ObjPondVPiatok

                            If mZam IsNot Nothing Then
                                ' When SprZmenaObj is "1" and the person's PristupPrava is "4",
                                ' ZrusDen is left empty. Everyone else gets the meal type's
                                ' ZrusitDoDen.
                                If GlobalLib.Nastavenia.NastaveniaOS.SprZmenaObj = "1" AndAlso mZam.PristupPrava = "4" Then
                                    ob.ZrusDen = ""
                                Else
                                    ob.ZrusDen = pomarrayzakaz(0)("ZrusitDoDen") & ""
                                End If
                            Else
                                ob.ZrusDen = pomarrayzakaz(0)("ZrusitDoDen") & ""
                            End If

                            ' ZrusCas is set only when the meal type has a value, so DBNull leaves
                            ' the control's default.
                            If Not pomarrayzakaz(0)("ZrusitDoCas") Is System.DBNull.Value Then
                                ob.ZrusCas = CType(pomarrayzakaz(0)("ZrusitDoCas"), Date)
                            End If

                            ' In read-only mode every cell is Zakazane. Otherwise exactly one
                            ' existing order for the date and number loads its quantity and ID,
                            ' and zero or several matches leave the cell's defaults.
                            If mOsCislo = "" Then
                                ob.Zakazane = True
                            Else
                                pomarray2 = tObjed.Select("DatumObj='" & lb & "' AND CisloJedlaJL='" & dsForma.Rows(iJL)("CisloJedlaJL") & "'")
                                If pomarray2.Length = 1 Then
                                    ob.Hodnota = pomarray2(0)("MnozstvoObj")
                                    ob.IDObjednavka = pomarray2(0)("IDObj")
                                End If
                            End If
                            ' FarbaRGB is read as an ARGB integer. Item numbers listed in
                            ' CislaJLFarba1Z override it with CislaJLFarba1F, but only when that
                            ' value is numeric.
                            ob.Farba = System.Drawing.Color.FromArgb(pomarray(0)("FarbaRGB"))

                            If JeVPoli(pomarray(0)("CisloJedlaJL"), GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1Z, ",", -1) AndAlso IsNumeric(GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1F) Then
                                ob.Farba = System.Drawing.Color.FromArgb(CType(GlobalLib.Nastavenia.NastaveniaOS.CislaJLFarba1F, Integer))
                            End If

                            ' Clicking the description opens the detail dialog, and changing a
                            ' quantity marks the form as unsaved.
                            AddHandler ob.OnPopisClick, AddressOf ucObjDen_OnPopisClick
                            AddHandler ob.OnZmenaPoctu, AddressOf ucObjDen_OnZmenaPoctu
                            boxes(iJL) = ob
                            pnlArea.Controls.Add(ob)

                        End If
                    Next



                Next i
            End If

        Catch ex As CalriTro.CDSException
            WriteStravaLogFile("OB ZJL EXCP1: " & ex.Message)
            MessageException(ex)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        Catch ex As Exception
            ' Any other exception is wrapped with the form name, so MessageException shows both
            ' kinds the same way.
            Dim AppEx As New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init")
            WriteStravaLogFile("OB ZJL EXCP2: " & AppEx.Message)
            MessageException(AppEx)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' CislaJedal1a and CislaJedal1b are parallel comma lists. The index that JeVPoli leaves in
    ''' pozicia picks the replacement, so with "1,2" and "A,B" an input of "2" gives "B". An
    ''' unmatched number, or a shorter b list, keeps the input.
    ''' </summary>
    Private Function NahradCisloJedla(ByVal cj As String) As String
        NahradCisloJedla = cj
        If GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1a <> "" AndAlso GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1b <> "" Then
            Dim pozicia As Integer
            Dim apole As String() = Split(GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1a, ",")
            Dim bpole As String() = Split(GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1b, ",")

            If JeVPoli(cj, GlobalLib.Nastavenia.NastaveniaOS.CislaJedal1a, ",", pozicia) AndAlso bpole.Length > pozicia Then
                NahradCisloJedla = bpole(pozicia)
            End If
        End If
    End Function

    ''' <summary>
    ''' Joins up to three descriptions for one date and meal type with CrLf: the row with an empty
    ''' item number first, then the given number, then the '=' row. Only the first match of each is
    ''' used. If none match, the result is Nothing.
    ''' </summary>
    Private Function VratPopisJedla(ByVal tJL As DataTable, ByVal Datum As Date, ByVal DruhJedla As String, ByVal CisloJedla As String) As String
        Dim pomarray As DataRow()

        pomarray = tJL.Select("DatumJL='" & Datum & "' AND KodDruhStrava='" & DruhJedla & "' AND CisloJedlaJL='" & "'")
        If pomarray.Length > 0 Then
            VratPopisJedla = Trim(pomarray(0)("PopisJL") & "")
        End If

        pomarray = tJL.Select("DatumJL='" & Datum & "' AND KodDruhStrava='" & DruhJedla & "' AND CisloJedlaJL='" & CisloJedla & "'")
        If pomarray.Length > 0 Then
            If VratPopisJedla <> "" Then
                VratPopisJedla = VratPopisJedla & ControlChars.CrLf
            End If
            VratPopisJedla = VratPopisJedla & pomarray(0)("PopisJL") & ""
        End If

        pomarray = tJL.Select("DatumJL='" & Datum & "' AND KodDruhStrava='" & DruhJedla & "' AND CisloJedlaJL='='")
        If pomarray.Length > 0 Then
            If VratPopisJedla <> "" Then
                VratPopisJedla = VratPopisJedla & ControlChars.CrLf
            End If
            VratPopisJedla = VratPopisJedla & pomarray(0)("PopisJL") & ""
        End If

    End Function

    Private Sub frmOSObjednavanie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rw As Rectangle = System.Windows.Forms.Screen.AllScreens(0).WorkingArea
        ' Centres the error panel on the first screen's working area.
        pnlChyba.Left = (rw.Width - pnlChyba.Width) \ 2
        pnlChyba.Top = (rw.Height - pnlChyba.Height) \ 2
    End Sub

    ''' <summary>
    ''' Opens the item detail modally with the shared connection, for the date and number the cell
    ''' reports.
    ''' </summary>
    Private Sub ucObjDen_OnPopisClick(ByRef datum As Date, ByRef cisloJedla As Integer)
        Dim dlg As New frmOSDetailJedla
        dlg.ObjDBconn = mLocalDBConn
        dlg.cisloJedla = cisloJedla
        dlg.datum = datum
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Once any quantity changes, the save button blinks and week paging is hidden, so unsaved
    ''' values cannot be lost by moving to another week. A successful save that does not close
    ''' brings paging back.
    ''' </summary>
    Private Sub ucObjDen_OnZmenaPoctu(ByRef datum As Date, ByRef idjedlo As String)
        cmdUloz.StartBlik()
        cmdPrev.Visible = False
        cmdNext.Visible = False
    End Sub
    Private Sub tmrCas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCas.Tick
        'timer

        mCasServer = DateAdd(DateInterval.Second, 1, mCasServer)
        lblCas.Text = Format(mCasServer, "HH:mm:ss")
        lblCas.Refresh()

    End Sub

    ''' <summary>
    ''' The grid is built on first Paint, when the form is already visible. If the connection is
    ''' missing or not open, message 110 is shown and the form closes.
    ''' </summary>
    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        WriteStravaLogFile("OB Paint1 " & mPaint1x.ToString)
        If Not mPaint1x Then
            mPaint1x = True
            If mLocalDBConn IsNot Nothing AndAlso mLocalDBConn.GetStateConn = ConnectionState.Open Then
                WriteStravaLogFile("OB Paint2")
                ZobrazJedalnyListok()
                cmdZrus.Focus()
            Else
                CMsgText.MessageWDS("110", "", "", "")
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Me.Close()
            End If
        End If
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.Close()
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        ' Moves both ends back one week and rebuilds; Next does the same forward.
        mDatumOd = DateAdd(DateInterval.Day, -7, mDatumOd)
        mDatumDo = DateAdd(DateInterval.Day, -7, mDatumDo)
        ZobrazJedalnyListok()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        mDatumOd = DateAdd(DateInterval.Day, 7, mDatumOd)
        mDatumDo = DateAdd(DateInterval.Day, 7, mDatumDo)
        ZobrazJedalnyListok()
    End Sub

    ''' <summary>
    ''' Runs two optional per-day checks over the current cells and stops at the first failure
    ''' without saving anything. It then writes every changed cell.
    ''' </summary>
    Private Sub cmdUloz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUloz.Click
        Dim objedOp As New CalriTro.OSObjedOp
        objedOp.Init(mLocalDBConn, False, "", "", False)
        Dim objed As CalriTro.OSObjed
        Dim ctrl As ControlLib.ucObjDen
        Dim con As Control


        'kontrola sucty cisel obedov
        If GlobalLib.Nastavenia.NastaveniaOS.Kontr1a <> "" And GlobalLib.Nastavenia.NastaveniaOS.Kontr1b <> "" Then
            ' The day count is DateDiff + 1 because the range is inclusive, so Monday to Friday
            ' gives 5.
            For i = 0 To CInt(DateDiff(DateInterval.Day, mDatumOd, mDatumDo) + 1) - 1
                Dim dm As Date = DateAdd(DateInterval.Day, i, mDatumOd)
                Dim hod As Integer
                Dim hod2 As Integer
                hod = 0
                hod2 = 0
                For Each con In pnlArea.Controls
                    If TypeOf con Is ControlLib.ucObjDen Then
                        ctrl = CType(con, ControlLib.ucObjDen)
                        If Not ctrl.StavZakazane Then
                            If ctrl.Datum = dm Then
                                If JeVPoli(ctrl.CisloJedla, GlobalLib.Nastavenia.NastaveniaOS.Kontr1a, ",", -1) Then
                                    hod = hod + ctrl.Hodnota
                                ElseIf JeVPoli(ctrl.CisloJedla, GlobalLib.Nastavenia.NastaveniaOS.Kontr1b, ",", -1) Then
                                    hod2 = hod2 + ctrl.Hodnota
                                End If
                            End If
                        End If
                    End If
                Next
                If hod <> hod2 Then
                    ZobrazChyba(Format(dm, "dd.MM.yyyy") & " - " & GlobalLib.Nastavenia.NastaveniaOS.Kontr1Oznam)
                    Return
                End If
            Next
        End If


        ' Caps the total quantity of enabled cells per day. With a maximum of 2, quantities 1 and
        ' 2 on one day give 3 and saving stops.
        If GlobalLib.Nastavenia.NastaveniaOS.MaxPocetObj1Den > 0 Then
            ' Hides any earlier error before the check shows a new one.
            pnlChyba.Hide()
            Dim dmDo As Date = mDatumDo
            Dim dm As Date = mDatumOd
            Do While dm <= dmDo
                Dim hod As Integer
                hod = 0

                For Each con In pnlArea.Controls
                    If TypeOf con Is ControlLib.ucObjDen Then
                        ctrl = CType(con, ControlLib.ucObjDen)
                        If Not ctrl.StavZakazane And ctrl.Datum = dm Then
                            hod = hod + ctrl.Hodnota
                        End If
                    End If
                Next
                If hod > GlobalLib.Nastavenia.NastaveniaOS.MaxPocetObj1Den Then
                    ZobrazChyba("Prekročený maximálne povolený počet objednaných jedál dňa " & Format(dm, "dd.MM.yyyy") & " (max.: " & CStr(GlobalLib.Nastavenia.NastaveniaOS.MaxPocetObj1Den) & ")")
                    Return
                End If
                dm = dm.AddDays(1)
            Loop

        End If


        ' Only cells reporting BolaZmena are written, each by one InsertUpdateRecord with the
        ' cell's order ID, date, number and quantity.
        For Each con In pnlArea.Controls
            If TypeOf con Is ControlLib.ucObjDen Then
                ctrl = CType(con, ControlLib.ucObjDen)
                If ctrl.BolaZmena Then
                    objed = New CalriTro.OSObjed
                    objed.IDObj = ctrl.IDObjednavka
                    objed.OsCislo = mOsCislo
                    objed.DatumObj = ctrl.Datum
                    objed.CisloJedlaJL = ctrl.CisloJedla
                    objed.MnozstvoObj = ctrl.Hodnota
                    ' The person placing the order is also recorded as the one who last changed
                    ' it.
                    objed.OsCisloPoslZmenaObj = mOsCislo
                    ' A change that only cancels is marked "ZRUS"; every other change gets an
                    ' empty type.
                    If ctrl.ZmenaLenZrusenie Then
                        objed.TypZmena = "ZRUS"
                    Else
                        objed.TypZmena = ""
                    End If
                    objedOp.InsertUpdateRecord(objed)
                    objed = Nothing
                End If
            End If
        Next

        objedOp = Nothing

        ' When PoUlozObjZatv is "1", the form closes after saving. Otherwise the grid is reloaded
        ' from the database, so cells show the stored IDs and quantities.
        If GlobalLib.Nastavenia.NastaveniaOS.PoUlozObjZatv = "1" Then
            Close()
        Else
            UvolnControl()
            ZobrazJedalnyListok()
            cmdUloz.StopBlik()

            cmdPrev.Visible = True
            cmdNext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Disposes only the ucObjDen cells and leaves labels in place. The loop runs backwards because
    ''' disposing removes each cell from the collection.
    ''' </summary>
    Private Sub UvolnControl()
        For i As Integer = pnlArea.Controls.Count - 1 To 0 Step -1
            Dim con As Control = pnlArea.Controls(i)
            If TypeOf con Is ControlLib.ucObjDen Then
                con.Dispose()
            End If
        Next
    End Sub

    Private Sub frmOSObjednavanie_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Closes the shared connection before the cells are released.
        If mLocalDBConn IsNot Nothing Then mLocalDBConn.CloseConnection()
        UvolnControl()
        MyBase.Dispose()

        GC.Collect()

    End Sub

    Private Sub BorderlessButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderlessButton1.Click
        pnlChyba.Hide()
    End Sub
    ''' <summary>
    ''' Shows the message in the in-form panel rather than a modal box; the caller stops saving by
    ''' returning.
    ''' </summary>
    Private Sub ZobrazChyba(ByVal t As String)
        lblChyba.Text = t
        pnlChyba.Visible = True
    End Sub

    ''' <summary>
    ''' First day of the read-only view, and it must be set before Init is called with an empty
    ''' personal number.
    ''' </summary>
    Public DatumOd As Date
    Public ModOpravaVydaj As Boolean = False
End Class
