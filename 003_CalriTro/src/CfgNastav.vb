' Two data-access classes read rows of two SQL Server tables into objects and write those objects
' back. Each class derives from CBaseClass and uses the inherited connection wrapper mDbConn and
' the table fields set in its constructor. CreateCisObj builds an object from a row. ChangedObject
' reads the stored row again by key and compares it with the object. Insert, update, delete and
' rename run parameterized commands keyed on PocetZnakov or KodZakazka, and every command joins
' mDbConn.DBTransMSS when one is open, so a caller can group several calls into one transaction.
Imports System.Data.SqlClient

''' <summary>
''' Maps table dsZakazkaFormaty. Each row is identified by its PocetZnakov value and carries the two
''' format strings.
''' </summary>
Public Class ZakazkaFormatyOp
    Inherits CBaseClass

#Region " Class Member Declarations "
    Private Const CN As String = "ZakazkaOp"
    Private mNacitatDoplneneStlpce As Boolean
#End Region



    ''' <summary>
    ''' r is late-bound: any object with an Item(columnName) accessor will do. FormatCisloTPRX is
    ''' concatenated with "" so that a database NULL becomes an empty string. FormatCisloZakazky and
    ''' PocetZnakov are assigned without that guard.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim objP As ZakazkaFormaty
        Try
            objP = New ZakazkaFormaty
            objP.FormatCisloZakazky = r.Item("FormatCisloZakazky")
            objP.FormatCisloTPRX = r.Item("FormatCisloTPRX") & ""

            objP.PocetZnakov = r.Item("PocetZnakov")
            Return objP

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-CreateCisObj")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-CreateCisObj")
        End Try


    End Function

    ''' <summary>
    ''' Returns 0 when the stored row matches the object, -1 when either format column differs, and
    ''' -2 when no row has this PocetZnakov. For example, a stored NULL FormatCisloTPRX and an
    ''' object value of "" compare equal, because NULL &amp; "" gives "". PocetZnakov is not
    ''' compared because it is the lookup key. Only the first returned row is read.
    ''' </summary>
    Public Overrides Function ChangedObject(obj As Object) As Integer
        Dim pkCommand As SqlCommand
        Dim pkReader As SqlDataReader = Nothing
        Dim pkTextSQL As String

        ' Starts at 0 so that a found row with no differences leaves the result unchanged.
        ChangedObject = 0
        pkTextSQL = "SELECT * FROM dsZakazkaFormaty WHERE PocetZnakov=@PocetZnakov"
        pkCommand = New SqlCommand(pkTextSQL, mDbConn.DBConnMSS)
        pkCommand.Parameters.Add("@PocetZnakov", obj.PocetZnakov)
        ' SqlClient refuses to run a command on a connection with an open transaction unless the
        ' command is enlisted in that transaction, so each method in this document assigns it.
        If mDbConn.DBTransMSS IsNot Nothing Then pkCommand.Transaction = mDbConn.DBTransMSS
        Try
            pkReader = pkCommand.ExecuteReader()
            If Not pkReader.Read() Then
                ChangedObject = -2
            Else
                ' The two checks set -1 independently, so the caller cannot tell which column
                ' differed or whether both did.
                If pkReader.Item("FormatCisloZakazky") <> obj.FormatCisloZakazky Then
                    ChangedObject = -1
                End If
                If pkReader.Item("FormatCisloTPRX") & "" <> obj.FormatCisloTPRX Then
                    ChangedObject = -1
                End If
            End If
            ' The reader is closed here and again in Finally. Closing an already closed
            ' SqlDataReader has no effect, and the Finally close covers the exception paths.
            pkReader.Close()
            pkCommand = Nothing
        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-ChangedValues")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-ChangedValues")
        Finally
            If pkReader IsNot Nothing Then pkReader.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes every row with the given PocetZnakov. It returns True or throws, and the
    ''' affected-row count is ignored, so True is also returned when no row matched.
    ''' </summary>
    Public Overrides Function DeleteRecord(o As Object) As Boolean
        Dim objCommand As SqlCommand
        Dim strSQLstring As String
        DeleteRecord = False
        strSQLstring = "DELETE FROM dsZakazkaFormaty WHERE PocetZnakov = @PocetZnakov"
        objCommand = New SqlCommand(strSQLstring, mDbConn.DBConnMSS)
        objCommand.Parameters.Add("@PocetZnakov", o.PocetZnakov)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then objCommand.Transaction = mDbConn.DBTransMSS
            ' Only the delete methods apply the configured timeout from mDbConn.Nastavenia. The
            ' insert and update commands keep the SqlCommand default.
            objCommand.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            objCommand.ExecuteNonQuery()
            DeleteRecord = True

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-DeleteRecord")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-DeleteRecord")
        End Try

        objCommand = Nothing

    End Function

    ''' <summary>
    ''' Inserts all three columns exactly as given. The result is True on success, and any failure
    ''' surfaces as a CDSException rather than as False.
    ''' </summary>
    Public Overrides Function InsertRecord(o As Object) As Boolean
        Dim objCommand As SqlCommand
        Dim strSQLstring As String
        strSQLstring = "INSERT INTO dsZakazkaFormaty (FormatCisloZakazky, FormatCisloTPRX, PocetZnakov) " _
                       & "  VALUES (@FormatCisloZakazky, @FormatCisloTPRX, @PocetZnakov) "
        InsertRecord = False
        objCommand = New SqlCommand

        objCommand.Connection = mDbConn.DBConnMSS
        objCommand.CommandText = strSQLstring

        objCommand.Parameters.Add("@FormatCisloZakazky", o.FormatCisloZakazky)
        objCommand.Parameters.Add("@FormatCisloTPRX", o.FormatCisloTPRX)
        objCommand.Parameters.Add("@PocetZnakov", o.PocetZnakov)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then objCommand.Transaction = mDbConn.DBTransMSS
            objCommand.ExecuteNonQuery()
            InsertRecord = True

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-InsertRecord")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-InsertRecord")
        End Try
        objCommand = Nothing

    End Function

    ''' <summary>
    ''' Rewrites both format columns of the row whose PocetZnakov matches. The key itself cannot be
    ''' changed through this method.
    ''' </summary>
    Public Overrides Function UpdateRecord(o As Object) As Boolean
        Dim objCommand As SqlCommand
        Dim strSQLstring As String

        strSQLstring = "UPDATE dsZakazkaFormaty SET FormatCisloZakazky =@FormatCisloZakazky, FormatCisloTPRX=@FormatCisloTPRX "

        strSQLstring += "  WHERE PocetZnakov = @PocetZnakov"
        UpdateRecord = False
        objCommand = New SqlCommand(strSQLstring, mDbConn.DBConnMSS)

        objCommand.Parameters.Add("@FormatCisloZakazky", o.FormatCisloZakazky)
        objCommand.Parameters.Add("@FormatCisloTPRX", o.FormatCisloTPRX)
        objCommand.Parameters.Add("@PocetZnakov", o.PocetZnakov)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then objCommand.Transaction = mDbConn.DBTransMSS
            objCommand.ExecuteNonQuery()
            UpdateRecord = True

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-UpdateRecord")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-UpdateRecord")
        End Try

        objCommand = Nothing
    End Function

    ''' <summary>
    ''' Replaces one FormatCisloZakazky value with another in every matching row of mTableName.
    ''' povID &amp; "" turns Nothing into an empty string, so the WHERE clause compares against ''
    ''' instead of receiving a null parameter. newID is passed as is.
    ''' </summary>
    Public Function UpdateFormatCisloZakazky(povID As String, newID As String) As Boolean
        Dim objCommand As SqlCommand
        Dim strSQLstring As String
        ' The table name is concatenated into the SQL text because parameters cannot name a table.
        ' Its value comes from mTableName, which the constructor sets.
        strSQLstring = "UPDATE " & mTableName & " SET FormatCisloZakazky=@FormatCisloZakazky  WHERE FormatCisloZakazky = @PovID"
        UpdateFormatCisloZakazky = False
        objCommand = New SqlCommand(strSQLstring, mDbConn.DBConnMSS)

        objCommand.Parameters.Add("@FormatCisloZakazky", newID)
        objCommand.Parameters.Add("@PovID", povID & "")
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then objCommand.Transaction = mDbConn.DBTransMSS
            objCommand.ExecuteNonQuery()
            UpdateFormatCisloZakazky = True

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-UpdateFormatCisloZakazky")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-UpdateFormatCisloZakazky")
        End Try

        objCommand = Nothing

    End Function

#Region " Class Support Code "
    ' ************************************************************************************************
    ' * Public Sub New()
    ' * New constructor for Business Object Class (ZakazkaFormatyOp)
    ' ************************************************************************************************
    Public Sub New()
        ' Sets the inherited table fields: the table name, ordering by FormatCisloTPRX, and an
        ' empty filter. Within this class only mTableName is read, by UpdateFormatCisloZakazky.
        mTableName = "dsZakazkaFormaty"
        mOrderString = "FormatCisloTPRX"
        mWhereString = ""
    End Sub


#End Region


End Class

''' <summary>
''' Maps table dsZakazka, keyed on KodZakazka, with a name, a note and the Pol1Zakazka column. It
''' follows the same command and error pattern as the class above.
''' </summary>
Public Class ZakazkaOp
    Inherits CBaseClass

#Region " Class Member Declarations "
    Private Const CN As String = "ZakazkaOp"
    Private mNacitatDoplneneStlpce As Boolean
#End Region

#Region "OVERRIDES "
    ''' <summary>
    ''' The three text columns are made null-safe with &amp; "". KodZakazka is assigned directly.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim objP As Zakazka
        Try
            objP = New Zakazka
            objP.KodZakazka = r.Item("KodZakazka")
            objP.NazovZakazka = r.Item("NazovZakazka") & ""
            objP.PoznamkaZakazka = r.Item("PoznamkaZakazka") & ""
            objP.Pol1Zakazka = r.Item("Pol1Zakazka") & ""
            Return objP

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-CreateCisObj")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-CreateCisObj")
        End Try


    End Function

    ''' <summary>
    ''' Compares only KodZakazka and NazovZakazka, so a changed PoznamkaZakazka or Pol1Zakazka still
    ''' gives 0. The key is compared again, so any difference that the database's WHERE match
    ''' ignored but VB's &lt;&gt; operator sees yields -1.
    ''' </summary>
    Public Overrides Function ChangedObject(obj As Object) As Integer
        Dim pkCommand As SqlCommand
        Dim pkReader As SqlDataReader = Nothing
        Dim pkTextSQL As String

        ChangedObject = 0
        pkTextSQL = "SELECT * FROM dsZakazka WHERE KodZakazka=@KodZakazka"
        pkCommand = New SqlCommand(pkTextSQL, mDbConn.DBConnMSS)
        ' Appending "" ensures that a Nothing code is sent as an empty string rather than as a
        ' missing value.
        pkCommand.Parameters.Add("@KodZakazka", obj.KodZakazka & "")
        If mDbConn.DBTransMSS IsNot Nothing Then pkCommand.Transaction = mDbConn.DBTransMSS
        Try
            pkReader = pkCommand.ExecuteReader()
            If Not pkReader.Read() Then
                ChangedObject = -2
            Else
                If pkReader.Item("KodZakazka") <> obj.KodZakazka Then
                    ChangedObject = -1
                End If
                If pkReader.Item("NazovZakazka") & "" <> obj.NazovZakazka Then
                    ChangedObject = -1
                End If
            End If
            pkReader.Close()
            pkCommand = Nothing
        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-ChangedValues")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-ChangedValues")
        Finally
            If pkReader IsNot Nothing Then pkReader.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes by KodZakazka with the configured timeout. It returns True even when no row had that
    ''' code.
    ''' </summary>
    Public Overrides Function DeleteRecord(o As Object) As Boolean
        Dim objCommand As SqlCommand
        Dim strSQLstring As String
        DeleteRecord = False
        strSQLstring = "DELETE FROM dsZakazka WHERE KodZakazka = @KodZakazka"
        objCommand = New SqlCommand(strSQLstring, mDbConn.DBConnMSS)
        objCommand.Parameters.Add("@KodZakazka", o.KodZakazka & "")

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then objCommand.Transaction = mDbConn.DBTransMSS
            objCommand.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            objCommand.ExecuteNonQuery()
            DeleteRecord = True

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-DeleteRecord")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-DeleteRecord")
        End Try

        objCommand = Nothing

    End Function

    ''' <summary>
    ''' Inserts one row. An empty note or Pol1Zakazka is stored as NULL instead of '', and
    ''' CreateCisObj turns that NULL back into "", so the value round-trips. For example,
    ''' PoznamkaZakazka "" is sent as DBNull, while "x" is sent as "x".
    ''' </summary>
    Public Overrides Function InsertRecord(o As Object) As Boolean
        Dim objCommand As SqlCommand
        Dim strSQLstring As String
        strSQLstring = "INSERT INTO dsZakazka (KodZakazka, NazovZakazka, PoznamkaZakazka, Pol1Zakazka) " _
                       & "  VALUES (@KodZakazka, @NazovZakazka, @PoznamkaZakazka, @Pol1Zakazka) "
        InsertRecord = False
        objCommand = New SqlCommand

        objCommand.Connection = mDbConn.DBConnMSS
        objCommand.CommandText = strSQLstring

        ' KodZakazka and NazovZakazka are passed unchanged here, whereas delete and update append
        ' "" to the code.
        objCommand.Parameters.Add("@KodZakazka", o.KodZakazka)
        objCommand.Parameters.Add("@NazovZakazka", o.NazovZakazka)
        ' In VB a String that is Nothing also compares equal to "", so a Nothing note also becomes
        ' NULL.
        If o.PoznamkaZakazka = "" Then
            objCommand.Parameters.Add("@PoznamkaZakazka", DBNull.Value)
        Else
            objCommand.Parameters.Add("@PoznamkaZakazka", o.PoznamkaZakazka)
        End If

        If o.Pol1Zakazka = "" Then
            objCommand.Parameters.Add("@Pol1Zakazka", DBNull.Value)
        Else
            objCommand.Parameters.Add("@Pol1Zakazka", o.Pol1Zakazka)
        End If
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then objCommand.Transaction = mDbConn.DBTransMSS
            objCommand.ExecuteNonQuery()
            InsertRecord = True

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-InsertRecord")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-InsertRecord")
        End Try
        objCommand = Nothing

    End Function

    ''' <summary>
    ''' Updates the name, note and Pol1Zakazka of the row with the given code. Empty text is written
    ''' as NULL, the same as in InsertRecord. The code itself is renamed only through
    ''' UpdateKodZakazka.
    ''' </summary>
    Public Overrides Function UpdateRecord(o As Object) As Boolean
        Dim objCommand As SqlCommand
        Dim strSQLstring As String

        strSQLstring = "UPDATE dsZakazka SET  NazovZakazka=@NazovZakazka, PoznamkaZakazka=@PoznamkaZakazka, Pol1Zakazka=@Pol1Zakazka  "

        strSQLstring += "  WHERE KodZakazka = @KodZakazka"
        UpdateRecord = False
        objCommand = New SqlCommand(strSQLstring, mDbConn.DBConnMSS)

        ' The parameters are added in a different order from their appearance in the SQL text.
        ' SqlClient binds them by name, so the order does not matter.
        objCommand.Parameters.Add("@NazovZakazka", o.NazovZakazka)
        If o.PoznamkaZakazka = "" Then
            objCommand.Parameters.Add("@PoznamkaZakazka", DBNull.Value)
        Else
            objCommand.Parameters.Add("@PoznamkaZakazka", o.PoznamkaZakazka)
        End If

        If o.Pol1Zakazka = "" Then
            objCommand.Parameters.Add("@Pol1Zakazka", DBNull.Value)
        Else
            objCommand.Parameters.Add("@Pol1Zakazka", o.Pol1Zakazka)
        End If
        objCommand.Parameters.Add("@KodZakazka", o.KodZakazka & "")
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then objCommand.Transaction = mDbConn.DBTransMSS
            objCommand.ExecuteNonQuery()
            UpdateRecord = True

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-UpdateRecord")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-UpdateRecord")
        End Try

        objCommand = Nothing
    End Function

    ''' <summary>
    ''' Renames a code from povID to newID in mTableName only. It returns True whether or not any
    ''' row matched. An existing row with newID would make the statement fail if the column is
    ''' unique, and that failure arrives as a CDSException.
    ''' </summary>
    Public Function UpdateKodZakazka(povID As String, newID As String) As Boolean
        Dim objCommand As SqlCommand
        Dim strSQLstring As String
        strSQLstring = "UPDATE " & mTableName & " SET KodZakazka=@KodZakazka  WHERE KodZakazka = @PovID"
        UpdateKodZakazka = False
        objCommand = New SqlCommand(strSQLstring, mDbConn.DBConnMSS)

        objCommand.Parameters.Add("@KodZakazka", newID)
        objCommand.Parameters.Add("@PovID", povID & "")
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then objCommand.Transaction = mDbConn.DBTransMSS
            objCommand.ExecuteNonQuery()
            UpdateKodZakazka = True

        Catch sqlExp As SqlException
            Dim st As String = sqlExp.Message
            Throw New CDSException(st, sqlExp, "ZakazkaOp-UpdateKodZakazka")

        Catch ex As Exception
            Dim st As String = ex.Message
            Throw New CDSException(st, ex, "ZakazkaOp-UpdateKodZakazka")
        End Try

        objCommand = Nothing

    End Function
#End Region

#Region " Class Support Code "
    ' ************************************************************************************************
    ' * Public Sub New()
    ' * New constructor for Business Object Class (ZakazkaOp)
    ' ************************************************************************************************
    Public Sub New()
        ' Sets the inherited table fields for dsZakazka, with ordering by NazovZakazka and an
        ' empty filter. mTableName is read by UpdateKodZakazka.
        mTableName = "dsZakazka"
        mOrderString = "NazovZakazka"
        mWhereString = ""
    End Sub


#End Region


End Class
