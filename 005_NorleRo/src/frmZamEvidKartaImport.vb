' Imports per-employee values from an Excel sheet, either into single-value items (POL sheet) or
' into tabular items with a period (TAB sheet). Init fixes the mode before the form is used. The
' confirm handler then reads the sheet into a DataTable, checks its column codes and employee
' numbers against the loaded code lists, asks for confirmation and writes every cell. The cancel
' handler shares the Chyba flag with the confirm handler, and ZakazPotvrdit locks the controls
' while work runs. Option Compare Text makes every string comparison here case-insensitive,
' including the column-name and "A" flag checks.
Option Compare Text

Imports System.Windows.Forms
Imports CalriTro
Imports System.Data.OleDb


Public Class frmZamEvidKartaImport
    Inherits AfrmOkZrusit

    Private mCisMp As ZamInePolOp
    Private mCisMg As ZamIneGriOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Holds the eTypImport value from Init; left at its default of 0 it means ePol.
    ''' </summary>
    Private mTyp As Integer
    Public Enum eTypImport
        ePol = 0
        eTab = 1
    End Enum
    ''' <summary>
    ''' The cancel handler sets this to True, and the confirm handler clears it wherever it checks
    ''' it, so a later attempt starts clean.
    ''' </summary>
    Public Chyba As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Call before the form is confirmed, because mTyp picks the sheet name, the column layout and
    ''' the target table.
    ''' </summary>
    Public Sub Init(ByVal typ As eTypImport)
        mTyp = typ
        Select Case typ
            Case eTypImport.ePol
                Me.lblTyp.Text = "UPOZORNENIE: Len pre import údajov zo súboru ImportOsobnaKarta_POL.xls (xlsx) z inštalačného CD "
            Case eTypImport.eTab
                Me.lblTyp.Text = "UPOZORNENIE: Len pre import údajov zo súboru ImportOsobnaKarta_TAB.xls (xlsx) z inštalačného CD "
        End Select
    End Sub

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' Any typed name is accepted here; the confirm handler checks that the file exists.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' Provider setting "0" offers .xlsx files, and any other value offers .xls.
        If GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If
        If dlgOpen.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            eSubor.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' Reports through pokracuj, which is False on every failure or refusal path and True only
    ''' after all cells are written.
    ''' </summary>
    Private Sub frmZamEvidKartaImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim blnErr As Boolean
        blnErr = False
        If Not System.IO.File.Exists(Me.eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If
        ' Locks input for the reading and checking phases; each early exit below unlocks it again.
        ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()
        Dim subor As String = Me.eSubor.Text
        Dim t As New DataTable
        Try
            Dim rs As String
            Dim sql As String
            rs = GlobalLib.GetExcelImportProviderConnString(subor)
            ' The sheet's column names double as item codes, and columns 0 and 1 are not item
            ' columns.
            If mTyp = eTypImport.ePol Then
                sql = "SELECT * FROM [POL$]"
            Else
                sql = "SELECT * FROM [TAB$]"
            End If

            Dim mDAMain As New OleDbDataAdapter(sql, rs)
            mDAMain.Fill(t)
            mDAMain.Dispose()
        Catch ec As CDSException
            CGlobalFrm.MessageException(ec)
            blnErr = True
        Catch ee As Exception
            CGlobalFrm.MessageException(New CDSException(ee.Message, ee, Me.Name & "-OnPotvrditClick1"))
            blnErr = True
        End Try
        ' Chyba is set only by the cancel handler. It and a reading error are checked after each
        ' reading phase so that either stops the import before anything is saved.
        If Me.Chyba OrElse blnErr Then
            Me.Chyba = False
            pokracuj = False
            Me.ZakazPotvrdit(False)
            Exit Sub
        End If

        Dim mCisMpCis As New ZamInePolCisOp
        mCisMpCis.Init(GlobalLib.DBConnection, False, "", "", False)
        Dim mCisMgCis As New ZamIneGriCisOp
        mCisMgCis.Init(GlobalLib.DBConnection, False, "", "", False)
        Dim cisHodOp As New ZamInePolCisHodOp
        cisHodOp.Init(GlobalLib.DBConnection, False, "", "", False)
        Dim curZam As New ZamestnanecOp
        curZam.Init(GlobalLib.DBConnection, False, "", "", False)
        curZam.LoadData()

        Dim riadky As DataRow()
        Dim i As Integer
        Dim j As Integer
        Dim mCisMpZ As ZamInePol
        Try
            mCisMpCis.LoadData()
            cisHodOp.LoadData()
            mCisMgCis.LoadData()
            If mTyp = eTypImport.ePol Then
                ' From column 2 on, each column name must match exactly one code in the item list,
                ' so zero or duplicate matches both stop the import.
                For i = 2 To t.Columns.Count - 1
                    riadky = mCisMpCis.cisDataTable.Select("ZamInePolKod='" & t.Columns(i).ColumnName & "'")
                    If riadky.Length <> 1 Then
                        MsgBox("Položka s kódom " & t.Columns(i).ColumnName & " sa nenachádza v číselníku položiek evidencie osobných údajov.", MsgBoxStyle.Exclamation)
                        pokracuj = False
                        ZakazPotvrdit(False)
                        mCisMpCis = Nothing
                        Exit Sub
                    End If
                Next

            Else
                For i = 2 To t.Columns.Count - 1
                    ' Equal only for even i: for i=4, 4/2=2.0 and 4\2=2 match, but for i=5, 2.5
                    ' and 2 differ. Even columns hold item codes and each odd column after one
                    ' holds its period.
                    If i / 2 = i \ 2 Then
                        riadky = mCisMgCis.cisDataTable.Select("ZamIneGriKod='" & t.Columns(i).ColumnName & "'")
                        If riadky.Length <> 1 Then
                            MsgBox("Položka s kódom " & t.Columns(i).ColumnName & " sa nenachádza v číselníku položiek tabuľkovej evidencie", MsgBoxStyle.Exclamation)
                            pokracuj = False
                            ZakazPotvrdit(False)
                            mCisMpCis = Nothing
                            Exit Sub
                        End If
                        ' The partner column must be named code plus "_OBDOBIE". If an even column
                        ' is the last one, Columns(i+1) throws and the general Catch below ends
                        ' the import.
                        If t.Columns(i + 1).ColumnName <> t.Columns(i).ColumnName & "_OBDOBIE" Then
                            MsgBox("Položka s kódom " & t.Columns(i).ColumnName & " nemá ako nasledujúci stĺpec obdobie (Názov stĺpca " & t.Columns(i).ColumnName & "_OBDOBIE).", MsgBoxStyle.Exclamation)
                            pokracuj = False
                            ZakazPotvrdit(False)
                            mCisMpCis = Nothing
                            Exit Sub
                        End If
                    End If
                Next
            End If

            For j = 0 To t.Rows.Count - 1
                ' Apostrophes are doubled so that an employee number containing one still forms a
                ' valid Select filter.
                riadky = curZam.cisDataTable.Select("OsCislo='" & Replace(t.Rows(j).Item("Osobne_cislo") & "", "'", "''") & "'")
                ' An empty employee number passes this check, and the write loops skip that row.
                If riadky.Length <> 1 AndAlso (t.Rows(j).Item("Osobne_cislo") & "") <> "" Then
                    MsgBox("Zamestnanec s osobným číslom " & t.Rows(j).Item("Osobne_cislo") & " sa nenachádza v evidencii.", MsgBoxStyle.Exclamation)
                    pokracuj = False
                    curZam = Nothing
                    ZakazPotvrdit(False)
                    Exit Sub
                End If
            Next
        Catch ec As CDSException
            CGlobalFrm.MessageException(ec)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            blnErr = True
        Catch ee As Exception
            CGlobalFrm.MessageException(New CDSException(ee.Message, ee, Me.Name & "-OnPotvrditClick3"))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            blnErr = True
        End Try
        If Me.Chyba OrElse blnErr Then
            Me.Chyba = False
            pokracuj = False
            Me.ZakazPotvrdit(False)
            Exit Sub
        End If

        ' Shows the row count; answering No returns to the form with the controls unlocked.
        If CMsgText.MessageWDS("162", t.Rows.Count, "", "") = MsgBoxResult.No Then
            Me.Chyba = False
            Me.ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        Me.ZakazPotvrdit(True)

        Me.prbPriebeh.Minimum = 0
        ' The bar's value is set to the current column index, so it reaches the maximum at the
        ' last column.
        Me.prbPriebeh.Maximum = t.Columns.Count - 1
        Me.prbPriebeh.Value = 0
        blnErr = False
        Me.lblStav.Text = "Zápis údajov"
        Me.lblStav.Refresh()

        mCisMp = New ZamInePolOp
        mCisMp.TableName = "dsZamInePol"
        mCisMp.Init(GlobalLib.DBConnection, False, "", "", False)
        mCisMg = New ZamIneGriOp
        mCisMg.TableName = "dsZamIneGri"
        mCisMg.Init(GlobalLib.DBConnection, False, "", "", False)
        Try
            ' Loops columns outside and rows inside, so each cell is saved by its own call. The
            ' handler does no rollback if a later cell fails.
            For i = 2 To t.Columns.Count - 1
                Me.prbPriebeh.Value = i
                If mTyp = eTypImport.ePol Then
                    For j = 0 To t.Rows.Count - 1
                        If (t.Rows(j).Item("OSOBNE_CISLO") & "") <> "" Then
                            mCisMpZ = New ZamInePol
                            mCisMpZ.ZamInePolKod = t.Columns(i).ColumnName
                            mCisMpZ.OsCislo = CStr(t.Rows(j).Item("OSOBNE_CISLO"))
                            ' The raw cell is stored as the value unless the item is flagged as a
                            ' code-list item below.
                            mCisMpZ.ZamInePolHodnota = t.Rows(j).Item(t.Columns(i).ColumnName)
                            riadky = mCisMpCis.cisDataTable.Select("ZamInePolKod='" & t.Columns(i).ColumnName & "'")
                            If riadky.Length > 0 Then
                                ' For a flagged item the cell is kept as the value code. The value
                                ' text is then replaced from the value list when exactly one entry
                                ' matches, and otherwise the raw cell stays.
                                If (riadky(0).Item("ZamInePolCiselnik") & "") = "A" Then
                                    mCisMpZ.ZamInePolHodnotaKod = t.Rows(j).Item(t.Columns(i).ColumnName)
                                    riadky = cisHodOp.cisDataTable.Select("ZamInePolCisHodKod='" & mCisMpZ.ZamInePolHodnotaKod & "'")
                                    If riadky.Length = 1 Then
                                        mCisMpZ.ZamInePolHodnota = riadky(0).Item("ZamInePolCisHodHodnota") & ""
                                    End If
                                End If
                            End If

                            mCisMpZ.ZamInePolEvidZam = GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                            mCisMpZ.ZamInePolEvidDC = DateTime.Now
                            ' Each cell is written immediately through the item operation object.
                            mCisMp.DeleteInsertRecord(mCisMpZ)
                            mCisMpZ = Nothing
                        End If
                    Next

                Else
                    For j = 0 To t.Rows.Count - 1
                        ' Only even columns start a record, and the period is read from the column
                        ' right after (i+1).
                        If i / 2 = i \ 2 Then
                            If (t.Rows(j).Item("OSOBNE_CISLO") & "") <> "" Then
                                Dim mCisMgZ As New ZamIneGri
                                mCisMgZ.ZamIneGriKod = t.Columns(i).ColumnName
                                mCisMgZ.OsCislo = t.Rows(j).Item("OSOBNE_CISLO") & ""
                                mCisMgZ.ZamIneGriHodnota1 = t.Rows(j).Item(t.Columns(i).ColumnName)
                                mCisMgZ.ZamIneGriObd = t.Rows(j).Item(t.Columns(i + 1).ColumnName)
                                mCisMgZ.ZamIneGriEvidZam = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                mCisMgZ.ZamIneGriEvidDC = DateTime.Now
                                ' Passes the ID of the newly created object along with it.
                                mCisMg.DeleteInsertRecordRiadok(mCisMgZ, mCisMgZ.ZamIneGriID)
                                mCisMpZ = Nothing
                            End If
                        End If
                    Next

                End If

            Next
        Catch ec As CDSException
            CGlobalFrm.MessageException(ec)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            blnErr = True
        Catch ee As Exception
            CGlobalFrm.MessageException(New CDSException(ee.Message, ee, Me.Name & "-OnPotvrditClick3"))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            blnErr = True
        End Try
        ' Only write errors are checked here; Chyba is not read, because the cancel button is
        ' disabled during this phase.
        If blnErr Then
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If
        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True
        Me.Chyba = False
    End Sub

    ''' <summary>
    ''' Only raises the flag; the confirm handler acts on it at its checkpoints after reading and
    ''' after checking.
    ''' </summary>
    Private Sub frmZamEvidKartaImport_OnZrusClick() Handles Me.OnZrusClick
        Me.Chyba = True
    End Sub

    ''' <summary>
    ''' True disables the file box, the browse button and both dialog buttons. False re-enables them
    ''' and also clears the status text and the progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not zakaz
        cmdFileOpen.Enabled = Not zakaz
        Me.ButtonOK.Enabled = Not zakaz
        Me.ButtonZrusit.Enabled = Not zakaz
        If Not zakaz Then
            Me.lblStav.Text = ""
            lblStav.Refresh()
            Me.prbPriebeh.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj late-bound on CisOp and returns the result through NewObj. It returns
    ''' True on success, or False after showing the error message.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ec As CDSException
            CGlobalFrm.MessageException(ec)
            Return False
        Catch ee As Exception
            CGlobalFrm.MessageException(New CDSException(ee.Message, ee, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

End Class
