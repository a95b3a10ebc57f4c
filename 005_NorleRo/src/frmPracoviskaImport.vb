' Imports workplace records, each a code and a name, from the "Pracoviska" sheet of an Excel
' workbook into the database. On confirm the handler reads the sheet through OleDb into a
' DataTable and counts the rows up to the first blank KOD. It then checks the required columns,
' empty values and lengths for all rows before writing anything. Each row is looked up by code and
' inserted, or updated or skipped as the user picks in frmPracoviskaImportMsg. ZakazPotvrdit locks
' the controls during the work and unlocks them afterwards, and Option Compare Text makes every =
' string comparison here case-insensitive.
Option Compare Text

Imports System.IO

Public Class frmPracoviskaImport
#Region "Deklaracia"
    ''' <summary>
    ''' Number of checked columns (KOD, NAZOV); ReDim with this bound gives arrays indexed 0 to 2,
    ''' of which only 0 and 1 are filled and used.
    ''' </summary>
    Private Const cPocetStlpcov As Integer = 2


    ''' <summary>
    ''' Data operations object for the workplace table, created anew on each confirm; each lookup
    ''' sets WhereString and then calls LoadData.
    ''' </summary>
    Private mCisM As CalriTro.PracoviskoOp
    ''' <summary>
    ''' Result of the lookup by code for the current row; it is cleared after an existing match is
    ''' handled.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Set True by the cancel handler; the confirm handler checks it after loading the sheet and
    ''' resets it to False.
    ''' </summary>
    Public Chyba As Boolean 'ak je chyba, tak moze nastat problem s updatovanim formu a ziskanim fokusu, preto sa nastavi ak je chyba
#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

#Region "Events handler"

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' A missing file is not rejected by the dialog; existence is checked only when the user
        ' confirms.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' Provider setting "0" offers .xlsx files, and any other value offers .xls.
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
    ''' pokracuj is set False on each early exit and True only after every counted row has been
    ''' processed.
    ''' </summary>
    Private Sub frmPracoviskaImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim errCreateDataTable As Boolean = False
        Dim err As Boolean 'chyba pri kontrole
        Dim suborExist As Boolean 'test ci sa kontroluje existencia suboru existuje
        Dim nazovSuboru As String
        Dim j As Integer
        Dim i As Integer
        Dim p As Integer
        Dim existColumn As Boolean

        ' ine premenne
        Dim pozicia As Integer 'pozicia v datasete
        Dim sPocetStlpcov As Integer 'pocet stlpcov v excel subore
        Dim poleLenStlpcov As Integer() 'pole s dlzkami jednotliych stlpcov
        Dim poleNazovStlpcov As String()
        Dim drRiadok As DataRow
        Dim KodPrac As String
        Dim riadok As Integer
        Dim pocetNenaimportovanych As Integer
        Dim result As DialogResult
        Dim prepisavatKoduP As Boolean
        Dim prepisatKodP As Boolean
        Dim prepisatVsetky As Boolean
        Dim pracO As CalriTro.Pracovisko, result1 As frmPracoviskaImportMsg.eTypPrepis
        Dim RowID As Integer

        Dim tempConnection As String

        'test ci existuje subor
        suborExist = File.Exists(eSubor.Text)
        If Not suborExist Then
            CMsgText.MessageWDS("165")
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()
        'nacitanie dat do pamate
        nazovSuboru = eSubor.Text
        Dim dstabulka As New DataTable
        Try
            tempConnection = Main.GlobalLib.GetExcelImportProviderConnString(nazovSuboru)
            ' The workbook must contain a sheet named Pracoviska; its first row supplies the
            ' column names used below.
            Dim suborAdapter As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [Pracoviska$]", tempConnection)
            suborAdapter.Fill(dstabulka)
            suborAdapter.Dispose()
        Catch E As CalriTro.CDSException
            CGlobalFrm.MessageException(E)
            errCreateDataTable = True
        Catch E As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(E.Message, E, Name & "-OnPotvrditClick1"))
            errCreateDataTable = True
        End Try
        ' Chyba is True here only if cancel was clicked while the sheet was loading, so the import
        ' stops before anything is written.
        If Chyba Then 'nastala chyba vo formulari
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If
        'zistenie reálneho poctu záznamov
        pozicia = 0
        ' Counts leading rows until the first blank KOD; & "" turns DBNull into an empty string.
        ' For example, KOD values A, B, blank, C give pozicia 2, so row C is ignored.
        For j = 0 To dstabulka.Rows.Count - 1
            If Trim(dstabulka.Rows(j).Item("KOD") & "") = "" Then Exit For
            pozicia += 1
        Next
        If pozicia = 0 Then
            CMsgText.MessageWDS("224")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If
        ' Shows the row count for confirmation; answering No leaves the form open with the
        ' controls enabled again.
        result = CMsgText.MessageWDS("162", pozicia)
        If result = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If
        ZakazPotvrdit(True)
        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()
        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = pozicia
        prbPriebeh.Value = 0
        errCreateDataTable = False
        'v err bude ci bola chyba
        'kontrola subora
        'kontrola mien stlpcov
        pocetNenaimportovanych = 0
        sPocetStlpcov = 1
        ReDim poleNazovStlpcov(cPocetStlpcov)
        ReDim poleLenStlpcov(cPocetStlpcov)
        'nazov stpcov a dlzky v poradi ako su v datasete
        poleNazovStlpcov(0) = "KOD" : poleLenStlpcov(0) = 50
        poleNazovStlpcov(1) = "NAZOV" : poleLenStlpcov(1) = 300
        'test zhody stplcov
        For i = 0 To cPocetStlpcov - 1
            existColumn = False
            For Each objColumn As DataColumn In dstabulka.Columns
                If objColumn.ToString.ToUpper = poleNazovStlpcov(i).ToUpper Then
                    existColumn = True
                End If
            Next
            If Not existColumn Then
                CMsgText.MessageWDS("168", poleNazovStlpcov(i))
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next
        riadok = 1
        ' Validation pass over all counted rows before any database write, so one bad row stops
        ' the import with nothing written. riadok starts at 1, so riadok + 1 is the sheet row
        ' under the header, e.g. the first data row is reported as row 2.
        For p = 0 To pozicia - 1
            drRiadok = dstabulka.Rows(p)
            prbPriebeh.Value = riadok

            'kontrola na prazdne policka id aj popis su NOT NULL
            For i = 0 To 1 '1 pretoze zatial testujeme len kod a nazov
                If Trim(drRiadok.Item(poleNazovStlpcov(i)) & "") = "" Then
                    CMsgText.MessageWDS("167", poleNazovStlpcov(i), riadok + 1)
                    err = True
                    Exit For
                End If
            Next
            If err Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            'kontrola na dlzky
            For i = 0 To 1 '1 pretoze zatial testujeme len kod a nazov
                ' Limits are measured after trimming: 50 characters for KOD and 300 for NAZOV.
                If Len(Trim(drRiadok.Item(poleNazovStlpcov(i)) & "")) > poleLenStlpcov(i) Then
                    CMsgText.MessageWDS("225", poleNazovStlpcov(i), riadok + 1)
                    err = True
                    Exit For
                End If
            Next
            If err Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            riadok += 1
        Next

        'importy dat o update a insert
        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()
        mCisM = New CalriTro.PracoviskoOp
        mCisM.TableName = "dsPracovisko"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "")


        ' Once the user picks overwrite all, later existing codes are updated without showing the
        ' dialog again.
        prepisatVsetky = False
        For p = 0 To pozicia - 1
            drRiadok = dstabulka.Rows(p)
            prbPriebeh.Value = p + 1
            prepisavatKoduP = True
            KodPrac = CStr(drRiadok.Item(poleNazovStlpcov(0)))

            ' Apostrophes are doubled for the SQL literal, e.g. code O'K becomes 'O''K'.
            mCisM.WhereString = "KodPrac ='" & KodPrac.Replace("'", "''") & "'"
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch E As CalriTro.CDSException
                CGlobalFrm.MessageException(E)
                Cursor.Current = Cursors.Default
                err = True
            Catch E As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(E.Message, E, Name & "-OnPotvrditClick3"))
                Cursor.Current = Cursors.Default
                err = True
            End Try
            If err Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            ' An existing code switches the row from insert to update; pracO is built from the
            ' stored row so the dialog can show the current name.
            If mTableM.Rows.Count > 0 Then
                prepisavatKoduP = False
                'naplnenie objektu
                FrmCreateCisObj(mTableM.Rows(0), pracO, mCisM)
                If Not prepisatVsetky Then
                    'otvorenie okna pre prepisanie alebo nie
                    Dim frm As frmPracoviskaImportMsg
                    frm = New frmPracoviskaImportMsg
                    frm.KodPrac = KodPrac
                    frm.NazovPracPovodny = pracO.NazovPrac
                    frm.ShowDialog(Me)
                    result1 = frm.Result
                    frm.Dispose()
                    frm = Nothing

                    ' Overwrite all and Overwrite update the row, Skip writes nothing for it, and
                    ' Cancel ends the import, leaving earlier rows already written.
                    If result1 = frmPracoviskaImportMsg.eTypPrepis.PrepisatVsetky Then
                        prepisatVsetky = True
                        prepisatKodP = True
                    ElseIf result1 = frmPracoviskaImportMsg.eTypPrepis.Preskocit Then
                        prepisatKodP = False
                    ElseIf result1 = frmPracoviskaImportMsg.eTypPrepis.Prepisat Then
                        prepisatKodP = True
                    ElseIf result1 = frmPracoviskaImportMsg.eTypPrepis.Zrusit Then
                        lblStav.Text = ""
                        lblStav.Refresh()
                        ZakazPotvrdit(False)
                        pokracuj = False
                        Exit Sub
                    End If
                Else
                    prepisatKodP = True
                End If
                mTableM.Clear()
            End If

            ' New codes get a fresh object; an existing code keeps the object created from its
            ' stored row.
            If pracO Is Nothing Then
                pracO = New CalriTro.Pracovisko
            End If

            pracO.KodPrac = CStr(drRiadok.Item(poleNazovStlpcov(0)))
            ' Only code and name are taken from the sheet; both were already checked as non-empty
            ' and within length.
            pracO.NazovPrac = CStr(drRiadok.Item(poleNazovStlpcov(1)) & "")

            'zapis do db
            Try
                ' Insert for a new code; update only when overwriting was chosen, so a skipped row
                ' reaches neither call.
                If prepisavatKoduP Then
                    mCisM.InsertRecord(pracO, RowID)
                ElseIf prepisatKodP Then
                    mCisM.UpdateRecord(pracO)
                End If
            Catch E As CalriTro.CDSException
                CGlobalFrm.MessageException(E)
                Cursor.Current = Cursors.Default
                err = True
            Catch E As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(E.Message, E, Name & "-OnPotvrditClick4"))
                Cursor.Current = Cursors.Default
                err = True
            End Try
            ' Reset so that the next row's Nothing check at creation does not reuse this row's
            ' object.
            pracO = Nothing
            If err Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next

        ' Reached only after every counted row has been inserted, updated or skipped.
        CMsgText.MessageWDS("171")
        pokracuj = True
        Chyba = False
    End Sub

    ''' <summary>
    ''' Cancel marks the form as interrupted for a confirm handler that is still loading.
    ''' </summary>
    Private Sub frmPracoviskaImport_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = True
    End Sub
#End Region
#Region "Pomocne funkcie"
    ''' <summary>
    ''' True disables the file box and all buttons during work; False enables them again and clears
    ''' the status text and the progress bar.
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
    ''' Calls CreateCisObj late-bound on CisOp, which is typed Object; on any exception it shows the
    ''' message, returns False and leaves NewObj unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch E As CalriTro.CDSException
            CGlobalFrm.MessageException(E)
            Return False
        Catch E As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(E.Message, E, Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

#End Region

End Class
