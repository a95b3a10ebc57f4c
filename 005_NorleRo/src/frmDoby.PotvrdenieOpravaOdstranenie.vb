' Event handlers for a form that browses, edits, selects and deletes Doba records through the
' netBrowseDetail1 control, backed by the mCisM catalogue. Editing runs inside one database
' transaction, tracked in mTransNumber where -1 means none is open. OnBeforeOpravit opens it and
' locks the row; OnPotvrdit saves under a savepoint and commits; OnZrusit and form closing roll it
' back. Deletion opens its own transaction only after checking that no dsDobyKal or dsKorekciaDoba
' rows use the code. After any change the catalogue is reloaded through MyCisAndControlRefresh and
' the grid is repositioned by KodDoba or row index.
Imports CalriTro
Imports ControlLib
Imports Dokumenty
Imports Zamestnanci
Imports System.ComponentModel

Partial Public Class frmDoby
    Inherits System.Windows.Forms.Form
#Enable Warning BC42105 ' Function does not return a value on all code paths

#Region " Eventy "

    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        ' A failed field check sets pokracuj to False and touches neither the database nor the
        ' form data.
        If Not KontrolaPoloziek() Then
            pokracuj = False
            Return
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim oDoby As Doba
        oDoby = New Doba()

        With oDoby

            'zakladne udaje o dobe
            .KodDoba = eKodDoba.tbText
            .KodSAP = eKodSAP.tbText
            .NazovDoba = eNazovDoba.tbText
            .PoznamkaDoba = ePoznamkaDoba.tbText

            ' Only the first checked option counts, giving P, R, K or V; with none checked the
            ' type is N.
            If opPevna.Checked Then
                .TypDoba = "P"
            ElseIf opPruzna.Checked Then
                .TypDoba = "R"
            ElseIf opKlzava.Checked Then
                .TypDoba = "K"
            ElseIf opVolna.rbChecked Then
                .TypDoba = "V"
            Else
                .TypDoba = "N"
            End If

            .DennyFond = eDennyFond.TimeValue
            .MaxDlzka = eMaxDlzka.TimeValue

            .CasMoznyOd = eCasMoznyOd.TimeValue
            .CasMoznyDo = eCasMoznyDo.TimeValue

            .CasPritOd = eCasPritOd.TimeValue
            .CasPritDo = eCasPritDo.TimeValue
            .CasFiktOd = eCasFiktOd.TimeValue
            .CasFiktDo = eCasFiktDo.TimeValue

            ' Choosing opNeobmedzena forces the night flag on and ignores chkNocna.
            If opNeobmedzena.rbChecked Then
                .NocnaAN = True
            Else
                .NocnaAN = chkNocna.cbChecked
            End If
        End With

        ' When the overtime group is disabled its four limits are stored as Nothing instead of
        ' whatever the inputs still show.
        If Not grNadcas.Enabled Then
            oDoby.NadcasMin = Nothing
            oDoby.NadcasMax = Nothing
            oDoby.NadcasZac = Nothing
            oDoby.NadcasOrez = Nothing
        Else
            oDoby.NadcasMin = eNadcasMin.TimeValue
            oDoby.NadcasMax = eNadcasMax.TimeValue
            oDoby.NadcasZac = eNadcasZac.TimeValue
            oDoby.NadcasOrez = eNadcasOrez.TimeValue
        End If

        ' Nadcasy cez interval casi
        If Not grNadcasInterval.Enabled Then
            oDoby.Nadcas1Od = Nothing
            oDoby.Nadcas1Do = Nothing
            oDoby.Nadcas2Od = Nothing
            oDoby.Nadcas2Do = Nothing
            oDoby.NadcasIntZaporny = False
            oDoby.NadcasOdprLenInt = False
        Else
            oDoby.Nadcas1Od = eNadcasInt1Od.TimeValue
            oDoby.Nadcas1Do = eNadcasInt1Do.TimeValue
            oDoby.Nadcas2Od = eNadcasInt2Od.TimeValue
            oDoby.Nadcas2Do = eNadcasInt2Do.TimeValue

            If chkNadcasIntZaporny.cbChecked Then
                oDoby.NadcasIntZaporny = True
            Else
                oDoby.NadcasIntZaporny = False
            End If

            If chkNadcasOdprLenInt.cbChecked Then
                oDoby.NadcasOdprLenInt = True
            Else
                oDoby.NadcasOdprLenInt = False
            End If
        End If


        oDoby.PripPpOd = ePripPpOd.TimeValue
        oDoby.PripPpDo = ePripPpDo.TimeValue
        oDoby.PripPpMin = ePripPpMin.TimeValue

        oDoby.PripNoOd = ePripNoOd.TimeValue
        oDoby.PripNoDo = ePripNoDo.TimeValue
        oDoby.PripNoMin = ePripNoMin.TimeValue

        ' Neplatene zaciatok 
        oDoby.NeplatZac = 0
        ' Non-numeric or empty text keeps 0. Numeric text is converted with CInt and made
        ' non-negative, so "-15" is stored as 15.
        If IsNumeric(eNeplatZac.tbText) Then
            oDoby.NeplatZac = Math.Abs(CInt(eNeplatZac.tbText))
        End If
        ' Neplanetene konec
        oDoby.NeplatKon = 0
        If IsNumeric(eNeplatKon.tbText) Then
            oDoby.NeplatKon = Math.Abs(CInt(eNeplatKon.tbText))
        End If
        ' Tolerancia prichodu
        oDoby.Tolerancia = 0
        If IsNumeric(eTolerancia.tbText) Then
            oDoby.Tolerancia = Math.Abs(CInt(eTolerancia.tbText))
        End If

        ' zaznamenaj data do Doba v pripade, ze ide o prerusovanu dobu
        If ePauzaDlzka.TimeValue > Nothing Then
            oDoby.PauzaDlzka = ePauzaDlzka.TimeValue
            oDoby.PauzaOd = ePauzaOd.TimeValue
            oDoby.PauzaDo = ePauzaDo.TimeValue
            oDoby.PauzaPrerus = ePauzaPrerus.tbText
        End If


        '-------------------------------------------------------------
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Return
        End If

        Dim ChybaUpdate As Boolean = False
        Try
            ' hlavny zaznam dochadzky
            If novyzaznam Then
                ' The main record must be written before the pause and extra-bonus tables, because
                ' those two calls are keyed by oDoby.KodDoba.
                mCisM.InsertRecord(oDoby)
            Else
                mCisM.UpdateRecord(oDoby)
            End If

            ' uloz data pre prerusovanu dobu, ak to je potrebne
            mCisM.UpdatePauza(oDoby.KodDoba, mTablePauzy)

            ' uloz ine pripocitatelne odmeny
            mCisInePripl.UpdateInePripl(oDoby.KodDoba, mTableInePripl)

        Catch ex As CDSException
            ' Any exception is shown with the record code attached and only sets ChybaUpdate. The
            ' restriction step below is then skipped, and the rollback happens further down.
            ex.InfoText = lblKodDoba.Text & ": " & oDoby.KodDoba
            CGlobalFrm.MessageException(ex)
            ChybaUpdate = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKodDoba.Text & ": " & oDoby.KodDoba})
            ChybaUpdate = True
        End Try

        ' udaje o obmedzeni doby
        Dim ix As Integer, newObmedzenie As Obmedzenie

        ' Restriction rows are inserted only for a new record, as reported by the control's
        ' NovyZaznam property, and only if the main save succeeded.
        If Not ChybaUpdate And netBrowseDetail1.NovyZaznam Then
            If Not (mTableObmedz Is Nothing) Then
                For ix = 0 To mTableObmedz.Rows.Count - 1
                    ' A row that cannot be converted stops the loop. After an insert fails, later
                    ' rows are still converted but no longer inserted, because ChybaUpdate stays
                    ' True.
                    If Not FrmCreateCisObj(mTableObmedz.Rows(ix), newObmedzenie, mCisObmedz) Then
                        ChybaUpdate = True
                        Exit For
                    End If

                    If Not ChybaUpdate Then
                        newObmedzenie.KodDoba = oDoby.KodDoba
                        Try
                            mCisObmedz.InsertRecord(newObmedzenie, Nothing)
                        Catch ex As CDSException
                            CGlobalFrm.MessageException(ex)
                            ChybaUpdate = True
                        Catch ex As Exception
                            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnPotvrdit-Obm"))
                            ChybaUpdate = True
                        End Try
                    End If
                    newObmedzenie = Nothing
                Next
            End If
        End If

        ' Any failure rolls back to the savepoint and sets pokracuj to False, so the control does
        ' not finish the confirm.
        If ChybaUpdate Then
            FrmTransRollBackToSave()
            oDoby = Nothing
            pokracuj = False

            Cursor.Current = Cursors.Default
            Return
        End If

        ' If the commit fails, the work is rolled back to the savepoint.
        If Not FrmTransCommit() Then
            FrmTransRollBackToSave()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Return
        End If

        ' The catalogue is reloaded, and the saved record is found again by its trimmed code so
        ' the grid stays on it.
        MyCisAndControlRefresh()

        If Not (oDoby Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(oDoby.KodDoba), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim NewObj As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            ' With an empty table NewObj stays Nothing, so VybranyObjekt is set to Nothing.
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, NewObj, mCisM) Then
                Return
            End If
        End If

        VybranyObjekt = NewObj
        NewObj = Nothing

        ' Close runs frmDoby_Closing first, which may be cancelled while editing and otherwise
        ' rolls back any open transaction. OnVybranyZaznam is raised afterwards in either case.
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Dim doba As Object

        Cursor.Current = Cursors.Default

        ' The whole transaction is rolled back, which discards the edit and the lock taken in
        ' OnBeforeOpravit. When mTransNumber is -1, FrmTransRollBack returns False, so the handler
        ' returns here without refreshing.
        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Return
        End If

        ' The current row's object is built before the refresh so that the same code can be found
        ' again afterwards.
        If mCisM.cisDataTable.Rows.Count > 0 AndAlso Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, doba, mCisM) Then
            Cursor.Current = Cursors.Default
            Return
        End If

        MyCisAndControlRefresh()
        If Not (doba Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(doba.KodDoba), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim newObj As Object
        ' The grid position is remembered so that the grid can return to about the same row after
        ' the deleted one is gone.
        Dim mGridPos As Integer = netBrowseDetail1.GetGridPosition

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObj, mCisM) Then
                Dim ChybaOp As Boolean

                ' Nothing is checked or deleted unless the user answers Yes to message 101.
                If CMsgText.MessageWDS("101", "", "", "") = vbYes Then
                    Application.DoEvents()
                    Cursor.Current = Cursors.WaitCursor

                    ' osetrenie ci je vybrana doba pouzita v dochadzke
                    Dim mCisDobyKal As New CalriTro.DobyKalOp()
                    Dim SQL As String

                    mCisDobyKal.Init(GlobalLib.DBConnection, False, "", "", False)

                    ' Apostrophes in the code are doubled for the SQL literal, so a code A'1
                    ' becomes KodDoba='A''1'.
                    mCisDobyKal.WhereString = "KodDoba='" & Replace(CStr(newObj.KodDoba), "'", "''") & "'"
                    mCisDobyKal.TableName = "dsDobyKal"
                    SQL = mCisDobyKal.SQLop & " WHERE dsDobyKal.KodDoba='" & Replace(CStr(newObj.KodDoba), "'", "''") & "'"
                    mCisDobyKal.LoadData(SQL)

                    ' If any calendar row uses the code, the form lists those rows and exits
                    ' without deleting anything.
                    If (mCisDobyKal.cisDataTable.Rows.Count > 0) Then
                        Dim frmDobyPouzite As New frmDobyVKal
                        frmDobyPouzite.KodDoba = newObj.koddoba
                        frmDobyPouzite.Table = mCisDobyKal.cisDataTable
                        frmDobyPouzite.Init("", "")
                        frmDobyPouzite.ShowDialog(Me)
                        Exit Sub
                    End If

                    Dim mCisKorDoba As New KorekciaDobaOp(True)
                    mCisKorDoba.Init(GlobalLib.DBConnection, False, "", "", False)

                    mCisKorDoba.WhereString = "KodDoba='" & Replace(CStr(newObj.KodDoba), "'", "''") & "'"
                    mCisKorDoba.TableName = "dsKorekciaDoba"
                    SQL = mCisKorDoba.SQLOp & " WHERE KodDoba='" & Replace(CStr(newObj.KodDoba), "'", "''") & "'"
                    mCisKorDoba.LoadData(SQL)

                    ' The same block applies when correction records reference the code: their
                    ' list is shown and the delete is skipped.
                    If (mCisKorDoba.cisDataTable.Rows.Count > 0) Then
                        Dim frmKorekciaDoba As New frmKorekciaDobaZoznam
                        frmKorekciaDoba.KodDoba = newObj.koddoba
                        frmKorekciaDoba.Table = mCisKorDoba.cisDataTable
                        frmKorekciaDoba.Init("", "")
                        frmKorekciaDoba.ShowDialog(Me)
                        Exit Sub
                    End If

                    ' ak nie je pouzita v dochadzke (visi na nej dochadzka), tak ju mozem vymazat

                    If Not FrmTransBegin() Then
                        Cursor.Current = Cursors.Default
                        Return
                    End If

                    FrmMakeTransSavePoint()

                    Try
                        ' Dependents are deleted before the main record: restrictions first, then
                        ' pauses, then the Doba row.
                        mCisObmedz.DeleteObmedzeniDoby(newObj.KodDoba)
                        mCisPauzy.DeleteRecord(newObj)
                        mCisM.DeleteRecord(newObj)

                        ChybaOp = False
                    Catch ex As CDSException
                        ex.InfoText = lblKodDoba.Text & ": " & newObj.KodDoba
                        CGlobalFrm.MessageException(ex)
                        ChybaOp = True
                    Catch ex As Exception
                        CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnOdstranit"))
                        ChybaOp = True
                    End Try
                Else
                    newObj = Nothing
                    Cursor.Current = Cursors.Default
                    netBrowseDetail1.GridFocus()
                    Return
                End If

                newObj = Nothing

                ' On error the handler rolls back to the savepoint and then rolls back the whole
                ' transaction, so mTransNumber returns to -1. On success it commits.
                If ChybaOp Then
                    FrmTransRollBackToSave()
                    FrmTransRollBack()
                Else
                    FrmTransCommit()
                End If

                MyCisAndControlRefresh()
                ' The grid returns to the remembered index, not to a code, because the deleted
                ' code no longer exists.
                netBrowseDetail1.SetGridPosition(mGridPos)
                netBrowseDetail1.GridFocus()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Both the refresh button and F5 call this. It reloads from the database and then puts the
    ''' grid back on the code of the row that was current, or on row 0 if the table was empty.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim newObj As Object

        Cursor.Current = Cursors.WaitCursor

        ' Aktualizuj ciselnik aj formular - novy select z DB + naplnenie gridu
        If mCisM.cisDataTable.Rows.Count > 0 AndAlso Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, newObj, mCisM) Then
            Cursor.Current = Cursors.Default
            Return
        End If

        MyCisAndControlRefresh()
        If Not (newObj Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(newObj.KodDoba), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmDoby_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form only outside edit mode, so pending edits are not dropped by a
            ' keystroke.
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim oDobu As Doba
        Dim ChybaOp As Boolean = False
        Dim pom As Integer

        ' Zvalidovat, ci uz nebola zmazana 
        If mCisM.cisDataTable.Rows.Count > 0 Then
            ' Editing is refused when the table is empty or the current row cannot be turned into
            ' a Doba.
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, oDobu, mCisM) Then
                pokracuj = False
                Return
            End If
        Else
            pokracuj = False
            Return
        End If

        Cursor.Current = Cursors.WaitCursor

        ' A transaction is opened and the dsDoba row is locked by its code. This transaction stays
        ' open until OnPotvrdit commits or OnZrusit or closing rolls it back.
        If FrmTransBegin() Then
            If FrmLockRecord("dsDoba", "KodDoba='" & Replace(oDobu.KodDoba, "'", "''") & "'") Then
                pokracuj = True
            Else
                ChybaOp = True
            End If
        Else
            ChybaOp = True
        End If

        If ChybaOp Then
            FrmTransRollBack()
            pokracuj = False

            Cursor.Current = Cursors.Default
            Return
        End If

        Try
            ' ChangedObject compares the object with the database. -999 is a local marker meaning
            ' the call itself threw.
            pom = mCisM.ChangedObject(oDobu)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            pom = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-netBrowseDetail1_OnBeforeOpravit"))
            pom = -999
        End Try

        ChybaOp = False

        If pom <> -999 Then
            Select Case pom
                ' A result of 0 continues the edit. For -1, message 111 is shown, the grid is
                ' refreshed and repositioned, and the edit still continues with the transaction
                ' open.
                Case 0 : pokracuj = True
                Case -1 : ' zaznam bol zmazany
                    CMsgText.MessageWDS("111", "", "", "")
                    MyCisAndControlRefresh()
                    If Not (oDobu Is Nothing) Then
                        netBrowseDetail1.FindRow(0, Trim(oDobu.KodDoba), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If

                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                ' For -2, message 112 is shown and the grid keeps its index. The edit is refused
                ' and the transaction rolled back. Here pom is reused to hold the grid position.
                Case -2 : 'kod altern. bol zmeneny 
                    CMsgText.MessageWDS("112", "", "", "")
                    pom = netBrowseDetail1.GetGridPosition

                    MyCisAndControlRefresh()

                    netBrowseDetail1.SetGridPosition(pom)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    ChybaOp = True
            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            ChybaOp = True
        End If

        Cursor.Current = Cursors.Default

        If ChybaOp Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovDoba.TextBoxFocus()
    End Sub

    Private Sub frmDoby_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' While editing, a No answer to message 102 cancels the close and keeps the transaction.
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Any open transaction is rolled back before closing, which discards unsaved work and
        ' releases the lock.
        FrmTransRollBack()

        mCisM = Nothing
    End Sub


    Private Sub frmDoby_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' mPaintPrvyKrat limits this to the first paint, so the grid gets focus once after the
        ' form appears.
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub


#End Region

#Region " Pomocne funkcie "

    ' Aktulizacia dat - novy select + naplnenie pre dany formular
    Private Function MyCisAndControlRefresh() As Boolean
        ' Uspech is True on success, and the function returns it.
        Dim Uspech As Boolean = False

        ' Binding is suspended during the reload and resumed in Finally, so the grid never stays
        ' detached even when Refresh throws.
        netBrowseDetail1.SuspendBinding()
        Try
            ' Refresh is called with an empty filter. Column 1 is then resized to fit the new
            ' data.
            mCisM.Refresh("")
            netBrowseDetail1.SetAutoColWidth(1, False)

            Uspech = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Uspech = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-MyCisAndControlRefresh"))
            Uspech = False
        Finally
            netBrowseDetail1.ResumeBinding()
            ' The cursor is reset here on every path, including the success path.
            Cursor.Current = Cursors.Default
        End Try

        Return Uspech
    End Function

    ' Vytvori novy clen ciselnika z prisluchajuceho riadka datagridu
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            ' The call is late-bound on CisOp, so any catalogue object with a CreateCisObj method
            ' works. On failure the error is shown, False is returned and NewObj is left
            ' unchanged.
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    Private Function FrmTransBegin() As Boolean
        Try
            ' The number returned by TransBegin is the handle that commit and rollback use. -1
            ' stands for no open transaction.
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' A commit resets mTransNumber to -1. With no open transaction nothing is committed and
        ' the function returns the Boolean default, False. If the commit throws, mTransNumber
        ' keeps its value.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        ' A rollback happens only while mTransNumber is above -1 and resets it to -1 on success.
        ' Otherwise the function returns False, which OnZrusit treats as a failure.
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            ' The result of TransSave is kept in mExistujeSavePoint. The function returns True
            ' whatever that result is; it returns False only when TransSave throws.
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function
#End Region

End Class
