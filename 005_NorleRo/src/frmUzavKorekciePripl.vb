' Shows one employee's month-closing record (uzav) so that its carried overtime and the hours of
' selected interruption codes can be corrected and saved. The caller sets uzav and then calls
' Init. Init loads the interruption codes listed in the ZapNadcKratPriplZoz setting and any values
' already stored for that employee, year and month, and builds one row per code in pnlPrer2
' through PridajKorPrer. cmdPrepocet spends the carried overtime against those rows in setting
' order, and cmdPotvrd saves the carried overtime and every row before closing with OK. Each row's
' time box carries its interruption code in KodString1 and a name starting with eXK, which is how
' both handlers find it.
Option Compare Text
Option Explicit On

Imports CalriTro
Imports SelvelioForm
Imports LibWDS
Imports WDSForm
Imports ControlLib
Public Class frmUzavKorekciePripl
    Inherits System.Windows.Forms.Form

    Private mTransNumber As Integer
    Dim mSavePoint As String = "frmUzavKorekciePripl"
    Private mExistujeSavePoint As Boolean

    Private mInit As Boolean
    ''' <summary>
    ''' Taken from the shared global connection when the form is created. Init refuses to run unless
    ''' it is present and open.
    ''' </summary>
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Must be assigned before Init, which reads the employee, year and month from it. cmdPotvrd
    ''' writes the corrected carried overtime back into this same object before saving it.
    ''' </summary>
    Public uzav As Uzav
    Private mPaintPrvyKrat As Boolean = True
    Private mInd As Integer
    ''' <summary>
    ''' Position of the next row inside pnlPrer2. Init resets it, and PridajKorPrer advances Y after
    ''' each row.
    ''' </summary>
    Private m_Location As Point = New Point(10, 20)


    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Returns False after showing message 110 if the connection is missing or not open. It also
    ''' returns False after reporting any load exception, in which case the wait cursor is reset
    ''' before returning.
    ''' </summary>
    Public Function Init() As Boolean

        Dim KratkodobaNeprit As Boolean
        mInit = True
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        '(DATABAZA) - zmeny
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                Dim zam As New Zamestnanec
                ' Turns the comma list into a quoted SQL IN list with spaces trimmed, e.g. the
                ' setting "A, B" becomes 'A','B'.
                Dim zap As String = "'" & String.Join("','", Array.ConvertAll(Main.GlobalLib.Nastavenia.ZapNadcKratPriplZoz.Split(","c), Function(k As String) Trim(k))) & "'"
                Dim prerus As New PrerusenieOp
                prerus.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                prerus.TableName = "dsPrerusenie"
                ' Rows come back ordered by PoradCislo, so the panel rows appear in that order
                ' rather than in the setting's order.
                prerus.WhereString = "KodPrerus IN (" & zap & ")"
                prerus.OrderString = "PoradCislo ASC"
                prerus.LoadData()

                Dim uzavPrerOp As New UzavPrerOp
                prerus.TableName = "dsUzavPrer"
                uzavPrerOp.Init(dbConn, False, "", "", False)
                ' Limits stored values to this employee and closing period. Apostrophes in OsCislo
                ' are doubled so the quoted literal stays intact.
                uzavPrerOp.WhereString = "OsCislo ='" & Replace(uzav.OsCislo, "'", "''") & "' AND KodPrerus IN (" & zap & ") AND RokUzav =" & uzav.RokUzav & " AND MesiacUzav= " & uzav.MesiacUzav
                uzavPrerOp.LoadData()



                eZam.tbText = uzav.OsCislo

                DoplnPriezMenoKarta(eZam.tbText, zam)
                eOdpracUzav.TimeValue = uzav.OdpracUzav

                ' KratkodobaNeprit is read after each call and copied into the matching sign
                ' control, so every time field keeps its own sign.
                eRozdielUzav.TimeValue = HMTime.VratZapCasUzav(uzav.RozdielUzav, KratkodobaNeprit)
                PMRozdiel.KladnaHodnota = KratkodobaNeprit


                eNadcasUzav.TimeValue = HMTime.VratZapCasUzav(uzav.NadcasUzav, KratkodobaNeprit)
                PMNadcas.KladnaHodnota = KratkodobaNeprit


                eNadcasPreplatUzav.TimeValue = uzav.NadcasPreplatUzav
                eNadcasPreplat2.TimeValue = uzav.NadcasPreplat2
                eNadcasPreplat3.TimeValue = uzav.NadcasPreplat3


                eNadcasPrenosUzav.TimeValue = HMTime.VratZapCasUzav(uzav.NadcasPrenosUzav, KratkodobaNeprit)
                PMNadcasPrenos.KladnaHodnota = KratkodobaNeprit


                ' Starts the layout at the top of the panel. This is needed because PridajKorPrer
                ' only ever adds to Y.
                m_Location.X = 0
                m_Location.Y = 10
                Dim Kod, Nazov, KodPam As String
                Dim Hodnota As String
                For Each r As DataRow In prerus.cisDataTable.Rows
                    Kod = r("KodPrerus")
                    Nazov = r("NazovPrerus")
                    KodPam = r("KodPam") & ""
                    Hodnota = ""

                    ' If no stored row exists for the code, Hodnota stays empty and the row's time
                    ' box starts blank.
                    Dim r_kor() As DataRow = uzavPrerOp.cisDataTable.Select("KodPrerus ='" & Kod & "'")

                    If r_kor.Length > 0 Then
                        Hodnota = r_kor(0)("DlzkaUzavPrer")
                    End If

                    ' The same value goes in twice: once into the editable time box and once into
                    ' the read-only label that keeps the loaded value for comparison.
                    PridajKorPrer(Kod, Nazov, KodPam, Hodnota, Hodnota)
                Next
                ' Each row adds 38 pixels, so three codes give a panel height of 10 + 3 × 38 =
                ' 124.
                pnlPrer2.Height = m_Location.Y
                prerus = Nothing
            Catch ex2 As CDSException
                CGlobalFrm.MessageException(ex2)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End If

        mInit = False
        Init = True
    End Function


 
    Private Sub frmUzavKorekciePripl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            mPaintPrvyKrat = False
        End If
    End Sub
    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmUzavKorekciePripl.htm")
    End Sub
    Private Function Kontrola() As Boolean
        Return True
    End Function

    Private Sub cmdPotvrd_OnPotvrdClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        Dim ex As Boolean
        If Kontrola() Then
            Cursor.Current = Cursors.WaitCursor
            '(DATABAZA) - zmeny
            Try
                Dim uzavOp As New UzavOp(False)
                uzavOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                ' Combines the edited text with the sign chosen in PMNadcasPrenos into the stored
                ' value. The closing record is saved before any interruption row.
                uzav.NadcasPrenosUzav = HMTime.VratKladZapCasUzav(eNadcasPrenosUzav.TimeValueText, PMNadcasPrenos.KladnaHodnota)
                uzavOp.UpdateRecordNadcasPrenos(uzav)
                Dim uzavPrerOp As New UzavPrerOp
                uzavPrerOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' Only the time boxes built by PridajKorPrer match here. The pXK labels are not
                ' time boxes.
                For Each cm As Control In pnlPrer2.Controls
                    If TypeOf (cm) Is ControlLib.netTimeBoxWC Then

                        Dim TimeB As ControlLib.netTimeBoxWC = cm
                        If InStr(TimeB.Name, "eXK", CompareMethod.Text) > 0 Then

                            Dim uzav_prer As New UzavPrer

                            uzav_prer.OsCislo = uzav.OsCislo
                            uzav_prer.KodPrerus = TimeB.KodString1
                            uzav_prer.MesiacUzav = uzav.MesiacUzav
                            uzav_prer.RokUzav = uzav.RokUzav
                            uzav_prer.DlzkaUzavPrer = TimeB.TimeValue
                            ' Called once for every row, whatever its value, so each code's stored
                            ' value is kept in step with the box.
                            uzavPrerOp.InsertUpdateDeleteRecord(uzav_prer)

                            uzav_prer = Nothing
                        End If

                    End If
                Next
            Catch dbe As CDSException
                dbe.InfoText = "UzavKorPripl"
                CGlobalFrm.MessageException(dbe)
                ex = True
            Catch ex2 As Exception
                CGlobalFrm.MessageException(New CDSException(ex2.Message, ex2, Name & "-frmUzavKorekciePripl_OnPotvrdClick") With {.InfoText = "UzavKorPripl"})
                ex = True

            End Try
            ' After a failure the dialog stays open with the cursor restored. Nothing in this
            ' handler undoes the writes made before the error.
            If ex = True Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Cursor.Current = Cursors.Default
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Looks up the employee through the code-list picker filtered on OsCislo and fills eZam's
    ''' caption, number, organisation code and card number. If the lookup yields nothing, all four
    ''' are cleared.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String, Optional ByRef zam As Zamestnanec = Nothing)
        Dim strWhere As String

        ' An empty OsCislo changes nothing, and zam keeps whatever the caller passed.
        If Not OsCislo = "" Then

            strWhere = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
            Dim z As New Zamestnanec
            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", strWhere, "", "", "", "", "", "", "", False, True, False, z, "", False, True, "", "")
            If Not z Is Nothing Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(z)
                eZam.tbText = z.OsCislo
                eZam.KodString1 = z.KodOrg
                eZam.KodString2 = z.CisloKartyZam

            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If
            zam = z
        End If
    End Sub


    ''' <summary>
    ''' Adds one row at m_Location: a 285-pixel name label, 10 pixels of gap, the editable time box,
    ''' then a 40-pixel label showing PovodnaHodnota.
    ''' </summary>
    Private Sub PridajKorPrer(ByVal Kod As String, ByVal Nazov As String, ByVal KodPam As String, ByVal Hodnota As String, ByVal PovodnaHodnota As String)
        Dim rDate As Date
        Dim lblStart As Label
        Dim eXK As ControlLib.netTimeBoxWC
        Dim x As Label

        rDate = System.DateTime.MinValue
        If PovodnaHodnota <> "" Then
            If HMTime.StringToSek(PovodnaHodnota) > 0 Then
                rDate = HMTime.StringToTime(PovodnaHodnota)
            Else
                rDate = System.DateTime.MinValue
            End If
        End If


        'X Location
        Dim zX As Integer = m_Location.X

        lblStart = New Label
        lblStart.Text = Nazov

        lblStart.Size = New Size(285, 28)

        lblStart.BorderStyle = BorderStyle.None
        lblStart.TextAlign = ContentAlignment.MiddleLeft

        ' Raised 4 pixels so the 28-pixel label sits level with the shorter controls beside it.
        lblStart.Location = New Point(zX, m_Location.Y - 4)
        ' Shows the code's KodPam as a tooltip on the name label.
        ToolTip1.SetToolTip(lblStart, "Kód PAM: " & KodPam)
        pnlPrer2.Controls.Add(lblStart)
        zX = zX + lblStart.Width + 10


        eXK = New netTimeBoxWC
        ' The eXK prefix is what cmdPotvrd matches on. KodString1 supplies the code that is saved.
        eXK.Name = "eXK" & Kod
        eXK.KodString1 = Kod
        eXK.TimeValue = Hodnota
        eXK.Visible = True
        eXK.EnableEdit = True
        eXK.Location = New Point(zX, m_Location.Y)
        ' Puts the same KodPam tooltip on the time box's inner text box.
        ToolTip1.SetToolTip(eXK.TextBox, "Kód PAM: " & KodPam)
        pnlPrer2.Controls.Add(eXK)

        zX = zX + eXK.Width + 2


        x = New Label
        x.Text = PovodnaHodnota
        x.Name = "pXK" & Kod
        x.Size = New Size(40, 20)
        x.BorderStyle = BorderStyle.Fixed3D
        x.TextAlign = ContentAlignment.MiddleCenter
        x.Location = New Point(zX, m_Location.Y)
        pnlPrer2.Controls.Add(x)


        ' Moves down by the label height plus 10, i.e. 38 pixels per row.
        m_Location.Y += lblStart.Height + 10
        lblStart = Nothing
        eXK = Nothing
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each cm As Control In Me.Controls
            If TypeOf (cm) Is ControlLib.netTimeBox Then
                Dim tb As ControlLib.netTimeBox = cm
                If tb.TimeValue <> System.DateTime.MinValue Then MsgBox(tb.Name)
            End If
        Next

    End Sub

    Private Sub frmUzavKorekciePripl_OnZrusClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    ''' <summary>
    ''' Spends the carried overtime on the listed codes in setting order. Example: carried 2:00
    ''' (7200 s), code A holds 1:30 (5400 s) and B holds 1:00 (3600 s). A drops to 0 and 1800 s is
    ''' left, then B drops to 0:30 and the carried overtime to 0.
    ''' </summary>
    Private Sub cmdPrepocet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrepocet.Click
        Dim PrezNadcNaKrat As Integer
        Dim Ponuka() As String
        Dim DlzkaPrerus As Integer

        ' Works in seconds. A negative carried overtime on PMNadcasPrenos leaves everything as it is.
        If Not PMNadcasPrenos.KladnaHodnota Then Exit Sub
        PrezNadcNaKrat = HMTime.StringToSek(eNadcasPrenosUzav.TimeValue)


        ' Codes are taken in the setting's order, which can differ from the PoradCislo order in
        ' which the rows are shown.
        Ponuka = Main.GlobalLib.Nastavenia.ZapNadcKratPriplZoz.Split(",")
        For Each KodPrer As String In Ponuka
            For Each cm As Control In pnlPrer2.Controls
                If TypeOf (cm) Is ControlLib.netTimeBoxWC Then
                    Dim tb As ControlLib.netTimeBoxWC = cm
                    ' Option Compare Text makes this match case-insensitive.
                    If tb.KodString1 = Trim(KodPrer) Then
                        ' Rows that are empty or zero are skipped, so they never consume overtime.
                        If HMTime.StringToSek(tb.TimeValue) > 0 Then
                            DlzkaPrerus = HMTime.StringToSek(tb.TimeValue)
                            If PrezNadcNaKrat >= DlzkaPrerus Then
                                PrezNadcNaKrat = PrezNadcNaKrat - DlzkaPrerus
                                DlzkaPrerus = 0
                            Else
                                DlzkaPrerus = DlzkaPrerus - PrezNadcNaKrat
                                PrezNadcNaKrat = 0
                            End If
                            ' Both boxes are rewritten after every code, so partial progress shows
                            ' even when the overtime runs out part-way.
                            eNadcasPrenosUzav.TimeValue = HMTime.SekToString(PrezNadcNaKrat)
                            tb.TimeValue = HMTime.SekToString(DlzkaPrerus)
                        End If

                    End If
                End If
                ' This leaves only the inner loop. Later codes are still visited, but with nothing
                ' left to subtract their values stay the same.
                If PrezNadcNaKrat = 0 Then Exit For
            Next
        Next


    End Sub


End Class
