' Wraps the form's database transaction calls and handles its menus, exports, imports and field
' checks. Each Frm* helper calls dbConn, reports any error through MessageException and returns
' True only on success. mTransNumber holds the open transaction number (-1 means none), and commit
' and rollback reset it to -1. The code-change menu begins a transaction, locks the calendar row,
' shows the dialog, then commits or rolls back. The overview export feeds three callbacks to
' ExportTableToXLS, and the breakdown export builds its own table with one column per calendar.
' Option Compare Text makes the string comparisons below ignore case.
Option Compare Text

Imports Main
Imports Main.Global
Imports CalriTro

Partial Public Class frmKalendare
    Inherits System.Windows.Forms.Form

    Public Delegate Sub OnVybranyZaznamEventHandler()

#Region "Definitions"



#End Region

#Region "Transakcie"

    ''' <summary>
    ''' CisOp is typed Object, so CreateCisObj is resolved at run time. On any exception NewObj
    ''' keeps the value it had before the call and the function returns False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            MessageException(ex)
            FrmCreateCisObj = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' Keeps the number returned by TransBegin in mTransNumber, which FrmTransCommit and
    ''' FrmTransRollBack then pass back to dbConn.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            FrmTransBegin = True
        Catch ex As CDSException
            MessageException(ex)
            FrmTransBegin = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try

    End Function

    Private Function FrmTransCommit() As Boolean
        ' With no open transaction it exits before the Try, so it returns the default False
        ' without calling dbConn.
        If Not mTransNumber > -1 Then Exit Function
        Try
            dbConn.TransCommit(mTransNumber)
            ' Reset only after a successful commit. If the commit throws, mTransNumber keeps its
            ' number, so a following FrmTransRollBack still reaches the database.
            mTransNumber = -1
            FrmTransCommit = True
        Catch ex As CDSException
            MessageException(ex)
            FrmTransCommit = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
            FrmTransCommit = False
        End Try
    End Function

    Private Function FrmTransRollBack() As Boolean
        ' Like FrmTransCommit, it does nothing and returns False when mTransNumber is not above
        ' -1.
        If Not mTransNumber > -1 Then Exit Function
        Try
            dbConn.TransRollBack(mTransNumber)
            mTransNumber = -1
            FrmTransRollBack = True
        Catch ex As CDSException
            MessageException(ex)
            FrmTransRollBack = False

        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
            FrmTransRollBack = False
        End Try
    End Function

    ''' <summary>
    ''' The save point exists only when TransSave returns True. FrmTransRollBackToSave checks that
    ''' flag before using mSavePoint.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CDSException
            MessageException(ex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    Private Function FrmTransRollBackToSave() As Boolean

        If Not mExistujeSavePoint Then Exit Function
        Try
            ' mExistujeSavePoint is not cleared here, so the same save point can be rolled back to
            ' again.
            dbConn.TransRollBackToSave(mSavePoint)
            FrmTransRollBackToSave = True
        Catch ex As CDSException
            MessageException(ex)
            FrmTransRollBackToSave = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
            FrmTransRollBackToSave = False
        End Try

    End Function

    ''' <summary>
    ''' where is inserted as a raw SQL condition, so callers double single quotes in any value they
    ''' embed, as mnuZmenaKodu_Click does.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ex As CDSException
            MessageException(ex)
            FrmLockRecord = False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try

    End Function
#End Region


#Region "Menu"

    Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()

    End Sub

    Private Sub ZobrazPomoc()

        Help.ShowHelp(Me, Main.[Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmkalendare.htm")

    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click

        netBrowseDetail1.VlozitKopiouClick()

    End Sub
    ''' <summary>
    ''' Export callback that passes its answer back through Zobrazit. Three column names are hidden
    ''' from the spreadsheet and every other column is shown.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "OREZANIEDOBA", "KRATENIEDOBA", "PRIORITAKALAN"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
    End Function
    ''' <summary>
    ''' Export callback that writes a translated header into NewS for known columns. Any unlisted
    ''' column keeps its database name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "KODKAL"
                NewS = GlobalLib.PrelozTextSlovnik("Kód kalendára", "")
            Case "NAZOVKAL"
                NewS = GlobalLib.PrelozTextSlovnik("Názov", "")
            Case "DATPLATKALOD"
                NewS = GlobalLib.PrelozTextSlovnik("Platnosť od", "")
            Case "DATPLATKALDO"
                NewS = GlobalLib.PrelozTextSlovnik("Platnosť do", "")
            Case "POZNAMKAKAL"
                NewS = GlobalLib.PrelozTextSlovnik("Poznámka", "")
            Case "DLZKACELODENNE"
                NewS = GlobalLib.PrelozTextSlovnik("Dĺžka trvania celodenného prerušenia", "")

            Case Else
                NewS = OldS

        End Select

    End Function

    ''' <summary>
    ''' Only PRIORITAKALAN is rewritten. The text "True" becomes "Áno", and any other text,
    ''' including "False" or an empty string, becomes "Nie". All other columns pass through
    ''' unchanged.
    ''' </summary>
    Private Function FormatExport(ByRef ColName As String, ByRef OldS As String, ByRef NewS As Object) As String

        If ColName.ToUpper = "PRIORITAKALAN" Then
            If OldS.ToUpper = "TRUE" Then
                NewS = "Áno"
            Else
                NewS = "Nie"
            End If
        Else
            NewS = OldS
        End If


    End Function

    Private Sub mnuExpTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

#End Region

#Region "GenerovanieDobyKal"

    Private Sub netBrowseDetail1_OnButton1() Handles netBrowseDetail1.OnButton1

        ' The generator dialog receives the calendar code from eKodKal and is shown only when Init
        ' returns True.
        Dim fm As New frmKalGen
        fm.KodKalendara = eKodKal.tbText
        If fm.Init Then
            fm.ShowDialog(Me)
        End If
        fm.Dispose()
        fm = Nothing

        ' The flag and the button colour are reset even if Init failed and no dialog was shown, so
        ' the green highlight disappears after any click.
        mVygenerujDobyKal = False
        netBrowseDetail1.Button1.BackColor = SystemColors.Control

    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    Private Sub netBrowseDetail1_OnAfterShowControls() Handles netBrowseDetail1.OnAfterShowControls

        ' Re-applies the highlight every time the detail controls are shown while
        ' mVygenerujDobyKal is still set. The OnButton1 handler clears the flag.
        If mVygenerujDobyKal Then
            netBrowseDetail1.Button1.BackColor = Color.LightGreen
        End If
    End Sub

#End Region
#Region "Sluzobna cesta"
    Private Sub chkPrioritaKal_OnCbCheckedChanged() Handles chkPrioritaKal.OnCbCheckedChanged
        ' A checked priority box hides the day-without-period group, and unchecking it shows the
        ' group again.
        If chkPrioritaKal.cbChecked Then
            grDenBezDoby.Visible = False
        Else
            grDenBezDoby.Visible = True
        End If
    End Sub

#End Region

    Private Sub eDefDoba_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eDefDoba.OnDataValidating
        ' When the cancel button already has focus, validation returns at once and leaves text and
        ' popis unchanged.
        If netBrowseDetail1.ButtonZrusit.Focused Then Exit Sub

        ' Looks up periods whose code starts with the typed text, with single quotes doubled. For
        ' example, O'R becomes the filter KodDoba like 'O''R%'.
        VyberZCiselnika(Me, Not validate, eDefDoba, "CalriTro.DobaOp", "WDSForm.frmDoby", "dsDoba", "KodDoba like '" & Replace(text, "'", "''") & "%'", "KodDoba", "", "", "", "KodDoba", text, "", True, False, False, Nothing, "", True, False, "", "")
        ' The looked-up caption and code are copied back into the ByRef parameters so the calling
        ' control shows the chosen period.
        popis = eDefDoba.Caption
        text = eDefDoba.tbText

    End Sub

#Region " ZmenaKodu "

    Private Sub mnuZmenaKodu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZmenaKodu.Click

        Dim Lck As Boolean

        ' Does nothing when the calendar list is empty, because there is no current row to turn
        ' into a Kalendar.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim obj1 As Object
            Dim obj As Kalendar
            obj1 = netBrowseDetail1.CurrentObject.Row
            If FrmCreateCisObj(obj1, obj, mCisM) Then
                Cursor.Current = Cursors.WaitCursor

                ' Lck ends up True if the transaction cannot start or the calendar row cannot be
                ' locked by its quoted KodKal.
                If FrmTransBegin() Then
                    If Not FrmLockRecord("dsKalendar", "KodKal='" & Replace(obj.KodKal, "'", "''") & "'") Then
                        Lck = True
                    End If
                Else
                    Lck = True
                End If

                If Lck Then
                    ' FrmTransRollBack only acts when mTransNumber is above -1, so this path ends
                    ' any transaction that was opened, restores the cursor and stops.
                    FrmTransRollBack()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                Dim fm As frmKalendareZmenaKodu
                fm = New frmKalendareZmenaKodu
                fm.Kalendar = obj
                fm.Init()

                ' The transaction and row lock stay open while the modal dialog is shown. OK
                ' commits, and if the commit fails it rolls back and exits without refreshing.
                If fm.ShowDialog(Me) = DialogResult.OK Then
                    If Not FrmTransCommit() Then FrmTransRollBack() : Exit Sub
                    MyCisAndControlRefresh()
                    If Not obj Is Nothing Then
                        ' After the refresh the grid is moved to the row with the new code that
                        ' the dialog entered.
                        netBrowseDetail1.FindRow(0, Trim(fm.NovyKod), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If

                Else
                    ' Cancelling the dialog rolls back the transaction opened above.
                    FrmTransRollBack()
                End If

                fm = Nothing
            End If
        End If

    End Sub

#End Region


#Region "Export Excel"
    Private Sub mnuExpExcelPrehlad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcelPrehlad.Click
        ' The overview export uses ViditelnyStlpec, NazovStlpca and FormatExport to hide, rename
        ' and reformat columns of mTableM.
        ExportTableToXLS(Me, "PracKalendare", mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, AddressOf FormatExport, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub mnuExpExcelRozpis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcelRozpis.Click

        ' Builds a table with one row per day and one column per calendar, where each cell is the
        ' period code for that day.
        Dim tableExp As New DataTable
        tableExp.Columns.Add("Datum", GetType(System.String))

        Dim rowExp, rowDoby As System.Data.DataRow
        Dim drPole() As DataRow
        Dim vKodKalendara As String
        Dim vSQL As String
        ' The breakdown always covers the current calendar year, from 1 January to 31 December.
        Dim vDatOd As Date = DateSerial(Date.Today.Year, 1, 1)
        Dim vDatDo As Date = DateSerial(Date.Today.Year, 12, 31)
        Dim vDay As Date

        ' vytvor table na export
        ' Datum | Kalendar1 | kalendar... | kalendarN

        'Doplnenie kalendarov
        For Each rowExp In mCisM.cisDataTable.Rows
            ' Adds one string column per calendar code. A code that matches a column already in
            ' the table makes Columns.Add throw.
            vKodKalendara = rowExp("KodKal")
            tableExp.Columns.Add(vKodKalendara, GetType(System.String))
        Next

        'Doplnenie roka
        vDay = vDatOd
        ' Adds one row per day as dd.MM.yyyy text, which gives 365 rows, or 366 in a leap year.
        Do While vDay <= vDatDo
            rowExp = tableExp.NewRow
            rowExp("Datum") = Format(vDay, "dd.MM.yyyy")
            tableExp.Rows.Add(rowExp)
            vDay = DateAdd(DateInterval.Day, 1, vDay)
        Loop

        'vyplnanie
        Dim vDobyKal As CalriTro.DobyKalOp
        For Each rowExp In mCisM.cisDataTable.Rows

            vKodKalendara = rowExp("KodKal")

            ' A new DobyKalOp is created for each calendar so that each query loads only that
            ' calendar's days.
            vDobyKal = New DobyKalOp
            vDobyKal.Init(GlobalLib.DBConnection, False, "", "", False)
            ' Selects the calendar's rows between the start and end of the year, with the code
            ' quoted and dates formatted by MakeSQLDateFormat.
            vSQL = vDobyKal.SQLop & " WHERE KodKal='" & Replace(vKodKalendara, "'", "''") & "' AND (DatVRoku>='" & CGlobalLibrary.MakeSQLDateFormat(vDatOd) & "' AND " _
                & " DatVRoku<='" & CGlobalLibrary.MakeSQLDateFormat(vDatDo) & "') " _
                & " ORDER BY DatVRoku ASC"
            vDobyKal.LoadData(vSQL)
            For Each rowDoby In vDobyKal.cisDataTable.Rows

                ' Datum holds text, so each day is matched by formatting DatVRoku the same way as
                ' dd.MM.yyyy.
                drPole = tableExp.Select("Datum='" & Format(rowDoby.Item("DatVRoku"), "dd.MM.yyyy") & "'")

                ' A row dated outside the year finds no match and is skipped. Days with no stored
                ' period leave their cell empty.
                If drPole.Length > 0 Then
                    drPole(0).Item(vKodKalendara) = rowDoby.Item("KodDoba")
                End If
            Next
        Next

        ' Passes no callbacks, so every column is exported under its calendar code and with
        ' unchanged values.
        ExportTableToXLS(Me, "GenPracKalendare", tableExp, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

    End Sub
#End Region


#Region "Import sablon"
    Private Sub mnuImportPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportPlan.Click

        ' Both imports run only when the DB_RozsUzav setting is on. Otherwise the menu click does
        ' nothing.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            Dim fm As frmKalPlanImport
            fm = New frmKalPlanImport
            fm.ShowDialog(Me)

            ' The list is refreshed after the dialog closes, whatever result the dialog returned.
            OnObnovitNetBrowseDetail()
        End If

    End Sub 'mnuImportPlan_Click

    Private Sub mnuImportFond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportFond.Click

        If GlobalLib.Nastavenia.DB_RozsUzav Then
            Dim fm As frmKalFondImport
            fm = New frmKalFondImport
            fm.ShowDialog(Me)
            OnObnovitNetBrowseDetail()
        End If

    End Sub 'mnuImportFond_Click

#End Region

    Private Sub chkXDoplnOdpr_OnCbCheckedChanged() Handles chkXDoplnOdpr.OnCbCheckedChanged

        ' The two options exclude each other. Unchecking the other box does not loop, because each
        ' handler acts only when its own box becomes checked.
        If chkXDoplnOdpr.cbChecked Then
            chkXNahrSv.cbChecked = False
        End If
    End Sub

    Private Sub chkXNahrSv_OnCbCheckedChanged() Handles chkXNahrSv.OnCbCheckedChanged
        If chkXNahrSv.cbChecked Then
            chkXDoplnOdpr.cbChecked = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        netBrowseDetail1.SetAutoColWidth(1, False)
    End Sub

    ''' <summary>
    ''' Takes the absolute value rounded by CInt and keeps it only if it is from 1 to 59, otherwise
    ''' the field is cleared. For example, "-12.6" becomes 13 and "75" becomes empty.
    ''' </summary>
    Private Sub eIntPred_OnTextBoxLeave() Handles eIntPred.OnTextBoxLeave
        If IsNumeric(eIntPred.tbText) Then
            Dim vText As Integer
            vText = Math.Abs(CInt(eIntPred.tbText))
            If vText < 1 Or vText > 59 Then vText = 0
            If vText <> 0 Then
                eIntPred.tbText = vText

            Else
                eIntPred.tbText = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Here -1 marks a value out of range, so 0 is accepted. For example, "0" stays 0 and "60" is
    ''' cleared.
    ''' </summary>
    Private Sub eIntPredPosun_OnTextBoxLeave() Handles eIntPredPosun.OnTextBoxLeave
        If IsNumeric(eIntPredPosun.tbText) Then
            Dim vText As Integer
            vText = Math.Abs(CInt(eIntPredPosun.tbText))
            If vText < 0 Or vText > 59 Then vText = -1
            If vText <> -1 Then
                eIntPredPosun.tbText = vText

            Else
                eIntPredPosun.tbText = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 59 rule as eIntPredPosun: zero is kept and anything above 59 clears the field.
    ''' </summary>
    Private Sub eIntZaPosun_OnTextBoxLeave() Handles eIntZaPosun.OnTextBoxLeave
        If IsNumeric(eIntZaPosun.tbText) Then
            Dim vText As Integer
            vText = Math.Abs(CInt(eIntZaPosun.tbText))
            If vText < 0 Or vText > 59 Then vText = -1
            If vText <> -1 Then
                eIntZaPosun.tbText = vText
            Else
                eIntZaPosun.tbText = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 59 rule: after Math.Abs, only values above 59 are cleared.
    ''' </summary>
    Private Sub eIntZa_OnTextBoxLeave() Handles eIntZa.OnTextBoxLeave
        If IsNumeric(eIntZa.tbText) Then
            Dim vText As Integer
            vText = Math.Abs(CInt(eIntZa.tbText))
            If vText < 0 Or vText > 59 Then vText = -1
            If vText <> -1 Then
                eIntZa.tbText = vText
            Else
                eIntZa.tbText = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Accepts 1 to 120. Zero or anything larger clears the field, so "-30" becomes 30 and "121"
    ''' becomes empty.
    ''' </summary>
    Private Sub eXAkceptNeodprac_OnTextBoxLeave() Handles eXAkceptNeodprac.OnTextBoxLeave
        If IsNumeric(eXAkceptNeodprac.tbText) Then
            Dim vText As Integer
            vText = Math.Abs(CInt(eXAkceptNeodprac.tbText))
            If vText < 1 Or vText > 120 Then vText = 0
            If vText <> 0 Then
                eXAkceptNeodprac.tbText = vText
            Else
                eXAkceptNeodprac.tbText = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' The start tolerance keeps values from 1 to 59, and zero clears the field.
    ''' </summary>
    Private Sub eTolZac_OnTextBoxLeave() Handles eTolZac.OnTextBoxLeave
        If IsNumeric(eTolZac.tbText) Then
            Dim vText As Integer
            vText = Math.Abs(CInt(eTolZac.tbText))
            If vText < 1 Or vText > 59 Then vText = 0
            If vText <> 0 Then
                eTolZac.tbText = vText
            Else
                eTolZac.tbText = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' The end tolerance follows the same 1 to 59 rule as eTolZac.
    ''' </summary>
    Private Sub eTolKon_OnTextBoxLeave() Handles eTolKon.OnTextBoxLeave
        If IsNumeric(eTolKon.tbText) Then
            Dim vText As Integer
            vText = Math.Abs(CInt(eTolKon.tbText))
            If vText < 1 Or vText > 59 Then vText = 0
            If vText <> 0 Then
                eTolKon.tbText = vText
            Else
                eTolKon.tbText = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs the DB_RozsUzav setting and a current calendar row.
    ''' </summary>
    Private Sub mnuOpravaPlanu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpravaPlanu.Click
        If (GlobalLib.Nastavenia.DB_RozsUzav) Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                Dim obj1 As Object
                Dim obj As Kalendar
                Dim objp As KalPlan
                obj1 = netBrowseDetail1.CurrentObject.Row
                If FrmCreateCisObj(obj1, obj, mCisM) Then
                    ' objp stays Nothing when the plan grid has no current row, so the dialog
                    ' receives only the calendar.
                    If Not (gridKalPlan.CurrentObject Is Nothing) Then
                        obj1 = gridKalPlan.CurrentObject.Row
                        FrmCreateCisObj(obj1, objp, mCisKalPlan)
                    End If
                    Dim fm As frmKalendarePlanFondu
                    fm = New frmKalendarePlanFondu
                    fm.Kalendar = obj
                    fm.RKP = objp
                    If fm.Init() Then
                        ' The list is refreshed only when both Init succeeds and the dialog
                        ' returns OK.
                        If fm.ShowDialog(Me) = DialogResult.OK Then
                            OnObnovitNetBrowseDetail()
                        End If
                    End If
                    fm = Nothing

                End If
            End If
        End If
    End Sub

End Class
