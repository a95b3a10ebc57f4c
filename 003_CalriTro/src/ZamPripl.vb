' Holds the settings of one employee supplement record as plain properties, each reading and
' writing its own private field with no validation or side effects. It has no other methods, so
' any rule between fields, such as one date preceding another, is left to the code that fills it.
Option Strict Off
Option Explicit On

Public Class ZamPripl
	''' <summary>
	''' Integer identifier; stays 0 until set.
	''' </summary>
	Private mIDZamPripl As Integer
	Private mKodPrerus As String
    Private mOsCislo As String
    ''' <summary>
    ''' Two separate date pairs are kept, this DatZamPripl pair and the ZamPripl pair below; the
    ''' class does not tie them to each other.
    ''' </summary>
    Private mDatZamPriplOd As DateTime
    Private mDatZamPriplDo As DateTime

    Private mZamPriplOd As DateTime
	Private mZamPriplDo As DateTime

    ''' <summary>
    ''' Unset DateTime fields hold DateTime.MinValue rather than Nothing, so an unset date cannot be
    ''' told apart from that value.
    ''' </summary>
    Private mZamPriplMin As DateTime
    Private mZamPriplMax As DateTime

    ''' <summary>
    ''' These options are stored as free strings; the class does not restrict them to any set of
    ''' codes, and unset ones are Nothing.
    ''' </summary>
    Private mZamPriplVyhDen As String
	Private mZamPriplVyhNocna As String
	Private mZamPriplVyhPripocitatKOdpr As String
	Private mZamPriplVyhOdpocitatOdpr As String
	Private mZamPriplTyp As String
	Private mZamPriplZaok As String
	Private mZamPriplPovPrest As String

	''' <summary>
	''' Stored as Double, so fractional values are kept; it stays 0 until set.
	''' </summary>
	Private mZamPriplPerc As Double
	Private mZamPriplKodPAM As String

	
	
    ''' <summary>
    ''' Each property below is a direct pass-through to its matching private field, with no
    ''' conversion on get or set.
    ''' </summary>
    Public Property IDZamPripl() As Integer
        Get
            IDZamPripl = mIDZamPripl
        End Get
        Set(ByVal Value As Integer)
            mIDZamPripl = Value
        End Set
    End Property
	
    Public Property KodPrerus() As String
        Get
            KodPrerus = mKodPrerus
        End Get
        Set(ByVal Value As String)
            mKodPrerus = Value
        End Set
    End Property
	
		
    Public Property OsCislo() As String
        Get
            OsCislo = mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
		
    ''' <summary>
    ''' Setting the end date does not check it against DatZamPriplOd, nor does ZamPriplDo check
    ''' ZamPriplOd.
    ''' </summary>
    Public Property DatZamPriplDo() As DateTime
        Get
            DatZamPriplDo = mDatZamPriplDo
        End Get
        Set(ByVal Value As DateTime)
            mDatZamPriplDo = Value
        End Set
    End Property
    Public Property DatZamPriplOd() As DateTime
        Get
            DatZamPriplOd = mDatZamPriplOd
        End Get
        Set(ByVal Value As DateTime)
            mDatZamPriplOd = Value
        End Set
    End Property

    Public Property ZamPriplOd() As DateTime
        Get
            ZamPriplOd = mZamPriplOd
        End Get
        Set(ByVal Value As DateTime)
            mZamPriplOd = Value
        End Set
    End Property

    Public Property ZamPriplDo() As DateTime
        Get
            ZamPriplDo = mZamPriplDo
        End Get
        Set(ByVal Value As DateTime)
            mZamPriplDo = Value
        End Set
    End Property
    Public Property ZamPriplMin() As DateTime
        Get
            ZamPriplMin = mZamPriplMin
        End Get
        Set(ByVal Value As DateTime)
            mZamPriplMin = Value
        End Set
    End Property

    Public Property ZamPriplMax() As DateTime
        Get
            ZamPriplMax = mZamPriplMax
        End Get
        Set(ByVal Value As DateTime)
            mZamPriplMax = Value
        End Set
    End Property
    Public Property ZamPriplVyhPripocitatKOdpr() As String
		Get
            ZamPriplVyhPripocitatKOdpr = mZamPriplVyhPripocitatKOdpr
        End Get
		Set(ByVal Value As String)
            mZamPriplVyhPripocitatKOdpr = Value
        End Set
	End Property
	
    Public Property ZamPriplVyhOdpocitatOdpr() As String
		Get
            ZamPriplVyhOdpocitatOdpr = mZamPriplVyhOdpocitatOdpr
        End Get
		Set(ByVal Value As String)
            mZamPriplVyhOdpocitatOdpr = Value
        End Set
	End Property
		
    Public Property ZamPriplVyhNocna() As String
		Get
            ZamPriplVyhNocna = mZamPriplVyhNocna
        End Get
		Set(ByVal Value As String)
            mZamPriplVyhNocna = Value
        End Set
	End Property
		
    Public Property ZamPriplVyhDen() As String
		Get
            ZamPriplVyhDen = mZamPriplVyhDen
        End Get
		Set(ByVal Value As String)
            mZamPriplVyhDen = Value
        End Set
	End Property
	
    Public Property ZamPriplTyp() As String
		Get
            ZamPriplTyp = mZamPriplTyp
        End Get
		Set(ByVal Value As String)
            mZamPriplTyp = Value
        End Set
	End Property
		
    Public Property ZamPriplZaok() As String
		Get
            ZamPriplZaok = mZamPriplZaok
        End Get
		Set(ByVal Value As String)
            mZamPriplZaok = Value
        End Set
	End Property
		
    Public Property ZamPriplPovPrest() As String
		Get
            ZamPriplPovPrest = mZamPriplPovPrest
        End Get
		Set(ByVal Value As String)
            mZamPriplPovPrest = Value
        End Set
	End Property
		
    ''' <summary>
    ''' No range check is applied to the stored value, so negative or very large numbers are
    ''' accepted as given.
    ''' </summary>
    Public Property ZamPriplPerc() As Double
		Get
            ZamPriplPerc = mZamPriplPerc
        End Get
		Set(ByVal Value As Double)
            mZamPriplPerc = Value
        End Set
	End Property
		
    Public Property ZamPriplKodPAM() As String
		Get
            ZamPriplKodPAM = mZamPriplKodPAM
        End Get
		Set(ByVal Value As String)
            mZamPriplKodPAM = Value
        End Set
	End Property
	
End Class
