' Edits the time-band table kept in mTablePasma for each terminal and writes it out as a
' fixed-width text file. Choosing a grid row copies that row's times, dates, weekday flags and
' break code into the detail controls. While this happens the mVyplnenieDetailu guard is set;
' afterwards the date and time boxes' change events write edited values back into mCurrentRow. The
' form switches between a view state (PrvkyStd) and an edit state (PrvkyOprava). OK runs Kontrola
' first and calls UlozCasPasma only if every check passes; cancel passes the terminal's Kod2 to
' NacitajSubor.
Imports WinSCP
Imports System.IO


Partial Public Class frmCasPasma
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the detail controls from the grid's current row, or clears them when there is none.
    ''' mVyplnenieDetailu stays True while the controls are set, so the change handlers below don't
    ''' write half-loaded values back into the row. mCurrentRow is the row those handlers write to
    ''' later.
    ''' </summary>
    Private Sub gridPasma_OnShowDetail(ByVal current As Object) Handles gridPasma.OnShowDetail


        If current IsNot Nothing Then
            mVyplnenieDetailu = True
            mCurrentRow = current.row
            ClearDet()

            ' Times are stored as "hh:mm" strings and dates as "dd/mm/yyyy" strings; a value of
            ' any other length converts to Nothing.
            eCasod.TimeValue = ConvertTime(current.row.item("CasOd"))
            eCasdo.TimeValue = ConvertTime(current.row.item("CasDo"))
            eDatod.DateValue = ConvertDate(current.row.item("DatOd"))
            eDatdo.DateValue = ConvertDate(current.row.item("DatDo"))

            ' Each weekday column holds "1" for an active day; any other value leaves its check
            ' box cleared.
            If current.row.item("PO") = "1" Then
                PO01.Checked = True
            Else
                PO01.Checked = False
            End If

            If current.row.item("UT") = "1" Then
                UT01.Checked = True
            Else
                UT01.Checked = False
            End If

            If current.row.item("ST") = "1" Then
                ST01.Checked = True
            Else
                ST01.Checked = False
            End If

            If current.row.item("SV") = "1" Then
                SV01.Checked = True
            Else
                SV01.Checked = False
            End If

            If current.row.item("PI") = "1" Then
                PI01.Checked = True
            Else
                PI01.Checked = False
            End If

            If current.row.item("SO") = "1" Then
                SO01.Checked = True
            Else
                SO01.Checked = False
            End If

            If current.row.item("NE") = "1" Then
                NE01.Checked = True
            Else
                NE01.Checked = False
            End If

            ' An empty or DBNull break code (DBNull & "" gives "") falls back to mKodOdchod.
            If current.row.item("KodPrerus") & "" = "" Then
                cboPrerus.SelectedValue = mKodOdchod
            Else
                cboPrerus.SelectedValue = current.row.item("KodPrerus") & ""
            End If

            mVyplnenieDetailu = False
        Else
            ' With no current row, mCurrentRow is set to Nothing, so the change handlers have no
            ' row to write edits into.
            mVyplnenieDetailu = True
            mCurrentRow = Nothing
            ClearDet()
            mVyplnenieDetailu = False
        End If
    End Sub


    ''' <summary>
    ''' Resets the time, date and weekday controls; cboPrerus is left as it is.
    ''' </summary>
    Private Sub ClearDet()

        eCasod.TimeValue = Nothing
        eCasdo.TimeValue = Nothing
        eDatod.DateValue = Nothing
        eDatdo.DateValue = Nothing
        PO01.Checked = False
        UT01.Checked = False
        ST01.Checked = False
        SV01.Checked = False
        PI01.Checked = False
        SO01.Checked = False
        NE01.Checked = False

    End Sub


    ''' <summary>
    ''' Parses "dd/mm/yyyy" by fixed positions, so "05/03/2024" gives DateSerial(2024, 3, 5). An
    ''' empty or wrong-length string returns Nothing, which is the default Date value.
    ''' </summary>
    Private Function ConvertDate(ByVal Datum As String) As Date

        Dim D, M, Y As Integer

        If Datum = "" Then
            Return Nothing
        ElseIf Len(Datum) = 10 Then

            D = Int(Mid(Datum, 1, 2))
            M = Int(Mid(Datum, 4, 2))
            Y = Int(Mid(Datum, 7, 4))

            Return DateSerial(Y, M, D)
        Else
            Return Nothing
        End If

    End Function


    ''' <summary>
    ''' Parses "hh:mm" by fixed positions, so "07:30" gives TimeSerial(7, 30, 0); any other length
    ''' returns the default Date.
    ''' </summary>
    Private Function ConvertTime(ByVal Cas As String) As Date

        Dim H, M As Integer

        If Cas = "" Then
            Return Nothing
        ElseIf Len(Cas) = 5 Then

            H = Int(Mid(Cas, 1, 2))
            M = Int(Mid(Cas, 4, 2))

            Return TimeSerial(H, M, 0)
        Else
            Return Nothing
        End If

    End Function


    ''' <summary>
    ''' Reverses ConvertDate, formatting a Date as zero-padded "dd/mm/yyyy", the form that JeDatumCP
    ''' accepts.
    ''' </summary>
    Private Function DateToStr(ByVal Datum As Date) As String


        Return Format(DateAndTime.Day(Datum), "00") & "/" & Format(Month(Datum), "00") & "/" & Format(Year(Datum), "0000")


    End Function


    ''' <summary>
    ''' Reverses ConvertTime, giving "hh:mm" and dropping seconds, which matches the 5-character
    ''' form JeCasCP requires.
    ''' </summary>
    Private Function TimeToStr(ByVal Cas As Date) As String


        Return Format(Hour(Cas), "00") & ":" & Format(Minute(Cas), "00")


    End Function


    ''' <summary>
    ''' Normalises a stored date for the output file. "." is treated like "/", day and month are
    ''' left-padded to two digits and the year to four, so "5.3.2024" becomes "05/03/2024". A string
    ''' with fewer than three parts throws, and UlozCasPasma's Catch reports it.
    ''' </summary>
    Private Function DateForTable(ByVal Datum As String) As String

        Dim M, D, R As String
        Dim Rozsekana As String()

        Datum = Replace(Datum, ".", "/")
        Rozsekana = Split(Datum, "/")

        D = Strings.Right("0" & Rozsekana(0), 2)
        M = Strings.Right("0" & Rozsekana(1), 2)
        R = Strings.Right("0000" & Rozsekana(2), 4)

        Return D & "/" & M & "/" & R

    End Function


    Private Sub cmdOprava_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOprava.Click

        ' The green background marks the detail group as editable until PrvkyStd restores the
        ' system colour.
        grDetail.BackColor = Color.LightGreen
        PrvkyOprava()

    End Sub


    ''' <summary>
    ''' Cancel passes the selected terminal's Kod2 to NacitajSubor, then returns the controls to the
    ''' view state.
    ''' </summary>
    Private Sub cmdZrusit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click

        Dim ID As CStringString

        ID = cboTerminal.SelectedItem
        NacitajSubor(ID.Kod2)
        PrvkyStd()

    End Sub


    ''' <summary>
    ''' View state: choosing a terminal, copying and starting an edit are available, while the
    ''' detail group, OK and cancel are locked. PrvkyOprava sets the exact opposite.
    ''' </summary>
    Private Sub PrvkyStd()

        cmdOprava.Enabled = True
        cboTerminal.Enabled = True
        cmdCopy.Enabled = True
        cboZdrojTerm.Enabled = True
        cmdStandard.Enabled = False

        grDetail.Enabled = False
        grDetail.BackColor = SystemColors.Control

        cmdZrusit.Enabled = False
        cmdOK.Enabled = False

    End Sub


    ''' <summary>
    ''' Edit state. Locking cboTerminal keeps the selection fixed, so cmdOK_Click validates and
    ''' saves under the same Kod2 whose rows were being edited.
    ''' </summary>
    Private Sub PrvkyOprava()

        cmdOprava.Enabled = False
        cmdCopy.Enabled = False
        cboTerminal.Enabled = False
        cboZdrojTerm.Enabled = False
        cmdStandard.Enabled = True

        grDetail.Enabled = True

        cmdOK.Enabled = True
        cmdZrusit.Enabled = True

    End Sub


    ''' <summary>
    ''' Saving runs only after Kontrola passes. If either step fails the form stays in the edit
    ''' state, because PrvkyStd is reached only on success.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim ID As CStringString

        ID = cboTerminal.SelectedItem

        If Kontrola(ID.Kod2) Then
            If UlozCasPasma(ID.Kod2) Then
                PrvkyStd()
                MsgBox("Nastavenie časových pásiem pre snímací terminál " & ID.Kod2 & " bolo uložené.", vbInformation)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Validates the selected terminal's rows before saving. Every check runs on each row, so one
    ''' bad row can show several messages, but the method stops after the first bad row. The first
    ''' row must then start at 00:01, the fifteenth must end at 23:59, and each row must start one
    ''' minute after the previous one ends. Any exception, including one caused by too few rows, is
    ''' shown and returns False.
    ''' </summary>
    Private Function Kontrola(ByVal IDSNim As String) As Boolean

        Dim Riadky() As DataRow
        Dim I As Integer
        Dim Vsetko As Boolean

        Try

            ' Single quotes are doubled so that an ID containing a quote keeps the
            ' DataTable.Select filter expression well-formed.
            Riadky = mTablePasma.Select("IDSNimac='" & Replace(IDSNim, "'", "''") & "'")

            For I = 0 To Riadky.Length - 1

                ' Reset for each row. The checks don't short-circuit, so every faulty field of the
                ' row is reported.
                Vsetko = True

                If Not JeCasCP(Riadky(I).Item("CasOd"), "Čas od", I) Then Vsetko = False
                If Not JeCasCP(Riadky(I).Item("CasDo"), "Čas do", I) Then Vsetko = False
                If Not JeDatumCP(Riadky(I).Item("DatOd"), "Dátum od", I) Then Vsetko = False
                If Not JeDatumCP(Riadky(I).Item("DatDo"), "Dátum do", I) Then Vsetko = False
                If Not JeDenCP(Riadky(I).Item("Po"), "Pondelok", I) Then Vsetko = False
                If Not JeDenCP(Riadky(I).Item("Ut"), "Utorok", I) Then Vsetko = False
                If Not JeDenCP(Riadky(I).Item("St"), "Streda", I) Then Vsetko = False
                If Not JeDenCP(Riadky(I).Item("Sv"), "Štvrtok", I) Then Vsetko = False
                If Not JeDenCP(Riadky(I).Item("Pi"), "Piatok", I) Then Vsetko = False
                If Not JeDenCP(Riadky(I).Item("So"), "Sobota", I) Then Vsetko = False
                If Not JeDenCP(Riadky(I).Item("Ne"), "Nedeľa", I) Then Vsetko = False
                If Not JePrerusCP(Riadky(I).Item("Prerus"), "Prerušenie", I) Then Vsetko = False

                If Not Vsetko Then Return False

            Next I

            If Riadky(0).Item("CasOd") <> "00:01" Then
                MsgBox("'Čas od' v prvom riadku musí mať hodnotu 00:01.", vbExclamation)
                Return False
            End If

            ' Index 14 is the fifteenth row; with fewer rows this throws and the Catch below
            ' reports it.
            If Riadky(14).Item("CasDo") <> "23:59" Then
                MsgBox("'Čas do' v poslednom riadku musí mať hodnotu 23:59.", vbExclamation)
                Return False
            End If

            Dim CasDoKont, CasOdKont As Integer

            ' Checks that adjacent rows are continuous: a row ending "07:59" (479 minutes) must be
            ' followed by one starting "08:00" (480). The loop stops at Length - 2 because each
            ' step also reads row I + 1.
            For I = 0 To Riadky.Length - 2

                Vsetko = True

                CasDoKont = CasDoMin(Riadky(I).Item("CasDo"))
                CasOdKont = CasDoMin(Riadky(I + 1).Item("CasOd"))

                If CasDoKont + 1 <> CasOdKont Then
                    ' I + 1 and I + 2 turn the zero-based indexes into the row numbers shown to
                    ' the user.
                    MsgBox("'Čas od' v riadku " & I + 2 & " nie je o posunutý o jednu minútu vočí času 'Čas do' v riadku " & I + 1, vbExclamation)
                    Return False
                End If
            Next I

        Catch ex As Exception

            MsgBox("Pri kontrole tabuľky došlo k chybe." & vbNewLine & ex.Message, vbExclamation)
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Converts "hh:mm" to minutes after midnight, so "08:00" gives 480. The string parts convert
    ''' to Integer implicitly, so this relies on JeCasCP having accepted the value.
    ''' </summary>
    Private Function CasDoMin(ByVal Cas As String) As Integer

        Dim H, M As Integer
        Dim Rozsekana As String()

        Rozsekana = Split(Cas, ":")
        H = Rozsekana(0)
        M = Rozsekana(1)

        Return H * 60 + M

    End Function


    ''' <summary>
    ''' Accepts only two digits, a colon and two digits, with hours 0–23 and minutes 0–59; "7:30"
    ''' fails on length. Any failure is reported through Oznam with the field name and row index.
    ''' </summary>
    Private Function JeCasCP(ByVal Cas As String, ByVal Pol As String, ByVal Riadok As String) As Boolean

        Dim H, M As Integer
        Dim Chyba As Boolean

        Chyba = False

        If Len(Cas) = 5 Then

            If _
                IsNumeric(Mid(Cas, 1, 1)) And IsNumeric(Mid(Cas, 2, 1)) And _
                Mid(Cas, 3, 1) = ":" And _
                IsNumeric(Mid(Cas, 4, 1)) And IsNumeric(Mid(Cas, 5, 1)) Then


                H = CInt(Mid(Cas, 1, 2))
                M = CInt(Mid(Cas, 4, 2))

                If H >= 0 And H < 24 And M >= 0 And M < 60 Then
                    Return True
                Else
                    Chyba = True
                End If

            Else
                Chyba = True
            End If

        Else
            Chyba = True
        End If

        If Chyba Then
            Oznam(Pol, Riadok)
            Return False
        End If

    End Function


    ''' <summary>
    ''' Accepts only "dd/mm/yyyy" with a digit in every number position, day 1–31, month 1–12 and
    ''' year 2000–2035; a failure is reported through Oznam.
    ''' </summary>
    Private Function JeDatumCP(ByVal Datum As String, ByVal Pol As String, ByVal Riadok As String) As Boolean

        Dim D, M, R As Integer
        Dim Chyba As Boolean

        Chyba = False

        If Len(Datum) = 10 Then

            If _
                IsNumeric(Mid(Datum, 1, 1)) And IsNumeric(Mid(Datum, 2, 1)) And _
                Mid(Datum, 3, 1) = "/" And _
                IsNumeric(Mid(Datum, 4, 1)) And IsNumeric(Mid(Datum, 5, 1)) And _
                Mid(Datum, 6, 1) = "/" And _
                IsNumeric(Mid(Datum, 7, 1)) And IsNumeric(Mid(Datum, 8, 1)) And IsNumeric(Mid(Datum, 9, 1)) And IsNumeric(Mid(Datum, 10, 1)) Then


                D = CInt(Mid(Datum, 1, 2))
                M = CInt(Mid(Datum, 4, 2))
                R = CInt(Mid(Datum, 7, 4))


                If D >= 1 And D <= 31 And M >= 1 And M <= 12 And R >= 2000 And R <= 2035 Then
                    Return True
                Else
                    Chyba = True
                End If
            Else
                Chyba = True
            End If

        Else
            Chyba = True
        End If

        If Chyba Then
            Oznam(Pol, Riadok)
            Return False
        End If

    End Function


    ''' <summary>
    ''' A weekday flag must be exactly "1" or "0"; an empty value is rejected.
    ''' </summary>
    Private Function JeDenCP(ByVal Den As String, ByVal Pol As String, ByVal Riadok As String) As Boolean

        Dim Chyba As Boolean

        Chyba = False

        If Den = "1" Or Den = "0" Then
            Return True
        Else
            Chyba = True
        End If

        If Chyba Then
            Oznam(Pol, Riadok)
            Return False
        End If

    End Function


    ''' <summary>
    ''' The break value must be numeric and lie between 6 and 22 inclusive.
    ''' </summary>
    Private Function JePrerusCP(ByVal Prerus As String, ByVal Pol As String, ByVal Riadok As String) As Boolean

        Dim Int As Integer
        Dim Chyba As Boolean

        Chyba = False

        If IsNumeric(Prerus) Then
            Int = CInt(Prerus)

            If Int >= 6 And Int <= 22 Then
                Return True
            Else
                Chyba = True
            End If
        Else
            Chyba = True
        End If

        If Chyba Then
            Oznam(Pol, Riadok)
            Return False
        End If

    End Function


    ''' <summary>
    ''' Riadok arrives as the zero-based row index converted to a string, so index 0 is reported as
    ''' row 1. A non-numeric value is shown unchanged.
    ''' </summary>
    Private Sub Oznam(ByVal Pol As String, ByVal Riadok As String)

        If IsNumeric(Riadok) Then
            Riadok = CInt(Riadok) + 1
        End If

        MsgBox("Chyba v riadku " & Riadok & " - položka " & Pol, vbExclamation)

    End Sub

    ''' <summary>
    ''' Writes the terminal's time bands to TTable&lt;IDSNim&gt;.tab in the Phantom folder under the
    ''' application's startup path, replacing any existing file. It requires exactly 15 rows and
    ''' shows a message and returns False on any failure.
    ''' </summary>
    Private Function UlozCasPasma(ByVal IDSNim As String) As Boolean

        Dim Riadky() As DataRow
        Dim Subor As StreamWriter
        Dim Cesta As String
        Dim Riadok As String
        Dim x As Integer

        Cesta = Application.StartupPath & "\Phantom\TTable" & IDSNim & ".tab"

        Try

            Riadky = mTablePasma.Select("IDSNimac='" & Replace(IDSNim, "'", "''") & "'")

            If Riadky.Length <> 15 Then
                MsgBox("Chybný počet riadkov vstupnej tabuľky", vbCritical)
                Return False
            End If


            If System.IO.File.Exists(Cesta) Then

                Try

                    ' A read-only flag would make the delete fail, so it is cleared first; if the
                    ' delete still fails, nothing is written.
                    If (System.IO.File.GetAttributes(Cesta) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        System.IO.File.SetAttributes(Cesta, System.IO.FileAttributes.Normal)
                    End If

                    FileSystem.Kill(Cesta)

                Catch ex As Exception
                    MsgBox("Chyba pri odstraňovaní súboru '" & Cesta & "'." & vbNewLine & ex.Message, vbExclamation)
                    Return False
                End Try

            End If

            ' A StreamWriter created from just a path creates the file and writes UTF-8.
            Subor = New StreamWriter(Cesta)

            ' The two header lines label the fixed-width columns that VytvorRiadok fills; SMTWTFS
            ' is the Sunday-first day mask.
            Riadok = "     Time           Date            Week Day        "
            Subor.WriteLine(Riadok)
            Riadok = " From  To    From        To         SMTWTFS     Table"
            Subor.WriteLine(Riadok)

            For x = 0 To Riadky.Length - 1
                Riadok = VytvorRiadok(Riadky(x))
                Subor.WriteLine(Riadok)
            Next x


            Subor.Close()

        Catch ex2 As System.Exception
            MsgBox("Pri uložení súboru došlo k chybe." & vbNewLine & ex2.Message, vbExclamation)
            Return False
        End Try

        Return True


    End Function

    ''' <summary>
    ''' Builds one output line from a row, with its columns in the order of the header written by
    ''' UlozCasPasma.
    ''' </summary>
    Private Function VytvorRiadok(ByVal dr As DataRow) As String

        Dim CasOd, CasDo, DatOd, DatDo, Maska, Prerus As String

        ' Appending "" turns a DBNull column into an empty string. The dates also pass through
        ' DateForTable to get the padded dd/mm/yyyy form.
        CasOd = dr.Item("CasOd") & ""
        CasDo = dr.Item("CasDo") & ""
        DatOd = DateForTable(dr.Item("DatOd") & "")
        DatDo = DateForTable(dr.Item("DatDo") & "")


        ' The day mask is built Sunday first (NE), then Monday (PO) through Saturday (SO), as the
        ' header's SMTWTFS and the reading in NacitajSubor have it. Maska starts as Nothing,
        ' which concatenates as an empty string.
        If dr.Item("NE") & "" = "1" Then
            Maska = Maska & "1"
        Else
            Maska = Maska & "0"
        End If

        If dr.Item("PO") & "" = "1" Then
            Maska = Maska & "1"
        Else
            Maska = Maska & "0"
        End If

        If dr.Item("UT") & "" = "1" Then
            Maska = Maska & "1"
        Else
            Maska = Maska & "0"
        End If

        If dr.Item("ST") & "" = "1" Then
            Maska = Maska & "1"
        Else
            Maska = Maska & "0"
        End If

        If dr.Item("SV") & "" = "1" Then
            Maska = Maska & "1"
        Else
            Maska = Maska & "0"
        End If

        If dr.Item("PI") & "" = "1" Then
            Maska = Maska & "1"
        Else
            Maska = Maska & "0"
        End If

        If dr.Item("SO") & "" = "1" Then
            Maska = Maska & "1"
        Else
            Maska = Maska & "0"
        End If


        ' Prerus is written exactly as stored; Kontrola has already required it to be a number
        ' from 6 to 22.
        Prerus = dr.Item("Prerus")


        ' Columns stay aligned only because times are 5 characters, dates 10 and the mask 7.
        ' Example: " 00:01 07:59 01/01/2024 31/12/2035  0111110  6".
        Return " " & CasOd & " " & CasDo & " " & DatOd & " " & DatDo & "  " & Maska & "  " & Prerus

    End Function


    ''' <summary>
    ''' Writes the edited start date back to the current row, except while gridPasma_OnShowDetail is
    ''' loading the controls or when no row is selected.
    ''' </summary>
    Private Sub eDatod_OnDateBoxChanged() Handles eDatod.OnDateBoxChanged

        If Not mVyplnenieDetailu AndAlso mCurrentRow IsNot Nothing Then


            mCurrentRow.Item("DatOd") = DateToStr(eDatod.DateValue)

        End If

    End Sub


    ''' <summary>
    ''' Does the same write-back for the end date, into DatDo.
    ''' </summary>
    Private Sub eDatdo_OnDateBoxChanged() Handles eDatdo.OnDateBoxChanged

        If Not mVyplnenieDetailu AndAlso mCurrentRow IsNot Nothing Then


            mCurrentRow.Item("DatDo") = DateToStr(eDatdo.DateValue)

        End If

    End Sub

    ''' <summary>
    ''' Does the same write-back for the start time, stored as "hh:mm" through TimeToStr.
    ''' </summary>
    Private Sub eCasod_OnTextBoxChanged() Handles eCasod.OnTextBoxChanged

        If Not mVyplnenieDetailu AndAlso mCurrentRow IsNot Nothing Then


            mCurrentRow.Item("CasOd") = TimeToStr(eCasod.TimeValue)

        End If
    End Sub

End Class
