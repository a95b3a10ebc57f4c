''' <summary>
''' Plain holder for three string values with no validation or defaults, so unset ones stay Nothing.
''' PSAutomodPasmaOp.ChangedObject reads properties of these same names from its late-bound
''' argument, looking up by IDMaster and comparing the other two.
''' </summary>
Public Class PSMaster

    Private mIDMaster As String
    Private mNazovMaster As String
    Private mPoznamkaMaster As String

    Public Property IDMaster() As String
        Get
            Return mIDMaster
        End Get
        Set(ByVal value As String)
            mIDMaster = value
        End Set
    End Property

    Public Property NazovMaster() As String
        Get
            Return mNazovMaster
        End Get
        Set(ByVal value As String)
            mNazovMaster = value
        End Set
    End Property

    Public Property PoznamkaMaster() As String
        Get
            Return mPoznamkaMaster
        End Get
        Set(ByVal value As String)
            mPoznamkaMaster = value
        End Set
    End Property

End Class
