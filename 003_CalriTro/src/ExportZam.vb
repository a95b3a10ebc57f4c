' Plain data holders with public fields and no logic: one pairs a time with a flag, the other
' holds two flagged time settings.
Option Strict Off
Option Explicit On
Public Class Export6
    Public RozdielMenej As DateTime
    Public RozdielAno As Boolean
End Class

Public Class Export28
    Public PevnaAno As Boolean
    Public PevnaPred As DateTime
    Public PevnaPo As DateTime
    Public PruznaAno As Boolean
    Public PruznaNad As DateTime
End Class
