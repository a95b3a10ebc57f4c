''' <summary>
''' Short example of ControlLib: a list of employees in netBrowseDet over a DataTable, filtered by
''' the month chosen in netObdobie, with a detail of netEditBox and netDateBox boxes.
''' </summary>
Module Priklad
    Sub Main()
        ' The controls write and read dates the Slovak way (d.M.yyyy), as the program does.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("sk-SK")
        Application.EnableVisualStyles()
        Application.Run(New frmPriklad)
    End Sub
End Module

Public Class frmPriklad
    Inherits Form

    Private WithEvents obdobie As New netObdobie
    Private WithEvents zoznam As New netBrowseDet
    Private WithEvents eOsCislo As New netEditBox
    Private WithEvents ePriezvisko As New netEditBox
    Private WithEvents eOrg As New netEditBox
    Private WithEvents eNastup As New netDateBox
    Private mZam As New DataTable("dsZam")
    Private mOrg As New DataTable("dsOrg")
    Private mView As DataView

    Public Sub New()
        Text = "ControlLib – príklad"
        ClientSize = New Size(700, 420)
        mOrg.Columns.Add("KodOrg")
        mOrg.Columns.Add("NazovOrg")
        mOrg.Rows.Add("10", "Výroba")
        mOrg.Rows.Add("20", "Sklad")
        mOrg.Rows.Add("30", "Účtovníctvo")
        mZam.Columns.Add("OsCislo")
        mZam.Columns.Add("Priezvisko")
        mZam.Columns.Add("KodOrg")
        mZam.Columns.Add("Nastup", GetType(Date))
        mZam.Rows.Add("101", "Novák", "10", #1/15/2026#)
        mZam.Rows.Add("102", "Kováčová", "20", #1/20/2026#)
        mZam.Rows.Add("103", "Horváth", "10", #2/3/2026#)
        mZam.Rows.Add("104", "Tóthová", "30", #2/17/2026#)
        mView = New DataView(mZam)

        obdobie.Location = New Point(8, 8)
        obdobie.Size = New Size(300, 24)
        obdobie.Init(netObdobie.eTypObdobia.eRokMesiac)
        obdobie.SetObdobieZDatumu(#2/1/2026#)

        NastavBox(eOsCislo, "Os. číslo", 60, 28)
        eOsCislo.NumericValue = True
        eOsCislo.IntPlaces = 5
        eOsCislo.VisibleSelectBox = False
        NastavBox(ePriezvisko, "Priezvisko", 150, 56)
        ePriezvisko.Upper1Char = True
        ePriezvisko.VisibleSelectBox = False
        NastavBox(eOrg, "Stredisko", 50, 84)
        eOrg.AcceptableChars = "0123456789"
        eNastup.Location = New Point(100, 40 + 193 + 112)
        Dim lbl As New Label With {.Text = "Nástup", .Location = New Point(16, 40 + 193 + 115), .AutoSize = True}
        Controls.Add(lbl)
        Controls.Add(eNastup)

        zoznam.Location = New Point(8, 40)
        zoznam.Size = New Size(684, 372)
        Controls.Add(zoznam)
        Controls.Add(obdobie)

        Dim stlpce As New Collection
        stlpce.Add(New CDataGridAColumn("OsCislo", "Os. číslo", 70))
        stlpce.Add(New CDataGridAColumn("Priezvisko", "Priezvisko", 160))
        stlpce.Add(New CDataGridAColumn("KodOrg", "Stredisko", 70))
        stlpce.Add(New CDataGridAColumn("Nastup", "Nástup", 90))
        Filtruj()
        zoznam.Init(eBrowseDetailMod.modEditacia, mView, stlpce)
    End Sub

    Private Sub NastavBox(ByVal box As netEditBox, ByVal popis As String, ByVal sirka As Integer, ByVal riadok As Integer)
        Dim lbl As New Label With {.Text = popis, .Location = New Point(16, 40 + 193 + riadok + 3), .AutoSize = True}
        box.TextBoxWidth = sirka
        box.Location = New Point(100, 40 + 193 + riadok)
        box.Size = New Size(400, 22)
        Controls.Add(lbl)
        Controls.Add(box)
    End Sub

    ' The list shows the employees who started in the chosen period.
    Private Sub Filtruj()
        Dim od As Date, po As Date
        obdobie.GetObdobieOdDo(od, po)
        mView.RowFilter = "Nastup >= #" & Format(od, "MM/dd/yyyy") & "# AND Nastup <= #" & Format(po, "MM/dd/yyyy") & "#"
    End Sub

    Private Sub obdobie_OnChange(ByRef obj As Object) Handles obdobie.OnChange
        Filtruj()
    End Sub

    Private Sub zoznam_OnShowDetail(ByVal current As Object) Handles zoznam.OnShowDetail
        Dim r As DataRowView = TryCast(current, DataRowView)
        eOsCislo.tbText = If(r Is Nothing, "", r("OsCislo") & "")
        ePriezvisko.tbText = If(r Is Nothing, "", r("Priezvisko") & "")
        eOrg.tbText = If(r Is Nothing, "", r("KodOrg") & "")
        eOrg.Caption = NazovOrg(eOrg.tbText)
        eNastup.DateValue = If(r Is Nothing, Nothing, r("Nastup"))
    End Sub

    Private Sub zoznam_OnEnableDetail(ByVal enableDetail As Boolean) Handles zoznam.OnEnableDetail
        eOsCislo.EnableEdit = enableDetail
        ePriezvisko.EnableEdit = enableDetail
        eOrg.EnableEdit = enableDetail
        eNastup.EnableEdit = enableDetail
    End Sub

    Private Sub zoznam_OnVlozit(ByRef obj As Object) Handles zoznam.OnVlozit
        eOsCislo.Clear()
        ePriezvisko.Clear()
        eOrg.Clear()
        eNastup.DateValue = Today
        eOsCislo.TextBoxFocus()
    End Sub

    Private Sub zoznam_OnOpravit(ByRef obj As Object) Handles zoznam.OnOpravit
        ePriezvisko.TextBoxFocus()
    End Sub

    Private Sub zoznam_OnOdstranit(ByRef obj As Object) Handles zoznam.OnOdstranit
        Dim r As DataRowView = TryCast(zoznam.CurrentObject, DataRowView)
        If r IsNot Nothing Then r.Delete()
        zoznam.RefreshControl()
    End Sub

    Private Sub zoznam_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles zoznam.OnPotvrdit
        If eOsCislo.tbText = "" Then
            MsgBox("Zadajte osobné číslo.")
            pokracuj = False
            Exit Sub
        End If
        Dim r As DataRow = If(novyzaznam, mZam.NewRow, CType(zoznam.CurrentObject, DataRowView).Row)
        r("OsCislo") = eOsCislo.tbText
        r("Priezvisko") = ePriezvisko.tbText
        r("KodOrg") = eOrg.tbText
        r("Nastup") = eNastup.DateValue
        If novyzaznam Then mZam.Rows.Add(r)
    End Sub

    Private Sub zoznam_OnZrusit() Handles zoznam.OnZrusit
        zoznam.ShowDetail()
    End Sub

    ' The caption of the centre box shows the centre's name, as a lookup in 005 does.
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        If Not validate Then
            Dim kody As String = ""
            For Each r As DataRow In mOrg.Rows
                kody = kody & r("KodOrg") & " – " & r("NazovOrg") & vbCrLf
            Next
            text = InputBox(kody, "Stredisko", text)
        End If
        popis = NazovOrg(text)
        focusTextBox = text <> "" AndAlso popis = ""
    End Sub

    Private Function NazovOrg(ByVal kod As String) As String
        Dim r() As DataRow = mOrg.Select("KodOrg = '" & Replace(kod, "'", "''") & "'")
        Return If(r.Length = 1, r(0)("NazovOrg") & "", "")
    End Function
End Class
