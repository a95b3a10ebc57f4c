''' <summary>
''' Holds the KodOrg and NazovOrg strings through read-write properties backed by private fields;
''' the parameterless constructor leaves every field at its default.
''' </summary>
Public Class OrgStrukt

    Dim mKodOrg As String
    Dim mNazovOrg As String
    Dim mVyber As Boolean

    Public Sub New()

    End Sub

    Property KodOrg() As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal value As String)
            mKodOrg = value
        End Set
    End Property
    Property NazovOrg() As String
        Get
            Return mNazovOrg
        End Get
        Set(ByVal value As String)
            mNazovOrg = value
        End Set
    End Property

End Class
