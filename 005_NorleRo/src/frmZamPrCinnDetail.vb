' Records work activities for one employee or a set of employees, either for every day of a date
' interval or for days picked on a calendar, all inside one database transaction. Init loads the
' activity and workplace combos, restricts the target modes by the user's access level and may
' preselect an employee with their default activity. The option buttons pick the target set
' through NastavTBfilter, and the list mode takes its employees from the table returned by
' frmZoznamZam. On confirm, Kontrola validates, the handler builds the employee list and calls
' ZapisZaznam per employee (and per day on the calendar tab), then commits or rolls back and moves
' the dates on for the next entry. ZobrazCasPodlaFondu fills the duration from the employee's
' calendar whenever the employee or start date changes.
Option Compare Text
Option Strict Off
Option Explicit On
Option Infer Off

Imports CalriTro

''' <summary>
''' The caller sets OsCislo, DatumOd, AktRok, AktMesiac, LenAktualnyZam and VolanieZOknaDoch before
''' calling Init, because Init and Load read them; the base form raises OnPotvrdClick, which does
''' all the saving here.
''' </summary>
Public Class frmZamPrCinnDetail : Inherits AfrmOkZrusit

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Holds the handle returned by dbConn.TransBegin. Commit and rollback act only while it is
    ''' above -1, and a successful rollback sets it to -1; as an Integer field it starts at 0.
    ''' </summary>
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmZamPrCinnDetail"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Receives the id reported by InsertRecord after each successful insert. It stays -1 until
    ''' something is saved, and the caller can read it after the dialog to find the last written
    ''' record.
    ''' </summary>
    Public IDposledne As Integer = -1


    Public modFrm As CGlobalFrm.eModFormulara


    'príznak, či je okno volané z okna Doch
    Public VolanieZOknaDoch As Boolean
    'ak je True tak sa daju robit hromadne zaznmay len pre aktualneho zamestnanca
    Public LenAktualnyZam As Boolean
    ''' <summary>
    ''' AktRok and AktMesiac are passed to both date boxes in Init.
    ''' </summary>
    Public AktRok As Integer
    Public AktMesiac As Integer
    ''' <summary>
    ''' Date.MinValue means no start date was given. Any later value prefills the interval start and
    ''' preselects that day on the calendar.
    ''' </summary>
    Public DatumOd As Date
    ''' <summary>
    ''' A non-empty value switches Init to single-employee mode and loads that employee into eZam.
    ''' </summary>
    Public OsCislo As String
    ''' <summary>
    ''' The selected employee's default activity code. After each save, or after Button1,
    ''' cboPracCinn is set back to it so the next entry starts with the same activity.
    ''' </summary>
    Private mLastZamPrCinn As String = ""

    ''' <summary>
    ''' Employee table returned by frmZoznamZam for the list mode. It is Nothing until that dialog
    ''' is confirmed, and OK reads the columns OsCislo, Meno, Priezvisko and KodOrg from it.
    ''' </summary>
    Private mTablePreDoplnenie As DataTable

    ''' <summary>
    ''' Taken from the global library when the form is created. Init refuses to continue when it is
    ''' Nothing or closed, because every load and insert below goes through it.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection


#End Region

    ''' <summary>
    ''' Insert operation used by ZapisZaznam for every record. It is created only at the end of a
    ''' successful Init, so Init must have returned True before OK is pressed.
    ''' </summary>
    Private mCisM As ZamPrCinnOp
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Returns False with a message and loads nothing when there is no usable connection; otherwise
    ''' it fills the combos, applies the caller's presets and access rules, and returns True.
    ''' </summary>
    Public Function Init() As Boolean

        'JAZYK
        Main.Global.JazykovaVerzia(Me)

        ' A missing connection and a closed connection give the same message and result. Both are
        ' checked before anything is loaded.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        If dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Lets pending window messages run before the wait cursor is set and the loads begin.
        System.Windows.Forms.Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor

        'nacitanie prac cinnosti
        Dim ptemp As New CalriTro.PracCinn
        ' An empty activity placed at index 0 gives the combo a blank choice. ZapisZaznam turns a
        ' blank SelectedValue into an empty KodPracCinn, and resets after saving go back to index
        ' 0.
        ptemp.KodPracCinn = ""
        ptemp.NazovPracCinn = ""

        Dim cinnostiOp As New PracCinnOp
        cinnostiOp.Init(Main.GlobalLib.DBConnection, True, "", "", False)
        cinnostiOp.LoadData()
        cinnostiOp.Data.Insert(0, ptemp)

        cboPracCinn.DataSource = cinnostiOp.Data
        cboPracCinn.DisplayMember = "NazovPracCinn"
        cboPracCinn.ValueMember = "KodPracCinn"

        'nacitanie pracovísk
        Dim PracT As New CalriTro.Pracovisko
        ' The blank workplace carries IDPrac -1. ZapisZaznam writes a workplace only when
        ' SelectedValue is above 0, so this entry means no workplace.
        PracT.IDPrac = CType("-1", Integer)
        PracT.KodNazov = ""

        Dim wrkPrac As New CalriTro.PracoviskoOp
        wrkPrac.Init(Main.GlobalLib.DBConnection, True, "", "", False)
        wrkPrac.LoadData(wrkPrac.SQLop)
        wrkPrac.Data.Insert(0, PracT)

        ' The combos are bound after the blank rows are inserted, so the blank row is the first
        ' item shown.
        cboPracovisko.DataSource = wrkPrac.Data
        cboPracovisko.DisplayMember = "KodNazov"
        cboPracovisko.ValueMember = "IDPrac"


        'nacitanie pracovnej doby z karty zam (ak je nejaka zadana)
        If OsCislo <> "" Then
            ' Employee passed in by the caller: single-employee mode is selected, and if the
            ' loaded employee has a default activity it is preselected and remembered for later
            ' resets.
            Me.opZam.Checked = True
            Dim zam As New Zamestnanec
            CGlobalFrm.NacitajZam(eZam, OsCislo, zam)
            If Not zam Is Nothing Then
                If Not zam.KodPracCinn Is Nothing Then
                    Me.cboPracCinn.SelectedValue = zam.KodPracCinn
                    mLastZamPrCinn = zam.KodPracCinn
                End If
            End If
        End If

        ' The start date is both the interval start and the first picked calendar day, and the
        ' duration is looked up for it right away.
        If DatumOd > Date.MinValue Then
            Me.eOd.DateValue = DatumOd
            Me.chbKalendar.Datumy.Add(DatumOd)
            Me.chbKalendar.ZobrazKalendar()
            ZobrazCasPodlaFondu(eZam.tbText, DatumOd)
        End If

        eOd.AktMesiac = AktMesiac
        eOd.AktRok = AktRok
        eDo.AktMesiac = AktMesiac
        eDo.AktRok = AktRok

        ' The access level decides which target modes stay usable. Levels 1 to 3 relabel the
        ' all-employees option, and PPVedOS "1" lets those users filter by org unit instead of by
        ' group. Level "Z" locks every mode control and the employee field. Levels 0, 4 and any
        ' other value keep the defaults.
        If Not LenAktualnyZam Then
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "0"
                Case "4"
                Case "3", "2", "1"
                    opVsZam.Text = "Všetkým podriadeným zamestnancom"
            End Select


            'nacitanie zakladnych prav
            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "4"
                Case "1", "2", "3"
                    If Main.GlobalLib.Nastavenia.PPVedOS = "1" Then
                        Me.opOrg.EnableEdit = True
                        Me.chkOrgPod.EnableEdit = True
                        Me.opSkup.EnableEdit = False
                    Else
                        Me.opOrg.EnableEdit = False
                        Me.chkOrgPod.EnableEdit = False
                        Me.opSkup.EnableEdit = True
                    End If
                Case "Z"
                    '--- ak sa v globsettings nastavil pristup na Zavodneho nikoho inyho okrem neho neuvidi
                    Me.opVsZam.EnableEdit = False
                    Me.opOrg.EnableEdit = False
                    Me.chkOrgPod.EnableEdit = False
                    Me.opSkup.EnableEdit = False
                    eZam.EnableEdit = False
                Case Else
                    '---
            End Select
        Else
            ' With LenAktualnyZam every mode control and the employee field are locked, so only
            ' the employee preset through OsCislo can receive records.
            Me.opVsZam.EnableEdit = False
            Me.opOrg.EnableEdit = False
            Me.chkOrgPod.EnableEdit = False
            Me.opSkup.EnableEdit = False
            Me.opVybrZam.EnableEdit = False
            eZam.EnableEdit = False
        End If

        ' Created only after all loads succeeded. ZapisZaznam inserts through this object.
        mCisM = New ZamPrCinnOp
        mCisM.Init(dbConn, False, "", "", False)

        Return True

    End Function
    ''' <summary>
    ''' Clears eCas to Date.MinValue in black, then walks three tables for employee oc on day d. It
    ''' finds the calendar assignment valid on d and takes its KodKal, then that calendar's row for
    ''' d and its KodDoba, then that working time's DennyFond, which is put in eCas. Example: the
    ''' assignment valid on d gives KodKal "K1", the K1 row for d gives KodDoba "D8", and the D8
    ''' DennyFond of 08:00 appears in eCas. Any missing row or empty code stops the walk and leaves
    ''' eCas cleared.
    ''' </summary>
    Private Sub ZobrazCasPodlaFondu(ByVal oc As String, ByVal d As Date)
        Me.eCas.TimeValue = Date.MinValue
        Me.eCas.TextColor = Color.Black
        If oc <> "" AndAlso d <> Date.MinValue Then
            Dim kodKal As String = ""
            Dim kododba As String = ""
            Dim wrkZamKal As New ZamKalOp
            Dim wrkDobaKal As New DobyKalOp
            Dim wrkDoba As New DobaOp

            wrkZamKal.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            ' Single quotes in values are doubled so that codes containing apostrophes still form
            ' valid SQL literals. A null DatZamKalDo is an assignment with no end date. If several
            ' assignments cover d, only the first row returned is used.
            wrkZamKal.WhereString = "OsCislo='" & Replace(oc, "'", "''") & "' AND " & _
            " DatZamKalOd <= '" & CGlobalLibrary.MakeSQLDateFormat(d) & "' and ( DatZamKalDo >= '" & CGlobalLibrary.MakeSQLDateFormat(d) & "' " & _
            " or DatZamKalDo is null) "
            wrkZamKal.LoadData()

            If wrkZamKal.cisDataTable.Rows.Count > 0 Then
                ' Appending "" turns a DBNull column into an empty string before CType, and an
                ' empty code ends the lookup.
                kodKal = CType(wrkZamKal.cisDataTable.Rows(0).Item("KodKal") & "", String)

                If kodKal <> "" Then
                    wrkDobaKal.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    wrkDobaKal.WhereString = "KodKal='" & Replace(kodKal, "'", "''") & "' AND DatVRoku='" & CGlobalLibrary.MakeSQLDateFormat(d) & "'"
                    wrkDobaKal.LoadData()

                    If wrkDobaKal.cisDataTable.Rows.Count > 0 Then
                        kododba = CType(wrkDobaKal.cisDataTable.Rows(0).Item("KodDoba") & "", String)
                        If kododba <> "" Then
                            wrkDoba.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                            wrkDoba.WhereString = "KodDoba='" & Replace(kododba, "'", "''") & "'"
                            wrkDoba.LoadData()

                            If wrkDoba.cisDataTable.Rows.Count > 0 Then
                                Me.eCas.TimeValue = CType(wrkDoba.cisDataTable.Rows(0).Item("DennyFond"), Date)
                            End If
                        End If

                    End If

                End If

            End If

            wrkZamKal = Nothing
            wrkDobaKal = Nothing
            wrkDoba = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each of the five mode options calls NastavTBfilter. That method reads the state of every
    ''' option, so the order in which the handlers fire does not change the result.
    ''' </summary>
    Private Sub opVsZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opVsZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opSkup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opSkup.CheckedChanged
        NastavTBfilter()
    End Sub
    ''' <summary>
    ''' Checks the options in the order single employee, org unit, employee list, group, then
    ''' everything else as all employees. The chosen option's label becomes bold and the others
    ''' regular, and only that mode's input is enabled. The employee and org fields of inactive
    ''' modes are cleared so their old values cannot reach OK. Every branch ends by enabling OK.
    ''' </summary>
    Private Sub NastavTBfilter()
        If opZam.rbChecked Then
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Regular)
            eZam.EnableEdit = True
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Bold)
            ' The list button and the employee count label are active only in the list mode;
            ' ZobrazPocetZam refreshes the count when that mode is chosen.
            Me.cmdZoznamZam.Enabled = False

            Me.opVybrZam.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
            Me.lblPocetZam.Visible = False

            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
            Me.chkOrgPod.EnableEdit = False

            eSkup.EnableEdit = False
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, FontStyle.Regular)
        ElseIf opOrg.rbChecked = True Then
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            Me.cmdZoznamZam.Enabled = False

            Me.opVybrZam.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
            Me.lblPocetZam.Visible = False

            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Regular)
            eOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Bold)

            eSkup.EnableEdit = False
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, FontStyle.Regular)
        ElseIf opVybrZam.rbChecked = True Then
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            Me.cmdZoznamZam.Enabled = True

            Me.opVybrZam.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Bold)
            Me.lblPocetZam.Visible = True
            ZobrazPocetZam()

            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Regular)
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)

            eSkup.EnableEdit = False
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, FontStyle.Regular)
        ElseIf opSkup.rbChecked = True Then
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Regular)
            Me.cmdZoznamZam.Enabled = False

            Me.opVybrZam.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
            eSkup.EnableEdit = True
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, FontStyle.Bold)
        Else
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Bold)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Regular)
            Me.opVybrZam.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
            Me.lblPocetZam.Visible = False

            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Regular)
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
        End If
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub NastavTBfilterOLD()
        If opZam.rbChecked Then
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Regular)
            eZam.EnableEdit = True
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Bold)

            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
            Me.chkOrgPod.EnableEdit = False

            eSkup.EnableEdit = False
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, FontStyle.Regular)
        ElseIf opOrg.rbChecked = True Then
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Regular)
            eOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Bold)

            eSkup.EnableEdit = False
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, FontStyle.Regular)
        ElseIf opSkup.rbChecked = True Then
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Regular)
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)
            eSkup.EnableEdit = True
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, FontStyle.Bold)
        Else
            Me.opVsZam.Font = New Drawing.Font(Me.opVsZam.Font, FontStyle.Bold)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            Me.opZam.Font = New Drawing.Font(Me.opZam.Font, FontStyle.Regular)

            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            Me.opOrg.Font = New Drawing.Font(Me.opOrg.Font, FontStyle.Regular)

            eSkup.EnableEdit = False
            Me.opSkup.Font = New Drawing.Font(Me.opSkup.Font, FontStyle.Regular)
        End If
        Me.ButtonOK.Enabled = True
    End Sub



    ''' <summary>
    ''' F1 anywhere on the form opens this form's help topic.
    ''' </summary>
    Private Sub frmZamPrCinnDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CType(Main.Global.AppHelpPath, String), System.Windows.Forms.HelpNavigator.Topic, "/pg/frmZamPrCinnDetail.htm")
    End Sub
    ''' <summary>
    ''' Validates in two stages and stops at the first failure, which shows a message, focuses the
    ''' field and returns False. First comes the input of the chosen mode (the all-employees mode
    ''' needs none), then the dates of the active tab. The interval tab needs a start date, while
    ''' the end date is optional and is checked against the start only when present. The calendar
    ''' tab needs at least one picked day.
    ''' </summary>
    Private Function Kontrola() As Boolean

        If opZam.rbChecked Then
            If Trim(eZam.tbText) = "" Then
                CMsgText.MessageWDS("100", lblZam.Text, "", "")
                eZam.TextBoxFocus()
                Return False
            End If
        ElseIf opVybrZam.rbChecked Then
            ' In the list mode, a list never chosen and a list with zero rows give the same
            ' message.
            If mTablePreDoplnenie Is Nothing Then
                CMsgText.MessageWDS("280", "", "", "")
                Me.cmdZoznamZam.Focus()
                Return False
            ElseIf mTablePreDoplnenie.Rows.Count = 0 Then
                CMsgText.MessageWDS("280", "", "", "")
                Me.cmdZoznamZam.Focus()
                Return False
            End If
        ElseIf opOrg.rbChecked Then
            If Trim(eOrg.tbText) = "" Then
                CMsgText.MessageWDS("100", lblOrg.Text, "", "")
                eOrg.TextBoxFocus()
                Return False
            End If
        ElseIf opSkup.rbChecked Then
            If Trim(eSkup.tbText) = "" Then
                CMsgText.MessageWDS("100", lblSkup.Text, "", "")
                eSkup.TextBoxFocus()
                Return False
            End If
        End If


        If Me.TabControl1.SelectedTab Is Me.TabInt Then


            If Not IsDate(eOd.DateValue) Or eOd.DateValue = Date.MinValue Then
                CMsgText.MessageWDS("100", lblOd.Text, "", "")
                Me.eOd.Focus()
                Return False
            End If

            ' An empty end date passes; the OK handler then uses the start date as the end, which
            ' makes a one-day interval.
            If Not IsDate(eDo.DateValue) Or eDo.DateValue = Date.MinValue Then

            Else
                If Not CGlobalFrm.KontrolaOdDo(eOd, eDo, lblOd.Text, lblDo.Text, False, False) Then
                    Me.eDo.Focus()
                    Return False
                End If
            End If

        Else
            If chbKalendar.Datumy.Count = 0 Then
                'je nutne zadat aspon jeden den
                CMsgText.MessageWDS("344", "", "", "")
                Return False
            End If

        End If


        Return True

    End Function

    Private Sub EnableForm(ByVal Zakaz As Boolean)
        opVsZam.EnableEdit = Zakaz
        opOrg.EnableEdit = Zakaz
        opZam.EnableEdit = Zakaz
    End Sub


    ''' <summary>
    ''' pokracuj is False on every exit from this handler, including after a save, because the base
    ''' form reads it back through ByRef.
    ''' </summary>
    Private Sub frmZamPrCinnDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        pokracuj = False


        If Not Kontrola() Then
            pokracuj = False
            Return
        End If


        Dim OdDat, DoDat As Date
        ' Calendar tab: the range runs from the earliest to the latest picked day, so picks on the
        ' 3rd, 10th and 7th give 3rd to 10th. Interval tab: an empty end date makes the range the
        ' start day alone.
        If Me.TabControl1.SelectedTab Is Me.TabKal Then
            Dim mn As Date = Date.MaxValue
            Dim mx As Date = Date.MinValue
            For Each d As Date In Me.chbKalendar.Datumy
                If d <= mn Then mn = d
                If d >= mx Then mx = d
            Next
            OdDat = mn
            DoDat = mx
        Else
            OdDat = Me.eOd.DateValue
            If Me.eDo.DateValue = Date.MinValue Then
                DoDat = Me.eOd.DateValue
            Else
                DoDat = Me.eDo.DateValue
            End If
        End If


        Cursor.Current = Cursors.WaitCursor

        Dim zamOp As New ZamestnanecOp
        Dim oc As String
        Dim Order As String
        Dim ZamList As New ArrayList


        ' The list mode builds employees straight from the chosen table's four columns. It does no
        ' database read and applies no validity filter.
        If opVybrZam.rbChecked Then
            'naplna sa arraylist z vybranej tabulky
            Dim rw As DataRow
            Dim Zam As Zamestnanec
            For Each rw In Me.mTablePreDoplnenie.Rows

                Zam = New Zamestnanec
                Zam.OsCislo = CType(rw.Item("OsCislo") & "", String)
                Zam.Meno = CType(rw.Item("Meno") & "", String)
                Zam.Priezvisko = CType(rw.Item("Priezvisko") & "", String)
                Zam.KodOrg = CType(rw.Item("KodOrg") & "", String)
                ZamList.Add(Zam)
                Zam = Nothing
            Next

        Else
            ' Obsahuje samotné načítanie zamestnancov. Toto načítanie sa deje na základe práv prihláseného používateľa,
            ' ktorý musí byť oprávnený na UPDATE do dsZamestnanec. A na základe vyplneného filtra v tomto frme.
            '**** Prepravené z hlidania do zaznamu 

            Dim zamPriznak As Boolean      'ak je tu TRUE je potom nutne oveit Aktivny a v platnosti A ZAROVEN aj Zobrazovany
            ' All employees: at levels "0" and "Z" the handler returns before any transaction, so
            ' nothing is written and no message appears. Levels 1 to 3 build the condition from
            ' the user's access rights. At any other level, for example "4", oc stays Nothing; VB
            ' compares Nothing equal to "", so only the active-and-displayed filter below is
            ' applied.
            If opVsZam.rbChecked Then

                zamPriznak = True

                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                    Return
                ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
                    Return
                ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or _
                    Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or _
                    Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then

                    oc = Main.GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")

                End If

            ElseIf opZam.rbChecked Then
                oc = "OsCislo='" & Replace(eZam.tbText, "'", "''") & "'"
                zamPriznak = False              'v tomto prepade sa netestuje "platnost a zobrazovany" lebo v niektorych moduloch (napr.Doch.) to ani nie je vhodne niekedy nie, ale treba aj prepat do koho telefonne cislo

            ElseIf opOrg.rbChecked Then
                zamPriznak = True
                ' The org unit condition is built from the entered code together with the state of
                ' chkOrgPod.
                oc = Main.GlobalLib.WherePrePristupKZamestnancomNaUtvarePreOpravu(eOrg.tbText, chkOrgPod.cbChecked, "")
            ElseIf opSkup.rbChecked Then
                ' The group code is used with LIKE exactly as typed, so wildcards in it widen the
                ' match. At level "2" the logged-in employee is left out of the group.
                oc = "KodSkup like '" & Replace(eSkup.tbText, "'", "''") & "'"
                zamPriznak = True

                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                    oc = oc & " AND OsCislo<>'" & Replace(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"
                End If
            Else
                pokracuj = False
                Return
            End If


            ' " AND " is added only when a condition already exists. Validity is checked over the
            ' whole range being saved, OdDat to DoDat.
            If zamPriznak = True Then
                If oc <> "" Then oc = oc & " AND "
                oc = oc & Main.GlobalLib.WhereAktivnyAZobrazovanyZam(OdDat, DoDat, "dsZamestnanec")
            End If


            ' Načítanie zamestnancov do objektu ZamestnanecOP

            zamOp = New ZamestnanecOp

            ' Employees are loaded, and so written, in order of surname and then first name.
            Order = "Priezvisko ASC, Meno ASC"

            zamOp.TableName = "dsZamestnanec"
            Try

                ' Any load error is shown and the handler returns before a transaction starts, so
                ' nothing is written.
                zamOp.Init(dbConn, True, oc, Order, False)
                zamOp.LoadData()
                ZamList = zamOp.Data

            Catch ex As CDSException
                ex.InfoText = "-op1"
                CGlobalFrm.MessageException(ex)
                Return
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-op2"))
                Return
            End Try

        End If

        ' One transaction covers every insert for every employee and day, so either all of them
        ' are committed or all are rolled back.
        If FrmTransBegin() Then

            ' The form is disabled while inserting so that no input can change the controls
            ' ZapisZaznam reads.
            Me.Enabled = False
            Dim Ukoncit As Boolean = False
            Dim PocetZamestnancovZaoberanych As Integer = 0

            Dim oZam As Zamestnanec

            ' l is passed ByRef to every ZapisZaznam call as PocetZapisanych and ends up as the
            ' total of successful inserts; it decides which result panel is shown.
            Dim l As Integer = 0
            Dim x As Boolean = True

            If Me.TabControl1.SelectedTab Is Me.TabInt Then
                x = True
                l = 0
                For Each oZam In ZamList
                    ' Interval tab: one call per employee covers the whole range. The first
                    ' employee with a failed insert stops the loop and marks the run for rollback.
                    If ZapisZaznam(oZam, OdDat, DoDat, pokracuj, l, x) Then PocetZamestnancovZaoberanych = PocetZamestnancovZaoberanych + 1
                    If Not pokracuj Then
                        Ukoncit = True
                        Exit For
                    End If
                Next

            Else
                ' Calendar tab: one call per employee per picked day, with start and end both set
                ' to that day. Exit For leaves only the day loop, so the outer loop moves on to
                ' the next employee, while Ukoncit already forces the rollback afterwards.
                x = False
                For Each oZam In ZamList
                    For Each den As Date In Me.chbKalendar.Datumy
                        OdDat = den
                        If ZapisZaznam(oZam, OdDat, den, pokracuj, l, x) Then PocetZamestnancovZaoberanych = PocetZamestnancovZaoberanych + 1
                        If Not pokracuj Then
                            Ukoncit = True
                            Exit For
                        End If
                    Next
                Next

            End If

            Me.Enabled = True

            Cursor.Current = Cursors.Default

            ' The commit runs only when no insert failed. Example: two employees over a three-day
            ' interval with every insert succeeding give l = 6 and the saved panel. A run with no
            ' matching employees commits with l = 0 and shows the not-saved panel. Each panel is
            ' painted with Refresh before the 200 ms Sleep, because the Sleep blocks the UI
            ' thread.
            If Not Ukoncit AndAlso FrmTransCommit() Then

                If l > 0 Then
                    pnlUlozene.Visible = True
                    lblZaznamUlozeny.Refresh()
                    System.Threading.Thread.Sleep(200)
                    pnlUlozene.Visible = False
                Else
                    pnlNeulozene.Visible = True
                    lblZaznamNeulozeny.Refresh()
                    System.Threading.Thread.Sleep(200)
                    pnlNeulozene.Visible = False
                End If

            Else
                FrmTransRollBack()
                CMsgText.MessageWDS("203", "", "", "")
            End If

            ' Prepares the next entry on the calendar tab. The picks are cleared and the day after
            ' the last saved day is picked, with the calendar moved to that day's month. Example:
            ' saving the 3rd, 7th and 10th picks the 11th, and saving 31 January switches the
            ' calendar to February with the 1st picked.
            If Me.TabControl1.SelectedTab Is Me.TabKal Then
                chbKalendar.VymazOznacene()
                Dim OdDatum As Date = DateAdd(DateInterval.Day, 1, DoDat)
                chbKalendar.Datumy.Add(OdDatum)
                chbKalendar.AktualnyMesiac = OdDatum.Month
                chbKalendar.AktualnyRok = OdDatum.Year
                chbKalendar.ZobrazKalendar()
                ZobrazCasPodlaFondu(eZam.tbText, OdDatum)
            Else 'tabke
                ' Interval tab: the new start is the day after the end, or after the start when no
                ' end was given; for example 5th to 9th gives a new start on the 10th. The
                ' duration, workplace and note are reset, and the activity goes back to the
                ' employee's default or to blank.
                If Me.eDo.DateValue = Date.MinValue Then
                    Me.eOd.DateValue = DateAdd(DateInterval.Day, 1, Me.eOd.DateValue)
                Else
                    Me.eOd.DateValue = DateAdd(DateInterval.Day, 1, Me.eDo.DateValue)
                End If
                Me.eCas.TimeValue = Nothing
                Me.cboPracovisko.SelectedIndex = 0
                If eZam.tbText <> "" Then
                    Me.cboPracCinn.SelectedValue = mLastZamPrCinn
                    ZobrazCasPodlaFondu(eZam.tbText, Me.eOd.DateValue)
                Else
                    Me.cboPracCinn.SelectedIndex = 0
                End If
                Me.txtPozn.Text = ""
                ZobrazCasPodlaFondu(eZam.tbText, Me.eOd.DateValue)

            End If


            pokracuj = False
        Else
            ' FrmTransBegin has already shown the exception; this adds the form's own message and
            ' writes nothing.
            CMsgText.MessageWDS("204", "", "", "")
            Return
        End If


    End Sub

    ''' <summary>
    ''' Inserts one ZamPrCinn per day from DatOd to DatDo for one employee, all sharing the form's
    ''' workplace, activity, duration and note. PocetZapisanych is ByRef and accumulates across
    ''' calls; the caller uses it to choose the saved or not-saved panel. Returns False and sets
    ''' pokracuj False when any insert in the loop failed.
    ''' </summary>
    Private Function ZapisZaznam(ByVal Zam As CalriTro.Zamestnanec, ByVal DatOd As Date, ByVal DatDo As Date, ByRef pokracuj As Boolean, ByRef PocetZapisanych As Integer, ByVal CezInterval As Boolean) As Boolean
        Dim OsCisZam As String
        OsCisZam = Zam.OsCislo
        Dim meno As String
        meno = Main.GlobalLib.CeleMenoZam(Zam)

        Dim vstupModT As CalriTro.ZamPrCinn
        Dim gg As Boolean
        Dim chyba As Boolean
        Dim x As Date
        Dim z As Date, l As Integer
        Dim ExistujeZaz As Boolean
        Dim vstupId As Integer
        If gg Then
            pokracuj = False
            Return False
        End If


        ' Runs once per day from DatOd to DatDo inclusive. For the 5th to the 7th, DateDiff is 2,
        ' so l takes 0, 1 and 2 and the days are the 5th, 6th and 7th. If DatDo is before DatOd
        ' the loop never runs, and the function returns True with nothing inserted.
        For l = 0 To CType(DateDiff(DateInterval.Day, DatOd, DatDo), Integer)
            x = DateAdd(DateInterval.Day, l, DatOd)


            ' On the calendar tab a day is written only if it is among the picked days. The caller
            ' passes a single picked day there, so the check always holds in that path.
            If Me.TabControl1.SelectedTab Is Me.TabKal Then
                ExistujeZaz = False
                For Each z In Me.chbKalendar.Datumy
                    If z = x Then
                        ExistujeZaz = True
                    End If
                Next
            Else
                ExistujeZaz = True
            End If

            If ExistujeZaz Then
                vstupModT = New ZamPrCinn
                vstupModT.OsCislo = OsCisZam
                vstupModT.DatumPrCinn = x

                ' The blank first item yields "" and becomes an empty code. The blank workplace's
                ' -1 fails the check above 0, so IDPrac is set to Nothing.
                If Me.cboPracCinn.SelectedValue <> "" Then
                    vstupModT.KodPracCinn = CStr(Me.cboPracCinn.SelectedValue)
                Else
                    vstupModT.KodPracCinn = ""
                End If

                If Me.cboPracovisko.SelectedValue > 0 Then
                    vstupModT.IDPrac = CInt(Me.cboPracovisko.SelectedValue)
                Else
                    vstupModT.IDPrac = Nothing
                End If
                vstupModT.PoznPrCinn = Me.txtPozn.Text
                ' Every day gets the duration currently in eCas, which was looked up for the start
                ' date only or edited by the user; it is not recalculated per day.
                vstupModT.TrvaniePrCinn = Me.eCas.TimeValue
                ' The record is stamped with the logged-in employee's OsCislo.
                vstupModT.ZmenaPrCinn = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
            End If

            Dim zapisatDuplicity As Boolean = Me.chkZapisatDuplicity.Checked

            ' gg is reset before each insert; chyba keeps any failure, so the check after the
            ' loop covers every day. An error is still shown for every failing day.
            If ExistujeZaz Then
                gg = False
                Try
                    ' The id left in vstupId after the call goes to IDposledne, and the shared
                    ' counter is raised only when the insert returns without throwing.
                    mCisM.InsertRecord(vstupModT, vstupId)
                    Me.IDposledne = vstupId
                    PocetZapisanych = PocetZapisanych + 1

                Catch ex As CDSException
                    ' The error text names the IDZamPrCinn of the record that was being inserted.
                    ex.InfoText = "IDVstup: " & vstupModT.IDZamPrCinn
                    CGlobalFrm.MessageException(ex)
                    gg = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmZamPrCinnDetail_OnPotvrdClick") With {.InfoText = "ID: " & vstupModT.IDZamPrCinn})
                    gg = True
                End Try
                If gg Then chyba = True
            End If

            vstupModT = Nothing

        Next

        ' Any failed day makes the function return False, and the caller then rolls back the days
        ' already inserted in the same transaction.
        If gg Or chyba Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Return False
        Else

            pokracuj = True

            Return True
        End If

    End Function

    ''' <summary>
    ''' Skipped when Cancel has focus, so leaving the field to cancel runs no lookup. VyberZam
    ''' resolves the text to an employee and forbids manual entry when eZam is not editable. When
    ''' ZamR is set, the employee's default activity is preselected, remembered for later resets,
    ''' and the duration is refreshed for the current start date.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        If Me.ButtonZrusit.Focused Then
            Return
        End If

        Dim zakazatManualZadanie As Boolean
        If Not eZam.EnableEdit Then
            zakazatManualZadanie = True
        Else
            zakazatManualZadanie = False
        End If

        Dim ZamR As New Zamestnanec
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, zakazatManualZadanie, True, ZamR, True, False, False)
        If Not ZamR Is Nothing Then
            Me.cboPracCinn.SelectedValue = ZamR.KodPracCinn
            mLastZamPrCinn = ZamR.KodPracCinn
            ZobrazCasPodlaFondu(eZam.tbText, Me.eOd.DateValue)
        End If

    End Sub

    ''' <summary>
    ''' Looks up the org unit by its exact KodOrg, limited by WherePrePristupNaOrgUtvar. A hit
    ''' replaces text and popis with the stored code and name. On a miss popis is cleared only when
    ''' text is empty, and is otherwise left as it was.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        '---------------------s WHERE----------------
        Dim nazovOrg As String = "NazovOrg"
        Dim oc As String
        oc = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Dim r1 As New OrgStrukt

        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", oc, "KodOrg", nazovOrg, "", "", "KodOrg", text, "", True, False, False, r1, Main.GlobalLib.WherePrePristupNaOrgUtvar, True, False, "", "")
        If Not r1 Is Nothing Then
            popis = r1.NazovOrg
            text = r1.KodOrg

        Else
            text = text
            If text = "" Then
                popis = ""
            End If
            popis = popis
        End If

    End Sub


    ''' <summary>
    ''' Positions the form in the working area of the first screen: flush right when opened from the
    ''' Doch window, centered otherwise, and always centered vertically. Example: a 600-pixel form
    ''' on a 1920-pixel area gets Left 1320 at the right or 660 when centered.
    ''' </summary>
    Private Sub frmZamPrCinnDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ScreenBounds As Rectangle = System.Windows.Forms.Screen.AllScreens(0).WorkingArea

        If VolanieZOknaDoch Then
            Me.Left = ScreenBounds.Width - Me.Width       'vpravo
        Else
            Me.Left = CInt((ScreenBounds.Width - Me.Width) / 2)    'na stred
        End If
        Me.Top = (ScreenBounds.Height - Me.Height) / 2

        If eZam.tbText <> "" Then

        End If


    End Sub


    ''' <summary>
    ''' Stores the new transaction handle. On failure it shows the error and returns False, so the
    ''' OK handler writes nothing.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True only after a successful commit. When the handle is -1 the function ends without
    ''' a Return and so yields False, the Boolean default.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If

    End Function

    ''' <summary>
    ''' A successful rollback sets the handle to -1, which disables later commit or rollback calls
    ''' until a new transaction begins.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function


    ''' <summary>
    ''' Copies the start date into the end date, which makes the interval a single day.
    ''' </summary>
    Private Sub cmdRovnyDatum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.eDo.DateValue = Me.eOd.DateValue
    End Sub



    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub ePrerus_OnTextBoxChanged()
        Me.ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the weekday of the new start date, or clears it for Date.MinValue, and refetches the
    ''' duration because the lookup depends only on the start date. The end date handler therefore
    ''' does not refetch it.
    ''' </summary>
    Private Sub eOd_OnDateBoxChanged() Handles eOd.OnDateBoxChanged
        If eOd.DateValue > Date.MinValue Then
            Me.lblDenOd.Text = Main.GlobalLib.Den(eOd.DateValue, True)
        Else
            Me.lblDenOd.Text = ""
        End If
        Me.lblDenOd.Refresh()
        ZobrazCasPodlaFondu(eZam.tbText, Me.eOd.DateValue)
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eDo_OnDateBoxChanged() Handles eDo.OnDateBoxChanged
        If Me.eDo.DateValue > Date.MinValue Then
            Me.lblDenDo.Text = Main.GlobalLib.Den(eDo.DateValue, True)
        Else
            Me.lblDenDo.Text = ""
        End If
        Me.lblDenDo.Refresh()
        Me.ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Appending "%" to the text makes a partial group code match every group that starts with it.
    ''' After VyberZCiselnika the chosen code and name are read back from eSkup.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        If Me.ButtonZrusit.Focused Then
            Return
        End If
        Dim oc As String = "KodSkup like '" & Replace(text, "'", "''") & "%'"
        Dim zakazatManualZadanie As Boolean

        If Not eSkup.EnableEdit Then
            zakazatManualZadanie = True
        Else
            zakazatManualZadanie = False
        End If


        CGlobalFrm.VyberZCiselnika(Me, Not validate, eSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", oc, "KodSkup", "NazovSkup", "", "", "KodSkup", text, "", False, False, zakazatManualZadanie, Nothing, Main.GlobalLib.WherePrePristupNaSkup, True, False, "", "")
        popis = eSkup.Caption
        text = eSkup.tbText

    End Sub

    ''' <summary>
    ''' Moves the interval to the next period, as the OK handler does after saving, but leaves the
    ''' duration in place. The duration is refetched only when an employee is entered. On the
    ''' calendar tab it does nothing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.TabControl1.SelectedTab Is Me.TabKal Then

        Else 'tabke
            If Me.eDo.DateValue = Date.MinValue Then
                Me.eOd.DateValue = DateAdd(DateInterval.Day, 1, Me.eOd.DateValue)
            Else
                Me.eOd.DateValue = DateAdd(DateInterval.Day, 1, Me.eDo.DateValue)
            End If

            Me.cboPracovisko.SelectedIndex = 0
            If eZam.tbText <> "" Then
                Me.cboPracCinn.SelectedValue = mLastZamPrCinn
                ZobrazCasPodlaFondu(eZam.tbText, Me.eOd.DateValue)
            Else
                Me.cboPracCinn.SelectedIndex = 0
            End If
            Me.txtPozn.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' A duration of "00:00" is shown in red and any other value in black.
    ''' </summary>
    Private Sub eCas_OnTextBoxChanged() Handles eCas.OnTextBoxChanged
        Me.eCas.TextBox.ForeColor = Color.Black
        If Me.eCas.TextBox.Text = "00:00" Then
            Me.eCas.TextBox.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Opens the list dialog seeded with the current table and the user's access filter. Only an OK
    ''' result replaces the table and refreshes the count, so Cancel keeps the previous list. The
    ''' dialog is disposed in both cases.
    ''' </summary>
    Private Sub cmdZoznamZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoznamZam.Click
        Dim frmZ As New frmZoznamZam
        frmZ.TableZoznam = mTablePreDoplnenie
        frmZ.Text = "Zoznam zamestnancov pre hromadnú evidenciu"
        frmZ.WhereZam = Main.GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
        If frmZ.Init() Then
            If frmZ.ShowDialog(Me) = DialogResult.OK Then
                Me.ButtonOK.Enabled = True
                Me.mTablePreDoplnenie = frmZ.TableZoznam
                ZobrazPocetZam()
            End If
        End If
        frmZ.Dispose()
    End Sub
    ''' <summary>
    ''' Picks the Slovak plural for the count: 1 gives "(1 zamestnanec)", 2 to 4 give for example
    ''' "(3 zamestnanci)", and 0 or 5 and above give for example "(0 zamestnancov)". A list never
    ''' chosen counts as 0.
    ''' </summary>
    Private Sub ZobrazPocetZam()
        Dim p As Integer
        If mTablePreDoplnenie Is Nothing Then
            p = 0
        Else
            p = mTablePreDoplnenie.Rows.Count
        End If

        If p = 1 Then
            Me.lblPocetZam.Text = "(1 zamestnanec)"
        ElseIf p > 1 And p <= 4 Then
            Me.lblPocetZam.Text = "(" & p & " zamestnanci)"
        Else
            Me.lblPocetZam.Text = "(" & p & " zamestnancov)"
        End If

    End Sub

    ''' <summary>
    ''' The list mode option also goes through NastavTBfilter, which shows and refreshes the
    ''' employee count.
    ''' </summary>
    Private Sub opVybrZam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opVybrZam.CheckedChanged
        NastavTBfilter()
    End Sub
End Class
