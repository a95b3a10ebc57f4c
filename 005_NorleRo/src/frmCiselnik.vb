Option Compare Text

Imports CalriTro
Imports ControlLib

''' <summary>
''' Code list over one CalriTro Op class, in the manner of frmZamZaradenie2: a netBrowseDet grid with
''' its detail boxes, insert, edit, delete, select (VyberZCiselnika, OnVybranyZaznam) and export to
''' Excel. The code-list forms that the program opens and no file held are built on it; each names
''' its Op class, table, key column and columns in New.
''' </summary>
Public Class frmCiselnik
    Inherits System.Windows.Forms.Form

    Public ModFormulara As ControlLib.eBrowseDetailMod = ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled
    Public VybranyObjekt As Object
    Public WhereString As String = ""
    Public OrderString As String = ""
    Public MultiVyber As Boolean = False
    Public Event OnVybranyZaznam()

    ''' <summary>Op class by full name, its table, the key column (filled by the database when
    ''' KlucAutomaticky) and the columns shown: name, caption, width.</summary>
    Protected TriedaOp As String
    Protected TabulkaDB As String
    Protected KlucStlpec As String
    Protected KlucAutomaticky As Boolean = False
    Protected Stlpce As New List(Of Object())

    Protected WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Protected mCisM As Object
    Protected mTableM As DataTable
    Private mBoxy As New Dictionary(Of String, TextBox)
    Private mColSearchName As String = ""
    Private mSearchValue As String = ""

    Protected Sub Stlpec(ByVal nazov As String, ByVal popis As String, Optional ByVal sirka As Integer = 100)
        Stlpce.Add(New Object() {nazov, popis, sirka})
    End Sub

    Public Overloads Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection
        If dbConn Is Nothing OrElse dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If
        mColSearchName = ColSearchName
        mSearchValue = SearchValue
        Cursor.Current = Cursors.WaitCursor
        Try
            mCisM = Activator.CreateInstance(GetType(CBaseClass).Assembly.GetType(TriedaOp, True))
            mCisM.TableName = TabulkaDB
            mCisM.Init(dbConn, False, WhereString, OrderString, False)
            mCisM.LoadData()
            mTableM = mCisM.cisDataTable
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
            Cursor.Current = Cursors.Default
            Return False
        End Try

        Me.Text = Main.GlobalLib.PrelozTextSlovnik(Me.Text)
        Me.ClientSize = New Size(760, 480)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.KeyPreview = True
        Dim pnlDetail As New Panel With {.Dock = DockStyle.Bottom, .Height = 12 + 26 * ((Stlpce.Count + 1) \ 2)}
        Dim colstyles As New Collection
        For i As Integer = 0 To Stlpce.Count - 1
            Dim oCol As New ControlLib.CDataGridAColumn
            oCol.MappingName = Stlpce(i)(0)
            oCol.HeaderText = Main.GlobalLib.PrelozTextSlovnik(Stlpce(i)(1))
            oCol.Width = Stlpce(i)(2)
            oCol.NullText = ""
            colstyles.Add(oCol)
            Dim lbl As New Label With {.Text = oCol.HeaderText, .AutoSize = False, .Width = 120, .Left = 8 + 370 * (i Mod 2), .Top = 10 + 26 * (i \ 2)}
            Dim box As New TextBox With {.Width = 230, .Left = lbl.Left + 124, .Top = lbl.Top - 3, .ReadOnly = True}
            pnlDetail.Controls.Add(lbl)
            pnlDetail.Controls.Add(box)
            mBoxy(Stlpce(i)(0)) = box
        Next
        netBrowseDetail1 = New ControlLib.netBrowseDet With {.Dock = DockStyle.Fill}
        Me.Controls.Add(netBrowseDetail1)
        Me.Controls.Add(pnlDetail)
        netBrowseDetail1.EnableMultiSelection = MultiVyber
        netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Export"))
        netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
        netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
        Return True
    End Function

    Private Function AktualnyObjekt(ByVal row As Object) As Object
        Try
            Return mCisM.CreateCisObj(row)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-CreateCisObj"))
            Return Nothing
        End Try
    End Function

    Private Sub Obnov(Optional ByVal kluc As String = "")
        mCisM.Refresh()
        netBrowseDetail1.RefreshControl()
        If kluc <> "" Then netBrowseDetail1.FindRow(KlucStlpec, kluc, 0)
    End Sub

    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        For Each kv In mBoxy
            kv.Value.Text = If(current Is Nothing, "", current.Row(kv.Key) & "")
        Next
    End Sub

    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enableDetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        For Each kv In mBoxy
            kv.Value.ReadOnly = Not enableDetail OrElse (KlucAutomaticky AndAlso kv.Key = KlucStlpec)
        Next
    End Sub

    Private Sub netBrowseDetail1_OnVlozit(ByRef obj As Object) Handles netBrowseDetail1.OnVlozit
        For Each kv In mBoxy
            kv.Value.Text = ""
        Next
    End Sub

    ''' <summary>
    ''' The record is built by the Op from a row holding the boxes' values; a new record starts from
    ''' an empty row, an edited one from the current row, so columns without a box keep their values.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim r As DataRow = mTableM.NewRow()
        If Not novyzaznam AndAlso netBrowseDetail1.CurrentObject IsNot Nothing Then r.ItemArray = netBrowseDetail1.CurrentObject.Row.ItemArray
        Try
            For Each kv In mBoxy
                If KlucAutomaticky AndAlso kv.Key = KlucStlpec Then Continue For
                Dim col As DataColumn = mTableM.Columns(kv.Key)
                If kv.Value.Text.Trim = "" Then
                    r(col) = If(col.DataType Is GetType(String), CObj(""), DBNull.Value)
                Else
                    r(col) = Convert.ChangeType(kv.Value.Text.Trim, col.DataType)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            pokracuj = False
            Exit Sub
        End Try
        Dim o As Object = AktualnyObjekt(r)
        If o Is Nothing Then pokracuj = False : Exit Sub
        Try
            If Not novyzaznam Then
                mCisM.UpdateRecord(o)
            ElseIf KlucAutomaticky Then
                Dim id As Integer
                mCisM.InsertRecord(o, id)
            Else
                mCisM.InsertRecord(o)
            End If
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            pokracuj = False
            Exit Sub
        End Try
        pokracuj = True
        Obnov(If(KlucAutomaticky, "", mBoxy(KlucStlpec).Text.Trim))
    End Sub

    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        netBrowseDetail1.RefreshControl()
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit(ByRef obj As Object) Handles netBrowseDetail1.OnOdstranit
        If mTableM.Rows.Count = 0 OrElse netBrowseDetail1.CurrentObject Is Nothing Then Exit Sub
        Dim o As Object = AktualnyObjekt(netBrowseDetail1.CurrentObject.Row)
        If o Is Nothing Then Exit Sub
        If CMsgText.MessageWDS("101") <> MsgBoxResult.Yes Then Exit Sub
        Try
            mCisM.DeleteRecord(o)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        End Try
        Obnov()
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        Obnov()
    End Sub

    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        If mTableM.Rows.Count = 0 Then Exit Sub
        If MultiVyber AndAlso netBrowseDetail1.SelectedRows IsNot Nothing AndAlso netBrowseDetail1.SelectedRows.Count > 0 Then
            For Each objrow As Object In netBrowseDetail1.SelectedRows
                VybranyObjekt = AktualnyObjekt(objrow)
                If VybranyObjekt IsNot Nothing Then RaiseEvent OnVybranyZaznam()
            Next
        Else
            VybranyObjekt = AktualnyObjekt(netBrowseDetail1.CurrentObject.Row)
            If VybranyObjekt IsNot Nothing Then RaiseEvent OnVybranyZaznam()
        End If
        Me.Close()
    End Sub

    Private Sub netBrowseDetail1_OnButton1(ByRef obj As Object) Handles netBrowseDetail1.OnButton1
        CGlobalFrm.ExportTableToXLS(Me, TabulkaDB, mTableM, , , , AddressOf NazovStlpca, )
    End Sub

    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        NewS = OldS
        For Each s In Stlpce
            If s(0) = OldS Then NewS = Main.GlobalLib.PrelozTextSlovnik(s(1))
        Next
        Return NewS
    End Function

    Private Sub frmCiselnik_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
