' Lets the user edit two lists of supplement codes that are stored together under one setting,
' named ZoznamPrerExport plus the number passed to Init, either in the application XML settings or
' as a database parameter. Init reads the stored value, looks up each code and puts it in
' TableZoznam2 (shown in gridKD) or TableZoznam1 (shown in gridO), and preselects the storage
' option matching where the value was found. The picker forms frmP1 and frmP2 add codes through
' their selection events, and the remove handlers delete the current row. Confirming joins both
' tables back into one string and writes it to the chosen store. Init must run before the grid and
' confirm handlers, since they use the tables it creates.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmDochZamExpZozPrer60
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Bound to gridO and filled from the second semicolon-separated segment of the stored value;
    ''' saved back as that segment.
    ''' </summary>
    Public TableZoznam1 As DataTable
    ''' <summary>
    ''' Bound to gridKD and filled from the first segment of the stored value; saved back as the
    ''' first segment.
    ''' </summary>
    Public TableZoznam2 As DataTable

    ''' <summary>
    ''' Declared WithEvents so a selection made in the open picker dialog reaches
    ''' frmP1_OnVybranyZaznam; frmP2 feeds frmP2_OnVybranyZaznam the same way.
    ''' </summary>
    Private WithEvents frmP1 As frmInePriplCis
    Private WithEvents frmP2 As frmInePriplCis

    ''' <summary>
    ''' Holds the Init number as text and is appended to the setting key, so Init(3) reads and
    ''' writes ZoznamPrerExport3.
    ''' </summary>
    Dim mCislo As String
    Public Function Init(cislo As Integer) As Boolean

        Call Main.Global.JazykovaVerzia(Me)

        mCislo = cislo

        TableZoznam1 = New DataTable
        TableZoznam1.Columns.Add("InePriplKod", GetType(String))
        TableZoznam1.Columns.Add("InePriplText", GetType(String))

        TableZoznam2 = New DataTable
        TableZoznam2.Columns.Add("InePriplKod", GetType(String))
        TableZoznam2.Columns.Add("InePriplText", GetType(String))


        Dim NewRow As DataRow

        Dim sNameAppXML As String
        Dim Pouz As Boolean

        Dim mText1 As String
        Dim mText2 As String

        mText1 = ""
        mText2 = ""

        ' The XML setting takes precedence: the database parameter is read only when the XML value
        ' is empty, and then the database option is preselected so a later confirm writes back to
        ' the same store.
        sNameAppXML = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport" & mCislo)
        If sNameAppXML = "" Then
            GlobalLib.ReadDBParam("ZoznamPrerExport" & mCislo, sNameAppXML, False, False)
            Pouz = True
        Else
            Pouz = False
        End If

        If Pouz = False Then
            Me.opSaveXML.Checked = True
        Else
            Me.opSaveDB.Checked = True
        End If

        ' The stored format is the first list, a semicolon, then the second list, with each list
        ' joined by |. For example A|B;C puts A and B in TableZoznam2 and C in TableZoznam1, while
        ' a value with no semicolon fills only the first table.
        Dim Texti = Split(sNameAppXML, ";")

        If Texti.Length > 0 Then
            mText1 = Texti(0)
            If mText1 <> "" Then
                Dim Texti1 = Split(mText1, "|")
                For i = 0 To Texti1.Length - 1
                    Dim vstup As String = Texti1(i)
                    Dim cllObj As CalriTro.InePriplCis = New CalriTro.InePriplCis
                    ' Each code is looked up in the code list with its quotes doubled for the
                    ' filter. Only a return of 1 with a loaded object adds a row, so a code
                    ' missing from the list is dropped silently and is absent from the next save.
                    If 1 = CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.InePriplCisOp", "dsInePriplCis", "InePriplKod='" & Replace(vstup, "'", "''") & "'", cllObj, "", "", "", "", "", False, "") AndAlso cllObj IsNot Nothing Then
                        NewRow = TableZoznam2.NewRow
                        NewRow("InePriplKod") = cllObj.InePriplKod
                        NewRow("InePriplText") = cllObj.InePriplText
                        TableZoznam2.Rows.Add(NewRow)
                        NewRow = Nothing
                    End If
                Next
            End If
        End If


        If Texti.Length > 1 Then
            mText2 = Texti(1)
            If mText2 <> "" Then
                Dim Texti1 = Split(mText2, "|")
                For i = 0 To Texti1.Length - 1
                    Dim vstup As String = Texti1(i)
                    Dim cllObj As CalriTro.InePriplCis = New CalriTro.InePriplCis
                    If 1 = CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.InePriplCisOp", "dsInePriplCis", "InePriplKod='" & Replace(vstup, "'", "''") & "'", cllObj, "", "", "", "", "", False, "") AndAlso cllObj IsNot Nothing Then
                        NewRow = TableZoznam1.NewRow
                        NewRow("InePriplKod") = cllObj.InePriplKod
                        NewRow("InePriplText") = cllObj.InePriplText
                        TableZoznam1.Rows.Add(NewRow)
                        NewRow = Nothing
                    End If
                Next
            End If
        End If

        ' Each grid gets its own column collection from a separate NastavGrid call rather than
        ' sharing one.
        Dim colstyles As Collection
        NastavGrid(colstyles)
        Dim colstyles1 As Collection
        NastavGrid(colstyles1)

        gridKD.Init(ControlLib.eBrowseDetailMod.modEditacia, TableZoznam2, colstyles)
        gridKD.SetLastColWidth()

        gridKD.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridKD.ButtonText(netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        gridKD.ButtonOdstranit.Top = 70
        gridKD.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)
        gridKD.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

        gridO.Init(ControlLib.eBrowseDetailMod.modEditacia, TableZoznam1, colstyles1)
        gridO.SetLastColWidth()

        gridO.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        gridO.ButtonText(netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        gridO.ButtonOdstranit.Top = 70
        gridO.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)
        gridO.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
    End Function

    ''' <summary>
    ''' Creates a new collection through the ByRef parameter, so the caller's variable needs no
    ''' prior value; the mapping names must match the column names both tables use.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim Col As New ControlLib.CDataGridAColumn
        With Col
            .MappingName = "InePriplKod"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
            .Width = 80
            .NullText = ""
        End With
        colstyles.Add(Col)

        Col = New ControlLib.CDataGridAColumn
        With Col
            .MappingName = "InePriplText"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Názov", "")
            .Width = 2
            .NullText = ""
        End With
        colstyles.Add(Col)
    End Sub


    Private Sub frmDochZamExpZozPrer60_OnZrusClick() Handles MyBase.OnZrusClick
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmDochZamExpZozPrer60_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick

        ' Text and Text1 start as Nothing, which VB string comparison treats as equal to an empty
        ' string, so the first code is added without a leading separator.
        Dim Text As String
        Dim Text1 As String
        Dim Pouz As Boolean

        If TableZoznam2.Rows.Count > 0 Then
            For Each Item As DataRow In TableZoznam2.Rows
                If Text = "" Then
                    Text = Item("InePriplKod") & ""
                Else
                    Text = Text & "|" & Item("InePriplKod") & ""
                End If
            Next
        End If

        If TableZoznam1.Rows.Count > 0 Then
            For Each Item As DataRow In TableZoznam1.Rows
                If Text1 = "" Then
                    Text1 = Item("InePriplKod") & ""
                Else
                    Text1 = Text1 & "|" & Item("InePriplKod") & ""
                End If
            Next
        End If

        If opSaveDB.Checked = True Then
            Pouz = True
        Else
            Pouz = False
        End If

        ' Saving to the database also clears the XML setting, because Init reads XML first and a
        ' leftover XML value would hide the database one. With both lists empty the stored value
        ' is just a semicolon, which Init reads back as two empty lists.
        If Pouz = True Then
            CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport" & mCislo, Text & ";" & Text1)
            Call Main.Global.WriteAppXML("ZoznamPrerExport" & mCislo, "")
        Else
            Call Main.Global.WriteAppXML("ZoznamPrerExport" & mCislo, Text & ";" & Text1)
        End If

        ' pokracuj is left unchanged; the dialog closes with OK after the value is written.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmDochZamExpZozPrer60_KeyDown(ByVal sender As Object,
         ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens this form's topic in the application help file.
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamExpZozPrer60.htm")
    End Sub

    ''' <summary>
    ''' Opens the picker in selection mode, showing it only if its Init succeeds. Rows are added by
    ''' frmP1_OnVybranyZaznam while ShowDialog runs, and the field is cleared after Dispose so no
    ''' further events are handled.
    ''' </summary>
    Private Sub gridKD_OnVlozit() Handles gridKD.OnVlozit

        frmP1 = New frmInePriplCis
        frmP1.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        If frmP1.Init("", "") Then frmP1.ShowDialog(Me)
        frmP1.Dispose()
        frmP1 = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as gridKD_OnVlozit, but for gridO through frmP2.
    ''' </summary>
    Private Sub gridO_OnVlozit() Handles gridO.OnVlozit

        frmP2 = New frmInePriplCis
        frmP2.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        If frmP2.Init("", "") Then frmP2.ShowDialog(Me)
        frmP2.Dispose()
        frmP2 = Nothing
    End Sub

    Private Sub frmP1_OnVybranyZaznam() Handles frmP1.OnVybranyZaznam
        Dim NewRow As DataRow
        ' A code already present in the table is not added again, and the remove button is enabled
        ' whenever the table has rows.
        If TableZoznam2.Select("InePriplKod='" & frmP1.VybranyObjekt.InePriplKod & "'").Length = 0 Then
            NewRow = TableZoznam2.NewRow
            NewRow("InePriplKod") = frmP1.VybranyObjekt.InePriplKod
            NewRow("InePriplText") = frmP1.VybranyObjekt.InePriplText
            TableZoznam2.Rows.Add(NewRow)
        End If
        If TableZoznam2.Rows.Count > 0 Then gridKD.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
    End Sub

    ''' <summary>
    ''' Same as frmP1_OnVybranyZaznam, but for TableZoznam1 and gridO.
    ''' </summary>
    Private Sub frmP2_OnVybranyZaznam() Handles frmP2.OnVybranyZaznam
        Dim NewRow As DataRow
        If TableZoznam1.Select("InePriplKod='" & frmP2.VybranyObjekt.InePriplKod & "'").Length = 0 Then
            NewRow = TableZoznam1.NewRow
            NewRow("InePriplKod") = frmP2.VybranyObjekt.InePriplKod
            NewRow("InePriplText") = frmP2.VybranyObjekt.InePriplText
            TableZoznam1.Rows.Add(NewRow)
        End If
        If TableZoznam1.Rows.Count > 0 Then gridO.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
    End Sub

    Private Sub gridKD_OnOdstranit() Handles gridKD.OnOdstranit

        ' Removes the grid's current row from the table, then enables the remove button only while
        ' rows remain and returns focus to the grid.
        TableZoznam2.Rows.Remove(gridKD.CurrentObject.Row)
        If TableZoznam2.Rows.Count > 0 Then
            gridKD.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            gridKD.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
        gridKD.GridFocus()
    End Sub

    Private Sub gridO_OnOdstranit() Handles gridO.OnOdstranit

        ' Same as gridKD_OnOdstranit, but for TableZoznam1 and gridO.
        TableZoznam1.Rows.Remove(gridO.CurrentObject.Row)
        If TableZoznam1.Rows.Count > 0 Then
            gridO.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            gridO.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
        gridO.GridFocus()
    End Sub
End Class
