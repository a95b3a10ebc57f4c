' Lets the user edit a stored, ordered list of interruption codes for one of several export or
' print modes, and saves it either to the application XML settings or to a database parameter.
' Init picks the settings key for the mode, loads the saved string, resolves each code through the
' Prerusenie lookup into rows of TableZoznam, then binds that table to netBrowseDetail1. Rows are
' added through a frmPrerusenia picker whose OnVybranyZaznam event this form handles, and rows are
' removed or their flags toggled directly in the table. On confirm the rows are turned back into
' the same "|"-separated string and written to the store chosen by the opSaveXML/opSaveDB option.
' Option Compare Text makes string comparisons such as "S" against "s" case-insensitive.
Option Compare Text
Imports ControlLib
Imports CalriTro

Public Class frmDochZamExpZozPrer
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Must be assigned by the caller before Init, because Init calls TableZoznam.NewRow. It needs
    ''' the columns KodPrerus, SkratkaPrerus and NazovPrerus, plus StrListky and ZobrazPlus in
    ''' Export42 mode. The form only adds and removes rows; the grid is bound to this same table, so
    ''' row edits show without rebinding.
    ''' </summary>
    Public TableZoznam As DataTable
    ''' <summary>
    ''' Set to modEditacia in Init and handed to netBrowseDetail1.Init.
    ''' </summary>
    Private ModFormulara As eBrowseDetailMod

    ''' <summary>
    ''' Declared WithEvents so frmP_OnVybranyZaznam receives selections while the picker is shown.
    ''' It holds an instance only during netBrowseDetail1_OnVlozit.
    ''' </summary>
    Private WithEvents frmP As frmPrerusenia
    ''' <summary>
    ''' Each member maps to its own stored key, "ZoznamPrer" followed by the member name. Export581
    ''' and Export582 use 111 and 112 rather than continuing the sequence; the code shown only
    ''' compares members and never does arithmetic on them.
    ''' </summary>
    Public Enum eModZoznam
        Export = 0
        TlacA = 1
        Export19 = 2
        Export23 = 3
        Export24 = 4
        Export27 = 5
        Export38 = 6
        Export42 = 7
        Export48 = 8
        TlacUzav7 = 9
        Export51 = 10
        Export58 = 11
        Export581 = 111
        Export582 = 112
        Export61 = 12
        Export67 = 13
    End Enum
    ''' <summary>
    ''' Set by Init and read later by NastavGrid, the confirm handler and the picker filter, so Init
    ''' must run before any of them.
    ''' </summary>
    Private mModZoznam As eModZoznam
    ''' <summary>
    ''' Loads the saved list for the given mode into TableZoznam and configures the grid and
    ''' buttons. An empty Popis leaves lblPopis unchanged. Every mode follows the same load rule:
    ''' the application XML value wins, and the database parameter is read only when the XML value
    ''' is empty.
    ''' </summary>
    Public Function Init(ByVal modZobrazenia As eModZoznam, Optional ByVal Popis As String = "") As Boolean
        mModZoznam = modZobrazenia
        Main.Global.JazykovaVerzia(Me)
        If Popis <> "" Then
            lblPopis.Text = Popis
        End If

        Dim vulozenie As String
        Dim zoznam() As String
        Dim r As DataRow

        Dim gridColumns As Collection
        Dim jeIndiv As Boolean

        'Pomocne premenne
        Dim zoz As String
        Dim DPlus As String

        'Nacitat povodny zoznam
        Dim poccoz As Integer
        Dim klucoz As String

        ' jeIndiv records which store supplied the value. For example, if the XML holds "A|B",
        ' then jeIndiv is False and opSaveXML is checked. If the XML is empty, the DB parameter is
        ' read and opSaveDB is checked, even when the DB value is also empty.
        Select Case modZobrazenia
            Case eModZoznam.Export
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.TlacA
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerTlacA")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerTlacA", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export19
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport19")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport19", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export23
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport23")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport23", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export24
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport24")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport24", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export27
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport27")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport27", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export38
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport38")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport38", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export42
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport42")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport42", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export48
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport48")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport48", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.TlacUzav7
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerTlacUzav7")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerTlacUzav7", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export51
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport51")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport51", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export58
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport58")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport58", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export581
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport581")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport581", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export582
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport582")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport582", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export61
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport61")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport61", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
            Case eModZoznam.Export67
                vulozenie = GlobalLib.NacitajAppXMLNastavenie("ZoznamPrerExport67")
                If vulozenie = "" Then
                    GlobalLib.ReadDBParam("ZoznamPrerExport67", vulozenie, False, False)
                    jeIndiv = True
                Else
                    jeIndiv = False
                End If
        End Select
        ' The option button shows the source the list came from, and the confirm handler reads it
        ' back to choose where to save.
        If Not jeIndiv Then
            opSaveXML.Checked = True
        Else
            opSaveDB.Checked = True
        End If

        ' When both stores are empty, the table keeps whatever rows the caller put in it.
        If vulozenie <> "" Then
            ' For example, "P1|P2" gives two entries, which are processed in stored order, so the
            ' grid keeps the saved order.
            zoznam = Split(vulozenie, "|", , CompareMethod.Text)
            ' In Export42 mode each entry has the form "code;StrListky;ZobrazPlus". For example,
            ' "D;S;0" gives the code D, StrListky "S" and ZobrazPlus "0". A bare "D" gives
            ' StrListky "" and ZobrazPlus "1".
            If mModZoznam = eModZoznam.Export42 Then
                For poccoz = 0 To zoznam.Length - 1
                    zoz = ""
                    klucoz = zoznam(poccoz)
                    Dim z() As String = Split(klucoz, ";", , CompareMethod.Text)
                    Dim p As New Prerusenie
                    ' Single quotes in the code are doubled so they do not break the filter
                    ' string. In this branch the lookup's return value is not tested; a row is
                    ' added whenever p is not Nothing.
                    Call CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(z(0), "'", "''") & "'", p, "", "", "", "", "", False, "")
                    If z.Length > 1 Then zoz = z(1)
                    ' A missing third part defaults to "1". An entry like "D;;" has three parts,
                    ' so ZobrazPlus becomes "".
                    DPlus = "1" : If z.Length > 2 Then DPlus = z(2)
                    If Not (p Is Nothing) Then
                        r = TableZoznam.NewRow
                        r("KodPrerus") = p.KodPrerus
                        r("SkratkaPrerus") = p.SkratkaPrerus
                        r("NazovPrerus") = p.NazovPrerus
                        r("StrListky") = zoz
                        r("ZobrazPlus") = DPlus
                        TableZoznam.Rows.Add(r)
                        r = Nothing
                    End If
                Next
            Else
                For poccoz = 0 To zoznam.Length - 1
                    klucoz = zoznam(poccoz)
                    Dim p As New Prerusenie
                    ' A row is added only when the lookup returns 1. Codes it does not resolve are
                    ' left out of the table, so saving afterwards drops them from the stored list.
                    If CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(klucoz, "'", "''") & "'", p, "", "", "", "", "", False, "") = 1 Then
                        If Not (p Is Nothing) Then
                            r = TableZoznam.NewRow
                            r("KodPrerus") = p.KodPrerus
                            r("SkratkaPrerus") = p.SkratkaPrerus
                            r("NazovPrerus") = p.NazovPrerus
                            TableZoznam.Rows.Add(r)
                            r = Nothing
                        End If
                    End If
                Next
            End If
        End If

        ' NastavGrid fills gridColumns through its ByRef parameter. This must happen before
        ' netBrowseDetail1.Init, which receives the collection.
        NastavGrid(gridColumns)

        ModFormulara = eBrowseDetailMod.modEditacia
        netBrowseDetail1.Init(ModFormulara, TableZoznam, gridColumns)
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        ' Only Export42 shows Button1, which toggles ZobrazPlus, and widens the form to 732.
        If mModZoznam = eModZoznam.Export42 Then
            netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnButton1, GlobalLib.PrelozTextSlovnik("Zobraz ako +", ""))
            netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)

            netBrowseDetail1.Button1.Top = 150
            netBrowseDetail1.Button1.Height = 35

            Me.Width = 732
            netBrowseDetail1.Width = 620
            GroupBox1.Width = 612
        End If
        ' The second flag button appears only in Export42 when the StravneListky setting is not
        ' "1". This is the same condition NastavGrid uses for the StrListky column, so the button
        ' and the column appear together. In this case the widths 832/720/712 replace the Export42
        ' widths set just above.
        If mModZoznam = eModZoznam.Export42 And GlobalLib.Nastavenia.StravneListky <> "1" Then
            netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnOpravit, GlobalLib.PrelozTextSlovnik("Str. lístky", ""))
            netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnOpravit, True)

            netBrowseDetail1.ButtonOpravit.Top = 110
            netBrowseDetail1.ButtonOpravit.Height = 35

            Me.Width = 832
            netBrowseDetail1.Width = 720
            GroupBox1.Width = 712
        Else
            ' In every other mode the btnOpravit button is hidden.
            netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
        End If

        netBrowseDetail1.ButtonOdstranit.Top = 70

        netBrowseDetail1.SetAutoColWidth(2, False)
    End Function

    ''' <summary>
    ''' Builds the column styles in a fixed order: KodPrerus, SkratkaPrerus and NazovPrerus, then
    ''' the Export42 flag columns. The extra columns are created only under the same conditions Init
    ''' uses for their buttons.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection

        Dim column As CDataGridAColumn

        column = New CDataGridAColumn
        column.MappingName = "KodPrerus"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        column.Width = 80
        column.NullText = ""
        colstyles.Add(column)

        column = New CDataGridAColumn
        column.MappingName = "SkratkaPrerus"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
        column.Width = 110
        column.NullText = ""
        colstyles.Add(column)
        column = New CDataGridAColumn
        column.MappingName = "NazovPrerus"
        column.HeaderText = GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        column.Width = 2
        column.NullText = ""
        colstyles.Add(column)

        If mModZoznam = eModZoznam.Export42 And GlobalLib.Nastavenia.StravneListky <> "1" Then
            column = New CDataGridAColumn
            column.MappingName = "StrListky"
            column.HeaderText = GlobalLib.PrelozTextSlovnik("Stravné lístky", "")
            column.Width = 100
            column.Alignment = HorizontalAlignment.Center
            column.ImageAlignment = HorizontalAlignment.Center
            ' The formatter chooses the image index from imgAnoNie, so the cell shows an icon
            ' instead of the raw "S" or "" value.
            column.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujAnoNie)
            column.ImageList = imgAnoNie
            column.DrawImage = True
            column.NullText = ""
            colstyles.Add(column)
        End If
        If mModZoznam = eModZoznam.Export42 Then
            column = New CDataGridAColumn
            column.MappingName = "ZobrazPlus"
            column.HeaderText = GlobalLib.PrelozTextSlovnik("Zobraz ako +", "")
            column.Width = 100
            column.Alignment = HorizontalAlignment.Center
            column.ImageAlignment = HorizontalAlignment.Center
            ' This column uses a separate formatter because it tests ZobrazPlus for "1" rather
            ' than StrListky for "S".
            column.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujAnoNie2)
            column.ImageList = imgAnoNie
            column.DrawImage = True
            column.NullText = ""
            colstyles.Add(column)
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole row's StrListky value through the late-bound ITEM member. "S" selects image
    ''' 0; anything else selects image 1, including an empty value or a DBNull, which &amp; "" turns
    ''' into "". A missing row object also selects image 1.
    ''' </summary>
    Private Function FormatujAnoNie(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            If CelyObjekt.ITEM("StrListky") & "" = "S" Then
                imgIndex = 0
            Else
                imgIndex = 1
            End If
        Else
            imgIndex = 1
        End If
    End Function
    ''' <summary>
    ''' This is the same scheme as FormatujAnoNie, except that only ZobrazPlus "1" selects image 0.
    ''' For example, "0", "" or a new row without a value all select image 1.
    ''' </summary>
    Private Function FormatujAnoNie2(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            If CelyObjekt.ITEM("ZobrazPlus") & "" = "1" Then
                imgIndex = 0
            Else
                imgIndex = 1
            End If
        Else
            imgIndex = 1
        End If
    End Function
    ''' <summary>
    ''' Cancel sets DialogResult without writing anything, so rows added or removed during the
    ''' session are not saved.
    ''' </summary>
    Private Sub frmDochZamExpZozPrer_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Builds the string in the same format Init parses, so a save followed by a load gives back
    ''' the same list. For example, Export42 rows (D,S,1) and (E,"",0) give "D;S;1|E;;0", and in
    ''' other modes rows D and E give "D|E". When the table has no rows, this block is skipped,
    ''' neither store is written, and the dialog still returns OK.
    ''' </summary>
    Private Sub frmDochZamExpZozPrer_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim vulozenie As String
        If TableZoznam.Rows.Count > 0 Then
            Dim datrow As DataRow
            For Each datrow In TableZoznam.Rows
                Select Case mModZoznam
                    Case eModZoznam.Export42
                        If vulozenie = "" Then
                            ' A row added through the picker has no StrListky or ZobrazPlus value,
                            ' so it is saved as "D;;". On reload it gets ZobrazPlus "", which is
                            ' shown with image 1.
                            vulozenie = datrow("KodPrerus") & ";" & datrow("StrListky") & ";" & datrow("ZobrazPlus")
                        Else
                            vulozenie = vulozenie & "|" & datrow("KodPrerus") & ";" & datrow("StrListky") & ";" & datrow("ZobrazPlus")
                        End If
                    Case Else
                        If vulozenie = "" Then
                            vulozenie = datrow("KodPrerus") & ""
                        Else
                            vulozenie = vulozenie & "|" & datrow("KodPrerus") & ""
                        End If
                End Select
            Next
            Dim jeIndiv As Boolean
            ' The option button, initialised from the load source in Init, decides the target
            ' store.
            If opSaveDB.Checked Then
                jeIndiv = True
            Else
                jeIndiv = False
            End If


            ' A DB save also blanks the XML entry. Because Init prefers a non-empty XML value, a
            ' stale XML list would otherwise hide the new DB value. An XML save leaves the DB
            ' parameter as it is, but the XML value takes precedence on the next load.
            Select Case mModZoznam
                Case eModZoznam.Export
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport", vulozenie)
                    End If
                Case eModZoznam.Export19
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport19", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport19", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport19", vulozenie)
                    End If
                Case eModZoznam.Export23
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport23", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport23", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport23", vulozenie)
                    End If
                Case eModZoznam.Export24
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport24", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport24", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport24", vulozenie)
                    End If
                Case eModZoznam.Export27
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport27", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport27", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport27", vulozenie)
                    End If
                Case eModZoznam.Export38
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport38", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport38", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport38", vulozenie)
                    End If
                Case eModZoznam.Export42
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport42", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport42", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport42", vulozenie)
                    End If
                Case eModZoznam.Export48
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport48", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport48", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport48", vulozenie)
                    End If
                Case eModZoznam.Export51
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport51", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport51", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport51", vulozenie)
                    End If
                ' TlacA writes only the DB parameter, whichever option button is selected.
                Case eModZoznam.TlacA
                    CGlobalFrm.WriteDBParamOznam("ZoznamPrerTlacA", vulozenie)
                Case eModZoznam.TlacUzav7
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerTlacUzav7", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerTlacUzav7", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerTlacUzav7", vulozenie)
                    End If
                Case eModZoznam.Export58
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport58", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport58", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport58", vulozenie)
                    End If
                Case eModZoznam.Export581
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport581", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport581", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport581", vulozenie)
                    End If
                Case eModZoznam.Export582
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport582", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport582", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport582", vulozenie)
                    End If
                Case eModZoznam.Export61
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport61", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport61", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport61", vulozenie)
                    End If
                Case eModZoznam.Export67
                    If jeIndiv Then
                        CGlobalFrm.WriteDBParamOznam("ZoznamPrerExport67", vulozenie)
                        Main.Global.WriteAppXML("ZoznamPrerExport67", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamPrerExport67", vulozenie)
                    End If
            End Select
        End If

        ' OK is returned whether or not anything was written. The pokracuj argument is not
        ' changed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' F1 opens the help topic for this form.
    ''' </summary>
    Private Sub frmDochZamExpZozPrer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamExpZozPrer.htm")
    End Sub

    ''' <summary>
    ''' Switches StrListky on the current row between "S" and "". Any other value, including DBNull,
    ''' becomes "S". Focus is then returned to the grid so keyboard work can continue.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit(ByRef obj As Object) Handles netBrowseDetail1.OnOpravit
        Dim DRow As DataRow
        DRow = netBrowseDetail1.CurrentObject.Row
        If (DRow("StrListky") & "") = "S" Then DRow("StrListky") = "" Else DRow("StrListky") = "S"
        netBrowseDetail1.GridFocus()
    End Sub

    ''' <summary>
    ''' Switches ZobrazPlus between "1" and "0". An empty or DBNull value becomes "1".
    ''' </summary>
    Private Sub netBrowseDetail1_OnButton1(ByRef obj As Object) Handles netBrowseDetail1.OnButton1
        Dim DRow As DataRow
        DRow = netBrowseDetail1.CurrentObject.Row
        If (DRow("ZobrazPlus") & "") = "1" Then DRow("ZobrazPlus") = "0" Else DRow("ZobrazPlus") = "1"
        netBrowseDetail1.GridFocus()
    End Sub
    ''' <summary>
    ''' Opens frmPrerusenia in select mode with multi-select and a filter. For example, if
    ''' PrerusPrechod is set and PrerusStrSys is empty, the filter is "PrichodAN = 0 AND (TypPrerus
    ''' ='1' OR TypPrerus ='2' OR KodPrerus IN (...))", so codes listed in that setting are offered
    ''' even when their type is not 1 or 2. Export581 additionally narrows the list to PracDoba 1 or
    ''' 2.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        frmP = New frmPrerusenia
        frmP.ModFormulara = eBrowseDetailMod.modVyber
        Dim pr As String
        If GlobalLib.Nastavenia.PrerusPrechod <> "" Then
            ' When PrerusStrSys is also set, the next assignment adds its codes to this clause.
            pr = " OR KodPrerus IN (" & CGlobalLibrary.VratZoznamPreIn(GlobalLib.Nastavenia.PrerusPrechod) & ")"
        End If
        If GlobalLib.Nastavenia.PrerusStrSys <> "" Then
            pr = pr & " OR KodPrerus IN (" & CGlobalLibrary.VratZoznamPreIn(GlobalLib.Nastavenia.PrerusStrSys) & ")"
        End If
        Dim sqlp As String = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2'" & pr & ")"
        If mModZoznam = eModZoznam.Export581 Then
            sqlp = sqlp & " AND (PracDoba='1' OR PracDoba='2')"
        End If
        frmP.WhereString = sqlp

        frmP.MultiVyber = True
        ' The picker is shown only if its Init succeeds. Either way it is disposed and frmP is
        ' cleared, so later events no longer reach this form.
        If frmP.Init("", "") Then
            frmP.ShowDialog(Me)
        End If
        frmP.Dispose()
        frmP = Nothing
    End Sub

    ''' <summary>
    ''' Each time it is raised, it adds the picker's current VybranyObjekt unless a row with the
    ''' same KodPrerus already exists, so the list never holds duplicate codes. Only the three base
    ''' columns are filled, so the Export42 flag values of a new row start out empty.
    ''' </summary>
    Private Sub frmP_OnVybranyZaznam() Handles frmP.OnVybranyZaznam
        Dim riadky As DataRow()
        Dim novyr As DataRow

        ' Quotes are doubled the same way as in Init, so a code containing an apostrophe still
        ' matches in DataTable.Select.
        riadky = TableZoznam.Select("KodPrerus='" & Replace(frmP.VybranyObjekt.KodPrerus & "", "'", "''") & "'")

        If riadky.Length = 0 Then
            novyr = TableZoznam.NewRow
            novyr("KodPrerus") = frmP.VybranyObjekt.KodPrerus
            novyr("SkratkaPrerus") = frmP.VybranyObjekt.SkratkaPrerus
            novyr("NazovPrerus") = frmP.VybranyObjekt.NazovPrerus
            TableZoznam.Rows.Add(novyr)
        End If

        ' After an add the table has at least one row, so remove and edit are enabled.
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
        Else
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
        End If

    End Sub

    ''' <summary>
    ''' Removes the grid's current row from TableZoznam. Because the grid is bound to that table,
    ''' the row disappears from the grid as well. The remove button is disabled once the last row is
    ''' gone.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        TableZoznam.Rows.Remove(netBrowseDetail1.CurrentObject.Row)
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
        netBrowseDetail1.GridFocus()
    End Sub
End Class
