' Loads one OSJedalnyListok record into the form's controls, or prepares a new one, and saves it
' back through an OSJedalnyListokOp instance. The caller sets IDJL and must call Init before
' showing the form, since Init creates mCisM and fills the order-day combo that the later handlers
' rely on. On confirm, Kontrola validates the controls and a fresh record is built from them. It
' is then inserted or updated depending on mNovyZaznam, and the resulting ID is written back to
' IDJL. Picking a meal type in eDruh pre-fills order time, order day and maximum count from that
' type.
Option Compare Text

Imports CalriTro


Public Class frmOSJedalnyListokDetail
    Inherits NorleRo.AfrmOkZrusit

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmOSJedalnyListokDetail"
    Private mExistujeSavePoint As Boolean ' Existuje savepoint?
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Serves as both input and output: "-1" (the string form of CInt(-1)) means a new record, and
    ''' after a successful confirm it holds the saved record's ID.
    ''' </summary>
    Public IDJL As String = CInt(-1)

    Private mCisM As CalriTro.OSJedalnyListokOp
    Private mTableM As System.Data.DataTable
    Private mJL As CalriTro.OSJedalnyListok
    ''' <summary>
    ''' Set by Init and read on confirm to choose between InsertRecord and UpdateRecord.
    ''' </summary>
    Private mNovyZaznam As Boolean

    Private mPaintPrvyKrat As Boolean = True


    Public Function Init() As Boolean
        'nacitanie JL dana

        'nastavi sa jazyk formulara
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "") 'nemoze sa vytvorit pripojenie
            Return False
        End If
        ' A connection that exists but is closed is rejected with the same message as a missing
        ' one.
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Lets pending window messages finish before the wait cursor is shown for the load.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Dim dt As System.Collections.ArrayList

        dt = New System.Collections.ArrayList
        ' The codes P and A are what ObjedDenJL stores, and they are matched through SelectedValue
        ' when a record or a meal type is loaded.
        dt.Add(New CKodText("P", "Minimálne deň vopred"))
        dt.Add(New CKodText("A", "V aktuálny deň"))
        cboObjDen.DataSource = dt
        cboObjDen.DisplayMember = "Text"
        cboObjDen.ValueMember = "Kod"

        mCisM = New OSJedalnyListokOp
        ' IDJL is concatenated unquoted, so it must hold an integer; for "-1" the filter is built
        ' but LoadData is never called.
        Dim Podm As String = "IDJL = " & IDJL
        mCisM.Init(dbConn, False, Podm, "", False)

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' For example, "15" loads record 15, while "-1" takes the new-record branch.
                If CInt(IDJL) > -1 Then
                    mNovyZaznam = False
                    mCisM.LoadData()
                    mTableM = mCisM.cisDataTable
                    If mTableM.Rows.Count > 0 Then
                        ' naplnim controly datami z prveho riadku datatable
                        With mTableM.Rows(0)

                            ' Only the first matching row is used, because the filter selects a
                            ' single ID.
                            mJL = CType(mCisM.CreateCisObj(mTableM.Rows(0)), OSJedalnyListok)
                            With mJL
                                eDatum.DateValue = .DatumJL
                                eDruh.tbText = .KodDruhStrava
                                ' Resolves the loaded type code against osDruhStrava, so the
                                ' control can show the NazovDruhStrava that matches it.
                                CGlobalFrm.NacitanieZCiselnika(eDruh, "CalriTro.OSDruhStravaOp", "osDruhStrava", "KodDruhStrava=" & SqlRetazec(eDruh.tbText), Nothing, "KodDruhStrava", _
            "NazovDruhStrava", "", "", "", False, "")
                                eCislo.Text = .CisloJedlaJL
                                ePopis.Text = .PopisJL
                                eVaha.tbText = .Vaha
                                eAlergeny.tbText = .Alergeny
                                eObjCas.TimeValue = .ObjedCasJL
                                cboObjDen.SelectedValue = .ObjedDenJL
                                ' A stored count of zero or less shows as blank. On save, a blank
                                ' field becomes -1, so "no limit" survives a load and save round
                                ' trip.
                                If .MaxPocet > 0 Then
                                    eMaxPocet.tbText = .MaxPocet
                                Else
                                    eMaxPocet.tbText = ""
                                End If

                            End With

                        End With

                    Else
                        ' The requested ID matched no row, so the form cannot be opened.
                        Cursor.Current = Cursors.Default
                        CMsgText.MessageWDS("148", "", "", "")
                        Return False
                    End If
                Else
                    mNovyZaznam = True
                    mJL = New OSJedalnyListok
                End If

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch exc As Exception
                CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If
        Return True

    End Function

    Private Sub frmOSJedalnyListokDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            ' vyhodim priznak
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CType(Main.Global.AppHelpPath, String), HelpNavigator.Topic, "/pg/frmOSJedalnyListokDetail.htm")
    End Sub

    Private Function Kontrola() As Boolean
        ' Checks run in field order, and the first empty field gets the message and the focus. A
        ' date or time equal to DateTime.MinValue counts as not entered.
        If Not IsDate(eDatum.DateValue) Or eDatum.DateValue = System.DateTime.MinValue Then
            CMsgText.MessageWDS("100", lblDatum.Text, "", "")
            eDatum.Focus()
            Return False
        ElseIf eDruh.tbText = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            eDruh.TextBoxFocus()
            Return False
        ElseIf ePopis.Text = "" Then
            CMsgText.MessageWDS("100", lblPopis.Text, "", "")
            ePopis.Focus()
            Return False
        ElseIf Not IsDate(eObjCas.TimeValue) Or eObjCas.TimeValue = System.DateTime.MinValue Then
            CMsgText.MessageWDS("100", lblObj.Text, "", "")
            eObjCas.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub frmOSJedalnyListokDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Stays False unless the save below succeeds; only True lets the confirm proceed.
        pokracuj = False
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' A new object is filled from the controls instead of editing mJL, so the existing ID must
        ' be copied over explicitly for an update.
        Dim zaznam As OSJedalnyListok = New OSJedalnyListok
        With zaznam
            .DatumJL = eDatum.DateValue
            .KodDruhStrava = eDruh.tbText
            .CisloJedlaJL = eCislo.Text
            .PopisJL = ePopis.Text
            .Vaha = eVaha.tbText
            .Alergeny = eAlergeny.tbText
            .ObjedCasJL = eObjCas.TimeValue
            .ObjedDenJL = cboObjDen.SelectedValue

            If eMaxPocet.tbText <> "" Then
                .MaxPocet = CInt(eMaxPocet.tbText)
            Else
                .MaxPocet = -1
            End If

        End With

        Dim chyba As Boolean = False
        Dim lID As Integer

        Try
            If mNovyZaznam Then
                ' The new record's ID comes back through lID and is published in IDJL.
                mCisM.InsertRecord(zaznam, lID)
                IDJL = lID
            Else
                zaznam.IDJL = mJL.IDJL
                mCisM.UpdateRecord(zaznam)
                IDJL = zaznam.IDJL
            End If

        Catch ex As CDSException
            ' Attaches the record ID to the error report; for an insert it is whatever a new
            ' OSJedalnyListok holds.
            ex.InfoText = "IDJL: " & zaznam.IDJL
            CGlobalFrm.MessageException(ex)
            chyba = True
        Catch exc As Exception
            CGlobalFrm.MessageException(New CDSException(exc.Message, exc, Me.Name & "-frmOSJedalnyListokDetail_OnPotvrdClick") With {.InfoText = "IDJL: " & zaznam.IDJL})
            chyba = True
        End Try

        If chyba Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        Else
            Cursor.Current = Cursors.Default
            pokracuj = True
        End If
    End Sub

    Private Sub eDruh_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eDruh.OnDataValidating
        ' Skips the lookup while the cancel button has focus, so leaving the field to cancel does
        ' not open a picker or show errors.
        If Not cmdZrus.Focused Then
            Dim strWhere As String = "KodDruhStrava = " & SqlRetazec(text)
            Dim strDruhStrava As OSDruhStrava = New OSDruhStrava
            ' Validates or lets the user pick the type code. The chosen OSDruhStrava is returned
            ' in strDruhStrava, and eDruh's text and caption are updated.
            CGlobalFrm.VyberZCiselnika(Me, Not validate, eDruh, _
            "CalriTro.OSDruhStravaOp", "WDSForm.frmOSDruhStrava", _
            "osDruhStrava", strWhere, "KodDruhStrava", "NazovDruhStrava", _
            "", "", "KodDruhStrava", text, "", False, False, False, strDruhStrava, _
            "", True, False, "", "")
            popis = eDruh.Caption
            text = eDruh.tbText
            ' A found type supplies the default order time, order day and maximum count. Otherwise
            ' these fields are cleared, and Kontrola then refuses to save until an order time is
            ' entered.
            If Not (strDruhStrava Is Nothing) Then
                eObjCas.TimeValue = strDruhStrava.PreddefObjedCas
                cboObjDen.SelectedValue = strDruhStrava.PreddefObjedDen
                If strDruhStrava.MaxPocet > 0 Then
                    eMaxPocet.tbText = strDruhStrava.MaxPocet
                Else
                    eMaxPocet.tbText = ""
                End If

            Else
                eObjCas.TimeValue = System.DateTime.MinValue
                cboObjDen.SelectedIndex = -1
                eMaxPocet.tbText = ""
            End If
        End If
    End Sub

    ' textova hodnota ako SQL retazcovy literal
    Private Shared Function SqlRetazec(ByVal hodnota As String) As String
        ' Doubles embedded apostrophes and wraps the value in apostrophes, for example O'K becomes
        ' 'O''K'; Nothing becomes ''.
        Return "'" & If(hodnota, "").Replace("'", "''") & "'"
    End Function


End Class
