' Imports HospodStred records from the HS sheet of an Excel workbook into the database, inserting
' new codes and updating existing ones. On confirm, the sheet is read through OleDb into a
' DataTable. The rows up to the first blank KOD are counted and the user confirms that count. The
' six expected columns and the required KOD and NAZOV values are then checked, and only after that
' does any writing start. Each row is looked up by KodHospodStred through a HospodStredOp and then
' inserted or updated. ZakazPotvrdit locks the controls for the run and unlocks them on each early
' exit.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CalriTro
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmHospodStredImport

    ''' <summary>
    ''' Number of sheet columns in mNazovy that the per-row check walks through.
    ''' </summary>
    Private Const cPocetStlpcov As Integer = 6
    Private mCisM As HospodStredOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Set by the cancel handler. The confirm handler checks it once after the sheet has been read,
    ''' then resets it.
    ''' </summary>
    Public Chyba As Boolean

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' The dialog does not demand an existing file, because the confirm handler checks
        ' File.Exists itself and shows message 165.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' Provider setting "0" selects the xlsx filter, and any other value selects xls. The
        ' matching connection string comes from GetExcelImportProviderConnString.
        If GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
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
    ''' Setting pokracuj to False tells the base form's confirm handling not to continue. Every
    ''' failure path sets it to False and re-enables the controls before leaving.
    ''' </summary>
    Private Sub frmHospodStredImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim vChyba As Boolean = False
        If Not File.Exists(eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        Me.ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()
        Dim mSubor As String = eSubor.Text

        Dim vTabulka As New DataTable
        Dim i As Integer
        Dim mNumCurRows As Integer
        Dim mCyRow As DataRow

        Dim mNazovy() As String
        Dim mNajdeny As Boolean
        Dim aiCol As DataColumn
        Dim mExistuje As Boolean = False
        Dim mHospodStred As HospodStred = Nothing

        Try
            Dim mConnString As String = GlobalLib.GetExcelImportProviderConnString(mSubor)
            'You must use the $ after the object you reference in the spreadsheet
            Dim ExcellDataAdapt As New OleDbDataAdapter("SELECT * FROM [HS$]", mConnString)
            ' Fill takes the first sheet row as column names, which is what the KOD, NAZOV and
            ' other lookups below rely on.
            ExcellDataAdapt.Fill(vTabulka)
            ExcellDataAdapt.Dispose()
        Catch ex As CalriTro.CDSException
            NorleRo.CGlobalFrm.MessageException(ex)
            vChyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            vChyba = True
        End Try
        ' A cancel that arrives while the sheet is being read is acted on here, before any row is
        ' counted or written.
        If Chyba OrElse vChyba Then
            Chyba = False
            pokracuj = False
            Me.ZakazPotvrdit(False)
            Exit Sub
        End If


        mNumCurRows = 0
        For i = 0 To vTabulka.Rows.Count - 1
            ' Counting stops at the first row whose KOD is blank, so rows below a gap are never
            ' imported. Without a KOD column every row is counted, and the column check below then
            ' rejects the sheet.
            If vTabulka.Columns.Contains("KOD") AndAlso Trim(vTabulka.Rows(i).Item("KOD") & "") = "" Then
                Exit For
            Else
                mNumCurRows = mNumCurRows + 1
            End If
        Next
        If mNumCurRows = 0 Then
            CMsgText.MessageWDS("166", "", "", "")
            Chyba = False
            pokracuj = False
            Me.ZakazPotvrdit(False)
            Exit Sub
        End If
        ' Message 162 shows the row count, and answering No aborts before anything is validated or
        ' written.
        If CMsgText.MessageWDS("162", CStr(mNumCurRows), "", "") = vbNo Then
            Chyba = False
            Me.ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If
        Me.ZakazPotvrdit(True)
        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()
        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = mNumCurRows
        prbPriebeh.Value = 0
        vChyba = False


        Dim i2 As Integer = 1
        ' Six names fill indexes 0 to 5. These indexes are used for the fields later: 0 KOD, 1
        ' NAZOV, 2 NORMA, 3 MJ, 4 CAS_JEDN, 5 MZDA.
        ReDim mNazovy(6)
        mNazovy(0) = "KOD"
        mNazovy(1) = "NAZOV"
        mNazovy(2) = "NORMA"
        mNazovy(3) = "MJ"
        mNazovy(4) = "CAS_JEDN"
        mNazovy(5) = "MZDA"
        i = 0
        Do
            mNajdeny = False
            For Each aiCol In vTabulka.Columns
                ' The comparison ignores case, so a header written as "kod" still matches KOD.
                If aiCol.ToString.ToUpper = mNazovy(i).ToUpper Then
                    mNajdeny = True
                End If
            Next
            If mNajdeny = False Then
                CMsgText.MessageWDS("168", mNazovy(i), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                Me.ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            i += 1
        Loop While i <= 5

        i2 = 1
        For i = 0 To mNumCurRows - 1
            mCyRow = vTabulka.Rows(i)
            prbPriebeh.Value = i2
            For j As Integer = 0 To cPocetStlpcov - 1
                ' Only KOD and NAZOV must be non-empty. The other four columns may be blank, and
                ' blanks in them are handled when the values are written.
                If (j = 0 OrElse j = 1) AndAlso Trim(mCyRow.Item(mNazovy(j)) & "") = "" Then
                    ' The reported row is i2 + 1 to match the sheet row under the header. For
                    ' example, the first data row (i = 0, i2 = 1) is reported as row 2.
                    CMsgText.MessageWDS("167", mNazovy(j), CStr(i2 + 1), "")
                    vChyba = True
                    Exit For
                End If
            Next
            If vChyba Then
                Me.ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            i2 = i2 + 1
        Next

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        'cisOp 
        mCisM = New HospodStredOp
        mCisM.TableName = "dsHospodStred"
        ' A single HospodStredOp serves every row. Its WhereString is replaced for each lookup.
        mCisM.Init(GlobalLib.DBConnection, False, "", "", False)

        For i = 0 To mNumCurRows - 1
            mCyRow = vTabulka.Rows(i)
            prbPriebeh.Value = i + 1
            'kontrola, ci uz polozka je v DB ak ano tak sa bude updetaovat inak insert
            Dim mNovy As Boolean = True
            ' Single quotes in the code are doubled for the SQL literal. For example, O'B becomes
            ' KodHospodStred ='O''B'.
            mCisM.WhereString = "KodHospodStred ='" & Replace(mCyRow(mNazovy(0)) & "", "'", "''") & "'"
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                NorleRo.CGlobalFrm.MessageException(ex)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                vChyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                Cursor.Current = System.Windows.Forms.Cursors.Default
                vChyba = True
            End Try
            If vChyba Then
                Me.ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            Else
                ' When a stored record matches, it is updated instead of inserted.
                If mTableM.Rows.Count > 0 Then

                    mNovy = False
                    ' Loads the stored record into mHospodStred, so the sheet's values overwrite it and
                    ' any fields the sheet does not set keep their stored values.
                    FrmCreateCisObj(mTableM.Rows(0), mHospodStred, mCisM)
                    mExistuje = True
                    ' The looked-up rows are cleared once they have been turned into an object.
                    mTableM.Clear()

                End If

            End If
            ' When no stored record was loaded, a fresh object is used for an insert.
            If mHospodStred Is Nothing Then mHospodStred = New HospodStred

            ' KOD needs no & "" guard here, because validation has already proved it non-empty.
            mHospodStred.KodHospodStred = Trim(mCyRow(mNazovy(0)))
            mHospodStred.NazovHospodStred = Trim(mCyRow(mNazovy(1)) & "")

            If (IsNumeric(Trim(mCyRow(mNazovy(2)) & ""))) Then
                mHospodStred.Pol4HospodStred = CDec(Trim(mCyRow(mNazovy(2)) & ""))
            Else
                ' A NORMA value that is not numeric, including a blank one, is stored as
                ' Integer.MinValue instead of raising a conversion error.
                mHospodStred.Pol4HospodStred = Integer.MinValue
            End If

            ' CAS_JEDN and MJ are packed into one field with a pipe between them. For example, 60
            ' and ks become "60|ks".
            mHospodStred.Pol1HospodStred = Trim(mCyRow(mNazovy(4)) & "") & "|" & Trim(mCyRow(mNazovy(3)) & "")
            If (IsNumeric(Trim(mCyRow(mNazovy(5)) & ""))) Then
                mHospodStred.Pol5HospodStred = CDec(Trim(mCyRow(mNazovy(5)) & ""))
            Else
                ' MZDA follows the same rule as NORMA: a non-numeric value is stored as
                ' Integer.MinValue.
                mHospodStred.Pol5HospodStred = Integer.MinValue
            End If


            Try
                ' mNovy is False only when a stored record was found, so the update branch runs
                ' only for codes already in the database.
                If mNovy Then
                    mCisM.InsertRecord(mHospodStred)
                ElseIf mExistuje Then
                    mCisM.UpdateRecord(mHospodStred)
                End If
            Catch ex As CDSException
                NorleRo.CGlobalFrm.MessageException(ex)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                vChyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick4"))
                Cursor.Current = System.Windows.Forms.Cursors.Default
                vChyba = True
            End Try
            If vChyba Then
                Me.ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            ' The object is cleared so that the next row starts fresh or reloads from the
            ' database, rather than reusing this row's values.
            mHospodStred = Nothing
        Next
        ' Message 171 is shown only after every counted row has been written.
        CMsgText.MessageWDS("171", "", "", "")

        pokracuj = True
        Chyba = False
    End Sub

    Private Sub frmHospodStredImport_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' Passing True locks the file box, the browse button, OK and cancel while an import runs.
    ''' Passing False unlocks them and also clears the status label and the progress bar.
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
    ''' CreateCisObj is called late-bound, so any operation object that has this method works here.
    ''' On failure the error is shown, False is returned and NewObj is left as it was.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return (True)
        Catch ex As CDSException
            NorleRo.CGlobalFrm.MessageException(ex)
            Return (False)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return (False)
        End Try
    End Function

    Private Sub eSubor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eSubor.TextChanged

    End Sub

    Private Sub lblSubor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSubor.Click

    End Sub
End Class
