' Lets a user add or edit one employee's record of an extra allowance for a single month. The
' caller sets IDinePripl, OsCislo and Datum, then calls Init. Init checks the connection and fills
' the type list. It then either loads the existing record or prepares a new one. NastavPodlaTypu
' sets mTypPripl from the selected type, and that choice decides whether the time editor or the
' text editor is read, both when loading and when confirming. The confirm handler validates the
' form, builds a fresh object from the controls, inserts or updates it, and lets the base form
' close only on success.
Option Compare Text

Imports CalriTro

Public Class frmInePriplZam
    Inherits NorleRo.AfrmOkZrusit

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmInePriplZam"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Captured once when the form instance is created, so Init must check it for Nothing and for a
    ''' closed state before any loading.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Integer defaults to 0, which Init treats as an existing record, so a caller creating a new
    ''' record must set -1 or less.
    ''' </summary>
    Public IDinePripl As Integer
    Public OsCislo As String
    ''' <summary>
    ''' Only the year and month are used on save. For an existing record Init overwrites this value;
    ''' for a new record the caller's value is kept.
    ''' </summary>
    Public Datum As DateTime

    Private mCisZazn As InePriplZamOp
    Private mTableCis As DataTable
    Private mPripl As InePriplZam
    ''' <summary>
    ''' The selected type's code, or "" when the code is not found. It decides which value editor is
    ''' read and written.
    ''' </summary>
    Private mTypPripl As String
    Private mNovyZaznam As Boolean
    Private mPaintPrvyKrat As Boolean = True

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, System.Windows.Forms.HelpNavigator.Topic, "/pg/frmInePriplZam.htm")
    End Sub

    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            ' Ak nie je pripojenie otvorené, nic nerob a vrát príslušné hlásenie
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        Else
            If dbConn.GetStateConn() = ConnectionState.Closed Then
                ' Ak nie je pripojenie otvorené, nic nerob a vrát príslušné hlásenie
                CMsgText.MessageWDS("110", "", "", "")
                Init = False
                Exit Function
            End If
        End If

        ' Lets pending window messages run before the wait cursor is set and the loading starts.
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        mCisZazn = New InePriplZamOp()
        ' For a new record this filter matches nothing, but LoadData is only called on the
        ' existing-record path.
        Dim mWhere As String = "IDInePripl = " & IDinePripl
        mCisZazn.Init(dbConn, False, mWhere, "", False)

        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                Dim mCiselnikOp As InePriplCisOp
                mCiselnikOp = New InePriplCisOp
                mCiselnikOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' Offers only the list entries whose InePriplOd and InePriplDo columns are checked
                ' against today's date.
                mCiselnikOp.WhereString = CGlobalLibrary.WherePlatneDatumSQL(Date.Today, "InePriplOd", "InePriplDo")
                mCiselnikOp.OrderString = "InePriplText ASC"
                mCiselnikOp.LoadData()
                mTableCis = mCiselnikOp.cisDataTable

                ' Setting DataSource raises SelectedIndexChanged, which calls NastavPodlaTypu and
                ' reads mTableCis, so mTableCis must be assigned first.
                cboTyp.DisplayMember = "InePriplText"
                cboTyp.ValueMember = "InePriplKod"
                cboTyp.DataSource = mTableCis
                ' On an empty list SelectedIndex stays -1, mTypPripl ends up "" and the text
                ' editor is the one read on save.
                If mTableCis.Rows.Count > 0 Then cboTyp.SelectedIndex = 0

                ' Called explicitly so the editors and mTypPripl are set even when binding raised
                ' no selection event.
                NastavPodlaTypu()

                ' IDinePripl set above -1 means an existing record, shown with its month. -1 or
                ' less starts a new one.
                If IDinePripl > -1 Then
                    mNovyZaznam = False
                    mCisZazn.LoadData()
                    ' Assumes the filter returned a row. With no row the indexer throws, the
                    ' general handler reports it, and Init returns False.
                    mPripl = mCisZazn.CreateCisObj(mCisZazn.cisDataTable.Rows(0))
                    ' Example: InePriplRok 5 and InePriplMesiac 7 give day 1 of month 7 in year 5.
                    ' Save later takes Year and Month back from this value.
                    Datum = DateSerial(mCisZazn.cisDataTable.Rows(0)("InePriplRok"), mCisZazn.cisDataTable.Rows(0)("InePriplMesiac"), 1)
                    eZam.tbText = mPripl.OsCislo
                    DoplnPriezMenoKarta(mPripl.OsCislo)
                    ' Changing the selection raises SelectedIndexChanged, so mTypPripl is updated
                    ' for this record's type before the "CA" test below.
                    cboTyp.SelectedValue = mPripl.InePriplKod
                    If mTypPripl = "CA" Then
                        eHodnCas.TimeValue = mPripl.InePriplHodn
                    Else
                        eHodnText.tbText = mPripl.InePriplHodn
                    End If
                    ePoznamka.Text = mPripl.InePriplPozn
                Else
                    mNovyZaznam = True
                    mPripl = New InePriplZam
                    If OsCislo <> "" Then
                        eZam.tbText = OsCislo
                        DoplnPriezMenoKarta(OsCislo)
                    End If

                End If
            Catch ex As CDSException
                ' The cursor is restored and False is returned so the caller does not show a
                ' half-filled form.
                CGlobalFrm.MessageException(ex)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Init = False
                Exit Function
            Catch e As Exception
                CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-Init"))
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Init = False
                Exit Function
            End Try
        Else
            ' Reached when the connection is no longer open after the record query object was set
            ' up.
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Init = False
            Exit Function
        End If
        Init = True
    End Function

    ''' <summary>
    ''' Only the employee field is required; neither the type nor the value is checked here.
    ''' </summary>
    Private Function Kontrola() As Boolean

        If eZam.tbText = "" Then
            CMsgText.MessageWDS("100", lblZam.Text, "", "")  ' Pole "%1" je povinná položka / Pole "%1" nemôže zostať likvidné!
            eZam.TextBoxFocus()
            Kontrola = False
            Exit Function
        End If

        Kontrola = True
    End Function

    Private Sub frmInePriplZam_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        ' Stays False until the save succeeds, so any earlier exit keeps the form open.
        pokracuj = False

        If Kontrola() = False Then
            ' opustenie
            pokracuj = False
            Exit Sub
        End If

        ' zmena predchádzajúceho stavu Cursor.Current na čakací kurzor - spustenie operácie v Business Object-e
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' A new object is filled from the controls instead of reusing mPripl. For an insert,
        ' IDInePripl therefore keeps its default.
        Dim newrow As InePriplZam = New InePriplZam

        ' Naplnenie objektu napr. údajmi z editačného boxu
        newrow.OsCislo = eZam.tbText
        newrow.InePriplKod = CStr(cboTyp.SelectedValue)
        If mTypPripl = "CA" Then
            newrow.InePriplHodn = eHodnCas.TimeValueText
            ' An empty time editor gives text made of just the separator, so it is stored as "".
            If Trim(newrow.InePriplHodn) = ":" Then newrow.InePriplHodn = ""
        Else
            newrow.InePriplHodn = Trim(eHodnText.tbText)
        End If
        newrow.InePriplPozn = ePoznamka.Text
        newrow.InePriplRok = Datum.Year
        newrow.InePriplMesiac = Datum.Month
        ' Records who entered the change and when, using the logged-in user's OsCislo and the
        ' current time.
        newrow.InePriplEvidOsCislo = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
        newrow.InePriplEvidDC = Date.Now

        Dim bChyba As Boolean = False
        Dim pr As Integer

        Try
            ' pre teraz uvažujem bez transakcie
            If mNovyZaznam = True Then
                mCisZazn.InsertRecord(newrow)
            Else
                ' An existing record is updated by its ID; its employee stays.
                newrow.IDInePripl = IDinePripl
                mCisZazn.UpdateRecord(newrow)
            End If

        Catch ex As CalriTro.CDSException
            ' For an insert the ID shown is the new object's default, because it is only assigned
            ' on the update path.
            ex.InfoText = "IDInePripl: " & newrow.IDInePripl
            CGlobalFrm.MessageException(ex)
            bChyba = True
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-frmInePriplZam_OnPotvrdClick") With {.InfoText = "IDInePripl: " & newrow.IDInePripl})
            bChyba = True
        End Try

        If bChyba = True Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' zabráni uzatvoreniu formulára
            pokracuj = False
            Exit Sub
        End If

        ' na záver vrátiť staré hodnoty kurzoru
        Cursor.Current = System.Windows.Forms.Cursors.Default
        pokracuj = True
    End Sub

    ''' <summary>
    ''' The parameter hides the public OsCislo field. An empty value changes nothing, which leaves
    ''' the control as it was.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        If OsCislo <> "" Then
            Dim vyraz As String = "OsCislo ='" & OsCislo & "'"
            Dim zam As New Zamestnanec()
            ' Looks up the employee by an exact OsCislo filter and fills zam. If zam comes back as
            ' Nothing, all four control values are cleared below.
            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", vyraz, "", "", "", "", "", "", "", False, True, False, zam, "", False, True, "", "")
            If zam IsNot Nothing Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(zam)
                eZam.tbText = zam.OsCislo
                ' KodString1 gets the organisation code and KodString2 the card number.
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

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        ' validacia sa robi len ak sa nestlacil button zrusit - kvoli chybam pri odchode z formu bez zmeny dát
        If ButtonZrusit.Focused = False Then
            If eZam.EnableEdit = False Then
                ' The two calls differ only in the seventh and eighth arguments, which are swapped
                ' depending on whether eZam can be edited.
                CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, True, False, Nothing, True, False, False)
            Else
                CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, False, True, Nothing, True, False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised during data binding in Init and when Init sets SelectedValue, as well as by the user.
    ''' </summary>
    Private Sub cboTyp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTyp.SelectedIndexChanged
        If cboTyp.SelectedValue.ToString <> "" Then
            NastavPodlaTypu()
        End If
    End Sub

    Private Sub NastavPodlaTypu()
        Dim mCiselnikPopObj As New InePriplCis
        Dim mRow() As DataRow

        mRow = mTableCis.Select("InePriplKod='" & CStr(cboTyp.SelectedValue) & "'")

        ' Reset first, so a code missing from mTableCis leaves mTypPripl empty and the text editor
        ' is read on save.
        mTypPripl = ""
        If mRow.Length > 0 Then
            ' The result is not checked. If creation fails, the message is shown and
            ' mCiselnikPopObj keeps the fresh object made above.
            FrmCreateCisObj(mRow(0), mCiselnikPopObj, New InePriplCisOp)
            If mCiselnikPopObj IsNot Nothing Then
                mTypPripl = mCiselnikPopObj.InePriplTyp
                ' Option Compare Text makes this match case-insensitive. Any other type code
                ' leaves both editors as the previous type set them.
                Select Case mCiselnikPopObj.InePriplTyp
                    Case "CA"
                        eHodnText.Visible = False
                        eHodnCas.Visible = True
                    Case "TX"
                        eHodnText.Visible = True
                        eHodnCas.Visible = False
                        ' Free text up to 500 characters, as wide as the type list.
                        eHodnText.TextBoxMaxLength = 500
                        eHodnText.Width = cboTyp.Width
                        eHodnText.TextBoxWidth = cboTyp.Width
                        eHodnText.AcceptableChars = ""
                        eHodnText.NumericValue = False
                    Case "DC"
                        eHodnText.Visible = True
                        eHodnCas.Visible = False
                        eHodnText.AcceptableChars = ""
                        ' Numeric with up to 10 integer digits and 3 decimals, for example 12.345.
                        eHodnText.NumericValue = True
                        eHodnText.IntPlaces = 10
                        eHodnText.DecimalPlaces = 3
                        eHodnText.Width = 60
                        eHodnText.TextBoxWidth = 60
                    Case "CC"
                        eHodnText.Visible = True
                        eHodnCas.Visible = False
                        eHodnText.AcceptableChars = ""
                        eHodnText.NumericValue = True
                        eHodnText.IntPlaces = 10
                        ' Same layout as "DC" but with no decimal places, so only whole numbers
                        ' are entered.
                        eHodnText.DecimalPlaces = 0
                        eHodnText.Width = 60
                        eHodnText.TextBoxWidth = 60
                End Select
            End If

        End If

    End Sub

    ''' <summary>
    ''' CisOp is typed as Object, so CreateCisObj is bound at run time. Returns False and shows the
    ''' error when creation throws.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
        Catch e As Exception
            CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try

    End Function

 End Class
