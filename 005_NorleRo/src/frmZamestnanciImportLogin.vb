' Imports employee logins from the sheet named Zamestnanci in an Excel workbook into existing
' employee records, with string comparisons in this file case-insensitive. The user picks a file;
' the confirm handler reads the sheet through OleDb, asks to go on with the row count, and checks
' that the four required headers exist. It then validates every row before anything is written, so
' a bad row stops the import with nothing updated. The write pass looks up each employee by
' personal number, builds an object from the stored record with FrmCreateCisObj and saves its
' login; rows matching no record are skipped. ZakazPotvrdit locks the controls while work runs and
' resets the status label and progress bar on release.
Option Compare Text


Imports System.IO
Imports System.Windows.Forms
Imports System.Data
Imports System.Environment
Imports System.Data.SqlClient

Imports CalriTro
Imports ICSharpCode.SharpZipLib.Zip

Public Class frmZamestnanciImportLogin
    Inherits AfrmOkZrusit

#Region "Premenne"

    Private Const cPocetStlpcov As Integer = 4 'pocet import stlpcov

    ''' <summary>
    ''' Created fresh in the confirm handler, with its WhereString reset for each row; mTableM holds
    ''' the table from the latest load.
    ''' </summary>
    Private mCisM As ZamestnanecOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Set True when the user cancels and False after a successful import.
    ''' </summary>
    Public Chyba As Boolean

#End Region

#Region "Konstruktor"

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

#End Region

#Region "Eventy"

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        Dim iResult As DialogResult

        ' The dialog accepts a name that does not exist; the confirm handler checks it with
        ' File.Exists and shows message 165.
        dlgOpen.CheckFileExists = False

        dlgOpen.Title = "Otvoriť"
        ' Provider setting "0" selects the xlsx filter; any other value selects xls.
        If GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        iResult = dlgOpen.ShowDialog(Me)
        If iResult = System.Windows.Forms.DialogResult.OK Then
            Me.eSubor.Text = dlgOpen.FileName
        End If

    End Sub

    ''' <summary>
    ''' pokracuj goes back to the base form: every refusal or failure path sets it False, and only a
    ''' completed import sets it True.
    ''' </summary>
    Private Sub frmZamestnanciImportLogin_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick

        Dim iI As Integer
        Dim iJ As Integer
        Dim iCisKontPom As Integer
        Dim lChyba As Boolean
        Dim aColNames As String()
        Dim aColLen As Integer()
        Dim row As DataRow
        Dim whereZam As String
        Dim dtaExcel As Data.OleDb.OleDbDataAdapter
        Dim dtaTemp As DataTable = New DataTable
        Dim lFound As Boolean
        Dim Zamestnanec As Zamestnanec

        lChyba = False
        If Not File.Exists(Me.eSubor.Text) Then
            MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If


        ' Controls stay locked while the file is read; each abort path below calls
        ' ZakazPotvrdit(False) to release them.
        ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        'ziskanie dat z excelu
        Dim xFileName As String = Me.eSubor.Text
        Try
            Dim iconnstring As String = GlobalLib.GetExcelImportProviderConnString(xFileName)

            ' The workbook must contain a sheet named Zamestnanci, and the column names are taken
            ' from that sheet.
            dtaExcel = New Data.OleDb.OleDbDataAdapter("SELECT * FROM [Zamestnanci$]", iconnstring)

            dtaExcel.Fill(dtaTemp)
            dtaExcel.Dispose()

        Catch objChe As CDSException
            CGlobalFrm.MessageException(objChe)
            lChyba = True
        Catch objExc As Exception
            CGlobalFrm.MessageException(New CDSException(objExc.Message, objExc, Me.Name & "-" & "OnPotvrditClick1"))
            lChyba = True
        End Try
        If lChyba Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        Else

            ' The loop leaves iCisKontPom equal to Rows.Count; a sheet with no data rows gives
            ' message 166 and stops.
            iCisKontPom = 0
            For iJ = 0 To dtaTemp.Rows.Count - 1
                iCisKontPom = iCisKontPom + 1
            Next

            If iCisKontPom = 0 Then
                MessageWDS("166", "", "", "")
                Chyba = False
                pokracuj = False
                ZakazPotvrdit(False)
                Exit Sub
            End If

            ' Answering No to the row-count question stops before any check or write.
            If MessageWDS("162", iCisKontPom, "", "") = vbNo Then
                Chyba = False
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            ZakazPotvrdit(True)
            lblStav.Text = "Kontrola údajov"
            lblStav.Refresh()

            prbPriebeh.Minimum = 0
            ' The bar runs from 1 to the row count in both the check pass and the write pass.
            prbPriebeh.Maximum = iCisKontPom
            prbPriebeh.Value = 0

        End If

        lChyba = False

        iI = 1

        'kontrola nazvov stlpcov
        ReDim aColNames(4)
        ' The ReDim gives five slots, but only indexes 0 to 3 are used; aColLen holds the maximum
        ' length for the column at the same index.
        aColNames(0) = "OSOBNE_CISLO"
        aColNames(1) = "PRIEZVISKO"
        aColNames(2) = "MENO"
        aColNames(3) = "LOGIN"
        ReDim aColLen(4)
        aColLen(0) = 15
        aColLen(1) = 60
        aColLen(2) = 30
        aColLen(3) = 40

        iI = 0
        Dim iCol As DataColumn
        ' Both sides are uppercased, so header case does not matter; the first missing header is
        ' reported with message 168 and the import stops.
        Do While iI <= 3
            lFound = False
            For Each iCol In dtaTemp.Columns
                If iCol.ToString().ToUpper() = aColNames(iI).ToUpper() Then
                    lFound = True
                End If
            Next
            If Not lFound Then
                MessageWDS("168", aColNames(iI), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            iI = iI + 1
        Loop

        ' iI counts data rows from 1 and messages report iI + 1, so the number matches the
        ' worksheet row under a header row: the third data row has iJ = 2, iI = 3 and is reported
        ' as row 4.
        iI = 1

        For iJ = 0 To iCisKontPom - 1

            row = dtaTemp.Rows(iJ)
            prbPriebeh.Value = iI

            Dim j As Integer
            j = 0
            Do While j <= 3
                ' Appending "" turns a DBNull cell into an empty string before Trim; only
                ' OSOBNE_CISLO must be filled, so an empty login passes.
                If j = 0 AndAlso Trim(row.Item(aColNames(j)) & "") = "" Then

                    MessageWDS("167", aColNames(j), iI + 1, "")
                    lChyba = True
                    Exit Do

                End If

                j = j + 1
            Loop

            If lChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            j = 0

            Do While j <= 3
                ' Only OSOBNE_CISLO and LOGIN are length-checked: a 16-character personal number
                ' exceeds 15 and gives message 169.
                If (j = 0 Or j = 3) AndAlso Len(Trim(row.Item(aColNames(j)) & "")) > aColLen(j) Then
                    MessageWDS("169", aColNames(j), iI + 1, "")
                    lChyba = True
                    Exit Do
                End If
                j = j + 1
            Loop

            If lChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            iI = iI + 1

        Next

        'Zapis udajov

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        ' Reached only after the whole sheet passed validation, so writing starts only when every
        ' row is acceptable.
        mCisM = New ZamestnanecOp
        mCisM.TableName = "dsZamestnanec"
        mCisM.Init(GlobalLib.DBConnection, False, "", "", False)

        For iJ = 0 To iCisKontPom - 1

            row = dtaTemp.Rows(iJ)
            prbPriebeh.Value = iJ + 1

            ' Single quotes are doubled for the SQL literal, so AB'12 becomes OsCislo ='AB''12'.
            whereZam = "OsCislo ='" & Replace(Trim(CStr(row.Item(aColNames(0)) & "")), "'", "''") & "'"
            mCisM.WhereString = whereZam
            Try
                mCisM.LoadData()
                Me.mTableM = mCisM.cisDataTable
            Catch objChe As CDSException
                CGlobalFrm.MessageException(objChe)
                Windows.Forms.Cursor.Current = Cursors.Default
                lChyba = True
            Catch objExc As Exception
                CGlobalFrm.MessageException(New CDSException(objExc.Message, objExc, Me.Name & "-" & "OnPotvrditClick3"))
                Windows.Forms.Cursor.Current = Cursors.Default
                lChyba = True
            End Try


            ' A failure from this row's load, or from the previous row's UpdateLogin, ends the
            ' import here; rows already updated stay updated.
            If lChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            Else
                ' A personal number with no matching record is skipped without a message.
                If mTableM.Rows.Count > 0 Then

                    Zamestnanec = New Zamestnanec

                    ' The first matching record is used, and the built object comes back through
                    ' the ByRef argument.
                    FrmCreateCisObj(mTableM.Rows(0), Zamestnanec, mCisM)

                    ' The row passed the empty check, so this cell is not DBNull and needs no
                    ' appended "".
                    Zamestnanec.OsCislo = Trim$(row.Item(aColNames(0)))
                    ' The login is written trimmed, as it was checked; an empty
                    ' cell gives an empty login.
                    Zamestnanec.Login = Trim(row.Item(aColNames(3)) & "")

                    Try

                        mCisM.UpdateLogin(Zamestnanec)

                    Catch objChe As CDSException
                        CGlobalFrm.MessageException(objChe)
                        Windows.Forms.Cursor.Current = Cursors.Default
                        lChyba = True
                    Catch objExc As Exception
                        CGlobalFrm.MessageException(New CDSException(objExc.Message, objExc, Me.Name & "-" & "OnPotvrditClick4"))
                        Windows.Forms.Cursor.Current = Cursors.Default
                        lChyba = True
                    End Try


                End If
            End If

            ' Cleared so a skipped row cannot reuse the previous row's object.
            Zamestnanec = Nothing

        Next

        ' Catches an UpdateLogin failure on the last row, which the in-loop check never reaches.
        If lChyba Then
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ' Message 171 is shown only when no failure was recorded.
        MessageWDS("171", "", "", "")

        pokracuj = True
        Chyba = False

    End Sub


    Private Sub frmZamestnanciImportLogin_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = True
    End Sub

#End Region

#Region "Metody"

    ''' <summary>
    ''' True disables the file box, the browse button, OK and Cancel; False enables them and clears
    ''' the status label and progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        Me.eSubor.Enabled = Not (zakaz)
        Me.cmdFileOpen.Enabled = Not (zakaz)
        Me.ButtonOK.Enabled = Not (zakaz)
        Me.ButtonZrusit.Enabled = Not (zakaz)

        If Not (zakaz) Then
            Me.lblStav.Text = ""
            Me.lblStav.Refresh()

            Me.prbPriebeh.Value = 0
        End If
    End Sub

#End Region
   
    ''' <summary>
    ''' Calls CreateCisObj late-bound on CisOp; on an exception it shows the message and returns
    ''' False, leaving NewObj as it was.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch objChe As CDSException
            CGlobalFrm.MessageException(objChe)
            Return False
        Catch objExc As Exception
            CGlobalFrm.MessageException(New CDSException(objExc.Message, objExc, Me.Name & "-" & "FrmCreateCisObj"))
            Return False
        End Try
    End Function

End Class
