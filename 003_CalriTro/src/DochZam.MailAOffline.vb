' Turns the daily attendance overview held in TableDennyPrehlad into three kinds of output: an
' HTML table body built from cells that carry a value and colours, mail tables of employees who
' worked that day, and inserted or updated offline attendance records. The mail methods load the
' employee register through ZamestnanecOp, match each overview row to it by OsCislo, and replace
' the ByRef tables the caller passes with new ones. SpracovanieOffline writes one DochZamOA per
' overview row through DochZamOAOp. It inserts or updates depending on whether a record for that
' employee and date already exists. TableDennyPrehlad, TablePreruseniaZam, KodStlpcaOdprac and
' mIndexColPrerusDennyPrehlad are shared class state that must be filled before these methods run.
Partial Public Class DochZam

    ''' <summary>
    ''' Cell content for GetBodyDennyPrehladFormat: hodnota is the cell text, farbaB the background
    ''' colour and farbaT the text colour. An empty colour string means no attribute is written, and
    ''' the two-argument constructor leaves farbaT empty.
    ''' </summary>
    Private Class hf
        Public hodnota As String, farbaB As String, farbaT As String
        Public Sub New(ByVal h As String, ByVal f As String)
            hodnota = h
            farbaB = f
            farbaT = ""
        End Sub 'New
        Public Sub New(ByVal h As String, ByVal fB As String, ByVal fT As String)
            hodnota = h
            farbaB = fB
            farbaT = fT
        End Sub 'New
    End Class 'hf
    ''' <summary>
    ''' Builds only the tbody element, with one td for each column of each row. Every non-null cell
    ''' must hold an hf because it is cast directly, and a DBNull cell becomes a cell holding a
    ''' non-breaking space. hodnota is inserted as given, so it must already be valid HTML.
    ''' </summary>
    Private Function GetBodyDennyPrehladFormat(ByVal dTable As DataTable) As String
        Dim sb As New Text.StringBuilder("")
        sb.Append("<tbody>")
        Dim farbaB, farbaT As String
        Dim val As DochZam.hf
        For Each r As DataRow In dTable.Rows
            sb.Append("<tr>")
            For i As Integer = 0 To dTable.Columns.Count - 1
                farbaB = ""
                farbaT = ""
                If Not (r(i) Is DBNull.Value) Then
                    val = CType(r(i), DochZam.hf)
                    If val.farbaB <> "" Then
                        farbaB = " bgcolor=""" + val.farbaB + """ "
                    End If
                    If val.farbaT <> "" Then
                        farbaT = " style=""color:" + val.farbaT + """ "
                    End If
                    ' Empty text becomes &nbsp; so the cell still renders. Because hf is a class,
                    ' this writes into the object stored in the table, and the change remains
                    ' after the call.
                    If val.hodnota = "" Then
                        val.hodnota = "&nbsp;"
                    End If
                    ' Example: hf("8:00", "#FF0000") gives <td  bgcolor="#FF0000" >8:00</td>. Each
                    ' attribute string carries its own surrounding spaces, so the attributes can
                    ' be concatenated in any combination.
                    sb.AppendFormat("<td " + farbaT + farbaB + ">{0}</td>", val.hodnota)
                Else
                    sb.AppendFormat("<td>{0}</td>", "&nbsp;")
                End If
            Next
            sb.Append("</tr>")
        Next
        sb.Append("</tbody>")
        Return sb.ToString
    End Function

    'Tabulka musi byt predtym vyparavena
    Public Function SpracovanieMailOdprDoba(ByRef dt As System.Data.DataTable, ByRef dtPrerus As System.Data.DataTable)
        ' The whole employee register is loaded to resolve names. dt is then replaced by a new
        ' table, so the caller's variable ends up pointing at this table rather than at whatever
        ' was passed in.
        Dim ZamestnanecOpX As New ZamestnanecOp
        ZamestnanecOpX.Init(GlobalLibX.DBConnection, False, "", "", False)
        ZamestnanecOpX.LoadData()
        Dim dtZamOp As DataTable = ZamestnanecOpX.cisDataTable
        dt = New System.Data.DataTable
        dt.Columns.Add("OsCisloZam", GetType(String))
        dt.Columns.Add("MenoZam", GetType(String))
        dt.Columns.Add("Prichod", GetType(String))
        dt.Columns.Add("Odchod", GetType(String))
        dt.Columns.Add("Odpracovane", GetType(String))
        Dim ZamestnanecARowX, ZamestnanecRowX2 As DataRow
        Dim arZamOp() As DataRow
        For Each ZamestnanecARowX In TableDennyPrehlad.Rows
            arZamOp = dtZamOp.Select("OsCislo='" & ZamestnanecARowX("OsCislo") & "'")
            ' A row is kept only when its OsCislo matches exactly one register entry and the
            ' worked time in column KodStlpcaOdprac converts to more than zero seconds. Rows with
            ' no match, several matches or zero worked time are left out. Appending "" turns
            ' DBNull into an empty string before conversion.
            If arZamOp.Length = 1 _
                AndAlso HMTime.StringToSek(ZamestnanecARowX(KodStlpcaOdprac) & "") > 0 Then
                ZamestnanecRowX2 = dt.NewRow
                ZamestnanecRowX2("OsCisloZam") = ZamestnanecARowX("OsCislo")
                ZamestnanecRowX2("MenoZam") = GlobalLibX.CeleMenoZam(arZamOp(0))
                ZamestnanecRowX2("Prichod") = ZamestnanecARowX("Prichod")
                ZamestnanecRowX2("Odchod") = ZamestnanecARowX("Odchod")
                ' The worked time is reformatted by HMTime.FormatHHMM, while Prichod and Odchod
                ' are copied unchanged.
                ZamestnanecRowX2("Odpracovane") = HMTime.FormatHHMM(ZamestnanecARowX(KodStlpcaOdprac) & "")
                dt.Rows.Add(ZamestnanecRowX2)
            End If
        Next ZamestnanecARowX
        ' The caller receives the same TablePreruseniaZam reference, not a copy, so changes made
        ' through dtPrerus also affect the class's table.
        dtPrerus = TablePreruseniaZam
    End Function

    Public Function SpracovanieMailPrerusenia(ByRef dt As System.Data.DataTable)
        Dim ZamestnanecOpX As New ZamestnanecOp
        ZamestnanecOpX.Init(GlobalLibX.DBConnection, False, "", "", False)
        ZamestnanecOpX.LoadData()
        Dim dtZamOp As DataTable = ZamestnanecOpX.cisDataTable

        dt = New System.Data.DataTable
        dt.Columns.Add("OsCisloZam", GetType(String))
        dt.Columns.Add("MenoZam", GetType(String))
        dt.Columns.Add("Datum", GetType(String))
        dt.Columns.Add("Cas", GetType(String))
        dt.Columns.Add("Terminal", GetType(String))
        dt.Columns.Add("Prerus", GetType(String))
        Dim ZamestnanecARowX, ZamestnanecRowX2 As DataRow
        Dim arZamOp() As DataRow
        ' Overview rows are filtered as in SpracovanieMailOdprDoba: exactly one register match and
        ' worked time above zero.
        For Each ZamestnanecARowX In TableDennyPrehlad.Rows
            arZamOp = dtZamOp.Select("OsCislo='" & ZamestnanecARowX("OsCislo") & "'")
            If arZamOp.Length = 1 _
                AndAlso HMTime.StringToSek(ZamestnanecARowX(KodStlpcaOdprac) & "") > 0 Then
                ZamestnanecRowX2 = dt.NewRow
                ZamestnanecRowX2("OsCisloZam") = ZamestnanecARowX("OsCislo")
                ZamestnanecRowX2("MenoZam") = GlobalLibX.CeleMenoZam(arZamOp(0))
                ZamestnanecRowX2("Prichod") = ZamestnanecARowX("Prichod")
                ZamestnanecRowX2("Odchod") = ZamestnanecARowX("Odchod")
                ZamestnanecRowX2("Odpracovane") = HMTime.FormatHHMM(ZamestnanecARowX(KodStlpcaOdprac) & "")
                dt.Rows.Add(ZamestnanecRowX2)
            End If
        Next ZamestnanecARowX

    End Function

    ''' <summary>
    ''' Saves the overview to the offline store, one record per row of TableDennyPrehlad. If a row's
    ''' Datum is null or not a date, CDate throws and the loop stops at that row.
    ''' </summary>
    Public Function SpracovanieOffline() As Object
        Dim r As DataRow
        Dim DochZamOOpX As DochZamOAOp
        Dim GDochZamOA As DochZamOA
        For Each r In TableDennyPrehlad.Rows
            ' A new DochZamOAOp is created for each row, so its WhereString and loaded table
            ' concern only that employee on that day.
            DochZamOOpX = New DochZamOAOp("dsDochZamO")
            DochZamOOpX.Init(GlobalLibX.DBConnection, False, "", "", False)
            ' Apostrophes in OsCislo are doubled so the SQL literal stays well formed, for example
            ' A'1 becomes A''1. The date is written through MakeSQLDateFormat.
            DochZamOOpX.WhereString = "OsCislo='" & Replace(r("OsCislo") & "", "'", "''") & "' AND Datum='" & CGlobalLibrary.MakeSQLDateFormat(CDate(r("Datum"))) & "'"
            DochZamOOpX.LoadData()

            GDochZamOA = New DochZamOA
            ' The record is built from the overview row, using the worked-time column
            ' KodStlpcaOdprac and the interruption column index mIndexColPrerusDennyPrehlad.
            GDochZamOA = CType(DochZamOOpX.CreateObjPartRowO(r, KodStlpcaOdprac, mIndexColPrerusDennyPrehlad), DochZamOA)

            ' An empty result means nothing is stored yet for this employee and date, so the
            ' record is inserted; otherwise it is updated. Running the method again therefore
            ' updates existing records instead of adding new ones.
            If DochZamOOpX.cisDataTable.Rows.Count = 0 Then
                DochZamOOpX.InsertRecord(GDochZamOA)
            Else
                DochZamOOpX.UpdateRecord(GDochZamOA)
            End If
            DochZamOOpX = Nothing
        Next r
    End Function

    Public Sub VytvorTableExportNadcas73(ByRef TableUdaje As DataTable)
        ' Adds the fifteen text columns of the overtime export to a table the caller supplies.
        ' DataTable.Columns.Add throws DuplicateNameException if any of these names already
        ' exists, so call this once per table.
        TableUdaje.Columns.Add("OsCislo2", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("MC", GetType(String))
        TableUdaje.Columns.Add("UtilizationLevel", GetType(String))
        TableUdaje.Columns.Add("JCLevel", GetType(String))
        TableUdaje.Columns.Add("StandBy", GetType(String))
        TableUdaje.Columns.Add("DirectSupervisor", GetType(String))
        TableUdaje.Columns.Add("ProcessManager", GetType(String))
        TableUdaje.Columns.Add("HRBP", GetType(String))
        TableUdaje.Columns.Add("Date", GetType(String))
        TableUdaje.Columns.Add("TypeOfDay", GetType(String))
        TableUdaje.Columns.Add("StartingTime", GetType(String))
        TableUdaje.Columns.Add("EndingTime", GetType(String))
        TableUdaje.Columns.Add("TotalTime", GetType(String))
        TableUdaje.Columns.Add("ReasonDateOfSigningOvertimeAgreement", GetType(String))
    End Sub

    ''' <summary>
    ''' The codes are not contiguous (0, 1, 3, 9), so code that stores or compares them must use
    ''' these exact values.
    ''' </summary>
    Private Enum eAutKorDoby As Integer
        eIn = 0
        eOut = 1
        eInPred = 3
        eAlg = 9
    End Enum

    Private Enum eKoniecPruznaKlzava As Integer
        ePodlaFikt = 0
        ePodlaDF = 1
        ePodlaDF2 = 2
        ePodlaKonstZamPrerusKon = 3
    End Enum

    ''' <summary>
    ''' eInyInt is 0, so an unassigned ePoradieIntervalu variable reads as eInyInt, and ePoslInt is
    ''' 9 rather than the next number in sequence.
    ''' </summary>
    Private Enum ePoradieIntervalu As Integer
        ePrvyInt = 1
        eJedenInt = 2
        ePoslInt = 9
        eInyInt = 0
    End Enum

    Private Enum eTypKor As Integer
        odprac = 0
        prerus = 1
        pripl = 2
    End Enum

    Public Delegate Sub OnNeskPrichodNezadanyMailVedEventHandler()
    Public Delegate Sub OnNeskPrichodNenasloVedEventHandler()
    ''' <summary>
    ''' oznam is passed ByRef, so a handler can replace the text the raiser sees after the call.
    ''' </summary>
    Public Delegate Sub OnNeskPrichodNenasloZamEventHandler(ByRef oznam As String)
    Public Delegate Sub OnPridajProtokolEventHandler(ByVal OsCislo As String, ByVal Text As String)
    Public Delegate Sub OnShowMessageEventHandler(ByVal msg As String)
    Public Delegate Sub OnWriteLogFileEventHandler(ByVal Text As String)
    Public Delegate Sub OnWriteSysLogFileEventHandler(ByVal Text As String)
    Public Delegate Sub OnMessageExceptionEventHandler(ByVal excp As CDSException)

End Class

#Region "Offline"
''' <summary>
''' Flat record of one employee's attendance for one day, returned by CreateObjPartRowO in
''' SpracovanieOffline and passed to InsertRecord or UpdateRecord. Every field except Datum and
''' DatumEvid is a String, so times and amounts are carried as text.
''' </summary>
Public Class DochZamOA
    Public Datum As Date
    Public Chyba As String
    Public OsCislo, Sviatok, Den, KodKal, KorDoba, DobaPreDen, Fond, GrVyhodnotPri, GrVyhodnotOdch As String
    Public Prichod, Odchod, ManualEvidPrer, KorekciaDenPrehl, PrikazNadcas, Odprac, OdpracPracovisko As String
    Public OdpracNahrada, NeodpracSv, PM, NadcasDenny, PopolPrip, NocnyPrip, OdpracIPp, OdpracISv, OdpracISvPp As String
    Public OdpracISo, OdpracINe As String
    Public C1, C2, C3, C4, C5 As String
    Public MzZvPp, MzZvSo, MzZvNe, MzZvSv, MzZvSvPp As String
    Public OdpracPrerusenie, OdpracPreruseniePrip, OdpracovaneCezPauzu, Tolerancia, Poznamka, NocnaDoba, NeodpracSoZapoc As String
    Public OdprCezSv, PrikazPohot, Pohot, PohotOdprac As String
    Public ZoznamPrerus As String
    Public DatumEvid As Date
End Class
''' <summary>
''' Holds an employee number together with a text.
''' </summary>
Public Class OnPP
    Public OsCislo, text As String
End Class
#End Region
