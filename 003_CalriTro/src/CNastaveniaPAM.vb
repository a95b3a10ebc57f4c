''' <summary>
''' Payroll export settings kept in memory. Every value is a string stored exactly as given,
''' including ones that read like flags or codes. No setter parses, trims or validates its input,
''' and each value starts as Nothing.
''' </summary>
Public Class CNastaveniaPAM

    ''' <summary>
    ''' The fields are declared in a different order from the properties below. The order has no
    ''' effect, because each property reads and writes only its own field.
    ''' </summary>
    Private mPAMNeodpSv As String
    Private mPAMFond As String
    Private mPAMFondDen As String
    Private mPAMOdpracSvPp As String
    Private mPAMOdpracPp As String
    Private mPAMOdpracSv As String
    Private mPAMOdpracSo As String
    Private mPAMOdpracNe As String
    Private mPAMNadcCel As String
    Private mPAMNadcPrenos As String
    Private mPAMNadcPrepl As String
    Private mPAMNadcPracDni As String
    Private mPAMNadcSv As String
    Private mPAMNadcPp As String
#Disable Warning SA1306 ' Field names should be camel case
    ''' <summary>
    ''' This is the only field here with the naming warning switched off. Its property,
    ''' PAMNadcSvPp2, passes the value through like all the others.
    ''' </summary>
    Private mPAMNadcSvPp2 As String
#Enable Warning SA1306 ' Field names should be camel case
    Private mPAMNadcNe As String
    Private mPAMNadcSo As String
    Private mPAMNadcNoPrip As String
    Private mPAMNadcAktMes As String
    Private mPAMPpPripl As String
    Private mPAMNoPripl As String

    ''' <summary>
    ''' PAMMzSv, PAMMzPp, PAMMzSo and PAMMzNe are four separate values. Nothing here keeps them
    ''' consistent or derives one from another.
    ''' </summary>
    Private mPAMMzSv As String
    Private mPAMMzPp As String
    Private mPAMMzSo As String
    Private mPAMMzNe As String

    ''' <summary>
    ''' PAMNadcPreplPracDni and PAMNadcPreplPrPok are separate from PAMNadcPrepl and PAMNadcPracDni.
    ''' Setting one of them leaves the others unchanged.
    ''' </summary>
    Private mPAMNadcPreplPracDni As String
    Private mPAMNadcPreplPrPok As String

    Private mPAMOdprCezSv As String
    Private mPAMKodObd As String
    Private mPAMZnizOdprNadcUzav As String
    Private mPAMRozOsCislo As String
    Private mPAMIdentFirma As String
    Private mPAMBezPotvrd As String
    Private mPAMZapNahrSvSAP As String
    Private mPAMSAPInyDov As String
    Private mPAMVsetkyPolNadc As String
    Private mPAMNeexpSkup As String

    ''' <summary>
    ''' PAM01PlusPrer and PAM02PlusPrer are independent strings. Neither is checked against the
    ''' other.
    ''' </summary>
    Private mPAM01PlusPrer As String
    Private mPAM02PlusPrer As String


    Public Property PAM01PlusPrer() As String
        Get
            Return mPAM01PlusPrer
        End Get
        Set(ByVal value As String)
            mPAM01PlusPrer = value
        End Set
    End Property
    Public Property PAM02PlusPrer() As String
        Get
            Return mPAM02PlusPrer
        End Get
        Set(ByVal value As String)
            mPAM02PlusPrer = value
        End Set
    End Property

    Public Property PAMNadcPreplPracDni() As String
        Get
            Return mPAMNadcPreplPracDni
        End Get
        Set(ByVal value As String)
            mPAMNadcPreplPracDni = value
        End Set
    End Property

    Public Property PAMNadcPreplPrPok() As String
        Get
            Return mPAMNadcPreplPrPok
        End Get
        Set(ByVal value As String)
            mPAMNadcPreplPrPok = value
        End Set
    End Property

    Public Property PAMNeexpSkup() As String
        Get
            Return mPAMNeexpSkup
        End Get
        Set(ByVal value As String)
            mPAMNeexpSkup = value
        End Set
    End Property
    Public Property PAMOdprCezSv() As String
        Get
            Return mPAMOdprCezSv
        End Get
        Set(ByVal value As String)
            mPAMOdprCezSv = value
        End Set
    End Property

    ''' <summary>
    ''' PAMIdentFirma and PAMRozOsCislo are text, so leading zeros and separators are kept exactly.
    ''' A reader that converts them to numbers would lose them.
    ''' </summary>
    Public Property PAMIdentFirma() As String
        Get
            Return mPAMIdentFirma
        End Get
        Set(ByVal value As String)
            mPAMIdentFirma = value
        End Set
    End Property

    Public Property PAMSAPInyDov() As String
        Get
            Return mPAMSAPInyDov
        End Get
        Set(ByVal value As String)
            mPAMSAPInyDov = value
        End Set
    End Property

    Public Property PAMRozOsCislo() As String
        Get
            Return mPAMRozOsCislo
        End Get
        Set(ByVal value As String)
            mPAMRozOsCislo = value
        End Set
    End Property

    Public Property PAMZnizOdprNadcUzav() As String
        Get
            Return mPAMZnizOdprNadcUzav
        End Get
        Set(ByVal value As String)
            mPAMZnizOdprNadcUzav = value
        End Set
    End Property

    Public Property PAMBezPotvrd() As String
        Get
            Return mPAMBezPotvrd
        End Get
        Set(ByVal value As String)
            mPAMBezPotvrd = value
        End Set
    End Property
    Public Property PAMZapNahrSvSAP() As String
        Get
            Return mPAMZapNahrSvSAP
        End Get
        Set(ByVal value As String)
            mPAMZapNahrSvSAP = value
        End Set
    End Property
    Public Property PAMVsetkyPolNadc() As String
        Get
            Return mPAMVsetkyPolNadc
        End Get
        Set(ByVal value As String)
            mPAMVsetkyPolNadc = value
        End Set
    End Property

    ''' <summary>
    ''' PAMKodObd is held as a string. This class does not check its format or length.
    ''' </summary>
    Public Property PAMKodObd() As String
        Get
            Return mPAMKodObd
        End Get
        Set(ByVal value As String)
            mPAMKodObd = value
        End Set
    End Property

    Public Property PAMNoPripl() As String
        Get
            Return mPAMNoPripl
        End Get
        Set(ByVal value As String)
            mPAMNoPripl = value
        End Set
    End Property

    Public Property PAMPpPripl() As String
        Get
            Return mPAMPpPripl
        End Get
        Set(ByVal value As String)
            mPAMPpPripl = value
        End Set
    End Property

    Public Property PAMMzSv() As String
        Get
            Return mPAMMzSv
        End Get
        Set(ByVal value As String)
            mPAMMzSv = value
        End Set
    End Property
    Public Property PAMMzPp() As String
        Get
            Return mPAMMzPp
        End Get
        Set(ByVal value As String)
            mPAMMzPp = value
        End Set
    End Property
    Public Property PAMMzSo() As String
        Get
            Return mPAMMzSo
        End Get
        Set(ByVal value As String)
            mPAMMzSo = value
        End Set
    End Property
    Public Property PAMMzNe() As String
        Get
            Return mPAMMzNe
        End Get
        Set(ByVal value As String)
            mPAMMzNe = value
        End Set
    End Property

    ''' <summary>
    ''' The Nadc values are independent settings. A reader cannot assume one is filled because
    ''' another is.
    ''' </summary>
    Public Property PAMNadcCel() As String
        Get
            Return mPAMNadcCel
        End Get
        Set(ByVal value As String)
            mPAMNadcCel = value
        End Set
    End Property

    Public Property PAMNadcPrenos() As String
        Get
            Return mPAMNadcPrenos
        End Get
        Set(ByVal value As String)
            mPAMNadcPrenos = value
        End Set
    End Property

    Public Property PAMOdpracSo() As String
        Get
            Return mPAMOdpracSo
        End Get
        Set(ByVal value As String)
            mPAMOdpracSo = value
        End Set
    End Property
    Public Property PAMOdpracNe() As String
        Get
            Return mPAMOdpracNe
        End Get
        Set(ByVal value As String)
            mPAMOdpracNe = value
        End Set
    End Property

    Public Property PAMOdpracSv() As String
        Get
            Return mPAMOdpracSv
        End Get
        Set(ByVal value As String)
            mPAMOdpracSv = value
        End Set
    End Property

    Public Property PAMOdpracPp() As String
        Get
            Return mPAMOdpracPp
        End Get
        Set(ByVal value As String)
            mPAMOdpracPp = value
        End Set
    End Property

    Public Property PAMOdpracSvPp() As String
        Get
            Return mPAMOdpracSvPp
        End Get
        Set(ByVal value As String)
            mPAMOdpracSvPp = value
        End Set
    End Property

    ''' <summary>
    ''' PAMFond and PAMFondDen are separate strings. Neither is computed from the other.
    ''' </summary>
    Public Property PAMFond() As String
        Get
            Return mPAMFond
        End Get
        Set(ByVal value As String)
            mPAMFond = value
        End Set
    End Property
    Public Property PAMFondDen() As String
        Get
            Return mPAMFondDen
        End Get
        Set(ByVal value As String)
            mPAMFondDen = value
        End Set
    End Property
    Public Property PAMNeodpSv() As String
        Get
            Return mPAMNeodpSv
        End Get
        Set(ByVal value As String)
            mPAMNeodpSv = value
        End Set
    End Property

    Public Property PAMNadcPrepl() As String
        Get
            Return mPAMNadcPrepl
        End Get
        Set(ByVal value As String)
            mPAMNadcPrepl = value
        End Set
    End Property

    Public Property PAMNadcPracDni() As String
        Get
            Return mPAMNadcPracDni
        End Get
        Set(ByVal value As String)
            mPAMNadcPracDni = value
        End Set
    End Property

    Public Property PAMNadcPp() As String
        Get
            Return mPAMNadcPp
        End Get
        Set(ByVal value As String)
            mPAMNadcPp = value
        End Set
    End Property
    Public Property PAMNadcSvPp2() As String
        Get
            Return mPAMNadcSvPp2
        End Get
        Set(ByVal value As String)
            mPAMNadcSvPp2 = value
        End Set
    End Property
    Public Property PAMNadcSv() As String
        Get
            Return mPAMNadcSv
        End Get
        Set(ByVal value As String)
            mPAMNadcSv = value
        End Set
    End Property


    Public Property PAMNadcNe() As String
        Get
            Return mPAMNadcNe
        End Get
        Set(ByVal value As String)
            mPAMNadcNe = value
        End Set
    End Property

    Public Property PAMNadcSo() As String
        Get
            Return mPAMNadcSo
        End Get
        Set(ByVal value As String)
            mPAMNadcSo = value
        End Set
    End Property
    Public Property PAMNadcNoPrip() As String
        Get
            Return mPAMNadcNoPrip
        End Get
        Set(ByVal value As String)
            mPAMNadcNoPrip = value
        End Set
    End Property


    Public Property PAMNadcAktMes() As String
        Get
            Return mPAMNadcAktMes
        End Get
        Set(ByVal value As String)
            mPAMNadcAktMes = value
        End Set
    End Property

End Class
