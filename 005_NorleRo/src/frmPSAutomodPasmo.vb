' Edits one access time band (access mode, a from/to time range and a seven-character day mask) as
' a modal OK/Cancel dialog. The caller sets ZapisDoDB, Pasmo, IDAM and modFrm before calling Init,
' which fills the controls from Pasmo or from defaults. On confirm, KontrolaPoloziek validates the
' times and the controls are packed into a new PSAutomodPasma. That object is then inserted or
' updated through PSAutomodPasmaOp when ZapisDoDB is set, or simply handed back in Pasmo
' otherwise. Option Compare Text makes string comparisons case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmPSAutomodPasmo
  Inherits AfrmOkZrusit

  Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
  Public ZapisDoDB As Boolean
  ''' <summary>
  ''' Pasmo is both the input used to prefill the controls and, after a successful confirm, the
  ''' output the caller reads back.
  ''' </summary>
  Public Pasmo As PSAutomodPasma
  Public IDAM As Integer
  Public modFrm As CGlobalFrm.eModFormulara
#Region "Generovane Udalosti"
  Public TablePasma As DataTable
#End Region

  Public Function Init() As Boolean
    Call Main.Global.JazykovaVerzia(Me)
    ' The item order is the stored code, because the selected index is saved as Pristup, so
    ' indexes 0 to 8 must stay in this order.
    cboPristup.Items.Add("Karta")
    cboPristup.Items.Add("Kód")
    cboPristup.Items.Add("Karta alebo kód")
    cboPristup.Items.Add("Karta a PIN")
    cboPristup.Items.Add("Kód a PIN")
    cboPristup.Items.Add("Karta alebo kód a PIN")
    cboPristup.Items.Add("Zatvorené")
    cboPristup.Items.Add("Otvorené")
    cboPristup.Items.Add("Karta a karta")

    lblIDAM.Text = IDAM
    ' In database mode a valid parent IDAM (at least 1) is required, so IDAM 0 makes Init return
    ' False before any prefill.
    If ZapisDoDB = True And IDAM < 1 Then
      Return False
    End If

    'naplnenie udajov do formulara
    If Not Pasmo Is Nothing Then
      ' Falls back to the first item when Pristup is not numeric or is outside 0..8; for example
      ' "12" leaves index 0.
      cboPristup.SelectedIndex = 0
      If IsNumeric(Pasmo.Pristup) Then
        If CInt(Pasmo.Pristup) >= 0 And CInt(Pasmo.Pristup) <= 8 Then
          cboPristup.SelectedIndex = CInt(Pasmo.Pristup)
        End If
      End If
      eRozsahOd.Text = Pasmo.CasOd
      eRozsahDo.Text = Pasmo.CasDo

      ' Positions 1 to 7 of Dni map in order to chkPo through chkNe, and a "1" checks the box; for
      ' example "1010000" checks chkPo and chkStr. Mid returns "" past the end of a short string,
      ' so missing positions stay unchecked.
      If Mid(Pasmo.Dni, 1, 1) = "1" Then chkPo.Checked = True
      If Mid(Pasmo.Dni, 2, 1) = "1" Then chkUt.Checked = True
      If Mid(Pasmo.Dni, 3, 1) = "1" Then chkStr.Checked = True
      If Mid(Pasmo.Dni, 4, 1) = "1" Then chkStv.Checked = True
      If Mid(Pasmo.Dni, 5, 1) = "1" Then chkPi.Checked = True
      If Mid(Pasmo.Dni, 6, 1) = "1" Then chkSo.Checked = True
      If Mid(Pasmo.Dni, 7, 1) = "1" Then chkNe.Checked = True
    End If

    If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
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
    ElseIf modFrm = CGlobalFrm.eModFormulara.modNovy Then
      ' New mode overwrites any prefill with defaults: 00:01 to 23:59, the first access item and
      ' all seven days.
      eRozsahOd.Text = "00:01"
      eRozsahDo.Text = "23:59"
      cboPristup.SelectedIndex = 0
      chkPo.Checked = True
      chkUt.Checked = True
      chkStr.Checked = True
      chkStv.Checked = True
      chkPi.Checked = True
      chkSo.Checked = True
      chkNe.Checked = True
    End If

    Return True
  End Function

  Private Sub ZobrazPomoc()
    Dim nazovFormulara As String = "/pg/frmPSAutomodPasmo.htm"
    Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, nazovFormulara)
  End Sub

#Region "Udalosti Formulara..."
  ''' <summary>
  ''' Escape closes the dialog and F1 opens this form's help topic.
  ''' </summary>
  Private Sub frmPSAutomodPasmo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    If e.KeyCode = Keys.Escape Then
      Me.Close()
      Exit Sub
    End If
    If e.KeyCode = Keys.F1 Then
      ZobrazPomoc()
    End If
  End Sub

#End Region

#Region "Udalosti ovladacov..."

#End Region

#Region "Udalosti Potvrdenia a Zrusenia a kontroly dat..."
  ''' <summary>
  ''' Setting pokracuj to False reports to the base form's confirm handling that the data was not
  ''' accepted.
  ''' </summary>
  Private Sub frmPSAutomodPasmo_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
    If KontrolaPoloziek() = False Then
      pokracuj = False : Exit Sub
    End If
    Cursor.Current = Cursors.WaitCursor

    Dim novePasmo As PSAutomodPasma
    Dim dny As String
    ' Builds the mask in the same order Init reads it, so the days survive a round trip; for
    ' example only chkPo and chkNe checked gives "1000001".
    dny = ""
    If chkPo.Checked = True Then
      dny &= "1"
    Else : dny &= "0"
    End If
    If chkUt.Checked = True Then
      dny &= "1"
    Else : dny &= "0"
    End If
    If chkStr.Checked = True Then
      dny &= "1"
    Else : dny &= "0"
    End If
    If chkStv.Checked = True Then
      dny &= "1"
    Else : dny &= "0"
    End If
    If chkPi.Checked = True Then
      dny &= "1"
    Else : dny &= "0"
    End If
    If chkSo.Checked = True Then
      dny &= "1"
    Else : dny &= "0"
    End If
    If chkNe.Checked = True Then
      dny &= "1"
    Else : dny &= "0"
    End If

    novePasmo = New PSAutomodPasma
    If ZapisDoDB = True Then
      ' In edit mode the key fields are copied from the original Pasmo, so UpdateRecord targets
      ' the same row.
      If modFrm = CGlobalFrm.eModFormulara.modOprava Then
        novePasmo.IDAM = Me.Pasmo.IDAM
        novePasmo.Riadok = Me.Pasmo.Riadok
      ElseIf modFrm = CGlobalFrm.eModFormulara.modNovy Then
        novePasmo.IDAM = IDAM
      End If

    End If

    novePasmo.CasOd = eRozsahOd.Text
    novePasmo.CasDo = eRozsahDo.Text
    novePasmo.Dni = dny
    novePasmo.Pristup = cboPristup.SelectedIndex

    If ZapisDoDB = True Then ' ak je zapisane priamo do DB
      If Not Main.GlobalLib.DBConnection Is Nothing Then
        Dim pasmaOp As New PSAutomodPasmaOp
        Call pasmaOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Try
          If modFrm = CGlobalFrm.eModFormulara.modNovy Then
            Call pasmaOp.InsertRecord(novePasmo)
          ElseIf modFrm = CGlobalFrm.eModFormulara.modOprava Then

            novePasmo.IDAM = Me.Pasmo.IDAM

            Call pasmaOp.UpdateRecord(novePasmo)
          End If
        Catch ex As CDSException
          ' On failure Pasmo is left unchanged and the dialog result is not set.
          Call CGlobalFrm.MessageException(ex)
          pokracuj = False
          Exit Sub
        Catch ex As Exception
          Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrdit"))
          pokracuj = False
          Exit Sub
        End Try
      Else
        ' In database mode, a missing connection shows a message and refuses to continue.
        Call CMsgText.MessageWDS("110", "", "", "")
        Cursor.Current = Cursors.Default
        pokracuj = False
        Exit Sub
      End If
    End If

    ' Pasmo is replaced only after success, which lets the caller read the result in both database
    ' and in-memory modes.
    Pasmo = novePasmo
    Cursor.Current = Cursors.Default
    Me.DialogResult = Windows.Forms.DialogResult.OK
  End Sub
  Private Function KontrolaInehoAktivObmedz(ByVal sObmedz As Obmedzenie) As Boolean
    Dim f As Boolean = True

    Return f
  End Function

  Private Function KontrolaPoloziek() As Boolean
    ' A time value of Date.MinValue counts as empty or unparsable, and the message names the field
    ' by joining the range label with the from or to label.
    If eRozsahOd.TimeValue = Date.MinValue Then
      Call CMsgText.MessageWDS("100", lblRozsah.Text & " " & lblRozsahOd.Text, "", "")
      eRozsahOd.Focus()
      Return False
    End If
    If eRozsahDo.TimeValue = Date.MinValue Then
      Call CMsgText.MessageWDS("100", lblRozsah.Text & " " & lblRozsahDo.Text, "", "")
      eRozsahDo.Focus()
      Return False
    End If
    If Not CGlobalFrm.KontrolaOdDo(eRozsahOd, eRozsahDo, lblRozsah.Text & " " & lblRozsahOd.Text, lblRozsah.Text & " " & lblRozsahDo.Text, False, False) Then
      eRozsahOd.Focus()
      Return False
    End If

    Return True
  End Function


#End Region


End Class
