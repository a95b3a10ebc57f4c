Option Compare Text

Public Class CExportDocTxt
  Private Shared Function CreateWordObject() As Object
    Try
      Return CreateObject("Word.Application")
    Catch ex As Exception
      Return Nothing 
    End Try
  End Function

  Public Shared Sub ToDOCForm(FileSablona As String, FileName As String, ZoznamPol As ArrayList, table As DataTable, ByRef Obr As Drawing.Image)
    Dim anglicke_cislo As Boolean
    Dim msDoc As Object
    Dim msApp As Object
    Dim aktcult As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

    msApp = CreateWordObject()
    If msApp Is Nothing Then Throw New Exception("Nie je možný export do formátu MS Word. Aplikácia MS Word nie je nainštalovaná.")

    Try
      msApp.DisplayAlerts = False
      msApp.Visible = True

      If Main.GlobalLib.Nastavenia.ExcelEn = "1" Then
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        anglicke_cislo = True
      End If

      ' Saving as FileName before any replacement leaves the template file untouched, so the later
      ' Save writes into the copy.
      msDoc = msApp.Documents.Open(FileSablona)
      msDoc.Activate
      msDoc.SaveAs(FileName)
      msApp.DisplayAlerts = False

      Dim ep As ExportPol
      For Each ep In ZoznamPol
        With msDoc.Content.Find
          ' Replace value 2 is Word's replace-all, so every occurrence of the placeholder receives
          ' the value.
          .Execute(FindText:="[[" & ep.Kod & "]]", ReplaceWith:=ep.Value, Replace:=2)
        End With

        ' One pass of replace-all halves runs of spaces, so the loop repeats until none are found;
        ' four spaces become two, then one.
        While msDoc.Content.Find.Execute(FindText:="  ", Wrap:=1)
          msDoc.Content.Find.Execute(FindText:="  ", ReplaceWith:=" ", Replace:=2, Wrap:=1)
        End While
      Next

      If Main.GlobalLib.Nastavenia.ExcelEn = "1" AndAlso anglicke_cislo Then
        System.Threading.Thread.CurrentThread.CurrentCulture = aktcult
      End If

      msDoc.Save

    Catch ex As Exception
      ' Quitting here closes Word only on failure; the culture is restored because the success
      ' path never reached its own restore.
      msApp.Quit
      msApp = Nothing

      GC.Collect

      If Main.GlobalLib.Nastavenia.ExcelEn = "1" AndAlso anglicke_cislo Then
        System.Threading.Thread.CurrentThread.CurrentCulture = aktcult
      End If

      Throw ex
    End Try
  End Sub

  ''' <summary>
  ''' Collects the address of every cell in sRange whose value contains sText into arMatches,
  ''' growing the array by one per match, and returns whether any match exists.
  ''' </summary>
  Public Shared Function FindAll(sText As String, ByRef oSht As Object, ByRef sRange As String, ByRef arMatches As String()) As Boolean
    Dim nMatches As Integer = 0

    With oSht.Range(sRange)
      Dim oResult As Object = .Find(what:=sText, LookIn:=-4163, _
                            lookat:=2)
      If Not oResult Is Nothing Then
        Dim NextMatchAddress As Object
        NextMatchAddress = oResult.Address
        Do Until oResult Is Nothing
          ReDim Preserve arMatches(nMatches)
          arMatches(nMatches) = oResult.Address
          oResult = oSht.Range(sRange).FindNext(oResult)
          nMatches += 1
          ' FindNext wraps around the range, so returning to the first address means every match
          ' has been visited.
          If oResult.Address = NextMatchAddress Then _
                Exit Do
        Loop
        FindAll = True
      Else
        FindAll = False
      End If
    End With
  End Function

End Class

Public Class ColFormat
  Public BackColor As Integer = Integer.MinValue
  Public Align As Integer = Integer.MinValue
End Class

Public Class CellFormat
  Public Border As Boolean = False
End Class


Public Class ExportPol
  Public Kod As String
  Public Value As String

  Public Sub New(kod As String, hodn As String)
    Me.Kod = kod
    Me.Value = hodn
  End Sub
End Class
