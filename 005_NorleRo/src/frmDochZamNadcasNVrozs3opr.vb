' Lets the user edit one employee's overtime balance value, Pol6Uzav, for a closed month and
' optionally attach a note to that month. The caller sets OsCislo, RokUzav, MesiacUzav and
' PovZostatok, then calls Init before the form is used. Init checks the shared connection,
' prepares the UzavOp helper and splits PovZostatok into a time and a sign for the editors. On
' confirmation the input is validated and the signed time is written back under the same key. The
' handler sets pokracuj to True only if every database step succeeded.
Option Compare Text

Imports ControlLib
Imports CalriTro

Public Class frmDochZamNadcasNVrozs3opr
    Inherits AfrmOkZrusit

    Dim mTransNumber As Integer
    Dim mSavePoint As String = "frmDochZamNadcasNVrozs3opr"
    Dim mExistujeSavePoint As Boolean

    ' databazove spojenie
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ' class modul pre pracu s databazou
    Dim mCisM As UzavOp
    Dim mTableM As DataTable

    Dim mNovyZaznam As Boolean

    ' ak 'true' - vykona sa najprv udalost Paint a az potom je mozne nastavit zameranie v textboxe takto sa zamedzi problem s chybnym zobrazovanim zadavanych znakov v textboxe
    Dim mPaintPrvyKrat As Boolean = True

    ' parameter pre vypocet zostatku nadcasu
    Public OsCislo As String
    ''' <summary>
    ''' RokUzav and MesiacUzav, together with OsCislo, identify the closed-month record to update
    ''' and also set the note's date.
    ''' </summary>
    Public RokUzav As Integer
    Public MesiacUzav As Integer
    Public PovZostatok As String

    ''' <summary>
    ''' Returns False after message "110" when the connection is missing or closed, so the caller
    ''' can tell the form is unusable.
    ''' </summary>
    Public Function Init() As Boolean
        Call Main.[Global].JazykovaVerzia(Me)

        ' databazove spojenie existuje?
        If dbConn Is Nothing Then
            ' databazove spojenie neexistuje
            Call CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            ' databazove spojenie nie je otvorene
            Call CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        mCisM = New UzavOp(False)
        mCisM.Init(dbConn, False, "", "", False)

        ' cas
        Dim kladna As Boolean
        ' kladna is passed so the call can return the balance's sign, which is then applied to the
        ' PMCas sign control.
        eCas.TimeValue = HMTime.VratZapCasUzav(PovZostatok, kladna)
        PMCas.KladnaHodnota = kladna

        Return True

    End Function

    Private Sub frmDochZamNadcasNVrozs3opr_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        If mPaintPrvyKrat Then
            eCas.Focus()
            ' Clearing the flag limits the forced focus to the first paint, so later repaints do
            ' not pull focus back to eCas.
            mPaintPrvyKrat = False
        End If

    End Sub

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' zapnutie / vypnutie Helpu pre konkretny formular
        If (e.KeyCode = System.Windows.Forms.Keys.F1) Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        ' zobrazenie helpu pre formular
        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.[Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmDochZamNadcasNVrozs3opr.htm")
    End Sub

    Private Function Kontrola() As Boolean
        ' skontroluje udaje pred zapisom do databazy 

        ' kontrola udaju Cas
        If Not IsDate(eCas.TimeValue) Or eCas.TimeValue = vbNullString Then
            ' Cas nie je platny format
            Call CMsgText.MessageWDS("100", lblCas.Text, "", "")
            eCas.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub frmDochZamNadcasNVrozs3opr_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        ' pokracuj starts False so every early exit reports failure.
        pokracuj = False
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim vRecord As Uzav
        vRecord = New Uzav

        vRecord.OsCislo = OsCislo
        vRecord.RokUzav = RokUzav
        vRecord.MesiacUzav = MesiacUzav

        ' Cas
        vRecord.Pol6Uzav = HMTime.VratKladZapCasUzav(eCas.TimeValueText, PMCas.KladnaHodnota)

        Dim error1 As Boolean
        Try
            ' Only Pol6Uzav changes on the record matched by OsCislo, RokUzav and MesiacUzav.
            mCisM.UpdateRecordPol6Uzav(vRecord)

            '*** 11.10.2021 doplnenie poznamky
            If Main.GlobalLib.Nastavenia.DB_RozsUzav AndAlso ePoznamka.Text <> "" Then
                Dim vZaznamPoznamka As Poznamka
                vZaznamPoznamka = New Poznamka

                ' The note is dated on the last day of the closed month at midnight. For example,
                ' month 2 of a leap year gives DaysInMonth 29, so the date is day 29.
                vZaznamPoznamka.DatumPozn = DateSerial(RokUzav, MesiacUzav, DateTime.DaysInMonth(RokUzav, MesiacUzav))
                vZaznamPoznamka.CasPozn = TimeSerial(0, 0, 0)
                vZaznamPoznamka.OsCislo = vRecord.OsCislo
                vZaznamPoznamka.TextPozn = ePoznamka.Text
                vZaznamPoznamka.IDVstup = 0
                ' The recorder text is the logged-in employee's name followed by their number in
                ' parentheses.
                vZaznamPoznamka.ZaevidovalPozn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                vZaznamPoznamka.ZaevidovalPoznDatCas = DateTime.Now

                Dim vCisM As PoznamkaOp
                vCisM = New PoznamkaOp
                vCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                vCisM.InsertRecord(vZaznamPoznamka, vZaznamPoznamka.IDPozn)
                vZaznamPoznamka = Nothing

            End If

        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            error1 = True
        Catch ex As Exception
            ' Other exceptions are wrapped in a CDSException tagged with the form and handler
            ' name, so both failure kinds use one display path.
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmDochZamNadcasNVrozs3opr_OnPotvrdClick"))
            error1 = True
        Finally

        End Try

        ' On error the cursor is reset and pokracuj stays False.
        If error1 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        pokracuj = True

    End Sub

End Class
