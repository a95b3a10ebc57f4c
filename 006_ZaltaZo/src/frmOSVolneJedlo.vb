' Dialog for entering a meal number and a serving count with on-screen digit buttons, then
' recording the count for today in the database. The caller sets PridanieVolnehoJedla, CisloJedla,
' Mnozstvo and DruhStravy before showing the form, and Load uses them to prefill and lock the
' fields. Digit buttons feed AddCislo, which edits whichever box last got focus. OK validates both
' boxes and, in add mode, inserts a menu row plus an osVolneJedlo row, or otherwise updates or
' inserts the osVolneJedlo row. DialogResult becomes OK only after the writes succeed.
Imports System.Data.SqlClient

Public Class frmOSVolneJedlo
    ''' <summary>
    ''' Keypad target: 1 means eCisloJedla and 2 means eMaxPocet. It starts at 0, which AddCislo
    ''' routes to eMaxPocet through its Else branches.
    ''' </summary>
    Private mFTB As Integer
    ''' <summary>
    ''' Written to KodDruhStrava of each new osVolneJedlo row; the UPDATE path leaves that column
    ''' unchanged.
    ''' </summary>
    Public DruhStravy As String
    Public CisloJedla As String

    ''' <summary>
    ''' Input from the caller (prefills eMaxPocet in edit mode) and output after OK, when it holds
    ''' the parsed count.
    ''' </summary>
    Public Mnozstvo As Integer
    ''' <summary>
    ''' True selects add mode (new meal number, two inserts); False selects edit mode with a
    ''' read-only meal number.
    ''' </summary>
    Public PridanieVolnehoJedla As Boolean

    ''' <summary>
    ''' Passing -1 deletes the last character, and any other value appends its digits, stopping at
    ''' the box's MaxLength. Example: "12" plus 3 gives "123" if MaxLength is at least 3, and -1
    ''' then gives "12" again.
    ''' </summary>
    Private Sub AddCislo(cislo As Integer)
        ' Stops keypad edits of the meal number once Load has locked it in edit mode.
        If mFTB = 1 AndAlso eCisloJedla.ReadOnly Then Exit Sub
        If cislo = -1 Then
            If (mFTB = 1) Then
                If Len(eCisloJedla.Text) > 0 Then eCisloJedla.Text = Mid(eCisloJedla.Text, 1, Len(eCisloJedla.Text) - 1)
            Else
                If Len(eMaxPocet.Text) > 0 Then eMaxPocet.Text = Mid(eMaxPocet.Text, 1, Len(eMaxPocet.Text) - 1)
            End If
        Else
            If (mFTB = 1) Then
                If Len(eCisloJedla.Text) < eCisloJedla.MaxLength Then eCisloJedla.Text = eCisloJedla.Text & cislo
            Else
                If Len(eMaxPocet.Text) < eMaxPocet.MaxLength Then eMaxPocet.Text = eMaxPocet.Text & cislo
            End If
        End If
    End Sub

    Private Sub eCisloJedla_GotFocus(sender As Object, e As EventArgs) Handles eCisloJedla.GotFocus
        mFTB = 1
    End Sub

    Private Sub eMaxPocet_GotFocus(sender As Object, e As EventArgs) Handles eMaxPocet.GotFocus
        mFTB = 2
    End Sub

    Private Sub cmd1_Click(sender As Object, e As EventArgs) Handles cmd1.Click
        Call AddCislo(1)
    End Sub

    Private Sub cmd2_Click(sender As Object, e As EventArgs) Handles cmd2.Click
        Call AddCislo(2)
    End Sub

    Private Sub cmd3_Click(sender As Object, e As EventArgs) Handles cmd3.Click
        Call AddCislo(3)
    End Sub

    Private Sub cmd4_Click(sender As Object, e As EventArgs) Handles cmd4.Click
        Call AddCislo(4)
    End Sub

    Private Sub cmd5_Click(sender As Object, e As EventArgs) Handles cmd5.Click
        Call AddCislo(5)
    End Sub

    Private Sub cmd6_Click(sender As Object, e As EventArgs) Handles cmd6.Click
        Call AddCislo(6)
    End Sub

    Private Sub cmd7_Click(sender As Object, e As EventArgs) Handles cmd7.Click
        Call AddCislo(7)
    End Sub

    Private Sub cmd8_Click(sender As Object, e As EventArgs) Handles cmd8.Click
        Call AddCislo(8)
    End Sub

    Private Sub cmd9_Click(sender As Object, e As EventArgs) Handles cmd9.Click
        Call AddCislo(9)
    End Sub

    Private Sub cmd0_Click(sender As Object, e As EventArgs) Handles cmd0.Click
        Call AddCislo(0)
    End Sub

    ''' <summary>
    ''' Removes one character, not the whole box.
    ''' </summary>
    Private Sub cmdC_Click(sender As Object, e As EventArgs) Handles cmdC.Click
        Call AddCislo(-1)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim strSQL As String
        Dim ErrDBConn As String = ""

        ' Each check shows its warning in lblInfo and leaves the dialog open, so staff can fix
        ' the entry.
        If Trim(eCisloJedla.Text) = "" Then
            lblInfo.Text = "Zadajte číslo jedla"
            lblInfo.Refresh()
            Exit Sub
        End If

        If Trim(eMaxPocet.Text) = "" Then
            lblInfo.Text = "Zadajte počet jedál pre výdaj"
            lblInfo.Refresh()
            Exit Sub
        End If

        ' Rejects text that is not a valid Integer, including values too large to fit. "0" is
        ' accepted.
        Dim iPocet As Integer
        If Not Integer.TryParse(eMaxPocet.Text, iPocet) Then
            lblInfo.Text = "Zadajte počet jedál pre výdaj"
            lblInfo.Refresh()
            Exit Sub
        End If

        ' Copied into the public fields so the caller can read them back after the dialog closes.
        CisloJedla = eCisloJedla.Text
        Mnozstvo = iPocet


        Dim sqlConnMain As SqlConnection

        ' If the connection cannot be opened, nothing is saved and the dialog stays open.
        If DBConnectionOPEN(Me, sqlConnMain, eTypConn.PRIMARY, False, False, ErrDBConn) Then
            Try
                If PridanieVolnehoJedla Then
                    ' The date goes into the SQL text through MakeSQLDateFormat, while the meal
                    ' number is passed as a parameter. Any row found means the number is already
                    ' on today's menu.
                    strSQL = "SELECT * FROM osJedalnyListok where DatumJL='" & MakeSQLDateFormat(Date.Today) & "' AND CisloJedlaJL=@CisloJedlaJL"
                    Dim da1 As New SqlDataAdapter(strSQL, sqlConnMain)
                    Dim ds1 As New DataTable
                    da1.SelectCommand.Parameters.AddWithValue("@CisloJedlaJL", CisloJedla)
                    da1.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    da1.Fill(ds1)

                    If ds1.Rows.Count > 0 Then
                        MsgBox("Zadané číslo jedla je už pre daný deň zaevidované, zadajte iné číslo.", MsgBoxStyle.Information)
                        ' Exit Sub inside the Try still runs Finally, so the connection is
                        ' disposed and the dialog stays open.
                        Exit Sub
                    End If

                    ' Adds the number to today's menu with fixed values: kind "O", order flag "A",
                    ' order time 23:59:59 and MaxPocet -1. The requested count goes only into
                    ' osVolneJedlo.
                    strSQL = "INSERT INTO osJedalnyListok (" &
                            "DatumJL, KodDruhStrava,CisloJedlaJL, PopisJL, ObjedDenJL,ObjedCasJL, MaxPocet)" &
                            " VALUES(@DatumJL, @KodDruhStrava,@CisloJedlaJL, @PopisJL, @ObjedDenJL, @ObjedCasJL, @MaxPocet)"

                    Dim stpSQL1 = New SqlCommand With {
                        .Connection = sqlConnMain,
                        .CommandText = strSQL
                    }
                    stpSQL1.Parameters.AddWithValue("@DatumJL", Date.Today)
                    stpSQL1.Parameters.AddWithValue("@KodDruhStrava", "O")
                    stpSQL1.Parameters.AddWithValue("@CisloJedlaJL", CisloJedla)
                    stpSQL1.Parameters.AddWithValue("@PopisJL", "Voľné jedlo")
                    stpSQL1.Parameters.AddWithValue("@ObjedDenJL", "A")
                    stpSQL1.Parameters.AddWithValue("@MaxPocet", -1)
                    stpSQL1.Parameters.AddWithValue("@ObjedCasJL", OnlyTimeDB(TimeSerial(23, 59, 59)))
                    stpSQL1.CommandTimeout = gParamXMLConfig.CmdTimeout
                    stpSQL1.ExecuteNonQuery()

                    ' Runs after the menu insert on the same connection. If this command throws,
                    ' the menu row written just before it remains.
                    strSQL = "INSERT INTO osVolneJedlo (Datum, KodDruhStrava,CisloJedlaJL,Mnozstvo)" &
                       " VALUES(@Datum, @KodDruhStrava,@CisloJedlaJL ,@Mnozstvo)"

                    Dim stpSQL2 = New SqlCommand With {
                        .Connection = sqlConnMain,
                        .CommandText = strSQL
                    }
                    stpSQL2.Parameters.AddWithValue("@Datum", Date.Today)
                    stpSQL2.Parameters.AddWithValue("@KodDruhStrava", DruhStravy)
                    stpSQL2.Parameters.AddWithValue("@CisloJedlaJL", CisloJedla)
                    stpSQL2.Parameters.AddWithValue("@Mnozstvo", Mnozstvo)
                    stpSQL2.CommandTimeout = gParamXMLConfig.CmdTimeout
                    stpSQL2.ExecuteNonQuery()

                Else

                    ' Edit mode performs an update-or-insert keyed on today's date and the meal
                    ' number.
                    strSQL = "SELECT * FROM osVolneJedlo where Datum='" & MakeSQLDateFormat(Date.Today) & "' AND CisloJedlaJL=@CisloJedlaJL"
                    Dim da1 As New SqlDataAdapter(strSQL, sqlConnMain)
                    Dim ds1 As New DataTable
                    da1.SelectCommand.Parameters.AddWithValue("@CisloJedlaJL", CisloJedla)
                    da1.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    da1.Fill(ds1)

                    If ds1.Rows.Count > 0 Then
                        ' Changes only the count. The kind of meal stored when the row was created
                        ' is kept.
                        strSQL = "UPDATE osVolneJedlo SET Mnozstvo = @Mnozstvo " &
                             " WHERE Datum=@Datum AND CisloJedlaJL=@CisloJedlaJL"

                        Dim stpSQL = New SqlCommand With {
                            .Connection = sqlConnMain,
                            .CommandText = strSQL
                        }

                        stpSQL.Parameters.AddWithValue("@Datum", Date.Today)
                        stpSQL.Parameters.AddWithValue("@CisloJedlaJL", CisloJedla)
                        stpSQL.Parameters.AddWithValue("@Mnozstvo", Mnozstvo)
                        stpSQL.CommandTimeout = gParamXMLConfig.CmdTimeout
                        stpSQL.ExecuteNonQuery()
                    Else
                        ' Covers a meal number that has no osVolneJedlo row for today yet.
                        strSQL = "INSERT INTO osVolneJedlo (Datum, KodDruhStrava,CisloJedlaJL,Mnozstvo)" &
                      " VALUES(@Datum, @KodDruhStrava,@CisloJedlaJL ,@Mnozstvo)"

                        Dim stpSQL = New SqlCommand With {
                            .Connection = sqlConnMain,
                            .CommandText = strSQL
                        }
                        stpSQL.Parameters.AddWithValue("@Datum", Date.Today)
                        stpSQL.Parameters.AddWithValue("@KodDruhStrava", DruhStravy)
                        stpSQL.Parameters.AddWithValue("@CisloJedlaJL", CisloJedla)
                        stpSQL.Parameters.AddWithValue("@Mnozstvo", Mnozstvo)
                        stpSQL.CommandTimeout = gParamXMLConfig.CmdTimeout
                        stpSQL.ExecuteNonQuery()
                    End If
                End If

            Catch ex As Exception
                MsgBox("Pri uložení do databázy došlo k chybe." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                ZapisDoProtokolSuboru("#err(osvj01)# " & ex.Message, "", False)
                Exit Sub
            Finally
                sqlConnMain.Dispose()
            End Try
            ' Reached only when every command succeeded and no early exit happened. Setting it
            ' closes the modal dialog.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub cmdZatvorit_Click(sender As Object, e As EventArgs) Handles cmdZatvorit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' In edit mode the meal number comes from the caller and cannot be changed by typing or by the
    ''' keypad.
    ''' </summary>
    Private Sub frmOSVolneJedlo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If PridanieVolnehoJedla = False Then
            eCisloJedla.Text = CisloJedla
            eCisloJedla.ReadOnly = True
            eCisloJedla.BackColor = SystemColors.Control

            ' A count of 0 or less leaves the box empty, so OK asks for a count before saving.
            If Mnozstvo > 0 Then eMaxPocet.Text = Mnozstvo
        End If
        ' Focus starts on OK rather than a text box, so mFTB stays 0 and the keypad fills
        ' eMaxPocet until a box is focused.
        cmdOK.Focus()
    End Sub
End Class
