' Imports monthly working-hour funds of work calendars from the FondKal sheet of an Excel file
' into the database. The user picks a file, and on confirmation the handler reads the sheet
' through OleDb into a DataTable. It then checks each calendar column against the calendar code
' list and asks for confirmation. Next, for every calendar column and row, it deletes the month's
' record and re-inserts it unless the cell is -1. ZakazPotvrdit locks the controls while this
' runs, and the Chyba flag, raised by cancel, stops the handler at its checkpoints.
Option Compare Text

#Region " Importy "

Imports System.IO
Imports CalriTro

#End Region

Public Class frmKalFondImport
    Inherits NorleRo.AfrmOkZrusit

#Region " Definicia premennych "

    ''' <summary>
    ''' Created anew on each confirmation, just before the write phase, and used for every delete
    ''' and insert of that run.
    ''' </summary>
    Private mCisM As KalFondOp

    Private mTableM As DataTable

    ''' <summary>
    ''' Set by the cancel handler; the confirm handler tests it after reading and after the calendar
    ''' check, and clears it when it aborts.
    ''' </summary>
    Public Chyba As Boolean         ' Priznak doslo k chybe 

#End Region

#Region " Tlacidla "

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click

        ' The chosen path may not exist yet; the confirm handler tests File.Exists before reading.
        dlgOpen.CheckFileExists = False

        dlgOpen.Title = "Otvoriť"

        ' A provider setting of "0" offers .xlsx files, any other value .xls, so the default
        ' extension matches the provider used by GetExcelImportProviderConnString.
        If GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        Dim reply As DialogResult
        reply = dlgOpen.ShowDialog(Me)

        If reply <> DialogResult.OK Then Exit Sub

        eSubor.Text = dlgOpen.FileName

    End Sub

    Private Sub frmKalFondImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim Error1 As Boolean = False

        ' Without a file the form stays open, because pokracuj is False, and the controls are
        ' never locked.
        If Not File.Exists(eSubor.Text) Then MessageWDS("165") : pokracuj = False : Return

        ZakazPotvrdit(True)

        ' *********************************************************************************************************
        ' Nacita sa obsah excel-suboru

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim xlsSubor As String
        xlsSubor = eSubor.Text                                      ' nazov suboru aj s cestou

        Dim Tabulka As New DataTable                                ' nacitane data z xls-suboru

        Dim Dc As Integer                                           ' Index stlpca v datach
        Dim Dr As Integer                                           ' Index riadku v datach

        Dim stlpec As String

        Dim SQL As String

        Dim ConnString As String

        Try

            ConnString = GlobalLib.GetExcelImportProviderConnString(xlsSubor)

            ' Month and year are read by column name (Mesiac, Rok), while every column from index
            ' 2 on is taken as a calendar code, so the first two sheet columns are expected to be
            ' those two.
            SQL = "SELECT * FROM [FondKal$]"

            Dim aDA As New OleDb.OleDbDataAdapter(SQL, ConnString)
            aDA.Fill(Tabulka)
            aDA.Dispose()

        Catch ex As CDSException
            MessageException(ex) : Error1 = True
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1")) : Error1 = True
        End Try

        ' Any read error, or a cancel flag, unlocks the controls and keeps the form open.
        If Error1 Or Chyba Then Chyba = False : pokracuj = False : ZakazPotvrdit(False) : Exit Sub
        ' *********************************************************************************************************

        ' *********************************************************************************************************
        ' Kontrola ci su kalendare v CISIELNIKU

        Dim KalendarOp As New Calritro.KalendarOp
        KalendarOp.Init(GlobalLib.DBConnection)

        Try
            KalendarOp.LoadData()                                       ' Naplni tabulku cisielnika
            ' V cisielniku budu aspon tie kalendare, ktore su v nacitanej tabulke
            For Dc = 2 To Tabulka.Columns.Count - 1
                ' The code list must contain exactly one row per code, and apostrophes are doubled
                ' for the filter expression, e.g. column K'1 gives KodKal='K''1'.
                If (KalendarOp.cisDataTable.Select("KodKal='" & Tabulka.Columns(Dc).ColumnName.Replace("'", "''") & "'").Length <> 1) Then
                    MsgBox("Kalendár s kódom " & Tabulka.Columns(Dc).ColumnName & " sa nenachádza v číselníku pracovných kalendárov.", MsgBoxStyle.Exclamation)
                    KalendarOp = Nothing
                    pokracuj = False : ZakazPotvrdit(False)

                    Exit Sub
                End If
            Next

        Catch ex As CDSException
            MessageException(ex) : Error1 = True
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3")) : Error1 = True
            Cursor.Current = Cursors.Default
        End Try

        If Error1 Or Chyba Then Chyba = False : pokracuj = False : ZakazPotvrdit(False) : Exit Sub

        ' -----------------------------------------------------
        ' Otazka, ci importovat mesacne norm. hodiny prac. kalendarov
        ' Potvrdenie importovania
        If MessageWDS("162", CStr(Tabulka.Columns.Count)) = MsgBoxResult.No Then Chyba = False : ZakazPotvrdit(False) : pokracuj = False : Exit Sub

        ' Locks the controls again for the write phase after the confirmation dialog.
        ZakazPotvrdit(True)

        ' Nova progres bar
        prbPriebeh.Minimum = 0
        ' Dc runs from 2 to Columns.Count - 1, so with 5 columns the bar moves 2, 3, 4 and ends at
        ' Maximum 4.
        prbPriebeh.Maximum = Tabulka.Columns.Count - 1
        prbPriebeh.Value = 0

        Error1 = False

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        mCisM = New KalFondOp
        mCisM.TableName = "dsKalFond"
        mCisM.Init(GlobalLib.DBConnection)

        Dim KalFond As KalFond

        Try

            For Dc = 2 To Tabulka.Columns.Count - 1
                prbPriebeh.Value = Dc               ' Posunie Progres bar
                stlpec = Tabulka.Columns(Dc).ColumnName

                For Dr = 0 To Tabulka.Rows.Count - 1

                    ' An empty cell leaves that month's stored fund untouched.
                    If IsDBNull(Tabulka.Rows(Dr).Item(stlpec)) Then Continue For

                    KalFond = New KalFond

                    KalFond.KodKal = stlpec
                    KalFond.FondKalMesiac = CInt(Tabulka.Rows(Dr).Item("Mesiac"))
                    KalFond.FondKalRok = CInt(Tabulka.Rows(Dr).Item("Rok"))

                    ' Deleting by calendar, month and year first makes the insert below a replace
                    ' rather than a duplicate.
                    mCisM.DeleteRecord(KalFond)

                    KalFond = Nothing

                    ' A cell of -1 only removes the month's record, with nothing inserted in its
                    ' place.
                    If Tabulka.Rows(Dr).Item(stlpec) <> -1 Then
                        KalFond = New KalFond

                        KalFond.KodKal = stlpec
                        KalFond.FondKalMesiac = CInt(Tabulka.Rows(Dr).Item("Mesiac"))
                        KalFond.FondKalRok = CInt(Tabulka.Rows(Dr).Item("Rok"))
                        ' The decimal hour value from the sheet is stored in the text form
                        ' produced by HMTime.DesCisloToString.
                        KalFond.FondKalFond = HMTime.DesCisloToString(CDec(Tabulka.Rows(Dr).Item(stlpec)))

                        mCisM.InsertRecord(KalFond)

                        KalFond = Nothing
                    End If

                Next       ' Riadky

            Next    ' Stlpce

        Catch ex As CDSException
            MessageException(ex)
            Cursor.Current = Cursors.Default
            Error1 = True
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            Error1 = True
        End Try

        ' Records written before the failing row are not undone here; the form stays open with the
        ' controls unlocked.
        If Error1 Then ZakazPotvrdit(False) : pokracuj = False : Exit Sub

        MessageWDS("171")

        ' pokracuj = True lets the base form finish the confirmation.
        pokracuj = True : Chyba = False

    End Sub

    ''' <summary>
    ''' Only raises the flag; the confirm handler reacts to it at its next check.
    ''' </summary>
    Private Sub frmKalFondImport_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables the file box, browse button, OK and cancel; False enables them and also clears
    ''' the status label and resets the progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not (zakaz)
        cmdFileOpen.Enabled = Not (zakaz)
        Me.ButtonOK.Enabled = Not (zakaz)
        Me.ButtonZrusit.Enabled = Not (zakaz)
        If zakaz = False Then
            lblStav.Text = "" : lblStav.Refresh()
            prbPriebeh.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj late-bound on CisOp and returns False after showing the error message if
    ''' that call throws, leaving NewObj unassigned.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            MessageException(ex) : Return False
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj")) : Return False
        End Try
    End Function

#End Region

End Class
