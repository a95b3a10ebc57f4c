' Shows a dialog where the user keeps a list of codes fetched from a lookup, together with a date
' period, and saves that list as the stored setting "ZoznamTlac20". Init reads the setting from
' the application XML first and falls back to a DB parameter. It resolves each stored code through
' the lookup and fills the caller's TableZoznam with the results. Rows are added through a
' multi-select frmPrerusenia dialog and removed from the grid. On confirm the codes are joined
' with "|" and written to whichever store the user chose.
Option Compare Text
Imports CalriTro

Public Class frmDochZamTlacZozPrer1
    Inherits AfrmOkZrusit
    Enum eModZoznam3
        Tlac20 = 0
    End Enum

#Region " Windows Form Designer generated code "

#End Region
    ''' <summary>
    ''' Supplied by the caller before Init, with columns KodPrerus, SkratkaPrerus and NazovPrerus.
    ''' Init appends rows to it and does not clear existing ones.
    ''' </summary>
    Public TableZoznam As DataTable

    ''' <summary>
    ''' Read by Init into the date editors and written back from them on confirm, so callers read
    ''' the chosen period here after an OK result.
    ''' </summary>
    Public ObdOd, ObdDo As Date

    Private ModFormulara As ControlLib.eBrowseDetailMod
    Private mMouseX, mMouseY As Integer

    ''' <summary>
    ''' Declared WithEvents so frmP_OnVybranyZaznam fires for each record picked while the selection
    ''' dialog is open. It is set only for the duration of that dialog.
    ''' </summary>
    WithEvents frmP As frmPrerusenia

    Private mModZoznam As eModZoznam3

    Public Sub New()
        MyBase.new()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Always returns True. The table is filled before netBrowseDetail1.Init, so the grid starts
    ''' with the restored list.
    ''' </summary>
    Public Function Init(ByVal modZobrazenia As eModZoznam3) As Boolean
        Dim pokr As Boolean
        Dim nastav, sNastavZoznam As String
        Dim readDB As Boolean
        Dim jeOk As Integer
        Dim arr(), arrt() As String
        Dim i As Integer
        Dim rowPrerus As DataRow
        Dim dsPrerusenie As CalriTro.Prerusenie

        mModZoznam = modZobrazenia
        eObdobieOd.DateValue = ObdOd
        eObdobieDo.DateValue = ObdDo

        Main.Global.JazykovaVerzia(Me)

        Select Case modZobrazenia
            Case eModZoznam3.Tlac20
                sNastavZoznam = Main.GlobalLib.NacitajAppXMLNastavenie("ZoznamTlac20")
                ' A non-empty XML value wins, and the DB parameter is read only when it is empty.
                ' readDB also decides which save option starts checked, so the list is saved back
                ' to the store it came from unless the user changes it.
                If sNastavZoznam = "" Then
                    Call Main.GlobalLib.ReadDBParam("ZoznamTlac20", sNastavZoznam, False, False)
                    readDB = True
                Else
                    readDB = False
                End If
        End Select

        'uloženie nastavení
        If readDB = False Then
            opSaveXML.Checked = True
        Else
            opSaveDB.Checked = True
        End If

        ' For "A;x|B", arr is {"A;x","B"} and the codes looked up are "A" and "B". Only the part
        ' before the first ";" is used, and an apostrophe is doubled to keep the filter literal
        ' valid.
        If sNastavZoznam <> "" Then
            arr = Split(sNastavZoznam, "|")

            For i = 0 To arr.Length - 1
                arrt = Split(arr(i), ";")
                dsPrerusenie = New CalriTro.Prerusenie
                jeOk = CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(arrt(0), "'", "''") & "'", dsPrerusenie, "", "", "", "", "", False, "")
                ' Codes the lookup cannot resolve add no row, so they are absent from the grid and
                ' are not written again on the next save.
                If jeOk = 1 Then
                    If Not dsPrerusenie Is Nothing Then
                        rowPrerus = TableZoznam.NewRow
                        rowPrerus("KodPrerus") = dsPrerusenie.KodPrerus
                        rowPrerus("SkratkaPrerus") = dsPrerusenie.SkratkaPrerus
                        rowPrerus("NazovPrerus") = dsPrerusenie.NazovPrerus
                        TableZoznam.Rows.Add(rowPrerus)
                        rowPrerus = Nothing
                    End If
                End If
            Next
        End If

        Dim gStyles As Collection
        Call NastavGrid(gStyles)
        ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
        netBrowseDetail1.Init(ModFormulara, TableZoznam, gStyles)
        netBrowseDetail1.SetAutoColWidth(2, False)

        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
        netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, Main.GlobalLib.PrelozTextSlovnik("Odobrať", ""))

        netBrowseDetail1.ButtonOdstranit.Top = 70
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)

        Return True
    End Function

    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim col As ControlLib.CDataGridAColumn

        Dim pTxt As String
        colstyles = New Collection
        'kod
        col = New ControlLib.CDataGridAColumn
        col.MappingName = "KodPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        col.Width = 80
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "SkratkaPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
        col.Width = 110
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NazovPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        col.Width = 2
        col.NullText = ""
        colstyles.Add(col)

    End Sub

    Private Sub frmDochZamTlacZozPrer1_OnZrusClick() Handles MyBase.OnZrusClick

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' With an empty table nothing is written and the previous setting stays, yet the result is
    ''' still OK. For rows "A" and "B", kod becomes "A|B".
    ''' </summary>
    Private Sub frmDochZamTlacZozPrer1_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim row As DataRow
        Dim kod As String = ""
        Dim uloz As Boolean

        ObdOd = eObdobieOd.DateValue
        ObdDo = eObdobieDo.DateValue

        If TableZoznam.Rows.Count > 0 Then
            For Each row In TableZoznam.Rows
                If kod <> "" Then kod &= "|"
                kod &= row("KodPrerus")
            Next

            If opSaveDB.Checked Then
                uloz = True
            Else
                uloz = False
            End If

            Select Case mModZoznam
                Case eModZoznam3.Tlac20
                    ' The XML value is blanked after a DB save because Init prefers a non-empty
                    ' XML value, which would otherwise hide the DB value.
                    If uloz Then
                        Call CGlobalFrm.WriteDBParamOznam("ZoznamTlac20", kod)
                        Call Main.Global.WriteAppXML("ZoznamTlac20", "")
                    Else
                        Call Main.Global.WriteAppXML("ZoznamTlac20", kod)
                    End If
            End Select
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub frmDochZamTlacZozPrer1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, Windows.Forms.HelpNavigator.Topic, "/pg/frmDochZamTlacZozPrer1.htm")
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        frmP = New frmPrerusenia
        frmP.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
        ' Restricts the selectable records. MultiVyber lets one dialog raise OnVybranyZaznam
        ' several times.
        frmP.WhereString = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        frmP.MultiVyber = True
        If frmP.Init("", "") Then
            frmP.ShowDialog(Me)
        End If
        frmP = Nothing

    End Sub

    Private Sub frmP_OnVybranyZaznam() Handles frmP.OnVybranyZaznam
        Dim row As DataRow

        ' Skips codes already in the table, so picking a record twice adds no duplicate. Appending
        ' "" turns a Nothing code into an empty string before the quote escaping.
        If TableZoznam.Select("KodPrerus='" & Replace(frmP.VybranyObjekt.KodPrerus & "", "'", "''") & "'").Length = 0 Then
            row = TableZoznam.NewRow
            row("KodPrerus") = frmP.VybranyObjekt.KodPrerus
            row("SkratkaPrerus") = frmP.VybranyObjekt.SkratkaPrerus
            row("NazovPrerus") = frmP.VybranyObjekt.NazovPrerus
            TableZoznam.Rows.Add(row)
        End If

        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        ' Removes the row the grid currently points at. The remove button is disabled once the
        ' table is empty.
        TableZoznam.Rows.Remove(netBrowseDetail1.CurrentObject.Row)
        If TableZoznam.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
        netBrowseDetail1.GridFocus()
    End Sub

End Class
