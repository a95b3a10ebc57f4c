''' <summary>
''' Holds one photo record: its identity, the OsCislo code it belongs to, a file name and the image
''' bytes.
''' </summary>
Public Class KartaFoto
    Private mIDKartaFoto As Integer
    Private mOsCislo As String 'kod 
    Private mSuborK As String
    Private mFotoK As Byte()

    ''' <summary>
    ''' The setter stores the given array reference as is, without copying it. KartaFotoOp fills
    ''' this property from the FotoK column.
    ''' </summary>
    Property FotoK() As Byte()
        Get
            FotoK = mFotoK
        End Get
        Set(ByVal Value As Byte())
            mFotoK = Value
        End Set
    End Property
    Property SuborK() As String
        Get
            SuborK = mSuborK
        End Get
        Set(ByVal Value As String)
            mSuborK = Value
        End Set
    End Property
    Public Property IDKartaFoto() As Integer
        Get
            IDKartaFoto = mIDKartaFoto
        End Get
        Set(ByVal Value As Integer)
            mIDKartaFoto = Value
        End Set
    End Property
    Property OsCislo() As String
        Get
            OsCislo = mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property

End Class
