' Imports employee rows from the "Zamestnanci" sheet of an Excel workbook and stores each known
' employee's group code and second personal number in the database. The confirm handler loads the
' sheet into a DataTable and then makes three passes. It checks that all five required columns
' exist, validates every row, and only then looks up each employee by OsCislo and updates them.
' ZakazPotvrdit locks the form's controls while work runs and unlocks them on each early exit.
' Option Compare Text makes the file's string comparisons case-insensitive.
Option Compare Text

Imports CalriTro

Public Class frmZamestnanciImportSkupOc2
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Number of required columns checked against the sheet; it must match the filled entries of
    ''' fix.
    ''' </summary>
    Private Const cPocetStlpcov As Integer = 5

    ''' <summary>
    ''' One data-access object is reused for every lookup, with only WhereString changing per row.
    ''' </summary>
    Dim mCisM As ZamestnanecOp
    Dim mTableM As DataTable
    ''' <summary>
    ''' Set to True by the cancel handler; the confirm handler treats it as an abort after loading
    ''' and resets it on leaving.
    ''' </summary>
    Public Chyba As Boolean

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' The file is not required to exist here because the confirm handler checks it before
        ' loading.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"

        ' A provider setting of "0" offers .xlsx files; any other value offers the older .xls
        ' format.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        If (dlgOpen.ShowDialog(Me) = DialogResult.OK) Then
            eSubor.Text = dlgOpen.FileName
        End If

    End Sub

    ''' <summary>
    ''' pokracuj is set to False on every failure or refusal path and to True only after all rows
    ''' are written.
    ''' </summary>
    Private Sub frmZamestnanciImportSkupOc2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim stopStatus As Boolean = False

        If Not System.IO.File.Exists(eSubor.Text) Then

            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub

        End If

        ' Controls are disabled before loading so the file cannot be changed while it is read.
        ZakazPotvrdit(True)

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim excelFile As String = eSubor.Text
        Dim Table As New DataTable

        Try
            Dim ExcelConnString As String = Main.GlobalLib.GetExcelImportProviderConnString(excelFile)

            ' The $ suffix addresses the whole worksheet named Zamestnanci in an OLE DB Excel
            ' query.
            Dim ADO As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [Zamestnanci$]", ExcelConnString)
            ADO.Fill(Table)
            ADO.Dispose()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            stopStatus = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            stopStatus = True
        End Try

        If Chyba Or stopStatus Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' The loop only counts rows, so riadok ends equal to Table.Rows.Count.
        Dim riadok As Integer = 0

        For index As Integer = 0 To Table.Rows.Count - 1
            riadok = riadok + 1
        Next

        If riadok = 0 Then
            CMsgText.MessageWDS("166", "", "", "")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        Else
            ' The user confirms the import with the row count shown; answering No leaves the form
            ' open and unlocked.
            If CMsgText.MessageWDS("162", riadok, "", "") = MsgBoxResult.No Then
                Chyba = False
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        End If

        ZakazPotvrdit(True)

        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()

        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = riadok
        prbPriebeh.Value = 0

        Dim jeChyba As Boolean
        jeChyba = False

        Dim riadok1 As Integer
        riadok1 = 1

        Dim fix() As String
        ' ReDim gives six slots, 0 to 5, but only 0 to 4 are filled and read.
        ReDim fix(5)
        fix(0) = "OSOBNE_CISLO"
        fix(1) = "PRIEZVISKO"
        fix(2) = "MENO"
        fix(3) = "KODSKUP"
        fix(4) = "OSOBNE_CISLO2"

        ' Maximum lengths parallel to fix; only indexes 3 and 4 are checked, so KODSKUP allows 5
        ' characters and OSOBNE_CISLO2 allows 50.
        Dim dlzky(5) As Integer
        dlzky(0) = 15
        dlzky(1) = 60
        dlzky(2) = 30
        dlzky(3) = 5
        dlzky(4) = 50

        For index As Integer = 0 To cPocetStlpcov - 1

            Dim najdene As Boolean
            najdene = False

            For Each column As DataColumn In Table.Columns
                ' Header names are compared in upper case, so a column titled "meno" satisfies
                ' MENO.
                If column.ToString.ToUpper = fix(index).ToUpper Then
                    najdene = True
                End If
            Next

            If Not (najdene) Then
                CMsgText.MessageWDS("168", fix(index), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

        Next

        riadok1 = 1

        ' Every row is validated before anything is written, so a bad row stops the import with
        ' the database untouched.
        For index As Integer = 0 To riadok - 1
            Dim data As DataRow = Table.Rows(index)
            prbPriebeh.Value = riadok1

            For i As Integer = 0 To 4
                If (i = 0) Then
                    ' Appending "" turns a DBNull cell into an empty string before Trim. The
                    ' reported row is riadok1 + 1, so the first data row is shown as 2, its line
                    ' below the header.
                    If Trim(data(fix(i)) & "") = "" Then
                        CMsgText.MessageWDS("167", fix(i), CStr(riadok1 + 1), "")
                        jeChyba = True
                        Exit For
                    End If

                End If
            Next

            If jeChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            For i As Integer = 0 To 4
                If (i = 3 Or i = 4) Then
                    ' For example, a KODSKUP of "ABCDEF" has length 6, which exceeds 5 and stops
                    ' the import with message 169.
                    If Len(Trim(data(fix(i)) & "")) > dlzky(i) Then
                        CMsgText.MessageWDS("169", fix(i), CStr(riadok1 + 1), "")
                        jeChyba = True
                        Exit For
                    End If

                End If
            Next

            If jeChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            riadok1 = riadok1 + 1

        Next

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        mCisM = New ZamestnanecOp
        mCisM.TableName = "dsZamestnanec"

        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Dim zamestnanec As Zamestnanec

        For index As Integer = 0 To riadok - 1

            Dim data As DataRow = Table.Rows(index)
            prbPriebeh.Value = index + 1

            ' Single quotes are doubled for the SQL literal, so O'Neil becomes O''Neil.
            mCisM.WhereString = "OsCislo ='" & Trim(CStr(data(fix(0)) & "")).Replace("'", "''") & "'"

            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                jeChyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                jeChyba = True
            End Try

            If jeChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            ' Personal numbers with no matching employee are skipped without a message.
            If mTableM.Rows.Count > 0 Then

                zamestnanec = New Zamestnanec

                Dim rowData As DataRow
                rowData = mTableM.Rows(0)

                ' The object is built from the existing record, so only the three fields set below
                ' differ when it is saved.
                FrmCreateCisObj(rowData, zamestnanec, mCisM)

                zamestnanec.OsCislo = Trim(data(fix(0)))
                zamestnanec.KodSkup = Trim(data(fix(3)) & "")
                zamestnanec.OsCislo2 = Trim(data(fix(4)) & "")

                Try
                    mCisM.UpdateSkupOsCislo2(zamestnanec)

                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    jeChyba = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick6"))
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    jeChyba = True
                End Try

                If jeChyba Then
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Exit Sub
                End If

            End If

            zamestnanec = Nothing

        Next

        ' Reached only when every row passed validation and every found employee was updated.
        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True
        Chyba = False
    End Sub

    Private Sub frmZamestnanciImportSkupOc2_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables input and both buttons; False re-enables them and clears the status text and
    ''' progress bar.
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
    ''' CreateCisObj is called late-bound on CisOp; any exception is shown to the user and turns
    ''' into a False result.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try

    End Function

End Class
