''' <summary>
''' Holds an employee record and two helper types. ZamestanecZaradenieOp keeps twelve string
''' settings and converts them to and from one pipe-delimited string. CreateCisObj reads the string
''' by position and CreateRetazec writes it back in the same order. Zamestnanec is a plain record of
''' private fields behind unvalidated get/set properties, and its constructor creates its two nested
''' option objects. It stores the raw Zaradenie string and the parsed ZaradenieObj side by side but
''' never converts one into the other, so a caller must keep them in step with those two methods.
''' ZamestnanecFilter is a separate bag of public string fields.
''' </summary>
Public Class ZamestanecZaradenieOp
    ''' <summary>
    ''' Every setting starts as "" rather than Nothing. A field that CreateCisObj does not reach
    ''' therefore stays "" on a new object, but keeps its earlier value on a reused one.
    ''' </summary>
    Public OmedzenieTerm As String = ""
    Public VyhodnotenieTerm As String = ""
    Public MzdForma As String = ""
    Public NadcasExportPAM As String = ""
    Public Emulator As String = ""
    Public DruhNadcas As String = ""
    Public NahradaSviatok As String = ""
    Public PSprava As String = ""
    Public LenGenerPrest As String = ""
    Public NeodpracPrerAkoOdpr As String = ""
    Public NevyhNadcas As String = ""
    Public BezObjedStravy As String = ""
    ''' <summary>
    ''' Assigns the split items by position: index 0 to OmedzenieTerm, up to index 11 to
    ''' BezObjedStravy. Missing trailing items leave their fields untouched and are not reset. Items
    ''' past the twelfth are ignored. For example, "A|B" sets only the first two fields, and
    ''' "A|B|C|D|E|F|G|H|I|J|K|L|M" drops "M".
    ''' </summary>
    Public Sub CreateCisObj(zaradenie As String)
        Dim polozky() As String
        ' Visual Basic Split treats "|" as a literal separator. An empty input yields one empty
        ' item, which clears OmedzenieTerm. A value that itself contains "|" shifts every later
        ' field by one position.
        polozky = Split(zaradenie, "|")

        ' Each guard compares the length with the index it is about to read, so short strings
        ' never index past the array.
        If polozky.Length > 0 Then
            OmedzenieTerm = polozky(0)
        End If
        If polozky.Length > 1 Then
            VyhodnotenieTerm = polozky(1)
        End If
        If polozky.Length > 2 Then
            MzdForma = polozky(2)
        End If
        If polozky.Length > 3 Then
            NadcasExportPAM = polozky(3)
        End If
        If polozky.Length > 4 Then
            Emulator = polozky(4)
        End If
        If polozky.Length > 5 Then
            DruhNadcas = polozky(5)
        End If
        If polozky.Length > 6 Then
            NahradaSviatok = polozky(6)
        End If
        If polozky.Length > 7 Then
            PSprava = polozky(7)
        End If
        If polozky.Length > 8 Then
            LenGenerPrest = polozky(8)
        End If
        If polozky.Length > 9 Then
            NeodpracPrerAkoOdpr = polozky(9)
        End If
        If polozky.Length > 10 Then
            NevyhNadcas = polozky(10)
        End If
        If polozky.Length > 11 Then
            BezObjedStravy = polozky(11)
        End If

    End Sub

    ''' <summary>
    ''' Builds the inverse of CreateCisObj in the same fixed order, so feeding the result back to
    ''' CreateCisObj restores all twelve fields. Changing the order or adding a field here requires
    ''' the matching index change there.
    ''' </summary>
    Public Function CreateRetazec() As String
        Dim retazec As String
        retazec = ""
        ' Concatenating a field that holds Nothing contributes "" in Visual Basic, so an unset
        ' field still yields an empty slot and keeps later positions aligned.
        retazec = retazec & Me.OmedzenieTerm & "|"
        retazec = retazec & Me.VyhodnotenieTerm & "|"
        retazec = retazec & Me.MzdForma & "|"
        retazec = retazec & Me.NadcasExportPAM & "|"
        retazec = retazec & Me.Emulator & "|"
        retazec = retazec & Me.DruhNadcas & "|"
        retazec = retazec & Me.NahradaSviatok & "|"
        retazec = retazec & Me.PSprava & "|"
        retazec = retazec & Me.LenGenerPrest & "|"
        retazec = retazec & Me.NeodpracPrerAkoOdpr & "|"
        retazec = retazec & Me.NevyhNadcas & "|"
        ' The last field has no trailing separator, so the output always has eleven pipes and
        ' splits into exactly twelve items. When all fields are empty the result is "|||||||||||".
        retazec = retazec & Me.BezObjedStravy
        Return retazec

    End Function


End Class
''' <summary>
''' An employee record whose properties simply read and write their backing fields with no checks or
''' conversions. Strings start as Nothing, Booleans as False and numbers as zero until a caller
''' assigns them.
''' </summary>
Public Class Zamestnanec
    Private mPriezMeno As String
    Private mOsCislo As String
    Private mOsCislo2 As String
    Private mCisloKarty2 As String
    Private mKodSkup As String
    Private mKodOrg As String
    Private mTitul_p As String
    Private mMeno As String
    Private mPriezvisko As String
    Private mTitul_z As String
    ''' <summary>
    ''' Unset dates keep the default Date value, so code reading DatNastup or DatVystup cannot tell
    ''' an unset date from an explicit default.
    ''' </summary>
    Private mDatNastup As Date
    Private mDatVystup As Date
    Private mLogin As String
    Private mHeslo As String
    Private mPristupPrava As String
    Private mAutDoplnanie As String
    Private mTelefon As String
    Private mFax As String
    Private mEmail As String
    Private mPoznamkaZam As String
    ''' <summary>
    ''' The raw Zaradenie text is stored independently of mZaradenieObj; changing one does not
    ''' update the other.
    ''' </summary>
    Private mZaradenie As String
    ''' <summary>
    ''' Created in the constructor, so this field is not Nothing unless the ZaradenieObj setter
    ''' assigns Nothing.
    ''' </summary>
    Private mZaradenieObj As ZamestanecZaradenieOp
    Private mFunkcia As String
    Private mSledNadcasAN As Boolean
    Private mTolerancia As Integer
    ''' <summary>
    ''' The Decimal type keeps fractional values exactly, so a value such as 2.5 stays 2.5 rather
    ''' than being rounded.
    ''' </summary>
    Private mDovolenkaNarok As Decimal
    Private mDovolenkaNarokMinRok As Decimal
    Private mCisloKartyZam As String
    Private mAktivnyAN As Boolean
    Private mKodPracCinn As String
    Private mAdresa As String
    Public Property Adresa As String
        Get
            Return mAdresa
        End Get
        Set(value As String)
            mAdresa = value
        End Set
    End Property
    Private mKodHospodStred As String
    Public Property KodHospodStred As String
        Get
            Return mKodHospodStred
        End Get
        Set(value As String)
            mKodHospodStred = value
        End Set
    End Property
    Private mKodZakazka As String
    Public Property KodZakazka As String
        Get
            Return mKodZakazka
        End Get
        Set(value As String)
            mKodZakazka = value
        End Set
    End Property
    Private mMzdaHod As Decimal
    Public Property MzdaHod As Decimal
        Get
            Return mMzdaHod
        End Get
        Set(value As Decimal)
            mMzdaHod = value
        End Set
    End Property
    Private mMzdaPriem As Decimal
    Public Property MzdaPriem As Decimal
        Get
            Return mMzdaPriem
        End Get
        Set(value As Decimal)
            mMzdaPriem = value
        End Set
    End Property
    Private mMzdaPriznak As String
    Public Property MzdaPriznak As String
        Get
            Return mMzdaPriznak
        End Get
        Set(value As String)
            mMzdaPriznak = value
        End Set
    End Property
    Private mKodZaradenie1 As String
    Private mKodZaradenie2 As String
    Private mKodKategoria1 As String
    Private mPristupPrava2 As String
    Public Property PristupPrava2 As String
        Get
            Return mPristupPrava2
        End Get
        Set(value As String)
            mPristupPrava2 = value
        End Set
    End Property
    ''' <summary>
    ''' Created in the constructor together with mZaradenieObj. It is kept separately from the
    ''' PristupPrava2 string, and neither updates the other.
    ''' </summary>
    Private mPristupPrava2Obj As ZamestnanecPristupPrava2Obj
    Public Property PristupPrava2Obj As ZamestnanecPristupPrava2Obj
        Get
            Return mPristupPrava2Obj
        End Get
        Set(value As ZamestnanecPristupPrava2Obj)
            mPristupPrava2Obj = value
        End Set
    End Property

    Public Property KodZaradenie1 As String
        Get
            Return mKodZaradenie1
        End Get
        Set(value As String)
            mKodZaradenie1 = value
        End Set
    End Property

    Public Property KodZaradenie2 As String
        Get
            Return mKodZaradenie2
        End Get
        Set(value As String)
            mKodZaradenie2 = value
        End Set
    End Property

    Public Property KodKategoria1 As String
        Get
            Return mKodKategoria1
        End Get
        Set(value As String)
            mKodKategoria1 = value
        End Set
    End Property

    Public Property KodPracCinn As String
        Get
            Return mKodPracCinn
        End Get
        Set(value As String)
            mKodPracCinn = value
        End Set
    End Property
    Public Property OsCislo As String
        Get
            Return mOsCislo
        End Get
        Set(value As String)
            mOsCislo = value
        End Set
    End Property
    Public Property OsCislo2 As String
        Get
            Return mOsCislo2
        End Get
        Set(value As String)
            mOsCislo2 = value
        End Set
    End Property
    Public Property CisloKarty2 As String
        Get
            Return mCisloKarty2
        End Get
        Set(value As String)
            mCisloKarty2 = value
        End Set
    End Property
    Public Property KodSkup As String
        Get
            Return mKodSkup
        End Get
        Set(value As String)
            mKodSkup = value
        End Set
    End Property
    Public Property KodOrg As String
        Get
            Return mKodOrg
        End Get
        Set(value As String)
            mKodOrg = value
        End Set
    End Property
    Public Property Titul_p As String
        Get
            Return mTitul_p
        End Get
        Set(value As String)
            mTitul_p = value
        End Set
    End Property
    Public Property Meno As String
        Get
            Return mMeno
        End Get
        Set(value As String)
            mMeno = value
        End Set
    End Property
    Public Property Priezvisko As String
        Get
            Return mPriezvisko
        End Get
        Set(value As String)
            mPriezvisko = value
        End Set
    End Property
    Public Property Titul_z As String
        Get
            Return mTitul_z
        End Get
        Set(value As String)
            mTitul_z = value
        End Set
    End Property
    Public Property DatNastup As Date
        Get
            Return mDatNastup
        End Get
        Set(value As Date)
            mDatNastup = value
        End Set
    End Property
    Public Property DatVystup As Date
        Get
            Return mDatVystup
        End Get
        Set(value As Date)
            mDatVystup = value
        End Set
    End Property
    Public Property Login As String
        Get
            Return mLogin
        End Get
        Set(value As String)
            mLogin = value
        End Set
    End Property
    Public Property Heslo As String
        Get
            Return mHeslo
        End Get
        Set(value As String)
            mHeslo = value
        End Set
    End Property
    Public Property PristupPrava As String
        Get
            Return mPristupPrava
        End Get
        Set(value As String)
            mPristupPrava = value
        End Set
    End Property
    Public Property AutDoplnanie As String
        Get
            Return mAutDoplnanie
        End Get
        Set(value As String)
            mAutDoplnanie = value
        End Set
    End Property
    Public Property Telefon As String
        Get
            Return mTelefon
        End Get
        Set(value As String)
            mTelefon = value
        End Set
    End Property
    Public Property Fax As String
        Get
            Return mFax
        End Get
        Set(value As String)
            mFax = value
        End Set
    End Property
    Public Property Email As String
        Get
            Return mEmail
        End Get
        Set(value As String)
            mEmail = value
        End Set
    End Property
    Public Property PoznamkaZam As String
        Get
            Return mPoznamkaZam
        End Get
        Set(value As String)
            mPoznamkaZam = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored pipe-delimited text as last assigned. It does not rebuild it from
    ''' ZaradenieObj through CreateRetazec.
    ''' </summary>
    Public Property Zaradenie As String
        Get
            Return mZaradenie
        End Get
        Set(value As String)
            mZaradenie = value
        End Set
    End Property
    ''' <summary>
    ''' The setter replaces the whole object, which can also be Nothing. Callers that only edit
    ''' fields on the returned object change this record directly, because the getter returns the
    ''' same reference.
    ''' </summary>
    Public Property ZaradenieObj As ZamestanecZaradenieOp
        Get
            Return mZaradenieObj
        End Get
        Set(value As ZamestanecZaradenieOp)
            mZaradenieObj = value
        End Set
    End Property
    Public Property Funkcia As String
        Get
            Return mFunkcia
        End Get
        Set(value As String)
            mFunkcia = value
        End Set
    End Property
    Public Property SledNadcasAN As Boolean
        Get
            Return mSledNadcasAN
        End Get
        Set(value As Boolean)
            mSledNadcasAN = value
        End Set
    End Property
    Public Property Tolerancia As Integer
        Get
            Return mTolerancia
        End Get
        Set(value As Integer)
            mTolerancia = value
        End Set
    End Property
    Public Property DovolenkaNarok As Decimal
        Get
            Return mDovolenkaNarok
        End Get
        Set(value As Decimal)
            mDovolenkaNarok = value
        End Set
    End Property
    Public Property DovolenkaNarokMinRok As Decimal
        Get
            Return mDovolenkaNarokMinRok
        End Get
        Set(value As Decimal)
            mDovolenkaNarokMinRok = value
        End Set
    End Property

    Public Property CisloKartyZam As String
        Get
            Return mCisloKartyZam
        End Get
        Set(value As String)
            mCisloKartyZam = value
        End Set
    End Property

    Public Property AktivnyAN As Boolean
        Get
            Return mAktivnyAN
        End Get
        Set(value As Boolean)
            mAktivnyAN = value
        End Set
    End Property

    Private mPlatnyKalendar As String

    Public Property PlatnyKalendar As String
        Get
            Return mPlatnyKalendar
        End Get
        Set(value As String)
            mPlatnyKalendar = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the two option objects, this field is not created by the constructor and stays
    ''' Nothing until XXPrikazNadcas is assigned.
    ''' </summary>
    Private mXXPrikazNadcas As PrikazNadcas

    Public Property XXPrikazNadcas As PrikazNadcas
        Get
            Return mXXPrikazNadcas
        End Get
        Set(value As PrikazNadcas)
            mXXPrikazNadcas = value
        End Set
    End Property

    ''' <summary>
    ''' PriezMeno is stored on its own and is not computed from Meno and Priezvisko, so setting
    ''' either name leaves it unchanged.
    ''' </summary>
    Public Property PriezMeno As String
        Get
            Return mPriezMeno
        End Get
        Set(value As String)
            mPriezMeno = value
        End Set
    End Property

    ''' <summary>
    ''' Creates both nested objects up front so that ZaradenieObj and PristupPrava2Obj are usable
    ''' right after construction. ZaradenieObj starts with all twelve settings as "".
    ''' </summary>
    Sub New()
        mZaradenieObj = New CalriTro.ZamestanecZaradenieOp
        mPristupPrava2Obj = New CalriTro.ZamestnanecPristupPrava2Obj
    End Sub
End Class
''' <summary>
''' Every criterion is a string, including flag-like ones such as Aktivny and Nadcas, so any
''' interpretation of their values happens where the filter is read.
''' </summary>
Public Class ZamestnanecFilter
    ''' <summary>
    ''' Only Heslo and TypEmul are initialised to "". All other fields start as Nothing, so code
    ''' reading this filter sees Nothing and "" as different starting states.
    ''' </summary>
    Public OsCislo As String
    Public Priezvisko As String
    Public KodSkup As String
    Public KodOrg As String
    Public Aktivny As String
    Public Nadcas As String
    Public Karta As String
    Public CisloKartyZam As String
    Public Veduci As String
    Public BezKalendara As String
    Public KodPracCinn As String
    Public KodKal As String
    Public SDatumVystupu As String
    ''' <summary>
    ''' Starts as "" rather than Nothing, unlike the fields declared above it.
    ''' </summary>
    Public Heslo As String = ""
    Public TypEmul As String = ""
End Class
