' Extends the form's partial class with a nested delegate type that takes no parameters and
' returns nothing.
Partial Public Class frmDoby
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because the delegate is nested, code outside the class refers to it as
    ''' frmDoby.OnVybranyZaznamEventHandler.
    ''' </summary>
    Public Delegate Sub OnVybranyZaznamEventHandler()

End Class
