' A filter dialog that collects a date range and a processing scope (all employees, one employee,
' an org unit or a contract) and hands them to frmZakazkySprac. Init must run first: it loads the
' saved contract-code prefix, sets the default period and locks inputs by the logged-in user's
' access rights. The scope option buttons all route to NastavTBfilter, which enables only the
' chosen scope's input. The month and week buttons rewrite the two date boxes, and date changes
' recompute which week buttons apply. On confirm, Kontrola validates the input, the processing
' form runs modally, and the dialog stays open for another run.
Option Compare Text
Option Explicit On

Imports CalriTro.CGlobalLibrary
Imports CalriTro.CGlobalLibrary.eSpracovaniePodla
Imports ControlLib.eFormMode
Imports CalriTro.CGlobalLibrary.eOperator
Imports CalriTro.CGlobalLibrary.eObdobie
Imports System.Data.SqlClient
Imports ControlLib.CDataGridColumnStyleTSb


Public Class frmDochZamFilterZak
    Inherits AfrmOkZrusit

    Dim ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Set while NastavTBfilter rebuilds the scope inputs; the four CheckedChanged handlers skip
    ''' their call while it is True, so change events raised during the rebuild do not start it
    ''' again.
    ''' </summary>
    Dim mNastavTB As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must be called before the dialog is shown; it always returns True. The prefix loaded here is
    ''' written back to the same setting by the OK handler and by contract validation.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        eZaciatokZak.tbText = Main.GlobalLib.NacitajAppXMLNastavenie("FilterPrefixKodZak")
        'Inicializácia
        ToolTip1.SetToolTip(cmdObdPred, "Predchádzajúci mesiac")
        ToolTip1.SetToolTip(cmdObdAkt, "Aktuálny mesiac")
        ToolTip1.SetToolTip(cmdObdDalsi, "Nasledujúci mesiac")
        ToolTip1.SetToolTip(cmd1T, "1. " + Main.GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd2T, "2. " + Main.GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd3T, "3. " + Main.GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd4T, "4. " + Main.GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd5T, "5. " + Main.GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmd6T, "6. " + Main.GlobalLib.PrelozTextSlovnik("týždeň"))
        ToolTip1.SetToolTip(cmdObdAktInt, Main.GlobalLib.PrelozTextSlovnik("Interval od prvého dňa po včerajší deň v aktuálnom mesiaci"))
        ToolTip1.SetToolTip(cmdObdAktIntDD, "Interval od prvého dňa po dnešný deň v aktuálnom mesiaci")
        ' The three month-button tooltips are translated by reading back the Slovak text set above
        ' and passing it through the dictionary.
        ToolTip1.SetToolTip(cmdObdAkt, Main.GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdAkt)))
        ToolTip1.SetToolTip(cmdObdDalsi, Main.GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdDalsi)))
        ToolTip1.SetToolTip(cmdObdPred, Main.GlobalLib.PrelozTextSlovnik(ToolTip1.GetToolTip(cmdObdPred)))
        Dim DatOd As Date
        Dim DatDo As Date
        ' With SledNadcasPripl = "1" the default period runs from the first of the month to
        ' yesterday; otherwise it is the whole current month.
        If Main.GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
            NastavInterval1Vcera()
        Else
            ' DateSerial builds the first and last day of the current month. Example: in
            ' month 3 of year Y it gives 1.3.Y and 31.3.Y.
            DatOd = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            DatDo = DateSerial(Date.Today.Year, Date.Today.Month, System.DateTime.DaysInMonth(Date.Today.Year, Date.Today.Month))
            eObdobieOd.DateValue = DatOd
            eObdobieDo.DateValue = DatDo
        End If

        opVsZam.rbChecked = True
        'nastavenie pristupových práv
        Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "0", "Z"
                opOrg.EnableEdit = False
                opVsZam.EnableEdit = False
                eZam.EnableEdit = False
                eZam.EnableEdit = False
                eZak.EnableEdit = False
            Case "2", "1", "3"
                opVsZam.EnableEdit = True
                If Main.GlobalLib.Nastavenia.PPVedOS = "0" Then
                    opOrg.EnableEdit = False
                End If
                eZak.EnableEdit = False
            Case "4", "5", "6"
                'všetky formuláre
            Case Else
                opVsZam.EnableEdit = False
        End Select
        Return True
    End Function

    Private Sub opVsZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opVsZam.CheckedChanged
        If Not mNastavTB Then NastavTBfilter()
    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        If Not mNastavTB Then NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        If Not mNastavTB Then NastavTBfilter()
    End Sub

    Private Sub opZak_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZak.CheckedChanged
        If Not mNastavTB Then NastavTBfilter()
    End Sub


    ''' <summary>
    ''' Bolds the chosen option, enables only its input and clears and disables the others. The
    ''' checks run in this order: employee, org unit, all employees, and the final Else takes the
    ''' contract option. Employee scope preloads the logged-in employee's number. Org scope preloads
    ''' the logged-in employee's org unit only when PrPZoznam is "0".
    ''' </summary>
    Private Sub NastavTBfilter()
        mNastavTB = True
        If opZam.rbChecked Then
            'Nastavenie Zamestnanca
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.EnableEdit = True
            opZam.Font = New Font(opZam.Font, FontStyle.Bold)
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            chkOrgPod.EnableEdit = False
            CGlobalFrm.NacitajZam(eZam, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, Nothing)
            eZak.EnableEdit = False
            eZak.Clear()
            opZak.Font = New Font(opZak.Font, FontStyle.Regular)
            eZaciatokZak.EnableEdit = False
        ElseIf opOrg.rbChecked Then
            'Nastavenie Org. utvaru
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            eOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True
            opOrg.Font = New Font(opOrg.Font, FontStyle.Bold)
            If Main.GlobalLib.Nastavenia.PrPZoznam = "0" Then
                CGlobalFrm.NacitajOrg(eOrg, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen, Nothing)
            End If
            eZak.EnableEdit = False
            eZak.Clear()
            opZak.Font = New Font(opZak.Font, FontStyle.Regular)
            eZaciatokZak.EnableEdit = False
        ElseIf opVsZam.Checked = True Then
            'Nastavenie Vsetkych
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Bold)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)

            opZak.Font = New Font(opZak.Font, FontStyle.Regular)
            eZak.EnableEdit = False
            eZak.Clear()
            eZaciatokZak.EnableEdit = False
        Else
            'Nastavenie Zákazky
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            opZak.Font = New Font(opZak.Font, FontStyle.Bold)
            eZak.EnableEdit = True
            eZaciatokZak.EnableEdit = True
        End If
        mNastavTB = False
    End Sub

    ''' <summary>
    ''' Single quotes in the typed code are doubled before the filter is built, so O'B becomes
    ''' KodOrg = 'O''B'. The picker is also restricted by the user's org-unit access filter.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim pPodmienka As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Dim OStruk As New CalriTro.OrgStrukt
        'VyberZCiselnika(Owner,Popis,Validacia,vstup(vystup) kod,typ objektu, typ formulara,typ datasetu,tabulka alebo view,filter,kodpolozka,textpolozka,kodfilter,
        'textfilter,zaciatok vyhladavania, typovycombo, vyber custom,out objekt, filter pre databazu)
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", pPodmienka, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", True, False, False, OStruk, Main.GlobalLib.WherePrePristupNaOrgUtvar, True, False, "", "")
        ' When the picker returns an object, its code and name replace the typed text. Otherwise
        ' the text stays as typed, and the description is blanked only when the text is empty.
        If Not OStruk Is Nothing Then
            popis = OStruk.NazovOrg
            text = OStruk.KodOrg
        Else
            text = text
            If text = "" Then
                popis = ""
            End If
            popis = popis
        End If
    End Sub

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim VyberVystupeni As Boolean = False
        ' When the employee field is not editable, True is passed in this position to VyberZam.
        If eZam.EnableEdit = False Then VyberVystupeni = True
        Dim zam As CalriTro.Zamestnanec
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, VyberVystupeni, False, zam, True, False, False)
        ' A DatVystup that is set (not the default date) and earlier than today shows warning 248.
        ' The selection is still kept.
        If (Not zam Is Nothing) AndAlso zam.DatVystup <> Nothing AndAlso zam.DatVystup < Date.Today Then
            CMsgText.MessageWDS("248", "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Checks, in order, that the chosen scope's input is filled, that both dates are set, and that
    ''' KontrolaOdDo accepts their order. On the first failure it shows message 100 with the field's
    ''' label, focuses that field and returns False.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If opZam.rbChecked Then
            If Trim(eZam.tbText) = "" Then
                CMsgText.MessageWDS("100", lblZam.Text, "", "")
                eZam.TextBoxFocus()
                Return False
            End If
        ElseIf opOrg.rbChecked Then
            If Trim(eOrg.tbText) = "" Then
                CMsgText.MessageWDS("100", lblOrg.Text, "", "")
                eOrg.TextBoxFocus()
                Return False
            End If
        ElseIf opZak.rbChecked Then
            If Trim(eZak.tbText) = "" Then
                CMsgText.MessageWDS("100", opZak.Text, "", "")
                eZak.TextBoxFocus()
                Return False
            End If
        End If

        If eObdobieOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblObdobie.Text & " " & lblObdobieOd.Text, "", "")
            eObdobieOd.Focus()
            Return False
        ElseIf eObdobieDo.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblObdobie.Text & " " & lblObdobieDo.Text, "", "")
            eObdobieDo.Focus()
            Return False
        End If
        If Not CGlobalFrm.KontrolaOdDo(eObdobieOd, eObdobieDo, lblObdobie.Text & " " & lblObdobieOd.Text, lblObdobie.Text & " " & lblObdobieDo.Text, False, False) Then
            eObdobieOd.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub frmDochZamFilterZak_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        ' Setting pokracuj to False keeps the dialog open so the user can correct the input.
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If
        ' Both buttons stay disabled while the processing form runs and are enabled again after it
        ' closes.
        ButtonOK.Enabled = False
        ButtonZrusit.Enabled = False

        Main.Global.WriteAppXML("FilterPrefixKodZak", eZaciatokZak.tbText)

        Dim fZakazkySprac As frmZakazkySprac = New frmZakazkySprac

        fZakazkySprac.ObdobieOd = eObdobieOd.DateValue
        fZakazkySprac.ObdobieDo = eObdobieDo.DateValue
        If opVsZam.rbChecked Then
            fZakazkySprac.SpracovaniePodla = eSpracovaniePodla.eVsetciZam
        ElseIf opZam.rbChecked Then
            fZakazkySprac.SpracovaniePodla = eSpracovaniePodla.eJedenZam
            fZakazkySprac.Zam = eZam.tbText
        ElseIf opOrg.rbChecked Then
            fZakazkySprac.SpracovaniePodla = eSpracovaniePodla.eOrg
            ' With subunits checked, a % wildcard is appended to the org code, so A1 is passed as
            ' A1%.
            If chkOrgPod.cbChecked Then
                fZakazkySprac.OrgUtvar = eOrg.tbText + "%"
            Else
                fZakazkySprac.OrgUtvar = eOrg.tbText
            End If
        ElseIf opZak.rbChecked Then
            fZakazkySprac.SpracovaniePodla = eSpracovaniePodla.eZakazka
            fZakazkySprac.KodZakazka = eZak.tbText
        End If
        fZakazkySprac.OwnerPrePriebeh = Me
        ' The processing form is shown only if its own Init succeeds. It is disposed either way.
        If fZakazkySprac.Init() Then fZakazkySprac.ShowDialog(Me)
        fZakazkySprac.Dispose()
        fZakazkySprac = Nothing
        ButtonOK.Enabled = True
        ButtonZrusit.Enabled = True
        ' Always False, so the filter dialog stays open after processing instead of closing.
        pokracuj = False
    End Sub

    Private Sub frmDochZamFilterZak_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub


    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmdochzam.htm")
    End Sub


    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, System.DateTime.DaysInMonth(Date.Today.Year, Date.Today.Month))
    End Sub

    Private Sub cmdObdAktInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAktInt.Click
        NastavInterval1Vcera()
    End Sub

    ''' <summary>
    ''' The end date is yesterday, and the start is the first day of yesterday's month. On the first
    ''' of a month this gives the whole previous month, e.g. today 1.4 gives 1.3 to 31.3.
    ''' </summary>
    Private Sub NastavInterval1Vcera()
        eObdobieDo.DateValue = DateAdd(DateInterval.Day, -1, Date.Today)
        eObdobieOd.DateValue = DateSerial(eObdobieDo.DateValue.Year, eObdobieDo.DateValue.Month, 1)
    End Sub

    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        ' Comparing with Nothing (the default date) checks that a start date is filled. Without
        ' one the button does nothing.
        If IsDate(eObdobieOd.DateValue) Then
            Dim xtime1 As Date = eObdobieOd.DateValue
            If xtime1 > Nothing Then
                ' DateAdd clamps the day, e.g. a start of 31.3 gives 28.2 or 29.2. The range then
                ' snaps to the whole month, from its first day to its last.
                xtime1 = DateAdd(DateInterval.Month, -1, xtime1)
                eObdobieOd.DateValue = DateSerial(xtime1.Year, xtime1.Month, 1)
                eObdobieDo.DateValue = DateSerial(xtime1.Year, xtime1.Month, System.DateTime.DaysInMonth(xtime1.Year, xtime1.Month))

            End If
        End If
    End Sub

    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If IsDate(eObdobieOd.DateValue) Then
            Dim xtime1 As Date = eObdobieOd.DateValue
            If xtime1 > Nothing Then
                ' Same as the previous-month button but one month forward, e.g. a start of 31.1
                ' gives the whole of February.
                xtime1 = DateAdd(DateInterval.Month, 1, xtime1)
                eObdobieOd.DateValue = DateSerial(xtime1.Year, xtime1.Month, 1)
                eObdobieDo.DateValue = DateSerial(xtime1.Year, xtime1.Month, System.DateTime.DaysInMonth(xtime1.Year, xtime1.Month))
            End If
        End If

    End Sub


    Private Sub cmd1T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1T.Click
        VratAktTyzden(1, cmd1T, True)
    End Sub
    Private Sub cmd2T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2T.Click
        VratAktTyzden(2, cmd2T, True)
    End Sub
    Private Sub cmd3T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3T.Click
        VratAktTyzden(3, cmd3T, True)

    End Sub

    Private Sub cmd4T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4T.Click
        VratAktTyzden(4, cmd4T, True)
    End Sub
    Private Sub cmd5T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd5T.Click
        VratAktTyzden(5, cmd5T, True)
    End Sub
    Private Sub cmd6T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd6T.Click
        VratAktTyzden(6, cmd6T, True)
    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        NastavCmdTyzdne()
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        NastavCmdTyzdne()
    End Sub


    ''' <summary>
    ''' The week buttons are enabled only when both dates fall in the same month, or only one date
    ''' is set. Each button's state comes from VratAktTyzden with NastavInterval False, which also
    ''' refreshes its tooltip without touching the dates.
    ''' </summary>
    Private Sub NastavCmdTyzdne()
        Dim KontrolaMesiaca As Boolean
        If eObdobieOd.DateValue > Nothing And eObdobieDo.DateValue > Nothing Then
            If eObdobieOd.DateValue.Month = eObdobieDo.DateValue.Month And eObdobieOd.DateValue.Year = eObdobieDo.DateValue.Year Then
                KontrolaMesiaca = True
            Else
                KontrolaMesiaca = False
            End If
        ElseIf eObdobieOd.DateValue > Nothing Or eObdobieDo.DateValue > Nothing Then
            KontrolaMesiaca = True
        Else
            KontrolaMesiaca = False
        End If
        If KontrolaMesiaca = False Then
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
    ''' Splits a month into Monday-to-Sunday weeks clipped to that month. The month is taken from
    ''' the start date, else the end date, else today. It returns whether week Tyzden exists, and
    ''' with NastavInterval True it also applies that week to the date boxes.
    ''' </summary>
    Public Function VratAktTyzden(ByVal Tyzden As Integer, ByVal Butt As Button, ByVal NastavInterval As Boolean) As Boolean
        Dim Den As Integer
        Dim d1, d2 As Date
        Dim zac As Date
        Select Case True
            Case eObdobieOd.DateValue > Nothing
                zac = eObdobieOd.DateValue
            Case eObdobieDo.DateValue > Nothing
                zac = eObdobieDo.DateValue
            Case Else
                zac = Date.Today
        End Select
        Dim Zaciatok As Date = DateSerial(zac.Year, zac.Month, 1)
        Den = CInt(Zaciatok.DayOfWeek)
        ' DayOfWeek gives Sunday as 0; it is mapped to 7 so Monday is 1 and 7 - Den is the number
        ' of days to the first Sunday.
        If Den = 0 Then Den = 7
        d1 = Zaciatok
        ' Example: a month starting on Wednesday (Den 3) has week 1 from the 1st to the 5th and
        ' week 2 from the 6th to the 12th.
        d2 = DateAdd(DateInterval.Day, 7 - Den, Zaciatok)
        If Tyzden = 1 Then
            NastavToolTip(Butt, Tyzden, d1, d2, NastavInterval)
            Return True
        End If
        d1 = DateAdd(DateInterval.Day, 1, d2)
        d2 = DateAdd(DateInterval.Day, 6, d1)
        If Tyzden = 2 Then
            NastavToolTip(Butt, Tyzden, d1, d2, NastavInterval)
            Return True
        End If
        Dim i As Integer
        ' Weeks 3 to 6 each step seven days. For the Wednesday example: week 3 is 13 to 19, week 4
        ' is 20 to 26, and week 5 starts on the 27th and is clipped to the month end. A requested
        ' week 6 then returns False.
        For i = 3 To 6
            d1 = DateAdd(DateInterval.Day, 7, d1)
            d2 = DateAdd(DateInterval.Day, 7, d2)

            ' A week starting past the month end means the requested week does not exist. For a
            ' February that begins on Monday and has 28 days, week 5 would start on 1.3, so it
            ' returns False.
            If d1.Month <> Zaciatok.Month Then
                Return False
            ElseIf Zaciatok.Month <> d2.Month Then
                ' A week that crosses the month end is clipped to the month's last day. It is
                ' always the final week, so any later request returns False here.
                d2 = DateSerial(d1.Year, d1.Month, DateTime.DaysInMonth(d1.Year, d1.Month))
                If i = Tyzden Then
                    NastavToolTip(Butt, Tyzden, d1, d2, NastavInterval)
                    Return True
                Else
                    Return False
                End If

            ElseIf i = Tyzden Then
                NastavToolTip(Butt, Tyzden, d1, d2, NastavInterval)
                Return True
            End If
        Next
    End Function

    ''' <summary>
    ''' The tooltip always shows the week's range. The date boxes are changed only when ZobrazTyzden
    ''' is True, which is the case on a button click.
    ''' </summary>
    Private Sub NastavToolTip(ByVal cmd As Button, ByVal tyzden As Integer, ByVal datOd As Date, ByVal datDo As Date, ByVal ZobrazTyzden As Boolean)
        ToolTip1.SetToolTip(cmd, tyzden & ". " & Main.GlobalLib.PrelozTextSlovnik("týždeň") + ": " & datOd.ToShortDateString & " - " & datDo.ToShortDateString)
        If ZobrazTyzden Then
            eObdobieOd.DateValue = datOd
            eObdobieDo.DateValue = datDo
        End If
    End Sub

    ''' <summary>
    ''' Replaces the caller's collection with a new one holding two column styles, org code and
    ''' name.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim ts As ControlLib.CDataGridAColumn = New ControlLib.CDataGridAColumn
        ts.MappingName = "KodOrg"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód org. útvaru")
        ts.Width = 150
        ts.NullText = ""
        colstyles.Add(ts)
        ts = New ControlLib.CDataGridAColumn
        ts.MappingName = "NazovOrg"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov")
        ts.Width = 2
        ts.NullText = ""
        colstyles.Add(ts)
    End Sub



    ''' <summary>
    ''' From the first of the current month through today, so on the first of a month both dates are
    ''' today.
    ''' </summary>
    Private Sub cmdObdAktIntDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAktIntDD.Click
        eObdobieDo.DateValue = Date.Today
        eObdobieOd.DateValue = DateSerial(eObdobieDo.DateValue.Year, Date.Today.Month, 1)
    End Sub

    Private Sub eZak_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZak.OnDataValidating
        ' The prefix is saved as soon as a contract is looked up, not only on confirm.
        Main.Global.WriteAppXML("FilterPrefixKodZak", eZaciatokZak.tbText)
        Dim pPodmienka As String
        ' With a prefix the typed text must end the code: prefix P and text 12 give KodZakazka
        ' like 'P%12'. Without a prefix the text may appear anywhere: like '%12%'. Single quotes
        ' in both parts are doubled.
        If eZaciatokZak.tbText <> "" Then
            pPodmienka = ("KodZakazka like '" + Replace(eZaciatokZak.tbText, "'", "''") & "%" & Replace(text, "'", "''") + "'")
        Else
            pPodmienka = ("KodZakazka like '%" & Replace(text, "'", "''") & "%'")
        End If

        Dim zak As New CalriTro.Zakazka
        'VyberZCiselnika(Owner,Popis,Validacia,vstup(vystup) kod,typ objektu, typ formulara,typ datasetu,tabulka alebo view,filter,
        'kodpolozka,textpolozka,kodfilter,textfilter,zaciatok vyhladavania, typovycombo, vyber custom,out objekt, filter pre databazu)
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eZak, "CalriTro.ZakazkaOp", "WDSForm.frmZakazka", "dsZakazka", pPodmienka, "KodZakazka", "NazovZakazka", "", "", "KodZakazka", text, "", True, False, False, zak, "", True, False, "", "")
        ' Same write-back as org validation: a picked contract's code and name replace the input,
        ' and otherwise the description is blanked only for empty text.
        If Not zak Is Nothing Then
            popis = zak.NazovZakazka
            text = zak.KodZakazka
        Else
            text = text
            If text = "" Then
                popis = ""
            End If
            popis = popis
        End If
    End Sub
End Class
