''' <summary>
''' Holds one log entry: its key, date, time, text and KSLog value.
''' </summary>
Public Class Log
  Public IDLog As Integer
  Public DatumLog As Date
  Public CasLog As Date
  Public TextLog As String
  Public KSLog As String
End Class
