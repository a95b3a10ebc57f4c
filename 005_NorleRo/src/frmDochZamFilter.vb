' Collects the filter for a processing run: a date period plus one scope, which is all employees,
' one employee, one organisational unit, a list of units or a group. The same form serves
' attendance processing (frmDochZam) and job-order processing (frmZakazkySprac), as chosen by the
' mode passed to Init. Init must run first: it builds the unit list table, restores the saved list
' from the application XML settings, sets the default period and applies the user's access rights.
' NastavTBfilter keeps the inputs in step with the selected scope radio button. On confirm,
' Kontrola validates, the chosen values are copied into the processing form, the unit list is
' saved back and that form is shown modally.
Option Compare Text
Imports ControlLib
Imports CalriTro

#Region " Filter pre dochádzku zamestnanca, resp. pre zoznam zamestnancov"
Public Class frmDochZamFilter

    ''' <summary>
    ''' Always modEditacia once Init runs; it is passed to the browse control so the unit list can
    ''' be edited.
    ''' </summary>
    Private ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Unit list behind netBrowseDetail1, with only the KodOrg and NazovOrg columns; it feeds both
    ''' the eZoznamOrg scope and the string saved to settings on confirm.
    ''' </summary>
    Private TableZoznam As DataTable

#Region " Typ prostredia "
    Public Enum eTypPre
        Doch = 0
        StredZak = 1
    End Enum

#End Region

#Region " Inicializácia, scitanie casov, scitanie prerusenia "

    ''' <summary>
    ''' Chosen mode, set by Init and read again on confirm to pick which processing form to open and
    ''' which settings key to save under.
    ''' </summary>
    Private mTypPre As eTypPre

    ''' <summary>
    ''' Prepares the form for the given mode and returns True; the caller is expected to show the
    ''' form only after this call.
    ''' </summary>
    Public Function Init(ByVal typPre As eTypPre) As Boolean
        Dim colstyles As Collection
        Dim row As DataRow
        Dim Retazec As String

        mTypPre = typPre
        If mTypPre = eTypPre.StredZak Then Text = "Spracovanie zákaziek"
        Call [Global].JazykovaVerzia(Me)
        ToolTip1.SetToolTip(cmdObdPred, "Predchádzajúci mesiac")
        ToolTip1.SetToolTip(cmdObdAkt, "Aktuálny mesiac")
        ToolTip1.SetToolTip(cmdObdDalsi, "Nasledujúci mesiac")

        ToolTip1.SetToolTip(cmd1T, "1. " & GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd2T, "2. " & GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd3T, "3. " & GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd4T, "4. " & GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd5T, "5. " & GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd6T, "6. " & GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmdObdAktInt, GlobalLib.PrelozTextSlovnik("Interval od prvého dňa po včerajší deň v aktuálnom mesiaci"))
        ToolTip1.SetToolTip(cmdObdAktIntDD, "Interval od prvého dňa po dnešný deň v aktuálnom mesiaci")
        ' The table is created only once, so a second Init call imports the saved codes again on
        ' top of the rows already present.
        If TableZoznam Is Nothing Then
            TableZoznam = New DataTable
            TableZoznam.Columns.Add("KodOrg", GetType(String))
            TableZoznam.Columns.Add("NazovOrg", GetType(String))
        End If

        ' nacitaj z nastavenia
        Dim row1() As String

        ' The saved list is a "|"-separated string of unit codes under a key that depends on the
        ' mode, e.g. "A|B". It is written back in frmDochZam_OnPotvrdClick under the same key.
        Retazec = GlobalLib.NacitajAppXMLNastavenie(If(mTypPre = eTypPre.StredZak, "OrgZak", "OrgDoch"))
        If Retazec <> "" Then
            Dim cisOrg As OrgStruktOp = New OrgStruktOp
            Dim i As Integer
            cisOrg.Init(GlobalLib.DBConnection, False)
            cisOrg.TableName = "dsOrgStrukt"
            cisOrg.LoadData()

            ' Each saved code is looked up in the loaded org structure and its row copied in. A
            ' code no longer found there is silently dropped. Codes are matched
            ' case-insensitively, so "ab" picks up a unit stored as "AB".
            row1 = Split(Retazec, "|")
            For i = 0 To row1.Length - 1
                For Each row In cisOrg.cisDataTable.Rows
                    If row1(i).ToUpper = UCase(row("KodOrg") & "") Then
                        TableZoznam.ImportRow(row)
                        Exit For
                    End If
                Next
            Next
        End If

        ' NastavGrid creates the column collection that colstyles receives by reference, so it
        ' must run before the browse control is initialised.
        NastavGrid(colstyles)
        ModFormulara = eBrowseDetailMod.modEditacia
        netBrowseDetail1.Init(ModFormulara, TableZoznam, colstyles)

        netBrowseDetail1.SetLastColWidth()

        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnVlozit, GlobalLib.PrelozTextSlovnik("Pridať"))
        netBrowseDetail1.ButtonText(netBrowseDet.eButtons.btnOdstranit, GlobalLib.PrelozTextSlovnik("Odobrať"))
        netBrowseDetail1.ButtonOdstranit.Top = 70
        netBrowseDetail1.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
        ' The three period tooltips set at the top are run through the dictionary here, reading
        ' back their Slovak text.
        ToolTip1.SetToolTip(cmdObdAkt, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdAkt)))
        ToolTip1.SetToolTip(cmdObdDalsi, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdDalsi)))
        ToolTip1.SetToolTip(cmdObdPred, GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdPred)))

        ' With this setting the period runs from the 1st of yesterday's month to yesterday. On the
        ' 1st of a month, yesterday is the last day of the previous month, so the whole previous
        ' month is selected. Otherwise the whole current month is used.
        If GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
            NastavInterval1Vcera()
        Else
            Dim datObd1 As DateTime = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
            Dim datObdDo As DateTime = DateSerial(DateTime.Today.Year, DateTime.Today.Month, DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
            eObdobieOd.DateValue = datObd1
            eObdobieDo.DateValue = datObdDo
        End If


        ' Job-order mode starts on all employees. Attendance mode starts on the logged-in employee
        ' and may reveal the optional work-activity and extended-interruption controls by making
        ' the form taller.
        If mTypPre = eTypPre.StredZak Then
            opVsZam.rbChecked = True
        Else
            opZam.rbChecked = True
            Call CGlobalFrm.NacitajZam(eZam, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
            If GlobalLib.Nastavenia.DB_PracCinn Then
                Me.Height = 424
                lblPracCinn.Visible = True : cboPracCinn.Visible = True : cboPracCinn.Enabled = True
                Dim pcop As PracCinnOp = New PracCinnOp
                Dim prcn As PracCinn
                pcop.Init(GlobalLib.DBConnection, True)
                pcop.LoadData()
                prcn = New PracCinn
                ' A blank activity is inserted at the top so the combo can be left empty. Its
                ' empty code is what reaches KodPracCinn on confirm.
                prcn.KodPracCinn = "" : prcn.NazovPracCinn = ""
                pcop.Data.Insert(0, prcn)

                cboPracCinn.DataSource = pcop.Data
                cboPracCinn.DisplayMember = "NazovPracCinn"
                cboPracCinn.ValueMember = "KodPracCinn"
            End If
            ' When both options are on, this taller height replaces the 424 set above so that both
            ' extra controls fit.
            If GlobalLib.Nastavenia.RozsPrerusZoznam <> "" Then
                Me.Height = 492
                chkSpracujRozsirenePrerus.Visible = True
            End If

        End If
        ' With PPVedOS "0" the group label gives way to a selectable group option button.
        If GlobalLib.Nastavenia.PPVedOS = "0" Then
            lblSkup.Visible = False
            opSkup.Visible = True : opSkup.EnableEdit = True
        End If

        ' Access rights decide the reachable scopes. "0" and "Z" pin the filter to the user's own
        ' employee number and lock every other scope input. "1", "2" and "3" open the
        ' all-employees option, but under PPVedOS "0" they close the unit and list options. "4",
        ' "5" and "6" keep what was set above. Any other value disables all-employees.
        Dim prava As String = GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
        If prava = "0" Or prava = "Z" Then
            ' The radio is set before the EnableEdit lines. Whatever NastavTBfilter enables when
            ' reacting to it is therefore overridden by the lock-down that follows.
            opZam.rbChecked = True
            Call CGlobalFrm.NacitajZam(eZam, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
            opOrg.EnableEdit = False
            opVsZam.EnableEdit = False
            eZam.EnableEdit = False
            opZoznam.EnableEdit = False
            netBrowseDetail1.Enabled = False
            eZam.EnableEdit = False
            opSkup.EnableEdit = False
            eSkup.EnableEdit = False
            cboPracCinn.Enabled = False
        ElseIf prava = "2" Or prava = "1" Or prava = "3" Then
            opVsZam.EnableEdit = True
            If GlobalLib.Nastavenia.PPVedOS = "0" Then
                opOrg.EnableEdit = False
                opZoznam.EnableEdit = False
            Else
                eSkup.EnableEdit = True
            End If
        ElseIf prava = "4" Or prava = "5" Or prava = "6" Then
        Else
            opVsZam.EnableEdit = False
        End If

        Return True
    End Function

#End Region

#Region " Obsluha panela Spracovanie "

    ''' <summary>
    ''' Each scope option handler rebuilds the input states. The mNastavTB flag keeps changes made
    ''' inside NastavTBfilter from re-entering it.
    ''' </summary>
    Private Sub opVsZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles opVsZam.CheckedChanged
        If Not mNastavTB Then Call NastavTBfilter()
    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles opZam.CheckedChanged
        If Not mNastavTB Then Call NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles opOrg.CheckedChanged
        If Not mNastavTB Then Call NastavTBfilter()
    End Sub

    Private Sub opZoznam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles opZoznam.CheckedChanged
        If Not mNastavTB Then Call NastavTBfilter()
    End Sub
    Private Sub opSkup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
              Handles opSkup.CheckedChanged
        If Not mNastavTB Then Call NastavTBfilter()
    End Sub

    ''' <summary>
    ''' Re-entrancy guard: True only while NastavTBfilter is running.
    ''' </summary>
    Private mNastavTB As Boolean

    ''' <summary>
    ''' Sets the selected scope's option button in bold and the others in regular. It enables that
    ''' scope's input and clears and disables the inputs of the other scopes. The final Else covers
    ''' the all-employees option. Group and "leaders only" availability also depend on PPVedOS.
    ''' </summary>
    Private Sub NastavTBfilter()
        mNastavTB = True
        If GlobalLib.Nastavenia.PPVedOS = "1" Then eSkup.EnableEdit = True
        chkVeduci.EnableEdit = True
        ' One employee: the group and leaders filters do not apply here. The employee box is
        ' refilled with the logged-in user.
        If opZam.rbChecked = True Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.EnableEdit = True

            opZam.Font = New Font(opZam.Font, FontStyle.Bold)
            eOrg.tbText = "" : eOrg.Caption = ""
            eOrg.EnableEdit = False

            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            chkOrgPod.EnableEdit = False

            opZoznam.Font = New Font(opZoznam.Font, FontStyle.Regular)
            netBrowseDetail1.Enabled = False
            eSkup.tbText = "" : eSkup.Caption = ""
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
            eSkup.EnableEdit = False
            chkVeduci.cbChecked = False
            If GlobalLib.Nastavenia.PPVedOS = "0" Then eSkup.EnableEdit = False
            chkVeduci.EnableEdit = False
            Call CGlobalFrm.NacitajZam(eZam, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
        ElseIf opOrg.rbChecked = True Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = "" : eZam.Caption = ""
            eZam.EnableEdit = False

            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            eOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True

            opOrg.Font = New Font(opOrg.Font, FontStyle.Bold)

            opZoznam.Font = New Font(opZoznam.Font, FontStyle.Regular)
            netBrowseDetail1.Enabled = False
            If GlobalLib.Nastavenia.PrPZoznam = "0" Then
                Call CGlobalFrm.NacitajOrg(eOrg, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen)
            End If
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
            If GlobalLib.Nastavenia.PPVedOS = "0" Then
                eSkup.EnableEdit = False
            Else
                eSkup.EnableEdit = True
            End If


        ElseIf opZoznam.rbChecked = True Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = "" : eZam.Caption = ""
            eZam.EnableEdit = False

            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False

            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            opZoznam.Font = New Font(opZoznam.Font, FontStyle.Bold)

            netBrowseDetail1.Enabled = True
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
            If GlobalLib.Nastavenia.PPVedOS = "0" Then
                eSkup.EnableEdit = False
            End If
        ElseIf opSkup.rbChecked = True Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = "" : eZam.Caption = ""
            eZam.EnableEdit = False

            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False

            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)

            opZoznam.Font = New Font(opZoznam.Font, FontStyle.Regular)
            netBrowseDetail1.Enabled = False
            Call CGlobalFrm.NacitajSkup(eSkup, GlobalLib.Nastavenia.NastaveniaPrihlasZam.KodSkup)
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
            If GlobalLib.Nastavenia.PPVedOS = "0" Then
                eSkup.EnableEdit = True
                opSkup.Font = New Font(opSkup.Font, FontStyle.Bold)
            End If
        Else
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Bold)
            eZam.tbText = "" : eZam.Caption = ""
            eZam.EnableEdit = False

            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            eOrg.tbText = "" : eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False

            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            opZoznam.Font = New Font(opZoznam.Font, FontStyle.Regular)
            netBrowseDetail1.Enabled = False
            If GlobalLib.Nastavenia.PPVedOS = "0" Then
                eSkup.EnableEdit = False
                opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
            Else
                eSkup.EnableEdit = True
            End If

        End If
        mNastavTB = False
    End Sub

    ''' <summary>
    ''' Validates or looks up a unit code against the org structure, limited to the units this user
    ''' may access.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim filter As String
        Dim orgstr As OrgStrukt = New OrgStrukt
        ' Single quotes are doubled so the code stays a literal inside the filter expression, e.g.
        ' O'K becomes 'O''K'.
        filter = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Call CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", filter, _
                             "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, _
                             False, False, orgstr, _
                             GlobalLib.WherePrePristupNaOrgUtvar)
        ' A found unit writes its canonical code and name back through the ByRef arguments.
        ' Otherwise an empty code clears the description.
        If Not orgstr Is Nothing Then
            popis = orgstr.NazovOrg
            text = orgstr.KodOrg
        Else
            text = text
            If text = "" Then popis = ""
            popis = popis
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Looks up the employee, in display-only mode when the box is not editable.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim Prezentacia As Boolean
        If eZam.EnableEdit = False Then Prezentacia = True Else Prezentacia = False
        Dim UkZam As Zamestnanec
        UkZam = Nothing
        Call CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, Prezentacia, False, UkZam)
        ' --- kontrola ci nie je vyradeny ---
        If Not UkZam Is Nothing Then
            ' A Date left unset equals Nothing, meaning no exit date. An exit date before today
            ' only shows warning 248; the employee stays entered.
            If UkZam.DatVystup <> Nothing Then
                If UkZam.DatVystup < Today Then Call CMsgText.MessageWDS("248") : Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks that the chosen scope has a value, then that both period dates are set and in order.
    ''' On failure it shows message 100 with the field's label, focuses the field and returns False.
    ''' The all-employees scope needs no input.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If opZam.rbChecked = True Then
            If Trim(eZam.tbText) = "" Then
                CMsgText.MessageWDS("100", lblZam.Text)
                eZam.TextBoxFocus()
                Return False
            End If
        ElseIf opOrg.rbChecked = True Then
            If Trim(eOrg.tbText) = "" Then
                CMsgText.MessageWDS("100", lblOrg.Text)
                eOrg.TextBoxFocus()
                Return False
            End If
        ElseIf opZoznam.rbChecked = True Then
            If TableZoznam.Rows.Count = 0 Then
                CMsgText.MessageWDS("100", opZoznam.Text)
                Return False
            End If
        ElseIf opSkup.rbChecked = True Then
            If Trim(eSkup.tbText) = "" Then
                CMsgText.MessageWDS("100", lblSkup.Text)
                eSkup.TextBoxFocus()
                Return False
            End If
        End If

        ' --- kontrola obdobia ---
        If eObdobieOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblObdobie.Text & " " & lblObdobieOd.Text)
            eObdobieOd.Focus()
            Return False
        ElseIf eObdobieDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblObdobie.Text & " " & lblObdobieDo.Text)
            eObdobieDo.Focus()
            Return False
        ElseIf Not CGlobalFrm.KontrolaOdDo(eObdobieOd, eObdobieDo, lblObdobie.Text & " " & lblObdobieOd.Text, lblObdobie.Text & " " & lblObdobieDo.Text) Then
            eObdobieOd.Focus()
            ' Leaving here returns the default False, because the result was never assigned.
            Exit Function
        Else
            Kontrola = True

        End If
    End Function

    ''' <summary>
    ''' Runs on confirm. The buttons are disabled while the processing form is open, and pokracuj is
    ''' always set back to False at the end, so the filter form stays open for another run.
    ''' </summary>
    Private Sub frmDochZamFilter_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim ofrm As frmDochZam
        Dim zak As frmZakazkySprac
        Dim row As DataRow
        Dim Retazec As String

        If Not Kontrola() Then pokracuj = False : Exit Sub

        ButtonOK.Enabled = False
        ButtonZrusit.Enabled = False
        ' Only the attendance branch passes LenVeduci, the work activity and the
        ' extended-interruption flag. The job-order branch below copies the period, scope and
        ' group only.
        If mTypPre = eTypPre.Doch Then
            ofrm = New frmDochZam
            ofrm.ObdobieOd = eObdobieOd.DateValue
            ofrm.ObdobieDo = eObdobieDo.DateValue
            If opVsZam.rbChecked = True Then
                ofrm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                ofrm.KodSkup = eSkup.tbText
                ofrm.LenVeduci = chkVeduci.cbChecked
            ElseIf opZam.rbChecked = True Then
                ofrm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam
                ofrm.Zam = eZam.tbText
            ElseIf opOrg.rbChecked = True Then
                ofrm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eOrg
                If chkOrgPod.cbChecked = True Then
                    ' With sub-units checked, the code gets a trailing % wildcard so that it acts
                    ' as a prefix, e.g. "12" becomes "12%".
                    ofrm.OrgUtvar = eOrg.tbText & "%"
                Else
                    ofrm.OrgUtvar = eOrg.tbText
                End If
                ofrm.KodSkup = eSkup.tbText
                ofrm.LenVeduci = chkVeduci.cbChecked
            ElseIf opSkup.rbChecked = True Then
                ofrm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eSkup
                ofrm.KodSkup = eSkup.tbText
                ofrm.LenVeduci = chkVeduci.cbChecked
            Else
                ' The list scope passes the unit codes as an ArrayList of strings, in grid order.
                ofrm.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZoznamOrg
                Dim Buff As ArrayList = New ArrayList
                For Each curRow As DataRow In TableZoznam.Rows
                    Buff.Add(curRow("KodOrg") & "")
                Next
                ofrm.ZoznamOrg = Buff
                ofrm.KodSkup = eSkup.tbText
                ofrm.LenVeduci = chkVeduci.cbChecked
            End If
            If GlobalLib.Nastavenia.DB_PracCinn Then
                ofrm.KodPracCinn = cboPracCinn.SelectedValue
            End If
            If GlobalLib.Nastavenia.RozsPrerusZoznam <> "" Then
                ofrm.SpracujRozsirenePrerus = chkSpracujRozsirenePrerus.cbChecked
            End If
            ' Retazec starts as Nothing, which VB's string "=" treats as equal to "". The first
            ' code is therefore taken alone and later ones are joined with "|", e.g. rows A and B
            ' give "A|B". The list is saved whichever scope was chosen, and an empty grid saves an
            ' empty list.
            For Each row In TableZoznam.Rows
                If Retazec = "" Then
                    Retazec = row("KodOrg") & ""
                Else
                    Retazec = Retazec & "|" & row("KodOrg") & ""
                End If
            Next
            Call [Global].WriteAppXML("OrgDoch", Retazec)
            ofrm.OwnerPrePriebeh = Me
            ' The processing form is shown modally only if its Init succeeds. Control returns here
            ' after it closes.
            If ofrm.Init(False) Then ofrm.ShowDialog(Me)
            ofrm = Nothing
        Else
            zak = New frmZakazkySprac
            zak.ObdobieOd = eObdobieOd.DateValue
            zak.ObdobieDo = eObdobieDo.DateValue
            If opVsZam.rbChecked = True Then
                zak.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eVsetciZam
                zak.KodSkup = eSkup.tbText
            ElseIf opZam.rbChecked = True Then
                zak.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam
                zak.Zam = eZam.tbText
            ElseIf opOrg.rbChecked = True Then
                zak.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eOrg
                If chkOrgPod.cbChecked = True Then
                    zak.OrgUtvar = eOrg.tbText & "%"
                Else
                    zak.OrgUtvar = eOrg.tbText
                End If
                zak.KodSkup = eSkup.tbText
            ElseIf opSkup.rbChecked = True Then
                zak.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eSkup
                zak.KodSkup = eSkup.tbText
            Else
                zak.SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eZoznamOrg
                Dim Buff As ArrayList = New ArrayList

                For Each curRow As DataRow In TableZoznam.Rows
                    Buff.Add(curRow("KodOrg") & "")
                Next
                zak.ZoznamOrg = Buff
                zak.KodSkup = eSkup.tbText
            End If

            ' Same "|" join as in the attendance branch, saved under the job-order key so that
            ' each mode keeps its own list.
            For Each row In TableZoznam.Rows
                If Retazec = "" Then
                    Retazec = row("KodOrg") & ""
                Else
                    Retazec = Retazec & "|" & row("KodOrg") & ""
                End If
            Next
            Call [Global].WriteAppXML("OrgZak", Retazec)
            zak.OwnerPrePriebeh = Me
            If zak.Init() Then zak.ShowDialog(Me)
            zak = Nothing
        End If
        ButtonOK.Enabled = True
        ButtonZrusit.Enabled = True
        pokracuj = False
    End Sub

    Private Sub frmDochZamFilter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the form's help topic.
        If e.KeyCode = Keys.F1 Then Call ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmdochzam.htm")
    End Sub

    ''' <summary>
    ''' Sets the whole current month, e.g. in a 30-day month the 1st to the 30th.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        eObdobieOd.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
    End Sub

    Private Sub cmdObdAktInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAktInt.Click
        Call NastavInterval1Vcera()
    End Sub
    ''' <summary>
    ''' Sets the period from the 1st to yesterday. The start is taken from yesterday's month, so on
    ''' the 1st of a month the whole previous month is selected.
    ''' </summary>
    Private Sub NastavInterval1Vcera()
        eObdobieDo.DateValue = DateAdd(DateInterval.Day, -1, DateTime.Today)
        eObdobieOd.DateValue = DateSerial(eObdobieDo.DateValue.Year, eObdobieDo.DateValue.Month, 1)
    End Sub

    ''' <summary>
    ''' Moves one month back from the start date and selects that whole month. DateAdd clamps the
    ''' day, so 31 March goes to the last day of February before the day is reset to 1. The "&gt;
    ''' Nothing" test skips an unset date.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        If IsDate(eObdobieOd.DateValue) Then
            Dim datum As Date = eObdobieOd.DateValue
            If datum > Nothing Then
                datum = DateAdd(DateInterval.Month, -1, datum)
                eObdobieOd.DateValue = DateSerial(datum.Year, datum.Month, 1)
                eObdobieDo.DateValue = DateSerial(datum.Year, datum.Month, DateTime.DaysInMonth(datum.Year, datum.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves one month forward from the start date and selects that whole month, the same way as
    ''' moving back.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If IsDate(eObdobieOd.DateValue) Then
            Dim datum As Date = eObdobieOd.DateValue
            If datum > Nothing Then
                datum = DateAdd(DateInterval.Month, 1, datum)
                eObdobieOd.DateValue = DateSerial(datum.Year, datum.Month, 1)
                eObdobieDo.DateValue = DateSerial(datum.Year, datum.Month, DateTime.DaysInMonth(datum.Year, datum.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each week button sets the period to that week of the month through VratAktTyzden.
    ''' </summary>
    Private Sub cmd1T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1T.Click
        Call VratAktTyzden(1, cmd1T, True)
    End Sub

    Private Sub cmd2T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2T.Click
        Call VratAktTyzden(2, cmd2T, True)
    End Sub

    Private Sub cmd3T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3T.Click
        Call VratAktTyzden(3, cmd3T, True)
    End Sub

    Private Sub cmd4T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4T.Click
        Call VratAktTyzden(4, cmd4T, True)
    End Sub

    Private Sub cmd5T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd5T.Click
        Call VratAktTyzden(5, cmd5T, True)
    End Sub

    Private Sub cmd6T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd6T.Click
        Call VratAktTyzden(6, cmd6T, True)
    End Sub

    ''' <summary>
    ''' Any change to either date re-evaluates which week buttons are usable and refreshes their
    ''' tooltips.
    ''' </summary>
    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        Call NastavCmdTyzdne()
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        Call NastavCmdTyzdne()
    End Sub

    ''' <summary>
    ''' Week buttons are enabled only when the period lies within one month, or when just one of the
    ''' two dates is set. Each button's state comes from VratAktTyzden, called without changing the
    ''' dates, which also rewrites the tooltip with that week's range.
    ''' </summary>
    Private Sub NastavCmdTyzdne()
        Dim TyzdneUJednomMesiaci As Boolean
        If eObdobieOd.DateValue > Nothing And eObdobieDo.DateValue > Nothing Then
            TyzdneUJednomMesiaci = If(eObdobieOd.DateValue.Month = eObdobieDo.DateValue.Month And eObdobieOd.DateValue.Year = eObdobieDo.DateValue.Year, True, False)
        ElseIf eObdobieOd.DateValue > Nothing Or eObdobieDo.DateValue > Nothing Then
            TyzdneUJednomMesiaci = True
        Else
            TyzdneUJednomMesiaci = False
        End If
        If Not TyzdneUJednomMesiaci Then
            cmd1T.Enabled = False
            cmd2T.Enabled = False
            cmd3T.Enabled = False
            cmd4T.Enabled = False
            cmd5T.Enabled = False
            cmd6T.Enabled = False
        Else
            cmd1T.Enabled = VratAktTyzden(1, cmd1T, False)
            cmd2T.Enabled = VratAktTyzden(2, cmd2T, False)
            cmd3T.Enabled = VratAktTyzden(3, cmd3T, False)
            cmd4T.Enabled = VratAktTyzden(4, cmd4T, False)
            cmd5T.Enabled = VratAktTyzden(5, cmd5T, False)
            cmd6T.Enabled = VratAktTyzden(6, cmd6T, False)
        End If
    End Sub

    ''' <summary>
    ''' Finds the Tyzden-th Monday-to-Sunday week of the month of the start date, or of the end
    ''' date, or of today. Week 1 runs from the 1st to the first Sunday, and the last week is cut at
    ''' the month's end. Returns False when the month has no such week. Only when NastavInterval is
    ''' True is the period replaced by that week.
    ''' </summary>
    Public Function VratAktTyzden(ByVal Tyzden As Int32, ByVal Butt As Button, ByVal NastavInterval As Boolean) As Boolean
        Dim DenVMesiaci As Date
        Dim DatumOd As Date
        Dim DatumDo As Date
        Dim Den As Int32
        If eObdobieOd.DateValue > Nothing Then
            DenVMesiaci = eObdobieOd.DateValue
        ElseIf eObdobieDo.DateValue > Nothing Then
            DenVMesiaci = eObdobieDo.DateValue
        Else
            DenVMesiaci = DateTime.Today
        End If
        DenVMesiaci = DateSerial(DenVMesiaci.Year, DenVMesiaci.Month, 1)
        Den = DenVMesiaci.DayOfWeek
        ' DayOfWeek gives Sunday as 0; mapping it to 7 makes the week run Monday to Sunday, so 7 -
        ' Den days reach the Sunday. E.g. a month starting on Wednesday has Den = 3, so week 1 is
        ' the 1st to the 5th.
        If Den = 0 Then Den = 7
        DatumOd = DenVMesiaci
        DatumDo = DateAdd(DateInterval.Day, 7 - Den, DenVMesiaci)

        If Tyzden = 1 Then
            Call NastavToolTip(Butt, Tyzden, DatumOd, DatumDo, NastavInterval)
            Return True
        Else
            ' Week 2 always exists, e.g. the 6th to the 12th when the 1st was a Wednesday.
            DatumOd = DateAdd(DateInterval.Day, 1, DatumDo)
            DatumDo = DateAdd(DateInterval.Day, 6, DatumOd)
            If Tyzden = 2 Then
                Call NastavToolTip(Butt, Tyzden, DatumOd, DatumDo, NastavInterval)
                Return True
            End If
            ' Steps seven days per week. Continuing the example in a 31-day month: week 3 is
            ' 13–19, week 4 is 20–26, week 5 is 27 to a Sunday in the next month, cut to the 31st.
            ' Week 6 then returns False, because the first cut week is the month's last.
            For I As Int32 = 3 To 6
                DatumOd = DateAdd(DateInterval.Day, 7, DatumOd)
                DatumDo = DateAdd(DateInterval.Day, 7, DatumDo)
                ' A week starting in the next month does not exist, e.g. week 5 of a 28-day month
                ' that starts on a Monday.
                If DatumOd.Month <> DenVMesiaci.Month Then
                    Return False

                ElseIf DenVMesiaci.Month <> DatumDo.Month Then
                    DatumDo = DateSerial(DatumOd.Year, DatumOd.Month, DateTime.DaysInMonth(DatumOd.Year, DatumOd.Month))
                    If I = Tyzden Then
                        Call NastavToolTip(Butt, Tyzden, DatumOd, DatumDo, NastavInterval)
                        Return True

                    Else
                        Return False

                    End If
                Else
                    If I = Tyzden Then
                        Call NastavToolTip(Butt, Tyzden, DatumOd, DatumDo, NastavInterval)
                        Return True

                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Puts the week's number and date range in the button's tooltip, and moves the period to that
    ''' range only when ZobrazTyzden is True.
    ''' </summary>
    Private Sub NastavToolTip(ByVal cmd As Button, ByVal tyzden As Integer, ByVal datOd As Date, ByVal datDo As Date, ByVal ZobrazTyzden As Boolean)
        ToolTip1.SetToolTip(cmd, tyzden & ". " & GlobalLib.PrelozTextSlovnik("týždeň") & ": " & datOd.ToShortDateString & " - " & datDo.ToShortDateString)
        If ZobrazTyzden Then eObdobieOd.DateValue = datOd : eObdobieDo.DateValue = datDo
    End Sub
#End Region

#Region " Obsluha panela Zoznam "

    ''' <summary>
    ''' Builds the column styles for the unit list: code, then name. The collection is returned
    ''' through the ByRef argument.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim colstyle As CDataGridAColumn

        colstyles = New Collection

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "KodOrg"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Kód org. útvaru")
            .Width = 150
            .NullText = ""
        End With

        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        With colstyle
            .MappingName = "NazovOrg"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Názov")
            .Width = 2
            .NullText = ""

        End With
        colstyles.Add(colstyle)

    End Sub

    ''' <summary>
    ''' Opens the org structure picker in multi-select mode, limited to the units the user may
    ''' access. Each pick is handled by frmO_OnVybranyZaznam while the dialog is open.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        frmO = New frmOrgStrukt
        frmO.ModFormulara = eBrowseDetailMod.modVyber
        frmO.MultiVyber = True
        frmO.WhereString = GlobalLib.WherePrePristupNaOrgUtvar()
        If frmO.Init() Then frmO.ShowDialog(Me)
        frmO = Nothing
    End Sub
    ''' <summary>
    ''' Declared WithEvents so that picks in the open picker reach frmO_OnVybranyZaznam. It is set
    ''' only for the lifetime of the dialog.
    ''' </summary>
    Private WithEvents frmO As frmOrgStrukt

    Private Sub frmO_OnVybranyZaznam() Handles frmO.OnVybranyZaznam
        Dim datarow As DataRow
        ' A unit already in the list is skipped, so each code appears only once. The quote
        ' doubling keeps the Select expression valid.
        If TableZoznam.Select("KodOrg='" & Replace(frmO.VybranyObjekt.KodOrg, "'", "''") & "'").Length = 0 Then
            datarow = TableZoznam.NewRow
            datarow("KodOrg") = frmO.VybranyObjekt.KodOrg
            datarow("NazovOrg") = frmO.VybranyObjekt.NazovOrg
            TableZoznam.Rows.Add(datarow)
        End If
        If TableZoznam.Rows.Count > 0 Then netBrowseDetail1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, True)
    End Sub

    ''' <summary>
    ''' Removes the current row. The remove button stays enabled only while rows remain.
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

    ''' <summary>
    ''' Validates or looks up a group as a code prefix, e.g. "A" matches every code starting with A,
    ''' limited to the groups this user may access.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        Dim filter As String
        Dim berom As Boolean

        ' Lookup is skipped while the browse control's cancel button has focus.
        If Not Me.netBrowseDetail1.ButtonZrusit.Focused Then
            filter = "KodSkup like '" & Replace(text, "'", "''") & "%'"
            If eSkup.EnableEdit = False Then berom = True Else berom = False
            Call CGlobalFrm.VyberZCiselnika(Me, Not validate, eSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", filter, _
                                "KodSkup", "NazovSkup", "", "", "KodSkup", text, "", False, _
                                False, berom, Nothing, GlobalLib.WherePrePristupNaSkup)
            ' The resolved code and name are read back from the control, which the lookup has
            ' filled.
            popis = eSkup.Caption
            text = eSkup.tbText
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Sets the period from the 1st of the current month through today.
    ''' </summary>
    Private Sub cmdObdAktIntDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAktIntDD.Click
        eObdobieDo.DateValue = DateTime.Today
        eObdobieOd.DateValue = DateSerial(eObdobieDo.DateValue.Year, DateTime.Today.Month, 1)
    End Sub

End Class
#End Region
