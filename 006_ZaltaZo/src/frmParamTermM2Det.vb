''' <summary>
''' Edits one master terminal configuration held in the public KonfM field. The caller sets KonfM,
''' calls Init to fill the controls (or to load defaults for a new terminal) and shows the form
''' modally. cmdPotvrdit_Click checks the inputs in a fixed order and writes them back into KonfM
''' only after every check passes, then closes with OK. Cancel or Escape closes without touching
''' KonfM. The connection-type option shows or hides the IP controls, and helper dialogs pick an
''' address or ping the entered IP.
''' </summary>
Public Class frmParamTermM2Det

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Serves as both the input to Init when editing and the output of cmdPotvrdit_Click, so it
    ''' must be assigned before confirming, even for a new terminal.
    ''' </summary>
    Public KonfM As cKonfMASTER

    Public Function Init(ByVal novy As Boolean) As Boolean
        ' ========================================================================
        ' Inicializácie formulára
        ' ------------------------------------------------------------------------
        ' Parameter:
        ' novy (arg) - príznak, či sa vkladá nový terminála alebo editovanie
        '              existujúceho
        ' ========================================================================

        lblPathSablony.Text = Application.StartupPath & "\PhantomMaster\MSTR\Master"
        ' The internal clock controls stay hidden unless the config flag is exactly "1", and their
        ' input length is capped by the configured length.
        If Main.gParamXMLConfig.UseInternalClock = "1" Then
            eIntClock.Visible = True
            lblIntClock.Visible = True
            eIntClock.MaxLength = CInt(Main.gParamXMLConfig.InternalClockLenght)
        End If
        ' The door-opening-time controls are shown only when VerziaDB_PS is not "1", yet
        ' confirming still validates and stores eDOT in either case.
        If Not Main.gParamXMLConfig.VerziaDB_PS = "1" Then
            lblDOT.Visible = True
            eDOT.Visible = True
            lblDOTi.Visible = True
        End If
        ' A new terminal gets only defaults (active, speed 9600) and KonfM is not read.
        If novy Then
            ChkAktivny.Checked = True
            eRychlost.Text = "9600"
            Init = True
        Else

            ' Editing needs a record, and False tells the caller there was nothing to load.
            If Not KonfM Is Nothing Then
                eClock.Text = KonfM.CLOCK
                eIntClock.Text = KonfM.INTCLOCK
                eAdr.Text = KonfM.ADR
                ' Any connection type other than "SP" selects the IP option.
                If KonfM.TYPPRIPOJ = "SP" Then
                    opSP.Checked = True
                Else
                    opIP.Checked = True
                End If
                eRychlost.Text = KonfM.RYCHLOST
                ePort.Text = KonfM.PORT
                eIPadresa.Text = KonfM.IPADRESA
                eACCESS.Text = KonfM.ACCESS
                eDOT.Text = KonfM.DOT
                ' Only "1" ticks the box, and any other value leaves it at its designer state.
                If KonfM.AKTIVNY = "1" Then ChkAktivny.Checked = True
                ePopis.Text = KonfM.POPIS
                Init = True
            Else
                Init = False
            End If
        End If
    End Function

    Private Sub frmParamTermM2Det_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form without writing anything into KonfM.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ''' <summary>
    ''' Each check shows a message, focuses the offending field and exits on the first failure, so
    ''' KonfM is changed only when all checks pass.
    ''' </summary>
    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        ' ------------------------------------------------------------------------
        ' Kontrola vstupných dát
        ' ------------------------------------------------------------------------

        Dim InputTxt As String                              ' retazec
        Dim SList() As String                               ' pole substringov
        Dim i, l As Integer
        Dim LItem As String                                 ' zoznamova polozka
        Dim j As Integer
        Dim Jexist As Boolean                               ' zoznamova polozka existuje

        ' Clock
        If eClock.Text = "" Then
            MsgBox("Položka '" & lblClock.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            eClock.Focus()
            Exit Sub
        End If

        ' Internl Clock
        If Main.gParamXMLConfig.UseInternalClock = "1" Then
            If eIntClock.Text = "" Then
                MsgBox("Položka '" & lblIntClock.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
                eIntClock.Focus()
                Exit Sub
            End If
        End If

        ' Adresa
        If eAdr.Text = "" Then
            MsgBox("Položka '" & lblPep.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            eAdr.Focus()
            Exit Sub
        End If

        ' Rychlost
        If eRychlost.Text = "" Then
            MsgBox("Položka '" & lblRychlost.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            eRychlost.Focus()
            Exit Sub
        End If

        ' Porty
        If ePort.Text = "" Then
            MsgBox("Položka '" & lblPort.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            ePort.Focus()
            Exit Sub
        End If

        ' IP Adresa
        If opIP.Checked = True Then
            If eIPadresa.Text = "" Then
                MsgBox("Položka '" & lblIPadresa.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
                eIPadresa.Focus()
                Exit Sub
            End If
        End If

        ' Terminály ACCESS
        If eACCESS.Text = "" Then
            MsgBox("Položka '" & lblAccess.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            eACCESS.Focus()
            Exit Sub
        End If
        ' Only digits, commas and spaces are allowed, so "3;5" is rejected at ';'.
        InputTxt = Trim(eACCESS.Text)
        l = Len(InputTxt)
        For i = 1 To l
            If InStr("0123456789, ", Mid(InputTxt, i, 1)) = 0 Then
                MsgBox("Zoznam terminálov ACCESS obsahuje nepovolené znaky ('" & Mid(InputTxt, i, 1) & "')", MsgBoxStyle.Exclamation)
                eACCESS.Focus()
                Exit Sub
            End If
        Next

        ' Non-numeric or empty items and numbers outside 1 to 16 are dropped silently. Duplicates
        ' are dropped by comparing the earlier items' numbers, e.g. "3, 5,3,20,,7" becomes "3,5,7".
        ' If every item is dropped, an empty list is stored, because the empty check ran on the
        ' raw text.
        SList = Split(eACCESS.Text, ",")
        For i = 0 To SList.Length - 1
            Jexist = False
            If IsNumeric(Trim(SList(i))) Then
                ' Capping at 17 before CInt prevents an overflow on very large numbers and keeps
                ' such values outside the 1 to 16 range. A fraction is truncated, so "4.7" counts
                ' as 4.
                j = CInt(Math.Min(Int(CDbl(Trim(SList(i)))), 17))           ' cislo zoznamovej polozky
                If j >= 1 And j <= 16 Then
                    For l = 0 To i - 1
                        ' The inner loop reuses l and re-parses each earlier raw item, so an item
                        ' repeating any earlier accepted number is skipped.
                        If IsNumeric(Trim(SList(l))) AndAlso Int(CDbl(Trim(SList(l)))) = j Then
                            Jexist = True
                        End If
                    Next
                    If Jexist = False Then
                        If LItem <> "" Then LItem = LItem & ","
                        LItem = LItem & j
                    End If
                End If
            End If
        Next
        ' The cleaned list replaces the shown text right away, so the user sees the normalized
        ' list even if the door-time check below fails.
        eACCESS.Text = LItem

        ' Čas otvárania dverí ACCESS
        InputTxt = Trim(eDOT.Text)
        l = Len(InputTxt)
        For i = 1 To l
            If InStr("0123456789, ", Mid(InputTxt, i, 1)) = 0 Then
                MsgBox("Zoznam časov otváranie dverí ACCESS obsahuje nepovolené znaky ('" & Mid(InputTxt, i, 1) & "').", MsgBoxStyle.Exclamation)
                eDOT.Focus()
                Exit Sub
            End If
        Next

        ' Non-numeric items are ignored and the text is kept as typed. Each numeric item must lie
        ' between 1 and 25, so "5,30" is rejected.
        SList = Split(eDOT.Text, ",")
        For i = 0 To SList.Length - 1
            If IsNumeric(Trim(SList(i))) Then
                If (Int(Trim(SList(i))) < 1) Or (Int(Trim(SList(i))) > 25) Then
                    MsgBox("Čas otváranie dverí ACCESS môže byť v rozsahu 1 až 25 sekúnd.", MsgBoxStyle.Exclamation)
                    eDOT.Focus()
                    Exit Sub
                End If
            End If
        Next

        ' do štruktúry

        KonfM.CLOCK = eClock.Text
        KonfM.ADR = eAdr.Text
        ' The internal clock is stored even when its controls are hidden.
        KonfM.INTCLOCK = eIntClock.Text
        If opSP.Checked Then
            KonfM.TYPPRIPOJ = "SP"
        Else
            KonfM.TYPPRIPOJ = "IP"
        End If
        KonfM.RYCHLOST = eRychlost.Text
        KonfM.PORT = ePort.Text
        KonfM.IPADRESA = eIPadresa.Text
        KonfM.ACCESS = eACCESS.Text
        KonfM.DOT = eDOT.Text
        If ChkAktivny.Checked Then
            KonfM.AKTIVNY = "1"
        Else
            KonfM.AKTIVNY = "0"
        End If
        KonfM.POPIS = ePopis.Text

        ' Setting DialogResult on the modal form closes it, and the caller reads the updated
        ' KonfM.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub opSP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opSP.CheckedChanged
        ' ------------------------------------------------------------------------
        ' Vyber sposobu pripojenie (Seriovy port / TC/IP) pre komunikator
        ' ------------------------------------------------------------------------

        If opSP.Checked Then
            ' Hiding and clearing the address for a serial connection means no IP is required or
            ' saved.
            lblIPadresa.Visible = False
            eIPadresa.Visible = False
            eIPadresa.Text = ""
            cmdTestPing.Visible = False
        Else
            lblIPadresa.Visible = True
            eIPadresa.Visible = True
            cmdTestPing.Visible = True
        End If
    End Sub

    Private Sub cmdPep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPep.Click
        ' ========================================================================
        ' Vyber adresa zo Zoznamu adresarov
        ' ========================================================================

        Dim frmZoz As frmParamTermM2ZozAdr

        ' The picker dialog must be initialized before it is shown, and its ADR is copied only
        ' when it closes with OK.
        frmZoz = New frmParamTermM2ZozAdr
        frmZoz.Init()
        If frmZoz.ShowDialog(Me) = DialogResult.OK Then
            eAdr.Text = frmZoz.ADR
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmZoz.Dispose()
        frmZoz = Nothing
    End Sub

    Private Sub eClock_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles eClock.Leave
        ' ========================================================================
        ' Doplnenie do dvojcifroveho cisla
        ' ========================================================================

        If Len(eClock.Text) = 1 Then eClock.Text = "0" & eClock.Text
    End Sub

    Private Sub cmdTestPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestPing.Click
        ' ========================================================================
        ' test komunikácie - PING
        ' ========================================================================

        Dim frm As frmPingCheck

        frm = New frmPingCheck
        ' The entered address text is passed unchanged as the ping list, and the dialog's result
        ' is not used.
        frm.ZoznamIP = eIPadresa.Text
        frm.Init()
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub
End Class
