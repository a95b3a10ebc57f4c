' Provides a detail dialog for recording an interruption correction, meaning the duration of one
' interruption code for one employee on one date. Set KorekciaPrer, and PovodnyCas if wanted,
' before calling Init. Init checks the shared connection, fills the employee, date, code and
' duration fields, and decides whether the record is new. On confirm, the dialog validates, checks
' the attendance closure for the date, replaces any stored correction for that employee, date and
' code, and can add a linked note. When an original time is given, a signed relative adjustment
' recomputes the duration.
Option Compare Text

Imports ControlLib
Imports CalriTro

Public Class frmKorekciePrerDetail
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Must be assigned before Init; Init reads its employee, date, code, ID and duration, and
    ''' confirm reuses its ID and error info.
    ''' </summary>
    Public KorekciaPrer As KorekciaPrer
    ''' <summary>
    ''' When non-empty, it enables the relative fields and serves as the base that VypocetKorekcie
    ''' adds to or subtracts from.
    ''' </summary>
    Public PovodnyCas As String
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmKorekciePrerDetail"
    Private mExistujeSavePoint As Boolean

    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Created in Init and used on confirm, so confirm depends on a successful Init.
    ''' </summary>
    Private mCisM As KorekciaPrerOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Set in Init from the ID; only new records get the non-zero duration check in Kontrola.
    ''' </summary>
    Private mNovyZaznam As Boolean
    ''' <summary>
    ''' Lets the first Paint move focus to the duration field once, after the form is visible.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

    Public Function Init() As Boolean
        '*  Inicializacia jazyka
        Call Main.Global.JazykovaVerzia(Me)

        '  Existuje spojenie
        If IsNothing(dbConn) Then
            CMsgText.MessageWDS("110")
            Return False
        End If
        ' A connection object can exist while closed, so its state is tested as well as its
        ' presence.
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If


        System.Windows.Forms.Application.DoEvents()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '*  Objekty databazove a ostatne sa prenastavia na novu spojovaciu konstantu pri vytvoreni noveho spojenia,
        '*  nepreverujem ci sa zmenilo spojenie (Never).
        mCisM = New KorekciaPrerOp
        mCisM.Init(dbConn, False)


        ' With no original time there is no base for the relative calculation, so both relative
        ' controls are locked.
        If PovodnyCas <> "" Then
            ePovCas.Text = HMTime.FormatHHMM(PovodnyCas)
            eKorRelat.EnableEdit = True
            PMNadcas.EnableEdit = True
        Else
            eKorRelat.EnableEdit = False
            PMNadcas.EnableEdit = False
        End If

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                eZam.tbText = KorekciaPrer.OsCislo
                ' This lookup can clear the employee field if the personal number is not found.
                DoplnPriezMenoKarta(eZam.tbText)
                eDatum.DateValue = KorekciaPrer.DatKorekciaPrer

                ePrerus.tbText = KorekciaPrer.KodPrerus
                ' Single quotes are doubled so the code can sit inside the quoted filter string.
                Call CGlobalFrm.NacitanieZCiselnika(ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(KorekciaPrer.KodPrerus, "'", "''") & "'", Nothing, NameOf(Prerusenie.KodPrerus), NameOf(Prerusenie.NazovPrerus), "", "", "", False, "")

                ' Only stored records (ID above zero) load their duration; a new record leaves the
                ' duration field as the form set it.
                If KorekciaPrer.IDKorekciaPrer > 0 Then
                    mNovyZaznam = False
                    eCas.TimeValue = KorekciaPrer.TrvaniePrer
                Else
                    mNovyZaznam = True
                End If

            Catch CExc As CDSException
                CGlobalFrm.MessageException(CExc)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End If

        ' Extends the form down to the note field when extended closure handling is on; the same
        ' flag controls saving the note on confirm.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
            Me.Height = ePoznamka.Top + ePoznamka.Height + 48
        End If

        Return True
    End Function

    Private Sub frmKorekciePrerDetail_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If mPaintPrvyKrat Then
            eCas.Focus()
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub frmWstupDetail_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmkorekcieprerdetail.htm")
    End Sub

    Private Function Kontrola() As Boolean
        If mNovyZaznam Then
            ' Only new records must have a non-zero duration; an existing one may be set to zero,
            ' which removes it on save.
            If Not IsDate(eCas.TimeValue) Or eCas.TimeValue = #12:00:00 AM# Then
                CMsgText.MessageWDS("100", lblCas.Text)
                eCas.Focus()
                Return False
            End If

        End If
        Return True
    End Function

    Private Sub frmKorekciePrerDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        pokracuj = False

        If Not Kontrola() Then Exit Sub


        'Kontrola Uzavierky
        Dim msgTxt As String = ""
        ' Rejects the change when the date falls in a closed attendance period; msgTxt carries the
        ' message to show.
        If Not Main.GlobalLib.KontrolaOpravyDochadzky(eDatum.DateValue, Nothing, msgTxt) Then
            CMsgText.MessageWDS(msgTxt)
            pokracuj = False
            Exit Sub
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim novaKorekcia As KorekciaPrer = New KorekciaPrer

        novaKorekcia.IDKorekciaPrer = Me.KorekciaPrer.IDKorekciaPrer
        novaKorekcia.OsCislo = eZam.tbText
        novaKorekcia.DatKorekciaPrer = eDatum.DateValue

        novaKorekcia.TrvaniePrer = eCas.TimeValue

        novaKorekcia.KodPrerus = ePrerus.tbText

        ' Records the logged-in employee as the author of the change.
        novaKorekcia.ZmenaKorekciaPrer = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        Dim chyba As Boolean = False
        Dim nNewID As Integer
        Try
            ' Delete-then-insert replaces the correction keyed by employee, date and code, not by
            ' ID; with a zero duration the delete alone clears it.
            mCisM.DeleteRecordPodlaOsCisla(novaKorekcia.OsCislo, novaKorekcia.DatKorekciaPrer, novaKorekcia.KodPrerus)

            If eCas.TimeValue <> #12:00:00 AM# Then
                mCisM.InsertRecord(novaKorekcia, nNewID)
            End If

            If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                If ePoznamka.Text <> "" Then
                    Dim poz As New Poznamka
                    poz.DatumPozn = eDatum.DateValue
                    poz.CasPozn = eCas.TimeValue
                    poz.OsCislo = novaKorekcia.OsCislo
                    poz.TextPozn = ePoznamka.Text
                    ' nNewID is still zero when no insert ran, so the note is then not tied to a
                    ' correction.
                    poz.IDKorekcia = nNewID
                    poz.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                    poz.ZaevidovalPoznDatCas = System.DateTime.Now

                    Dim PozO As New PoznamkaOp
                    PozO.Init(Main.GlobalLib.DBConnection, False)
                    PozO.InsertRecord(poz, poz.IDPozn)
                    poz = Nothing
                End If
            End If

        Catch CExc As CDSException
            ' Adds the correction ID to the error report so the failing record can be identified.
            CExc.InfoText = "IDKor: " & KorekciaPrer.IDKorekciaPrer
            CGlobalFrm.MessageException(CExc)
            chyba = True
        Catch exc As Exception
            CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-frmKorekciePrerDetail_OnPotvrdClick") With {.InfoText = "IDKor: " & KorekciaPrer.IDKorekciaPrer})
            chyba = True
        End Try

        ' On failure the dialog stays open because pokracuj is false.
        If chyba Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        pokracuj = True
    End Sub

    ''' <summary>
    ''' Fills the employee field's caption, org code and card number from the employee lookup; an
    ''' empty number leaves the field unchanged.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        Dim PodmienkaStr As String
        If OsCislo <> "" Then
            PodmienkaStr = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
            Dim ObjektZam As New Zamestnanec

            Call CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", PodmienkaStr, "", "", "", "", "", "", "", False, True, False, ObjektZam, "", False, True, "", "")
            If Not ObjektZam Is Nothing Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(ObjektZam)
                eZam.tbText = ObjektZam.OsCislo
                eZam.KodString1 = ObjektZam.KodOrg
                eZam.KodString2 = ObjektZam.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If

        End If
    End Sub


    Private Sub eKorRelat_OnTextBoxChanged() Handles eKorRelat.OnTextBoxChanged
        VypocetKorekcie()
    End Sub

    Private Sub VypocetKorekcie()
        ' Runs only when both the adjustment and the original time are positive. Example: original
        ' 08:00 is 28800 s and an adjustment of 00:30 is 1800 s; with minus selected, 28800 − 1800
        ' = 27000 s, which gives 07:30.
        If HMTime.TimeToSek(eKorRelat.TimeValue, False) > 0 AndAlso HMTime.StringToSek(PovodnyCas) > 0 Then
            Dim sek1 As Integer = HMTime.StringToSek(PovodnyCas)
            Dim sek2 As Integer = HMTime.TimeToSek(eKorRelat.TimeValue, False)

            If Not PMNadcas.KladnaHodnota Then
                sek2 = sek2 * -1
            End If

            Dim sekSum As Integer = sek1 + sek2

            ' A result below zero or above one day (86400 s) falls back to the original time
            ' rather than wrapping.
            If sekSum < 0 Then sekSum = sek1
            If sekSum > 86400 Then sekSum = sek1

            eCas.TimeValue = HMTime.SekToDate(sekSum)
        End If
    End Sub

    ''' <summary>
    ''' Flipping the sign recomputes at once, so the duration always matches the current sign.
    ''' </summary>
    Private Sub PMNadcas_OnPMClick() Handles PMNadcas.OnPMClick
        VypocetKorekcie()
    End Sub
End Class
