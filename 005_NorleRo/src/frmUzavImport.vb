' Imports a worksheet named Uzav, holding per-employee interruption amounts, into closing records
' for the month and year typed on the form. The confirm handler checks the inputs and reads the
' sheet through OLE DB. It then checks each code column against the interruption catalogue, counts
' rows up to the first blank personal number and asks the user to confirm. For each counted row it
' creates a closing header if one is missing, and it replaces one detail record per code column.
' ZakazPotvrdit locks the controls while this runs and unlocks them on each failure or refusal;
' with Option Compare Text, string comparisons here ignore case.
Option Compare Text
Imports CalriTro
Public Class frmUzavImport

    Private Const cPocetStlpcov As Integer = 11
    ''' <summary>
    ''' Header operation object and the table it last loaded; both are created anew on each
    ''' confirmed import and reused for every sheet row.
    ''' </summary>
    Private mCisM As UzavOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Detail operation object; its WhereString is rebuilt for each code before the
    ''' delete-then-insert pair.
    ''' </summary>
    Private mCisUP As UzavPrerOp
    Private mTableUP As DataTable
    ''' <summary>
    ''' Set True only by the cancel handler; the confirm handler sets it False on its load-error,
    ''' catalogue-error, empty-sheet, refusal and success paths.
    ''' </summary>
    Public Chyba As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' Nonexistent names are accepted here; the confirm handler checks that the file exists.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' Setting "0" selects the xlsx format and any other value selects xls, so the filter
        ' matches the provider used when reading.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If
        If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eSubor.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' Reports through pokracuj whether the import completed; each failure or refusal sets it False
    ''' before leaving.
    ''' </summary>
    Private Sub frmUzavImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim stavChyby As Boolean = False
        If Not System.IO.File.Exists(Me.eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Return
        End If
        If Trim(Me.eMesiac.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblMesiac.Text, "", "")
            pokracuj = False
            Me.eMesiac.TextBoxFocus()
            Exit Sub
        End If
        If Trim(Me.eRok.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblRok.Text, "", "")
            pokracuj = False
            Me.eRok.TextBoxFocus()
            Exit Sub
        End If

        ' stavChyby is still False here, so this always takes the Else branch and locks the
        ' controls before loading.
        If stavChyby Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        Else
            ZakazPotvrdit(True)
        End If
        Me.lblStav.Text = "Načítanie údajov"
        Me.lblStav.Refresh()
        Dim filename As String = Me.eSubor.Text

        Dim xlsData As New Data.DataTable

        Dim importConnString As String
        Try
            importConnString = Main.GlobalLib.GetExcelImportProviderConnString(filename)
            ' Reads the whole Uzav sheet. The code relies on the first sheet row supplying column
            ' names: OSOBNE_CISLO for personal numbers and interruption codes for the other
            ' columns.
            Dim dataAdapter As New OleDb.OleDbDataAdapter("SELECT * FROM [Uzav$]", importConnString)
            dataAdapter.Fill(xlsData)
            dataAdapter.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            stavChyby = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrditClick1"))
            stavChyby = True
        End Try

        If stavChyby Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        'KONTROLA prerušení-Check ŽE SA VŠADE NACHÁDZAJÚ V ČÍSELNÍKU
        Dim cis As New PrerusenieOp

        Dim r1 As Integer
        Dim r As Integer
        Dim pocitadlo As Integer
        Dim riadok As System.Data.DataRow

        cis.TableName = "dsPrerusenie"

        cis.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Try ' 3-check

            cis.LoadData()
            ' Starts at column 1 to skip the first column. Each code must match exactly one
            ' catalogue row, so a missing code or a duplicated catalogue code stops the import
            ' before anything is written.
            For r1 = 1 To xlsData.Columns.Count - 1
                If cis.cisDataTable.Select("KodPrerus='" & xlsData.Columns(r1).ColumnName & "'").Length <> 1 Then
                    MsgBox("Prerušenie s kódom " & xlsData.Columns(r1).ColumnName & " sa nenachádza v číselníku prerušení a príplatkov.", MsgBoxStyle.Exclamation)
                    cis = Nothing
                    stavChyby = True
                    Exit For
                End If
            Next

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            stavChyby = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrditClick3"))
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            stavChyby = True
        End Try

        If stavChyby Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If


        pocitadlo = 0
        ' Counting stops at the first blank personal number. With rows A, B, blank, C, pocitadlo
        ' becomes 2 and row C is never imported.
        For r = 0 To xlsData.Rows.Count - 1
            If Trim(xlsData.Rows(r)("OSOBNE_CISLO") & "") = "" Then Exit For
            pocitadlo = pocitadlo + 1

        Next
        If pocitadlo = 0 Then
            CMsgText.MessageWDS("316", "", "", "")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        ElseIf CMsgText.MessageWDS("162", pocitadlo, "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        Else
            ZakazPotvrdit(True)
        End If

        Me.prbPriebeh.Minimum = 0
        ' The bar's maximum is the counted row total, and it is set to r + 1 as each row begins.
        Me.prbPriebeh.Maximum = pocitadlo
        Me.prbPriebeh.Value = 0

        stavChyby = False

        Me.lblStav.Text = "Zápis údajov"
        Me.lblStav.Refresh()


        Me.mCisM = New UzavOp(False)
        Me.mCisM.TableName = "dsUzav"
        Me.mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Me.mCisUP = New UzavPrerOp
        Me.mCisUP.TableName = "dsUzavPrer"
        Me.mCisUP.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Dim NewID As Integer


        For r = 0 To pocitadlo - 1
            riadok = xlsData.Rows(r)
            Dim novyUzav As Uzav
            Dim novyUzavPrer As UzavPrer
            Dim i As Integer
            Dim ssDouble As Decimal

            Me.prbPriebeh.Value = r + 1

            ' Apostrophes in the personal number are doubled for the SQL literal, but the month
            ' and year text is inserted as typed.
            Me.mCisM.WhereString = "OsCislo ='" & Replace(riadok("OSOBNE_CISLO") & "", "'", "''") & "' AND " & "MesiacUzav=" & Me.eMesiac.tbText & " AND " & "RokUzav=" & Me.eRok.tbText

            Try ' 3-check
                ' Clears the previous row's rows so that the row count below reflects only this
                ' employee.
                If Not Me.mCisM.cisDataTable Is Nothing Then
                    Me.mCisM.cisDataTable.Clear()
                End If

                Me.mCisM.LoadData()
                Me.mTableM = Me.mCisM.cisDataTable

                ' A header is inserted only when none exists for this person, month and year; an
                ' existing header is left as it is.
                If Me.mTableM.Rows.Count = 0 Then
                    'Nová uzávierka 
                    novyUzav = New Uzav
                    novyUzav.OsCislo = riadok("OSOBNE_CISLO")
                    novyUzav.MesiacUzav = CType(Me.eMesiac.tbText, Integer)
                    novyUzav.RokUzav = CType(Me.eRok.tbText, Integer)
                    novyUzav.UzavDat = System.DateTime.Today
                    novyUzav.UzavOC = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    Me.mCisM.InsertRecord(novyUzav, NewID)
                    novyUzav = Nothing
                End If
                For i = 1 To xlsData.Columns.Count - 1
                    novyUzavPrer = New UzavPrer
                    novyUzavPrer.OsCislo = riadok("OSOBNE_CISLO")
                    novyUzavPrer.MesiacUzav = CType(Me.eMesiac.tbText, Integer)
                    novyUzavPrer.RokUzav = CType(Me.eRok.tbText, Integer)
                    novyUzavPrer.KodPrerus = xlsData.Columns(i).ColumnName

                    ' A cell that cannot convert to Decimal, such as an empty one, throws, and the
                    ' whole import stops at this row.
                    ssDouble = CDec(riadok(xlsData.Columns(i).ColumnName))

                    novyUzavPrer.DlzkaUzavPrer = HMTime.DesCisloToString(ssDouble)

                    ' Deleting the matching record before inserting means a repeated import
                    ' replaces the amount for each code rather than adding a second record.
                    Me.mCisUP.WhereString = "OsCislo='" & Replace(novyUzavPrer.OsCislo, "'", "''") & "' AND RokUzav=" & novyUzavPrer.RokUzav & " AND MesiacUzav=" & novyUzavPrer.MesiacUzav & _
                            " AND KodPrerus='" & Replace(novyUzavPrer.KodPrerus, "'", "''") & "'"
                    Me.mCisUP.DeleteRecordUzavPrer()
                    Me.mCisUP.InsertRecord(novyUzavPrer)
                    novyUzavPrer = Nothing
                Next
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                stavChyby = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrditClick3"))
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                stavChyby = True
            End Try

            ' Rows written before the failing one stay in the database, because each row is saved
            ' as it is processed.
            If stavChyby Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next

        ' ZakazPotvrdit(False) is not called on this path, so the controls stay locked after a
        ' successful import.
        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True
        Chyba = False
    End Sub


    Private Sub frmUzavImport_OnZrusClick() Handles Me.OnZrusClick
        Me.Chyba = True
    End Sub


    ''' <summary>
    ''' Passing True disables both date fields, the file controls and both buttons; passing False
    ''' enables them again and clears the status label and the progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        Me.eRok.EnableEdit = Not zakaz
        Me.eMesiac.EnableEdit = Not zakaz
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
    ''' Calls CreateCisObj late-bound on CisOp, so any object exposing that method works. It returns
    ''' True with NewObj filled, or shows the exception and returns False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

End Class
