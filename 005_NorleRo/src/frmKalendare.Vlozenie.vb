' Drives the calendar form's detail pane for the insert and insert-by-copy actions of
' netBrowseDetail1, and maps a calendar's one-character rounding code onto the rounding radio
' buttons. Before an insert, a form transaction is opened through FrmTransBegin, and the insert
' goes ahead only if that succeeds. On success, a plain insert wipes the detail with ClearDetail,
' while a copy blanks only the calendar code. The OnVlozit handlers then focus the code box and
' restore the cursor. OnEnableDetail switches the detail editors and the menus in opposite
' directions, and it lets the code box be typed in only for a new record.
Option Compare Binary

Partial Public Class frmKalendare
	Inherits System.Windows.Forms.Form

#Region "Code N-ího dňa"
    ''' <summary>
    ''' Turns KratenieDoba into three choices: an input rounding step (opZaokI…), an output rounding
    ''' step (opZaokO…), and absolute or relative mode (opZaoAbs or opZaoRel). The outer Select
    ''' handles codes whose input and output steps are equal, plus "0" or empty for no rounding, and
    ''' the inner Select handles mixed steps. A code matching no case leaves every button as it was.
    ''' o must not be Nothing, because its property is read straight away.
    ''' </summary>
    Private Sub VyplnZaokruhlovanieIO(ByVal o As CalriTro.Kalendar)

        ' VB compares a Nothing string as equal to "", so a calendar whose KratenieDoba is Nothing
        ' falls into the first case.
        Select Case o.KratenieDoba
            ' Code "0" or empty means no input rounding, no output rounding and absolute mode,
            ' which are the same three buttons ClearDetail checks for a new record.
            Case "0", ""
                opZaokInie.rbChecked = True
                opZaokOnie.rbChecked = True
                opZaoAbs.rbChecked = True
            ' Uppercase A to E pair equal input and output steps of 5, 10, 15, 30 and 60, in that
            ' order, all in absolute mode.
            Case "A"
                opZaokI05.rbChecked = True
                opZaokO05.rbChecked = True
                opZaoAbs.rbChecked = True
            Case "B"
                opZaokI10.rbChecked = True
                opZaokO10.rbChecked = True
                opZaoAbs.rbChecked = True
            Case "C"
                opZaokI15.rbChecked = True
                opZaokO15.rbChecked = True
                opZaoAbs.rbChecked = True
            Case "D"
                opZaokI30.rbChecked = True
                opZaokO30.rbChecked = True
                opZaoAbs.rbChecked = True
            Case "E"
                opZaokI60.rbChecked = True
                opZaokO60.rbChecked = True
                opZaoAbs.rbChecked = True
            ' K to O repeat the A to E steps in relative mode; for example "M" checks the 15
            ' buttons for both input and output plus opZaoRel.
            Case "K"
                opZaokI05.rbChecked = True
                opZaokO05.rbChecked = True
                opZaoRel.rbChecked = True
            Case "L"
                opZaokI10.rbChecked = True
                opZaokO10.rbChecked = True
                opZaoRel.rbChecked = True
            Case "M"
                opZaokI15.rbChecked = True
                opZaokO15.rbChecked = True
                opZaoRel.rbChecked = True
            Case "N"
                opZaokI30.rbChecked = True
                opZaokO30.rbChecked = True
                opZaoRel.rbChecked = True
            Case "O"
                opZaokI60.rbChecked = True
                opZaokO60.rbChecked = True
                opZaoRel.rbChecked = True

            ' Lowercase letters are separate codes here, so "a" gives no input rounding with
            ' output 5 in absolute mode, whereas "A" in the outer block gives 5 for both.
            Case Else
                ' Option Compare Binary at the top of the file makes these Case strings match by
                ' binary comparison rather than text. Only the first matching Case in a Select
                ' runs, and the outer block is tested before this one.
                Select Case o.KratenieDoba
                    ' Lowercase absolute codes run through the input steps none, 5, 10, 15, 30 and
                    ' 60, and within each through the output steps, skipping the equal pair the
                    ' outer block already handles; "a" to "e" are input none with output 5, 10,
                    ' 15, 30 and 60.
                    Case "a"
                        opZaokInie.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "b"
                        opZaokInie.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "c"
                        opZaokInie.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "d"
                        opZaokInie.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "e"
                        opZaokInie.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoAbs.rbChecked = True
                    ' f to j are input 5 with output none, 10, 15, 30 and 60, since input 5 with
                    ' output 5 is "A".
                    Case "f"
                        opZaokI05.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "g"
                        opZaokI05.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "h"
                        opZaokI05.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "i"
                        opZaokI05.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "j"
                        opZaokI05.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoAbs.rbChecked = True
                    ' k to o are input 10 with output none, 5, 15, 30 and 60.
                    Case "k"
                        opZaokI10.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "l"
                        opZaokI10.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "m"
                        opZaokI10.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "n"
                        opZaokI10.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "o"
                        opZaokI10.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoAbs.rbChecked = True
                    ' p to t are input 15 with output none, 5, 10, 30 and 60.
                    Case "p"
                        opZaokI15.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "q"
                        opZaokI15.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "r"
                        opZaokI15.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "s"
                        opZaokI15.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "t"
                        opZaokI15.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoAbs.rbChecked = True
                    ' Input 30 uses u, v, z, x, y rather than an alphabetical run, for output
                    ' none, 5, 10, 15 and 60.
                    Case "u"
                        opZaokI30.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "v"
                        opZaokI30.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "z"
                        opZaokI30.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "x"
                        opZaokI30.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "y"
                        opZaokI30.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "u"
                        opZaokI30.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "v"
                        opZaokI30.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "z"
                        opZaokI30.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "x"
                        opZaokI30.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "y"
                        opZaokI30.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoAbs.rbChecked = True


                    Case "w"
                        opZaokI60.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "F"
                        opZaokI60.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "G"
                        opZaokI60.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "H"
                        opZaokI60.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoAbs.rbChecked = True
                    Case "I"
                        opZaokI60.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoAbs.rbChecked = True
                    ' Relative mode with mixed steps starts here: J, P, Q, R and S give no input
                    ' rounding with output 5, 10, 15, 30 and 60, using uppercase letters the outer
                    ' block leaves free.
                    Case "J"
                        opZaokInie.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "P"
                        opZaokInie.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "Q"
                        opZaokInie.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "R"
                        opZaokInie.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "S"
                        opZaokInie.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoRel.rbChecked = True

                    ' T, U, V, Z and X are input 5 relative with output none, 10, 15, 30 and 60.
                    Case "T"
                        opZaokI05.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "U"
                        opZaokI05.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "V"
                        opZaokI05.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "Z"
                        opZaokI05.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "X"
                        opZaokI05.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoRel.rbChecked = True

                    ' Y, W, é, 1 and 2 are input 10 relative with output none, 5, 15, 30 and 60.
                    Case "Y"
                        opZaokI10.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "W"
                        opZaokI10.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "é"
                        opZaokI10.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "1"
                        opZaokI10.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "2"
                        opZaokI10.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoRel.rbChecked = True

                    ' Digits 3 to 7 cover input 15 relative, with output none, 5, 10, 30 and 60.
                    Case "3"
                        opZaokI15.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "4"
                        opZaokI15.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "5"
                        opZaokI15.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "6"
                        opZaokI15.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "7"
                        opZaokI15.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoRel.rbChecked = True

                    ' Input 30 relative uses 8, 9, ľ, š and č; with binary comparison, the
                    ' accented codes match only when KratenieDoba holds exactly the same UTF-16
                    ' characters.
                    Case "8"
                        opZaokI30.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "9"
                        opZaokI30.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "ľ"
                        opZaokI30.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "š"
                        opZaokI30.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "č"
                        opZaokI30.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "8"
                        opZaokI30.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "9"
                        opZaokI30.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoRel.rbChecked = True

                    Case "ľ"
                        opZaokI30.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoRel.rbChecked = True

                    Case "š"
                        opZaokI30.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "č"
                        opZaokI30.rbChecked = True
                        opZaokO60.rbChecked = True
                        opZaoRel.rbChecked = True
                    ' ť, ž, ý, á and í cover input 60 relative with output none, 5, 10, 15 and 30;
                    ' input and output 60 relative is "O" in the outer block.
                    Case "ť"
                        opZaokI60.rbChecked = True
                        opZaokOnie.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "ž"
                        opZaokI60.rbChecked = True
                        opZaokO05.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "ý"
                        opZaokI60.rbChecked = True
                        opZaokO10.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "á"
                        opZaokI60.rbChecked = True
                        opZaokO15.rbChecked = True
                        opZaoRel.rbChecked = True
                    Case "í"
                        opZaokI60.rbChecked = True
                        opZaokO30.rbChecked = True
                        opZaoRel.rbChecked = True

                End Select


        End Select

    End Sub

    ''' <summary>
    ''' Runs before a plain insert, and setting the ByRef pokracuj to False cancels it. The wait
    ''' cursor is reset here only on failure; on success it is left on for the OnVlozit handler to
    ''' reset.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Cursor.Current = Cursors.WaitCursor

        ' The detail is cleared only after FrmTransBegin succeeds, so a refused transaction leaves
        ' the shown record's values in place.
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If

    End Sub


    ''' <summary>
    ''' Insert-by-copy keeps the shown record's values as the template and blanks only the calendar
    ''' code, which OnEnableDetail makes editable for a new record.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            ' On success the wait cursor stays on until OnVlozitKopiou resets it; on failure it is
            ' reset below and the copy is cancelled.
            pokracuj = True
            eKodKal.tbText = ""
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If

    End Sub


    ''' <summary>
    ''' Focus goes to the code box because it is the only field editable solely on a new record; the
    ''' cursor reset ends the wait state begun in OnBeforeVlozit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eKodKal.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The same closing steps for insert-by-copy, ending the wait state begun in
    ''' OnBeforeVlozitKopiou.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKodKal.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Puts the detail into a new-record state: text boxes empty, dates and times at Date.MinValue,
    ''' check boxes off, and rounding set to none with absolute mode.
    ''' </summary>
    Private Sub ClearDetail()
        eKodKal.tbText = ""
        eNazovKal.tbText = ""
        ePoznamkaKal.tbText = ""
        ' Date.MinValue serves as the empty value for the validity dates and for the time fields
        ' below.
        eDatPlatKalOd.DateValue = Date.MinValue
        eDatPlatKalDo.DateValue = Date.MinValue
        eDlzkaCelodenne.TimeValue = Date.MinValue
        chkPrioritaKal.cbChecked = False
        chkXDoplnOdpr.cbChecked = False
        chkXNahrSv.cbChecked = False
        ' opXDenBezDobyNeodprac is the day-without-time option checked on reset; the Nadcas and
        ' Odprac options are left alone here.
        opXDenBezDobyNeodprac.rbChecked = True
        eDefDoba.Clear()
        chkXNepretrzitaPrev.cbChecked = False
        eOdpracAjMimoInt.TimeValue = Date.MinValue

        ' opZaokNie belongs to the single-step buttons opZaok05 to opZaok60 that OnEnableDetail
        ' also toggles, while VyplnZaokruhlovanieIO sets only the separate input and output
        ' buttons.
        opZaokNie.rbChecked = True
        opZaoAbs.rbChecked = True
        opZaokInie.rbChecked = True
        opZaokOnie.rbChecked = True
        eIntPred.tbText = ""
        eIntPredPosun.tbText = ""
        eIntZa.tbText = ""
        eIntZaPosun.tbText = ""
        chkIntPredPosunOdZacDoby.cbChecked = False
        chkIntZaPosunOdKonDoby.cbChecked = False
        chkXPauzaOdprac.cbChecked = False
        eTolZac.tbText = ""
        eTolKon.tbText = ""
        eXAkceptNeodprac.tbText = ""
        chkXAkceptNeodpracTlac.cbChecked = False

        ' The dependent period list is refilled with Nothing instead of a calendar.
        VyplnDobyKal(Nothing)

        ' Plan and fund lists are refilled only when the DB_RozsUzav setting is on.
        If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
            VyplnKalPlan(Nothing)
            VyplnKalFond(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Called with True when the detail enters editing and False when it leaves; the menus get the
    ''' inverse value so they cannot be used during an edit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        mnuMoznosti.Enabled = Not enabledetail

        If enabledetail Then
            ' The code is the only field whose editability also depends on NovyZaznam: it can be
            ' typed for a new record but stays locked when an existing record is edited, even with
            ' enabledetail True.
            If netBrowseDetail1.NovyZaznam Then
                eKodKal.EnableEdit = True
            Else
                eKodKal.EnableEdit = False
            End If
        Else
            eKodKal.EnableEdit = False
        End If
        eNazovKal.EnableEdit = enabledetail
        ePoznamkaKal.EnableEdit = enabledetail
        eDatPlatKalOd.EnableEdit = enabledetail
        eDatPlatKalDo.EnableEdit = enabledetail
        eDlzkaCelodenne.EnableEdit = enabledetail

        ' The single-step rounding buttons and the absolute/relative pair are switched together
        ' with the input and output sets below.
        opZaokNie.EnableEdit = enabledetail
        opZaok05.EnableEdit = enabledetail
        opZaok10.EnableEdit = enabledetail
        opZaok15.EnableEdit = enabledetail
        opZaok30.EnableEdit = enabledetail
        opZaok60.EnableEdit = enabledetail
        opZaoAbs.EnableEdit = enabledetail
        opZaoRel.EnableEdit = enabledetail

        opZaokInie.EnableEdit = enabledetail
        opZaokI05.EnableEdit = enabledetail
        opZaokI10.EnableEdit = enabledetail
        opZaokI15.EnableEdit = enabledetail
        opZaokI30.EnableEdit = enabledetail
        opZaokI60.EnableEdit = enabledetail
        opZaokOnie.EnableEdit = enabledetail
        opZaokO05.EnableEdit = enabledetail
        opZaokO10.EnableEdit = enabledetail
        opZaokO15.EnableEdit = enabledetail
        opZaokO30.EnableEdit = enabledetail
        opZaokO60.EnableEdit = enabledetail

        ' The combo box is switched through Enabled rather than EnableEdit, unlike the other
        ' editors.
        cboZaokPrerus.Enabled = enabledetail

        eIntPred.EnableEdit = enabledetail
        eIntPredPosun.EnableEdit = enabledetail
        eIntZa.EnableEdit = enabledetail
        eIntZaPosun.EnableEdit = enabledetail
        chkIntPredPosunOdZacDoby.EnableEdit = enabledetail
        chkIntZaPosunOdKonDoby.EnableEdit = enabledetail
        eTolZac.EnableEdit = enabledetail
        eTolKon.EnableEdit = enabledetail
        chkXPauzaOdprac.EnableEdit = enabledetail
        eXAkceptNeodprac.EnableEdit = enabledetail
        chkXAkceptNeodpracTlac.EnableEdit = enabledetail
        chkPrioritaKal.EnableEdit = enabledetail
        chkXNepretrzitaPrev.EnableEdit = enabledetail
        chkXNahrSv.EnableEdit = enabledetail
        chkXDoplnOdpr.EnableEdit = enabledetail
        eOdpracAjMimoInt.EnableEdit = enabledetail

        ' All three day-without-time options are switched, although ClearDetail checks only
        ' opXDenBezDobyNeodprac.
        opXDenBezDobyNadcas.EnableEdit = enabledetail
        opXDenBezDobyNeodprac.EnableEdit = enabledetail
        opXDenBezDobyOdprac.EnableEdit = enabledetail
        eDefDoba.EnableEdit = enabledetail


    End Sub
#End Region

End Class
