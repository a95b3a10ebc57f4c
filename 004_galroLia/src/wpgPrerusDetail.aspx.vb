' An ASP.NET page for adding or editing one interruption entry in Vstup for the employee held in
' Session("vstupdetailid"). On the first load it fills the interruption list and either loads the
' existing entry or pre-fills the date for a new one. ViewState then carries oscislo and idvstup
' to cmdOK_Click. That handler validates the input, then inserts the entry, updates it, or deletes
' and re-inserts it. It can also add a note, then posts back the opener window and closes this
' one. Each request opens the Globallib database connection and closes it again before it ends.
Imports CalriTro
Imports System.Data
Imports System.Web.UI

Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class wpgPrerusDetail
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Redirects unauthenticated users before any controls or data are built. Response.Redirect
    ''' ends the request by default, so Page_Load does not run for them.
    ''' </summary>
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Public Sub Button1_Click()

    End Sub

    ''' <summary>
    ''' Opens the connection, sets the language, and translates labels on every request. Only the
    ''' first request loads data into the controls.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim errmsg As String

        If Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        errmsg = ""
        If Not Globallib.OpenDBConnection(errmsg, "20060511", False) Then
            'redirect
            Session("chyba") = errmsg
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        ' The session language must be set before the PrelozTextSlovnik calls below, because they
        ' depend on it.
        Globallib.Nastavenia.Language = Session("lang")
        'preklad textov
        lblNadpis.Text = Globallib.PrelozTextSlovnik("Prerušenie", "")
        lblPrerusenie.Text = Globallib.PrelozTextSlovnik("Prerušenie", "")
        lblDatum.Text = Globallib.PrelozTextSlovnik("Dátum")
        lblCas.Text = Globallib.PrelozTextSlovnik("Čas")
        ' The same DB_RozsUzav flag decides in cmdOK_Click whether a note is saved, so a hidden
        ' note box never produces a note.
        If Globallib.Nastavenia.DB_RozsUzav Then
            lblPoznamka.Text = Globallib.PrelozTextSlovnik("Poznámka")
        Else
            lblPoznamka.Visible = False
            ePoznamka.Visible = False
        End If

        ' The list is bound only once, because ViewState keeps its items across postbacks.
        ' Rebinding on a postback would reset the user's selection.
        If Not IsPostBack Then
            Dim prerusop As New PrerusenieOp
            prerusop.TableName = "dsPrerusenie"
            prerusop.Init(Globallib.DBConnection, False)
            prerusop.WhereString = ""
            prerusop.OrderString = "NazovPrerus ASC"
            prerusop.LoadData()
            Dim dt As DataTable = prerusop.cisDataTable
            cboPrerusenia.DataSource = dt
            cboPrerusenia.DataTextField = "NazovPrerus"
            cboPrerusenia.DataValueField = "KodPrerus"
            cboPrerusenia.DataBind()

            If Not Session("vstupdetailid") Is Nothing Then
                'vstupdetailid je oscislo|datumcas|idvstup
                Dim vstupdetailidsplit() As String = Split(Session("vstupdetailid"), "|")

                ' Any part count other than three shows an error and leaves every field empty. For
                ' example, "1042|x|57" edits entry 57, and "1042|x|+" creates a new one.
                If vstupdetailidsplit.Length <> 3 Then
                    ZobrazInfo("Chyba pri načítaní parametrov")
                Else
                    Dim oscislo As String = ""
                    Dim idvstup As String = ""

                    oscislo = vstupdetailidsplit(0)
                    idvstup = vstupdetailidsplit(2)

                    ' cmdOK_Click relies on these values to know whose entry it saves and whether
                    ' to insert or edit.
                    Me.ViewState("oscislo") = oscislo
                    Me.ViewState("idvstup") = idvstup

                    If idvstup <> "+" Then
                        Dim vstupop As New VstupOp(True)
                        vstupop.Init(Globallib.DBConnection, False)
                        Dim idvstupnum As Integer = 0
                        ' On a non-numeric ID, TryParse leaves 0, so the query looks for
                        ' IDVstup=0. Only the parsed integer is put into the SQL text.
                        Integer.TryParse(idvstup, idvstupnum)
                        vstupop.LoadData(vstupop.SQLOp & " WHERE IDVstup=" & idvstupnum.ToString())
                        ' The fields are filled only when exactly one row matches. Otherwise they
                        ' stay empty.
                        If vstupop.cisDataTable.Rows.Count = 1 Then
                            Dim vstupcis As New Vstup
                            vstupcis = vstupop.CreateCisObj(vstupop.cisDataTable.Rows(0))
                            If Not vstupcis Is Nothing Then

                                ' The stored code must be one of the KodPrerus values just bound.
                                ' Otherwise DropDownList rejects the SelectedValue assignment.
                                cboPrerusenia.SelectedValue = vstupcis.Prerusenie
                                eDatum.Text = vstupcis.VstupDat
                                eCas.Text = Format(vstupcis.VstupCas, "HH:mm")
                            End If

                        End If
                    Else
                        ' For a new entry, only the date is pre-filled, taken from the middle
                        ' part. The time and interruption are left for the user.
                        eDatum.Text = vstupdetailidsplit(1)
                    End If
                End If
            End If

        End If

        ' A failure while closing is shown in the info box instead of ending the page.
        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empty text hides the box and clears its message. Each call re-sets the fieldset class, so
    ''' the colour of the last call wins, and the default is red.
    ''' </summary>
    Private Sub ZobrazInfo(ByVal text As String, Optional ByVal Green As Boolean = False)
        If text = "" Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
        If Green Then
            fieldInfo.Attributes.Add("class", "fieldsetGreenInfo")
        Else
            fieldInfo.Attributes.Add("class", "fieldsetRedInfo")
        End If
    End Sub

    Protected Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        'kontrola zadanych udajov
        ZobrazInfo("")
        ' The checks run in order: interruption, date, then time. The first failure shows its
        ' message and returns before the database is opened.
        If cboPrerusenia.SelectedValue = "" Then
            ZobrazInfo(Globallib.PrelozTextSlovnik("Vyberte prerušenie."))
            Exit Sub
        End If
        'datum
        If Not IsDate(eDatum.Text) Then
            ZobrazInfo(Globallib.PrelozTextSlovnik("Nesprávny formát dátumu."))
            Exit Sub
        End If
        If Not HMTime.IsTimeValueStr(eCas.Text) Then
            ZobrazInfo(Globallib.PrelozTextSlovnik("Nesprávny formát času."))
            Exit Sub
        End If
        Dim errmsg As String = ""
        If Not Globallib.OpenDBConnection(errmsg, "20060511", False) Then
            'redirect
            Session("chyba") = errmsg
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        Dim vstupop As New VstupOp
        Dim vstupcis As New Vstup

        Try

            Dim zamcis As New Zamestnanec
            ' The card number and oscislo are copied from the employee record loaded here, not
            ' from the form.
            CGlobalLibrary.NacitajZam(Globallib.DBConnection, Me.ViewState("oscislo"), zamcis)
            vstupcis.KartaZam = zamcis.CisloKartyZam
            vstupcis.OsCislo = zamcis.OsCislo
            vstupcis.Prerusenie = cboPrerusenia.SelectedValue
            vstupcis.VstupCas = HMTime.StringToTime(eCas.Text)
            vstupcis.VstupDat = eDatum.Text
            vstupcis.ZmenaVstup = Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo

            ' Every entry saved from this page gets the fixed code "M".
            vstupcis.KodSposobSnim = "M"


            vstupop.Init(Globallib.DBConnection)
            ' "+" means a new entry. The note below is linked through vstupcis.IDVstup as read
            ' after the InsertRecord call.
            If Me.ViewState("idvstup") = "+" Then
                vstupop.InsertRecord(vstupcis, vstupcis.IDVstup)

                'poznamka
                If Globallib.Nastavenia.DB_RozsUzav AndAlso ePoznamka.Text <> "" Then
                    Dim poznamkacis2 As New Poznamka
                    poznamkacis2.DatumPozn = eDatum.Text
                    poznamkacis2.CasPozn = HMTime.StringToTime(eCas.Text)
                    poznamkacis2.OsCislo = vstupcis.OsCislo
                    poznamkacis2.TextPozn = ePoznamka.Text
                    poznamkacis2.IDVstup = vstupcis.IDVstup
                    poznamkacis2.ZaevidovalPozn = Globallib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                    ' The note is stamped with the server's current time, not the entered date and
                    ' time.
                    poznamkacis2.ZaevidovalPoznDatCas = System.DateTime.Now

                    Dim pozn2 As New PoznamkaOp
                    pozn2.Init(Globallib.DBConnection)
                    pozn2.InsertRecord(poznamkacis2, poznamkacis2.IDPozn)
                    poznamkacis2 = Nothing
                End If
            Else
                ' CInt throws on a non-numeric ViewState value, and the Catch below handles it
                ' like any other save error.
                vstupcis.IDVstup = CInt(Me.ViewState("idvstup"))
                ' With DelVstDeakt "1", the old entry goes through DeleteRecordID with that flag
                ' and the form data is inserted as a new record. Any other value updates the
                ' record in place under the same ID.
                If Globallib.Nastavenia.DelVstDeakt = "1" Then
                    'zneplatnenie
                    vstupop.DeleteRecordID(vstupcis.IDVstup, Globallib.Nastavenia.DelVstDeakt, Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
                    vstupop.InsertRecord(vstupcis, vstupcis.IDVstup)

                Else
                    vstupop.UpdateRecord(vstupcis)
                End If
                'poznamka
                If Globallib.Nastavenia.DB_RozsUzav AndAlso ePoznamka.Text <> "" Then
                    Dim poznamkacis2 As New Poznamka
                    poznamkacis2.DatumPozn = eDatum.Text
                    poznamkacis2.CasPozn = HMTime.StringToTime(eCas.Text)
                    poznamkacis2.OsCislo = vstupcis.OsCislo
                    poznamkacis2.TextPozn = ePoznamka.Text
                    poznamkacis2.IDVstup = vstupcis.IDVstup
                    poznamkacis2.ZaevidovalPozn = Globallib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                    poznamkacis2.ZaevidovalPoznDatCas = System.DateTime.Now

                    Dim pozn2 As New PoznamkaOp
                    pozn2.Init(Globallib.DBConnection)
                    pozn2.InsertRecord(poznamkacis2, poznamkacis2.IDPozn)
                    poznamkacis2 = Nothing
                End If
            End If

            vstupop = Nothing

        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Try
                Globallib.CloseDBConnection()
            Catch
            End Try
            Exit Sub
        End Try

        Try
            Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Exit Sub
        End Try

        ' The script runs only after a successful save and close. It calls __doPostBack on the
        ' opener with an empty target and argument, so the parent page reloads, and then this
        ' window closes.
        Dim postback1 As String = ""
        Dim postback2 As String = ""
        ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.opener.__doPostBack('" & postback1 & "','" & postback2 & "');window.close();</script>")
    End Sub
End Class
