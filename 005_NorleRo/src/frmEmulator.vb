' Lets the signed-in employee record an attendance event without a card reader: an arrival, a
' departure, or another interruption picked from a list. Init must run before the form is shown.
' It loads the employee, checks the connection, and runs three queries through one shared
' PrerusenieOp to find the departure code, the arrival code and the list of other codes. It then
' applies the employee's permission setting to the buttons. Every button handler writes through
' ZapisPrerusenie and closes the form on success. Option Compare Text makes the Select Case and
' InStr matches below case-insensitive.
Option Compare Text

Imports CalriTro

Public Class frmEmulator
    ''' <summary>
    ''' One data object is reused for all three code queries in Init, so each query replaces its
    ''' WhereString and reloads.
    ''' </summary>
    Private mCisM As PrerusenieOp
    ''' <summary>
    ''' After Init this holds the third query's result, which stays bound to cboTyp.
    ''' </summary>
    Private mTableM As DataTable
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Both codes stay empty unless Init finds exactly one matching row, and their buttons stay
    ''' disabled in that case.
    ''' </summary>
    Private mKodPrichod As String = ""
    Private mKodOdchod As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns False and shows a message when the employee cannot be loaded, the connection is
    ''' missing or closed, or a query throws. The buttons start disabled and are enabled only by
    ''' query results, so the permission setting can only disable them further.
    ''' </summary>
    Public Function Init() As Boolean
        Dim NastKodyPrerus As String = ""
        Dim Zam As Zamestnanec = New Zamestnanec
        Dim ZoznamKodov As String
        Dim zarad() As String

        'jazyková verzia
        [Global].JazykovaVerzia(Me)

        CGlobalFrm.NacitajZam(Nothing, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Zam)
        If Zam Is Nothing Then
            Init = False
            Exit Function
        End If
        lblZam.Text = GlobalLib.CeleMenoZam(Zam)
        ZoznamKodov = ""
        ' Zaradenie is pipe-separated, and its fifth field holds the permission setting. With
        ' fewer than five fields the setting stays empty and no restriction is applied.
        zarad = Split(Zam.Zaradenie, "|")
        If zarad.Length > 4 Then
            NastKodyPrerus = zarad(4)
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New PrerusenieOp
        mCisM.TableName = "dsPrerusenie"
        mCisM.Init(dbConn, False, "", "", False)

        If dbConn.GetStateConn = ConnectionState.Open Then

            Try

                ' The table is cleared before each of the three loads because the same object and
                ' table serve all of them.
                If Not mCisM.cisDataTable Is Nothing Then mCisM.cisDataTable.Clear()
                ' Departure code: an interruption of type '0' that is not an arrival. Zero or
                ' several matches leave cmdOdchod disabled.
                Dim Where As String = "TypPrerus = '0' AND PrichodAN = 0"
                mCisM.WhereString = Where

                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

                If mTableM.Rows.Count = 1 Then
                    cmdOdchod.Enabled = True
                    mKodOdchod = mTableM.Rows(0).Item("KodPrerus")
                End If

                If Not mCisM.cisDataTable Is Nothing Then mCisM.cisDataTable.Clear()
                ' The arrival code is looked up by the fixed code 'IN'.
                Where = "KodPrerus=" & "'IN'"
                mCisM.WhereString = Where

                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

                If mTableM.Rows.Count = 1 Then
                    cmdPrichod.Enabled = True
                    mKodPrichod = mTableM.Rows(0).Item("KodPrerus")
                End If

                If Not mCisM.cisDataTable Is Nothing Then mCisM.cisDataTable.Clear()
                ' Other interruptions have type 1 or 2. For settings Z1 to Z3 they are narrowed by
                ' the configured code list. If VratWhereIn returns an empty string, the filter is
                ' left unchanged.
                Where = "(TypPrerus = '1' OR TypPrerus = '2')"
                Dim prerusPov As Boolean = False
                If NastKodyPrerus = "Z1" Then
                    ZoznamKodov = GlobalLib.Nastavenia.EmulatorZoznam1
                    prerusPov = True
                ElseIf NastKodyPrerus = "Z2" Then
                    ZoznamKodov = GlobalLib.Nastavenia.EmulatorZoznam2
                    prerusPov = True
                ElseIf NastKodyPrerus = "Z3" Then
                    ZoznamKodov = GlobalLib.Nastavenia.EmulatorZoznam3
                    prerusPov = True
                End If
                If prerusPov Then
                    Dim pomStr As String = ""
                    pomStr = CGlobalLibrary.VratWhereIn(ZoznamKodov, "KodPrerus", True)
                    If pomStr <> "" Then Where = Where & " AND " & pomStr
                End If

                mCisM.WhereString = Where

                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

                If mTableM.Rows.Count > 0 Then
                    cmdPrerusenie.Enabled = True
                End If

                ' KodPrerus is the combo value, and cmdPrerusenie_Click passes it on to
                ' ZapisPrerusenie.
                cboTyp.DataSource = mTableM
                cboTyp.DisplayMember = "NazovPrerus"
                cboTyp.ValueMember = "KodPrerus"

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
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

        ' Server time is read only for display. Any error, or a row count other than one, falls
        ' back to the local clock.
        Dim opVstup As VstupOp = New VstupOp
        opVstup.Init(dbConn, False, "", "", False)
        Dim sql As String = "SELECT GETDATE() as cas"
        Dim tblDatCas As DataTable
        Dim datCas As Date
        Try
            opVstup.LoadData(sql)
            tblDatCas = opVstup.cisDataTable
            If tblDatCas.Rows.Count = 1 Then
                datCas = tblDatCas.Rows(0).Item("cas")
            Else
                datCas = Date.Now
            End If
        Catch ex As CDSException
            datCas = Date.Now
        Catch ex As Exception
            datCas = Date.Now
        End Try

        lblDatum.Text = datCas.ToShortDateString
        lblCas.Text = datCas.ToLongTimeString

        If NastKodyPrerus <> "" Then
            ' A disables everything, C leaves only arrival, B leaves arrival and departure, D
            ' leaves only departure, E leaves only interruptions, and 0 changes nothing.
            Select Case NastKodyPrerus

                Case "A"
                    MsgBox("Emulátor nie je povolený.", MsgBoxStyle.Information)
                    cmdPrichod.Enabled = False
                    cmdOdchod.Enabled = False
                    cboTyp.Enabled = False
                    cmdPrerusenie.Enabled = False

                Case "C"
                    cmdOdchod.Enabled = False
                    cboTyp.Enabled = False
                    cmdPrerusenie.Enabled = False

                Case "B"
                    cboTyp.Enabled = False
                    cmdPrerusenie.Enabled = False

                Case "D"
                    cmdPrichod.Enabled = False
                    cboTyp.Enabled = False
                    cmdPrerusenie.Enabled = False

                Case "E"
                    cmdOdchod.Enabled = False
                    cmdPrichod.Enabled = False

                Case "Z1", "Z2", "Z3"

                    Dim povolene As Boolean = True
                    ' A leading "#," turns the list into exclusions. Wrapping it in commas makes
                    ' InStr match whole codes only. Example: "#,IN,OUT" becomes ",IN,OUT," with
                    ' povolene False, so arrival code IN is found and cmdPrichod is disabled.
                    ' Example: "X,Y" with arrival code IN finds no match, so with povolene True
                    ' cmdPrichod is disabled.
                    If Mid(ZoznamKodov, 1, 2) = "#," Then
                        povolene = False
                        ZoznamKodov = Mid(ZoznamKodov, 3)
                    End If
                    ZoznamKodov = "," & ZoznamKodov & ","
                    If InStr(ZoznamKodov, "," & mKodPrichod & ",") > 0 Then
                        If Not povolene Then cmdPrichod.Enabled = False
                    Else
                        If povolene Then cmdPrichod.Enabled = False
                    End If
                    If InStr(ZoznamKodov, "," & mKodOdchod & ",") > 0 Then
                        If Not povolene Then cmdOdchod.Enabled = False
                    Else
                        If povolene Then cmdOdchod.Enabled = False
                    End If

                Case "0"

            End Select

        End If

        timerSec.Start()

        ' Only when this setting is "1" does the form grow to show the manual date/time fields and
        ' the checkbox become usable.
        If GlobalLib.Nastavenia.EmulatorEvid = "1" Then
            Me.Height = 316
            chkZadatDatCas.Enabled = True
        End If


        Init = True



    End Function

    ''' <summary>
    ''' The clock is advanced from the label's own text, not re-read from the server. This relies on
    ''' ToLongTimeString output parsing back under the same culture. Example: 08:15:59 becomes
    ''' 08:16:00.
    ''' </summary>
    Private Sub timerSec_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerSec.Tick
        Dim cas As Date
        cas = lblCas.Text
        cas = cas.AddSeconds(1)
        lblCas.Text = cas.ToLongTimeString
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' On success message 138 is shown and the form closes. On failure ZapisPrerusenie has already
    ''' shown its message and the form stays open.
    ''' </summary>
    Private Sub cmdPrichod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrichod.Click
        If ZapisPrerusenie(mKodPrichod) Then
            CMsgText.MessageWDS("138", "", "", "")
            Me.Close()
        End If
    End Sub

    Private Sub cmdOdchod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOdchod.Click
        If ZapisPrerusenie(mKodOdchod) Then
            CMsgText.MessageWDS("138", "", "", "")
            Me.Close()
        End If
    End Sub

    Private Sub cmdPrerusenie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrerusenie.Click
        ' Nothing is written unless a row is selected and its code is not empty.
        If cboTyp.SelectedIndex > -1 Then
            If cboTyp.SelectedValue.ToString <> "" Then
                If ZapisPrerusenie(cboTyp.SelectedValue.ToString) Then
                    CMsgText.MessageWDS("138", "", "", "")
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one Vstup row with source code "E" and an empty reader field. The time comes from the
    ''' server clock, or from the user's fields when chkZadatDatCas is checked. Returns True when no
    ''' exception was raised; the ret value from InsertRecord is not examined.
    ''' </summary>
    Private Function ZapisPrerusenie(ByVal KodPrerus As String) As Boolean
        Dim opVstup As VstupOp = New VstupOp
        opVstup.Init(dbConn, False, "", "", False)

        If chkZadatDatCas.Checked Then
            ' Manual entry requires both a date and a time. Message 100 names the missing field,
            ' and focus moves to that field.
            If Not IsDate(eDatum.DateValue) Or eDatum.DateValue = Nothing Then
                CMsgText.MessageWDS("100", "Dátum", "", "")
                eDatum.Focus()
                Return False
            End If
            If Not IsDate(eCas.TimeValue) Or eCas.TimeValue = Nothing Then
                CMsgText.MessageWDS("100", "Čas", "", "")
                eCas.Focus()
                Return False
            End If
        End If

        Dim Vstup As Vstup = New Vstup
        Dim ret As Integer
        Try

            If Not chkZadatDatCas.Checked Then

                Dim sql As String = "SELECT GETDATE() as cas"
                Dim tblDatCas As DataTable
                Dim datCas As Date
                opVstup.LoadData(sql)
                tblDatCas = opVstup.cisDataTable
                If tblDatCas.Rows.Count = 1 Then
                    datCas = tblDatCas.Rows(0).Item("cas")
                    ' On the server-time path only, DeleteRecordPodlaOsCisloDatumPokrCD is called
                    ' with the employee number and today's server date before the insert.
                    opVstup.DeleteRecordPodlaOsCisloDatumPokrCD(GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, datCas.Date)

                    Vstup.OsCislo = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    Vstup.VstupDat = datCas.Date
                    ' Seconds are dropped: a server time of 08:15:42 is stored as 08:15.
                    Vstup.VstupCas = CDate(Hour(datCas) & ":" & Minute(datCas))
                    Vstup.Snimac = ""
                    Vstup.KartaZam = GlobalLib.Nastavenia.NastaveniaPrihlasZam.CisloKartyZam
                    Vstup.Prerusenie = KodPrerus
                    Vstup.KodSposobSnim = "E"

                    opVstup.InsertRecord(Vstup, ret)

                Else
                    ' Without exactly one server-time row, message 137 is shown and nothing is
                    ' written.
                    CMsgText.MessageWDS("137", "", "", "")
                    Return False
                End If

            Else
                ' The manual path inserts the entered date and time as they are and makes no
                ' delete call.
                Vstup.OsCislo = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                Vstup.VstupDat = eDatum.DateValue
                Vstup.VstupCas = eCas.TimeValue
                Vstup.Snimac = ""
                Vstup.KartaZam = GlobalLib.Nastavenia.NastaveniaPrihlasZam.CisloKartyZam
                Vstup.Prerusenie = KodPrerus
                Vstup.KodSposobSnim = "E"

                opVstup.InsertRecord(Vstup, ret)

            End If

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            Return False
        End Try

        opVstup = Nothing

        Return True

    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmemulator.htm")
    End Sub

    Private Sub frmEmulator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form, and F1 opens this form's help topic.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub chkZadatDatCas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkZadatDatCas.CheckedChanged
        ' The date and time editors accept input only while the checkbox is checked. The same flag
        ' chooses the path in ZapisPrerusenie.
        If chkZadatDatCas.Checked Then
            eCas.EnableEdit = True
            eDatum.EnableEdit = True
        Else
            eCas.EnableEdit = False
            eDatum.EnableEdit = False
        End If
    End Sub
End Class
