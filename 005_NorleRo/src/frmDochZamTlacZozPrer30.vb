' Lets the user pick which interruption codes and which supplement codes belong to print list 30
' or 31, and stores the choice as one setting string. Init reads the setting from the application
' XML first and falls back to the database parameter, then looks up each code in its catalog to
' fill two DataTables. Each table is bound to its own editable grid. The Add buttons open catalog
' pickers whose selection events append rows, and confirming joins the codes back into the string
' and writes it to the store chosen by the radio buttons. Init must run before the form is shown,
' because it creates both tables and sets mIndex, which selects the setting key.
Option Compare Text

Imports CalriTro.GlobalConst
Imports CalriTro.GlobalStrings
Imports CalriTro.GlobalEnums
Imports System.Data.SqlClient
Imports CalriTro.GlobalLib
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports SCal20 = SelvelioCalc.SelvelioCalc20.kernel
Imports ControlLib

Public Class frmDochZamTlacZozPrer30
    Inherits AfrmOkZrusit

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that the picker's OnVybranyZaznam event reaches this form's handler
    ''' while the picker runs as a modal dialog.
    ''' </summary>
    Private WithEvents frmPRERUS As frmPrerusenia
    Private WithEvents frmPRIPL As frmInePriplCis
    ''' <summary>
    ''' Holds the value passed to Init ("30" or "31"). Confirm uses it to pick the setting key, and
    ''' any other value means nothing is written.
    ''' </summary>
    Dim mIndex As String

    ''' <summary>
    ''' Returns True whenever it completes; codes that cannot be found are skipped without an error.
    ''' </summary>
    Function Init(ByVal Index As String) As Boolean
        Me.mIndex = Index
        [Global].JazykovaVerzia(Me)
        Dim NoveNastavenieStr2 As String
        Dim zoznamPrerus As String
        Dim zoznamSumpripl As String
        Dim polozkaIndex As String
        Dim nacitaneZDB As Boolean
        zoznamPrerus = ""
        zoznamSumpripl = ""
        Me.TableZoznamPrerus = New DataTable
        Me.TableZoznamPrerus.Columns.Add("KodPrerus", GetType(System.String))
        Me.TableZoznamPrerus.Columns.Add("SkratkaPrerus", GetType(System.String))
        Me.TableZoznamPrerus.Columns.Add("NazovPrerus", GetType(System.String))

        Me.TableZoznamSumPripl = New DataTable
        Me.TableZoznamSumPripl.Columns.Add("InePriplKod", GetType(System.String))
        Me.TableZoznamSumPripl.Columns.Add("InePriplParS1", GetType(System.String))
        Me.TableZoznamSumPripl.Columns.Add("InePriplText", GetType(System.String))

        ' A non-empty XML value takes precedence over the database parameter. Only an empty XML
        ' value leads to a database read. For any Index other than "30" or "31" the setting stays
        ' empty and nothing is loaded.
        Select Case Index
            Case "30"
                NoveNastavenieStr2 = GlobalLib.NacitajAppXMLNastavenie("ZoznamTlac30")
                If NoveNastavenieStr2 = "" Then
                    GlobalLib.ReadDBParam("ZoznamTlac30", NoveNastavenieStr2, False, False)
                    nacitaneZDB = True
                Else
                    nacitaneZDB = False
                End If
            Case "31"
                NoveNastavenieStr2 = GlobalLib.NacitajAppXMLNastavenie("ZoznamTlac31")
                If NoveNastavenieStr2 = "" Then
                    GlobalLib.ReadDBParam("ZoznamTlac31", NoveNastavenieStr2, False, False)
                    nacitaneZDB = True
                Else
                    nacitaneZDB = False
                End If
        End Select
        ' Preselects the store that the value actually came from, so saving again writes back to
        ' the same place by default.
        If nacitaneZDB = False Then
            Me.opSaveXML.Checked = True
        Else
            Me.opSaveDB.Checked = True
        End If
        ' The setting has the form "interruptionCodes;supplementCodes", with codes separated by
        ' "|". For example, "A|B;X" loads interruptions A and B and supplement X. An empty part
        ' leaves its table empty.
        Dim zoznamVstupnyString() As String = Split(NoveNastavenieStr2, ";")

        If zoznamVstupnyString.Length > 0 Then
            zoznamPrerus = zoznamVstupnyString(0)
            If zoznamPrerus <> "" Then
                Dim polozkyZoznamPrerus() As String = Split(zoznamPrerus, "|")

                Dim un As Integer
                For un = 0 To polozkyZoznamPrerus.Length - 1
                    polozkaIndex = polozkyZoznamPrerus(un)
                    Dim objPreruseniePom As New CalriTro.Prerusenie
                    Dim objOriginalObjectPom As Object
                    objOriginalObjectPom = Nothing
                    ' Apostrophes are doubled so that a code containing a quote cannot break the
                    ' filter expression. A row is added only when the catalog lookup returns 1 and
                    ' yields an object, so codes no longer present in the catalog are dropped from
                    ' the list.
                    If CGlobalFrm.NacitanieZCiselnika(objOriginalObjectPom, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(polozkaIndex, "'", "''") & "'", objPreruseniePom, "", "", "", "", "", False, "") = 1 Then
                        If Not objPreruseniePom Is Nothing Then
                            Dim dr1 As DataRow = Me.TableZoznamPrerus.NewRow
                            dr1("KodPrerus") = objPreruseniePom.KodPrerus
                            dr1("SkratkaPrerus") = objPreruseniePom.SkratkaPrerus
                            dr1("NazovPrerus") = objPreruseniePom.NazovPrerus
                            Me.TableZoznamPrerus.Rows.Add(dr1)
                            dr1 = Nothing
                        End If
                    End If
                Next
            End If
        End If
        ' The supplement part is optional. A value with no ";" fills only the interruption table.
        If zoznamVstupnyString.Length > 1 Then
            zoznamSumpripl = zoznamVstupnyString(1)
            If zoznamSumpripl <> "" Then
                Dim polozkyZoznamSumpripl() As String = Split(zoznamSumpripl, "|")

                Dim un As Integer
                For un = 0 To polozkyZoznamSumpripl.Length - 1
                    polozkaIndex = polozkyZoznamSumpripl(un)
                    Dim objInePriplPom As New CalriTro.InePriplCis
                    Dim objOriginalObjectPom As Object
                    objOriginalObjectPom = Nothing
                    If CGlobalFrm.NacitanieZCiselnika(objOriginalObjectPom, "CalriTro.InePriplCisOp", "dsInePriplCis", "InePriplKod='" & Replace(polozkaIndex, "'", "''") & "'", objInePriplPom, "", "", "", "", "", False, "") = 1 Then
                        If Not objInePriplPom Is Nothing Then
                            Dim dr1 As DataRow = Me.TableZoznamSumPripl.NewRow
                            dr1("InePriplKod") = objInePriplPom.InePriplKod
                            dr1("InePriplParS1") = objInePriplPom.InePriplParS1
                            dr1("InePriplText") = objInePriplPom.InePriplText
                            Me.TableZoznamSumPripl.Rows.Add(dr1)
                            dr1 = Nothing
                        End If
                    End If
                Next
            End If
        End If
        Dim polozkaZoznamCol As Collection = Nothing
        Dim polozkaZoznamCol2 As Collection = Nothing
        ' Both column collections must be built before the grids' Init calls, which receive them
        ' to map columns to the DataTables.
        Me.NastavGrid1(polozkaZoznamCol)
        Me.NastavGrid2(polozkaZoznamCol2)

        Me.gridPrerus.Init(eBrowseDetailMod.modEditacia, Me.TableZoznamPrerus, polozkaZoznamCol)
        Me.gridPrerus.SetLastColWidth()
        Me.gridPrerus.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        Me.gridPrerus.ButtonText(netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        Me.gridPrerus.ButtonOdstranit.Top = 70
        ' Rows are only added or removed here, so the edit button is hidden and only Add and
        ' Remove stay visible.
        Me.gridPrerus.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)

        Me.gridPripl.Init(eBrowseDetailMod.modEditacia, Me.TableZoznamSumPripl, polozkaZoznamCol2)
        Me.gridPripl.SetLastColWidth()
        Me.gridPripl.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať", ""))
        Me.gridPripl.ButtonText(netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať", ""))
        Me.gridPripl.ButtonOdstranit.Top = 70
        Me.gridPripl.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
        Return True
    End Function

    ''' <summary>
    ''' Each MappingName must match a column name created in Init, or that grid column has no data
    ''' to show.
    ''' </summary>
    Private Sub NastavGrid1(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim gridcolstyle1 As New CDataGridAColumn
        gridcolstyle1.MappingName = "KodPrerus"
        gridcolstyle1.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        gridcolstyle1.Width = 80
        gridcolstyle1.NullText = ""
        colstyles.Add(gridcolstyle1)
        gridcolstyle1 = New CDataGridAColumn
        gridcolstyle1.MappingName = "SkratkaPrerus"
        gridcolstyle1.HeaderText = GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
        gridcolstyle1.Width = 110
        gridcolstyle1.NullText = ""
        colstyles.Add(gridcolstyle1)
        gridcolstyle1 = New CDataGridAColumn
        gridcolstyle1.MappingName = "NazovPrerus"
        gridcolstyle1.HeaderText = GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        gridcolstyle1.Width = 2
        gridcolstyle1.NullText = ""
        colstyles.Add(gridcolstyle1)
    End Sub
    ''' <summary>
    ''' Same layout as NastavGrid1, mapped onto the supplement table's columns.
    ''' </summary>
    Private Sub NastavGrid2(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim gridcolstyle1 As New CDataGridAColumn
        gridcolstyle1.MappingName = "InePriplKod"
        gridcolstyle1.HeaderText = GlobalLib.PrelozTextSlovnik("Kód", "")
        gridcolstyle1.Width = 80
        gridcolstyle1.NullText = ""
        colstyles.Add(gridcolstyle1)
        gridcolstyle1 = New CDataGridAColumn
        gridcolstyle1.MappingName = "InePriplParS1"
        gridcolstyle1.HeaderText = GlobalLib.PrelozTextSlovnik("Skratka pre tlač", "")
        gridcolstyle1.Width = 110
        gridcolstyle1.NullText = ""
        colstyles.Add(gridcolstyle1)
        gridcolstyle1 = New CDataGridAColumn
        gridcolstyle1.MappingName = "InePriplText"
        gridcolstyle1.HeaderText = GlobalLib.PrelozTextSlovnik("Názov príplatku", "")
        gridcolstyle1.Width = 2
        gridcolstyle1.NullText = ""
        colstyles.Add(gridcolstyle1)
    End Sub

    ''' <summary>
    ''' Leaves the stored setting untouched.
    ''' </summary>
    Private Sub frmDochZamExpZozPrer46_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Rebuilds the setting in table row order. The first code starts the string because a Nothing
    ''' string compares equal to "". For example, rows A and B with no supplements produce "A|B;",
    ''' and two empty tables produce ";". Init reads both of these back without error.
    ''' </summary>
    Private Sub frmDochZamExpZozPrer46_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim zoznamPrerus As String = Nothing
        Dim zoznamSumpripl As String = Nothing
        Dim vstupZahesovane As Boolean
        If Me.TableZoznamPrerus.Rows.Count > 0 Then

            For Each frm As DataRow In Me.TableZoznamPrerus.Rows
                If zoznamPrerus = "" Then
                    zoznamPrerus = frm("KodPrerus") & ""
                Else
                    zoznamPrerus = zoznamPrerus & "|" & frm("KodPrerus") & ""
                End If
            Next
        End If

        If Me.TableZoznamSumPripl.Rows.Count > 0 Then

            For Each frm As DataRow In Me.TableZoznamSumPripl.Rows
                If zoznamSumpripl = "" Then
                    zoznamSumpripl = frm("InePriplKod") & ""
                Else
                    zoznamSumpripl = zoznamSumpripl & "|" & frm("InePriplKod") & ""
                End If
            Next
        End If

        ' The radio choice decides the store regardless of where the value was originally loaded
        ' from.
        If Me.opSaveDB.Checked = True Then
            vstupZahesovane = True
        Else
            vstupZahesovane = False
        End If
        Select Case Me.mIndex
            Case "30"
                If vstupZahesovane = True Then
                    ' Clearing the XML value is required here. Init prefers a non-empty XML entry,
                    ' so a stale one would hide the newly saved database value.
                    CGlobalFrm.WriteDBParamOznam("ZoznamTlac30", zoznamPrerus & ";" & zoznamSumpripl)
                    Call [Global].WriteAppXML("ZoznamTlac30", "")
                Else
                    ' The database parameter is left as it is. It is simply shadowed on the next
                    ' load as long as this XML value is non-empty.
                    Call [Global].WriteAppXML("ZoznamTlac30", zoznamPrerus & ";" & zoznamSumpripl)
                End If
            Case "31"
                If vstupZahesovane = True Then
                    CGlobalFrm.WriteDBParamOznam("ZoznamTlac31", zoznamPrerus & ";" & zoznamSumpripl)
                    Call [Global].WriteAppXML("ZoznamTlac31", "")
                Else
                    Call [Global].WriteAppXML("ZoznamTlac31", zoznamPrerus & ";" & zoznamSumpripl)
                End If
        End Select

        ' The result is also OK when mIndex is neither "30" nor "31", even though nothing was
        ' saved.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub gridPrerus_OnVlozit() Handles gridPrerus.OnVlozit
        ' The picker opens in selection mode with multi-select, filtered to records whose
        ' PrichodAN is 0. Each chosen record raises OnVybranyZaznam, which appends it to the
        ' interruption table.
        frmPRERUS = New frmPrerusenia
        frmPRERUS.ModFormulara = eBrowseDetailMod.modVyber
        frmPRERUS.WhereString = "PrichodAN = 0 "
        frmPRERUS.MultiVyber = True
        If frmPRERUS.Init("", "") = True Then
            frmPRERUS.ShowDialog(Me)
        End If
        ' Releasing the reference unhooks the WithEvents handler, so a later picker starts with a
        ' fresh form.
        frmPRERUS = Nothing
    End Sub

    Private Sub gridPripl_OnVlozit() Handles gridPripl.OnVlozit
        ' Same flow as for interruptions but without a filter or multi-select. Selections arrive
        ' through frmPRIPL_OnVybranyZaznam.
        frmPRIPL = New frmInePriplCis
        frmPRIPL.ModFormulara = eBrowseDetailMod.modVyber
        If frmPRIPL.Init("", "") = True Then
            frmPRIPL.ShowDialog(Me)
        End If
        frmPRIPL = Nothing
    End Sub

    Private Sub frmPRERUS_OnVybranyZaznam() Handles frmPRERUS.OnVybranyZaznam
        ' Checks for a duplicate before adding, so picking a code already in the list changes
        ' nothing. The code is quote-escaped as it is in Init.
        Dim dp() As DataRow = Me.TableZoznamPrerus.Select("KodPrerus='" & Replace(frmPRERUS.VybranyObjekt.KodPrerus & "", "'", "''") & "'")
        If dp.Length = 0 Then
            Dim dr1 As DataRow = Me.TableZoznamPrerus.NewRow
            dr1("KodPrerus") = frmPRERUS.VybranyObjekt.KodPrerus
            dr1("SkratkaPrerus") = frmPRERUS.VybranyObjekt.SkratkaPrerus
            dr1("NazovPrerus") = frmPRERUS.VybranyObjekt.NazovPrerus
            Me.TableZoznamPrerus.Rows.Add(dr1)
        End If
        ' Re-enables Remove, which the removal handler disables once a table becomes empty.
        If Me.TableZoznamPrerus.Rows.Count > 0 Then Me.gridPrerus.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
    End Sub

    Private Sub frmPRIPL_OnVybranyZaznam() Handles frmPRIPL.OnVybranyZaznam
        ' Same duplicate check as for interruptions, keyed on InePriplKod.
        Dim dp() As DataRow = Me.TableZoznamSumPripl.Select("InePriplKod='" & Replace(frmPRIPL.VybranyObjekt.InePriplKod & "", "'", "''") & "'")
        If dp.Length = 0 Then
            Dim dr1 As DataRow = Me.TableZoznamSumPripl.NewRow
            dr1("InePriplKod") = frmPRIPL.VybranyObjekt.InePriplKod
            dr1("InePriplParS1") = frmPRIPL.VybranyObjekt.InePriplParS1
            dr1("InePriplText") = frmPRIPL.VybranyObjekt.InePriplText
            Me.TableZoznamSumPripl.Rows.Add(dr1)
        End If
        If Me.TableZoznamSumPripl.Rows.Count > 0 Then Me.gridPripl.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
    End Sub


    Private Sub gridPrerus_OnOdstranit() Handles gridPrerus.OnOdstranit
        ' Removes the row under the grid's current position and then sets Remove's enabled state
        ' to whether any rows remain.
        Me.TableZoznamPrerus.Rows.Remove(Me.gridPrerus.CurrentObject.Row)
        If Me.TableZoznamPrerus.Rows.Count > 0 Then
            Me.gridPrerus.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            Me.gridPrerus.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
        Me.gridPrerus.GridFocus()
    End Sub
    Private Sub gridPripl_OnOdstranit() Handles gridPripl.OnOdstranit
        ' Mirrors the interruption removal for the supplement table.
        Me.TableZoznamSumPripl.Rows.Remove(Me.gridPripl.CurrentObject.Row)
        If Me.TableZoznamSumPripl.Rows.Count > 0 Then
            Me.gridPripl.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
        Else
            Me.gridPripl.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
        End If
        Me.gridPripl.GridFocus()
    End Sub
    ''' <summary>
    ''' Both tables are created only in Init. Confirm reads their rows in order, so the row order
    ''' sets the code order in the saved string.
    ''' </summary>
    Public TableZoznamPrerus As DataTable
    Public TableZoznamSumPripl As DataTable

End Class
