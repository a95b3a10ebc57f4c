' Lets the user build a list of KodPrerus codes, saves that list as the "ExportPrerNarok"
' application setting, and exports a spreadsheet with one row per employee and one column per
' chosen code. Init rebuilds TableZoznam from the saved setting and binds it to netBrowseDetail1.
' The add and remove handlers edit TableZoznam, and the confirm handler saves the codes and builds
' the export. The caller must fill ZoznamZam before confirming, because the export loops over its
' rows. Option Compare Text makes the = string comparisons below case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports System.Data.OleDb

Partial Public Class frmZamestnanciExportPrerNarok

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Holds the chosen codes with KodPrerus and NazovPrerus columns; it is the grid's data source
    ''' and the only input for the export's columns.
    ''' </summary>
    Private TableZoznam As DataTable
    Public ZoznamZam As DataTable
    Public Function Init() As Boolean
        Dim colstyles As Collection
        [Global].JazykovaVerzia(Me)
        'inicializujeme tabulku ak ju nemame, pre pripad ze chceme pridavat zamestnanca z nejakeho ineho okna 
        If TableZoznam Is Nothing Then
            TableZoznam = New DataTable
            TableZoznam.Columns.Add("KodPrerus", GetType(System.String))
            TableZoznam.Columns.Add("NazovPrerus", GetType(System.String))
        End If


        ' The setting is a "|"-joined list of codes as written by the confirm handler, for example
        ' "A|B" gives two codes.
        Dim s As String = GlobalLib.NacitajAppXMLNastavenie("ExportPrerNarok")
        If s <> "" Then
            Dim A() As String = Split(s, "|")
            Dim oper As New PrerusenieOP
            oper.Init(GlobalLib.DBConnection, False)
            oper.TableName = "dsPrerusenie"
            oper.LoadData()

            Dim i As Integer
            ' Codes are looked up in saved order, and only the first catalogue row with a matching
            ' code is imported; a saved code missing from the catalogue is silently dropped.
            For i = 0 To A.Length - 1
                For Each row As DataRow In oper.cisDataTable.Rows
                    If A(i).ToUpper = UCase(row("KodPrerus") & "") Then
                        ' ImportRow copies only values whose column names exist in TableZoznam, so
                        ' the catalogue's extra columns are discarded.
                        TableZoznam.ImportRow(row)
                        Exit For
                    End If
                Next
            Next i
        End If

        ' colstyles is filled ByRef here and must exist before netBrowseDetail1.Init receives it.
        NastavGrid(colstyles)

        ModFormulara = eBrowseDetailMod.modEditacia
        'inicializujeme browse
        netBrowseDetail1.Init(ModFormulara, TableZoznam, colstyles)


        netBrowseDetail1.SetLastColWidth()
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať"))
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať"))
        netBrowseDetail1.ButtonOdstranit.Top = 70
        netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButtonOK, False)
        netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButtonZrusit, False)
        ' The reference date defaults to 1 January of the current year; the export picks each
        ' employee's calendar valid on this date.
        eDatum.DateValue = DateSerial(Now.Year, 1, 1)
        Return True
    End Function
    Private Sub frmZamestnanciExportPrerNarok_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim drNew As DataRow
        Dim zd As String
        Dim ImpTable As DataTable
        Dim dRow, row, rowP As DataRow

        ' Rebuilds the setting from the grid's current rows, so removed codes are forgotten and
        ' the next Init restores exactly this list.
        For Each dRow In TableZoznam.Rows
            If zd = "" Then
                zd = dRow("KodPrerus") & ""
            Else
                zd = zd & "|" & dRow("KodPrerus") & ""
            End If
        Next
        [Global].WriteAppXML("ExportPrerNarok", zd)

        Dim s As String

        ImpTable = New DataTable
        ImpTable.Columns.Add("osobne_cislo", GetType(System.String))
        ImpTable.Columns.Add("zamestnanec", GetType(System.String))
        'pridam stlpce podla vybranych prerusenij
        For Each dRow In TableZoznam.Rows
            ' Each code becomes a column name, so codes must be unique; the duplicate check in
            ' frmP_OnVybranyZaznam keeps Columns.Add from failing on a repeated name.
            ImpTable.Columns.Add(dRow("KodPrerus") & "", GetType(System.String))
        Next

        'idem prejst zamestnancov v zozname
        For Each row In ZoznamZam.Rows
            'vyberiem zamestnaneca kalendar
            s = " SELECT *  " & _
            " FROM dsZamKal " & _
            " LEFT JOIN dsKalendar on (dsZamKal.KodKal = dsKalendar.KodKal) " & _
            " WHERE dsZamKal.OsCislo= '" & Replace(row("OsCislo") & "", "'", "''") & "' AND " & _
            " DatZamKalOd <= '" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & _
            "' and ( DatZamKalDo >= '" & CGlobalLibrary.MakeSQLDateFormat(eDatum.DateValue) & "'  or DatZamKalDo is null) "

            Dim oper As New ZamKalOp
            oper.Init(GlobalLib.DBConnection, False)
            ' The query keeps only calendar assignments starting on or before eDatum and ending on
            ' or after it, or having no end date.
            oper.LoadData(s)
            ' Employees with no matching calendar get no row at all; when several match, only the
            ' first returned row is used.
            If oper.cisDataTable.Rows.Count >= 1 Then
                drNew = ImpTable.NewRow
                drNew("osobne_cislo") = row("OsCislo")
                drNew("zamestnanec") = row("Priezvisko") & " " & row("Meno")
                ' With a null DlzkaCelodenne the row is still added, but all code columns stay
                ' empty.
                If Not oper.cisDataTable.Rows(0).Item("DlzkaCelodenne") Is System.DBNull.Value Then
                    For Each rowP In TableZoznam.Rows
                        Dim jePrerusGrid As Boolean = True
                        If GlobalLib.Nastavenia.PrerusDOV <> "" Then
                            If GlobalLib.Nastavenia.PrerusDOV = rowP("KodPrerus") & "" Then
                                ' For the code equal to PrerusDOV the value is the seconds from
                                ' TimeToSek divided by 3600 and multiplied by 25; for example,
                                ' 28800 seconds gives 28800 / 3600 * 25 = 200.
                                drNew.Item(rowP("KodPrerus") & "") = HMTime.TimeToSek(oper.cisDataTable.Rows(0).Item("DlzkaCelodenne"), False) / 3600 * 25
                                jePrerusGrid = False
                            End If
                        End If
                        If jePrerusGrid Then
                            ' Every other code uses a factor of 7, so the same 28800 seconds gives
                            ' 56.
                            drNew.Item(rowP("KodPrerus") & "") = HMTime.TimeToSek(oper.cisDataTable.Rows(0).Item("DlzkaCelodenne"), False) / 3600 * 7
                        End If
                    Next
                End If
                ImpTable.Rows.Add(drNew)
            End If
        Next
        ' The file name ends with the current year, not the year of eDatum.
        CGlobalFrm.ExportTableToXLS(Me, "ImportNarokPreruseni" & Date.Now.Year, ImpTable)
        MsgBox("Prerušenia boli vyexportované.", MsgBoxStyle.Information)

    End Sub
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim Column As CDataGridAColumn

        Column = New CDataGridAColumn
        Column.MappingName = "KodPrerus"
        Column.HeaderText = GlobalLib.PrelozTextSlovnik("Kód org. útvaru")
        Column.Width = 150
        Column.NullText = ""
        colstyles.Add(Column)

        Column = New CDataGridAColumn
        Column.MappingName = "NazovPrerus"
        Column.HeaderText = GlobalLib.PrelozTextSlovnik("Názov")
        ' The name column gets only a width of 2, unlike the code column's 150.
        Column.Width = 2
        Column.NullText = ""
        colstyles.Add(Column)

    End Sub
    ''' <summary>
    ''' Declared WithEvents so that frmP_OnVybranyZaznam receives the selection events while the
    ''' picker dialog is open.
    ''' </summary>
    Private WithEvents frmP As frmPrerusenia

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        frmP = New frmPrerusenia
        frmP.ModFormulara = eBrowseDetailMod.modVyber
        frmP.MultiVyber = True
        ' The picker opens in selection mode with multi-select enabled, and its dialog is shown
        ' only if its Init succeeds.
        If frmP.Init("", "") Then
            frmP.ShowDialog(Me)
        End If
        frmP.Dispose()
        frmP = Nothing
    End Sub
    ''' <summary>
    ''' Runs for each OnVybranyZaznam the picker raises, and adds a row only if the code is not in
    ''' the grid yet.
    ''' </summary>
    Private Sub frmP_OnVybranyZaznam() Handles frmP.OnVybranyZaznam
        'ak sa uz take prerusanie v gride nenachadza tak pridam
        If TableZoznam.Select("KodPrerus='" & Replace(frmP.VybranyObjekt.KodPrerus & "", "'", "''") & "'").Length = 0 Then
            'pridanie radku do gridu
            Dim drNew As DataRow
            drNew = TableZoznam.NewRow
            drNew.Item("KodPrerus") = frmP.VybranyObjekt.KodPrerus
            drNew.Item("NazovPrerus") = frmP.VybranyObjekt.NazovPrerus
            TableZoznam.Rows.Add(drNew)
        End If
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the grid's current row from TableZoznam; the remove button stays enabled only while
    ''' rows are left.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        'start - zmazanie v datovej-neplatnej tabulke
        TableZoznam.Rows.Remove(netBrowseDetail1.CurrentObject.Row)

        'end - zmazanie z datovej tabulky
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If

        netBrowseDetail1.GridFocus()

    End Sub


End Class
