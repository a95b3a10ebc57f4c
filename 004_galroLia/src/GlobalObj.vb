Imports CalriTro

''' <summary>
''' The signed-in user's library. Each session holds its own: login stores it in
''' Session("nastavenia"), and every page reads it here.
''' </summary>
Public Module GlobalObj

    Public Property Globallib() As CGlobalLibrary
        Get
            If HttpContext.Current Is Nothing OrElse HttpContext.Current.Session Is Nothing Then
                Return Nothing
            End If
            Return TryCast(HttpContext.Current.Session("nastavenia"), CGlobalLibrary)
        End Get
        Set(value As CGlobalLibrary)
            HttpContext.Current.Session("nastavenia") = value
        End Set
    End Property

    ''' <summary>
    ''' The signed-in employee (set by NastavParamPrihlasZam at login); Nothing before the settings load.
    ''' </summary>
    Public ReadOnly Property NastaveniaPrihlasZam() As CNastaveniaPrihlasZam
        Get
            If Globallib Is Nothing OrElse Globallib.Nastavenia Is Nothing Then
                Return Nothing
            End If
            Return Globallib.Nastavenia.NastaveniaPrihlasZam
        End Get
    End Property

End Module
