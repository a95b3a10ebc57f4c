' A dialog that collects five close-out choices, restores them from a saved pipe-delimited string
' and returns them as a CalriTro.UzavVolby object plus the same string. Init fills the controls
' from Main.GlobalLib.Nastavenia.PamatUzav and locks them by access rights. The CheckedChanged
' handlers keep dependent controls consistent while the user edits. Confirming validates the
' choices, then fills Nastavenie and NastavenieParam. The save button writes the Param string back
' to PamatUzav, so Param and Init must keep the same field order.
Option Compare Text
Public Class frmUzavVolby
    Inherits AfrmOkZrusit
    Public Nastavenie As CalriTro.UzavVolby
    Public NastavenieParam As String

    ''' <summary>
    ''' Always returns False. When RozsNadcasNV is "0", PamatUzav is read field by field: index 0 is
    ''' chkAjKladRozdielAkoNadcas, index 1 is chkRozdielAkoNadcas, index 2 is chkSpracNadcas, index
    ''' 3 is "1" for opPreplatit or "2" for opPreniest, and index 4 is chkPreniestZapNadcas. For
    ''' example, "0|1|1|2|1" checks chkRozdielAkoNadcas, chkSpracNadcas, opPreniest and
    ''' chkPreniestZapNadcas.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" AndAlso Main.GlobalLib.Nastavenia.RozsNadcasNV = "0" Then
            cmdUlozit.Visible = True
        End If
        If Main.GlobalLib.Nastavenia.RozsNadcasNV = "0" Then
            Dim ulozene As String = Main.GlobalLib.Nastavenia.PamatUzav
            If ulozene <> "" Then
                ' Each index is guarded by a length check, so a shorter saved string leaves the
                ' later controls unchanged.
                Dim casti() As String = Split(ulozene, "|")
                If casti.Length > 0 Then
                    ' Setting Checked here raises the CheckedChanged handlers below, which disable
                    ' the opposite checkbox just as a click would.
                    If casti(0) = "1" Then chkAjKladRozdielAkoNadcas.Checked = True
                End If
                If casti.Length > 1 Then
                    If casti(1) = "1" Then chkRozdielAkoNadcas.Checked = True
                End If
                If casti.Length > 2 Then
                    If casti(2) = "1" Then
                        chkSpracNadcas.Checked = True
                        ' Fields 3 and 4 are applied only when field 2 is "1", so their stored
                        ' values are ignored otherwise.
                        If casti.Length > 3 Then
                            If casti(3) = "1" Then
                                opPreplatit.Checked = True
                            ElseIf casti(3) = "2" Then
                                opPreniest.Checked = True
                            End If
                        End If
                        If casti.Length > 4 Then
                            If casti(4) = "1" Then
                                chkPreniestZapNadcas.Checked = True
                            End If
                        End If
                    End If
                End If
            End If
            ' Users whose PristPrava is "4" can still edit even when ZmenyParUzav is "1".
            If Main.GlobalLib.Nastavenia.ZmenyParUzav = "1" AndAlso Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                chkAjKladRozdielAkoNadcas.Enabled = False
                chkPreniestZapNadcas.Enabled = False
                chkRozdielAkoNadcas.Enabled = False
                chkSpracNadcas.Enabled = False
                opPreniest.Enabled = False
                opPreplatit.Enabled = False
            End If
        Else
            chkAjKladRozdielAkoNadcas.Enabled = False
            chkRozdielAkoNadcas.Enabled = False
            chkSpracNadcas.Enabled = False
        End If
        Return False
    End Function


    Private Sub frmUzavVolby_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open. Nastavenie starts fresh each time, so only
    ''' the flags for checked controls become True.
    ''' </summary>
    Private Sub frmUzavVolby_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Nastavenie = New CalriTro.UzavVolby
        ' Both option captions go into message "100" as one argument, joined by "' alebo '".
        If chkSpracNadcas.Checked AndAlso (Not opPreniest.Checked And Not opPreplatit.Checked) Then
            CMsgText.MessageWDS("100", opPreplatit.Text & "' alebo '" & opPreniest.Text, "", "")
            pokracuj = False
            Exit Sub
        End If
        If chkAjKladRozdielAkoNadcas.Checked Then
            Nastavenie.KladnyRozAkoNadcas = True
        End If
        If chkRozdielAkoNadcas.Checked Then
            Nastavenie.RozAkoNadcas = True
        End If
        If chkSpracNadcas.Checked Then
            Nastavenie.SpracNadcas = True
        End If
        If opPreniest.Checked Then
            Nastavenie.PreniestNadcas = True
        End If
        If opPreplatit.Checked Then
            Nastavenie.PreplatitNadcas = True
        End If
        If chkPreniestZapNadcas.Checked Then
            Nastavenie.PreniestZapornyNadcas = True
        End If
        ' NastavenieParam uses the same five-field format that cmdUlozit stores and Init reads
        ' back.
        NastavenieParam = Param()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmUzavVolby_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Windows.Forms.Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), Windows.Forms.HelpNavigator.Topic, "/pg/frmuzavvolby.htm")
    End Sub

    ''' <summary>
    ''' The group is usable only while chkSpracNadcas is checked.
    ''' </summary>
    Private Sub chkSpracNadcas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSpracNadcas.CheckedChanged
        If chkSpracNadcas.Checked Then
            grSpracNadcas.Enabled = True
        Else
            grSpracNadcas.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This handler and the next make the two difference checkboxes mutually exclusive. Checking
    ''' one clears and disables the other, and unchecking it re-enables the other.
    ''' </summary>
    Private Sub chkAjKladRozdielAkoNadcas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAjKladRozdielAkoNadcas.CheckedChanged
        If chkAjKladRozdielAkoNadcas.Checked Then
            chkRozdielAkoNadcas.Checked = False
            chkRozdielAkoNadcas.Enabled = False
        Else
            chkRozdielAkoNadcas.Enabled = True
        End If
    End Sub

    Private Sub chkRozdielAkoNadcas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRozdielAkoNadcas.CheckedChanged
        If chkRozdielAkoNadcas.Checked Then
            chkAjKladRozdielAkoNadcas.Checked = False
            chkAjKladRozdielAkoNadcas.Enabled = False
        Else
            chkAjKladRozdielAkoNadcas.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing chkPreniestZapNadcas when opPreniest is off makes Param write "0" for field 4 in
    ''' that case.
    ''' </summary>
    Private Sub opPreniest_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opPreniest.CheckedChanged
        chkPreniestZapNadcas.Enabled = opPreniest.Checked
        If Not opPreniest.Checked Then chkPreniestZapNadcas.Checked = False
    End Sub

    ''' <summary>
    ''' The string is stored both in memory and in the database under the key "PamatUzav", so the
    ''' next Init restores it.
    ''' </summary>
    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        Dim nastavenieText As String = Param()
        Main.GlobalLib.Nastavenia.PamatUzav = nastavenieText
        CGlobalFrm.WriteDBParamOznam("PamatUzav", Main.GlobalLib.Nastavenia.PamatUzav)
        MsgBox("Nastavenia boli uložené.", MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' Builds five "0"/"1" fields joined by "|". For example, chkSpracNadcas with opPreplatit gives
    ''' "0|0|1|1|0". opPreplatit is tested before opPreniest, so "1" wins if both are checked.
    ''' </summary>
    Private Function Param() As String
        Dim vysledok As String = ""
        If chkAjKladRozdielAkoNadcas.Checked Then
            vysledok = "1"
        Else
            vysledok = "0"
        End If
        If chkRozdielAkoNadcas.Checked Then
            vysledok &= "|" & "1"
        Else
            vysledok &= "|" & "0"
        End If
        If chkSpracNadcas.Checked Then
            vysledok &= "|" & "1"
        Else
            vysledok &= "|" & "0"
        End If
        If opPreplatit.Checked Then
            vysledok &= "|" & "1"
        ElseIf opPreniest.Checked Then
            vysledok &= "|" & "2"
        Else
            vysledok &= "|" & "0"
        End If
        If chkPreniestZapNadcas.Checked Then
            vysledok &= "|" & "1"
        Else
            vysledok &= "|" & "0"
        End If
        Return vysledok
    End Function

End Class
