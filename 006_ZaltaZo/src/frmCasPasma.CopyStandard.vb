' Keeps the time-band rows of the selected terminal in the shared table mTablePasma in step with
' the form's editors. While mVyplnenieDetailu is set, edits to the controls are not written back
' to mCurrentRow. An interruption code is stored three ways per row: KodPrerus holds the code as
' entered, Prerus holds its terminal number from VratPrerusTerm, and NazovPrerus holds the name
' from VratNazovPrerus. VratPrerusSvydo maps the other way, from a terminal number to a code.
' Bands can also be copied from another terminal by matching PC, or replaced with a fixed
' fifteen-band day.
Partial Public Class frmCasPasma
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes the end time back to the current row as text, but only outside detail filling and
    ''' only when a row is selected.
    ''' </summary>
    Private Sub eCasdo_OnTextBoxChanged() Handles eCasdo.OnTextBoxChanged
        If Not mVyplnenieDetailu Then
            If Not mCurrentRow Is Nothing Then
                mCurrentRow.Item("CasDo") = TimeToStr(eCasdo.TimeValue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all seven day checkboxes; the sender picks the row column of the same
    ''' two-letter name, which stores "1" when checked and "0" when not.
    ''' </summary>
    Private Sub Dni_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PO01.CheckedChanged, UT01.CheckedChanged, ST01.CheckedChanged, SV01.CheckedChanged, PI01.CheckedChanged, SO01.CheckedChanged, NE01.CheckedChanged
        Dim Pole As String

        If Not mVyplnenieDetailu Then
            If sender Is PO01 Then Pole = "PO"
            If sender Is UT01 Then Pole = "UT"
            If sender Is ST01 Then Pole = "ST"
            If sender Is SV01 Then Pole = "SV"
            If sender Is PI01 Then Pole = "PI"
            If sender Is SO01 Then Pole = "SO"
            If sender Is NE01 Then Pole = "NE"
            ' An unset Pole is Nothing, which VB compares equal to "", so an unknown sender writes
            ' nothing.
            If Pole <> "" AndAlso mCurrentRow IsNot Nothing Then
                If sender.checked = True Then
                    mCurrentRow.Item(Pole) = "1"
                Else
                    mCurrentRow.Item(Pole) = "0"        'neplatny den v tyzdni 
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the code in KodPrerus, and stores its terminal number and name beside it so all three
    ''' columns stay consistent.
    ''' </summary>
    Private Sub cboPrerus_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrerus.SelectedValueChanged
        Dim Kod As String
        Dim Nazov As String

        If Not mVyplnenieDetailu Then
            If Not mCurrentRow Is Nothing Then
                mCurrentRow.Item("KodPrerus") = cboPrerus.SelectedValue
                VratPrerusTerm(cboPrerus.SelectedValue, Kod, Nazov)
                mCurrentRow.Item("Prerus") = Kod
                mCurrentRow.Item("NazovPrerus") = Nazov
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copying needs distinct source and target terminals and only goes ahead on a Yes answer.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim Row As DataRow
        Dim ZdrojRow As DataRow
        Dim i As Integer

        If cboZdrojTerm.SelectedValue = cboTerminal.SelectedValue Then
            MsgBox("Nie je možné kopírovať nastavenie časových pásiem z toho istého snímacieho terminálu.", MsgBoxStyle.Exclamation)
        Else
            If MsgBox("Naozaj chcete prekopírovať nastavenie časových pásiem zo snímacieho terminálu č." & cboZdrojTerm.SelectedValue, MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                ' PrvkyOprava runs before any row is changed.
                PrvkyOprava()

                ' Each target row takes values from source rows that have the same PC. For
                ' example, if the target has PCs 1 to 15 and the source only 1 to 10, rows 11 to
                ' 15 keep their old values. Source PCs that are missing in the target are not
                ' added.
                For Each Row In mTablePasma.Rows
                    If Row.Item("IDSnimac") & "" = cboTerminal.SelectedValue Then
                        For i = 0 To mTablePasma.Rows.Count - 1
                            ZdrojRow = mTablePasma.Rows(i)
                            If (ZdrojRow.Item("IDSNimac") = cboZdrojTerm.SelectedValue) And (ZdrojRow.Item("PC") = Row.Item("PC")) Then
                                CopyRow(ZdrojRow, Row)
                            End If

                        Next
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies every band column except IDSnimac, so the target row stays with its own terminal. PC
    ''' is equal on both sides by the time this is called.
    ''' </summary>
    Private Sub CopyRow(ByVal Zdroj As DataRow, ByVal Ciel As DataRow)

        Ciel.Item("PC") = Zdroj.Item("PC")
        Ciel.Item("CasOd") = Zdroj.Item("CasOd")
        Ciel.Item("CasDo") = Zdroj.Item("CasDo")
        Ciel.Item("DatOd") = Zdroj.Item("DatOd")
        Ciel.Item("DatDo") = Zdroj.Item("DatDo")
        Ciel.Item("PO") = Zdroj.Item("PO")
        Ciel.Item("UT") = Zdroj.Item("UT")
        Ciel.Item("ST") = Zdroj.Item("ST")
        Ciel.Item("SV") = Zdroj.Item("SV")
        Ciel.Item("PI") = Zdroj.Item("PI")
        Ciel.Item("SO") = Zdroj.Item("SO")
        Ciel.Item("NE") = Zdroj.Item("NE")
        Ciel.Item("PRERUS") = Zdroj.Item("PRERUS")
        Ciel.Item("KodPrerus") = Zdroj.Item("KodPrerus")
        Ciel.Item("NazovPrerus") = Zdroj.Item("NazovPrerus")
    End Sub


    ''' <summary>
    ''' Maps a terminal number to a code. 6 gives "IN", 17 to 22 give fixed codes, and 8 to 16 give
    ''' "O0" followed by the number minus 7, so 8 gives "O01" and 16 gives "O09". Non-numeric input,
    ''' 7, and any other value fall back to mKodOdchod.
    ''' </summary>
    Private Function VratPrerusSvydo(ByVal KodTerm As String, ByRef KodSvydo As String, ByRef NazovSvydo As String) As Boolean
        If IsNumeric(KodTerm) Then
            Select Case CInt(KodTerm)
                Case 6 : KodSvydo = "IN"
                Case 7 : KodSvydo = mKodOdchod
                Case 8 To 16
                    KodTerm = CInt(KodTerm) - 7
                    KodSvydo = "O0" & KodTerm
                Case 17 : KodSvydo = "O10"
                Case 18 : KodSvydo = cBezZobrKOD
                Case 19 : KodSvydo = cRelBelONKOD
                Case 20 : KodSvydo = cRelBelOFFKOD
                Case 21 : KodSvydo = cRelAlaONKOD
                Case 22 : KodSvydo = cRelAlaOFFKOD
                Case Else : KodSvydo = mKodOdchod
            End Select
        Else
            KodSvydo = mKodOdchod
        End If
        ' The name is looked up from the resulting code, not from the number.
        NazovSvydo = VratNazovPrerus(KodSvydo)
    End Function

    ''' <summary>
    ''' Reverses VratPrerusSvydo. Comparisons use the upper-cased code, and any code not recognised
    ''' ends as "7".
    ''' </summary>
    Private Function VratPrerusTerm(ByVal KodSvydo As String, ByRef KodTerm As String, ByRef NazovSvydo As String) As Boolean

        If KodSvydo.ToUpper = "IN" Then                         'spravidla to nie je
            KodTerm = "6"
        ElseIf KodSvydo.ToUpper = mKodOdchod Then
            KodTerm = "7"
        ElseIf KodSvydo.ToUpper = cBezZobrKOD Then
            KodTerm = "18"
        ElseIf KodSvydo.ToUpper = cRelBelONKOD Then
            KodTerm = "19"
        ElseIf KodSvydo.ToUpper = cRelBelOFFKOD Then
            KodTerm = "20"
        ElseIf KodSvydo.ToUpper = cRelAlaONKOD Then
            KodTerm = "21"
        ElseIf KodSvydo.ToUpper = cRelAlaOFFKOD Then
            KodTerm = "22"
        ElseIf (Len(KodSvydo) = 3) Then
            If Mid(KodSvydo, 1, 1) = "O" Then
                If IsNumeric(Mid(KodSvydo, 2)) Then
                    Select Case CInt(Mid(KodSvydo, 2))
                        Case 10 : KodTerm = "17"
                        Case Else : KodTerm = CStr(CInt(Mid(KodSvydo, 2)) + 7)
                    End Select
                Else
                    KodTerm = "7"
                End If
            Else                                'nedefinovana nevhodna hodnota => nastavim Odchod
                KodTerm = "7"
            End If
        Else
            KodTerm = "7"
        End If
        NazovSvydo = VratNazovPrerus(KodSvydo)
    End Function

    ''' <summary>
    ''' Returns the name for a code. The five fixed codes take constant names, and every other code
    ''' is looked up in mTablePrerus.
    ''' </summary>
    Private Function VratNazovPrerus(ByVal Kod As String) As String
        Dim Prerus() As DataRow

        Kod = Kod.ToUpper

        If Kod = cBezZobrKOD Then
            VratNazovPrerus = cBezZobrNAZOV
        ElseIf Kod = cRelBelONKOD Then
            VratNazovPrerus = cRelBelONNAZOV
        ElseIf Kod = cRelBelOFFKOD Then
            VratNazovPrerus = cRelBelOFFNAZOV
        ElseIf Kod = cRelAlaONKOD Then
            VratNazovPrerus = cRelAlaONNAZOV
        ElseIf Kod = cRelAlaOFFKOD Then
            VratNazovPrerus = cRelAlaOFFNAZOV
        Else
            ' "OT" and "OUT" are treated as aliases of mKodOdchod before the lookup.
            If Kod = "OT" Or Kod = "OUT" Then Kod = mKodOdchod
            Prerus = mTablePrerus.Select("KodPrerus='" & Kod & "'")
            ' Exactly one matching row is needed for a name; zero matches or several matches give
            ' "".
            If Prerus.Length = 1 Then VratNazovPrerus = Prerus(0).Item("NazovPrerus") & "" Else VratNazovPrerus = ""
        End If
    End Function

    ''' <summary>
    ''' Opens the help form modally and disposes it after it closes.
    ''' </summary>
    Private Sub cmdPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPomoc.Click
        Dim f As New frmCasPasmaPomoc()
        f.Init()
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub cmdStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStandard.Click

        ' Only the bands of the selected terminal are removed; other terminals keep theirs.
        Dim i As Integer
        ' Walks backwards so that RemoveAt does not shift the rows still to be visited.
        For i = mTablePasma.Rows.Count - 1 To 0 Step -1
            If mTablePasma.Rows(i).Item("IDSnimac") & "" = cboTerminal.SelectedValue Then
                mTablePasma.Rows.RemoveAt(i)
            End If
        Next
        'pridaj definovane prstence
        '1. riadok (bud 0 alebo 00:01)
        'posledny riadok 23:59
        '15 riadkov
        Dim ID As String
        ID = cboTerminal.SelectedValue

        ' Builds fifteen consecutive bands numbered 1 to 15 covering the day. Bands 6 and 7 use
        ' "O09", which maps to terminal number 16.
        mTablePasma.Rows.Add(PridajRiadok(ID, "1", "00:01", "05:59", mKodPrichod))
        mTablePasma.Rows.Add(PridajRiadok(ID, "2", "06:00", "06:59", mKodPrichod))         '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "3", "07:00", "07:59", mKodPrichod))        '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "4", "08:00", "08:59", mKodPrichod))        '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "5", "09:00", "10:59", mKodPrichod))        '2 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "6", "11:00", "11:59", "O09"))         '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "7", "12:00", "12:59", "O09"))        '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "8", "13:00", "13:59", mKodPrichod))        '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "9", "14:00", "14:59", mKodOdchod))         '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "10", "15:00", "15:59", mKodOdchod))        '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "11", "16:00", "18:59", mKodOdchod))        '3 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "12", "19:00", "19:59", mKodOdchod))        '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "13", "20:00", "20:59", mKodOdchod))        '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "14", "21:00", "21:59", mKodOdchod))        '1 hod
        mTablePasma.Rows.Add(PridajRiadok(ID, "15", "22:00", "23:59", mKodOdchod))        '2 hod


    End Sub

    ''' <summary>
    ''' Returns a new row built from the table's schema. The row is not yet in the table, so the
    ''' caller must add it.
    ''' </summary>
    Private Function PridajRiadok(ByVal ID As String, ByVal PC As String, ByVal casod As String, ByVal casdo As String, ByVal prer As String) As DataRow
        Dim row As DataRow
        Dim kod As String
        Dim nazov As String

        row = mTablePasma.NewRow
        row("IDSnimac") = ID
        row("PC") = PC
        row("CasOd") = casod
        row("CasDo") = casdo
        ' Every default band is active on all seven days.
        row("DatOd") = "01/01/2006"
        row("DatDo") = "31/12/2035"
        row("PO") = "1"
        row("UT") = "1"
        row("ST") = "1"
        row("SV") = "1"
        row("PI") = "1"
        row("SO") = "1"
        row("NE") = "1"
        ' Converts the given code to its terminal number and name, and stores these next to the
        ' original code.
        VratPrerusTerm(prer, kod, nazov)
        row("Prerus") = kod
        row("KodPrerus") = prer
        row("NazovPrerus") = nazov
        Return row
    End Function


End Class
