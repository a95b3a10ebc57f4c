' Shows, for one person number and one date, the list of unworked-interruption intervals together
' with the total duration for each interruption abbreviation. The caller sets TableIntervalyNeod,
' OsCislo and Datum and then calls Init. Init filters and sorts the shared table's DefaultView and
' binds it to gridNeod. It then builds a second in-memory table that sums TrvanieNeod per
' SkratkaPrerus through HMTime.TimeAdd and binds that table to gridSum. Both grids render their
' time columns through FormatujHMTime, and Load sizes the abbreviation columns and positions the
' window.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmDochZamNeod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Must be filled before Init runs; Init replaces the RowFilter and Sort of its DefaultView, so
    ''' any other code using the same view sees this person's and date's rows in this order.
    ''' </summary>
    Public TableIntervalyNeod As DataTable
    Public OsCislo As String
    Public Datum As Date

    ''' <summary>
    ''' Any exception from filtering, binding or summing is shown in a message box and turns into a
    ''' False result; otherwise the result is True.
    ''' </summary>
    Public Function Init() As Boolean
        Dim oColstyles As Collection
        Dim row As DataRow
        Dim drr() As DataRow
        Dim rowSum As DataRow
        Dim ocolstyles2 As Collection

        Me.Text = "Rozpis intervalov neodpracovaných prerušení" & "   " & Datum
        Try
            oColstyles = New Collection
            NastavGrid(oColstyles)
            gridNeod.EnableMultiSelection = False
            ' Doubling apostrophes keeps a person number containing a quote inside the filter's
            ' string literal; the date is written into the expression as dd.MM.yyyy text.
            TableIntervalyNeod.DefaultView.RowFilter = "OsCislo = '" & Replace(OsCislo, "'", "''") & "' AND Datum = '" & Format(Datum, "dd.MM.yyyy") & "'"
            ' Rows are grouped by interruption abbreviation, and within each group they are
            ' ordered by start time.
            TableIntervalyNeod.DefaultView.Sort = "SkratkaPrerus ASC, CasOd ASC"
            gridNeod.Init(eBrowseDetailMod.modZobraz, TableIntervalyNeod, oColstyles)

            'Vytvorim datovy zdroj pre gridSum
            Dim tableSum As New DataTable
            tableSum.Columns.Add("SkratkaPrerus", GetType(String))
            tableSum.Columns.Add("Sumar", GetType(String))

            ' The same filter is applied again through Select, which returns rows in table order
            ' rather than the view's sort, so summary rows appear in the order each abbreviation
            ' is first met.
            For Each row In TableIntervalyNeod.Select("OsCislo = '" & Replace(OsCislo, "'", "''") & "' AND Datum = '" & Format(Datum, "dd.MM.yyyy") & "'")
                ' A summary row is added only when this lookup finds none, so at most one row per
                ' abbreviation exists and drr(0) is that row.
                drr = tableSum.Select("SkratkaPrerus = '" & row("Skratkaprerus") & "'")
                If drr.Length = 0 Then
                    rowSum = tableSum.NewRow
                    rowSum("SkratkaPrerus") = row("Skratkaprerus")
                    ' The first interval's duration seeds the sum and is stored as text, like
                    ' every later sum.
                    rowSum("Sumar") = row("TrvanieNeod")
                    tableSum.Rows.Add(rowSum)
                Else
                    ' Appending "" turns a DBNull cell into an empty string before it reaches
                    ' TimeAdd.
                    drr(0)("Sumar") = HMTime.TimeAdd(row("TrvanieNeod") & "", drr(0)("Sumar") & "")
                End If
            Next

            ocolstyles2 = New Collection
            NastavGridSumar(ocolstyles2)
            gridSum.EnableMultiSelection = False
            gridSum.Init(eBrowseDetailMod.modZobraz, tableSum, ocolstyles2)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' OsCislo and KodPrerus get width 0, so they are in the style collection but not visible; the
    ''' three time columns share FormatujHMTime.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstylesDP As Collection)
        Dim oColGrdTxt As CDataGridAColumn

        'nastavenie stlpcov do gridu na zobrazovanie zoznamu
        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "OsCislo"
        oColGrdTxt.HeaderText = "OsCislo"
        oColGrdTxt.Width = 0
        oColGrdTxt.NullText = ""
        colstylesDP.Add(oColGrdTxt)
        oColGrdTxt = Nothing

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "KodPrerus"
        oColGrdTxt.HeaderText = "KodPrerus"
        oColGrdTxt.Width = 0
        oColGrdTxt.NullText = ""
        oColGrdTxt.Alignment = HorizontalAlignment.Center
        colstylesDP.Add(oColGrdTxt)
        oColGrdTxt = Nothing

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "SkratkaPrerus"
        oColGrdTxt.HeaderText = "Prerušenie"
        oColGrdTxt.Width = 100
        oColGrdTxt.NullText = ""
        oColGrdTxt.Alignment = HorizontalAlignment.Left
        colstylesDP.Add(oColGrdTxt)
        oColGrdTxt = Nothing

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "CasOd"
        oColGrdTxt.HeaderText = "Od"
        oColGrdTxt.Width = 50
        oColGrdTxt.NullText = ""
        oColGrdTxt.Alignment = HorizontalAlignment.Center
        oColGrdTxt.DataFormatter = AddressOf FormatujHMTime
        colstylesDP.Add(oColGrdTxt)
        oColGrdTxt = Nothing

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "CasDo"
        oColGrdTxt.HeaderText = "Do"
        oColGrdTxt.Width = 50
        oColGrdTxt.NullText = ""
        oColGrdTxt.Alignment = HorizontalAlignment.Center
        oColGrdTxt.DataFormatter = AddressOf FormatujHMTime
        colstylesDP.Add(oColGrdTxt)
        oColGrdTxt = Nothing

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "TrvanieNeod"
        oColGrdTxt.HeaderText = "Trvanie"
        oColGrdTxt.Width = 60
        oColGrdTxt.NullText = ""
        oColGrdTxt.Alignment = HorizontalAlignment.Center
        oColGrdTxt.DataFormatter = AddressOf FormatujHMTime
        colstylesDP.Add(oColGrdTxt)
        oColGrdTxt = Nothing
    End Sub

    Private Sub NastavGridSumar(ByRef colstylesDP As Collection)
        Dim oColGrdTxt As CDataGridAColumn

        'nastavenie stlpcov do gridu sumarov
        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "SkratkaPrerus"
        oColGrdTxt.HeaderText = "Prerušenie"
        oColGrdTxt.Width = 70
        oColGrdTxt.NullText = ""
        oColGrdTxt.Alignment = HorizontalAlignment.Left
        colstylesDP.Add(oColGrdTxt)
        oColGrdTxt = Nothing

        oColGrdTxt = New CDataGridAColumn
        oColGrdTxt.MappingName = "Sumar"
        oColGrdTxt.HeaderText = "Trvanie"
        oColGrdTxt.Width = 60
        oColGrdTxt.NullText = ""
        oColGrdTxt.Alignment = HorizontalAlignment.Center
        oColGrdTxt.DataFormatter = AddressOf FormatujHMTime
        colstylesDP.Add(oColGrdTxt)
        oColGrdTxt = Nothing
    End Sub

    'FORMAT TYPU HH:mm
    Private Function FormatujHMTime(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim cas As String
        Dim textPostfix As String

        ' Called by the grid for each cell: DBNull and empty text show as blank, and a value
        ' starting with "*" is normalised without the star and then shown with " K" appended.
        If o IsNot DBNull.Value Then
            ' Relies on implicit conversion of the cell value to String.
            cas = o
            If cas = "" Then
                Return ""
            End If

            textPostfix = ""
            If Mid(cas, 1, 1) = "*" Then
                textPostfix = " K"
                cas = Mid(cas, 2)
            End If
            cas = HMTime.HMTimeToString(HMTime.StringToHMTime(cas)) & textPostfix
            Return cas
        Else
            Return ""
        End If
    End Function

    Private Sub frmDochZamNeod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 2 in gridNeod's style order and index 0 in gridSum's are both the SkratkaPrerus
        ' column.
        gridNeod.SetAutoColWidth(2, False)
        gridSum.SetAutoColWidth(0, False)

        Dim workingLocation As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
        ' The window stays 50 px from the left and is centred vertically; for example, a working
        ' area with top 0 and height 1040 and a form 400 high gives Top 320.
        Left = 50
        Top = workingLocation.Top + (workingLocation.Height - Height) \ 2
    End Sub
End Class
