''' <summary>
''' Declares a dialog deriving from AfrmOkZrusit with no members of its own.
''' </summary>
Public Class frmServisArchDB : Inherits AfrmOkZrusit

End Class
