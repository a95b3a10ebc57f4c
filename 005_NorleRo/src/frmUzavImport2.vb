' Imports employees' monthly closing interruption values from the Excel sheet Uzav into the
' closing tables. The confirm handler first validates the form and reads the whole sheet through
' OleDb. It then checks that each column header after the first is a known interruption code. For
' each employee row it makes sure a closing header record exists and replaces that employee's
' records for every filled code. ZakazPotvrdit locks the inputs while work runs and unlocks them
' on the exits after loading starts, and Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text

Imports System.IO
Imports CalriTro
Imports ControlLib
Imports System.Windows.Forms
Imports System.Data.OleDb

Public Class frmUzavImport2
    Inherits AfrmOkZrusit

    Private mCisZam As ZamestnanecOp
    Private mCisKal As KalendarOp
    ''' <summary>
    ''' Closing header records (one per employee, month and year) and the table loaded for the
    ''' current employee.
    ''' </summary>
    Private mCisM As UzavOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Closing interruption detail records, which are deleted and re-inserted per employee and
    ''' code.
    ''' </summary>
    Private mCisUP As UzavPrerOp
    Private mTableUP As DataTable
    ''' <summary>
    ''' Set to True only by the cancel handler; the confirm handler sets it to False on success and
    ''' on most error exits.
    ''' </summary>
    Public Chyba As Boolean

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        ' Provider setting "0" offers .xlsx files, and any other value offers .xls, so the chosen
        ' file matches the connection string built later.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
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
    ''' Every early exit sets pokracuj to False, and it becomes True only after all counted rows are
    ''' processed.
    ''' </summary>
    Private Sub frmUzavImport2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim Err As Boolean = False

        If Not File.Exists(eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        If Trim(eMesiac.tbText) = "" Then
            CMsgText.MessageWDS("100", lblMesiac.Text, "", "")
            pokracuj = False
            eMesiac.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eRok.tbText) = "" Then
            CMsgText.MessageWDS("100", lblRok.Text, "", "")
            pokracuj = False
            eRok.TextBoxFocus()
            Exit Sub
        End If

        ' Both option pairs must have one choice: how far back old data is deleted, and whether
        ' cells hold days or hours.
        If Not (opDelAktMesiac.Checked Or opDelAktRok.Checked) Then
            MsgBox("Vyberte spôsob odstránenia pôvodných údajov.", MsgBoxStyle.Exclamation)
            pokracuj = False
            Exit Sub
        End If

        If Not (opTrvanieDni.Checked Or opTrvanieHod.Checked) Then
            MsgBox("Vyberte formát údajov vstupného súboru.", MsgBoxStyle.Exclamation)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)
        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()
        Dim fileName As String = eSubor.Text
        Dim tbl As New DataTable()

        Dim imp As PrerusenieOp
        Try
            Dim connString As String = Main.GlobalLib.GetExcelImportProviderConnString(fileName)
            Dim dr As OleDbDataAdapter
            ' Reads every row of the sheet named Uzav into tbl, and its column names are used as
            ' interruption codes below.
            dr = New OleDbDataAdapter("SELECT * FROM [Uzav$]", connString)
            dr.Fill(tbl)
            dr.Dispose()
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            Err = True
        End Try

        If Err Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        imp = New PrerusenieOp
        imp.TableName = "dsPrerusenie"
        imp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Try
            imp.LoadData()
            ' Column 0 is skipped because the loops read the employee number from OSOBNE_CISLO.
            ' Every other header must match exactly one catalogue row, so a missing or duplicated
            ' code stops the import before anything is written.
            For i As Integer = 1 To tbl.Columns.Count - 1
                If imp.cisDataTable.Select("KodPrerus='" & tbl.Columns(i).ColumnName & "'").Length <> 1 Then
                    MsgBox("Prerušenie s kódom " & tbl.Columns(i).ColumnName & " sa nenachádza v číselníku prerušení a príplatkov.", MsgBoxStyle.Exclamation)
                    imp = Nothing
                    Err = True
                    Exit For
                End If
            Next
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Err = True
        End Try

        If Err Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        Dim pocet As Integer = 0
        Dim r As Integer
        Dim c As Integer
        ' Counts rows up to the first blank employee number, so rows after a gap are never
        ' imported; pocet also sets the progress bar range.
        For r = 0 To tbl.Rows.Count - 1
            If Trim(tbl.Rows(r)("OSOBNE_CISLO") & "") = "" Then Exit For
            pocet = pocet + 1
        Next

        If pocet = 0 Then
            CMsgText.MessageWDS("316", "", "", "")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' The user confirms the row count, and answering No leaves the database untouched.
        If CMsgText.MessageWDS("162", pocet, "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = pocet
        prbPriebeh.Value = 0
        Err = False
        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        mCisM = New UzavOp(False)
        mCisM.TableName = "dsUzav"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        mCisUP = New UzavPrerOp
        mCisUP.TableName = "dsUzavPrer"
        mCisUP.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Dim nepriradKalendar As String
        ' First day of the chosen month, used to find the calendar valid for each employee in that
        ' month.
        Dim rMesiac As Date = DateSerial(CInt(eRok.tbText), CInt(eMesiac.tbText), 1)
        Dim rw As DataRow
        Dim novaUzav As Uzav
        Dim novaUzavPrer As UzavPrer
        Dim dlzkaEZSK As Decimal
        Dim trvanie As Decimal
        Dim kalendarZam As Kalendar = Nothing
        For r = 0 To pocet - 1
            rw = tbl.Rows(r)
            prbPriebeh.Value = r + 1
            ' Employees without a calendar for the month are skipped and listed at the end instead
            ' of stopping the import.
            If Main.GlobalLib.VratKalendarKuDnu(rw("OSOBNE_CISLO"), rMesiac, kalendarZam) Then
                ' Employee number quotes are doubled for the SQL literal, while month and year are
                ' inserted as typed.
                mCisM.WhereString = "OsCislo ='" & Replace(rw("OSOBNE_CISLO") & "", "'", "''") & "' AND " & _
                                       "MesiacUzav=" & eMesiac.tbText & " AND " & _
                                       "RokUzav=" & eRok.tbText
                Try
                    ' Drops the rows loaded for the previous employee, so the count below reflects
                    ' only the current one.
                    If mCisM.cisDataTable IsNot Nothing Then
                        mCisM.cisDataTable.Clear()
                    End If
                    mCisM.LoadData()
                    mTableM = mCisM.cisDataTable

                    ' A header is created only when none exists, marked with PriznOpravaUzav "1",
                    ' today's date and the logged-in user's number.
                    If mTableM.Rows.Count = 0 Then
                        novaUzav = New Uzav
                        novaUzav.OsCislo = rw("OSOBNE_CISLO")
                        novaUzav.MesiacUzav = eMesiac.tbText
                        novaUzav.RokUzav = eRok.tbText
                        novaUzav.PriznOpravaUzav = "1"
                        novaUzav.UzavDat = Date.Today
                        novaUzav.UzavOC = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                        mCisM.InsertRecord(novaUzav)
                        novaUzav = Nothing
                    End If
                    For c = 1 To tbl.Columns.Count - 1
                        ' Empty cells are ignored, so existing records for that code stay as they
                        ' are.
                        If rw(tbl.Columns(c).ColumnName) & "" <> "" Then
                            novaUzavPrer = New UzavPrer
                            novaUzavPrer.OsCislo = rw("OSOBNE_CISLO")
                            novaUzavPrer.MesiacUzav = eMesiac.tbText
                            novaUzavPrer.RokUzav = eRok.tbText
                            novaUzavPrer.KodPrerus = tbl.Columns(c).ColumnName
                            ' Day values are multiplied by the seconds in the employee's full
                            ' working day; for example, 1.5 days with a 27000-second day gives
                            ' 40500 seconds before being formatted as a time string.
                            If opTrvanieDni.Checked Then
                                dlzkaEZSK = CDec(rw(tbl.Columns(c).ColumnName))
                                trvanie = CDec(HMTime.TimeToSek(kalendarZam.DlzkaCelodenne, False))
                                novaUzavPrer.DlzkaUzavPrer = HMTime.SekToString(Convert.ToInt64(dlzkaEZSK * trvanie))
                            Else
                                trvanie = CDec(rw(tbl.Columns(c).ColumnName))
                                novaUzavPrer.DlzkaUzavPrer = HMTime.DesCisloToString(trvanie)
                            End If
                            ' For month 4, the month option deletes only April records of this
                            ' code, while the year option deletes January through April of that
                            ' year.
                            If opDelAktMesiac.Checked Then
                                mCisUP.WhereString = "OsCislo='" & Replace(novaUzavPrer.OsCislo, "'", "''") & "' AND RokUzav=" & novaUzavPrer.RokUzav & " AND MesiacUzav=" & novaUzavPrer.MesiacUzav & " AND KodPrerus='" & Replace(novaUzavPrer.KodPrerus, "'", "''") & "'"
                            Else
                                mCisUP.WhereString = "OsCislo='" & Replace(novaUzavPrer.OsCislo, "'", "''") & "' AND RokUzav=" & novaUzavPrer.RokUzav & " AND (MesiacUzav>= 1 AND  MesiacUzav<=" & novaUzavPrer.MesiacUzav & ") AND KodPrerus='" & Replace(novaUzavPrer.KodPrerus, "'", "''") & "'"
                            End If
                            ' Deleting before inserting lets the same file be imported again
                            ' without duplicating records.
                            mCisUP.DeleteRecordUzavPrer()
                            mCisUP.InsertRecord(novaUzavPrer)
                            novaUzavPrer = Nothing
                        End If
                    Next
                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Err = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Err = True
                End Try
                ' The first failure shows the exception and stops processing the remaining rows.
                If Err Then
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Exit Sub
                End If
            Else
                ' An unassigned String is Nothing, which VB compares as equal to "", so the first
                ' number is added without a leading comma.
                If nepriradKalendar <> "" Then
                    nepriradKalendar &= ", "
                End If
                nepriradKalendar &= rw("OSOBNE_CISLO")
            End If
        Next

        ' The completion message comes first, followed by the list of employees skipped for lack
        ' of a calendar.
        CMsgText.MessageWDS("171", "", "", "")
        If nepriradKalendar <> "" Then
            MsgBox("Zoznam osobných čísiel zamestnancov, ktorým nebol vykonaný import z dôvodu nepriradeného kalendára:" & vbNewLine & nepriradKalendar, MsgBoxStyle.Exclamation)
        End If

        pokracuj = True
        Chyba = False

    End Sub

    Private Sub frmUzavImport2_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables the inputs and both buttons during work. False re-enables them and also clears
    ''' the status label and progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eRok.EnableEdit = Not zakaz
        eMesiac.EnableEdit = Not zakaz
        eSubor.Enabled = Not zakaz
        cmdFileOpen.Enabled = Not zakaz
        Me.ButtonOK.Enabled = Not zakaz
        Me.ButtonZrusit.Enabled = Not zakaz
        If Not zakaz Then
            lblStav.Text = ""
            lblStav.Refresh()
            prbPriebeh.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' CisOp is typed Object, so CreateCisObj is resolved late at run time. Any exception is shown
    ''' to the user and turns into a False result.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)

            FrmCreateCisObj = True
        Catch ex_cds As CDSException
            CGlobalFrm.MessageException(ex_cds)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes closing interruption records matching a fixed year, month and code filter, then
    ''' reports success or the exception message.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim filter As String = "RokUzav =2009 AND MesiacUzav < 10 and KodPrerus = 'O05'"
            Dim cis As New UzavPrerOp
            cis.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            cis.TableName = "dsUzavPrer"
            cis.WhereString = filter

            cis.DeleteRecordUzavPrer()

            MsgBox("Odstránenie prebehlo v poriadku.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Chyba: " & ex.Message)
        End Try
    End Sub

End Class
