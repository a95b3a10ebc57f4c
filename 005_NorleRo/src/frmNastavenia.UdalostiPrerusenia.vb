' Keeps the settings form's behaviour for its fields that hold interruption codes, its colour and
' folder pickers, its checkboxes that depend on each other, the summary table grid, the e-mail
' test and the print margin checks. Each OnDataValidating handler builds a filter on PrichodAN,
' CelodenneAN and TypPrerus. It then hands the filter either to VyberCDPreruseni, for fields that
' take a comma-separated list, or to VyberPrerusenie. The grid handlers share mTableSumarPrerUzav,
' and each of them ends by calling NastavTlacidlaBrowseSumarUzav. With Option Compare Text, string
' comparisons in this file made with = and <> ignore case.
Option Compare Text

Imports CalriTro.Nastavenia.CObodobie
Imports SvydoCalc
Imports System.IO

Imports ControlLib.eBrowseDetailMod
Imports ControlLib.KalendarTyp
Imports CalriTro
Imports CalriTro.zmluva
Imports SvydoCalc.CvypCerpanie
Imports SvydoCalc.CvypCerpanie.strONrok
Imports ControlLib


Partial Public Class frmNastavenia
    Inherits NorleRo.AfrmOkZrusit

    ''' <summary>
    ''' Fills a comma-separated list of interruption codes in text, which the caller receives back.
    ''' When validate is False it opens a picker and appends the choice. When validate is True it
    ''' looks up again each code typed in Edit. Both paths can then remove duplicates. popis and
    ''' focusTextBox are passed through untouched.
    ''' </summary>
    Private Sub VyberCDPreruseni(ByRef Edit As netEditBox, ByVal wherefrm As String, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)

        Dim CD, pomArray() As String
        Dim pomArrayOK() As String
        Dim pomText As String = ""
        Dim zmena As Boolean = False
        Dim prerus As Prerusenie
        Dim bolo As Boolean
        Dim i, j As Integer

        Dim zavrete As Boolean = False

        ' A box with EnableEdit off still gets the picker call below, but the method returns
        ' before text is changed.
        If Edit.EnableEdit = False Then
            zavrete = True
        End If


        If Not validate Then

            ' A fresh Prerusenie is given to the picker, and only the Nothing test after the call
            ' decides whether a code gets appended.
            prerus = New Prerusenie
            VyberZCiselnika(Me, True, Edit, "CalriTro.PrerusenieOp", "SYTERIAForm.frmPrerusenia", "dsPrerusenie", "", "KodPrerus", "", "", "", "", "", "", True, False, False, prerus, wherefrm, False, False, "", "")

            If zavrete Then Exit Sub

            If Not (prerus Is Nothing) Then
                ' The first code is stored bare. Any later code is joined with a comma and sets
                ' zmena, so the duplicate pass runs. Example: text "A1" plus a pick of "A1" gives
                ' "A1,A1", which the pass turns back into "A1".
                If text = "" Then
                    text = prerus.KodPrerus
                Else
                    text += "," + prerus.KodPrerus
                    zmena = True
                End If
            End If
        Else
            ' kod prerusenia uz je vyplneny, a hlada sa popis
            pomArray = Split(Edit.tbText, ",")
            ' More than one typed entry sets zmena, so the rebuilt list also goes through the
            ' duplicate pass.
            If pomArray.Length > 0 Then
                If pomArray.Length > 1 Then
                    zmena = True
                End If
                ' Each entry gets its own lookup with a new Prerusenie, so a record found for one
                ' entry never carries over to the next.
                For i = 0 To pomArray.Length - 1
                    prerus = New Prerusenie
                    ' CD is only assigned here. If wherefrm is empty, CD stays Nothing and & adds
                    ' nothing to the where clause.
                    If wherefrm <> "" Then
                        CD = " AND (" & wherefrm & ")"
                    End If
                    ' Each entry is trimmed and its apostrophes are doubled so it stays inside the
                    ' quoted literal. Example: " b'1 " becomes KodPrerus='b''1' followed by " AND
                    ' (filter)".
                    NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(Trim(pomArray(i)), "'", "''") & "' " & CD, prerus, "", "", "", "", "", False, "")

                    ' Entries for which prerus ends up Nothing are left out. The list is rebuilt
                    ' from prerus.KodPrerus rather than from the typed text.
                    If Not (prerus Is Nothing) Then
                        If pomText = "" Then
                            pomText = prerus.KodPrerus
                        Else
                            pomText += "," + prerus.KodPrerus
                        End If
                    End If
                Next i
                ' The typed list is replaced by the rebuilt one, even when some entries were
                ' dropped.
                text = pomText
            Else
                ' nevyplnene hladane cisielko
                text = ""
                Exit Sub
            End If
        End If

        ' Keeps the first occurrence of each code in its original order. Comparisons ignore
        ' surrounding spaces and case. Example: "A1, b2,a1" becomes "A1,b2".
        If zmena Then
            ' funkcia zruzi duplicitné kódy 
            pomArrayOK = Split(text, ",")
            If pomArrayOK.Length > 0 Then
                pomText = ""
                For i = 0 To pomArrayOK.Length - 1
                    ' pomText is split again on every pass so it holds the codes kept so far.
                    ' Split of an empty string gives one empty element, so an empty first entry
                    ' matches it and is skipped.
                    pomArray = Split(pomText, ",")
                    bolo = False
                    For j = 0 To pomArray.Length - 1
                        ' ToUpper on both sides keeps the comparison case-blind even apart from
                        ' Option Compare Text.
                        If Trim(pomArrayOK(i)).ToUpper = Trim(pomArray(j)).ToUpper Then
                            bolo = True
                            Exit For
                        End If
                    Next j
                    If Not bolo Then
                        If pomText = "" Then
                            pomText = Trim(pomArrayOK(i))
                        Else
                            pomText += "," + Trim(pomArrayOK(i))
                        End If
                    End If
                Next i
                ' text is replaced only when the duplicate pass ran. A single code from either
                ' mode keeps its form from before.
                text = pomText
            End If
        End If


    End Sub
    ''' <summary>
    ''' Only codes matching this filter can be picked or accepted in this box. The same filter is
    ''' used by the sibling handlers that follow.
    ''' </summary>
    Private Sub ePrerDoplnCDPoPiSv_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerDoplnCDPoPiSv.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePrerDoplnCDPoPiSv, filter, text, popis, validate, focusTextBox)

    End Sub
    Private Sub ePrerDoplnCDPdBezSv_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerDoplnCDPdBezSv.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberCDPreruseni(ePrerDoplnCDPdBezSv, filter, text, popis, validate, focusTextBox)

    End Sub
    ''' <summary>
    ''' This field holds a single code, so validation goes to VyberPrerusenie rather than to the
    ''' list routine above.
    ''' </summary>
    Private Sub ePrerusDOV_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusDOV.OnDataValidating

        ' rozhoduje to jeho full priserstvo
        If cmdZrus.Focused Then
            ' When focus has already moved to cmdZrus, no lookup is done, so leaving the field to
            ' cancel brings up no picker or check.
            Exit Sub
        End If

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
        ' The form, the edit box and the filter go to VyberPrerusenie. The remaining arguments are
        ' passed through as received.
        VyberPrerusenie(Me, Me.ePrerusDOV, text, popis, validate, focusTextBox, False, filter, True, Nothing)

    End Sub
    Private Sub ePrerusLEK_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusLEK.OnDataValidating

        ' rozhoduje to jeho full priserstvo
        If cmdZrus.Focused Then
            Exit Sub
        End If

        Dim filter As String
        ' This filter is narrower than the one for ePrerusDOV: it allows TypPrerus '1' only.
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1')"
        VyberPrerusenie(Me, Me.ePrerusLEK, text, popis, validate, focusTextBox, False, filter, True, Nothing)

    End Sub
    Private Sub ePrerusPrest_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusPrest.OnDataValidating

        ' rozhoduje to jeho full priserstvo
        If cmdZrus.Focused Then
            Exit Sub
        End If

        Dim filter As String
        ' This filter has no CelodenneAN condition, so any record with PrichodAN 0 and TypPrerus
        ' '1' qualifies.
        filter = "PrichodAN = 0 AND TypPrerus ='1'"
        VyberPrerusenie(Me, Me.ePrerusPrest, text, popis, validate, focusTextBox, False, filter, True, Nothing)

    End Sub
    Private Sub ePrerusTelep_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusTelep.OnDataValidating

        ' rozhoduje to jeho full priserstvo
        If cmdZrus.Focused Then
            Exit Sub
        End If

        Dim filter As String
        filter = "PrichodAN = 0 AND TypPrerus ='1'"
        VyberPrerusenie(Me, Me.ePrerusTelep, text, popis, validate, focusTextBox, False, filter, True, Nothing)

    End Sub
    Private Sub ePrerusSukr_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusSukr.OnDataValidating

        ' rozhoduje to jeho full priserstvo
        If cmdZrus.Focused Then
            Exit Sub
        End If

        Dim filter As String
        filter = "PrichodAN = 0 AND TypPrerus ='1'"
        VyberPrerusenie(Me, Me.ePrerusSukr, text, popis, validate, focusTextBox, False, filter, True, Nothing)

    End Sub
    Private Sub ePrerusNevyhodnotit_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusNevyhodnotit.OnDataValidating

        ' rozhoduje to jeho full priserstvo
        If cmdZrus.Focused Then
            Exit Sub
        End If

        Dim filter As String
        filter = "PrichodAN = 0 AND TypPrerus ='1'"
        VyberPrerusenie(Me, Me.ePrerusNevyhodnotit, text, popis, validate, focusTextBox, False, filter, True, Nothing)

    End Sub
    Private Sub ePrerusPNS_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusPNS.OnDataValidating

        ' rozhoduje to jeho full priserstvo
        If cmdZrus.Focused Then
            Exit Sub
        End If

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberPrerusenie(Me, Me.ePrerusPNS, text, popis, validate, focusTextBox, False, filter, True, Nothing)

    End Sub
    Private Sub cmdT1FPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdT1FPP.Click

        ' The chosen colour goes to the label's text and to the background of its paired "u"
        ' label, so both show the same colour. Cancelling the dialog leaves both labels as they
        ' were.
        If dlgColor.ShowDialog(Me) = DialogResult.OK Then
            Me.lblT1FPP.ForeColor = dlgColor.Color
            Me.lblT1FPPu.BackColor = dlgColor.Color
        End If

    End Sub
    Private Sub cmdT1FSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdT1FSV.Click

        If dlgColor.ShowDialog(Me) = DialogResult.OK Then
            Me.lblT1FSV.ForeColor = dlgColor.Color
            Me.lblT1FSVu.BackColor = dlgColor.Color
        End If

    End Sub
    Private Sub cmdT1FSVPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdT1FSVPP.Click

        If dlgColor.ShowDialog(Me) = DialogResult.OK Then
            Me.lblT1FSVPP.ForeColor = dlgColor.Color
            Me.lblT1FSVPPu.BackColor = dlgColor.Color
        End If

    End Sub
    Private Sub eSpracLog_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eSpracLog.TextChanged

    End Sub
    Private Sub chkAutPriradNulFond_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutPriradNulFond.CheckedChanged

        ' Clearing the parent box both disables and unchecks chkAutPriradNulFondNSv, so a
        ' greyed-out box is never left checked.
        If Me.chkAutPriradNulFond.Checked Then
            Me.chkAutPriradNulFondNSv.Enabled = True
        Else
            Me.chkAutPriradNulFondNSv.Enabled = False
            Me.chkAutPriradNulFondNSv.Checked = False
        End If

    End Sub
    Private Sub chkFondPocetPdSv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFondPocetPdSv.CheckedChanged

        ' Same pattern: chkFondPocetPdSv2 can only stay checked while chkFondPocetPdSv is checked.
        If Me.chkFondPocetPdSv.Checked Then
            Me.chkFondPocetPdSv2.Enabled = True
        Else
            Me.chkFondPocetPdSv2.Enabled = False
            Me.chkFondPocetPdSv2.Checked = False
        End If

    End Sub
    Private Sub cmdDirBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirBackup.Click

        ' Only an OK result overwrites the backup path. Cancelling keeps the old text.
        If DirDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eDirBackup.Text = Me.DirDialog.SelectedPath
        End If

    End Sub
    ''' <summary>
    ''' This box and chkVyhDenNE exclude each other. Checking one unchecks and disables the other,
    ''' and unchecking it enables the other again.
    ''' </summary>
    Private Sub chkVyhDenNENocna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVyhDenNENocna.CheckedChanged

        If Me.chkVyhDenNENocna.Checked Then
            ' The other box is unchecked before it is disabled. If it was checked, its own handler
            ' then runs and re-enables this box, which is already enabled.
            Me.chkVyhDenNE.Checked = False
            Me.chkVyhDenNE.Enabled = False
        Else
            Me.chkVyhDenNE.Enabled = True
        End If

    End Sub
    Private Sub chkVyhDenNE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVyhDenNE.CheckedChanged

        ' Mirror of chkVyhDenNENocna_CheckedChanged, so at most one of the two boxes is checked.
        If Me.chkVyhDenNE.Checked Then
            Me.chkVyhDenNENocna.Checked = False
            Me.chkVyhDenNENocna.Enabled = False
        Else
            Me.chkVyhDenNENocna.Enabled = True
        End If

    End Sub
    Private Sub eCDJadroPruz_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eCDJadroPruz.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(eCDJadroPruz, filter, text, popis, validate, focusTextBox)
    End Sub
    Private Sub ePrerusPruzDF_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusPruzDF.OnDataValidating

        Dim filter As String
        ' This filter has no CelodenneAN condition, so partial-day records with PrichodAN 0 and
        ' TypPrerus '1' or '2' are accepted.
        filter = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePrerusPruzDF, filter, text, popis, validate, focusTextBox)

    End Sub
    Private Sub ePrerusPruzDF2_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusPruzDF2.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePrerusPruzDF2, filter, text, popis, validate, focusTextBox)

    End Sub
    Private Sub ePrerusZamEditNarok_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusZamEditNarok.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePrerusZamEditNarok, filter, text, popis, validate, focusTextBox)
    End Sub
    Private Sub ePrerusSC_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusSC.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePrerusSC, filter, text, popis, validate, focusTextBox)
    End Sub
    Private Sub eKombOtInParPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKombOtInParPrer.OnDataValidating

        Dim filter As String
        ' Only TypPrerus '1' is allowed in this list.
        filter = "PrichodAN = 0 AND (TypPrerus ='1')"

        VyberCDPreruseni(eKombOtInParPrer, filter, text, popis, validate, focusTextBox)
    End Sub
    Private Sub ePDInOut_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePDInOut.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePDInOut, filter, text, popis, validate, focusTextBox)
    End Sub
    Private Sub ePDPocasDna_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePDPocasDna.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePDPocasDna, filter, text, popis, validate, focusTextBox)
    End Sub
    Private Sub ePDPoslVzdy_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePDPoslVzdy.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePDPoslVzdy, filter, text, popis, validate, focusTextBox)

    End Sub
    Private Sub opFondKal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opFondKal.CheckedChanged

        ' Checking opFondKal unchecks and disables chkCDBezDobyPodlaKal and disables
        ' chkVyhZostCerpDov2.
        If Me.opFondKal.Checked Then
            Me.chkCDBezDobyPodlaKal.Checked = False
            Me.chkCDBezDobyPodlaKal.Enabled = False
            Me.chkVyhZostCerpDov2.Enabled = False
        Else
            Me.chkCDBezDobyPodlaKal.Enabled = True
            ' chkVyhZostCerpDov2 is enabled again only when GlobalLib.Nastavenia.DB_RozsUzav is
            ' True. Otherwise it stays disabled after opFondKal is cleared.
            If GlobalLib.Nastavenia.DB_RozsUzav Then Me.chkVyhZostCerpDov2.Enabled = True
        End If

    End Sub
    Private Sub opKartUpoz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opKartUpoz.CheckedChanged

        ' This handler runs on changes to opKartUpoz but reads opKartAuto. chkPrenosKarietVer is
        ' enabled only when opKartAuto is checked and mPocetTerm is above 1. With one terminal it
        ' stays disabled.
        If Me.opKartAuto.Checked Then
            If mPocetTerm > 1 Then
                Me.chkPrenosKarietVer.Enabled = True
            Else
                Me.chkPrenosKarietVer.Enabled = False
            End If
        Else
            Me.chkPrenosKarietVer.Checked = False
            Me.chkPrenosKarietVer.Enabled = False
        End If

    End Sub
    Private Sub chkT1TlacPoznZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkT1TlacPoznZam.CheckedChanged

        ' The Enabled guard matters because the other handler disables this box before unchecking
        ' it. The change that follows from that uncheck then finds the box disabled and does
        ' nothing, so the two handlers don't keep triggering each other.
        If Me.chkT1TlacPoznZam.Enabled Then
            If Me.chkT1TlacPoznZam.Checked Then
                ' Enabled is set to False before Checked is set to False. That way
                ' chkT1TlacPoznZam's own handler exits at its guard when it fires.
                Me.chkT1TlacPozn400.Enabled = False
                Me.chkT1TlacPozn400.Checked = False
                Me.eT1TlacPozn400.Enabled = False
            Else
                Me.chkT1TlacPozn400.Enabled = True
                Me.eT1TlacPozn400.Enabled = True
            End If
        End If

    End Sub
    Private Sub chkT1TlacPozn300_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkT1TlacPozn400.CheckedChanged

        ' Counterpart of chkT1TlacPoznZam_CheckedChanged: checking chkT1TlacPozn400 disables and
        ' unchecks chkT1TlacPoznZam. eT1TlacPozn400 is left alone here.
        If Me.chkT1TlacPozn400.Enabled Then
            If Me.chkT1TlacPozn400.Checked Then
                Me.chkT1TlacPoznZam.Enabled = False
                Me.chkT1TlacPoznZam.Checked = False
            Else
                Me.chkT1TlacPoznZam.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds a row to mTableSumarPrerUzav from frmNastaveniaSumUz only if no existing row has the
    ''' same KodPrerus. A second entry of a code already in the table is ignored without a message.
    ''' </summary>
    Private Sub gridSumarPrerUzav_OnVlozit() Handles gridSumarPrerUzav.OnVlozit

        Dim form As New frmNastaveniaSumUz

        Dim row As DataRow
        Dim found As Boolean

        If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            found = False
            For Each row In mTableSumarPrerUzav.Rows
                ' This comparison falls under Option Compare Text, so codes that differ only in
                ' case count as already present.
                If row("KodPrerus") = form.KodPrerus Then
                    found = True
                End If
            Next
            If Not found Then
                row = mTableSumarPrerUzav.NewRow()
                row("KodPrerus") = form.KodPrerus
                row("TypLimit") = form.Typ
                row("Limit") = form.Limit
                mTableSumarPrerUzav.Rows.Add(row)
            End If
        End If

        ' The Remove button is refreshed even when the dialog was cancelled.
        NastavTlacidlaBrowseSumarUzav()

    End Sub
    Private Sub NastavTlacidlaBrowseSumarUzav()

        ' Remove is enabled only while the table holds at least one row.
        If mTableSumarPrerUzav.Rows.Count > 0 Then
            Me.gridSumarPrerUzav.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            Me.gridSumarPrerUzav.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If

    End Sub
    Private Sub gridSumarPrerUzav_OnOdstranit() Handles gridSumarPrerUzav.OnOdstranit

        ' Does nothing when the grid has no current object. Otherwise the grid then points at row
        ' 0 of an empty table, or at the last remaining row.
        If Not (Me.gridSumarPrerUzav.CurrentObject Is Nothing) Then
            mTableSumarPrerUzav.Rows.Remove(Me.gridSumarPrerUzav.CurrentObject.row)
            If mTableSumarPrerUzav.Rows.Count = 0 Then
                mTableSumarPrerUzav.Rows.Clear()
                Me.gridSumarPrerUzav.SetGridPosition(0)
            Else
                Me.gridSumarPrerUzav.SetGridPosition(mTableSumarPrerUzav.Rows.Count - 1)
            End If

        End If
        NastavTlacidlaBrowseSumarUzav()
    End Sub
    Private Sub ePrerDoplnCDZoznam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)

    End Sub
    Private Sub ePrerDoplnCDKazdyDen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ePrerDoplnCDKazdyDen.Load

    End Sub

    Private Sub Label18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label18.Click

    End Sub
    Private Sub ePAMNoPripl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ePAMNoPripl.Load

    End Sub
    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click

    End Sub
    Private Sub chkPritZobrZamZak_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPritZobrZamZak.CheckedChanged

        If Me.chkPritZobrZamZak.Checked Then
            Me.chkPritZobrZamInOt.Enabled = False
        Else
            Me.chkPritZobrZamInOt.Enabled = True
        End If

    End Sub
    Private Sub eZaltaZo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eZaltaZo.LostFocus

        ' The check runs when the field loses focus, not only when the form is saved.
        KontrolaZaltaZo()

    End Sub
    Private Sub KontrolaZaltaZo()

        Dim adres As String

        ' An empty path is not checked at all.
        If Me.eZaltaZo.Text <> "" Then

            adres = Me.eZaltaZo.Text
            ' Adds a trailing backslash so the file name can be appended, e.g. "C:\ZaltaZo"
            ' becomes "C:\ZaltaZo\zaltazo.exe".
            If Microsoft.VisualBasic.Right(adres, 1) <> "\" Then adres += "\"

            ' If the file is missing, the form switches to TabTrans so the field can be seen, then
            ' warns. The path is kept and focus is not forced back.
            If Not File.Exists(adres & "zaltazo.exe") Then

                Me.TabControl1.SelectedTab = Me.TabTrans

                MsgBox("V zadanom adresári sa nenachádza súbor ZaltaZo.exe. Skotrolujte správnosť zadania adresára aplikácie ZaltaZo.", MsgBoxStyle.Exclamation)

            End If

        End If
    End Sub
    Private Sub chkPlanCD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlanCD.CheckedChanged

        ' The list box and both related checkboxes follow chkPlanCD. Their checked state is kept
        ' when they are disabled.
        If Me.chkPlanCD.Checked Then
            Me.ePlanCDzoz.EnableEdit = True
            Me.chkPlanCDDelPokrCD.Enabled = True
            Me.chkSchvalPlanPrerus.Enabled = True
        Else
            Me.ePlanCDzoz.EnableEdit = False
            Me.chkPlanCDDelPokrCD.Enabled = False
            Me.chkSchvalPlanPrerus.Enabled = False
        End If

    End Sub
    Private Sub ePlanCDzoz_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePlanCDzoz.OnDataValidating

        Dim filter As String
        filter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"

        VyberCDPreruseni(ePlanCDzoz, filter, text, popis, validate, focusTextBox)

    End Sub
    Private Sub cmdTestMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestMail.Click

        Dim email, error_ As String
        Dim useSSL, useOver As String

        ' SMTP server and sender must both be filled first. Message "100" gets the caption of the
        ' empty field, and focus moves to that field.
        If Trim(eMailSMTP.Text) = "" Then
            MessageWDS("100", Me.lblMailSMTP.Text, "", "")
            eMailSMTP.Focus()
        ElseIf Trim(Me.eMailOdos.Text) = "" Then
            MessageWDS("100", Me.lblMailOdos.Text, "", "")
            Me.eMailOdos.Focus()
        Else
            ' prejdem aplikaciou
            email = InputBox("E-mail príjemcu:", "Skúšobné odoslanie e-mailu", "", -1, -1)
            ' An empty answer, including a cancelled InputBox, stops the test.
            If email = "" Then
                MsgBox("Nezadaný e-mail príjemcu", MsgBoxStyle.Exclamation)
            Else
                ' Any answer except No sends the mail.
                If MsgBox("Chcete odoslať skúšobný e-mail na adresu '" & email & "' ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.No Then

                    ' useOver and useSSL become "1" only when their boxes are checked. Otherwise
                    ' they stay unassigned.
                    If Me.chkMailOver.Checked Then
                        useOver = "1"
                    End If
                    If Me.chkMailUseSSL.Checked Then
                        useSSL = "1"
                    End If
                    ' The port and other account fields are passed as raw text. error_ is passed
                    ' to SendMail and its content is shown after a False result.
                    If SendMail(eMailSMTP.Text, eMailOdos.Text, Trim(email), "SVYDO", "Test", Nothing, error_, useOver, eMailOverKonto.Text, eMailOverPwd.Text, eMailPort.Text, useSSL, eMailPortTyp.Text) Then
                        MsgBox("E-mail bol odoslaný.", MsgBoxStyle.Information)
                    Else
                        MsgBox("Pri odoslaní e-mailu došlo k chybe." & vbCrLf & vbCrLf & error_, MsgBoxStyle.Information)
                    End If

                End If
            End If
        End If

    End Sub
    Private Sub cmdLogAutCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogAutCD.Click

        If DirDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eLogAutCD.Text = Me.DirDialog.SelectedPath
        End If

    End Sub
    Private Sub chkPauzaInd1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPauzaInd1.CheckedChanged

        ' Both pause fields become editable only while chkPauzaInd1 is checked. Their values are
        ' kept when it is cleared.
        Me.ePauzaInd1O.EnableEdit = chkPauzaInd1.Checked
        Me.ePauzaInd1T.EnableEdit = chkPauzaInd1.Checked

    End Sub
    Private Sub chkPauzaInd2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPauzaInd2.CheckedChanged

        Me.ePauzaInd2O.EnableEdit = chkPauzaInd2.Checked
        Me.ePauzaInd2T.EnableEdit = chkPauzaInd2.Checked

    End Sub
    Private Sub cmdDirExportPAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirExportPAM.Click

        If DirDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.eDirExportPAM.Text = Me.DirDialog.SelectedPath
        End If

    End Sub
    Private Sub chkEmulator_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmulator.CheckedChanged

        ' Disabling chkPovolEmulatorVed also unchecks it, so the permission can't stay on with the
        ' emulator off.
        chkPovolEmulatorVed.Enabled = chkEmulator.Checked
        If Not chkPovolEmulatorVed.Enabled Then chkPovolEmulatorVed.Checked = False

    End Sub
    Private Sub eTOkrajTop_OnTextBoxLeave() Handles eTOkrajTop.OnTextBoxLeave

        KontrolaTlzOkraj(eTOkrajTop)

    End Sub
    Private Sub eTOkrajLeft_OnTextBoxLeave() Handles eTOkrajLeft.OnTextBoxLeave

        KontrolaTlzOkraj(eTOkrajLeft)

    End Sub
    Private Sub eTOkrajRight_OnTextBoxLeave() Handles eTOkrajRight.OnTextBoxLeave

        KontrolaTlzOkraj(eTOkrajRight)

    End Sub
    Private Sub eTOkrajBottom_OnTextBoxLeave() Handles eTOkrajBottom.OnTextBoxLeave

        KontrolaTlzOkraj(eTOkrajBottom)

    End Sub
    ''' <summary>
    ''' Clamps a print margin to whole numbers from 1 to 30. Non-numeric text becomes 10. Examples:
    ''' "0" gives 1, "45" gives 30, "abc" gives 10. "12.6" passes IsNumeric and converts to 13, and
    ''' "2.5" becomes 2 under CInt's round-to-even rule.
    ''' </summary>
    Private Sub KontrolaTlzOkraj(ByRef edit As netEditBox)

        Dim hodnota As Integer

        If Not IsNumeric(edit.tbText) Then
            edit.tbText = 10
        Else
            hodnota = edit.tbText
            If hodnota < 1 Then
                hodnota = 1
            ElseIf hodnota > 30 Then
                hodnota = 30
            End If
            edit.tbText = hodnota

        End If

    End Sub

    Private Sub eZmenyCDDalsiDen_OnSelectClick() Handles eZmenyCDDalsiDen.OnSelectClick

        Dim form As New frmPrerusenia
        form.ModFormulara = eBrowseDetailMod.modVyber
        form.WhereString = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
        ' The picker is shown only if Init returns True. After it closes, VybranyObjekt decides,
        ' not the dialog result.
        If form.Init("", "") Then
            form.ShowDialog(Me)
            If Not form.VybranyObjekt Is Nothing Then
                ' The chosen code is appended to whatever text the box already holds.
                eZmenyCDDalsiDen.tbText &= form.VybranyObjekt.KodPrerus
            End If
        End If


    End Sub
    Private Sub ePrerZPredchDnaZ_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerZPredchDnaZ.OnDataValidating

        Dim filter As String

        filter = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberCDPreruseni(ePrerZPredchDnaZ, filter, text, popis, validate, focusTextBox)

    End Sub
    Private Sub eRozsPrerusZoznam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eRozsPrerusZoznam.OnDataValidating

        Dim filter As String

        filter = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberCDPreruseni(eRozsPrerusZoznam, filter, text, popis, validate, focusTextBox)

    End Sub
    Private Sub eRozsPrerusSumar_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eRozsPrerusSumar.OnDataValidating

        ' As with the other single-code fields, nothing is validated while focus is on cmdZrus.
        If cmdZrus.Focused Then
            Exit Sub
        End If

        Dim filter As String
        filter = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        ' The sum list uses VyberPrerusenie with the partial-day filter, whereas eRozsPrerusZoznam
        ' above uses the comma-list routine.
        VyberPrerusenie(Me, Me.eRozsPrerusSumar, text, popis, validate, focusTextBox, False, filter, True, Nothing)

    End Sub
End Class
