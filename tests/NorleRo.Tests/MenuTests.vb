Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' The main window behind the licence check: the seeded administrator logged in as frmLogin does it
''' (NastavParamPrihlasZam), the licence values the check hands on once it has passed, then frmMain
''' and each of its menu items. Every form an item opens is closed again as soon as it shows.
''' Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class MenuTests

    <Fact>
    Public Sub MenuFrmMain_KazdaPolozkaOtvoriFormularBezVynimky()
        ' the date and time formats the program asks for at its start (d.M.yyyy, H:mm:ss) are set by Start
        Dim gl = Start()
        ' the user's SvydoApp.xml as after a first start (without it the program makes one and says so
        ' in a message box, which would wait here for an answer)
        gl.Nastavenia.SuborConfigXMLApp = IO.Path.GetTempFileName()
        IO.File.WriteAllText(gl.Nastavenia.SuborConfigXMLApp, "<cfg />")
        PrihlasAdmin(gl)
        ' behind the licence check
        gl.Nastavenia.NastaveniaLicenc.PocetZam = 9999
        gl.Nastavenia.NastaveniaLicenc.Verzia = "1"
        gl.Nastavenia.NastaveniaLicenc.PAM = "1"

        Dim chyby As New List(Of String)
        Dim otvorene As New List(Of String)
        AddHandler Application.ThreadException, Sub(s, e) chyby.Add(e.Exception.ToString)
        Dim zatvor As New Timer With {.Interval = 300}
        AddHandler zatvor.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If TypeOf f Is frmMain OrElse Not f.Visible Then Continue For
                                        otvorene.Add(f.GetType.Name)
                                        f.Close()
                                    Next
                                End Sub
        zatvor.Start()
        Dim fMain As New frmMain
        Assert.True(fMain.Init)
        fMain.Show()
        Application.DoEvents()
        Dim polozky As New List(Of MenuItem)
        Dim zber As Action(Of Menu.MenuItemCollection) = Nothing
        zber = Sub(c)
                   For Each m As MenuItem In c
                       If m.MenuItems.Count > 0 Then zber(m.MenuItems) Else If m.Enabled AndAlso m.Visible Then polozky.Add(m)
                   Next
               End Sub
        zber(fMain.Menu.MenuItems)
        For Each m In polozky
            ' Koniec ends the program; the Jazyk items switch the language and write it to SvydoApp.xml
            If m.Text.StartsWith("Koniec") OrElse (m.Parent IsNot Nothing AndAlso TypeOf m.Parent Is MenuItem AndAlso CType(m.Parent, MenuItem).Text = "Jazyk") Then Continue For
            Try
                m.PerformClick()
                Application.DoEvents()
            Catch ex As Exception
                chyby.Add(m.Text & ": " & ex.ToString)
            End Try
        Next
        zatvor.Stop()
        fMain.Close()
        gl.CloseDBConnection()
        IO.File.Delete(gl.Nastavenia.SuborConfigXMLApp)
        IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetTempPath(), "norlero-menu.txt"), String.Join(vbLf, otvorene) & vbLf & "----" & vbLf & String.Join(vbLf & vbLf, chyby))
        Assert.Empty(chyby)
    End Sub

End Class
