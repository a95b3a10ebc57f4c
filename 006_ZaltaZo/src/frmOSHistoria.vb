' Shows today's issue records (osVydaj) in a grid, each with the ordering employee's number and
' name. Init opens the primary connection and runs a date-filtered query into a DataTable.
' NastavGrid then builds the column styles, and gridHistoria displays the table. The connection is
' closed on both the success and the failure path. The close button only closes the form.
Imports System.Windows.Forms
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports vb = Microsoft.VisualBasic

Public Class frmOSHistoria
    Public Function Init() As Boolean

        Dim SQLPrikaz As String = ""
        '###############################
        'inicializacia pripojenia na databazu
        Dim ConSQL As SqlConnection
        ' Init returns False without running the query when the primary connection cannot be
        ' opened.
        If DBConnectionOPEN(Me, ConSQL, eTypConn.PRIMARY, True, True, "") = False Then Return False

        Dim SQLAdapter As SqlDataAdapter
        Dim SQLTable As DataTable
        Try
            ' Both joins are LEFT JOINs, so an issue with no matching order or employee still
            ' appears, with OsCislo and ZamObjed empty.
            SQLPrikaz = "SELECT osVydaj.*, osObjed.OsCislo, dsZamestnanec.Meno + ' ' + dsZamestnanec.Priezvisko as ZamObjed " & _
                        "FROM osVydaj " & _
                        " LEFT JOIN osObjed on (osVydaj.IDObj = osObjed.IDObj ) " & _
                        " LEFT JOIN dsZamestnanec on (dsZamestnanec.OsCislo = osObjed.OsCislo ) " & _
                        " WHERE CONVERT(varchar(8),DatumVyd,112)=@Datum " & _
                        " ORDER BY DatumVyd DESC"
            '#########################
            'nacitanie dat do ADAPTERA
            SQLAdapter = New SqlDataAdapter(SQLPrikaz, ConSQL)
            SQLTable = New DataTable
            SQLAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            ' CONVERT style 112 turns DatumVyd into eight-digit year-month-day text, so
            ' FormatRRRRMMDD must produce the same form for the equality to match.
            SQLAdapter.SelectCommand.Parameters.AddWithValue("@Datum", FormatRRRRMMDD(Today))
            SQLAdapter.Fill(SQLTable)
        Catch ex As Exception
            ' On any query error the message is logged, the adapter is disposed if it was created,
            ' and the connection is closed before Init returns False.
            ZapisDoProtokolSuboru("#err(cptt)# " & ex.Message, "", False)
            If SQLAdapter IsNot Nothing Then SQLAdapter.Dispose()
            DBConnectionCLOSE(ConSQL)
            Return False
        End Try
        SQLAdapter.Dispose()
        SQLAdapter = Nothing

        '###############
        'definovanie stlpcov pre browse 
        Dim colstylesSP As New vb.Collection
        Me.NastavGrid(colstylesSP)
        '###############
        'inicializacia browse
        gridHistoria.EnableMultiSelection = False
        ' The grid opens in display mode over the filled table, using the columns from NastavGrid.
        gridHistoria.Init(eBrowseDetailMod.modZobraz, SQLTable, colstylesSP)
        gridHistoria.SetLastColWidth()
        DBConnectionCLOSE(ConSQL)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Return True

    End Function

    ''' <summary>
    ''' Columns appear in the order they are added. Each column's NullText is empty, so NULLs from
    ''' unmatched joins show blank.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstylesSP As vb.Collection)

        Dim colSQL As New CDataGridAColumn

        colSQL.MappingName = "DatumVyd"
        colSQL.HeaderText = "Výdaj"
        colSQL.Width = 150
        colSQL.NullText = ""
        colstylesSP.Add(colSQL)
        colSQL = Nothing

        colSQL = New CDataGridAColumn
        colSQL.MappingName = "CisloJedlaJL"
        colSQL.HeaderText = "Č.jedla"
        colSQL.Width = 50
        colSQL.NullText = ""
        colstylesSP.Add(colSQL)
        colSQL = Nothing

        colSQL = New CDataGridAColumn
        colSQL.MappingName = "MnozstvoVyd"
        colSQL.HeaderText = "Vydané"
        colSQL.Width = 50
        colSQL.NullText = ""
        colstylesSP.Add(colSQL)
        colSQL = Nothing

        colSQL = New CDataGridAColumn
        colSQL.MappingName = "OsCislo"
        colSQL.HeaderText = "Os.číslo"
        colSQL.Width = 100
        colSQL.NullText = ""
        colstylesSP.Add(colSQL)
        colSQL = Nothing

        colSQL = New CDataGridAColumn
        colSQL.MappingName = "ZamObjed"
        colSQL.HeaderText = "Zamestnanec"
        colSQL.Width = 50
        colSQL.NullText = ""
        colstylesSP.Add(colSQL)
        colSQL = Nothing

    End Sub

    Private Sub cmdZatvorit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZatvorit.Click
        Me.Close()
    End Sub
End Class
