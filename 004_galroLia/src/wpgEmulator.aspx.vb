' Lets a logged-in employee record an attendance or interruption entry for their own card from a
' web form. PreInit sends anonymous users to the login page. Load translates the labels and, on
' the first request only, reads the employee's record. It uses the fifth pipe-separated field of
' Zaradenie to decide which interruptions fill the dropdown. On OK, the click handler validates
' the input, inserts a Vstup row and optionally a linked Poznamka, then hides the form and shows a
' confirmation. All settings, the database connection and the translations come from the shared
' GlobalObj.Globallib, with the language taken from the session.
Imports System.Web.UI

Imports CalriTro
Imports System.Web.UI.WebControls

Imports System.Web.UI.HtmlControls
Imports AjaxControlToolkit

''' <summary>
''' Emulátor hardvérového čítačky kariet
''' </summary>
Partial Public Class wpgEmulator
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before Load, so an anonymous request is redirected before any control or library code
    ''' touches the shared settings.
    ''' </summary>
    Private Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim chyba As String = Nothing

        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        ' The session language is set before any PrelozTextSlovnik call, so every translated label
        ' and message on this page uses it.
        GlobalObj.Globallib.Nastavenia.Language = CType(Session("lang"), String)
        lblNadpis.Text = GlobalObj.Globallib.PrelozTextSlovnik("Emulátor", "")
        lblPrerus.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prerušenie", "")
        lblZadatDC.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zadať dátum a čas", "")
        lblDatum.Text = GlobalObj.Globallib.PrelozTextSlovnik("Dátum", "")
        lblCas.Text = GlobalObj.Globallib.PrelozTextSlovnik("Čas", "")

        ' The check box for entering a date and time by hand is offered only when the EmulatorEvid
        ' setting is exactly "1".
        If GlobalObj.Globallib.Nastavenia.EmulatorEvid = "1" Then
            lblZadatDC.Visible = True  'umožňuje zadať čas aj do minulosti
            chkDatum.Visible = True
        End If

        ' The note field depends on DB_RozsUzav, and cmdOK_Click checks the same flag before
        ' saving a note, so the two stay consistent.
        If GlobalObj.Globallib.Nastavenia.DB_RozsUzav Then
            lblPoznamka.Text = GlobalObj.Globallib.PrelozTextSlovnik("Poznámka", "")
        Else
            lblPoznamka.Visible = False
            ePoznamka.Visible = False
        End If

        ' The dropdown is filled only on the first request, so a postback does not rebind it and
        ' reset the user's selection.
        If Not IsPostBack Then

            'open connection
            If Not GlobalObj.Globallib.OpenDBConnection(chyba, "20060511", False) Then
                ' A connection failure is handed to the error page through Session("chyba"), the
                ' same channel used by the exception handlers in cmdOK_Click.
                Session("chyba") = chyba
                Response.Redirect("wpgDochError.aspx")
                Exit Sub
            End If

            Dim prerusOp As New PrerusenieOp
            '-----------------------------------------------
            'load informaciu 
            '-----------------------------------------------

            prerusOp = New PrerusenieOp
            prerusOp.TableName = "dsPrerusenie"
            prerusOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
            ' Any rows already held in the table are cleared before the filtered load further
            ' down.
            If Not prerusOp.cisDataTable Is Nothing Then
                prerusOp.cisDataTable.Clear()
            End If

            Dim dtZam As New DataTable

            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ' Loads only the logged-in employee's own record; single quotes in OsCislo are doubled
            ' so the value stays one SQL string literal.
            ZamOp.Init(GlobalObj.Globallib.DBConnection, False, "OsCislo='" + Replace(GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") + "'", "", False)
            ZamOp.LoadData()
            dtZam = ZamOp.cisDataTable

            Dim whereSql As String
            whereSql = ""

            If dtZam.Rows.Count > 0 Then
                Dim row As DataRow

                Dim EmulatorZoznam As String
                Dim CiselnikNeobm As Boolean
                EmulatorZoznam = ""
                CiselnikNeobm = False

                ' Only the first matching row is used.
                row = dtZam.Rows(0)

                Dim zam As Zamestnanec
                zam = CType(ZamOp.CreateCisObj(row), Zamestnanec)

                If Not zam Is Nothing Then    'jednoducho vytvori nastavenia
                    ' Zaradenie is split on "|" and field index 4 selects the allowed
                    ' interruptions. For example, "a|b|c|d|C" gives arrivals only. With fewer than
                    ' five fields, or a code not listed below, whereSql stays empty and every
                    ' interruption is loaded.
                    Dim DalsieNast() As String = Split(zam.Zaradenie, "|")
                    If DalsieNast.Length > 4 Then
                        Select Case DalsieNast(4)
                            Case "A"
                                ' "A" blocks the page: the filter matches no row, a message is
                                ' shown and OK is disabled.
                                whereSql = "0=1"   'nikdy nenacita ziadne prerusenie
                                ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Emulátor je zakázaný.", ""), False)
                                Me.cmdOK.Enabled = False
                            Case "C"  'prichod
                                whereSql = "TypPrerus = '0' AND PrichodAN = 1"
                            Case "D"  'odchod
                                whereSql = "TypPrerus = '0' AND PrichodAN = 0"
                            Case "B"  'prichod a odchod
                                whereSql = "TypPrerus = '0'"
                            Case "E" 'Ostatne
                                whereSql = "TypPrerus <> '0'"
                            ' Z1 to Z3 take a list from the settings and turn it into a KodPrerus
                            ' condition through VratWhereIn instead of filtering by TypPrerus.
                            Case "Z1"
                                EmulatorZoznam = GlobalObj.Globallib.Nastavenia.EmulatorZoznam1
                                CiselnikNeobm = True
                            Case "Z2"
                                EmulatorZoznam = GlobalObj.Globallib.Nastavenia.EmulatorZoznam2
                                CiselnikNeobm = True
                            Case "Z3"
                                EmulatorZoznam = GlobalObj.Globallib.Nastavenia.EmulatorZoznam3
                                CiselnikNeobm = True
                        End Select

                        If CiselnikNeobm Then
                            Dim TypPrerus1 As String
                            TypPrerus1 = ""
                            TypPrerus1 = CalriTro.CGlobalLibrary.VratWhereIn(EmulatorZoznam, "KodPrerus", True)
                            ' If VratWhereIn returns an empty string, no condition is added and
                            ' the whole list is shown.
                            If TypPrerus1 <> "" Then
                                If whereSql <> "" Then
                                    whereSql = whereSql + " AND " + TypPrerus1
                                Else
                                    whereSql = TypPrerus1
                                End If
                            End If
                        End If
                    End If
                Else
                    ' With no usable employee object, or no employee row, the request is
                    ' transferred to the default page.
                    Server.Transfer("default.aspx")
                End If

            Else
                Server.Transfer("default.aspx")
            End If

            Dim OrderSql As String
            ' Sorts by type first, then arrivals (PrichodAN 1) before departures, then by name.
            OrderSql = "TypPrerus ASC, PrichodAN DESC, NazovPrerus ASC"
            prerusOp.WhereString = whereSql
            prerusOp.OrderString = OrderSql

            prerusOp.LoadData()
            Dim DataTable As DataTable
            Dim intRecordCount As Integer

            DataTable = prerusOp.cisDataTable

            intRecordCount = DataTable.Rows.Count

            ' The visible text is NazovPrerus; KodPrerus is the value that cmdOK_Click stores as
            ' Prerusenie.
            cboPrerusenia.DataSource = DataTable
            cboPrerusenia.DataTextField = "NazovPrerus"
            cboPrerusenia.DataValueField = "KodPrerus"
            cboPrerusenia.DataBind()
        End If

        If IsPostBack Then
            ' On postback, when EmulatorAdres is "1" and the selected interruption equals the
            ' configured PrerusTELEP code, the note is overwritten with the employee's address.
            ' Load runs before the click handler, so the saved note carries that address.
            If GlobalObj.Globallib.Nastavenia.EmulatorAdres = "1" AndAlso GlobalObj.Globallib.Nastavenia.PrerusTELEP <> "" AndAlso cboPrerusenia.SelectedValue = GlobalObj.Globallib.Nastavenia.PrerusTELEP Then
                ePoznamka.Text = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.Adresa
            End If
        End If

    End Sub
    ''' <summary>
    ''' Empty text hides the info label. Green only adds the green class, and passing False does not
    ''' remove a class added earlier.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String, ByVal Green As Boolean)
        If text = "" Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If

        If Green Then
            fieldInfo.Attributes.Add("class", "fieldsetGreenInfo")
        End If
    End Sub


    Protected Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Clears any message left from the previous attempt before validating.
        ZobrazInfo("", False)

        Dim dtbVstup As VstupOp
        dtbVstup = New VstupOp
        dtbVstup.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)

        ' The date and time are checked only when manual entry is on; otherwise the current clock
        ' is used and cannot be malformed.
        If chkDatum.Checked Then
            If Not IsDate(eDatum.Text) Then
                ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávny formát dátumu.", ""), False)
                Exit Sub
            End If

            If Not IsDate(ecas.Text) Then
                ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávny formát času.", ""), False)
                Exit Sub
            End If
        End If

        ' An empty selection happens when the filter matched no interruption, for example under
        ' code "A".
        If cboPrerusenia.SelectedValue = "" Then
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nezadané prerušenie.", ""), False)
            Exit Sub
        End If

        Dim IDVs As Integer

        Try
            Dim novyVstup As New CalriTro.Vstup
            novyVstup.OsCislo = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo

            If chkDatum.Checked Then
                novyVstup.VstupDat = CType(eDatum.Text, Date)
                ' Seconds are dropped: 14:37:52 becomes 14:37:00. The branch using the current
                ' time truncates the same way.
                novyVstup.VstupCas = TimeSerial(CType(ecas.Text, Date).Hour, CType(ecas.Text, Date).Minute, 0)
            Else
                novyVstup.VstupDat = Now.Date
                novyVstup.VstupCas = TimeSerial(Now.Hour, Now.Minute, 0)
            End If

            ' The reader is left empty and KodSposobSnim is set to "E" to mark how this entry was
            ' captured.
            novyVstup.Snimac = ""
            novyVstup.KartaZam = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.CisloKartyZam
            novyVstup.Prerusenie = cboPrerusenia.SelectedValue
            novyVstup.KodSposobSnim = "E"


            ' IDVs is handed to InsertRecord and then used as the note's IDVstup, which links the
            ' note to this entry.
            dtbVstup.InsertRecord(novyVstup, IDVs)

            ' A note is saved only when the feature is on and text was entered. It gets the same
            ' date and minute-truncated time as the entry.
            If GlobalObj.Globallib.Nastavenia.DB_RozsUzav AndAlso ePoznamka.Text <> "" Then
                Dim Pozn As New CalriTro.Poznamka

                If chkDatum.Checked Then
                    Pozn.DatumPozn = CType(eDatum.Text, Date)
                    Pozn.CasPozn = TimeSerial(CType(ecas.Text, Date).Hour, CType(ecas.Text, Date).Minute, 0)
                Else
                    Pozn.DatumPozn = Now.Date
                    Pozn.CasPozn = TimeSerial(Now.Hour, Now.Minute, 0)
                End If

                Pozn.OsCislo = novyVstup.OsCislo
                Pozn.TextPozn = ePoznamka.Text
                Pozn.IDVstup = IDVs
                ' Records who entered the note as their name followed by their personal number in
                ' parentheses.
                Pozn.ZaevidovalPozn = (GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.MenoPriez + " (" + GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo + ")")
                Pozn.ZaevidovalPoznDatCas = Date.Now

                Dim dbPozn As New PoznamkaOp
                dbPozn.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)

                dbPozn.InsertRecord(Pozn, Pozn.IDPozn)

                Pozn = Nothing
            End If

        Catch dsEx As CDSException
            ' Database and other errors both go to the error page with their message in the
            ' session.
            Session("chyba") = dsEx.Message
            Response.Redirect("wpgDochError.aspx")
            Exit Sub

        Catch ex As Exception
            Session("chyba") = ex.Message
            Response.Redirect("wpgDochError.aspx")
            Exit Sub

        Finally
        End Try

        dtbVstup = Nothing

        ' After a successful insert, every input and the OK button are hidden, so this page cannot
        ' submit a second entry. Only the green confirmation remains.
        lblPrerus.Visible = False
        Me.cboPrerusenia.Visible = False

        Me.chkDatum.Visible = False
        Me.lblDatum.Visible = False
        Me.lblZadatDC.Visible = False
        Me.eDatum.Visible = False
        Me.lblCas.Visible = False
        Me.ecas.Visible = False
        If GlobalObj.Globallib.Nastavenia.DB_RozsUzav Then
            lblPoznamka.Visible = False
            ePoznamka.Visible = False
        End If

        Me.cmdOK.Visible = False

        ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Prerušenie bolo zaevidované.", ""), True)
    End Sub

    ''' <summary>
    ''' Turning manual entry on reveals the date and time fields and prefills them with today and
    ''' the current time as HH:mm. Turning it off hides them, and cmdOK_Click then uses the current
    ''' time.
    ''' </summary>
    Protected Sub chkDatum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDatum.CheckedChanged
        If chkDatum.Checked Then
            Me.eDatum.Visible = True
            Me.lblDatum.Visible = True
            Me.lblCas.Visible = True
            Me.ecas.Visible = True
            Me.eDatum.Text = CType(Date.Today, String)
            Me.ecas.Text = Format(Date.Now, "HH:mm")
        Else
            Me.eDatum.Visible = False
            Me.lblDatum.Visible = False
            Me.lblCas.Visible = False
            Me.ecas.Visible = False
        End If
    End Sub
End Class
