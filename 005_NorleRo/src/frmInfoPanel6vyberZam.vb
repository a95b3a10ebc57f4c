' Lets the user pick an employee on a touch screen by typing the start of a surname on the
' on-screen keyboard. Each key press updates the input label and rebuilds a column of buttons from
' a database query of matching employees. Clicking a button opens frmDochZamIP5 as a modal dialog
' for that employee's OsCislo. A separate timer counts down mStartCasChybaDB and hides the
' connection-error panel when it reaches zero. Under Option Compare Text, string comparisons such
' as key = "<" ignore case.
Option Compare Text

Imports CalriTro
Imports CalriTro.CGlobalLibrary
Imports ControlLib

Public Class frmInfoPanel6vyberZam

    ''' <summary>
    ''' Also serves as the 20-pixel margin in the form layout.
    ''' </summary>
    Const cCasChybaDB = 20
    ''' <summary>
    ''' Ticks down by one per timer tick and stops only on exactly zero, so it must be positive when
    ''' the timer starts.
    ''' </summary>
    Dim mStartCasChybaDB As Integer

    Dim mDatum As Date
    Dim mFTB As Integer

    Private Sub frmInfoPanel6vyberZam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lWindow As Rectangle = Screen.AllScreens(0).WorkingArea
        ' Keyboard sits 20 px above the bottom, label 20 px above it, pnlMain fills the rest: with
        ' height 768, keyboard 300 and label 40, the label top is 388 and pnlMain height is 348.
        UcKlavesnica1.Top = Me.Height - UcKlavesnica1.Height - cCasChybaDB
        UcKlavesnica1.Left = (Me.Width - UcKlavesnica1.Width) \ 2
        lblInput.Left = (Me.Width - lblInput.Width) \ 2
        lblInput.Top = Me.Height - UcKlavesnica1.Height - cCasChybaDB - cCasChybaDB - lblInput.Height
        pnlMain.Top = cCasChybaDB
        pnlMain.Height = lblInput.Top - 40


        ' Colours are stored in the settings as ARGB integers.
        Me.BackColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpoz)
        Me.cmdClose.ForeColor = Color.FromArgb(Main.GlobalLib.Nastavenia.FarbaIPpis)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    ''' <summary>
    ''' Returns Nothing unless exactly one employee has this card number; quotes are doubled for the
    ''' SQL literal.
    ''' </summary>
    Private Function VratOsCislo(ByVal CisloKarty As String) As String
        Dim lZamOp As New ZamestnanecOp
        lZamOp.Init(Main.GlobalLib.DBConnection, False)
        lZamOp.WhereString = "CisloKartyZam='" & Replace(CisloKarty, "'", "''") & "'"
        lZamOp.LoadData()

        If lZamOp.cisDataTable.Rows.Count = 1 Then
            VratOsCislo = lZamOp.cisDataTable.Rows(0).Item("OsCislo")
        End If
    End Function

    Private Sub TimerChybaDB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerChybaDB.Tick
        mStartCasChybaDB -= 1
        ' On zero, key handling is restored and the connection-error panel is hidden.
        If mStartCasChybaDB = 0 Then
            Me.TimerChybaDB.Stop()
            Me.KeyPreview = True
            Me.pnlChybaConn.Visible = False
        End If
    End Sub

    Private Sub UcKlavesnica1_OnMyKeyPress(ByRef key As String) Handles UcKlavesnica1.OnMyKeyPress
        ' "<" acts as backspace; on empty input it does nothing.
        If key = "<" Then
            If Len(lblInput.Text) > 0 Then
                lblInput.Text = Mid(lblInput.Text, 1, Len(lblInput.Text) - 1)
            End If
        Else
            lblInput.Text = lblInput.Text & key
        End If
        If Len(lblInput.Text) >= 1 Then
            VyplnZam(lblInput.Text)

        Else
            ' With no input, the buttons are removed and pnlZam is reset to nearly fill pnlMain.
            pnlZam.Controls.Clear()
            pnlZam.Top = 0
            pnlZam.Height = pnlMain.Height - 10
        End If
    End Sub

    Private Function VyplnZam(ByVal priez As String)
        Try
            Dim lWhere As String
            Dim lSQlString As String
            Dim lDataTable As New DataTable
            Dim vX As Integer
            Dim vW As Integer
            Dim vH As Integer
            Dim vRow As DataRow
            Dim lButt As BorderlessButton
            Dim vFarba As String
            Dim vPoradi As Integer

            ' Copying to an array keeps references after Clear so each old button and its own font
            ' can be disposed; with no controls the array is empty.
            Dim lStare(pnlZam.Controls.Count - 1) As Control
            pnlZam.Controls.CopyTo(lStare, 0)
            pnlZam.Controls.Clear()
            For Each lCtl As Control In lStare
                Dim lFont As Font = lCtl.Font
                lCtl.Dispose()
                lFont.Dispose()
            Next
            pnlZam.Height = 10

            lWhere = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
            ' Prefix match on surname after stripping diacritics from the input; the access filter
            ' is ANDed in only when non-empty.
            lSQlString = "SELECT * FROM dsZamestnanec WHERE Priezvisko like '" & Replace(CStr(CGlobalLibrary.VyhBezDiakritiky(priez)), "'", "''") & "%' "
            If lWhere <> "" Then
                lSQlString = lSQlString & " AND " & lWhere
            End If
            Dim lZamOp As CBaseClass = New ZamestnanecOp
            lZamOp.Init(Main.GlobalLib.DBConnection, False)
            lZamOp.LoadData(lSQlString)
            lDataTable = lZamOp.cisDataTable

            vX = 10
            vH = 90
            vW = pnlZam.Width - 2 * vX
            ' Each row is 90 px plus a 10 px gap: three rows give 310, centred in a 348 px pnlMain
            ' at top 19.
            pnlZam.Height = (vX + vH) * lDataTable.Rows.Count + vX

            If pnlZam.Height < pnlMain.Height Then
                pnlZam.Top = (pnlMain.Height - pnlZam.Height) \ 2
            Else
                pnlZam.Top = 0
            End If

            vFarba = ""

            vPoradi = 0
            For Each vRow In lDataTable.Rows
                lButt = New BorderlessButton
                lButt.FlatStyle = FlatStyle.Flat
                lButt.Font = New Font("Arial", 20, FontStyle.Bold)
                lButt.Size = New Size(vW, vH)
                If vFarba = "1" Then
                    lButt.BackColor = Color.Red
                Else
                    lButt.BackColor = Color.White
                End If
                lButt.Location = New Point(vX, vX + (vX + vH) * vPoradi)
                ' Name carries OsCislo for the click handler.
                lButt.Name = vRow("OsCislo")
                lButt.Text = vRow("Priezvisko") & " " & vRow("Meno")
                AddHandler lButt.Click, AddressOf ucVyberZam_Click
                pnlZam.Controls.Add(lButt)
                vPoradi += 1
            Next vRow

        Catch ex As Exception
            ' On any failure the error text is shown and the list stays as built so far.
            MsgBox(ex.Message)
        End Try

    End Function
    Private Sub ucVyberZam_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim lButt As BorderlessButton
        lButt = sender

        Dim lFrm As New frmDochZamIP5
        ' The employee is passed by OsCislo with no card number, and the dialog is shown only when
        ' Init succeeds; it is disposed either way.
        lFrm.OsCislo = lButt.Name
        lFrm.CisloKartyInfoPanel = ""
        lFrm.ModInfoPanel6 = True
        If lFrm.Init Then
            lFrm.ShowDialog(Me)
        End If
        lFrm.Dispose()
        lFrm = Nothing
    End Sub

End Class
