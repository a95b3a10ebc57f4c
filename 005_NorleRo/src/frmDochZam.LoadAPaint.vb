' Sizes and places the attendance form from the screen's working area, and on its first paint
' either shows the error window or starts the info-panel display. It also builds the correction
' menu of work schedules from mTDoby, using the schedule list of mDochZam's calendar to group
' them. Option Compare Text makes the InStr and string comparisons here case-insensitive.
Option Compare Text

Imports CalriTro
Imports Main.GlobalLib
Imports ControlLib
Imports System.Math

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form
#Region "Variables"

    ''' <summary>
    ''' Source of ZoznamDobyKalendara, a list of schedule codes each enclosed in pipes, which
    ''' decides the menu group of schedules with a positive daily fund.
    ''' </summary>
    Private WithEvents mDochZam As CalriTro.DochZam

    Private WithEvents frmVyberZostavy As frmDochZamTlac

#End Region


    Private Sub frmDochZam_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The flag is cleared first, so the steps below run on the first paint only and later
        ' repaints do nothing.
        If Me.mPaintPrvyKrat Then
            Me.mPaintPrvyKrat = False
            If Me.ModZobrazFrm <> eModFrm.infopanel Then
                ' The error window opens only when more than one employee is loaded and the error
                ' table has rows.
                If Me.aZam.Count > 1 AndAlso Me.mTableChyby.Rows.Count > 0 Then
                    Me.ZobrazOknoChyby()
                    Exit Sub
                End If
            Else
                Timer1.Start()
                Me.frmInfoPanelTmr = New frmInfoPanelTimer
                Me.frmInfoPanelTmr.Show()
                ' Centres a 300-pixel label, e.g. a form width of 1000 gives Left = 350.
                Me.lblMenoZam2.Left = (Me.Width - 300) \ 2
                Me.lblMenoZam2.Width = 300
                Me.lblMenoZam2.Text = Main.GlobalLib.CeleMenoZam(Me.mZamestnanec)
                Me.Activate()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub frmDochZam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim primaryMonitorSize As System.Drawing.Rectangle
		Dim dpiY As Integer
		Dim resWidth As Integer, resHeight As Integer


		Icon = CGlobalFrm.IconFrmMain()

		' This uses the first entry of Screen.AllScreens and its working area, which excludes the
		' taskbar.
		primaryMonitorSize = Screen.AllScreens(0).WorkingArea
		Using g As System.Drawing.Graphics = Me.CreateGraphics()
			dpiY = CInt(g.DpiY)
		End Using
		' Width changes only on areas at least 980 wide, capped at 2000, else 10 less than the
		' area, e.g. 1920 gives 1910.
		If primaryMonitorSize.Width >= 980 Then
			If primaryMonitorSize.Width > 2000 Then
				Me.Width = 2000
			Else
				Me.Width = primaryMonitorSize.Width - 10
			End If
		End If
		' Above 100 DPI the target height is 800, otherwise 710, and a shorter working area is
		' used whole.
		If dpiY > 100 Then
			If primaryMonitorSize.Height >= 800 Then
				Me.Height = 800
			Else
				Me.Height = primaryMonitorSize.Height
			End If
		Else
			If primaryMonitorSize.Height >= 710 Then
				Me.Height = 710
			Else
				Me.Height = primaryMonitorSize.Height
			End If
		End If


		Me.Left = primaryMonitorSize.Left + (primaryMonitorSize.Width - Me.Width) \ 2
		' In info-panel mode on areas 768 high or less, the form sits 5 pixels from the top
		' instead of being centred.
		If Me.ModZobrazFrm = eModFrm.infopanel And primaryMonitorSize.Height <= 768 Then
			Me.Top = 5
		Else
			Me.Top = primaryMonitorSize.Top + (primaryMonitorSize.Height - Me.Height) \ 2
		End If

		' Child widths come from the client width, so they must be set after the form is resized.
		resWidth = Me.ClientSize.Width
		tabDoch.Width = resWidth - 6

		NetShadowLine3.Width = resWidth + cSirkaStlPrer
		gridDennyPrehlad.Width = resWidth - cIndColNadcas
		gridSumarCD.Width = resWidth - cIndColNadcas
		gridSumarPrehlad.Width = resWidth - cIndColNadcas
		gridNadcas.Width = resWidth - cIndColNadcas
		gridProtokol.Width = resWidth - cIndColNadcas


		resHeight = ClientSize.Height
		' Grid heights are taken from tabDoch.Height, so the tab control has to be sized first;
		' 20+16+18+18 is 72 pixels.
		tabDoch.Height = resHeight - tabDoch.Top - 2
		gridSumarPrer.Height = tabDoch.Height - gridSumarPrer.Top - 34
		gridSumarPrerUzav.Height = tabDoch.Height - gridSumarPrerUzav.Top - 34
		gridDennyPrehlad.Height = tabDoch.Height - cIndColMzZvSv
		gridSumarCD.Height = tabDoch.Height - (20 + 16 + 18 + 18)
		gridSumarPrehlad.Height = tabDoch.Height - (20 + 16 + 18 + 18)
		gridNadcas.Height = tabDoch.Height - cIndColMzZvSv
		gridZak2.Height = tabDoch.Height - cIndColMzZvSv
		gridProtokol.Height = tabDoch.Height - cIndColMzZvSv

		' These controls are placed 12 pixels below gridSumarCD, which needs its height already
		' set.
		Me.lblZoznamP.Top = Me.gridSumarCD.Top + Me.gridSumarCD.Height + 12
		Me.lblZoznamPoldenne.Top = Me.gridSumarCD.Top + Me.gridSumarCD.Height + 12
		Me.cmdExcelCdPd.Top = Me.lblZoznamPoldenne.Top
		Me.cmdExcelCdPd.Left = Me.gridSumarCD.Width - 40

		pnlUpozNevygKal.Left = (Me.Width - pnlUpozNevygKal.Width) \ 2
		pnlUpozNevygKal.Top = (Me.Height - pnlUpozNevygKal.Height) \ 2

		Cursor.Current = Cursors.WaitCursor
		mZobrazDoch = True
		cboZam.SelectedIndex = 0
		ZobrazDochZam()


	End Sub

	''' <summary>
	''' Fills mnuKPDpridaj in groups split by "-" items: zero-fund schedules not on the configured
	''' list, then the configured list in its own order, then positive-fund calendar schedules, then
	''' a submenu of the other positive-fund schedules. Every item, separators too, is wired to
	''' PridajKPD.
	''' </summary>
	Private Sub PridajPracovneDobyMenuKorekcie(ByVal osCislo As String)
		Dim r As DataRow
		Dim aPrac As CAMenuItem
		Dim i As Int32

		mnuKPDpridaj.MenuItems.Clear()
		For Each r In mTDoby.Rows
			' Appending "" turns a DBNull into an empty string before it is converted to seconds.
			If HMTime.StringToSek(r("DennyFond") & "") = 0 Then
				If Not CGlobalLibrary.JeVPoli(r("KodDoba"), Main.GlobalLib.Nastavenia.KorDobyMenuDoby, ",", -1) Then
					mnuKPDpridaj.MenuItems.Add(r("KodDoba") & " - " & r("NazovDoba"), AddressOf PridajKPD)
				End If
			End If
		Next

		mnuKPDpridaj.MenuItems.Add("-", AddressOf PridajKPD)
        Dim rd() As DataRow
        Dim s As String
        Dim t() As String
        If Main.GlobalLib.Nastavenia.KorDobyMenuDoby <> "" Then
            t = Split(Main.GlobalLib.Nastavenia.KorDobyMenuDoby, ",")
            For i = 0 To t.Length - 1
                s = t(i)
                If s <> "" Then
                    ' Quotes are doubled for the DataTable filter, and a code is added only when
                    ' it matches exactly one row.
                    rd = Me.mTDoby.Select("KodDoba='" & s.Replace("'", "''") & "'")
                    If rd.Length = 1 Then
                        mnuKPDpridaj.MenuItems.Add(rd(0).Item("KodDoba") & " - " & rd(0).Item("NazovDoba"), AddressOf PridajKPD)
                    End If
                End If
            Next i
            mnuKPDpridaj.MenuItems.Add("-", AddressOf PridajKPD)
        End If


        For Each r In mTDoby.Rows
			If HMTime.StringToSek(r("DennyFond") & "") > 0 Then
				' Wrapping the code in pipes keeps "1" from matching inside "|12|".
				If InStr(mDochZam.ZoznamDobyKalendara, "|" & r("KodDoba") & "|") > 0 Then
					mnuKPDpridaj.MenuItems.Add(r("KodDoba") & " - " & r("NazovDoba"), AddressOf PridajKPD)
				End If
			End If
		Next

		mnuKPDpridaj.MenuItems.Add("-", AddressOf PridajKPD)
		aPrac = New CAMenuItem
		aPrac.Text = "Ostatné pracovné doby"
		For Each r In mTDoby.Rows
			If HMTime.StringToSek(r("DennyFond") & "") > 0 Then
				If InStr(mDochZam.ZoznamDobyKalendara, "|" & r("KodDoba") & "|") = 0 Then
					aPrac.MenuItems.Add(r("KodDoba") & " - " & r("NazovDoba"), AddressOf PridajKPD)
				End If
			End If
		Next

		mnuKPDpridaj.MenuItems.Add(aPrac)

	End Sub

End Class
