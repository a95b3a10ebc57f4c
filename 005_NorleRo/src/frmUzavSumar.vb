' Shows a read-only grid of closed-period summary rows and totals the hh:mm values of a clicked
' column in lblSumar. NastavGrid builds thirteen fixed column styles and then adds one column for
' each row of TablePrerus. Init passes those styles and TableUzavPrer to netBrowseDetail1. The
' caller must set TableUzavPrer, TablePrerus and, if wanted, ZobrazOsCislo before calling Init,
' because NastavGrid reads them. Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmUzavSumar
        Inherits System.Windows.Forms.Form


        Private Const cSirkaOsCislo As Integer = 90
        Private Const cSirkaMenoPriez As Integer = 120

        ''' <summary>
        ''' Set to False on the first paint, so the grid takes focus once and not on every repaint.
        ''' </summary>
        Private mPaintPrvyKrat As Boolean = True

        ''' <summary>
        ''' Rows shown in the grid; the header-click total loops over its row count while reading
        ''' the cell values from the grid.
        ''' </summary>
        Public TableUzavPrer As DataTable
        ''' <summary>
        ''' Each row adds one grid column whose MappingName comes from its KodPrerus value.
        ''' </summary>
        Public TablePrerus As DataTable
        ''' <summary>
        ''' When False, the number and name columns get width 0, so they are hidden but keep their
        ''' places in the column order.
        ''' </summary>
        Public ZobrazOsCislo As Boolean = True

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

    ''' <summary>
    ''' Sets the wait cursor, which netBrowseDetail1_Load puts back to the default. Builds the
    ''' column styles, binds TableUzavPrer in display mode and always returns True.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Main.Global.JazykovaVerzia(Me)
        Application.DoEvents()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim colstyles As Collection
        ' colstyles is Nothing here; NastavGrid assigns it through its ByRef parameter.
        Call NastavGrid(colstyles)

        netBrowseDetail1.EnableMultiSelection = False
        Call netBrowseDetail1.Init(eBrowseDetailMod.modZobraz, TableUzavPrer, colstyles)
        netBrowseDetail1.AllowGridSorting = False

        Return True
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetAutoColWidth(1, False)
        ' Ends the wait cursor that Init and frmUzavSumar_Load turned on.
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmUzavSumar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

    ''' <summary>
    ''' Column order matters because the header-click handler picks columns by index. The fixed
    ''' columns come first, in order, and the TablePrerus columns follow.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim columnStyle As CDataGridAColumn
        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "OsCislo"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
            ' A width of 0 hides the column without removing it, so later column indexes do not
            ' shift.
            If ZobrazOsCislo = False Then
                .Width = 0
            Else
                .Width = cSirkaOsCislo
            End If
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "PriezviskoMeno"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            ' This column is also tied to ZobrazOsCislo, so the name is hidden together with the
            ' personal number.
            If ZobrazOsCislo = False Then
                .Width = 0
            Else
                .Width = cSirkaMenoPriez
            End If
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "RokUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Rok", "")
            .Width = 75
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "MesiacUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Mesiac", "")
            .Width = 60
            .NullText = ""
            ' The cast needs CDataGridAColumn to derive from DataGridTextBoxColumn. Format "00"
            ' shows month 3 as "03".
            CType(columnStyle, DataGridTextBoxColumn).Format = "00"
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "FondUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Fond", "")
            .Width = 80
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "OdpracUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Odpracované", "")
            .Width = 80
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "AbsenUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Absencie", "")
            .Width = 60
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "PrPopUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Po.príp.", "")
            .Width = 80
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "PrNocUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("No.pr.", "")
            .Width = 80
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "SvUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Sv. a dni PV", "")
            .Width = 80
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "NadcasUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nadčas", "")
            .Width = 60
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "NadcasPreplatUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Preplatiť", "")
            .Width = 60
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        columnStyle = New CDataGridAColumn
        With columnStyle
            .MappingName = "NadcasPrenosUzav"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prenos", "")
            .Width = 60
            .NullText = ""
        End With
        colstyles.Add(columnStyle)

        Dim row As DataRow
        For Each row In TablePrerus.Rows
            columnStyle = New CDataGridAColumn
            With columnStyle
                .MappingName = row("KodPrerus")
                ' Appending "" turns a DBNull abbreviation into "", so a null or empty
                ' abbreviation falls back to the code as the header.
                If (row("SkratkaPrerus") & "") <> "" Then
                    .HeaderText = row("SkratkaPrerus") & ""
                Else
                    .HeaderText = row("KodPrerus") & ""
                End If
                .Width = 75
                .NullText = ""
            End With
            colstyles.Add(columnStyle)
            ' Cleared so the next loop pass always starts from a new style object.
            columnStyle = Nothing
        Next

    End Sub


    Private Sub frmUzavSumar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If

    End Sub

    ''' <summary>
    ''' For column indexes above 4, every cell holding "h:m" is split at the first colon. Hours and
    ''' minutes are added up separately, and a part that is not numeric counts as 0. A cell with no
    ''' colon is skipped. For any other column the label is cleared.
    ''' </summary>
    Private Sub netBrowseDetail1_OnHeaderClick(ByVal col As Integer) Handles netBrowseDetail1.OnHeaderClick

    Dim i As Integer, HodinovyFond As Integer, HodinovyFond2 As Integer
    Dim Hod As Integer, Min As Integer
    Dim mHodMin As String
    If col > 4 Then
            ' HodinovyFond accumulates minutes and HodinovyFond2 accumulates hours; only after the
            ' loop are whole hours carried over from the minutes.
            HodinovyFond = 0
            HodinovyFond2 = 0
            Dim FondHodMin As String
            Dim pozMed As Integer
            For i = 0 To TableUzavPrer.Rows.Count - 1
                mHodMin = netBrowseDetail1.DataGrid(i, col) & ""
                If mHodMin <> "" Then
                    pozMed = InStr(mHodMin, ":", CompareMethod.Text)
                    If pozMed > 0 Then
                        FondHodMin = Trim(Mid(mHodMin, 1, pozMed - 1))
                        If IsNumeric(FondHodMin) Then
                            Hod = CInt(FondHodMin)
                        Else
                            Hod = 0
                        End If
                        HodinovyFond2 = HodinovyFond2 + Hod
                        FondHodMin = Trim(Mid(mHodMin, (pozMed + 1)))
                        If IsNumeric(FondHodMin) Then
                            Min = CInt(FondHodMin)
                        Else
                            Min = 0
                        End If
                        HodinovyFond = HodinovyFond + Min
                    End If
                End If
            Next i

            ' Carries whole hours out of the minutes. For example, "7:45" and "2:30" give 9 hours
            ' and 75 minutes, which becomes 10 hours and 15 minutes, shown as "10:15".
            Hod = HodinovyFond \ 60
            HodinovyFond2 = HodinovyFond2 + Hod
            HodinovyFond = HodinovyFond - (Hod * 60)
            ' Hour totals below 10 are padded to two digits: "1:20" plus "0:50" gives 1 hour and
            ' 70 minutes, shown as "02:10".
            If HodinovyFond2 < 10 Then

                lblSumar.Text = Format(HodinovyFond2, "00") & ":" & Format(HodinovyFond, "00")
            Else
                lblSumar.Text = HodinovyFond2 & ":" & Format(HodinovyFond, "00")
            End If
        Else
            lblSumar.Text = ""
        End If
    End Sub

End Class
