' Edits one hour-based correction for a single employee and date, which the caller puts in
' KorekciaPripl before calling Init. Init checks the connection, prepares the KorekciaPriplOp data
' object and fills the employee, date, hours and note controls; an ID above zero marks an existing
' record. On confirm, a new KorekciaPripl is built from the controls and inserted, updated or
' deleted. When DB_RozsUzav is set, the note is also stored as a separate Poznamka row. The
' confirm handler reports success through its ByRef flag.
Option Compare Text

Public Class frmKorekciePriplDetailC
    Inherits AfrmOkZrusit

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmKorekciePriplDetailC"
    Private mExistujeSavePoint As Boolean

    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As CalriTro.KorekciaPriplOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Set by Init from the incoming ID; on confirm it chooses between replace-by-insert and update
    ''' or delete.
    ''' </summary>
    Private mNovyZaznam As Boolean
    ''' <summary>
    ''' Paint runs on every repaint, so this flag limits the initial focus move to the first one.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Must be assigned before Init, which reads it inside its Try; if it is Nothing, the general
    ''' catch shows the error and Init returns False.
    ''' </summary>
    Public KorekciaPripl As CalriTro.KorekciaPripl

    ''' <summary>
    ''' Returns False after showing a message when the connection is missing or closed, or when
    ''' loading fails; the form is only usable after a True result.
    ''' </summary>
    Public Function Init() As Boolean
        Dim prislusnostOrg As String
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

        mCisM = New CalriTro.KorekciaPriplOp
        mCisM.Init(dbConn, False, prislusnostOrg, "", False)

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' An existing record also loads its hours and note, while a new one gets only the
                ' employee and date, so the hours box starts blank.
                If KorekciaPripl.IDKorekciaPripl > 0 Then
                    mNovyZaznam = False
                    eZam.tbText = KorekciaPripl.OsCislo
                    DoplnPriezMenoKarta(eZam.tbText)
                    eDatum.DateValue = KorekciaPripl.DatKorekciaPripl

                    ePocet.tbText = CalriTro.HMTime.FormatHH(KorekciaPripl.KorekciaPripl)
                    ' Appending "" turns a Nothing note into an empty string for the text box.
                    ePoznamka.Text = KorekciaPripl.PoznKorekciaPripl & ""

                Else
                    mNovyZaznam = True
                    eZam.tbText = KorekciaPripl.OsCislo
                    DoplnPriezMenoKarta(eZam.tbText)
                    eDatum.DateValue = KorekciaPripl.DatKorekciaPripl

                End If

            Catch dsEx As CalriTro.CDSException
                CGlobalFrm.MessageException(dsEx)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                Dim err As New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init")
                CGlobalFrm.MessageException(err)
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
            ' With this setting on, the form height is set to the bottom of the note box plus 48
            ' pixels.
            Me.Height = ePoznamka.Top + ePoznamka.Height + 48
        End If

        Return True
    End Function

    Private Sub frmKorekciePriplDetailC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            ePocet.Focus()
            mPaintPrvyKrat = False
        End If
    End Sub
#Region " Help Methods "
    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Const strHelpFile As String = "/pg/frmKorekciePriplDetailC.htm"
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, strHelpFile)
    End Sub
#End Region

    Private Function Kontrola() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' pokracuj stays False on every early exit and becomes True only after the save succeeds.
    ''' </summary>
    Private Sub frmKorekciePriplDetailC_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        pokracuj = False
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        Dim msg As String = ""
        ' The attendance check decides whether this date may still be corrected, and the message
        ' it returns is shown to the user.
        If Not Main.GlobalLib.KontrolaOpravyDochadzky(eDatum.DateValue, Nothing, msg) Then
            CMsgText.MessageWDS(msg, "", "", "")
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' A fresh object is filled, so the caller's KorekciaPripl keeps its values; only the ID
        ' and the type are carried over from it.
        Dim korPripl As New CalriTro.KorekciaPripl
        korPripl.IDKorekciaPripl = KorekciaPripl.IDKorekciaPripl

        korPripl.OsCislo = eZam.tbText
        korPripl.DatKorekciaPripl = eDatum.DateValue

        ' A blank hours box stores the bare base date, which means zero hours; otherwise
        ' TimeSerial gives the base date plus that many hours, so "5" becomes 05:00 on 12/30/1899.
        If Trim(ePocet.Text) = "" Then
            korPripl.KorekciaPripl = #12/30/1899#
        Else
            korPripl.KorekciaPripl = TimeSerial(ePocet.tbText, 0, 0)
        End If

        korPripl.ZmenaKorekciaPripl = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
        korPripl.TypKorekciaPripl = KorekciaPripl.TypKorekciaPripl

        korPripl.PoznKorekciaPripl = korPripl.PoznKorekciaPripl & ePoznamka.Text

        Dim chyba As Boolean = False
        Dim Id As Integer

        Try
            If mNovyZaznam Then
                ' Any correction already stored for the same employee, date and type is deleted
                ' first, so a new entry replaces it instead of adding a second one.
                mCisM.DeleteRecordPodlaOsCisla(korPripl.OsCislo, eDatum.DateValue, KorekciaPripl.TypKorekciaPripl)
                mCisM.InsertRecord(korPripl, Id)
            Else
                ' Clearing the hours of an existing record deletes the record; any other value
                ' updates it.
                If Trim(ePocet.Text) = "" Then
                    mCisM.DeleteRecord(korPripl)
                Else
                    mCisM.UpdateRecord(korPripl)
                End If
            End If
            If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                ' Each confirm with a non-empty note inserts another Poznamka row, including when
                ' an existing record is edited.
                If ePoznamka.Text <> "" Then
                    'Poznámka
                    Dim pozn As New CalriTro.Poznamka
                    pozn.DatumPozn = eDatum.DateValue
                    pozn.OsCislo = korPripl.OsCislo
                    pozn.TextPozn = ePoznamka.Text
                    ' Id is set only by InsertRecord, so an edited correction links its own ID.
                    If mNovyZaznam Then pozn.IDKorekcia = Id Else pozn.IDKorekcia = korPripl.IDKorekciaPripl
                    pozn.Typ = korPripl.TypKorekciaPripl
                    pozn.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                    pozn.ZaevidovalPoznDatCas = Date.Now
                    Dim poznOp As New CalriTro.PoznamkaOp
                    poznOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    poznOp.InsertRecord(pozn, pozn.IDPozn)
                    pozn = Nothing
                End If
            End If


        Catch dsEx As CalriTro.CDSException
            ' The record's incoming ID is attached to the error text; for a new record this is the
            ' value that was not above zero.
            dsEx.InfoText = "IDKor: " & KorekciaPripl.IDKorekciaPripl
            CGlobalFrm.MessageException(dsEx)
            chyba = True
        Catch ex As Exception
            Dim err As New CalriTro.CDSException(ex.Message, ex, Me.Name & "-frmKorekciePriplDetailC_OnPotvrdClick")
            err.InfoText = "IDKor: " & KorekciaPripl.IDKorekciaPripl
            CGlobalFrm.MessageException(err)
            chyba = True
        End Try

        If chyba Then
            Cursor.Current = Cursors.Default
            ' The form stays open with the entered data, so the user can retry.
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
        pokracuj = True
    End Sub

    ''' <summary>
    ''' Looks up the employee by exact personal number and fills the caption, the number, the org
    ''' code and the card number. Single quotes are doubled for the filter, so O'Neil becomes
    ''' 'O''Neil'. An empty number leaves the control untouched.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        If OsCislo = "" Then Exit Sub

        Dim filter As String
        filter = "OsCislo ='" & OsCislo.Replace("'", "''") & "'"
        Dim zam As New CalriTro.Zamestnanec
        CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", _
                        filter, "", "", "", "", "", "", "", False, True, False, zam, "", False, True, "", "")

        ' If the lookup leaves zam as Nothing, all four fields are cleared, so an unknown number
        ' cannot be saved with a stale name.
        If zam Is Nothing Then
            eZam.Caption = ""
            eZam.tbText = ""
            eZam.KodString1 = ""
            eZam.KodString2 = ""
            Exit Sub
        End If

        eZam.Caption = Main.GlobalLib.CeleMenoZam(zam)
        eZam.tbText = zam.OsCislo
        eZam.KodString1 = zam.KodOrg
        eZam.KodString2 = zam.CisloKartyZam

    End Sub

    Private Sub ePocet_OnTextBoxLeave() Handles ePocet.OnTextBoxLeave
        ' Numeric text becomes its absolute whole value, kept only if it is between 1 and 23 and
        ' otherwise cleared; for example "-5" becomes "5", while "30" or "0" leave the box blank.
        ' Non-numeric text is left as typed.
        If IsNumeric(ePocet.tbText) Then
            Dim cislo As Integer = Math.Abs(CType(ePocet.tbText, Integer))
            If cislo < 0 Or cislo > 23 Then cislo = 0
            If cislo Then
                ePocet.tbText = cislo
            Else
                ePocet.tbText = ""
            End If
        End If
    End Sub
End Class
