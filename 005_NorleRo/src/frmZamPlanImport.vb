' Imports a monthly plan value per employee from the PlanZam sheet of an Excel workbook into the
' plan table. On confirm, the sheet is read through OLE DB into a DataTable whose columns from
' index 2 onward are named by employee numbers and whose rows carry Mesiac and Rok. Every such
' column is checked against the employee register before anything is written. After the user
' accepts the count, each employee-month cell deletes the old record and, unless it holds -1,
' inserts a new one. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Public Class frmZamPlanImport
    Inherits AfrmOkZrusit

    'sprostredkuje pripojenie k databaze
    Private mCisM As CalriTro.ZamPlanOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Set to True by the cancel handler; the confirm handler reads it after each stage and clears
    ''' it on exit.
    ''' </summary>
    Public Chyba As Boolean

    ''' <summary>
    ''' A provider setting other than "0" offers .xls files, and "0" offers .xlsx. CheckFileExists
    ''' is off, so any name is accepted here; the confirm handler checks that the file exists.
    ''' </summary>
    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        If Main.GlobalLib.Nastavenia.ExcelImportProvider <> "0" Then
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        End If
        If dlgOpen.ShowDialog(Me) = vbOK Then eSubor.Text = dlgOpen.FileName
    End Sub

    ''' <summary>
    ''' pokracuj tells the caller whether to proceed. It is set False on every failure or refusal,
    ''' and True only after all cells are written.
    ''' </summary>
    Private Sub frmZamPlanImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim iStav As Boolean = False
        'teraz sa importuje vsetko z daneho suboru
        If Not System.IO.File.Exists(eSubor.Text) Then 'kontrola existencie
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ' Locks the inputs and buttons while the workbook is read; every early exit below unlocks
        ' them again.
        ZakazPotvrdit(True)
        'cez provider
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()
        Dim sFileName As String = eSubor.Text
        Dim zdroj As New DataTable

        'nacitanie zdroja
        Try
            Dim lPripojStr As String = Main.GlobalLib.GetExcelImportProviderConnString(sFileName)
            ' The sheet must be named PlanZam; the connection string comes from the configured
            ' provider.
            Dim da As New OleDbDataAdapter("SELECT * FROM [PlanZam$]", lPripojStr)
            da.Fill(zdroj)
            da.Dispose()
        Catch df As CalriTro.CDSException
            CGlobalFrm.MessageException(df)
            iStav = True
        Catch d As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(d.Message, d, Name & "-OnPotvrditClick1"))
            iStav = True
        End Try

        ' Stops on a read failure or a pending cancel, and clears Chyba so the next attempt starts
        ' clean.
        If Chyba OrElse iStav Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        Dim rozsahZamestnancov As Integer
        Dim zamestnanci As New CalriTro.ZamestnanecOp
        zamestnanci.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Try
            'skontroluje zamestnancov v zdroji oproti databaze
            zamestnanci.LoadData()
            ' The first two columns are skipped. For example, a sheet with 5 columns checks
            ' indices 2, 3 and 4, and each one must match exactly one OsCislo. Apostrophes are
            ' doubled so the name fits the Select filter syntax.
            For rozsahZamestnancov = 2 To zdroj.Columns.Count - 1
                If zamestnanci.cisDataTable.Select("OsCislo='" & Replace(zdroj.Columns(rozsahZamestnancov).ColumnName, "'", "''") & "'").Length <> 1 Then
                    MsgBox("Zamestnanec s osobným číslom " & zdroj.Columns(rozsahZamestnancov).ColumnName & " sa nenachádza v evidencii.", MsgBoxStyle.Exclamation)
                    zamestnanci = Nothing
                    Chyba = False
                    pokracuj = False
                    ZakazPotvrdit(False)
                    Exit Sub
                End If
            Next

        Catch dfg As CalriTro.CDSException
            CGlobalFrm.MessageException(dfg)
            Cursor.Current = Cursors.Default
            iStav = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            iStav = True
        End Try

        If Chyba OrElse iStav Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' The count passed to message 162 includes the two skipped columns, so 5 columns report 5
        ' although only 3 employees are written.
        If CMsgText.MessageWDS("162", zdroj.Columns.Count, "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)
        prbPriebeh.Minimum = 0
        ' The progress value is set to the column index, so the bar reaches its maximum on the
        ' last employee column.
        prbPriebeh.Maximum = zdroj.Columns.Count - 1
        prbPriebeh.Value = 0

        iStav = False
        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        mCisM = New CalriTro.ZamPlanOp
        mCisM.TableName = "dsZamPlan"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Dim mesiace As Integer
        Dim nove As CalriTro.ZamPlan
        Dim zamestnanec As String
        Dim zapis As Boolean
        Dim fond As String = Nothing

        Try
            For rozsahZamestnancov = 2 To zdroj.Columns.Count - 1
                prbPriebeh.Value = rozsahZamestnancov
                zamestnanec = zdroj.Columns(rozsahZamestnancov).ColumnName
                For mesiace = 0 To zdroj.Rows.Count - 1
                    nove = New CalriTro.ZamPlan
                    nove.OsCislo = zamestnanec
                    nove.PlanZamMesiac = CType(zdroj.Rows(mesiace).Item("Mesiac"), Integer)
                    nove.PlanZamRok = CType(zdroj.Rows(mesiace).Item("Rok"), Integer)
                    ' A cell value of -1 marks a cleared month; no new record is written for it.
                    zapis = (zdroj.Rows(mesiace).Item(zamestnanec) <> -1) 'nebola vymazana
                    If zapis Then fond = CalriTro.HMTime.DesCisloToString(CType(zdroj.Rows(mesiace).Item(zamestnanec), Decimal))
                    ' The old record is always deleted first. A -1 cell therefore removes that
                    ' month's plan, and any other value replaces the plan instead of duplicating
                    ' it.
                    mCisM.DeleteRecord(nove) 'zmaze sa pripadna stara hodnota
                    nove = Nothing

                    If zapis Then
                        'ulozenie
                        nove = New CalriTro.ZamPlan
                        nove.OsCislo = zamestnanec
                        nove.PlanZamMesiac = CType(zdroj.Rows(mesiace).Item("Mesiac"), Integer)
                        nove.PlanZamRok = CType(zdroj.Rows(mesiace).Item("Rok"), Integer)
                        nove.PlanZamFond = fond

                        mCisM.InsertRecord(nove)
                        nove = Nothing
                    End If
                Next
            Next

        Catch df As CalriTro.CDSException
            CGlobalFrm.MessageException(df)
            Cursor.Current = Cursors.Default
            iStav = True
        Catch d As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(d.Message, d, Name & "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            iStav = True
        End Try

        If iStav Then
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ' Reached only when every cell was processed without an exception.
        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True
        Chyba = False
    End Sub

    Private Sub frmZamPlanImport_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables the inputs and both buttons. False enables them again and resets the status
    ''' text and the progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not zakaz
        cmdFileOpen.Enabled = Not zakaz
        ButtonOK.Enabled = Not zakaz
        ButtonZrusit.Enabled = Not zakaz
        If Not zakaz Then
            lblStav.Text = ""
            lblStav.Refresh()
            prbPriebeh.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj on CisOp through late binding. It returns False after showing any
    ''' exception, so the caller only has to check the result.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch df As CalriTro.CDSException
            CGlobalFrm.MessageException(df)
            Return False
        Catch e As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(e.Message, e, Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

End Class
