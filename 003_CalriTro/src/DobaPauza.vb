''' <summary>
''' Plain record holding a KodDoba code, the PauzaDlzka, PauzaOd and PauzaDo values, and two extra
''' values, xPC and xPauzaPrerus. Every value is kept as text and none is checked. DobaPauzaOp fills
''' it either from a data row or from a dash-separated string, and writes its first four values back
''' to a row.
''' </summary>
Public Class DobaPauza
    Private mKodDoba As String
    Private mPauzaDlzka As String
    Private mPauzaOd As String
    Private mPauzaDo As String
    Private mxPC As String
    Private mxPauzaPrerus As String

    Public Property xPauzaPrerus() As String
        Get
            Return mxPauzaPrerus
        End Get
        Set(ByVal Value As String)
            mxPauzaPrerus = Value
        End Set
    End Property

    Public Property xPC() As String
        Get
            Return mxPC
        End Get
        Set(ByVal Value As String)
            mxPC = Value
        End Set
    End Property

    Public Property KodDoba() As String
        Get
            Return mKodDoba
        End Get
        Set(ByVal Value As String)
            mKodDoba = Value
        End Set
    End Property

    Public Property PauzaDlzka() As String
        Get
            Return mPauzaDlzka
        End Get
        Set(ByVal Value As String)
            mPauzaDlzka = Value
        End Set
    End Property

    Public Property PauzaOd() As String
        Get
            Return mPauzaOd
        End Get
        Set(ByVal Value As String)
            mPauzaOd = Value
        End Set
    End Property

    Public Property PauzaDo() As String
        Get
            Return mPauzaDo
        End Get
        Set(ByVal Value As String)
            mPauzaDo = Value
        End Set
    End Property

End Class
