' Builds the chkNadcas layout of the daily grid, starts printing and export, opens the employee
' picker, and edits per-day KodDoba corrections through KorekciaDobaOp. The print and export
' buttons share one pattern: with more than one employee in cboZam they pop up a menu, otherwise
' they act on the selected employee at once, and every path ends in VyberZostavyATlac or
' VyberZostavyAExport with an OsCislo, an empty OsCislo or a chosen table. The correction handlers
' read the date from column 4 of gridDennyPrehlad row mGDProw and let
' GlobalLib.KontrolaOpravyDochadzky veto the change. They then write through KorekciaDobaOp and
' finish with mDochZam.NacitajPTKorekcieDob followed by RefreshDochadzkuZam, so the grid shows
' what is stored. FrmTransBegin, FrmTransCommit and FrmTransRollBack share the form field
' mTransNumber. Option Compare Text makes every string comparison and Select Case on strings in
' the file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports ControlLib
Imports CalriTro
Imports CalriTro.CGlobalLibrary
Imports System.Web.UI

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts both strings with HMTime.StringToSek and compares the counts: if Odpr gives 27000
    ''' and Pripl gives 28800 the result is False, and equal counts give True, so only a strictly
    ''' smaller Odpr returns False.
    ''' </summary>
    Private Function PorovnanieOdprPripl(ByVal Odpr As String, ByVal Pripl As String) As Boolean

        If HMTime.StringToSek(Odpr) < HMTime.StringToSek(Pripl) Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' aktivne is ByVal, so forcing it to True when an order record is found affects only this
    ''' call. The method sets column widths, captions and colours, and a width of 0 hides a grid
    ''' column.
    ''' </summary>
    Private Sub NastavFormAktivneNadcasy(ByVal oc As String, ByVal aktivne As Boolean)

        Dim nadcPrikaz As Boolean

        ' The flag is True only while this method runs. Setting chkNadcas.Checked below can raise
        ' the checkbox's change events inside that window.
        mZobrazenieNastavNadcasov = True

        nadcPrikaz = False

        ' Default caption, replaced further down when an order record exists for the period.
        lblChkNadcas.Text = GlobalLib.PrelozTextSlovnik("Spracovanie nadčasov", "")
        'kontrola prikazu na nadcas
        'nadcas mozno spracovat vynimocne len v jednom mesiaci
        If GlobalLib.Nastavenia.DB_PrikazNadcas AndAlso HMTime.JeObdobieVJednomMesiaci(ObdobieOd, ObdobieDo) Then
            Dim TabPrikazNadcas As New CalriTro.PrikazNadcasOp

            TabPrikazNadcas.Init(GlobalLib.DBConnection, False, "", "", False)
            ' The employee number has its quotes doubled before it goes into the filter. Month and
            ' year come from ObdobieOd only, which is enough because the period was just checked
            ' to lie in one month, so a period from the 1st to the 15th of a month matches that
            ' month's record.
            TabPrikazNadcas.WhereString = "OsCislo='" & Replace(oc, "'", "''") & "' AND PrikazNadcasMesiac =" & ObdobieOd.Month & " AND PrikazNadcasRok=" & ObdobieOd.Year
            TabPrikazNadcas.LoadData()
            ' Only exactly one row counts. Zero rows or several rows leave chkNadcas enabled and
            ' aktivne as passed in.
            If TabPrikazNadcas.cisDataTable.Rows.Count = 1 Then
                chkNadcas.Enabled = False
                lblChkNadcas.Text = GlobalLib.PrelozTextSlovnik("Príkaz na nadčas", "")
                aktivne = True
                nadcPrikaz = True
            End If
        End If

        If aktivne Then
            ' The checkbox and its label both get RGB 192,255,192 when active and go back to
            ' SystemColors.Control otherwise.
            chkNadcas.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            chkNadcas.Checked = True
            lblChkNadcas.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            lblOdpracovaneL.Text = GlobalLib.PrelozTextSlovnik("Odpracované (s nadčasmi)", "")
            lblROdpracovaneL.Text = GlobalLib.PrelozTextSlovnik("Odpracované (s nadčasmi)", "")
            mColNadcas.Width = cSirkaStlPrer
            mColNadcas.HeaderText = VratNazovStlpcaDP("NadcasDenny")
            ' The three order columns are widened only when an order row was found. In the
            ' inactive branch they are always set back to 0.
            If nadcPrikaz Then
                mColNadcasPrikaz1.Width = cSirkaStlPrer
                mColNadcasPrikaz2.Width = cSirkaStlPrer
                mColNadcasPrikaz3.Width = cSirkaStlPrer
            End If
        Else
            chkNadcas.BackColor = System.Drawing.SystemColors.Control
            chkNadcas.Checked = False
            lblChkNadcas.BackColor = System.Drawing.SystemColors.Control
            lblOdpracovaneL.Text = GlobalLib.PrelozTextSlovnik("Odpracované", "")
            lblROdpracovaneL.Text = GlobalLib.PrelozTextSlovnik("Odpracované", "")
            ' With ZobrazNadRozd "1", mColNadcas stays visible even when the mode is off. Any
            ' other value hides it and clears its header.
            If GlobalLib.Nastavenia.ZobrazNadRozd = "1" Then
                mColNadcas.Width = cSirkaStlPrer
                mColNadcas.HeaderText = VratNazovStlpcaDP("NadcasDenny")
            Else
                mColNadcas.Width = 0
                mColNadcas.HeaderText = ""
            End If
            mColNadcasPrikaz1.Width = 0
            mColNadcasPrikaz2.Width = 0
            mColNadcasPrikaz3.Width = 0
        End If
        mZobrazenieNastavNadcasov = False
    End Sub
    ''' <summary>
    ''' Runs after the display step and can hide mColNadcas again. This needs all of the following:
    ''' aktivne set, NadcPlanKalFond equal to 1, exactly one summary row for the current employee, a
    ''' non-empty FondPodlaKalPlan and ZobrazNadRozd "0".
    ''' </summary>
    Private Sub NastavFormAktivneNadcasyPoZobraz(ByVal aktivne As Boolean)
        Dim foundrows As DataRow()
        If aktivne AndAlso GlobalLib.Nastavenia.NadcPlanKalFond = 1 Then
            ' DataTable.Select uses the same quote doubling as the SQL filters, so a quote in
            ' OsCislo cannot break the expression.
            foundrows = mTableSumarDoch.Select("OsCislo = '" & Replace(mZamestnanec.OsCislo, "'", "''") & "'")

            If foundrows.Length = 1 Then
                ' Appending "" turns a DBNull field into an empty string, so a null
                ' FondPodlaKalPlan counts as empty and leaves the column visible.
                If foundrows(0)("FondPodlaKalPlan") & "" <> "" And GlobalLib.Nastavenia.ZobrazNadRozd = "0" Then
                    mColNadcas.Width = 0
                    mColNadcas.HeaderText = ""
                End If
            End If
        End If

    End Sub

    Private Sub cmdChyby_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChyby.Click
        ZobrazOknoChyby()
    End Sub
    ''' <summary>
    ''' Hands mTableChyby to the error dialog. On OK with an employee number picked, it selects that
    ''' employee in cboZam and switches tabDoch to tab index 1; Cancel or an empty OsCislo changes
    ''' nothing.
    ''' </summary>
    Private Sub ZobrazOknoChyby()
        Dim ChybyFrm As New frmDochZamChyba

        ChybyFrm.TableChyby = mTableChyby
        ChybyFrm.Init()
        If ChybyFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If ChybyFrm.OsCislo <> "" Then
                cboZam.SelectedValue = ChybyFrm.OsCislo
                tabDoch.SelectedIndex = 1
            End If
        End If
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' More than one employee opens the print menu at offset (10,10) of the button. Otherwise
        ' the selected employee is printed directly, and nothing happens when none is selected.
        If cboZam.Items.Count > 1 Then
            mnuTlac.Show(cmdPrint, New System.Drawing.Point(10, 10))
        Else
            Dim itm As CalriTro.Zamestnanec = New CalriTro.Zamestnanec

            If Not cboZam.SelectedItem Is Nothing Then
                itm = CType(cboZam.SelectedItem, CalriTro.Zamestnanec)
                VyberZostavyATlac(itm.OsCislo, Nothing)
            End If
            itm = Nothing
        End If
    End Sub

    ''' <summary>
    ''' OsCislo is a single employee number or empty, and TableZoznamZam is Nothing or the list
    ''' picked in mnuTlacVyber. The print form gets the period, every prepared data table and the
    ''' header captions from this form.
    ''' </summary>
    Private Sub VyberZostavyATlac(ByVal OsCislo As String, ByVal TableZoznamZam As DataTable)
        Dim TlacFrm As frmDochZamTlac
        Dim HlavDZ1 As CPrintDZ1aHlav

        TlacFrm = New frmDochZamTlac

        TlacFrm.mStlpecPreOdprac = mStlpecPreOdprac
        TlacFrm.ObdobieOd = ObdobieOd
        TlacFrm.ObdobieDo = ObdobieDo
        TlacFrm.mTPrerusenia = mTPrerusenia
        TlacFrm.mTableSumarDoch = mTableSumarDoch
        TlacFrm.mTableDennyPrehlad = mTableDennyPrehlad
        TlacFrm.mTableZoznamCD = mTableZoznamCD
        TlacFrm.mTableSumarPrerUzav = mTableSumarPrerUzav
        TlacFrm.mTableSumarPrer = mTableSumarPrer
        TlacFrm.mTableChyby = mTableChyby
        TlacFrm.mTableSumarCD = mTableSumarCD
        TlacFrm.mTableSumarPripl = mTableSumarPripl

        '18.07.2012
        If GlobalLib.Nastavenia.VyhHZM = "1" Then TlacFrm.mTableSumHZM = mTableSumHZM

        '12.11.2014 
        TlacFrm.mTableRozpisNeod = mTableRozpisNeod

        'kvoli vypisovaniu atributov hlavicky tlaciveho formulara DZ1 a DZ1a aplikujem vsetky atributy tymt, ze to musi byt rovnake
        HlavDZ1 = New CPrintDZ1aHlav

        ' The print header takes the captions currently shown on this form. Captions that
        ' NastavFormAktivneNadcasy changed, such as lblOdpracovaneL, therefore print the same as
        ' they appear on screen.
        With HlavDZ1
            .xlblAbsenL = lblAbsenL.Text
            .xlblDo = lblDo.Text
            .xlblFondL = lblFondL.Text
            .xlblNahradaL = lblNahradaL.Text
            .xlblNadcasL = lblNadcasL.Text

            .xlblNadcasMinMesiacL = lblNadcasMinMesiacL.Text
            ' This label is printed only when the period lies within one month.
            .xlblNadcasMinMesiacLvisible = HMTime.JeObdobieVJednomMesiaci(ObdobieOd, ObdobieDo)

            .xlblNocnyPripL = lblNocnyPripL.Text
            .xlblOd = lblOd.Text
            .xlblOdpracovaneL = lblOdpracovaneL.Text
            .xlblPopolPripL = lblPopolPripL.Text
            .xlblPpPripL = lblPpPripL.Text
            .xlblPracDniL = lblPracDniL.Text
            .xlblRNadcasL = lblRNadcasL.Text
            .xlblROdpracovaneL = lblROdpracovaneL.Text
            .xlblNeodpracSvL = lblNeodpracSvL.Text
            .xlblRozdielL = lblRozdielL.Text
            .xlblSvPpPripL = lblSvPpPripL.Text
            .xlblSvPripL = lblSvPripL.Text
            .xlblNeodpracSoZapocL = lblNeodpracSoZapocL.Text
            .xlblOdpracBezNadcasL = lblOdpracBezNadcasL.Text

            .xlblMzPpL = lblMZPpL.Text
            .xlblMzSoL = lblMZSoL.Text
            .xlblMzNeL = lblMZNeL.Text
            .xlblMzSvL = lblMZSvL.Text

            .xlblUzavAktNadcCelkL = lblUzavAktNadcCelkL.Text
            .xlblUzavAktNadcPrenosL = lblUzavAktNadcPrenosL.Text
            .xlblUzavAktNadcPreplatL = lblUzavAktNadcPreplatL.Text

            .xlblSvPpPripSoL = lblPpSoPripL.Text
            .xlblSvPpPripNeL = lblPpNePripL.Text
            .xlblSvPpPripAleboL = lblSvPpPripAleboL.Text
        End With

        TlacFrm.mHlavDZ1a = HlavDZ1

        TlacFrm.OsCislo = OsCislo
        ' Only eOrg processing looks up the unit name. The % characters are stripped from OrgUtvar
        ' first, since cmdZam uses it in a LIKE pattern, so "12%" is looked up as KodOrg='12'. If
        ' the lookup returns Nothing, NazovOrgUtvar is left unset.
        If SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eOrg Then
            Dim org As New CalriTro.OrgStrukt
            CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" & Replace(Replace(OrgUtvar, "%", ""), "'", "''") & "'", org, "", "", "", "", "", False, "")
            If Not org Is Nothing Then
                TlacFrm.NazovOrgUtvar = org.NazovOrg
            End If
        End If
        TlacFrm.TableZamPreTlac = TableZoznamZam

        TlacFrm.mDochZam = mDochZam
        TlacFrm.aZam = aZam
        TlacFrm.dbConn = dbConn

        ' The dialog opens only when Init on the print form returns True.
        If TlacFrm.Init Then
            TlacFrm.ShowDialog(Me)
        End If
        TlacFrm = Nothing

    End Sub

    Private Sub mnuTlacAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlacAkt.Click
        Dim itm As CalriTro.Zamestnanec = New CalriTro.Zamestnanec

        If Not cboZam.SelectedItem Is Nothing Then
            itm = CType(cboZam.SelectedItem, CalriTro.Zamestnanec)
            VyberZostavyATlac(itm.OsCislo, Nothing)
        End If
        itm = Nothing
    End Sub

    Private Sub mnuTlacVsetci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlacVsetci.Click
        ' An empty OsCislo with no table asks the print form for every employee.
        VyberZostavyATlac("", Nothing)
    End Sub

    ''' <summary>
    ''' The picker starts from the previous selection in mTablePreTlac and is limited by mWhereZam.
    ''' The selection is kept and printed only on OK with at least one row, so an empty pick keeps
    ''' the earlier list and prints nothing.
    ''' </summary>
    Private Sub mnuTlacVyber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlacVyber.Click
        Dim ZamFrm As frmZoznamZam

        ZamFrm = New frmZoznamZam
        ZamFrm.Text = "Zoznam zamestnancov pre tlač"
        ZamFrm.WhereZam = mWhereZam
        ZamFrm.TableZoznam = mTablePreTlac
        If ZamFrm.Init() Then
            If ZamFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If ZamFrm.TableZoznam.Rows.Count > 0 Then
                    mTablePreTlac = ZamFrm.TableZoznam
                    VyberZostavyATlac("", mTablePreTlac)
                End If
            End If
        End If
    End Sub

    Private Sub cmdZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZam.Click

        Dim itm As CalriTro.Zamestnanec = New CalriTro.Zamestnanec
        Dim WhereSQ As String
        Dim VyberZam As Boolean

        ' The WHERE text for the employee picker depends on how the form was opened.
        Select Case SpracovaniePodla
            Case CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                VyberZam = True

                'PRISTUP K PODRIADENYM ZAMESTNANCOM
                Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava

                    ' Access rights "0" and "Z" leave without opening the picker. Any value not
                    ' listed leaves WhereSQ as Nothing.
                    Case "0"
                        Exit Sub
                    Case "Z"
                        Exit Sub
                    Case "1", "2", "3"
                        WhereSQ = GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
                    Case Else

                End Select
            ' Only the fixed employee is offered, and VyberZam False means no AktivnyAN condition
            ' is added for this case.
            Case CGlobalLibrary.eSpracovaniePodla.eJedenZam
                WhereSQ = "dsZamestnanec.OsCislo='" & Replace(Zam, "'", "''") & "'"
                VyberZam = False

            Case CGlobalLibrary.eSpracovaniePodla.eOrg
                ' LIKE is used because OrgUtvar can carry a % wildcard.
                WhereSQ = "dsZamestnanec.KodOrg like '" & Replace(OrgUtvar, "'", "''") & "'"
                VyberZam = True
            Case CGlobalLibrary.eSpracovaniePodla.eZoznamOrg
                ' With ZoznamOrg Nothing, both WhereSQ and VyberZam stay unset, so no AktivnyAN
                ' condition is appended. The same applies to ZoznamSkup below.
                If Not ZoznamOrg Is Nothing Then
                    WhereSQ = CalriTro.CGlobalLibrary.VratWhereOrg(ZoznamOrg, "dsZamestnanec")
                    VyberZam = True
                End If
            Case CGlobalLibrary.eSpracovaniePodla.eZoznamSkup
                If Not ZoznamSkup Is Nothing Then
                    WhereSQ = CalriTro.CGlobalLibrary.VratWhereSkup(ZoznamSkup, "dsZamestnanec")
                    VyberZam = True
                End If
            Case CGlobalLibrary.eSpracovaniePodla.eSkup
                WhereSQ = "dsZamestnanec.KodSkup like '" & Replace(KodSkup, "'", "''") & "'"
                VyberZam = True

        End Select

        ' Limits the choice to active employees. "dsZamestnanec.KodSkup like 'A%'" becomes
        ' "dsZamestnanec.KodSkup like 'A%' AND dsZamestnanec.AktivnyAN = 1". A Nothing WhereSQ
        ' compares equal to "" in VB, so it becomes " dsZamestnanec.AktivnyAN = 1" alone.
        If VyberZam Then
            If WhereSQ <> "" Then
                WhereSQ = WhereSQ & " AND dsZamestnanec.AktivnyAN = 1"
            Else
                WhereSQ = " dsZamestnanec.AktivnyAN = 1"
            End If
        End If


        ' The current cboZam value is passed as the preselected OsCislo, and the chosen employee
        ' comes back in itm.
        CGlobalFrm.VyberZCiselnika(sender, True, Nothing, "CalriTro.ZamestnanecOp", "NorleRo.frmZamestnanci", "dsZamestnanec", "", "", "", "", "", "OsCislo",
                                      cboZam.SelectedValue, "", False, False, False, itm, WhereSQ, False, False, "", "")
        If Not itm Is Nothing Then
            cboZam.SelectedValue = itm.OsCislo
        End If

    End Sub
    Private Sub mnuKPDparam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKPDparam.Click
        Dim KodDobaF As New frmDoby
        Dim EditaciaF As Boolean

        ' Rights "4" open the period code for editing. EditaciaF is True exactly in that mode, and
        ' only then are the codes reloaded and attendance recalculated after the dialog closes.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            KodDobaF.ModFormulara = eBrowseDetailMod.modEditacia
            EditaciaF = True
        Else
            KodDobaF.ModFormulara = eBrowseDetailMod.modZobraz
            EditaciaF = False
        End If
        ' The key given to frmDoby is the value of the current grid cell (mGDProw, mGDPcol). If
        ' Init fails, no dialog opens and nothing is refreshed.
        If KodDobaF.Init("KodDoba", gridDennyPrehlad.DataGrid(mGDProw, mGDPcol).ToString) Then
            KodDobaF.ShowDialog(Me)
            If EditaciaF = True Then
                'refresh priznakov po zmene
                mDochZam.RefreshDoby()
                RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
            End If
        End If
        KodDobaF = Nothing
    End Sub

    ''' <summary>
    ''' Has no Handles clause. The sender is cast to MenuItem, and the code is the trimmed text
    ''' before the first " - " in its caption, so "N1 - text" gives "N1".
    ''' </summary>
    Private Sub PridajKPD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim KodDobaM As New MenuItem
        Dim UDj As CalriTro.KorekciaDobaOp
        Dim newUDj As CalriTro.KorekciaDoba
        Dim Index As Integer
        Dim KodDobaText As String
        Dim KodDoba As String
        Dim DatumD As Date
        Dim ZamD As CalriTro.Zamestnanec
        Dim DatumText As String
        Dim arrHodn() As String
        Dim KontrolaText As String

        KodDobaM = sender
        arrHodn = Split(KodDobaM.Text, " - ")
        If arrHodn.Length > 0 Then
            KodDoba = Trim(arrHodn(0))
            UDj = New CalriTro.KorekciaDobaOp

            ' Column 4 of the current grid row holds the day. Text that is not a date makes the
            ' method do nothing.
            DatumText = gridDennyPrehlad.DataGrid(mGDProw, 4).ToString
            If IsDate(DatumText) Then
                DatumD = CDate(DatumText)
                KontrolaText = ""
                ' The check can refuse corrections for this date. In that case the text it leaves
                ' in KontrolaText is shown and nothing is written.
                If Not GlobalLib.KontrolaOpravyDochadzky(DatumD, Nothing, KontrolaText) Then
                    MessageWDS(KontrolaText, "", "", "")
                    Exit Sub
                End If
                If Not cboZam.SelectedItem Is Nothing Then
                    ZamD = CType(cboZam.SelectedItem, CalriTro.Zamestnanec)
                    UDj.Init(dbConn, False, "", "", False)

                    'mod insert
                    newUDj = New CalriTro.KorekciaDoba
                    newUDj.DatKorekciaDoba = DatumD
                    newUDj.OsCislo = ZamD.OsCislo
                    newUDj.KodDoba = KodDoba
                    ' The correction is stamped with the logged-in user's OsCislo.
                    newUDj.ZmenaKorekciaDoba = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

                    Try
                        ' Any correction for that single day is deleted first, and the new one is
                        ' inserted only when the delete reports True, so the day ends up with the
                        ' chosen code replacing the old one.
                        If UDj.DeleteInterval(ZamD.OsCislo, DatumD, DatumD) Then
                            UDj.InsertRecord(newUDj, Index)
                        End If
                    Catch ex As CDSException
                        MessageException(ex)
                    Catch ex As Exception
                        MessageException(New CDSException(ex.Message, ex, Name & "-PridajKPD"))
                    End Try

                    ' The corrections are reloaded and attendance recalculated whether or not the
                    ' write succeeded, so the grid matches the database.
                    mDochZam.NacitajPTKorekcieDob(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
                    RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)

                End If

            End If
        Else
            MessageWDS("209", "pridávaní", "", "")
        End If

    End Sub
    ''' <summary>
    ''' Same entry checks as PridajKPD, but it stores a correction with an empty KodDoba. That
    ''' leaves a record for the day, unlike mnuKPDodstranK, which only deletes.
    ''' </summary>
    Private Sub mnuKPDodstranPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKPDodstranPD.Click
        Dim UDj As CalriTro.KorekciaDobaOp
        Dim newUDj As CalriTro.KorekciaDoba
        Dim Index As Integer
        Dim KodDoba As String
        Dim DatumD As Date
        Dim ZamD As CalriTro.Zamestnanec
        Dim DatumText As String
        Dim Abort As Boolean
        Dim msgErr As String
        Dim KontrolaText As String

        UDj = New CalriTro.KorekciaDobaOp
        DatumText = gridDennyPrehlad.DataGrid(mGDProw, 4).ToString

        If IsDate(DatumText) Then
            DatumD = CDate(DatumText)
            KontrolaText = ""
            If Not GlobalLib.KontrolaOpravyDochadzky(DatumD, Nothing, KontrolaText) Then
                MessageWDS(KontrolaText, "", "", "")
                Exit Sub
            End If
            If Not cboZam.SelectedItem Is Nothing Then
                ZamD = CType(cboZam.SelectedItem, CalriTro.Zamestnanec)
                UDj.Init(dbConn, False, "", "", False)

                'mod insert
                newUDj = New CalriTro.KorekciaDoba
                newUDj.DatKorekciaDoba = DatumD
                newUDj.OsCislo = ZamD.OsCislo
                newUDj.KodDoba = ""
                newUDj.ZmenaKorekciaDoba = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

                ' Delete and insert form one transaction. An insert that returns False or any
                ' exception rolls both back and exits without refreshing. If FrmTransBegin fails,
                ' its message has already been shown, nothing is written and the grid is still
                ' refreshed.
                If FrmTransBegin() Then
                    Try
                        UDj.DeleteInterval(ZamD.OsCislo, DatumD, DatumD)
                        If Not UDj.InsertRecord(newUDj, Index) Then Abort = True
                    Catch ex As CDSException
                        MessageException(ex)
                        Abort = True
                    Catch ex As Exception
                        MessageException(New CDSException(ex.Message, ex, Name & "-OdstranKPD"))
                        Abort = True
                    End Try
                    If Abort Then
                        UDj = Nothing
                        FrmTransRollBack()
                        ' Resets the cursor before the early exit.
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    Else
                        FrmTransCommit()
                    End If
                End If
                mDochZam.NacitajPTKorekcieDob(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
                RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)

            End If

        End If

    End Sub
    ''' <summary>
    ''' Removes the correction for the selected day without inserting a replacement. The same date
    ''' check, KontrolaOpravyDochadzky veto and employee check as the other correction handlers
    ''' apply.
    ''' </summary>
    Private Sub mnuKPDodstranK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKPDodstranK.Click
        Dim UDj As CalriTro.KorekciaDobaOp
        Dim DatumD As Date
        Dim ZamD As CalriTro.Zamestnanec
        Dim DatumText As String
        Dim Abort As Boolean
        Dim KontrolaText As String

        UDj = New CalriTro.KorekciaDobaOp
        DatumText = gridDennyPrehlad.DataGrid(mGDProw, 4).ToString

        If IsDate(DatumText) Then
            DatumD = CDate(DatumText)
            KontrolaText = ""
            If Not GlobalLib.KontrolaOpravyDochadzky(DatumD, Nothing, KontrolaText) Then
                MessageWDS(KontrolaText, "", "", "")
                Exit Sub
            End If
            If Not cboZam.SelectedItem Is Nothing Then
                ZamD = CType(cboZam.SelectedItem, CalriTro.Zamestnanec)
                UDj.Init(dbConn, False, "", "", False)

                If FrmTransBegin() Then
                    Try
                        UDj.DeleteInterval(ZamD.OsCislo, DatumD, DatumD)
                    Catch ex As CDSException
                        MessageException(ex)
                        Abort = True
                    Catch ex As Exception
                        MessageException(New CDSException(ex.Message, ex, Name & "-OdstranKKPD"))
                        Abort = True
                    End Try
                    ' A failed delete rolls the transaction back and leaves without refreshing the
                    ' grid.
                    If Abort Then
                        UDj = Nothing
                        FrmTransRollBack()
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    Else
                        FrmTransCommit()
                    End If
                End If
                Try
                    UDj.DeleteInterval(ZamD.OsCislo, DatumD, DatumD)
                Catch ex As CDSException
                    MessageException(ex)
                    Abort = True
                Catch ex As Exception
                    MessageException(New CDSException(ex.Message, ex, Name & "-OdstranKKPD"))
                    Abort = True
                End Try

                ' Reloads corrections and recalculates attendance so the day shows its value
                ' without the correction.
                mDochZam.NacitajPTKorekcieDob(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
                RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)

            End If

        End If

    End Sub

    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            FrmLockRecord = True
        Catch ex As CDSException
            MessageException(ex)
            FrmLockRecord = False
            Exit Function
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Name & "-FLR"))
            FrmLockRecord = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Stores the transaction number from dbConn.TransBegin in mTransNumber, which commit and
    ''' rollback use. Errors are shown through MessageException and make it return False.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ex As CDSException
            MessageException(ex)
            FrmTransBegin = False
            Exit Function
        Catch ex As Exception
            MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransBegin"))
            FrmTransBegin = False
            Exit Function
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' Acts only when mTransNumber holds a number above -1. Otherwise nothing is committed and
        ' the function returns its default False.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                FrmTransCommit = True
            Catch ex As CDSException
                MessageException(ex)
                FrmTransCommit = False
                Exit Function
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransCommit"))
                FrmTransCommit = False
                Exit Function
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        ' A successful rollback sets mTransNumber back to -1, so a later commit or rollback
        ' without a new TransBegin does nothing.
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ex As CDSException
                MessageException(ex)
                FrmTransRollBack = False
                Exit Function
            Catch ex As Exception
                MessageException(New CDSException(ex.Message, ex, Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
                Exit Function
            End Try
        End If
    End Function

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        ' Same pattern as printing. With more than one employee the mnuExpXLS menu opens,
        ' otherwise the selected employee is exported directly.
        If cboZam.Items.Count > 1 Then
            mnuExpXLS.Show(cmdExport, New System.Drawing.Point(10, 10))
        Else
            Dim itm As CalriTro.Zamestnanec = New CalriTro.Zamestnanec

            If Not cboZam.SelectedItem Is Nothing Then
                itm = CType(cboZam.SelectedItem, CalriTro.Zamestnanec)
                VyberZostavyAExport(itm.OsCislo)
            End If
            itm = Nothing
        End If
    End Sub

    Private Sub mnuExpAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpAkt.Click
        ' Exports only the employee selected in cboZam, and does nothing when none is selected.
        Dim itm As CalriTro.Zamestnanec = New CalriTro.Zamestnanec

        If Not cboZam.SelectedItem Is Nothing Then
            itm = CType(cboZam.SelectedItem, CalriTro.Zamestnanec)
            VyberZostavyAExport(itm.OsCislo)
        End If
        itm = Nothing
    End Sub

    Private Sub mnuExpVsetci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpVsetci.Click
        ' An empty OsCislo asks VyberZostavyAExport for every employee.
        VyberZostavyAExport("")
    End Sub

End Class
