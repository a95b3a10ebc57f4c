Option Explicit On

Imports System.Data

Public Class DataSetHelper
	Public ds As DataSet

	Public Sub New(ByVal DataSet As DataSet)
		ds = DataSet
	End Sub

	Public Sub New()
		ds = Nothing
	End Sub
	'=====================================================================
	' This method produces a new DataTable by selecting disctinct values
	' of Values based on SelectColumns.  TableName is the name of the 
	' produced DataTable
	'=====================================================================
	Function SelectDistinct(ByVal TableName As String, ByVal SourceTable As DataTable, ByVal FieldName As String) As DataTable
		Dim dt As New DataTable(TableName)
		dt.Columns.Add(FieldName, SourceTable.Columns(FieldName).DataType)

		Dim lastValue As Object = Nothing
		For Each dr As DataRow In SourceTable.Select("", FieldName)
			If lastValue Is Nothing OrElse Not (ColumnEqual(lastValue, dr(FieldName))) Then
				lastValue = dr(FieldName)
				dt.Rows.Add(New Object() {lastValue})
			End If
		Next
		If Not ds Is Nothing Then ds.Tables.Add(dt)
		Return dt
	End Function

	'=====================================================================
	' Private function that is used to determine if two records are the
	' same.  Added Logic to handle Null value fields
	'=====================================================================
	Private Function ColumnEqual(ByVal A As Object, ByVal B As Object) As Boolean
		' Compares two values to see if they are equal.  Also compares DBNULL.Value.
		' Note: If your DataTable contains object fields, then you must extend this
		' function to handle them in a meaningful way if you intend to group on them.

		If A Is DBNull.Value And B Is DBNull.Value Then 'both are DBNull.Value
			Return True
		End If
		If A Is DBNull.Value Or B Is DBNull.Value Then 'only one is DBNull.Value
			Return False
		End If
		Return CBool(A = B) 'value type standard comparison
	End Function
End Class
