Imports System.Reflection
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI.WebControls
Imports CalriTro

''' <summary>
''' Sign-in (login.aspx) and the password change (wpgZmenaHesla.aspx) against the SVYDO database
''' of the SQL Server stand-in (stubs/start-db starts it before the tests): the licence check of
''' dsSC runs before any password is looked at.
''' </summary>
Public Class PrihlasenieTests

    ' login.aspx with the controls its markup declares (made before the request: Mono's Page reads the configuration of the current one)
    Private Class LoginStranka
        Inherits galroLia.login
        Public Sub New()
            txtUserName = New TextBox With {.Text = "Admin"}
            txtPassword = New TextBox
            lblInfo = New UI.HtmlControls.HtmlGenericControl("div")
            lblInfoText = New Label
        End Sub
        Public Function Kontrola() As Boolean
            Return CBool(GetType(galroLia.login).GetMethod("KontrolaLicLoginANastavenia", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Me, {True, ""}))
        End Function
        Public ReadOnly Property Info As String
            Get
                Return lblInfoText.Text
            End Get
        End Property
    End Class

    ' a request with its own session, and in it the settings as LoadNastavenia reads them from bin\SvydoDB.xml
    Friend Shared Sub Relacia(heslo As String)
        Dim ctx As New HttpContext(New Hosting.SimpleWorkerRequest("/", IO.Path.GetTempPath(), "login.aspx", "", New IO.StringWriter))
        SessionStateUtility.AddHttpSessionStateToContext(ctx, New HttpSessionStateContainer("t", New SessionStateItemCollection,
            New HttpStaticObjectsCollection, 20, True, HttpCookieMode.UseCookies, SessionStateMode.InProc, False))
        HttpContext.Current = ctx
        Dim gl As New CGlobalLibrary
        gl.Nastavenia = New CNastavenia
        gl.Nastavenia.NastaveniaConn.Server = "127.0.0.1"
        gl.Nastavenia.NastaveniaConn.Databaza = "SVYDO"
        gl.Nastavenia.NastaveniaConn.DBUser = "sa"
        gl.Nastavenia.NastaveniaConn.DBPassword = heslo
        galroLia.GlobalObj.Globallib = gl
    End Sub

    ' wpgZmenaHesla.aspx with the controls its markup declares
    Private Class HesloStranka
        Inherits galroLia.wpgZmenaHesla
        Public Sub New(povodne As String, nove As String)
            eHesloPov = New TextBox With {.Text = povodne}
            eHeslo1 = New TextBox With {.Text = nove}
            eHeslo2 = New TextBox With {.Text = nove}
            lblHesloPov = New Label : lblHeslo1 = New Label : lblHeslo2 = New Label
            cmdOK = New Button
            lblInfo = New UI.HtmlControls.HtmlGenericControl("div")
            fieldInfo = New UI.HtmlControls.HtmlGenericControl("fieldset")
            lblInfoText = New Label
        End Sub
        Public Function Zmen() As String
            cmdOK_Click(Nothing, EventArgs.Empty)
            Return lblInfoText.Text
        End Function
    End Class

    Private Shared Function Stranka() As LoginStranka
        HttpContext.Current = Nothing
        Return New LoginStranka
    End Function

    <Fact>
    Public Sub Prihlasenie_BezLicencieVdsSC_Odmietne()
        Dim p = Stranka()
        Relacia("svydo")
        Assert.False(p.Kontrola())
        Assert.Equal("Nie je zadané licenčné číslo.", p.Info)
    End Sub

    <Fact>
    Public Sub Prihlasenie_DatabazaNedostupna_UkazeChybuSpojenia()
        Dim p = Stranka()
        Relacia("zle")
        Assert.False(p.Kontrola())
        Assert.Contains("Login failed", p.Info)
    End Sub

    ' an employee that is not in SVYDO, so the UPDATE of the password changes no row
    <Fact>
    Public Sub ZmenaHesla_DruhaZmenaVTejIstejRelacii_PrijmeNoveHeslo()
        HttpContext.Current = Nothing
        Dim p1 As New HesloStranka("stare", "nove")
        Dim p2 As New HesloStranka("nove", "tretie")
        Relacia("svydo")
        galroLia.GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo = "nie-je-v-db"
        galroLia.GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.Heslo = "stare"
        Assert.Equal("Heslo bolo zmenené.", p1.Zmen())
        Assert.Equal("Heslo bolo zmenené.", p2.Zmen())
    End Sub

End Class
