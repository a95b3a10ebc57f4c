' Handles menu and button actions on the frmZamestnanci form: importing card numbers from a
' spreadsheet, picking a predefined type, opening child dialogs, printing, and exporting to Word
' and Excel. Most handlers follow the same pattern. They exit when mCisM holds no rows, turn the
' current netBrowseDetail1 row into a Zamestnanec through FrmCreateCisObj, and often check access
' with PristupPravaVlozenieOprava before passing that object to a child form or an export. The
' card import matches each sheet row first by card number and then by name, and either updates or
' inserts. ExportKartaZam writes one table per section into a single workbook, and its filter
' string is built by the two menu handlers above it. Option Compare Text makes the string
' comparisons in this file case-insensitive, for example the "OU" test and the blank-name checks.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports SelvelioCalc
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmZamestnanci
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Reads the karty worksheet into dt and processes each row that has a KARTA value. One existing
  ''' record with that card gets its names updated. With no match, a lookup by surname and first
  ''' name follows: one match gets the card number, no match inserts a new record, and more matches
  ''' only show a message. At the end, Kto counts processed rows, km counts updates and kp counts
  ''' inserts.
  ''' </summary>
  Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim filename As String = "c:\CLN\karty.xls"
    Dim dt As New DataTable
    Dim Err As Boolean
    Try
      ' The sheet name in brackets with a trailing $ is how the OLE DB Excel providers address a
      ' whole worksheet.
      Dim xlsp As String = GlobalLib.GetExcelImportProviderConnString(filename)
      Dim adapter As New OleDb.OleDbDataAdapter("SELECT * FROM [karty$]", xlsp)
      adapter.Fill(dt)
      adapter.Dispose()
    Catch ex As CDSException
      ' A CDSException is shown as it is, while any other exception is wrapped with the form name
      ' as its source tag. In both cases Err stops the processing below, so a partly filled table
      ' is never used.
      CGlobalFrm.MessageException(ex)
      Err = True
    Catch ex As Exception
      CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick1"))
      Err = True
    End Try

    If Not Err Then
      Dim i As Integer
      Dim km, kp, Kto As Integer
      Dim Karta As String

      For i = 0 To dt.Rows.Count - 1
        ' Concatenating with "" turns DBNull into an empty string before Trim, so blank and null
        ' cards are skipped and not counted in Kto.
        If Trim("" & dt.Rows(i)("KARTA") & "") <> "" Then
          Kto = Kto + 1
          ' Only the last six characters are kept, so "0012345678" becomes "345678". Shorter
          ' values pass through whole.
          Karta = Microsoft.VisualBasic.Right(Trim("" & dt.Rows(i)("KARTA") & ""), 6)

          Dim z As ZamestnanecOp
          Dim zamEdit As Zamestnanec
          Dim omeno As String
          ' A new ZamestnanecOp is made for each row, and its table name, connection and settings
          ' must be set before LoadData.
          z = New ZamestnanecOp
          z.TableName = "dsZamestnanec"
          z.Init(GlobalLib.DBConnection)
          z.Nastavenia = GlobalLib.Nastavenia

          ' Doubling single quotes keeps a card value that contains ' inside the SQL literal.
          z.WhereString = "CisloKartyZam='" & Replace(Karta, "'", "''") & "'"
          z.LoadData()
          ' Exactly one record with this card: only OsCislo, Priezvisko and Meno are set on the
          ' new object that UpdateCLN receives.
          If z.cisDataTable.Rows.Count = 1 Then
            ' updatneme meno, IDSKP
            omeno = Trim("" & dt.Rows(i)("Meno") & "")
            km = km + 1
            zamEdit = New Zamestnanec
            zamEdit.OsCislo = z.cisDataTable.Rows(0)("OsCislo")
            zamEdit.Priezvisko = Trim("" & dt.Rows(i)("priezvisko") & "")
            zamEdit.Meno = Trim("" & dt.Rows(i)("meno") & "")
            z.UpdateCLN(zamEdit)
            zamEdit = Nothing

          ElseIf z.cisDataTable.Rows.Count = 0 Then
            ' An empty first name becomes NEZADANE, so the name lookup and any inserted record use
            ' the same value.
            omeno = Trim("" & dt.Rows(i)("Meno") & "")
            If omeno = "" Then
              omeno = "NEZADANE"
            End If
            Dim zcheck As ZamestnanecOp
            zcheck = New ZamestnanecOp
            zcheck.TableName = "dsZamestnanec"
            zcheck.Init(GlobalLib.DBConnection)
            zcheck.Nastavenia = GlobalLib.Nastavenia

            zcheck.WhereString = "Priezvisko='" & Replace(Trim("" & dt.Rows(i)("priezvisko") & ""), "'", "''") & "' AND Meno='" & Replace(omeno, "'", "''") & "'"
            zcheck.LoadData()
            If zcheck.cisDataTable.Rows.Count = 1 Then
              ' updatneme karNo
              km = km + 1
              zamEdit = New Zamestnanec
              zamEdit.OsCislo = zcheck.cisDataTable.Rows(0)("OsCislo")
              zamEdit.CisloKartyZam = Karta
              ' The update goes through z. zcheck is used only for the name lookup.
              z.UpdateCisloKartyZam(zamEdit)

              zamEdit = Nothing
            ElseIf zcheck.cisDataTable.Rows.Count = 0 Then

              ' A new record uses the card number as its OsCislo too. It also gets organization
              ' code 01, a fixed start date, the active flag, and access rights "0".
              kp = kp + 1
              zamEdit = New Zamestnanec
              zamEdit.OsCislo = Karta
              zamEdit.Priezvisko = Trim("" & dt.Rows(i)("priezvisko") & "")
              zamEdit.Meno = omeno
              zamEdit.KodOrg = "01"

              zamEdit.DatNastup = DateSerial(2017, 1, 1)
              zamEdit.CisloKartyZam = Karta

              zamEdit.AutDoplnanie = "0"  '1--nie, 0 -ano
              zamEdit.AktivnyAN = True
              zamEdit.PristupPrava = "0"

              z.InsertRecord(zamEdit)
              zamEdit = Nothing
            Else
              ' Several records with the same surname and name: nothing is changed, and the row
              ' counts only in Kto.
              MsgBox("viac pmp")
            End If

            zcheck = Nothing
          Else
            ' Several records already carry this card, so nothing is changed.
            MsgBox("viac ck")
          End If


          z = Nothing
        End If
      Next
      ' The counts appear in the order updated, inserted, processed. For five card rows with three
      ' updates, one insert and one ambiguous row, the message reads "3 1 5".
      MsgBox(km & " " & kp & " " & Kto)
    End If
  End Sub

  Private Sub eTypPS_OnSelectClick() Handles eTypPS.OnSelectClick
    Dim TypPredDef As PSPreddef

    ' Clicking the cancel button of netBrowseDetail1 moves focus there first, and this check keeps
    ' that from opening the picker.
    If netBrowseDetail1.ButtonZrusit.Focused Then Exit Sub

    CGlobalFrm.VyberZCiselnika(Me, True, eTypPS, _
       "CalriTro.PSPreddefOp", "WDSForm.frmPSPreddef", "psPreddef", "", "NazovDef", "", "", "", "", "", "", _
      False, False, False, TypPredDef, "", True)

    ' TypPredDef stays Nothing when the picker is cancelled, and then the field keeps its old text
    ' and code.
    If Not TypPredDef Is Nothing Then
      eTypPS.Text = TypPredDef.NazovDef
      eTypPS.KodInt1 = TypPredDef.IDDEF
    End If


  End Sub

  Private Sub cmdTypPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTypPS.Click
    eTypPS.Clear()

  End Sub

  Private Sub mnuPriradTerm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriradTerm.Click
    Dim frm As frmZamestnanciTerm

    frm = New frmZamestnanciTerm
    ' The dialog is shown only when Init reports success.
    If frm.Init() Then
      frm.ShowDialog(Me)
    End If
  End Sub

  Private Sub mnuHromZmenaOrg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHromZmenaOrg.Click
    Dim frm As frmZamestnanciImportOrg

    frm = New frmZamestnanciImportOrg
    frm.ShowDialog(Me)
  End Sub


  Private Sub mnuTlacKarty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlacKarty.Click
    ' These guards keep a card from being printed with no current row, with a row that cannot be
    ' turned into a Zamestnanec, or without access rights to that OsCislo.
    If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub

    Dim [CObj] As Zamestnanec
    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, [CObj], mCisM) Then Exit Sub

    If Not CGlobalFrm.PristupPravaVlozenieOprava([CObj].OsCislo, False) Then Exit Sub

    Dim frm As frmKartaTlac

    frm = New frmKartaTlac
    frm.Zam = [CObj]
    frm.Init()
    frm.ShowDialog(Me)
  End Sub

  Private Sub mnuTlacKartyPrehlad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlacKartyPrehlad.Click
  End Sub

  Private Sub mnuEvidPrerNarok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  End Sub


  Private Sub cmdEvidPrerusNarok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEvidPrerusNarok.Click
    ' This action works only when the DB_RozsUzav setting is on.
    If GlobalLib.Nastavenia.DB_RozsUzav Then
      If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub

      Dim [CObj] As Zamestnanec
      If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, [CObj], mCisM) Then Exit Sub

      Dim PRNObj As ZamPrerNarok
      ' With no current row in gridZamPrerNarok, PRNObj stays Nothing and the dialog receives
      ' Nothing as PRN.
      If Not gridZamPrerNarok.CurrentObject Is Nothing Then
        FrmCreateCisObj(gridZamPrerNarok.CurrentObject.Row, PRNObj, mCisZamPrerNarok)
      End If


      Dim frm As frmZamestnanciEvidPrerNarok

      frm = New frmZamestnanciEvidPrerNarok

      frm.Zam = [CObj]
      frm.PRN = PRNObj

      If frm.Init Then
        ' The browse detail is reloaded only when the dialog closes with OK.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
          OnObnovitNetBrowseDet()
        End If
      End If

      frm = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Opens frmZamEvidKarta modally for the current OsCislo and reloads the data once it closes.
  ''' FindRow on column 0 with the saved OsCislo then brings the selection back to the same record.
  ''' </summary>
  Private Sub netBrowseDetail1_OnButton1() Handles netBrowseDetail1.OnButton1
    'refreshnút evidencia
    If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub

    Dim [CObj] As Zamestnanec
    Dim OsC As String
    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, [CObj], mCisM) Then Exit Sub

    Dim form As frmZamEvidKarta

    form = New frmZamEvidKarta()
    form.OsCislo = [CObj].OsCislo
    form.Init()
    form.ShowDialog(Me)

    OsC = [CObj].OsCislo

    MyCisAndControlRefresh()
    netBrowseDetail1.FindRow(0, OsC)
  End Sub

  Private Sub mnuTlacZiadost_Click(sender As System.Object, e As System.EventArgs) Handles mnuTlacZiadost.Click
    If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub

    Dim [CObj] As Zamestnanec
    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, [CObj], mCisM) Then Exit Sub

    If Not CGlobalFrm.PristupPravaVlozenieOprava([CObj].OsCislo, False) Then Exit Sub

    Dim outfile, templatefile As String


    ' The output name is built from surname, first name and OsCislo plus a timestamp from the
    ' current time, so repeated exports do not share a name.
    outfile = [CObj].Priezvisko & "_" & [CObj].Meno & "_" & [CObj].OsCislo & "_" & Format(Now, "yyyyMMddmmHHss") & ".doc"
    ' The configured directory is joined directly to the template name, so the setting must end
    ' with a path separator. When it is empty, the template is taken from SablonyExportWord under
    ' the startup path.
    If GlobalLib.Nastavenia.SprDirSablonyExcel <> "" Then
      templatefile = GlobalLib.Nastavenia.SprDirSablonyExcel & "KartaZiadostTemplate.doc"
    Else
      templatefile = Application.StartupPath & "\SablonyExportWord\KartaZiadostTemplate.doc"
    End If
    If templatefile = "" Then
      Exit Sub
    End If

    Dim AExp As ArrayList
    AExp = New ArrayList()

    ' Each ExportPol pairs a field key with its value, and ExportFormToDOCForm receives the whole
    ' list along with the template and output name.
    AExp.Add(New ExportPol("OSCISLO", [CObj].OsCislo))
    AExp.Add(New ExportPol("PRIEZVISKOMENO", GlobalLib.CeleMenoZam([CObj])))
    AExp.Add(New ExportPol("FUNKCIA", [CObj].Funkcia))

    AExp.Add(New ExportPol("MENO", [CObj].Meno))
    AExp.Add(New ExportPol("PRIEZVISKO", [CObj].Priezvisko))
    AExp.Add(New ExportPol("TITUL1", [CObj].Titul_p))
    AExp.Add(New ExportPol("CISLOKARTY", [CObj].CisloKartyZam))

    AExp.Add(New ExportPol("DATUM", Format(Date.Today, "dd.MM.yyyy")))

    CGlobalFrm.ExportFormToDOCForm(Me, templatefile, outfile, AExp, Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Builds a grouped table ordered by NazovOrg. Each organization row carries only KodOrg and
  ''' NazovOrg, and below it come rows for its ZamOrg records, with the organization columns blank
  ''' and OsCislo, full name and rights text filled in. NazovStlpcaExportVed supplies the column
  ''' headers.
  ''' </summary>
  Private Sub mnuExportVedOrg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportVedOrg.Click
    Dim table As New DataTable
    Dim tblcol As DataColumnCollection
    Dim row As DataRow
    Dim rowOrg, rowZam As DataRow
    Dim OrgCO As OrgStruktOp
    Dim ZamOrgCO As ZamOrgOp
    Dim [CObj] As Zamestnanec


    tblcol = table.Columns
    tblcol.Add("KodOrg", GetType(String))
    tblcol.Add("NazovOrg", GetType(String))
    tblcol.Add("OsCisloVed", GetType(String))
    tblcol.Add("PriezMenoVed", GetType(String))
    tblcol.Add("Prava", GetType(String))

    OrgCO = New OrgStruktOp
    OrgCO.Init(GlobalLib.DBConnection)
    OrgCO.OrderString = "NazovOrg ASC"
    OrgCO.LoadData()

    For Each rowOrg In OrgCO.cisDataTable.Rows
      row = table.NewRow
      row("KodOrg") = "" & rowOrg("KodOrg")
      row("NazovOrg") = "" & rowOrg("NazovOrg")
      row("OsCisloVed") = ""
      row("PriezMenoVed") = ""
      row("Prava") = ""

      ' The organization row is added before its member rows, so in the sheet each group starts
      ' with its heading row.
      table.Rows.Add(row)

      ZamOrgCO = New ZamOrgOp
      ZamOrgCO.Init(GlobalLib.DBConnection)
      'zamorg
      ZamOrgCO.WhereString = "KodOrg='" & Replace(rowOrg("KodOrg") & "", "'", "''") & "'"
      ZamOrgCO.LoadData()

      For Each rowZam In ZamOrgCO.cisDataTable.Rows
        Call CGlobalLibrary.NacitajZam(GlobalLib.DBConnection, "" & rowZam("OsCislo"), [CObj])

        ' A member row is added only when NacitajZam leaves CObj set.
        If Not [CObj] Is Nothing Then
          row = table.NewRow
          row("KodOrg") = ""
          row("NazovOrg") = ""
          row("OsCisloVed") = rowZam("OsCislo") & ""
          row("PriezMenoVed") = GlobalLib.CeleMenoZam([CObj])
          row("Prava") = GlobalLib.VratPristupovePravaText([CObj].PristupPrava)
          table.Rows.Add(row)
        End If

      Next

      ZamOrgCO = Nothing
    Next

    CGlobalFrm.ExportTableToXLS(Me, "OrgVeduciZamestnanci", table, 0, 0, Nothing, AddressOf NazovStlpcaExportVed, Nothing, CGlobalFrm.TypExcel.xls)
  End Sub

#Region "event handlers pre evid kartu"
  Private Sub netBrowseDetail1_OnButton1(ByRef obj As Object) Handles netBrowseDetail1.OnButton1 'refreshnút evidencia

  End Sub
  Private Sub gridZamKal_OnButton1(ByRef obj As Object) Handles gridZamKal.OnButton1
  End Sub
  Private Sub netBrowseDetail1_OnVlozit(ByRef obj As Object) Handles netBrowseDetail1.OnVlozit
  End Sub
  Private Sub gridZamPrerusKon_OnVlozit(ByRef obj As Object) Handles gridZamPrerusKon.OnVlozit
  End Sub
  Private Sub gridZamPlan_OnVlozit(ByRef obj As Object) Handles gridZamPlan.OnVlozit
  End Sub
  Private Sub gridZamPripl_OnVlozit(ByRef obj As Object) Handles gridZamPripl.OnVlozit
  End Sub
  Private Sub gridZamKal_OnVlozit(ByRef obj As Object) Handles gridZamKal.OnVlozit
  End Sub
  Private Sub gridPrZam_OnVlozit(ByRef obj As Object) Handles gridPrZam.OnVlozit
  End Sub
  Private Sub gridPrSkup_OnVlozit(ByRef obj As Object) Handles gridPrSkup.OnVlozit
  End Sub
  Private Sub gridPrOrg_OnVlozit(ByRef obj As Object) Handles gridPrOrg.OnVlozit
  End Sub

#End Region

  Private Sub netBrowseDetail1_OnButton2() Handles netBrowseDetail1.OnButton2
    ' Opens the mnuEvidKarta context menu at offset 10,10 relative to Button2.
    mnuEvidKarta.Show(netBrowseDetail1.Button2, New Point(10, 10))
  End Sub

  Private Sub mnuEvidKartaExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEvidKartaExport.Click
  End Sub

  Private Sub mnuEvidKartaHromadne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEvidKartaHromadne.Click
    Dim frm As frmZamEvidKartaGridDetail

    frm = New frmZamEvidKartaGridDetail
    frm.Hromadne = True
    frm.Init()
    frm.ShowDialog(Me)
  End Sub

  Private Sub mnuEvidKartaExportAktZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEvidKartaExportAktZam.Click
    Dim sOSC As String
    If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub
    Dim [CObj] As Zamestnanec
    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, [CObj], mCisM) Then Exit Sub
    ' The condition is left without its closing quote on purpose. ExportKartaZam wraps it as "(" &
    ' list & "')", so OsCislo 123 becomes "(dsZamIneGri.OsCislo='123') AND ".
    sOSC = "dsZamIneGri.OsCislo='" & Replace([CObj].OsCislo & "", "'", "''")
    ExportKartaZam(sOSC)
  End Sub


  Private Sub mnuEvidKartaExportVsetciOznZam_Click(sender As System.Object, e As System.EventArgs) Handles mnuEvidKartaExportVsetciOznZam.Click
    ' The marked employees, or all of them (an empty list) when none is marked.
    Dim sOSC As String = ""
    Dim [CObj] As Zamestnanec
    If Not netBrowseDetail1.SelectedRows Is Nothing Then
      For Each Item As Object In netBrowseDetail1.SelectedRows
        If FrmCreateCisObj(Item, [CObj], mCisM) Then
          ' Items are joined so that each new one closes the previous quote. For items 1 and 2
          ' this gives "dsZamIneGri.OsCislo='1' OR dsZamIneGri.OsCislo='2", and ExportKartaZam
          ' adds the final quote. Rows that FrmCreateCisObj rejects are left out.
          sOSC = sOSC & IIf(sOSC = "", "dsZamIneGri.OsCislo='", "' OR dsZamIneGri.OsCislo='") & Replace([CObj].OsCislo & "", "'", "''")
        End If
      Next
    End If
    ExportKartaZam(sOSC)
  End Sub

  ''' <summary>
  ''' Asks for a target file, then walks the sections of ZamIneZalCis in ZamIneZalPor order. For
  ''' every section except OU, it builds a table and adds it to the same workbook through
  ''' ExportTableToXLSmulti, passing the section code. XL carries the Excel object from one call to
  ''' the next. An empty ZoznamOsCislo means no employee filter.
  ''' </summary>
  Private Sub ExportKartaZam(ZoznamOsCislo As String)
    Dim fd As New SaveFileDialog
    fd.DefaultExt = "xls"
    fd.Filter = "Súbory MS Excel (*.xls)|*.xls"
    fd.InitialDirectory = GlobalLib.Nastavenia.DirExport
    fd.OverwritePrompt = False
    If fd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      Dim sfile As String
      sfile = fd.FileName

      Dim zalCisOp As New ZamIneZalCisOp
      Dim W As String
      W = ""
      zalCisOp.Init(GlobalLib.DBConnection, False, W, "ZamIneZalPor ASC")
      zalCisOp.LoadData()

      Dim rowZal As DataRow
      For Each rowZal In zalCisOp.cisDataTable.Rows
        ' Because of Option Compare Text, "ou" in any case is also skipped.
        If rowZal("ZamIneZalKod") <> "OU" Then
          Dim cos As CBaseClass

          cos = New CBaseClass
          cos.Init(GlobalLib.DBConnection)


          Dim SQL As String
          Dim tblgriidPoradie As DataTable
          Dim tblEvid As DataTable
          Dim dtp As DataTable
          ' Sections not laid out in rows are exported as a plain list of grid records of the
          ' listed employees (all when the list is empty), one line per record, ordered by
          ' personal number.
          If rowZal("ZamIneZalRiadok") = False Then
            ' The employee condition, when given, comes before the section filter, and STAV is an
            ' empty constant column.
            SQL = "Select dsZamIneGri.ZamIneGriID,dsZamIneGri.OsCislo," _
                  & "dsZamIneGri.ZamIneGriKod, dsZamIneGriCis.ZamIneGriText, " _
                  & " dsZamIneGri.ZamIneGriObd,dsZamIneGri.ZamIneGriHodnota1,dsZamIneGri.ZamIneGriHodnota2, " _
                  & " dsZamIneGri.ZamIneGriHodnota3,dsZamIneGri.ZamIneGriPozn,dsZamIneGri.ZamIneGriEvidZam, " _
                  & " dsZamIneGri.ZamIneGriEvidDC,dsZamIneGri.ZamIneGriDatumPoradie,dsZamIneGri.ZamIneGriFileName, " _
                  & " '' as STAV from dsZamIneGri " _
                  & " left join dsZamIneGriCis on (dsZamIneGri.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod) " _
                  & " where " & IIf(ZoznamOsCislo <> "", "(" & ZoznamOsCislo & "') AND ", "") & "dsZamIneGriCis.ZamIneZalKod='" & Replace(rowZal("ZamIneZalKod") & "", "'", "''") & "' " _
                  & " order by OsCislo"
            cos.LoadData(SQL)


            tblEvid = cos.cisDataTable
          Else
            ' For row-layout sections, the table gets one row per period and a pair of columns for
            ' each grid code of the section.
            Dim whereOsCislo As String
            whereOsCislo = ""
            If ZoznamOsCislo <> "" Then
              whereOsCislo = "(" & ZoznamOsCislo & "') AND "
            End If

            Dim tblgris As CBaseClass
            Dim tgris As DataTable
            tblgris = New ZamIneGriCisOp()

            tblgris.Init(GlobalLib.DBConnection)

            tblgris.WhereString = "ZamIneZalKod='" & Replace(rowZal("ZamIneZalKod") & "", "'", "''") & "'"
            tblgris.OrderString = "dsZamIneGriCis.ZamIneZalKod ASC , dsZamIneGriCis.ZamIneGriPor ASC"
            tblgris.LoadData()
            tgris = tblgris.cisDataTable

            tblEvid = New DataTable
            tblEvid.Columns.Add("STAV", GetType(String))
            tblEvid.Columns.Add("OBDOBIE", GetType(String))
            tblEvid.Columns.Add("OBDOBIEPORADIE", GetType(String))

            Dim kod(tgris.Rows.Count + 1), tex(tgris.Rows.Count + 1) As String
            Dim rc As DataRow
            Dim iKod As Integer = 0
            For Each rc In tgris.Rows
              ' Each code gets a value column named by the code and a note column with the "#####"
              ' suffix, in ZamIneGriPor order. If a code appeared twice, Columns.Add would throw.
              tblEvid.Columns.Add(rc("ZamIneGriKod"), GetType(String))
              tblEvid.Columns.Add(rc("ZamIneGriKod") & "#####", GetType(String))
              kod(iKod) = rc("ZamIneGriKod")
              tex(iKod) = rc("ZamIneGriText")
              iKod = iKod + 1
            Next


            ' Gets the distinct periods of the section, each with POR set to the earliest
            ' ZamIneGriDatumPoradie of that period. The subquery looks at every dsZamIneGri row of
            ' the period, and ordering by POR sets the order of the exported rows.
            cos = New CBaseClass
            cos.Init(GlobalLib.DBConnection)
            'ziskat obdobie a porieadie
            SQL = "Select distinct dsZamIneGri.ZamIneGriObd,   " _
                  & " (select min(ZamIneGriDatumPoradie) from dsZamIneGri AA where dsZamIneGri.ZamIneGriObd = AA.ZamIneGriObd) as POR  " _
                  & " from dsZamIneGri " _
                  & " left join dsZamIneGriCis on (dsZamIneGri.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod) " _
                  & " where " & whereOsCislo & " dsZamIneGriCis.ZamIneZalKod='" & Replace(rowZal("ZamIneZalKod") & "", "'", "''") & "' " _
                  & " order by POR "
            cos.LoadData(SQL)
            tblgriidPoradie = cos.cisDataTable

            'VSETKY GRIDY PRE UVEDENE OBDOBIA
            Dim k As DataRow
            cos = New CBaseClass
            cos.Init(GlobalLib.DBConnection)

            ' Loads all grid rows of the section for the listed employees once. The loop below
            ' then splits them by period in memory.
            SQL = "Select dsZamIneGri.* from dsZamIneGri " _
                  & " left join dsZamIneGriCis on (dsZamIneGri.ZamIneGriKod = dsZamIneGriCis.ZamIneGriKod) " _
                  & " left join dsZamIneZalCis on (dsZamIneZalCis.ZamIneZalKod = dsZamIneGriCis.ZamIneZalKod) " _
                  & " where " & whereOsCislo & " dsZamIneGriCis.ZamIneZalKod='" & Replace(rowZal("ZamIneZalKod") & "", "'", "''") & "' "
            cos.LoadData(SQL)

            dtp = cos.cisDataTable
            Dim rrc, dsp As DataRow, cdp() As DataRow
            For Each k In tblgriidPoradie.Rows
              ' Periods with no loaded rows produce no output row.
              cdp = dtp.Select("ZamIneGriObd='" & k("ZamIneGriObd") & "'")
              If cdp.Length > 0 Then
                rrc = tblEvid.NewRow
                rrc("STAV") = ""
                rrc("OBDOBIE") = k("ZamIneGriObd") & ""
                ' The order value is taken from the first matching row.
                rrc("OBDOBIEPORADIE") = cdp(0)("ZamIneGriDatumPoradie") & ""
                ' All matching rows of a period fill one output row, and a later row with the same
                ' code overwrites an earlier one. For period P1 with code A, Hodnota1 goes into
                ' column A and Pozn into A#####.
                For Each dsp In cdp
                  rrc.Item(dsp("ZamIneGriKod")) = dsp("ZamIneGriHodnota1")
                  rrc.Item(dsp("ZamIneGriKod") & "#####") = dsp("ZamIneGriPozn")
                Next
                tblEvid.Rows.Add(rrc)

              End If
            Next


          End If

          Dim XL As Object

          CGlobalFrm.ExportTableToXLSmulti(Me, XL, sfile, tblEvid, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, rowZal("ZamIneZalKod"), False)
          ' When XL comes back as Nothing, the remaining sections are not exported.
          If XL Is Nothing Then Exit Sub
          tblEvid = Nothing

        End If
      Next
    End If

  End Sub
End Class
