' Loads the active employees the logged-in user may see into the employee combo box, and lets the
' user edit or reduce an employee's overtime balances kept in monthly closing records. NaplnCboZam
' builds an SQL filter from access rights, the closing month, organisation code and group code. It
' keeps that filter in mWhereZam, loads the matching rows into mArrayZam and clears mZobrazDoch
' while it runs. cmdUpravitZostatok_Click and mnuZnizZostNadc_Click both change closing data and
' then reload it: the first refreshes mTableNadcasyNV in gridNadcasNV, the second calls
' ZobrazUzavierkuZam. The grid event handlers pass each event to a parameterless routine of the
' same form.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports CalriTro

Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False after showing the error when loading fails. Returns True otherwise, even when
    ''' no employee matches; in that case the combo box keeps its previous DataSource. Only the year
    ''' and month of datOd affect the filter.
    ''' </summary>
    Private Function NaplnCboZam(ByVal datOd As Date) As Boolean
        Dim cisZamOp As ZamestnanecOp
        Dim wheresString, orderString As String
        Dim i As Integer
        Dim prava As String

        ' mZobrazDoch stays False while loading and is set back to True on every exit path, both
        ' Catch blocks included.
        mZobrazDoch = False
        cisZamOp = New ZamestnanecOp
        mArrayZam = New ArrayList

        prava = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava

        ' Rights "0" and "Z" limit the list to the logged-in employee's own personal number, and
        ' "1" to "3" use the library's access filter. Any other value adds no restriction from
        ' rights. Single quotes are doubled so the value stays inside its SQL literal.
        Select Case prava
            Case "0", "Z"
                wheresString = "dsZamestnanec.OsCislo=" & "'" & Replace(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"
            Case "1", "2", "3"
                wheresString = Main.GlobalLib.WherePrePristupKZamestnancom("dsZamestnanec")
            Case Else
                wheresString = ""
        End Select

        ' The active-flag clause is always added, so the filter is never empty after this point.
        ' For example, personal number 123 with rights "0" gives "dsZamestnanec.OsCislo='123' AND
        ' dsZamestnanec.AktivnyAN = 1 AND " followed by the closing-month condition.
        If wheresString <> "" Then
            wheresString = wheresString & " AND " & _
                           "dsZamestnanec.AktivnyAN = 1"
        Else
            wheresString = " dsZamestnanec.AktivnyAN = 1"
        End If
        wheresString = wheresString & " AND " & cisZamOp.WhereAktivnyPreUzav(datOd.Year, datOd.Month, "dsZamestnanec")

        ' KodOrg and KodSkup are compared with LIKE, so wildcard characters in them match as
        ' patterns rather than literally.
        If Me.KodOrg <> "" Then
            wheresString = wheresString & " AND dsZamestnanec.KodOrg like " & "'" & Replace(Me.KodOrg, "'", "''") & "'"
        End If
        If Me.KodSkup <> "" Then
            wheresString = wheresString & " AND dsZamestnanec.KodSkup like " & "'" & Replace(Me.KodSkup, "'", "''") & "'"
        End If
        mWhereZam = wheresString


        ' A fresh ZamestnanecOp replaces the one that was only used to build the closing-month
        ' condition.
        cisZamOp = New ZamestnanecOp
        orderString = "Priezvisko ASC, Meno ASC"
        cisZamOp.TableName = "dsZamestnanec"

        Try
            ' Meno is selected a second time as PriezMeno so every loaded object has that column;
            ' the loop below overwrites it with the full name.
            Dim mSqlString As String = "select dsZamestnanec.*, dsZamestnanec.Meno as PriezMeno from dsZamestnanec "
            If wheresString <> "" Then
                mSqlString = mSqlString & " WHERE " & wheresString
            End If
            mSqlString = mSqlString & " ORDER BY " & orderString

            ' Loads through the form's dbConn, whereas the closing-record code below uses
            ' Main.GlobalLib.DBConnection.
            cisZamOp.Init(dbConn, True, "", "", False)
            cisZamOp.LoadData(mSqlString)
            mArrayZam = cisZamOp.Data
            CGlobalFrm.WriteLogFile("Počet spracovavaných zamestnancov: " & mArrayZam.Count)
        Catch ex As CDSException
            ex.InfoText = "INIT-Zam1"
            CGlobalFrm.MessageException(ex)
            mZobrazDoch = True
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-INIT-Zam2"))
            mZobrazDoch = True
            Return False
        End Try

        ' vytvorenie PriezMeno
        For i = 0 To mArrayZam.Count - 1
            ' Late-bound assignment, allowed by Option Strict Off; it relies on each item exposing
            ' a writable PriezMeno.
            mArrayZam(i).PriezMeno = Main.GlobalLib.CeleMenoZam(mArrayZam(i))
        Next i
        ' The combo box shows the full name and returns OsCislo as its selected value.
        If mArrayZam.Count > 0 Then
            Me.cboZam.DataSource = mArrayZam
            Me.cboZam.DisplayMember = "PriezMeno"
            Me.cboZam.ValueMember = "OsCislo"
            Me.cboZam.Refresh()
        End If

        cisZamOp = Nothing
        mZobrazDoch = True
        Return True
    End Function

    Private Sub mnuKontrolaUzav_Click(ByVal sender As System.Object,
            ByVal e As System.EventArgs) Handles mnuKontrolaUzav.Click

    End Sub

    Private Sub frmDochZamA_Paint(ByVal sender As Object,
            ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    Private Sub frmDochZamA_Closing(ByVal sender As Object,
            ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Runs on every Closing event, whichever control or action closes the form.
        FrmTransRollBack()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object,
            ByVal e As System.EventArgs)

        ' vypise Kody do suboru
        Try
            ' Appends the columns of mTableDennyPrehlad, numbered from 1 and tab-separated, to a
            ' fixed file; any exception is swallowed.
            Dim sw As TextWriter = File.AppendText("c:\aa.txt")
            Dim mCol As DataColumn
            Dim i As Integer

            i = 1
            For Each mCol In mTableDennyPrehlad.Columns
                sw.WriteLine(i & vbTab & mCol.ColumnName)
                i = i + 1
            Next mCol
            sw.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Null OsCislo or ZostatokNadcas in the current grid row becomes "" through the &amp; ""
    ''' concatenation. Rok and Mesiac are converted implicitly and would throw on a non-numeric
    ''' value.
    ''' </summary>
    Private Sub cmdUpravitZostatok_Click(ByVal sender As System.Object,
            ByVal e As System.EventArgs) Handles cmdUpravitZostatok.Click

        Dim osCislo As String
        Dim rokVyber As Integer
        Dim mesiacVyber As Integer
        Dim zostatok As String

        osCislo = gridNadcasNV.CurrentObject.row.item("OsCislo") & ""
        rokVyber = gridNadcasNV.CurrentObject.row.item("Rok")
        mesiacVyber = gridNadcasNV.CurrentObject.row.item("Mesiac")
        zostatok = gridNadcasNV.CurrentObject.row.item("ZostatokNadcas") & ""

        Dim mForm As frmDochZamNadcasNVrozs3opr
        mForm = New frmDochZamNadcasNVrozs3opr
        With mForm
            .OsCislo = osCislo
            .RokUzav = rokVyber
            .MesiacUzav = mesiacVyber
            .PovZostatok = zostatok
            ' The history reloads only when Init succeeds. The dialog result is not checked, so
            ' the reload also happens after Cancel.
            If .Init Then
                .ShowDialog(Me)
                'upravit naplnenie nadcasov v NV 
                Dim mUzavOp As New UzavOp(False)
                mUzavOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' The reload uses mZamestnanec and ObdobieOd rather than the edited row's employee
                ' and month, and fills mTableNadcasyNV again. DateSerial rebuilds ObdobieOd
                ' without its time part.
                mUzavOp.HistoriaUzavZostatkyNadcas(False,
                                                   mZamestnanec.OsCislo,
                                                   DateSerial(ObdobieOd.Year,
                                                               ObdobieOd.Month,
                                                               ObdobieOd.Day),
                                                   Main.GlobalLib.Nastavenia.PrerusNV,
                                                   True,
                                                   Main.GlobalLib.Nastavenia.DB_RozsUzav2,
                                                   mTableNadcasyNV)

                ' nastavit grid
                gridNadcasNV.SetDataBinding(mTableNadcasyNV)
                ' Rebinding resets the column layout, so the last column's width is set again.
                gridNadcasNV.SetLastColWidth()
            End If
        End With
        mForm = Nothing
    End Sub

    ''' <summary>
    ''' Each dump has its own Try, so a failure on the first file does not stop the second file,
    ''' which lists mTableSumarUzav.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object,
            ByVal e As System.EventArgs)

        ' vypise Kody do suboru
        Try
            Dim sw As TextWriter = File.AppendText("c:\aa.txt")
            Dim mCol As DataColumn
            Dim i As Integer

            i = 1
            For Each mCol In mTableDennyPrehlad.Columns
                sw.WriteLine(i & vbTab & mCol.ColumnName)
                i = i + 1
            Next mCol
            sw.Close()
        Catch ex As Exception

        End Try

        Try
            Dim sw As TextWriter = File.AppendText("c:\aa1.txt")
            Dim mCol As DataColumn
            Dim i As Integer

            i = 1
            For Each mCol In mTableSumarUzav.Columns
                sw.WriteLine(i & vbTab & mCol.ColumnName)
                i = i + 1
            Next mCol
            sw.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reduces the employee's overtime balances, oldest closing month first, by the amount entered
    ''' in the dialog. Every month the reduction touches gets a draw record of type ZNIZENIENADCAS.
    ''' </summary>
    Private Sub mnuZnizZostNadc_Click(ByVal sender As System.Object,
            ByVal e As System.EventArgs) Handles mnuZnizZostNadc.Click
        ' naplna zobrazeny text znizenie zostatku o aktualny stav
        Dim result As DialogResult
        Dim znizenie As String
        Dim cerpanie As String

        Dim saSumarNadc As Decimal
        For Each mRow As DataRow In mTableNadcasyNV.Rows
            ' Each balance is converted from the closing format to normal time and then to a
            ' decimal before summing. The total is shown in the dialog as a string.
            saSumarNadc += HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(mRow("ZostatokNadcas") & ""), -1)
        Next mRow
        Dim sumarNadc As String = HMTime.DesCisloToString(saSumarNadc)

        Dim mForm As frmDochZamAZnizZostNadc
        mForm = New frmDochZamAZnizZostNadc
        mForm.SumarZostatkov = sumarNadc
        mForm.Init()

        result = mForm.ShowDialog(Me)

        If result = System.Windows.Forms.DialogResult.OK Then
            ' zmenit zostatky
            If HMTime.StringToDesCislo(mForm.Znizenie, -1) <> 0D Then

                Dim vypocZost As Decimal
                Dim vypocCerp As Decimal
                Dim uzZstWhere, rozsahWhere As String
                Dim uzavOpP As UzavOp
                Dim whereStr As String
                Dim zmenaZaznamu As Boolean

                ' vypocet Ostatku
                Dim uzavCerpanie As UzavCerpanie
                Dim uzavCerpanieOp As New UzavCerpanieOp

                uzavCerpanieOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                vypocCerp = 0D

                ' The year*100+month key makes periods sort numerically: month 7 of year Y gives
                ' Y*100+7, which is compared with the same key built from RokUzav and MesiacUzav.
                rozsahWhere = CStr(ObdobieDo.Year * 100 + ObdobieDo.Month)
                CGlobalLibrary.VytvorWhere(uzZstWhere,
                                            "((RokUzav * 100) + MesiacUzav ",
                                            "<=",
                                            rozsahWhere,
                                            ")",
                                            False,
                                            "AND")
                ' Only the closing records of the employee shown in the form, up to and including
                ' ObdobieDo, are processed.
                whereStr = "OsCislo=" & "'" & Replace(mZamestnanec.OsCislo, "'", "''") & "'" & " AND " & uzZstWhere
                uzavOpP = New UzavOp(False)
                uzavOpP.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                With uzavOpP
                    .WhereString = whereStr
                    ' Ascending order makes the oldest balances absorb the reduction first.
                    .OrderString = "RokUzav ASC, MesiacUzav ASC"
                    .LoadData()

                    If .cisDataTable.Rows.Count > 0 Then
                        Dim uzavGet As Uzav
                        Dim mRow As DataRow
                        Dim vypocZost2 As Decimal
                        Dim znizenieLok As Decimal

                        vypocZost = 0D

                        znizenieLok = Math.Abs(HMTime.StringToDesCislo(mForm.Znizenie, -1))

                        If znizenieLok > 0 Then
                            For Each mRow In .cisDataTable.Rows
                                uzavGet = .CreateCisObj(mRow)

                                zmenaZaznamu = True
                                ' treba pozriet aky uz je v zazname ostatok a aky je znizeny
                                vypocCerp = HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(uzavGet.Pol6Uzav), -1)


                                ' Positive balance: with a balance of 5 and a reduction of 8, the
                                ' record is cleared, 5 is recorded as the draw and 3 carries on.
                                ' With a balance of 5 and a reduction of 2, the record keeps 3,
                                ' the draw is 2 and the loop ends.
                                If vypocCerp > 0 Then
                                    If znizenieLok > vypocCerp Then
                                        vypocZost2 = 0D
                                        znizenieLok = znizenieLok - vypocCerp
                                        cerpanie = HMTime.DesCisloToString(vypocCerp)
                                    Else
                                        vypocZost2 = vypocCerp - znizenieLok
                                        cerpanie = HMTime.DesCisloToString(znizenieLok)
                                        znizenieLok = 0D
                                    End If
                                    If vypocZost2 = 0D Then
                                        uzavGet.Pol6Uzav = ""
                                    Else
                                        uzavGet.Pol6Uzav = HMTime.ConvertNormCasCasUzav(HMTime.DesCisloToString(vypocZost2))
                                    End If

                                    uzavOpP.UpdateRecordPreCerpanie(uzavGet)

                                ElseIf vypocCerp = 0 Then

                                    ' A zero balance is rewritten as empty, and no draw record is
                                    ' written for that month.
                                    zmenaZaznamu = False
                                    uzavGet.Pol6Uzav = ""
                                    uzavOpP.UpdateRecordPreCerpanie(uzavGet)

                                Else    'vypocCerp < 0
                                    ' Negative balance: the reduction moves it toward zero. With
                                    ' -5 and 8, the record is cleared, the draw stored is "-5" and
                                    ' 3 carries on. With -5 and 2, the record keeps -3 and the
                                    ' draw is 2.
                                    If znizenieLok > Math.Abs(vypocCerp) Then
                                        vypocZost2 = 0D
                                        znizenieLok = znizenieLok + vypocCerp
                                        cerpanie = HMTime.DesCisloToString(vypocCerp)
                                    Else
                                        vypocZost2 = vypocCerp + znizenieLok
                                        cerpanie = HMTime.DesCisloToString(znizenieLok)
                                        znizenieLok = 0D
                                    End If

                                    If vypocZost2 = 0D Then
                                        uzavGet.Pol6Uzav = ""
                                    Else
                                        uzavGet.Pol6Uzav = HMTime.ConvertNormCasCasUzav(HMTime.DesCisloToString(vypocZost2))
                                    End If

                                    uzavOpP.UpdateRecordPreCerpanie(uzavGet)
                                End If

                                ' The draw belongs to the current closing (mUzav), while MesiacZ
                                ' and RokZ name the month it was taken from. It is logged under
                                ' the signed-in user.
                                If zmenaZaznamu Then
                                    ' inak nedavame cerpanie
                                    uzavCerpanie = New UzavCerpanie
                                    uzavCerpanie.OsCislo = uzavGet.OsCislo
                                    uzavCerpanie.MesiacUzav = mUzav.MesiacUzav
                                    uzavCerpanie.RokUzav = mUzav.RokUzav
                                    uzavCerpanie.MesiacZ = uzavGet.MesiacUzav
                                    uzavCerpanie.RokZ = uzavGet.RokUzav
                                    uzavCerpanie.Cerpanie = cerpanie
                                    uzavCerpanie.SposobEvid = "A"
                                    uzavCerpanie.TypCerp = "ZNIZENIENADCAS"
                                    uzavCerpanie.Zaevidoval = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                                    uzavCerpanieOp.InsertRecord(uzavCerpanie)
                                    uzavCerpanie = Nothing

                                End If

                                ' Leaves the loop once the reduction is used up; any amount left
                                ' after the last record is not applied anywhere.
                                If znizenieLok = 0D Then Exit For
                            Next mRow

                        End If
                    End If
                End With
                uzavOpP = Nothing

            End If
        End If

        ' The closing view is refreshed whether or not the dialog was confirmed.
        ZobrazUzavierkuZam()
    End Sub

    ''' <summary>
    ''' The sender argument is ignored; the work is done by the parameterless routine.
    ''' </summary>
    Private Sub gridUzavPrer_Vlozit(ByRef sender As Object) Handles gridUzavPrer.OnVlozit
        gridUzavPrer_OnVlozit()
    End Sub

    Private Sub gridUzavPrer_Opravit(ByRef sender As Object) Handles gridUzavPrer.OnOpravit
        gridUzavPrer_OnOpravit()
    End Sub

    Private Sub gridUzavPrer_Odstranit(ByRef sender As Object) Handles gridUzavPrer.OnOdstranit
        gridUzavPrer_OnOdstranit()
    End Sub

End Class
