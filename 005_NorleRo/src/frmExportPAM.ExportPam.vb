' Writes one month's attendance summary for each employee into a payroll import file; the file's
' name, layout and extra steps depend on the chosen export type. ExportPam first proposes a file
' name and asks for the target file or folder, then keeps or deletes any existing file. It loads
' the lookup tables of non-exported absences, replacement codes and, for Athos, coefficients. For
' every TableSum row it builds lines through CPaM.VytvorRiadokPAM and writes each non-empty one
' with CGlobalFrm.WritePAMLineToFile, or it fills a MoneyS3 object graph that is serialized at the
' end. Option Compare Text makes every string comparison here case-insensitive, including the
' Athos file check.
Option Compare Text

Imports CalriTro
Imports Main

Partial Public Class frmExportPAM
    Inherits Form

#Region "Export PAM"

    ''' <summary>
    ''' Returns True once every employee row has been processed and the closing steps have run.
    ''' Returns False when the user cancels a dialog or declines to overwrite, when a template or
    ''' old file cannot be copied or deleted, or when a lookup table fails to load. ExportFile is
    ''' set as soon as the file is prepared, so it can already hold the path when a later load
    ''' returns False. KontrolnyVypis and ProtokolZrazok are set only on success. TableSum drives
    ''' the loop; the other tables are filtered for each employee by OsCislo.
    ''' </summary>
    Private Function ExportPam(ByVal Index As CPaM.TypPAM, ByVal IdentExportSubor As String, ByVal eMes As Integer, ByVal eRok As Integer, ByVal TableSum As DataTable, ByVal TableSumPrer As DataTable, ByVal TableSumPripl As DataTable, ByVal cielTableZam As DataTable, ByVal TablePrerusRozpis As DataTable, ByVal TableRozpisKalendar As DataTable, ByVal SpracujIntervaly As Boolean, ByRef KontrolnyVypis As String, ByRef ExportFile As String, ByRef ProtokolZrazok As String) As Boolean
        ' Passed as the last argument only in the overtime payout call. If it holds text after
        ' that call, the text is written to the file as an extra line.
        Dim NahradKodRozsir As String
        Dim myMoney As MoneyS3.MoneyData
        Dim myMoneyZamestnanec As MoneyS3.zamestnanec
        Dim tTableNeexport, tTableAthos, tTableNahradKod As DataTable
        Dim tKon As DateTime
        Dim tMedzera, tNazov As String
        Dim tPriznak As Boolean
        ' Serves every type that has a default file name. SofCom, which has none, uses fbdDlg
        ' instead to pick a folder for its two files.
        Dim d As SaveFileDialog = New SaveFileDialog
        Dim ExportPamFile As String = ""
        Dim cestaKalendar As String = ""
        Dim cestaAtributy As String = ""
        Dim fbdDlg As FolderBrowserDialog = New FolderBrowserDialog
        Dim daRow() As DataRow
        Dim dr, drPrerus As DataRow
        Dim il As Integer
        Dim novaVeta As String
        Dim nepritom As MoneyS3.nepritomnost
        Dim i As Integer
        Dim tPrerusenieNeexportPAMOp As PrerusenieNeexportPAMOp
        Dim tPAMNahradKodOp As PAMNahradKodOp
        Dim myID, myKodOrg, myKodSkup, myPriezMeno, myKodPAM, myHodnota As String
        Dim ri As Integer
        Dim tRows(), tRows2() As DataRow
        Dim tDenna As Boolean
        Dim CEP As CPaM
        Dim tRowsPrer() As DataRow
        Dim tExpUzav As Uzav
        Dim tOp As UzavOp
        ' Set at the start of each employee and cleared when the employee's group is excluded;
        ' while it is False, nothing for that employee reaches the file, the closings or the
        ' MoneyS3 list.
        Dim myXmlValidZam As Boolean
        Dim tPAMAthosOp As PAMAthosOp
        Dim tZac As DateTime
        ' The 'all' flag passed with daily absence lines. It starts False for each employee in the
        ' generic absence branch and turns True for SAPmssr1 and Fenix.
        Dim vsetko As Boolean
        Dim tTyp As String
        Dim tOsCislo, tDatum, tKodDoba, tDobaOd, tDobaDo, tDobaDlzka, tKodDna As String

#Region "Nastavenie filtra pre save-dialog"

        ' Each type proposes its own default name built from eMes and eRok. Format pads both
        ' values, so eMes = 3 and eRok = 1234 give "03" and "1234", and SoftipProfit then proposes
        ' "03_1234ExportPaM.txt". The filter only controls which files the save dialog lists.
        Select Case Index
            Case CPaM.TypPAM.SoftipProfit
                ExportPamFile = Format(eMes, "00") & "_" & Format(eRok, "0000") & "ExportPaM" & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            ' HeliosXml and HeliosTxt share the "exp" prefix and the month-then-year order and
            ' differ only in extension, for example "exp031234.xml".
            Case CPaM.TypPAM.HeliosXml
                ExportPamFile = "exp" & Format(eMes, "00") & Format(eRok, "0000") & ".xml"
                d.DefaultExt = "xml"
                d.Filter = "XML súbory (*.xml)|*.xml|" & _
                    "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.SoftipPacket
                ExportPamFile = Format(eMes, "00") & "_" & Format(eRok, "0000") & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.MRP
                ExportPamFile = "ds" & Format(eMes, "00") & Format(eRok, "0000") & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            ' The two HUMAN variants differ only in their prefix, so both can be saved into one
            ' folder without clashing.
            Case CPaM.TypPAM.HUMAN
                ExportPamFile = "dsHUMAN_" & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.HUMAN2
                ExportPamFile = "dsHUMAN2_" & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.HeliosTxt
                ExportPamFile = "exp" & Format(eMes, "00") & Format(eRok, "0000") & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            ' A non-empty identifier is joined with an underscore. With IdentExportSubor = "A",
            ' eMes = 3 and eRok = 1234 the name is "SAP_123403_A.txt"; an empty identifier adds
            ' nothing. The change stays inside this call because the parameter is ByVal.
            Case CPaM.TypPAM.SAPtxt
                If IdentExportSubor <> "" Then
                    IdentExportSubor = "_" & IdentExportSubor
                End If
                ExportPamFile = "SAP_" & Format(eRok, "0000") & Format(eMes, "00") & IdentExportSubor & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            ' DatalockW and Wecko propose the same fixed name, with no period in it.
            Case CPaM.TypPAM.DatalockW
                ExportPamFile = "MZDZMIMP.TXT"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                "Všetky súbory (*.*)|*.*"

            ' The DBF export fills a copy of a template kept in the PAM folder beside the
            ' executable. When that template is absent, the call stops before any dialog opens.
            Case CPaM.TypPAM.DatalockSpin
                Dim spinFile As String = Application.StartupPath & "\PAM\" & "DTL_SPIN.dbf"
                If Not IO.File.Exists(spinFile) Then
                    MsgBox("Šablóna pre export '" & spinFile & "' nebola nájdená.", MsgBoxStyle.Exclamation)
                    Return False
                End If
                ExportPamFile = "hr" & Format(eRok, "0000") & Format(eMes, "00") & ".dbf"
                d.DefaultExt = "dbf"
                d.Filter = "DBF súbory (*.dbf)|*.dbf|" & _
"Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.KrosOlymp
                ExportPamFile = Format(eMes, "00") & "_" & Format(eRok, "0000") & ".dat"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.dat)|*.dat|" & _
                    "Všetky súbory (*.*)|*.*"

            ' Both Magma variants propose one name, so their exports for the same month collide
            ' unless the user renames one.
            Case CPaM.TypPAM.MagmaHcm, CPaM.TypPAM.MagmaHcm2
                ExportPamFile = "magma" & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.Somi
                ExportPamFile = "somi" & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            ' Amulet, SAPmssr1, Ecosun and DatalockSpin put the year before the month; for
            ' example, Amulet proposes "mz123403.csv".
            Case CPaM.TypPAM.Amulet
                ExportPamFile = "mz" & Format(eRok, "0000") & Format(eMes, "00") & ".csv"
                d.DefaultExt = "csv"
                d.Filter = "CSV súbory (*.csv)|*.csv|" & _
                "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.Anasoft
                ExportPamFile = "anasoft" & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                               "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.Wecko
                ExportPamFile = "MZDZMIMP.TXT"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.SAPmssr1
                ExportPamFile = Format(eRok, "0000") & Format(eMes, "00") & "IT2001.csv"
                d.DefaultExt = "csv"
                d.Filter = "CSV súbory (*.csv)|*.csv|" & _
                "Všetky súbory (*.*)|*.*"

            ' MoneyS3 proposes an XML name; its content is written only at the end, by
            ' serialization, not line by line.
            Case CPaM.TypPAM.MoneyS3
                ExportPamFile = "MoneyS3" & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".xml"
                d.DefaultExt = "xml"
                d.Filter = "XML súbory (*.xml)|*.xml|" & _
                    "Všetky súbory (*.*)|*.*"

            ' Athos proposes a fixed name with no period in it and lists all files.
            Case CPaM.TypPAM.Athos
                ExportPamFile = "dbod.006"
                d.DefaultExt = ""
                d.Filter = "Všetky súbory (*.*)|*.*"

            ' The name embeds the logged-in user's personal number and only the last digit of the
            ' year. For eRok = 1234 and eMes = 3 it is "DSMZ" & OsCislo & "403.csv".
            Case CPaM.TypPAM.Fenix
                ExportPamFile = "DSMZ" & GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & Strings.Right(Format(eRok, "0000"), 1) & Format(eMes, "00") & ".csv"
                d.DefaultExt = "csv"
                d.Filter = "CSV súbory (*.csv)|*.csv|" & _
                    "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.Softip3
                ExportPamFile = Format(eMes, "00") & "_" & Format(eRok, "0000") & "ExportSoftip" & ".txt"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.SAPces
                ExportPamFile = "IMP_" & Format(eRok, "0000") & Format(eMes, "00") & "_IT2001.csv"
                d.DefaultExt = "txt"
                d.Filter = "Textové súbory (*.txt)|*.txt|" & _
                    "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.Somi2
                ExportPamFile = "Somi_" & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".csv"
                d.DefaultExt = "csv"
                d.Filter = "CSV súbory (*.csv)|*.csv|" & _
                            "Všetky súbory (*.*)|*.*"

            Case CPaM.TypPAM.Ecosun
                ExportPamFile = "ZALTAZO" & Format(eRok, "0000") & Format(eMes, "00") & ".csv"
                d.DefaultExt = "csv"
                d.Filter = "CSV súbory (*.csv)|*.csv|" & _
                            "Všetky súbory (*.*)|*.*"

            ' SofCom writes two files into a chosen folder, so ExportPamFile stays empty here and
            ' the folder branch below runs.
            Case CPaM.TypPAM.SofCom
                'Nemá súbor

        End Select


        ' An empty name, which occurs for SofCom and for any type the Select does not list, makes
        ' the code ask for a folder instead of a file.
        If ExportPamFile = "" Then
            'ziskat adresár pre export
            If GlobalLib.Nastavenia.DirExportPAM <> "" Then
                ' The configured export folder preselects the dialog only while it still exists;
                ' otherwise the dialog opens at its own default.
                If IO.Directory.Exists(GlobalLib.Nastavenia.DirExportPAM) Then
                    fbdDlg.SelectedPath = GlobalLib.Nastavenia.DirExportPAM
                End If
            End If

            If fbdDlg.ShowDialog(Me) = DialogResult.OK Then
                cestaAtributy = fbdDlg.SelectedPath
                ' The trailing backslash lets the SofCom file names be appended directly to the
                ' folder path.
                If Strings.Right(cestaAtributy, 1) <> "\" Then
                    cestaAtributy = cestaAtributy & "\"
                End If
            Else
                Return False
            End If
        Else
            If GlobalLib.Nastavenia.DirExportPAM <> "" Then
                ' The same rule applies to the save dialog's starting folder.
                If IO.Directory.Exists(GlobalLib.Nastavenia.DirExportPAM) Then
                    d.InitialDirectory = GlobalLib.Nastavenia.DirExportPAM
                End If
            End If

            ' OverwritePrompt is off because the existence check after the dialog asks its own
            ' question, either to append or to replace.
            d.FileName = ExportPamFile
            d.OverwritePrompt = False

            ' Cancelling either dialog ends the export with False before any file is touched.
            If d.ShowDialog(Me) = DialogResult.OK Then
                ExportPamFile = d.FileName
            Else
                Return False
            End If
        End If

#End Region


        ' For eMes = 3 and eRok = 1234, SofCom writes attributes to "03_1234.dat" and the calendar
        ' to "K03_1234.dat" in the chosen folder.
        If Index = CPaM.TypPAM.SofCom Then
            ExportPamFile = cestaAtributy & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".dat"
            cestaKalendar = cestaAtributy & "K" & Format(eMes, "00") & "_" & Format(eRok, "0000") & ".dat"
        End If

        Select Case Index

            ' These two types keep an existing file. The question asks whether to add more data to
            ' it; No cancels the export, and Yes leaves the file in place for the new lines.
            Case CPaM.TypPAM.HeliosTxt, CPaM.TypPAM.SAPtxt
                If System.IO.File.Exists(ExportPamFile) Then
                    If MsgBox("Zadaný súbor už existuje - doplniť do daného súboru ďalšie údaje?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Return False
                    End If
                End If

            Case Else
                ' All other types start from an empty file. After confirmation through message 185
                ' the old file is deleted. A failed delete is reported with message 262 and ends
                ' the export.
                If ExportPamFile <> "" AndAlso System.IO.File.Exists(ExportPamFile) Then
                    If CMsgText.MessageWDS("185", "", "", "") = MsgBoxResult.No Then
                        Return False
                    End If

                    Try
                        Kill(ExportPamFile)
                    Catch ex As Exception
                        CMsgText.MessageWDS("262", ex.Message, "", "")
                        Return False
                    End Try
                End If

                ' SofCom's calendar file gets the same confirm-and-delete treatment, so both of
                ' its files start empty.
                If Index = CPaM.TypPAM.SofCom Then
                    If cestaKalendar <> "" AndAlso System.IO.File.Exists(cestaKalendar) Then
                        If CMsgText.MessageWDS("185", "", "", "") = MsgBoxResult.No Then
                            Return False
                        End If

                        Try
                            Kill(cestaKalendar)
                        Catch ex As Exception
                            CMsgText.MessageWDS("262", ex.Message, "", "")
                            Return False
                        End Try
                    End If
                End If

        End Select

#Region "Priprava suboru"

        'vytvorit template subor
        Select Case Index
            ' DatalockSpin writes into a copy of the DBF template checked at the start. A failed
            ' copy ends the export before any data is loaded.
            Case CPaM.TypPAM.DatalockSpin
                Try
                    IO.File.Copy(Application.StartupPath & "\PAM\" & "DTL_SPIN.dbf", ExportPamFile, Index)
                Catch ex As Exception
                    MsgBox("Pri kopírovaní súboru so šablónou došlo k chybe." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                    Return False
                End Try
        End Select

#End Region

        ' ExportFile is published here, before the lookup tables load, so the caller sees the path
        ' even if a later step returns False.
        ExportFile = ExportPamFile

        ' i counts exported employees and is the next free slot in the MoneyS3 employee array.
        i = 0
        If Index = CPaM.TypPAM.MoneyS3 Then myMoney = New MoneyS3.MoneyData
        'hlavicka
#Region "Priprava hlavicky"
        ' Only HeliosXml and Fenix write a header. HeliosXml opens the root element and the period
        ' block, and the root element is closed after the loop. Fenix writes its
        ' semicolon-separated column names.
        Select Case Index

            Case CPaM.TypPAM.HeliosXml
                novaVeta = "<?xml version=""1.0"" encoding=""windows-1250""?>"
                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)

                novaVeta = "<TabPredzp>"
                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)

                ' eRok and eMes are concatenated without formatting, so month 3 is written as 3,
                ' not 03.
                novaVeta = "<Obdobi><Rok>" & eRok & "</Rok>" & _
                 "<Mesic>" & eMes & "</Mesic></Obdobi>"
                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)

            Case CPaM.TypPAM.Fenix
                novaVeta = "oscis;" & _
                           "kmz;" & _
                           "hds;" & _
                           "denod;" & _
                           "dendo;" & _
                           "hsddo;" & _
                           "kscki"
                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
        End Select

#End Region

#Region "Natiahnutie prerusení, ktore sa neexportuju"
        ' tTableNeexport lists the absences that must not be exported and is passed to every
        ' line-building call. A load failure is reported, the cursor is reset and the export stops
        ' before any employee is written.
        tPrerusenieNeexportPAMOp = New PrerusenieNeexportPAMOp
        tPrerusenieNeexportPAMOp.Init(GlobalLib.DBConnection, False, "", "", False)
        Try
            tPrerusenieNeexportPAMOp.NacitajNeexportPAM("", tTableNeexport)

        Catch ex1 As CDSException
            CGlobalFrm.MessageException(ex1)
            Cursor.Current = Cursors.Default
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init3"))
            Cursor.Current = Cursors.Default
            Return False
        End Try
        tPrerusenieNeexportPAMOp = Nothing
#End Region


#Region "Natiahnutie tabulky atributy z DB"
        ' The coefficient table is loaded only for Athos. For other types tTableAthos stays
        ' Nothing, which the absence branch checks before using it.
        If Index = CPaM.TypPAM.Athos Then
            tPAMAthosOp = New PAMAthosOp
            tPAMAthosOp.Init(GlobalLib.DBConnection, False, "", "", False)
            Try
                tPAMAthosOp.NacitajAthosPAM(tTableAthos)

            Catch ex1 As CDSException
                CGlobalFrm.MessageException(ex1)
                Cursor.Current = Cursors.Default
                Return False

            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init3b"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
            tPAMAthosOp = Nothing
        End If
#End Region

#Region "Natiahnutie tabulky nahradnych kodov"

        ' Replacement codes are loaded for every type and passed with every line, like the
        ' non-export table; a load failure ends the export in the same way.
        tPAMNahradKodOp = New PAMNahradKodOp
        tPAMNahradKodOp.Init(GlobalLib.DBConnection, False, "", "", False)
        Try
            tPAMNahradKodOp.NacitajPAMNahrada(tTableNahradKod)
        Catch ex1 As CDSException
            CGlobalFrm.MessageException(ex1)
            Cursor.Current = Cursors.Default
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init3c"))
            Cursor.Current = Cursors.Default
            Return False
        End Try
#End Region

        ' One CPaM instance serves the whole run, so the control listing and deduction protocol it
        ' gathers cover every employee and are copied out at the end.
        CEP = New CPaM()

        ' tOp is used only when DB_RozsUzav is on, to mark each exported employee's closing.
        tOp = New UzavOp(False)
        tOp.Init(GlobalLib.DBConnection, False, "", "", False)

        If Index = CPaM.TypPAM.MoneyS3 Then
            myMoney.Obdobi = New MoneyS3.MoneyDataObdobi
            myMoney.Obdobi.Mesic = eMes
            myMoney.Obdobi.Rok = eRok
            ' The array has one slot per TableSum row. An empty TableSum gives an upper bound of
            ' -1, which is a zero-length array.
            myMoney.SeznamZamestnancu = New MoneyS3.MoneyDataZamestnanec(TableSum.Rows.Count - 1) {}
        End If

        ' Each TableSum row holds one employee's monthly totals. Columns such as PAMOdpracovane,
        ' PAMFond or PAMMzSo carry the values that are written under the configured codes.
        For Each dr In TableSum.Rows
            myXmlValidZam = True

            novaVeta = ""

            ' Appending "" turns a DBNull personal number into an empty string, so CStr does not
            ' fail on it.
            myID = CStr(dr("OsCislo") & "")

            If Index = CPaM.TypPAM.MoneyS3 Then
                myMoneyZamestnanec = New MoneyS3.MoneyDataZamestnanec
                myMoneyZamestnanec.OsobniCislo = myID
                ' Slot i is cleared before the exclusion check. Because i advances only for
                ' exported employees, it is filled only once this employee is exported.
                myMoney.SeznamZamestnancu(i) = Nothing
            End If

            ' Quotes in the number are doubled so the DataTable.Select filter stays valid. Only a
            ' single matching employee record is used. With no match or with duplicates, name,
            ' organisation and group stay empty, and the per-employee settings MzdForma,
            ' TypNadcas, DruhNadcas and NeodpSv are not consulted.
            tRows2 = cielTableZam.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
            If tRows2.Length = 1 Then
                myPriezMeno = CStr(tRows2(0)("PriezMeno"))
                myKodOrg = CStr(tRows2(0)("KodOrg") & "")
                myKodSkup = CStr(tRows2(0)("KodSkup") & "")
            Else
                myPriezMeno = ""
                myKodOrg = ""
                myKodSkup = ""
            End If

            ' Each employee opens the control listing with a separator and a header line, whether
            ' the employee is exported or not.
            CEP.PridajKontrVypis("-----------------------------------------------------------------------")
            CEP.PridajKontrVypis(CEP.FormatujKVzam(myID, myPriezMeno))

            ' An employee whose group code CGlobalLibrary.JeVPoli finds in the comma-separated
            ' PAMNeexpSkup list gets no lines, no closing update and no MoneyS3 slot. The listing
            ' records the skipped group instead.
            If GlobalLib.Nastavenia.NastaveniaPAM.PAMNeexpSkup <> "" Then
                If CGlobalLibrary.JeVPoli(myKodSkup, GlobalLib.Nastavenia.NastaveniaPAM.PAMNeexpSkup, ",", -1) Then
                    myXmlValidZam = False
                End If
            End If

            If myXmlValidZam Then
                ' The first block writes worked time. SAPtxt, MagmaHcm and Somi first write every
                ' daily interval row of the employee from TablePrerusRozpis, with the 'all' flag
                ' True. Magma, Somi and all remaining types then write worked time under the
                ' employee's wage-form code; SAPtxt writes no separate worked-time line here.
                Select Case Index
                    Case CPaM.TypPAM.SAPtxt
                        daRow = TablePrerusRozpis.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
                        ' Each interval row becomes its own line with its KodPAM, its summed value
                        ' and its own start and end dates.
                        For Each drPrerus In daRow

                            myKodPAM = CStr(drPrerus("KodPAM") & "")
                            myHodnota = CStr(drPrerus("Sumar") & "")

                            novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                           tTableNeexport, tTableNahradKod, drPrerus("DatumOd"), drPrerus("DatumDo"), myPriezMeno, True, 0D, "", "", "")

                            If novaVeta <> "" Then
                                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                            End If
                        Next

                    Case CPaM.TypPAM.MagmaHcm, CPaM.TypPAM.MagmaHcm2
                        daRow = TablePrerusRozpis.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
                        For Each drPrerus In daRow

                            myKodPAM = CStr(drPrerus("KodPAM") & "")
                            myHodnota = CStr(drPrerus("Sumar") & "")

                            novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                           tTableNeexport, tTableNahradKod, drPrerus("DatumOd"), drPrerus("DatumDo"), myPriezMeno, True, 0D, "", "", "")

                            If novaVeta <> "" Then
                                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                            End If
                        Next

                        ' The worked-time code comes from the employee's MzdForma. It falls back
                        ' to mKodPamOdpracDefault when MzdForma is empty or the employee record
                        ' was not found uniquely. An empty result writes no worked-time line.
                        myKodPAM = ""
                        If tRows2.Length = 1 Then
                            If tRows2(0)("MzdForma") & "" <> "" Then
                                myKodPAM = CStr(tRows2(0)("MzdForma"))
                            Else
                                myKodPAM = mKodPamOdpracDefault
                            End If
                        Else
                            myKodPAM = mKodPamOdpracDefault
                            myPriezMeno = ""
                        End If

                        If myKodPAM <> "" Then
                            ' When CPaM.JeKodPAMObdobie reports the code as period-based, worked
                            ' time is written per interval: one line for each rozpis row of the
                            ' worked-time absence code mKodPrerusOdprac, with its dates. Otherwise
                            ' a single line carries the monthly total PAMOdpracovane without
                            ' dates.
                            If CPaM.JeKodPAMObdobie(myKodPAM, GlobalLib.Nastavenia) Then
                                tRows = TablePrerusRozpis.Select("OsCislo='" & Replace(myID, "'", "''") & "' AND KodPrerus='" & mKodPrerusOdprac & "'")
                                If tRows.Length > 0 Then
                                    For ri = 0 To tRows.Length - 1
                                        myHodnota = CStr(tRows(ri)("Sumar") & "")

                                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                                       tTableNeexport, tTableNahradKod, tRows(ri)("DatumOd"), tRows(ri)("DatumDo"), myPriezMeno, False, 0D, "", "", "")

                                        If novaVeta <> "" Then
                                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                        End If
                                    Next
                                End If
                            Else
                                myHodnota = CStr(dr("PAMOdpracovane") & "")

                                novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                               tTableNeexport, tTableNahradKod, Nothing, Nothing, myPriezMeno, False, 0D, "", "", "")

                                If novaVeta <> "" Then
                                    CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                End If
                            End If
                        End If

                    ' Somi follows the Magma steps but also passes day counts: PAMOdpracovaneDni
                    ' with the monthly total, and later PAMFondDni and PocetDni.
                    Case CPaM.TypPAM.Somi
                        daRow = TablePrerusRozpis.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
                        For Each drPrerus In daRow
                            myKodPAM = CStr(drPrerus("KodPAM") & "")
                            myHodnota = CStr(drPrerus("Sumar") & "")

                            novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                           tTableNeexport, tTableNahradKod, drPrerus("DatumOd"), drPrerus("DatumDo"), myPriezMeno, True, 0D, "", "", "")

                            If novaVeta <> "" Then
                                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                            End If
                        Next

                        myKodPAM = ""
                        If tRows2.Length = 1 Then
                            If tRows2(0)("MzdForma") & "" <> "" Then
                                myKodPAM = CStr(tRows2(0)("MzdForma"))
                            Else
                                myKodPAM = mKodPamOdpracDefault
                            End If
                        Else
                            myKodPAM = mKodPamOdpracDefault
                            myPriezMeno = ""
                        End If

                        If myKodPAM <> "" Then
                            If CPaM.JeKodPAMObdobie(myKodPAM, GlobalLib.Nastavenia) Then
                                tRows = TablePrerusRozpis.Select("OsCislo='" & Replace(myID, "'", "''") & "' AND KodPrerus='" & mKodPrerusOdprac & "'")
                                If tRows.Length > 0 Then
                                    For ri = 0 To tRows.Length - 1
                                        myHodnota = CStr(tRows(ri)("Sumar") & "")

                                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                                       tTableNeexport, tTableNahradKod, tRows(ri)("DatumOd"), tRows(ri)("DatumDo"), myPriezMeno, False, 0D, "", "", "")

                                        If novaVeta <> "" Then
                                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                        End If
                                    Next
                                End If
                            Else
                                myHodnota = CStr(dr("PAMOdpracovane") & "")

                                novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                               tTableNeexport, tTableNahradKod, Nothing, Nothing, myPriezMeno, False, CDec(dr("PAMOdpracovaneDni")), "", "", "")

                                If novaVeta <> "" Then
                                    CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                End If
                            End If
                        End If

                    ' The remaining types write only worked time here; their absences are handled
                    ' in the third block below.
                    Case Else
                        myKodPAM = ""
                        If tRows2.Length = 1 Then
                            If tRows2(0)("MzdForma") & "" <> "" Then
                                myKodPAM = CStr(tRows2(0)("MzdForma"))
                            Else
                                myKodPAM = mKodPamOdpracDefault
                            End If
                        Else
                            myKodPAM = mKodPamOdpracDefault
                            myPriezMeno = ""
                        End If

                        If myKodPAM <> "" Then
                            If CPaM.JeKodPAMObdobie(myKodPAM, GlobalLib.Nastavenia) Then
                                tRows = TablePrerusRozpis.Select("OsCislo='" & Replace(myID, "'", "''") & "' AND KodPrerus='" & mKodPrerusOdprac & "'")
                                If tRows.Length > 0 Then
                                    For ri = 0 To tRows.Length - 1
                                        myHodnota = CStr(tRows(ri)("Sumar") & "")

                                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                                       tTableNeexport, tTableNahradKod, tRows(ri)("DatumOd"), tRows(ri)("DatumDo"), myPriezMeno, False, 0D, "", "", "")

                                        If novaVeta <> "" Then
                                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                        End If
                                    Next
                                End If
                            Else
                                myHodnota = CStr(dr("PAMOdpracovane") & "")

                                novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                               tTableNeexport, tTableNahradKod, Nothing, Nothing, myPriezMeno, False, 0D, "", "", "")

                                If novaVeta <> "" Then
                                    CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                End If
                            End If
                        End If

                End Select

                ' Sets the dates for the summary lines. SAPtxt uses the last day of the form's
                ' Mesiac and Rok as both start and end, for example day 30 in a 30-day month, and
                ' prefixes each code with four spaces. Athos sets only the start here. Other types
                ' pass Date.MinValue and no prefix.
                Select Case Index

                    Case CPaM.TypPAM.SAPtxt
                        tZac = DateSerial(Rok, Mesiac, System.DateTime.DaysInMonth(Rok, Mesiac))
                        tKon = DateSerial(Rok, Mesiac, System.DateTime.DaysInMonth(Rok, Mesiac))
                        tMedzera = "    "

                    Case CPaM.TypPAM.Athos
                        tZac = DateSerial(Rok, Mesiac, System.DateTime.DaysInMonth(Rok, Mesiac))

                    Case Else
                        tMedzera = ""
                        tZac = Date.MinValue
                        tKon = Date.MinValue

                End Select


                ' Each following block writes one configured summary item. An empty setting skips
                ' the item; otherwise the code is the setting prefixed with tMedzera, and the
                ' value comes from the matching TableSum column.
                If GlobalLib.Nastavenia.NastaveniaPAM.PAMFond <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMFond
                    myHodnota = CStr(dr("PAMFond") & "")

                    Select Case Index
                        ' Only Somi adds the fund's day count, PAMFondDni.
                        Case CPaM.TypPAM.Somi
                            novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                           tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, CDec(dr("PAMFondDni")), "", "", "")
                        Case Else
                            novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                           tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")
                    End Select

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                ' Surcharge items, such as the afternoon and night ones, follow the same pattern
                ' with their own TableSum columns.
                If GlobalLib.Nastavenia.NastaveniaPAM.PAMPpPripl <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMPpPripl
                    myHodnota = CStr(dr("PAMPopolPrip") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMNoPripl <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNoPripl
                    myHodnota = CStr(dr("PAMNocnyPrip") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPracDni
                    myHodnota = CStr(dr("PAMNadcPreplPracDni") & "")

                    ' When PAM01PlusPrer names an absence code and the employee has exactly one
                    ' summed row for it, that row's Trvanie is added to the overtime value with
                    ' HMTime.TimeAdd before the line is built.
                    If GlobalLib.Nastavenia.NastaveniaPAM.PAM01PlusPrer <> "" Then
                        daRow = TableSumPrer.Select("OsCislo='" & Replace(myID, "'", "''") & "' AND KodPrerus='" & GlobalLib.Nastavenia.NastaveniaPAM.PAM01PlusPrer & "'")
                        If daRow.Length = 1 Then
                            myHodnota = HMTime.TimeAdd(myHodnota, daRow(0)("Trvanie") & "")
                        End If
                    End If

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPreplPrPok
                    myHodnota = CStr(dr("PAMNadcPreplPrPok") & "")

                    ' The second overtime payout item follows the same rule, using PAM02PlusPrer.
                    If GlobalLib.Nastavenia.NastaveniaPAM.PAM02PlusPrer <> "" Then
                        daRow = TableSumPrer.Select("OsCislo='" & Replace(myID, "'", "''") & "' AND KodPrerus='" & GlobalLib.Nastavenia.NastaveniaPAM.PAM02PlusPrer & "'")
                        If daRow.Length = 1 Then
                            myHodnota = HMTime.TimeAdd(myHodnota, daRow(0)("Trvanie") & "")
                        End If
                    End If

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                ' Worked-time items split by day type (PAMMzPp, PAMMzSo, PAMMzNe, PAMMzSv) are
                ' written unconditionally apart from their own settings.
                If GlobalLib.Nastavenia.NastaveniaPAM.PAMMzPp <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzPp
                    myHodnota = CStr(dr("PAMMzPp") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSo <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSo
                    myHodnota = CStr(dr("PAMMzSo") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMMzNe <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzNe
                    myHodnota = CStr(dr("PAMMzNe") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSv <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMMzSv
                    myHodnota = CStr(dr("PAMMzSv") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                ' Which overtime items are written depends on the employee's TypNadcas. "0" writes
                ' the total and payout items, and "1" writes the per-day-type items below.
                ' PAMVsetkyPolNadc = "1" writes both groups for everyone. An employee not found
                ' uniquely gets them only through that setting.
                If (tRows2.Length = 1 AndAlso tRows2(0)("TypNadcas") = "0") Or GlobalLib.Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "1" Then
                    If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel <> "" Then
                        myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel
                        myHodnota = CStr(dr("PAMNadcasUzav") & "")

                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                       tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                        End If
                    End If

                    ' The payout line is written when a global code is set or the employee has a
                    ' DruhNadcas. The employee's DruhNadcas replaces the global code.
                    If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl <> "" Or _
                        (tRows2.Length = 1 AndAlso tRows2(0)("DruhNadcas") & "" <> "") Then
                        myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl
                        If tRows2.Length = 1 AndAlso tRows2(0)("DruhNadcas") & "" <> "" Then
                            myKodPAM = tMedzera & tRows2(0)("DruhNadcas")
                        End If
                        myHodnota = CStr(dr("PAMNadcasPrepl") & "")

                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                       tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", NahradKodRozsir)

                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                        End If
                        If NahradKodRozsir <> "" Then
                            CGlobalFrm.WritePAMLineToFile(NahradKodRozsir, ExportPamFile, Index, Nothing)
                        End If

                    End If
                End If

                ' The per-day-type overtime items (working day, Saturday, Sunday, holiday and the
                ' rest) each write only when their own code is configured.
                If (tRows2.Length = 1 AndAlso tRows2(0)("TypNadcas") = "1") Or GlobalLib.Nastavenia.NastaveniaPAM.PAMVsetkyPolNadc = "1" Then
                    If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcNe <> "" Then
                        myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcNe
                        myHodnota = CStr(dr("PAMNadcasNe") & "")

                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                       tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                        End If
                    End If

                    If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSo <> "" Then
                        myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSo
                        myHodnota = CStr(dr("PAMNadcasSo") & "")

                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                       tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                        End If
                    End If

                    If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSv <> "" Then
                        myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSv
                        myHodnota = CStr(dr("PAMNadcasSv") & "")

                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                       tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                        End If
                    End If

                    If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSvPp2 <> "" Then
                        myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcSvPp2
                        myHodnota = CStr(dr("PAMNadcasSvPp2") & "")

                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                       tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                        End If
                    End If

                    If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPp <> "" Then
                        myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPp
                        myHodnota = CStr(dr("PAMNadcasPp") & "")

                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                       tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                        End If
                    End If

                    If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPracDni <> "" Then
                        myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPracDni
                        myHodnota = CStr(dr("PAMNadcasPracDni") & "")

                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                       tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                        End If
                    End If
                End If

                ' Items from here on are written for every exported employee, regardless of the
                ' overtime type.
                If GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcAktMes <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcAktMes
                    myHodnota = CStr(dr("PAMNadcasAktMes") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracPp <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracPp
                    myHodnota = CStr(dr("PAMOdpracPp") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMOdprCezSv <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdprCezSv
                    myHodnota = CStr(dr("PAMOdprCezSv") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSv <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSv
                    myHodnota = CStr(dr("PAMOdpracSv") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSvPp <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSvPp
                    myHodnota = CStr(dr("PAMOdpracSvPp") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSo <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracSo
                    myHodnota = CStr(dr("PAMOdpracSo") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                If GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracNe <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMOdpracNe
                    myHodnota = CStr(dr("PAMOdpracNe") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                ' An employee-specific NeodpSv code is used only when no global code is set.
                ' Unlike the global codes, it gets no tMedzera prefix.
                If GlobalLib.Nastavenia.NastaveniaPAM.PAMNeodpSv <> "" Then
                    myKodPAM = tMedzera & GlobalLib.Nastavenia.NastaveniaPAM.PAMNeodpSv
                    myHodnota = CStr(dr("PAMNeodpSv") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                ElseIf tRows2.Length = 1 AndAlso _
                    tRows2(0)("NeodpSv") & "" <> "" Then
                    myKodPAM = CStr(tRows2(0)("NeodpSv"))
                    myHodnota = CStr(dr("PAMNeodpSv") & "")

                    novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                   tTableNeexport, tTableNahradKod, tZac, tKon, myPriezMeno, False, 0D, "", "", "")

                    If novaVeta <> "" Then
                        CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                    End If
                End If

                ' The third block writes absences. SAPtxt, MagmaHcm and MagmaHcm2 write each
                ' summed absence of the employee under its own KodPAM, and a leading "+" is
                ' dropped, so "+123" becomes "123". Both dates are tKon: the month's last day for
                ' SAPtxt and Date.MinValue for Magma.
                Select Case Index
                    Case CPaM.TypPAM.SAPtxt, _
                        CPaM.TypPAM.MagmaHcm, _
                        CPaM.TypPAM.MagmaHcm2
                        daRow = TableSumPrer.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
                        For il = 0 To daRow.Length - 1

                            ' Absences without a KodPAM are not exported.
                            If daRow(il)("KodPAM") & "" <> "" Then

                                If Mid(CStr(daRow(il)("KodPAM") & ""), 1, 1) = "+" Then
                                    myKodPAM = tMedzera & Mid(CStr(daRow(il)("KodPAM") & ""), 2)
                                Else
                                    myKodPAM = tMedzera & daRow(il)("KodPAM") & ""
                                End If

                                myHodnota = CStr(daRow(il)("Trvanie") & "")

                                novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                               tTableNeexport, tTableNahradKod, tKon, tKon, myPriezMeno, False, 0D, "", "", "")

                                If novaVeta <> "" Then
                                    CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                End If
                            End If

                        Next

                    ' Somi follows the same rule and adds the absence's day count, PocetDni.
                    Case CPaM.TypPAM.Somi
                        daRow = TableSumPrer.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
                        For il = 0 To daRow.Length - 1

                            If daRow(il)("KodPAM") & "" <> "" Then

                                If Mid(CStr(daRow(il)("KodPAM") & ""), 1, 1) = "+" Then
                                    myKodPAM = tMedzera & Mid(CStr(daRow(il)("KodPAM") & ""), 2)
                                Else
                                    myKodPAM = tMedzera & daRow(il)("KodPAM") & ""
                                End If

                                myHodnota = CStr(daRow(il)("Trvanie") & "")

                                novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                               tTableNeexport, tTableNahradKod, tKon, tKon, myPriezMeno, False, CDec(daRow(il)("PocetDni")), "", "", "")

                                If novaVeta <> "" Then
                                    CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                End If
                            End If

                        Next

                    ' All other types take the PAM code and the name from the absence definition
                    ' in mTPrerusenie. An absence without exactly one definition is skipped. A
                    ' period-based code with SpracujIntervaly set is written per interval from
                    ' TablePrerusRozpis; otherwise one line carries the monthly duration.
                    Case Else
                        daRow = TableSumPrer.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
                        vsetko = False
                        For il = 0 To daRow.Length - 1
                            tRowsPrer = mTPrerusenie.Select("KodPrerus='" & daRow(il)("KodPrerus") & "'")
                            If tRowsPrer.Length = 1 Then
                                tNazov = CStr(tRowsPrer(0)("NazovPrerus") & "")
                                myKodPAM = CStr(tRowsPrer(0)("KodPAM") & "")
                                tDenna = False
                                If CPaM.JeKodPAMObdobie(myKodPAM, GlobalLib.Nastavenia) Then
                                    If SpracujIntervaly Then
                                        tDenna = True
                                    End If
                                End If

                                tTyp = ""
                                If Not tDenna Then
                                    If tRowsPrer(0)("KodPAM") & "" <> "" Then
                                        myKodPAM = CStr(tRowsPrer(0)("KodPAM") & "")
                                        myHodnota = CStr(daRow(il)("Trvanie") & "")

                                        ' For Athos rows that have a coefficient, the duration
                                        ' string is converted to hours with HMTime.StringToHod and
                                        ' multiplied by Koef, and the line type "DC" is passed.
                                        ' Only the first matching coefficient row counts.
                                        If tTableAthos IsNot Nothing AndAlso tTableAthos.Rows.Count > 0 Then
                                            tRows = tTableAthos.Select("KodPrerus='" & daRow(il)("KodPrerus") & "'")
                                            If tRows.Length > 0 Then
                                                myHodnota = HMTime.StringToHod(myHodnota) * tRows(0)("Koef")
                                                tTyp = "DC"
                                            End If
                                        End If

                                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                                       tTableNeexport, tTableNahradKod, Nothing, Nothing, myPriezMeno, False, 0D, "", tTyp, "")

                                        If novaVeta <> "" Then
                                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                        End If
                                    End If
                                Else
                                    ' Interval lines carry each row's own start and end dates, its
                                    ' Sumar value, its SumarDni day count and the absence name.
                                    tRows = TablePrerusRozpis.Select("OsCislo='" & Replace(myID, "'", "''") & "' AND KodPrerus='" & daRow(il)("KodPrerus") & "'")
                                    If tRows.Length > 0 Then
                                        For ri = 0 To tRows.Length - 1
                                            myHodnota = CStr(tRows(ri)("Sumar") & "")

                                            ' SAPmssr1 and Fenix pass the 'all' flag True with
                                            ' their interval lines. Once set, it stays True for
                                            ' the rest of this employee's absences.
                                            If Index = CPaM.TypPAM.SAPmssr1 Then
                                                vsetko = True
                                            ElseIf Index = CPaM.TypPAM.Fenix Then
                                                vsetko = True
                                            End If

                                            novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                                           tTableNeexport, tTableNahradKod, tRows(ri)("DatumOd"), tRows(ri)("DatumDo"), myPriezMeno, vsetko, CDec(tRows(ri)("SumarDni")), tNazov, "", "")

                                            If novaVeta <> "" Then
                                                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                            End If

                                            ' MoneyS3 also records each interval as an absence of
                                            ' the current employee. The array grows by one each
                                            ' time: from Nothing to one element, or from length 2
                                            ' to length 3 with the new item at index 2.
                                            If Index = CPaM.TypPAM.MoneyS3 Then
                                                If myMoneyZamestnanec.SeznamNepritomnosti Is Nothing Then
                                                    ReDim Preserve myMoneyZamestnanec.SeznamNepritomnosti(0)
                                                Else
                                                    ReDim Preserve myMoneyZamestnanec.SeznamNepritomnosti(myMoneyZamestnanec.SeznamNepritomnosti.Length)
                                                End If
                                                nepritom = New MoneyS3.nepritomnost
                                                nepritom.Zacatek = New MoneyS3.nepritomnostObdobi
                                                nepritom.Zacatek.Datum = CDate(tRows(ri)("DatumOd"))
                                                nepritom.Zacatek.OdpracHodinSpecified = False
                                                nepritom.Konec = New MoneyS3.nepritomnostObdobi
                                                nepritom.Konec.Datum = CDate(tRows(ri)("DatumDo"))
                                                nepritom.Konec.OdpracHodinSpecified = False
                                                ' The absence type is the code returned by
                                                ' CPaM.VrakLenKodPAM for this PAM code, converted to
                                                ' Integer.
                                                nepritom.Typ = CInt(CPaM.VrakLenKodPAM(myKodPAM, "", GlobalLib.Nastavenia, tPriznak))
                                                myMoneyZamestnanec.SeznamNepritomnosti(myMoneyZamestnanec.SeznamNepritomnosti.Length - 1) = nepritom
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Next

                        ' Softip3 with PAMFondDen set also writes a line for each interval row
                        ' carrying that code, with DatumOd as both start and end.
                        If Index = CPaM.TypPAM.Softip3 AndAlso GlobalLib.Nastavenia.NastaveniaPAM.PAMFondDen <> "" Then
                            For Each drFond As DataRow In TablePrerusRozpis.Select("OsCislo='" & Replace(myID, "'", "''") & "' AND KodPAM ='" & GlobalLib.Nastavenia.NastaveniaPAM.PAMFondDen & "'")
                                novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, CStr(drFond("KodPAM")), CStr(drFond("Sumar")), eRok, eMes, _
                                                               tTableNeexport, tTableNahradKod, drFond("DatumOd"), drFond("DatumOd"), myPriezMeno, vsetko, 0D, tNazov, "", "")

                                If novaVeta <> "" Then
                                    CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                End If
                            Next
                        End If

                        ' Other surcharges are written only when DB_SumPriplatky is on and the
                        ' table was supplied. Each summed surcharge needs exactly one definition
                        ' in mTSumPripl with a non-empty InePriplKodPAM; that definition's
                        ' InePriplTyp is passed as the line type.
                        If GlobalLib.Nastavenia.DB_SumPriplatky = True AndAlso Not TableSumPripl Is Nothing Then
                            daRow = TableSumPripl.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
                            For il = 0 To daRow.Length - 1
                                tRowsPrer = mTSumPripl.Select("InePriplKod='" & daRow(il)("InePriplKod") & "'")
                                If tRowsPrer.Length = 1 Then
                                    tNazov = CStr(tRowsPrer(0)("InePriplText") & "")

                                    myKodPAM = CStr(tRowsPrer(0)("InePriplKodPAM") & "")
                                    If myKodPAM <> "" Then
                                        myHodnota = CStr(daRow(il)("InePriplHodn") & "")

                                        novaVeta = CEP.VytvorRiadokPAM(GlobalLib.Nastavenia, Index, myID, myKodOrg, myKodSkup, myKodPAM, myHodnota, eRok, eMes, _
                                                                       tTableNeexport, tTableNahradKod, Nothing, Nothing, myPriezMeno, False, 0D, "", CStr(tRowsPrer(0)("InePriplTyp") & ""), "")

                                        If novaVeta <> "" Then
                                            CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)
                                        End If
                                    End If
                                End If
                            Next
                        End If

                End Select

                ' SofCom also writes one fixed-width calendar line for each day row to its K file.
                ' Each line holds the personal number cut to 20 characters, the date from
                ' CPaM.VratDDbMMbYYYY, a one-character period code, three five-character time
                ' fields and a one-character day code.
                If Index = CPaM.TypPAM.SofCom Then
                    daRow = TableRozpisKalendar.Select("OsCislo='" & Replace(myID, "'", "''") & "'")
                    For Each drPrerus In daRow
                        tOsCislo = Strings.Left(myID & CPaM.Sx(20, " "), 20)
                        tDatum = CPaM.VratDDbMMbYYYY(CDate(drPrerus("Datum") & ""))
                        ' Padding is appended before Left, so an empty value still fills its
                        ' field; an empty KodDoba, for example, becomes one space.
                        tKodDoba = Strings.Left(CStr(drPrerus("KodDoba") & " "), 1)
                        tDobaOd = Strings.Left(CStr(drPrerus("DobaOd") & CPaM.Sx(5, " ")), 5)
                        tDobaDo = Strings.Left(CStr(drPrerus("DobaDo") & CPaM.Sx(5, " ")), 5)
                        tDobaDlzka = Strings.Left(CStr(drPrerus("DobaDlzka") & CPaM.Sx(5, " ")), 5)
                        tKodDna = Strings.Left(CStr(drPrerus("KodDna") & CPaM.Sx(1, " ")), 1)

                        novaVeta = tOsCislo & tDatum & tKodDoba & tDobaOd & tDobaDo & tDobaDlzka & tKodDna
                        If novaVeta <> "" Then
                            CGlobalFrm.WritePAMLineToFile(novaVeta, cestaKalendar, Index, Nothing)
                        End If
                    Next
                End If

                ' With DB_RozsUzav on, each exported employee's closing for eMes and eRok is
                ' updated with flag "5", the logged-in user's number and name, and the current
                ' time. Excluded employees are not marked.
                If GlobalLib.Nastavenia.DB_RozsUzav Then
                    tExpUzav = New Uzav
                    tExpUzav.OsCislo = CStr(dr("OsCislo"))
                    tExpUzav.MesiacUzav = eMes
                    tExpUzav.RokUzav = eRok
                    tExpUzav.OsCisloExportPamUzav = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    tExpUzav.MenoExportPamUzav = GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                    tExpUzav.PriznOpravaUzav = "5"
                    tExpUzav.DatumExportPamUzav = Date.Now
                    tOp.UpdateRecordPriznak5ORM(tExpUzav)
                    tExpUzav = Nothing
                End If

                ' The employee is stored and i advanced only at the end, so an excluded employee
                ' leaves the slot free for the next exported one.
                If Index = CPaM.TypPAM.MoneyS3 Then
                    myMoney.SeznamZamestnancu(i) = myMoneyZamestnanec
                    i += 1
                End If
            Else
                CEP.PridajKontrVypis(CEP.FormatujKVzam(myID, myPriezMeno) & " - neexportovana skupina ")
            End If
        Next

        ' These closing steps run once, after all employees have been processed.
        Select Case Index
            Case CPaM.TypPAM.HeliosXml
                novaVeta = "</TabPredzp>"
                CGlobalFrm.WritePAMLineToFile(novaVeta, ExportPamFile, Index, Nothing)

            Case CPaM.TypPAM.MoneyS3
                ' The whole MoneyS3 graph is written at once with XmlSerializer. Any slots still
                ' Nothing at the end of the employee array were left by excluded employees.
                Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(MoneyS3.MoneyData))
                ' A StreamWriter opened on a path replaces any file there; an existing old file
                ' was already deleted after confirmation.
                Dim writer As New System.IO.StreamWriter(ExportPamFile)

                serializer.Serialize(writer, myMoney)
                writer.Close()

#Region "Kontrola vygenerovaneho suboru"
            ' Checks the ATHOS file against the closings prepared for export. Each closing's
            ' personal number is counted on the file lines whose zero-based index is a multiple of
            ' 4. An export from the processed attendance has no closings to check.
            Case CPaM.TypPAM.Athos
                ' When mTableUzavPreExport is Nothing, both the check and its message are skipped.
                If mTableUzavPreExport Is Nothing Then Exit Select

                Dim RowsDeleteCount As Integer = 0
                Dim RowsCount As Integer = 0
                Dim RowsAddCount As Integer = 0
                Dim RowsErrorCount As Integer = 0
                Dim RowsAddString As String = ""
                Dim RowsDeleteString As String = ""
                Dim isDeleted As Long = 0
                Dim isRowDeleted As Integer
                Dim tStr As String
                Dim tFileString As String

                Dim tReader As System.IO.StreamReader

                ' The file is reopened and read from the top for every closing, so the work grows
                ' with the number of closings times the number of lines.
                For Each RowUzavierka As DataRow In mTableUzavPreExport.Rows
                    isDeleted = 0
                    isRowDeleted = 0

                    tStr = CStr(RowUzavierka("OsCislo"))

                    tReader = New System.IO.StreamReader(ExportFile)
                    tFileString = tReader.ReadLine

                    Do While Not tFileString Is Nothing
                        ' Floating division equals integer division only for indexes divisible by
                        ' 4: 8 / 4 and 8 \ 4 both give 2, while 9 / 4 gives 2.25 against 2. The
                        ' whole line must equal the personal number, compared case-insensitively
                        ' under Option Compare Text.
                        If (isDeleted / 4 = isDeleted \ 4) Then
                            If tFileString = tStr Then
                                isRowDeleted += 1
                            End If
                        End If
                        isDeleted += 1
                        ' Reading stops at the third hit, which already falls into the
                        ' more-than-twice group.
                        If isRowDeleted > 2 Then Exit Do

                        tFileString = tReader.ReadLine
                    Loop

                    ' Zero hits list the number as missing, and one hit lists it as occurring
                    ' once. Two hits are only counted, and three or more are counted as errors.
                    Select Case isRowDeleted
                        Case 0
                            RowsAddCount += 1
                            If RowsAddString <> "" Then RowsAddString &= ","
                            RowsAddString = RowsAddString & RowUzavierka("OsCislo")

                        Case 1
                            RowsDeleteCount += 1
                            If RowsDeleteString <> "" Then RowsDeleteString &= ","
                            RowsDeleteString = RowsDeleteString & RowUzavierka("OsCislo")

                        Case 2
                            RowsCount += 1
                        Case Else
                            RowsErrorCount += 1

                    End Select

                    ' Each reader is closed before the next closing opens a new one.
                    If tReader IsNot Nothing Then tReader.Close()

                Next

                Dim MsgBoxText As String = ""
                Dim msgStyle As MsgBoxStyle = MsgBoxStyle.Information

                ' Any employee missing from the file switches the message to the critical style
                ' and marks that count with " !!!".
                If RowsAddCount > 0 Then
                    MsgBoxText = " !!!"
                    msgStyle = MsgBoxStyle.Critical
                End If

                ' Each list of numbers is shown in parentheses under its count and is omitted when
                ' empty.
                If RowsAddString <> "" Then RowsAddString = "(" & RowsAddString & ")" & vbCrLf
                If RowsDeleteString <> "" Then RowsDeleteString = "(" & RowsDeleteString & ")" & vbCrLf


                ' mPocetExportUzav, shown as the number of exported closings, is a form-level
                ' count that this method does not change.
                MsgBox("Kontrola vygenerovaného súboru" & vbCrLf & vbCrLf & _
                       "Počet exportovaných uzávierok:" & vbTab & vbTab & mPocetExportUzav & vbCrLf & vbCrLf & _
                       "Počet zamestnancov bez výskytu:" & vbTab & vbTab & RowsAddCount & MsgBoxText & vbCrLf & _
                        RowsAddString & _
                       "Počet zamestnancov s výskytom 1x:" & vbTab & vbTab & RowsDeleteCount & vbCrLf & _
                        RowsDeleteString & _
                       "Počet zamestnancov s výskytom 2x:" & vbTab & vbTab & RowsCount & vbCrLf & _
                       "Počet zamestnancov s výskytom viac krát:" & vbTab & RowsErrorCount, msgStyle)

#End Region

        End Select

        ' The listing and protocol gathered over the whole run are handed to the caller only here,
        ' on the success path.
        KontrolnyVypis = CEP.KontrolnyVypis
        ProtokolZrazok = CEP.ProtokolZrazok
        CEP = Nothing
        tOp = Nothing

        Return True

    End Function

#End Region

End Class
