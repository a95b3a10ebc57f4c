' Lets the user edit a list of interruption codes, each with a day-evaluation flag, for one of
' five modes chosen at Init. Init reads the list string for that mode from the application XML
' setting, or from a database parameter if the XML value is empty. It looks each code up, fills
' TableZoznam and binds it to the grid. Users add codes through a frmPrerusenia selection dialog,
' remove them, and toggle the flag by clicking its column. Confirming writes the table back as
' "code;flag|code;flag" to the XML setting or the database parameter chosen by the option buttons,
' and Option Compare Text makes the string tests case-insensitive.
Option Compare Text

Imports CalriTro

Public Class frmDochZamExpZozPrer2
    Inherits NorleRo.AfrmOkZrusit
    ''' <summary>
    ''' The caller must set this table, with columns KodPrerus, SkratkaPrerus, NazovPrerus and
    ''' VyhodnotitAkoDen, before Init; Init and the add handler only append rows to it, and the
    ''' confirm handler reads it back.
    ''' </summary>
    Public TableZoznam As DataTable
    Dim ModFormulara As ControlLib.eBrowseDetailMod
    Dim mMouseX, mMouseY As Integer
    ''' <summary>
    ''' Each value selects its own settings key, "ZoznamPrer" followed by the value's name, both
    ''' when loading in Init and when saving on confirm.
    ''' </summary>
    Public Enum eModZoznam2
        [Export]
        TlacA
        Export33
        Export41
        Export56
    End Enum
    ''' <summary>
    ''' Declared WithEvents so frmP_OnVybranyZaznam receives selections while the dialog opened by
    ''' the add button is shown.
    ''' </summary>
    Dim WithEvents frmP As frmPrerusenia
    ''' <summary>
    ''' Stores the mode passed to Init so the confirm handler saves under the same key the list was
    ''' loaded from.
    ''' </summary>
    Dim mModZoznam As eModZoznam2
    Public Function Init(ByVal modZobrazenia As eModZoznam2) As Boolean
        Dim i As Integer
        Dim ret As Integer
        Dim StrZoznam As String
        Dim localZdroj As Boolean
        Dim polozky() As String
        Dim polozkyPar() As String
        Dim row As DataRow
        Dim obj As Prerusenie

        mModZoznam = modZobrazenia


        Main.Global.JazykovaVerzia(Me)

        ' The XML setting has priority; only when it is empty is the database parameter read and
        ' the database marked as the source. If both are empty, opSaveDB is still checked and the
        ' list starts empty.
        Select Case modZobrazenia
            Case eModZoznam2.Export
                StrZoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport")
                If StrZoznam = "" Then
                    Main.GlobalLib.ReadDBParam("ZoznamPrerExport", StrZoznam)
                    localZdroj = True
                Else
                    localZdroj = False
                End If
            Case eModZoznam2.TlacA
                StrZoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerTlacA")
                If StrZoznam = "" Then
                    Main.GlobalLib.ReadDBParam("ZoznamPrerTlacA", StrZoznam)
                    localZdroj = True
                Else
                    localZdroj = False
                End If
            Case eModZoznam2.Export33
                StrZoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport33")
                If StrZoznam = "" Then
                    Main.GlobalLib.ReadDBParam("ZoznamPrerExport33", StrZoznam)
                    localZdroj = True
                Else
                    localZdroj = False
                End If
            Case eModZoznam2.Export41
                StrZoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport41")
                If StrZoznam = "" Then
                    Main.GlobalLib.ReadDBParam("ZoznamPrerExport41", StrZoznam)
                    localZdroj = True
                Else
                    localZdroj = False
                End If
            Case eModZoznam2.Export56
                StrZoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport56")
                If StrZoznam = "" Then
                    Main.GlobalLib.ReadDBParam("ZoznamPrerExport56", StrZoznam)
                    localZdroj = True
                Else
                    localZdroj = False
                End If
        End Select

        If localZdroj = False Then
            opSaveXML.Checked = True
        Else
            opSaveDB.Checked = True
        End If


        If StrZoznam <> "" Then
            ' Each entry has the form "code;flag". For example, "A;1|B" gives two entries: A with
            ' flag "1", and B with no flag part.
            polozky = Split(StrZoznam, "|")
            For i = 0 To polozky.Length - 1
                polozkyPar = Split(polozky(i), ";")
                obj = New Prerusenie()
                ' Looks the code up in the interruption register, doubling single quotes so a code
                ' cannot break the filter string. A code that no longer resolves (ret other than
                ' 1) is dropped from the list without notice.
                ret = CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(polozkyPar(0), "'", "''") & "'", obj, "", "", "", "", "", False, "")
                If ret = 1 AndAlso (Not obj Is Nothing) Then
                    row = TableZoznam.NewRow()
                    row("KodPrerus") = obj.KodPrerus
                    row("SkratkaPrerus") = obj.SkratkaPrerus
                    row("NazovPrerus") = obj.NazovPrerus
                    ' Flag rule: a full-day interruption keeps its stored flag, or "0" when the
                    ' entry has none. Any other interruption gets "E", whatever was stored. In the
                    ' example, a full-day B becomes "0".
                    row("VyhodnotitAkoDen") = "0"    'obj.VyhodnotitAkoDen

                    If obj.CelodenneAN Then
                        If polozkyPar.Length > 1 Then
                            row("VyhodnotitAkoDen") = polozkyPar(1)    'obj.VyhodnotitAkoDen
                        End If
                    Else
                        row("VyhodnotitAkoDen") = "E"    'obj.VyhodnotitAkoDen
                    End If

                    TableZoznam.Rows.Add(row)
                    row = Nothing
                End If
            Next
        End If

        Dim colstyles As Collection
        ' NastavGrid takes colstyles ByRef and creates the collection itself.
        NastavGrid(colstyles)

        ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
        netBrowseDetail1.Init(ModFormulara, Me.TableZoznam, colstyles)
        netBrowseDetail1.SetAutoColWidth(2, False)

        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať"))
        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, Main.GlobalLib.PrelozTextSlovnik("Odobrať"))

        netBrowseDetail1.ButtonOdstranit.Top = 70
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVybrat, False)


    End Function


    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim cs As ControlLib.CDataGridAColumn

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "KodPrerus"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód")
        cs.Width = 80
        cs.NullText = ""
        colstyles.Add(cs)


        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "SkratkaPrerus"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka pre tlač")
        cs.Width = 110
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "NazovPrerus"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia")
        cs.Width = 2
        cs.NullText = ""
        colstyles.Add(cs)

        cs = New ControlLib.CDataGridAColumn()
        cs.MappingName = "VyhodnotitAkoDen"
        cs.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotnotiť v dňoch")
        ' This column shows an image from img01 instead of text; Formatuj01 chooses the image
        ' index and returns empty text.
        cs.DataFormatter = AddressOf Formatuj01
        cs.ImageAlignment = HorizontalAlignment.Center
        cs.ImageList = img01
        cs.DrawImage = True
        cs.Width = 120
        cs.NullText = ""
        colstyles.Add(cs)


    End Sub

    ''' <summary>
    ''' Maps the row's flag to an image index: "1" gives 0 and "0" gives 1. Anything else gives 2,
    ''' including "E" and a null value, which &amp; "" turns into an empty string.
    ''' </summary>
    Private Function Formatuj01(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        imgIndex = -1
        If Not CelyObjekt Is Nothing Then
            Dim m As String
            m = CelyObjekt.ITEM("VyhodnotitAkoDen") & ""

            If m = "1" Then
                imgIndex = 0
            ElseIf m = "0" Then
                imgIndex = 1
            Else
                imgIndex = 2    ' m = "E"
            End If

        End If
        Return ""
    End Function

    Private Sub netBrowseDetail1_OnRowClick(ByVal row As Integer, ByVal col As Integer) Handles netBrowseDetail1.OnRowClick

        ' Column 3 is the flag column. A click swaps "1" and "0". Any other value, such as "E" on
        ' a row that is not full-day, is written back as "E", so those rows cannot be toggled.
        If col = 3 AndAlso row >= 0 Then
            Dim val As String
            val = netBrowseDetail1.DataGrid.Item(row, col).ToString()

            If val = "1" Then
                val = "0"
            ElseIf val = "0" Then
                val = "1"
            Else
                val = "E"
            End If

            netBrowseDetail1.DataGrid.Item(row, col) = val

        End If

    End Sub

    Private Sub frmDochZamExpZozPrer2_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmDochZamExpZozPrer2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim row As DataRow
        Dim zaznam As String
        Dim znic As Boolean

        ' When the table is empty, nothing is saved and the previously stored list stays
        ' unchanged.
        If Me.TableZoznam.Rows.Count > 0 Then
            For Each row In TableZoznam.Rows
                ' zaznam starts as Nothing, which VB compares as equal to an empty string, so the
                ' first entry gets no leading separator. The result looks like "A;1|B;0".
                If zaznam <> "" Then
                    zaznam &= "|"
                End If
                zaznam &= row("KodPrerus") & ";" & row("VyhodnotitAkoDen")
            Next

            If opSaveDB.Checked Then
                znic = True
            Else
                znic = False
            End If

            ' In the export modes, saving to the database also blanks the XML setting, because
            ' Init reads XML first and would otherwise ignore the new database value. TlacA is
            ' always written to the database parameter, whichever option is checked.
            Select Case mModZoznam
                Case eModZoznam2.Export
                    If znic Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport", zaznam)
                        Main.Global.WriteAppXML("ZoznamPrerExport", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport", zaznam)
                    End If
                Case eModZoznam2.Export33
                    If znic Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport33", zaznam)
                        Main.Global.WriteAppXML("ZoznamPrerExport33", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport33", zaznam)
                    End If
                Case eModZoznam2.Export41
                    If znic Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport41", zaznam)
                        Main.Global.WriteAppXML("ZoznamPrerExport41", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport41", zaznam)
                    End If
                Case eModZoznam2.Export56
                    If znic Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport56", zaznam)
                        Main.Global.WriteAppXML("ZoznamPrerExport56", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport56", zaznam)
                    End If
                Case eModZoznam2.TlacA
                    CGlobalFrm.WriteDBParamOznam("ZoznamPrerTlacA", zaznam)
            End Select




        End If

        ' Set even when the empty table caused nothing to be saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmDochZamExpZozPrer2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamExpZozPrer2.htm")
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit


        ' Opens the dialog in selection mode with multi-select, limited to interruptions with
        ' PrichodAN = 0 and TypPrerus 1 or 2. The dialog is shown only if its Init returns True.
        ' Clearing frmP afterwards detaches the event handler.
        frmP = New frmPrerusenia
        frmP.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        frmP.WhereString = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        frmP.MultiVyber = True

        If frmP.Init("", "") = True Then

            frmP.ShowDialog(Me)
        End If
        frmP = Nothing

    End Sub
    Private Sub frmP_OnVybranyZaznam() Handles frmP.OnVybranyZaznam
        Dim row As DataRow
        ' Skips codes already in the table, so picking an existing interruption again adds no
        ' duplicate. New rows get "0" when full-day and "E" otherwise, matching the rule in Init.
        If Me.TableZoznam.Select("KodPrerus='" & Replace(frmP.VybranyObjekt.KodPrerus, "'", "''") & "'").Length = 0 Then
            row = TableZoznam.NewRow()
            row("KodPrerus") = frmP.VybranyObjekt.KodPrerus
            row("SkratkaPrerus") = frmP.VybranyObjekt.SkratkaPrerus
            row("NazovPrerus") = frmP.VybranyObjekt.NazovPrerus

            If frmP.VybranyObjekt.CelodenneAN = False Then
                row("VyhodnotitAkoDen") = "E"
            Else
                row("VyhodnotitAkoDen") = "0"
            End If

            TableZoznam.Rows.Add(row)
        End If

        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If
    End Sub
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        ' Removes the grid's current row, then enables the remove button only while rows remain,
        ' and returns focus to the grid.
        TableZoznam.Rows.Remove(netBrowseDetail1.CurrentObject.Row)
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
        netBrowseDetail1.GridFocus()
    End Sub

End Class
