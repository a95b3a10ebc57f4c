' Imports interruption records from the "Prerusenia" sheet of a chosen Excel file into the
' interruption code list. The confirm handler reads the sheet through OleDb and counts rows up to
' the first blank code. It asks the user to confirm that count, then checks required columns,
' empty cells and widths, and only then starts writing. The write pass looks up each code and
' inserts only codes not yet stored, filling fixed defaults. ZakazPotvrdit locks the form's
' controls during the run and unlocks and resets them on every exit that follows a lock.
Option Compare Text
Option Explicit On 


Imports CalriTro


Public Class frmPreruseniaImport
    Inherits NorleRo.AfrmOkZrusit

    '///////////////////////////////// Konštanty ////////////////////////////////////
    Private Const cPocetStlpcov As Integer  = 3

    '///////////////////////////////// Premenné /////////////////////////////////////
    Private mCisM                           As PrerusenieOp
    Private mTableM                         As DataTable
    ''' <summary>
    ''' Set to True when the user cancels and to False when the import completes or stops on certain
    ''' checks.
    ''' </summary>
    Public Chyba                            As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '////////////////////////////////// Udalosti ////////////////////////////////////
    Private Sub cmdFileOpen_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles cmdFileOpen.Click
        ' The file is not required to exist here; the confirm handler checks existence before
        ' reading.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' A provider setting of "0" offers .xlsx files; any other value offers .xls files.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0"  Then  
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then eSubor.Text = dlgOpen.FileName
    End Sub

    Private Sub frmPreruseniaImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim Stav                    As Boolean = False
        Dim ExcelSubor              As String
        Dim ExcelTable              As DataTable
        Dim RecordCount             As Integer
        Dim IterRec                 As Integer
        Dim ExcelRow                As DataRow
        Dim StlpceNadpis()          As String
        Dim StlpceSirka()           As Integer
        Dim IterStlpce              As Integer
        Dim ImportOK                As Boolean
        Dim IterCol                 As Integer
        Dim NoWrite                 As Boolean
        Dim Prerusenie              As Prerusenie
        Dim ConnStr                 As String

        If Not System.IO.File.Exists(eSubor.Text)  Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ' Locks the input controls and buttons so the user cannot start a second run or cancel
        ' midway.
        ZakazPotvrdit(True)

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        ExcelSubor = eSubor.Text
        ExcelTable = New DataTable()
        Try
            ConnStr = main.GlobalLib.GetExcelImportProviderConnString(ExcelSubor)
            ' The sheet name is fixed, so a workbook without a "Prerusenia" sheet fails here and
            ' ends in the error branch below.
            Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM [Prerusenia$]", ConnStr)
            da.Fill(ExcelTable)
            da.Dispose
                
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Stav = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            Stav = True
        End Try
        If Stav Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If
        RecordCount = 0
        ' Without the code column, the row count below could not be taken, so this column is
        ' checked before the others.
        If Not ExcelTable.Columns.Contains("KODPRERUS") Then
            CMsgText.MessageWDS("168", "KODPRERUS", "", "")
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If
        ' Counting stops at the first row with an empty code. Rows after a blank code are never
        ' imported, even if they hold data.
        For IterRec = 0 To ExcelTable.Rows.Count - 1
            If Trim(ExcelTable.Rows(IterRec)("KODPRERUS") & "") = ""  Then Exit For
            RecordCount = RecordCount + 1
        Next IterRec

        If RecordCount = 0  Then
            MsgBox("V zadanom súbore nie je žiadne prerušenie pre import.", MsgBoxStyle.Exclamation)
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' Asks the user to confirm the count; answering No unlocks the form and writes nothing.
        If CMsgText.MessageWDS("162", CStr(RecordCount), "", "")  = MsgBoxResult.No  Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()

        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = RecordCount
        prbPriebeh.Value = 0

        Stav = False
        IterStlpce = 1
        ReDim StlpceNadpis(3)
        StlpceNadpis(0)       =           "KODPRERUS"   
        StlpceNadpis(1)       =           "NAZOVPRERUS" 
        StlpceNadpis(2)       =           "KODPAM"
        ReDim StlpceSirka(3)
        ' Maximum trimmed lengths, matched by index to the column names above. For example, a
        ' 101-character name fails the width check.
        StlpceSirka(0)   =          10         
        StlpceSirka(1)   =          100        
        StlpceSirka(2)   =          20         
        IterStlpce = 0
        ' Checks that all three required columns exist; matching ignores case because both sides
        ' are upper-cased.
        Do
            ImportOK = False
            For Each ExcelCol As DataColumn In ExcelTable.Columns
                If ExcelCol.ToString.ToUpper = StlpceNadpis(IterStlpce).ToUpper Then ImportOK = True
            Next

            If Not ImportOK  Then
                CMsgText.MessageWDS("168", StlpceNadpis(IterStlpce), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            IterStlpce = IterStlpce + 1
        Loop While IterStlpce <= 2

        ' IterStlpce now counts rows from 1 and drives the progress bar. Messages report
        ' IterStlpce + 1, so the first data row is reported as row 2.
        IterStlpce = 1
        ' All rows are validated before any write, so a bad cell stops the import with nothing
        ' stored.
        For IterRec = 0 To RecordCount - 1
            ExcelRow = ExcelTable.Rows(IterRec)
            prbPriebeh.Value = IterStlpce
            For IterCol = 0 To 2
                ' Cells are trimmed and appended to an empty string, so a null cell counts as
                ' empty.
                If Trim(ExcelRow(StlpceNadpis(IterCol))  & "") = ""  Then
                    CMsgText.MessageWDS("167", StlpceNadpis(IterCol), CStr(IterStlpce + 1), "")
                    Stav = True
                    Exit For
                End If
            Next IterCol
            If Stav Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            For IterCol = 0 To 2
                ' Compares the trimmed length with the limit in StlpceSirka at the same index.
                If Len(Trim(ExcelRow(StlpceNadpis(IterCol))  & "") ) > StlpceSirka(IterCol)  Then
                    CMsgText.MessageWDS("169", StlpceNadpis(IterCol), CStr(IterStlpce + 1), "")
                    Stav = True
                    Exit For
                End If
            Next
            If Stav Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            IterStlpce = IterStlpce + 1
        Next IterRec

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()
        mCisM = New PrerusenieOp
        mCisM.TableName = "dsPrerusenie"
        ' All three validation passes found no problem, so Stav is still False when writing
        ' starts.
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        For IterRec = 0 To RecordCount - 1
            ExcelRow = ExcelTable.Rows(IterRec)
            prbPriebeh.Value = IterRec + 1
            NoWrite = True

            ' Single quotes in the code are doubled so the value stays a single SQL string
            ' literal.
            mCisM.WhereString = "KodPrerus ='" & CStr(ExcelRow(StlpceNadpis(0)) & "").Replace("'", "''") & "'"
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Stav = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                Cursor.Current = Cursors.Default
                Stav = True
            End Try
            If Stav Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            ' If the code already exists, the stored record is turned into an object and nothing
            ' is inserted for this row. The loaded table is cleared before the next lookup.
            If mTableM.Rows.Count > 0 Then
                NoWrite = False
                FrmCreateCisObj(mTableM.Rows(0), Prerusenie, mCisM)
                mTableM.Clear()
            End If

            If Prerusenie Is Nothing Then
                Prerusenie = New Prerusenie
            End If
            ' Only new codes reach this branch. They get their text from the sheet and fixed
            ' defaults for every other field.
            If NoWrite Then
                ' The code and KODPAM cells were checked as non-empty above, so they are read
                ' without the null guard.
                Prerusenie.KodPrerus = Trim(ExcelRow(StlpceNadpis(0)))
                Prerusenie.NazovPrerus = Trim(ExcelRow(StlpceNadpis(1)) & "")
                Prerusenie.KodPAM = Trim(ExcelRow(StlpceNadpis(2)))

                Prerusenie.PracDoba = "1"
                Prerusenie.PrichodAN = False
                Prerusenie.DalsiDen = "0"
                Prerusenie.PrioritaAN = False
                Prerusenie.CelodenneAN = False
                Prerusenie.PrerusTerm = False
                Prerusenie.TypPrerus = "1"
                ' The short name copies the KODPAM value, which the width check limits to 20
                ' characters.
                Prerusenie.SkratkaPrerus = Prerusenie.KodPAM
                Prerusenie.KodPrerusOdchod = ""
                ' The order number is the zero-based row index, so the first imported row gets 0.
                Prerusenie.PoradCislo = IterRec
                Prerusenie.NazovPrerusTerm = ""

                Try
                    ' An insert failure stops the import, but rows inserted earlier in this loop
                    ' stay stored.
                    mCisM.InsertRecord(Prerusenie)
                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    Cursor.Current = Cursors.Default
                    Stav = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick4"))
                    Cursor.Current = Cursors.Default
                    Stav = True
                End Try
                If Stav Then
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Exit Sub
                End If
            End If
            ' Reset so the next row builds a fresh object instead of reusing this one.
            Prerusenie = Nothing
        Next

        CMsgText.MessageWDS("171", "", "", "")

        ' Reached only after every counted row was either found or inserted; setting pokracuj lets
        ' the base form proceed.
        pokracuj = True
        Chyba = False

    End Sub

    Private Sub frmPreruseniaImport_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = True
    End Sub

    '////////////////////////////////// Procedúry, funkcie //////////////////////////

    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        ' A value of True disables input and buttons. A value of False enables them, clears the
        ' status text and resets the progress bar.
        Me.eSubor.Enabled = Not zakaz
        Me.cmdFileOpen.Enabled = Not zakaz
        Me.ButtonOK.Enabled = Not zakaz
        Me.ButtonZrusit.Enabled = Not zakaz
        If Not zakaz Then
            Me.lblStav.Text = ""
            Me.lblStav.Refresh()
            Me.prbPriebeh.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj on CisOp through late binding and passes the built object back through
    ''' NewObj. It returns False after showing the error if the call throws.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

End Class
