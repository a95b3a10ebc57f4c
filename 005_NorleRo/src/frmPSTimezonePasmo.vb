' Edits one time band of a timezone: access (forbidden or allowed), a time-of-day range, a
' validity date range and a seven-character day mask. The caller sets Pasmo, IDTZ, modFrm and
' ZapisDoDB, then calls Init before showing the form. On confirm, KontrolaPoloziek validates the
' fields and OnPotvrdClick builds a fresh PSTimezonePasma from the controls. It can insert or
' update that record through PSTimezonePasmaOp, then stores it back in Pasmo for the caller to
' read after DialogResult OK. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports CalriTro

Public Class frmPSTimezonePasmo
    Inherits NorleRo.AfrmOkZrusit

    ''' <summary>
    ''' When False, the result is only handed back in Pasmo; nothing is written and IDTZ and Riadok
    ''' stay unset on the new object.
    ''' </summary>
    Public ZapisDoDB As Boolean

    Private dbConn As CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Serves as both input, read by Init, and output, replaced by a new object on a successful
    ''' confirm.
    ''' </summary>
    Public Pasmo As PSTimezonePasma
    Public IDTZ As Integer
    Public modFrm As CGlobalFrm.eModFormulara

    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)
        ' Item order matters: SelectedIndex is saved directly as Pristup, so index 0 means
        ' forbidden and 1 allowed.
        cboPristup.Items.Add("Zakázaný")
        cboPristup.Items.Add("Povolený")
        If Pasmo IsNot Nothing Then
            ' Defaults to allowed, and is overwritten only when Pristup is numeric 0 or 1; a value
            ' such as "2" or empty keeps allowed.
            cboPristup.SelectedIndex = 1
            If IsNumeric(Pasmo.Pristup) AndAlso (CInt(Pasmo.Pristup) >= 0 And CInt(Pasmo.Pristup) <= 1) Then
                cboPristup.SelectedIndex = CInt(Pasmo.Pristup)
            End If
            eRozsahOd.Text = Pasmo.CasOd
            eRozsahDo.Text = Pasmo.CasDo
            eDatOd.DateValue = CGlobalLibrary.xPSStrToDate(Pasmo.PlatnostOd)
            eDatDo.DateValue = CGlobalLibrary.xPSStrToDate(Pasmo.PlatnostDo)
            ' Positions 1 to 7 of Dni drive chkPo through chkNe, in the same order OnPotvrdClick
            ' writes them. A character other than "1", or a string too short (Mid then returns
            ' ""), leaves the box unchecked.
            If Mid(Pasmo.Dni, 1, 1) = "1" Then chkPo.Checked = True
            If Mid(Pasmo.Dni, 2, 1) = "1" Then chkUt.Checked = True
            If Mid(Pasmo.Dni, 3, 1) = "1" Then chkStr.Checked = True
            If Mid(Pasmo.Dni, 4, 1) = "1" Then chkStv.Checked = True
            If Mid(Pasmo.Dni, 5, 1) = "1" Then chkPi.Checked = True
            If Mid(Pasmo.Dni, 6, 1) = "1" Then chkSo.Checked = True
            If Mid(Pasmo.Dni, 7, 1) = "1" Then chkNe.Checked = True
        End If

        ' Runs after loading Pasmo, so new-record defaults override it: the full day, allowed, all
        ' seven days, validity from 1 January this year to 31 December ten years later.
        Select Case modFrm
            Case CGlobalFrm.eModFormulara.modNovy
                eRozsahOd.Text = "00:01"
                eRozsahDo.Text = "23:59"
                cboPristup.SelectedIndex = 1

                eDatOd.DateValue = DateSerial(Date.Today.Year, 1, 1)
                eDatDo.DateValue = DateSerial(Date.Today.Year + 10, 12, 31)
                chkPo.Checked = True
                chkUt.Checked = True
                chkStr.Checked = True
                chkStv.Checked = True
                chkPi.Checked = True
                chkSo.Checked = True
                chkNe.Checked = True
            ' View mode disables both buttons and the editable fields except the two date fields.
            Case CGlobalFrm.eModFormulara.modZobrazenie
                cmdPotvrd.Enabled = False
                cmdZrus.Enabled = False
                cboPristup.Enabled = False
                eRozsahOd.EnableEdit = False
                eRozsahDo.EnableEdit = False
                chkPo.Enabled = False
                chkUt.Enabled = False
                chkStr.Enabled = False
                chkStv.Enabled = False
                chkPi.Enabled = False
                chkSo.Enabled = False
                chkNe.Enabled = False
        End Select
        Return True
    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmPSTimezonePasmo.htm")
    End Sub

    Private Sub frmPSTimezonePasmo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes without running the confirm handler; F1 opens the help topic.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub frmPSTimezonePasmo_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        ' Every failure path sets pokracuj to False and returns before Pasmo is replaced or
        ' DialogResult set.
        If Not KontrolaPoloziek() Then pokracuj = False : Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim i As PSTimezonePasma
        Dim s As String = ""
        ' Always yields exactly seven "0"/"1" characters, e.g. only the first and last boxes
        ' checked gives "1000001".
        If chkPo.Checked Then
            s &= "1"
        Else
            s &= "0"
        End If
        If chkUt.Checked Then
            s &= "1"
        Else
            s &= "0"
        End If
        If chkStr.Checked Then
            s &= "1"
        Else
            s &= "0"
        End If
        If chkStv.Checked Then
            s &= "1"
        Else
            s &= "0"
        End If
        If chkPi.Checked Then
            s &= "1"
        Else
            s &= "0"
        End If
        If chkSo.Checked Then
            s &= "1"
        Else
            s &= "0"
        End If
        If chkNe.Checked Then
            s &= "1"
        Else
            s &= "0"
        End If

        i = New PSTimezonePasma()

        If ZapisDoDB Then
            ' On edit, IDTZ and Riadok are copied from the original so the update targets the same
            ' row; a new record gets only the timezone ID from IDTZ.
            If modFrm = CGlobalFrm.eModFormulara.modOprava Then
                'oprava
                i.IDTZ = Pasmo.IDTZ
                i.Riadok = Pasmo.Riadok
            ElseIf modFrm = CGlobalFrm.eModFormulara.modNovy Then
                i.IDTZ = IDTZ
            End If
        End If

        i.CasOd = eRozsahOd.Text
        i.CasDo = eRozsahDo.Text
        i.PlatnostOd = CGlobalLibrary.xPSDateToStr(eDatOd.DateValue)
        i.PlatnostDo = CGlobalLibrary.xPSDateToStr(eDatDo.DateValue)
        i.Dni = s
        ' Stores the combo index, 0 or 1, as the access value.
        i.Pristup = cboPristup.SelectedIndex

        If ZapisDoDB Then
            If GlobalLib.DBConnection IsNot Nothing Then
                Dim tz As New PSTimezonePasmaOp()
                tz.Init(GlobalLib.DBConnection, False, "", "", False)
                Try
                    If modFrm = CGlobalFrm.eModFormulara.modNovy Then
                        tz.InsertRecord(i)
                    ElseIf modFrm = CGlobalFrm.eModFormulara.modOprava Then
                        i.IDTZ = Pasmo.IDTZ
                        tz.UpdateRecord(i)
                    End If
                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    pokracuj = False
                    Return
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrdit"))
                    pokracuj = False
                    Return
                End Try

            Else
                ' With no database connection, a message is shown and the dialog stays open.
                CMsgText.MessageWDS("110", "", "", "")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                pokracuj = False
                Return
            End If
        End If
        ' Reached only when no write was needed or the write succeeded.
        Pasmo = i
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Function KontrolaPoloziek() As Boolean
        ' Checks run in this order and stop at the first failure. Each shows message "100" with
        ' the field's label text, or relies on KontrolaOdDo for from/to ordering, then focuses the
        ' offending field.
        If eRozsahOd.TimeValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblRozsah.Text & " " & lblRozsahOd.Text, "", "")
            eRozsahOd.Focus()
            Return False
        ElseIf eRozsahDo.TimeValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblRozsah.Text & " " & lblRozsahDo.Text, "", "")
            eRozsahDo.Focus()
            Return False
        ElseIf Not CGlobalFrm.KontrolaOdDo(eRozsahOd, eRozsahDo, lblRozsah.Text & " " & _
                        lblRozsahOd.Text, lblRozsah.Text & " " & lblRozsahDo.Text, False, False) Then
            eRozsahOd.Focus()
            Return False
        ElseIf eDatOd.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblDat.Text & " " & lblDatOd.Text, "", "")
            eDatOd.Focus()
            Return False
        ElseIf eDatDo.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblDat.Text & " " & lblDatDo.Text, "", "")
            eDatDo.Focus()
            Return False
        ElseIf Not CGlobalFrm.KontrolaOdDo(eDatOd, eDatDo, lblDatOd.Text, lblDatDo.Text, False, False) Then
            eDatOd.Focus()
            Return False
        End If
        Return True
    End Function

End Class
