' Page where a signed-in user changes their password. PreInit sends unauthenticated requests to
' the login page, and Load does the same when GlobalObj.Globallib is Nothing, then sets the
' language from the session and fills the labels through PrelozTextSlovnik. On OK, the old
' password must equal the one held in NastaveniaPrihlasZam and both new entries must match. A DB
' connection is then opened and OpravaHesla stores the CodeDecodePwdZam result for the user's
' OsCislo. Errors are placed in Session("chyba") and redirect to wpgDochError.aspx, while success
' hides the inputs and shows a green message.
Imports System.Web.UI.WebControls
Imports CalriTro

Public Class wpgZmenaHesla
    Inherits System.Web.UI.Page

    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        If (Not (My.User.IsAuthenticated)) Then
            Response.Redirect("~/login.aspx")
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GlobalObj.Globallib Is Nothing Then
            Response.Redirect("~/login.aspx")
        End If
        GlobalObj.Globallib.Nastavenia.Language = CType(Session("lang"), String)

        lblNadpis.Text = GlobalObj.Globallib.PrelozTextSlovnik("Zmena hesla", "")
        lblHesloPov.Text = GlobalObj.Globallib.PrelozTextSlovnik("Pôvodné heslo", "")
        lblHeslo1.Text = GlobalObj.Globallib.PrelozTextSlovnik("Nové heslo", "")
        lblHeslo2.Text = GlobalObj.Globallib.PrelozTextSlovnik("Potvrdenie nového hesla", "")
    End Sub

    Protected Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Clears any earlier message first, so an old error is not left showing next to a new
        ' outcome.
        ZobrazInfo("", False)
        If (GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.Heslo <> eHesloPov.Text) Then
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávne zadané pôvodné heslo.", ""), False)
            Exit Sub
        End If

        If (eHeslo1.Text <> eHeslo2.Text) Then
            ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Nesprávne zadané a potvrdené nové heslo.", ""), False)
            Exit Sub
        End If

        Dim strchyba As String = ""
        If (Not (GlobalObj.Globallib.OpenDBConnection(strchyba, "20060511", False))) Then
            Session("chyba") = strchyba
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        End If

        Dim zam As New ZamestnanecOp
        zam.TableName = "dsZamestnanec"
        zam.Init(GlobalObj.Globallib.DBConnection, False, "", "", False)
        Try

            Dim codedpwd As String = CGlobalLibrary.CodeDecodePwdZam(True, eHeslo1.Text)
            zam.OpravaHesla(GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo, codedpwd)
            ' The in-memory password changes only after OpravaHesla returns without an exception,
            ' so later checks in this session compare against the stored value.
            GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.Heslo = eHeslo1.Text
        Catch cex As CDSException
            Session("chyba") = cex.Message()
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        Catch ex As Exception
            Session("chyba") = ex.Message()
            Response.Redirect("wpgDochError.aspx")
            Exit Sub
        Finally
            ' Runs on both the success and the error paths, so the connection opened above is
            ' always closed.
            GlobalObj.Globallib.CloseDBConnection()
            zam = Nothing
        End Try

        lblHesloPov.Visible = False
        eHesloPov.Visible = False
        lblHeslo1.Visible = False
        eHeslo1.Visible = False
        lblHeslo2.Visible = False
        eHeslo2.Visible = False
        cmdOK.Visible = False

        ZobrazInfo(GlobalObj.Globallib.PrelozTextSlovnik("Heslo bolo zmenené.", ""), True)
    End Sub

    Private Sub ZobrazInfo(ByVal text As String, ByVal Green As Boolean)
        If (text = "") Then
            lblInfo.Visible = False
            lblInfoText.Text = ""
        Else
            lblInfo.Visible = True
            lblInfoText.Text = text
        End If
        ' No branch removes this class, so a later call with False does not undo a green style.
        If (Green) Then
            fieldInfo.Attributes.Add("class", "fieldsetGreenInfo")
        End If
    End Sub

End Class
