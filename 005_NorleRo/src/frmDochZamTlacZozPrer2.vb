' Lets the user build an ordered list of interruption codes and three yes/no print options, and
' hands them back to the caller as pipe-joined strings. The caller supplies TableZoznam, then
' calls Init. Init reads the saved list and flags for the chosen mode, looks up each code in the
' interruption codebook, and fills the grid. The Add and Remove buttons of the grid then change
' the table, with Add going through a selection form. On confirm, the table and checkboxes are
' turned back into strings, exposed in ZoznamPreruseni and ZoznamParam, and saved. Option Compare
' Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports ControlLib.netBrowseDet
Imports ControlLib.netBrowseDet.eButtons
Imports CalriTro
Imports CalriTro.UtilityMzdy
Imports CalriTro.UtilityDatum


Public Class frmDochZamTlacZozPrer2

    Inherits NorleRo.AfrmOkZrusit

    ''' <summary>
    ''' Must be created by the caller before Init, with KodPrerus, SkratkaPrerus and NazovPrerus
    ''' columns. The grid edits this table directly.
    ''' </summary>
    Public TableZoznam As DataTable
    ''' <summary>
    ''' Set on confirm to the codes joined with "|", in row order.
    ''' </summary>
    Public ZoznamPreruseni As String

    ''' <summary>
    ''' Set on confirm to three "0"/"1" flags joined with "|". The order is night work, afternoon
    ''' allowance, raised salary.
    ''' </summary>
    Public ZoznamParam As String

    Public Enum eModZoznam3
        Tlac26 = 1
    End Enum

    Public ObdOd As Date
    Public ObdDo As Date

    Private ModFormulara As ControlLib.eBrowseDetailMod

    Private mMouseX As Integer
    Private mMouseY As Integer

    ''' <summary>
    ''' Declared WithEvents so that OnVybranyZaznam from the selection form reaches
    ''' frmP_OnVybranyZaznam while that form is open.
    ''' </summary>
    Private WithEvents frmP As frmPrerusenia
    Private mModZoznam As eModZoznam3

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Reads the stored setting pair for the mode, rebuilds the grid rows from the codebook and
    ''' restores the checkboxes. It always returns True.
    ''' </summary>
    Public Function Init(ByVal modZobrazenia As eModZoznam3) As Boolean
        Dim retval As Boolean = True

        Dim pole() As String

        Dim zoznam As String
        Dim parametre As String

        Dim cb As Boolean

        mModZoznam = modZobrazenia

        Main.Global.JazykovaVerzia(Me)

        Select Case modZobrazenia
            Case eModZoznam3.Tlac26
                zoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ZoznamTlac26")
                parametre = Main.GlobalLib.NacitajAppXMLNastavenie("ParamTlac26")
                ' Tlac26 is the only mode, and it always selects the XML storage option.
                cb = False

        End Select

        If cb = False Then
            opSaveXML.Checked = True
        Else
            opSaveDB.Checked = True
        End If

        If zoznam <> "" Then
            ' Each "|"-separated entry may carry extra ";"-separated fields, and only the first
            ' one is used as the code. For example, "A;x|B" yields the codes A and B.
            pole = Split(zoznam, "|")

            For i As Integer = 0 To pole.Length - 1
                Dim pomPole() As String
                Dim pomPrerusenie As Prerusenie
                Dim pomDr As DataRow

                pomPole = Split(pole(i), ";")

                pomPrerusenie = New Prerusenie

                ' Single quotes are doubled so the code stays a valid filter literal. A row is
                ' added only when the lookup returns 1 and fills the object, so codes no longer in
                ' the codebook are dropped.
                If CGlobalFrm.NacitanieZCiselnika(Nothing, _
                                    "CalriTro.PrerusenieOp", "dsPrerusenie", _
                                    "KodPrerus='" & Replace(pomPole(0), "'", "''") & "'", _
                                    pomPrerusenie) = 1 Then

                    If Not pomPrerusenie Is Nothing Then
                        pomDr = TableZoznam.NewRow()

                        pomDr("KodPrerus") = pomPrerusenie.KodPrerus
                        pomDr("SkratkaPrerus") = pomPrerusenie.SkratkaPrerus
                        pomDr("NazovPrerus") = pomPrerusenie.NazovPrerus

                        TableZoznam.Rows.Add(pomDr)
                        pomDr = Nothing
                    End If
                End If
            Next
        End If

        If parametre <> "" Then
            Dim arrParam() As String

            arrParam = Split(parametre, "|")

            ' Missing or short parameter strings leave the remaining boxes unchecked. For example,
            ' "1|0|1" checks night work and raised salary but not the afternoon allowance.
            If arrParam.Length > 0 AndAlso arrParam(0) = "1" Then
                chkNocnaPraca.Checked = True
            End If

            If arrParam.Length > 1 AndAlso arrParam(1) = "1" Then
                chkPopolPripl.Checked = True
            End If

            If arrParam.Length > 2 AndAlso arrParam(2) = "1" Then
                chkMzdZvyh.Checked = True
            End If
        End If

        Dim colstyles As Collection = Nothing
        NastavGrid(colstyles)

        ModFormulara = ControlLib.eBrowseDetailMod.modEditacia

        ' The column styles must be built before the grid is bound in edit mode.
        netBrowseDetail1.Init(ModFormulara, TableZoznam, colstyles)
        netBrowseDetail1.SetAutoColWidth(2, False)
        netBrowseDetail1.ButtonText(eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať"))
        netBrowseDetail1.ButtonText(eButtons.btnOdstranit, Main.GlobalLib.PrelozTextSlovnik("Odobrať"))
        netBrowseDetail1.ButtonOdstranit.Top = 70

        Return retval
    End Function

    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim dgc As ControlLib.CDataGridAColumn

        colstyles = New Collection

        dgc = New ControlLib.CDataGridAColumn
        dgc.MappingName = "KodPrerus"
        dgc.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód")
        dgc.Width = 80
        dgc.NullText = ""
        colstyles.Add(dgc)

        dgc = New ControlLib.CDataGridAColumn
        dgc.MappingName = "SkratkaPrerus"
        dgc.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka pre tlač")
        dgc.Width = 110
        dgc.NullText = ""
        colstyles.Add(dgc)

        dgc = New ControlLib.CDataGridAColumn
        dgc.MappingName = "NazovPrerus"
        dgc.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia")
        dgc.Width = 2
        dgc.NullText = ""
        colstyles.Add(dgc)
    End Sub

    Private Sub frmDochZamTlacZozPrer2_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Runs when the user confirms. The strings are built, exposed and saved only when the table
    ''' has rows, but the dialog returns OK in either case.
    ''' </summary>
    Private Sub frmDochZamTlacZozPrer2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim pomDr As DataRow

        Dim zoznam As String
        Dim parametre As String

        If TableZoznam.Rows.Count > 0 Then
            For Each pomDr In TableZoznam.Rows

                ' The separator is added only before entries after the first, so two rows A and B
                ' produce "A|B".
                If zoznam <> "" Then zoznam &= "|"
                zoznam = zoznam & pomDr("KodPrerus")
            Next

            Dim pomPar As String

            pomPar = ""

            ' Every flag is written, even unchecked ones, so the parameter string always has
            ' exactly three fields in the order that Init reads back.
            pomPar = "0"
            If chkNocnaPraca.Checked = True Then pomPar = "1"
            If parametre <> "" Then parametre &= "|"
            parametre = parametre & pomPar

            pomPar = "0"
            If chkPopolPripl.Checked = True Then pomPar = "1"
            If parametre <> "" Then parametre &= "|"
            parametre = parametre & pomPar

            pomPar = "0"
            If chkMzdZvyh.Checked = True Then pomPar = "1"
            If parametre <> "" Then parametre &= "|"
            parametre = parametre & pomPar

            Dim coDB As Boolean

            If opSaveDB.Checked = True Then
                coDB = True
            Else
                coDB = False
            End If

            Me.ZoznamPreruseni = zoznam
            Me.ZoznamParam = parametre

            Select Case mModZoznam
                Case eModZoznam3.Tlac26
                    If coDB = True Then
                        ' Storing to the database also blanks both XML keys.
                        CGlobalFrm.WriteDBParamOznam("ZoznamTlac26", zoznam)
                        CGlobalFrm.WriteDBParamOznam("ParamTlac26", parametre)
                        Main.Global.WriteAppXML("ZoznamTlac26", "")
                        Main.Global.WriteAppXML("ParamTlac26", "")
                    Else
                        Main.Global.WriteAppXML("ZoznamTlac26", zoznam)
                        Main.Global.WriteAppXML("ParamTlac26", parametre)
                    End If

            End Select
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmDochZamTlacZozPrer2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, _
            HelpNavigator.Topic, "/pg/frmDochZamTlacZozPrer2.htm")
    End Sub

    ''' <summary>
    ''' Opens the interruption list in multi-select selection mode, filtered by PrichodAN and
    ''' TypPrerus. Rows are added by frmP_OnVybranyZaznam while the dialog is shown. The reference
    ''' is released once the dialog closes.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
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
        Dim noverow As DataRow

        ' Appending "" turns a Nothing code into an empty string before quoting. A code already in
        ' the table is skipped, so the list holds no duplicates.
        If TableZoznam.Select("KodPrerus='" & Replace(frmP.VybranyObjekt.KodPrerus & "", "'", "''") & "'").Length = 0 Then
            noverow = TableZoznam.NewRow()

            noverow("KodPrerus") = frmP.VybranyObjekt.KodPrerus
            noverow("SkratkaPrerus") = frmP.VybranyObjekt.SkratkaPrerus
            noverow("NazovPrerus") = frmP.VybranyObjekt.NazovPrerus

            TableZoznam.Rows.Add(noverow)
        End If

        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(eButtons.btnOdstranit, True)
        End If
    End Sub

    ''' <summary>
    ''' Removes the grid's current row, then sets the Remove button to match whether any rows
    ''' remain. Focus returns to the grid.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        TableZoznam.Rows.Remove(netBrowseDetail1.CurrentObject.Row)

        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(eButtons.btnOdstranit, True)
        Else
            netBrowseDetail1.ButtonEnable(eButtons.btnOdstranit, False)
        End If

        netBrowseDetail1.GridFocus()
    End Sub

End Class
