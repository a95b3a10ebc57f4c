''' <summary>
''' Records meals issued against orders in the osVydaj table. LoadData runs the joined query in
''' mSQL, with the filter and sort fields added, and fills cisDataTable. CreateCisCollection then
''' maps those rows to OSVydaj objects. InsertUpdateRecord decides between InsertRecord and
''' UpdateRecord by probing for the row's IDVyd, and both of those fill their SQL parameters through
''' DoplnenieParametrov. VratMnozstvoVydane sums issued quantities per employee and order date.
''' Deleting is not done here: DeleteRecord always returns False.
''' </summary>
Public Class OSVydajOp
    Inherits CBaseClass

    Private Const CN As String = "osVydajOp"
    ''' <summary>
    ''' The base query, without WHERE or ORDER BY. LoadData appends both to a copy of it, so the
    ''' field stays the same from call to call.
    ''' </summary>
    Public mSQL As String

    ''' <summary>
    ''' Reads only the osVydaj columns, ignoring the joined display columns such as PriezMeno and
    ''' FarbaRGB. Concatenating "" turns a null OsCisloVyd into an empty string. A null in any other
    ''' mapped column throws and is wrapped in CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim JL As OSVydaj
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        Try
            JL = New OSVydaj
            JL.IDVyd = r("IDVyd")
            JL.IDObj = r("IDObj")
            JL.DatumVyd = r("DatumVyd")
            JL.CisloJedlaJL = r("CisloJedlaJL")
            JL.OsCisloVyd = r("OsCisloVyd") & ""
            JL.MnozstvoVyd = r("MnozstvoVyd")
        Catch ex As SqlClient.SqlException
            CB = "osVydajOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "osVydajOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        Return JL
    End Function

    '28.1.2015 upravene pre pridanie stlpca FarbaRGB
    '21.11.2016 pridane sumy mnozstieva objednane a vydane ()
    Public Overrides Function LoadData() As Boolean
        ' Loads through a temporary CBaseClass that shares this connection, then keeps only its
        ' table. For example, mWhereString "osVydaj.IDObj = 5" with the default order gives mSQL +
        ' " WHERE osVydaj.IDObj = 5 ORDER BY DatumVyd, CisloJedlaJL".
        Dim CBaseClass As New CBaseClass
        Dim Where As String
        Dim O As String
        CBaseClass.Init(mDbConn)
        If mWhereString <> "" Then
            Where = " WHERE " & mWhereString
        Else
            Where = ""
        End If
        If mOrderString <> "" Then
            O = " ORDER BY " & mOrderString
        Else
            O = ""
        End If

        CBaseClass.LoadData(mSQL & Where & O)
        mCisDataTable = CBaseClass.cisDataTable
        CBaseClass = Nothing

    End Function

    ''' <summary>
    ''' Always reports no change.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Return 0
    End Function

    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Probes with a separate OSVydajOp on the same connection, using the base LoadData overload
    ''' that runs a given SQL string rather than mSQL. An IDVyd of 0 on a new object normally finds
    ''' no row and leads to an insert. A found row is updated only in its quantity.
    ''' </summary>
    Public Function InsertUpdateRecord(ByVal o As OSVydaj) As Boolean
        Dim vydajOp As New OSVydajOp

        vydajOp.Init(mDbConn)


        vydajOp.LoadData("Select top 1 * from osVydaj where IDVyd=" & o.IDVyd)
        If vydajOp.cisDataTable.Rows.Count = 0 Then
            InsertUpdateRecord = vydajOp.InsertRecord(o)
        Else
            InsertUpdateRecord = vydajOp.UpdateRecord(o)
        End If
        vydajOp = Nothing
    End Function
    ''' <summary>
    ''' IDVyd is not among the inserted columns, so the object's IDVyd is never written. The other
    ''' five values all come from DoplnenieParametrov with Insert set.
    ''' </summary>
    Public Function InsertRecord(ByVal o As OSVydaj) As Boolean
        Dim SQLString As String
        Dim _Command As SqlClient.SqlCommand
        Dim uspech As Boolean
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        SQLString = "INSERT INTO " & Me.mTableName & " (IDObj,DatumVyd, CisloJedlaJL, OsCisloVyd, MnozstvoVyd)" & _
                " VALUES(@IDObj, @DatumVyd, @CisloJedlaJL, @OsCisloVyd, @MnozstvoVyd)"
        uspech = False
        _Command = New SqlClient.SqlCommand
        _Command.Connection = mDbConn.DBConnMSS
        _Command.CommandText = SQLString
        Me.DoplnenieParametrov(_Command, o, True)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                _Command.Transaction = mDbConn.DBTransMSS
            End If
            _Command.ExecuteNonQuery()
            uspech = True
        Catch ex As SqlClient.SqlException
            CB = "osVydajOp-InsertRecord"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "osVydajOp-InsertRecord"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        _Command = Nothing
        Return uspech
    End Function

    ''' <summary>
    ''' Only MnozstvoVyd changes. Order, date, dish and employee stay as stored, and IDVyd picks the
    ''' row.
    ''' </summary>
    Public Function UpdateRecord(ByVal o As OSVydaj) As Boolean
        Dim SQLString As String
        Dim _Command As SqlClient.SqlCommand
        Dim uspech As Boolean
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        SQLString = "UPDATE " & Me.mTableName & " SET " & _
                    "MnozstvoVyd=@MnozstvoVyd  WHERE IDVyd = " _
                    & o.IDVyd
        uspech = False
        _Command = New SqlClient.SqlCommand(SQLString, mDbConn.DBConnMSS)
        Me.DoplnenieParametrov(_Command, o, False)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                _Command.Transaction = mDbConn.DBTransMSS
            End If
            _Command.ExecuteNonQuery()
            uspech = True
        Catch ex As SqlClient.SqlException
            CB = "osVydajOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "osVydajOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        _Command = Nothing
        Return uspech
    End Function

    ''' <summary>
    ''' Totals MnozstvoVyd over issues whose order belongs to osCislo and is dated datum. Although
    ''' the join is a left join, the WHERE conditions on osObjed drop issues with no matching order.
    ''' When nothing matches, SUM yields NULL and the result stays 0. A null osCislo is sent as an
    ''' empty string.
    ''' </summary>
    Public Function VratMnozstvoVydane(ByVal osCislo As String, ByVal datum As Date) As Integer
        Dim _Command As SqlClient.SqlCommand
        Dim SQLString As String = "select sum(MnozstvoVyd) as MNOZSTVOVYDANE from osVydaj left join osObjed on (osObjed.IDObj = osVydaj.IDObj) " & _
                                        "where osObjed.OsCislo = @OsCislo and DatumObj='" & CGlobalLibrary.MakeSQLDateFormat(datum) & "'"
        Dim value As Object
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        _Command = New SqlClient.SqlCommand(SQLString, mDbConn.DBConnMSS)
        _Command.Parameters.AddWithValue("@OsCislo", If(osCislo, ""))

        VratMnozstvoVydane = 0
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                _Command.Transaction = mDbConn.DBTransMSS
            End If
            value = _Command.ExecuteScalar

            If Not (value Is Nothing) AndAlso value IsNot System.DBNull.Value Then
                VratMnozstvoVydane = CInt(value)
            End If

        Catch ex As SqlClient.SqlException
            CB = "osVydajOp-VratMnozstvoVydane"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "osVydajOp-VratMnozstvoVydane"
            Throw New CDSException(ex.Message, ex, CB)
        End Try
        _Command = Nothing
    End Function

    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As OSVydaj, ByVal Insert As Boolean)
        If Insert Then 'pri insert ide aj kod
            cmd.Parameters.Add("@IDObj", o.IDObj)
            cmd.Parameters.Add("@DatumVyd", o.DatumVyd)
            cmd.Parameters.Add("@CisloJedlaJL", o.CisloJedlaJL)
            cmd.Parameters.Add("@OsCisloVyd", o.OsCisloVyd)
        End If


        cmd.Parameters.Add("@MnozstvoVyd", o.MnozstvoVyd)
    End Sub

    ''' <summary>
    ''' Needs cisDataTable loaded, for example by LoadData. An empty result gives an empty
    ''' Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim cisCollection As Collection
        Dim rData As DataRow
        Dim CisObject As OSVydaj

        cisCollection = New Collection

        For Each rData In Me.cisDataTable.Rows
            CisObject = Me.CreateCisObj(rData)
            cisCollection.Add(CisObject)
        Next

        Return cisCollection
    End Function

    Public Sub New()
        mTableName = "osVydaj"
        ' Default sort is by issue date, then dish number.
        mOrderString = "DatumVyd, CisloJedlaJL"
        mWhereString = ""

        ' Left joins keep every issue row even without a matching order, employee, menu entry or
        ' meal type, and those columns are then null. The menu entry is matched on the order's
        ' date and dish number. PriezMeno is the surname and first name joined by a space.
        mSQL = "select osVydaj.IDVyd, osVydaj.IDObj, osVydaj.DatumVyd, osVydaj.OsCisloVyd, z.Priezvisko + ' ' + z.meno as PriezMeno, osJedalnyListok.KodDruhStrava, osVydaj.CisloJedlaJL, osJedalnyListok.PopisJL, osVydaj.MnozstvoVyd,osObjed.MnozstvoObj, osDruhStrava.FarbaRGB   " & _
                                                "from osVydaj left join osObjed on osVydaj.IDObj = osObjed.IDObj " & _
                                                      "left join dsZamestnanec z on osVydaj.OsCisloVyd = z.OsCislo  " & _
                                                      "left join osJedalnyListok on (osObjed.DatumObj = osJedalnyListok.DatumJL and osObjed.CisloJedlaJL = osJedalnyListok.CisloJedlaJL )  " & _
                                                      "left join osDruhStrava on osJedalnyListok.KodDruhStrava = osDruhStrava.KodDruhStrava"
    End Sub

End Class
