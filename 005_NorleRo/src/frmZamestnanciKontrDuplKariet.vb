Option Compare Text

Imports CalriTro

''' <summary>
''' Check of duplicate access cards (frmZamestnanci, Možnosti): the employees whose card number
''' (CisloKartyZam) another employee holds too, grouped by card, with export to MS Excel.
''' </summary>
Public Class frmZamestnanciKontrDuplKariet
    Inherits System.Windows.Forms.Form

    Private mTableM As DataTable

    ''' <summary>
    ''' Employees sharing a non-empty card number, ordered by card.
    ''' </summary>
    Public Const SQLDuplKarty As String = "SELECT CisloKartyZam, OsCislo, Priezvisko, Meno FROM dsZamestnanec " &
        "WHERE CisloKartyZam IN (SELECT CisloKartyZam FROM dsZamestnanec WHERE CisloKartyZam <> '' " &
        "GROUP BY CisloKartyZam HAVING COUNT(*) > 1) ORDER BY CisloKartyZam, OsCislo"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns False, after message 309, when no card is assigned twice, or when the load fails.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstyles As Collection

        Main.Global.JazykovaVerzia(Me)

        If Main.GlobalLib.DBConnection Is Nothing OrElse Main.GlobalLib.DBConnection.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        Dim CisOp As New ZamestnanecOp
        CisOp.TableName = "dsZamestnanec"
        CisOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Try
            CisOp.LoadData(SQLDuplKarty)
            mTableM = CisOp.cisDataTable
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
            Return False
        End Try

        If mTableM.Rows.Count = 0 Then
            CMsgText.MessageWDS("309")
            Return False
        End If

        NastavGrid(colstyles)
        netBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modZobraz, mTableM, colstyles)
        netBrowseDetail1.SetLastColWidth()
        Return True
    End Function

    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim oCol As ControlLib.CDataGridAColumn
        Dim stlpce(,) As String = {{"CisloKartyZam", "Číslo karty", "120"}, {"OsCislo", "Os. číslo", "80"},
                                    {"Priezvisko", "Priezvisko", "150"}, {"Meno", "Meno", "2"}}

        For i As Integer = 0 To stlpce.GetUpperBound(0)
            oCol = New ControlLib.CDataGridAColumn
            oCol.MappingName = stlpce(i, 0)
            oCol.HeaderText = Main.GlobalLib.PrelozTextSlovnik(stlpce(i, 1))
            oCol.Width = CInt(stlpce(i, 2))
            oCol.NullText = ""
            colstyles.Add(oCol)
        Next
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "DuplicitneKarty", mTableM)
    End Sub

    Private Sub frmZamestnanciKontrDuplKariet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
