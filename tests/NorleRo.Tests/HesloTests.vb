Imports NorleRo
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Passwords as the program stores and checks them (CalriTro's CodeDecodePwdZam): an employee signs
''' in through frmLogin with the password stored for him, changes it in Servis > Zmena hesla (frmHeslo)
''' and then gets in with the new one only. The settings are the shipped SvydoDB.xml's (the database
''' login's password encrypted with the key). Each form runs on a thread of its own as the program
''' shows it, and the message boxes it opens are closed as they show. A sign-in that gets through
''' ends at the licence check, which refuses (no dsSC row). Needs a screen (xvfb-run) and the stand-in.
''' </summary>
Public Class HesloTests

    Private Const OsCislo As String = "TESTHESLO"
    Private Const Login As String = "testheslo"

    ' as lw does: Main.GlobalLib and Main.Global with the shipped SvydoDB.xml (a copy, which the sign-in
    ' rewrites) and a SvydoApp.xml of the user's; an employee whose stored password is "Prve1"
    Private Shared Function Start() As CalriTro.CGlobalLibrary
        Dim db = IO.Path.GetTempFileName()
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SvydoDB.xml"), db, True)
        Dim gl = Spustenie.Start(db)
        gl.Nastavenia.SuborConfigXMLApp = IO.Path.GetTempFileName()
        IO.File.WriteAllText(gl.Nastavenia.SuborConfigXMLApp, "<cfg />")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = @p0", OsCislo)
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, Login, Heslo, PristupPrava, SledNadcasAN, Tolerancia, " &
            "DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 0, 0, 0, 0, 1)",
            OsCislo, "Test", "Heslo", New Date(2020, 1, 1), Login, CalriTro.CGlobalLibrary.CodeDecodePwdZam(True, "Prve1"), "0")
        Return gl
    End Function

    Private Shared Sub Koniec(gl As CalriTro.CGlobalLibrary)
        If gl.DBConnection.GetStateConn <> ConnectionState.Open Then gl.OpenDBConnection("", "20060511", False)
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = @p0", OsCislo)
        gl.CloseDBConnection()
        IO.File.Delete(gl.Nastavenia.SuborConfigXMLDB)
        IO.File.Delete(gl.Nastavenia.SuborConfigXMLApp)
    End Sub

    ' the form made and shown on a thread of its own; the job runs once it shows, and every other
    ' window that opens meanwhile (message boxes) is closed as soon as it shows
    Private Shared Sub Spusti(vytvor As Func(Of Form), job As Action(Of Form))
        Dim chyba As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Try
                    Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("sk-SK")
                    Dim f = vytvor()
                    Dim zatvor As New Timer With {.Interval = 200}
                    AddHandler zatvor.Tick, Sub()
                                                For Each o In Application.OpenForms.Cast(Of Form)().ToList()
                                                    If o IsNot f AndAlso o.Visible Then o.Close()
                                                Next
                                            End Sub
                    AddHandler f.Shown, Sub() f.BeginInvoke(New MethodInvoker(
                        Sub()
                            Try
                                job(f)
                            Catch ex As Exception
                                chyba = ex
                            End Try
                            If Not f.IsDisposed Then f.Close()
                        End Sub))
                    zatvor.Start()
                    Application.Run(f)
                    zatvor.Stop()
                Catch ex As Exception
                    chyba = ex
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(120000), "a window waits for an answer")
        If chyba IsNot Nothing Then Throw New Exception(chyba.ToString())
    End Sub

    ' frmLogin with the login and password typed and Prihlásiť pressed: the employee it signed in
    ' (before the licence check), or "" when it refused the password
    Private Shared Function Prihlas(gl As CalriTro.CGlobalLibrary, heslo As String) As String
        gl.Nastavenia.NastaveniaPrihlasZam.OsCislo = ""
        Dim vysledok As DialogResult = DialogResult.None
        Spusti(Function()
                   Dim f As New frmLogin
                   f.Init()
                   Return f
               End Function,
               Sub(f)
                   CType(Pole(f, "txtLogin"), TextBox).Text = Login
                   CType(Pole(f, "txtHeslo"), TextBox).Text = heslo
                   CType(Pole(f, "cmdPotvrd"), Button).PerformClick()
                   vysledok = f.DialogResult
               End Sub)
        ' the licence check refuses as before: the login form never closes with OK
        Assert.NotEqual(DialogResult.OK, vysledok)
        Return gl.Nastavenia.NastaveniaPrihlasZam.OsCislo
    End Function

    <Fact>
    Public Sub Prihlasenie_UlozeneHesloPrihlasiNespravneOdmietne()
        Dim gl = Start()
        Try
            Assert.Equal("", Prihlas(gl, "zle"))
            Assert.Equal(OsCislo, Prihlas(gl, "Prve1"))
        Finally
            Koniec(gl)
        End Try
    End Sub

    <Fact>
    Public Sub ZmenaHesla_NoveHesloPrihlasiPovodneUzNie()
        Dim gl = Start()
        Try
            Assert.Equal(OsCislo, Prihlas(gl, "Prve1"))
            Spusti(Function()
                       Dim f As New frmHeslo
                       Assert.True(f.Init())
                       Return f
                   End Function,
                   Sub(f)
                       CType(Pole(f, "eOld"), ControlLib.netEditBox).tbText = "Prve1"
                       CType(Pole(f, "eNew1"), ControlLib.netEditBox).tbText = "Druhe2"
                       CType(Pole(f, "eNew2"), ControlLib.netEditBox).tbText = "Druhe2"
                       CType(Pole(f, "cmdPotvrd"), Button).PerformClick()
                   End Sub)
            Assert.Equal("", Prihlas(gl, "Prve1"))
            Assert.Equal(OsCislo, Prihlas(gl, "Druhe2"))
        Finally
            Koniec(gl)
        End Try
    End Sub

End Class
