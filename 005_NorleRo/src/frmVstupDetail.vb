' Edits or creates one Vstup record for an employee. A caller sets IDVstup, and for a new record
' optionally OsCislo and Datum, then calls Init before showing the form. Init either loads the
' record through VstupOp or prepares an empty Vstup. The confirm handler validates the fields,
' builds a new Vstup from the controls, and inserts, updates or replaces the record. When the
' DB_RozsUzav setting is on, it also stores a Poznamka linked to the record.
Option Compare Text

Imports CalriTro

Public Class frmVstupDetail
    Inherits AfrmOkZrusit
    ''' <summary>
    ''' Number returned by TransBegin, used by TransCommit and by TransRollBack on the error path.
    ''' It keeps its Integer default when no transaction was begun in this instance.
    ''' </summary>
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmVstupDetail"
    Private mExistujeSavePoint As Boolean 'Priznak existencie SavePoint v transakcii pre tuto instanciu
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Record ID kept as text. A value that converts to -1 or lower means a new record. After a
    ''' save it holds the ID of the stored record.
    ''' </summary>
    Public IDVstup As String = -1
    ''' <summary>
    ''' Used only for a new record, to prefill the employee and its lookup.
    ''' </summary>
    Public OsCislo As String
    Public Datum As Date

    ''' <summary>
    ''' Data access object created in Init with a filter on this instance's IDVstup.
    ''' </summary>
    Private mCisM As VstupOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Record loaded in Init, or an empty one for a new record. On later saves its IDVstup tells
    ''' which row to update or replace.
    ''' </summary>
    Private mVstup As Vstup

    ''' <summary>
    ''' Chooses insert or update on confirm. It is cleared after the first insert, so confirming
    ''' again in the same instance goes down the update path.
    ''' </summary>
    Private mNovyZaznam As Boolean
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Returns False after showing a message when the connection is missing or closed, when the
    ''' edited record is not found, or on any exception, so the caller should not show the form
    ''' then. Example: IDVstup "15" gives the filter "IDVstup = 15" and edit mode. "-1" builds the
    ''' same kind of filter but LoadData is never called.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New VstupOp
        Dim strWhere As String = "IDVstup = " + IDVstup
        mCisM.Init(dbConn, False, strWhere, "", False)

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' CInt sits inside the Try, so an IDVstup that is not numeric is reported through
                ' the general exception handler.
                If CInt(IDVstup) > -1 Then
                    Me.Text = "Oprava prerušenia"
                    eID.tbText = IDVstup
                    mNovyZaznam = False
                    mCisM.LoadData()
                    mTableM = mCisM.cisDataTable
                    If mTableM.Rows.Count > 0 Then
                        Dim row As DataRow = mTableM.Rows(0)
                        mVstup = mCisM.CreateCisObj(row)

                        ' In edit mode the employee is refilled from the employee list and then
                        ' locked, so only date, time and break code can change.
                        eZam.tbText = mVstup.OsCislo
                        DoplnPriezMenoKarta(eZam.tbText)
                        eZam.EnableEdit = False
                        eZam.KeepEnabledSelectBox = False
                        eDatum.DateValue = mVstup.VstupDat
                        eCas.TimeValue = mVstup.VstupCas
                        ePrerus.tbText = mVstup.Prerusenie
                        ' Fills the caption of the loaded break code from its list. Apostrophes
                        ' are doubled so the code stays a single SQL literal.
                        CGlobalFrm.NacitanieZCiselnika(ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" + Replace(ePrerus.tbText, "'", "''") + "'", Nothing, "KodPrerus", "NazovPrerus", "", "", "", False, "")
                        lblSnimac.Text = mVstup.Snimac
                        row = Nothing

                    Else
                        Cursor.Current = Cursors.Default
                        CMsgText.MessageWDS("148")

                        Return False
                    End If
                Else '####################################### NOVY ZAZNAM #################################
                    Me.Text = "Vloženie prerušenia"
                    mNovyZaznam = True
                    mVstup = New Vstup
                    If OsCislo <> "" Then
                        eZam.tbText = OsCislo
                        DoplnPriezMenoKarta(OsCislo)
                    End If

                    ' An unset Date equals Nothing (its default value), so the date box stays
                    ' empty unless the caller supplied Datum.
                    If Datum <> Nothing Then
                        eDatum.DateValue = Datum
                    End If
                    lblSnimac.Text = ""
                End If

                ' Enlarges the form to reveal ePoznamka, whose text is saved only under this same
                ' setting.
                If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                    Me.Height = ePoznamka.Top + ePoznamka.Height + 48
                End If

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110")
            Cursor.Current = Cursors.Default
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs its logic only on the first paint. Focus goes to the time when both employee and date
    ''' are prefilled, to the date when only the employee is, and otherwise stays where the form put
    ''' it.
    ''' </summary>
    Private Sub frmVstupDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            If eZam.tbText <> "" Then
                If eDatum.DateValue <> Nothing Then
                    eCas.Focus()
                Else
                    eDatum.Focus()
                End If
            End If
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmvstupdetail.htm")
    End Sub

    ''' <summary>
    ''' Checks employee, date, time and break code in that order. It stops at the first empty one,
    ''' shows message "100" with that field's label and focuses the field.
    ''' </summary>
    Private Function Kontrola() As Boolean
        'Kontrola zadaných a povinných položiek
        If eZam.tbText = "" Then
            CMsgText.MessageWDS("100", lblZam.Text)
            eZam.TextBoxFocus()
            Return False
        End If

        ' Or evaluates both sides; a date equal to Nothing is the default Date and counts as not
        ' entered.
        If Not IsDate(eDatum.DateValue) Or eDatum.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblDatum.Text)
            eDatum.Focus()
            Return False

        End If

        If Not IsDate(eCas.TimeValue) Or eCas.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", lblCas.Text)
            eCas.Focus()
            Return False
        End If

        If ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text)
            ePrerus.TextBoxFocus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' pokracuj stays False on every failure and becomes True only after a successful save. The
    ''' order is Kontrola, then the library check of the date, which fills msgErr with the text to
    ''' show, then the save.
    ''' </summary>
    Private Sub frmVstupDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        pokracuj = False

        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        Dim msgErr As String = ""

        If Not Main.GlobalLib.KontrolaOpravyDochadzky(eDatum.DateValue, Nothing, msgErr) Then
            CMsgText.MessageWDS(msgErr)
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The record is always rebuilt from the controls. Snimac comes from the label, which keeps
        ' the loaded value when editing and is empty for a new record. KartaZam is the card number
        ' that DoplnPriezMenoKarta stores in KodString2. ZmenaVstup is the logged-in employee.
        Dim vstup As New Vstup
        With vstup
            .OsCislo = eZam.tbText
            .VstupDat = eDatum.DateValue
            .VstupCas = eCas.TimeValue
            .Snimac = lblSnimac.Text
            .KartaZam = eZam.KodString2
            .Prerusenie = ePrerus.tbText
            .KodSposobSnim = "M"
            .ZmenaVstup = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
        End With

        Dim blbError As Boolean = False
        Try
            If mNovyZaznam Then
                Dim newID As Integer
                ' newID is filled by InsertRecord and copied to IDVstup, to the record and to
                ' mVstup, so a later note or update uses it.
                mCisM.InsertRecord(vstup, newID)
                IDVstup = newID
                vstup.IDVstup = newID
                mVstup = vstup
                mNovyZaznam = False
                ' The note is inserted after the record so it can carry the record's ID. Its
                ' author text is "name (OsCislo)" of the logged-in user, stamped with the current
                ' time.
                If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                    'Doplnime poznamku ak existuje.
                    If Me.ePoznamka.Text <> "" Then
                        Dim rec As New Poznamka
                        rec.DatumPozn = eDatum.DateValue
                        rec.CasPozn = eCas.TimeValue
                        rec.OsCislo = vstup.OsCislo
                        rec.TextPozn = Me.ePoznamka.Text
                        rec.IDVstup = IDVstup
                        rec.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez + " (" + Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo + ")"
                        rec.ZaevidovalPoznDatCas = DateTime.Now
                        Dim poznOp As New PoznamkaOp
                        poznOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                        poznOp.InsertRecord(rec, rec.IDPozn)
                        rec = Nothing
                    End If
                End If
            Else
                vstup.IDVstup = mVstup.IDVstup
                ' With DelVstDeakt "1", the old row is deleted and a copy inserted inside one
                ' transaction, and the copy's new ID replaces the old one. Example: editing 15
                ' deletes 15, and if the insert returns 16, IDVstup becomes "16". Any other value
                ' updates the row in place.
                If Main.GlobalLib.Nastavenia.DelVstDeakt = "1" Then
                    mTransNumber = dbConn.TransBegin()
                    mCisM.DeleteRecordID(vstup.IDVstup, Main.GlobalLib.Nastavenia.DelVstDeakt, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                    Dim newID As Integer
                    mCisM.InsertRecord(vstup, newID)
                    dbConn.TransCommit(mTransNumber)
                    IDVstup = newID
                    mVstup.IDVstup = newID
                Else
                    mCisM.UpdateRecord(vstup)
                    IDVstup = vstup.IDVstup
                End If
                ' In edit mode a note is added as a new Poznamka each time the text box is not
                ' empty.
                If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                    'Doplnime poznamku ak existuje.
                    If Me.ePoznamka.Text <> "" Then
                        Dim rec As New Poznamka
                        rec.DatumPozn = eDatum.DateValue
                        rec.CasPozn = eCas.TimeValue
                        rec.OsCislo = vstup.OsCislo
                        rec.TextPozn = Me.ePoznamka.Text
                        rec.IDVstup = IDVstup
                        rec.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez + " (" + Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo + ")"
                        rec.ZaevidovalPoznDatCas = DateTime.Now
                        Dim poznOp As New PoznamkaOp
                        poznOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                        poznOp.InsertRecord(rec, rec.IDPozn)
                        rec = Nothing
                    End If
                End If
            End If

        Catch ex As CDSException
            ' Both handlers attach the record ID to the exception before showing it, so the
            ' message identifies the row.
            ex.InfoText = "IDVstup: " + CStr(vstup.IDVstup)
            CGlobalFrm.MessageException(ex)
            blbError = True
        Catch ex As System.Exception
            Dim cdsEx As New CDSException(ex.Message, ex, Me.Name + "-frmVstupDetail_OnPotvrdClick")
            cdsEx.InfoText = "IDVstup: " + CStr(vstup.IDVstup)
            CGlobalFrm.MessageException(cdsEx)
            blbError = True
        End Try

        ' After any failure TransRollBack gets mTransNumber, whichever branch ran, and the form
        ' stays open.
        If blbError Then
            dbConn.TransRollBack(mTransNumber)
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
        pokracuj = True

    End Sub

    ''' <summary>
    ''' Looks up the employee by OsCislo, quotes doubled. When found, it sets the caption to the
    ''' full name, KodString1 to the org code and KodString2 to the card number. When not found, it
    ''' clears all four fields. An empty OsCislo changes nothing.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        If OsCislo <> "" Then
            Dim strWhere As String = "OsCislo ='" + Replace(OsCislo, "'", "''") + "'"
            Dim rec As New Zamestnanec

            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", strWhere, "", "", "", "", "", "", "", False, True, False, rec, "", False, True, "", "")
            If Not (rec Is Nothing) Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(rec)
                eZam.tbText = rec.OsCislo
                eZam.KodString1 = rec.KodOrg
                eZam.KodString2 = rec.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If

        End If
    End Sub

    ''' <summary>
    ''' Skips validation while the cancel button has focus, so moving to cancel does not start a
    ''' lookup. When editing is disabled, editCis is True and the eighth argument is False;
    ''' otherwise the reverse.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        If ButtonZrusit.Focused Then Exit Sub  'Osetrenie ak user stlaci cmdZrus
        Dim editCis As Boolean

        If Not eZam.EnableEdit Then
            editCis = True
            CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, editCis, False, Nothing, True, False, False)
        Else
            editCis = False
            CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, editCis, True, Nothing, True, False, False)
        End If
    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        If cmdZrus.Focused Then Exit Sub  'Osetrenie ak user stlaci cmdZrus

        ' Validates the typed break code against its list and fills the caption.
        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, "", True, Nothing)

    End Sub

    ''' <summary>
    ''' Opens the photo detail modally with the current, possibly unsaved, values from the controls.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim form As New frmVstupFotoDetail()
        form.oscislo = eZam.tbText
        form.datum = eDatum.DateValue
        form.cas = eCas.TimeValue
        form.prerus = ePrerus.tbText
        form.Init()
        form.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Loads the break with code IN and copies its code and name into ePrerus. If the lookup
    ''' returns Nothing, ePrerus is left unchanged.
    ''' </summary>
    Private Sub cmdIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIN.Click
        Dim WhereCis As String = "KodPrerus='IN'"
        Dim strPrerus As New Prerusenie
        CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", WhereCis, strPrerus, "", "", "", "", "", False, "")

        If Not (strPrerus Is Nothing) Then
            Me.ePrerus.Text = strPrerus.KodPrerus
            Me.ePrerus.Caption = strPrerus.NazovPrerus
        End If
        strPrerus = Nothing
    End Sub

    Private Sub cmdOT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOT.Click
        ' Picks a break from the list filtered by this condition and copies it into ePrerus the
        ' same way as cmdIN.
        Dim WhereCis As String = "TypPrerus = '0'AND PrichodAN = 0 "   '1 je vstimna 0 nie je 1 Prichod 0 Odchod
        Dim strPrerus As New Prerusenie

        CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", WhereCis, strPrerus, "", "", "", "", "", False, "")

        If Not (strPrerus Is Nothing) Then
            Me.ePrerus.Text = strPrerus.KodPrerus
            Me.ePrerus.Caption = strPrerus.NazovPrerus
        End If
        strPrerus = Nothing
    End Sub

End Class
