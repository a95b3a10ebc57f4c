' Reads, writes and edits rows of the dsVstupSZ table, which both constructors assign to
' mTableName. CreateCisObj and CreateCisCollection turn DataRows into VstupSZ objects, and
' InsertRecord and UpdateRecord write them back through DoplnenieParametrov. The remaining methods
' change or remove rows selected by IDVstup, personal number, date or reader code. Every database
' command runs on mDbConn.DBConnMSS and joins mDbConn.DBTransMSS when one is open, so a caller can
' group several calls in one transaction. The flag set by the Boolean constructor decides whether
' the textPrerusZak column built by ClassSQL is read.
Imports System.Data.SqlClient

Public Class VstupSZOp
    Inherits CBaseClass

    Const CN As String = "VstupSZOp"

    ''' <summary>
    ''' When True, CreateCisObj reads textPrerusZak and CopyObj copies it. Only the Boolean
    ''' constructor sets it, so the parameterless constructor leaves it False. Rows passed in while
    ''' it is True must contain that column, as the ClassSQL select does.
    ''' </summary>
    Private mNacitatDoplneneStlpce As Boolean

    ''' <summary>
    ''' Holds the select text from ClassSQL. Only the Boolean constructor assigns it, so it stays
    ''' Nothing after the parameterless one.
    ''' </summary>
    Public SQLOp As String

    ''' <summary>
    ''' Reads columns by name from r, which is late-bound as Object, so any row-like object indexed
    ''' by column name works. String columns get &amp; "" so a DBNull becomes an empty string.
    ''' IDVstup, OsCislo, VstupDat, VstupCas and KartaZam are assigned without that step and are
    ''' expected to hold values. Any failure is rethrown as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim d As VstupSZ

        Try
            d = New VstupSZ
            d.IDVstup = r("IDVstup")
            d.OsCislo = r("OsCislo")
            d.VstupDat = r("VstupDat")
            d.VstupCas = r("VstupCas")
            d.Snimac = r("Snimac") & ""
            d.KartaZam = r("KartaZam")
            d.Prerusenie = r("Prerusenie") & ""
            d.KodSposobSnim = r("KodSposobSnim") & ""
            d.ZmenaVstup = r("ZmenaVstup") & ""
            d.KodZak01 = r("KodZak01") & ""
            d.KodHS01 = r("KodHS01") & ""
            d.PrerusKoniec = r("PrerusKoniec") & ""
            ' NULL maps to 0, and on insert DoplnenieParametrov maps 0 back to NULL, so the value
            ' survives a read-write round trip.
            If r("IDVstupDS") Is DBNull.Value Then
                d.IDVstupDS = 0
            Else
                d.IDVstupDS = r("IDVstupDS")
            End If
            ' textPrerusZak is a computed column of the ClassSQL select, not a column of the table
            ' itself.
            If mNacitatDoplneneStlpce Then
                d.textPrerusZak = r("textPrerusZak") & ""
            End If
        Catch ex As SqlException
            Throw New CDSException("" & ex.Message, ex, "VstupSZOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-CreateCisObj")
        End Try
        Return d
    End Function

    ''' <summary>
    ''' Copies field by field onto the existing Ciel instance rather than creating a new object, so
    ''' other references to Ciel see the new values.
    ''' </summary>
    Public Function CopyObj(ByRef Zdroj As VstupSZ, ByRef Ciel As VstupSZ)
        Try
            Ciel.IDVstup = Zdroj.IDVstup
            Ciel.OsCislo = Zdroj.OsCislo
            Ciel.VstupDat = Zdroj.VstupDat
            Ciel.VstupCas = Zdroj.VstupCas
            Ciel.Snimac = Zdroj.Snimac
            Ciel.KartaZam = Zdroj.KartaZam
            Ciel.Prerusenie = Zdroj.Prerusenie
            Ciel.KodSposobSnim = Zdroj.KodSposobSnim
            Ciel.ZmenaVstup = Zdroj.ZmenaVstup
            Ciel.IDVstupDS = Zdroj.IDVstupDS
            If mNacitatDoplneneStlpce Then
                Ciel.textPrerusZak = Zdroj.textPrerusZak
            End If
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-CopyObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-CopyObj")
        End Try
    End Function

    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer

    End Function
    ''' <summary>
    ''' Sends the INSERT and a SELECT SCOPE_IDENTITY() in one batch. The new identity value is
    ''' handed back through the ByRef ID. The SELECT runs FROM the table, so it yields that same
    ''' value once per table row, and ExecuteScalar reads only the first.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim Vysledok As Boolean
        Dim tmpCommand As SqlCommand


        Dim strSQL As String

        strSQL = "INSERT INTO " & mTableName & " (OsCislo, VstupDat, VstupCas, Snimac, KartaZam, Prerusenie, " & _
                    "KodSposobSnim, ZmenaVstup, IDVstupDS, KodZak01, KodHS01, PrerusKoniec) " & _
                    "VALUES(@OsCislo, @VstupDat, @VstupCas, @Snimac, @KartaZam, @Prerusenie, " & _
                    "@KodSposobSnim, @ZmenaVstup, @IDVstupDS, @KodZak01, @KodHS01, @PrerusKoniec);" & _
                    "SELECT SCOPE_IDENTITY() FROM " & mTableName

        Vysledok = False
        tmpCommand = New SqlCommand()
        tmpCommand.Connection = mDbConn.DBConnMSS
        tmpCommand.CommandText = strSQL
        ' Parameters are added before the Try block. A failure while reading the late-bound
        ' properties of o therefore escapes without being wrapped in CDSException.
        DoplnenieParametrov(tmpCommand, o, True)
        Try
            ' SqlClient refuses to run a command on a connection with a pending transaction unless
            ' the command is given that transaction. The same step repeats in every method.
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If
            ' SCOPE_IDENTITY returns a numeric value, which is implicitly converted to Integer
            ' here.
            ID = tmpCommand.ExecuteScalar()

            Vysledok = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-InsertRecord")
        End Try
        tmpCommand = Nothing
        InsertRecord = Vysledok
    End Function


    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        Dim Vysledok As Boolean
        Dim tmpCommand As SqlClient.SqlCommand

        Dim strSQL As String
        strSQL = "UPDATE " & mTableName & " " & _
                    "SET OsCislo=@OsCislo," & _
                    "VstupDat=@VstupDat," & _
                    "VstupCas=@VstupCas," & _
                    "Snimac=@Snimac," & _
                    "KartaZam=@KartaZam," & _
                    "Prerusenie=@Prerusenie," & _
                    "KodZak01=@KodZak01," & _
                    "KodHS01=@KodHS01," & _
                    "PrerusKoniec=@PrerusKoniec," & _
                    "KodSposobSnim=@KodSposobSnim," & _
                    "ZmenaVstup=@ZmenaVstup   " & _
                    "WHERE IDVstup = " & o.IDVstup

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand(strSQL, mDbConn.DBConnMSS)
        ' The parameter names added here must match the placeholders in strSQL above.
        DoplnenieParametrov(tmpCommand, o, False)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If
            tmpCommand.ExecuteNonQuery()
            Vysledok = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateRecord")
        End Try
        tmpCommand = Nothing
        UpdateRecord = Vysledok

    End Function


    ''' <summary>
    ''' Fills the parameters shared by InsertRecord and UpdateRecord, reading o late-bound. Snimac,
    ''' Prerusenie, KodZak01, KodHS01, PrerusKoniec and ZmenaVstup are sent as NULL when empty.
    ''' Example: Prerusenie read as NULL becomes "" in CreateCisObj and is written back as NULL
    ''' here. OsCislo, VstupDat, KartaZam and KodSposobSnim are passed as they are.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As Object, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@VstupDat", o.VstupDat)
        cmd.Parameters.Add("@VstupCas", CGlobalLibrary.OnlyTimeDB(o.VstupCas))
        If o.snimac = "" Then
            ' Grid nam vie kodvat snimac na "" v pripade, ze tam stoji NULL
            cmd.Parameters.Add("@Snimac", DBNull.Value)
        Else
            cmd.Parameters.Add("@Snimac", o.Snimac)
        End If
        cmd.Parameters.Add("@KartaZam", o.KartaZam)
        If o.Prerusenie = "" Then
            cmd.Parameters.Add("@Prerusenie", DBNull.Value)
        Else
            cmd.Parameters.Add("@Prerusenie", o.Prerusenie)
        End If
        If o.KodZak01 = "" Then
            cmd.Parameters.Add("@KodZak01", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodZak01", o.kodZak01)
        End If
        If o.KodHS01 = "" Then
            cmd.Parameters.Add("@KodHS01", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodHS01", o.KodHS01)
        End If
        If o.PrerusKoniec = "" Then
            cmd.Parameters.Add("@PrerusKoniec", DBNull.Value)
        Else
            cmd.Parameters.Add("@PrerusKoniec", o.PrerusKoniec)
        End If
        cmd.Parameters.Add("@KodSposobSnim", o.KodSposobSnim)
        If o.ZmenaVstup = "" Then
            cmd.Parameters.Add("@ZmenaVstup", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZmenaVstup", o.ZmenaVstup)
        End If
        ' Only the INSERT text has an @IDVstupDS placeholder. A value of 0 here stands for NULL,
        ' mirroring CreateCisObj.
        If Insert Then
            If o.IDVstupDS = 0 Then
                cmd.Parameters.Add("@IDVstupDS", DBNull.Value)
            Else
                cmd.Parameters.Add("@IDVstupDS", o.IDVstupDS)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Vysledok becomes True only when the in-place UPDATE below runs. It stays False when
    ''' PonechatPovodne is "1" and no single row is found, or when the copy path is taken.
    ''' </summary>
    Public Function UpdateKodPrerus(ByVal IDVstup As Integer, ByVal KodNovePrer As String, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean

        Dim Vysledok As Boolean
        Dim sSQL As String
        Dim tmpCommand As SqlClient.SqlCommand

        Dim bNasielSa As Boolean

        Vysledok = False
        bNasielSa = False
        ' The copy path applies only to a record read through VstupOp whose KodSposobSnim is "A".
        ' Any other code falls through to the in-place update.
        If PonechatPovodne = "1" Then
            ' je to obcas problem, ze povodny zaznam "M" zostal po zmene v M zostal, povodny A by mal zostane a vytvorit sa novy zaznam "M"
            Dim NoveDData As Vstup
            Dim VstupO As VstupOp
            Dim newID As Integer

            Try
                NoveDData = New Vstup
                VstupO = New VstupOp
                ' Passes this object's mDbConn, so the load, insert and delete below use the same
                ' connection object.
                VstupO.Init(mDbConn, False, "", "", False)
                VstupO.WhereString = "IDVstup = " & CStr(IDVstup)
                VstupO.LoadData()
                ' Zero or several matching rows leave bNasielSa False, so nothing is written.
                If VstupO.cisDataTable.Rows.Count = 1 Then
                    ' Mam najdeny zaznam s povodne ulohou
                    NoveDData = VstupO.CreateCisObj(VstupO.cisDataTable.Rows(0))
                    If NoveDData.KodSposobSnim = "A" Then
                        NoveDData.KodSposobSnim = "M"
                        NoveDData.ZmenaVstup = ZmenaOsCislo
                        NoveDData.Prerusenie = KodNovePrer
                        ' teraz musim vymazat povodny zaznam pre danu ulohu
                        VstupO.InsertRecord(NoveDData, newID)
                        VstupO.DeleteRecordID(IDVstup, "1", ZmenaOsCislo)
                    Else
                        bNasielSa = True
                    End If
                End If
                VstupO = Nothing
            Catch ex As SqlException
                Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateKodPrerusX")
            Catch ex As Exception
                Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateKodPrerusX")
            End Try

        Else
            bNasielSa = True
        End If

        ' Rewrites the record in place as "M" with the new interruption code and the person who
        ' made the change. IDVstup is an Integer, so it is concatenated into the WHERE clause as
        ' digits.
        If bNasielSa Then

            sSQL = "UPDATE " & mTableName & " " & _
                   "SET Prerusenie=@Prerusenie,KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup  " & _
                   "WHERE IDVstup = " & CStr(IDVstup)
            tmpCommand = New SqlClient.SqlCommand(sSQL, mDbConn.DBConnMSS)
            tmpCommand.Parameters.Add("@Prerusenie", KodNovePrer)
            tmpCommand.Parameters.Add("@KodSposobSnim", "M")
            tmpCommand.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)

            Try
                If Not mDbConn.DBTransMSS Is Nothing Then
                    tmpCommand.Transaction = mDbConn.DBTransMSS
                End If
                tmpCommand.ExecuteNonQuery()
                Vysledok = True

            Catch ex As SqlException
                Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateKodPrerus")
            Catch ex As Exception
                Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateKodPrerus")
            End Try
            tmpCommand = Nothing
        End If

        UpdateKodPrerus = Vysledok

    End Function

    ''' <summary>
    ''' Renames a reader code on every row that carries povodnyKod. Rows with a NULL Snimac never
    ''' match the equality. The result is True even when no row was changed, since the affected
    ''' count is not checked.
    ''' </summary>
    Public Function UpdateKodSnimac(ByVal povodnyKod As String, ByVal novyKod As String) As Boolean

        Dim Vysledok As Boolean
        Dim tmpCommand As SqlClient.SqlCommand

        Dim strSQL As String
        strSQL = "UPDATE " & mTableName & " " & _
                    "SET Snimac=@NovyKod   " & _
                    "WHERE Snimac = @PovKod"

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand(strSQL, mDbConn.DBConnMSS)
        tmpCommand.Parameters.Add("@NovyKod", novyKod)
        tmpCommand.Parameters.Add("@PovKod", povodnyKod)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If
            tmpCommand.ExecuteNonQuery()
            Vysledok = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateKodSnimac")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateKodSnimac")
        End Try
        tmpCommand = Nothing
        UpdateKodSnimac = Vysledok

    End Function


    ''' <summary>
    ''' Moves VstupCas one hour forward (Vpred True) or back, on rows of the given date whose time
    ''' lies strictly between CasOd and CasDo, excluding 23:59. Example: Vpred True, CasOd 02:00,
    ''' CasDo 03:00 turns 02:30 into 03:30 and leaves 02:00 and 03:00 alone.
    ''' </summary>
    Public Function KorekciaZLcas(ByVal Datum As DateTime, ByVal CasOd As DateTime, ByVal CasDo As DateTime, ByVal Vpred As Boolean, ByVal Term As String) As Boolean

        ' toto zmeni cas pri registracii z volna v prislusnom intervale, v pripade, ze je deklarovany len date datum bez casu
        ' zmeni cas aj tam, kde je zhrnutý výstup
        Dim Vysledok As Boolean
        Dim strSQL As String
        Dim tmpCommand As SqlClient.SqlCommand

        Dim mysign As String

        If Vpred Then
            mysign = "1"
        Else
            mysign = "-1"
        End If

        ' The time limits are literals on the 1899-12-30 base date, so stored VstupCas values are
        ' expected to carry that date. The time text comes from ToShortTimeString and follows the
        ' current culture's short time format.
        strSQL = "UPDATE " & mTableName & " SET VstupCas = DATEADD( hour, " & mysign & " , VstupCas)  " & _
                    "where VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "' and VstupCas > '18991230 " & CasOd.ToShortTimeString & "' " & _
                    "AND  VstupCas < '18991230 " & CasDo.ToShortTimeString & "' AND  VstupCas <> '18991230 23:59:00' "

        ' Term is a comma-separated list of reader codes. Empty means all readers. Example:
        ' "AG,AH" gives Snimac IN ('AG','AH'). Items are not trimmed, so "AG, AH" looks for ' AH'.
        If Term <> "" Then
            Dim myterm As String
            Dim mySplitted As String()
            Dim i As Integer
            ' priblizny IN ('AG',AH')
            myterm = ""
            mySplitted = Split(Term, ",")
            For i = 0 To mySplitted.Length - 1
                If myterm <> "" Then
                    myterm &= ","
                End If
                ' Doubling each single quote keeps a code containing one inside its SQL literal.
                myterm &= "'" & Replace(mySplitted(i), "'", "''") & "'"
            Next
            strSQL &= " AND Snimac IN (" & myterm & ")"
        End If

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand(strSQL, mDbConn.DBConnMSS)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If
            tmpCommand.ExecuteNonQuery()
            Vysledok = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-UpdateRecord")
        End Try
        tmpCommand = Nothing
        KorekciaZLcas = Vysledok
    End Function

    ''' <summary>
    ''' Returns True even when no row matches the ID.
    ''' </summary>
    Public Function DeleteRecordID(ByVal IDVstup As Integer, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean
        '
        '  Vymaze zvoleny zaznam zo zoznamu vstup podla jeho ID
        '
        Dim Vysledok As Boolean
        Dim strSQL As String
        Dim tmpCommand As SqlClient.SqlCommand

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand
        tmpCommand.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If
            ' "1" is a soft delete: the row stays, marked KodSposobSnim 'D' with the person who
            ' changed it. Any other value removes the row. The DELETE names dsVstupSZ directly,
            ' the same name both constructors give mTableName.
            If PonechatPovodne = "1" Then
                strSQL = "UPDATE " & mTableName & " " & _
                        "SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup  " & _
                        "WHERE IDVstup = " & CStr(IDVstup)
                tmpCommand.Parameters.Add("@KodSposobSnim", "D")
                tmpCommand.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)
            Else
                strSQL = "DELETE FROM dsVstupSZ WHERE IDVstup = " & CStr(IDVstup)
            End If
            tmpCommand.CommandText = strSQL
            tmpCommand.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordID")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordID")
        End Try
        tmpCommand = Nothing
        DeleteRecordID = Vysledok
    End Function

    ''' <summary>
    ''' Changes only KodSposobSnim to "M" and ZmenaVstup on one row. All other columns stay as they
    ''' are.
    ''' </summary>
    Public Function SchvalPlanovaneID(ByVal IDVstup As Integer, ByVal ZmenaOsCislo As String) As Boolean
        '
        '  zmeni zoznam vstup podla ID na rucne zapisany
        '
        Dim Vysledok As Boolean
        Dim strSQL As String
        Dim tmpCommand As SqlClient.SqlCommand

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand
        tmpCommand.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If
            strSQL = "UPDATE " & mTableName & " " & _
                    "SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup  " & _
                    "WHERE IDVstup = " & CStr(IDVstup)
            tmpCommand.Parameters.Add("@KodSposobSnim", "M")
            tmpCommand.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)

            tmpCommand.CommandText = strSQL
            tmpCommand.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-SchvalPlanovaneID")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-SchvalPlanovaneID")
        End Try
        tmpCommand = Nothing
        SchvalPlanovaneID = Vysledok
    End Function

    ''' <summary>
    ''' Affects every row of the person on the day of dVstup.VstupDat with KodSposobSnim 'L',
    ''' whatever its time. PonechatPovodne chooses soft or hard delete exactly as in DeleteRecordID.
    ''' </summary>
    Public Function DeletePlanovanePodlaOsCisloDatum(ByVal dVstup As Vstup, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean
        '
        '  Zmaze tie zaznamy vstup  z ktorych niektory je planovany a buduci
        '
        Dim Vysledok As Boolean
        Dim strSQL As String
        Dim strWhere As String
        Dim tmpCommand As SqlClient.SqlCommand

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand
        tmpCommand.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If

            strWhere = "OsCislo = @OsCislo AND VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(dVstup.VstupDat) & "'"
            strWhere &= " AND KodSposobSnim='L'"
            ' & "" turns a Nothing OsCislo into an empty-string parameter.
            tmpCommand.Parameters.Add("@OsCislo", dVstup.OsCislo & "")

            If PonechatPovodne = "1" Then
                strSQL = "UPDATE " & mTableName & " " & _
                        "SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup  " & _
                        "WHERE " & strWhere
                tmpCommand.Parameters.Add("@KodSposobSnim", "D")
                tmpCommand.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)
            Else
                strSQL = "DELETE FROM dsVstupSZ WHERE " & strWhere
            End If

            tmpCommand.CommandText = strSQL
            tmpCommand.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordPodlaOsCisloDatumCas")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordPodlaOsCisloDatumCas")
        End Try
        tmpCommand = Nothing
        DeletePlanovanePodlaOsCisloDatum = Vysledok
    End Function


    ''' <summary>
    ''' A VstupCas of Date.MinValue means no time was given. In that case every row of the person on
    ''' that date matches, whatever its KodSposobSnim. Otherwise only rows at that exact time match.
    ''' </summary>
    Public Function DeleteRecordPodlaOsCisloDatumCas(ByVal dVstup As Vstup, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean
        Dim Vysledok As Boolean
        Dim strSQL As String
        Dim strWhere As String
        Dim tmpCommand As SqlClient.SqlCommand

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand
        tmpCommand.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If

            If dVstup.VstupCas = Date.MinValue Then

                strWhere = "OsCislo = @OsCislo AND VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(dVstup.VstupDat) & "'"
            Else
                strWhere = "OsCislo = @OsCislo AND VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(dVstup.VstupDat) & _
                            "' AND VstupCas = '" & CGlobalLibrary.OnlyTimeDB(dVstup.VstupCas) & "'"
            End If
            tmpCommand.Parameters.Add("@OsCislo", dVstup.OsCislo & "")

            ' Same soft-delete rule as DeleteRecordID: "1" marks matching rows 'D', anything else
            ' removes them.
            If PonechatPovodne = "1" Then
                strSQL = "UPDATE " & mTableName & " " & _
                        "SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup  " & _
                        "WHERE " & strWhere
                tmpCommand.Parameters.Add("@KodSposobSnim", "D")
                tmpCommand.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)
            Else
                strSQL = "DELETE FROM dsVstupSZ WHERE " & strWhere
            End If

            tmpCommand.CommandText = strSQL
            tmpCommand.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordPodlaOsCisloDatumCas")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordPodlaOsCisloDatumCas")
        End Try
        tmpCommand = Nothing
        DeleteRecordPodlaOsCisloDatumCas = Vysledok
    End Function


    ''' <summary>
    ''' Always removes every row of the person. There is no soft-delete variant.
    ''' </summary>
    Public Function DeleteRecordPodlaOsCislo(ByVal OsCislo As String) As Boolean
        Dim Vysledok As Boolean
        Dim strSQL As String
        Dim tmpCommand As SqlClient.SqlCommand

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand
        tmpCommand.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If
            strSQL = "DELETE FROM dsVstupSZ WHERE OsCislo = @OsCislo"
            tmpCommand.Parameters.Add("@OsCislo", OsCislo & "")
            tmpCommand.CommandText = strSQL
            tmpCommand.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordPodlaOsCislo")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordPodlaOsCislo")
        End Try
        tmpCommand = Nothing
        DeleteRecordPodlaOsCislo = Vysledok
    End Function

    ''' <summary>
    ''' Removes rows with KodSposobSnim 'C' for one person and date, with no soft-delete option.
    ''' </summary>
    Public Function xxxxDeleteRecordPodlaOsCisloDatumPokrCD(ByVal oscislo As String, ByVal datum As Date) As Boolean
        Dim Vysledok As Boolean
        Dim strSQL As String
        Dim strWhere As String
        Dim tmpCommand As SqlClient.SqlCommand

        Vysledok = False
        tmpCommand = New SqlClient.SqlCommand
        tmpCommand.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                tmpCommand.Transaction = mDbConn.DBTransMSS
            End If

            strWhere = "OsCislo = @OsCislo AND VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(datum) & "' AND KodSposobSnim='C'"
            tmpCommand.Parameters.Add("@OsCislo", oscislo & "")
            strSQL = "DELETE FROM dsVstupSZ WHERE " & strWhere

            tmpCommand.CommandText = strSQL
            tmpCommand.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordPodlaOsCisloDatumPokrCD")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "VstupSZOp-DeleteRecordPodlaOsCisloDatumPokrCD")
        End Try
        tmpCommand = Nothing
        xxxxDeleteRecordPodlaOsCisloDatumPokrCD = Vysledok
    End Function



    ''' <summary>
    ''' Converts the rows currently in cisDataTable through CreateCisObj, in table order. An
    ''' exception on any row stops the loop and propagates, so no partial collection is returned.
    ''' </summary>
    Public Overloads Overrides Function CreateCisCollection() As Collection
        Dim col As Collection = New Collection
        Dim tmpSkup As VstupSZ
        Dim r As DataRow
        For Each r In cisDataTable.Rows
            tmpSkup = CreateCisObj(r)
            col.Add(tmpSkup)
        Next

        Return col
    End Function

    ''' <summary>
    ''' Passing True both enables reading textPrerusZak and stores the ClassSQL select in SQLOp.
    ''' Passing False still sets SQLOp.
    ''' </summary>
    Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
        MyBase.New()
        mTableName = "dsVstupSZ"
        Me.mOrderString = ""
        Me.mWhereString = ""
        mNacitatDoplneneStlpce = NacitatDoplneneStlpce
        SQLOp = ClassSQL()

    End Sub

    ''' <summary>
    ''' Leaves mNacitatDoplneneStlpce False and SQLOp Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsVstupSZ"
        Me.mOrderString = ""
        Me.mWhereString = ""

    End Sub

    ''' <summary>
    ''' Joins the employee on OsCislo (z) and the person named in ZmenaVstup (zz). Both joins are
    ''' left joins, so rows without a match are kept and get an empty name. Each full name
    ''' concatenates title, surname, first name and suffix with isnull to '' and trims the ends.
    ''' Example: Priezvisko "X", Meno "Y", titles NULL gives "X Y". textPrerusZak takes the
    ''' interruption name from dsPrerusenie when KodZak01 is NULL. Otherwise it takes the order name
    ''' from dsZakazka.
    ''' </summary>
    Private Function ClassSQL() As String
        Return "SELECT d.*, z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, " & _
               " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) " & _
               "as PriezviskoMeno, " & _
               " rtrim(ltrim(isnull(zz.Titul_p,'') + ' ' +  isnull(zz.Priezvisko,'') + ' ' + isnull(zz.Meno,'') + ' ' + isnull(zz.Titul_z,''))) " & _
               "as PriezviskoMenoZmena, " & _
               " textPrerusZak= case " & _
               " when KodZak01 is null then (select NazovPrerus as XXX from dsPrerusenie where dsPrerusenie.KodPrerus = Prerusenie) " & _
               "  else (select NazovZakazka from dsZakazka where dsZakazka.KodZakazka = KodZak01) " & _
               " End " & _
               " FROM dsVstupSZ d  " & _
               " left join dsZamestnanec z on (z.OsCislo=d.OsCislo)  " & _
               " left join dsZamestnanec zz on (zz.OsCislo=d.ZmenaVstup) "
    End Function


    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean

    End Function
End Class
