' Imports emulator assignments for employees from the Zamestnanci sheet of an Excel file into the
' database. When the dialog's confirm event fires, the handler reads the whole sheet through OleDb
' and asks the user to confirm the row count. It then checks every row before writing anything.
' Only after that does it update each employee it finds, one row at a time, through a
' ZamestnanecOp. ZakazPotvrdit locks the dialog's controls while work runs and unlocks them,
' resetting the status, on the exit paths that call it.
Option Compare Text

Public Class frmZamestnanciImportEmul

    ''' <summary>
    ''' Count of checked columns. The arrays ReDim'd with it get indices 0 to 2, but the loops below
    ''' run from 0 to cPocetStlpcov - 1, so only indices 0 and 1 are used.
    ''' </summary>
    Private Const cPocetStlpcov As Integer = 2
    Private mCisM As CalriTro.ZamestnanecOp
    Private mTableM As DataTable

    ''' <summary>
    ''' Set True by the cancel handler and False when the import finishes or stops before row
    ''' validation; validation and write failures leave it unchanged.
    ''' </summary>
    Public Chyba As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click

        ' The file does not have to exist here; the confirm handler checks that it exists.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"

        ' Provider setting "0" offers .xlsx and any other value offers .xls, to match the
        ' connection string GetExcelImportProviderConnString builds.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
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
    ''' Setting pokracuj to False reports to whoever raised OnPotvrdClick that confirmation failed;
    ''' only a fully completed import sets it True.
    ''' </summary>
    Private Sub frmZamestnanciImportEmul_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim jeChyba As Boolean = False

        If Not System.IO.File.Exists(eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim strCesta As String = eSubor.Text

        Dim dtRadiaciaTabulka As New DataTable
        Dim i, pos As Integer
        Dim dtaRadiaciaTabulka As OleDb.OleDbDataAdapter

        Dim KontrolovaneStlpce As String()
        Dim KMAxLen As Integer()

        Dim vychod As Boolean
        Dim ui As Integer

        Dim mZamestnanec As CalriTro.Zamestnanec

        Try

            Dim strConnString As String = Main.GlobalLib.GetExcelImportProviderConnString(strCesta)

            ' The sheet must be named Zamestnanci; the $ suffix is the OleDb Excel syntax for a
            ' whole worksheet.
            dtaRadiaciaTabulka = New OleDb.OleDbDataAdapter("SELECT * FROM [Zamestnanci$]", strConnString)
            dtaRadiaciaTabulka.Fill(dtRadiaciaTabulka)
            dtaRadiaciaTabulka.Dispose()

        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            jeChyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            jeChyba = True
        End Try

        If jeChyba Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' The loop only counts rows, so PocetZaznamov ends equal to Rows.Count.
        Dim PocetZaznamov As Integer = 0
        For pos = 0 To dtRadiaciaTabulka.Rows.Count - 1
            PocetZaznamov = PocetZaznamov + 1
        Next

        If PocetZaznamov = 0 Then
            CMsgText.MessageWDS("166", "", "", "")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        Else
            ' Message 162 shows the row count, and answering No cancels before anything is
            ' written.
            If CMsgText.MessageWDS("162", CStr(PocetZaznamov), "", "") = MsgBoxResult.No Then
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
        prbPriebeh.Maximum = PocetZaznamov
        prbPriebeh.Value = 0

        jeChyba = False

        ' stlpec counts data rows from 1, and messages report stlpec + 1, so the first data row
        ' (pos 0) is reported as row 2, the Excel row under the header.
        Dim stlpec As Integer = 1

        ReDim KontrolovaneStlpce(cPocetStlpcov)
        KontrolovaneStlpce(0) = "OSOBNE_CISLO"
        KontrolovaneStlpce(1) = "EMULATOR"

        ReDim KMAxLen(cPocetStlpcov)
        KMAxLen(0) = 15
        KMAxLen(1) = 20

        For i = 0 To 1

            vychod = False
            Dim NewCol As DataColumn
            For Each NewCol In dtRadiaciaTabulka.Columns
                ' The column match ignores case, so a header such as Osobne_Cislo also counts.
                If NewCol.ToString.ToUpper = KontrolovaneStlpce(i).ToUpper Then vychod = True
            Next

            If Not vychod Then
                CMsgText.MessageWDS("168", KontrolovaneStlpce(i), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next

        stlpec = 1
        Dim drRiadok As DataRow

        ' All rows are validated before the write loop starts, so one bad row anywhere means
        ' nothing is written.
        For pos = 0 To PocetZaznamov - 1
            drRiadok = dtRadiaciaTabulka.Rows(pos)
            prbPriebeh.Value = stlpec

            For ui = 0 To cPocetStlpcov - 1
                If ui = 0 Then
                    ' Only OSOBNE_CISLO must be non-empty; appending "" turns a DBNull cell into
                    ' an empty string before Trim.
                    If (Trim(drRiadok.Item(KontrolovaneStlpce(ui)) & "") = "") Then
                        CMsgText.MessageWDS("167", KontrolovaneStlpce(ui), CStr(stlpec + 1), "")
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


            For ui = 0 To cPocetStlpcov - 1
                ' With the loop covering indices 0 and 1, only OSOBNE_CISLO is checked against its
                ' 15-character limit; a 16-character number stops the import with message 169.
                If (ui = 0) Or (ui = 3) Then
                    If (Len(Trim(drRiadok.Item(KontrolovaneStlpce(ui)) & ""))) > KMAxLen(ui) Then
                        CMsgText.MessageWDS("169", KontrolovaneStlpce(ui), CStr(stlpec + 1), "")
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

            stlpec = stlpec + 1
        Next

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        mCisM = New CalriTro.ZamestnanecOp
        mCisM.TableName = "dsZamestnanec"

        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        For pos = 0 To PocetZaznamov - 1
            drRiadok = dtRadiaciaTabulka.Rows(pos)
            prbPriebeh.Value = pos + 1

            ' Single quotes are doubled to keep the SQL literal intact; for example ab'c becomes
            ' 'ab''c'.
            mCisM.WhereString = "OsCislo ='" & Replace(Trim(drRiadok.Item(KontrolovaneStlpce(0))), "'", "''") & "'"
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                jeChyba = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                Cursor.Current = Cursors.Default
                jeChyba = True
            End Try
            If jeChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            ' A personal number with no matching record is skipped without any message or insert.
            If mTableM.Rows.Count > 0 Then

                mZamestnanec = New CalriTro.Zamestnanec
                ' The employee object is built from the first matching record; the Boolean result
                ' is not checked.
                FrmCreateCisObj(mTableM.Rows(0), mZamestnanec, mCisM)


                ' tu sa vyplnaju parametre do zamestnanec
                mZamestnanec.OsCislo = Trim(drRiadok.Item(KontrolovaneStlpce(0)))
                ' EMULATOR may be empty, so an empty cell writes an empty emulator value.
                mZamestnanec.ZaradenieObj.Emulator = Trim(drRiadok.Item(KontrolovaneStlpce(1)) & "")

                Try

                    ' Each row is written on its own, so an error here stops the loop while the
                    ' rows already updated stay changed.
                    mCisM.OpravaEmulator(mZamestnanec.OsCislo, mZamestnanec.ZaradenieObj.Emulator)

                Catch ex As CalriTro.CDSException

                    CGlobalFrm.MessageException(ex)
                    Cursor.Current = Cursors.Default
                    jeChyba = True

                Catch ex As Exception

                    CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick4"))
                    Cursor.Current = Cursors.Default
                    jeChyba = True

                End Try
                If jeChyba Then
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Exit Sub
                End If

            End If
            mZamestnanec = Nothing

        Next


        ' Message 171 is shown only after every row has been processed without error.
        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True
        Chyba = False

    End Sub

    Private Sub frmZamestnanciImportEmul_OnZrusClick() Handles Me.OnZrusClick

        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables the file box, the browse button, OK and Cancel; False enables them again and
    ''' clears the status text and progress bar.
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
    ''' CreateCisObj is called late-bound on Object. The function returns True on success, or shows
    ''' the error and returns False, leaving NewObj unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean


        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True

        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try

    End Function
End Class
