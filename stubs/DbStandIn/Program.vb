' Stand-in for SQL Server (stubs/README.md): listens for TDS on 127.0.0.1 (port from DbStandIn.xml,
' 1433 by default) and hands every statement on to PostgreSQL 15.
' "DbStandIn --load file.sql" runs a T-SQL script (GO batches) through the same translation instead.
Imports System.Net
Imports System.Net.Sockets
Imports System.Xml.Linq

Public Module Program
    Public PgHost As String = "127.0.0.1"
    Public PgPort As Integer = 5432
    Public Port As Integer = 1433
    ''' <summary>DBSTANDIN_LOG=1 writes every request and error to stderr.</summary>
    Public Zaznam As Boolean = Environment.GetEnvironmentVariable("DBSTANDIN_LOG") = "1"

    Public Function Main(args As String()) As Integer
        Dim subor = Path.Combine(AppContext.BaseDirectory, "DbStandIn.xml")
        If File.Exists(subor) Then
            Dim x = XDocument.Load(subor).Root
            If x.Element("Port") IsNot Nothing Then Port = CInt(x.Element("Port").Value)
            If x.Element("PgHost") IsNot Nothing Then PgHost = x.Element("PgHost").Value
            If x.Element("PgPort") IsNot Nothing Then PgPort = CInt(x.Element("PgPort").Value)
        End If
        Dim load As String = Nothing, user = "sa", pwd = "svydo"
        For k = 0 To args.Length - 2
            Select Case args(k)
                Case "--port" : Port = CInt(args(k + 1))
                Case "--load" : load = args(k + 1)
                Case "--user" : user = args(k + 1)
                Case "--password" : pwd = args(k + 1)
            End Select
        Next
        If load IsNot Nothing Then Return Nahraj(load, user, pwd)
        ' Only the loopback address is bound, so clients on other machines cannot connect; SQL
        ' Server with TCP enabled accepts remote connections.
        Dim l As New TcpListener(IPAddress.Loopback, Port)
        l.Start()
        Console.WriteLine("DbStandIn: TDS on 127.0.0.1:" & Port & " -> PostgreSQL " & PgHost & ":" & PgPort)
        Do
            Dim k = l.AcceptTcpClient()
            k.NoDelay = True
            Dim r As New Relacia(k)
            Dim t As New Threading.Thread(AddressOf r.Bez) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    ' skript po davkach (GO) cez rovnaky preklad ako spojenia klientov
    Private Function Nahraj(subor As String, user As String, pwd As String) As Integer
        Dim r As New Relacia(Nothing)
        r.Prihlas(user, pwd, "master")
        Dim chyby = 0
        For Each davka In Text.RegularExpressions.Regex.Split(File.ReadAllText(subor), "^\s*GO\s*;?\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
            If davka.Trim() = "" Then Continue For
            If Not r.Vykonaj(davka, Nothing, New TdsOdpoved, False) Then
                chyby += 1
                Console.Error.WriteLine(String.Join(Environment.NewLine, r.Chyby) & Environment.NewLine & "  in: " & davka.Trim().Split(vbLf(0))(0))
            End If
        Next
        Console.WriteLine("DbStandIn: " & subor & " loaded into " & r.DbSql & If(chyby > 0, ", " & chyby & " batches failed", ""))
        Return If(chyby > 0, 1, 0)
    End Function
End Module
