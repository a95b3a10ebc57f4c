' Stand-in for the maker's formula library SelvelioCalc, which can't be had here. NorleRo compiles
' this file into itself (005_NorleRo/src/NorleRo.vbproj). Only what NorleRo calls: CalcEngine.Evaluate
' of an arithmetic expression, handed on to the framework's own expression evaluator (DataTable.Compute).
Namespace SelvelioCalc
    Public Class CalcEngine
        Public Function Evaluate(ByVal expression As String) As Object
            Using t As New DataTable
                Return t.Compute(expression, "")
            End Using
        End Function
    End Class
End Namespace
