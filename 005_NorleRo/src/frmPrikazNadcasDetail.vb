' Dialog that creates or edits a single PrikazNadcas record for one employee and one month/year
' period. It loads and saves that record through a PrikazNadcasOp instance over the shared
' database connection. The caller sets IDPrikazNadcas, and optionally OsCislo, Mesiac and Rok, and
' must call Init before showing the form. Init fills the combo boxes, then either loads the record
' by ID and locks the employee field, or prepares a new record with defaults from the global
' Nastavenia settings. On confirm, the base form's OnPotvrdClick event validates the input, builds
' a fresh PrikazNadcas from the controls, inserts or updates it, and writes the ID back into
' IDPrikazNadcas. It also stores the checkbox and minute choices as defaults for the next new
' record.
Option Compare Text
Imports CalriTro

Public Class frmPrikazNadcasDetail
    Inherits AfrmOkZrusit
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmPrikazNadcasDetail"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Taken from Main.GlobalLib when the form is constructed; Init refuses to go on if it is
    ''' Nothing or its state is Closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    'input
    Public IDPrikazNadcas As String = "-1"
    ''' <summary>
    ''' Optional inputs for a new record: OsCislo pre-fills the employee box, and Rok and Mesiac
    ''' preselect the period only when both are greater than zero.
    ''' </summary>
    Public OsCislo As String
    Public Mesiac As Integer
    Public Rok As Integer

    ''' <summary>
    ''' mCisM does the loading, inserting and updating; mTableM holds the loaded rows, and
    ''' mPrikazNad holds the record built from the first row, which supplies the ID for an update.
    ''' </summary>
    Private mCisM As PrikazNadcasOp
    Private mTableM As DataTable
    Private mPrikazNad As PrikazNadcas
    ''' <summary>
    ''' True makes OnPotvrdClick insert a new record instead of updating mPrikazNad.
    ''' </summary>
    Private mNovyZaznam As Boolean  'nebola generovana provizorna hlavicka
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Must run before the form is shown. It returns False after showing a message when the
    ''' connection is unavailable, the ID matches no row, or loading throws, and the caller should
    ''' then not display the form.
    ''' </summary>
    Public Function Init() As Boolean
        Dim i As Integer
        Dim cisloRoka As Integer
        Dim akt As Integer
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf (dbConn.GetStateConn() = ConnectionState.Closed) Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        ' Lets pending UI messages be processed before switching to the wait cursor.
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim alCboRok As ArrayList = New ArrayList
        ' Years run from 2009 to four years past today, e.g. in 2025 the list is 2009 through
        ' 2029, so only those years can be picked.
        For i = 2009 To Date.Today.Year + 4
            cisloRoka = i
            alCboRok.Add(New CStringInt(CStr(cisloRoka), i))
        Next

        cboRokF.DataSource = alCboRok
        cboRokF.DisplayMember = "XString"
        cboRokF.ValueMember = "XInt"

        Dim alCboMes As ArrayList = New ArrayList
        For i = 1 To 12
            ' Padding and then converting back to Integer drops the leading zero: i = 3 gives
            ' "03", then 3, so the list shows "3".
            akt = CType(Microsoft.VisualBasic.Right("0" & CStr(i), 2), Integer)
            alCboMes.Add(New CStringInt(CStr(akt), i))
        Next

        cboMesiacF.DataSource = alCboMes
        cboMesiacF.DisplayMember = "XString"
        cboMesiacF.ValueMember = "XInt"

        ' Each entry pairs a displayed minute count (Kod1) with a one-letter code (Kod2) used as
        ' the selected value, with "-" mapped to "0". The code is what HMTime converts to and from
        ' stored minutes and what is saved as a default setting.
        Dim alCbo As ArrayList = New ArrayList
        alCbo.Add(New CStringString("-", "0"))
        alCbo.Add(New CStringString("5", "A"))
        alCbo.Add(New CStringString("10", "B"))
        alCbo.Add(New CStringString("15", "C"))
        alCbo.Add(New CStringString("30", "D"))
        alCbo.Add(New CStringString("60", "E"))
        cboPredNasMinut.DataSource = alCbo
        cboPredNasMinut.DisplayMember = "Kod1"
        cboPredNasMinut.ValueMember = "Kod2"
        ' A separate list instance keeps the two combo boxes from sharing one binding position,
        ' which would make them change selection together.
        Dim alCbo1 As ArrayList = New ArrayList
        alCbo1.Add(New CStringString("-", "0"))
        alCbo1.Add(New CStringString("5", "A"))
        alCbo1.Add(New CStringString("10", "B"))
        alCbo1.Add(New CStringString("15", "C"))
        alCbo1.Add(New CStringString("30", "D"))
        alCbo1.Add(New CStringString("60", "E"))
        cboPoNasMinut.DataSource = alCbo1
        cboPoNasMinut.DisplayMember = "Kod1"
        cboPoNasMinut.ValueMember = "Kod2"

        Dim rokAkt, mesiacAkt As Integer
        ' And evaluates both sides; zero or less in either value falls back to today's year and
        ' month.
        If Rok > 0 And Mesiac > 0 Then
            rokAkt = Rok
            mesiacAkt = Mesiac
        Else
            rokAkt = Date.Today.Year
            mesiacAkt = Date.Today.Month
        End If
        ' Preselects the period; for an existing record these are overwritten below with the
        ' stored year and month.
        cboRokF.SelectedValue = rokAkt
        cboMesiacF.SelectedValue = mesiacAkt

        mCisM = New PrikazNadcasOp
        ' The ID is concatenated unquoted into the row filter passed to mCisM.Init, so it is
        ' expected to be numeric text such as "-1" or "42".
        Dim riadok As String = "IDPrikazNadcas = " & IDPrikazNadcas

        mCisM.Init(dbConn, False, riadok, "", False) 'cisZoznamOp
        If (dbConn.GetStateConn() = ConnectionState.Open) Then
            Try


                ' Any ID of 0 or more is treated as an existing record, and the default "-1" means
                ' new. Non-numeric text makes the conversion throw, which the generic Catch
                ' reports before Init returns False.
                If CType(IDPrikazNadcas, Integer) > -1 Then
                    eID.tbText = IDPrikazNadcas
                    mNovyZaznam = False
                    mCisM.LoadData()
                    mTableM = mCisM.cisDataTable
                    ' Only the first matching row is used; no rows means the ID was not found.
                    If mTableM.Rows.Count > 0 Then
                        Dim dRow As DataRow = mTableM.Rows(0)
                        mPrikazNad = CType(mCisM.CreateCisObj(dRow), PrikazNadcas)
                        eZam.tbText = CType(mPrikazNad.OsCislo, String)
                        DoplnPriezMenoKarta(eZam.tbText, eZam)
                        ' The employee of a saved record is fixed, which also switches eZam's
                        ' validating handler to the branch with aktivny = True.
                        eZam.EnableEdit = False
                        eZam.KeepEnabledSelectBox = False
                        cboRokF.SelectedValue = mPrikazNad.PrikazNadcasRok

                        cboMesiacF.SelectedValue = mPrikazNad.PrikazNadcasMesiac

                        'PrikazEvidCas - prida sa do eZaevidDatum, automaticky nastaveny akt. cas
                        'PrikazUprava1 - chkSchvalUprav
                        If mPrikazNad.PrikazUprava1 = "1" Then
                            chkUprava1.Checked = True
                        End If


                        Dim predminut As Integer = mPrikazNad.PrikazPredMinuty
                        ' Stored minute counts are converted back to the letter codes that serve
                        ' as combo values.
                        cboPredNasMinut.SelectedValue = HMTime.ConvertInt2Zaokr(mPrikazNad.PrikazPredMinuty)
                        Dim poMinut As Integer = mPrikazNad.PrikazPoMinuty
                        cboPoNasMinut.SelectedValue = HMTime.ConvertInt2Zaokr(mPrikazNad.PrikazPoMinuty)

                        eDovod.Text = mPrikazNad.PrikazDovod

                        eNariadil.tbText = mPrikazNad.PrikazNariadilOC
                        DoplnPriezMenoKarta(eNariadil.tbText, eNariadil)
                        eSchvalil.tbText = mPrikazNad.PrikazSchvalilOC
                        DoplnPriezMenoKarta(eSchvalil.tbText, eSchvalil)
                        eZaevid.tbText = mPrikazNad.PrikazEvidOC
                        DoplnPriezMenoKarta(eZaevid.tbText, eZaevid)
                        ' PrikazEvidDat is only displayed; OnPotvrdClick stamps the current time
                        ' regardless of this box.
                        eZaevidDatum.tbText = CType(mPrikazNad.PrikazEvidDat, String)
                    Else
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        CMsgText.MessageWDS("148", "", "", "")
                        Return False
                    End If
                Else    'novy zaznam
                    ' The defaults come from settings that OnPotvrdClick writes after each
                    ' successful save, so a new record starts with the last used checkbox and
                    ' minute choices.
                    mNovyZaznam = True
                    mPrikazNad = New PrikazNadcas
                    If OsCislo <> "" Then
                        eZam.tbText = OsCislo
                        DoplnPriezMenoKarta(OsCislo, eZam)
                    End If
                    If Main.GlobalLib.Nastavenia.PrikNadcasKorZap = "1" Then
                        chkUprava1.Checked = True
                    End If
                    cboPredNasMinut.SelectedValue = Main.GlobalLib.Nastavenia.PrikNadcasPred
                    cboPoNasMinut.SelectedValue = Main.GlobalLib.Nastavenia.PrikNadcasPo
                End If
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If
        Return True
    End Function


    Private Sub frmPrikazNadcasDetail_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            mPaintPrvyKrat = False
        End If

    End Sub


    ''' <summary>
    ''' F1 opens the help topic for this form.
    ''' </summary>
    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1 ' Help
                ZobrazPomoc()
        End Select
    End Sub


    Private Sub ZobrazPomoc()
        ' Opens a fixed topic page inside the help file named by Main.Global.AppHelpPath.
        System.Windows.Forms.Help.ShowHelp(Me, CType(Main.Global.AppHelpPath, String), HelpNavigator.Topic, "/pg/frmPrikazNadcasDetail.htm")
    End Sub

    ''' <summary>
    ''' Only the employee is mandatory. When it is empty, message "100" is shown with the employee
    ''' label and focus moves to that box, which stops the confirm.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If (eZam.tbText = "") Then
            CMsgText.MessageWDS("100", lblZam.Text, "", "")
            eZam.TextBoxFocus()
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Raised by the base form on confirm. pokracuj starts False so every early return keeps the
    ''' dialog open, and it becomes True only after a successful save.
    ''' </summary>
    Private Sub frmPrikazNadcasDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim error1 As Boolean
        pokracuj = False
        If Kontrola() = False Then
            pokracuj = False
            Return
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' A new object is built from the controls instead of editing mPrikazNad, so fields not set
        ' here keep the class defaults; for an update only the ID is copied from the loaded
        ' record.
        Dim mPrikazNadclass As New PrikazNadcas
        mPrikazNadclass.OsCislo = eZam.tbText
        mPrikazNadclass.PrikazNadcasRok = CType(cboRokF.SelectedValue, Integer)
        mPrikazNadclass.PrikazNadcasMesiac = CType(cboMesiacF.SelectedValue, Integer)

        ' The registration time and registering person are reset on insert and update alike: to
        ' now, and to the OsCislo in Nastavenia.NastaveniaPrihlasZam.
        mPrikazNadclass.PrikazEvidDat = Date.Now()
        mPrikazNadclass.PrikazEvidOC = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        ' When unchecked, PrikazUprava1 is not assigned and keeps whatever PrikazNadcas gives it
        ' by default.
        If chkUprava1.Checked Then
            mPrikazNadclass.PrikazUprava1 = "1"
        End If

        ' Letter codes from the combos become minute counts, the inverse of the conversion in
        ' Init.
        mPrikazNadclass.PrikazPredMinuty = HMTime.ConvertZaokr2Int(CType(cboPredNasMinut.SelectedValue, String))
        mPrikazNadclass.PrikazPoMinuty = HMTime.ConvertZaokr2Int(CType(cboPoNasMinut.SelectedValue, String))
        mPrikazNadclass.PrikazDovod = eDovod.Text

        mPrikazNadclass.PrikazNariadilOC = eNariadil.tbText
        mPrikazNadclass.PrikazSchvalilOC = eSchvalil.tbText


        error1 = False
        Dim noveID As Integer

        Try
            If mNovyZaznam Then
                ' noveID receives the generated key through the ByRef argument and is copied to
                ' the public IDPrikazNadcas, so the caller can read the saved record's ID.
                mCisM.InsertRecord(mPrikazNadclass, noveID)
                IDPrikazNadcas = CType(noveID, String)
            Else
                mPrikazNadclass.IDPrikazNadcas = mPrikazNad.IDPrikazNadcas
                mCisM.UpdateRecord(mPrikazNadclass)
                IDPrikazNadcas = CType(mPrikazNadclass.IDPrikazNadcas, String)
            End If

            ' The choices are written as defaults inside the same Try and after the record write,
            ' so a failed insert or update leaves the previous defaults untouched; WriteDBParam
            ' then receives each value under its setting name.
            If chkUprava1.Checked Then
                Main.GlobalLib.Nastavenia.PrikNadcasKorZap = "1"
            Else
                Main.GlobalLib.Nastavenia.PrikNadcasKorZap = "0"
            End If
            Main.GlobalLib.Nastavenia.PrikNadcasPred = CType(cboPredNasMinut.SelectedValue, String)
            Main.GlobalLib.Nastavenia.PrikNadcasPo = CType(cboPoNasMinut.SelectedValue, String)
            Main.GlobalLib.WriteDBParam("PrikNadcasKorZap", Main.GlobalLib.Nastavenia.PrikNadcasKorZap)
            Main.GlobalLib.WriteDBParam("PrikNadcasPred", Main.GlobalLib.Nastavenia.PrikNadcasPred)
            Main.GlobalLib.WriteDBParam("PrikNadcasPo", Main.GlobalLib.Nastavenia.PrikNadcasPo)
        Catch ex As CDSException
            ' The ID shown is that of mPrikazNadclass, which a failed insert has not assigned
            ' here.
            ex.InfoText = "IDPrikazNadcas: " & CType(mPrikazNadclass.IDPrikazNadcas, String)
            CGlobalFrm.MessageException(ex)
            error1 = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmPrikazNadcasDetail_OnPotvrdClick") _
                    With {.InfoText = "IDPrikazNadcas: " & CType(mPrikazNadclass.IDPrikazNadcas, String)})
            error1 = True
        End Try

        ' Any exception has already been shown to the user, so the dialog just stays open.
        If error1 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Return
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        pokracuj = True

    End Sub


    ''' <summary>
    ''' Looks up the employee by OsCislo and fills the edit box with the full name as caption, the
    ''' number, KodOrg in KodString1 and CisloKartyZam in KodString2; if the lookup leaves Nothing,
    ''' all four are cleared. An empty OsCislo leaves the box unchanged.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String, ByVal edit As ControlLib.netEditBox)
        If (OsCislo <> "") Then
            ' Single quotes are doubled inside the filter literal, so AB'1 becomes 'AB''1'.
            Dim riadok As String = "OsCislo ='" & OsCislo.Replace("'", "''") & "'"
            Dim zamestnanec As New CalriTro.Zamestnanec

            CGlobalFrm.VyberZCiselnika(Me, False, edit, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", riadok, "", "", "", "", "", "", "", False, True, False, zamestnanec, "", False, True, "", "")
            If (Not zamestnanec Is Nothing) Then
                edit.Caption = Main.GlobalLib.CeleMenoZam(zamestnanec)
                edit.tbText = zamestnanec.OsCislo
                edit.KodString1 = zamestnanec.KodOrg
                edit.KodString2 = zamestnanec.CisloKartyZam
            Else
                edit.Caption = ""
                edit.tbText = ""
                edit.KodString1 = ""
                edit.KodString2 = ""
            End If
        End If

    End Sub


    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        If Not ButtonZrusit.Focused Then
            Dim aktivny As Boolean
            If Me.eZam.EnableEdit Then
                'zamestnanec konecny prijimatel
                aktivny = False
                Dim mZamestnanec As Zamestnanec = Nothing
                CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, aktivny, True, mZamestnanec, True, False, False)
            Else
                aktivny = True
                Dim mZamestnanec As Zamestnanec = Nothing
                CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, aktivny, False, mZamestnanec, True, False, False)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Steps the period one month back, wrapping January to December of the previous year, e.g.
    ''' 1/2024 becomes 12/2023; the month is set before the year.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        Dim mesiac As Integer = CType(Me.cboMesiacF.SelectedValue, Integer)
        Dim rok As Integer = CType(Me.cboRokF.SelectedValue, Integer)
        If mesiac = 1 Then
            mesiac = 12
            rok = rok - 1

        Else
            mesiac = mesiac - 1

        End If
        Me.cboMesiacF.SelectedValue = mesiac
        Me.cboRokF.SelectedValue = rok
    End Sub

    ''' <summary>
    ''' Resets the period to today's month and year.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        Dim mesiac As Integer = Date.Today.Month
        Dim rok As Integer = Date.Today.Year
        Me.cboMesiacF.SelectedValue = mesiac
        Me.cboRokF.SelectedValue = rok

    End Sub

    ''' <summary>
    ''' Steps the period one month forward, wrapping December to January of the next year, e.g.
    ''' 12/2024 becomes 1/2025.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim mesiac As Integer = CType(Me.cboMesiacF.SelectedValue, Integer)
        Dim rok As Integer = CType(Me.cboRokF.SelectedValue, Integer)
        If mesiac = 12 Then
            mesiac = 1
            rok = rok + 1
        Else
            mesiac = mesiac + 1
        End If
        cboMesiacF.SelectedValue = mesiac
        cboRokF.SelectedValue = rok
    End Sub

    ''' <summary>
    ''' Skipped while ButtonZrusit has focus, so leaving the dialog through that button does not
    ''' start a lookup. aktivny is the inverse of EnableEdit: an editable box passes False, and the
    ''' locked box of an existing record passes True.
    ''' </summary>
    Private Sub eZam_OnDataValidating1(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        If Not ButtonZrusit.Focused Then
            Dim aktivny As Boolean
            If Me.eZam.EnableEdit Then
                'zamestnanec konecny prijimatel
                aktivny = False
                Dim mZamestnanec As Zamestnanec = Nothing
                CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, aktivny, False, mZamestnanec, True, False, False)
            Else
                aktivny = True
                Dim mZamestnanec As Zamestnanec = Nothing
                CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, aktivny, False, mZamestnanec, True, False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the person entered in eNariadil, with the same arguments as the eZam
    ''' handler.
    ''' </summary>
    Private Sub eNariadil_OnDataValidating1(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eNariadil.OnDataValidating
        If Not ButtonZrusit.Focused Then
            Dim aktivny As Boolean
            If Me.eNariadil.EnableEdit Then
                'zamestnanec konecny prijimatel
                aktivny = False
                Dim mZamestnanec As Zamestnanec = Nothing
                CGlobalFrm.VyberZam(Me, eNariadil, text, popis, validate, focusTextBox, aktivny, False, mZamestnanec, True, False, False)
            Else
                aktivny = True
                Dim mZamestnanec As Zamestnanec = Nothing
                CGlobalFrm.VyberZam(Me, eNariadil, text, popis, validate, focusTextBox, aktivny, False, mZamestnanec, True, False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for eSchvalil, except that the eleventh argument to VyberZam is True here,
    ''' unlike the other handlers.
    ''' </summary>
    Private Sub eSchvalil_OnDataValidating1(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSchvalil.OnDataValidating
        If Not ButtonZrusit.Focused Then
            Dim aktivny As Boolean
            If Me.eSchvalil.EnableEdit Then
                'zamestnanec konecny prijimatel
                aktivny = False
                Dim mZamestnanec As Zamestnanec = Nothing
                CGlobalFrm.VyberZam(Me, eSchvalil, text, popis, validate, focusTextBox, aktivny, False, mZamestnanec, True, True, False)
            Else
                aktivny = True
                Dim mZamestnanec As Zamestnanec = Nothing
                CGlobalFrm.VyberZam(Me, eSchvalil, text, popis, validate, focusTextBox, aktivny, False, mZamestnanec, True, True, False)
            End If
        End If
    End Sub

End Class
