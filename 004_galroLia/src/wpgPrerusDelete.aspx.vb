' An ASP.NET popup page that removes one interruption record (a Vstup row) and can attach a note
' to it. The first request reads a pipe-separated session value and keeps its parts in ViewState.
' It then shows the record unless it is already marked removed. On OK, the record is loaded again
' by ID and deleted, and a note is inserted if one was entered. After that the opener window is
' told to post back and the popup closes. Each handler opens and closes the shared database
' connection itself.
Imports System.Web.UI
Imports CalriTro

Public Class wpgPrerusDelete
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Unauthenticated users are sent to the login page before any control or load logic runs.
    ''' </summary>
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        If (My.User.IsAuthenticated = False) Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If

        Dim errmess As String = ""
        ' If the connection cannot be opened, the error text is put in Session("chyba") for the
        ' error page to show.
        If Not GlobalObj.Globallib.OpenDBConnection(errmess, "20060511", False) Then
            Session("chyba") = errmess
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        GlobalObj.Globallib.Nastavenia.Language = Session("lang")

        lblNadpis.Text = GlobalObj.Globallib.PrelozTextSlovnik("Odstránenie prerušenia", "")

        ' When DB_RozsUzav is off, the note label and input are hidden, and cmdOK_Click checks the
        ' same flag before saving a note.
        If GlobalObj.Globallib.Nastavenia.DB_RozsUzav Then
            lblPoznamka.Text = GlobalObj.Globallib.PrelozTextSlovnik("Poznámka", "")
        Else
            lblPoznamka.Visible = False
            ePoznamka.Visible = False
        End If

        ' The session value is parsed only on the first request; postbacks rely on the ViewState
        ' copies. It must have exactly three parts: "123|x|456" gives oscislo "123" and idvstup
        ' "456", and the middle part is ignored.
        If Not Page.IsPostBack AndAlso (Not Session("vstupdetailid") Is Nothing) Then
            Dim params As String() = Split(CStr(Session("vstupdetailid")), "|")
            If params.Length <> 3 Then
                ZobrazInfo("Chyba pri načítaní parametrov")
            Else
                Dim oscislo As String = ""
                Dim idVstup As String = ""
                oscislo = params(0)
                idVstup = params(2)
                ViewState("oscislo") = oscislo
                ViewState("idvstup") = idVstup

                Dim idVstupCislo As Long
                ' For "+" or a non-numeric ID nothing is loaded, but the value is still stored;
                ' cmdOK_Click will then fail its TryParse and report a parameter error.
                If idVstup <> "+" AndAlso Long.TryParse(idVstup, idVstupCislo) Then
                    Dim vstupOp As New VstupOp(True)
                    vstupOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                    vstupOp.LoadData(vstupOp.SQLOp & " WHERE IDVstup=" & idVstupCislo)
                    ' The description is shown only for exactly one matching row; zero or several
                    ' rows leave the field empty with no message.
                    If (vstupOp.cisDataTable.Rows.Count = 1) Then
                        Dim vstup As New Vstup
                        vstup = CType(vstupOp.CreateCisObj(vstupOp.cisDataTable.Rows(0)), Vstup)
                        If Not vstup Is Nothing Then
                            ' Code "D" marks an interruption that is already removed, so the
                            ' detail and OK button are hidden and no delete can be submitted.
                            If vstup.KodSposobSnim = "D" Then
                                ZobrazInfo("Odstránené prerušenie nie je možné odstrániť.")
                                divDetail.Visible = False
                                cmdOK.Visible = False
                            Else
                                ' The display text joins the name, date and time (HH:mm) with
                                ' three spaces.
                                ePrerusenie.Text = vstup.NazovPrerus + "   " + CStr(vstup.VstupDat) + "   " + Format(vstup.VstupCas, "HH:mm")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empty text hides the info panel. The fieldset gets the green class only when Green is set
    ''' and the red class otherwise.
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
        ' Any message from an earlier attempt is cleared before processing.
        ZobrazInfo("")
        Dim errmess As String = ""
        If Not GlobalObj.Globallib.OpenDBConnection(errmess, "20060511", False) Then
            Session("chyba") = errmess
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        Dim vstupOp As New VstupOp
        Dim vstup As New Vstup

        Try
            Dim zamestnanec As New Zamestnanec
            CGlobalLibrary.NacitajZam(GlobalObj.Globallib.DBConnection, ViewState("oscislo"), zamestnanec)

            vstupOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)

            Dim idVstupCislo As Long
            ' The ID is parsed to a Long again, so only digits reach the WHERE clause.
            If Not Long.TryParse(CStr(ViewState("idvstup")), idVstupCislo) Then
                ZobrazInfo("Chyba pri načítaní parametrov")
                GlobalObj.Globallib.CloseDBConnection()
                Exit Sub
            End If
            vstupOp.WhereString = "IDVstup=" & idVstupCislo
            vstupOp.LoadData()

            If (vstupOp.cisDataTable.Rows.Count = 1) Then
                vstup = CType(vstupOp.CreateCisObj(vstupOp.cisDataTable.Rows(0)), Vstup)
                ' Deletes by the loaded record's ID, passing the DelVstDeakt setting and the
                ' logged-in user's personal number.
                vstupOp.DeleteRecordID(vstup.IDVstup, GlobalObj.Globallib.Nastavenia.DelVstDeakt, GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo)

                ' The note takes the record's date, its time cut to whole minutes, its person and
                ' its ID. The author is stored as "name (number)" along with the current time.
                If ePoznamka.Text <> "" AndAlso GlobalObj.Globallib.Nastavenia.DB_RozsUzav Then
                    Dim poznamka As New Poznamka
                    poznamka.DatumPozn = vstup.VstupDat
                    poznamka.CasPozn = TimeSerial(vstup.VstupCas.Hour, vstup.VstupCas.Minute, 0)
                    poznamka.OsCislo = vstup.OsCislo
                    poznamka.TextPozn = ePoznamka.Text
                    poznamka.IDVstup = vstup.IDVstup
                    poznamka.ZaevidovalPozn = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.MenoPriez & " (" & GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo & ")"
                    poznamka.ZaevidovalPoznDatCas = Date.Now

                    Dim PoznOp As New PoznamkaOp
                    PoznOp.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
                    PoznOp.InsertRecord(poznamka, poznamka.IDPozn)
                    poznamka = Nothing
                End If
            Else
                ' If no single record is found, the popup stays open with a message and the opener
                ' is not refreshed.
                ZobrazInfo("Prerušenie sa nepodarilo načítať.")
                GlobalObj.Globallib.CloseDBConnection()
                Exit Sub
            End If
            vstupOp = Nothing

        Catch ex As Exception
            ' Any failure is shown and the connection is closed with its own errors ignored. The
            ' early exit keeps the popup open.
            ZobrazInfo(ex.Message)
            Try
                GlobalObj.Globallib.CloseDBConnection()
            Catch
            End Try
            Exit Sub
        End Try
        Try
            GlobalObj.Globallib.CloseDBConnection()
        Catch ex As Exception
            ZobrazInfo(ex.Message)
            Exit Sub
        End Try
        Dim control As String = ""
        Dim arg As String = ""
        ' Calls the opener's __doPostBack with an empty target and argument so the parent page
        ' refreshes, then closes this window.
        ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.opener.__doPostBack('" & control & "','" & arg & "');window.close();</script>")
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim control As String = ""
        Dim arg As String = ""
        ' Cancel closes the popup with the same opener refresh but without touching any data.
        ClientScript.RegisterClientScriptBlock(GetType(Page), "close1", "<script>window.opener.__doPostBack('" & control & "','" & arg & "');window.close();</script>")
    End Sub
End Class
