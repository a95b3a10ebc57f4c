' Shared plumbing for the Windows Forms client: it translates form captions through a dictionary,
' saves the application XML settings, appends to log files, shows library errors, fills lookup
' edit boxes, exports tables and checks a user's rights on employee records. Every lookup follows
' the same path. A CalriTro ...Op class is created by name and loads rows with a filter. A single
' match fills the edit box; otherwise a chooser form located by name is opened and the chosen
' object's properties are copied back. Exports ask for a file, confirm and delete an existing one,
' then pass the table to CExportXlsTxt or CExportDocTxt. Most methods read
' Main.GlobalLib.Nastavenia or Main.GlobalLib.DBConnection, so that shared state must be set up
' before they are called, and Option Compare Text makes the string comparisons and the InStr,
' InStrRev, Replace and Split calls here case-insensitive.
Option Compare Text
Imports System.Web
Imports System.Xml

''' <summary>
''' Instances carry the fonts, the message texts and the translation and XML-settings helpers, while
''' the lookup, export, log, rights and update helpers are Shared and are called without an
''' instance.
''' </summary>
Public Class CGlobalFrm
    Public Texts As New CMsgText
    ''' <summary>
    ''' Period kinds with explicit numbers; eIne jumps to 10, so code that stores or compares these
    ''' values must use the numbers given here rather than positions in the list.
    ''' </summary>
    Public Enum eTypObdobia
        eDatumOdDo = 0
        eDatum = 1
        eRok = 2
        eRokMesiac = 3
        ePolrok = 4
        eKvartal = 5
        eIne = 10
    End Enum
    Public Enum eVolanie
        eUzav = 0 'kedy sa bude volat pomocny report uzavierky
        eDoch = 1 'kedy nesmie byt volany report uzavierky
        eUzavRozs = 2
    End Enum
    ''' <summary>
    ''' Returns the X at which text drawn with font f ends flush with the right edge x + w. The
    ''' measured width is rounded up before subtracting, so a fractional width cannot push the end
    ''' past the edge: for x = 10, w = 100 and a measured width of 37.4 the result is 10 + 100 - 38
    ''' = 72.
    ''' </summary>
    Public Shared Function VratXZarovnanieVpravo(x As Single, w As Single, g As Graphics, f As Font, text As String) As Integer
        Dim velkostTextu As New SizeF
        velkostTextu = g.MeasureString(text, f)
        Return CInt(x + w - System.Math.Ceiling(CDbl(velkostTextu.Width)))
    End Function
    ''' <summary>
    ''' Returns the X that centres the measured text in the band from x to x + w: for x = 10, w =
    ''' 100 and a width of 40 it gives 10 + (100 - 40) / 2 = 40. Text wider than w yields a value
    ''' left of x, and CInt rounds halves to even, so 39.5 becomes 40 and 38.5 becomes 38.
    ''' </summary>
    Public Shared Function VratXZarovnanieStred(x As Single, w As Single, g As Graphics, f As Font, text As String) As Integer
        Dim velkostTextu As New SizeF
        velkostTextu = g.MeasureString(text, f)
        Return CInt(x + ((w - velkostTextu.Width) / 2))
    End Function
    ''' <summary>
    ''' These fields are declared without As, so they are typed Object and used late-bound; as
    ''' instance fields they are built anew, with fresh Font objects, each time a CGlobalFrm is
    ''' created.
    ''' </summary>
    Public gFontHlavUdajovA12B = New Font("Arial", 12, FontStyle.Bold)
    Public gFontUdajovA12 = New Font("Arial", 12)
    Public gFontHlavUdajovAN12B = New Font("Arial Narrow", 12, FontStyle.Bold)
    Public gFontUdajovAN12 = New Font("Arial Narrow", 12)
    Public gFontHlavUdajovA10B = New Font("Arial", 10, FontStyle.Bold)
    Public gFontUdajovA10 = New Font("Arial", 10)
    Public gFontHlavUdajovAN10B = New Font("Arial Narrow", 10, FontStyle.Bold)
    Public gFontUdajovAN10 = New Font("Arial Narrow", 10)
    Public gFontUdajovA10BI = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)
    Public gFontHlavUdajovA8B = New Font("Arial", 8, FontStyle.Bold)
    Public gFontUdajovA8 = New Font("Arial", 8)
    Public gFontHlavUdajovAN8B = New Font("Arial Narrow", 8, FontStyle.Bold)
    Public gFontUdajovAN8 = New Font("Arial Narrow", 8)
    Public gFontHlavUdajovA7B = New Font("Arial", 7, FontStyle.Bold)
    Public gFontUdajovA7 = New Font("Arial", 7)
    Public gFontHlavUdajovAN7B = New Font("Arial Narrow", 7, FontStyle.Bold)
    Public gFontUdajovAN7 = New Font("Arial Narrow", 7)
    Public gFontHlavUdajovA6B = New Font("Arial", 6, FontStyle.Bold)
    Public gFontUdajovA6 = New Font("Arial", 6)
    Public gFontHlavUdajovAN6B = New Font("Arial Narrow", 6, FontStyle.Bold)
    Public gFontUdajovAN6 = New Font("Arial Narrow", 6)

    ''' <summary>
    ''' Report heading fonts, built the same way as the fields above, with sizes from 9 to 14
    ''' points.
    ''' </summary>
    Public gFontHlavZostavy = New Font("Arial", 10, FontStyle.Regular)
    Public gFontNadpis1Zostavy = New Font("Arial", 13, FontStyle.Bold)
    Public gFontNadpis2Zostavy = New Font("Arial", 10, FontStyle.Bold)
    Public gFontHlavVlastnik = New Font("Arial", 11, FontStyle.Bold)
    Public gFontHlavVlastnikMaly = New Font("Arial", 9, FontStyle.Regular)
    Public gFontHlavVelky = New Font("Arial", 14, FontStyle.Bold)

#Region " JAZYKOVÁ VERZIA "
    Public Const MsgVbCrLf As String = "/n"

    ''' <summary>
    ''' Help file path taken from the folder holding the running executable, computed once when the
    ''' instance is created.
    ''' </summary>
    Public AppHelpPath = Application.StartupPath + "\Svydo.chm"
    ''' <summary>
    ''' Character sets for input checks; the float set lists both '.' and ',', so either decimal
    ''' separator is among the accepted characters.
    ''' </summary>
    Public Const AcceptIntNumber As String = "0123456789"
    Public Const AcceptFloatNumber As String = "0123456789.,"
    Public Const AcceptLowerString As String = "abcdefghijklmnopqrstuvwzxy"
    Public Const AcceptUpperString As String = "ABCDEFGHIJKLMNOPQRSTUVWZXY"

    ''' <summary>
    ''' Translation runs only when the configured language is not SK; under Option Compare Text the
    ''' test ignores case, so "sk" also leaves the form exactly as designed.
    ''' </summary>
    Public Sub JazykovaVerzia(ByRef Frm As Form) ' prekladova funkcia formulara
        If Main.GlobalLib.Nastavenia.Language <> "SK" Then
            PrelozPrvkyFormulara2(Frm)
        End If
    End Sub
    ''' <summary>
    ''' Translates the window title, then every top-level control and, when the form has a classic
    ''' MainMenu, every top-level menu item; deeper controls and submenus are reached through the
    ''' recursion in PrelozPrvky and PrelozMenu. A Nothing form is ignored.
    ''' </summary>
    Private Sub PrelozPrvkyFormulara2(ByRef Frm As Form)
        Dim cntrl As Object ' prelozi veznam prvkov vo formulari
        Dim Mn As MenuItem

        If Frm Is Nothing Then Exit Sub
        Frm.Text = Main.GlobalLib.PrelozTextSlovnik(Frm.Text)

        For Each cntrl In Frm.Controls
            PrelozPrvky(Frm, cntrl, Main.GlobalLib.dsSlovnik)
        Next
        If Frm.Menu IsNot Nothing Then
            For Each Mn In Frm.Menu.MenuItems
                PrelozMenu(Frm.Name, Mn, Main.GlobalLib.dsSlovnik)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Translates one control according to its type and recurses into the children of TabPage,
    ''' TabControl, Panel and GroupBox. Each branch ends with Exit Sub, so the first matching type
    ''' wins, and a control of any type not listed here is skipped together with everything inside
    ''' it. Blank captions are not sent to the dictionary, except for cmdZrus and the netBrowseDet
    ''' buttons.
    ''' </summary>
    Private Sub PrelozPrvky(ByVal frm As Form, ByVal obj As Object, ByRef ds As DataSet)
        Dim subobj As Object
        If TypeOf (obj) Is Label Or TypeOf (obj) Is RadioButton Or TypeOf (obj) Is Button Or TypeOf (obj) Is CheckBox Then
            If TypeOf (obj) Is Button Then
                ' The button named cmdPotvrd keeps its designer caption, while cmdZrus is
                ' translated without the empty-text check the other buttons get; both name
                ' comparisons ignore case.
                If obj.name = "cmdPotvrd" Then
                    Exit Sub
                ElseIf obj.name = "cmdZrus" Then
                    obj.text = Main.GlobalLib.PrelozTextSlovnik(obj.text)
                    Exit Sub
                End If
            End If
            If obj.text <> "" Then
                obj.text = Main.GlobalLib.PrelozTextSlovnik(obj.text)
            End If
            Exit Sub
        End If
        ' These two control types are translated through their cbtext and rbtext properties
        ' instead of Text.
        If TypeOf (obj) Is ControlLib.netCheckBox Then
            If obj.cbtext <> "" Then
                obj.cbtext = Main.GlobalLib.PrelozTextSlovnik(obj.cbtext)
            End If
            Exit Sub
        End If
        If TypeOf (obj) Is ControlLib.CARadioButton Then
            If obj.rbtext <> "" Then
                obj.rbtext = Main.GlobalLib.PrelozTextSlovnik(obj.rbtext)
            End If
            Exit Sub
        End If
        ' TabPage and GroupBox translate their own caption and then their children, whereas
        ' TabControl and Panel only pass the walk on to their children.
        If TypeOf (obj) Is TabPage Then
            If obj.text <> "" Then
                obj.text = Main.GlobalLib.PrelozTextSlovnik(obj.text)
            End If
            For Each subobj In obj.controls
                PrelozPrvky(frm, subobj, ds)
            Next
            Exit Sub
        End If
        If TypeOf (obj) Is TabControl Then
            For Each subobj In obj.controls
                PrelozPrvky(frm, subobj, ds)
            Next
            Exit Sub
        End If
        If TypeOf (obj) Is Panel Then
            For Each subobj In obj.controls
                PrelozPrvky(frm, subobj, ds)
            Next
            Exit Sub
        End If
        If TypeOf (obj) Is GroupBox Then
            If obj.text <> "" Then
                obj.text = Main.GlobalLib.PrelozTextSlovnik(obj.text)
            End If
            For Each subobj In obj.controls
                PrelozPrvky(frm, subobj, ds)
            Next
            Exit Sub
        End If
        ' The six command buttons of a netBrowseDet are translated directly, with no empty-text
        ' check; other children of that control are not visited.
        If TypeOf (obj) Is ControlLib.netBrowseDet Then
            obj.ButtonVybrat.Text = Main.GlobalLib.PrelozTextSlovnik(obj.ButtonVybrat.Text)
            obj.ButtonVlozit.Text = Main.GlobalLib.PrelozTextSlovnik(obj.ButtonVlozit.Text)
            obj.ButtonOpravit.Text = Main.GlobalLib.PrelozTextSlovnik(obj.ButtonOpravit.Text)
            obj.ButtonOdstranit.Text = Main.GlobalLib.PrelozTextSlovnik(obj.ButtonOdstranit.Text)
            obj.ButtonFilterOn.Text = Main.GlobalLib.PrelozTextSlovnik(obj.ButtonFilterOn.Text)
            obj.ButtonZrusit.Text = Main.GlobalLib.PrelozTextSlovnik(obj.ButtonZrusit.Text)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Translates a menu entry and then recurses into its submenu items. Entries whose text is "-"
    ''' keep it, and only CAMenuItem instances are renamed, but the recursion runs for every item,
    ''' so CAMenuItem children beneath a plain MenuItem are still reached.
    ''' </summary>
    Private Sub PrelozMenu(ByVal form As String, ByVal mn As Object, ByVal ds As DataSet)
        Dim item As MenuItem
        If mn.Text <> "-" Then
            If TypeOf (mn) Is CAMenuItem Then
                mn.text = Main.GlobalLib.PrelozTextSlovnik(mn.Text)
            End If
        End If
        For Each item In mn.MenuItems
            PrelozMenu(form, item, ds)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Shows message 110 with the connection error text and appends the same text to Svydo.log
    ''' under the source tag CONNERR.
    ''' </summary>
    Public Sub ZobrazChybuConnection(ByVal Err As String)
        CMsgText.MessageWDS("110", Err)
        WriteErrToFile("CONNERR", Err)
    End Sub
#Region " XMLConfig "
    ''' <summary>
    ''' Saves the in-memory settings from Main.GlobalLib.Nastavenia into the application XML file
    ''' and returns whether the save succeeded. When no path is configured or the file is gone, a
    ''' fresh document is first created in the SVYDO folder under local application data and its
    ''' path stored back into the settings, so later calls reuse that file. ZobrazOznam governs only
    ''' the error messages; the notice about a newly created file appears regardless.
    ''' </summary>
    Public Function WriteXMLSettingsAPP(ByVal ZobrazOznam As Boolean) As Boolean
        Dim xmlConf As XMLConf
        Dim PathXml As String = Main.GlobalLib.Nastavenia.SuborConfigXMLApp
        Dim sPwdMail As String

        ' Or evaluates both sides; File.Exists returns False for an empty path instead of
        ' throwing, so an empty setting also takes the create branch.
        If Not System.IO.File.Exists(PathXml) Or PathXml = "" Then
            Try
                xmlConf = New XMLConf
                PathXml = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\SVYDO\"
                If Not System.IO.Directory.Exists(PathXml) Then
                    ' CreateDirectory receives a relative name, so the process current directory
                    ' is first moved to local application data, and that change stays in effect
                    ' for the rest of the process.
                    System.IO.Directory.SetCurrentDirectory(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
                    System.IO.Directory.CreateDirectory("SVYDO")
                End If
                ' The new document is saved at once so that LoadXMLDoc below has a file to open;
                ' any failure during creation returns False before a single setting is written.
                xmlConf.CreateNewConf()
                xmlConf.SaveXMLDoc(PathXml + "SvydoApp.xml")
                CMsgText.MessageWDS("173", "Aplikačný", "SvydoApp.xml", PathXml)
                PathXml = PathXml + "SvydoApp.xml"
                Main.GlobalLib.Nastavenia.SuborConfigXMLApp = PathXml
            Catch ex As Exception
                If ZobrazOznam Then CMsgText.MessageWDS("176", "aplikačného", "SvydoApp.xml", ex.Message)
                WriteErrToFile("CGF-WXMLSAPPCR", ex.Message)
                Return False
            End Try
            xmlConf = Nothing
        End If
        ' All keys are written into the loaded document in memory and reach disk together in the
        ' one SaveXMLDoc call at the end.
        xmlConf = New XMLConf
        xmlConf.LoadXMLDoc(PathXml)
        ' zapisat do xml
        xmlConf.WriteValue("Login", Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.Login)
        ' LastUpdate is stored only when it parses as a date; anything else is saved as an empty
        ' string, which KontrolaUpdate later treats as no recorded update.
        If IsDate(Main.GlobalLib.Nastavenia.LastUpdate) Then
            xmlConf.WriteValue("LastUpdate", Main.GlobalLib.Nastavenia.LastUpdate)
        Else
            xmlConf.WriteValue("LastUpdate", "")
        End If
        xmlConf.WriteValue("DirExport", Main.GlobalLib.Nastavenia.DirExport)
        xmlConf.WriteValue("DirExportPAM", Main.GlobalLib.Nastavenia.DirExportPAM)
        xmlConf.WriteValue("DirBackup", Main.GlobalLib.Nastavenia.AdresarZalohaDB)
        xmlConf.WriteValue("ZipZalohaDB", Main.GlobalLib.Nastavenia.ZipZalohaDB)
        xmlConf.WriteValue("ProtSpr", Main.GlobalLib.Nastavenia.ProtSpr)
        xmlConf.WriteValue("SablPrikNadcas", Main.GlobalLib.Nastavenia.SablPrikNadcas)
        xmlConf.WriteValue("DirPrikNadcas", Main.GlobalLib.Nastavenia.DirPrikNadcas)
        xmlConf.WriteValue("SprDirSablonyExcel", Main.GlobalLib.Nastavenia.SprDirSablonyExcel)
        ' MAIL
        xmlConf.WriteValue("MailSMTP", Main.GlobalLib.Nastavenia.MailSMTP)
        xmlConf.WriteValue("MailOdos", Main.GlobalLib.Nastavenia.MailOdos)
        xmlConf.WriteValue("MailOver", Main.GlobalLib.Nastavenia.MailOver)
        xmlConf.WriteValue("MailOverKonto", Main.GlobalLib.Nastavenia.MailOverKonto)
        sPwdMail = ""
        ' The mail password goes through CodeDecodePwdMail with True before being written, so the
        ' file holds the converted form rather than the value kept in memory.
        sPwdMail = CalriTro.CGlobalLibrary.CodeDecodePwdMail(True, Main.GlobalLib.Nastavenia.MailOverPwd)
        xmlConf.WriteValue("MailOverPwd", sPwdMail)
        xmlConf.WriteValue("MailPort", Main.GlobalLib.Nastavenia.MailPort)
        xmlConf.WriteValue("MailUseSSL", Main.GlobalLib.Nastavenia.MailUseSSL)
        xmlConf.WriteValue("MailPrehPrit", Main.GlobalLib.Nastavenia.MailPrehPrit)
        xmlConf.WriteValue("MailPrehNeskPrich", Main.GlobalLib.Nastavenia.MailPrehNeskPrich)
        xmlConf.WriteValue("MailOSChyby", Main.GlobalLib.Nastavenia.MailOSChyby)
        xmlConf.WriteValue("AutUpdate", Main.GlobalLib.Nastavenia.AutUpdate)

        xmlConf.WriteValue("ExcelEn", Main.GlobalLib.Nastavenia.ExcelEn)
        xmlConf.WriteValue("LogSpr", Main.GlobalLib.Nastavenia.LogSpr)
        xmlConf.WriteValue("LogSprFile", Main.GlobalLib.Nastavenia.LogSprFile)
        xmlConf.WriteValue("LogAutCD", Main.GlobalLib.Nastavenia.LogAutCD)
        xmlConf.WriteValue("ZaltaZo", Main.GlobalLib.Nastavenia.ZaltaZo)
        xmlConf.WriteValue("AutPrintIn", Main.GlobalLib.Nastavenia.AutPrintIn)

        ' Window position and size are written as text through CStr; for these integers that
        ' yields plain digits.
        xmlConf.WriteValue("FTop", CStr(Main.GlobalLib.Nastavenia.NastaveniaFrm.Top))
        xmlConf.WriteValue("FLeft", CStr(Main.GlobalLib.Nastavenia.NastaveniaFrm.Left))
        xmlConf.WriteValue("FHeight", CStr(Main.GlobalLib.Nastavenia.NastaveniaFrm.Height))
        xmlConf.WriteValue("FWidth", CStr(Main.GlobalLib.Nastavenia.NastaveniaFrm.Width))

        xmlConf.WriteValue("WinAuthLocalEnable", Main.GlobalLib.Nastavenia.WinAuthLocalEnable)
        xmlConf.WriteValue("WinAuthLocalUse", Main.GlobalLib.Nastavenia.WinAuthLocalUse)

        ' ZobrazOznam again decides whether the failure message appears; False is returned either
        ' way.
        If Not xmlConf.SaveXMLDoc(PathXml) Then
            If ZobrazOznam Then CMsgText.MessageWDS("176", "aplikačného", "SvydoApp.xml")
            Return False
        Else
            xmlConf = Nothing
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes a single key/value pair into the application XML file, creating the file exactly as
    ''' WriteXMLSettingsAPP does but without any message. Returns False when creation or saving
    ''' fails; each call loads and saves the whole document once.
    ''' </summary>
    Public Function WriteAppXML(ByVal Nastavenie As String, ByVal Hodnota As String) As Boolean
        Dim PathXml As String = Main.GlobalLib.Nastavenia.SuborConfigXMLApp

        If Not System.IO.File.Exists(PathXml) Or PathXml = "" Then
            Try
                Dim xmlConf As XMLConf
                xmlConf = New XMLConf
                PathXml = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\SVYDO\"
                If Not System.IO.Directory.Exists(PathXml) Then
                    System.IO.Directory.SetCurrentDirectory(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
                    System.IO.Directory.CreateDirectory("SVYDO")
                End If
                xmlConf.CreateNewConf()
                xmlConf.SaveXMLDoc(PathXml + "SvydoApp.xml")
                PathXml = PathXml + "SvydoApp.xml"
                Main.GlobalLib.Nastavenia.SuborConfigXMLApp = PathXml
            Catch ex As Exception
                WriteErrToFile("CGF-WAPPXML", ex.Message)
                Return False
            End Try
        End If
        Dim xmlConfig As XMLConf
        xmlConfig = New XMLConf
        xmlConfig.LoadXMLDoc(PathXml)
        xmlConfig.WriteValue(Nastavenie, Hodnota)
        If Not xmlConfig.SaveXMLDoc(PathXml) Then
            Return False
        Else
            Return True
        End If
    End Function

#End Region

#Region " Error Message "

    ''' <summary>
    ''' Central handler for library exceptions. It logs the exception under its BaseSource, shows a
    ''' message chosen by the SQL Server error number and restores the cursor that was active on
    ''' entry. Numbers 547 (constraint conflict) and 2627 (unique key violation) get fixed messages
    ''' with InfoText in parentheses. Any other number shows the raw text, prefixed by InfoText in
    ''' brackets when set, so InfoText LastBilan gives "[LastBilan] " followed by the message.
    ''' </summary>
    Public Overloads Shared Function MessageException(ByVal excp As CalriTro.CDSException) As MsgBoxResult
        ' error z kniznice kedy sa udalost vyvola
        Dim sCursor As Cursor
        ' The current cursor is saved and the arrow shown while the message box is up, then the
        ' saved cursor is put back at the end.
        sCursor = Cursor.Current
        WriteErrToFile(excp.BaseSource, excp.Message)
        Cursor.Current = Cursors.Default
        Select Case excp.Number
            Case 547    'SQL Klauzulta
                CMsgText.MessageWDS("114", "(" & excp.InfoText & ")")
            Case 2627   'Unique Index Constraint
                CMsgText.MessageWDS("113", "(" & excp.InfoText & ")")
            Case Else
                Dim mess As String
                If excp.InfoText = "" Then
                    mess = excp.Message
                Else
                    mess = "[" & excp.InfoText & "] " & excp.Message
                End If
                MsgBox(mess, MsgBoxStyle.Critical, "SVYDO")
        End Select
        Cursor.Current = sCursor
    End Function

#End Region

#Region " Save Error Report "

    ''' <summary>
    ''' Appends a three-line entry (time and source, the error text, a row of asterisks) to
    ''' Svydo.log in the folder of the application XML file, or in the program folder when no XML
    ''' path is set. The whole body is inside Try with an empty Catch, so a failed write never
    ''' reaches the caller.
    ''' </summary>
    Public Overloads Shared Sub WriteErrToFile(ByVal source As String, ByVal err As String)
        Try
            Dim PathXml As String = Main.GlobalLib.Nastavenia.SuborConfigXMLApp
            Dim sTime As String
            If PathXml <> "" Then
                PathXml = VratAdresarSuboru(PathXml)
            Else
                PathXml = System.Windows.Forms.Application.StartupPath + "\"
            End If
            Dim objWrite As IO.StreamWriter = IO.File.AppendText(PathXml + "Svydo.log")
            sTime = Now.ToString
            objWrite.WriteLine(sTime + " -------------- " + source)
            objWrite.WriteLine(err)
            objWrite.WriteLine("******************************************************")
            objWrite.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same target file as WriteErrToFile, but the text is appended as one line with no timestamp
    ''' or separator.
    ''' </summary>
    Public Shared Sub WriteTextToFile(ByVal t As String)
        Try
            Dim PathXml As String = Main.GlobalLib.Nastavenia.SuborConfigXMLApp
            If PathXml <> "" Then
                PathXml = VratAdresarSuboru(PathXml)
            Else
                PathXml = System.Windows.Forms.Application.StartupPath + "\"
            End If
            Dim objWrite As IO.StreamWriter = IO.File.AppendText(PathXml + "Svydo.log")
            objWrite.WriteLine(t)
            objWrite.Close()
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns the path up to and including the last backslash: "C:\a\b.xml" gives "C:\a\". A path
    ''' with no backslash gives InStrRev 0 and so an empty string, which makes the log helpers write
    ''' a relative "Svydo.log" in the current directory.
    ''' </summary>
    Public Shared Function VratAdresarSuboru(ByVal cesta As String) As String
        Return Mid(cesta, 1, InStrRev(cesta, "\"))
    End Function
    ''' <summary>
    ''' Strips the folder and the last extension: "C:\a\b.c.dbf" becomes "b.c". The name must
    ''' contain a dot, because without one Left receives -1 and raises an exception.
    ''' </summary>
    Public Shared Function VratLenNazovSuboru(ByVal cesta As String) As String
        Dim s As String
        s = Mid(cesta, InStrRev(cesta, "\") + 1)
        Return Left(s, InStrRev(s, ".") - 1)
    End Function

#Region " PaM "
    ' zapise riadok do suboru TXT alebo XLS
    Public Shared Function WritePAMLineToFile(ByVal riadok As String, ByVal subor As String, ByVal typ As CalriTro.CPaM.TypPAM, Optional ByVal conn As Object = Nothing) As String
        ' Writes one export line in the form the target type needs and returns an error text,
        ' where an empty string means success. DatalockSpin runs riadok as an OLE DB command
        ' against the folder holding subor, Athos splits it on "|" into exactly four values
        ' written as separate lines, and every other type appends riadok unchanged.
        Select Case typ
            Case CalriTro.CPaM.TypPAM.DatalockSpin
                ' The Visual FoxPro OLE DB provider takes a folder as its data source, so only the
                ' directory part of subor enters the connection string; Open sits outside the Try,
                ' so a connection failure propagates to the caller.
                Dim connString As String = "Provider=VFPOLEDB.1;Data Source=" & VratAdresarSuboru(subor) & ";"
                Dim CN As New System.Data.OleDb.OleDbConnection(connString)
                CN.Open()

                ' The placeholder [*xxx*] in the command is replaced by the bare table name from
                ' subor, so for "X:\exp\tab.dbf" it becomes "tab".
                riadok = Replace(riadok, "[*xxx*]", VratLenNazovSuboru(subor))
                Try
                    Dim myCmd As New System.Data.OleDb.OleDbCommand(riadok, CN)
                    myCmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Command errors are shown in a message box and not returned; this branch
                    ' reaches the end without a Return, so the function result stays Nothing.
                    MsgBox(ex.Message)
                End Try

                CN.Close()
                CN = Nothing
            Case CalriTro.CPaM.TypPAM.Athos
                Dim writer As IO.TextWriter
                Dim src() As String
                Dim i As Integer

                Try
                    writer = IO.File.AppendText(subor)
                    ' A line "a|b| |d" splits into four parts and writes the lines a, b and d,
                    ' skipping the blank one; a line with three or five parts writes nothing and
                    ' returns the abort text, though AppendText has already created the file if it
                    ' was missing.
                    src = Split(riadok, "|")
                    If src.Length() = 4 Then
                        For i = 0 To src.Length() - 1
                            If Trim(src(i)) <> "" Then
                                writer.WriteLine(src(i))
                            End If
                        Next
                    Else
                        writer.Close()
                        Return "Prerušenie exportu - chybný počet hodnôt v riadku: " + riadok
                    End If
                    writer.Close()
                    Return ""
                Catch ex As Exception
                    Return ex.Message
                End Try
            Case Else
                Try
                    Dim writer As IO.StreamWriter
                    writer = IO.File.AppendText(subor)
                    writer.WriteLine(riadok)
                    writer.Close()
                    Return ""
                Catch e As Exception
                    Return e.Message
                End Try
        End Select
    End Function
#End Region

    ' zapis do logu
    Public Shared Sub DeleteLogFile()
        Dim dCredat As Date
        ' Deletes the log file when logging is on and its last write falls on any day other than
        ' today, so the file only ever holds the current day's entries. Only year, month and day
        ' are compared, and errors while reading the time or deleting are ignored.
        If Main.GlobalLib.Nastavenia.LogSpr = "1" Then
            If Main.GlobalLib.Nastavenia.LogSprFile <> "" Then
                If System.IO.File.Exists(Main.GlobalLib.Nastavenia.LogSprFile) Then
                    Try
                        dCredat = System.IO.File.GetLastWriteTime(Main.GlobalLib.Nastavenia.LogSprFile)
                        dCredat = CDate(dCredat.ToString)
                        If (Not (Year(dCredat) = Year(Today) And Month(dCredat) = Month(Today) And DateAndTime.Day(dCredat) = DateAndTime.Day(Today))) Then
                            System.IO.File.Delete(Main.GlobalLib.Nastavenia.LogSprFile)
                        End If
                    Catch
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends one line to the log file named in the settings, only when a name is set and logging
    ''' is "1"; write errors are dropped.
    ''' </summary>
    Public Shared Sub WriteLogFile(ByVal T1 As String)
        If Main.GlobalLib.Nastavenia.LogSprFile <> "" Then
            If Main.GlobalLib.Nastavenia.LogSpr = "1" Then
                Try
                    Dim fs As System.IO.StreamWriter
                    fs = System.IO.File.AppendText(Main.GlobalLib.Nastavenia.LogSprFile)
                    fs.WriteLine(T1)
                    fs.Close()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes an HH:mm:ss.fff timestamp line and then the text to StravaLog_ plus the date as
    ''' yyyyMMdd in the program folder, so each calendar day starts a new file; errors are dropped.
    ''' </summary>
    Public Shared Sub WriteStravaLogFile(ByVal T1 As String)
        Try
            Dim fs As System.IO.StreamWriter
            fs = System.IO.File.AppendText(Application.StartupPath & "\StravaLog_" & Format(Today, "yyyyMMdd") & ".txt")
            fs.WriteLine(Format(Now, "HH:mm:ss.fff"))
            fs.WriteLine(T1)
            fs.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Stores a parameter through Main.GlobalLib.WriteDBParam and returns False after showing any
    ''' error. KodParam goes into InfoText so MessageException names the failing parameter, and
    ''' other exceptions are wrapped in a CDSException with source WriteDBParam so both kinds follow
    ''' the same display and logging path.
    ''' </summary>
    Public Shared Function WriteDBParamOznam(ByVal KodParam As String, ByVal hodnota As String) As Boolean
        Try
            Main.GlobalLib.WriteDBParam(KodParam, hodnota)
        Catch ex As CalriTro.CDSException
            ex.InfoText = KodParam
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, "WriteDBParam") With {.InfoText = KodParam})
            Cursor.Current = Cursors.Default
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes a parameter directly through a new ParamOp bound to the shared connection, calling
    ''' DeleteInsertRecord with its third argument True. The wait cursor is set before the work, and
    ''' errors are reported like in WriteDBParamOznam and turned into a False result.
    ''' </summary>
    Public Shared Function WriteDBParamServerTime(ByVal KodParam As String, ByVal hodnota As String) As Boolean
        Dim uloha As New CalriTro.ParamOp
        Dim Err As Boolean = False
        Cursor.Current = Cursors.WaitCursor
        uloha.Init(Main.GlobalLib.DBConnection)

        Try
            uloha.DeleteInsertRecord(KodParam, hodnota, True)
        Catch ex As CalriTro.CDSException
            ex.InfoText = KodParam
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            Err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, "WriteDBParamServerTime") With {.InfoText = KodParam})
            Cursor.Current = Cursors.Default
            Err = True
        End Try
        uloha = Nothing
        If Err Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Core lookup behind the edit-box helpers. Its direct phase, skipped when LenPriamoVyberZFrm
    ''' is True, loads the Op class named in TriedaOp with Where or MySQL and fills the box on
    ''' exactly one row. When nothing unique is found and neither IbaDoplnenieDoLabelu nor
    ''' BezZobrazeniaFrm stops early, it opens the form named in Formular and copies the chosen
    ''' object's properties back by name. True means a value was set, the box was cleared or the
    ''' form was only viewed.
    ''' </summary>
    Public Shared Function VyberZCiselnika(ByVal sender As Object, ByVal LenPriamoVyberZFrm As Boolean, ByRef netEditBox As Object,
                                           ByVal TriedaOp As String, ByVal Formular As String, ByVal DBTabNazov As String,
                                           ByVal Where As String,
                                           ByVal StlpecDBPreTextBox As String, ByVal StlpecDBPreLabel As String,
                                           ByVal PropertyPreTextBox As String, ByVal PropertyPreLabel As String,
                                           Optional ByVal HladajStlpecDB As String = "",
                                           Optional ByVal HladajHodnota As String = "",
                                           Optional ByVal TextLabelAkNicNenajde As String = "",
                                           Optional ByVal PriVybereAjEditacia As Boolean = False,
                                           Optional ByVal IbaDoplnenieDoLabelu As Boolean = False,
                                           Optional ByVal ZobrazFrmPrezentacne As Boolean = False,
                                           Optional ByRef VybranyObjekt As Object = Nothing,
                                           Optional ByRef WherePreFrm As String = "",
                                           Optional ByVal PrepisatTextBoxHodnotou As Boolean = False,
                                           Optional ByVal BezZobrazeniaFrm As Boolean = False,
                                           Optional ByVal OrderPreFrm As String = "",
                                           Optional ByVal MySQL As String = "") As Boolean
        ' vysledok starts False, so any path that never sets it returns False.
        Dim vysledok As Boolean
        ' The extra form filter is wrapped in parentheses before use, so "A OR B" joins an outer
        ' condition X as X AND (A OR B) rather than (X AND A) OR B. WherePreFrm is ByRef, so the
        ' caller's variable receives the parentheses too.
        If WherePreFrm <> "" Then
            WherePreFrm = "(" + WherePreFrm + ")"
        End If
        ' When no property name is given, the column name doubles as the property read from the
        ' chosen object.
        If PropertyPreTextBox = "" Then
            PropertyPreTextBox = StlpecDBPreTextBox
        End If
        If PropertyPreLabel = "" Then
            PropertyPreLabel = StlpecDBPreLabel
        End If
        Try
            Dim Najdeny As Boolean = False
            Dim Vybrany As Object
            Dim uloha As Object
            Dim row As DataRow
            Dim table As DataTable
            Dim frm As Object
            If Not LenPriamoVyberZFrm Then
                ' An empty box clears the caption and the requested object and counts as success
                ' without touching the database; IbaDoplnenieDoLabelu skips this shortcut, so the
                ' query still runs for an empty text.
                If Not IbaDoplnenieDoLabelu AndAlso netEditBox.tbText = "" Then
                    netEditBox.Caption = ""
                    VybranyObjekt = Nothing
                    Return True
                End If
                uloha = New Object
                Dim sAssembly As String = Mid(TriedaOp, 1, InStr(TriedaOp, ".") - 1)
                ' The class is looked up by name in the CalriTro assembly, ignoring case. A
                ' name not found there yields Nothing, and the first member access on it
                ' throws into the handler below.
                uloha = System.Reflection.Assembly.GetAssembly(GetType(CalriTro.SerioveCisloOp)).CreateInstance(TriedaOp, True)
                ' TableName, Nastavenia and Init are all set before LoadData, and cisDataTable is
                ' read only after it. With MySQL given, neither Where nor WherePreFrm is applied
                ' and the statement goes to LoadData as it is.
                table = New DataTable
                uloha.TableName = DBTabNazov
                uloha.Nastavenia = Main.GlobalLib.Nastavenia
                If MySQL = "" Then
                    If WherePreFrm <> "" Then
                        Where = Where + " AND " + WherePreFrm
                    End If
                    uloha.Init(Main.GlobalLib.DBConnection, False, Where)
                    uloha.LoadData()
                Else
                    uloha.Init(Main.GlobalLib.DBConnection)
                    uloha.LoadData(MySQL)
                End If
                table = uloha.cisDataTable
                ' Only an exact single match counts; zero rows and several rows alike leave
                ' Najdeny False and put TextLabelAkNicNenajde into the caption.
                If table.Rows.Count = 1 Then
                    row = table.Rows(0)
                    If StlpecDBPreLabel <> "" Then
                        netEditBox.Caption = row(StlpecDBPreLabel) & ""
                    End If
                    If PrepisatTextBoxHodnotou AndAlso StlpecDBPreTextBox <> "" Then
                        netEditBox.tbText = row(StlpecDBPreTextBox) & ""
                    End If
                    Najdeny = True
                    vysledok = True
                    ' VybranyObjekt acts as a request flag here: the object is built from the row
                    ' only when the caller passed a non-Nothing instance, which is then replaced.
                    If VybranyObjekt IsNot Nothing Then
                        VybranyObjekt = uloha.CreateCisObj(uloha.cisDataTable.Rows(0))
                    End If
                Else
                    netEditBox.Caption = TextLabelAkNicNenajde
                    VybranyObjekt = Nothing
                End If
            End If
            ' IbaDoplnenieDoLabelu returns after the direct lookup with True only on a single
            ' match, and BezZobrazeniaFrm likewise returns whether a match was found without ever
            ' opening a form.
            If IbaDoplnenieDoLabelu Then
                Return vysledok
            End If
            If BezZobrazeniaFrm Then
                Return Najdeny
            End If
            If Not Najdeny Then
                ' Only the part after the first dot is kept, so "WDSForm.frmPrerusenia" becomes
                ' "frmPrerusenia", which GetFormByName then prefixes with this application's
                ' product name.
                If InStr(Formular, ".") > 0 Then
                    Formular = Mid(Formular, InStr(Formular, ".") + 1)
                End If
                frm = New Object
                frm = GetFormByName(Formular)
                ' Mode choice: viewing opens the form with modZobraz; picking with editing allowed
                ' sets mode 6 for users whose PristPrava is "4", and on the employee form also "2"
                ' or "3"; every other case gets modVyber.
                If Not ZobrazFrmPrezentacne Then
                    If PriVybereAjEditacia Then
                        If Formular.ToUpper = "FRMZAMESTNANCI" Then
                            Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                                Case "4", "2", "3"
                                    frm.modFormulara = 6
                                Case Else
                                    frm.modFormulara = ControlLib.eBrowseDetailMod.modVyber
                            End Select
                        Else
                            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                                frm.modFormulara = 6
                            Else
                                frm.modFormulara = ControlLib.eBrowseDetailMod.modVyber
                            End If
                        End If
                    Else
                        frm.modFormulara = ControlLib.eBrowseDetailMod.modVyber
                    End If
                Else
                    frm.modFormulara = ControlLib.eBrowseDetailMod.modZobraz
                End If
                frm.WhereString = WherePreFrm
                ' OrderString is assigned inside its own Try, so a form object without that member
                ' only loses the ordering instead of aborting the lookup.
                Try
                    frm.OrderString = OrderPreFrm
                Catch ex As Exception
                End Try
                ' The dialog opens only when the form's Init returns True for the search column
                ' and value; otherwise the code continues as if nothing had been chosen. A
                ' non-Nothing sender becomes the dialog owner.
                If frm.Init(HladajStlpecDB, HladajHodnota) = True Then
                    If sender Is Nothing Then
                        frm.ShowDialog()
                    Else
                        frm.ShowDialog(sender)
                    End If
                End If
                ' In viewing mode the result is True and nothing is copied back; focus is handed
                ' to the box through SelectBoxFocus.
                If ZobrazFrmPrezentacne Then
                    frm = Nothing
                    If netEditBox IsNot Nothing Then
                        netEditBox.SelectBoxFocus()
                    End If
                    Return True
                End If
                ' The chosen object is returned through VybranyObjekt even when the caller passed
                ' Nothing, and its properties are read by name with CallByName, so
                ' PropertyPreLabel and PropertyPreTextBox must name readable properties of that
                ' class.
                Vybrany = frm.VybranyObjekt
                VybranyObjekt = Vybrany
                frm = Nothing
                If Vybrany IsNot Nothing Then
                    If netEditBox IsNot Nothing Then
                        If PropertyPreLabel <> "" Then
                            netEditBox.Caption = CallByName(Vybrany, PropertyPreLabel, CallType.Get) & ""
                        End If
                        If PropertyPreTextBox <> "" Then
                            netEditBox.tbText = CallByName(Vybrany, PropertyPreTextBox, CallType.Get) & ""
                        End If
                    End If
                    Return True
                End If
                ' Nothing was chosen: in pick-only mode the result is False with focus given
                ' through SelectBoxFocus, otherwise focus returns to the text box when it is
                ' enabled and False is returned.
                If Not Najdeny Then
                    If LenPriamoVyberZFrm Then
                        If netEditBox IsNot Nothing Then
                            netEditBox.SelectBoxFocus()
                        End If
                        Return False
                    End If
                    If netEditBox IsNot Nothing AndAlso netEditBox.TextBox.Enabled = True Then
                        netEditBox.TextBoxFocus()
                    End If
                    Return False
                End If
                If netEditBox IsNot Nothing Then
                    netEditBox.SelectBoxFocus()
                End If
                vysledok = True
            End If
        Catch ex As CalriTro.CDSException
            ' Every exception in the lookup, including a TriedaOp that cannot be created, lands
            ' here, is shown and logged through MessageException and yields False.
            MessageException(ex)
            Cursor.Current = Cursors.Default
            vysledok = False
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, "VyberZCiselnika"))
            Cursor.Current = Cursors.Default
            vysledok = False
        End Try
        Return vysledok
    End Function

    ''' <summary>
    ''' Loads rows for a lookup without ever showing a form and returns the row count, or -1 after
    ''' an error has been shown. As in VyberZCiselnika, the box and the requested object are filled
    ''' only on exactly one row; with 0 or 2 rows the caption gets TextLabelAkNicNenajde and
    ''' VybranyObjekt becomes Nothing, which the Nacitaj helpers below test to see whether a unique
    ''' record was found.
    ''' </summary>
    Public Shared Function NacitanieZCiselnika(ByRef netEditBox As Object, ByVal TriedaOp As String, ByVal DBTabNazov As String, ByVal Where As String,
                                               Optional ByRef VybranyObjekt As Object = Nothing,
                                               Optional ByVal StlpecDBPreTextBox As String = "",
                                               Optional ByVal StlpecDBPreLabel As String = "",
                                               Optional ByVal PropertyPreTextBox As String = "",
                                               Optional ByVal PropertyPreLabel As String = "",
                                               Optional ByVal TextLabelAkNicNenajde As String = "",
                                               Optional ByVal PrepisatTextBoxHodnotou As Boolean = False,
                                               Optional ByVal MySQL As String = "") As Integer
        If PropertyPreTextBox = "" Then
            PropertyPreTextBox = StlpecDBPreTextBox
        End If
        If PropertyPreLabel = "" Then
            PropertyPreLabel = StlpecDBPreLabel
        End If
        Dim pocet As Integer = 0
        Try
            Dim uloha As Object = New Object
            Dim sAssembly As String = Mid(TriedaOp, 1, InStr(TriedaOp, ".") - 1)
            uloha = System.Reflection.Assembly.GetAssembly(GetType(CalriTro.SerioveCisloOp)).CreateInstance(TriedaOp, True)
            Dim row As DataRow
            Dim table As New DataTable
            uloha.TableName = DBTabNazov
            uloha.Nastavenia = Main.GlobalLib.Nastavenia
            If MySQL = "" Then
                uloha.Init(Main.GlobalLib.DBConnection, False, Where)
                uloha.LoadData()
            Else
                uloha.Init(Main.GlobalLib.DBConnection)
                uloha.LoadData(MySQL)
            End If
            table = uloha.cisDataTable
            pocet = table.Rows.Count
            If table.Rows.Count = 1 Then
                row = table.Rows(0)
                ' netEditBox may be Nothing, letting callers use this only to fetch the object.
                If netEditBox IsNot Nothing Then
                    If StlpecDBPreLabel <> "" Then
                        netEditBox.Caption = row(StlpecDBPreLabel) & ""
                    End If
                    If PrepisatTextBoxHodnotou AndAlso StlpecDBPreTextBox <> "" Then
                        netEditBox.tbText = row(StlpecDBPreTextBox) & ""
                    End If
                End If
                If VybranyObjekt IsNot Nothing Then
                    VybranyObjekt = uloha.CreateCisObj(uloha.cisDataTable.Rows(0))
                End If
            Else
                If netEditBox IsNot Nothing Then
                    netEditBox.Caption = TextLabelAkNicNenajde
                End If
                VybranyObjekt = Nothing
            End If
        Catch ex As CalriTro.CDSException
            MessageException(ex)
            Cursor.Current = Cursors.Default
            pocet = -1
        Catch ex As Exception
            MessageException(New CalriTro.CDSException(ex.Message, ex, "NacitanieZCiselnika"))
            Cursor.Current = Cursors.Default
            pocet = -1
        End Try
        Return pocet
    End Function

#Region " Nastav grid na riadok "
    ''' <summary>
    ''' Positions the grid on the first row matching the search text, trying each column listed in
    ''' colName (separated by "|") with ever shorter prefixes and a trailing wildcard. For "ABC" on
    ''' "Priezvisko|Meno" the tries are ABC*, AB* and A* on Priezvisko, then the same on Meno, and
    ''' the first hit returns True. An empty search text or column list returns False at once.
    ''' </summary>
    Public Shared Function NastavGridNaRiadok(ByRef nMD As ControlLib.netBrowseDet, ByVal colName As String, ByVal searchString As String) As Boolean
        Dim stringLen As Integer
        Dim searchStringPart As String
        Dim zaCarkou() As String
        Dim s As String
        If searchString = "" Then Return False
        If colName <> "" Then
            zaCarkou = Split(colName, "|")
            For Each s In zaCarkou
                For stringLen = Len(searchString) To 1 Step -1
                    searchStringPart = Mid(searchString, 1, stringLen)
                    If nMD.FindRow(s, searchStringPart + "*") Then
                        Return True
                    End If
                Next
            Next
        End If
        Return False
    End Function
#End Region

    ''' <summary>
    ''' Creates a form from the class name qualified with Application.ProductName, ignoring case, so
    ''' the form class must sit in a namespace equal to the product name. Any failure, including an
    ''' unknown name, returns Nothing.
    ''' </summary>
    Public Shared Function GetFormByName(ByVal FormName As String) As Form
        Dim obj As Object
        Dim FrmMeno As String

        FrmMeno = Application.ProductName + "." + FormName
        Try
            obj = Activator.CreateInstance(Type.GetType(FrmMeno, True, True))

            Return CType(obj, Form)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' xls is handed to the Excel writers; csv and csvbezoznamu both write CSV, and only csv is
    ''' followed by message 220.
    ''' </summary>
    Public Enum TypExcel
        xls = 1
        csv = 2
        csvbezoznamu = 3
    End Enum
    ''' <summary>
    ''' Exports a table to Excel or CSV: optionally asks for the file name, removes an existing
    ''' file, then passes the formatters to CExportXlsTxt. A Nothing table or a cancelled dialog
    ''' ends the call with no file written.
    ''' </summary>
    Shared Sub ExportTableToXLS(ByVal frm As Form, ByVal FileName As String, ByVal DBTable As DataTable,
                                Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0,
                                Optional ByVal ColVisFormatter As CExportXlsTxt.ColVisibleDelegate = Nothing,
                                Optional ByVal ColNameFormatter As CExportXlsTxt.ColNameDelegate = Nothing,
                                Optional ByVal DataFormatter As CExportXlsTxt.DataFormatterDelegate = Nothing,
                                Optional ByVal TypExpExcel As CGlobalFrm.TypExcel = CGlobalFrm.TypExcel.xls,
                                Optional ByVal ColWidthFormatter As CExportXlsTxt.ColWidthDelegate = Nothing,
                                Optional ByVal SheetName As String = "",
                                Optional ByVal ShowSaveFileDialog As Boolean = True,
                                Optional ByVal ShowExcel As Boolean = True,
                                Optional ByVal ExportPodlaDatovychTypov As Boolean = False,
                                Optional ByVal Poznamky As CExportXlsTxt.PoznamkyDelegate = Nothing,
                                Optional ByVal ColFormat As CExportXlsTxt.ColFormatDelegate = Nothing,
                                Optional ByVal CellFormat As CExportXlsTxt.CellFormatDelegate = Nothing,
                                Optional ByVal ColName2rowFormatter As CExportXlsTxt.ColName2rowDelegate = Nothing,
                                Optional ByVal TableAdresnychUdajov As DataTable = Nothing,
                                Optional ByVal Template As String = "",
                                Optional ByVal PouziCaptionPreNazvyStlpcov As Boolean = False,
                                Optional ByVal TableSheetNames As DataTable = Nothing,
                                Optional ByVal ZalozkyPodlaStlpca As String = "",
                                Optional ByVal DalsieTabulky As ArrayList = Nothing,
                                Optional ByVal ColNameFormatterDalsieTabulky As CExportXlsTxt.ColNameDelegate = Nothing)
        Dim saveFileDialog As SaveFileDialog

        If DBTable Is Nothing Then Exit Sub

        ' OverwritePrompt is off because overwriting is confirmed later through message 185.
        If ShowSaveFileDialog Then
            saveFileDialog = New SaveFileDialog
            saveFileDialog.DefaultExt = "xls"
            If TypExpExcel = TypExcel.xls Then
                saveFileDialog.Filter = "Súbory MS Excel (*.xls)|*.xls"
            Else
                saveFileDialog.Filter = "CSV súbory (*.csv)|*.csv"
            End If
            saveFileDialog.FileName = FileName
            saveFileDialog.InitialDirectory = Main.GlobalLib.Nastavenia.DirExport
            saveFileDialog.OverwritePrompt = False
            If saveFileDialog.ShowDialog(frm) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            FileName = saveFileDialog.FileName
        End If

        ' DoEvents lets the wait cursor appear before the export starts.
        frm.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Try

            ' An existing file is always deleted before writing, but confirmation 185 is asked
            ' only when the save dialog was shown, so a call with ShowSaveFileDialog False
            ' replaces the file silently. The cursor is reset first so the question is not shown
            ' under a wait cursor.
            If System.IO.File.Exists(FileName) Then
                frm.Cursor = Cursors.Default
                If ShowSaveFileDialog Then
                    If CMsgText.MessageWDS("185") = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                Try
                    ' A FileNotFoundException means the file vanished after the check and is
                    ' ignored; any other delete error is reported and the export is abandoned.
                    Kill(FileName)
                Catch e1 As System.IO.FileNotFoundException
                Catch ex As Exception
                    MsgBox("Pri odstraňovaní súboru došlo k chybe." + ControlChars.NewLine + ControlChars.NewLine + ex.Message, MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try
            End If
            ' Writer choice: xls without ExportPodlaDatovychTypov uses ToXLS; with it,
            ' ToXLSFormat, or ToXLSFormat2 when TableSheetNames is given, which is the only path
            ' that also receives DalsieTabulky and their column-name formatter. ZalozkyPodlaStlpca
            ' reaches ToXLSFormat only.
            If TypExpExcel = TypExcel.xls Then
                If Not ExportPodlaDatovychTypov Then
                    CExportXlsTxt.ToXLS(DBTable, FileName, OffsetX, OffsetY, ColVisFormatter, ColNameFormatter, DataFormatter, ColWidthFormatter, SheetName, ShowExcel, Poznamky, Nothing, Nothing, TableAdresnychUdajov, Template, PouziCaptionPreNazvyStlpcov)
                Else
                    If TableSheetNames Is Nothing Then
                        CExportXlsTxt.ToXLSFormat(DBTable, FileName, OffsetX, OffsetY, ColVisFormatter, ColNameFormatter, DataFormatter, ColWidthFormatter, SheetName, ShowExcel, Poznamky, ColFormat, Nothing, ColName2rowFormatter, TableAdresnychUdajov, Template, PouziCaptionPreNazvyStlpcov, ZalozkyPodlaStlpca)
                    Else
                        CExportXlsTxt.ToXLSFormat2(DBTable, FileName, OffsetX, OffsetY, ColVisFormatter, ColNameFormatter, DataFormatter, ColWidthFormatter, SheetName, ShowExcel, Poznamky, ColFormat, Nothing, ColName2rowFormatter, TableAdresnychUdajov, Template, PouziCaptionPreNazvyStlpcov, TableSheetNames, DalsieTabulky, ColNameFormatterDalsieTabulky)
                    End If
                End If
            Else
                ' Both CSV kinds go through ToCSV with only the visibility, name and data
                ' formatters.
                CExportXlsTxt.ToCSV(DBTable, FileName, OffsetX, OffsetY, ColVisFormatter, ColNameFormatter, DataFormatter)
                If TypExpExcel = TypExcel.csv Then
                    CMsgText.MessageWDS("220")
                End If
            End If
            frm.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any export error resets the cursor and is shown with the exception text; it is not
            ' written to the log.
            frm.Cursor = Cursors.Default
            MsgBox("Nastala chyba pri exporte." + ControlChars.NewLine + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Variant that writes through an Excel object held by the caller in excel, always via
    ''' ToXLSFormatMULTI. The existing-file check and deletion run only when excel is Nothing, so a
    ''' call that already holds an Excel object never deletes the target file.
    ''' </summary>
    Shared Sub ExportTableToXLSmulti(ByVal frm As Form, ByRef excel As Object, ByVal FileName As String, ByVal DBTable As DataTable,
                                Optional ByVal OffsetX As Integer = 0, Optional ByVal OffsetY As Integer = 0,
                                Optional ByVal ColVisFormatter As CExportXlsTxt.ColVisibleDelegate = Nothing,
                                Optional ByVal ColNameFormatter As CExportXlsTxt.ColNameDelegate = Nothing,
                                Optional ByVal DataFormatter As CExportXlsTxt.DataFormatterDelegate = Nothing,
                                Optional ByVal TypExpExcel As CGlobalFrm.TypExcel = CGlobalFrm.TypExcel.xls,
                                Optional ByVal ColWidthFormatter As CExportXlsTxt.ColWidthDelegate = Nothing,
                                Optional ByVal SheetName As String = "",
                                Optional ByVal ShowSaveFileDialog As Boolean = True,
                                Optional ByVal ShowExcel As Boolean = True,
                                Optional ByVal ExportPodlaDatovychTypov As Boolean = False,
                                Optional ByVal Poznamky As CExportXlsTxt.PoznamkyDelegate = Nothing,
                                Optional ByVal ColFormat As CExportXlsTxt.ColFormatDelegate = Nothing,
                                Optional ByVal CellFormat As CExportXlsTxt.CellFormatDelegate = Nothing,
                                Optional ByVal ColName2rowFormatter As CExportXlsTxt.ColName2rowDelegate = Nothing,
                                Optional ByVal TableAdresnychUdajov As DataTable = Nothing,
                                Optional ByVal Template As String = "",
                                Optional ByVal PouziCaptionPreNazvyStlpcov As Boolean = False,
                                Optional ByVal TableSheetNames As DataTable = Nothing)
        Dim saveFileDialog As SaveFileDialog
        Dim noCreate As Boolean

        If DBTable Is Nothing Then Exit Sub

        noCreate = False
        If excel Is Nothing Then
            noCreate = True
        End If

        If ShowSaveFileDialog Then
            saveFileDialog = New SaveFileDialog
            saveFileDialog.DefaultExt = "xls"
            If TypExpExcel = TypExcel.xls Then
                saveFileDialog.Filter = "Súbory MS Excel (*.xls)|*.xls"
            Else
                saveFileDialog.Filter = "CSV súbory (*.csv)|*.csv"
            End If
            saveFileDialog.FileName = FileName
            saveFileDialog.InitialDirectory = Main.GlobalLib.Nastavenia.DirExport
            saveFileDialog.OverwritePrompt = False
            If saveFileDialog.ShowDialog(frm) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            FileName = saveFileDialog.FileName
        End If

        frm.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Try

            If excel Is Nothing Then
                If System.IO.File.Exists(FileName) Then
                    frm.Cursor = Cursors.Default
                    If ShowSaveFileDialog Then
                        If CMsgText.MessageWDS("185") = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                    Try
                        Kill(FileName)
                    Catch e1 As System.IO.FileNotFoundException
                    Catch ex As Exception
                        MsgBox("Pri odstraňovaní súboru došlo k chybe." + ControlChars.NewLine + ControlChars.NewLine + ex.Message, MsgBoxStyle.Exclamation)
                        Exit Sub
                    End Try
                End If
            End If
            CExportXlsTxt.ToXLSFormatMULTI(DBTable, excel, FileName, OffsetX, OffsetY, ColVisFormatter, ColNameFormatter, DataFormatter, ColWidthFormatter, SheetName, ShowExcel, Poznamky, ColFormat, Nothing, ColName2rowFormatter, TableAdresnychUdajov, Template, PouziCaptionPreNazvyStlpcov)
            frm.Cursor = Cursors.Default
        Catch ex As Exception
            frm.Cursor = Cursors.Default
            MsgBox("Nastala chyba pri exporte." + ControlChars.NewLine + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Always asks for the file name and writes the table with ToTxt to the chosen path; unlike the
    ''' Excel variants it neither checks nor deletes an existing file.
    ''' </summary>
    Shared Sub ExportTableToTXT(ByVal frm As Form, ByVal FileName As String, ByVal DBTable As DataTable)
        Dim saveFileDialog As SaveFileDialog

        If DBTable Is Nothing Then Exit Sub

        saveFileDialog = New SaveFileDialog
        saveFileDialog.DefaultExt = "txt"
        saveFileDialog.Filter = "Textové súbory (*.txt)|*.txt"
        saveFileDialog.FileName = FileName
        saveFileDialog.InitialDirectory = Main.GlobalLib.Nastavenia.DirExport
        saveFileDialog.OverwritePrompt = False
        If saveFileDialog.ShowDialog(frm) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        frm.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Try
            CExportXlsTxt.ToTxt(DBTable, saveFileDialog.FileName)
            frm.Cursor = Cursors.Default
        Catch ex As Exception
            frm.Cursor = Cursors.Default
            MsgBox("Nastala chyba pri exporte." + ControlChars.NewLine + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills an Excel template with the field list, table and image and saves it under a name the
    ''' user picks, starting in DirPrikNadcas. The template must exist before the dialog is shown,
    ''' and an existing target is confirmed with message 185 and deleted first.
    ''' </summary>
    Shared Sub ExportFormToXLSForm(ByVal frm As Form, ByVal FileSablona As String, ByVal FileName As String, ByVal ZoznamPol As ArrayList, ByVal table As DataTable, ByRef Obr As Image)
        Dim saveFileDialog As SaveFileDialog

        If Not System.IO.File.Exists(FileSablona) Then
            MsgBox("Súbor so šablónou nebol nájdený!" + ControlChars.NewLine + ControlChars.NewLine + "[" + FileSablona + "]")
            Exit Sub
        End If

        saveFileDialog = New SaveFileDialog
        saveFileDialog.DefaultExt = "xls"
        saveFileDialog.Filter = "Súbory MS Excel (*.xls)|*.xls"
        saveFileDialog.FileName = FileName
        saveFileDialog.InitialDirectory = Main.GlobalLib.Nastavenia.DirPrikNadcas
        saveFileDialog.OverwritePrompt = False
        If saveFileDialog.ShowDialog(frm) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        FileName = saveFileDialog.FileName

        frm.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Try

            If System.IO.File.Exists(FileName) Then
                frm.Cursor = Cursors.Default
                If CMsgText.MessageWDS("185") = MsgBoxResult.No Then
                    Exit Sub
                End If
                Try
                    Kill(FileName)
                Catch e1 As System.IO.FileNotFoundException
                Catch ex As Exception
                    MsgBox("Pri odstraňovaní súboru došlo k chybe." + ControlChars.NewLine + ControlChars.NewLine + ex.Message, MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try
            End If

            CExportXlsTxt.ToXLSForm(FileSablona, FileName, ZoznamPol, table, Obr)
            frm.Cursor = Cursors.Default
        Catch ex As Exception
            frm.Cursor = Cursors.Default
            MsgBox("Nastala chyba pri exporte." + ControlChars.NewLine + ex.Message)
        End Try

    End Sub

    Shared Sub ExportFormToDOCForm(ByVal frm As Form, ByVal FileSablona As String, ByVal FileName As String, ByVal ZoznamPol As ArrayList, ByVal table As DataTable, ByRef Obr As Image)
        Dim saveFileDialog As SaveFileDialog

        If Not System.IO.File.Exists(FileSablona) Then
            MsgBox("Súbor so šablónou nebol nájdený!" + ControlChars.NewLine + ControlChars.NewLine + "[" + FileSablona + "]")
            Exit Sub
        End If

        saveFileDialog = New SaveFileDialog
        saveFileDialog.DefaultExt = "doc"
        saveFileDialog.Filter = "Súbory MS Word (*.doc)|*.doc"
        saveFileDialog.FileName = FileName
        saveFileDialog.InitialDirectory = Main.GlobalLib.Nastavenia.DirExport
        saveFileDialog.OverwritePrompt = False
        If saveFileDialog.ShowDialog(frm) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        FileName = saveFileDialog.FileName

        frm.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Try

            If System.IO.File.Exists(FileName) Then
                frm.Cursor = Cursors.Default
                If CMsgText.MessageWDS("185") = MsgBoxResult.No Then
                    Exit Sub
                End If
                Try
                    Kill(FileName)
                Catch e1 As System.IO.FileNotFoundException
                Catch ex As Exception
                    MsgBox("Pri odstraňovaní súboru došlo k chybe." + ControlChars.NewLine + ControlChars.NewLine + ex.Message, MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try
            End If

            CExportDocTxt.ToDOCForm(FileSablona, FileName, ZoznamPol, table, Obr)
            frm.Cursor = Cursors.Default
        Catch ex As Exception
            frm.Cursor = Cursors.Default
            MsgBox("Nastala chyba pri exporte." + ControlChars.NewLine + ex.Message)
        End Try

    End Sub
    ' prevzate z modulu WDS
    Public Shared Function WDSKontrolaLicencie(ByRef SC As String, ByRef VL As String, ByRef PC As String, ByRef PZ As Integer, ByRef VE As String, ByRef PAM As String) As Integer
        ' vrati
        ' 1=serove cislo registrovane 
        '-1=serove cislo NIE Je registrovane
        ' 0=chyba
        Dim uloha As New CalriTro.SerioveCisloOp
        ' Loads dsSC, and any row count other than one gives 0. SC and VL are filled from that
        ' row, and all six ByRef values are then passed to SerioveCisloOp.Kontrola, whose True or
        ' False becomes 1 or -1. Init sits outside the Try, so a failure there reaches the caller
        ' instead of producing 0.
        uloha.TableName = "dsSC"
        uloha.Init(Main.GlobalLib.DBConnection)

        Try
            uloha.LoadData()
            Dim table As DataTable = uloha.cisDataTable
            If table.Rows.Count = 1 Then ' nasiel sa zaznam ? - mal by vzdy
                Dim row As DataRow
                Dim sercisObj As CalriTro.SerioveCislo
                row = table.Rows(0)
                sercisObj = CType(uloha.CreateCisObj(row), CalriTro.SerioveCislo)
                SC = sercisObj.SerioveCislo
                VL = sercisObj.Vlastnik
                If CalriTro.SerioveCisloOp.Kontrola(SC, VL, PC, VE, PZ, PAM) Then
                    Return 1
                Else
                    Return -1
                End If
            Else
                Return 0
            End If
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            Return 0
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, "WDSKL123"))
            Cursor.Current = Cursors.Default
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Reads the form icon that the Windows Forms designer stores under the key $this.Icon in
    ''' frmMain's resources, returned as Object.
    ''' </summary>
    Public Shared Function IconFrmMain()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Return resources.GetObject("$this.Icon")
    End Function

    ''' <summary>
    ''' Checks that a from value does not exceed its to value, choosing the comparison by the type
    ''' of eOd: dates for netDateBox, seconds via HMTime.TimeToSek for netTimeBox, and text or
    ''' numbers for anything else. The check runs only when both sides are filled, and
    ''' NemozeBytRovne also rejects equal values. On failure message 117 is shown with PR2 and PR1,
    ''' focus moves to eDo and False is returned.
    ''' </summary>
    Public Shared Function KontrolaOdDo(ByVal eOd As Object, ByVal eDo As Object, ByVal PR1 As String, ByVal PR2 As String, Optional ByVal CiselnePorovnanie As Boolean = False, Optional ByVal NemozeBytRovne As Boolean = False) As Boolean
        Dim err As Boolean = False
        If TypeOf eOd Is ControlLib.netDateBox Then
            If eOd.datevalue <> Nothing And eDo.datevalue <> Nothing Then
                If Not NemozeBytRovne Then
                    If CDate(eOd.DateValue) > CDate(eDo.DateValue) Then err = True
                Else
                    If CDate(eOd.DateValue) >= CDate(eDo.DateValue) Then err = True
                End If
            End If
        ElseIf TypeOf eOd Is ControlLib.netTimeBox Then
            If eOd.Timevalue <> Nothing And eDo.Timevalue <> Nothing Then
                If Not NemozeBytRovne Then
                    If CalriTro.HMTime.TimeToSek(eOd.timeValue) > CalriTro.HMTime.TimeToSek(eDo.timeValue, True) Then err = True
                Else
                    If CalriTro.HMTime.TimeToSek(eOd.timeValue) >= CalriTro.HMTime.TimeToSek(eDo.timeValue, True) Then err = True
                End If
            End If
        Else
            ' Text comparison follows Option Compare Text and goes character by character, so "9"
            ' counts as greater than "10"; with CiselnePorovnanie True they compare as 9 and 10.
            ' Numeric mode falls back to text when either side is not numeric.
            If eOd.tbText <> "" And eDo.tbText <> "" Then
                If CiselnePorovnanie And IsNumeric(eOd.tbText) And IsNumeric(eDo.tbText) Then
                    Dim x, y As Double
                    x = CDbl(eOd.tbText)
                    y = CDbl(eDo.tbText)
                    If Not NemozeBytRovne Then
                        If x > y Then err = True
                    Else
                        If x >= y Then err = True
                    End If
                Else
                    If eOd.tbText > eDo.tbText Then err = True
                End If
            End If
        End If
        If err Then
            CMsgText.MessageWDS("117", PR2, PR1)
            ' For a netEditBox the whole text of eDo is selected before focusing, so typing
            ' replaces it; other controls just receive focus.
            If TypeOf eOd Is ControlLib.netEditBox Then
                eDo.TextBox.SelectionStart() = 0
                eDo.TextBox.SelectionLength() = Len(eDo.tbText)
                eDo.TextBoxFocus()
            Else
                eDo.focus()
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Puts OsCislo into the box and loads the employee through NacitanieZCiselnika, with stcZam
    ''' starting non-Nothing to request the object. When DB_PracCinn or DB_ZaradKateg is on, it
    ''' reloads the employee through ZamestnanecOp with Nastavenia set. The caption becomes the
    ''' CeleMenoZam text, optionally followed by the org unit, and KodString1 and KodString2 receive
    ''' KodOrg and CisloKartyZam. Without a unique match Zamestnanec becomes Nothing.
    ''' </summary>
    Public Shared Sub NacitajZam(ByRef netEdit As Object, ByVal OsCislo As String, Optional ByRef Zamestnanec As CalriTro.Zamestnanec = Nothing)
        Dim stcZam As New CalriTro.Zamestnanec
        If Not netEdit Is Nothing Then netEdit.tbText = OsCislo
        ' Single quotes in the number are doubled, so A'B is sent as 'A''B' and stays one literal.
        NacitanieZCiselnika(netEdit, "CalriTro.ZamestnanecOp", "dsZamestnanec", "OsCislo='" + Replace(OsCislo, "'", "''") + "'", stcZam)
        If Main.GlobalLib.Nastavenia.DB_PracCinn Or Main.GlobalLib.Nastavenia.DB_ZaradKateg Then
            Dim uloha As New CalriTro.ZamestnanecOp
            uloha.Init(Main.GlobalLib.DBConnection)
            uloha.WhereString = "OsCislo='" + Replace(OsCislo, "'", "''") + "'"
            uloha.LoadData()
            uloha.Nastavenia = Main.GlobalLib.Nastavenia
            If uloha.cisDataTable.Rows.Count = 1 Then
                stcZam = CType(uloha.CreateCisObj(uloha.cisDataTable.Rows(0)), CalriTro.Zamestnanec)
            End If
        End If
        If stcZam IsNot Nothing Then
            If Not netEdit Is Nothing Then
                netEdit.Caption = Main.GlobalLib.CeleMenoZam(stcZam)
                ' With ZobrazZaZamOrg "1" the caption gets the org unit appended in the form "
                ' (code - name)"; a missing org record leaves just the name.
                If Main.GlobalLib.Nastavenia.ZobrazZaZamOrg = "1" Then
                    If stcZam.KodOrg <> "" Then
                        Dim str As New CalriTro.OrgStrukt
                        NacitanieZCiselnika(Nothing, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" + Replace(stcZam.KodOrg, "'", "''") + "'", str)
                        If str IsNot Nothing Then
                            netEdit.Caption = netEdit.Caption & "    (" & str.KodOrg & " - " & str.NazovOrg & ")"
                        End If
                        str = Nothing
                    End If
                End If
                netEdit.KodString1 = stcZam.KodOrg
                netEdit.KodString2 = stcZam.CisloKartyZam
            End If
            Zamestnanec = stcZam
        Else
            Zamestnanec = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Loads the full employee object by number; Zam is replaced only on exactly one row, so with
    ''' no match it keeps whatever the caller passed in.
    ''' </summary>
    Public Shared Sub NacitajZamCelyObj(ByVal OsCislo As String, ByRef Zam As CalriTro.Zamestnanec)
        Dim uloha As New CalriTro.ZamestnanecOp
        uloha.Nastavenia = Main.GlobalLib.Nastavenia
        uloha.Init(Main.GlobalLib.DBConnection)
        uloha.WhereString = "OsCislo='" + Replace(OsCislo, "'", "''") + "'"
        uloha.LoadData()
        If uloha.cisDataTable.Rows.Count = 1 Then
            Zam = CType(uloha.CreateCisObj(uloha.cisDataTable.Rows(0)), CalriTro.Zamestnanec)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for an org unit: the box text is set to KodOrg, the caption becomes NazovOrg on
    ''' a unique match, and OrgUtvar receives the object or Nothing.
    ''' </summary>
    Public Shared Sub NacitajOrg(ByRef netEdit As ControlLib.netEditBox, ByVal KodOrg As String, Optional ByRef OrgUtvar As CalriTro.OrgStrukt = Nothing)
        Dim orgStc As New CalriTro.OrgStrukt

        If Not netEdit Is Nothing Then netEdit.tbText = KodOrg
        NacitanieZCiselnika(netEdit, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" + Replace(KodOrg, "'", "''") + "'", orgStc)
        If orgStc IsNot Nothing Then
            If Not netEdit Is Nothing Then netEdit.Caption = orgStc.NazovOrg
            OrgUtvar = orgStc
        Else
            OrgUtvar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Group counterpart; netEdit must not be Nothing, since its text is set and then used to build
    ''' the filter. Without a unique match the caption keeps the empty default text set by
    ''' NacitanieZCiselnika.
    ''' </summary>
    Public Shared Sub NacitajSkup(ByRef netEdit As ControlLib.netEditBox, ByVal KodSkup As String)
        Dim skuStc As New CalriTro.Skupina

        netEdit.tbText = KodSkup
        NacitanieZCiselnika(netEdit, "CalriTro.SkupinaOp", "dsSkupina", "KodSkup='" + Replace(netEdit.tbText, "'", "''") + "'", skuStc)
        If skuStc IsNot Nothing Then
            netEdit.Caption = skuStc.NazovSkup
        End If
        skuStc = Nothing
    End Sub

    ''' <summary>
    ''' Handles an employee edit box. It chooses between a surname search and an exact number
    ''' lookup, limits candidates to employees the user may see or edit, and runs VyberZCiselnika on
    ''' frmZamestnanci or frmZamestnanci2J. The result goes back into text, popis, the box's
    ''' KodString1 and KodString2, and Zam. In presentation mode the ByRef results are left
    ''' untouched.
    ''' </summary>
    Shared Sub VyberZam(ByVal sender As Object, ByVal netEdit As ControlLib.netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean, ByVal Prezentacia As Boolean, ByVal LenTychCoMozeOpravovat As Boolean, Optional ByRef Zam As CalriTro.Zamestnanec = Nothing, Optional ByVal Editacia As Boolean = True, Optional ByVal VyberVsetkych As Boolean = False, Optional ByVal JednoduchyForm As Boolean = False)
        Dim VyhladatZ As Boolean
        Dim stc As Object
        Dim pripWhere As String ' ak napr. nas pan uctovnik nema pravo videt urcitych zamestnancov ktori im nepatria, alebo v organizacii
        Dim stcZam As CalriTro.Zamestnanec
        Dim FrmName As String
        ' ak len vyhladam a existuje  zamestnanec podla stejneho kodu , kontrola ci zamestnanec neukon4il pracovny pomer v aktivnom prac.mesiaci

        If text <> "" And validate Then
            ' Surname search is chosen only for validated, non-empty text with no digit: "Kra"
            ' searches Priezvisko like 'Kra%', while "A12", "XXXXXX", an empty text or validate
            ' False all take the exact OsCislo lookup.
            If text = "XXXXXX" Then
                VyhladatZ = False
            Else
                VyhladatZ = True
                For i As Integer = 0 To Len(text) - 1
                    If IsNumeric(Mid(text, i + 1, 1)) Then
                        VyhladatZ = False
                        Exit For
                    End If
                Next
            End If
        End If

        stcZam = New CalriTro.Zamestnanec()

        pripWhere = ""
        ' Unless VyberVsetkych is set, the form filter comes from the access rights, using the
        ' edit-rights variant when LenTychCoMozeOpravovat is True.
        If VyberVsetkych = False Then
            If LenTychCoMozeOpravovat Then
                pripWhere = Main.GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
            Else
                pripWhere = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
            End If
        End If

        If JednoduchyForm Then
            FrmName = "frmZamestnanci2J"
        Else
            FrmName = "frmZamestnanci"
        End If

        Dim selection, AktivnyW As String
        Dim opZam As CalriTro.ZamestnanecOp
        If VyhladatZ Then
            selection = "Priezvisko like '" & Replace(text, "'", "''") & "%'"
            ' BezDatVyst "1" adds the active-in-current-month condition from ZamestnanecOp and
            ' ZamFilterSoSprac "1" adds AktivnyAN = 1; both apply only to the surname search.
            If Main.GlobalLib.Nastavenia.BezDatVyst = "1" Then
                opZam = New CalriTro.ZamestnanecOp
                selection += " AND (" + opZam.WhereAktivnyVAktMesiaciDatVystup() + ")"
                opZam = Nothing
            End If
            If Main.GlobalLib.Nastavenia.ZamFilterSoSprac = "1" Then
                selection += " AND AktivnyAN = 1"
            End If
            ' Not validate becomes LenPriamoVyberZFrm, so an unvalidated call skips the direct
            ' lookup and goes straight to the form, which searches Priezvisko for the box text.
            VyberZCiselnika(sender, Not validate, netEdit,
                            "CalriTro.ZamestnanecOp", FrmName, "dsZamestnanec",
                            selection,
                            "OsCislo", "", "", "",
                            "Priezvisko", netEdit.tbText, "", Editacia, False, Prezentacia,
                            stcZam, pripWhere)
        Else
            ' The exact lookup qualifies the column with the table name dsZamestnanec, and the
            ' form search runs on OsCislo.
            selection = "dsZamestnanec." + "OsCislo" + "='" + Replace(text, "'", "''") + "'"
            VyberZCiselnika(sender, Not validate, netEdit,
                            "CalriTro.ZamestnanecOp", FrmName, "dsZamestnanec",
                            selection,
                            "OsCislo", "", "",
                            "", "OsCislo", netEdit.tbText, "", Editacia, False, Prezentacia,
                            stcZam, pripWhere)
        End If

        ' A found employee sets text to its number and popis to the full name, plus the org unit
        ' when ZobrazZaZamOrg is "1"; with no employee, text stays, popis is cleared only for an
        ' empty text, and both KodString fields are emptied.
        If Not Prezentacia Then
            If stcZam IsNot Nothing Then
                popis = Main.GlobalLib.CeleMenoZam(stcZam)
                If Main.GlobalLib.Nastavenia.ZobrazZaZamOrg = "1" Then
                    If stcZam.KodOrg <> "" Then
                        Dim str As New CalriTro.OrgStrukt
                        NacitanieZCiselnika(Nothing, "CalriTro.OrgStruktOp", "dsOrgStrukt", "KodOrg='" + Replace(stcZam.KodOrg, "'", "''") + "'", str)
                        If str IsNot Nothing Then
                            popis = popis + "    (" + str.KodOrg + " - " + str.NazovOrg + ")"
                        End If
                        str = Nothing
                    End If
                End If
                text = stcZam.OsCislo
                netEdit.KodString1 = stcZam.KodOrg
                netEdit.KodString2 = stcZam.CisloKartyZam
            Else
                text = text
                If text = "" Then
                    popis = ""
                Else
                    popis = popis
                End If
                netEdit.KodString1 = ""
                netEdit.KodString2 = ""
            End If
            Zam = stcZam
        End If
    End Sub

    ''' <summary>
    ''' Lookup for a KodPrerus value: the text matches as a prefix of either KodPrerus or
    ''' SkratkaPrerus, so "DO" finds entries starting with DO in either column, and several hits
    ''' fall through to the form searched on KodPrerus. PrepisatTextBoxHodnotou is True, so a unique
    ''' match also rewrites the box with the full code, and editing in the form is allowed unless
    ''' LenVyber is set.
    ''' </summary>
    Shared Sub VyberPrerusenie(ByVal sender As Object, ByVal netEdit As ControlLib.netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean, ByVal Prezentacia As Boolean, ByVal WhereFrm As String, Optional ByVal LenVyber As Boolean = False, Optional ByRef prerusenie As CalriTro.Prerusenie = Nothing)
        Dim selection As String
        Dim preruseniestc As New CalriTro.Prerusenie
        Dim stc As New CalriTro.Prerusenie

        selection = "(KodPrerus like '" & Replace(text, "'", "''") & "%' OR SkratkaPrerus like '" & Replace(text, "'", "''") & "%')"
        VyberZCiselnika(sender, Not validate, netEdit,
                        "CalriTro.PrerusenieOp", "WDSForm.frmPrerusenia", "dsPrerusenie",
                        selection,
                        "KodPrerus", "NazovPrerus", "",
                        "", "KodPrerus", text, "", Not LenVyber, False, Prezentacia,
                        stc, WhereFrm, True)

        ' The ByRef results follow the chosen object; without one, popis is cleared only when text
        ' is empty. prerusenie receives stc in every mode, presentation included.
        If Not Prezentacia Then
            If stc IsNot Nothing Then
                popis = stc.NazovPrerus
                text = stc.KodPrerus
            Else
                popis = popis
                text = text
                If text = "" Then
                    popis = ""
                End If
            End If
        End If
        prerusenie = stc
    End Sub

    ''' <summary>
    ''' Same flow as VyberPrerusenie for Zakazka records, matching the text as a prefix of
    ''' KodZakazka or NazovZakazka; zakazka likewise receives stc in every mode.
    ''' </summary>
    Shared Sub VyberZakazka(ByVal sender As Object, ByVal netEdit As ControlLib.netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean, ByVal Prezentacia As Boolean, ByVal WhereFrm As String, Optional ByVal LenVyber As Boolean = False, Optional ByRef zakazka As CalriTro.Zakazka = Nothing)
        Dim selection As String
        Dim zakazkastc As New CalriTro.Zakazka
        Dim stc As New CalriTro.Zakazka

        selection = "(KodZakazka like '" & Replace(text, "'", "''") & "%' OR NazovZakazka like '" & Replace(text, "'", "''") & "%')"
        VyberZCiselnika(sender, Not validate, netEdit,
                        "CalriTro.ZakazkaOp", "WDSForm.frmZakazka", "dsZakazka",
                        selection,
                        "KodZakazka", "NazovZakazka", "",
                        "", "KodZakazka", text, "", Not LenVyber, False, Prezentacia,
                        stc, WhereFrm, True)

        If Not Prezentacia Then
            If stc IsNot Nothing Then
                popis = stc.NazovZakazka
                text = stc.KodZakazka
            Else
                popis = popis
                text = text
                If text = "" Then
                    popis = ""
                End If
            End If
        End If
        zakazka = stc
    End Sub

    ''' <summary>
    ''' Decides from the logged-in user's PristPrava whether a record of employee sOsCisloKontrlZam
    ''' may be added or changed, with BezHlasenia suppressing messages 149 and 150. A code not
    ''' handled in the second Select, an empty one for example, falls through to True.
    ''' </summary>
    Public Shared Function PristupPravaVlozenieOprava(ByVal sOsCisloKontrlZam As String, Optional ByVal BezHlasenia As Boolean = False) As Boolean
        ' vrati TRUE ak
        ' moze pridavat/opravovat zaznam DOCH
        ' vnutri sa kontroluje ci ho moze opravovat pokial sa jednako o zaznam jeho alebo zamestnanca ktory je jemu zverman
        Dim sOrgZam As String
        Dim stcZamKontrolovany As CalriTro.Zamestnanec
        ' For codes 1, 2 and 3 the target employee is loaded first and sOrgZam set to its KodOrg
        ' or KodSkup depending on PPVedOS; an unknown employee ends with False right here.
        Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "1", "2", "3" ' ak platia tieto kriteria tak apr. vedouci moze pridavat zamestnanca
                ' ziskaj zamestnanca ktory ma mat nastaveneho vedouceho
                stcZamKontrolovany = New CalriTro.Zamestnanec
                NacitajZam(Nothing, sOsCisloKontrlZam, stcZamKontrolovany)
                If stcZamKontrolovany IsNot Nothing Then
                    ' zisti, ci kontrolovany zamestnenec patri do organizacie , ktorou uctovnik opravanja vedie
                    If Main.GlobalLib.Nastavenia.PPVedOS = "1" Then
                        sOrgZam = stcZamKontrolovany.KodOrg
                    Else
                        sOrgZam = stcZamKontrolovany.KodSkup
                    End If
                Else
                    If Not BezHlasenia Then CMsgText.MessageWDS("149")
                    Return False
                End If
                stcZamKontrolovany = Nothing
        End Select

        Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "4" ' moze pridavat/opravovat samrvy sebe
                Return True
            ' Code "1" never grants access: the user's own record gives message 150 and any other
            ' employee 149.
            Case "1" ' moze pridat/opravu samozrejme len svojho
                If sOsCisloKontrlZam.ToUpper = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo.ToUpper Then
                    If Not BezHlasenia Then CMsgText.MessageWDS("150")
                    Return False
                Else
                    If Not BezHlasenia Then CMsgText.MessageWDS("149")
                    Return False
                End If
                ' jedneho
            Case "2", "3"
                ' Code "2" refuses the user's own record and code "3" accepts it at once; both
                ' then go on to the coverage checks below. Numbers are compared after ToUpper, so
                ' case does not matter.
                If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                    If sOsCisloKontrlZam.ToUpper = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo.ToUpper Then
                        If Not BezHlasenia Then CMsgText.MessageWDS("150")
                        Return False
                    End If
                Else
                    If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                        If sOsCisloKontrlZam.ToUpper = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo.ToUpper Then
                            Return True
                        End If
                    End If
                End If
                ' sam v pripade VA nemoze pridat/opravovat/ svoj zaznam dochadzkz 
                ' alebo udaje zamestnancov ktores svojich spravuje za to mu nejde jenom o tych ktorich aje vedcuimi !
                ' kontrola ci moze pridavat/opravovat zaznamy s kodom organizacie na ktoru ma pravo
                ' orgzam = ten ktoreho chce modifikovat staci ak mam pravo tej organizacie
                If Main.GlobalLib.Nastavenia.PPVedOS = "1" Then
                    ' With PrPZoznam "1" the user's own lists decide: an org row with Podriad "1"
                    ' accepts any code starting with it (row "01" accepts "0103"), other rows need
                    ' an exact match, and an explicit number in TableZoznamList accepts that
                    ' employee. Without a list, the employee's code must start with OrgClen.
                    If Main.GlobalLib.Nastavenia.PrPZoznam = "1" Then
                        For Each row As DataRow In Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                            Dim KodOrg As String = row("KodOrg")
                            If CStr(row("Podriad")) = "1" Then
                                If InStr(sOrgZam, KodOrg) = 1 Then
                                    Return True
                                End If
                            Else
                                If sOrgZam = KodOrg Then
                                    Return True
                                End If
                            End If
                        Next
                        For Each row As DataRow In Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows
                            If sOsCisloKontrlZam = row("OsCisloL") Then
                                Return True
                            End If
                        Next
                        If Not BezHlasenia Then CMsgText.MessageWDS("149")
                        Return False
                    Else
                        ' InStr = 1 means the code begins with OrgClen, so "01" accepts "01" and
                        ' "0105" but not "1001". An empty OrgClen makes InStr return 1, letting
                        ' every employee pass, while an empty sOrgZam with a non-empty OrgClen
                        ' gives 0.
                        If InStr(sOrgZam, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OrgClen) = 1 Then
                            Return True
                        Else
                            If Not BezHlasenia Then CMsgText.MessageWDS("149")
                            Return False
                        End If
                    End If
                Else
                    ' SKUPINA
                    If Main.GlobalLib.Nastavenia.PrPZoznam = "1" Then
                        ' The group branch mirrors the org branch with TableZoznamSkup, KodSkup
                        ' and the user's own KodSkup, using the same prefix rule.
                        For Each row As DataRow In Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                            Dim KodSkup As String = row("KodSkup")
                            If CStr(row("Podriad")) = "1" Then
                                If InStr(sOrgZam, KodSkup) = 1 Then
                                    Return True
                                End If
                            Else
                                If sOrgZam = KodSkup Then
                                    Return True
                                End If
                            End If
                        Next
                        For Each row As DataRow In Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows
                            If sOsCisloKontrlZam = row("OsCisloL") Then
                                Return True
                            End If
                        Next
                        If Not BezHlasenia Then CMsgText.MessageWDS("149")
                        Return False
                    Else
                        If InStr(sOrgZam, Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.KodSkup) = 1 Then
                            Return True
                        Else
                            If Not BezHlasenia Then CMsgText.MessageWDS("149")
                            Return False
                        End If
                    End If
                End If
            ' Code "0" refuses without showing any message.
            Case "0"
                Return False
            ' Code "Z" allows only the user's own record.
            Case "Z"
                If sOsCisloKontrlZam.ToUpper = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo.ToUpper Then Return True
                If Not BezHlasenia Then CMsgText.MessageWDS("149")
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Returns True when DirUpdate holds a Svydo.zip whose last write time differs from the stored
    ''' LastUpdate, or when no valid LastUpdate is stored, and puts the file time as text into
    ''' DatZdroj. A missing folder or file returns False and leaves DatZdroj unchanged. DirUpdate is
    ''' concatenated directly, so it must end with a backslash.
    ''' </summary>
    Public Shared Function KontrolaUpdate(ByRef DatZdroj As String) As Boolean
        Dim sUpdate As String
        Dim LastUpdate As Date
        Dim DatumSúboru As Date
        Dim Err As Boolean = False
        If Main.GlobalLib.Nastavenia.DirUpdate = "" Then Return False
        If Not System.IO.Directory.Exists(Main.GlobalLib.Nastavenia.DirUpdate) Then
            Return False
        End If
        sUpdate = Main.GlobalLib.Nastavenia.DirUpdate + "Svydo.zip"
        If System.IO.File.Exists(sUpdate) Then
            DatumSúboru = (System.IO.File.GetLastWriteTime(sUpdate))
            DatZdroj = DatumSúboru.ToString
            If IsDate(Main.GlobalLib.Nastavenia.LastUpdate) Then
                LastUpdate = CDate(Main.GlobalLib.Nastavenia.LastUpdate)
                ' Comparing down to whole seconds ignores milliseconds, which DateTime.ToString
                ' does not produce for DatZdroj either: a file written at 10:15:30.7 matches a
                ' stored 10:15:30.
                If LastUpdate.Year = DatumSúboru.Year And LastUpdate.Month = DatumSúboru.Month And LastUpdate.Day = DatumSúboru.Day And LastUpdate.Hour = DatumSúboru.Hour And LastUpdate.Minute = DatumSúboru.Minute And LastUpdate.Second = DatumSúboru.Second Then
                    Err = False
                Else
                    Err = True
                End If
            Else
                Err = True ' je novy alebo ziadny
            End If
            Return Err
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Prepares frmDochZam with the period, eZoznamOrg processing and mode eModFrm.bilancia, all
    ''' set before its Init is called, then stores the current date and short time under the
    ''' database parameter LastBilan through WriteDBParamOznam.
    ''' </summary>
    Public Shared Function OfflineSpracovanie() As Boolean
        Dim frmInfo As New frmInfoCL
        Dim frmDoch As New frmDochZam
        Dim ObdobieOd, ObdobieDo As Date
        Dim Zobraz As Boolean

        If Zobraz Then
            frmInfo.Init("Spracovanie bilancie dochádzky pre prenos do terminálu za obdobie " + ObdobieOd.ToShortDateString() + " - " + ObdobieDo.ToShortDateString(), False, True, True)
            frmInfo.Show()
        End If
        frmDoch.ObdobieDo = ObdobieDo
        frmDoch.ObdobieOd = ObdobieOd
        frmDoch.SpracovaniePodla = CalriTro.CGlobalLibrary.eSpracovaniePodla.eZoznamOrg
        frmDoch.ModZobrazFrm = frmDochZam.eModFrm.bilancia
        frmDoch.Init()

        If Zobraz Then
            frmInfo.Hide()
        End If
        WriteDBParamOznam("LastBilan", Date.Now.ToShortDateString + " " + Date.Now.ToShortTimeString)
    End Function

    ''' <summary>
    ''' Combines the default printer's name with the state text from StavTlaciarne; a new
    ''' PrintDocument starts on the default printer, and when IsDefaultPrinter is False the result
    ''' stays Nothing.
    ''' </summary>
    Public Shared Function PreddefTlaciarenAStav() As String
        Dim doc As Printing.PrintDocument
        doc = New Printing.PrintDocument
        If doc.PrinterSettings.IsDefaultPrinter Then
            PreddefTlaciarenAStav = doc.PrinterSettings.PrinterName + " " + StavTlaciarne(doc.PrinterSettings.PrinterName)
        End If
    End Function
    ' pre default tlaciaren 3
    Public Shared Function StavTlaciarne(ByVal NazovTlaciarne As String) As String
        ' Finds the printer by name, ignoring case, among the WMI Win32_Printer instances of the
        ' local machine and maps PrinterStatus 3, 4 and 5 to ready, printing and warming-up texts,
        ' with any other value giving the unknown text. An empty name returns "" and a WMI error
        ' gives the error text. Every status sets a non-empty text, so the loop stops at the first
        ' name match.
        Dim vysledok As String
        If NazovTlaciarne = "" Then Return ""
        vysledok = ""
        Try
            Dim objList, objObj
            Dim strComputer As String
            strComputer = "localhost"

            objList = GetObject("winmgmts://" & strComputer).InstancesOf("win32_Printer")

            For Each objObj In objList
                If UCase(objObj.name) = UCase(NazovTlaciarne) Then
                    Select Case objObj.PrinterStatus
                        Case 3 : vysledok = "(Stav: pripravená)"
                        Case 4 : vysledok = "(Stav: tlač dokumentu)"
                        Case 5 : vysledok = "(Stav: príprava tlačiarne)"
                        Case Else : vysledok = "(Stav: nezistený)"
                    End Select
                    If vysledok <> "" Then Exit For
                End If
            Next
        Catch ex As Exception
            vysledok = "(Stav: chyba pri zisťovaní)"
        End Try
        Return vysledok
    End Function

    ''' <summary>
    ''' Returns the IDSnimac values of all dsSnimac rows joined by "|" when PrenosKarietVer is "1",
    ''' so rows 3 and 7 give "3|7". With no rows, or any other setting, the result is "1", and a
    ''' load error gives "0" after the message.
    ''' </summary>
    Public Shared Function PriznakAutUpload() As String
        Dim iPocet As Integer = 1 ' prelinkovat
        Dim Ids As String
        Dim ulohaSnimac As CalriTro.SnimacOp
        Dim Err As Boolean = False
        ulohaSnimac = New CalriTro.SnimacOp
        ulohaSnimac.TableName = "dsSnimac"
        ulohaSnimac.Init(Main.GlobalLib.DBConnection)
        Try
            ulohaSnimac.LoadData()
            iPocet = ulohaSnimac.cisDataTable.Rows.Count
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, "PriznakAutUpload"))
            Err = True
        End Try
        If Err Then Return "0"
        If Main.GlobalLib.Nastavenia.PrenosKarietVer = "1" Then ' automaticky upload terminalu
            Dim n As Integer
            For n = 0 To iPocet - 1
                ' Ids starts as Nothing, which VB string comparison treats as equal to "", so the
                ' first ID is taken without a leading separator.
                If Ids = "" Then
                    Ids = ulohaSnimac.cisDataTable.Rows(n)("IDSnimac")
                Else
                    Ids = Ids + "|" & ulohaSnimac.cisDataTable.Rows(n)("IDSnimac")
                End If
            Next
            If Ids = "" Then Ids = "1"
        Else
            Ids = "1" 'automaticky upload karie
        End If
        Return Ids
    End Function

    ''' <summary>
    ''' Converts a 1-based column number to Excel letters in bijective base 26: 26 gives "Z", 27
    ''' gives "AA" and 28 gives "AB" (modulo 1 gives B, then (28 - 1) \ 26 = 1 gives A). Zero or a
    ''' negative number returns an empty string.
    ''' </summary>
    Public Shared Function VratRange(ByVal colIndex As Integer) As String
        Dim dividend As Integer = colIndex
        Dim columnName As String = String.Empty
        Dim modulo As Integer

        Do While (dividend > 0)
            modulo = (dividend - 1) Mod 26
            columnName = Chr(65 + modulo) + columnName
            dividend = (dividend - modulo) \ 26
        Loop

        Return columnName
    End Function

    ''' <summary>
    ''' Same mapping as VratRange. dividend - modulo is always one more than a multiple of 26, so /
    ''' 26 gives k + 1/26 and CInt rounds it down to k, matching the integer division there; for 28
    ''' that is 27 / 26, about 1.04, which becomes 1.
    ''' </summary>
    Public Shared Function GetExcelColumnName(ByVal columnNumber As Integer) As String
        Dim dividend As Integer = columnNumber
        Dim columnName As String = String.Empty
        Dim modulo As Integer

        Do While (dividend > 0)
            modulo = (dividend - 1) Mod 26
            columnName = Convert.ToChar(65 + modulo).ToString() & columnName
            dividend = CInt((dividend - modulo) / 26)
        Loop

        Return columnName
    End Function

    ''' <summary>
    ''' Members have no explicit values, so they are numbered 0, 1 and 2 in declaration order and
    ''' reordering them changes those numbers.
    ''' </summary>
    Public Enum eModFormulara
        modZobrazenie
        modOprava
        modNovy
    End Enum
End Class
