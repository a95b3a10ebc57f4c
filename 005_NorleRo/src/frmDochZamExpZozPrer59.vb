' Lets the user keep two lists of interruption codes and stores both as one setting string, the
' first list's codes joined by "|", then ";", then the second list's codes. Init reads the setting
' from the application XML first and from the DB parameter only when that is empty, turns each
' code into a row through the code list, and binds the two tables to gridKD and gridO. The add
' buttons open a multi-select frmPrerusenia whose selection events append rows, and the remove
' buttons delete the current row. Confirm rebuilds the string and writes it to the store picked by
' the radio buttons. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Public Class frmDochZamExpZozPrer59
    Inherits AfrmOkZrusit
    ''' <summary>
    ''' Init only adds rows to these tables, so the caller must create both with KodPrerus,
    ''' SkratkaPrerus and NazovPrerus columns before calling it.
    ''' </summary>
    Public TableZoznamPrerKD As DataTable
    Public TableZoznamIneOdprac As DataTable
    ''' <summary>
    ''' These are declared WithEvents so that the OnVybranyZaznam events raised while the dialog is
    ''' open reach the handlers below.
    ''' </summary>
    Private WithEvents frmPKD As frmPrerusenia
    Private WithEvents frmPO As frmPrerusenia

    Public Function Init() As Boolean
        Dim row As DataRow
        Dim bolDB As Boolean
        Dim TextkodPrerusPredv As String
        Dim TextkodPrerusRoc As String
        Dim podzoznamy() As String
        Dim zoznamprer() As String
        Dim prerus As String
        Dim objprerusenie As CalriTro.Prerusenie
        Dim ColstylesPredv As Collection
        Dim ColstylesPovolene As Collection
        Dim ColstylesMzdove As Collection


        Main.Global.JazykovaVerzia(Me)


        TextkodPrerusPredv = ""
        TextkodPrerusRoc = ""
        Dim textStringNastav As String


        ' The XML value wins when it is non-empty. Otherwise the DB parameter is used and the DB
        ' radio button is checked, so that confirming writes back to the same place.
        textStringNastav = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport59")

        If textStringNastav = "" Then
            GlobalLib.ReadDBParam("ZoznamPrerExport59", textStringNastav, False, False)
            bolDB = True
        Else
            bolDB = False
        End If
        If bolDB = False Then
            opSaveXML.Checked = True
        Else
            'ulozto do DB
            opSaveDB.Checked = True
        End If

        ' For example, "A|B;C" yields ("A|B", "C"): A and B go to the first table and C to the
        ' second. An empty setting still gives one empty element, which the <> "" checks skip.
        zoznamprer = Split(textStringNastav, ";")

        Dim I As Integer

        If zoznamprer.Length > 0 Then
            TextkodPrerusPredv = zoznamprer(0)
            If TextkodPrerusPredv <> "" Then
                podzoznamy = Split(TextkodPrerusPredv, "|")

                For I = 0 To podzoznamy.Length - 1

                    prerus = podzoznamy(I)
                    objprerusenie = New CalriTro.Prerusenie
                    ' Quotes are doubled so the code fits in the filter literal. A row is added
                    ' only when the lookup returns 1, so codes missing from the code list are
                    ' dropped without notice.
                    If NorleRo.CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(prerus, "'", "''") & "'", objprerusenie, "", "", "", "", "", False, "") = 1 Then
                        If Not objprerusenie Is Nothing Then
                            row = TableZoznamPrerKD.NewRow()
                            row("KodPrerus") = objprerusenie.KodPrerus
                            row("SkratkaPrerus") = objprerusenie.SkratkaPrerus
                            row("NazovPrerus") = objprerusenie.NazovPrerus
                            TableZoznamPrerKD.Rows.Add(row)
                            row = Nothing
                        End If
                    End If
                Next
            End If
        End If

        If zoznamprer.Length > 1 Then
            TextkodPrerusRoc = zoznamprer(1)
            If TextkodPrerusRoc <> "" Then
                podzoznamy = Split(TextkodPrerusRoc, "|")

                For I = 0 To podzoznamy.Length - 1

                    prerus = podzoznamy(I)
                    objprerusenie = New CalriTro.Prerusenie
                    If NorleRo.CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(prerus, "'", "''") & "'", objprerusenie, "", "", "", "", "", False, "") = 1 Then
                        If Not objprerusenie Is Nothing Then
                            row = TableZoznamIneOdprac.NewRow()
                            row("KodPrerus") = objprerusenie.KodPrerus
                            row("SkratkaPrerus") = objprerusenie.SkratkaPrerus
                            row("NazovPrerus") = objprerusenie.NazovPrerus
                            TableZoznamIneOdprac.Rows.Add(row)
                            row = Nothing
                        End If
                    End If
                Next
            End If
        End If

        ' Each call replaces the ByRef variable with a new three-column style collection.
        NastavGrid(ColstylesPovolene)
        NastavGrid(ColstylesPredv)
        NastavGrid(ColstylesMzdove)


        ' The edit button is hidden and the remove button is moved up, so rows enter only through
        ' the selection dialog and leave only through remove.
        gridKD.Init(ControlLib.eBrowseDetailMod.modEditacia, TableZoznamPrerKD, ColstylesPovolene)
        gridKD.SetLastColWidth()
        gridKD.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridKD.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        gridKD.ButtonOdstranit.Top = 70
        gridKD.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)

        gridO.Init(ControlLib.eBrowseDetailMod.modEditacia, TableZoznamIneOdprac, ColstylesMzdove)
        gridO.SetLastColWidth()
        gridO.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridO.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        gridO.ButtonOdstranit.Top = 70
        gridO.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)

    End Function
    ''' <summary>
    ''' The column mapping names must match the table column names, or the grid shows nothing for
    ''' that column.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        Dim column As ControlLib.CDataGridAColumn
        colstyles = New Collection

        column = New ControlLib.CDataGridAColumn
        column.MappingName = "KodPrerus"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        column.Width = 80
        column.NullText = ""
        colstyles.Add(column)

        column = New ControlLib.CDataGridAColumn
        column.MappingName = "SkratkaPrerus"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
        column.Width = 110
        column.NullText = ""
        colstyles.Add(column)

        column = New ControlLib.CDataGridAColumn
        column.MappingName = "NazovPrerus"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        column.Width = 2
        column.NullText = ""
        colstyles.Add(column)

    End Sub

    Private Sub frmDochZamExpZozPrer59_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Joins each table's codes with "|" in row order. With rows A and B in the first table and
    ''' none in the second, the saved value is "A|B;".
    ''' </summary>
    Private Sub frmDochZamExpZozPrer59_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim text59 As String
        Dim textIne As String
        Dim DB_ulozit As Boolean
        Dim rw As DataRow

        If Me.TableZoznamPrerKD.Rows.Count > 0 Then

            For Each rw In Me.TableZoznamPrerKD.Rows()
                ' text59 starts as Nothing, which equals "" in VB comparisons, so the first code
                ' begins the string without a leading separator.
                If text59 = "" Then
                    text59 = CStr(rw("KodPrerus") & "")
                Else
                    text59 = CStr(text59 & "|" & rw("KodPrerus") & "")
                End If
            Next
        End If

        If Me.TableZoznamIneOdprac.Rows.Count > 0 Then

            For Each rw In Me.TableZoznamIneOdprac.Rows()
                If textIne = "" Then
                    textIne = CStr(rw("KodPrerus") & "")
                Else
                    textIne = CStr(textIne & "|" & rw("KodPrerus") & "")
                End If
            Next
        End If

        If opSaveDB.Checked = True Then
            DB_ulozit = True
        Else
            DB_ulozit = False
        End If

        ' Saving to the DB clears the XML value so that the next Init falls through to the DB.
        ' Saving to XML writes at least ";", which is non-empty, so the XML then takes precedence.
        If DB_ulozit = True Then
            CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport59", text59 + ";" + textIne)
            Main.Global.WriteAppXML("ZoznamPrerExport59", "")
        Else
            Main.Global.WriteAppXML("ZoznamPrerExport59", text59 + ";" + textIne)
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
    ''' <summary>
    ''' F1 opens this form's topic in the help file at AppHelpPath.
    ''' </summary>
    Private Sub frmDochZamExpZozPrer59_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Dim Url As String = Main.Global.AppHelpPath
        System.Windows.Forms.Help.ShowHelp(Me, Url, System.Windows.Forms.HelpNavigator.Topic, "/pg/frmDochZamExpZozPrer59.htm")
    End Sub

    Private Sub gridKD_OnVlozit() Handles gridKD.OnVlozit
        frmPKD = New frmPrerusenia
        frmPKD.ModFormulara = ControlLib.eBrowseDetailMod.modVyber

        ' Only interruptions with PrichodAN = 0 are offered here.
        frmPKD.WhereString = "PrichodAN = 0 "
        frmPKD.MultiVyber = True
        If frmPKD.Init("", "") = True Then
            frmPKD.ShowDialog(Me)
        End If
        ' Selection events arrive during ShowDialog, so the reference is released only after the
        ' dialog closes.
        frmPKD = Nothing
    End Sub

    Private Sub gridO_OnVlozit() Handles gridO.OnVlozit
        frmPO = New frmPrerusenia
        frmPO.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        ' The second list additionally limits TypPrerus to '1' or '2'.
        frmPO.WhereString = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        frmPO.MultiVyber = True
        If frmPO.Init("", "") = True Then
            frmPO.ShowDialog(Me)
        End If
        frmPO = Nothing
    End Sub

    ''' <summary>
    ''' Raised for each chosen record in multi-select mode. The Select on KodPrerus skips codes
    ''' already present, so picking A twice leaves one row.
    ''' </summary>
    Private Sub frmPKD_OnVybranyZaznam() Handles frmPKD.OnVybranyZaznam
        Dim row As DataRow

        If Me.TableZoznamPrerKD.Select("KodPrerus='" & Replace(frmPKD.VybranyObjekt.KodPrerus & "", "'", "''") & "'").Length = 0 Then

            ' vlozil novu polozku do gridu
            row = Me.TableZoznamPrerKD.NewRow()

            row("KodPrerus") = frmPKD.VybranyObjekt.KodPrerus
            row("SkratkaPrerus") = frmPKD.VybranyObjekt.SkratkaPrerus
            row("NazovPrerus") = frmPKD.VybranyObjekt.NazovPrerus

            Me.TableZoznamPrerKD.Rows.Add(row)

        End If

        ' Re-enables remove once the table has any row, since removing the last row disables it.
        If Me.TableZoznamPrerKD.Rows.Count > 0 Then
            Me.gridKD.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If
    End Sub

    ''' <summary>
    ''' Same duplicate check and button handling as for the first list, applied to the second table
    ''' and gridO.
    ''' </summary>
    Private Sub frmPO_OnVybranyZaznam() Handles frmPO.OnVybranyZaznam
        Dim row As DataRow

        If Me.TableZoznamIneOdprac.Select("KodPrerus='" & Replace(frmPO.VybranyObjekt.KodPrerus & "", "'", "''") & "'").Length = 0 Then

            ' vlozil novu polozku do gridu
            row = Me.TableZoznamIneOdprac.NewRow()

            row("KodPrerus") = frmPO.VybranyObjekt.KodPrerus
            row("SkratkaPrerus") = frmPO.VybranyObjekt.SkratkaPrerus
            row("NazovPrerus") = frmPO.VybranyObjekt.NazovPrerus

            Me.TableZoznamIneOdprac.Rows.Add(row)

        End If

        If Me.TableZoznamIneOdprac.Rows.Count > 0 Then
            Me.gridO.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If
    End Sub
    Private Sub gridKD_OnOdstranit() Handles gridKD.OnOdstranit
        ' Removes the DataRow behind the grid's current object. The button is then enabled only
        ' while rows remain, and focus returns to the grid.
        Me.TableZoznamPrerKD.Rows.Remove(gridKD.CurrentObject.Row)
        If TableZoznamPrerKD.Rows.Count > 0 Then
            Me.gridKD.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            Me.gridKD.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
        gridKD.GridFocus()
    End Sub

    Private Sub gridO_OnOdstranit() Handles gridO.OnOdstranit
        ' Mirrors the first list's removal for the second table.
        Me.TableZoznamIneOdprac.Rows.Remove(gridO.CurrentObject.Row)
        If TableZoznamIneOdprac.Rows.Count > 0 Then
            Me.gridO.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            Me.gridO.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
        gridO.GridFocus()
    End Sub
End Class
