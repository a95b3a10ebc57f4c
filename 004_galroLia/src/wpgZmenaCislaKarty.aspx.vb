' Lets a signed-in employee view and change their own card number for the touch terminal. The
' PovolEditCisloKarty app setting picks the column: "1" uses CisloKartyZam and OpravaCislaKarty,
' "2" uses CisloKarty2 and OpravaCisloKarty2, and other values load nothing and save nothing. On
' first load Page_Load fills the text box from the row matching the logged-in OsCislo. On submit
' cmdOK_Click writes the box back, then hides the input and shows a green confirmation through
' ZobrazInfo. Each handler opens its own database connection, closes it in Finally, and passes
' error text to wpgDochError.aspx through Session("chyba").
Imports CalriTro
Imports System.Configuration


Public Class wpgZmenaCislaKarty
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' PreInit runs before Load, so an unauthenticated user is redirected before Globallib is used.
    ''' </summary>
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'kontrola session
        If Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If
        ' The language is set on every request, postbacks included, so the translated labels below
        ' match the session language.
        Globallib.Nastavenia.Language = Session("lang")

        lblNadpis.Text = Globallib.PrelozTextSlovnik("Evidencia čísla karty pre dotykový terminál", "")
        lblCisloKarty.Text = Globallib.PrelozTextSlovnik("Číslo karty", "")

        Dim zamOp As New ZamestnanecOp

        'inicializacia formu
        If IsPostBack Then
            ' On postback the box keeps the user's typed value from view state, which cmdOK_Click
            ' then reads.
            Return
        End If

        Dim chyba As String = ""
        If Not Globallib.OpenDBConnection(chyba, "20060511", False) Then
            Session("chyba") = chyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        Try
            'nacitanie udajov 
            zamOp.TableName = "dsZamestnanec"
            zamOp.Init(Globallib.DBConnection, False, "", "", False)
            ' Single quotes in OsCislo are doubled so the value stays inside the SQL literal;
            ' O'Neil becomes O''Neil.
            zamOp.WhereString = "OsCislo='" & Replace(Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo & "", "'", "''") & "'"
            zamOp.LoadData()

            Dim dt As DataTable = zamOp.cisDataTable
            Dim PovolEditCisloKarty As String = ConfigurationManager.AppSettings.Item("PovolEditCisloKarty") & ""
            ' Only an exact single match fills the box; zero or several rows leave it empty.
            If dt.Rows.Count = 1 Then
                If PovolEditCisloKarty = "2" Then eCisloKarty.Text = dt.Rows(0)("CisloKarty2") & ""
                If PovolEditCisloKarty = "1" Then eCisloKarty.Text = dt.Rows(0)("CisloKartyZam") & ""
            End If
        Catch ex As CDSException
            Session("chyba") = ex.Message()
            Response.Redirect("wpgDochError.aspx")
        Catch ex As Exception
            Session("chyba") = ex.Message()
            Response.Redirect("wpgDochError.aspx")
        Finally
            Globallib.CloseDBConnection()
            zamOp = Nothing
        End Try

    End Sub

    Protected Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ZobrazInfo("", False)

        Dim chyba As String = ""
        If Not Globallib.OpenDBConnection(chyba, "20060511", False) Then
            Session("chyba") = chyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If
        Dim zamOp As New ZamestnanecOp
        zamOp.TableName = "dsZamestnanec"
        zamOp.Init(Globallib.DBConnection, False, "", "", False)

        Try
            Dim PovolEditCisloKarty As String = ConfigurationManager.AppSettings.Item("PovolEditCisloKarty") & ""
            If PovolEditCisloKarty = "2" Then zamOp.OpravaCisloKarty2(Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo, eCisloKarty.Text)
            If PovolEditCisloKarty = "1" Then zamOp.OpravaCislaKarty(Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo, eCisloKarty.Text)
            ' With any other setting nothing is saved, Finally still closes the connection, and no
            ' confirmation is shown.
            If PovolEditCisloKarty <> "1" AndAlso PovolEditCisloKarty <> "2" Then Exit Sub
        Catch ex As CDSException
            Session("chyba") = ex.Message()
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        Catch ex As Exception
            Session("chyba") = ex.Message()
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        Finally
            Globallib.CloseDBConnection()
            zamOp = Nothing
        End Try
        ' After a successful save the label, box and button are hidden, leaving only the
        ' confirmation.
        lblCisloKarty.Visible = False
        eCisloKarty.Visible = False
        cmdOK.Visible = False
        ZobrazInfo(Globallib.PrelozTextSlovnik("Číslo karty bolo zmenené", ""), True)
    End Sub


    Private Sub ZobrazInfo(text As String, Green As Boolean)
        If text = "" Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If

        ' Green only adds the class; a False call does not remove one already set on the fieldset.
        If Green Then fieldInfo.Attributes.Add("class", "fieldsetGreenInfo")

    End Sub

End Class
