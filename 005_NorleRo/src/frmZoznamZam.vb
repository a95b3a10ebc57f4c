' A dialog for building a list of employees in TableZoznam by picking them one at a time from a
' frmZamestnanci selection form and removing them again. The caller may set TableZoznam and
' WhereZam before calling Init. Init creates an empty table through ZoznamZamOp when none was
' given, builds four grid columns and binds them to netBrowseDetail1 in edit mode. Pressing add
' opens frmZamestnanci modally, and its OnVybranyZaznam event appends the chosen employee unless
' that personal number is already listed. Confirming requires at least one row and sets
' DialogResult to OK; cancelling sets Cancel.
Imports System.Data.SqlClient
Imports ControlLib
Imports CalriTro
Imports System.Windows.Forms
Public Class frmZoznamZam
    ''' <summary>
    ''' Grid column index handed to SetAutoColWidth when the grid first paints.
    ''' </summary>
    Const cGridZamAC As Integer = 1

    'UDAJE PRE PROGRAMATORA-------------------------------------------------------------------
    'Verzia:		1
    'Datum:			28.11.2007
    'Modul		 	frmZoznamZam.vb
    'Popis:			Formular zoznamu zamestnancov pre vyber zamestnancov pri zadani prikazu

    Public ModFormulara As eBrowseDetailMod
    Public TableZoznam As DataTable
    ''' <summary>
    ''' Filter passed to frmZamestnanci as WhereString every time add is pressed.
    ''' </summary>
    Public WhereZam As String
    ''' <summary>
    ''' Lets the form's Paint handler call GridFocus only on the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

	''' <summary>
	''' Declared WithEvents so the selection form's OnVybranyZaznam reaches frmZ_OnVybranyZaznam; it
	''' holds a form only while that dialog is open.
	''' </summary>
	Private WithEvents frmZ As frmZamestnanci

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

	Public Function Init() As Boolean


		'Slovnikova podpora
		Main.Global.JazykovaVerzia(Me)

		System.Windows.Forms.Application.DoEvents()
		' The wait cursor set here is reset to default in the form's Load handler.
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


		Dim colstyles As Collection
		' NastavGrid creates the collection itself through the ByRef parameter.
		NastavGrid(colstyles)
		' A table supplied by the caller keeps its rows, so an existing list can be edited.
		If TableZoznam Is Nothing Then
			TableZoznam = New DataTable()
			ZoznamZamOp.VytvorTable(TableZoznam)
		End If

		ModFormulara = eBrowseDetailMod.modEditacia
		netBrowseDetail1.Init(ModFormulara, TableZoznam, colstyles)

		netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
		netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnOdstranit, "Odobrať")
		netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

		netBrowseDetail1.ButtonOdstranit.Top = 70


		Init = True

	End Function

	Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
		CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, "", "")
	End Sub

	Private Sub frmZoznamZam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		System.Windows.Forms.Cursor.Current = Cursors.Default

	End Sub

	Private Sub NastavGrid(ByRef colstyles As Microsoft.VisualBasic.Collection)

		colstyles = New Microsoft.VisualBasic.Collection()

		Dim cStyle As CDataGridAColumn

		cStyle = New CDataGridAColumn()
		cStyle.MappingName = "OsCislo"
		cStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
		cStyle.Width = 80
		colstyles.Add(cStyle)

		cStyle = New CDataGridAColumn()
		cStyle.MappingName = "Priezvisko"
		cStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko", "")
		cStyle.Width = 150
		colstyles.Add(cStyle)

		cStyle = New CDataGridAColumn()
		cStyle.MappingName = "Meno"
		cStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Meno", "")
		cStyle.Width = 100
		colstyles.Add(cStyle)

		cStyle = New CDataGridAColumn()
		cStyle.MappingName = "KodOrg"
		cStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
		cStyle.NullText = ""
		cStyle.Width = 100
		colstyles.Add(cStyle)

	End Sub

	''' <summary>
	''' Setting pokracuj to False keeps the dialog open when the list is empty.
	''' </summary>
	Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

		If TableZoznam.Rows.Count = 0 Then
			MsgBox("V zozname nie je žiadny zamestnanec.", MsgBoxStyle.Exclamation)
			pokracuj = False
			Exit Sub
		End If

		System.Windows.Forms.Cursor.Current = Cursors.Default
		DialogResult = System.Windows.Forms.DialogResult.OK

	End Sub

	Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit

		System.Windows.Forms.Cursor.Current = Cursors.Default
		DialogResult = System.Windows.Forms.DialogResult.Cancel

	End Sub

	Private Sub frmZoznamZam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		If e.KeyCode = Keys.Escape Then
			' Escape closes the form only when the grid is not editing.
			If Not netBrowseDetail1.EnableEdit Then
				Me.Close()
			End If
		ElseIf e.KeyCode = Keys.F1 Then
			ZobrazPomoc()
		End If
	End Sub

	Private Sub netBrowseDetail1_OnExit() Handles netBrowseDetail1.OnExit
		Me.Close()
	End Sub

	Private Sub frmZoznamZam_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

		If mPaintPrvyKrat Then
			netBrowseDetail1.GridFocus()
			mPaintPrvyKrat = False
		End If

	End Sub

	''' <summary>
	''' Calls CreateCisObj late-bound on CisOp. A CDSException is shown as it is; any other
	''' exception is wrapped with the form name and method name. Both failure paths return False
	''' with NewObj unchanged.
	''' </summary>
	Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

		Try
			NewObj = CisOp.CreateCisObj(o)
			Return True

		Catch exc As CDSException
			CGlobalFrm.MessageException(exc)
			Return False
		Catch ex As Exception
			Dim message As String = ex.Message
			Dim sError As String = Name + "-" + "FrmCreateCisObj"
			CGlobalFrm.MessageException(New CDSException(message, ex, sError))
			Return False
		End Try

	End Function

	Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

		ZobrazPomoc()

	End Sub

	Private Sub ZobrazPomoc()

		Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmZoznamZam.htm")

	End Sub


	Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit

		frmZ = New frmZamestnanci()
		frmZ.ModFormulara = eBrowseDetailMod.modVyber
		frmZ.WhereString = WhereZam
		' The dialog is shown only if Init succeeds. Clearing frmZ afterwards detaches the handler
		' from that instance.
		If frmZ.Init("", "") Then
			frmZ.ShowDialog(Me)
		End If
		frmZ = Nothing

	End Sub

	Private Sub frmZ_OnVybranyZaznam() Handles frmZ.OnVybranyZaznam

		' Apostrophes are doubled so the personal number stays a valid Select string literal. For
		' example, O'B becomes 'O''B'. An employee already in the table is skipped silently.
		If TableZoznam.Select("OsCislo='" & Replace(frmZ.VybranyObjekt.OsCislo, "'", "''") & "'").Length = 0 Then
			ZoznamZamOp.PridajRiadok(TableZoznam, frmZ.VybranyObjekt)
		End If
		If TableZoznam.Rows.Count > 0 Then
			netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
		End If

	End Sub

	Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit

		' Removes the row behind the grid's current object. The remove button stays enabled only
		' while rows remain.
		TableZoznam.Rows.Remove(netBrowseDetail1.CurrentObject.Row)
		If TableZoznam.Rows.Count > 0 Then
			netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
		Else
			netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
		End If
		netBrowseDetail1.GridFocus()

	End Sub

	Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
		netBrowseDetail1.SetAutoColWidth(cGridZamAC, False)
	End Sub

End Class
