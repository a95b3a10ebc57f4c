Imports NorleRo

''' <summary>
''' NorleRo's jobs that run without a screen: the start's settings and licence check against the
''' SVYDO database of database/schema.sql (served by the SQL Server stand-in that stubs/start-db
''' starts before the tests), and the grid export to a CSV file.
''' </summary>
Public Class LicenciaExportTests

    ' as lw does: Main.GlobalLib (Module Main is Friend) with SvydoDB.xml from beside the program,
    ' then the connection of frmLogin
    Private Shared Function Start() As CalriTro.CGlobalLibrary
        Dim gl As New CalriTro.CGlobalLibrary
        GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("GlobalLib").SetValue(Nothing, gl)
        Dim t1 As String = "", t2 As String = "", t3 As String = ""
        Assert.True(gl.NacitajXMLNastavenia(True, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SvydoDB.xml"), t1, t2, t3), t1)
        Dim chyba As String = ""
        Assert.True(gl.OpenDBConnection(chyba, "20060511", False), chyba)
        Return gl
    End Function

    <Fact>
    Public Sub Licencia_BezZaznamuVdsSC_Odmietne()
        Dim gl = Start()
        Dim SC As String = "", VL As String = "", PC As String = "", VE As String = "", PAM As String = ""
        Dim PZ As Integer
        Assert.Equal(0, CGlobalFrm.WDSKontrolaLicencie(SC, VL, PC, PZ, VE, PAM))
        gl.CloseDBConnection()
    End Sub

    <Fact>
    Public Sub ExportCSV_StlpceAHodnotyVUvodzovkachSBodkociarkou()
        Dim t As New DataTable
        t.Columns.Add("Kod", GetType(String))
        t.Columns.Add("Nazov", GetType(String))
        t.Rows.Add("A1", "Dovolenka")
        t.Rows.Add("B2", DBNull.Value)
        Dim subor As String = IO.Path.GetTempFileName()
        CExportXlsTxt.ToCSV(t, subor, , , Function(ByRef col As String, ByRef zobrazit As Boolean) As String
                                              zobrazit = True
                                              Return col
                                          End Function,
                            Function(ByRef OldS As String, ByRef NewS As String) As String
                                NewS = If(OldS = "Kod", "Kód", "Názov")
                                Return NewS
                            End Function)
        Dim riadky() As String = IO.File.ReadAllLines(subor, System.Text.Encoding.Default)
        IO.File.Delete(subor)
        Assert.Equal(New String() {"""Kód"";""Názov""", """A1"";""Dovolenka""", """B2"";"""""}, riadky)
    End Sub

End Class
