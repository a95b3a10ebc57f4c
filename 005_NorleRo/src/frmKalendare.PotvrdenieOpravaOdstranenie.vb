' Handles the calendar grid's confirm, select, cancel, delete, refresh, edit-start and close
' events. For confirm, it turns the detail controls into a Kalendar object and saves it through
' mCisM inside the form's transaction helpers. An edit of an existing record runs in a fixed
' order: OnBeforeOpravit begins a transaction, locks the row and checks it against the database;
' OnPotvrdit validates, saves under a savepoint and commits; OnZrusit rolls back. Deletion opens
' its own transaction and removes the calendar's DobyKal rows before the calendar. After each
' change MyCisAndControlRefresh reloads the grid and the row is found again by KodKal.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports SelvelioCalc

Partial Public Class frmKalendare
  Inherits System.Windows.Forms.Form

#Region " METODY "

  '************************************************************************************
  ' netBrowseDetail1_OnPotvrdit
  '************************************************************************************
  Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) _
    Handles netBrowseDetail1.OnPotvrdit

    Dim obj As Kalendar
    Dim ret As Boolean

    ' Checks run in a fixed order (code, name, valid-from date, from/to range, full-day length)
    ' and stop at the first failure. Each failure shows message 100 with that field's label, sets
    ' pokracuj to False so the confirm does not complete, and moves focus to the control.
    If Trim(eKodKal.tbText) = "" Then
      CMsgText.MessageWDS("100", lblKodKal.Text, "", "")
      pokracuj = False
      eKodKal.TextBoxFocus()
      Exit Sub
    End If

    If Trim(eNazovKal.tbText) = "" Then
      CMsgText.MessageWDS("100", lblNazovKal.Text, "", "")
      pokracuj = False
      eNazovKal.TextBoxFocus()
      Exit Sub
    End If

    If eDatPlatKalOd.DateValue = Nothing Then
      CMsgText.MessageWDS("100", lblPlatny.Text & " " & lblOd.Text, "", "")
      pokracuj = False
      eDatPlatKalOd.Focus()
      Exit Sub
    End If

    ' KontrolaOdDo gets both date controls and labels built from lblPlatny plus lblOd or lblDo. No
    ' message is shown here when it fails, only pokracuj and focus are set.
    If CGlobalFrm.KontrolaOdDo(eDatPlatKalOd, eDatPlatKalDo, lblPlatny.Text & " " & lblOd.Text, lblPlatny.Text & " " & lblDo.Text, False, False) = False Then
      pokracuj = False
      eDatPlatKalOd.Focus()
      Exit Sub
    End If

    If eDlzkaCelodenne.TimeValue = Nothing Then
      CMsgText.MessageWDS("100", lblDlzkaCelodenne.Text, "", "")
      pokracuj = False
      eDlzkaCelodenne.Focus()
      Exit Sub
    End If

    ' From here every exit path resets the cursor to Default.
    Cursor.Current = Cursors.WaitCursor

    obj = New Kalendar()
    obj.KodKal = eKodKal.tbText
    obj.NazovKal = eNazovKal.tbText
    obj.DatPlatKalOd = eDatPlatKalOd.DateValue
    obj.DatPlatKalDo = eDatPlatKalDo.DateValue
    obj.DlzkaCelodenne = eDlzkaCelodenne.TimeValue
    ' The checkbox and the stored flag are opposite: checked stores False, unchecked stores True.
    If chkPrioritaKal.cbChecked Then
      obj.PrioritaKalAN = False
    Else
      obj.PrioritaKalAN = True
    End If

    obj.PoznamkaKal = ePoznamkaKal.tbText


    ' Each numeric field starts at 0 and, when numeric, stores the absolute value, so "-10"
    ' becomes 10. CInt rounds halves to the even integer, so "2.5" gives 2. Empty or non-numeric
    ' text keeps 0.
    obj.XIntPred = 0
    If IsNumeric(eIntPred.tbText) Then
      obj.XIntPred = Math.Abs(CInt(eIntPred.tbText))
    End If

    obj.XIntPredPosun = 0
    If IsNumeric(eIntPredPosun.tbText) Then
      obj.XIntPredPosun = Math.Abs(CInt(eIntPredPosun.tbText))
    End If

    obj.XIntZa = 0
    If IsNumeric(eIntZa.tbText) Then
      obj.XIntZa = Math.Abs(CInt(eIntZa.tbText))
    End If

    obj.XIntZaPosun = 0
    If IsNumeric(eIntZaPosun.tbText) Then
      obj.XIntZaPosun = Math.Abs(CInt(eIntZaPosun.tbText))
    End If

    ' These two flags are stored as the strings "0" and "1", not as Booleans.
    obj.XIntPredPosunOdZacDoby = "0"
    If chkIntPredPosunOdZacDoby.cbChecked Then
      obj.XIntPredPosunOdZacDoby = "1"
    End If

    obj.XIntZaPosunOdKonDoby = "0"
    If chkIntZaPosunOdKonDoby.cbChecked Then
      obj.XIntZaPosunOdKonDoby = "1"
    End If

    obj.XIntTolZac = 0
    If IsNumeric(eTolZac.tbText) Then
      obj.XIntTolZac = Math.Abs(CInt(eTolZac.tbText))
    End If

    obj.XIntTolKon = 0
    If IsNumeric(eTolKon.tbText) Then
      obj.XIntTolKon = Math.Abs(CInt(eTolKon.tbText))
    End If

    ' The text gives only the magnitude and the checkbox picks the sign. For example, "-15" or
    ' "15" with chkXAkceptNeodpracTlac checked stores -15, and unchecked stores 15.
    obj.XAkceptNeodprac = 0
    If IsNumeric(eXAkceptNeodprac.tbText) Then
      If chkXAkceptNeodpracTlac.cbChecked Then
        obj.XAkceptNeodprac = Math.Abs(CInt(eXAkceptNeodprac.tbText)) * (-1)
      Else
        obj.XAkceptNeodprac = Math.Abs(CInt(eXAkceptNeodprac.tbText))
      End If
    End If

    If chkXNepretrzitaPrev.cbChecked Then
      obj.XNepretrzitaPrev = "1"
    Else
      obj.XNepretrzitaPrev = "0"
    End If

    ' An empty time control stores an empty string. Otherwise HMTime.FormatHHMM2 formats the time.
    If eOdpracAjMimoInt.TimeValue = Nothing Then
      obj.XOdpracAjMimoIntervalu = ""
    Else
      obj.XOdpracAjMimoIntervalu = HMTime.FormatHHMM2(eOdpracAjMimoInt.TimeValue)
    End If

    ' chkXNahrSv wins over chkXDoplnOdpr: with both checked the value is "1". "2" is stored only
    ' when chkXDoplnOdpr alone is checked.
    If chkXNahrSv.cbChecked Then
      obj.XNahrSv = "1"
    ElseIf chkXDoplnOdpr.cbChecked Then
      obj.XNahrSv = "2"
    Else
      obj.XNahrSv = "0"
    End If

    If opXDenBezDobyNadcas.rbChecked Then
      obj.XDenBezDoby = "2"
    ElseIf opXDenBezDobyOdprac.rbChecked Then
      obj.XDenBezDoby = "1"
    Else
      obj.XDenBezDoby = "0"
    End If

    If chkXPauzaOdprac.cbChecked Then
      obj.XPauzaOdprac = "1"
    Else
      obj.XPauzaOdprac = "0"
    End If

    ' Raw text. It decides below whether a default DobyKal row is written for the calendar.
    obj.XDefDoba = eDefDoba.tbText


    ' Each rounding option maps to one letter. If no option is checked the value falls back to
    ' "0", the same as opZaokNie.
    If opZaokNie.rbChecked Then
      obj.OrezanieDoba = "0"
    ElseIf opZaok05.rbChecked Then
      obj.OrezanieDoba = "A"
    ElseIf opZaok10.rbChecked Then
      obj.OrezanieDoba = "B"
    ElseIf opZaok15.rbChecked Then
      obj.OrezanieDoba = "C"
    ElseIf opZaok30.rbChecked Then
      obj.OrezanieDoba = "D"
    ElseIf opZaok60.rbChecked Then
      obj.OrezanieDoba = "E"
    Else
      obj.OrezanieDoba = "0"
    End If

    ' Read through the ListControl base class and stored as SelectedValue returns it.
    obj.XZaokPrerus = DirectCast(cboZaokPrerus, ListControl).SelectedValue

    ' KratenieDoba is one character picked from a table. The opZaokI group picks a block, opZaoAbs
    ' picks one of two sub-tables, and the opZaokO group picks the entry. The "0" set here stays
    ' when no button in either group is checked. Codes such as "a" and "A" differ only in case, so
    ' under this file's Option Compare Text an = comparison would not tell them apart.
    obj.KratenieDoba = "0"

    If opZaokInie.rbChecked Then
      ' In the opZaoAbs sub-table, the entry where both groups name the same step reuses the
      ' OrezanieDoba letter. For example, opZaokI15 with opZaokO15 gives "C", just as opZaok15
      ' does above.
      If opZaoAbs.rbChecked Then
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "0"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "a"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "b"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "c"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "d"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "e"
        End If
      Else
        ' With opZaoAbs unchecked a second set of codes is used, including accented letters such
        ' as "é", "ľ" and "č". The storage must keep these characters exactly, or codes would
        ' collide.
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "0"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "J"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "P"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "Q"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "R"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "S"
        End If
      End If
    ElseIf opZaokI05.rbChecked Then
      If opZaoAbs.rbChecked Then
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "f"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "A"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "g"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "h"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "i"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "j"
        End If
      Else
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "T"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "K"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "U"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "V"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "Z"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "X"
        End If
      End If
    ElseIf opZaokI10.rbChecked Then
      If opZaoAbs.rbChecked Then
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "k"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "l"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "B"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "m"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "n"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "o"
        End If
      Else
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "Y"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "W"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "L"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "é"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "1"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "2"
        End If
      End If
    ElseIf opZaokI15.rbChecked Then
      If opZaoAbs.rbChecked Then
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "p"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "q"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "r"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "C"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "s"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "t"
        End If
      Else
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "3"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "4"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "5"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "M"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "6"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "7"
        End If
      End If
    ElseIf opZaokI30.rbChecked Then
      If opZaoAbs.rbChecked Then
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "u"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "v"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "z"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "x"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "D"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "y"
        End If
      Else
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "8"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "9"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "ľ"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "š"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "N"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "č"
        End If
      End If
    ElseIf opZaokI60.rbChecked Then
      If opZaoAbs.rbChecked Then
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "w"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "F"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "G"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "H"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "I"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "E"
        End If
      Else
        If opZaokOnie.rbChecked Then
          obj.KratenieDoba = "ť"
        ElseIf opZaokO05.rbChecked Then
          obj.KratenieDoba = "ž"
        ElseIf opZaokO10.rbChecked Then
          obj.KratenieDoba = "ý"
        ElseIf opZaokO15.rbChecked Then
          obj.KratenieDoba = "á"
        ElseIf opZaokO30.rbChecked Then
          obj.KratenieDoba = "í"
        ElseIf opZaokO60.rbChecked Then
          obj.KratenieDoba = "O"
        End If
      End If
    End If

    ' A savepoint is set inside the transaction already open, so a failed save can be undone with
    ' FrmTransRollBackToSave without ending the whole transaction.
    If FrmMakeTransSavePoint() = False Then
      Cursor.Current = Cursors.Default
      pokracuj = False
      Return
    End If

    ret = False

    Try
      ' The novyzaznam argument chooses between insert and update of the calendar row.
      If novyzaznam Then
        mCisM.InsertRecord(obj)
      Else
        mCisM.UpdateRecord(obj)
      End If
      ' The default doba is kept as one DobyKal row dated #1/1/1900#. The row for that date is
      ' deleted first, and a new one is inserted only when XDefDoba is not blank. So clearing
      ' eDefDoba removes it, and repeated saves do not pile up rows.
      Dim dkm As New DobyKalOp
      dkm.Init(dbConn, False, "", "", False)
      dkm.DeleteInterval(obj.KodKal, #1/1/1900#, #1/1/1900#)
      If obj.XDefDoba <> "" Then
        Dim dkr As New DobyKal
        dkr.DatVRoku = #1/1/1900#
        dkr.KodKal = obj.KodKal
        dkr.KodDoba = obj.XDefDoba
        dkm.InsertRecord(dkr)
      End If

      dkm = Nothing
      ' Writes the LastWPracKal parameter with the signed-in user's MenoPriez. It runs only when
      ' the saves above did not throw.
      CGlobalFrm.WriteDBParamServerTime("LastWPracKal", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez)
    Catch ex As CDSException
      ex.InfoText = lblKodKal.Text & ": " & obj.KodKal
      CGlobalFrm.MessageException(ex)
      ret = True
    Catch ex As Exception
      CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKodKal.Text & ": " & obj.KodKal})
      ret = True
    End Try

    ' On failure the work is undone back to the savepoint and the transaction stays open. pokracuj
    ' False keeps the confirm from completing, so the user can correct and confirm again.
    If ret = True Then
      FrmTransRollBackToSave()
      obj = Nothing
      pokracuj = False
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    ' A failed commit is handled like a failed save: back to the savepoint, confirm not completed.
    If FrmTransCommit() = False Then
      FrmTransRollBackToSave()
      pokracuj = False
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    ' Uses the grid's NovyZaznam flag, not the argument. Once set, the close handler asks message
    ' 197 before the form may close.
    If netBrowseDetail1.NovyZaznam Then
      mVygenerujDobyKal = True
    End If

    ' After the reload, the saved calendar is selected again by its trimmed code in column 0.
    Me.MyCisAndControlRefresh()

    If Not obj Is Nothing Then
      netBrowseDetail1.FindRow(0, Trim(obj.KodKal), 0)
    Else
      netBrowseDetail1.SetGridPosition(0)
    End If

    Cursor.Current = Cursors.Default

  End Sub

  '************************************************************************************
  ' netBrowseDetail1_OnVybrat
  '************************************************************************************
  Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat

    Dim cisTypedObj As Object

    ' With an empty table no object is built and VybranyObjekt becomes Nothing. The form closes
    ' before OnVybranyZaznam is raised, so handlers read VybranyObjekt after the form is closed.
    If Me.mCisM.cisDataTable.Rows.Count > 0 Then
      If Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cisTypedObj, mCisM) = False Then
        Exit Sub
      End If
    End If

    VybranyObjekt = cisTypedObj
    cisTypedObj = Nothing
    Me.Close()
    RaiseEvent OnVybranyZaznam()

  End Sub

  '************************************************************************************
  ' netBrowseDetail1_OnZrusit
  '************************************************************************************
  Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
    Dim cisTypedObj As Object

    Cursor.Current = Cursors.Default

    ' The rollback runs first and ends the edit transaction. Only then is the current row turned
    ' into an object, whose KodKal is used to find the row after the reload.
    If Me.FrmTransRollBack() = False Then
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    If Me.mCisM.cisDataTable.Rows.Count > 0 Then
      If Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cisTypedObj, mCisM) = False Then
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
    End If

    Me.MyCisAndControlRefresh()

    ' cisTypedObj is typed Object, so KodKal is resolved late, at run time.
    If Not cisTypedObj Is Nothing Then
      netBrowseDetail1.FindRow(0, Trim(cisTypedObj.KodKal), 0)
    Else
      netBrowseDetail1.SetGridPosition(0)
    End If

    Cursor.Current = Cursors.Default

  End Sub

  '************************************************************************************
  ' netBrowseDetail1_OnOdstranit
  '************************************************************************************
  Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit

    Dim akt As Integer
    Dim cisTypedObj As Object
    Dim ret As Boolean

    'zisti poziciu v mriezke
    akt = netBrowseDetail1.GetGridPosition()

    ' ak neexistuje objekt v zdrojovom CisMan, neotvaraj
    If Me.mCisM.cisDataTable.Rows.Count > 0 Then
      ' If no object can be built from the current row, the delete does nothing.
      If Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cisTypedObj, mCisM) = True Then
        Dim ino As Integer
        ' Message 101 is a yes/no confirmation. Any answer other than Yes goes to the cancel
        ' branch.
        ino = CMsgText.MessageWDS("101", "", "", "")
        If ino = MsgBoxResult.Yes Then
          Dim podmienka As String
          Dim podmienkaP As String
          Dim podmienkaK As String
          ' na zaciatok test ci neobsahuje zaznamy v zamestnanecky na zmazanie
          podmienkaP = "KodKal='"
          podmienkaK = "'"
          ' Single quotes are doubled for the filter, so a code O'K gives KodKal='O''K'.
          podmienka = podmienkaP & Replace(cisTypedObj.KodKal, "'", "''") & podmienkaK
          Dim lpempty As Object = Nothing
          ' The delete is refused while any ZamKalOp row still names this calendar. This check
          ' runs before a transaction starts, so its early exit needs no rollback.
          If CGlobalFrm.NacitanieZCiselnika(lpempty, "CalriTro.ZamKalOp", _
            "dsZamKal", podmienka, Nothing, "", "", "", "", "", False, "") > 0 Then
            CMsgText.MessageWDS("194", "", "", "")
            Exit Sub
          End If
          ' DoEvents lets the window repaint after the message box before the wait cursor is set
          ' and the database work starts.
          System.Windows.Forms.Application.DoEvents()
          Cursor.Current = Cursors.WaitCursor
          ' Unlike an edit, a delete begins its own transaction here.
          If Me.FrmTransBegin() = False Then
            Cursor.Current = Cursors.Default
            Exit Sub
          End If
          Me.FrmMakeTransSavePoint()
          ret = False
          Try
            ' The calendar's DobyKal rows are removed before the calendar record itself.
            Dim dkm As New DobyKalOp
            dkm.Init(dbConn, False, "", "", False)
            dkm.DeleteRecordPodlaKal(cisTypedObj.KodKal)
            Me.mCisM.DeleteRecord(cisTypedObj)
          Catch ex As CDSException
            ex.InfoText = lblKodKal.Text & ": " & cisTypedObj.KodKal
            CGlobalFrm.MessageException(ex)
            ret = True
          Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
            ret = True
          End Try
        Else
          'pri zrušení test focus mriezky
          cisTypedObj = Nothing
          Cursor.Current = Cursors.Default
          netBrowseDetail1.GridFocus()
          Exit Sub
        End If
        cisTypedObj = Nothing   ' pre garbage collector, aby ho odstránil z pamäti

        ' On error the savepoint rollback and then the full rollback both run, so none of the
        ' delete remains. Otherwise the transaction is committed.
        If ret = True Then
          Me.FrmTransRollBackToSave()
          Me.FrmTransRollBack()
        Else
          Me.FrmTransCommit()
        End If

        ' refresh a set netBrowseDetail1
        Me.MyCisAndControlRefresh()
        ' akt was read before the delete, so the grid returns to the same position index after the
        ' reload.
        Me.netBrowseDetail1.SetGridPosition(akt)

        Me.netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default

      End If
    End If

  End Sub

  '************************************************************************************
  ' netBrowseDetail1_OnObnovit
  '************************************************************************************
  Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
    ' The refresh button and F5 in frmKalendare_KeyDown share OnObnovitNetBrowseDetail.
    OnObnovitNetBrowseDetail()
  End Sub

  '************************************************************************************
  ' OnObnovitNetBrowseDetail
  '************************************************************************************
  Private Sub OnObnovitNetBrowseDetail()
    Dim cisTypedObj As Object

    Cursor.Current = Cursors.WaitCursor

    ' ak neexistuje objekt v zdrojovom CisMan, neotvaraj
    If Me.mCisM.cisDataTable.Rows.Count > 0 Then
      ' The current row is captured before the reload so the same calendar can be selected again
      ' by KodKal. With an empty table the object stays Nothing and the grid goes to position 0.
      If Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cisTypedObj, mCisM) = False Then
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
    End If

    Me.MyCisAndControlRefresh()

    If Not cisTypedObj Is Nothing Then
      netBrowseDetail1.FindRow(0, Trim(cisTypedObj.KodKal), 0)
    Else
      netBrowseDetail1.SetGridPosition(0)
    End If

    Cursor.Current = Cursors.Default

  End Sub

  '************************************************************************************
  ' frmKalendare_KeyDown
  '************************************************************************************
  Private Sub frmKalendare_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
  Handles Me.KeyDown

    ' Escape closes the form only outside edit mode. Closing still goes through
    ' frmKalendare_Closing and its prompts.
    If e.KeyCode = Keys.Escape Then
      If netBrowseDetail1.EnableEdit = False Then
        Me.Close()
      End If
    ElseIf e.KeyCode = Keys.F5 Then
      Me.OnObnovitNetBrowseDetail()
    ElseIf e.KeyCode = Keys.F1 Then
      Me.ZobrazPomoc()
    End If

  End Sub

  '************************************************************************************
  ' netBrowseDetail1_OnBeforeOpravit
  '************************************************************************************
  Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
    Dim cisTypedObj As Kalendar
    Dim ret As Boolean
    Dim aktCount As Integer

    ret = False  ' nahodime si vsade na False

    ' ak neexistuje objekt v zdrojovom CisMan, neotvaraj form Opravit, pokracuj negujeme na False
    If Me.mCisM.cisDataTable.Rows.Count > 0 Then
      If Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cisTypedObj, mCisM) = False Then
        pokracuj = False
        Exit Sub
      End If
    Else
      pokracuj = False
      Exit Sub
    End If

    Cursor.Current = Cursors.WaitCursor

    ' zacni transakciu a zamkni zaznam
    If Me.FrmTransBegin() = True Then
      ' The transaction must begin before the dsKalendar row is locked by KodKal, with quotes
      ' doubled as in the delete. If either step fails, the transaction is rolled back and editing
      ' is refused.
      If Me.FrmLockRecord("dsKalendar", "KodKal='" & Replace(cisTypedObj.KodKal, "'", "''") & "'") = True Then
        pokracuj = True
      Else
        ret = True
      End If
    Else
      ret = True
    End If

    If ret = True Then
      Me.FrmTransRollBack()
      pokracuj = False
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    ' test zmeneny objekt v DB
    Try
      ' The return codes 0, -1 and -2 are handled below. -999 is set only here, when ChangedObject
      ' throws.
      aktCount = Me.mCisM.ChangedObject(cisTypedObj)
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      aktCount = -999
    Catch ex As Exception
      CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
      aktCount = -999
    End Try

    ret = False

    ' For -1 the grid is reloaded to show current data and editing goes on under the lock already
    ' held. For -2 and -999 the transaction is rolled back. Any other value keeps pokracuj True
    ' from the lock step.
    If aktCount = -999 Then
      netBrowseDetail1.GridFocus()
      pokracuj = False
      ret = True
    ElseIf aktCount = 0 Then
      pokracuj = True
    ElseIf aktCount = -1 Then
      ' objekt existuje no je nejak prerobeny
      CMsgText.MessageWDS("111", "", "", "")
      Me.MyCisAndControlRefresh()
      If Not cisTypedObj Is Nothing Then
        netBrowseDetail1.FindRow(0, Trim(cisTypedObj.KodKal), 0)
      Else
        netBrowseDetail1.SetGridPosition(0)
      End If
      netBrowseDetail1.GridFocus()
      pokracuj = True
    ElseIf aktCount = -2 Then
      ' objekt neexistuje
      CMsgText.MessageWDS("112", "", "", "")
      Dim akt As Integer
      akt = netBrowseDetail1.GetGridPosition
      Me.MyCisAndControlRefresh()
      netBrowseDetail1.SetGridPosition(akt)
      netBrowseDetail1.GridFocus()
      pokracuj = False
      ret = True
    End If

    Cursor.Current = Cursors.Default

    If ret = True Then
      Me.FrmTransRollBack()
      pokracuj = False
    End If

  End Sub

  '************************************************************************************
  ' netBrowseDetail1_OnOpravit
  '************************************************************************************
  Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
    ' Focus goes to the name, not the code.
    eNazovKal.TextBoxFocus()
  End Sub

  '************************************************************************************
  ' frmKalendare_Closing
  '************************************************************************************
  Private Sub frmKalendare_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
   Handles Me.Closing
    ' Message 102 while editing and message 197 after a new calendar was saved are yes/no prompts,
    ' and No cancels the close. If closing goes ahead, FrmTransRollBack discards an unconfirmed
    ' edit before mCisM is released.
    If netBrowseDetail1.EnableEdit = True Then
      If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
        e.Cancel = True
        Exit Sub
      End If
    End If
    If mVygenerujDobyKal = True Then
      If CMsgText.MessageWDS("197", "", "", "") = MsgBoxResult.No Then
        e.Cancel = True
        Exit Sub
      End If
    End If
    ' ak stále prebleha edit, urob rollback
    Me.FrmTransRollBack()
    Me.mCisM = Nothing   ' pre garbage collector, aby ho odstránil z pamäti
  End Sub

  '************************************************************************************
  ' frmKalendare_Paint
  '************************************************************************************
  Private Sub frmKalendare_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
  Handles Me.Paint

    ' mPaintPrvyKrat makes this run only on the first paint, giving the grid focus once the form
    ' is visible.
    If mPaintPrvyKrat = True Then
      netBrowseDetail1.GridFocus()
      mPaintPrvyKrat = False
    End If

  End Sub

  '************************************************************************************
  ' MyCisAndControlRefresh
  '************************************************************************************
  Private Function MyCisAndControlRefresh() As Boolean

    ' Returns True only when the reload, UpravMTableM and the column resize all succeed. Errors
    ' are shown here, and callers in this file don't check the result.
    MyCisAndControlRefresh = False

    ' Binding is suspended during the reload and table changes. The Finally block resumes it and
    ' resets the cursor even when the reload throws.
    netBrowseDetail1.SuspendBinding()
    Try
      ' Reloads with the SQL kept in mCisM.mSQL, so the current filter and order are reused.
      mCisM.Refresh(mCisM.mSQL)
      UpravMTableM()

      netBrowseDetail1.SetAutoColWidth(1, False)
      MyCisAndControlRefresh = True
    Catch ex As CDSException
      CGlobalFrm.MessageException(ex)
      MyCisAndControlRefresh = False
    Catch ex As Exception
      CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
      MyCisAndControlRefresh = False
    Finally
      netBrowseDetail1.ResumeBinding()
      Cursor.Current = Cursors.Default
    End Try

  End Function

#End Region

End Class
