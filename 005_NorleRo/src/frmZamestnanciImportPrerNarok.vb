' Imports employees' interruption entitlements for a chosen year from the "PrerusNarok" sheet of
' an Excel workbook into the database. The file button fills the path box, and the confirm handler
' does the work in order: it checks the inputs, loads the sheet through OleDb, checks each code
' column against the interruption code list, asks the user to confirm, then rewrites the records.
' The Chyba flag is shared with the cancel handler and aborts the import at its checkpoints.
' ZakazPotvrdit locks the inputs and buttons while work runs and unlocks them again.
Option Compare Text

Public Class frmZamestnanciImportPrerNarok

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Deklaracie "

    ''' <summary>
    ''' Created anew on each confirm and used for every delete and insert of the write phase.
    ''' </summary>
    Private mCisM As CalriTro.ZamPrerNarokOp
    Private mTableM As DataTable
    ''' <summary>
    ''' Set by the cancel handler and read, then reset, after the load and code-check phases, so a
    ''' cancel at those points stops the import.
    ''' </summary>
    Public Chyba As Boolean

#End Region

#Region " Implementacia udalosti z AfrmOkZrusit "

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' Lets the dialog accept a name that does not exist; the confirm handler checks that the
        ' file exists.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then 'Excel 2007-10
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

    Private Sub frmZamestnanciImportPrerNarok_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick

        Dim chybaTr As Boolean = False

        If Trim(eRok.tbText) = "" Then
            CMsgText.MessageWDS("100", lblRok.Text, "", "")
            ' Setting pokracuj to False keeps the form open so the user can correct the input.
            pokracuj = False
            eRok.TextBoxFocus()
            Exit Sub
        End If

        If IO.File.Exists(eSubor.Text) = False Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ' Locks the inputs and both buttons while the workbook is read.
        ZakazPotvrdit(True)

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim path As String = eSubor.Text
        Dim tbl As DataTable = New DataTable()
        Dim i As Integer
        Dim objOp As CalriTro.PrerusenieOp
        Dim j As Integer

        Try
            Dim oleconstr As String = Main.GlobalLib.GetExcelImportProviderConnString(path)
            ' The sheet must be named PrerusNarok; each column header after the first is read as
            ' an interruption code, and a column named Osobne_cislo holds the personal number.
            Dim oledaPrerus As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [PrerusNarok$]", oleconstr)

            oledaPrerus.Fill(tbl)
            oledaPrerus.Dispose()
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            chybaTr = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            chybaTr = True
        End Try

        ' Stops on a read error or a pending cancel and unlocks the form.
        If Chyba = True Or chybaTr = True Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        objOp = New CalriTro.PrerusenieOp
        objOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        Try
            objOp.LoadData()

            ' Starts at index 1, so the first column is never checked as a code. Each header must
            ' match exactly one KodPrerus row, and apostrophes are doubled so the Select filter
            ' stays valid.
            For i = 1 To tbl.Columns.Count - 1
                If objOp.cisDataTable.Select("KodPrerus='" & Replace(tbl.Columns(i).ColumnName, "'", "''") & "'").Length <> 1 Then
                    MsgBox("Prerušenie s kódom " & tbl.Columns(i).ColumnName & " sa nenachádza v číselníku prerušení a príplatkov.", MsgBoxStyle.Exclamation)
                    objOp = Nothing
                    chybaTr = True
                    Exit For
                End If
            Next
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            chybaTr = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            chybaTr = True
        End Try

        If Chyba = True Or chybaTr = True Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' Shows the row count for confirmation; answering No unlocks the form and leaves the
        ' database unchanged.
        If CMsgText.MessageWDS("162", CStr(tbl.Rows.Count), "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        prbPriebeh.Minimum = 0
        ' One progress step per code column, matching prbPriebeh.Value = i in the loop below.
        prbPriebeh.Maximum = tbl.Columns.Count - 1
        prbPriebeh.Value = 0
        chybaTr = False

        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        Dim kod As String
        Dim obj As CalriTro.ZamPrerNarok
        Dim kal As CalriTro.Kalendar

        mCisM = New CalriTro.ZamPrerNarokOp
        mCisM.TableName = "dsZamPrerNarok"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)


        Try
            For i = 1 To tbl.Columns.Count - 1
                prbPriebeh.Value = i
                kod = tbl.Columns(i).ColumnName
                For j = 0 To tbl.Rows.Count - 1

                    obj = New CalriTro.ZamPrerNarok
                    obj.KodPrerus = kod
                    obj.OsCislo = CType(tbl.Rows(j)("Osobne_cislo"), String)
                    obj.PrerNarokRok = CInt(eRok.tbText)
                    ' The existing record for this code, employee and year is always deleted
                    ' first, so a cell of -1 or empty clears the entitlement instead of keeping
                    ' the old value.
                    mCisM.DeleteRecord(obj)
                    obj = Nothing

                    ' Appending "" turns a DBNull cell into an empty string, so blank cells fall
                    ' into the clearing case.
                    If CStr(tbl.Rows(j)(kod) & "") <> "-1" AndAlso CStr(tbl.Rows(j)(kod) & "") <> "" Then


                        obj = New CalriTro.ZamPrerNarok
                        obj.KodPrerus = kod
                        obj.PrerNarokRok = CInt(eRok.tbText)
                        obj.OsCislo = CType(tbl.Rows(j)("Osobne_cislo"), String)
                        If chkUdajeDni.Checked = False Then
                            ' Hours mode: the decimal cell value is stored through
                            ' DesCisloToString.
                            obj.PrerNarokPrer = CalriTro.HMTime.DesCisloToString(CType(tbl.Rows(j)(kod), Decimal))
                        Else
                            kal = New CalriTro.Kalendar
                            If Main.GlobalLib.VratKalendarKuDnu(obj.OsCislo, Today(), kal) = True Then
                                If Not (kal Is Nothing) Then
                                    ' Days mode: the cell is multiplied by the employee's full-day
                                    ' length from the calendar valid today. For example, 2 days
                                    ' with a length that converts to 7.5 gives 15 before
                                    ' conversion. If no calendar is found, PrerNarokPrer is left
                                    ' unset but the record is still inserted.
                                    obj.PrerNarokPrer = CalriTro.HMTime.DesCisloToString(CType(tbl.Rows(j)(kod) * CalriTro.HMTime.StringToDesCislo(CType(kal.DlzkaCelodenne, String), -1), Decimal))
                                End If
                            End If
                        End If
                        mCisM.InsertRecord(obj)
                        obj = Nothing
                    End If
                Next
            Next
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            chybaTr = True
        Catch ex As Exception
            ' Any failure stops both loops at that cell.
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            chybaTr = True
        End Try

        If chybaTr = True Then
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        Else
            CMsgText.MessageWDS("171", "", "", "")
            ' pokracuj True lets the form close after the success message.
            pokracuj = True
            Chyba = False
        End If
    End Sub

    Private Sub frmZamestnanciImportPrerNarok_OnZrusClick() Handles MyBase.OnZrusClick
        ' Only records the cancel; the confirm handler reads the flag at its checkpoints.
        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables the inputs and both buttons. False enables them and also clears the status
    ''' text and progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not zakaz
        eRok.Enabled = Not zakaz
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
    ''' Calls CreateCisObj on CisOp by late binding. On any exception it shows the error and returns
    ''' False, and NewObj is not assigned.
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

#End Region

End Class
