''' <summary>
''' Maps rows of the dsPrerusenie table to Prerusenie objects and writes them back, using CBaseClass
''' state (mDbConn, mTableName, mWhereString, mOrderString, mCisDataTable). Reading goes from
''' LoadData to the cached table to CreateCisCollection, which calls CreateCisObj for each row;
''' ChangedObject also calls CreateCisObj, on a live reader, to compare the stored row with an
''' edited object. Insert and update share DoplnenieParametrov, which turns the empty-string and -1
''' markers that CreateCisObj produces for NULLs back into NULL. The write commands join
''' mDbConn.DBTransMSS when it is set, so OpravaKodu's insert, reference updates and delete commit
''' or roll back together only inside the caller's transaction. Most methods rethrow failures as
''' CDSException, tagged with the class and method name.
''' </summary>
Public Class PrerusenieOp : Inherits CBaseClass
   ''' <summary>
   ''' Prefix for the source tag given to each CDSException, e.g. "PrerusenieOp-CreateCisObj".
   ''' </summary>
   Private Const CN As String = "PrerusenieOp"

   ''' <summary>
   ''' r is late-bound, so it can be a DataRow (from CreateCisCollection) or an open SqlDataReader
   ''' (from ChangedObject), because both are read by column name. Appending "" turns a NULL text
   ''' column into an empty string.
   ''' </summary>
   Public Overrides Function CreateCisObj(ByVal r As Object) As Object
      Try
         Dim NewObj As New Prerusenie
         NewObj.KodPrerus = r.Item("KodPrerus") & ""
         NewObj.NazovPrerus = r.Item("NazovPrerus") & ""
         NewObj.SkratkaPrerus = r.Item("SkratkaPrerus") & ""
         NewObj.KodPrerusOdchod = r.Item("KodPrerusOdchod") & ""
         NewObj.KodPAM = r.Item("KodPAM") & ""
         NewObj.PracDoba = r.Item("PracDoba") & ""
         ' These non-text columns are assigned without the "" guard, so a NULL here fails
         ' conversion and surfaces as a CDSException.
         NewObj.PrichodAN = r.Item("PrichodAN")
         NewObj.TypPrerus = r.Item("TypPrerus")
         NewObj.DalsiDen = r.Item("DalsiDen") & ""
         ' A NULL or empty DalsiDen is stored as "0", and that value is later written back by
         ' DoplnenieParametrov.
         If NewObj.DalsiDen = "" Then NewObj.DalsiDen = "0"
         NewObj.PrioritaAN = r.Item("PrioritaAN")
         NewObj.CelodenneAN = r.Item("CelodenneAN")
         ' A NULL PoradCislo becomes the marker -1, which DoplnenieParametrov turns back into NULL
         ' on save.
         If r.Item("PoradCislo") Is System.DBNull.Value Then
            NewObj.PoradCislo = -1
         Else
            NewObj.PoradCislo = r.Item("PoradCislo")
         End If
         NewObj.NazovPrerusTerm = r.Item("NazovPrerusTerm") & ""
         NewObj.PrerusTerm = r.Item("PrerusTerm")
         Return NewObj
      Catch ex1 As SqlClient.SqlException
         Throw New CDSException(ex1.Message, ex1, CN & "-CreateCisObj")
      Catch ex As Exception
         Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
      End Try
   End Function

   ''' <summary>
   ''' Reloads the cached table through a temporary CBaseClass on the same connection and keeps only
   ''' its result in mCisDataTable for CreateCisCollection. With the constructor defaults and platne
   ''' = True, the query is SELECT * FROM dsPrerusenie WHERE (PoradCislo IS NULL OR PoradCislo
   ''' &lt;&gt; -99) ORDER BY KodPrerus. It returns True whenever it completes, and errors are not
   ''' caught here.
   ''' </summary>
   Public Overloads Function LoadData(ByVal platne As Boolean) As Boolean
      Dim CBC As New CBaseClass
      CBC.Init(Me.mDbConn, False, "", "", False)
      Dim sWhere As String = mWhereString
      If platne Then
         ' The filter is added to a local copy, so mWhereString is not changed for later calls.
         ' Rows with a NULL PoradCislo are kept.
         If sWhere <> "" Then sWhere &= " AND "
         sWhere &= " (PoradCislo IS NULL OR PoradCislo <> -99)"
      End If
      Dim vyWhere As String
      If sWhere <> "" Then vyWhere = " WHERE " & sWhere Else vyWhere = ""
      Dim vyOrder As String
      If mOrderString <> "" Then vyOrder = " ORDER BY " & mOrderString Else vyOrder = ""
      ' The table name is written out here instead of being taken from mTableName.
      CBC.LoadData("SELECT * FROM dsPrerusenie " & vyWhere & vyOrder)
      Me.mCisDataTable = CBC.cisDataTable
      CBC = Nothing
      Return True
   End Function

   ''' <summary>
   ''' Copies all fourteen Prerusenie fields from o1 onto o2 by late binding, so any objects that
   ''' expose these members work. o2 is updated in place, not replaced.
   ''' </summary>
   Public Shared Sub CopyObject(ByVal o1 As Object, ByRef o2 As Object)
      Try
         o2.KodPrerus = o1.KodPrerus
         o2.NazovPrerus = o1.NazovPrerus
         o2.SkratkaPrerus = o1.SkratkaPrerus
         o2.KodPrerusOdchod = o1.KodPrerusOdchod
         o2.KodPAM = o1.KodPAM
         o2.PracDoba = o1.PracDoba
         o2.PrichodAN = o1.PrichodAN
         o2.TypPrerus = o1.TypPrerus
         o2.DalsiDen = o1.DalsiDen
         o2.PrioritaAN = o1.PrioritaAN
         o2.CelodenneAN = o1.CelodenneAN
         o2.PoradCislo = o1.PoradCislo
         o2.NazovPrerusTerm = o1.NazovPrerusTerm
         o2.PrerusTerm = o1.PrerusTerm
      Catch ex1 As SqlClient.SqlException
         Throw New CDSException(ex1.Message, ex1, CN & "-CopyObject")
      Catch ex As Exception
         Throw New CDSException(ex.Message, ex, CN & "-CopyObject")
      End Try
   End Sub

   ''' <summary>
   ''' Re-reads the stored row with the same key and compares it field by field. It returns 0 when
   ''' the compared fields match, -1 when any of them differs, and -2 when no row has that
   ''' KodPrerus. The stored side goes through CreateCisObj, so obj must follow its conventions
   ''' (empty string for NULL text, -1 for NULL PoradCislo, "0" for empty DalsiDen), or a NULL
   ''' column is reported as a change.
   ''' </summary>
   Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
      Const iAllSame = 0
      Const iNoData = -2
      Const iDataDiff = -1
      Dim vysl As Integer = iAllSame
      Dim sSQL As String
      sSQL = "SELECT * FROM " & Me.mTableName & " WHERE KodPrerus=@KodPrerus"
      Dim cmd1 As New SqlClient.SqlCommand(sSQL, mDbConn.DBConnMSS)
      cmd1.Parameters.AddWithValue("@KodPrerus", obj.KodPrerus & "")
      ' Joining the open transaction lets the check see rows that the same transaction has already
      ' written.
      If mDbConn.DBTransMSS IsNot Nothing Then cmd1.Transaction = mDbConn.DBTransMSS
      Dim objReader As SqlClient.SqlDataReader = Nothing
      Try
         objReader = cmd1.ExecuteReader()
         If Not objReader.Read() Then
            vysl = iNoData
         Else
            Dim o As Object = CreateCisObj(objReader)
            ' Each check can only set -1, so the result does not depend on which fields differ or
            ' how many do.
            If o.NazovPrerus <> obj.NazovPrerus Then vysl = iDataDiff
            If o.SkratkaPrerus <> obj.SkratkaPrerus Then vysl = iDataDiff
            If o.KodPrerusOdchod <> obj.KodPrerusOdchod Then vysl = iDataDiff
            If o.KodPAM <> obj.KodPAM Then vysl = iDataDiff
            If o.PracDoba <> obj.PracDoba Then vysl = iDataDiff
            If o.PrichodAN <> obj.PrichodAN Then vysl = iDataDiff
            If o.TypPrerus <> obj.TypPrerus Then vysl = iDataDiff
            If o.DalsiDen <> obj.DalsiDen Then vysl = iDataDiff
            If o.PrioritaAN <> obj.PrioritaAN Then vysl = iDataDiff
            If o.CelodenneAN <> obj.CelodenneAN Then vysl = iDataDiff
            If o.PoradCislo <> obj.PoradCislo Then vysl = iDataDiff
         End If
         objReader.Close()
         cmd1 = Nothing
      Catch ex1 As SqlClient.SqlException
         Throw New CDSException(ex1.Message, ex1, CN & "-ChangedValues")
      Catch ex As Exception
         Throw New CDSException(ex.Message, ex, CN & "-ChangedValues")
      Finally
         ' Closes the reader when an exception left it open; on the normal path it was already
         ' closed above.
         If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
      End Try
      Return vysl
   End Function

   ''' <summary>
   ''' Deletes the row whose KodPrerus matches o's. The affected row count is not checked, so a
   ''' missing key still returns True. Errors are thrown, never returned as False.
   ''' </summary>
   Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
      Dim deletedOK As Boolean = False
      Dim deletestring As String
      Dim cmdDelete As New SqlClient.SqlCommand

      cmdDelete.Connection = mDbConn.DBConnMSS
      Try
         If mDbConn.DBTransMSS IsNot Nothing Then cmdDelete.Transaction = mDbConn.DBTransMSS
         deletestring = "DELETE FROM " & mTableName & " WHERE KodPrerus = @KodPrerus"
         cmdDelete.CommandText = deletestring
         cmdDelete.Parameters.AddWithValue("@KodPrerus", o.KodPrerus & "")
         cmdDelete.ExecuteNonQuery()
         deletedOK = True
      Catch ex1 As SqlClient.SqlException
         Throw New CDSException(ex1.Message, ex1, CN & "-DeleteRecord")
      Catch ex As Exception
         Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
      End Try
      cmdDelete = Nothing
      Return deletedOK
   End Function

   Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
      Dim insertstring As String
      insertstring = "INSERT INTO " & mTableName & " (KodPrerus, NazovPrerus, SkratkaPrerus, KodPrerusOdchod, KodPAM, " & _
         " PracDoba, PrichodAN, TypPrerus, DalsiDen, PrioritaAN, CelodenneAN, PoradCislo, " & _
         " NazovPrerusTerm, PrerusTerm)" & _
         " VALUES(@KodPrerus, @NazovPrerus, @SkratkaPrerus, @KodPrerusOdchod, @KodPAM, " & _
         " @PracDoba, @PrichodAN, @TypPrerus, @DalsiDen, @PrioritaAN, @CelodenneAN, @PoradCislo, " & _
         " @NazovPrerusTerm, @PrerusTerm)"

      Dim insertedOK As Boolean = False
      Dim cmdInsert As New SqlClient.SqlCommand

      cmdInsert.Connection = mDbConn.DBConnMSS
      cmdInsert.CommandText = insertstring

      DoplnenieParametrov(cmdInsert, o, True)

      Try
         If mDbConn.DBTransMSS IsNot Nothing Then cmdInsert.Transaction = mDbConn.DBTransMSS
         cmdInsert.ExecuteNonQuery()
         insertedOK = True
      Catch ex1 As SqlClient.SqlException
         Throw New CDSException(ex1.Message, ex1, CN & "-InsertRecord")
      Catch ex As Exception
         Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
      End Try
      cmdInsert = Nothing
      Return insertedOK
   End Function

   ''' <summary>
   ''' KodPrerus is only the lookup key here, so a code cannot be changed through this method;
   ''' OpravaKodu handles that.
   ''' </summary>
   Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
      Dim updatestring As String
      updatestring = "UPDATE " & mTableName & _
         " SET NazovPrerus=@NazovPrerus," & _
            "SkratkaPrerus=@SkratkaPrerus," & _
            "KodPrerusOdchod=@KodPrerusOdchod," & _
            "KodPAM=@KodPAM," & _
            "PracDoba=@PracDoba," & _
            "PrichodAN=@PrichodAN," & _
            "TypPrerus=@TypPrerus," & _
            "DalsiDen=@DalsiDen," & _
            "PrioritaAN=@PrioritaAN," & _
            "CelodenneAN=@CelodenneAN," & _
            "PoradCislo=@PoradCislo," & _
            "NazovPrerusTerm=@NazovPrerusTerm," & _
            "PrerusTerm=@PrerusTerm  " & _
         " WHERE KodPrerus = @KodPrerus"

      Dim updatedOK As Boolean = False
      Dim cmdUpdate As New SqlClient.SqlCommand(updatestring, mDbConn.DBConnMSS)
      ' Insert = False leaves @KodPrerus out of the helper, so it is added once here for the WHERE
      ' clause.
      DoplnenieParametrov(cmdUpdate, o, False)
      cmdUpdate.Parameters.AddWithValue("@KodPrerus", o.KodPrerus & "")

      Try
         If mDbConn.DBTransMSS IsNot Nothing Then cmdUpdate.Transaction = mDbConn.DBTransMSS
         cmdUpdate.ExecuteNonQuery()
         updatedOK = True
      Catch ex1 As SqlClient.SqlException
         Throw New CDSException(ex1.Message, ex1, CN & "-UpdateRecord")
      Catch ex As Exception
         Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
      End Try
      cmdUpdate = Nothing
      Return updatedOK
   End Function

   ''' <summary>
   ''' Adds the value parameters shared by insert and update. Empty strings in the optional text
   ''' fields and the -1 PoradCislo marker are sent as NULL, which reverses CreateCisObj's mapping.
   ''' NazovPrerus, PracDoba and the flag fields are sent unchanged.
   ''' </summary>
   Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As Prerusenie, ByVal Insert As Boolean)
      If Insert Then
         cmd.Parameters.Add("@KodPrerus", o.KodPrerus)
      End If
      cmd.Parameters.Add("@NazovPrerus", o.NazovPrerus)
      If o.SkratkaPrerus = "" Then
         cmd.Parameters.Add("@SkratkaPrerus", System.DBNull.Value)
      Else
         cmd.Parameters.Add("@SkratkaPrerus", o.SkratkaPrerus)
      End If

      If o.KodPrerusOdchod = "" Then
         cmd.Parameters.Add("@KodPrerusOdchod", System.DBNull.Value)
      Else
         cmd.Parameters.Add("@KodPrerusOdchod", o.KodPrerusOdchod)
      End If
      If o.KodPAM = "" Then
         cmd.Parameters.Add("@KodPAM", System.DBNull.Value)
      Else
         cmd.Parameters.Add("@KodPAM", o.KodPAM)
      End If

      cmd.Parameters.Add("@PracDoba", o.PracDoba)
      cmd.Parameters.Add("@PrichodAN", o.PrichodAN)
      cmd.Parameters.Add("@TypPrerus", o.TypPrerus)
      cmd.Parameters.Add("@DalsiDen", o.DalsiDen)
      cmd.Parameters.Add("@PrioritaAN", o.PrioritaAN)
      cmd.Parameters.Add("@CelodenneAN", o.CelodenneAN)

      If o.PoradCislo = -1 Then
         cmd.Parameters.Add("@PoradCislo", System.DBNull.Value)
      Else
         cmd.Parameters.Add("@PoradCislo", o.PoradCislo)
      End If

      If o.NazovPrerusTerm = "" Then
         cmd.Parameters.Add("@NazovPrerusTerm", System.DBNull.Value)
      Else
         cmd.Parameters.Add("@NazovPrerusTerm", o.NazovPrerusTerm)
      End If
      cmd.Parameters.Add("@PrerusTerm", o.PrerusTerm)

   End Sub

   ''' <summary>
   ''' Zmena kódu prerušenia
   ''' </summary>
   Public Function OpravaKodu(ByVal Prerus As Prerusenie, ByVal NovyKod As String) As Boolean
      ' Renames a code in three steps: it inserts a copy of Prerus under NovyKod, repoints the
      ' referencing rows from PovodnyKod to NovyKod, then deletes the old row, so a row exists for
      ' the referenced code at each step. Example: renaming A to B inserts B, sets the code
      ' columns in the listed tables from A to B, then deletes A.
      Dim Vysledok As Boolean
      Dim PovodnyKod As String = Prerus.KodPrerus
      Dim mUpdated As Boolean = False

      Try
         ' Prerus itself is modified. If a later step throws, Prerus keeps NovyKod, and the steps
         ' already done are undone only if the caller rolls back DBTransMSS.
         Prerus.KodPrerus = NovyKod
         If Not InsertRecord(Prerus) Then
            Vysledok = False
            Exit Function
         End If

         ' korekcie prerušenia
         UpdKodPrerus("dsKorekciaPrer", "KodPrerus = @PovodnyKod", NovyKod, PovodnyKod)
         ' uzávery prerušenia
         UpdKodPrerus("dsUzavPrer", "KodPrerus = @PovodnyKod", NovyKod, PovodnyKod)
         ' obmedzenia prerušenia
         UpdKodPrerus("dsObmedzenie", "KodPrerus = @PovodnyKod", NovyKod, PovodnyKod)
         ' interaktívny vstup
         UpdPrerusenie("dsVstup", "Prerusenie = @PovodnyKod", NovyKod, PovodnyKod)
         ' dochádzkový automat
         UpdPrestavka("dsDoba", "PauzaPrerus = @PovodnyKod", NovyKod, PovodnyKod)
         ' nepritomnosti pri rozsireni2
         If Nastavenia.DB_Rozs2 Then UpdKodPrerus("dsZamPripl", "KodPrerus = @PovodnyKod", NovyKod, PovodnyKod)

         ' The old code is restored before the delete because DeleteRecord matches on
         ' Prerus.KodPrerus; without this step the new row would be deleted instead.
         Prerus.KodPrerus = PovodnyKod
         Me.DeleteRecord(Prerus)

         mUpdated = True

      Catch ex1 As SqlClient.SqlException
         Throw New CDSException(ex1.Message, ex1, CN & "-OpravaKodu")
      Catch ex As Exception
         Throw New CDSException(ex.Message, ex, CN & "-OpravaKodu")
      End Try

      Vysledok = mUpdated
      Return Vysledok
   End Function

   Private Sub UpdKodPrerus(ByVal sTable As String, ByVal sWhere As String, ByVal NovyKod As String, ByVal PovodnyKod As String)
      ' vytvorenie updatovacieho prikazu
      Dim sSql As String
      sSql = "UPDATE " & sTable & _
         " SET KodPrerus=@KodPrerus " & _
         " WHERE " & sWhere

      ' vytvorenie commandu
      Dim cmd As New SqlClient.SqlCommand(sSql, mDbConn.DBConnMSS)
      ' The transaction is assigned unconditionally, so when no transaction is open the command
      ' runs on its own.
      cmd.Transaction = mDbConn.DBTransMSS

      cmd.Parameters.Add("@KodPrerus", NovyKod)
      cmd.Parameters.AddWithValue("@PovodnyKod", PovodnyKod & "")
      ' update
      cmd.ExecuteNonQuery()
   End Sub

   ''' <summary>
   ''' Sets PoradCislo for one code, or for every row when KodPrerus is empty; a PoradCislo of 0 is
   ''' stored as NULL. Example: ("", 0) clears the order number of all rows. It returns True unless
   ''' an exception is thrown.
   ''' </summary>
   Public Function OpravaPoradCislo(ByVal KodPrerus As String, ByVal PoradCislo As Integer) As Boolean
      Dim sSql As String
      If KodPrerus = "" Then
         sSql = "UPDATE " & Me.mTableName & " SET PoradCislo=@PoradCislo"
      Else
         sSql = "UPDATE " & Me.mTableName & " SET PoradCislo=@PoradCislo " & _
            " WHERE KodPrerus = @KodPrerus"
      End If

      Try
         Dim cmd As New SqlClient.SqlCommand(sSql, mDbConn.DBConnMSS)
         cmd.Transaction = mDbConn.DBTransMSS
         If KodPrerus <> "" Then cmd.Parameters.AddWithValue("@KodPrerus", KodPrerus)
         ' Here 0 is the NULL marker, not the -1 that DoplnenieParametrov uses.
         If PoradCislo = 0 Then
            cmd.Parameters.Add("@PoradCislo", System.DBNull.Value)
         Else
            cmd.Parameters.Add("@PoradCislo", PoradCislo)
         End If
         cmd.ExecuteNonQuery()
         cmd = Nothing
      Catch ex1 As SqlClient.SqlException
         Throw New CDSException(ex1.Message, ex1, CN & "-OpravaPoradCislo")
      Catch ex As Exception
         Throw New CDSException(ex.Message, ex, CN & "-OpravaPoradCislo")
      End Try

      Return True
   End Function

   ''' <summary>
   ''' Repoints the Prerusenie column, which is where dsVstup keeps the code.
   ''' </summary>
   Private Sub UpdPrerusenie(ByVal sTable As String, ByVal sWhere As String, ByVal NovyKod As String, ByVal PovodnyKod As String)
      ' vytvorenie updatovacieho prikazu
      Dim sSql As String
      sSql = "UPDATE " & sTable & _
         " SET Prerusenie=@Prerusenie " & _
         " WHERE " & sWhere

      ' vytvorenie commandu
      Dim cmd As New SqlClient.SqlCommand(sSql, mDbConn.DBConnMSS)
      cmd.Transaction = mDbConn.DBTransMSS

      cmd.Parameters.Add("@Prerusenie", NovyKod)
      cmd.Parameters.AddWithValue("@PovodnyKod", PovodnyKod & "")
      ' update
      cmd.ExecuteNonQuery()
   End Sub

   ''' <summary>
   ''' Repoints the PauzaPrerus column, which is where dsDoba keeps the code.
   ''' </summary>
   Private Sub UpdPrestavka(ByVal sTable As String, ByVal sWhere As String, ByVal NovyKod As String, ByVal PovodnyKod As String)
      ' vytvorenie updatovacieho prikazu
      Dim sSql As String
      sSql = "UPDATE " & sTable & _
         " SET PauzaPrerus=@PauzaPrerus " & _
         " WHERE " & sWhere

      ' vytvorenie commandu
      Dim cmd As New SqlClient.SqlCommand(sSql, mDbConn.DBConnMSS)
      cmd.Transaction = mDbConn.DBTransMSS

      cmd.Parameters.Add("@PauzaPrerus", NovyKod)
      cmd.Parameters.AddWithValue("@PovodnyKod", PovodnyKod & "")
      ' update
      cmd.ExecuteNonQuery()
   End Sub

   ''' <summary>
   ''' Builds one Prerusenie for each row of the table loaded by LoadData, in that table's row
   ''' order, so LoadData must run first to get current data.
   ''' </summary>
   Public Overrides Function CreateCisCollection() As Collection
      ' prerušenie
      Dim oVysledok As New Collection

      For Each row As DataRow In cisDataTable.Rows
         Dim NewObj As Prerusenie = CreateCisObj(row)
         oVysledok.Add(NewObj)
      Next

      Return oVysledok
   End Function

   ''' <summary>
   ''' Defaults used by LoadData: no filter, and ordering by KodPrerus.
   ''' </summary>
   Public Sub New()
      mTableName = "dsPrerusenie"
      mOrderString = "KodPrerus"
      mWhereString = ""
   End Sub

End Class
