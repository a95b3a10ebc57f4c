' Builds SQL text that reads an employee's past closing records, ending with the month before the
' given period start. One query takes its SELECT from the passed closing type and spans five
' months. The other reads interruption rows for one code over six months.
Partial Public Class DochZam

#Region "Uzavierky a prerusenia"


   ' vrati SQL pre vyber z historie za posledných 5 mesiacov BEZ aktuálneho mesiaca
   Private Function SQLUzavHist(ZaciatokObd As Date, OsCislo As String, cis As UzavOp) As String
      Dim DatumOd, DatumDo As Date
      Dim RetSQL As String
      ' Start 2024-03-01 gives 2023-10 and 2024-02, so Od = 202310 and Do1 = 202402, and the key
      ' year*100+month keeps this order across the year change.
      DatumOd = DateAdd(DateInterval.Month, -5, ZaciatokObd)
      DatumDo = DateAdd(DateInterval.Month, -1, ZaciatokObd)
      Dim Od As Integer = DatumOd.Year * 100 + DatumOd.Month
      Dim Do1 As Integer = DatumDo.Year * 100 + DatumDo.Month
      CGlobalLibrary.VytvorWhere(RetSQL, "((RokUzav * 100) + MesiacUzav ", ">=", Od, ")", False, "AND")
      CGlobalLibrary.VytvorWhere(RetSQL, "((RokUzav * 100) + MesiacUzav ", "<=", Do1, ")", False, "AND")
      ' Doubling single quotes keeps the value inside its quoted SQL literal.
      CGlobalLibrary.VytvorWhere(RetSQL, "dsUzav.OsCislo", "like '", Replace(OsCislo, "'", "''"), "'", False, "AND")
      Return cis.SQLClass() & " WHERE " & RetSQL
   End Function

   ' vrati SQL pre vyber prerusenia z historie za posledných 6 mesiacov BEZ aktuálneho mesiaca
   Private Function SQLUzavPrerHist(ZaciatokObd As Date, OsCislo As String, KodPrerus As String) As String
      Dim DatumOd, DatumDo As Date
      Dim RetSQL As String
      ' Six months back instead of five, still ending the month before the start.
      DatumOd = DateAdd(DateInterval.Month, -6, ZaciatokObd)
      DatumDo = DateAdd(DateInterval.Month, -1, ZaciatokObd)
      Dim Od As Integer = DatumOd.Year * 100 + DatumOd.Month
      Dim Do1 As Integer = DatumDo.Year * 100 + DatumDo.Month
      CGlobalLibrary.VytvorWhere(RetSQL, "((RokUzav * 100) + MesiacUzav ", ">=", Od, ")", False, "AND")
      CGlobalLibrary.VytvorWhere(RetSQL, "((RokUzav * 100) + MesiacUzav ", "<=", Do1, ")", False, "AND")
      CGlobalLibrary.VytvorWhere(RetSQL, "dsUzavPrer.OsCislo", "like '", Replace(OsCislo, "'", "''"), "'", False, "AND")
      CGlobalLibrary.VytvorWhere(RetSQL, "dsUzavPrer.KodPrerus", "= '", Replace(KodPrerus, "'", "''"), "'", False, "AND")
      Return "SELECT dsUzavPrer.* FROM dsUzavPrer  WHERE " & RetSQL
   End Function

#End Region


End Class
