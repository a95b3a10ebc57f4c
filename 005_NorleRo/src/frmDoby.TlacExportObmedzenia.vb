' Handles the export, help and restrictions-grid parts of the working-time form. Two wrappers
' around the connection's rollback and record lock turn exceptions into messages and a Boolean
' result. An Excel export uses three callbacks to hide, rename and reformat columns. The add,
' edit, delete and view handlers for the restrictions grid branch on whether the detail is a new
' record: for a saved record the dialog writes to the database and the grid is reloaded through
' RefreshObmedz, while a new record keeps its rows only in mCisObmedz.cisDataTable, which
' mTableObmedz is pointed at after each change. Option Compare Text makes the module's = string
' comparisons case-insensitive.
Option Compare Text

Imports ControlLib.netBrowseDet
Imports System.Data.SqlClient
Imports CalriTro.CDBConnection
Imports CalriTro.CGlobal
Imports CalriTro.CGlobalDati
Imports CalriTro.CUDT
Imports CalriTro.CDBFunkcie
Imports CalriTro.CErrorUtility
Imports CalriTro.CLang
Imports SelvelioCalc.CMzdObdobie

Imports CalriTro

Partial Public Class frmDoby
    Inherits System.Windows.Forms.Form

    '1 objekt aj tabulka na aktualne zobrazovane data

    '----------------ROLLBACK
    Private Function FrmTransRollBackToSave() As Boolean
        ' With no savepoint recorded the function exits with its default value False, the same
        ' result a failed rollback gives.
        If Not mExistujeSavePoint Then Exit Function
        Try
            dbConn.TransRollBackToSave(mSavePoint)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            ' Exceptions that are not CDSException are wrapped with the form name and a method
            ' tag, so the shown message identifies where the failure came from.
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
            Return False
        End Try
    End Function
    '----------------LOCKRecord
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            ' Lock failures are reported here and reduced to False, so a caller only has to test
            ' the result.
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function
    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub
    Private Sub ZobrazPomoc()
        ' Opens this form's topic in the application's help file.
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmdoby.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        ' Copying the current record into a new one is done entirely by the browse control.
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuExpExcel.Click
        ' Exports mTableM to an xls file. The three AddressOf callbacks are handed to the exporter
        ' to choose which columns appear, what their headers say and how cell values are rendered.
        CGlobalFrm.ExportTableToXLS(Me, "PracDoby", mTableM, 0, 0, _
                                    AddressOf ViditelnyStlpec, AddressOf NazovStlpca, AddressOf FormatExport, _
                                    CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, _
                                    Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            ' The column name is upper-cased before matching, so these three columns are hidden
            ' whatever their case. Every other column is exported.
            Case "OREZANIEDOBA", "KRATENIEDOBA", "NADCASOREZ"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
    End Function

    ''' <summary>
    ''' Maps each known column name to a Slovak caption passed through the dictionary translation.
    ''' Unknown names keep the raw column name as the header.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "KODDOBA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Kód pracovnej doby", "")
            Case "NAZOVDOBA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
            Case "TYPDOBA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Typ", "")
            Case "POZNAMKADOBA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")
            Case "CASMOZNYOD" : NewS = Main.GlobalLib.PrelozTextSlovnik("Možná prítomnosť od", "")
            Case "CASMOZNYDO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Možná prítomnosť do", "")
            Case "CASPRITOD" : NewS = Main.GlobalLib.PrelozTextSlovnik("Povinná prítomnosť od", "")
            Case "CASPRITDO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Povinná prítomnosť do", "")
            Case "CASFIKTOD" : NewS = Main.GlobalLib.PrelozTextSlovnik("Fiktívna prítomnosť od", "")
            Case "CASFIKTDO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Fiktívna prítomnosť do", "")
            Case "MAXDLZKA" : NewS = Main.GlobalLib.PrelozTextSlovnik("Max. dĺžka", "")
            Case "NADCASMIN" : NewS = Main.GlobalLib.PrelozTextSlovnik("Min. dĺžka pre nadčas", "")
            Case "NADCASMAX" : NewS = Main.GlobalLib.PrelozTextSlovnik("Max. dĺžka pre nadčas", "")
            Case "NADCASZAC" : NewS = Main.GlobalLib.PrelozTextSlovnik("Nadčas od", "")
            Case "PRIPPPOD" : NewS = Main.GlobalLib.PrelozTextSlovnik("Popoludňajší príplatok od", "")
            Case "PRIPPPDO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Popoludňajší príplatok do", "")
            Case "PRIPPPMIN" : NewS = Main.GlobalLib.PrelozTextSlovnik("Min. dĺžka pre popoludňajší príplatok", "")
            Case "PRIPNOOD" : NewS = Main.GlobalLib.PrelozTextSlovnik("Nočný príplatok od", "")
            Case "PRIPNODO" : NewS = Main.GlobalLib.PrelozTextSlovnik("Nočný príplatok do", "")
            Case "PRIPNOMIN" : NewS = Main.GlobalLib.PrelozTextSlovnik("Min. dĺžka pre nočný príplatok", "")
            Case "DENNYFOND" : NewS = Main.GlobalLib.PrelozTextSlovnik("Denný fond", "")
            Case "NOCNAAN" : NewS = Main.GlobalLib.PrelozTextSlovnik("Nočná", "")
            Case Else : NewS = OldS
        End Select
    End Function

    Private Function FormatExport(ByRef ColName As String, ByRef OldS As String, _
                                    ByRef NewS As Object) As String
        ' Only TYPDOBA and NOCNAAN are converted, and every other column passes its text through
        ' unchanged. For example, a TYPDOBA value of r upper-cases to R and exports as Pružná,
        ' while an unlisted code such as X is exported as X.
        Select Case ColName.ToUpper
            Case "TYPDOBA"
                Select Case OldS.ToUpper
                    Case "P" : NewS = "Pevná"
                    Case "R" : NewS = "Pružná"
                    Case "K" : NewS = "Klzavá"
                    Case "V" : NewS = "Voľná"
                    Case Else : NewS = OldS
                End Select
            Case "NOCNAAN"
                ' Only the text True in any case counts as yes. Any other text, including an empty
                ' string, exports as Nie.
                If OldS.ToUpper = "TRUE" Then
                    NewS = "Áno"
                Else
                    NewS = "Nie"
                End If
            Case Else : NewS = OldS
        End Select
    End Function

    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Uses the table name of mCisM together with the data in mTableM.
        CGlobalFrm.ExportTableToTXT(Me, _
            mCisM.TableName, mTableM)
    End Sub

    Private Sub gridObmedz_OnButton1() Handles gridObmedz.OnButton1
        Dim frm As New frmDobyObm
        Dim ObmedzDoby As Obmedzenie
        ' With an empty restrictions table no object is built, so the Nothing check below ends the
        ' handler and the view dialog is never opened without a selection.
        If mCisObmedz.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(gridObmedz.CurrentObject.Row, ObmedzDoby, mCisObmedz) Then Exit Sub
        End If
        If ObmedzDoby Is Nothing Then Exit Sub
        frm.ObmedzDoby = ObmedzDoby
        ' The dialog opens read-only, and only if its Init succeeds.
        frm.modFrm = CGlobalFrm.eModFormulara.modZobrazenie
        If frm.Init Then frm.ShowDialog(Me)
        frm = Nothing
    End Sub

    Private Sub netbrowseDetail1_OnAfterShowControls() Handles netBrowseDetail1.OnAfterShowControls
        ' Each time the detail shows its controls, the extra controls of the detail are set again.
        NastavDoplnkoveOvladanieDetailu()
    End Sub
    Private Sub NastavTlacidlaGridObmedzEDIT()
        ' Everything is enabled first and then disabled when the table is empty, so the buttons
        ' always match the row count. The insert button is not touched here.
        gridObmedz.ButtonEnable(eButtons.btnOpravit, True)
        gridObmedz.ButtonEnable(eButtons.btnOdstranit, True)
        gridObmedz.ButtonEnable(eButtons.btnButton1, True)
        If mTableObmedz.Rows.Count = 0 Then
            gridObmedz.ButtonEnable(eButtons.btnOpravit, False)
            gridObmedz.ButtonEnable(eButtons.btnOdstranit, False)
            gridObmedz.ButtonEnable(eButtons.btnButton1, False)
        End If
    End Sub
    Private Sub NastavTlacidlaGridPauzyEDIT()
        ' Same rule as for the restrictions grid, for edit and delete only.
        gridPauzy.ButtonEnable(eButtons.btnOpravit, True)
        gridPauzy.ButtonEnable(eButtons.btnOdstranit, True)
        If mTablePauzy.Rows.Count = 0 Then
            gridPauzy.ButtonEnable(eButtons.btnOpravit, False)
            gridPauzy.ButtonEnable(eButtons.btnOdstranit, False)
        End If
    End Sub

    Private Sub gridObmedz_OnVlozit() Handles gridObmedz.OnVlozit
        Dim frm As New frmDobyObm

        ' For a new, unsaved record the dialog must not write to the database and works on the
        ' in-memory table. For a saved record it writes directly, keyed by the current record's
        ' KodDoba.
        If netBrowseDetail1.NovyZaznam Then
            frm.ZapisDoDB = False
            frm.TableObmedz = mTableObmedz
        Else
            frm.ZapisDoDB = True
            frm.KodDoba = mPovodnaDoba.KodDoba
        End If

        frm.modFrm = CGlobalFrm.eModFormulara.modNovy
        If netBrowseDetail1.NovyZaznam Then
            frm.TableObmedz = mTableObmedz
        End If
        If Not frm.Init Then Exit Sub
        If frm.ShowDialog(Me) = DialogResult.OK Then
            Me.gridObmedz.ButtonVlozit.Enabled = True
            If Not netBrowseDetail1.NovyZaznam Then
                RefreshObmedz(frm.ObmedzDoby)
            Else 'nový záznam
                ' A new record's restrictions exist only in cisDataTable, so the row gets a local
                ' IDObm one higher than the current maximum. With existing IDs 1, 2 and 5 it gets
                ' 6, and with an empty table it gets 1.
                gridObmedz.SuspendBinding()
                Dim Pol As DataRow = mTableObmedz.NewRow
                mCisObmedz.CreateTableRow(frm.ObmedzDoby, Pol)
                Dim PoslIDObm As Integer = 0
                For Each row As DataRow In mTableObmedz.Rows
                    If row("IDObm") > PoslIDObm Then PoslIDObm = row("IDObm")
                Next
                Pol("IDObm") = PoslIDObm + 1
                mCisObmedz.cisDataTable.Rows.Add(Pol)
                ' Re-pointing mTableObmedz at cisDataTable keeps both names on the same table
                ' before the grid is rebound and moved to the new ID.
                mTableObmedz = mCisObmedz.cisDataTable
                gridObmedz.SetDataBinding(mTableObmedz)
                gridObmedz.FindRow("IDObm", CStr(PoslIDObm + 1), 0)
            End If
            NastavTlacidlaGridObmedzEDIT()
            gridObmedz.GridFocus()
        End If
        frm = Nothing
    End Sub
    ''' <summary>
    ''' PoslednaPol is untyped and read late-bound, so it must expose IDObm. Passing Nothing puts
    ''' the grid on the first row.
    ''' </summary>
    Private Sub RefreshObmedz(ByVal PoslednaPol)
        gridObmedz.SuspendBinding()
        Try
            mCisObmedz.Refresh("")
            gridObmedz.SetAutoColWidth(2, False)
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-RefreshObmedz"))
        Finally
            ' Rebinding sits in Finally, so the grid is bound again even when the reload throws.
            gridObmedz.SetDataBinding(mTableObmedz)
        End Try
        If Not PoslednaPol Is Nothing Then
            ' If the given record is no longer in the reloaded data, for example after it was
            ' deleted, the grid falls back to the first row.
            If Not gridObmedz.FindRow("IDObm", CStr(PoslednaPol.IDObm), 0) Then
                gridObmedz.SetGridPosition(0)
            End If
        Else
            gridObmedz.SetGridPosition(0)
        End If
    End Sub
    Private Sub gridObmedz_OnOdstranit() Handles gridObmedz.OnOdstranit
        Dim delObmedzDoby As Obmedzenie
        ' The position is taken before deletion so it can be restored afterwards.
        Dim Pos As Integer = gridObmedz.GetGridPosition

        If mTableObmedz.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.gridObmedz.CurrentObject.row, delObmedzDoby, mCisObmedz) Then Exit Sub
            ' Deletion continues only on a Yes answer. Any other answer returns focus to the grid
            ' and leaves.
            If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                Cursor.Current = Cursors.WaitCursor
                gridObmedz.EnableMaster(True)
                If Not netBrowseDetail1.NovyZaznam Then
                    Try
                        ' A CDSException from the database delete is shown, and the reload below
                        ' still runs either way.
                        mCisObmedz.DeleteRecord(delObmedzDoby)
                    Catch ex As CalriTro.CDSException
                        CGlobalFrm.MessageException(ex)
                    End Try
                    RefreshObmedz(delObmedzDoby)
                Else 'nový záznam
                    ' For a new record the row is taken from cisDataTable by grid position, so
                    ' grid rows must be in the same order as the table's rows.
                    Dim iRow As Integer = gridObmedz.GetGridPosition
                    gridObmedz.SuspendBinding()
                    Dim delRow As DataRow = mCisObmedz.cisDataTable.Rows(iRow)
                    mCisObmedz.cisDataTable.Rows.Remove(delRow)
                    If mCisObmedz.cisDataTable.Rows.Count = 0 Then
                        mCisObmedz.cisDataTable.Clear()
                    End If
                    mTableObmedz = mCisObmedz.cisDataTable
                    gridObmedz.SetDataBinding(mTableObmedz)
                End If
            Else
                gridObmedz.GridFocus()
                Exit Sub
            End If
            NastavTlacidlaGridObmedzEDIT()
            Cursor.Current = Cursors.Default
            ' The earlier position is restored only while rows remain.
            If mTableObmedz.Rows.Count > 0 Then
                gridObmedz.SetGridPosition(Pos)
            End If
            delObmedzDoby = Nothing
        End If
    End Sub

    Private Sub gridObmedz_OnOpravit() Handles gridObmedz.OnOpravit
        Dim ObmedzDoby As Obmedzenie
        Dim frm As New frmDobyObm

        ' With an empty table ObmedzDoby stays Nothing and is passed to the dialog as is.
        If mCisObmedz.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(gridObmedz.CurrentObject.Row, ObmedzDoby, mCisObmedz) Then
                Exit Sub
            End If
        End If

        ' Same split as for inserting. A new record has no saved code yet, so KodDoba is blank and
        ' the dialog must not write to the database.
        If Me.netBrowseDetail1.NovyZaznam Then
            frm.ZapisDoDB = False
            frm.KodDoba = ""
        Else
            frm.ZapisDoDB = True
            frm.KodDoba = mPovodnaDoba.KodDoba
        End If

        frm.modFrm = CGlobalFrm.eModFormulara.modOprava
        frm.ObmedzDoby = ObmedzDoby
        If Not frm.Init Then Exit Sub
        If frm.ShowDialog(Me) = DialogResult.OK Then
            gridObmedz.EnableMaster(True)
            If Not netBrowseDetail1.NovyZaznam Then
                RefreshObmedz(frm.ObmedzDoby)
            Else 'nový záznam
                ' For a new record the edited values are written back into the grid's current
                ' DataRow in place, without rebinding.
                If Not (gridObmedz.CurrentObject Is Nothing) Then
                    Dim Pol As DataRow = gridObmedz.CurrentObject.Row
                    mCisObmedz.CreateTableRow(frm.ObmedzDoby, Pol)
                    NastavTlacidlaGridObmedzEDIT()
                End If
            End If
            gridObmedz.GridFocus()
        End If
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Each type option calls NastavTypDoby only while the detail allows editing, so changes made
    ''' while editing is disabled do not run it.
    ''' </summary>
    Private Sub opPevna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opPevna.CheckedChanged
        If netBrowseDetail1.EnableEdit Then
            NastavTypDoby()
        End If
    End Sub

    Private Sub opPruzna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opPruzna.CheckedChanged
        If netBrowseDetail1.EnableEdit Then
            NastavTypDoby()
        End If
    End Sub

    Private Sub opKlzava_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opKlzava.CheckedChanged
        If netBrowseDetail1.EnableEdit Then
            NastavTypDoby()
        End If
    End Sub

    Private Sub opVolna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opVolna.CheckedChanged
        If netBrowseDetail1.EnableEdit Then
            NastavTypDoby()
        End If
    End Sub

    Private Sub opNeobmedzena_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles opNeobmedzena.CheckedChanged
        If netBrowseDetail1.EnableEdit Then
            NastavTypDoby()
        End If
    End Sub
End Class
