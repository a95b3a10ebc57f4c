' STAND-IN: replaces Microsoft Excel, the COM server "Excel.Application" that 005_NorleRo starts
' late-bound (CreateObject in CExportXlsTxt.vb and frmDochZam.ExportPAMAUdalostiDochZam.vb) and drives through the members
' below, the only ones its code calls. The workbooks are real Office Open XML files, read and written
' by ClosedXML; SaveAs writes that format under whatever name the code gives (also *.xls), and Open
' reads it (a template is such a file under the name the code asks for).
' What it does not do: there is no window, so Visible only records the flag, and a workbook that the
' code leaves open "for the user" stays as it last saved it; Quit drops the open workbooks unsaved, as
' Excel does when no one is there to answer its question. A string written to a cell stays text
' (Excel would read "0099" as the number 99).
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Private ReadOnly mZosity As New Workbooks

        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean = True

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return mZosity
            End Get
        End Property

        Public Sub Quit()
            mZosity.Zatvor()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly mOtvorene As New List(Of Workbook)

        ' A new workbook has one sheet, named as in a Slovak Excel.
        Public Function Add() As Workbook
            Dim kniha As New XLWorkbook
            kniha.AddWorksheet("Hárok1")
            mOtvorene.Add(New Workbook(kniha, ""))
            Return mOtvorene.Last()
        End Function

        ' Workbooks(1) is the first workbook opened or added.
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Workbook
            Get
                Return mOtvorene(Index - 1)
            End Get
        End Property

        Public Function Open(ByVal Filename As String) As Workbook
            ' from a stream: ClosedXML refuses a file name that does not end in .xlsx
            Dim obsah As Byte() = File.ReadAllBytes(Filename)
            Dim pamat As New TrvalaPamat
            pamat.Write(obsah, 0, obsah.Length)
            Dim kniha As New XLWorkbook(pamat)
            mOtvorene.Add(New Workbook(kniha, Filename))
            Return mOtvorene.Last()
        End Function

        Friend Sub Zatvor()
            For Each kniha In mOtvorene
                kniha.mKniha.Dispose()
            Next
            mOtvorene.Clear()
        End Sub
    End Class

    ' A memory stream that closing leaves open: ClosedXML reads a workbook's source again at each
    ' save (the file it was opened from, then the stream it was saved to) and may close it meanwhile.
    Friend Class TrvalaPamat
        Inherits MemoryStream

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly mKniha As XLWorkbook
        Private mSubor As String

        Friend Sub New(ByVal kniha As XLWorkbook, ByVal subor As String)
            mKniha = kniha
            mSubor = subor
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(mKniha)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return New Worksheet(If(mKniha.Worksheets.FirstOrDefault(Function(w) w.TabActive), mKniha.Worksheet(1)))
            End Get
        End Property

        Public Sub SaveAs(ByVal Filename As String)
            mSubor = Filename
            Save()
        End Sub

        Public Sub Save()
            If mSubor = "" Then Throw New InvalidOperationException("The workbook has no file name yet: SaveAs names it.")
            Dim pamat As New TrvalaPamat
            mKniha.SaveAs(pamat)
            File.WriteAllBytes(mSubor, pamat.ToArray())
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly mKniha As XLWorkbook

        Friend Sub New(ByVal kniha As XLWorkbook)
            mKniha = kniha
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Worksheet
            Get
                Return New Worksheet(mKniha.Worksheet(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mKniha.Worksheets.Count
            End Get
        End Property

        ' Without After the new sheet goes before the active one; either way it becomes the active sheet.
        Public Function Add(Optional ByVal After As Worksheet = Nothing) As Worksheet
            Dim poradie As Integer
            If After IsNot Nothing Then
                poradie = After.Harok.Position + 1
            Else
                poradie = If(mKniha.Worksheets.FirstOrDefault(Function(w) w.TabActive), mKniha.Worksheet(1)).Position
            End If
            Dim cislo As Integer = mKniha.Worksheets.Count + 1
            While mKniha.Worksheets.Contains("Hárok" & cislo)
                cislo += 1
            End While
            Dim harok As IXLWorksheet = mKniha.Worksheets.Add("Hárok" & cislo, poradie)
            harok.SetTabActive()
            Return New Worksheet(harok)
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Harok As IXLWorksheet

        Friend Sub New(ByVal harok As IXLWorksheet)
            Me.Harok = harok
        End Sub

        Public Property Name As String
            Get
                Return Harok.Name
            End Get
            Set(ByVal value As String)
                Harok.Name = value
            End Set
        End Property

        ' Cells(row, column) is one cell; Cells without arguments is the whole sheet.
        Public Function Cells(Optional ByVal RowIndex As Integer = 0, Optional ByVal ColumnIndex As Integer = 0) As Range
            If RowIndex = 0 Then Return New Range(Harok, Harok.AsRange())
            Return New Range(Harok, Harok.Range(RowIndex, ColumnIndex, RowIndex, ColumnIndex))
        End Function

        ' Range("B2"), Range("A1:C3") or Range(cell, cell)
        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            If Cell2 Is Nothing Then Return New Range(Harok, Harok.Range(CStr(Cell1)))
            Return New Range(Harok, Harok.Range(CType(Cell1, Range).Rozsah.FirstCell(), CType(Cell2, Range).Rozsah.LastCell()))
        End Function

        Public Function Columns(ByVal ColumnIndex As Integer) As Range
            Return New Range(Harok, Harok.Column(ColumnIndex))
        End Function

        ' An empty sheet's used range is A1, as in Excel.
        Public ReadOnly Property UsedRange As Range
            Get
                Return New Range(Harok, If(Harok.RangeUsed(), Harok.Range("A1")))
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(Harok)
            End Get
        End Property

        ' Excel keeps a workbook's last sheet.
        Public Sub Delete()
            If Harok.Workbook.Worksheets.Count = 1 Then Throw New InvalidOperationException("A workbook must keep at least one sheet.")
            Harok.Delete()
        End Sub

        Public Sub [Select]()
            Harok.SetTabActive()
        End Sub
    End Class

    Public Class Range
        Private Shared mSchranka As IXLRange
        Private ReadOnly mHarok As IXLWorksheet
        Friend ReadOnly Rozsah As IXLRangeBase

        Friend Sub New(ByVal harok As IXLWorksheet, ByVal rozsah As IXLRangeBase)
            mHarok = harok
            Me.Rozsah = rozsah
        End Sub

        ' Reads the top left cell. A two-dimensional array fills the cells from the top left one; any
        ' other value goes into every cell of the range.
        Public Property Value As Object
            Get
                Return ZBunky(Rozsah.FirstCell().Value)
            End Get
            Set(ByVal value As Object)
                Dim r0 As Integer = Row, s0 As Integer = Column
                If TypeOf value Is Array AndAlso CType(value, Array).Rank = 2 Then
                    Dim pole As Array = value
                    For i As Integer = 0 To pole.GetLength(0) - 1
                        For j As Integer = 0 To pole.GetLength(1) - 1
                            mHarok.Cell(r0 + i, s0 + j).Value = DoBunky(pole.GetValue(i, j))
                        Next
                    Next
                Else
                    For r As Integer = r0 To Rozsah.RangeAddress.LastAddress.RowNumber
                        For s As Integer = s0 To Rozsah.RangeAddress.LastAddress.ColumnNumber
                            mHarok.Cell(r, s).Value = DoBunky(value)
                        Next
                    Next
                End If
            End Set
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return Rozsah.RangeAddress.FirstAddress.RowNumber
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Rozsah.RangeAddress.FirstAddress.ColumnNumber
            End Get
        End Property

        ' Position in points from the sheet's top left corner (a column of width w is w * 7 + 5
        ' pixels wide in the default font, a pixel is 0.75 point).
        Public ReadOnly Property Left As Double
            Get
                Dim body As Double = 0
                For s As Integer = 1 To Column - 1
                    body += Math.Truncate(mHarok.Column(s).Width * 7 + 5) * 0.75
                Next
                Return body
            End Get
        End Property

        Public ReadOnly Property Top As Double
            Get
                Dim body As Double = 0
                For r As Integer = 1 To Row - 1
                    body += mHarok.Row(r).Height
                Next
                Return body
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Rozsah.Style.Font)
            End Get
        End Property

        Public WriteOnly Property ColumnWidth As Double
            Set(ByVal value As Double)
                For s As Integer = Column To Rozsah.RangeAddress.LastAddress.ColumnNumber
                    mHarok.Column(s).Width = value
                Next
            End Set
        End Property

        Public Function Resize(ByVal RowSize As Integer, ByVal ColumnSize As Integer) As Range
            Return New Range(mHarok, mHarok.Range(Row, Column, Row + RowSize - 1, Column + ColumnSize - 1))
        End Function

        Public Function AddComment(ByVal Text As String) As Object
            Return Rozsah.FirstCell().CreateComment().AddText(Text)
        End Function

        ' The first cell, row by row, whose shown value holds What (LookAt 2, xlPart) or is What
        ' (LookAt 1, xlWhole); Nothing when there is none. LookIn is values (-4163), the one the code asks for.
        Public Function Find(ByVal What As Object, Optional ByVal After As Object = Nothing, Optional ByVal LookIn As Object = Nothing,
                             Optional ByVal LookAt As Integer = 2, Optional ByVal SearchOrder As Object = Nothing,
                             Optional ByVal SearchDirection As Object = Nothing, Optional ByVal MatchCase As Boolean = False) As Range
            Dim hladany As String = CStr(What)
            Dim porovnanie = If(MatchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For Each bunka In Rozsah.CellsUsed().OrderBy(Function(b) b.Address.RowNumber).ThenBy(Function(b) b.Address.ColumnNumber)
                Dim text As String = bunka.GetFormattedString()
                If If(LookAt = 1, String.Equals(text, hladany, porovnanie), text.IndexOf(hladany, porovnanie) >= 0) Then
                    Return New Range(mHarok, bunka.AsRange())
                End If
            Next
            Return Nothing
        End Function

        ' Replaces What by Replacement in the text cells, ignoring case: inside the text (LookAt 2,
        ' xlPart) or where it is the whole text (LookAt 1, xlWhole).
        Public Function Replace(ByVal What As String, ByVal Replacement As String, Optional ByVal LookAt As Integer = 2) As Boolean
            For Each bunka In Rozsah.CellsUsed().Where(Function(b) b.Value.IsText).ToList()
                Dim text As String = bunka.Value.GetText()
                If LookAt = 1 Then
                    If String.Equals(text, What, StringComparison.OrdinalIgnoreCase) Then bunka.Value = DoBunky(Replacement)
                ElseIf text.IndexOf(What, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    bunka.Value = DoBunky(Strings.Replace(text, What, Replacement & "", Compare:=CompareMethod.Text))
                End If
            Next
            Return True
        End Function

        Public Sub Copy()
            mSchranka = Rozsah.AsRange()
        End Sub

        ' Pastes what Copy took (values and formats, xlPasteAll -4104) from this cell on.
        Public Sub PasteSpecial(Optional ByVal Paste As Integer = -4104)
            If mSchranka Is Nothing Then Throw New InvalidOperationException("Nothing was copied.")
            mSchranka.CopyTo(Rozsah.FirstCell())
        End Sub

        Public Sub [Select]()
            Rozsah.Select()
        End Sub

        Private Shared Function DoBunky(ByVal hodnota As Object) As XLCellValue
            If hodnota Is Nothing OrElse TypeOf hodnota Is DBNull Then Return Blank.Value
            Select Case Type.GetTypeCode(hodnota.GetType())
                Case TypeCode.String, TypeCode.Char
                    If CStr(hodnota) = "" Then Return Blank.Value
                    Return CStr(hodnota)
                Case TypeCode.DateTime
                    Return CDate(hodnota)
                Case TypeCode.Boolean
                    Return CBool(hodnota)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return CDbl(hodnota)
            End Select
            If TypeOf hodnota Is TimeSpan Then Return CType(hodnota, TimeSpan)
            Return hodnota.ToString()
        End Function

        Private Shared Function ZBunky(ByVal hodnota As XLCellValue) As Object
            Select Case hodnota.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Boolean : Return hodnota.GetBoolean()
                Case XLDataType.Number : Return hodnota.GetNumber()
                Case XLDataType.DateTime : Return hodnota.GetDateTime()
                Case XLDataType.TimeSpan : Return hodnota.GetTimeSpan()
                Case XLDataType.Text : Return hodnota.GetText()
            End Select
            Return hodnota.ToString()
        End Function
    End Class

    Public Class Font
        Private ReadOnly mPismo As IXLFont

        Friend Sub New(ByVal pismo As IXLFont)
            mPismo = pismo
        End Sub

        Public Property Bold As Boolean
            Get
                Return mPismo.Bold
            End Get
            Set(ByVal value As Boolean)
                mPismo.Bold = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return mPismo.FontName
            End Get
            Set(ByVal value As String)
                mPismo.FontName = value
            End Set
        End Property

        Public Property Size As Double
            Get
                Return mPismo.FontSize
            End Get
            Set(ByVal value As Double)
                mPismo.FontSize = value
            End Set
        End Property
    End Class

    Public Class Shapes
        Private ReadOnly mHarok As IXLWorksheet

        Friend Sub New(ByVal harok As IXLWorksheet)
            mHarok = harok
        End Sub

        ' Left, Top, Width and Height are points; the picture is embedded whatever LinkToFile says.
        Public Function AddPicture(ByVal Filename As String, ByVal LinkToFile As Boolean, ByVal SaveWithDocument As Boolean,
                                   ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Object
            Return mHarok.AddPicture(Filename).MoveTo(CInt(Left / 0.75), CInt(Top / 0.75)).WithSize(CInt(Width / 0.75), CInt(Height / 0.75))
        End Function
    End Class

End Namespace
