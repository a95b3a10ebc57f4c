' Shows the caller's employee table in an editable grid, then returns the chosen employee's
' OsCislo. The caller sets Table, calls Init and shows the form, then reads OsCislo once
' DialogResult is OK. NastavGridShow binds each column to a field and attaches formatters that
' colour the overtime flag, negative differences and raised corrections. Init and the form's Load
' set a wait cursor, and the grid's Load resets it. Text comparison makes checks such as
' MappingName = "OdpracKor" or CStr(o) = "1" case-insensitive.
Option Compare Text

Imports ControlLib
Imports CalriTro
Imports SelvelioCalc

Public Class frmDochZamRozdiel
	''' <summary>
	''' Caller-supplied data, shown in the grid and exported as is; it must hold every field named
	''' by a MappingName below.
	''' </summary>
	Public Table As DataTable
    ''' <summary>
    ''' Lets the first Paint focus and auto-size the grid once, since later Paint events find it
    ''' False.
    ''' </summary>
    Dim mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Result read by the caller; ShowClose sets it, or leaves it empty when no row is current.
    ''' </summary>
    Public OsCislo As String

    ''' <summary>
    ''' Always returns True; the wait cursor set at the end stays until the grid's Load resets it.
    ''' </summary>
    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)
        Dim colstyles As Collection
        ' Passed ByRef because NastavGridShow creates the collection itself.
        NastavGridShow(colstyles)

        netBrowseDetail1.EnableMultiSelection = False
        netBrowseDetail1.Init(eBrowseDetailMod.modEditacia, Table, colstyles)
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        Return True

    End Function

    ''' <summary>
    ''' Adds one column style per field; only the first two headers go through the translation
    ''' dictionary, and the rest keep fixed Slovak text.
    ''' </summary>
    Private Sub NastavGridShow(ByRef colstyles As Collection)


        colstyles = New Collection

        Dim ColNum As New ControlLib.CDataGridAColumn
        With ColNum
            .MappingName = "OsCislo"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Os. číslo")
            .Width = 60
            .NullText = ""
        End With
        colstyles.Add(ColNum)


        Dim col As New ControlLib.CDataGridAColumn
        With col
            .MappingName = "PriezMeno"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul")
            .Width = 200
            .NullText = ""
        End With
        colstyles.Add(col)


        col = New ControlLib.CDataGridAColumn()
        With col
            .MappingName = "Nadcas"
            .HeaderText = ""
            .Alignment = HorizontalAlignment.Center
            .Width = 20
            .NullText = ""
        End With
        ' Two formatters share this narrow column: this one paints the background and
        ' FormatujNadcas supplies the text.
        col.DataColorFormatter = AddressOf FormatujFarbaNadcas

        col.DataFormatter = AddressOf FormatujNadcas

        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn()
        With col
            .MappingName = "NeodpracSvSum"
            .HeaderText = "Neodpr. sv."
            .Width = 70
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With

        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn()
        With col
            .MappingName = "Nahr"
            .HeaderText = "Náhrady"
            .Width = 70
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With

        colstyles.Add(col)
        col = New ControlLib.CDataGridAColumn()
        With col
            .MappingName = "NahrUpr"
            .HeaderText = "Náhr. zaok."
            .Width = 70
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With

        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        With col
            .MappingName = "Odprac"
            .HeaderText = "Odprac."
            .Width = 70
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        With col
            .MappingName = "RozdielSum"
            .HeaderText = "+/-"
            .Width = 50
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With
        ' Colours only the sign of the difference; the text is left unchanged.
        col.DataColorFormatter = AddressOf FormatujOdchylku
        colstyles.Add(col)


        col = New ControlLib.CDataGridAColumn
        With col
            .MappingName = "OdpracKor"
            .HeaderText = "Kor. odprac."
            .Width = 80
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With
        col.DataColorFormatter = AddressOf FormatujKorekciu

        colstyles.Add(col)

  End Sub

    ''' <summary>
    ''' Both times are turned into seconds, so the check is numeric. A correction above Odprac shows
    ''' green, and an equal or lower one shows black.
    ''' </summary>
    Private Function FormatujKorekciu(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        If MappingName = "OdpracKor" Then
            ' Appending "" turns a DBNull value into an empty string before it is converted.
            Dim S As String = CelyObjekt.ITEM("Odprac") & ""
            If HMTime.StringToSek(CelyObjekt.ITEM("OdpracKor") & "") > HMTime.StringToSek(S) Then
                BrushF = System.Drawing.Brushes.Green
            Else
                BrushF = System.Drawing.Brushes.Black
            End If
        End If
    End Function
    Private Function FormatujOdchylku(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        If MappingName = "RozdielSum" Then
            ' Looks only at the first character, so "-0:15" gets the brush while "0:15" keeps the
            ' default colour.
            If Mid(CelyObjekt.ITEM("RozdielSum") & "", 1, 1) = "-" Then
                BrushF = GlobalLib.gBrushBezKalendara
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps the flag to cell text: "1" becomes "N", and DBNull or any other value becomes empty.
    ''' </summary>
    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If Not o Is System.DBNull.Value Then
            If CStr(o) = "1" Then
                Return "N"
            Else
                Return ""
            End If
        Else : Return ""
        End If

    End Function
    Private Function FormatujFarbaNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String
        If MappingName = "Nadcas" Then
            ' A null value becomes "" here, so it never matches "1" and the background stays
            ' unchanged.
            If CelyObjekt.ITEM("Nadcas") & "" = "1" Then
                brushB = System.Drawing.Brushes.LightGreen
            End If
        End If
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
		' Ends the wait cursor set by the form's Load and by Init.
		Cursor.Current = Cursors.Default
	End Sub

	Private Sub frmDochZamRozdiel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Cursor.Current = Cursors.WaitCursor
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub


	Private Sub frmDochZamRozdiel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		If e.KeyCode = Keys.Escape Then Me.Close()

	End Sub

    Private Sub frmDochZamRozdiel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Runs once only; without the flag, each repaint would move focus back to the grid and
        ' resize its columns.
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            netBrowseDetail1.SetAutoColWidth(1, False)
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles netBrowseDetail1.OnRowDoubleClick
        ShowClose()
    End Sub

    Private Sub cmdZobrazit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZobrazit.Click
        ShowClose()
    End Sub
    ''' <summary>
    ''' Shared by double-click and the show button; on a modal form, setting DialogResult closes it.
    ''' </summary>
    Private Sub ShowClose()
        If Not netBrowseDetail1.CurrentObject Is Nothing Then
            ' Takes the number from the data row behind the current grid item, not from the
            ' displayed cell text.
            OsCislo = netBrowseDetail1.CurrentObject.Row.item("OsCislo")
        Else
            OsCislo = ""
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        ' Exports Table itself rather than reading the grid, under the name KorOdpracPAM.
        CGlobalFrm.ExportTableToXLS(Me, "KorOdpracPAM", Table)
    End Sub
End Class
