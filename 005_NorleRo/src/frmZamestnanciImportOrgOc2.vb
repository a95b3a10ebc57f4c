' Imports employee changes from the "Zamestnanci" sheet of an Excel workbook and writes each row's
' organisational code and OSOBNE_CISLO2 value into the matching existing employee record. The
' confirm handler works in three phases: it loads the sheet into a DataTable through OleDb,
' validates every row against the org-structure table, and only then writes, one row at a time,
' through ZamestnanecOp. ZakazPotvrdit locks the controls while work runs and unlocks them on each
' early exit. The Chyba flag set by the cancel handler is read after loading. Option Compare Text
' makes the string comparisons in this file case-insensitive.
Option Compare Text

Imports CalriTro.PubFunkcie

Public Class frmZamestnanciImportOrgOc2
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Arrays declared with this bound get indexes 0 to 5, but only 0 to 4 are filled and looped
    ''' over.
    ''' </summary>
    Private Const cPocetStlpcov As Integer = 5            '   pocetStlpcov
    Private mCisM As CalriTro.ZamestnanecOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Set True by the cancel handler; the confirm handler reads it after loading and resets it to
    ''' False.
    ''' </summary>
    Public Chyba As Boolean

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' A nonexistent path can be chosen here; the confirm handler checks that the file exists
        ' before reading it.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' A provider setting of "0" offers .xlsx files, and any other value offers .xls.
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
    ''' Every early exit sets pokracuj False; all but the missing-file and missing-column exits also
    ''' call ZakazPotvrdit(False) to unlock the form.
    ''' </summary>
    Private Sub frmZamestnanciImportOrgOc2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim vCancel As Boolean
        vCancel = False

        If Not System.IO.File.Exists(Me.eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim vSuborS As String

        vSuborS = eSubor.Text

        Dim table As New System.Data.DataTable()

        Try
            Dim strConnString As String = GlobalLib.GetExcelImportProviderConnString(vSuborS)

            Dim oleExcelAdapter As _
                        New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [Zamestnanci$]", strConnString)

            oleExcelAdapter.Fill(table)
            oleExcelAdapter.Dispose()

        Catch cex As CalriTro.CDSException
            MessageException(cex)
            vCancel = True
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            vCancel = True
        End Try

        ' Chyba may have been set by a cancel click during loading, so it aborts the same way as a
        ' read failure.
        If Chyba OrElse vCancel Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        Dim i As Integer
        Dim vPocetZal As Integer

        vPocetZal = 0
        ' This loop only counts rows, so vPocetZal ends equal to table.Rows.Count.
        For i = 0 To table.Rows.Count - 1
            vPocetZal = vPocetZal + 1
        Next

        If vPocetZal = 0 Then
            CMsgText.MessageWDS("166", "", "", "")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If


        ' The user sees the row count and can stop before any validation or writing.
        If CMsgText.MessageWDS("162", vPocetZal, "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)
        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()

        ' The org structure is loaded once and then searched in memory for each row's KODORG.
        Dim mOrgM As CalriTro.CBaseClass
        mOrgM = New CalriTro.OrgStruktOp()
        mOrgM.Init(GlobalLib.DBConnection, False, "", "", False)
        mOrgM.LoadData()
        Dim vTabOrgSt As DataTable
        vTabOrgSt = mOrgM.cisDataTable


        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = vPocetZal
        prbPriebeh.Value = 0


        vCancel = False

        Dim j As Integer = 1
        Dim vRiadok As DataRow
        Dim vStlpce(cPocetStlpcov) As String
        vStlpce(0) = "OSOBNE_CISLO"
        vStlpce(1) = "PRIEZVISKO"
        vStlpce(2) = "MENO"
        vStlpce(3) = "KODORG"
        vStlpce(4) = "OSOBNE_CISLO2"
        Dim vDlzka(cPocetStlpcov) As Integer
        vDlzka(0) = 15
        vDlzka(1) = 60
        vDlzka(2) = 30
        vDlzka(3) = 20
        vDlzka(4) = 50

        j = 0

        Dim vStlpNEx As Boolean
        ' Each of the five required column names must match some sheet column ignoring case; the
        ' first one missing is reported and the import stops.
        Do
            vStlpNEx = False
            For Each column As DataColumn In table.Columns
                If column.ToString.ToUpper = vStlpce(j).ToUpper Then
                    vStlpNEx = True
                End If
            Next
            If Not vStlpNEx Then
                CMsgText.MessageWDS("168", vStlpce(j), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            j = j + 1
        Loop While j <= 4

        ' j is a 1-based row counter, so messages show j + 1; the first data row (i = 0, j = 1) is
        ' reported as row 2.
        j = 1
        Dim k As Integer

        For i = 0 To vPocetZal - 1
            vRiadok = table.Rows(i)
            prbPriebeh.Value = j
            k = 0

            ' The loop visits all five columns, but only k = 0 (OSOBNE_CISLO) is checked for a
            ' blank value.
            Do
                If k = 0 Then
                    If Trim(vRiadok(vStlpce(k)) & "") = "" Then
                        CMsgText.MessageWDS("167", vStlpce(k), CStr(j + 1), "")
                        vCancel = True
                        Exit Do
                    End If
                End If

                k = k + 1
            Loop While k <= 4

            ' An empty KODORG is accepted; a non-empty one must exist in the org structure. Single
            ' quotes are doubled for the Select filter, so O'K is searched as 'O''K'.
            If Trim(vRiadok(vStlpce(3)) & "") <> "" Then
                If vTabOrgSt.Select("KodOrg=" & "'" & Replace(Trim(vRiadok(vStlpce(3)) & ""), "'", "''") & "'").Length = 0 Then
                    MsgBox("Kód org. útvaru '" & vRiadok(vStlpce(3)) & "" & "' na riadku " & j + 1 & " sa nenachádza v číselníku org. štruktúry.", MsgBoxStyle.Exclamation)
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Exit Sub
                End If
            End If

            If vCancel = True Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            k = 0

            ' Only KODORG (at most 20 characters) and OSOBNE_CISLO2 (at most 50) are
            ' length-checked after trimming; a 21-character KODORG stops the import.
            Do
                If k = 3 Or k = 4 Then
                    If Len(Trim(vRiadok(vStlpce(k)) & "")) > vDlzka(k) Then
                        CMsgText.MessageWDS("169", vStlpce(k), CStr(j + 1), "")
                        vCancel = True
                        Exit Do
                    End If
                End If

                k = k + 1
            Loop While k <= 4

            If vCancel Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            j = j + 1
        Next

        ' Writing starts only after every row has passed validation, so one bad row means nothing
        ' is written.
        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        mCisM = New CalriTro.ZamestnanecOp
        mCisM.TableName = "dsZamestnanec"
        mCisM.Init(GlobalLib.DBConnection, False, "", "", False)

        Dim vZamestnanec As CalriTro.Zamestnanec

        For i = 0 To vPocetZal - 1
            vRiadok = table.Rows(i)
            prbPriebeh.Value = i + 1
            ' Each row reloads the employee table filtered by its trimmed personal number, with
            ' quotes doubled as in the validation step.
            mCisM.WhereString = "OsCislo =" & "'" & Replace(Trim(CStr(vRiadok(vStlpce(0)) & "")), "'", "''") & "'"

            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CalriTro.CDSException
                MessageException(ex)
                Cursor.Current = Cursors.Default
                vCancel = True
            Catch ex As Exception
                MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                Cursor.Current = Cursors.Default
                vCancel = True
            End Try

            If vCancel Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            ' Rows whose personal number matches no employee are skipped without a message.
            If mTableM.Rows.Count > 0 Then
                vZamestnanec = New CalriTro.Zamestnanec
                ' The employee object is built from the existing record, and then only the three
                ' imported fields are overwritten; the return value is not checked.
                Call FrmCreateCisObj(mTableM.Rows(0), vZamestnanec, mCisM)

                ' No & "" guard is needed here because validation already rejected blank
                ' OSOBNE_CISLO values.
                vZamestnanec.OsCislo = Trim(vRiadok(vStlpce(0)))
                vZamestnanec.KodOrg = Trim(vRiadok(vStlpce(3)) & "")
                vZamestnanec.OsCislo2 = Trim(vRiadok(vStlpce(4)) & "")

                Try
                    ' A failure stops the loop; rows written before it are not undone here.
                    mCisM.UpdateOrgOsCislo2(vZamestnanec)
                Catch ex As CalriTro.CDSException
                    MessageException(ex)
                    Cursor.Current = Cursors.Default
                    vCancel = True
                Catch ex As Exception
                    MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick6"))
                    Cursor.Current = Cursors.Default
                    vCancel = True
                End Try

                If vCancel Then
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Exit Sub
                End If
            End If

            vZamestnanec = Nothing
        Next

        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True
        Chyba = False

    End Sub


    ''' <summary>
    ''' Only raises the flag; the confirm handler reacts to it after loading.
    ''' </summary>
    Private Sub frmZamestnanciImportOrgOc2_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub


    ''' <summary>
    ''' True disables the file field, browse button and both dialog buttons; False re-enables them
    ''' and clears the status text and progress bar.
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
    ''' Calls CreateCisObj late-bound on CisOp; on an exception it shows the error, leaves NewObj
    ''' unchanged and returns False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, _
                                     ByRef NewObj As Object, _
                                     ByVal CisOp As Object) As Boolean

        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch Cex As CalriTro.CDSException
            MessageException(Cex)
            Return False
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try

    End Function

End Class
