' Lets the user create, change or delete one correction record of a given type for one employee
' and date. The caller assigns KorekciaPripl, then calls Init, which rejects a closed connection
' or an unknown type code, sets the caption from the type and fills the fields. Init sets
' mNovyZaznam, and the confirm handler uses it to choose between replacing the record by an insert
' and updating or deleting it. When one setting is on, a negative value is kept as a "Z|" prefix
' on the stored note, and another setting adds a separate note record. Option Compare Text makes
' the "=" string tests below case-insensitive.
Option Compare Text

Public Class frmKorekciePriplDetail
    Inherits AfrmOkZrusit

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmKorekciePriplDetail"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Must be assigned before Init; its ID, type, employee number and date decide what the form
    ''' shows and how it saves.
    ''' </summary>
    Public KorekciaPripl As CalriTro.KorekciaPripl
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As CalriTro.KorekciaPriplOp
    Private mTableM As System.Data.DataTable
    ''' <summary>
    ''' True when Init received an ID of zero or less; Kontrola and the confirm handler branch on
    ''' it.
    ''' </summary>
    Private mNovyZaznam As Boolean
    ''' <summary>
    ''' Lets the paint handler move focus only once.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Returns False when the connection is missing or closed, the type code is unknown or loading
    ''' throws; the caller should not show the form then.
    ''' </summary>
    Public Function Init() As Boolean
        Dim vQuery As String

        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The two-letter type code only picks the caption text; any other code makes Init fail
        ' before anything is loaded.
        If KorekciaPripl.TypKorekciaPripl = "PP" Then
            lblCas.Text = "Korekcia popoludňajšieho príplatku"
        ElseIf KorekciaPripl.TypKorekciaPripl = "NO" Then
            lblCas.Text = "Korekcia nočného príplatku"
        ElseIf KorekciaPripl.TypKorekciaPripl = "NA" Then
            lblCas.Text = "Korekcia nadčasu"

            ' The plus/minus control is shown only for overtime corrections and only when this
            ' setting is "1", the same setting that turns on the "Z|" note prefix.
            If Main.GlobalLib.Nastavenia.ZapNadcAkoKlad = "1" Then
                PM.Visible = True
            End If

        ElseIf KorekciaPripl.TypKorekciaPripl = "NS" Then
            lblCas.Text = "Korekcia náhrady mzdy za neodpracovaný sviatok"
        ElseIf KorekciaPripl.TypKorekciaPripl = "OP" Then
            lblCas.Text = "Korekcia odpracovanej doby počas dní prac. pokoja"
        ElseIf KorekciaPripl.TypKorekciaPripl = "OS" Then
            lblCas.Text = "Korekcia odpracovanej doby počas sviatkov"
        ElseIf KorekciaPripl.TypKorekciaPripl = "OX" Then
            lblCas.Text = "Korekcia odpracovanej doby počas dní prac. pokoja a sviatku"
        ElseIf KorekciaPripl.TypKorekciaPripl = "ZP" Then
            lblCas.Text = "Korekcia mzd. zvýhodnenia za prácu počas dní prac. pokoja"
        ElseIf KorekciaPripl.TypKorekciaPripl = "ZO" Then
            lblCas.Text = "Korekcia mzd. zvýhodnenia za prácu v sobotu"
        ElseIf KorekciaPripl.TypKorekciaPripl = "ZN" Then
            lblCas.Text = "Korekcia mzd. zvýhodnenia za prácu v nedelu"
        ElseIf KorekciaPripl.TypKorekciaPripl = "ZS" Then
            lblCas.Text = "Korekcia mzd. zvýhodnenia za prácu počas sviatkov"
        ElseIf KorekciaPripl.TypKorekciaPripl = "OV" Then
            lblCas.Text = "Korekcia práce vo sviatok"
        ElseIf KorekciaPripl.TypKorekciaPripl = "FO" Then
            lblCas.Text = "Korekcia denného fondu"
        Else
            Return False
        End If
        Text = lblCas.Text

        mCisM = New CalriTro.KorekciaPriplOp
        Call mCisM.Init(dbConn, False, vQuery)

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' A positive ID means an existing record, so all fields are filled; a new record
                ' gets only employee and date, which leaves the time empty for the user.
                If KorekciaPripl.IDKorekciaPripl > 0 Then
                    mNovyZaznam = False

                    eZam.tbText = KorekciaPripl.OsCislo
                    Call DoplnPriezMenoKarta(eZam.tbText)

                    eDatum.DateValue = KorekciaPripl.DatKorekciaPripl
                    eCas.TimeValue = KorekciaPripl.KorekciaPripl

                    ' Appending "" turns a Nothing note into an empty string, so StartsWith below
                    ' cannot fail on it.
                    Dim vPozn As String = KorekciaPripl.PoznKorekciaPripl & ""
                    ' The "Z|" prefix only encodes the sign, so it is hidden while editing; for
                    ' example a stored "Z|late" shows as "late", and the confirm handler adds it
                    ' back.
                    If Main.GlobalLib.Nastavenia.ZapNadcAkoKlad = "1" AndAlso vPozn.StartsWith("Z|") Then vPozn = vPozn.Substring(2)
                    ePoznamka.Text = vPozn

                    ' A "-" sign sets the plus/minus control to negative.
                    If KorekciaPripl.Kladna = "-" Then 'Zaporny priplatok
                        PM.KladnaHodnota = False
                    End If
                Else
                    mNovyZaznam = True

                    eZam.tbText = KorekciaPripl.OsCislo
                    Call DoplnPriezMenoKarta(eZam.tbText)

                    eDatum.DateValue = KorekciaPripl.DatKorekciaPripl
                End If
            Catch oDSExc As CalriTro.CDSException
                CGlobalFrm.MessageException(oDSExc)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch oExc As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(oExc.Message, oExc, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

        Else
            CMsgText.MessageWDS("110")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        ' Sets the form height to end 48 pixels below the note box.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
            Height = ePoznamka.Top + ePoznamka.Height + 48
        End If

        Return True
    End Function

    Private Sub frmKorekciePriplDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The flag stops later repaints from pulling focus back to the time field.
        If mPaintPrvyKrat = True Then
            eCas.Focus()
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmKorekciePriplDetail.htm")
    End Sub

    ''' <summary>
    ''' Only new records need a nonzero time; on an existing record a zero time is allowed because
    ''' the confirm handler treats it as a delete request.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If mNovyZaznam Then
            If IsDate(eCas.TimeValue) = False Or eCas.TimeValue = #12:00:00 AM# Then
                CMsgText.MessageWDS("100", lblCas.Text)
                eCas.Focus()
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' The base form reads pokracuj after this handler; it stays False on every failure path and
    ''' becomes True only after a successful save.
    ''' </summary>
    Private Sub frmKorekciePriplDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim oKorekciaPripl As CalriTro.KorekciaPripl
        Dim vIDKorekciaPripl As Integer
        Dim vChybaNoveOpr As String

        pokracuj = False
        If Kontrola() = False Then
            pokracuj = False
            Exit Sub
        End If

        vChybaNoveOpr = ""
        ' The global check decides whether attendance for this date may still be changed; on
        ' refusal it fills vChybaNoveOpr with the message code shown.
        If Main.GlobalLib.KontrolaOpravyDochadzky(eDatum.DateValue, #12:00:00 AM#, vChybaNoveOpr) = False Then
            CMsgText.MessageWDS(vChybaNoveOpr)
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' A new object is built so that the KorekciaPripl passed in keeps its original values if
        ' saving fails.
        oKorekciaPripl = New CalriTro.KorekciaPripl
        oKorekciaPripl.IDKorekciaPripl = KorekciaPripl.IDKorekciaPripl
        oKorekciaPripl.OsCislo = eZam.tbText
        oKorekciaPripl.DatKorekciaPripl = eDatum.DateValue
        oKorekciaPripl.KorekciaPripl = eCas.TimeValue
        ' Records the logged-in employee's number as the author of the change.
        oKorekciaPripl.ZmenaKorekciaPripl = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
        oKorekciaPripl.TypKorekciaPripl = KorekciaPripl.TypKorekciaPripl
        ' A negative value is stored as a prefix on the note text; for example the note "late"
        ' with minus selected is saved as "Z|late".
        If Main.GlobalLib.Nastavenia.ZapNadcAkoKlad = "1" AndAlso PM.KladnaHodnota = False Then
            oKorekciaPripl.PoznKorekciaPripl = "Z|"
        End If
        oKorekciaPripl.PoznKorekciaPripl = oKorekciaPripl.PoznKorekciaPripl & ePoznamka.Text

        Dim vChyba As Boolean = False
        Try
            If mNovyZaznam = True Then
                ' Any earlier record for the same employee, date and type is deleted first, so the
                ' insert replaces it instead of adding a second one.
                mCisM.DeleteRecordPodlaOsCisla(oKorekciaPripl.OsCislo, eDatum.DateValue, KorekciaPripl.TypKorekciaPripl)
                ' vIDKorekciaPripl receives the new record's ID, which the separate note record
                ' below links to.
                mCisM.InsertRecord(oKorekciaPripl, vIDKorekciaPripl)
            Else
                ' Setting the time of an existing record to zero removes that record.
                If eCas.TimeValue = #12:00:00 AM# Then
                    mCisM.DeleteRecord(oKorekciaPripl)
                Else
                    mCisM.UpdateRecord(oKorekciaPripl)
                End If
            End If

            ' The separate note record gets the note text without the "Z|" prefix and points to
            ' the correction through IDKorekcia, either the new ID or the existing one.
            If Main.GlobalLib.Nastavenia.DB_RozsUzav = True AndAlso ePoznamka.Text <> "" Then
                Dim vPoznamka As New CalriTro.Poznamka
                vPoznamka.DatumPozn = eDatum.DateValue
                vPoznamka.CasPozn = eCas.TimeValue
                vPoznamka.OsCislo = oKorekciaPripl.OsCislo
                vPoznamka.TextPozn = ePoznamka.Text
                vPoznamka.IDKorekcia = If(mNovyZaznam, vIDKorekciaPripl, KorekciaPripl.IDKorekciaPripl)
                vPoznamka.Typ = oKorekciaPripl.TypKorekciaPripl
                vPoznamka.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                vPoznamka.ZaevidovalPoznDatCas = Date.Now

                Dim cisM As New CalriTro.PoznamkaOp
                cisM.Init(Main.GlobalLib.DBConnection)
                cisM.InsertRecord(vPoznamka, vPoznamka.IDPozn)
                vPoznamka = Nothing
            End If
        Catch oDSExc As CalriTro.CDSException
            ' Adds the record ID to the error report; a new record reports the ID it was opened
            ' with.
            oDSExc.InfoText = "IDKor: " & KorekciaPripl.IDKorekciaPripl
            CGlobalFrm.MessageException(oDSExc)
            vChyba = True
        Catch oExc As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(oExc.Message, oExc, Me.Name & "-frmKorekciePriplDetail_OnPotvrdClick") With {.InfoText = "IDKor: " & KorekciaPripl.IDKorekciaPripl})
            vChyba = True
        End Try

        If vChyba = True Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
        pokracuj = True
    End Sub

    ''' <summary>
    ''' Looks up the employee by number and fills the caption, organization code and card number of
    ''' the selector, or blanks everything when no employee is found.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        If OsCislo = "" Then Exit Sub

        Dim vFilter As String

        ' Doubling single quotes keeps the number a valid literal in the filter, so O'Neil becomes
        ' 'O''Neil'.
        vFilter = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
        Dim vZam As New CalriTro.Zamestnanec
        CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", vFilter, "", "", "", "", "", "", "", False, True, False, vZam, "", False, True, "", "")
        ' If the lookup leaves vZam as Nothing, all four fields are cleared, so an unknown number
        ' empties the employee box.
        If Not vZam Is Nothing Then
            eZam.Caption = Main.GlobalLib.CeleMenoZam(vZam)
            eZam.tbText = vZam.OsCislo
            eZam.KodString1 = vZam.KodOrg
            eZam.KodString2 = vZam.CisloKartyZam
        Else
            eZam.Caption = ""
            eZam.tbText = ""
            eZam.KodString1 = ""
            eZam.KodString2 = ""
        End If
    End Sub

End Class
