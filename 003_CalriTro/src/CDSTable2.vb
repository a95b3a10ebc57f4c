''' <summary>
''' Holds plain data objects for a set of boolean overtime options, a single Vstup entry, an error
''' text, and a request record with public fields. Vstup keeps its two seconds fields in step with
''' VstupCas by recomputing them through HMTime every time VstupCas is set. VstupChybaOp connects
''' VstupChyba to the dsVstupChyba table on top of CBaseClass: CreateCisObj turns each row of
''' cisDataTable into an object, CreateCisCollection gathers them, and DeleteRecord removes one row
''' by its ID inside any open transaction.
''' </summary>
Public Class UzavVolby
    Private mRozAkoNadcas As Boolean
    Private mSpracNadcas As Boolean
    Private mPreplatitNadcas As Boolean
    Private mPreniestNadcas As Boolean
    Private mPreniestZapornyNadcas As Boolean
    Private mKladnyRozAkoNadcas As Boolean

    Public Property SpracNadcas() As Boolean
        Get
            Return mSpracNadcas
        End Get
        Set(ByVal Value As Boolean)
            mSpracNadcas = Value
        End Set
    End Property
    Public Property KladnyRozAkoNadcas() As Boolean
        Get
            Return mKladnyRozAkoNadcas
        End Get
        Set(ByVal Value As Boolean)
            mKladnyRozAkoNadcas = Value
        End Set
    End Property

    Public Property PreniestZapornyNadcas() As Boolean
        Get
            Return mPreniestZapornyNadcas
        End Get
        Set(ByVal Value As Boolean)
            mPreniestZapornyNadcas = Value
        End Set
    End Property

    Public Property PreniestNadcas() As Boolean
        Get
            Return mPreniestNadcas
        End Get
        Set(ByVal Value As Boolean)
            mPreniestNadcas = Value
        End Set
    End Property

    Public Property PreplatitNadcas() As Boolean
        Get
            Return mPreplatitNadcas
        End Get
        Set(ByVal Value As Boolean)
            mPreplatitNadcas = Value
        End Set
    End Property

    Public Property RozAkoNadcas() As Boolean
        Get
            Return mRozAkoNadcas
        End Get
        Set(ByVal Value As Boolean)
            mRozAkoNadcas = Value
        End Set
    End Property
End Class

Public Class Vstup
    Private mIDVstup As Integer
    Private mOsCislo As String
    Private mVstupCas As DateTime
    Private mVstupDat As DateTime
    Private mSnimac As String
    Private mKartaZam As String
    Private mPrerusenie As String
    Private mKodSposobSnim As String
    Private mZmenaVstup As String
    Private mFoto As String
    ''' <summary>
    ''' These two fields are derived from VstupCas in its setter but can also be overwritten on
    ''' their own through their own properties.
    ''' </summary>
    Private mVstupCasSek As Integer
    Private mVstupCasSekBezSek As Integer
    Private mNazovPrerus As String
    Private mDalsiDen As String
    Private mCelodenneAN As Boolean


    Public Property IDVstup() As Integer
        Get
            Return mIDVstup
        End Get
        Set(ByVal Value As Integer)
            mIDVstup = Value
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

    Public Property ZmenaVstup() As String
        Get
            Return mZmenaVstup
        End Get
        Set(ByVal Value As String)
            mZmenaVstup = Value
        End Set
    End Property

    Public Property KodSposobSnim() As String
        Get
            Return mKodSposobSnim
        End Get
        Set(ByVal Value As String)
            mKodSposobSnim = Value
        End Set
    End Property

    Public Property NazovPrerus() As String
        Get
            Return mNazovPrerus
        End Get
        Set(ByVal Value As String)
            mNazovPrerus = Value
        End Set
    End Property
    Public Property Prerusenie() As String
        Get
            Return mPrerusenie
        End Get
        Set(ByVal Value As String)
            mPrerusenie = Value
        End Set
    End Property
    Public Property KartaZam() As String
        Get
            Return mKartaZam
        End Get
        Set(ByVal Value As String)
            mKartaZam = Value
        End Set
    End Property
    Public Property Snimac() As String
        Get
            Return mSnimac
        End Get
        Set(ByVal Value As String)
            mSnimac = Value
        End Set
    End Property
    Public Property Foto() As String
        Get
            Return mFoto
        End Get
        Set(ByVal Value As String)
            mFoto = Value
        End Set
    End Property

    Public Property VstupDat() As Date
        Get
            Return mVstupDat
        End Get
        Set(ByVal Value As Date)
            mVstupDat = Value
        End Set
    End Property
    ''' <summary>
    ''' Each assignment recomputes both seconds fields through HMTime. If VstupCasSek or
    ''' VstupCasSekBezSek is set after this, the values no longer agree with VstupCas until VstupCas
    ''' is assigned again.
    ''' </summary>
    Public Property VstupCas() As Date
        Get
            Return mVstupCas
        End Get
        Set(ByVal Value As Date)
            mVstupCas = Value
            mVstupCasSek = HMTime.TimeToSek(Value, False)
            mVstupCasSekBezSek = HMTime.TimeToSekBezSek(Value, False)
        End Set

    End Property

    Public Property CelodenneAN() As Boolean
        Get
            Return mCelodenneAN
        End Get
        Set(ByVal Value As Boolean)
            mCelodenneAN = Value
        End Set
    End Property


    Public Property DalsiDen() As String
        Get
            Return mDalsiDen
        End Get
        Set(ByVal Value As String)
            mDalsiDen = Value
        End Set
    End Property
    ''' <summary>
    ''' Writing this value directly does not change VstupCas.
    ''' </summary>
    Public Property VstupCasSek() As Integer
        Get
            Return mVstupCasSek

        End Get
        Set(ByVal Value As Integer)
            mVstupCasSek = Value
        End Set
    End Property
    Public Property VstupCasSekBezSek() As Integer
        Get
            Return mVstupCasSekBezSek

        End Get
        Set(ByVal Value As Integer)
            mVstupCasSekBezSek = Value
        End Set
    End Property

End Class

Public Class VstupChyba
    Private mIDVstupChyba As Integer
    Private mVstupChText As String

    Public Property VstupChText() As String
        Get
            Return mVstupChText
        End Get
        Set(ByVal Value As String)
            mVstupChText = Value
        End Set
    End Property
    Public Property IDVstupChyba() As Integer
        Get
            Return mIDVstupChyba
        End Get
        Set(ByVal Value As Integer)
            mIDVstupChyba = Value
        End Set
    End Property

End Class

Public Class VstupChybaOp
    Inherits CBaseClass

    Const CN = "VstupChybaOp"

    ''' <summary>
    ''' Maps the ID and the text of a late-bound row. A NULL VstupChText has no "" guard, so it
    ''' fails the string assignment and comes out as a CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim s1 As VstupChyba
        'Dim ex As SqlClient.SqlException
        Dim sMetoda As String

        Try
            s1 = New VstupChyba()
            s1.IDVstupChyba = r("IDVstupChyba")
            s1.VstupChText = r("VstupChText")
        Catch ex As SqlClient.SqlException
            sMetoda = "VstupChybaOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, sMetoda)
        Catch ex As Exception
            sMetoda = "VstupChybaOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, sMetoda)
        End Try
        Return s1
    End Function

    ''' <summary>
    ''' Deletes the single row whose IDVstupChyba matches the late-bound o. Once the statement runs,
    ''' the method returns True whether or not a row was removed.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlClient.SqlCommand
        Dim sSQL As String

        DeleteRecord = False
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        Try
            ' Enlists the command in the pending transaction, because ADO.NET refuses to run a
            ' command without it while a transaction is open on the connection.
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            sSQL = "DELETE FROM " & mTableName & " WHERE IDVstupChyba = @IDVstupChyba"

            cmd.CommandText = sSQL
            cmd.Parameters.AddWithValue("@IDVstupChyba", o.IDVstupChyba)
            cmd.ExecuteNonQuery()
            DeleteRecord = True
        Catch ex As SqlClient.SqlException
            Dim sMetoda As String
            sMetoda = "VstupChybaOp-DeleteRecord"
            Throw New CDSException(ex.Message, ex, sMetoda)
        Catch ex As Exception
            Dim sMetoda As String
            sMetoda = "VstupChybaOp-DeleteRecord"
            Throw New CDSException(ex.Message, ex, sMetoda)
        End Try
        cmd = Nothing
    End Function


    ''' <summary>
    ''' Builds one VstupChyba for each row currently in cisDataTable, in order. An empty table gives
    ''' an empty Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim col As Collection
        Dim r As DataRow
        Dim r1 As VstupChyba

        col = New Collection
        For Each r In cisDataTable.Rows
            r1 = CreateCisObj(r)
            col.Add(r1)
        Next
        Return col
    End Function
    ''' <summary>
    ''' Points the base class at dsVstupChyba with no filter and no ordering.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsVstupChyba"
        mOrderString = ""
        mWhereString = ""
    End Sub
End Class

''' <summary>
''' Carries a request and its reply as public fields with no checks. Unset DateTime fields hold
''' DateTime.MinValue, the Decimal holds 0 and strings hold Nothing, so a reader must tell these
''' defaults apart from real values.
''' </summary>
Public Class VstupEZiadost
    Public IDZiadost As Integer
    Public DatumZiadost As DateTime
    Public OsCisloZiadost As String
    Public IDVstup As Integer
    Public TypZiadost As String
    Public PoznamkaZiadost As String
    Public NovyCas As DateTime
    Public NovyDatum As DateTime
    Public NovyKodPrerus As String
    Public PoznamkaOdpoved As String
    Public DatumOdpoved As DateTime
    Public OsCisloOdpoved As String
    Public TypOdpoved As String
    Public DatumSchvalil As Date
    Public OsCisloSchvalil As String

    Public PoznamkaZ1 As String
    Public PoznamkaZ2 As String
    Public PoznamkaZ3 As String
    Public PoznamkaZ4 As String
    Public PoznamkaZ5 As String
    Public PoznamkaZN1 As Decimal

    Public xMenoZiadost As String
    Public xMenoOdpoved As String
    Public xPrerNazO As String
    Public xPrerNazN As String
    Public xEmailZiadost As String


    ''' <summary>
    ''' Leaves every field at its type default.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
