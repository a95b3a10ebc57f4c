' Lets the user edit two lists of interruption codes for export 46 and saves them back as one
' setting. Init reads "ZoznamPrerExport46" from the local app XML, or from the database parameter
' when the XML value is empty. It splits the setting into the two public tables and binds one grid
' to each table. The add buttons open frmPrerusenia for picking records, and each picked record is
' copied into its table. On confirm, the codes in both tables are joined again and written to the
' store chosen by the radio buttons.
Option Compare Text

Imports CalriTro
Imports ControlLib.netBrowseDet
Imports System.Windows.forms.datagridcolumnstyle
Imports ControlLib
Imports System.Data.SqlClient
Imports System.IO

Public Class frmDochZamExpZozPrer46

    Inherits AfrmOkZrusit

    ''' <summary>
    ''' The caller must assign both tables before Init, with columns KodPrerus, SkratkaPrerus and
    ''' NazovPrerus, because this form only adds rows to them and never creates them. Rows added or
    ''' removed stay in the tables even when the dialog is cancelled.
    ''' </summary>
    Public TableZoznamPrerKD As DataTable 'zoznam prerušení k diľu
    Public TableZoznamIneOdprac As DataTable 'zoznam iného odpracovaného prerušenia 

    ''' <summary>
    ''' These WithEvents fields hold the picker only while its dialog is open, so that its
    ''' OnVybranyZaznam event reaches the handlers below.
    ''' </summary>
    Private WithEvents frmPKD As frmPrerusenia
    Private WithEvents frmPO As frmPrerusenia

    ''' <summary>
    ''' Fills both tables from the stored setting, then configures both grids. The function never
    ''' assigns a return value, so it returns False.
    ''' </summary>
    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        Dim PovodnyZoZoznamExport36, PovodnyZoZoznamExport37, NovyPrerusiZoznam, AcomboKodPrerusenie As String
        Dim vConfigFile As Boolean
        Dim arrZoznamKD, arrZoznam, arrZoznamO As Collection
        Dim row As DataRow
        Dim zoZoznam46(), zoZoznamO46() As String
        Dim i As Integer

        PovodnyZoZoznamExport36 = ""
        PovodnyZoZoznamExport37 = ""
        ' The local XML value takes precedence. The database parameter is read only when the XML
        ' holds nothing.
        NovyPrerusiZoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport46")

        If NovyPrerusiZoznam = "" Then
            Main.GlobalLib.ReadDBParam("ZoznamPrerExport46", NovyPrerusiZoznam, False, False)
            vConfigFile = True
        Else
            vConfigFile = False
        End If

        ' The radio button shows where the setting was found, and that is where it will be saved
        ' again unless the user changes it. A value from XML selects opSaveXML; a value from the
        ' database selects opSaveDB.
        If Not vConfigFile Then     'uloženie do lokálneho config file
            opSaveXML.Checked = True
        Else
            opSaveDB.Checked = True
        End If

        ' The format is "codes1;codes2", with codes separated by "|". For example, "A|B;C" puts A
        ' and B into TableZoznamPrerKD and C into TableZoznamIneOdprac. Split of an empty string
        ' returns one empty element, which is why each segment is also checked against "".
        zoZoznam46 = Split(NovyPrerusiZoznam, ";")

        If zoZoznam46.Length > 0 Then
            PovodnyZoZoznamExport36 = zoZoznam46(0)
            If Not PovodnyZoZoznamExport36 = "" Then
                zoZoznamO46 = Split(PovodnyZoZoznamExport36, "|")
                For i = 0 To zoZoznamO46.Length - 1
                    AcomboKodPrerusenie = zoZoznamO46(i)
                    Dim prer46 As New Prerusenie
                    ' Single quotes in the code are doubled inside the filter. A row is added only
                    ' when the lookup returns exactly 1, so codes that no longer exist in the code
                    ' list are dropped silently and disappear on the next save.
                    If CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(AcomboKodPrerusenie, "'", "''") & "'", prer46, "", "", "", "", "", False, "") = 1 Then
                        If Not prer46 Is Nothing Then
                            row = TableZoznamPrerKD.NewRow
                            row.Item("KodPrerus") = prer46.KodPrerus
                            row.Item("SkratkaPrerus") = prer46.SkratkaPrerus
                            row.Item("NazovPrerus") = prer46.NazovPrerus
                            TableZoznamPrerKD.Rows.Add(row)
                            row = Nothing
                        End If
                    End If
                Next
            End If
        End If

        ' The second segment is optional. A setting with no ";" fills only the first table.
        If zoZoznam46.Length > 1 Then
            PovodnyZoZoznamExport37 = zoZoznam46(1)
            If Not PovodnyZoZoznamExport37 = "" Then
                zoZoznamO46 = Split(PovodnyZoZoznamExport37, "|")
                For i = 0 To zoZoznamO46.Length - 1
                    AcomboKodPrerusenie = zoZoznamO46(i)
                    Dim prer46 As New Prerusenie
                    If CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(AcomboKodPrerusenie, "'", "''") & "'", prer46, "", "", "", "", "", False, "") = 1 Then
                        If Not prer46 Is Nothing Then
                            row = TableZoznamIneOdprac.NewRow
                            row.Item("KodPrerus") = prer46.KodPrerus
                            row.Item("SkratkaPrerus") = prer46.SkratkaPrerus
                            row.Item("NazovPrerus") = prer46.NazovPrerus
                            TableZoznamIneOdprac.Rows.Add(row)
                            row = Nothing
                        End If
                    End If
                Next
            End If
        End If

        ' Each call builds a fresh column collection. Each grid therefore gets its own column
        ' style objects rather than sharing them.
        NastavGrid(arrZoznamKD)
        NastavGrid(arrZoznam)
        NastavGrid(arrZoznamO)

        gridKD.Init(eBrowseDetailMod.modEditacia, TableZoznamPrerKD, arrZoznamKD)
        gridKD.SetLastColWidth()

        gridKD.ButtonText(netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridKD.ButtonText(netBrowseDet.eButtons.btnOdstranit, Main.GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        gridKD.ButtonOdstranit.Top = 70
        gridKD.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

        gridO.Init(eBrowseDetailMod.modEditacia, TableZoznamIneOdprac, arrZoznamO)
        gridO.SetLastColWidth()

        gridO.ButtonText(netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridO.ButtonText(netBrowseDet.eButtons.btnOdstranit, Main.GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        gridO.ButtonOdstranit.Top = 70
        gridO.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

    End Function

    ''' <summary>
    ''' Replaces colstyles through ByRef with three columns bound to the table's fields. The last
    ''' column is given a width of 2 before SetLastColWidth is called on the grid.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection

        Dim TextColumn0 As New CDataGridAColumn()
        TextColumn0.MappingName = "KodPrerus"
        TextColumn0.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        TextColumn0.Width = 80
        TextColumn0.NullText = ""
        colstyles.Add(TextColumn0)

        Dim TextColumn1 As New CDataGridAColumn()
        TextColumn1.MappingName = "SkratkaPrerus"
        TextColumn1.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
        TextColumn1.Width = 110
        TextColumn1.NullText = ""
        colstyles.Add(TextColumn1)

        Dim TextColumn2 As New CDataGridAColumn()
        TextColumn2.MappingName = "NazovPrerus"
        TextColumn2.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        TextColumn2.Width = 2
        TextColumn2.NullText = ""
        colstyles.Add(TextColumn2)

    End Sub

    ''' <summary>
    ''' Nothing is written to the settings. Only the dialog result is set.
    ''' </summary>
    Private Sub frmDochZamExpZozPrer46_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Joins the codes of each table with "|" and the two lists with ";". This mirrors the format
    ''' that Init parses, so A and B plus C become "A|B;C". With both tables empty, the value saved
    ''' is ";".
    ''' </summary>
    Private Sub frmDochZamExpZozPrer46_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim vZoznam, vZoznamO As String
        Dim vConfig As Boolean
        Dim row As DataRow

        If TableZoznamPrerKD.Rows.Count > 0 Then
            For Each row In TableZoznamPrerKD.Rows
                ' vZoznam starts as Nothing. In VB, Nothing compares equal to "", so the first
                ' code is written without a leading separator.
                If vZoznam = "" Then
                    vZoznam = row("KodPrerus") & ""
                Else
                    vZoznam = vZoznam & "|" & row("KodPrerus") & ""
                End If
            Next
        End If

        If TableZoznamIneOdprac.Rows.Count > 0 Then
            For Each row In TableZoznamIneOdprac.Rows
                If vZoznamO = "" Then
                    vZoznamO = row("KodPrerus") & ""
                Else
                    vZoznamO = vZoznamO & "|" & row("KodPrerus") & ""
                End If
            Next
        End If

        If opSaveDB.Checked Then
            vConfig = True
        Else
            vConfig = False
        End If

        ' Saving to the database also clears the XML value. Init then falls through to the
        ' database parameter next time, instead of finding a stale local copy.
        If vConfig Then
            CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport46", vZoznam & ";" & vZoznamO)
            Main.Global.WriteAppXML("ZoznamPrerExport46", "")
        Else
            Main.Global.WriteAppXML("ZoznamPrerExport46", vZoznam & ";" & vZoznamO)
        End If

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub frmDochZamExpZozPrer46_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()

        ' F1 opens this form's topic in the application help file.
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamExpZozPrer46.htm")

    End Sub

    Private Sub gridKD_OnVlozit() Handles gridKD.OnVlozit

        ' Opens the picker in selection mode with multiple selection allowed. Chosen records
        ' arrive through frmPKD_OnVybranyZaznam while the dialog is open.
        frmPKD = New frmPrerusenia
        frmPKD.ModFormulara = eBrowseDetailMod.modVyber
        frmPKD.WhereString = "PrichodAN = 0 "
        frmPKD.MultiVyber = True
        If frmPKD.Init("", "") Then
            frmPKD.ShowDialog(Me)
        End If
        ' Releasing the field after the modal dialog closes stops further events from that
        ' instance.
        frmPKD = Nothing

    End Sub

    Private Sub gridO_OnVlozit() Handles gridO.OnVlozit

        frmPO = New frmPrerusenia
        frmPO.ModFormulara = eBrowseDetailMod.modVyber
        ' This list offers only records with PrichodAN = 0 and TypPrerus equal to '1' or '2'. The
        ' first list filters on PrichodAN alone.
        frmPO.WhereString = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        frmPO.MultiVyber = True
        If frmPO.Init("", "") Then
            frmPO.ShowDialog(Me)
        End If
        frmPO = Nothing

    End Sub

    Private Sub frmPKD_OnVybranyZaznam() Handles frmPKD.OnVybranyZaznam

        ' A code already in the table is skipped, so picking the same record twice does not create
        ' a duplicate row. The quote doubling keeps the Select filter valid for codes that contain
        ' an apostrophe.
        If TableZoznamPrerKD.Select("KodPrerus='" & Replace(frmPKD.VybranyObjekt.KodPrerus & "", "'", "''") & "'").Length = 0 Then
            Dim row As DataRow
            row = TableZoznamPrerKD.NewRow
            row.Item("KodPrerus") = frmPKD.VybranyObjekt.KodPrerus
            row.Item("SkratkaPrerus") = frmPKD.VybranyObjekt.SkratkaPrerus
            row.Item("NazovPrerus") = frmPKD.VybranyObjekt.NazovPrerus
            TableZoznamPrerKD.Rows.Add(row)
        End If

        If TableZoznamPrerKD.Rows.Count > 0 Then
            gridKD.ButtonEnable(eButtons.btnOdstranit, True)
        End If

    End Sub

    Private Sub frmPO_OnVybranyZaznam() Handles frmPO.OnVybranyZaznam

        If TableZoznamIneOdprac.Select("KodPrerus='" & Replace(frmPO.VybranyObjekt.KodPrerus & "", "'", "''") & "'").Length = 0 Then
            Dim row As DataRow
            row = TableZoznamIneOdprac.NewRow
            row.Item("KodPrerus") = frmPO.VybranyObjekt.KodPrerus
            row.Item("SkratkaPrerus") = frmPO.VybranyObjekt.SkratkaPrerus
            row.Item("NazovPrerus") = frmPO.VybranyObjekt.NazovPrerus
            TableZoznamIneOdprac.Rows.Add(row)
        End If

        If TableZoznamIneOdprac.Rows.Count > 0 Then
            gridO.ButtonEnable(eButtons.btnOdstranit, True)
        End If

    End Sub

    Private Sub gridKD_OnOdstranit() Handles gridKD.OnOdstranit

        ' Removes the row under the grid cursor. The remove button stays enabled only while rows
        ' remain, and focus returns to the grid.
        TableZoznamPrerKD.Rows.Remove(gridKD.CurrentObject.Row)

        If TableZoznamPrerKD.Rows.Count > 0 Then
            gridKD.ButtonEnable(eButtons.btnOdstranit, True)
        Else
            gridKD.ButtonEnable(eButtons.btnOdstranit, False)
        End If
        gridKD.GridFocus()

    End Sub

    Private Sub gridO_OnOdstranit() Handles gridO.OnOdstranit

        ' Same as the first grid: the current row is removed, and the remove button is disabled
        ' once the table is empty.
        TableZoznamIneOdprac.Rows.Remove(gridO.CurrentObject.Row)

        If TableZoznamIneOdprac.Rows.Count > 0 Then
            gridO.ButtonEnable(eButtons.btnOdstranit, True)
        Else
            gridO.ButtonEnable(eButtons.btnOdstranit, False)
        End If
        gridO.GridFocus()

    End Sub

End Class
