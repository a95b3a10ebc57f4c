''' <summary>
''' Holds one record's values in ten private fields, each exposed through a read-write property that
''' stores and returns the value unchanged, with no validation, conversion or side effects. Nothing
''' in the class ties one property to another, so callers may set them in any order.
''' </summary>
Public Class ZamHZM

    Private mIDZamHZM As Integer
    ''' <summary>
    ''' The string fields start as Nothing, not as empty strings. Code that reads OsCislo,
    ''' KodHospodStred, KodZakazka, PoznHZM or ZmenaHZM before assigning it gets Nothing back.
    ''' </summary>
    Private mOsCislo As String
    ''' <summary>
    ''' DatumHZM and TrvanieHZM both use the Date type and hold Date.MinValue until they are
    ''' assigned.
    ''' </summary>
    Private mDatumHZM As Date
    Private mKodHospodStred As String
    Private mKodZakazka As String
    ''' <summary>
    ''' Mzda and Pol4HZM are Decimal and start at 0, as does the Integer IDZamHZM.
    ''' </summary>
    Private mMzda As Decimal
    Private mTrvanieHZM As Date
    Private mPoznHZM As String
    Private mZmenaHZM As String
    Private mPol4HZM As Decimal

    ''' <summary>
    ''' The setters store whatever they are given, so negative amounts and zero are accepted as they
    ''' are.
    ''' </summary>
    Public Property Pol4HZM() As Decimal
        Get
            Return mPol4HZM
        End Get
        Set(ByVal value As Decimal)
            mPol4HZM = value
        End Set
    End Property
    Public Property IDZamHZM() As Integer
        Get
            Return mIDZamHZM
        End Get
        Set(ByVal value As Integer)
            mIDZamHZM = value
        End Set
    End Property

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal value As String)
            mOsCislo = value
        End Set
    End Property

    Public Property DatumHZM() As Date
        Get
            Return mDatumHZM
        End Get
        Set(ByVal value As Date)
            mDatumHZM = value
        End Set
    End Property

    Public Property KodHospodStred() As String
        Get
            Return mKodHospodStred
        End Get
        Set(ByVal value As String)
            mKodHospodStred = value
        End Set
    End Property

    Public Property KodZakazka() As String
        Get
            Return mKodZakazka
        End Get
        Set(ByVal value As String)
            mKodZakazka = value
        End Set
    End Property

    Public Property Mzda() As Decimal
        Get
            Return mMzda
        End Get
        Set(ByVal value As Decimal)
            mMzda = value
        End Set
    End Property

    Public Property PoznHZM() As String
        Get
            Return mPoznHZM
        End Get
        Set(ByVal value As String)
            mPoznHZM = value
        End Set
    End Property

    Public Property TrvanieHZM() As Date
        Get
            Return mTrvanieHZM
        End Get
        Set(ByVal value As Date)
            mTrvanieHZM = value
        End Set
    End Property

    Public Property ZmenaHZM() As String
        Get
            Return mZmenaHZM
        End Get
        Set(ByVal value As String)
            mZmenaHZM = value
        End Set
    End Property

End Class
