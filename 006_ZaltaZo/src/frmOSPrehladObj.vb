' Shows, in a grid, the total ordered quantity per date and meal number from osObjed for one
' Monday-to-Sunday week. Init finds the current week's Monday and calls ZobrazObj once without
' refresh, which creates the DataTable and sets up the grid's font and columns. The previous, next
' and current-week buttons move the stored Monday and call ZobrazObj with refresh, which clears
' and refills that same table while grid binding is suspended. Init must therefore run before any
' button is used, because refresh expects the table to exist already.
Imports System.Data.SqlClient

Public Class frmOSPrehladObj

    ''' <summary>
    ''' Monday of the week shown; each query covers this day plus six more.
    ''' </summary>
    Private aktDatumPondelok As Date
    Private sTable As DataTable

    ''' <summary>
    ''' Sunday's DayOfWeek of 0 becomes 7, so Sunday goes back six days to the Monday before it;
    ''' Wednesday (3) goes back two days.
    ''' </summary>
    Private Function VratAktPondelok() As Date
        Dim dat As Date
        Dim denTyzdna As Integer
        Dim den As Integer

        dat = Date.Today()

        denTyzdna = dat.DayOfWeek    '(Nedela, Pondelok, ... , Sobota)

        If (denTyzdna < 1) Then
            denTyzdna = denTyzdna + 7   '(Pondelok, Utorok, ... , Nedela)
        End If

        den = denTyzdna - 1
        VratAktPondelok = dat.AddDays(-den)
    End Function

    Public Function Init() As Boolean
        aktDatumPondelok = VratAktPondelok
        If (ZobrazObj() = False) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each MappingName must match a column name or alias returned by the SELECT in ZobrazObj.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstylesSP As Collection)
        Dim cstyle As CDataGridAColumn

        cstyle = New CDataGridAColumn()
        cstyle.MappingName = "DatumObj"
        cstyle.HeaderText = "Dátum"
        cstyle.Width = 170
        cstyle.NullText = ""
        colstylesSP.Add(cstyle)
        cstyle = Nothing
        cstyle = New CDataGridAColumn()
        cstyle.MappingName = "CisloJedlaJL"
        cstyle.HeaderText = "Č. jedla"
        cstyle.Width = 150
        cstyle.NullText = ""
        colstylesSP.Add(cstyle)
        cstyle = Nothing
        cstyle = New CDataGridAColumn()
        cstyle.MappingName = "SUMAOBJ"
        cstyle.HeaderText = "Objednané"
        cstyle.Width = 10
        cstyle.NullText = ""
        colstylesSP.Add(cstyle)
        cstyle = Nothing
    End Sub

    Private Sub cmdZatvorit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZatvorit.Click
        Me.Close()
    End Sub

    Private Sub cmdMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMinus.Click
        ' Refresh mode reuses the table and the grid setup made by the first load.
        aktDatumPondelok = DateAdd(DateInterval.Day, -7, aktDatumPondelok)
        ZobrazObj(True)
    End Sub

    Private Sub cmdPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlus.Click
        aktDatumPondelok = DateAdd(DateInterval.Day, 7, aktDatumPondelok)
        ZobrazObj(True)
    End Sub

    Private Sub cmdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAkt.Click
        aktDatumPondelok = VratAktPondelok()
        ZobrazObj(True)
    End Sub

    ''' <summary>
    ''' Returns False when the connection cannot be opened or the query throws; query errors are
    ''' written to the protocol file first.
    ''' </summary>
    Private Function ZobrazObj(Optional ByVal refresh As Boolean = False) As Boolean
        Dim DbConn As SqlClient.SqlConnection
        Dim sqlSt, sqlWhereSt As String
        Dim DatAdapter As SqlDataAdapter
        Dim datumOd, datumDo As Date

        If Not DBConnectionOPEN(Me, DbConn, eTypConn.PRIMARY, True, True, "") Then
            Return False
        End If

        If refresh Then
            ' Binding stays suspended while the table is cleared and refilled, and is resumed on
            ' both the success and the error path.
            gridHistoria.SuspendBinding()
            sTable.Clear()
        Else
            sTable = New DataTable()
        End If

        datumOd = aktDatumPondelok
        datumDo = DateAdd(DateInterval.Day, 6, aktDatumPondelok)

        'zobraz OBDOBIE
        lblObd.Text = Format(datumOd, "dd.MM.yyyy") + " - " + Format(datumDo, "dd.MM.yyyy")

        sqlWhereSt = " WHERE DatumObj>=@datumOd AND DatumObj<=@datumDo "

        Try
            sqlSt = "SELECT DatumObj, CisloJedlaJL, sum(MnozstvoObj) as SUMAOBJ FROM osObjed " & sqlWhereSt & " GROUP BY DatumObj, CisloJedlaJL  ORDER BY DatumObj, CisloJedlaJL "

            DatAdapter = New SqlDataAdapter(sqlSt, DbConn)
            ' The dates are sent as typed parameters, not joined into the SQL text.
            DatAdapter.SelectCommand.Parameters.Add("@datumOd", SqlDbType.DateTime).Value = datumOd
            DatAdapter.SelectCommand.Parameters.Add("@datumDo", SqlDbType.DateTime).Value = datumDo
            ' nastavuje sa timeout - z konfiguraku
            DatAdapter.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            ' Fill adds rows to the table, so on refresh it only holds the new week because it was
            ' cleared above.
            DatAdapter.Fill(sTable)
        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(cptx)# " & ex.Message, "", False)
            If refresh Then gridHistoria.ResumeBinding()
            DBConnectionCLOSE(DbConn)
            Return False
        End Try
        DatAdapter.Dispose()
        DatAdapter = Nothing

        ' The grid's font, columns and mode are set only on the first load.
        If (refresh = False) Then
            gridHistoria.DataGrid.Font = New Font(gridHistoria.DataGrid.Font().FontFamily, 22)
            Dim coll As New Collection()
            NastavGrid(coll)
            gridHistoria.EnableMultiSelection = False
            gridHistoria.Init(eBrowseDetailMod.modZobraz, sTable, coll)
            gridHistoria.SetLastColWidth()
        Else
            gridHistoria.ResumeBinding()
            gridHistoria.SetLastColWidth()
        End If

        DBConnectionCLOSE(DbConn)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Return True
    End Function
End Class
