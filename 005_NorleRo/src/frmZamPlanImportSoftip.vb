Option Compare Text

Imports System.IO
Imports CalriTro

''' <summary>
''' Two-pass import dialog: the first pass validates every line, the second deletes and reinserts
''' each employee's monthly plan records.
''' </summary>
Public Class frmZamPlanImportSoftip
    Inherits AfrmOkZrusit

    Private mCisM As ZamPlanOp
    Private mTableM As DataTable
    Public Chyba As Boolean

    ' Import plánu mesačných fondov zamestnancov
    ' Chyba ak zamestnanec sa nenachádza v evidencii

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click

        ' Existence is checked on confirm instead, so a typed path can be validated there.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        dlgOpen.DefaultExt = "txt"
        dlgOpen.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            eSubor.Text = dlgOpen.FileName
        End If

    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open; True is set only after both passes finish
    ''' without an error.
    ''' </summary>
    Private Sub frmZamPlanImportSoftip_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim pocetPrenosov As Integer
        ' flag hlaši chybu pri zápise, nastaví sa v catch 
        Dim chybaUloha As Boolean = False

        ' existuje zadaný súbor
        If Not File.Exists(eSubor.Text) Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        ' priprav data pre aj prvý krok
        ZakazPotvrdit(True)

        lblStav.Text = "Načítanie údajov"
        lblStav.Refresh()

        Dim nazovSuboru As String = eSubor.Text
        Dim cis As New ZamestnanecOp
        cis.Init(GlobalLib.DBConnection, False, "", "", False)

        Dim reader As New StreamReader(nazovSuboru)

        Try

            ' načítaj všetky údaje z tabuľky do pamäte
            cis.LoadData()

            ' načítaj prvý riadok
            Dim riadok As Integer = 1
            Dim sRiadok As String = reader.ReadLine()

            While (Not sRiadok Is Nothing)

                If sRiadok <> "" Then

                    ' začiatok spracovania jedného riadka
                    pocetPrenosov += 1

                    ' rozseknúť riadok 
                    Dim polozky() As String = Split(sRiadok, "|")

                    ' skontroluj počet údajov v riadku
                    Select Case polozky.Length

                        Case 15
                            ' v poriadku: zamestnanec existuje
                            If cis.cisDataTable.Select("OsCislo='" + polozky(0).Replace("'", "''") + "'").Length <> 1 Then
                                MsgBox("Zamestnanec s osobným číslom " + polozky(0) + " sa nenachádza v evidencii.", MsgBoxStyle.Exclamation)
                                cis = Nothing
                                reader.Close()
                                chybaUloha = True
                                Exit While
                            End If
                            ' the year and the funds must be numbers: the second pass would stop
                            ' on one only after deleting and rewriting the lines before it
                            For i As Integer = 2 To 14
                                If (i = 2 OrElse polozky(i) <> "") AndAlso Not IsNumeric(polozky(i)) Then
                                    MsgBox("Chybná hodnota v riadku " + CStr(riadok), MsgBoxStyle.Exclamation)
                                    chybaUloha = True
                                    Exit While
                                End If
                            Next

                        Case Else

                            ' chybný počet položiek
                            MsgBox("Chybný počet hodnôt v riadku " + CStr(riadok), MsgBoxStyle.Exclamation)
                            cis = Nothing
                            reader.Close()
                            chybaUloha = True
                            Exit While

                    End Select

                End If ' if sRiadok<>""

                ' ďaľší riadok
                riadok += 1
                sRiadok = reader.ReadLine()

            End While ' while

        Catch ex As CDSException

            MessageException(ex)
            Cursor.Current = Cursors.Default
            chybaUloha = True

        Catch ex2 As Exception

            MessageException(New CDSException(ex2.Message, ex2, Me.Name + "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            chybaUloha = True

        Finally

            If Not reader Is Nothing Then
                reader.Close()
            End If

        End Try

        reader = Nothing

        ' Chyba is set by the cancel button, so a cancel during loading aborts before the
        ' confirmation, as does an error of the first pass.
        If Chyba Or chybaUloha Then
            Chyba = False
            pokracuj = False
            ZakazPotvrdit(False)
            Exit Sub
        End If

        ' The count shown and the progress maximum are the non-empty lines counted in the first
        ' pass.
        If CMsgText.MessageWDS("162", CStr(pocetPrenosov), "", "") = MsgBoxResult.No Then
            Chyba = False
            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub
        End If

        ZakazPotvrdit(True)

        prbPriebeh.Minimum = 0
        prbPriebeh.Maximum = pocetPrenosov
        prbPriebeh.Value = 0

        chybaUloha = False
        lblStav.Text = "Zápis údajov"
        lblStav.Refresh()

        ' vytvor väzbu na tabuľku plánu zamestnancov
        mCisM = New ZamPlanOp
        mCisM.TableName = "dsZamPlan"
        mCisM.Init(GlobalLib.DBConnection, False, "", "", False)

        Try
            ' otvor súbor
            reader = New StreamReader(nazovSuboru)

            Dim riadok As Integer = 1
            Dim sRiadok As String = reader.ReadLine()

            While (Not sRiadok Is Nothing)

                ' nastavenie hodnoty progbaru
                prbPriebeh.Value = Math.Min(riadok, prbPriebeh.Maximum)

                If sRiadok <> "" Then

                    ' insert len ak údaje nie sú prázdne
                    Dim polozky() As String = Split(sRiadok, "|")

                    ' aktualizuj údaje
                    Dim planMesiaca As ZamPlan
                    Dim i As Integer
                    ' Only lines with exactly 15 fields pass the first pass, so this runs for
                    ' fields 3 to 14, giving months 1 to 12 (field 3 is January, field 14 is
                    ' December).
                    For i = 3 To polozky.Length - 1

                        planMesiaca = New ZamPlan
                        planMesiaca.OsCislo = polozky(0)
                        planMesiaca.PlanZamMesiac = i - 2
                        planMesiaca.PlanZamRok = CInt(polozky(2))
                        ' The month is always deleted first, so an empty field clears that month's
                        ' plan instead of leaving the old value.
                        mCisM.DeleteRecord(planMesiaca)
                        planMesiaca = Nothing

                        If polozky(i) <> "" Then

                            ' urob konverziu fondu
                            planMesiaca = New ZamPlan
                            planMesiaca.OsCislo = polozky(0)
                            planMesiaca.PlanZamMesiac = i - 2
                            planMesiaca.PlanZamRok = CInt(polozky(2))
                            ' CDec parses with the current culture's decimal separator; the
                            ' first pass has checked that the fund and year are numbers.
                            planMesiaca.PlanZamFond = HMTime.DesCisloToString(CDec(polozky(i)))
                            mCisM.InsertRecord(planMesiaca)
                            planMesiaca = Nothing

                        End If

                    Next

                End If ' if sRiadok<>""

                ' ďaľší riadok
                riadok += 1
                sRiadok = reader.ReadLine()

            End While ' while


        Catch ex As CDSException

            MessageException(ex)
            Cursor.Current = Cursors.Default
            chybaUloha = True

        Catch ex2 As Exception

            MessageException(New CDSException(ex2.Message, ex2, Me.Name + "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            chybaUloha = True

        Finally

            If Not reader Is Nothing Then
                reader.Close()
            End If

        End Try

        ' ak bola chyba, návrat do dialógu a koniec
        If chybaUloha Then

            ZakazPotvrdit(False)
            pokracuj = False
            Exit Sub

        End If

        CMsgText.MessageWDS("171", "", "", "")

        ' znovu inicializuj pre ďaľší krok
        pokracuj = True
        Chyba = False

    End Sub

    Private Sub frmZamPlanImportSoftip_OnZrusClick() Handles MyBase.OnZrusClick

        ' Read and cleared in the confirm handler.
        Chyba = True

    End Sub

    ''' <summary>
    ''' True locks the inputs and both buttons while work runs; False unlocks them and resets the
    ''' status text and progress bar.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)

        eSubor.Enabled = Not zakaz
        cmdFileOpen.Enabled = Not zakaz
        ButtonOK.Enabled = Not zakaz
        ButtonZrusit.Enabled = Not zakaz

        If Not zakaz Then

            lblStav.Text = ""
            lblStav.Refresh()
            prbPriebeh.Value = 0
        End If

    End Sub

    ' vytvori objekt v secondary databaze
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        ' CreateCisObj is called late-bound on CisOp; failures are shown to the user and reported
        ' as False.
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            MessageException(ex)
            Return False
        Catch ex2 As Exception
            MessageException(New CDSException(ex2.Message, ex2, Me.Name + "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

End Class
