' Builds and fills an in-memory DataTable listing employees with five string columns. VytvorTable
' must run first, because PridajRiadok writes those columns by name.
Imports System.Data.SqlClient


Public Class ZoznamZamOp

  Public Shared Sub VytvorTable(ByRef TableZoznam As DataTable)
    TableZoznam.Columns.Add("OsCislo", GetType(System.String))
    TableZoznam.Columns.Add("Meno", GetType(System.String))
    TableZoznam.Columns.Add("Priezvisko", GetType(System.String))
    TableZoznam.Columns.Add("KodOrg", GetType(System.String))
    TableZoznam.Columns.Add("CisloKartyZam", GetType(System.String))
  End Sub

  ''' <summary>
  ''' Copies the five properties from any late-bound object that has them.
  ''' </summary>
  Public Shared Sub PridajRiadok(ByRef TableZoznam As DataTable, ByVal Objekt As Object)
    Dim drNew As DataRow = TableZoznam.NewRow()
    drNew("OsCislo") = Objekt.OsCislo
    drNew("Priezvisko") = Objekt.Priezvisko
    drNew("Meno") = Objekt.Meno
    drNew("KodOrg") = Objekt.KodOrg
    drNew("CisloKartyZam") = Objekt.CisloKartyZam
    TableZoznam.Rows.Add(drNew)
  End Sub

  ''' <summary>
  ''' Copies the five values from a row of another table; that table must contain all five column
  ''' names.
  ''' </summary>
  Public Shared Sub PridajRiadok(ByRef TableZoznam As DataTable, ByVal drNew As DataRow)
    Dim dr As DataRow = TableZoznam.NewRow()
    dr("OsCislo") = drNew("OsCislo")
    dr("Priezvisko") = drNew("Priezvisko")
    dr("Meno") = drNew("Meno")
    dr("KodOrg") = drNew("KodOrg")
    dr("CisloKartyZam") = drNew("CisloKartyZam")
    TableZoznam.Rows.Add(dr)
  End Sub

End Class
