' Dialog for entering or editing one employee's correction time for one date, with an optional
' note. The caller sets KorekciaOdpr, and optionally PovodnyCas, then calls Init, which checks the
' connection, creates the correction operations object and fills the employee and date fields.
' When PovodnyCas is given, a relative offset with a plus/minus sign recomputes the time field
' from it. On confirm, the entered values are validated, the employee's correction for that date
' is deleted, and a new one is inserted when a time is set. A note is saved only when the note
' setting is on.
Option Compare Text

Imports System.Windows.Forms
Imports ControlLib
Imports CalriTro


Partial Public Class frmKorekcieOdprDetail
    Inherits AfrmOkZrusit

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmKorekcieOdprDetail"
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Must be assigned before Init. IDKorekcia &gt; 0 means an existing record is edited,
    ''' otherwise a new one is entered.
    ''' </summary>
    Public KorekciaOdpr As CalriTro.KorekciaOdpr
    ''' <summary>
    ''' Original time string that is the base for VypocetKorekcie. When it is empty, the relative
    ''' correction controls stay disabled.
    ''' </summary>
    Public PovodnyCas As String
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init and used by the confirm handler, so Init must run before the dialog is
    ''' confirmed.
    ''' </summary>
    Private mCisM As CalriTro.KorekciaOdprOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Set by Init; Kontrola demands a time only for new records.
    ''' </summary>
    Private mNovyZaznam As Boolean

    Public Function Init() As Boolean
        Dim pomVerzia As String
        Main.[Global].JazykovaVerzia(Me)

        ' A missing or closed connection both show message "110" and fail before the wait cursor
        ' is set.
        If (dbConn Is Nothing) Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        If (dbConn.GetStateConn() = ConnectionState.Closed) Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Processes pending window messages before the wait cursor is shown during loading.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        mCisM = New CalriTro.KorekciaOdprOp
        mCisM.Init(dbConn, False, pomVerzia, "", False)

        If PovodnyCas <> "" Then
            ePovCas.Text = CalriTro.HMTime.FormatHHMM(PovodnyCas)
            eKorRelat.EnableEdit = True
            PMNadcas.EnableEdit = True
        Else
            eKorRelat.EnableEdit = False
            PMNadcas.EnableEdit = False
        End If

        If (dbConn.GetStateConn() = ConnectionState.Open) Then
            Try

                ' An existing record brings its stored time. A new record leaves the time empty
                ' for the user to fill.
                If (KorekciaOdpr.IDKorekcia > 0) Then
                    mNovyZaznam = False
                    eZam.tbText = KorekciaOdpr.OsCislo
                    ' Resolves the personal number through the employee lookup, which may clear
                    ' the employee field if no match is found.
                    DoplnPriezMenoKarta(eZam.tbText)

                    eDatum.DateValue = KorekciaOdpr.DatKorekcia
                    eCas.TimeValue = KorekciaOdpr.OdprKorekcia
                Else
                    mNovyZaznam = True
                    eZam.tbText = KorekciaOdpr.OsCislo
                    DoplnPriezMenoKarta(eZam.tbText)

                    eDatum.DateValue = KorekciaOdpr.DatKorekcia
                End If
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End If

        ' Enlarges the form so the note field is visible, with 48 pixels below it.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
            Me.Height = ePoznamka.Top + ePoznamka.Height + 48
        End If

        Return True
    End Function

    ''' <summary>
    ''' Paint fires repeatedly, so the flag limits the initial focus on the time field to the first
    ''' paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    Private Sub frmKorekcieOdprDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            eCas.Focus()
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.F1) Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.[Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmkorekcieodprdetail.htm")
    End Sub

    Private Function Kontrola() As Boolean
        If (mNovyZaznam) Then
            ' For an existing record an empty time passes, and saving then only deletes the
            ' correction without inserting a new one.
            If Not IsDate(eCas.TimeValue) Or (eCas.TimeValue = Nothing) Then
                CMsgText.MessageWDS("100", lblCas.Text, "", "")
                eCas.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub frmKorekcieOdprDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        ' Starts false so every early return keeps the dialog open.
        pokracuj = False
        If (Not Kontrola()) Then
            pokracuj = False
            Return
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim korekciaOdprTemp As New CalriTro.KorekciaOdpr

        korekciaOdprTemp.IDKorekcia = KorekciaOdpr.IDKorekcia
        korekciaOdprTemp.OsCislo = eZam.tbText
        korekciaOdprTemp.DatKorekcia = eDatum.DateValue
        korekciaOdprTemp.OdprKorekcia = eCas.TimeValue
        korekciaOdprTemp.ZmenaKorekcia = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        Dim err As Boolean = False
        Dim pomInt As Integer
        Try
            ' Deleting by personal number and date before inserting makes saving replace the day's
            ' correction rather than add a second one.
            mCisM.DeleteRecordPodlaOsCisla(korekciaOdprTemp.OsCislo, korekciaOdprTemp.DatKorekcia)

            If eCas.TimeValue <> Nothing Then
                ' pomInt is passed to InsertRecord and is later used as the note's IDKorekcia. It
                ' stays 0 when no time was entered and nothing is inserted.
                mCisM.InsertRecord(korekciaOdprTemp, pomInt)
            End If

            If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                If ePoznamka.Text <> "" Then
                    Dim poznamka As New CalriTro.Poznamka
                    poznamka.DatumPozn = eDatum.DateValue
                    poznamka.CasPozn = eCas.TimeValue
                    poznamka.OsCislo = korekciaOdprTemp.OsCislo
                    poznamka.TextPozn = ePoznamka.Text
                    poznamka.IDKorekcia = pomInt
                    ' Records who entered the note as name followed by the personal number in
                    ' parentheses, e.g. "Name (123)".
                    poznamka.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                    poznamka.ZaevidovalPoznDatCas = Date.Now
                    Dim poznamkaOp As New CalriTro.PoznamkaOp
                    poznamkaOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    poznamkaOp.InsertRecord(poznamka, poznamka.IDPozn)
                    poznamka = Nothing
                End If
            End If
        Catch ex As CalriTro.CDSException
            ' Tags the error message with the correction ID being edited.
            ex.InfoText = "IDKor: " & CStr(KorekciaOdpr.IDKorekcia)
            CGlobalFrm.MessageException(ex)
            err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-frmKorekcieOdprDetail_OnPotvrdClick") With {.InfoText = "IDKor: " & CStr(KorekciaOdpr.IDKorekcia)})
            err = True
        End Try

        ' On any failure the cursor is restored and pokracuj stays false, so the dialog remains
        ' open.
        If err = True Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Return
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        pokracuj = True
    End Sub

    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        If (OsCislo <> "") Then
            ' Single quotes are doubled so the number can be embedded in the filter, e.g. O'B
            ' becomes 'O''B'.
            Dim podmienka As String = "OsCislo ='" & OsCislo.Replace("'", "''") & "'"
            Dim zam As New CalriTro.Zamestnanec
            ' The lookup fills zam. A match copies the full name, number, org code and card number
            ' into the field; no match clears all four.
            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", podmienka, "", "", "", "", "", "", "", False, True, False, zam, "", False, True, "", "")
            If (Not zam Is Nothing) Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(zam)
                eZam.tbText = zam.OsCislo
                eZam.KodString1 = zam.KodOrg
                eZam.KodString2 = zam.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If
        End If
    End Sub

    Private Sub PMNadcas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles PMNadcas.Load

    End Sub

    Private Sub eKorRelat_OnTextBoxChanged() Handles eKorRelat.OnTextBoxChanged
        VypocetKorekcie()
    End Sub

    Private Sub VypocetKorekcie()
        ' Worked example: PovodnyCas 08:00 is 28800 s, and an offset of 01:30 is 5400 s. With
        ' minus selected this gives 23400 s, which is 06:30. A zero offset or a zero original time
        ' leaves eCas unchanged.
        If CalriTro.HMTime.TimeToSek(eKorRelat.TimeValue, False) > 0 Then
            If CalriTro.HMTime.StringToSek(PovodnyCas) > 0 Then
                Dim pomSekP As Integer = CalriTro.HMTime.StringToSek(PovodnyCas)
                Dim pomSekN As Integer = CalriTro.HMTime.TimeToSek(eKorRelat.TimeValue, False)

                ' A non-positive sign subtracts the offset instead of adding it.
                If PMNadcas.KladnaHodnota = False Then
                    pomSekN = pomSekN * -1
                End If

                Dim vysledokKorekcie As Integer = pomSekP + pomSekN

                ' A result before midnight falls back to the original time rather than wrapping
                ' around.
                If vysledokKorekcie < 0 Then
                    vysledokKorekcie = pomSekP
                End If

                ' 86400 s is one full day; exactly 86400 is still accepted, and anything above
                ' reverts to the original time.
                If vysledokKorekcie > 86400 Then
                    vysledokKorekcie = pomSekP
                End If

                eCas.TimeValue = CalriTro.HMTime.SekToDate(vysledokKorekcie)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggling the sign recomputes the time just like changing the offset does.
    ''' </summary>
    Private Sub PMNadcas_OnPMClick() Handles PMNadcas.OnPMClick
        VypocetKorekcie()
    End Sub

    Private Sub frmKorekcieOdprDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
