' Imports monthly working-time plans per calendar from the PlanKal sheet of an Excel workbook into
' KalPlan records. On confirm, the sheet is read into a DataTable through OLE DB, and each column
' from the third onward must name exactly one calendar code in the calendar list. After the user
' confirms the calendar count, every non-empty cell deletes that calendar's plan for the row's
' month and year, then inserts a new plan unless the cell is -1. ZakazPotvrdit locks the inputs
' while each phase runs, and the Chyba flag set by cancel is checked after loading and after
' validation.
Option Compare Text
Imports CalriTro
Public Class frmKalPlanImport
  Inherits AfrmOkZrusit

  Private mCisM As KalPlanOp
  Private mTableM As DataTable
  ''' <summary>
  ''' Set to True by the cancel handler and reset to False whenever the confirm handler stops on it,
  ''' so a later confirm starts clean.
  ''' </summary>
  Public Chyba As Boolean
  Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
    ' A typed path need not exist here, because the confirm handler checks existence before
    ' reading.
    dlgOpen.CheckFileExists = False
    dlgOpen.Title = "Otvoriť"
    ' Setting "0" makes .xlsx the default extension and filter, and any other value gives .xls.
    If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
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

  Private Sub frmKalPlanImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
    Dim lEx As Boolean
    lEx = False
    If Not System.IO.File.Exists(eSubor.Text) Then
      CMsgText.MessageWDS("165", _
                         "", _
                         "", _
                          "")
      pokracuj = False
      Exit Sub
    End If

    ' Locks the file box and buttons so the file cannot change or confirm fire again during the
    ' read.
    ZakazPotvrdit(True)
    lblStav.Text = "Načítanie údajov"
    lblStav.Refresh()
    'read data from MS Excel file to datatable
    Dim lSubor As String
    lSubor = eSubor.Text
    Dim lTable As New DataTable
    Dim lZositColumn As Integer
    Dim lCisOp As KalendarOp
    Try
      Dim lProviderConnStr As String
      lProviderConnStr = Main.GlobalLib.GetExcelImportProviderConnString(lSubor)

      ' The workbook must have a sheet named PlanKal with columns named Mesiac and Rok, because
      ' rows are later read by those names.
      Dim lAdapter As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [PlanKal$]", lProviderConnStr)
      lAdapter.Fill(lTable)
      lAdapter.Dispose()

    Catch eEx As CalriTro.CDSException
      CGlobalFrm.MessageException(eEx)
      lEx = True
    Catch ex As Exception
      CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
      lEx = True
    End Try
    ' Cancel may have set Chyba during the read, and that aborts here just like a read error.
    If Chyba OrElse lEx Then
      Chyba = False
      pokracuj = False
      ZakazPotvrdit(False)
      Exit Sub
    End If
    lCisOp = New KalendarOp
    lCisOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
    Try
      lCisOp.LoadData()

      ' Columns at index 2 and above are taken as calendar codes, so a sheet with 5 columns checks
      ' indices 2 to 4.
      For lZositColumn = 2 To lTable.Columns.Count - 1
        ' Apostrophes are doubled so a code like O'K stays one literal in the filter, and a code
        ' matching zero or several rows rejects the whole import.
        If lCisOp.cisDataTable.Select("KodKal='" & lTable.Columns(lZositColumn).ColumnName.Replace("'", "''") & "'").Length <> 1 Then
          MsgBox("Kalendár s kódom " & lTable.Columns(lZositColumn).ColumnName & " sa nenachádza v číselníku pracovných kalendárov.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation)
          lCisOp = Nothing
          ZakazPotvrdit(False)
          pokracuj = False
          Exit Sub
        End If
      Next
    Catch eEx As CDSException
      CGlobalFrm.MessageException(eEx)
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      lEx = True
    Catch ex As Exception
      CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      lEx = True
    End Try
    If Chyba OrElse lEx Then
      Chyba = False
      pokracuj = False
      ZakazPotvrdit(False)
      Exit Sub
    End If

    ' The count shown excludes the two leading columns, so 5 columns report 3 calendars.
    If CMsgText.MessageWDS("162", _
                                (lTable.Columns.Count - 2).ToString(), _
                                "", _
                                "") = MsgBoxResult.No Then
      Chyba = False
      ZakazPotvrdit(False)
      pokracuj = False
      Exit Sub
    End If

    ZakazPotvrdit(True)
    prbPriebeh.Minimum = 0
    ' Value is set to each column index from 2 upward, so Maximum is the last index.
    prbPriebeh.Maximum = lTable.Columns.Count - 1
    prbPriebeh.Value = 0
    lEx = False

    lblStav.Text = "Zápis údajov"
    lblStav.Refresh()
    Dim lKalPlan As KalPlan
    Dim lZamestRow As Integer
    Dim lKodKal As String
    mCisM = New KalPlanOp
    mCisM.TableName = "dsKalPlan"
    mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
    Try
      For lZositColumn = 2 To lTable.Columns.Count - 1
        prbPriebeh.Value = lZositColumn
        lKodKal = lTable.Columns(lZositColumn).ColumnName
        For lZamestRow = 0 To lTable.Rows.Count - 1
          ' An empty cell leaves that calendar's existing plan for the month untouched.
          If IsDBNull(lTable.Rows(lZamestRow)(lKodKal)) Then Continue For
          lKalPlan = New KalPlan
          lKalPlan.KodKal = lKodKal
          lKalPlan.PlanKalMesiac = lTable.Rows(lZamestRow)("Mesiac")
          lKalPlan.PlanKalRok = lTable.Rows(lZamestRow)("Rok")
          ' The old record is always deleted first, so the insert below replaces it, and a cell of
          ' -1 only removes it.
          mCisM.DeleteRecord(lKalPlan)

          lKalPlan = Nothing
          If lTable.Rows(lZamestRow)(lKodKal) <> -1 Then
            lKalPlan = New KalPlan
            lKalPlan.KodKal = lKodKal
            lKalPlan.PlanKalMesiac = lTable.Rows(lZamestRow)("Mesiac")
            lKalPlan.PlanKalRok = lTable.Rows(lZamestRow)("Rok")
            ' The numeric cell value is turned into the fund string through
            ' HMTime.DesCisloToString.
            lKalPlan.PlanKalFond = HMTime.DesCisloToString(lTable.Rows(lZamestRow)(lKodKal))
            mCisM.InsertRecord(lKalPlan)
            lKalPlan = Nothing
          End If
        Next

      Next
    Catch eEx As CDSException
      CGlobalFrm.MessageException(eEx)
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      lEx = True
    Catch ex As Exception
      CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      lEx = True
    End Try
    If lEx Then
      ZakazPotvrdit(False)
      pokracuj = False
      Exit Sub
    End If
    CMsgText.MessageWDS("171", _
                            "", _
                            "", _
                            "")
    ' Setting pokracuj to True tells the base form the confirm step succeeded.
    pokracuj = True
    Chyba = False
  End Sub

  ''' <summary>
  ''' Cancel only raises the flag, and the confirm handler reacts to it at its next check.
  ''' </summary>
  Private Sub frmKalPlanImport_OnZrusClick() Handles Me.OnZrusClick
    Chyba = True
  End Sub

  ''' <summary>
  ''' Passing True locks the inputs and both buttons, and passing False unlocks them and clears the
  ''' status label and progress bar.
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
  ''' Calls CreateCisObj late-bound on CisOp, shows any exception, and returns False with NewObj
  ''' unchanged in that case.
  ''' </summary>
  Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
    Try
      NewObj = CisOp.CreateCisObj(o)
      Return True
    Catch eEx As CDSException
      CGlobalFrm.MessageException(eEx)
      Return False
    Catch ex As Exception
      CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
      Return False
    End Try

  End Function

End Class
