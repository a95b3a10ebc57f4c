' Tests that rejecting an e-request on the approval page starts a notification mail thread. A page
' subclass fills the controls so the handlers can run outside a real request, and a shared helper
' runs parameterised SQL on the global library's connection. The test sets up the session and
' settings through PrihlasenieTests.Relacia, then seeds an employee and one request. It rejects
' that request through the page, waits for the mail thread, and always deletes the seeded rows in
' Finally.
Imports System.Reflection
Imports System.Web
Imports System.Web.UI.WebControls
Imports CalriTro

''' <summary>
''' The approval of e-requests (wpgElZiadSchval.aspx) by a manager (rights 4) against the SVYDO
''' database of the SQL Server stand-in.
''' </summary>
Public Class ElZiadSchvalTests

    ' wpgElZiadSchval.aspx with the controls its markup declares
    Private Class SchvalStranka
        Inherits galroLia.wpgElZiadSchval
        ''' <summary>
        ''' The handlers read these fields, and without these assignments they would be Nothing.
        ''' </summary>
        Public Sub New()
            eDatumObdOd = New TextBox : eDatumObdDo = New TextBox : eDatumOd = New TextBox : eDatumDo = New TextBox
            chkNevybavene = New CheckBox : chkSchvalene = New CheckBox : chkZamietnute = New CheckBox
            cboZiadatel = New DropDownList : cboOrg = New DropDownList : cboSku = New DropDownList : cboPrer = New DropDownList
            gridPrehlad = New GridView : lblPocet = New Label
            lblInfo = New UI.HtmlControls.HtmlGenericControl("div")
            lblInfoText = New Label
        End Sub
        ' the reject link of the request's row; returns the mail thread started for it
        Public Function Zamietni(id As Integer) As Threading.Thread
            ' The link passed to Zamietnut carries the request id as text in its CommandArgument,
            ' as a grid row's link would.
            Zamietnut(New LinkButton With {.CommandArgument = CStr(id)}, EventArgs.Empty)
            ' The private field threadMF2 is read by reflection, and it stays Nothing when no mail
            ' thread was started.
            Return CType(GetType(galroLia.wpgElZiadSchval).GetField("threadMF2", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Me), Threading.Thread)
        End Function
    End Class

    Private Shared Function Sql(gl As CGlobalLibrary, prikaz As String, ParamArray hodnoty() As Object) As Object
        Using cmd As New SqlClient.SqlCommand(prikaz, gl.DBConnection.DBConnMSS)
            For i = 0 To hodnoty.Length - 1
                ' Values bind in order as @p0, @p1 and so on, so the first argument after the
                ' command is @p0.
                cmd.Parameters.AddWithValue("@p" & i, hodnoty(i))
            Next
            ' For DELETE and INSERT no row comes back, so the result is Nothing.
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' the requester has an address and the code D is in NotifPrerSchval, so the rejection is mailed
    <Fact>
    Public Sub Zamietnutie_ZiadostiSKodomVZozname_PosleOznamenie()
        ' The page is built with no current request, as in the sign-in tests.
        HttpContext.Current = Nothing
        Dim p As New SchvalStranka
        PrihlasenieTests.Relacia("svydo")
        Dim gl = galroLia.GlobalObj.Globallib
        gl.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4"
        gl.Nastavenia.NastaveniaPrihlasZam.OsCislo = "T-SCH"
        gl.Nastavenia.NotifPrerSchval = "X,D"
        Dim chyba = ""
        Assert.True(gl.OpenDBConnection(chyba, "20060511", False), chyba)
        ' Leftovers from an earlier run are removed first, so the SELECT below finds only the new
        ' row.
        Sql(gl, "DELETE FROM dsVstupEZiadost WHERE OsCisloZiadost = 'T-EZW'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-EZW'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, Email, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES ('T-EZW', 'Žiadateľ', 'Ján', 'jan@firma.sk', '20200101', 1, 1, 0, '0', 25, 0)")
        ' @p0 is used for both dates, so both are today.
        Sql(gl, "INSERT INTO dsVstupEZiadost (OsCisloZiadost, NovyDatum, NovyKodPrerus, DatumZiadost, TypZiadost) VALUES ('T-EZW', @p0, 'D', @p0, '1')", Date.Today)
        Dim id = CInt(Sql(gl, "SELECT IDZiadost FROM dsVstupEZiadost WHERE OsCisloZiadost = 'T-EZW'"))
        Try
            Dim mail = p.Zamietni(id)
            Assert.NotNull(mail)
            ' Join waits for the mail thread to finish before the cleanup deletes the rows it may
            ' read.
            mail.Join()
        Finally
            ' The connection is opened again so the deletes can run whatever state the handler
            ' left it in.
            Assert.True(gl.OpenDBConnection(chyba, "20060511", False), chyba)
            Sql(gl, "DELETE FROM dsVstupEZiadost WHERE OsCisloZiadost = 'T-EZW'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-EZW'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
