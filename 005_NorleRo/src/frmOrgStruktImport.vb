' Option Compare Text makes this file's string comparisons case-insensitive. The form imports
' organisational-structure rows from the Excel sheet OrgStruktura into the database through
' OrgStruktOp. The confirm handler loads the sheet with OleDb and counts the leading rows that
' have a KOD. It asks the user to confirm, then checks the required columns, the required values
' and the maximum lengths. For each row it loads any record with the target code and inserts or
' updates it, asking per duplicate whether to overwrite. The cancel handler sets Chyba, and
' ZakazPotvrdit locks the controls around each phase.
Option Compare Text

Imports CalriTro
Imports System.Data.OleDb

Public Class frmOrgStruktImport

    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Number of required columns checked; it covers the first three entries of KontrolaMena.
    ''' </summary>
    Private Const cPocetStlpcov As Integer = 3
    ''' <summary>
    ''' Created anew on every confirmed import and reused for the lookup, insert, update,
    ''' UpdateDSzamestnanec and delete calls on each row.
    ''' </summary>
    Private mCisM As CalriTro.OrgStruktOp
    ''' <summary>
    ''' Holds the result of the latest LoadData for one code; it is cleared after a duplicate has
    ''' been handled.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Set by the cancel handler; the confirm handler checks it after loading the sheet, resets it
    ''' and stops.
    ''' </summary>
    Public Chyba As Boolean

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' The dialog accepts a name that does not exist; existence is checked only when the import
        ' is confirmed.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' A provider setting of "0" offers .xlsx files, and any other value offers .xls.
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
    ''' Every failure path sets pokracuj to False and re-enables the controls; pokracuj becomes True
    ''' only after all rows are written without error.
    ''' </summary>
    Private Sub frmOrgStruktImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim ImportSuborNeuspesny As Boolean = False
        If Not System.IO.File.Exists(eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "") '"Import z tohto súboru nie je možný, súbor sa nenašiel # !"
            pokracuj = False
            Exit Sub
        End If
        ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()
        Dim SuborName As String = eSubor.Text
        Dim tableDataExcel As New DataTable
        Try
            Dim ConnString As String = Main.GlobalLib.GetExcelImportProviderConnString(SuborName)
            ' The whole sheet is read into memory at once; a missing sheet or bad file lands in
            ' the Catch blocks below.
            Dim dataAdapt As New OleDb.OleDbDataAdapter("SELECT * FROM [OrgStruktura$]", ConnString)
            dataAdapt.Fill(tableDataExcel)
            dataAdapt.Dispose()
        Catch dEx As CalriTro.CDSException
            CGlobalFrm.MessageException(dEx)
            ImportSuborNeuspesny = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrditClick1"))
            ImportSuborNeuspesny = True
        End Try
        If Chyba Or ImportSuborNeuspesny Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If
        Dim i, pocetZaznamov As Integer
        Dim RowX As DataRow

        'kontrola na sumarne vyhodnotenie
        pocetZaznamov = 0
        ' Counting stops at the first blank KOD, so rows after a gap are ignored. Example: KOD
        ' filled in rows 1 and 2, blank in row 3 and filled in row 4 gives a count of 2. A missing
        ' KOD column gives 0.
        For i = 0 To tableDataExcel.Rows.Count - 1
            If Not tableDataExcel.Columns.Contains("KOD") OrElse Trim(tableDataExcel.Rows(i).Item("KOD") & "") = "" Then
                Exit For
            End If
            pocetZaznamov += 1
        Next i
        If pocetZaznamov = 0 Then
            CMsgText.MessageWDS("224", "", "", "") '"V súbore sa nenachádzajú platné údaje na importovanie !"
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' The row count is shown in the confirmation message, and answering No aborts before
        ' anything is checked or written.
        If CMsgText.MessageWDS("162", CStr(pocetZaznamov), "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False 'uzivatel nechce importovat
            Exit Sub
        End If
        ZakazPotvrdit(True)
        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()
        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = pocetZaznamov
        prbPriebeh.Value = 0
        ImportSuborNeuspesny = False
        ' Validation messages receive i + 1 as the row number, so the first data row (index 0, i =
        ' 1) is reported as row 2.
        i = 1 'excel index
        Dim KontrolaMena(3) As String, PovinnostKod As Integer
        Dim JeKod As Boolean, poziciaKodu(3) As Integer
        KontrolaMena(0) = "KOD" : KontrolaMena(1) = "NAZOV" : KontrolaMena(2) = "NOVY_KOD"
        ' Maximum trimmed lengths: KOD 20, NAZOV 50, NOVY_KOD 20.
        poziciaKodu(0) = 20 : poziciaKodu(1) = 50 : poziciaKodu(2) = 20
        ' Column names are compared in upper case, so kod matches KOD; the first missing column
        ' stops the import with message 168.
        For PovinnostKod = 0 To cPocetStlpcov - 1
            JeKod = False
            For Each DCol As DataColumn In tableDataExcel.Columns
                If DCol.ToString.ToUpper = KontrolaMena(PovinnostKod).ToUpper Then
                    JeKod = True
                End If
            Next
            If Not JeKod Then
                CMsgText.MessageWDS("168", KontrolaMena(PovinnostKod), "", "") '"V súbore chýba povinný stĺpec || !"
                lblStav.Text = "" : lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next PovinnostKod
        Dim EnumKoduStl As Integer 'prechazanie na kontrolu zo stlpcov Excelu

        For i = 1 To pocetZaznamov
            RowX = tableDataExcel.Rows.Item(i - 1)
            prbPriebeh.Value = i '(1.pr.cyklus)
            ' Only KOD and NAZOV must be filled; NOVY_KOD may stay empty.
            For EnumKoduStl = 0 To 1 'kontrola povinnosti kodu
                If Trim(RowX(KontrolaMena(EnumKoduStl)) & "") = "" Then
                    '- povinnost kodu
                    CMsgText.MessageWDS("167", KontrolaMena(EnumKoduStl), CStr(i + 1), "") '"stĺpec || chýba kód v riadku # !"
                    ImportSuborNeuspesny = True : Exit For
                End If
            Next EnumKoduStl
            If ImportSuborNeuspesny Then
                ZakazPotvrdit(False)
                pokracuj = False : Exit Sub
            End If
            ' Lengths are measured after Trim, so a 21-character KOD fails, but NAZOV is later
            ' stored untrimmed.
            For EnumKoduStl = 0 To 2 'kontrola velikosti nazvu
                If Len(Trim(RowX(KontrolaMena(EnumKoduStl)) & "")) > poziciaKodu(EnumKoduStl) Then
                    'velkost nazvu kodu
                    CMsgText.MessageWDS("225", KontrolaMena(EnumKoduStl), CStr(i + 1), "")
                    ImportSuborNeuspesny = True : Exit For
                End If
            Next EnumKoduStl
            If ImportSuborNeuspesny Then
                ZakazPotvrdit(False)
                pokracuj = False : Exit Sub
            End If
        Next i

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()
        mCisM = New CalriTro.OrgStruktOp
        mCisM.TableName = "dsOrgStrukt"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Dim PrepisatVsetky As Boolean = False, prepisat As Boolean, jeNovyZaznam As Boolean
        Dim KodOrgPovodny As String, KodOrgNovy As String
        Dim org As CalriTro.OrgStrukt = Nothing, PrepisFrm As frmOrgStruktImportMsg
        Dim PrepisStav As frmOrgStruktImportMsg.eTypPrepis

        For i = 1 To pocetZaznamov
            RowX = tableDataExcel.Rows.Item(i - 1)
            prbPriebeh.Value = i
            jeNovyZaznam = True
            ' With NOVY_KOD filled, both variables hold the new code and the lookup uses it.
            ' Example: KOD A1 and NOVY_KOD B2 look up B2, write the record as B2, then call
            ' UpdateDSzamestnanec with org coded A1 and the value B2, and delete A1.
            If Trim(RowX(KontrolaMena(2)) & "") <> "" Then
                KodOrgNovy = Trim(CStr(RowX(KontrolaMena(2))))
                KodOrgPovodny = KodOrgNovy
            Else
                KodOrgPovodny = ""
                KodOrgNovy = Trim(CStr(RowX(KontrolaMena(0))))
            End If
            ' Apostrophes are doubled so that a code containing one still forms a valid SQL string
            ' literal.
            mCisM.WhereString = "KodOrg ='" & KodOrgNovy.Replace("'", "''") & "'"
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch dEx As CalriTro.CDSException
                CGlobalFrm.MessageException(dEx)
                Cursor.Current = Cursors.Default
                ImportSuborNeuspesny = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrditClick3"))
                Cursor.Current = Cursors.Default
                ImportSuborNeuspesny = True
            End Try
            If ImportSuborNeuspesny Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            ' A loaded row means the target code already exists, so the row takes the update path
            ' instead of insert.
            If mTableM.Rows.Count > 0 Then
                'rovnaky kod
                jeNovyZaznam = False

                ' Builds org from the loaded row; the Boolean result is not checked here.
                FrmCreateCisObj(mTableM.Rows(0), org, mCisM)
                ' After the user picks overwrite-all, no further prompts appear and every later
                ' duplicate is overwritten.
                If Not PrepisatVsetky Then
                    PrepisFrm = New frmOrgStruktImportMsg
                    PrepisFrm.KodOrg = KodOrgNovy
                    PrepisFrm.NazovOrgPovodny = org.NazovOrg
                    PrepisFrm.ShowDialog(Me)
                    PrepisStav = PrepisFrm.Result
                    PrepisFrm.Dispose()
                    If PrepisStav = frmOrgStruktImportMsg.eTypPrepis.PrepisatVsetky Then
                        PrepisatVsetky = True
                        prepisat = True
                    ElseIf PrepisStav = frmOrgStruktImportMsg.eTypPrepis.Preskocit Then
                        prepisat = False
                    ElseIf PrepisStav = frmOrgStruktImportMsg.eTypPrepis.Prepisat Then
                        prepisat = True
                    ElseIf PrepisStav = frmOrgStruktImportMsg.eTypPrepis.Zrusit Then
                        lblStav.Text = "" : lblStav.Refresh()
                        ZakazPotvrdit(False)
                        pokracuj = False : Exit Sub
                    End If
                Else
                    prepisat = True
                End If
                ' Clears the loaded rows so the next row's lookup starts from an empty table.
                mTableM.Clear()
            End If
            ' For a new code org is still Nothing, because it is reset at the end of every row.
            If org Is Nothing Then
                org = New CalriTro.OrgStrukt
            End If
            If KodOrgPovodny = "" Then
                'nemenim
                org.KodOrg = Trim(CStr(RowX(KontrolaMena(0))))
                org.NazovOrg = RowX(KontrolaMena(1)) & ""
            Else
                org.KodOrg = KodOrgNovy
                org.NazovOrg = RowX(KontrolaMena(1)) & ""
            End If
            Try

                ' A new target code is inserted; when NOVY_KOD was given, the record under the old
                ' KOD is then passed to UpdateDSzamestnanec and deleted.
                If jeNovyZaznam Then
                    mCisM.InsertRecord(org)
                    If KodOrgPovodny <> "" Then
                        org.KodOrg = Trim(CStr(RowX(KontrolaMena(0))))
                        mCisM.UpdateDSzamestnanec(org, KodOrgPovodny)
                        mCisM.DeleteRecord(org)
                    End If
                Else
                    ' When the user skips the row, the existing record is left unchanged.
                    If prepisat Then
                        If KodOrgPovodny = "" Then
                            mCisM.UpdateRecord(org)
                        Else
                            mCisM.UpdateRecord(org)
                            org.KodOrg = Trim(CStr(RowX(KontrolaMena(0))))
                            mCisM.UpdateDSzamestnanec(org, KodOrgPovodny)
                            mCisM.DeleteRecord(org)
                        End If
                    End If
                End If
            Catch dEx As CalriTro.CDSException
                CGlobalFrm.MessageException(dEx)
                Cursor.Current = Cursors.Default
                ' A write error only sets the flag, so the loop goes on with the remaining rows
                ' and the failure is reported after all rows.
                ImportSuborNeuspesny = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrditClick4"))
                Cursor.Current = Cursors.Default
                ImportSuborNeuspesny = True
            End Try
            ' Reset so the next row does not reuse this row's object.
            org = Nothing
        Next i
        If ImportSuborNeuspesny Then
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        CMsgText.MessageWDS("171", "", "", "") '"Import úspešne ukončený # !"
        pokracuj = True
        Chyba = False

    End Sub

    ''' <summary>
    ''' Only raises the flag that the confirm handler reads after loading the file.
    ''' </summary>
    Private Sub frmOrgStruktImport_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' Passing True disables the path box, the browse button, OK and cancel. Passing False enables
    ''' them again and clears the status label and progress bar.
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
    ''' Calls CreateCisObj late-bound on whatever object is passed. It shows any exception and
    ''' returns False, leaving NewObj unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch dEx As CalriTro.CDSException
            CGlobalFrm.MessageException(dEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

End Class
