' Reads and writes osObjed meal orders as OSObjed objects, following the same load pattern:
' LoadData runs mSQL with optional WHERE and ORDER BY clauses, and CreateCisCollection maps rows
' through CreateCisObj. mSQL joins employee, org unit, menu item and meal type, and sums the
' issued quantity from osVydaj for each order. InsertUpdateRecord chooses between insert and
' update by looking up IDObj, and both writes take their parameters from DoplnenieParametrov.
' DeleteRecord does nothing and returns False.
Imports System.Data.SqlClient


Public Class OSObjedOp
Inherits CBaseClass
    Const CN As String = "osObjedOp"

    Public mSQL As String

    ''' <summary>
    ''' Only the two personal-number columns get &amp; "" to turn NULL into "". Joined columns such
    ''' as PriezMeno or MnozstvoVyd are not copied into the object.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim objed As OSObjed
        Try
            objed = New OSObjed
            objed.IDObj = r("IDObj")
            objed.DatumObj = r("DatumObj")
            objed.CisloJedlaJL = r("CisloJedlaJL")
            objed.OsCislo = r("OsCislo") & ""
            objed.OsCisloPoslZmenaObj = r("OsCisloPoslZmenaObj") & ""
            objed.MnozstvoObj = r("MnozstvoObj")
            objed.Zostatok = r("Zostatok")
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osObjedOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osObjedOp-CreateCisObj")
        End Try
        Return objed
    End Function

    ''' <summary>
    ''' Same assembly as in the menu class: mSQL plus " WHERE " and " ORDER BY " clauses only when
    ''' they are non-empty. Returns True whenever loading doesn't throw.
    ''' </summary>
    Public Overrides Function LoadData() As Boolean
        Dim bd As New CBaseClass
        bd.Init(mDbConn, False)
        Dim WhereString As String
        If mWhereString <> "" Then
            WhereString = " WHERE " & mWhereString
        Else
            WhereString = ""
        End If
        Dim OrderString As String
        If mOrderString <> "" Then
            OrderString = " ORDER BY " & mOrderString
        Else
            OrderString = ""
        End If
        bd.LoadData(mSQL & WhereString & OrderString)
        mCisDataTable = bd.cisDataTable
        bd = Nothing
        Return True
    End Function

    ''' <summary>
    ''' The empty body returns the Integer default 0.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer

    End Function

    ''' <summary>
    ''' Returns False without touching the database.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' A separate OSObjedOp on the same connection checks whether a row with o.IDObj exists. If
    ''' none does, the row is inserted and the new identity is written back into o.IDObj through the
    ''' ByRef argument; otherwise the row is updated. Write failures propagate as CDSException, and
    ''' otherwise the result is True.
    ''' </summary>
    Public Function InsertUpdateRecord(ByVal o As OSObjed) As Boolean
        Dim bdOp As New OSObjedOp
        bdOp.Init(mDbConn, False)
        bdOp.LoadData("Select top 1 * from osObjed where IDObj=" & o.IDObj)
        If bdOp.cisDataTable.Rows.Count = 0 Then
            bdOp.InsertRecord(o, o.IDObj)
        Else
            bdOp.UpdateRecord(o)
        End If
        bdOp = Nothing
        Return True
    End Function

    Public Function InsertRecord(ByVal o As OSObjed, ByRef ID As Long) As Boolean
        Dim InsertString As String
        Dim Result As Boolean
        Dim cmd As SqlCommand

        InsertString = "INSERT INTO " & mTableName & " (DatumObj, CisloJedlaJL, OsCislo, OsCisloPoslZmenaObj,  MnozstvoObj, Zostatok, TypZmena) " _
        & "VALUES(@DatumObj, @CisloJedlaJL, @OsCislo, @OsCisloPoslZmenaObj, @MnozstvoObj, @Zostatok, @TypZmena);SELECT SCOPE_IDENTITY() FROM " & mTableName


        ' A new order starts with its remaining quantity equal to the ordered one. This changes
        ' the caller's object before the parameters are read.
        o.Zostatok = o.MnozstvoObj

        Result = False
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = InsertString
        Call DoplnenieParametrov(cmd, o, True)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ID = cmd.ExecuteScalar()
            Result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osObjedOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osObjedOp-InsertRecord")
        End Try
        cmd = Nothing
        Return Result
    End Function

    ''' <summary>
    ''' Changes only the last-change person, quantity and TypZmena; date, meal, person and Zostatok
    ''' stay as stored.
    ''' </summary>
    Public Function UpdateRecord(ByVal o As OSObjed) As Boolean
        Dim UpdateString As String
        Dim Result As Boolean
        Dim cmd As SqlCommand

        UpdateString = "UPDATE " & mTableName & " " _
        & "SET OsCisloPoslZmenaObj=@OsCisloPoslZmenaObj," _
        & "MnozstvoObj=@MnozstvoObj," _
        & "TypZmena=@TypZmena " _
        & " WHERE IDObj = " & o.IDObj
        Result = False
        cmd = New SqlCommand(UpdateString, mDbConn.DBConnMSS)
        Call DoplnenieParametrov(cmd, o, False)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osObjedOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osObjedOp-UpdateRecord")
        End Try
        cmd = Nothing
        Return Result
    End Function

    ''' <summary>
    ''' With Insert set, it adds the four columns used only by the INSERT; the UPDATE text refers
    ''' only to the three common ones. An empty TypZmena is stored as NULL.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As OSObjed, ByVal Insert As Boolean)

        If Insert Then
            cmd.Parameters.Add("@DatumObj", o.DatumObj)
            cmd.Parameters.Add("@CisloJedlaJL", o.CisloJedlaJL)
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
            cmd.Parameters.Add("@Zostatok", o.Zostatok)
        End If
        cmd.Parameters.Add("@OsCisloPoslZmenaObj", o.OsCisloPoslZmenaObj)
        cmd.Parameters.Add("@MnozstvoObj", o.MnozstvoObj)
        If o.TypZmena = "" Then
            cmd.Parameters.Add("@TypZmena", DBNull.Value)
        Else
            cmd.Parameters.Add("@TypZmena", o.TypZmena)
        End If

    End Sub
    ''' <summary>
    ''' Reads cisDataTable, so LoadData must run first.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim Coll As New Collection
        Dim Row As DataRow
        Dim Obj As OSObjed
        For Each Row In cisDataTable.Rows
            Obj = CreateCisObj(Row)
            Coll.Add(Obj, Nothing, Nothing, Nothing)
        Next
        Return Coll
    End Function


    ''' <summary>
    ''' Orders are matched to menu items by date and meal number only. The osVydaj subquery gives
    ''' NULL for an order with no issues.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "osObjed"
        mOrderString = "DatumObj, CisloJedlaJL"
        mWhereString = ""
        mSQL = "select osObjed.IDObj, osObjed.DatumObj, osObjed.OsCislo, z.Priezvisko + ' ' + z.meno as PriezMeno, z.KodOrg, osJedalnyListok.KodDruhStrava, osObjed.CisloJedlaJL, osJedalnyListok.PopisJL, osObjed.MnozstvoObj, osObjed.OsCisloPoslZmenaObj, osObjed.Zostatok, " _
                & " (select sum(MnozstvoVyd) from osVydaj where osVydaj.IDObj = osObjed.IDObj) as MnozstvoVyd, " _
                & " osDruhStrava.FarbaRGB  " _
                & " from osObjed " _
                & " left join dsZamestnanec z on osObjed.OsCislo = z.OsCislo " _
                & " left join dsOrgStrukt on dsOrgStrukt.KodOrg = z.KodOrg " _
                & " left join osJedalnyListok on (osObjed.DatumObj = osJedalnyListok.DatumJL and osObjed.CisloJedlaJL = osJedalnyListok.CisloJedlaJL ) " _
                & " left join osDruhStrava on osJedalnyListok.KodDruhStrava = osDruhStrava.KodDruhStrava"
    End Sub
End Class
