' Drives a Windows Forms tool for SQL Server that runs either interactively or unattended when any
' command-line argument ends in AUTO. Main parses the arguments with CmdLineParams and loads
' DBBRconfig.xml from beside the executable through ReadXMLSettings and XMLConf into the module's
' public globals. It then shows the login and main forms, or builds a dated .bak file name and
' hands it to frmMain.ZalohaDB. RunDataReadQuery, RunNonQuery and MakeConnect2 build their
' connection strings from those globals at call time, so they use whatever server and credentials
' the globals hold when called. ServerInstance lists the SQL Server instances recorded in the
' local registry, and errors are shown and appended to DBBR.log.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

''' <summary>
''' Module-level globals act as the shared settings store: ReadXMLSettings fills them once in Main,
''' and every connection builder below reads them again on each call.
''' </summary>
Module Main
    ''' <summary>
    ''' Set in Main when any command-line argument ends in AUTO, in any letter case; it chooses
    ''' between the unattended path and the login dialog.
    ''' </summary>
    Private mAutoMod As Boolean
    Public gSuborXML As String

    Public gDir As String
    Public gServer As String
    Public gDatabase As String
    Public gUser As String
    ''' <summary>
    ''' Holds the password after StringDecrypt has been applied, not the stored form.
    ''' </summary>
    Public gPwd As String
    Public gAutentif As String
    Public gTempDir As String
    ''' <summary>
    ''' After ReadXMLSettings this is a string from "0" to "3" or cDeleteNo; any other stored value
    ''' is replaced.
    ''' </summary>
    Public gDeleteBakFilesTempDir As String
    Public gDatabases As List(Of String)
    ''' <summary>
    ''' After ReadXMLSettings this is always "0" or "1".
    ''' </summary>
    Public gZip As String

#Region "Function and procedures"
    ''' <summary>
    ''' Appends a backslash only when one is missing, so "C:\Bak" and "C:\Bak\" both give "C:\Bak\";
    ''' an empty path stays empty so it is never turned into the root "\".
    ''' </summary>
    Public Function DoplnLomitko(ByVal Cesta As String) As String
        If Cesta = "" Then
            DoplnLomitko = ""
        ElseIf Right(Cesta, 1) = "\" Then
            DoplnLomitko = Cesta
        Else
            DoplnLomitko = Cesta & "\"
        End If
    End Function

    Public Function NazovSuboruZalohy(DBnazov As String) As String
        ' The date is built as a four-digit year plus a two-digit month and day, so month 3 and
        ' day 5 become "03" and "05" and the names sort by date.
        NazovSuboruZalohy = cZalohaName1 & DBnazov & "_" & Year(Date.Today).ToString & Format(Month(Date.Today), "00") & Format(DateAndTime.Day(Date.Today), "00") & ".bak"
    End Function

    ''' <summary>
    ''' Appends the name of each database on the server to the caller's list without clearing it
    ''' first. It returns False with the exception message in errortext when connecting or running
    ''' the query fails.
    ''' </summary>
    Public Function MakeConnect2(ByRef databaseNames As List(Of String), ByRef errortext As String) As Boolean
        Dim conString As String

        ' cWinAut selects Windows integrated login; any other value uses the SQL login held in
        ' gUser and gPwd.
        If gAutentif = cWinAut Then
            conString = "Data Source=" & gServer & ";Database=Master;integrated security=SSPI;"
        Else
            conString = "Data Source=" & gServer & ";Database=Master;User ID=" & gUser & ";Password=" & gPwd
        End If
        If Not String.IsNullOrEmpty(conString) Then
            Using connection As SqlClient.SqlConnection = New SqlConnection(conString)
                Try
                    connection.Open()

                    Using command As SqlCommand = New SqlCommand()
                        command.Connection = connection
                        command.CommandType = CommandType.StoredProcedure
                        ' A timeout of 0 lets the command wait without limit.
                        command.CommandTimeout = 0
                        ' sp_databases returns the database name in its first column, which is
                        ' what GetString(0) reads.
                        command.CommandText = "sp_databases"
                        Using reader As SqlDataReader = command.ExecuteReader()
                            ' Read database names and add to the list
                            While reader.Read()
                                databaseNames.Add(reader.GetString(0))
                            End While
                        End Using
                    End Using
                Catch ex As Exception
                    errortext = ex.Message
                    Return False
                Finally
                    ' Finally runs before the Return False in the Catch, so the connection is
                    ' closed on both the error and the success path.
                    connection.Close()
                End Try
            End Using
        End If
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Windows Forms dialogs need a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        Dim key As String = "230E924D01F6D44C1B8594148CF3098C"

        Dim c As Crypto = New Crypto("ds1mk2$ka5%sl&*6")

        key = c.StringDecrypt(key)


        mAutoMod = False
        ' The settings file is always looked up next to the executable, not in the working
        ' directory.
        gSuborXML = Application.StartupPath & "\" & "DBBRconfig.xml"

        Dim cmdParams As CmdLineParams = New CmdLineParams

        For Each strData As String In cmdParams.GetArray
            ' Only the last four characters are compared, so "/auto", "-Auto" and "AUTO" all
            ' switch on unattended mode.
            If UCase(Right(strData, 4)) = "AUTO" Then
                mAutoMod = True
            End If
        Next


        ' When the file is missing or cannot be loaded, ReadXMLSettings leaves every ByRef
        ' argument untouched, so the globals stay Nothing, and VB compares Nothing as equal to ""
        ' in the checks below.
        ReadXMLSettings(gSuborXML, gDir, gUser, gPwd, gAutentif, gTempDir, gDeleteBakFilesTempDir, gServer, gDatabase, gZip)
        If gDir <> "" Then
            If IO.Directory.Exists(gDir) Then
                ' A backup directory that exists gets its trailing backslash here, so gDir can
                ' later be joined directly with a file name; a directory that does not exist is
                ' cleared and counts as not set.
                gDir = DoplnLomitko(gDir)
            Else
                gDir = ""
            End If
        End If

        Dim gTempDirError As Boolean = False

        ' An empty temp directory is allowed; only a path that is set but missing counts as an
        ' error.
        If gTempDir <> "" Then
            If Not IO.Directory.Exists(gTempDir) Then
                gTempDirError = True
            End If
        End If

        If mAutoMod Then
            Dim inf As frmInfo = New frmInfo
            inf.Init()
            inf.Show()
            ' Lets the info form paint before the long blocking work that follows on the same
            ' thread.
            Application.DoEvents()

            ' Incomplete settings or a bad temp directory make the unattended run ask for
            ' configuration first; Cancel ends the process at once.
            If gDir = "" Or gUser = "" Or gAutentif = "" Or gTempDirError = True Then
                Dim fc = New frmAutoConf
                fc.Init(gTempDirError)
                If fc.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                    End
                End If
            End If

            Dim frmLoginA As frmLogin = New frmLogin

        Else
            Dim frmLoginM As frmLogin = New frmLogin
            frmLoginM.Init()
            frmLoginM.ShowDialog()
            ' End stops the whole process, so nothing after this line runs when the login is
            ' cancelled.
            If frmLoginM.DialogResult = DialogResult.Cancel Then End
        End If

        Dim frm As frmMain = New frmMain

        If mAutoMod Then
            ' Gives the same name as NazovSuboruZalohy(gDatabase), built from today's date.
            Dim NazovSuboraZalohy As String =
                cZalohaName1 & gDatabase & "_" & Year(Date.Today).ToString & Format(Month(Date.Today), "00") & Format(DateAndTime.Day(Date.Today), "00") & ".bak"

            'Procedúra pre automatickú zálohu

            frm.ZalohaDB(True, gDir & NazovSuboraZalohy, gTempDir, gDatabase, gDeleteBakFilesTempDir, False, gZip)
        Else
            frm.Init()
            frm.ShowDialog()
        End If

        End
    End Sub


    ''' <summary>
    ''' The cursor is reset first so a wait cursor does not stay during the message box. The message
    ''' is then shown and also logged.
    ''' </summary>
    Public Sub OznamChybuC(ByVal Text1 As String, Optional Text2 As String = "")
        Cursor.Current = Cursors.Default
        MsgBox(Text1, MsgBoxStyle.Critical, "DBBR")
        WriteErrToFile(Text1, Text2)
    End Sub

    ''' <summary>
    ''' Each entry is a separator line, a timestamp line with Text1, and Text2 only when it is not
    ''' empty. Any exception is swallowed so a failed log write never breaks the caller.
    ''' </summary>
    Public Sub WriteErrToFile(Text1 As String, Optional Text2 As String = "")
        'Zapisovanie chybovych hlasok do suboru
        Try
            Dim fw As IO.TextWriter = IO.File.AppendText(Application.StartupPath & "\DBBR.log")
            fw.WriteLine("--------------------------------------------------------")
            fw.WriteLine(Now().ToShortDateString & " " & Now().ToShortTimeString & " - " & Text1)
            If Text2 <> "" Then fw.WriteLine(Text2)
            fw.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the file exists and loads. Otherwise the function ends with the
    ''' default False and leaves every ByRef argument as it was.
    ''' </summary>
    Public Function ReadXMLSettings(ByVal XMLfile As String, ByRef DIR As String, ByRef USER As String, ByRef PWD As String, ByRef AUT As String, ByRef TempDir As String, ByRef DeleteBakFilesTempDir As String, ByRef SERVER As String, ByRef DB As String, ByRef ZIP As String) As Boolean
        Dim xml As XMLConf = New XMLConf
        If IO.File.Exists(XMLfile) Then
            xml = New XMLConf
            If xml.LoadXMLDoc(XMLfile) Then
                DIR = xml.ReadValue("DirBackUp")
                USER = xml.ReadValue("User")
                PWD = xml.ReadValue("Pwd")

                SERVER = xml.ReadValue("Server")
                ' A blank server falls back to the local SQLEXPRESS named instance.
                If SERVER = "" Then SERVER = ".\SQLEXPRESS"

                DB = xml.ReadValue("Database")
                If DB = "" Then
                    DB = "SVYDO"
                End If
                Dim c As Crypto = New Crypto("ds1mk2$ka5%sl&*6")

                ' Pwd is stored in its StringDecrypt input form, so the caller always gets the
                ' decrypted password.
                PWD = c.StringDecrypt(PWD)
                c = Nothing

                AUT = xml.ReadValue("Aut")

                TempDir = xml.ReadValue("TempDir")

                DeleteBakFilesTempDir = xml.ReadValue("DeleteBakFilesTempDir")
                Dim num As Integer
                ' Only whole values in range survive: "2" is kept, while "7", "abc" and a blank
                ' all become cDeleteNo.
                If DeleteBakFilesTempDir <> "" Then
                    If IsNumeric(DeleteBakFilesTempDir) Then
                        num = DeleteBakFilesTempDir
                        If Not (num >= 0 And num <= 3) Then
                            DeleteBakFilesTempDir = cDeleteNo
                        End If
                    Else
                        DeleteBakFilesTempDir = cDeleteNo
                    End If
                Else
                    DeleteBakFilesTempDir = cDeleteNo
                End If
                ZIP = xml.ReadValue("Zip")
                Select Case ZIP
                    Case "0", "1"
                    Case Else
                        ZIP = "0"
                End Select
                Return True
            End If

        End If
        xml = Nothing
    End Function

    Public Function WriteXMLSettingsDB(ByVal XMLfile As String, ByRef DIR As String, ByRef USER As String, ByRef PWD As String, AUT As String, TempDir As String, DeleteBakFilesTempDir As String, SERVER As String, DB As String, ZIP As String) As Boolean
        Dim xml As XMLConf

        ' A missing file is first created with an empty cfg root so the load below has something
        ' to read.
        If Not IO.File.Exists(XMLfile) Then
            Try
                xml = New XMLConf
                xml.CreateNewConf()
                xml.SaveXMLDoc(XMLfile)
            Catch ex As Exception

            End Try
            xml = Nothing
        End If

        xml = New XMLConf
        If Not xml.LoadXMLDoc(XMLfile) Then
            ' An unreadable file is started afresh like a missing one, so the settings are still saved.
            xml = New XMLConf
            ' A new instance is used so the document is empty when CreateNewConf adds its single
            ' cfg root; an XmlDocument accepts only one root element.
            xml.CreateNewConf()
        End If

        ' Each WriteValue updates the text of a direct child of cfg or adds that child.
        ' ReadXMLSettings passes the stored Pwd through StringDecrypt, so PWD is read back only
        ' after that step.
        xml.WriteValue("DirBackUp", DIR)
        xml.WriteValue("User", USER)
        xml.WriteValue("Pwd", PWD)
        xml.WriteValue("Aut", AUT)
        xml.WriteValue("TempDir", TempDir)
        xml.WriteValue("DeleteBakFilesTempDir", DeleteBakFilesTempDir)
        xml.WriteValue("Server", SERVER)
        xml.WriteValue("Database", DB)
        xml.WriteValue("Zip", ZIP)


        Try
            xml.SaveXMLDoc(XMLfile)
        Catch ex As Exception

        End Try
        xml = Nothing
        ' Save errors are caught above and only shown by SaveXMLDoc's message box, so this returns
        ' True whether or not the file was written.
        Return True
    End Function


    ''' <summary>
    ''' Runs a query against NazovDB, "Master" by default, and returns every row in one DataTable.
    ''' Connection or query errors reach the caller as exceptions.
    ''' </summary>
    Public Function RunDataReadQuery(que As String, Optional NazovDB As String = "Master") As DataTable
        Dim mConnString As String

        If gAutentif = cWinAut Then
            mConnString = "Data Source=" & gServer & ";Database=" & NazovDB & ";integrated security=SSPI;"
        Else
            mConnString = "Data Source=" & gServer & ";Database=" & NazovDB & ";User ID=" & gUser & ";Password=" & gPwd
        End If

        Using conn As SqlConnection = New SqlConnection(mConnString)
            Try
                Dim dt As New DataTable
                conn.Open()
                Using com As SqlCommand = New SqlCommand(que, conn)
                    com.CommandTimeout = 0
                    Dim adapter As New SqlDataAdapter(com)
                    adapter.Fill(dt)
                    Dim ds As New DataSet
                    ds.Tables.Add(dt)
                End Using
                Return dt
            Catch ex As Exception
                Throw ex
            Finally
                conn.Close()
            End Try
        End Using
    End Function


    ''' <summary>
    ''' Returns True on success; a failure always reaches the caller as an exception, so False is
    ''' never returned.
    ''' </summary>
    Public Function RunNonQuery(que As String, Optional NazovDB As String = "Master") As Boolean
        Dim mConnString As String

        If gAutentif = cWinAut Then
            mConnString = "Data Source=" & gServer & ";Database=" & NazovDB & ";integrated security=SSPI;"
        Else
            mConnString = "Data Source=" & gServer & ";Database=" & NazovDB & ";User ID=" & gUser & ";Password=" & gPwd
        End If

        Using conn As SqlConnection = New SqlConnection(mConnString)
            Try
                Dim dt As New DataTable
                conn.Open()
                Using com As SqlCommand = New SqlCommand(que, conn)
                    com.CommandTimeout = 0

                    com.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                Throw ex
            Finally
                conn.Close()
            End Try
        End Using
    End Function
End Module

Public Class CmdLineParams
    ' CmdLineParams provides the values of the
    ' Command Line Parameters as a Like to an
    ' array. Therefore the object is used in 
    ' the same manner as would be an array.
    '
    ' Unlike the orginal VB6 Command function
    ' this correctly handles quoted strings
    ' and quote characters (").
    '
    ' Like VB6 any parameter wihtout a value,
    ' or that is beyond the defined maximum
    ' will be set to an empty string.
    '
    ' To allow delayed loading, the command
    ' line parameters are parsed the first time
    ' they are accessed.

#Region "Declarations"
    Private ArgArray() As String
    Private NumArgs As Integer
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Scans the raw command line one character at a time. Spaces and tabs end an argument unless
    ''' it began with a double quote, and the quotes themselves are kept, so /x "a b" AUTO gives /x,
    ''' "a b" and AUTO.
    ''' </summary>
    Private Sub _GetArgs()
        Const MAX_ARGS As Integer = 20
        Dim cmdstring, c As String
        Dim CmdLen As Integer
        Dim i As Integer
        Dim InArg As Boolean
        Dim InQuote As Boolean

        NumArgs = 0
        cmdstring = Command$()
        CmdLen = Len(cmdstring)
        InArg = False
        InQuote = False
        For i = 1 To CmdLen
            c = Mid$(cmdstring, i, 1)
            If Not InArg Then 'look for the first / next parameter
                If (c <> " ") And (c <> Chr(9)) Then 'Chr(9) is "tab"
                    ' Parsing stops after 20 arguments; ArgArray has 21 slots, so the index never
                    ' goes out of range.
                    If NumArgs = MAX_ARGS Then Exit For 'Too many parameters
                    NumArgs = NumArgs + 1
                    InArg = True 'found a parameter
                    If c = """" Then 'if the 1st char of the parameter is a  
                        InQuote = True 'double-quote then note that it's quoted
                    End If
                    ' Slots start as Nothing, and concatenating Nothing with a character gives
                    ' just that character.
                    ArgArray(NumArgs - 1) = ArgArray(NumArgs - 1) & c
                End If
            Else 'we're inside a parameter
                If ((c = " ") Or (c = Chr(9))) And (Not InQuote) Then
                    InArg = False 'found the end of the parameter
                Else
                    ArgArray(NumArgs - 1) = ArgArray(NumArgs - 1) & c
                End If
                ' A quote toggles InQuote even inside an unquoted argument, so a later space in
                ' that argument is kept as part of it.
                If c = """" Then
                    InQuote = Not InQuote
                End If
            End If
        Next
    End Sub
#End Region

#Region "Public Methods"
    Public ReadOnly Property GetArray() As String()
        ' Get The Command Line Parameters
        ' as a string array
        Get
            Dim out() As String

            ' With no arguments the bounds are 0 To -1, which gives an empty array, so Main's For
            ' Each loop simply does nothing.
            ReDim out(0 To NumArgs - 1)
            Array.Copy(ArgArray, out, NumArgs)
            Return out
        End Get
    End Property

    Public Sub New()
        ' Bound 20 gives 21 slots, one more than MAX_ARGS.
        ReDim ArgArray(20)
        _GetArgs()
    End Sub
#End Region

    ' Return the value of a specific parameter
    ' parameters start at 0.
    Default Public ReadOnly Property Param(ByVal i As Integer) As String
        Get
            ' Indexes at or past NumArgs return "" instead of throwing.
            If i < NumArgs Then
                Return ArgArray(i)
            Else
                Return ""
            End If
        End Get
    End Property

    ' Return the number of parameters defined
    Public ReadOnly Property Count() As Integer
        Get
            Return NumArgs
        End Get
    End Property
End Class

''' <summary>
''' Describes one SQL Server instance as computer name, instance name and version; an empty instance
''' name stands for the default instance.
''' </summary>
Public Class ServerInstance
    Private Const SqlServerRegistryKey As String = "SOFTWARE\MICROSOFT\MICROSOFT SQL SERVER"
    Private Const ServerInstanceRegistryKey As String = "SOFTWARE\MICROSOFT\MICROSOFT SQL SERVER\INSTANCE NAMES\SQL"

    Public Property Server As String
        Get
            Return _Server
        End Get
        Private Set(ByVal value As String)
            _Server = value
        End Set
    End Property
    Private _Server As String

    Public Property Instance As String
        Get
            Return _Instance
        End Get
        Private Set(ByVal value As String)
            _Instance = value
        End Set
    End Property
    Private _Instance As String

    Public Property SVersion As System.Version
        Get
            Return _SVersion
        End Get
        Private Set(ByVal value As System.Version)
            _SVersion = value
        End Set
    End Property
    Private _SVersion As System.Version


    Public ReadOnly Property FullName As String
        Get
            ' With Server "PC", Instance "SQLEXPRESS" gives "PC\SQLEXPRESS", while an empty
            ' instance gives just "PC".
            Return Server & If(String.IsNullOrEmpty(Instance), String.Empty, "\" & Instance)
        End Get
    End Property

    Public ReadOnly Property FullNameVersion As String
        Get
            ' Adds the version in parentheses after padding; the parameterless constructors give
            ' "(0.0)".
            Return Server & If(String.IsNullOrEmpty(Instance), String.Empty, "\" & Instance) & "        (" & SVersion.ToString & ")"
        End Get
    End Property

    Public Sub New()
        Me.New(String.Empty)
    End Sub

    Public Sub New(ByVal server As String)
        Me.New(server, String.Empty)
    End Sub

    Public Sub New(ByVal server As String, ByVal instance As String)
        Me.New(server, instance, "0.0")
    End Sub

    ''' <summary>
    ''' The text must be a form that System.Version can parse, such as "0.0".
    ''' </summary>
    Public Sub New(ByVal server As String, ByVal instance As String, ByVal version As String)
        Me.New(server, instance, New System.Version(version))
    End Sub

    Public Sub New(ByVal server As String, ByVal instance As String, ByVal version As System.Version)
        Me.Server = server
        Me.Instance = instance
        Me.SVersion = version
    End Sub

    Public Shared Function GetLocalServerList() As List(Of ServerInstance)
        Dim Instances As New List(Of ServerInstance)
        Dim ServerName = My.Computer.Name
        Using RegServerKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ServerInstanceRegistryKey)
            If Not RegServerKey Is Nothing Then
                ' Each value name under the registry key is an instance name, and its data is the
                ' registry folder name used to find that instance's Setup key.
                For Each instance As String In RegServerKey.GetValueNames
                    Dim versionKey = String.Format("{0}\{1}\Setup", SqlServerRegistryKey, RegServerKey.GetValue(instance))
                    Using RegVersionKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(versionKey)
                        If Not RegVersionKey Is Nothing Then
                            Dim versionText As String = RegVersionKey.GetValue("Version")
                            Dim edition As String = RegVersionKey.GetValue("Edition")
                            ' MSSQLSERVER is the default instance, so it is stored with an empty
                            ' name and FullName becomes just the computer name.
                            Instances.Add(New ServerInstance(ServerName, If(instance = "MSSQLSERVER", String.Empty, instance), versionText))
                        End If
                    End Using
                Next
            End If
        End Using
        Return Instances
    End Function
End Class

''' <summary>
''' Wraps an XmlDocument with one root element. ReadValue finds a name anywhere below the root,
''' while WriteValue looks only at direct children of the given node.
''' </summary>
Public Class XMLConf
    Private doc As New System.Xml.XmlDocument
    Public root As System.Xml.XmlElement
    Public Function LoadXMLDoc(ByVal xmlfilepath As String) As Boolean
        Try
            doc.Load(xmlfilepath)
            ' root stays Nothing until a load succeeds or CreateNewConf runs; ReadValue and
            ' WriteValue then return "" and False.
            root = doc.DocumentElement
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function SaveXMLDoc(ByVal xmlfilepath As String) As Boolean
        Try
            doc.Save(xmlfilepath)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function SelectNodes(xpath As String) As System.Xml.XmlNodeList
        Return root.SelectNodes(xpath)
    End Function

    Public Function ReadValueXPath(ByVal xpath As String, Optional ByVal n As System.Xml.XmlNode = Nothing) As String
        Dim out As String = ""
        If n Is Nothing Then n = root
        If Not n Is Nothing Then
            Dim xn As System.Xml.XmlNode = n.SelectSingleNode(xpath)
            If Not xn Is Nothing AndAlso Not xn.FirstChild Is Nothing Then
                ' Value is Nothing when the first child is an element, so If turns that into "".
                out = If(xn.FirstChild.Value, "")
            End If
        End If

        Return out
    End Function

    Public Function ReadValue(ByVal elementname As String) As String
        Dim out As String = ""
        If Not root Is Nothing Then
            ' GetElementsByTagName searches all descendants, and only the first match in document
            ' order is read.
            Dim ns As System.Xml.XmlNodeList = root.GetElementsByTagName(elementname)
            If Not ns Is Nothing AndAlso ns.Count > 0 Then
                Dim n As System.Xml.XmlNode = ns.Item(0)
                If Not n.FirstChild Is Nothing Then
                    out = If(n.FirstChild.Value, "")
                End If
            End If
        End If

        Return out
    End Function

    Public Function WriteValue(elementname As String, value As String, Optional ByVal n As System.Xml.XmlNode = Nothing) As Boolean
        If n Is Nothing Then n = root
        If n Is Nothing Then
            Return False
        Else
            ' A plain name used as XPath matches only a direct child of n.
            Dim ns As System.Xml.XmlNode = n.SelectSingleNode(elementname)
            If Not ns Is Nothing Then
                If Not ns.FirstChild Is Nothing Then
                    If ns.FirstChild.NodeType = System.Xml.XmlNodeType.Text Then
                        ns.FirstChild.Value = value
                        Return True
                    Else
                        ' When the first child is not text, the new text is appended after the
                        ' existing children instead of replacing them.
                        Dim xn As System.Xml.XmlText = doc.CreateTextNode(value)
                        ns.AppendChild(xn)
                        Return True
                    End If
                Else
                    Dim xn As System.Xml.XmlText = doc.CreateTextNode(value)
                    ns.AppendChild(xn)
                    Return True
                End If
            Else
                Return AddNewTextValue(elementname, value, n)
            End If
        End If
    End Function

    Private Function AddNewTextValue(elementname As String, value As String, Optional ByVal n As System.Xml.XmlNode = Nothing) As Boolean
        If n Is Nothing Then n = root
        Dim e As System.Xml.XmlElement = doc.CreateElement(elementname)
        Dim xn As System.Xml.XmlText = doc.CreateTextNode(value)
        Try
            e.AppendChild(xn)
            n.AppendChild(e)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    Public Function AddNewNode(name As String, Optional ByVal n As System.Xml.XmlNode = Nothing) As System.Xml.XmlNode
        If n Is Nothing Then n = root
        If Not n Is Nothing Then
            Dim e As System.Xml.XmlElement = doc.CreateElement(name)
            n.AppendChild(e)
            Return e
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns False, the default value, when nothing matches the xpath.
    ''' </summary>
    Public Function Delete(ByVal xpath As String) As Boolean
        Dim n As System.Xml.XmlNode = root.SelectSingleNode(xpath)
        If Not n Is Nothing Then
            n.RemoveAll()
            n.ParentNode.RemoveChild(n)
            Return True
        End If

    End Function


    Public Sub New()

    End Sub
    ''' <summary>
    ''' The document gets a single empty root named cfg, which is the parent WriteValue adds
    ''' settings to.
    ''' </summary>
    Public Sub CreateNewConf()
        doc.AppendChild(doc.CreateElement("cfg"))
        root = doc.DocumentElement
    End Sub
End Class
