' Editing form for a single VstupSZ record, read and written through VstupSZOp with a filter on
' IDVstup. Callers set the public IDVstup, OsCislo and Datum fields and then call Init. Init
' either loads the existing row into the controls or prepares an empty VstupSZ seeded from OsCislo
' and Datum. On confirm, Kontrola validates the controls, and a fresh VstupSZ built from them is
' inserted, updated, or deleted and reinserted, depending on mNovyZaznam and a setting. IDVstup
' then holds the id of the saved record. Option Compare Text makes every string comparison in the
' file case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmVstupDetailSZ
    Inherits AfrmOkZrusit


#Region "Variable's"

    Private mSavePoint As String = "frmVstupDetailSZ"
    Private mTransNumber As Integer   ' transaction number
    Private mExistujeSavePoint As Boolean
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' A value of -1 selects the new-record path. Init both converts this value with CInt and
    ''' pastes it unquoted into the filter "IDVstup = ...", so it must hold integer text.
    ''' </summary>
    Public IDVstup As String = -1   ' zaznam z tab. TVstup - vstupy
    ''' <summary>
    ''' Read only on the new-record path, to prefill eZam and its caption.
    ''' </summary>
    Public OsCislo As String        ' cislo zamestnanca pred nastavenim sa nahodi zo vstupu
    ''' <summary>
    ''' Used only on the new-record path, and only when it differs from the default Date value
    ''' (#12:00:00 AM#), which the form treats as unset.
    ''' </summary>
    Public Datum As Date
    Private mCisM As VstupSZOp
    Private mTableM As DataTable
    Private mVstup As VstupSZ
    ''' <summary>
    ''' Set by Init. The confirm handler reads it to choose between InsertRecord and the update or
    ''' replace paths.
    ''' </summary>
    Private mNovyZaznam As Boolean
    ''' <summary>
    ''' Makes the focus choice in the Paint handler run once, on the first paint only.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
#End Region



#Region "Funkcie Init"
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        ' A missing connection and a closed connection both abort before VstupSZOp is created.
        If dbConn Is Nothing Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor
        mCisM = New VstupSZOp
        ' The filter is built for both paths. On the new-record path LoadData is never called, so
        ' the filter "IDVstup = -1" is never used there.
        mCisM.Init(dbConn, False, "IDVstup = " & IDVstup, "", False)
        If dbConn.GetStateConn() = ConnectionState.Open Then

            Try
                If CInt(IDVstup) > -1 Then

                    Me.Text = "Oprava prerušenia / zákazky"
                    Me.eID.tbText = IDVstup


                    mNovyZaznam = False
                    mCisM.LoadData()
                    mTableM = mCisM.cisDataTable
                    ' No matching row means the record no longer exists. The cursor is reset and
                    ' Init returns False so the form is not shown.
                    If mTableM.Rows.Count > 0 Then
                        Dim row As DataRow = mTableM.Rows(0)

                        mVstup = mCisM.CreateCisObj(row)
                        eZam.tbText = mVstup.OsCislo
                        Call DoplnPriezMenoKarta(eZam.tbText)
                        ' The employee is locked when editing. Because EnableEdit is False,
                        ' eZam_OnDataValidating also takes its mandatory branch.
                        eZam.EnableEdit = False
                        eZam.KeepEnabledSelectBox = False


                        eDatum.DateValue = mVstup.VstupDat
                        eCas.TimeValue = mVstup.VstupCas

                        ' A record with an empty KodZak01 is shown as the opPrer kind. Checking a
                        ' radio button drives opZakazka_CheckedChanged, which enables the matching
                        ' code field.
                        If mVstup.KodZak01 <> "" Then
                            opZakazka.Checked = True
                            eZak.tbText = mVstup.KodZak01
                            ' Fills the code's description from its lookup table. TextLiteral
                            ' doubles quotes so the code can be embedded in the filter string.
                            CGlobalFrm.NacitanieZCiselnika(eZak, "CalriTro.ZakazkaOp", "dsZakazka", "KodZakazka='" & TextLiteral(eZak.tbText) & "'", Nothing, "KodZakazka", "NazovZakazka", "", "", "", False, "")

                        Else
                            opPrer.Checked = True
                            ePrerus.tbText = mVstup.Prerusenie
                            CGlobalFrm.NacitanieZCiselnika(ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & TextLiteral(ePrerus.tbText) & "'", Nothing, "KodPrerus", "NazovPrerus", "", "", "", False, "")

                        End If

                        lblSnimac.Text = mVstup.Snimac

                        row = Nothing

                    Else

                        Cursor.Current = Cursors.Default
                        Call CMsgText.MessageWDS("148", "", "", "")
                        Return False
                    End If

                Else
                    Me.Text = "Vloženie prerušenia"
                    mNovyZaznam = True
                    mVstup = New VstupSZ()
                    If OsCislo <> "" Then
                        eZam.tbText = OsCislo
                        Call DoplnPriezMenoKarta(OsCislo)
                    End If

                    If Datum <> #12:00:00 AM# Then
                        eDatum.DateValue = Datum
                    End If

                    lblSnimac.Text = ""
                End If

            Catch ex As CDSException
                Call CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-" + "Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try

        Else
            Call CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        Return True
    End Function
#End Region


    ''' <summary>
    ''' Focus is moved only when an employee is already filled in. It goes to eCas if a date is set,
    ''' otherwise to eDatum.
    ''' </summary>
    Private Sub frmVstupDetailSZ_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If mPaintPrvyKrat Then
            If eZam.tbText <> "" Then
                If eDatum.DateValue <> #12:00:00 AM# Then
                    eCas.Focus()
                Else
                    eDatum.Focus()
                End If
            End If
            mPaintPrvyKrat = False
        End If
    End Sub
    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call ZobrazPomoc()

        End If
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmVstupDetailSZ.htm")
    End Sub

    Private Function Kontrola() As Boolean

        If eZam.tbText = "" Then
            Call CMsgText.MessageWDS("100", lblZam.Text, "", "")
            eZam.TextBoxFocus()
            Return False

        ElseIf Not IsDate(eDatum.DateValue) Or eDatum.DateValue = #12:00:00 AM# Then
            Call CMsgText.MessageWDS("100", lblDatum.Text, "", "")
            eDatum.Focus()
            Return False

        ElseIf Not IsDate(eCas.TimeValue) Or eCas.TimeValue = #12:00:00 AM# Then
            Call CMsgText.MessageWDS("100", lblCas.Text, "", "")
            eCas.Focus()
            Return False

        ElseIf opPrer.Checked = True AndAlso ePrerus.tbText = "" Then
            Call CMsgText.MessageWDS("100", opPrer.Text, "", "")
            ePrerus.TextBoxFocus()
            Return False

        ElseIf opZakazka.Checked = True AndAlso eZak.tbText = "" Then
            Call CMsgText.MessageWDS("100", opZakazka.Text, "", "")
            eZak.TextBoxFocus()
            Return False
        ElseIf opPrer.Checked = False And opZakazka.Checked = False Then
            Call CMsgText.MessageWDS("100", opZakazka.Text & "(" & opPrer.Text & ")", "", "")
            eZak.TextBoxFocus()
            Return False


        End If

        Return True

    End Function

    ''' <summary>
    ''' pokracuj is returned ByRef. It stays False, keeping the form open, on validation failure or
    ''' a save error, and becomes True only after a successful save.
    ''' </summary>
    Private Sub frmVstupDetailSZ_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        pokracuj = False

        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ' A new object is built from the controls, so fields not set here keep VstupSZ defaults.
        ' On the edit path only IDVstup is copied from mVstup.
        Dim vstup As New VstupSZ()
        vstup.OsCislo = eZam.tbText
        vstup.VstupDat = eDatum.DateValue
        vstup.VstupCas = eCas.TimeValue
        vstup.Snimac = lblSnimac.Text
        ' KodString2 holds the employee card number filled in by DoplnPriezMenoKarta.
        vstup.KartaZam = eZam.KodString2
        If opPrer.Checked = True Then
            vstup.Prerusenie = ePrerus.tbText
            ' PrerusKoniec is set only on the opPrer branch. The other branch leaves it at its
            ' default and sets KodZak01 instead.
            vstup.PrerusKoniec = "P"
        Else
            vstup.Prerusenie = ""
            vstup.KodZak01 = eZak.tbText
        End If
        ' Every record saved from this form gets KodSposobSnim "M", and ZmenaVstup records the
        ' logged-in employee.
        vstup.KodSposobSnim = "M"
        vstup.ZmenaVstup = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        Dim error_ As Boolean = False

        Dim IDVstupNew As Integer

        Try
            If mNovyZaznam Then
                mCisM.InsertRecord(vstup, IDVstupNew)
                IDVstup = IDVstupNew
            Else
                vstup.IDVstup = mVstup.IDVstup
                ' With DelVstDeakt = "1", an edit deletes the old record and inserts a new one, so
                ' IDVstup changes to the new id. Otherwise the record is updated in place and
                ' keeps its id.
                If Main.GlobalLib.Nastavenia.DelVstDeakt = "1" Then
                    mCisM.DeleteRecordID(vstup.IDVstup, Main.GlobalLib.Nastavenia.DelVstDeakt, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                    mCisM.InsertRecord(vstup, IDVstupNew)
                    IDVstup = IDVstupNew
                Else
                    mCisM.UpdateRecord(vstup)
                    IDVstup = vstup.IDVstup
                End If
            End If
        Catch ex As CDSException
            ' For a new record, vstup.IDVstup is still the VstupSZ default, because the insert
            ' returns its id separately.
            ex.InfoText = "IDVstup: " & vstup.IDVstup
            Call CGlobalFrm.MessageException(ex)
            error_ = True
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-" + "frmVstupDetailSZ_OnPotvrdClick") With {.InfoText = "IDVstup: " & vstup.IDVstup})
            error_ = True
        End Try
        If error_ Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        Cursor.Current = Cursors.Default
        pokracuj = True


    End Sub
    ''' <summary>
    ''' Looks up the employee by OsCislo and fills the caption, code, KodString1 (KodOrg) and
    ''' KodString2 (card number). If the lookup yields Nothing, all four are cleared, so an unknown
    ''' number leaves the field empty.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        If OsCislo = "" Then Exit Sub
        Dim predpis As String = "OsCislo ='" & TextLiteral(OsCislo) & "'"
        Dim zam As New Zamestnanec
        CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", predpis, "", "", "", "", "", "", "", False, True, False, zam, "", False, True, "", "")
        If Not zam Is Nothing Then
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

    End Sub
    ''' <summary>
    ''' Makes a value fit inside a single-quoted filter literal. Nothing becomes "" and each quote
    ''' is doubled, for example O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function TextLiteral(ByVal value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        ' Validation is skipped while the cancel button has focus, so clicking cancel is not
        ' blocked by an invalid entry.
        If Me.ButtonZrusit.Focused Then
            Exit Sub
        End If
        Dim povinny As Boolean
        ' A locked employee field (editing an existing record) passes povinny True and False as
        ' the next argument. An editable field passes False and True.
        If eZam.EnableEdit = False Then
            povinny = True
            CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, povinny, False, Nothing, True, False, False)
        Else
            povinny = False
            CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, povinny, True, Nothing, True, False, False)
        End If

    End Sub
    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' These two handlers skip validation when cmdZrus is focused, whereas
        ' eZam_OnDataValidating checks ButtonZrusit.
        If Me.cmdZrus.Focused Then
            Exit Sub
        End If
        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, "", True, Nothing)
    End Sub

    Private Sub eZak_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZak.OnDataValidating
        If Me.cmdZrus.Focused Then
            Exit Sub
        End If

        CGlobalFrm.VyberZakazka(Me, eZak, text, popis, validate, focusTextBox, False, "", True, Nothing)
    End Sub

    Private Sub cmdOT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOT.Click
        ' Limits the pick list to rows with TypPrerus '0' and PrichodAN 0. The control argument is
        ' Nothing, so the selection is returned only through prer.
        Dim predpis As String = "TypPrerus = " & "'" & "0" & "'" & "AND PrichodAN = 0 "
        Dim prer As New Prerusenie

        CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", predpis, prer, "", "", "", "", "", False, "")
        ' The picked code and its name are copied into ePrerus by hand, because no control was
        ' passed to the lookup.
        If Not prer Is Nothing Then
            ePrerus.Text = prer.KodPrerus
            ePrerus.Caption = prer.NazovPrerus
        End If
        prer = Nothing
    End Sub

    ''' <summary>
    ''' The handler branches on opPrer.Checked, not on the sender. The field for the unchosen option
    ''' is cleared and made read-only, and cmdOT is enabled only together with ePrerus.
    ''' </summary>
    Private Sub opZakazka_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZakazka.CheckedChanged
        If opPrer.Checked Then
            eZak.Clear()
            eZak.EnableEdit = False
            ePrerus.EnableEdit = True
            cmdOT.Enabled = True
        Else
            ePrerus.Clear()
            ePrerus.EnableEdit = False
            cmdOT.Enabled = False
            eZak.EnableEdit = True
        End If
    End Sub
End Class
