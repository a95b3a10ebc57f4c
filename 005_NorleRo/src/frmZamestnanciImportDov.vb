' Imports employee vacation entitlements from the ZamestnanciDov sheet of an Excel workbook into
' the database. The user picks a file, and the confirm handler then reads the sheet through OLE
' DB. It counts the leading rows that have a personal number and asks the user to confirm that
' count. It then checks that the three required columns exist and that every counted row has
' non-blank values within length limits. Only after all rows pass does it write each row through
' ZamestnanecOp.UpdateNarokyDov. ZakazPotvrdit locks the inputs while this runs, and each exit
' that rejects the import after locking unlocks them again.
Option Compare Text
Imports CalriTro
Imports System.IO
Public Class frmZamestnanciImportDov
    Inherits AfrmOkZrusit

    Private Const cPocetStlpcov As Integer = 3
    ''' <summary>
    ''' Created anew on each confirm run; it loads each employee by personal number and performs the
    ''' entitlement update.
    ''' </summary>
    Private mCisM As ZamestnanecOp
    Private mTableM As DataTable

    ''' <summary>
    ''' Set True by the cancel handler; the confirm handler treats it as a reason to stop after
    ''' loading and clears it on its exit paths.
    ''' </summary>
    Public Chyba As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' CheckFileExists is off, so any typed name is accepted here; the file's existence is checked
    ''' only on confirm. The ExcelImportProvider setting "0" selects the xlsx filter, and any other
    ''' value selects xls.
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
        If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eSubor.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' pokracuj is returned to the base form; every failure or refusal sets it False, and only a
    ''' completed import sets it True.
    ''' </summary>
    Private Sub frmZamestnanciImportDov_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim bChyba As Boolean = False
        Dim i, PocetZamestnancov, riadok, PocetPoliciek As Integer
        Dim row As DataRow
        Dim j As Integer
        Dim MenoStlpca() As String
        Dim maxVelkost() As Integer
        Dim found As Boolean
        Dim stlpec As Integer
        Dim Zam As Zamestnanec
        Dim value As String
        Dim ConnString As String
        Dim e As CDSException
        Dim ex As Exception

        ' Checked before ZakazPotvrdit(True), so this exit has nothing to unlock.
        If Not IO.File.Exists(eSubor.Text) Then
            CMsgText.MessageWDS("165")
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim filePath As String = eSubor.Text
        Dim excelTable As DataTable = New Data.DataTable()
        Try
            ' The query reads the whole worksheet named ZamestnanciDov; the $ suffix is the OLE DB
            ' way of addressing a sheet.
            ConnString = GlobalLib.GetExcelImportProviderConnString(filePath)
            Dim adapter = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [ZamestnanciDov$]", ConnString)
            adapter.Fill(excelTable)
            adapter.Dispose()
        Catch e
            CGlobalFrm.MessageException(e)
            bChyba = True
        Catch ex
            ' Exceptions other than CDSException are wrapped with a location tag, so every error
            ' is shown the same way.
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            bChyba = True
        End Try

        If Chyba = True OrElse bChyba Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        'zisti pocet zamestnanov v subore
        PocetZamestnancov = 0
        ' Counting stops at the first row whose OSOBNE_CISLO is blank (a DBNull & "" gives "").
        ' For example, if rows 0–4 are filled, row 5 is blank and row 6 is filled, the count is 5
        ' and row 6 is never read.
        For i = 0 To excelTable.Rows.Count - 1
            If Trim(excelTable.Rows(i)("OSOBNE_CISLO") & "") = "" Then Exit For
            PocetZamestnancov = PocetZamestnancov + 1
        Next

        If PocetZamestnancov = 0 Then
            CMsgText.MessageWDS("166")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' The user sees the counted number of employees; answering No ends the import with nothing
        ' written.
        If (CMsgText.MessageWDS("162", CStr(PocetZamestnancov)) = MsgBoxResult.No) Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        'Kontrola udajov
        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()
        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = PocetZamestnancov
        prbPriebeh.Value = 0

        bChyba = False

        PocetPoliciek = 1

        ' ReDim(3) makes four slots, but only indexes 0–2 are filled and used.
        ReDim MenoStlpca(3)
        MenoStlpca(0) = "OSOBNE_CISLO"
        MenoStlpca(1) = "DOVMINROK"
        MenoStlpca(2) = "DOVAKTROK"

        ReDim maxVelkost(3)
        ' Limits apply to trimmed text: 15 characters for the personal number and 4 for each
        ' entitlement.
        maxVelkost(0) = 15
        maxVelkost(1) = 4
        maxVelkost(2) = 4

        ' Column names are matched case-insensitively, and the first missing column is reported.
        For stlpec = 0 To 2
            found = False
            For Each col As DataColumn In excelTable.Columns
                If col.ToString.ToUpper = MenoStlpca(stlpec).ToUpper Then
                    found = True
                End If
            Next
            If Not found Then
                CMsgText.MessageWDS("168", MenoStlpca(stlpec))
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next

        ' riadky
        riadok = 1
        ' riadok starts at 1 and messages show riadok + 1, so data row i is reported as i + 2; the
        ' first data row appears as 2.
        For i = 0 To PocetZamestnancov - 1
            row = excelTable.Rows(i)

            prbPriebeh.Value = riadok
            ' kontrola povinnych udajov
            For j = 0 To 2
                ' A blank required value stops the whole import. Because validation covers every
                ' row before writing starts, nothing has been written at this point.
                If (j >= 0 AndAlso j <= 2) AndAlso Trim(row(MenoStlpca(j)) & "") = "" Then
                    CMsgText.MessageWDS("167", MenoStlpca(j), CStr(riadok + 1))
                    bChyba = True
                    Exit For
                End If
            Next
            If bChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            ' Kontrola dlzky udajov
            For j = 0 To 2
                ' Length is measured after trimming; for example, "12345" in DOVMINROK has length
                ' 5 > 4 and is rejected.
                If j <> 6 AndAlso Len(Trim(row(MenoStlpca(j)) & "")) > maxVelkost(j) Then
                    CMsgText.MessageWDS("169", MenoStlpca(j), CStr(riadok + 1))
                    bChyba = True
                    Exit For
                End If
            Next
            If bChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            riadok = riadok + 1
        Next

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        ' The write phase runs row by row, so a failure in a later row leaves the earlier rows
        ' already updated.
        mCisM = New ZamestnanecOp
        mCisM.TableName = "dsZamestnanec"
        mCisM.Init(GlobalLib.DBConnection, False)

        For i = 0 To PocetZamestnancov - 1
            row = excelTable.Rows(i)

            prbPriebeh.Value = i + 1

            ' Apostrophes in the personal number are doubled, so they stay inside the quoted SQL
            ' literal.
            mCisM.WhereString = "OsCislo ='" & Replace(Trim(row(MenoStlpca(0)) & ""), "'", "''") & "'"
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex1 As CDSException
                CGlobalFrm.MessageException(ex1)
                Cursor.Current = Cursors.Default
                bChyba = True
            Catch ex2 As Exception
                CGlobalFrm.MessageException(New CDSException(ex2.Message, ex2, Me.Name & "-OnPotvrditClick3"))
                Cursor.Current = Cursors.Default
                bChyba = True
            End Try
            If bChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            If Zam Is Nothing Then
                Zam = New Zamestnanec
            End If

            'osobne cislo
            Zam.OsCislo = Trim(row(MenoStlpca(0)))

            value = Trim(row(MenoStlpca(1)) & "")

            ' A non-numeric entitlement becomes 0; a numeric string such as "20" is converted
            ' implicitly to the property's type.
            If IsNumeric(value) Then
                Zam.DovolenkaNarokMinRok = value
            Else
                Zam.DovolenkaNarokMinRok = 0
            End If

            value = Trim(row(MenoStlpca(2)) & "")
            If IsNumeric(value) Then
                Zam.DovolenkaNarok = value
            Else
                Zam.DovolenkaNarok = 0
            End If

            Try
                mCisM.UpdateNarokyDov(Zam)
            Catch ex1 As CDSException
                CGlobalFrm.MessageException(ex1)
                Cursor.Current = Cursors.Default
                bChyba = True
            Catch ex2 As Exception
                CGlobalFrm.MessageException(New CDSException(ex2.Message, ex2, Me.Name & "-OnPotvrditClick4"))
                Cursor.Current = Cursors.Default
                bChyba = True
            End Try
            ' Cleared so that the next row builds a fresh Zamestnanec and no values carry over.
            Zam = Nothing
            If bChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next
        ' Shown only after every counted row has been updated.
        CMsgText.MessageWDS("171")

        pokracuj = True
        Chyba = False
        Exit Sub

    End Sub


    ''' <summary>
    ''' Without a comma or period, a numeric string is returned through CInt and anything else gives
    ''' 0. With a separator, the text is split at the first comma (or, if there is none, the first
    ''' period), and 0 is returned when either part is not numeric.
    ''' </summary>
    Private Function VratDov(ByVal dov As String) As Integer
        Dim typSeparatoraT As String = ""
        Dim typSeparatora As Integer
        Dim cast1 As String
        Dim cast2 As String

        If InStr(dov, ",", CompareMethod.Text) > 0 Then
            typSeparatoraT = ","
        ElseIf InStr(dov, ".", CompareMethod.Text) > 0 Then
            typSeparatoraT = "."
        End If
        If typSeparatoraT = "" Then
            If IsNumeric(dov) Then
                VratDov = CInt(dov)
            Else
                VratDov = 0
            End If
        Else
            typSeparatora = InStr(dov, typSeparatoraT)
            cast1 = Mid(dov, 1, typSeparatora - 1)
            cast2 = Mid(dov, typSeparatora + 1)
            If Not (IsNumeric(cast1) And IsNumeric(cast2)) Then
                VratDov = 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Only raises the flag; the confirm handler reads and clears it.
    ''' </summary>
    Private Sub frmZamestnanciImportDov_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub


    ''' <summary>
    ''' True disables the file box, browse button, OK and Cancel. False re-enables them and clears
    ''' the status text and the progress bar.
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
    ''' Calls CreateCisObj late-bound on CisOp and places the result in NewObj. It returns True on
    ''' success; on any exception it shows the error, wrapping non-CDSException errors with a
    ''' location tag, and returns False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex1 As CDSException
            CGlobalFrm.MessageException(ex1)
            FrmCreateCisObj = False
        Catch ex2 As Exception
            CGlobalFrm.MessageException(New CDSException(ex2.Message, ex2, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function
End Class
