' Imports employees from a pipe-separated text file when the user confirms the form. Each line's
' personal number is looked up in the database. One match updates that employee's card number,
' title, first name and surname. No match opens a dialog, and the new employee is inserted only if
' the user accepts it. Rejected lines are counted in mPocetUpoz and listed in eChyba by Chyba. The
' confirmation goes through only when the whole file imports with no warnings and no exception.
Option Compare Text

Imports System.IO
Imports CalriTro

Public Class frmZamestnanciUFImport

    ''' <summary>
    ''' Number of warnings in the current import run. It is reset before reading, and any non-zero
    ''' value at the end stops the confirmation.
    ''' </summary>
    Private mPocetUpoz As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        dlgOpen.Title = "Otvoriť"
        dlgOpen.DefaultExt = "txt"
        dlgOpen.FileName = "zamest.txt"
        dlgOpen.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"

        ' The path is copied only when the user picks a file with OK.
        If (dlgOpen.ShowDialog(Me) = DialogResult.OK) Then
            eSubor.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' Each failure path sets pokracuj to False and leaves. It is set to True only after a run with
    ''' no warnings.
    ''' </summary>
    Private Sub frmZamestnanciUFImport_OnPotvrdClick(ByRef pokracuj As Boolean) _
    Handles MyBase.OnPotvrdClick

        If eSubor.Text = "" Then
            CMsgText.MessageWDS("100", lblSubor.Text, "", "")
            eSubor.Focus()
            pokracuj = False
            Exit Sub
        End If

        If File.Exists(eSubor.Text) = False Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        mPocetUpoz = 0

        Dim reader As StreamReader = Nothing
        Try
            Dim z As New ZamestnanecOp
            z.Init(Main.GlobalLib.DBConnection, False, "", "", False)

            ' Encoding.Default reads the file in the system's ANSI code page, not UTF-8.
            reader = New StreamReader(eSubor.Text, System.Text.Encoding.Default)
            Dim zam As Zamestnanec
            Dim p() As String
            Dim riadok As Integer = 1
            Do While reader.Peek() >= 0
                ' For example, "123|45|Ing.|Ján|Novák|" splits into six parts: card number,
                ' personal number, title, first name, surname and an unused trailing field.
                p = Split(reader.ReadLine(), "|", , CompareMethod.Text)
                ' Only fields 0 to 4 are read, but at least six are required. A five-field line
                ' such as "a|b|c|d|e" is rejected.
                If p.Length > 5 Then
                    If p(1) <> "" Then
                        ' Earlier results are cleared so the row count reflects only this lookup.
                        If Not (z.cisDataTable Is Nothing) Then
                            z.cisDataTable.Clear()
                        End If
                        ' Single quotes are doubled so the personal number forms a valid SQL
                        ' string literal.
                        z.WhereString = "OsCislo ='" & p(1).Replace("'", "''") & "'"
                        z.LoadData()

                        zam = New Zamestnanec
                        ' When more than one row matches, the line is skipped and no warning is
                        ' recorded.
                        If z.cisDataTable.Rows.Count = 1 Then
                            zam = CType(z.CreateCisObj(z.cisDataTable.Rows(0)), Zamestnanec)
                            zam.CisloKartyZam = p(0)
                            ' Mid truncates to the column length, so a 25-character title keeps 20
                            ' characters. Shorter values pass through unchanged.
                            zam.Titul_p = Mid(p(2), 1, 20)
                            zam.Meno = Mid(p(3), 1, 30)
                            zam.Priezvisko = Mid(p(4), 1, 60)
                            z.UpdateRecord(zam)
                        ElseIf z.cisDataTable.Rows.Count = 0 Then
                            zam.OsCislo = p(1)
                            zam.CisloKartyZam = p(0)
                            zam.Titul_p = Mid(p(2), 1, 20)
                            zam.Meno = Mid(p(3), 1, 30)
                            zam.Priezvisko = Mid(p(4), 1, 60)

                            Dim nasDialog As New frmZamestnanciUFImportNovy
                            nasDialog.zam = zam

                            ' If Init returns False, nothing is inserted and no warning is added.
                            If nasDialog.Init Then
                                If nasDialog.ShowDialog(Me) = DialogResult.OK Then
                                    ' These defaults are set after the dialog closes, so they
                                    ' override whatever the dialog set for these fields.
                                    zam.Tolerancia = 0
                                    zam.SledNadcasAN = False
                                    zam.AutDoplnanie = "0"
                                    zam.DovolenkaNarok = 0
                                    zam.DovolenkaNarokMinRok = 0
                                    zam.Login = ""
                                    zam.Heslo = ""
                                    zam.KodSkup = ""
                                    zam.PristupPrava = "0"
                                    z.InsertRecord(zam)
                                Else
                                    Chyba(riadok, "Zrušenie uloženia do databázy")
                                End If
                            End If
                            nasDialog.Dispose()
                        End If

                    Else
                        Chyba(riadok, "Nezadané osobné číslo")
                    End If
                Else
                    Chyba(riadok, "Nesprávny počet vstupných údajov")
                End If
                ' Every line is counted, rejected ones included, so warnings give the line number
                ' in the file, starting at 1.
                riadok += 1
            Loop
            reader.Close()

            If mPocetUpoz = 0 Then
                CMsgText.MessageWDS("171", "", "", "")
            Else
                CMsgText.MessageWDS("268", "", "", "")
                pokracuj = False
                Exit Sub
            End If
        Catch ex As Exception
            ' Updates and inserts from lines before the exception have already been sent to the
            ' database.
            If reader IsNot Nothing Then reader.Close()
            CMsgText.MessageWDS("267", ex.Message, "", "")
            pokracuj = False
            Exit Sub
        End Try

        pokracuj = True

    End Sub

    ''' <summary>
    ''' The line number arrives as a String through implicit conversion. Each warning is added to
    ''' eChyba on its own CRLF-separated line.
    ''' </summary>
    Private Sub Chyba(ByVal r As String, ByVal chyba As String)
        mPocetUpoz = mPocetUpoz + 1
        If eChyba.Text = "" Then
            eChyba.Text = "Riadok " & r & ": " & chyba
        Else
            eChyba.Text = eChyba.Text & Chr(13) & Chr(10) & "Riadok " & r & ": " & chyba
        End If
    End Sub

End Class
