' Drives the editing form for one work-period record: it lays the form out for the chosen period
' type, keeps the night-shift checkbox in step with the entered times, and edits two child grids
' held in memory (breaks and other surcharges). NastavTypDoby starts every call from a common
' all-visible, regular-font state and then hides, clears or bolds controls per option button. The
' time-field handlers and chkNocna_OnCbCheckedChanged adjust the same label set, so the visibility
' rules for the second-day and Fikt controls appear in both places and must be changed together.
' The grid handlers change only the in-memory tables mTablePauzy and mTableInePripl. The
' code-change command wraps its dialog in a transaction that holds a record lock. Option Compare
' Text makes string comparisons such as KlzPrvyPrich = "0" case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports CalriTro
Imports ControlLib.netBrowseDet
Imports ControlLib
Imports ControlLib.eBrowseDetail

Partial Public Class frmDoby
    Inherits Form

    ''' <summary>
    ''' Applies the layout for whichever type option is checked; the branches are tested in order,
    ''' so only the first checked option counts, and if none is checked only the baseline below is
    ''' applied.
    ''' </summary>
    Private Sub NastavTypDoby()

        ' Baseline reset: every control that any branch may hide or bold is made visible and
        ' regular here, so switching from one type to another never leaves controls hidden or
        ' bolded by an earlier call.
        Me.lblDennyFond.Visible = True
        Me.eDennyFond.Visible = True
        Me.lblDennyFond.Font = New System.Drawing.Font(Me.lblDennyFond.Font, FontStyle.Regular)

        Me.lblMaxDlzka.Visible = True
        Me.eMaxDlzka.Visible = True

        Me.lblCasMozny.Visible = True
        ' Restores the stored caption, because the opPevna branch below overwrites this label with
        ' fixed text.
        Me.lblCasMozny.Text = mLabelCasMozny

        Me.lblCasMoznyOd.Visible = True
        Me.lblCasMoznyDo.Visible = True

        Me.lblCasMozny.Font = New System.Drawing.Font(Me.lblCasMozny.Font, FontStyle.Regular)
        Me.lblCasMoznyOd.Font = New System.Drawing.Font(Me.lblCasMoznyOd.Font, FontStyle.Regular)
        Me.lblCasMoznyDo.Font = New System.Drawing.Font(Me.lblCasMoznyDo.Font, FontStyle.Regular)

        Me.eCasMoznyOd.Visible = True
        Me.eCasMoznyDo.Visible = True

        Me.lblCasPrit.Visible = True
        Me.lblCasPrit.Text = mLabelCasPovinny

        Me.lblCasPritOd.Visible = True
        Me.lblCasPritDo.Visible = True

        Me.lblCasPrit.Font = New System.Drawing.Font(Me.lblCasPrit.Font, FontStyle.Regular)
        Me.lblCasPritOd.Font = New System.Drawing.Font(Me.lblCasPritOd.Font, FontStyle.Regular)
        Me.lblCasPritDo.Font = New System.Drawing.Font(Me.lblCasPritDo.Font, FontStyle.Regular)
        Me.eCasPritOd.Visible = True
        Me.eCasPritDo.Visible = True

        Me.lblCasFikt.Visible = True
        Me.lblCasFiktDo.Visible = True

        Me.lblCasFikt.Font = New System.Drawing.Font(Me.lblCasFikt.Font, FontStyle.Regular)
        Me.lblCasFiktDo.Font = New System.Drawing.Font(Me.lblCasFiktDo.Font, FontStyle.Regular)

        Me.eCasFiktDo.Visible = True
        Me.chkNocna.Visible = True
        Me.lblNocna.Visible = True

        ' The two overtime groups are disabled only by the opVolna and opNeobmedzena branches, so
        ' every other type re-enables them here.
        Me.grNadcas.Visible = True
        Me.grNadcas.Enabled = True

        Me.grNadcasInterval.Visible = True
        Me.grNadcasInterval.Enabled = True
        If Me.opPevna.rbChecked Then

            Me.lblCasMozny.Visible = True
            Me.lblCasMoznyOd.Visible = True
            Me.lblCasMoznyDo.Visible = True

            Me.eCasMoznyOd.Visible = True
            Me.eCasMoznyDo.Visible = True

            ' With this option both captions are replaced with fixed text; the baseline above puts
            ' the stored captions back on the next call with another type.
            Me.lblCasMozny.Text = "Povinná prítomnosť"
            Me.lblCasPrit.Text = "Interval doby"

            ' This option marks the second day only next to the CasPrit fields, so the marker
            ' beside the CasMozny fields stays hidden even for a night period.
            Me.lbl2denNocnejM.Visible = False

            Me.lblDennyFond.Font = New System.Drawing.Font(Me.lblDennyFond.Font, FontStyle.Bold)
            Me.lblCasPrit.Font = New System.Drawing.Font(Me.lblCasPrit.Font, FontStyle.Bold)
            Me.lblCasPritOd.Font = New System.Drawing.Font(Me.lblCasPritOd.Font, FontStyle.Bold)
            Me.lblCasPritDo.Font = New System.Drawing.Font(Me.lblCasPritDo.Font, FontStyle.Bold)

            Me.lblCasFikt.Font = New System.Drawing.Font(Me.lblCasFikt.Font, FontStyle.Bold)
            Me.lblCasFiktDo.Font = New System.Drawing.Font(Me.lblCasFiktDo.Font, FontStyle.Bold)

            ' A night period hides the Fikt controls; chkNocna_OnCbCheckedChanged applies the same
            ' rule when the box is ticked later.
            If Me.chkNocna.cbChecked = True Then

                Me.lbl2denNocnejP.Visible = True
                Me.lbl2denNocnejNadcas.Visible = True


                Me.lblCasFikt.Visible = False
                Me.lblCasFiktDo.Visible = False
                Me.eCasFiktDo.Visible = False
            End If

        ElseIf Me.opPruzna.rbChecked Then

            Me.lblDennyFond.Font = New System.Drawing.Font(Me.lblDennyFond.Font, FontStyle.Bold)
            Me.lblCasMozny.Font = New System.Drawing.Font(Me.lblCasMozny.Font, FontStyle.Bold)
            Me.lblCasMoznyOd.Font = New System.Drawing.Font(Me.lblCasMoznyOd.Font, FontStyle.Bold)
            Me.lblCasMoznyDo.Font = New System.Drawing.Font(Me.lblCasMoznyDo.Font, FontStyle.Bold)

            Me.lblCasFikt.Font = New System.Drawing.Font(Me.lblCasFikt.Font, FontStyle.Bold)
            Me.lblCasFiktDo.Font = New System.Drawing.Font(Me.lblCasFiktDo.Font, FontStyle.Bold)

            ' Same rule as above, but here the second-day marker is shown beside both the CasMozny
            ' and the CasPrit fields.
            If Me.chkNocna.cbChecked = True Then

                Me.lbl2denNocnejM.Visible = True
                Me.lbl2denNocnejP.Visible = True
                Me.lbl2denNocnejNadcas.Visible = True


                Me.lblCasFikt.Visible = False
                Me.lblCasFiktDo.Visible = False
                Me.eCasFiktDo.Visible = False
            End If

        ElseIf Me.opKlzava.rbChecked Then

            Me.lblDennyFond.Font = New System.Drawing.Font(Me.lblDennyFond.Font, FontStyle.Bold)
            Me.lblCasMozny.Font = New System.Drawing.Font(Me.lblCasMozny.Font, FontStyle.Bold)
            Me.lblCasMoznyOd.Font = New System.Drawing.Font(Me.lblCasMoznyOd.Font, FontStyle.Bold)
            Me.lblCasMoznyDo.Font = New System.Drawing.Font(Me.lblCasMoznyDo.Font, FontStyle.Bold)

            ' The global setting decides whether Fikt applies at all to this type: with "0" its
            ' labels are bolded and the night controls stay shown; with any other value Fikt is
            ' hidden whatever chkNocna holds.
            If Main.GlobalLib.Nastavenia.KlzPrvyPrich = "0" Then
                Me.lblCasFikt.Font = New System.Drawing.Font(Me.lblCasFikt.Font, FontStyle.Bold)
                Me.lblCasFiktDo.Font = New System.Drawing.Font(Me.lblCasFiktDo.Font, FontStyle.Bold)

                Me.lblNocna.Visible = True
                Me.chkNocna.Visible = True
            Else
                Me.lblCasFikt.Visible = False
                Me.lblCasFiktDo.Visible = False
                Me.eCasFiktDo.Visible = False
            End If


            ' Checked after the setting test, so a night period hides Fikt even when the setting
            ' is "0".
            If Me.chkNocna.cbChecked = True Then
                Me.lbl2denNocnejM.Visible = True
                Me.lbl2denNocnejP.Visible = True
                Me.lbl2denNocnejNadcas.Visible = True


                Me.lblCasFikt.Visible = False
                Me.lblCasFiktDo.Visible = False
                Me.eCasFiktDo.Visible = False
            End If


        ElseIf Me.opVolna.rbChecked Then

            ' Hidden fields are also cleared to Nothing so that no stale time stays in a control
            ' the user can no longer see. The CasMozny fields stay visible for this type.
            Me.lblDennyFond.Visible = False
            Me.eDennyFond.Visible = False
            Me.eDennyFond.TimeValue = Nothing

            Me.lblCasPrit.Visible = False
            Me.lblCasPritOd.Visible = False
            Me.lblCasPritDo.Visible = False
            Me.eCasPritOd.Visible = False
            Me.eCasPritOd.TimeValue = Nothing
            Me.eCasPritDo.Visible = False
            Me.eCasPritDo.TimeValue = Nothing


            ' Night is forced off before its checkbox is hidden, and both overtime groups are
            ' hidden and disabled.
            Me.chkNocna.cbChecked = False
            Me.lblCasFikt.Visible = False
            Me.lblCasFiktDo.Visible = False
            Me.eCasFiktDo.Visible = False
            Me.eCasFiktDo.TimeValue = Nothing
            Me.lblNocna.Visible = False
            Me.chkNocna.Visible = False

            Me.grNadcas.Visible = False
            Me.grNadcas.Enabled = False
            Me.grNadcasInterval.Visible = False
            Me.grNadcasInterval.Enabled = False

        ElseIf Me.opNeobmedzena.rbChecked Then
            ' Hides and clears every time field. The night box is set to True while hidden, and
            ' all second-day markers are hidden explicitly, since other code shows them whenever
            ' the box is checked.
            Me.lblDennyFond.Visible = False
            Me.eDennyFond.Visible = False
            Me.eDennyFond.TimeValue = Nothing

            Me.lblMaxDlzka.Visible = False
            Me.eMaxDlzka.Visible = False

            Me.lblCasMozny.Visible = False
            Me.lblCasMoznyOd.Visible = False
            Me.lblCasMoznyDo.Visible = False
            Me.eCasMoznyOd.Visible = False
            Me.eCasMoznyOd.TimeValue = Nothing
            Me.eCasMoznyDo.Visible = False
            Me.eCasMoznyDo.TimeValue = Nothing

            Me.lblCasPrit.Visible = False
            Me.lblCasPritOd.Visible = False
            Me.lblCasPritDo.Visible = False
            Me.eCasPritOd.Visible = False
            Me.eCasPritOd.TimeValue = Nothing
            Me.eCasPritDo.Visible = False
            Me.eCasPritDo.TimeValue = Nothing

            Me.lblCasFikt.Visible = False
            Me.lblCasFiktDo.Visible = False
            Me.eCasFiktDo.Visible = False
            Me.eCasFiktDo.TimeValue = Nothing

            Me.lblNocna.Visible = False
            Me.chkNocna.Visible = False
            Me.chkNocna.cbChecked = True

            Me.lbl2denNocnejM.Visible = False
            Me.lbl2denNocnejP.Visible = False

            Me.grNadcas.Visible = False
            Me.grNadcas.Enabled = False

            Me.grNadcasInterval.Visible = False
            Me.grNadcasInterval.Enabled = False

            Me.lbl2denNocnejNadcas.Visible = False
        End If

    End Sub

#Region "ControlEvents"
    ''' <summary>
    ''' Reloads the browse/detail control through the shared refresh routine.
    ''' </summary>
    Private Sub mnuObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Skips the lookup validation while the cancel button has focus, so a click on cancel does not
    ''' trigger the lookup. Outside edit mode the lookup runs in presentation mode, and the filter
    ''' string limits which entries can be chosen.
    ''' </summary>
    Private Sub ePauzaPrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePauzaPrerus.OnDataValidating
        If Not netBrowseDetail1.ButtonZrusit.Focused Then
            Dim Prezentacia As Boolean
            If netBrowseDetail1.EnableEdit Then
                Prezentacia = False
            Else
                Prezentacia = True
            End If
            Dim pWhereString As String = "PrichodAN = 0 AND TypPrerus ='1' AND PracDoba='0'"
            CGlobalFrm.VyberPrerusenie(Me, ePauzaPrerus, text, popis, validate, focusTextBox, Prezentacia, pWhereString, False, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Reacts only in edit mode. An entered break length unlocks the from/to and reason fields and
    ''' puts the breaks grid into edit mode; an empty length locks them and sets the grid to display
    ''' mode.
    ''' </summary>
    Private Sub ePauzaDlzka_OnTextBoxChanged() Handles ePauzaDlzka.OnTextBoxChanged
        If netBrowseDetail1.EnableEdit Then
            NastavPauzaFont()
            If Me.ePauzaDlzka.ZadanyCas Then
                Me.ePauzaOd.EnableEdit = True
                Me.ePauzaDo.EnableEdit = True
                Me.ePauzaPrerus.EnableEdit = True

                gridPauzy.RefreshControl(eBrowseDetailMod.modEditacia, -1, False)
            Else
                Me.ePauzaOd.EnableEdit = False
                Me.ePauzaDo.EnableEdit = False
                Me.ePauzaPrerus.EnableEdit = False
                gridPauzy.RefreshControl(eBrowseDetailMod.modZobraz, -1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ticks the night box when the relevant interval crosses midnight, judged by its start being
    ''' at or after its end in seconds. Example: 22:00 is 79200 s and 06:00 is 21600 s; 79200 &gt;=
    ''' 21600, so the box is ticked. With 08:00–16:00 (28800 &lt; 57600) it is cleared. Equal times
    ''' also count as night.
    ''' </summary>
    Private Sub NastavCbNocna()
        If netBrowseDetail1.EnableEdit Then
            Dim Od As Date
            Dim Do_ As Date
            If opPevna.rbChecked Then
                ' The check runs only when both fields are set (not the default Date); otherwise
                ' the box keeps its current state.
                If Me.eCasPritOd.TimeValue <> Nothing And Me.eCasPritDo.TimeValue <> Nothing Then
                    Od = Me.eCasPritOd.TimeValue
                    Do_ = Me.eCasPritDo.TimeValue
                    If HMTime.TimeToSek(Od, False) >= HMTime.TimeToSek(Do_, True) Then
                        Me.chkNocna.cbChecked = True
                    Else
                        Me.chkNocna.cbChecked = False
                    End If
                End If
            ElseIf opPruzna.rbChecked Or opKlzava.rbChecked Then
                If Me.eCasMoznyOd.TimeValue <> Nothing And Me.eCasMoznyDo.TimeValue <> Nothing Then
                    Od = Me.eCasMoznyOd.TimeValue
                    Do_ = Me.eCasMoznyDo.TimeValue
                    If HMTime.TimeToSek(Od, False) >= HMTime.TimeToSek(Do_, True) Then
                        Me.chkNocna.cbChecked = True
                    Else
                        Me.chkNocna.cbChecked = False
                    End If
                End If
            Else
                ' Any other type clears the box, but only while the form is in edit mode.
                Me.chkNocna.cbChecked = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Each of the four time fields recalculates the night box on every text change, so it follows
    ''' the user's typing.
    ''' </summary>
    Private Sub eCasPritOd_OnTextBoxChanged() Handles eCasPritOd.OnTextBoxChanged
        NastavCbNocna()
    End Sub
    Private Sub eCasPritDo_OnTextBoxChanged() Handles eCasPritDo.OnTextBoxChanged
        NastavCbNocna()
    End Sub
    Private Sub eCasMoznyOd_OnTextBoxChanged() Handles eCasMoznyOd.OnTextBoxChanged
        NastavCbNocna()
    End Sub
    Private Sub eCasMoznyDo_OnTextBoxChanged() Handles eCasMoznyDo.OnTextBoxChanged
        NastavCbNocna()
    End Sub

    ''' <summary>
    ''' Shows a second-day marker only beside the field pair that is visible for the current type,
    ''' and hides the Fikt controls on a night period.
    ''' </summary>
    Private Sub chkNocna_OnCbCheckedChanged() Handles chkNocna.OnCbCheckedChanged
        If Me.chkNocna.cbChecked Then
            If Me.eCasMoznyOd.Visible Then Me.lbl2denNocnejM.Visible = True
            If Me.eCasPritOd.Visible Then Me.lbl2denNocnejP.Visible = True
            Me.lbl2denNocnejNadcas.Visible = True

            Me.lblCasFikt.Visible = False
            Me.lblCasFiktDo.Visible = False
            Me.eCasFiktDo.Visible = False
        Else
            Me.lbl2denNocnejM.Visible = False
            Me.lbl2denNocnejP.Visible = False
            Me.lbl2denNocnejNadcas.Visible = False

            ' Unchecking restores Fikt, except for the sliding type when the global setting is not
            ' "0". This mirrors the rule in NastavTypDoby, so changes must be made in both places.
            If opKlzava.rbChecked Then
                If Main.GlobalLib.Nastavenia.KlzPrvyPrich = "0" Then
                    Me.lblCasFikt.Visible = True
                    Me.lblCasFiktDo.Visible = True
                    Me.eCasFiktDo.Visible = True
                Else
                    Me.lblCasFikt.Visible = False
                    Me.lblCasFiktDo.Visible = False
                    Me.eCasFiktDo.Visible = False
                End If
            Else
                Me.lblCasFikt.Visible = True
                Me.lblCasFiktDo.Visible = True
                Me.eCasFiktDo.Visible = True
            End If
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Reloads the surcharge grid for one period code. Binding is suspended while the table is
    ''' emptied and refilled, and the Finally block always rebinds the grid and resets the cursor,
    ''' even when loading fails.
    ''' </summary>
    Private Sub VyplnDalsiePriplatky(ByVal KodDoby As String)

        Me.gridInePripl.SuspendBinding()
        Try
            If Not mTableInePripl Is Nothing Then
                mTableInePripl.Clear()
            End If

            mCisInePripl.NacitajInePripl(KodDoby, mTableInePripl)

            gridInePripl.SetLastColWidth()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As System.Exception
            ' Exceptions that are not already CDSException are wrapped with the form name and a
            ' routine tag before they are shown, so the message names where the failure happened.
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyplnDalsieInePripl"))
        Finally
            Me.gridInePripl.SetDataBinding(mTableInePripl)
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Builds the breaks table from a single parameter row whose key is "XPA_" followed by the
    ''' period code. Its HodnotaParam value holds all breaks separated by "|", and each piece
    ''' becomes one grid row.
    ''' </summary>
    Private Sub VyplnDalsiePauzy(ByVal KodDoby As String)

        Me.gridPauzy.SuspendBinding()
        Try
            Me.mTablePauzy.Clear()

            If mCisPauzy.cisDataTable Is Nothing = False Then
                mCisPauzy.cisDataTable.Clear()
            End If
            ' Doubles any single quote in the code so that it stays inside the quoted literal of
            ' the filter.
            mCisPauzy.WhereString = "KodParam = 'XPA_" & Replace(KodDoby, "'", "''") & "'"
            mCisPauzy.LoadData()

            If mCisPauzy.cisDataTable.Rows.Count > 0 Then
                Dim splParams() As String
                Dim cislo As Integer
                ' Appending "" turns a DBNull value into text before splitting. For example, a
                ' value with two "|" separators yields three pieces, so three candidate rows.
                splParams = Split(mCisPauzy.cisDataTable.Rows(0).Item("HodnotaParam") & "", "|")

                If splParams.Length > 0 Then
                    For cislo = 0 To splParams.Length - 1
                        Dim Riadok As DataRow
                        Dim PovinnaPauza As New DobaPauza
                        PovinnaPauza = mCisPauzy.CreateHodnotaObj(KodDoby, splParams(cislo))
                        ' Pieces that CreateHodnotaObj cannot turn into an object return Nothing
                        ' and are skipped, so the grid can end up with fewer rows than there are
                        ' pieces.
                        If PovinnaPauza Is Nothing = False Then
                            Riadok = mTablePauzy.NewRow
                            Riadok.Item("KodDoba") = KodDoby
                            Riadok.Item("PauzaDlzka") = PovinnaPauza.PauzaDlzka
                            Riadok.Item("PauzaOd") = PovinnaPauza.PauzaOd
                            Riadok.Item("PauzaDo") = PovinnaPauza.PauzaDo
                            mTablePauzy.Rows.Add(Riadok)
                        End If
                        PovinnaPauza = Nothing
                    Next cislo
                    gridPauzy.SetAutoColWidth(0, False)
                End If
            End If

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-VyplnDalsiePauzy"))
        Finally
            ' Rebinding happens in Finally, so the grid is attached again after the earlier
            ' SuspendBinding call even when a load error occurs.
            Me.gridPauzy.SetDataBinding(Me.mTablePauzy)
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Changes the code of the current record. It opens a transaction, locks that record in dsDoba,
    ''' and keeps the lock for as long as the dialog is open. Commit happens only on OK; a cancel or
    ''' a failed step rolls back.
    ''' </summary>
    Private Sub mnuZmenaKodu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZmenaKodu.Click

        If mCisM.cisDataTable.Rows.Count > 0 Then
            Dim doba As Doba = Nothing
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, doba, mCisM) Then
                Cursor.Current = Cursors.WaitCursor
                Dim bChyba As Boolean
                ' A failed transaction start or a failed lock both end in rollback and exit before
                ' the dialog opens, so the dialog never runs without the lock.
                If FrmTransBegin() Then
                    If FrmLockRecord("dsDoba", "KodDoba='" & Replace(doba.KodDoba, "'", "''") & "'") = False Then
                        bChyba = True
                    End If
                Else
                    bChyba = True
                End If
                If bChyba Then
                    FrmTransRollBack()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                Dim frmZmenaKodu As New frmDobyZmenaKodu
                frmZmenaKodu.Doba = doba
                frmZmenaKodu.Init()
                If frmZmenaKodu.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' A failed commit is rolled back and the method returns without refreshing the
                    ' list.
                    If Not FrmTransCommit() Then
                        FrmTransRollBack()
                        Exit Sub
                    End If
                    Me.MyCisAndControlRefresh()
                    If doba Is Nothing = False Then
                        ' After the refresh, the grid is positioned on the renamed record by its
                        ' trimmed new code, because the old code no longer exists.
                        netBrowseDetail1.FindRow(0, Trim(frmZmenaKodu.NovyKod), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                Else
                    FrmTransRollBack()
                End If


                frmZmenaKodu = Nothing
            End If

        End If
    End Sub

#Region "Pauzy"

    ''' <summary>
    ''' Deletes the selected break from the in-memory table after the user confirms message "101".
    ''' The delete takes the row at the current grid position, then the grid is rebound and returned
    ''' to its earlier position if any rows remain.
    ''' </summary>
    Private Sub gridPauzy_OnOdstranit() Handles gridPauzy.OnOdstranit
        Dim GridPosition As Integer = Me.gridPauzy.GetGridPosition
        Dim Povinna_pauza As DobaPauza = Nothing
        If mTablePauzy.Rows.Count > 0 Then
            If FrmCreateCisObj(Me.gridPauzy.CurrentObject.row, Povinna_pauza, mCisPauzy) Then
                If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor

                    gridPauzy.EnableMaster(True)

                    Dim pGridPosition As Integer = Me.gridPauzy.GetGridPosition
                    Me.gridPauzy.SuspendBinding()
                    Dim Riadok As DataRow
                    Riadok = mTablePauzy.Rows(pGridPosition)

                    mTablePauzy.Rows.Remove(Riadok)
                    If mTablePauzy.Rows.Count = 0 Then
                        mTablePauzy.Clear()
                    End If
                    Me.gridPauzy.SetDataBinding(mTablePauzy)
                    Me.gridPauzy.SetAutoColWidth(0, False)

                Else
                    ' When the user declines, focus goes back to the grid and the method returns
                    ' before the buttons or the cursor are touched.
                    Me.gridPauzy.GridFocus()
                    Exit Sub
                End If
                Cursor.Current = Cursors.Default
                NastavTlacidlaGridPauzyEDIT()
                If mTablePauzy.Rows.Count > 0 Then
                    Me.gridPauzy.SetGridPosition(GridPosition)
                End If
                Povinna_pauza = Nothing
            End If
        End If
    End Sub
    Private Sub gridPauzy_OnVlozit() Handles gridPauzy.OnVlozit
        ' At most three breaks are allowed; a fourth insert shows message "306" and stops before
        ' the dialog opens.
        If mTablePauzy.Rows.Count = 3 Then
            CMsgText.MessageWDS("306", "", "", "")
            Exit Sub
        End If

        Dim frmDobyPauza As New frmDobyPauza
        Dim dobaPauza As New DobaPauza
        frmDobyPauza.Pauza = dobaPauza
        frmDobyPauza.modFrm = CGlobalFrm.eModFormulara.modNovy
        frmDobyPauza.Init()
        If frmDobyPauza.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Me.gridPauzy.ButtonVlozit.Enabled = True
            Me.gridPauzy.SuspendBinding()

            Dim Riadok As DataRow
            Riadok = mTablePauzy.NewRow
            ' CreateTableRow fills the new row from the object edited in the dialog; the row is
            ' then added and the grid rebound, because binding was suspended.
            mCisPauzy.CreateTableRow(frmDobyPauza.Pauza, Riadok)

            mTablePauzy.Rows.Add(Riadok)

            Me.gridPauzy.SetDataBinding(mTablePauzy)
            Me.gridPauzy.SetAutoColWidth(0, False)

            NastavTlacidlaGridPauzyEDIT()

            Me.gridPauzy.GridFocus()

        End If
        frmDobyPauza = Nothing

    End Sub
    ''' <summary>
    ''' Edits the selected break in place: CreateTableRow writes the dialog's result back into the
    ''' same DataRow that is bound to the grid, so no add or rebind is needed.
    ''' </summary>
    Private Sub gridPauzy_OnOpravit() Handles gridPauzy.OnOpravit
        Dim frmDobyPauza As New frmDobyPauza
        Dim dobaPauza As New DobaPauza
        Dim GridPosition As Integer = Me.gridPauzy.GetGridPosition

        If mTablePauzy.Rows.Count > 0 Then
            Dim Riadok As DataRow
            Riadok = Me.gridPauzy.CurrentObject.Row
            If FrmCreateCisObj(Riadok, dobaPauza, mCisPauzy) Then

                frmDobyPauza.Pauza = dobaPauza
                frmDobyPauza.modFrm = CGlobalFrm.eModFormulara.modOprava
                frmDobyPauza.Init()
                If frmDobyPauza.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Me.gridPauzy.ButtonVlozit.Enabled = True
                    mCisPauzy.CreateTableRow(frmDobyPauza.Pauza, Riadok)

                    Me.gridPauzy.SetAutoColWidth(0, False)
                    NastavTlacidlaGridPauzyEDIT()

                    Me.gridPauzy.GridFocus()

                End If
                frmDobyPauza = Nothing
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' A break length of zero conflicts with existing break rows. After switching to the breaks
    ''' tab, message "304" asks whether to discard them; Yes clears the break fields and the table,
    ''' and No returns focus to the length field.
    ''' </summary>
    Private Sub ePauzaDlzka_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ePauzaDlzka.Leave
        If HMTime.TimeToSek(Me.ePauzaDlzka.TimeValue, False) = 0 And mTablePauzy.Rows.Count > 0 Then
            Me.TabControl1.SelectedTab = Me.TabPauza
            If CMsgText.MessageWDS("304", "", "", "") = vbYes Then
                Me.ePauzaOd.TimeValue = CDate(Nothing)
                Me.ePauzaDo.TimeValue = CDate(Nothing)
                Me.ePauzaPrerus.tbText = ""
                Me.ePauzaPrerus.Caption = ""

                Me.gridPauzy.SuspendBinding()
                Me.mTablePauzy.Clear()
                Me.gridPauzy.SetDataBinding(mTablePauzy)
            Else
                Me.ePauzaDlzka.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The list is refreshed and moved to its first row only when the import dialog reports no
    ''' error.
    ''' </summary>
    Private Sub mnuImportSAP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImportSAP.Click
        Dim frmDobyImport As New frmDobyImport
        frmDobyImport.ShowDialog(Me)
        If frmDobyImport.Chyba = False Then
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If

    End Sub

#Region "InePripl"

    ''' <summary>
    ''' Enables edit and delete, then disables both again when the surcharge table is empty, so
    ''' neither can act on a missing row.
    ''' </summary>
    Private Sub NastavTlacidlaGridInePriplEDIT()

        Me.gridInePripl.ButtonEnable(eButtons.btnOpravit, True)
        Me.gridInePripl.ButtonEnable(eButtons.btnOdstranit, True)

        If mTableInePripl.Rows.Count = 0 Then
            Me.gridInePripl.ButtonEnable(eButtons.btnOpravit, False)
            Me.gridInePripl.ButtonEnable(eButtons.btnOdstranit, False)
        End If
    End Sub
    ''' <summary>
    ''' Adds a surcharge through the dialog in new mode; unlike breaks, no row limit is checked. The
    ''' row is filled by CreateTableRow, added, and the grid rebound.
    ''' </summary>
    Private Sub gridInePripl_OnVlozit() Handles gridInePripl.OnVlozit
        Dim frmDobyInePripl As New frmDobyInepripl
        Dim dobaInePripl As New DobaInepripl
        frmDobyInePripl.InyPripl = dobaInePripl
        frmDobyInePripl.modFrm = CGlobalFrm.eModFormulara.modNovy
        frmDobyInePripl.Init()
        If frmDobyInePripl.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Me.gridInePripl.ButtonVlozit.Enabled = True
            Me.gridInePripl.SuspendBinding()

            Dim Riadok As DataRow
            Riadok = mTableInePripl.NewRow
            mCisInePripl.CreateTableRow(frmDobyInePripl.InyPripl, Riadok)

            mTableInePripl.Rows.Add(Riadok)

            Me.gridInePripl.SetDataBinding(mTableInePripl)
            Me.gridInePripl.SetLastColWidth()

            NastavTlacidlaGridInePriplEDIT()

            Me.gridInePripl.GridFocus()

        End If
        frmDobyInePripl = Nothing
    End Sub
    ''' <summary>
    ''' Edits the selected surcharge in place: the dialog result is written back into the bound
    ''' DataRow, so only the column width and the buttons are refreshed.
    ''' </summary>
    Private Sub gridInePripl_OnOpravit() Handles gridInePripl.OnOpravit
        Dim frmDobyInePripl As New frmDobyInepripl
        Dim dobaInePripl As New DobaInepripl
        Dim GridPosition As Integer = Me.gridInePripl.GetGridPosition

        If mTableInePripl.Rows.Count > 0 Then
            Dim Riadok As DataRow
            Riadok = Me.gridInePripl.CurrentObject.Row
            If FrmCreateCisObj(Riadok, dobaInePripl, mCisInePripl) Then

                frmDobyInePripl.InyPripl = dobaInePripl
                frmDobyInePripl.modFrm = CGlobalFrm.eModFormulara.modOprava
                frmDobyInePripl.Init()
                If frmDobyInePripl.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Me.gridInePripl.ButtonVlozit.Enabled = True
                    mCisInePripl.CreateTableRow(frmDobyInePripl.InyPripl, Riadok)

                    Me.gridInePripl.SetLastColWidth()
                    NastavTlacidlaGridInePriplEDIT()

                    Me.gridInePripl.GridFocus()

                End If
                frmDobyInePripl = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected surcharge after the user confirms message "101", using the same steps
    ''' as the breaks grid: remove the row at the current position, rebind, update the buttons, and
    ''' restore the position if rows remain.
    ''' </summary>
    Private Sub gridInePripl_OnOdstranit() Handles gridInePripl.OnOdstranit
        Dim GridPosition As Integer = Me.gridInePripl.GetGridPosition
        Dim inyPripl As DobaInepripl = Nothing
        If mTableInePripl.Rows.Count > 0 Then
            If FrmCreateCisObj(Me.gridInePripl.CurrentObject.row, inyPripl, mCisInePripl) Then
                If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor

                    gridInePripl.EnableMaster(True)

                    Dim pGridPosition As Integer = Me.gridInePripl.GetGridPosition
                    Me.gridInePripl.SuspendBinding()
                    Dim Riadok As DataRow
                    Riadok = mTableInePripl.Rows(pGridPosition)

                    mTableInePripl.Rows.Remove(Riadok)
                    If mTableInePripl.Rows.Count = 0 Then
                        mTableInePripl.Clear()
                    End If
                    Me.gridInePripl.SetDataBinding(mTableInePripl)
                    Me.gridInePripl.SetLastColWidth()

                Else
                    Me.gridInePripl.GridFocus()
                    Exit Sub
                End If
                Cursor.Current = Cursors.Default
                NastavTlacidlaGridInePriplEDIT()
                If mTableInePripl.Rows.Count > 0 Then
                    Me.gridInePripl.SetGridPosition(GridPosition)
                End If
                inyPripl = Nothing
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Column widths are set on the first paint of the browse control.
    ''' </summary>
    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        netBrowseDetail1.SetAutoColWidth(1, False)
    End Sub
End Class
