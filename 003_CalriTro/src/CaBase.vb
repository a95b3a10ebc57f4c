''' <summary>
''' STAND-IN for the maker's licence data. VratZoz gives the list of allowed licence order numbers
''' that the login screens (005 frmLogin, 004 login.aspx) search with InStr. The real list is the
''' maker's and cannot be had, so this stand-in holds no allowed number: the licence check stays
''' in force and refuses every order number that it would test against the list.
''' </summary>
Public Class CaBase

    Public Function VratZoz() As String
        Return ""
    End Function

End Class
