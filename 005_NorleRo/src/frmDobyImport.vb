Option Compare Text

Imports System.Data.OleDb
Imports CalriTro
Imports ControlLib

Partial Public Class frmDobyImport

#Region "NewFrm"

    Public Sub New()
        MyBase.New()

        'Toto volanie je potrebne pre Windows Form Designer.
        InitializeComponent()

        'Vlozte potom kod inicializacie.

    End Sub

    'Formular pre prvkovanie zo suboru
#End Region
    ''' <summary>
    ''' Number of required sheet columns: KOD, FOND and KODSAP.
    ''' </summary>
    Const cPocetStlpcov = 3
    Private mCisM As DobaOp
    Private mTableM As DataTable
    Public Chyba As Boolean

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' The dialog accepts a path that does not exist; existence is checked only on confirm.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' Setting "0" selects the xlsx filter; any other value selects xls.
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
    ''' Reads the DobySAP sheet, validates it, asks for confirmation, then writes KodSAP to each
    ''' schedule found by KOD. Setting pokracuj to False keeps the dialog open.
    ''' </summary>
    Private Sub frmDobyImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim oDoba As Doba
        Dim kod As String
        Dim riadok As DataRow
        Dim i As Integer
        Dim pocet_zaznamov As Integer
        Dim fnameWork As String
        Dim dtImportExcel As New DataTable 'datova tabulka pre nacitanie MS Excel objektu
        Dim ConnStr As String
        Dim chyba_riadok As Integer
        Dim pole_kontrola() As String
        Dim pole_dlzka As Integer()
        Dim chyba_pocet_stlpcov As Boolean
        Dim chyba_importu As Boolean
        Dim chyba_zapisu As Boolean

        chyba_importu = False
        chyba_zapisu = False

        ' Also covers a path typed by hand into eSubor.
        If Not System.IO.File.Exists(eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If
        'zakazanie buttonu potvrdit  a zrusit
        ZakazPotvrdit(True)
        'vyprazdnenie textovych priecinkov
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        'ziskanie nazvu suboru zo zadaneho textu
        fnameWork = eSubor.Text

        Try
            ConnStr = Main.GlobalLib.GetExcelImportProviderConnString(fnameWork)
            ' The sheet must be named DobySAP, otherwise Fill throws and the import stops.
            Dim odaImportDoby As New OleDbDataAdapter("SELECT * FROM [DobySAP$]", ConnStr)
            odaImportDoby.Fill(dtImportExcel)
            odaImportDoby.Dispose()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            chyba_importu = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            chyba_importu = True
        End Try

        'kontrola chyby v tom, ze subor pre import nema definovany rozsah buniek podla default nastaveneho ako DobySAP kontrola 
        If chyba_importu Then
            ' Chyba stays False on every stop here; only the cancel handler sets it True.
            Chyba = False
            pokracuj = False
            Me.ZakazPotvrdit(False)
            Exit Sub
        End If
        'urcenie celkoveho poctu zaznamov v importnom subore 
        pocet_zaznamov = 0

        ' Counting stops at the first row with an empty KOD, so rows after a blank one are
        ' ignored.
        For i = 0 To dtImportExcel.Rows.Count - 1
            'ak je riadok prazdny tak ukonci nacitavanie
            If dtImportExcel.Columns.Contains("KOD") AndAlso Trim(dtImportExcel.Rows(i).Item("KOD") & "") = "" Then Exit For
            pocet_zaznamov = pocet_zaznamov + 1
        Next

        'kontrola ci neobsahuje prazdny subor
        If pocet_zaznamov = 0 Then
            CMsgText.MessageWDS("224", "", "", "")
            Chyba = False
            pokracuj = False
            Me.ZakazPotvrdit(False)
            Exit Sub
        End If
        'pytanie pouzivatela ci chce pokracovat v importe subora
        If CMsgText.MessageWDS("162", pocet_zaznamov, "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        'zakazanie buttonu potvrdit  a zrusit
        Me.ZakazPotvrdit(True)
        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()

        'nastavenie progresbaru
        prbPriebeh.Minimum = 0
        ' Bar values run 1 to pocet_zaznamov, so the last row fills it.
        prbPriebeh.Maximum = pocet_zaznamov
        prbPriebeh.Value = 0
        chyba_importu = False
        'kontrola obsahu jednotlivych stlpcov 
        chyba_riadok = 1
        'inicializacia pola kontrol  
        'kontrola nazvu stlpca v tabulke
        ReDim pole_kontrola(3)
        pole_kontrola(0) = "KOD"
        pole_kontrola(1) = "FOND"
        pole_kontrola(2) = "KODSAP"
        'inicializcaia kontroly dlzky zadaneho obsahu, ak je zadane viac ako je definovane vracia sa chyba dlzky
        ReDim pole_dlzka(3)
        pole_dlzka(0) = 10
        pole_dlzka(1) = 50
        pole_dlzka(2) = 30
        chyba_riadok = 0
        'cyklus pre kontrolu nazvu stlpcov importneho suboru
        For chyba_riadok = 0 To 2
            chyba_pocet_stlpcov = False
            For Each stlpec As DataColumn In dtImportExcel.Columns
                ' Column names match regardless of case; extra columns are allowed.
                If stlpec.ToString.ToUpper = pole_kontrola(chyba_riadok).ToUpper Then chyba_pocet_stlpcov = True

            Next
            If chyba_pocet_stlpcov = False Then
                'v pripade ze sa nevyskytol definovany stpec importneho subora vypisu chybove hlasenie a konci import
                CMsgText.MessageWDS("168", pole_kontrola(chyba_riadok), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                Me.ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
        Next

        ' 1-based data row number; messages add 1, so the first data row is reported as 2.
        chyba_riadok = 1
        '' Kontrola zhody textových reťazcov
        For pocet = 0 To pocet_zaznamov - 1
            riadok = dtImportExcel.Rows(pocet)
            prbPriebeh.Value = chyba_riadok

            For chyba_stlpec = 0 To 2
                'kontrola definovania hodnoty v stlpci
                If chyba_stlpec = 0 Then
                    ' Only KOD must be filled; FOND and KODSAP may be blank.
                    If Trim(riadok(pole_kontrola(chyba_stlpec)) & "") = "" Then
                        CMsgText.MessageWDS("167", pole_kontrola(chyba_stlpec), chyba_riadok + 1, "")
                        chyba_importu = True
                        Exit For
                    End If
                End If
            Next
            'v pripade ze chybal kod alebo nazov vypisat chybu a ukoncit import
            If chyba_importu Then
                Me.ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            For chyba_stlpec = 0 To 2
                'kontrola poctu znakov v definovanom stlpci
                If Len(Trim(riadok(pole_kontrola(chyba_stlpec)) & "")) > pole_dlzka(chyba_stlpec) Then
                    'ak je vacsia ako je povolene vypisat chybu a koniec importu
                    CMsgText.MessageWDS("225", pole_kontrola(chyba_stlpec), chyba_riadok + 1, "")
                    chyba_importu = True
                    Exit For
                End If

            Next
            'v pripade ze bol ovsah dlhsi ako definovane tak ukoncit import
            If chyba_importu Then
                Me.ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            chyba_riadok = chyba_riadok + 1
        Next

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()
        'Zapis do databazy
        mCisM = New DobaOp
        mCisM.TableName = "dsDoba"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        For pocet = 0 To pocet_zaznamov - 1
            riadok = dtImportExcel.Rows(pocet)
            prbPriebeh.Value = pocet + 1

            ' Doubling single quotes keeps a KOD containing an apostrophe inside the SQL literal.
            mCisM.WhereString = "KodDoba ='" & Replace(riadok(pole_kontrola(0)) & "", "'", "''") & "'"
            'Nacitanie importovanych udajov o firmach podla vybraneho kodu
            Try

                ' The previous lookup result is cleared before the next load.
                If Not (mTableM Is Nothing) Then
                    mTableM.Clear()
                End If
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

            Catch exc As CDSException
                CGlobalFrm.MessageException(exc)
                Cursor.Current = Cursors.Default
                chyba_importu = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                Cursor.Current = Cursors.Default
                chyba_importu = True
            End Try
            If chyba_importu = True Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            'overenie ci sa nasiel z nacitania importovaneho kodu zaznam pre aktualizaciu udajov
            If mTableM.Rows.Count > 0 Then
                'Naplnenie objektu hodnotami z importnej tabulky
                oDoba = New Doba
                ' The key comes from the database row, not from the sheet text.
                oDoba.KodDoba = CStr(mTableM.Rows(0)("KodDoba") & "")
                oDoba.KodSAP = CStr(riadok("KodSAP") & "")
                Try
                    ' A failed update is reported, but the loop goes on with the next row.
                    mCisM.UpdateKodSAP(oDoba)
                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    Cursor.Current = Cursors.Default
                    chyba_zapisu = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick4"))
                    Cursor.Current = Cursors.Default
                    chyba_zapisu = True
                End Try
                oDoba = Nothing
            End If
        Next

        ' The success message appears only if no update failed.
        If Not (chyba_importu Or chyba_zapisu) Then
            CMsgText.MessageWDS("171", "", "", "")
        End If

        ' The dialog closes even after failed updates.
        pokracuj = True
        Chyba = False
    End Sub

    Private Sub frmDobyImport_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub


    ''' <summary>
    ''' Passing False re-enables input and also resets the status text and progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not (zakaz)
        cmdFileOpen.Enabled = Not (zakaz)
        ButtonOK.Enabled = Not (zakaz)
        ButtonZrusit.Enabled = Not (zakaz)
        If zakaz = False Then
            lblStav.Text = ""
            lblStav.Refresh()
            prbPriebeh.Value = 0

        End If
    End Sub
    ''' <summary>
    ''' Returns False after showing the error, so callers only need to test the result.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, _
             ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch exc As CDSException
            CGlobalFrm.MessageException(exc)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function
End Class
