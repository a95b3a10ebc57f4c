''' <summary>
''' Uzav and UzavCerpanie are plain data holders with no logic. Each public property reads and
''' writes its own private field directly, with no validation, conversion or rule linking one field
''' to another, so keeping values consistent is up to the code that fills them. Most values,
''' including ones that hold numbers, are typed String, while the Mesiac and Rok members are Integer
''' and the Datum and Dat members are Date. Both classes expose OsCislo, MesiacUzav and RokUzav with
''' the same names and types.
''' </summary>
Public Class Uzav
    ''' <summary>
    ''' Held exactly as set, with no trimming or case folding, so any comparison a caller makes on
    ''' it is exact.
    ''' </summary>
    Private mOsCislo As String
    ''' <summary>
    ''' Integer with no range check: it is 0 until set, and any value, such as 0 or 13, is accepted.
    ''' </summary>
    Private mMesiacUzav As Integer
    Private mRokUzav As Integer
    ''' <summary>
    ''' String fields like this one are Nothing until assigned and keep whatever text they get.
    ''' Callers must parse them before doing arithmetic and must handle Nothing and "" themselves.
    ''' </summary>
    Private mFondUzav As String
    Private mOdpracUzav As String
    Private mPrNocUzav As String
    Private mPrPopUzav As String
    Private mAbsenUzav As String
    Private mSvUzav As String
    Private mSvPpUzav As String
    Private mPpUzav As String
    Private mNadcasUzav As String
    Private mNadcasPrenosUzav As String
    Private mNadcasPreplatUzav As String
    ''' <summary>
    ''' Date is a value type, so this field can't be Nothing. Until set it holds Date.MinValue (1
    ''' January of year 1, midnight), which callers must test for when they need to know whether a
    ''' date was stored.
    ''' </summary>
    Private mUzavDat As Date
    ''' <summary>
    ''' UzavOC and UzavMeno are separate fields, and setting one doesn't fill the other.
    ''' </summary>
    Private mUzavOC As String
    Private mUzavMeno As String
    Private mNahradaSumUzav As String
    Private mNeodSoZapFondSumUzav As String
    Private mNahrSvSumUzav As String
    Private mRozdielUzav As String
    Private mOdpracNadcasPamUzav As String
    Private mOdpracSoUzav As String
    Private mOdpracNeUzav As String
    Private mMzPpUzav As String
    Private mMzSoUzav As String
    Private mMzNeUzav As String
    Private mMzSvUzav As String
    Private mMzSvPpUzav As String
    ''' <summary>
    ''' DatumExportPamUzav, PriznExportPamUzav, MenoExportPamUzav and OsCisloExportPamUzav form a
    ''' group of four independent fields; the date defaults to Date.MinValue like every other Date
    ''' field here.
    ''' </summary>
    Private mDatumExportPamUzav As Date
    Private mPriznExportPamUzav As String
    Private mMenoExportPamUzav As String
    Private mOsCisloExportPamUzav As String
    ''' <summary>
    ''' The Kontr1 group repeats the same four-field shape (date, Prizn, Meno, OsCislo) and the
    ''' Kontr2 group below mirrors it. The two groups share nothing, so writing one never changes
    ''' the other.
    ''' </summary>
    Private mDatumKontr1Uzav As Date
    Private mPriznKontr1Uzav As String
    Private mMenoKontr1Uzav As String
    Private mOsCisloKontr1Uzav As String
    Private mDatumKontr2Uzav As Date
    Private mPriznKontr2Uzav As String
    Private mMenoKontr2Uzav As String
    Private mOsCisloKontr2Uzav As String
    Private mPriznOpravaUzav As String
    ''' <summary>
    ''' Pol1Uzav to Pol8Uzav are eight independent String slots with identical behaviour.
    ''' </summary>
    Private mPol1Uzav As String
    Private mPol2Uzav As String
    Private mPol3Uzav As String
    Private mPol4Uzav As String
    Private mPol5Uzav As String
    Private mPol6Uzav As String
    Private mPol7Uzav As String
    Private mPol8Uzav As String
    Private mNadcasCM As String
    Private mNadcasPrPopUzav As String
    Private mNadcasPrNocUzav As String
    Private mNadcasSvUzav As String
    Private mNadcasPpUzav As String
    Private mNadcasSvPpUzav As String
    Private mNadcasNeUzav As String
    Private mPracDniUzav As String
    Private mOdpracBezNadcasUzav As String
    Private mNadcasKladny As String
    Private mNadcasZaporny As String
    Private mNadcasKladnyPrenos As String
    Private mNadcasZapornyPrenos As String
    ''' <summary>
    ''' The numbered NadcasPreplat fields run from 2 to 7, and the unnumbered NadcasPreplatUzav
    ''' above is a separate field outside this series.
    ''' </summary>
    Private mNadcasPreplat2 As String
    Private mNadcasPreplat3 As String
    Private mNadcasPreplat4 As String
    Private mNadcasPreplat5 As String
    Private mNadcasPreplat6 As String
    Private mNadcasPreplat7 As String
    Private mKodOrg As String
    ''' <summary>
    ''' Titul_z, Priezvisko, Meno and Titul_p each have an uz-prefixed twin with its own backing
    ''' field. The twins are never copied into each other, so a caller that needs both must set
    ''' both.
    ''' </summary>
    Private muzTitul_z As String
    Private mTitul_z As String
    Private muzPriezvisko As String
    Private mPriezvisko As String
    Private muzMeno As String
    Private mMeno As String
    Private muzTitul_p As String
    Private mTitul_p As String

    ''' <summary>
    ''' Properties are not declared in field order, so find a member by name rather than by
    ''' position.
    ''' </summary>
    Public Property KodOrg() As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
        End Set
    End Property

    Public Property UzavOC() As String
        Get
            Return mUzavOC
        End Get
        Set(ByVal Value As String)
            mUzavOC = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Date.MinValue until a date is assigned.
    ''' </summary>
    Public Property UzavDat() As Date
        Get
            Return mUzavDat
        End Get
        Set(ByVal Value As Date)
            mUzavDat = Value
        End Set
    End Property

    Public Property NadcasPreplatUzav() As String
        Get
            Return mNadcasPreplatUzav
        End Get
        Set(ByVal Value As String)
            mNadcasPreplatUzav = Value
        End Set
    End Property

    Public Property NadcasPrenosUzav() As String
        Get
            Return mNadcasPrenosUzav
        End Get
        Set(ByVal Value As String)
            mNadcasPrenosUzav = Value
        End Set
    End Property

    Public Property NadcasUzav() As String
        Get
            Return mNadcasUzav
        End Get
        Set(ByVal Value As String)
            mNadcasUzav = Value
        End Set
    End Property

    Public Property SvUzav() As String
        Get
            Return mSvUzav
        End Get
        Set(ByVal Value As String)
            mSvUzav = Value
        End Set
    End Property

    Public Property AbsenUzav() As String
        Get
            Return mAbsenUzav
        End Get
        Set(ByVal Value As String)
            mAbsenUzav = Value
        End Set
    End Property

    Public Property PrPopUzav() As String
        Get
            Return mPrPopUzav
        End Get
        Set(ByVal Value As String)
            mPrPopUzav = Value
        End Set
    End Property

    Public Property PrNocUzav() As String
        Get
            Return mPrNocUzav
        End Get
        Set(ByVal Value As String)
            mPrNocUzav = Value
        End Set
    End Property

    Public Property OdpracUzav() As String
        Get
            Return mOdpracUzav
        End Get
        Set(ByVal Value As String)
            mOdpracUzav = Value
        End Set
    End Property

    Public Property FondUzav() As String
        Get
            Return mFondUzav
        End Get
        Set(ByVal Value As String)
            mFondUzav = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 until set, like MesiacUzav below.
    ''' </summary>
    Public Property RokUzav() As Integer
        Get
            Return mRokUzav
        End Get
        Set(ByVal Value As Integer)
            mRokUzav = Value
        End Set
    End Property

    Public Property MesiacUzav() As Integer
        Get
            Return mMesiacUzav
        End Get
        Set(ByVal Value As Integer)
            mMesiacUzav = Value
        End Set
    End Property

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Public Property Titul_p() As String
        Get
            Return mTitul_p
        End Get
        Set(ByVal Value As String)
            mTitul_p = Value
        End Set
    End Property
    ''' <summary>
    ''' Independent of Titul_p despite the shared name, since it reads a different field.
    ''' </summary>
    Public Property uzTitul_p() As String
        Get
            Return muzTitul_p
        End Get
        Set(ByVal Value As String)
            muzTitul_p = Value
        End Set
    End Property

    Public Property Meno() As String
        Get
            Return mMeno
        End Get
        Set(ByVal Value As String)
            mMeno = Value
        End Set
    End Property
    Public Property uzMeno() As String
        Get
            Return muzMeno
        End Get
        Set(ByVal Value As String)
            muzMeno = Value
        End Set
    End Property

    Public Property Priezvisko() As String
        Get
            Return mPriezvisko
        End Get
        Set(ByVal Value As String)
            mPriezvisko = Value
        End Set
    End Property
    Public Property uzPriezvisko() As String
        Get
            Return muzPriezvisko
        End Get
        Set(ByVal Value As String)
            muzPriezvisko = Value
        End Set
    End Property

    Public Property Titul_z() As String
        Get
            Return mTitul_z
        End Get
        Set(ByVal Value As String)
            mTitul_z = Value
        End Set
    End Property
    Public Property uzTitul_z() As String
        Get
            Return muzTitul_z
        End Get
        Set(ByVal Value As String)
            muzTitul_z = Value
        End Set
    End Property

    Public Property PpUzav() As String
        Get
            Return mPpUzav
        End Get
        Set(ByVal Value As String)
            mPpUzav = Value
        End Set
    End Property

    Public Property SvPpUzav() As String
        Get
            Return mSvPpUzav
        End Get
        Set(ByVal Value As String)
            mSvPpUzav = Value
        End Set
    End Property

    Public Property NahradaSumUzav() As String
        Get
            Return mNahradaSumUzav
        End Get
        Set(ByVal Value As String)
            mNahradaSumUzav = Value
        End Set
    End Property

    Public Property NeodSoZapFondSumUzav() As String
        Get
            Return mNeodSoZapFondSumUzav
        End Get
        Set(ByVal Value As String)
            mNeodSoZapFondSumUzav = Value
        End Set
    End Property

    Public Property NahrSvSumUzav() As String
        Get
            Return mNahrSvSumUzav
        End Get
        Set(ByVal Value As String)
            mNahrSvSumUzav = Value
        End Set
    End Property

    Public Property RozdielUzav() As String
        Get
            Return mRozdielUzav
        End Get
        Set(ByVal Value As String)
            mRozdielUzav = Value
        End Set
    End Property

    Public Property OdpracNadcasPamUzav() As String
        Get
            Return mOdpracNadcasPamUzav
        End Get
        Set(ByVal Value As String)
            mOdpracNadcasPamUzav = Value
        End Set
    End Property

    Public Property OdpracSoUzav() As String
        Get
            Return mOdpracSoUzav
        End Get
        Set(ByVal Value As String)
            mOdpracSoUzav = Value
        End Set
    End Property

    Public Property OdpracNeUzav() As String
        Get
            Return mOdpracNeUzav
        End Get
        Set(ByVal Value As String)
            mOdpracNeUzav = Value
        End Set
    End Property

    Public Property MzPpUzav() As String
        Get
            Return mMzPpUzav
        End Get
        Set(ByVal Value As String)
            mMzPpUzav = Value
        End Set
    End Property

    Public Property MzSoUzav() As String
        Get
            Return mMzSoUzav
        End Get
        Set(ByVal Value As String)
            mMzSoUzav = Value
        End Set
    End Property

    Public Property MzNeUzav() As String
        Get
            Return mMzNeUzav
        End Get
        Set(ByVal Value As String)
            mMzNeUzav = Value
        End Set
    End Property

    Public Property MzSvUzav() As String
        Get
            Return mMzSvUzav
        End Get
        Set(ByVal Value As String)
            mMzSvUzav = Value
        End Set
    End Property

    Public Property MzSvPpUzav() As String
        Get
            Return mMzSvPpUzav
        End Get
        Set(ByVal Value As String)
            mMzSvPpUzav = Value
        End Set
    End Property

    Public Property DatumExportPamUzav() As Date
        Get
            Return mDatumExportPamUzav
        End Get
        Set(ByVal Value As Date)
            mDatumExportPamUzav = Value
        End Set
    End Property

    Public Property PriznExportPamUzav() As String
        Get
            Return mPriznExportPamUzav
        End Get
        Set(ByVal Value As String)
            mPriznExportPamUzav = Value
        End Set
    End Property

    Public Property MenoExportPamUzav() As String
        Get
            Return mMenoExportPamUzav
        End Get
        Set(ByVal Value As String)
            mMenoExportPamUzav = Value
        End Set
    End Property

    Public Property OsCisloExportPamUzav() As String
        Get
            Return mOsCisloExportPamUzav
        End Get
        Set(ByVal Value As String)
            mOsCisloExportPamUzav = Value
        End Set
    End Property

    Public Property PriznOpravaUzav() As String
        Get
            Return mPriznOpravaUzav
        End Get
        Set(ByVal Value As String)
            mPriznOpravaUzav = Value
        End Set
    End Property

    Public Property Pol1Uzav() As String
        Get
            Return mPol1Uzav
        End Get
        Set(ByVal Value As String)
            mPol1Uzav = Value
        End Set
    End Property

    Public Property Pol2Uzav() As String
        Get
            Return mPol2Uzav
        End Get
        Set(ByVal Value As String)
            mPol2Uzav = Value
        End Set
    End Property

    Public Property Pol3Uzav() As String
        Get
            Return mPol3Uzav
        End Get
        Set(ByVal Value As String)
            mPol3Uzav = Value
        End Set
    End Property

    Public Property Pol4Uzav() As String
        Get
            Return mPol4Uzav
        End Get
        Set(ByVal Value As String)
            mPol4Uzav = Value
        End Set
    End Property

    Public Property Pol5Uzav() As String
        Get
            Return mPol5Uzav
        End Get
        Set(ByVal Value As String)
            mPol5Uzav = Value
        End Set
    End Property

    Public Property Pol6Uzav() As String
        Get
            Return mPol6Uzav
        End Get
        Set(ByVal Value As String)
            mPol6Uzav = Value
        End Set
    End Property

    Public Property Pol7Uzav() As String
        Get
            Return mPol7Uzav
        End Get
        Set(ByVal Value As String)
            mPol7Uzav = Value
        End Set
    End Property

    Public Property Pol8Uzav() As String
        Get
            Return mPol8Uzav
        End Get
        Set(ByVal Value As String)
            mPol8Uzav = Value
        End Set
    End Property

    Public Property NadcasCM() As String
        Get
            Return mNadcasCM
        End Get
        Set(ByVal Value As String)
            mNadcasCM = Value
        End Set
    End Property

    Public Property UzavMeno() As String
        Get
            Return mUzavMeno
        End Get
        Set(ByVal Value As String)
            mUzavMeno = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Date.MinValue until a date is assigned, as do DatumKontr2Uzav and
    ''' DatumExportPamUzav.
    ''' </summary>
    Public Property DatumKontr1Uzav() As Date
        Get
            Return mDatumKontr1Uzav
        End Get
        Set(ByVal Value As Date)
            mDatumKontr1Uzav = Value
        End Set
    End Property

    Public Property PriznKontr1Uzav() As String
        Get
            Return mPriznKontr1Uzav
        End Get
        Set(ByVal Value As String)
            mPriznKontr1Uzav = Value
        End Set
    End Property

    Public Property MenoKontr1Uzav() As String
        Get
            Return mMenoKontr1Uzav
        End Get
        Set(ByVal Value As String)
            mMenoKontr1Uzav = Value
        End Set
    End Property

    Public Property OsCisloKontr1Uzav() As String
        Get
            Return mOsCisloKontr1Uzav
        End Get
        Set(ByVal Value As String)
            mOsCisloKontr1Uzav = Value
        End Set
    End Property

    Public Property DatumKontr2Uzav() As Date
        Get
            Return mDatumKontr2Uzav
        End Get
        Set(ByVal Value As Date)
            mDatumKontr2Uzav = Value
        End Set
    End Property

    Public Property PriznKontr2Uzav() As String
        Get
            Return mPriznKontr2Uzav
        End Get
        Set(ByVal Value As String)
            mPriznKontr2Uzav = Value
        End Set
    End Property

    Public Property MenoKontr2Uzav() As String
        Get
            Return mMenoKontr2Uzav
        End Get
        Set(ByVal Value As String)
            mMenoKontr2Uzav = Value
        End Set
    End Property

    Public Property OsCisloKontr2Uzav() As String
        Get
            Return mOsCisloKontr2Uzav
        End Get
        Set(ByVal Value As String)
            mOsCisloKontr2Uzav = Value
        End Set
    End Property

    Public Property NadcasPrPopUzav() As String
        Get
            Return mNadcasPrPopUzav
        End Get
        Set(ByVal Value As String)
            mNadcasPrPopUzav = Value
        End Set
    End Property

    Public Property NadcasPrNocUzav() As String
        Get
            Return mNadcasPrNocUzav
        End Get
        Set(ByVal Value As String)
            mNadcasPrNocUzav = Value
        End Set
    End Property

    Public Property NadcasSvUzav() As String
        Get
            Return mNadcasSvUzav
        End Get
        Set(ByVal Value As String)
            mNadcasSvUzav = Value
        End Set
    End Property

    Public Property NadcasPpUzav() As String
        Get
            Return mNadcasPpUzav
        End Get
        Set(ByVal Value As String)
            mNadcasPpUzav = Value
        End Set
    End Property

    Public Property NadcasSvPpUzav() As String
        Get
            Return mNadcasSvPpUzav
        End Get
        Set(ByVal Value As String)
            mNadcasSvPpUzav = Value
        End Set
    End Property

    Public Property NadcasNeUzav() As String
        Get
            Return mNadcasNeUzav
        End Get
        Set(ByVal Value As String)
            mNadcasNeUzav = Value
        End Set
    End Property

    Public Property PracDniUzav() As String
        Get
            Return mPracDniUzav
        End Get
        Set(ByVal Value As String)
            mPracDniUzav = Value
        End Set
    End Property

    Public Property OdpracBezNadcasUzav() As String
        Get
            Return mOdpracBezNadcasUzav
        End Get
        Set(ByVal Value As String)
            mOdpracBezNadcasUzav = Value
        End Set
    End Property

    Public Property NadcasKladny() As String
        Get
            Return mNadcasKladny
        End Get
        Set(ByVal Value As String)
            mNadcasKladny = Value
        End Set
    End Property
    Public Property NadcasZaporny() As String
        Get
            Return mNadcasZaporny
        End Get
        Set(ByVal Value As String)
            mNadcasZaporny = Value
        End Set
    End Property

    Public Property NadcasKladnyPrenos() As String
        Get
            Return mNadcasKladnyPrenos
        End Get
        Set(ByVal Value As String)
            mNadcasKladnyPrenos = Value
        End Set
    End Property

    Public Property NadcasZapornyPrenos() As String
        Get
            Return mNadcasZapornyPrenos
        End Get
        Set(ByVal Value As String)
            mNadcasZapornyPrenos = Value
        End Set
    End Property

    Public Property NadcasPreplat2() As String
        Get
            Return mNadcasPreplat2
        End Get
        Set(ByVal Value As String)
            mNadcasPreplat2 = Value
        End Set
    End Property

    Public Property NadcasPreplat3() As String
        Get
            Return mNadcasPreplat3
        End Get
        Set(ByVal Value As String)
            mNadcasPreplat3 = Value
        End Set
    End Property

    Public Property NadcasPreplat4() As String
        Get
            Return mNadcasPreplat4
        End Get
        Set(ByVal Value As String)
            mNadcasPreplat4 = Value
        End Set
    End Property

    Public Property NadcasPreplat5() As String
        Get
            Return mNadcasPreplat5
        End Get
        Set(ByVal Value As String)
            mNadcasPreplat5 = Value
        End Set
    End Property

    Public Property NadcasPreplat6() As String
        Get
            Return mNadcasPreplat6
        End Get
        Set(ByVal Value As String)
            mNadcasPreplat6 = Value
        End Set
    End Property

    Public Property NadcasPreplat7() As String
        Get
            Return mNadcasPreplat7
        End Get
        Set(ByVal Value As String)
            mNadcasPreplat7 = Value
        End Set
    End Property

End Class

''' <summary>
''' UzavCerpanie holds two month/year pairs, MesiacUzav/RokUzav and MesiacZ/RokZ, stored
''' independently. Nothing checks how one pair relates to the other, and all four are 0 until set.
''' </summary>
Public Class UzavCerpanie
    Private mOsCislo As String
    Private mMesiacUzav As Integer
    Private mRokUzav As Integer
    Private mMesiacZ As Integer
    Private mRokZ As Integer
    ''' <summary>
    ''' Cerpanie is text like the Uzav values, so any numeric use requires parsing by the caller,
    ''' and it is Nothing until assigned.
    ''' </summary>
    Private mCerpanie As String
    ''' <summary>
    ''' TypCerp, SposobEvid and Zaevidoval are free text, and no set of allowed values is enforced
    ''' here.
    ''' </summary>
    Private mTypCerp As String
    Private mSposobEvid As String
    Private mZaevidoval As String

    Public Property SposobEvid() As String
        Get
            Return mSposobEvid
        End Get
        Set(ByVal Value As String)
            mSposobEvid = Value
        End Set
    End Property

    Public Property TypCerp() As String
        Get
            Return mTypCerp
        End Get
        Set(ByVal Value As String)
            mTypCerp = Value
        End Set
    End Property

    Public Property Cerpanie() As String
        Get
            Return mCerpanie
        End Get
        Set(ByVal Value As String)
            mCerpanie = Value
        End Set
    End Property

    Public Property Zaevidoval() As String
        Get
            Return mZaevidoval
        End Get
        Set(ByVal Value As String)
            mZaevidoval = Value
        End Set
    End Property

    Public Property RokZ() As Integer
        Get
            Return mRokZ
        End Get
        Set(ByVal Value As Integer)
            mRokZ = Value
        End Set
    End Property

    Public Property MesiacZ() As Integer
        Get
            Return mMesiacZ
        End Get
        Set(ByVal Value As Integer)
            mMesiacZ = Value
        End Set
    End Property

    Public Property RokUzav() As Integer
        Get
            Return mRokUzav
        End Get
        Set(ByVal Value As Integer)
            mRokUzav = Value
        End Set
    End Property

    Public Property MesiacUzav() As Integer
        Get
            Return mMesiacUzav
        End Get
        Set(ByVal Value As Integer)
            mMesiacUzav = Value
        End Set
    End Property

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
End Class
