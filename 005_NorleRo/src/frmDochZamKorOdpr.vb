' Applies a bulk correction to the time in the KodOdpr column of the rows in TableDennyPrehlad,
' for one OsCislo or for all of them, over a chosen date range. The public fields supply the data
' and the period bounds, and Init checks the database connection and primes the date editors. On
' confirmation, Kontrola validates the inputs and a transaction is opened. Each qualifying row
' then has its old correction deleted and a new one inserted through KorekciaOdprOp. The
' transaction is committed only if every row succeeded, and rolled back otherwise; mTransNumber
' carries the transaction handle between the begin, commit and rollback helpers.
Option Compare Text

Imports CalriTro

Public Class frmDochZamKorOdpr
    Inherits NorleRo.AfrmOkZrusit

#Region "Deklaracie premennych"
    ''' <summary>
    ''' Handle returned by dbConn.TransBegin. Commit and rollback act only while it is above -1, and
    ''' a successful rollback resets it to -1.
    ''' </summary>
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmDochZamKorOdpr"
    Private mExistujeSavePoint As Boolean

    Public TableDennyPrehlad As DataTable
    Public OsCislo As String
    Public KodOdpr As String
    Public AktRok As Integer
    Public AktMesiac As Integer
    Public DatumOd As Date
    Public ObdOd As Date

    ''' <summary>
    ''' Taken from the global connection when the form is constructed; Init refuses to continue if
    ''' it is Nothing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection
    Dim mPaintPrvyKrat As Boolean = True

#End Region

    Public Sub New()
        MyBase.New()

        'Tento hovor je vyzadovany Windows Form Designerom.
        InitializeComponent()

    End Sub

    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110") '"Neotvorená databáza !"
            Return False
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110") '"Neotvorená databáza !"
            Return False
        End If

        ' The wait cursor set here is not restored inside Init.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Comparing a Date with Nothing compares it against the default Date, so the start editor
        ' is preset only when a real DatumOd was supplied.
        If DatumOd > Nothing Then
            eOd.DateValue = DatumOd
        End If

        eOd.AktMesiac = AktMesiac
        eOd.AktRok = AktRok
        eDo.AktMesiac = AktMesiac
        eDo.AktRok = AktRok

        Return True
    End Function

    Private Sub frmDochZamKorOdpr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamKorOdpr.htm")
    End Sub

    ''' <summary>
    ''' Stops at the first failing check, shows its message and focuses the offending editor. The
    ''' order is: evidence mode, write mode, the time for the chosen mode (opV1 needs none), both
    ''' dates filled, date order via KontrolaOdDo, then the range must lie within ObdOd to ObdDo.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If Not opV1.Checked And _
            Not opV2.Checked And _
            Not opV3.Checked Then
            CMsgText.MessageWDS("334") '"Nie je zadefinovaný spôsob evidencie !"
            Return False
        End If

        If Not opP1.Checked And _
            Not opP2.Checked Then
            CMsgText.MessageWDS("335") '"Nie je zadefinovaný spôsob zápisu !"
            Return False
        End If

        If opV2.Checked Then
            If eTimeV2.TimeValue = Nothing Then
                CMsgText.MessageWDS("336") ' "Chýba zadaný čas !"
                eTimeV2.Focus()
                Return False
            End If
        ElseIf opV3.Checked Then
            If eTimeV3.TimeValue = Nothing Then
                CMsgText.MessageWDS("336") ' "Chýba zadaný čas !"
                eTimeV3.Focus()
                Return False
            End If
        End If

        If Not IsDate(eOd.DateValue) Or eOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblOd.Text) 'Nie je zadaná hodnota v poli
            eOd.Focus()
            Return False
        End If

        If Not IsDate(eDo.DateValue) Or eDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblDo.Text) 'Nie je zadaná hodnota v poli
            eDo.Focus()
            Return False
        End If

        If Not CGlobalFrm.KontrolaOdDo(eOd, eDo, lblOd.Text, lblDo.Text) Then
            eDo.Focus()
            Return False
        End If

        If eOd.DateValue < ObdOd Then
            CMsgText.MessageWDS("337") 'Zaevidovať korekciu je možné len pre dni v rámci obdobia
            eOd.Focus()
            Return False
        End If

        If eDo.DateValue > ObdDo Then
            CMsgText.MessageWDS("337") 'Zaevidovať korekciu je možné len pre dni v rámci obdobia
            eDo.Focus()
            Return False
        End If

        Return True
    End Function

    Public ObdDo As Date

    ''' <summary>
    ''' pokracuj reports back to the base form whether confirmation succeeded; it becomes True only
    ''' after a successful commit.
    ''' </summary>
    Private Sub frmDochZamKorOdpr_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        pokracuj = False

        'Kontrola vyplnenie vstupov
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        If Not FrmTransBegin() Then
            CMsgText.MessageWDS("204")
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim rowDen As DataRow
        Dim datDen As Date
        Dim cisOsCislo As String
        Dim datOdprKor As Date
        Dim vykonaj As Boolean

        Dim korekcia As KorekciaOdpr
        Dim KorOdpr As New KorekciaOdprOp
        Dim exitFor As Boolean = False
        Dim pocetPrebrano% = 0
        Dim res%, rp1%

        KorOdpr.Init(Main.GlobalLib.DBConnection, False, "", "")
        ' Each row starts as eligible, and every filter below can only clear vykonaj, so a row is
        ' written only if it passes all of them.
        For Each rowDen In TableDennyPrehlad.Rows
            vykonaj = True
            datDen = rowDen("Datum")
            cisOsCislo = rowDen("OsCislo")
            ' An empty OsCislo means rows of every person are processed.
            If OsCislo <> "" Then
                If OsCislo <> cisOsCislo Then
                    vykonaj = False
                End If
            End If

            If datDen < eOd.DateValue Then
                vykonaj = False
            End If
            If datDen > eDo.DateValue Then
                vykonaj = False
            End If

            ' With opP2, days whose KodOdpr value HMTime.JeCasKorekcia reports as already
            ' corrected are left untouched.
            If opP2.Checked Then
                If HMTime.JeCasKorekcia(CType(rowDen.Item(KodOdpr) & "", String)) Then
                    'ak už existuje korekcia - nevykonávam
                    vykonaj = False
                End If
            End If

            ' Modes opV1 and opV2 need a non-empty, negative PM value; days with PM empty, zero or
            ' positive are skipped.
            If opV1.Checked Or opV2.Checked Then
                If rowDen.Item("PM") & "" <> "" Then
                    If HMTime.StringToSek(CType(rowDen.Item("PM") & "", String)) >= 0 Then
                        vykonaj = False
                    End If
                Else
                    vykonaj = False
                End If
            End If

            If opV2.Checked Then
                ' In opV2, the absolute value of PM must not exceed the limit in eTimeV2; for
                ' example, PM -0:45 with a limit of 0:30 skips the day.
                If HMTime.StringToSek(CType(rowDen.Item("PM") & "", String)) * -1 > HMTime.StringToSek(eTimeV2.TimeValue) Then
                    vykonaj = False
                End If
            End If

            ' Days whose Fond converts to zero or fewer seconds are skipped.
            If HMTime.StringToSek(CType(rowDen.Item("Fond") & "", String)) <= 0 Then
                vykonaj = False
            End If

            ' When a minimum is entered, days whose KodOdpr value is below it are skipped.
            If eMinOdpr.TimeValue > Nothing Then
                If HMTime.StringToSek(CType(rowDen.Item(KodOdpr) & "", String)) < HMTime.TimeToSek(eMinOdpr.TimeValue, False) Then
                    vykonaj = False
                End If
            End If

            If opV1.Checked Or opV2.Checked Then
                ' For opV1 and opV2, the new value is the current KodOdpr time plus the absolute
                ' PM value; for example, KodOdpr 7:30 and PM -0:30 give 8:00.
                datOdprKor = CType(HMTime.SekToString(HMTime.StringToSek(CType(rowDen.Item("PM") & "", String)) * -1 + HMTime.StringToSek(CType(rowDen.Item(KodOdpr) & "", String))), Date)
            Else
                ' opV3 instead adds the fixed eTimeV3 time to the current KodOdpr value.
                res = HMTime.StringToSek(CType(rowDen.Item(KodOdpr) & "", String))
                rp1 = HMTime.TimeToSek(eTimeV3.TimeValue, False)
                res = res + rp1
                ' Caps the sum at 86399 seconds (23:59:59) so it stays within one day; for
                ' example, 23:00 plus 2:00 gives 90000 seconds, which becomes 23:59:59.
                If res >= 86400 Then
                    res = 86399
                End If
                datOdprKor = CType(HMTime.SekToDate(res), Date)
            End If

            If vykonaj Then
                korekcia = New KorekciaOdpr
                korekcia.OsCislo = cisOsCislo
                korekcia.DatKorekcia = datDen
                korekcia.OdprKorekcia = datOdprKor
                korekcia.ZmenaKorekcia = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

                Try
                    ' The delete by person and day runs before the insert within the same
                    ' transaction, so re-running the form over a day replaces its correction
                    ' instead of adding another.
                    KorOdpr.DeleteRecordPodlaOsCisla(cisOsCislo, datDen)
                    KorOdpr.InsertRecord(korekcia, korekcia.IDKorekcia)
                    pocetPrebrano = pocetPrebrano + 1
                Catch ex As CDSException
                    ex.InfoText = "OC: " & cisOsCislo
                    CGlobalFrm.MessageException(ex)
                    exitFor = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmDochZamKorOdpr_OnPotvrdClick") With {.InfoText = "OC: " & cisOsCislo}) 'Chyba pri editovaní údajov
                    exitFor = True
                End Try
                korekcia = Nothing
            End If

            If exitFor Then
                Exit For
            End If
        Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Commit is attempted only if no row failed. If the commit itself fails, the transaction
        ' is rolled back and pokracuj stays False.
        If exitFor = False Then
            'Ak operacia prebehla OK potvrdime transakciu
            If Not FrmTransCommit() Then
                FrmTransRollBack()
                pokracuj = False
                Exit Sub
            End If
            ' Message 338 reports how many days were written.
            CMsgText.MessageWDS("338", CType(pocetPrebrano, String))
            pokracuj = True
        Else
            'Ak operacia prebehla NOK urobime rollback
            FrmTransRollBack()
            CMsgText.MessageWDS("209", "zápise")
            pokracuj = False
            Exit Sub
        End If
        KorOdpr = Nothing

    End Sub

    ''' <summary>
    ''' Stores the handle in mTransNumber. Errors are shown and turned into False, so the caller
    ''' aborts before any row is touched.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin")) 'Chyba pri editovaní údajov
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' With no open transaction (-1), nothing is committed and the function falls through to
        ' its default False.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit")) 'Chyba pri editovaní údajov
                Return False
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' Reset to -1 so that a later commit or rollback does nothing.
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack")) 'Chyba pri editovaní údajov
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Copies the start date into the end date, limiting the correction to a single day.
    ''' </summary>
    Private Sub cmdRovnyDatum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRovnyDatum.Click
        eDo.DateValue = eOd.DateValue
    End Sub
End Class
