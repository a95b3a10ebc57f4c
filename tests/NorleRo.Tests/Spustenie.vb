Imports NorleRo
Imports System.Reflection

''' <summary>
''' What the NorleRo tests share: the program's start as lw does it, the seeded administrator signed
''' in behind it, SQL with parameters, and a form's hidden members.
''' </summary>
Friend Module Spustenie

    Friend Const Skryte As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ' as lw does: Main.GlobalLib and Main.Global, the message dictionary, SvydoDB.xml (beside the
    ' program unless another is named), then the connection of frmLogin
    Friend Function Start(Optional ByVal svydoDB As String = Nothing) As CalriTro.CGlobalLibrary
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("sk-SK")
        Dim gl As New CalriTro.CGlobalLibrary
        Dim typMain = GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main")
        typMain.GetField("GlobalLib").SetValue(Nothing, gl)
        typMain.GetField("Global").SetValue(Nothing, New CGlobalFrm)
        gl.NacitajSlovnikMsg()
        Dim t1 As String = "", t2 As String = "", t3 As String = ""
        Assert.True(gl.NacitajXMLNastavenia(True, If(svydoDB, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SvydoDB.xml")), t1, t2, t3), t1)
        Dim chyba As String = ""
        Assert.True(gl.OpenDBConnection(chyba, "20060511", False), chyba)
        Return gl
    End Function

    ' the database's settings, then the seeded administrator signed in as frmLogin does it
    Friend Sub PrihlasAdmin(ByVal gl As CalriTro.CGlobalLibrary)
        gl.NacitajDBNastavenia()
        Dim zamOp As New CalriTro.ZamestnanecOp
        zamOp.Init(gl.DBConnection, False, "Login='Admin'", "", False)
        zamOp.LoadData()
        Dim err As String = ""
        Assert.True(gl.NastavParamPrihlasZam(zamOp.CreateCisObj(zamOp.cisDataTable.Rows(0)), err), err)
    End Sub

    Friend Sub Sql(ByVal gl As CalriTro.CGlobalLibrary, ByVal prikaz As String, ParamArray hodnoty() As Object)
        Using cmd As New SqlClient.SqlCommand(prikaz, gl.DBConnection.DBConnMSS)
            For i As Integer = 0 To hodnoty.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, hodnoty(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' a field or property of the form or its base classes (a WithEvents control is a property)
    Friend Function Pole(ByVal f As Object, ByVal meno As String) As Object
        Dim t As Type = f.GetType()
        Do
            Dim fi = t.GetField(meno, Skryte Or BindingFlags.DeclaredOnly)
            If fi IsNot Nothing Then Return fi.GetValue(f)
            Dim pi = t.GetProperty(meno, Skryte Or BindingFlags.DeclaredOnly)
            If pi IsNot Nothing Then Return pi.GetValue(f)
            t = t.BaseType
        Loop While t IsNot Nothing
        Throw New MissingMemberException(meno)
    End Function

End Module
