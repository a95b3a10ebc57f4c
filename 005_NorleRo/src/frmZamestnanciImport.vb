' Imports employee records from the "Zamestnanci" sheet of an Excel file chosen by the user, first
' validating every row and then inserting new employees or updating existing ones through
' ZamestnanecOp. The confirm handler runs three phases in order: it loads the sheet through OleDb,
' checks the required columns, mandatory values, code-list references, lengths and dates on all
' rows, and only then writes. ZakazPotvrdit locks the form's inputs while work runs and unlocks
' them on every early exit. Option Compare Text makes the file's string comparisons with = and <>
' case-insensitive, which matters for the access-rights check.
Option Compare Text

Imports System.IO
Imports CalriTro

''' <summary>
''' Import form built on the OK/Cancel base form, whose OnPotvrdClick and OnZrusClick events drive
''' the import and the cancel flag.
''' </summary>
Public Class frmZamestnanciImport
    Inherits NorleRo.AfrmOkZrusit

    ''' <summary>
    ''' Number of required spreadsheet columns; it sizes Polozky and OsDlzka, while the loops use
    ''' indices 0 to 12.
    ''' </summary>
    Private Const cPocetStlpcov As Int32 = 13
    ''' <summary>
    ''' Data operation object for employees, created fresh at the start of each write phase and used
    ''' to look up, insert and update records.
    ''' </summary>
    Private mCisM As ZamestnanecOp
    ''' <summary>
    ''' Result of the latest per-row lookup by personal number; it is cleared after an existing
    ''' record has been read.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Error or cancel flag shared with the cancel handler and the code-list loading; the confirm
    ''' handler resets it to False whenever it stops.
    ''' </summary>
    Public Chyba As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Existence is not checked here because CheckFileExists is False; the confirm handler checks
    ''' it before loading.
    ''' </summary>
    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' Funkcia zabezpeci dialog na vybratie vstupneho suboru
        dlgOpen.CheckFileExists = False

        dlgOpen.Title = "Otvoriť"
        ' A provider setting of "0" offers .xlsx files, and any other value offers .xls, so the
        ' filter matches the connection string the library builds.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            dlgOpen.DefaultExt = "xlsx"
            dlgOpen.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            dlgOpen.DefaultExt = "xls"
            dlgOpen.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            eSubor.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' Sets pokracuj to False on every failure or cancel path and to True only after all rows have
    ''' been processed without a write error.
    ''' </summary>
    Private Sub frmZamestnanciImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim SuborSNazvom As String
        Dim Odpoved As MsgBoxResult

        ' In validation, i counts data rows from 1 and drives both the progress bar and the row
        ' number in messages.
        Dim i, j, riadok As Int32
        Dim pocet As Int32
        Dim Xrow As DataRow
        Dim dsImportXLS As DataTable
        Dim txOrgStrukt As DataTable

        Dim PripojBStr As String
        ' Column names by index; the same index selects the length limit in OsDlzka, and indices
        ' 0, 2, 3, 5 and 6 are the mandatory ones.
        Dim Polozky(cPocetStlpcov) As String
        Dim OsDlzka(cPocetStlpcov) As Int32
        Dim Nasiel As Boolean
        Dim ZamestnanecObj As Zamestnanec

        Dim JeChyba As Boolean
        Dim TypPrepisu As frmZamestnanciImportMsg.eTypPrepis
        Dim PrepisatVsetkych As Boolean
        Dim PrepisatCurrObj As Boolean
        Dim NovyZaznam As Boolean
        Dim ch As Object
        Dim txSkupina As DataTable
        Dim OrgStruktOp As OrgStruktOp
        Dim SkupinaOp As SkupinaOp

        JeChyba = False

        ' Stops with message 165 when the typed or chosen path does not exist.
        If File.Exists(eSubor.Text) = False Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Return
        End If

        ' Locks the file box, browse button and both dialog buttons so the import cannot be
        ' restarted or cancelled halfway.
        ZakazPotvrdit(True)

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()
        SuborSNazvom = eSubor.Text
        dsImportXLS = New DataTable()
        Try
            PripojBStr = Main.GlobalLib.GetExcelImportProviderConnString(SuborSNazvom)

            Dim adapter As System.Data.OleDb.OleDbDataAdapter
            ' Reads every row of the sheet named Zamestnanci; a missing sheet or unreadable file
            ' lands in the catch blocks.
            adapter = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [Zamestnanci$]", PripojBStr)
            adapter.Fill(dsImportXLS)
            adapter.Dispose()

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            JeChyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
            JeChyba = True
        End Try

        ' Chyba can already be True here when Cancel was clicked, so that also ends the import
        ' before anything is validated.
        If Chyba = True OrElse JeChyba = True Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Return
        End If

        ' Zistenie poctu riadkov s datami
        pocet = 0
        ' Counts the loaded rows, so pocet ends equal to Rows.Count.
        For riadok = 0 To dsImportXLS.Rows.Count - 1
            pocet = pocet + 1
        Next riadok

        If pocet = 0 Then
            CMsgText.MessageWDS("166", "", "", "")
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Return
        End If

        ' Message 162 shows the row count, and a No answer ends the import before validation
        ' starts.
        Odpoved = CMsgText.MessageWDS("162", CStr(pocet), "", "")
        If Odpoved = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Return
        End If

        ZakazPotvrdit(True)
        lblStav.Text = "Kontrola údajov"
        lblStav.Refresh()
        ' The bar spans the row count; validation sets it to the 1-based row counter and writing
        ' sets it to riadok + 1.
        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = pocet
        prbPriebeh.Value = 0

        ' Zaciatok spracovania
        JeChyba = False
        i = 1

        Polozky(0) = "OSOBNE_CISLO"
        Polozky(1) = "TITUL_PRED"
        Polozky(2) = "PRIEZVISKO"
        Polozky(3) = "MENO"
        Polozky(4) = "TITUL_ZA"
        Polozky(5) = "ORG_UTVAR"
        Polozky(6) = "DATUM_OD"
        Polozky(7) = "CISLO_KARTY"
        Polozky(8) = "LOGIN"
        Polozky(9) = "HESLO"
        Polozky(10) = "PRISTUPOVE_PRAVA"
        Polozky(11) = "FUNKCIA"
        Polozky(12) = "SKUPINA"

        ' Maximum lengths in characters of the trimmed cell text; index 6 is the date and is
        ' checked with IsDate instead.
        OsDlzka(0) = 15
        OsDlzka(1) = 20
        OsDlzka(2) = 60
        OsDlzka(3) = 30
        OsDlzka(4) = 20
        OsDlzka(5) = 20
        OsDlzka(6) = 10
        OsDlzka(7) = 16
        OsDlzka(8) = 40
        ' The password limit depends on the checkbox: 48 characters when the checkbox is checked,
        ' 23 otherwise.
        If chkNekodovanieHesiel.Checked = True Then
            OsDlzka(9) = 48
        Else
            OsDlzka(9) = 23
        End If
        OsDlzka(10) = 2
        OsDlzka(11) = 100
        OsDlzka(12) = 5

        For i = 0 To 12
            Nasiel = False
            For Each column As DataColumn In dsImportXLS.Columns
                ' Header names match regardless of case; extra columns are ignored, and TELEFON
                ' and EMAIL are read later only when present.
                If column.ToString.ToUpper = Polozky(i).ToUpper Then Nasiel = True
            Next column

            If Nasiel = False Then
                CMsgText.MessageWDS("168", Polozky(i), "", "")
                lblStav.Text = ""
                lblStav.Refresh()
                ZakazPotvrdit(False)

                pokracuj = False
                Return
            End If
        Next


        ' TEST EXISTENCIE CISELNIKOV
        ' Org struktura
        i = 1
        ' Loads the organisational unit code list so each row's ORG_UTVAR can be checked against
        ' KodOrg.
        OrgStruktOp = New OrgStruktOp()
        OrgStruktOp.TableName = "dsOrgStrukt"
        OrgStruktOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        OrgStruktOp.Nastavenia = Main.GlobalLib.Nastavenia
        Try
            OrgStruktOp.LoadData()
            txOrgStrukt = OrgStruktOp.cisDataTable
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Windows.Forms.Cursor.Current = Cursors.Default
            Chyba = True
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-KontrOrg"))
            Chyba = True
        End Try

        ' Loads the group code list so a non-empty SKUPINA can be checked against KodSkup.
        SkupinaOp = New SkupinaOp
        SkupinaOp.TableName = "dsSkupina"
        SkupinaOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        SkupinaOp.Nastavenia = Main.GlobalLib.Nastavenia
        Try
            SkupinaOp.LoadData()
            txSkupina = SkupinaOp.cisDataTable
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Windows.Forms.Cursor.Current = Cursors.Default
            Chyba = True
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-KontrSkup"))
            Chyba = True
        End Try

        ' FIN TEST EXISTENCIE CISELNIKOV
        If Chyba = True Then
            ' A code list that failed to load ends the import before rows are checked.
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Return
        End If

        ' Every row is validated before any is written, so one bad row anywhere means no record is
        ' inserted or updated.
        For riadok = 0 To pocet - 1
            Xrow = dsImportXLS.Rows(riadok)
            prbPriebeh.Value = i

            For j = 0 To 12
                Select Case j
                    Case 0, 2, 3, 5, 6
                        ' A DBNull cell becomes "" through & "", so a missing or blank value in
                        ' OSOBNE_CISLO, PRIEZVISKO, MENO, ORG_UTVAR or DATUM_OD stops the import;
                        ' the reported row is i + 1, so the first data row is reported as 2.
                        If Trim(Xrow(Polozky(j)) & "") = "" Then
                            CMsgText.MessageWDS("167", Polozky(j), CStr(i + 1), "")
                            JeChyba = True
                            ' Exit For leaves only the column loop; the JeChyba check below ends
                            ' the import.
                            Exit For
                        End If
                End Select
            Next j

            If JeChyba = True Then
                ZakazPotvrdit(False)
                pokracuj = False
                Return
            End If

            ' Apostrophes are doubled for the filter expression, so a code O'K is searched as
            ' 'O''K'; no match gives message 277.
            If txOrgStrukt.Select("KodOrg='" & Replace(Xrow("ORG_UTVAR") & "", "'", "''") & "'").Length = 0 Then
                CMsgText.MessageWDS("277", Xrow("ORG_UTVAR") & "", CStr(i + 1), "")
                ZakazPotvrdit(False)
                pokracuj = False
                Return
            End If

            ' SKUPINA is optional and is looked up only when the cell is not empty.
            If (Xrow("SKUPINA") & "") <> "" Then
                If txSkupina.Select("KodSkup='" & Replace(Xrow("SKUPINA") & "", "'", "''") & "'").Length = 0 Then
                    CMsgText.MessageWDS("277", Xrow("SKUPINA") & "", CStr(i + 1), "")
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Return
                End If
            End If

            ' Tu zistuje spravnost dlzok zaznamom
            For j = 0 To 12
                If j <> 6 Then ' Datum nemusime riesit
                    ' For example, PRISTUPOVE_PRAVA "C1" passes with length 2, while "C12" exceeds
                    ' 2 and gives message 169.
                    If Len(Trim(Xrow(Polozky(j)) & "")) > OsDlzka(j) Then
                        CMsgText.MessageWDS("169", Polozky(j), CStr(i + 1), "")
                        JeChyba = True
                        Exit For
                    End If
                Else
                    If IsDate(Xrow(Polozky(j))) = False Then
                        CMsgText.MessageWDS("170", Polozky(j), CStr(i + 1), "")
                        JeChyba = True
                        Exit For
                    End If
                End If
            Next j

            If JeChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Return
            End If

            i = i + 1
        Next riadok


        ' zapis
        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        mCisM = New ZamestnanecOp
        mCisM.TableName = "dsZamestnanec"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        PrepisatVsetkych = False
        ' Writing pass over the same rows, now known to be valid.
        For riadok = 0 To pocet - 1
            Xrow = dsImportXLS.Rows(riadok)
            prbPriebeh.Value = riadok + 1

            NovyZaznam = True

            ' OSOBNE_CISLO
            mCisM.WhereString = "OsCislo ='" & Replace(Trim(Xrow(Polozky(0)) & ""), "'", "''") & "'"
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Windows.Forms.Cursor.Current = Cursors.Default
                JeChyba = True
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                Windows.Forms.Cursor.Current = Cursors.Default
                JeChyba = True
            End Try

            ' After a failed lookup, or a failed write of the previous row, the import ends here;
            ' rows already written stay written.
            If JeChyba Then
                ZakazPotvrdit(False)
                pokracuj = False
                Return
            End If

            ' A found row is turned into the Zamestnanec object so fields missing from the sheet
            ' keep their stored values.
            If mTableM.Rows.Count > 0 Then
                NovyZaznam = False
                If FrmCreateCisObj(mTableM.Rows(0), ZamestnanecObj, mCisM) = False Then
                    ZakazPotvrdit(False)
                    pokracuj = False
                    Return
                End If
                ' Asks about each existing employee until the user chooses to overwrite all, after
                ' which later matches are overwritten without asking.
                If PrepisatVsetkych = False Then
                    Dim frm As frmZamestnanciImportMsg = New frmZamestnanciImportMsg()
                    frm.OsCislo = Xrow(Polozky(0))
                    frm.MenoPriezPovodny = ZamestnanecObj.Priezvisko & " " & ZamestnanecObj.Meno
                    frm.MenoPriezNovy = Xrow(Polozky(2)) & " " & Xrow(Polozky(3))
                    frm.ShowDialog(Me)
                    ' Processes pending window messages after the dialog closes, before the next
                    ' row is handled.
                    Application.DoEvents()
                    TypPrepisu = frm.Result
                    frm.Dispose()
                    If TypPrepisu = frmZamestnanciImportMsg.eTypPrepis.PrepisatVsetky Then
                        PrepisatVsetkych = True
                        PrepisatCurrObj = True
                    ElseIf TypPrepisu = frmZamestnanciImportMsg.eTypPrepis.Preskocit Then
                        PrepisatCurrObj = False
                    ElseIf TypPrepisu = frmZamestnanciImportMsg.eTypPrepis.Prepisat Then
                        PrepisatCurrObj = True
                    ElseIf TypPrepisu = frmZamestnanciImportMsg.eTypPrepis.Zrusit Then
                        lblStav.Text = ""
                        lblStav.Refresh()
                        ZakazPotvrdit(False)
                        pokracuj = False
                        Return
                    End If
                Else
                    PrepisatCurrObj = True
                End If
                ' Clears the lookup table so the next row's lookup starts from an empty table.
                mTableM.Clear()
            End If

            ' Only new records need a fresh object; existing ones already hold the loaded data.
            If ZamestnanecObj Is Nothing Then
                ZamestnanecObj = New Zamestnanec()
            End If


            ' OSOBNE_CISLO
            ZamestnanecObj.OsCislo = Trim(Xrow(Polozky(0)))

            ' TITUL_PRED
            ZamestnanecObj.Titul_p = Trim(Xrow(Polozky(1)) & "")

            ' PRIEZVISKO
            ZamestnanecObj.Priezvisko = Trim(Xrow(Polozky(2)))

            ' MENO
            ZamestnanecObj.Meno = Trim(Xrow(Polozky(3)))

            ' TITUL_ZA
            ZamestnanecObj.Titul_z = Trim(Xrow(Polozky(4)) & "")

            ' ORG_UTVAR
            ZamestnanecObj.KodOrg = Trim(Xrow(Polozky(5)))

            ' DATUM_OD
            ZamestnanecObj.DatNastup = Trim(Xrow(Polozky(6)))

            ' CISLO_KARTY
            ZamestnanecObj.CisloKartyZam = Trim(Xrow(Polozky(7)) & "")


            ' LOGIN
            ZamestnanecObj.Login = Trim(Xrow(Polozky(8)) & "")

            ' HESLO
            If chkNekodovanieHesiel.Checked = True Then
                ' With the checkbox checked, the password is stored as read, untrimmed.
                ZamestnanecObj.Heslo = Xrow(Polozky(9)) & ""
            Else
                ' Otherwise the untrimmed cell text is passed through CodeDecodePwdZam with True
                ' as the first argument before it is stored.
                ZamestnanecObj.Heslo = CGlobalLibrary.CodeDecodePwdZam(True, Xrow(Polozky(9)) & "")
            End If


            ' Any value outside the listed codes falls back to "0"; for example "5" or an empty
            ' cell gives "0".
            ZamestnanecObj.PristupPrava = "0"
            ch = Xrow(Polozky(10)) & ""
            ' Under Option Compare Text, "c1" also matches "C1", and it is then stored as written,
            ' in lower case.
            If (ch = "0") OrElse (ch = "4") OrElse (ch = "1") OrElse (ch = "2") OrElse (ch = "3") _
                OrElse (ch = "C1") OrElse (ch = "C2") OrElse (ch = "C3") Then
                ZamestnanecObj.PristupPrava = Xrow(Polozky(10)) & ""
            End If

            ' FUNKCIA
            ZamestnanecObj.Funkcia = Trim(Xrow(Polozky(11)) & "")

            ' SKUPINA
            ZamestnanecObj.KodSkup = Trim(Xrow(Polozky(12)) & "")

            ' TELEFON
            Try
                ' A sheet without a TELEFON column throws here, and the error is ignored so the
                ' property keeps its current value.
                ZamestnanecObj.Telefon = Xrow("TELEFON") & ""
            Catch ex As Exception
            End Try

            ' EMAIL
            Try
                ' EMAIL is optional in the same way as TELEFON.
                ZamestnanecObj.Email = Xrow("EMAIL") & ""
            Catch ex As Exception

            End Try

            ' Only new records get these defaults; updates keep the stored values.
            If NovyZaznam Then
                ZamestnanecObj.AutDoplnanie = "0"
                ZamestnanecObj.AktivnyAN = True
            End If

            Try
                ' An existing record the user chose to skip is neither inserted nor updated.
                If NovyZaznam = True Then
                    mCisM.InsertRecord(ZamestnanecObj)
                ElseIf PrepisatCurrObj = True Then
                    mCisM.UpdateRecord(ZamestnanecObj)
                End If
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Windows.Forms.Cursor.Current = Cursors.Default
                ' The loop goes on, and the next JeChyba check ends the import.
                JeChyba = True
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick4"))
                Windows.Forms.Cursor.Current = Cursors.Default
                JeChyba = True
            End Try

            ' Reset so the next row either loads its stored record or gets a new object.
            ZamestnanecObj = Nothing
        Next riadok

        ' Only a failed write of the last row can still be pending here, because earlier failures
        ' end the loop at the next lookup check.
        If JeChyba Then
            ZakazPotvrdit(False)
            pokracuj = False
            Return
        End If

        ' Message 171 reports success, and pokracuj True lets the base form's confirm go ahead.
        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True
        Chyba = False
    End Sub

    Private Sub frmZamestnanciImport_OnZrusClick() Handles MyBase.OnZrusClick
        ' Read by the confirm handler after loading the file, where it ends the import.
        Chyba = True
    End Sub

    ''' <summary>
    ''' True disables the file box, browse button and both buttons; False enables them again and
    ''' resets the status label and progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not zakaz
        cmdFileOpen.Enabled = Not zakaz
        Me.ButtonOK.Enabled = Not zakaz
        Me.ButtonZrusit.Enabled = Not zakaz
        If zakaz = False Then
            lblStav.Text = ""
            lblStav.Refresh()
            prbPriebeh.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj on CisOp through late binding and returns False after showing any error,
    ''' leaving NewObj unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    Private Sub eSubor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eSubor.TextChanged

    End Sub

    Private Sub lblSubor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSubor.Click

    End Sub
End Class
