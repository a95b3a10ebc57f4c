' Edits one item record (a ZamIneGri) for an employee, or records the same item for several chosen
' employees at once. The caller sets the public fields (Hromadne, KodZal, OsCislo, modFrm, PolHod,
' PreddefKod), then calls Init, which fills the combos and sets up either the single-record
' controls or the employee list grid. On confirm, the OnPotvrdClick handler checks the input and
' copies the controls into PolHod. In list mode it then checks each listed employee's group and
' writes a record for each one allowed. mPolozky links the loaded item table to the period lookup
' in cboPolozka_SelectedIndexChanged. Option Compare Text makes default string comparisons such as
' = case-insensitive.
Option Compare Text

Imports CalriTro

Public Class frmZamEvidKartaGridDetail

    'Kontsruktor
    Sub New()
        MyBase.New()

        'Tato volanie je vyzadovane Windows Form zariadenim.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Copied into PolHod.OsCislo on confirm; in list mode each employee's number overwrites it row
    ''' by row.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' Used only in single mode: it filters both the category lookup and the item list, so it must
    ''' be set before Init.
    ''' </summary>
    Public KodZal As String
    ''' <summary>
    ''' Holds the record to edit in modOprava mode and carries the result back after confirm; it is
    ''' created on confirm when still Nothing.
    ''' </summary>
    Public PolHod As ZamIneGri
    ''' <summary>
    ''' Item code preselected in cboPolozka when a new record is opened in single mode.
    ''' </summary>
    Public PreddefKod As String
    ''' <summary>
    ''' Item table last loaded for the item combo; cboPolozka_SelectedIndexChanged reads each item's
    ''' period type from it, and a category change replaces it.
    ''' </summary>
    Private mPolozky As DataTable
    Public modFrm As CGlobalFrm.eModFormulara
    ''' <summary>
    ''' Switches Init and the confirm handler between editing one record and writing a record for
    ''' each employee in TableZoznamZamHromadne.
    ''' </summary>
    Public Hromadne As Boolean

#Region "Grid pre zaevidovanie hromadne"

    Private Const cGridZamAC As Integer = 1

    'Zoznam zamestnancov pre zaevidovanie spolocne
    Private TableZoznamZamHromadne As DataTable
    ''' <summary>
    ''' Passed as WhereString to the employee picker opened from the list's add button.
    ''' </summary>
    Private WhereZam As String
    Private mPaintPrvyKrat As Boolean = True

#End Region

#Region "Inicializacie + zapamatanie vystupnych udajov"

    ''' <summary>
    ''' Must run after the public fields are set. File controls are hidden first so that they appear
    ''' only in single mode, when the category is flagged for files.
    ''' </summary>
    Public Sub Init()


        'Len pri subore je potrebne robit textbbox viditelnym
        lblSubor.Visible = False
        eSubor.Visible = False
        cmdSubor.Visible = False
        cmdFileSave.Visible = False


        'Pri zaevidvavanie z karty zamestnanca je potrebne aby sa po zapisani klucu polozky prepol grid na detail
        'ak teda je kodu poolozky definovany zaznan zamestnanca tak sa vypne grid, ak nie je definovane tak sa vypne pre detail netBrowse
        If Hromadne Then
            Dim mtablevyb As New ZamIneZalCisOp()
            Dim VyraznyZoznamVybr As String = ""

            With Main.GlobalLib
                ' Users with access rights "1", "2" or "3" get an extra condition that hides
                ' categories whose ZamIneZalUtaj is 'A'; other rights see these categories.
                Select Case .Nastavenia.NastaveniaPrihlasZam.PristPrava
                    Case "1", "2", "3"
                        ' The empty check keeps a filter from starting with AND; with right "2"
                        ' the result is the ZamIneZalUtaj test AND ZamIneZalKod <> 'OU' AND
                        ' ZamIneZalRiadok null or 0.
                        If VyraznyZoznamVybr <> "" Then VyraznyZoznamVybr &= " AND "
                        VyraznyZoznamVybr &= " (ZamIneZalUtaj <> 'A' OR ZamIneZalUtaj is NULL)"
                End Select

            End With

            If VyraznyZoznamVybr <> "" Then VyraznyZoznamVybr &= " AND "
            VyraznyZoznamVybr &= " (ZamIneZalKod <> 'OU')"

            If VyraznyZoznamVybr <> "" Then VyraznyZoznamVybr &= " AND "
            VyraznyZoznamVybr &= " (ZamIneZalRiadok is null or ZamIneZalRiadok=0)"

            mtablevyb.Init(Main.GlobalLib.DBConnection, False, VyraznyZoznamVybr, "ZamIneZalPor ASC", False)
            mtablevyb.LoadData()

            cboDruh.ValueMember = "ZamIneZalKod"
            cboDruh.DisplayMember = "ZamIneZalText"
            ' The category chosen here drives cboDruh_SelectedIndexChanged, which loads the
            ' matching items and enables cboPolozka.
            cboDruh.DataSource = CGlobalLibrary.AddEmptyRow0(mtablevyb.cisDataTable)
        Else
            Dim mtablevyb As New ZamIneZalCisOp()
            mtablevyb.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            ' Apostrophes are doubled so that a code containing one stays inside the SQL string
            ' literal.
            mtablevyb.WhereString = "ZamIneZalKod='" + Replace(KodZal, "'", "''") + "'"
            mtablevyb.LoadData()
            'len ak mame polozky so suborom potom zobrazime "Ulozit na disk"
            If mtablevyb.cisDataTable.Rows.Count = 1 AndAlso CType(mtablevyb.CreateCisObj(mtablevyb.cisDataTable.Rows(0)), ZamIneZalCis).ZamIneZalSubor Then
                lblSubor.Visible = True
                eSubor.Visible = True
                cmdSubor.Visible = True
                cmdFileSave.Visible = True
            End If


            'Vytvorenie zoznam evidovanych poloziek
            Dim mtabgri As New ZamIneGriCisOp()
            mtabgri.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            mtabgri.WhereString = "ZamIneZalKod='" + Replace(KodZal, "'", "''") + "'"
            mtabgri.LoadData()

            'Zapamataj zkladne poloziky pre dalsie trasnfsery
            Me.mPolozky = mtabgri.cisDataTable

            cboPolozka.ValueMember = "ZamIneGriKod"
            cboPolozka.DisplayMember = "ZamIneGriText"
            ' mPolozky is assigned before binding because the selection-change handler reads it as
            ' soon as cboPolozka's selection changes.
            cboPolozka.DataSource = CGlobalLibrary.AddEmptyRow0(mtabgri.cisDataTable)
        End If

        ' Year-month is the starting period type; choosing an item re-initialises the control with
        ' that item's own type.
        Me.eObdobie.Init(ControlLib.netObdobie.eTypObdobia.eRokMesiac)

        'ak presne vime ktorý zamestnanec sa upravuje
        'Ak nastavujeme init na urcitu polozku tak je potrebne ubezpecit user ze toto je existujuci zaznam
        If Not Hromadne Then


            ' In edit mode, setting SelectedValue first lets the selection-change handler set the
            ' period type before SetObdobie fills in the stored period.
            If Me.modFrm = CGlobalFrm.eModFormulara.modOprava Then
                'Init pre update

                If Not PolHod Is Nothing Then
                    Me.cboPolozka.SelectedValue = PolHod.ZamIneGriKod
                    Me.eHodnota1.tbText = PolHod.ZamIneGriHodnota1
                    Me.eHodnota2.tbText = PolHod.ZamIneGriHodnota2
                    Me.eObdobie.SetObdobie(PolHod.ZamIneGriObd)
                    Me.ePoznamka.tbText = PolHod.ZamIneGriPozn
                    Me.eSubor.tbText = PolHod.ZamIneGriFileName

                    ' Saving to disk stays off when no file name is stored, or when the name
                    ' contains a colon (for example a full local path).
                    If eSubor.tbText = "" Then
                        cmdFileSave.Enabled = False
                    End If
                    If InStr(eSubor.tbText, ":", CompareMethod.Text) > 0 Then
                        cmdFileSave.Enabled = False
                    End If
                End If
            ElseIf Me.modFrm = CGlobalFrm.eModFormulara.modNovy AndAlso Me.PreddefKod <> "" Then
                'Init pre insert
                Me.cboPolozka.SelectedValue = Me.PreddefKod



            End If
        Else
            ' List mode shows the category combo and locks the item combo until a category is
            ' picked.
            Me.lblDruh.Visible = True
            Me.cboDruh.Visible = True
            Me.cboPolozka.Enabled = False

            Dim Colstyles As Collection
            Me.NastavGrid(Colstyles)
            ' The table is created only once, so calling Init again keeps the employees already
            ' added.
            If TableZoznamZamHromadne Is Nothing Then
                TableZoznamZamHromadne = New DataTable()
                ZoznamZamOp.VytvorTable(TableZoznamZamHromadne)
            End If
            Me.netBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modEditacia, TableZoznamZamHromadne, Colstyles)

            Me.netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Pridať", ""))
            Me.netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnOdstranit, "Odobrať")

            Me.netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
            Me.netBrowseDetail1.ButtonOdstranit.Top = 70





            'zvacsi form pre extra parameter
            Me.Height = 611


        End If

    End Sub


    ''' <summary>
    ''' Builds four column styles bound to OsCislo, Priezvisko, Meno and KodOrg, which must match
    ''' the columns that ZoznamZamOp.VytvorTable creates. ByRef hands the new Collection back to the
    ''' caller.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)


        colstyles = New Collection()
        '...FORMAT MASKA
        Dim colstyle As ControlLib.CDataGridAColumn = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "OsCislo"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        colstyle.Width = 80
        colstyles.Add(colstyle)


        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "Priezvisko"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko", "")
        colstyle.Width = 150
        colstyles.Add(colstyle)


        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "Meno"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Meno", "")
        colstyle.Width = 100
        colstyles.Add(colstyle)


        colstyle = New ControlLib.CDataGridAColumn()
        colstyle.MappingName = "KodOrg"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        ' An empty NullText shows a missing KodOrg as a blank cell.
        colstyle.NullText = ""
        colstyle.Width = 100
        colstyles.Add(colstyle)


    End Sub

    ''' <summary>
    ''' Setting pokracuj to False cancels the confirm and keeps the form open. The period is checked
    ''' first, then list mode requires at least one employee, and only then is PolHod filled.
    ''' </summary>
    Private Sub frmZamEvidKartaGridDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        'zamiezanie potvrdenia ak:
        Dim mSprava As String = ""
        If Not Me.eObdobie.Kontrola(mSprava) Then
            MsgBox(mSprava, MsgBoxStyle.Exclamation)
            pokracuj = False
            Exit Sub
        End If

        If Me.Hromadne Then
            If Me.TableZoznamZamHromadne.Rows.Count = 0 Then
                MsgBox("Vyberte zamestnancov pre zaevidovanie", MsgBoxStyle.Exclamation)
                pokracuj = False
                Exit Sub
            End If
        End If

        ' A new record gets a fresh object; in edit mode the existing PolHod is updated in place,
        ' so fields not set here, such as its ID, are kept.
        If Me.PolHod Is Nothing Then Me.PolHod = New ZamIneGri

        'naplnim si obj pre vystupnu triedu s udajmi
        'app stranu robia transfsery okolo obj triedy tie si obj osetria ako sa im zachce
        Me.PolHod.ZamIneGriKod = CType(Me.cboPolozka.SelectedValue, String)
        Me.PolHod.XZamIneGriText = Me.cboPolozka.Text

        Me.PolHod.OsCislo = Me.OsCislo
        Dim days As Date
        ' GetObdobie returns the period and also outputs a date through its ByRef argument, which
        ' becomes ZamIneGriDatumPoradie.
        Me.PolHod.ZamIneGriObd = Me.eObdobie.GetObdobie(days)
        Me.PolHod.ZamIneGriDatumPoradie = days

        Me.PolHod.ZamIneGriHodnota1 = Me.eHodnota1.tbText
        Me.PolHod.ZamIneGriHodnota2 = Me.eHodnota2.tbText
        Me.PolHod.ZamIneGriPozn = Me.ePoznamka.tbText
        Me.PolHod.ZamIneGriFileName = Me.eSubor.tbText

        'Pokracovanie (povodne prevzate z predka)
        If Me.Hromadne Then


            Dim zoznamAnoNie As String
            Dim zoznamNie As String

            Dim mtablevyb As New ZamIneZalCisOp()
            mtablevyb.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            ' The chosen category is reloaded to read its ZamIneSkupKodZoznam list; & "" turns a
            ' Nothing value into an empty string.
            mtablevyb.WhereString = "ZamIneZalKod='" & Replace(Me.cboDruh.SelectedValue & "", "'", "''") & "'"
            mtablevyb.LoadData()
            Dim mPolozkaVyb As ZamIneZalCis
            ' mPolozkaVyb stays Nothing unless exactly one category row matches, and the group
            ' test below then treats the category as having no list.
            If mtablevyb.cisDataTable.Rows.Count = 1 Then
                mPolozkaVyb = CType(mtablevyb.CreateCisObj(mtablevyb.cisDataTable.Rows(0)), ZamIneZalCis)
            End If


            Dim iRow As DataRow
            Dim aOsCislo As String


            ' The same PolHod object is reused for every employee: only OsCislo and the stamp
            ' fields change between writes.
            For Each iRow In Me.TableZoznamZamHromadne.Rows

                aOsCislo = CStr(iRow("OsCislo"))
                'zisti skupinove udaje

                'Reader skupinovych udajov
                Dim PovolenaZamPostupnostHodnota As String = ""

                ' Kontrola opravnenosti evidovania hromadne
                Dim DovolenoHromadne As Boolean = False
                'setup OS operacie
                Dim mSkupinaUdajOp As New ZamInePolOp()
                mSkupinaUdajOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' Reads the employee's KODSKUPINAUDAJ value, a comma-separated group list, from
                ' ZamInePol; only the first row found is used.
                mSkupinaUdajOp.WhereString = "ZamInePolKod ='KODSKUPINAUDAJ' AND OsCislo ='" + Replace(aOsCislo, "'", "''") + "'"


                mSkupinaUdajOp.LoadData()

                If mSkupinaUdajOp.cisDataTable.Rows.Count > 0 Then
                    PovolenaZamPostupnostHodnota = CStr(mSkupinaUdajOp.cisDataTable.Rows(0).Item("ZamInePolHodnota") & "")
                End If
                'zrusit objekt
                mSkupinaUdajOp = Nothing


                ' An employee with no group value is allowed, and so is any employee when the
                ' category has no list. Otherwise at least one entry must match, ignoring case:
                ' list "A,B" with value "b,C" allows, and "C,D" refuses. Entries are not trimmed,
                ' so " B" does not match "B".
                If PovolenaZamPostupnostHodnota <> "" Then

                    'ak je nastaveny zoznam pouzivatelov
                    If mPolozkaVyb IsNot Nothing AndAlso mPolozkaVyb.ZamIneSkupKodZoznam <> "" Then
                        Dim PovoleneLS() As String
                        PovoleneLS = Split(mPolozkaVyb.ZamIneSkupKodZoznam, ",")

                        Dim PovolenaZam() As String
                        PovolenaZam = Split(PovolenaZamPostupnostHodnota, ",")


                        Dim iPov, iLov As String

                        'mame najst moznu zhodu medzi userom a moznostami
                        Dim nasiel As Boolean = False
                        For Each iLov In PovoleneLS
                            For Each iPov In PovolenaZam
                                If iLov.ToUpper = iPov.ToUpper Then
                                    'nasiel sa jeden zo zoznamu
                                    nasiel = True
                                    ' Exit For leaves only the inner loop; the nasiel check after
                                    ' it ends the outer loop.
                                    Exit For
                                End If
                            Next
                            If nasiel Then Exit For
                        Next

                        'dovolene hromadne len ak sa nasiel
                        If nasiel Then
                            DovolenoHromadne = True
                        Else
                            DovolenoHromadne = False
                        End If

                    Else
                        'ak nie je nastaveny zoznam pouzivatelov tak preda ak skupina je nastavena
                        DovolenoHromadne = True
                    End If
                Else
                    DovolenoHromadne = True

                End If

                If DovolenoHromadne Then
                    ' Each allowed record is stamped with the current time and the signed-in
                    ' user's name before it is written.
                    Me.PolHod.OsCislo = aOsCislo
                    Me.PolHod.ZamIneGriEvidDC = Date.Now
                    Me.PolHod.ZamIneGriEvidZam = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                    Dim zmenGrid As New ZamIneGriOp()
                    zmenGrid.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                    'Akcia delete-a insert
                    Dim poradie As Integer
                    ' Each allowed employee gets a record written through
                    ' DeleteInsertRecordRiadok, one call per employee.
                    zmenGrid.DeleteInsertRecordRiadok(Me.PolHod, poradie)

                    ' Each list holds one line per employee, "OsCislo<Tab>Priezvisko Meno",
                    ' separated by CrLf.
                    If zoznamAnoNie <> "" Then zoznamAnoNie = zoznamAnoNie + ControlChars.CrLf
                    zoznamAnoNie = zoznamAnoNie & iRow("OsCislo") & ControlChars.Tab & iRow("Priezvisko") & " " & iRow("Meno")
                Else 'ak nie je dovolene hromadne
                    If zoznamNie <> "" Then zoznamNie = zoznamNie + ControlChars.CrLf
                    zoznamNie = zoznamNie & iRow("OsCislo") & ControlChars.Tab & iRow("Priezvisko") & " " & iRow("Meno")

                End If

            Next


            ' The result dialog opens after the loop even if every employee was refused, showing
            ' the written and refused lists side by side.
            Dim frm As New frmZamZoznamAnoNie
            frm.ZoznamAno = zoznamAnoNie
            frm.ZoznamNie = zoznamNie
            frm.Init()
            frm.ShowDialog(Me)

        End If


        ' DialogResult is set to OK in both modes and this closes the modal form.
        Me.DialogResult = DialogResult.OK

    End Sub

#End Region

#Region "Udalosti pre aktualizaciu obdobia pri zmene subru eviencie"

    'Aktualizacia obdobia - wTyp obdobia
    Private Sub cboPolozka_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPolozka.SelectedIndexChanged

        ' SelectedValue can be Nothing, for example while the combo has no selection, so the
        ' lookup is skipped.
        If Not Me.cboPolozka.SelectedValue Is Nothing Then
            'vytiahnut si prve obdobie
            Dim mTabPol() As DataRow
            Dim mTyp As Integer = -1    'defaultny typ obdobia (pocet obodbi)
            mTabPol = Me.mPolozky.Select("ZamIneGriKod='" & Me.cboPolozka.SelectedValue & "'")
            ' & "" turns a DBNull type into an empty string, which fails IsNumeric and keeps the
            ' default -1.
            If IsNumeric(mTabPol(0).Item("ZamIneGriTypObd") & "") Then
                'vytiahni typ obdobia
                mTyp = CInt(mTabPol(0).Item("ZamIneGriTypObd"))
            End If

            'zmenit controlu
            Me.eObdobie.Init(mTyp)
        End If

    End Sub

#End Region

    'cmd a func pre vyber suboru pre evidenciu aloebo log
    Private Sub cmdSubor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSubor.Click
        'set up vyberoveho dialogu
        Dim myDialog As New OpenFileDialog
        ' CheckFileExists is False, so the dialog also accepts a typed name that does not exist.
        myDialog.CheckFileExists = False

        myDialog.Title = "Otvoriť"
        myDialog.Filter = "Všetky súbory (*.*)|*.*"

        'ak je vybrane OK tak pre dalsie spracovanie se musi naplnit program
        If myDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Picking a new file disables saving, because cmdFileSave_Click writes the bytes
            ' stored for PolHod's ID, not the newly chosen file.
            Me.eSubor.Text = myDialog.FileName
            cmdFileSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the stored file bytes of the current record by ZamIneGriID, asks where to save them,
    ''' writes them, and can then open the saved copy.
    ''' </summary>
    Private Sub cmdFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFileSave.Click

        'vstupny control
        Dim mcbasecis As CBaseClass
        mcbasecis = New ZamIneGriOp
        mcbasecis.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        'vystup z kontroly
        Dim ResultByte As Byte()

        Dim mselect As String

        If Me.PolHod Is Nothing Then Exit Sub
        mselect = "Select ZamIneGriFile from dsZamIneGri where ZamIneGriID=" & Me.PolHod.ZamIneGriID

        ResultByte = mcbasecis.LoadDataByte(mselect, "ZamIneGriFile")

        ' When no bytes come back, the handler does nothing and shows no message.
        If Not ResultByte Is Nothing Then


            Dim myDialog As New SaveFileDialog
            myDialog.FileName = Me.PolHod.ZamIneGriFileName
            If myDialog.ShowDialog(Me) = DialogResult.OK Then
                System.IO.File.WriteAllBytes(myDialog.FileName, ResultByte)

                If MsgBox("Chcete otvoriť súbor uložený na disk?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    Dim UlozSubor As New Process()
                    Dim StartInfo As New ProcessStartInfo(myDialog.FileName)
                    ' UseShellExecute opens the saved file in the program the system associates
                    ' with it.
                    StartInfo.UseShellExecute = True
                    StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    UlozSubor.StartInfo = StartInfo
                    UlozSubor.Start()
                End If
            End If

        End If


    End Sub

#Region "Zaevidovat hromadne"

    ''' <summary>
    ''' Opens the employee picker in selection mode; each choice reaches frmZ_OnVybranyZaznam while
    ''' the picker is open, and clearing frmZ afterwards stops those events.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit

        frmZ = New frmZamestnanci
        frmZ.ModFormulara = ControlLib.eBrowseDetailMod.modVyber

        frmZ.WhereString = WhereZam
        If frmZ.Init("", "") Then
            frmZ.ShowDialog(Me)
        End If
        frmZ = Nothing

    End Sub

    ''' <summary>
    ''' WithEvents lets frmZ_OnVybranyZaznam handle the picker's events; the field is set only while
    ''' the picker is open.
    ''' </summary>
    Private WithEvents frmZ As frmZamestnanci

    Private Sub frmZ_OnVybranyZaznam() Handles frmZ.OnVybranyZaznam

        ' An employee already in the list is skipped, so picking the same person twice adds one
        ' row.
        If TableZoznamZamHromadne.Select("OsCislo='" & Replace(frmZ.VybranyObjekt.OsCislo, "'", "''") & "'").Length = 0 Then
            'ak nie je tento zamestnanec ina zam vyradene
            ZoznamZamOp.PridajRiadok(TableZoznamZamHromadne, Me.frmZ.VybranyObjekt)
        End If

        ' The remove button is enabled once the list has at least one employee.
        If TableZoznamZamHromadne.Rows.Count > 0 Then
            netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        End If

    End Sub

    'Odstranenie zamestnanca
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit

        'odobratie zamestnanca
        TableZoznamZamHromadne.Rows.Remove(Me.netBrowseDetail1.CurrentObject.Row)

        ' The remove button stays enabled only while employees remain, so the user cannot try to
        ' remove from an empty list.
        If TableZoznamZamHromadne.Rows.Count > 0 Then
            Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            Me.netBrowseDetail1.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)


        End If

        Me.netBrowseDetail1.GridFocus()


    End Sub

    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint

        ' Runs once, on the browse control's first paint.
        netBrowseDetail1.SetAutoColWidth(1, False)

    End Sub

#End Region

    ''' <summary>
    ''' When the category is cleared, the item selection is cleared and the item combo is locked.
    ''' Otherwise the items for the category are loaded into mPolozky before rebinding, and the
    ''' combo is unlocked.
    ''' </summary>
    Private Sub cboDruh_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDruh.SelectedIndexChanged

        'Pri zmene 
        If Me.cboDruh.SelectedValue = "" Then
            Me.cboPolozka.SelectedValue = ""
            Me.cboPolozka.Enabled = False
            Exit Sub
        End If

        'Vytvorenie zoznam evidovanych poloziek
        Dim mtabgri As New ZamIneGriCisOp()
        mtabgri.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        mtabgri.WhereString = "ZamIneZalKod='" & Replace(Me.cboDruh.SelectedValue & "", "'", "''") & "'"
        mtabgri.LoadData()

        'Zapamataj zkladne poloziky pre dalsie trasnfsery
        Me.mPolozky = mtabgri.cisDataTable

        cboPolozka.ValueMember = "ZamIneGriKod"
        cboPolozka.DisplayMember = "ZamIneGriText"
        cboPolozka.DataSource = CGlobalLibrary.AddEmptyRow0(mtabgri.cisDataTable)
        'enable 
        Me.cboPolozka.Enabled = True



    End Sub
End Class
