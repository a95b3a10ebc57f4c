' Keeps month-by-month copies of PrerusenieA records in the dsPrerusenieA table, where each row is
' identified by KodPrerus together with PrerusMesiac and PrerusRok. CreateCisObj and
' CreateCisCollection turn loaded DataRows into PrerusenieA objects, and CopyPrerusPrerusA builds
' such an object from a Prerusenie for a chosen month and year. InsertRecord and UpdateRecord
' share DoplnenieParametrov, which reverses the null handling of CreateCisObj so that empty
' strings and -1 go back to the database as NULL. Each command joins the open transaction of
' mDbConn when there is one, and each failure is rethrown as CDSException tagged with class and
' method.
Imports System.Data
Imports System.Data.SqlClient

Public Class PrerusenieAOp
    Inherits CBaseClass

    Private Const CN As String = "PrerusenieAOp"

#Region " CreateCisObj "

    ''' <summary>
    ''' Maps one row onto a new PrerusenieA. Text columns are concatenated with an empty string so
    ''' that a DBNull arrives as an empty string. Columns read without that concatenation, such as
    ''' PrichodAN, are assigned as stored, so they need a value.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim c As PrerusenieA
        Dim SQLExc As SqlException
        Dim msgStr As String

        Try
            c = New PrerusenieA
            c.PrerusMesiac = r("PrerusMesiac")
            c.PrerusRok = r("PrerusRok")
            c.KodPrerus = r("KodPrerus") & ""
            c.NazovPrerus = r("NazovPrerus") & ""
            c.SkratkaPrerus = r("SkratkaPrerus") & ""
            c.KodPrerusOdchod = r("KodPrerusOdchod") & ""
            c.KodPAM = r("KodPAM") & ""
            c.PracDoba = r("PracDoba") & ""
            c.PrichodAN = r("PrichodAN")
            c.TypPrerus = r("TypPrerus")
            ' An empty or NULL DalsiDen is held in the object as "0", so callers never see an
            ' empty value in this field.
            c.DalsiDen = r("DalsiDen") & ""
            If c.DalsiDen = "" Then
                c.DalsiDen = "0"
            End If
            c.PrioritaAN = r("PrioritaAN")
            c.CelodenneAN = r("CelodenneAN")
            ' A NULL PoradCislo becomes -1. DoplnenieParametrov turns -1 back into NULL on write,
            ' so -1 cannot be saved as a real number.
            If r("PoradCislo") Is DBNull.Value Then
                c.PoradCislo = -1
            Else
                c.PoradCislo = r("PoradCislo")
            End If
            c.NazovPrerusTerm = r("NazovPrerusTerm") & ""
            c.PrerusTerm = r("PrerusTerm")
        Catch SQLExc
            msgStr = SQLExc.Message
            Throw New CDSException(msgStr, SQLExc, "PrerusenieAOp-CreateCisObj")
        Catch ex As Exception
            msgStr = ex.Message
            Throw New CDSException(msgStr, ex, "PrerusenieAOp-CreateCisObj")
        End Try
        Return c
    End Function

#End Region

#Region " CopyPrerusPrerusA "

    ''' <summary>
    ''' Fills an existing PrerusenieA from a Prerusenie field by field and stamps it with the given
    ''' month and year, giving the copy of that record for one period. prA must already be created:
    ''' if it is Nothing, the first assignment fails and is rethrown as CDSException.
    ''' </summary>
    Public Shared Sub CopyPrerusPrerusA(ByVal pr As Prerusenie, ByRef prA As PrerusenieA _
                                         , ByVal mesiac As Integer, ByVal rok As Integer)
        Dim SQLExc As SqlException
        Dim msgStr As String

        Try
            prA.CelodenneAN = pr.CelodenneAN
            prA.DalsiDen = pr.DalsiDen
            prA.KodPAM = pr.KodPAM
            prA.KodPrerus = pr.KodPrerus
            prA.KodPrerusOdchod = pr.KodPrerusOdchod
            prA.NazovPrerus = pr.NazovPrerus
            prA.NazovPrerusTerm = pr.NazovPrerusTerm
            prA.PoradCislo = pr.PoradCislo
            prA.PracDoba = pr.PracDoba
            prA.PrerusTerm = pr.PrerusTerm
            prA.PrichodAN = pr.PrichodAN
            prA.PrioritaAN = pr.PrioritaAN
            prA.SkratkaPrerus = pr.SkratkaPrerus
            prA.TypPrerus = pr.TypPrerus
            prA.PrerusMesiac = mesiac
            prA.PrerusRok = rok

        Catch SQLExc
            msgStr = SQLExc.Message
            Throw New CDSException(msgStr, SQLExc, "PrerusenieAOp-CopyPrerusPrerusA")
        Catch ex As Exception
            msgStr = ex.Message
            Throw New CDSException(msgStr, ex, "PrerusenieAOp-CopyPrerusPrerusA")
        End Try
    End Sub

#End Region

#Region " InsertRecord "

    ''' <summary>
    ''' Inserts the object as a new row. KodPrerus is bound only here, because DoplnenieParametrov
    ''' adds it only when Insert is True. Returns True once the command has run and throws
    ''' otherwise, so it never returns False.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim SQLInsert As System.String

        SQLInsert = "INSERT INTO " & mTableName & " " _
                & "(PrerusMesiac, PrerusRok, KodPrerus, NazovPrerus, SkratkaPrerus, KodPrerusOdchod, KodPAM,  " _
                & "PracDoba, PrichodAN, TypPrerus, DalsiDen, PrioritaAN, CelodenneAN, PoradCislo,  NazovPrerusTerm, PrerusTerm) " _
                & "VALUES(@PrerusMesiac, @PrerusRok, @KodPrerus, @NazovPrerus, @SkratkaPrerus, @KodPrerusOdchod, @KodPAM,  " _
                & "@PracDoba, @PrichodAN, @TypPrerus, @DalsiDen, @PrioritaAN, @CelodenneAN, @PoradCislo,  @NazovPrerusTerm, @PrerusTerm)"

        Dim cmd As SqlCommand
        Dim retBool As Boolean = False

        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = SQLInsert

        'Do parameters
        DoplnenieParametrov(cmd, o, True)

        Dim SQLExc As SqlException
        Dim msgStr As String
        Try
            ' A SqlCommand on a connection with a pending local transaction must carry that
            ' transaction, or SqlClient refuses to execute it.
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            retBool = True

        Catch SQLExc
            msgStr = SQLExc.Message
            Throw New CDSException(msgStr, SQLExc, "PrerusenieAOp-InsertRecord")
        Catch ex As Exception
            msgStr = ex.Message
            Throw New CDSException(msgStr, ex, "PrerusenieAOp-InsertRecord")
        End Try

        cmd = Nothing
        Return retBool

    End Function

#End Region

#Region " UpdateRecord "

    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim SQLUpdate As System.String

        SQLUpdate = "UPDATE " & mTableName & " " _
                & "SET " _
                & "NazovPrerus=@NazovPrerus," _
                & "SkratkaPrerus=@SkratkaPrerus," _
                & "PrerusRok=@PrerusRok," _
                & "PrerusMesiac=@PrerusMesiac," _
                & "KodPrerusOdchod=@KodPrerusOdchod," _
                & "KodPAM=@KodPAM," _
                & "PracDoba=@PracDoba," _
                & "PrichodAN=@PrichodAN," _
                & "TypPrerus=@TypPrerus," _
                & "DalsiDen=@DalsiDen," _
                & "PrioritaAN=@PrioritaAN," _
                & "CelodenneAN=@CelodenneAN," _
                & "PoradCislo=@PoradCislo," _
                & "NazovPrerusTerm=@NazovPrerusTerm," _
                & "PrerusTerm=@PrerusTerm   " _
                & "WHERE " _
                & "KodPrerus = @KodPrerusKey AND PrerusRok=" & o.prerusRok & " AND PrerusMesiac=" & o.PrerusMesiac

        Dim cmd As SqlCommand
        Dim retBool As Boolean = False

        cmd = New SqlCommand(SQLUpdate, mDbConn.DBConnMSS)

        ' Do parameters
        DoplnenieParametrov(cmd, o, False)
        ' Added after DoplnenieParametrov, which skips @KodPrerus when Insert is False. The
        ' empty-string concatenation sends Nothing as an empty string.
        cmd.Parameters.AddWithValue("@KodPrerusKey", o.KodPrerus & "")

        Dim SQLExc As SqlException
        Dim msgStr As String
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            retBool = True

        Catch SQLExc
            msgStr = SQLExc.Message
            Throw New CDSException(msgStr, SQLExc, "PrerusenieAOp-UpdateRecord")
        Catch ex As Exception
            msgStr = ex.Message
            Throw New CDSException(msgStr, ex, "PrerusenieAOp-UpdateRecord")
        End Try

        cmd = Nothing
        Return retBool

    End Function

#End Region

#Region " DoplnenieParametrov "

    ''' <summary>
    ''' Binds the column parameters that insert and update share. The optional text columns are sent
    ''' as NULL when empty, and PoradCislo is sent as NULL when it is -1. This mirrors CreateCisObj,
    ''' so a read followed by a write keeps NULLs as NULLs. NazovPrerus, PracDoba and the remaining
    ''' columns are sent unchanged.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As PrerusenieA _
                                    , ByVal Insert As Boolean)

        If Insert = True Then
            cmd.Parameters.Add("@KodPrerus", o.KodPrerus)
        End If
        cmd.Parameters.Add("@PrerusMesiac", o.PrerusMesiac)
        cmd.Parameters.Add("@PrerusRok", o.PrerusRok)
        cmd.Parameters.Add("@NazovPrerus", o.NazovPrerus)
        If o.SkratkaPrerus = "" Then
            cmd.Parameters.Add("@SkratkaPrerus", DBNull.Value)
        Else
            cmd.Parameters.Add("@SkratkaPrerus", o.SkratkaPrerus)
        End If
        If o.KodPrerusOdchod = "" Then
            cmd.Parameters.Add("@KodPrerusOdchod", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodPrerusOdchod", o.KodPrerusOdchod)
        End If
        If o.KodPAM = "" Then
            cmd.Parameters.Add("@KodPAM", DBNull.Value)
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
            cmd.Parameters.Add("@PoradCislo", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoradCislo", o.PoradCislo)
        End If

        If o.NazovPrerusTerm = "" Then
            cmd.Parameters.Add("@NazovPrerusTerm", DBNull.Value)
        Else
            cmd.Parameters.Add("@NazovPrerusTerm", o.NazovPrerusTerm)
        End If
        cmd.Parameters.Add("@PrerusTerm", o.PrerusTerm)

    End Sub

#End Region

#Region " DeleteRecord "

    ''' <summary>
    ''' Removes every row of one month and year, whatever its KodPrerus. For mesiac 3 the statement
    ''' ends with WHERE PrerusMesiac = 3 AND PrerusRok= followed by the year.
    ''' </summary>
    Public Function DeleteRecordMesiacRok(ByVal mesiac As Integer _
                                        , ByVal rok As Integer) As Boolean
        Dim retBool As Boolean = False
        Dim cmd As SqlCommand
        Dim SQLExc As SqlException
        Dim msgStr As String
        Dim SQL As String


        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            SQL = "DELETE FROM " & mTableName & " WHERE PrerusMesiac = " & mesiac _
                   & " AND PrerusRok=" & rok
            cmd.CommandText = SQL
            cmd.ExecuteNonQuery()
            retBool = True


        Catch SQLExc
            msgStr = SQLExc.Message
            Throw New CDSException(msgStr, SQLExc, "PrerusenieAOp-DeleteRecord")
        Catch ex As Exception
            msgStr = ex.Message
            Throw New CDSException(msgStr, ex, "PrerusenieAOp-DeleteRecord")
        End Try

        cmd = Nothing

        Return retBool
    End Function

#End Region

#Region " CreateCisCollection "

    ''' <summary>
    ''' Builds a Collection holding one PrerusenieA per row of cisDataTable, in the table's row
    ''' order. An empty table gives an empty collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Microsoft.VisualBasic.Collection
        Dim c As Microsoft.VisualBasic.Collection
        Dim r As DataRow
        Dim prA As PrerusenieA

        c = New Microsoft.VisualBasic.Collection

        For Each r In cisDataTable.Rows
            prA = CreateCisObj(r)
            c.Add(prA)
        Next
        Return c
    End Function

#End Region

    ''' <summary>
    ''' mTableName is the table that every statement in this class targets. KodPrerus is the sort
    ''' column, and no filter is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsPrerusenieA"
        mOrderString = "KodPrerus"
        mWhereString = ""
    End Sub


End Class
