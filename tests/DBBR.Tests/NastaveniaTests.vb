' Tests DBBR's module-level settings. The globals such as gSuborXML and gDatabase are assigned
' directly before frmLogin runs. ReadXMLSettings fills its ByRef arguments from a file and returns
' False when the file is missing, WriteXMLSettingsDB rewrites a broken file, and NazovSuboruZalohy
' builds the backup file name. Work that may show a message box goes through BezCakania.
Imports System.Threading
Imports System.Windows.Forms
Imports DBBR

''' <summary>
''' DBBR's settings (DBBRconfig.xml) and its login against the SVYDO database of the SQL Server
''' stand-in (stubs/start-db starts it before the tests).
''' </summary>
Public Class NastaveniaTests

    ' a form's job may end in a MsgBox: run it on its own thread, so a box fails the test instead of hanging it
    Private Shared Sub BezCakania(akcia As Action)
        Dim chyba As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    akcia()
                                Catch ex As Exception
                                    chyba = ex
                                End Try
                            End Sub) With {.IsBackground = True}
        ' The STA apartment must be set before Start, because WinForms forms and dialogs need a
        ' single-threaded apartment; IsBackground lets the test process exit even if the thread
        ' stays blocked.
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(60000), "the job waits for a message box")
        ' The thread's exception is wrapped so its message appears in the test failure, with the
        ' original kept as InnerException.
        If chyba IsNot Nothing Then Throw New Exception(chyba.Message, chyba)
    End Sub

    <Fact>
    Public Sub Prihlasenie_UlozeneHesloSaNacitaSpat()
        Dim subor = IO.Path.GetTempFileName()
        ' GetTempFileName creates the file; deleting it leaves a unique path with no file, so the
        ' login has to create the settings file itself.
        IO.File.Delete(subor)
        gSuborXML = subor
        gDir = "" : gTempDir = "" : gDeleteBakFilesTempDir = "0" : gDatabase = "SVYDO" : gZip = "0" : gAutentif = "SQL"
        Dim vysledok As DialogResult
        BezCakania(Sub()
                       Dim frm As New frmLogin
                       frm.Init()
                       frm.Controls.Find("cboZoznamServer", True)(0).Text = "127.0.0.1"
                       frm.Controls.Find("eMeno", True)(0).Text = "sa"
                       frm.Controls.Find("eHeslo", True)(0).Text = "svydo"
                       ' The confirm handler is private, so it is invoked through reflection with
                       ' a null sender.
                       GetType(frmLogin).GetMethod("cmdPotvrd_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {Nothing, EventArgs.Empty})
                       vysledok = frm.DialogResult
                   End Sub)
        Assert.Equal(DialogResult.OK, vysledok)
        Assert.Contains("SVYDO", gDatabases)

        ' dir starts as "x", so the later check that it comes back "" proves ReadXMLSettings
        ' overwrote it.
        Dim dir = "x", user = "", pwd = "", aut = "", temp = "", del = "", server = "", db = "", zip = ""
        Assert.True(ReadXMLSettings(subor, dir, user, pwd, aut, temp, del, server, db, zip))
        Assert.Equal({"", "sa", "svydo", "SQL", "127.0.0.1", "SVYDO"}, {dir, user, pwd, aut, server, db})
        IO.File.Delete(subor)
    End Sub

    <Fact>
    Public Sub ReadXMLSettings_NeplatneHodnotyAPredvolby()
        Dim dir = "x", user = "x", pwd = "x", aut = "x", temp = "x", del = "x", server = "x", db = "x", zip = "x"
        ' The missing file leaves the ByRef arguments untouched, which is why server is still "x".
        Assert.False(ReadXMLSettings(IO.Path.Combine(IO.Path.GetTempPath(), "nie-je-DBBRconfig.xml"), dir, user, pwd, aut, temp, del, server, db, zip))
        Assert.Equal("x", server)

        Dim subor = IO.Path.GetTempFileName()
        IO.File.WriteAllText(subor, "<cfg><DeleteBakFilesTempDir>4</DeleteBakFilesTempDir><Zip>ano</Zip><Server></Server><Pwd>zle</Pwd></cfg>")
        Assert.True(ReadXMLSettings(subor, dir, user, pwd, aut, temp, del, server, db, zip))
        ' Worked case: DeleteBakFilesTempDir 4 and Zip "ano" both come back "0", the empty Server
        ' becomes .\SQLEXPRESS, the absent Database becomes SVYDO, and the Pwd value "zle" comes
        ' back empty.
        Assert.Equal({"0", "0", ".\SQLEXPRESS", "SVYDO", ""}, {del, zip, server, db, pwd})
        IO.File.Delete(subor)
    End Sub

    <Fact>
    Public Sub WriteXMLSettingsDB_PoskodenySuborSaZapiseNanovo()
        Dim subor = IO.Path.GetTempFileName()
        IO.File.WriteAllText(subor, "<cfg><Server>")
        BezCakania(Sub() WriteXMLSettingsDB(subor, "", "sa", "", "SQL", "", "0", "127.0.0.1", "SVYDO", "0"))
        Dim xml As New XMLConf
        Assert.True(xml.LoadXMLDoc(subor))
        Assert.Equal({"sa", "127.0.0.1", "SVYDO"}, {xml.ReadValue("User"), xml.ReadValue("Server"), xml.ReadValue("Database")})
        IO.File.Delete(subor)
    End Sub

    <Fact>
    Public Sub NazovSuboruZalohy_DatabazaADnesnyDatum()
        Assert.Equal("ZalohaDB_SVYDO_" & Date.Today.ToString("yyyyMMdd") & ".bak", NazovSuboruZalohy("SVYDO"))
    End Sub
End Class
