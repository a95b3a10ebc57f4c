' Renumbers employees in bulk from an Excel sheet named OsobneCisla, where each row pairs an
' existing personal number (OSOBNE_CISLO) with a new one (NOVE_OSOBNE_CISLO). The OK handler works
' in stages: it loads the sheet through OleDb, counts the leading filled rows, asks for
' confirmation, checks that both columns exist, validates every counted row, and only then looks
' up each employee and rewrites its number. ZakazPotvrdit locks the controls while a stage runs
' and unlocks them on every early exit. The ByRef pokracuj and the public Chyba report the outcome
' to the caller. Option Compare Text makes the plain string comparisons here case-insensitive.
Option Compare Text

Imports System.IO
Imports CalriTro.CDB
Imports CalriTro.CDSException
Imports System.Data.OleDb

Public Class frmZamestnanciHromOsCislo
    Inherits AfrmOkZrusit

    '/ Konštanty určujúce počet stĺpcov tabuľky pre potreby kontroly 
    Const cPocetStlpcov As Integer = 2

    '/ Objekty pre prácu s údajmi pracovníkov
    Dim mCisM As CalriTro.ZamestnanecOp
    Dim mTableM As DataTable

    '/ Premenné pre formulár
    Public Chyba As Boolean

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        '/ Inicializácia dialógu
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' Provider setting "0" offers .xlsx files; any other value offers .xls.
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

    '///Po potvrdení tlačidla OK
    Private Sub frmZamestnanciHromOsCislo_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim chybaLok As Boolean = False
        Dim inputfile As String
        Dim i, lsc, lpriebeh As Integer
        Dim rd As DataRow

        '/ Objekty pre zápis a korekciu hodnôt zo súboru do databázy
        Dim tableexcel As DataTable
        '/ Objekty pre kontrolu medzi existujúcimi údajmi v evidencii a pod.
        Dim colfeldsname() As String
        Dim colfeldslen() As Integer
        Dim apos As Integer
        Dim er As String
        Dim Cmd As OleDbDataAdapter

        '/ Doplnkové premenné
        Dim pom As Boolean
        Dim azam As CalriTro.Zamestnanec

        '/ Kontrola existencie súboru
        If File.Exists(eSubor.Text) = False Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov" : lblStav.Refresh()
        inputfile = eSubor.Text
        tableexcel = New DataTable
        Try
            Dim strTargetFile As String = Main.GlobalLib.GetExcelImportProviderConnString(inputfile)
            ' [OsobneCisla$] is the OleDb Excel notation for the whole worksheet of that name, so
            ' the file must contain a sheet with exactly this name.
            Cmd = New OleDbDataAdapter("SELECT * FROM [OsobneCisla$]", strTargetFile)
            Cmd.Fill(tableexcel)
            Cmd.Dispose()
        Catch exptr As CalriTro.CDSException ' 27.01.2009
            CGlobalFrm.MessageException(exptr)
            chybaLok = True
        Catch exptrexcel As Exception ' 27.01.2009
            CGlobalFrm.MessageException(New CalriTro.CDSException(exptrexcel.Message, exptrexcel, Me.Name & "-OnPotvrditClick1"))
            chybaLok = True
        End Try
        ' On a load failure the controls are unlocked and pokracuj = False keeps the dialog open
        ' for another file.
        If chybaLok Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        '/ Kontrola naplnenia tabuľky údajmi
        apos = 0
        ' Counts rows only up to the first blank old number; for example, if rows 0–4 are filled
        ' and row 5 is blank, apos is 5 and anything after row 5 is ignored.
        For lsc = 0 To tableexcel.Rows.Count - 1
            If Trim(tableexcel.Rows(lsc).Item("Osobne_Cislo") & "") = "" Then Exit For
            apos += 1
        Next
        If (apos = 0) Then
            CMsgText.MessageWDS("166", "", "", "")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        '/ Otázka na pokračovanie alebo nie
        If CMsgText.MessageWDS("162", apos, "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        '/ Kontrola údajov 
        lblStav.Text = "Kontrola údajov" : lblStav.Refresh()
        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = apos
        prbPriebeh.Value = 0

        chybaLok = False
        i = 1

        ReDim colfeldsname(cPocetStlpcov)
        ReDim colfeldslen(cPocetStlpcov)

        ' Each column name is paired with its maximum length at the same index.
        colfeldsname(0) = "OSOBNE_CISLO" : colfeldslen(0) = 15
        colfeldsname(1) = "NOVE_OSOBNE_CISLO" : colfeldslen(1) = 15

        i = 0
        '/ Kontrola prítomnosti aktuálnej kontrolovenj hodnoty v riadku súboru
        Do While i <= cPocetStlpcov - 1
            pom = False
            ' Column names are compared upper-cased, so header case in the sheet does not matter.
            For Each AColumn As DataColumn In tableexcel.Columns
                If AColumn.ToString.ToUpper = colfeldsname(i).ToUpper Then pom = True
            Next
            If pom = False Then
                CMsgText.MessageWDS("168", colfeldsname(i), "", "")
                lblStav.Text = "" : lblStav.Refresh()
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If
            i += 1
        Loop

        '/ Kontrola preverenie existencie daného osobného čísla a nového
        i = 1
        ' Every counted row is validated before any write, so a single bad row stops the whole run
        ' with nothing changed.
        For lsc = 0 To apos - 1
            rd = tableexcel.Rows(lsc)
            prbPriebeh.Value = i

            For lpriebeh = 0 To cPocetStlpcov - 1
                If Trim(rd.Item(colfeldsname(lpriebeh)) & "") = "" Then
                    ' i starts at 1, so the first data row is reported as 2, which lines up with
                    ' the sheet row when the header fills row 1.
                    CMsgText.MessageWDS("167", colfeldsname(lpriebeh), CStr(i + 1), "")
                    chybaLok = True
                    Exit For
                End If
            Next
            If chybaLok = True Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            '/ Kontrola dĺžky daného reťazca v stĺpci
            For lpriebeh = 0 To cPocetStlpcov - 1
                ' The length is measured after trimming; a 16-character number exceeds the limit
                ' of 15 and stops the run.
                If Len(Trim(rd.Item(colfeldsname(lpriebeh)) & "")) > colfeldslen(lpriebeh) Then
                    '/ Chybové hlásenie ,,Hodnota v stĺpci & pole & je dlhšia ako & max len & znakov, záznam & str(i + 1)
                    CMsgText.MessageWDS("225", colfeldsname(lpriebeh), (i + 1), "")
                    chybaLok = True
                    Exit For
                End If
            Next
            If chybaLok = True Then
                ZakazPotvrdit(False)
                pokracuj = False
                Exit Sub
            End If

            i += 1
        Next

        '/ Prepis osobných čísiel tabuľky
        lblStav.Text = "Zápis údajov" : lblStav.Refresh()

        ' A fresh employee operations object is set up on each confirmed run, using the shared
        ' connection and settings.
        mCisM = New CalriTro.ZamestnanecOp
        mCisM.TableName = "dsZamestnanec"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        mCisM.Nastavenia = Main.GlobalLib.Nastavenia

        For lsc = 0 To (apos - 1)
            Try
                rd = tableexcel.Rows(lsc)
                prbPriebeh.Value = lsc + 1
                If rd.Item("NOVE_OSOBNE_CISLO") & "" <> "" Then
                    ' Looks the employee up by the old number into azam; when no employee is found
                    ' the row is skipped without a message.
                    CGlobalFrm.NacitajZam(Nothing, Trim(rd.Item("OSOBNE_CISLO") & ""), azam)
                    If Not azam Is Nothing Then
                        mCisM.OpravaOsCislo(azam, Trim(rd.Item("NOVE_OSOBNE_CISLO") & ""))
                    End If
                End If

            Catch exptr As CalriTro.CDSException
                ' Each failed row adds ", value" to er, and the loop goes on with the next row
                ' instead of stopping.
                er += ", " & rd.Item("NOVE_OSOBNE_CISLO") & ""
                Cursor.Current = Cursors.Default
                Chyba = True
            Catch exptrexcel As Exception
                er += ", " & rd.Item("NOVE_OSOBNE_CISLO") & ""
                Chyba = True
            End Try
        Next


        '/ Možný výpis nenačítaných záznamov
        er = Trim(er)

        If er <> "" Then
            ' Mid(er, 2) drops the leading comma, so ", A, B" is shown as "A, B".
            MsgBox("Nepodarilo sa prepísať osobné čísla: " & Trim(Mid(er, 2)), MsgBoxStyle.Exclamation)
        Else
            '/ Koniec spracovania zoznamu ,,Zápis informácií do databázy dokončené"
            CMsgText.MessageWDS("171", "", "", "")
        End If
        ' pokracuj = True lets the dialog close even when some rows failed.
        pokracuj = True : Chyba = False
    End Sub

    '///Po kliknutí na Zrušiť
    Private Sub frmZamestnanciHromOsCislo_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables input and both buttons during processing; False re-enables them and clears the
    ''' status text and progress bar.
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
    ''' Calls CreateCisObj late-bound on CisOp and stores the result in NewObj; any exception is
    ''' shown to the user and reported as False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch exp As CalriTro.CDSException
            CGlobalFrm.MessageException(exp)
            Return False
        Catch exp As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(exp.Message, exp, Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

End Class
