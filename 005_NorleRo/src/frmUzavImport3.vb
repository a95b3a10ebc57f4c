' Imports monthly overtime carry-over values from an Excel sheet into the closing records. The
' user picks a file and states whether durations are times or decimal numbers. On confirm, the
' sheet is read through OleDb and rows are counted up to the first blank employee number. After
' the user agrees, each row gets a closing record for its employee, month and year, inserted first
' if missing, and that record's carry-over is then updated. ZakazPotvrdit locks the controls while
' this runs, and Option Compare Text makes string comparisons case-insensitive.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports CalriTro
Imports SelvelioCalc
Imports ControlLib

Partial Public Class frmUzavImport3
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Reused for every imported row; only its WhereString changes between rows.
    ''' </summary>
    Private mCisM As UzavOp
    Private mTableM As System.Data.DataTable
    ''' <summary>
    ''' Set True when the dialog is cancelled, and False after a finished import or after the user
    ''' declines it.
    ''' </summary>
    Public Chyba As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The provider setting "0" selects the xlsx filter, any other value the xls one. The file's
    ''' existence is checked only on confirm, since CheckFileExists is off.
    ''' </summary>
    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        If GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            eSubor.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' The handler sets pokracuj to tell the base form whether the dialog may close.
    ''' </summary>
    Private Sub frmUzavImport3_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim chyby As Boolean = False
        If Not System.IO.File.Exists(eSubor.Text) Then
            MessageWDS("165")
            pokracuj = False
            Return
        End If
        ' The chosen format decides how NADCAS_PRENOS is parsed further down.
        If Not opTrvanieDC.Checked And Not opTrvanieCas.Checked Then
            MsgBox("Vyberte formát údajov vstupného súboru.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            pokracuj = False
            Return
        End If
        ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim subor As String = eSubor.Text

        Dim Tabula As New DataTable
        Dim i As Integer
        Dim poc As Integer, rozsah As Integer
        Dim riadok As DataRow
        Dim Uzav As Uzav
        Dim mesiac As Integer
        Dim rok As Integer
        Dim nadcas As String

        'Otvorenie MS Excel a načítanie hodnôt v importnom súbore do tabuľky Tabula
        Dim connString As String
        Try
            connString = GlobalLib.GetExcelImportProviderConnString(subor)
            ' The workbook must contain a sheet named Uzav with the columns OSOBNE_CISLO, ROK,
            ' MESIAC and NADCAS_PRENOS.
            Dim daKontrola As OleDbDataAdapter = New OleDbDataAdapter("SELECT * FROM [Uzav$]", connString)
            daKontrola.Fill(Tabula)
            daKontrola.Dispose()
        Catch cdse As CDSException
            MessageException(cdse)
            chyby = True
        Catch ex As Exception
            Dim dse As New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1")
            MessageException(dse)
            chyby = True
        End Try

        poc = 0
        ' Counting stops at the first empty employee number, so rows after a gap are ignored. For
        ' example, with rows 0–4 filled and row 5 blank, poc is 5. Appending "" turns DBNull into
        ' an empty string.
        For i = 0 To Tabula.Rows.Count - 1
            If Trim(Tabula.Rows(i).Item("OSOBNE_CISLO") & "") = "" Then Exit For
            poc = poc + 1
        Next i
        If poc = 0 Then
            MessageWDS("316")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        'Overenie či nezrusit prevod
        If MessageWDS("162", poc) = MsgBoxResult.No Then
            ' Declining the prompt, which shows the row count, ends without marking an error and
            ' unlocks the form.
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        Else
            ZakazPotvrdit(True)
        End If

        ' The bar runs from 0 to the counted rows and advances to i + 1 after each row is read.
        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = poc
        prbPriebeh.Value = 0

        chyby = False
        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        mCisM = New UzavOp(False)
        mCisM.TableName = "dsUzav"
        mCisM.Init(GlobalLib.DBConnection)

        Dim znamenie As Boolean = False
        rozsah = poc - 1
        For i = 0 To rozsah
            riadok = Tabula.Rows(i)

            Try
            rok = riadok.Item("ROK")
            mesiac = riadok.Item("MESIAC")
            prbPriebeh.Value = i + 1

            ' Single quotes are doubled so that a number like O'B stays inside the SQL literal as
            ' O''B.
            mCisM.WhereString = "OsCislo ='" & Replace(riadok.Item("OSOBNE_CISLO") & "", "'", "''") & "' AND " & _
                                "MesiacUzav=" & mesiac & " AND " & "RokUzav=" & rok
                ' Clearing the previous row's results keeps cisDataTable limited to the current
                ' employee and period.
                If Not mCisM.cisDataTable Is Nothing Then mCisM.cisDataTable.Clear()
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

                ' A missing record is inserted first so that the carry-over update below has a row
                ' to change.
                If mTableM.Rows.Count = 0 Then
                    Uzav = New Uzav
                    Uzav.OsCislo = riadok.Item("OSOBNE_CISLO")
                    Uzav.MesiacUzav = mesiac
                    Uzav.RokUzav = rok
                    Uzav.PriznOpravaUzav = "1"
                    Uzav.UzavDat = Date.Today
                    Uzav.UzavOC = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    mCisM.InsertRecord(Uzav)
                    Uzav = Nothing
                End If
                znamenie = False

                'Zápis údajov importného súboru

                Uzav = New Uzav
                Uzav.OsCislo = riadok.Item("OSOBNE_CISLO")
                Uzav.MesiacUzav = mesiac
                Uzav.RokUzav = rok
                ' A leading minus is removed and remembered, and the magnitude is passed with Not
                ' znamenie as the sign flag. For example, "-1:30" gives nadcas "1:30" and flag
                ' False.
                nadcas = Trim(riadok.Item("NADCAS_PRENOS"))
                If Mid(nadcas, 1, 1) = "-" Then
                    znamenie = True
                    nadcas = Mid(nadcas, 2)
                End If

                If opTrvanieCas.Checked Then
                    Uzav.NadcasPrenosUzav = HMTime.VratKladZapCasUzav(nadcas, Not znamenie)
                Else
                    ' In decimal mode the number is first converted to a string by
                    ' DesCisloToString, then handled like a time value.
                    Uzav.NadcasPrenosUzav = HMTime.VratKladZapCasUzav(HMTime.DesCisloToString(CDec(nadcas)), Not znamenie)
                End If
                Uzav.PriznOpravaUzav = "1"
                Uzav.UzavDat = Date.Today
                Uzav.UzavOC = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                mCisM.UpdateRecordNadcasPrenos(Uzav)
                Uzav = Nothing
            Catch cdse As CDSException
                MessageException(cdse)
                Cursor.Current = Cursors.Default
                chyby = True
            Catch ex As Exception
                Dim dse As New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3")
                MessageException(dse)
                Cursor.Current = Cursors.Default
                chyby = True
            End Try
            ' The first failing row stops the import, and rows already written remain. The form is
            ' unlocked and stays open.
            If chyby Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next i
        ' After success the controls stay disabled and the dialog is allowed to close.
        MessageWDS("171")
        pokracuj = True
        Chyba = False
    End Sub

    Private Sub frmUzavImport3_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables the file input and both buttons. False re-enables them and clears the status
    ''' text and progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not zakaz
        cmdFileOpen.Enabled = Not zakaz
        ButtonOK.Enabled = Not zakaz
        ButtonZrusit.Enabled = Not zakaz
        If zakaz = False Then
            lblStav.Text = ""
            lblStav.Refresh()
            prbPriebeh.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' CreateCisObj is called late-bound on CisOp. Any exception is shown to the user and reported
    ''' as False instead of being rethrown.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            MessageException(ex)
            Return False
        Catch ex As Exception
            Dim dse As New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj")
            MessageException(dse)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the UzavPrer records matching a fixed filter: year 2009, months below 10, code O05.
    ''' Its local mCisM hides the form's field of the same name.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim conditionStr As String = "RokUzav =2009 AND MesiacUzav < 10 and KodPrerus = 'O05'"
            Dim mCisM As New UzavPrerOp
            mCisM.Init(GlobalLib.DBConnection)
            mCisM.TableName = "dsUzavPrer"
            mCisM.WhereString = conditionStr
            mCisM.DeleteRecordUzavPrer()
            MsgBox("Odstránenie prebehlo v poriadku.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
        Catch ex As Exception
            MsgBox("Chyba: " & ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

End Class
