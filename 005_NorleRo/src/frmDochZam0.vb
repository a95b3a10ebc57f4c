' Option Compare Text makes string comparisons in this file case-insensitive, so the rights code
' "z" matches "Z" below. The form loads the employees in scope, reads the server clock and builds
' a CalriTro.DochZam processor that computes attendance for each employee over
' ObdobieOd–ObdobieDo. Callers must set the public fields and call Init first, because aZam and
' mDochZam exist only after it succeeds. The processing and mail methods then reuse that processor
' and employee list to run offline processing, send hours reports and send overtime warnings. Log
' text raised by the processor goes to the same text file as these methods' own progress lines.
Option Compare Text
Imports CalriTro
Public Class frmDochZam0
	Inherits System.Windows.Forms.Form

	Public Enum eModFrm
		online = 0
		offline = 1
		infopanel = 3
		bilancia = 4
	End Enum

    ''' <summary>
    ''' Declared WithEvents so that mDochZam_OnWriteSysLogFile receives the processor's log text;
    ''' the instance is created in Init.
    ''' </summary>
    Private WithEvents mDochZam As CalriTro.DochZam

    ''' <summary>
    ''' Holds the employee WHERE filter that Init built, without the WHERE keyword.
    ''' </summary>
    Private mWhereZam As String

    ''' <summary>
    ''' The caller sets SpracovaniePodla, Zam and the period before Init; Init overwrites
    ''' CasSpracovania with the server time.
    ''' </summary>
    Public CasSpracovania As Date
    Public SpracovaniePodla As CGlobalLibrary.eSpracovaniePodla
    Public Zam As String
    Public ObdobieOd As Date
    Public ObdobieDo As Date

    ''' <summary>
    ''' Taken from the global library when the form is constructed; Init refuses to run if it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    Private mAktualnyCas As Date
    Private mTableSumarDoch As DataTable
    Private mTableDennyPrehlad As DataTable

    Private mZobrazeneOknoVolbyUzav As Boolean

    ''' <summary>
    ''' Holds the Zamestnanec objects loaded by Init in surname-then-first-name order; Init and
    ''' SpracovanieMailOdprDoba1 iterate it.
    ''' </summary>
    Private aZam As ArrayList

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns False on a missing or closed connection, on no access rights, on a failed employee
    ''' load or when InitB fails. It returns True even if single employees fail, because those
    ''' failures are only logged.
    ''' </summary>
    Public Function Init(ByVal oznam As String) As Boolean
        Dim whr As String
        Try
            If dbConn Is Nothing Then

                Call CMsgText.MessageWDS("110", "", "", "")
                Init = False
                Exit Function
            End If
            If dbConn.GetStateConn = ConnectionState.Closed Then

                Call CMsgText.MessageWDS("110", "", "", "")
                Init = False
                Exit Function
            End If


            Dim mZam As ZamestnanecOp = New ZamestnanecOp

            aZam = New ArrayList

            Select Case SpracovaniePodla
                ' For a single employee, quotes are doubled in the SQL literal; for example, Zam =
                ' O'Neil gives OsCislo='O''Neil'.
                Case CGlobalLibrary.eSpracovaniePodla.eJedenZam
                    whr = "OsCislo='" & Replace(Zam, "'", "''") & "'"
                Case Else
                    Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                        ' Rights "0" or "Z" mean no employees may be seen, so processing stops.
                        ' For any rights value not listed, whr stays Nothing, which VB treats as
                        ' equal to "", so no WHERE clause is added.
                        Case "0", "Z"
                            Init = False
                            Exit Function
                        Case "1", "2", "3"
                            whr = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
                    End Select

                    ' Excluded organisation codes are ANDed onto any rights filter, or become the
                    ' whole filter when there is none.
                    If Main.GlobalLib.Nastavenia.NezobOrg <> "" Then
                        Dim whrOrg As String = "dsZamestnanec.KodOrg NOT IN (" & CGlobalLibrary.VratZoznamPreIn(Main.GlobalLib.Nastavenia.NezobOrg) & ")"
                        If whr <> "" Then
                            whr = whr & " AND "
                        End If
                        whr = whr & whrOrg
                    End If
            End Select

            mWhereZam = whr

            mZam = New ZamestnanecOp
            Dim order As String = "Priezvisko ASC, Meno ASC"

            mZam.TableName = "dsZamestnanec"
            Try

                Dim sqlTxt As String
                ' PriezMeno is an alias of the Meno column only.
                sqlTxt = "select dsZamestnanec.*, dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
                If whr <> "" Then
                    sqlTxt = sqlTxt & " WHERE " & whr
                End If
                sqlTxt = sqlTxt & " ORDER BY " & order
                mZam.Init(dbConn, True, "", "", False)

                mZam.LoadData(sqlTxt)
                aZam = mZam.Data
            Catch ex32 As CDSException
                ex32.InfoText = "INIT-Zam1"
                Call MessageException(ex32)
                Return False
            Catch ex As Exception
                Call MessageException(New CDSException(ex.Message, ex, Name & "-INIT-Zam2"))
                Return False
            End Try
            mZam = Nothing

        Catch ex32 As CDSException
            ex32.InfoText = "INIT-Zam1b"
            Call MessageException(ex32)
            Return False
        Catch ex As Exception
            Call MessageException(New CDSException(ex.Message, ex, Name & "-INIT-Zam2b"))
            Return False
        End Try

        ' The server clock keeps the processing time consistent across clients. If the query does
        ' not return exactly one row, or if it throws, local time is used and the error is logged
        ' instead of failing Init.
        Dim VstupOp As VstupOp = New VstupOp
        Dim dt As DataTable
        Dim sql As String

        Call VstupOp.Init(dbConn, False, "", "", False)
        sql = "SELECT GETDATE() as cas"
        Try
            Call VstupOp.LoadData(sql)
            dt = VstupOp.cisDataTable
            If dt.Rows.Count = 1 Then
                mAktualnyCas = CDate(dt.Rows(0).Item("cas"))
            Else
                mAktualnyCas = Date.Now()
            End If
        Catch ex31 As CDSException
            Call WriteLogFile("Pri načítaní aktuálneho času a dátumu zo servera došlo k chybe.")
            Call WriteLogFile(ex31.Message)
            mAktualnyCas = Date.Now()
        Catch ex32 As Exception
            Call WriteLogFile("Pri načítaní aktuálneho času a dátumu zo servera došlo k chybe.")
            Call WriteLogFile(ex32.Message)
            mAktualnyCas = Date.Now()
        End Try
        CasSpracovania = mAktualnyCas

        Try
            mDochZam = New CalriTro.DochZam
            mDochZam.DBConn = dbConn
            mDochZam.Nastavenia = Main.GlobalLib.Nastavenia
            mDochZam.GlobalLibX = Main.GlobalLib

            mDochZam.AktualnyCas = mAktualnyCas
            ' The processor's period starts one day early; for example, ObdobieOd 01.03 becomes
            ' 28.02 (29.02 in a leap year). The per-employee call below still passes the unshifted
            ' ObdobieOd.
            mDochZam.ObdobieOd = DateAdd(DateInterval.Day, -1, ObdobieOd)
            mDochZam.ObdobieDo = ObdobieDo
            mDochZam.SpracovaniePodla = SpracovaniePodla
            mDochZam.OfflineSprac = True
            mDochZam.Zam = Zam
            mDochZam.NaPozadi = True

            mDochZam.InitA()
            ' The cursor is reset on every failure path, so a wait cursor set before Init does not
            ' remain.
            If mDochZam.InitB() = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End If

            ' These table references are kept from the processor right after InitB.
            mTableSumarDoch = mDochZam.TableSumarDoch
            mTableDennyPrehlad = mDochZam.TableDennyPrehlad

            ' A failure for one employee is logged by full name, and the loop goes on with the
            ' rest.
            For Each mZ As Zamestnanec In aZam
                If mDochZam.SpracujDochadzkuZam(ObdobieOd, ObdobieDo, mZ, False) = False Then
                    Call WriteLogFile("Pri spracovávaní dochádzky zamestnanca '" & Main.GlobalLib.CeleMenoZam(mZ) & "' došlo k chybe")
                End If


            Next

        Catch ex72 As CDSException
            ex72.InfoText = "INIT-Main1"
            Call MessageException(ex72)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        Catch ex2 As Exception
            Call MessageException(New CDSException(ex2.Message, ex2, Name & "-INIT-Main2"))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End Try
        Return True


    End Function

    ''' <summary>
    ''' Needs a successful Init, because mDochZam is created there; it always returns True.
    ''' </summary>
    Public Function SpracovanieOffline() As Boolean


        Call mDochZam.SpracovanieOffline()

        Return True

    End Function

    ''' <summary>
    ''' Sends each employee who has a non-empty Email their own hours summary for the period. A send
    ''' failure is logged and does not stop the loop, and the method always returns True.
    ''' </summary>
    Public Function SpracovanieMailOdprDoba1() As Boolean
        Dim mailText As String
        Dim errInfo As String
        Dim pZam As String

        Call WriteTextToFile("Start MAILODPR1 " & Format(Date.Today, "dd.MM.yyyy"))

        For Each mZ As Zamestnanec In aZam
            If mZ.Email <> "" Then
                Call WriteTextToFile(" - " & mZ.Email)

                errInfo = ""
                pZam = Main.GlobalLib.CeleMenoZam(mZ)
                ' The processor builds the mail text from the personal number and the full name.
                mailText = mDochZam.SpracovanieMailOdprDoba1(mZ.OsCislo, pZam)
                If SendMail(Main.GlobalLib.Nastavenia.MailSMTP, Main.GlobalLib.Nastavenia.MailOdos, mZ.Email, pZam & " - prehľad odpracovanej doby " _
                            & Format(ObdobieOd, "dd.MM.yyyy") & " - " & Format(ObdobieDo, "dd.MM.yyyy"), mailText, Nothing, errInfo, Main.GlobalLib.Nastavenia.MailOver, _
                            Main.GlobalLib.Nastavenia.MailOverKonto, Main.GlobalLib.Nastavenia.MailOverPwd, Main.GlobalLib.Nastavenia.MailPort, _
                            Main.GlobalLib.Nastavenia.MailUseSSL, "2") = False Then

                    Call WriteTextToFile("Chyba odoslania mailu (" & mZ.Email & "): " & errInfo)
                End If
                ' A 10-second pause follows every send attempt, successful or not, so N recipients
                ' take at least N×10 seconds.
                System.Threading.Thread.Sleep(10000)
            End If
        Next


        Return True
    End Function
    ''' <summary>
    ''' Exports two CSV tables produced by the processor and mails them as attachments to one
    ''' address, with an empty body. Send errors are logged and the method always returns True.
    ''' </summary>
    Public Function SpracovanieMailOdprDoba(ByVal datum As Date, ByVal mail As String) As Boolean
        Dim dt As DataTable
        Dim dtBezPrerusenia As DataTable
        Dim exportFile As String
        Dim exportFilePrerusenia As String
        Dim errInfo As String

        Call WriteTextToFile("Start VYKAZODPR " & Format(datum, "dd.MM.yyyy"))


        Call mDochZam.SpracovanieMailOdprDoba(dt, dtBezPrerusenia)

        ' A trailing backslash is appended to the shared DirExport setting itself, so later users
        ' see the changed value.
        If Microsoft.VisualBasic.Right(Main.GlobalLib.Nastavenia.DirExport, 1) <> "\" Then
            Main.GlobalLib.Nastavenia.DirExport = Main.GlobalLib.Nastavenia.DirExport & "\"
        End If

        ' The date is embedded in the file name; for example, datum 05.03.2024 gives
        ' PrehladDoch20240305.csv.
        exportFile = Main.GlobalLib.Nastavenia.DirExport & "PrehladDoch" & Format(datum, "yyyyMMdd") & ".csv"

        Call CGlobalFrm.ExportTableToXLS(Me, exportFile, dt, 0, 0, Nothing, AddressOf NazovStlpcaExpExcel, Nothing, CGlobalFrm.TypExcel.csvbezoznamu, AddressOf SirkaStlpcaExport01, "", False, False, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

        exportFilePrerusenia = Main.GlobalLib.Nastavenia.DirExport & "PrehladPrerus" & Format(datum, "yyyyMMdd") & ".csv"

        ' Unlike the first export, this one passes ZobrazStlpceExpExcel, so only the five columns
        ' it allows are written.
        Call CGlobalFrm.ExportTableToXLS(Me, exportFilePrerusenia, dtBezPrerusenia, 0, 0, AddressOf ZobrazStlpceExpExcel, AddressOf NazovStlpcaExpExcel, Nothing, CGlobalFrm.TypExcel.csvbezoznamu, AddressOf SirkaStlpcaExport01, "", False, False, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
        ' The pause comes before the files are checked for existence.
        System.Threading.Thread.Sleep(5000)

        Dim MailattL As ArrayList = New ArrayList

        Try
            ' Only files that exist are attached. If building an attachment throws, a message box
            ' is shown, and the mail is still sent with whatever attachments were added.
            If System.IO.File.Exists(exportFile) Then
                MailattL.Add(New System.Web.Mail.MailAttachment(exportFile))
            End If
            If System.IO.File.Exists(exportFilePrerusenia) Then
                MailattL.Add(New System.Web.Mail.MailAttachment(exportFilePrerusenia))
            End If
        Catch ex As Exception
            MsgBox("Pri pripojení príloh došlo k chybe:" & vbNewLine & ex.Message)
        End Try

        If SendMail(Main.GlobalLib.Nastavenia.MailSMTP, Main.GlobalLib.Nastavenia.MailOdos, mail, "Prehľad odpracovanej doby " & Format(datum, "dd.MM.yyyy"), "", MailattL, errInfo, Main.GlobalLib.Nastavenia.MailOver, _
                    Main.GlobalLib.Nastavenia.MailOverKonto, Main.GlobalLib.Nastavenia.MailOverPwd, Main.GlobalLib.Nastavenia.MailPort, _
                    Main.GlobalLib.Nastavenia.MailUseSSL, "2") = False Then

            Call WriteTextToFile("Chyba odoslania mailu: " & errInfo)
        End If
        Threading.Thread.Sleep(10000)
        Return True
    End Function

    ''' <summary>
    ''' Maps internal column names, compared upper-cased, to translated header texts through NewS;
    ''' any name not listed keeps its original text.
    ''' </summary>
    Private Function NazovStlpcaExpExcel(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLOZAM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "MENOZAM"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "ODPRACOVANE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odpr.", "")
            Case "PRICHOD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Príchod", "")
            Case "ODCHOD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Odchod", "")
            Case "VSTUPDAT"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "VSTUPCAS"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
            Case "PRERUSENIE"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
            Case Else
                NewS = OldS
        End Select

    End Function

    ''' <summary>
    ''' Returns visibility through Zobrazit; every column except OSCISLO, VSTUPDAT, VSTUPCAS,
    ''' PRERUSENIE and MENOZAM is hidden.
    ''' </summary>
    Private Function ZobrazStlpceExpExcel(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "OSCISLO", "VSTUPDAT", "VSTUPCAS", "PRERUSENIE", "MENOZAM"
                Zobrazit = True
            Case Else
                Zobrazit = False
        End Select
    End Function

    ''' <summary>
    ''' Returns widths through Sirka: 25 for the name, 10 for the number and time columns, and 20
    ''' for any other column.
    ''' </summary>
    Private Function SirkaStlpcaExport01(ByRef OldS As String, ByRef Sirka As Integer) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                Sirka = 10
            Case "MENOZAM"
                Sirka = 25
            Case "PRICHOD"
                Sirka = 10
            Case "ODCHOD"
                Sirka = 10
            Case "ODPRACOVANE"
                Sirka = 10
            Case Else
                Sirka = 20
        End Select
    End Function

    ''' <summary>
    ''' Sends the configured warning text to each row the processor returns for time Cas. Returns
    ''' False only when no check times are configured, and then the processor is never called.
    ''' </summary>
    Public Function SpracovanieMailUpozPrekrocOdprDoba(ByVal Cas As DateTime) As Boolean
        Dim dt As DataTable
        Dim nadOdPred As String = ""
        Dim nadPredne As String = ""

        Call WriteTextToFile("Start SUPOD " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))

        If Main.GlobalLib.Nastavenia.UpozOdprDobaCas = "" Then
            Call WriteTextToFile("Ukoncenie - nezadane kontrolovane casy")
            Return False
        End If

        ' The processor fills dt and the two text values that are logged next; dt.Rows is used
        ' without a Nothing check.
        Call mDochZam.SpracovanieMailUpozPrekrocOdprDoba(Cas, dt, nadPredne, nadOdPred)

        Call WriteTextToFile("PZ: " & nadPredne)
        Call WriteTextToFile("NZ: " & nadOdPred)
        Call WriteTextToFile("Pocet " & dt.Rows.Count)

        For Each dr As DataRow In dt.Rows
            Call WriteTextToFile("Mail pre: " & dr("OsCisloZam") & " - " & dr("OsCisloMail") & " - " & dr("Odpracovane") & "")

            Dim body As String
            Dim errInfo As String = ""

            body = Main.GlobalLib.Nastavenia.UpozOdprDobaText
            ' Appending "" turns a DBNull field into an empty string before placeholder
            ' substitution, so an empty value leaves the placeholder replaced by nothing.
            body = body.Replace("<-ODPR->", dr("Odpracovane") & "")
            body = body.Replace("<-CAS->", dr("AktCas") & "")

            ' There is no pause between these sends, unlike the per-employee report loop, and a
            ' failed send is only logged.
            If SendMail(Main.GlobalLib.Nastavenia.MailSMTP, Main.GlobalLib.Nastavenia.MailOdos, CStr(dr("OsCisloMail")), Main.GlobalLib.Nastavenia.UpozOdprDobaPredmet, body, Nothing, errInfo, Main.GlobalLib.Nastavenia.MailOver, _
                    Main.GlobalLib.Nastavenia.MailOverKonto, Main.GlobalLib.Nastavenia.MailOverPwd, Main.GlobalLib.Nastavenia.MailPort, _
                    Main.GlobalLib.Nastavenia.MailUseSSL, "2") = False Then

                Call WriteTextToFile("Chyba odoslania mailu: " & errInfo)
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Forwards processor log messages into the same text log that these methods write to.
    ''' </summary>
    Private Sub mDochZam_OnWriteSysLogFile(ByVal Text As String) Handles mDochZam.OnWriteSysLogFile
        Call WriteTextToFile(Text)
    End Sub
End Class
