' Exports rows of the dsVstup table that fall inside a chosen date and time window to a text file,
' one line per row. Init is meant to run before the form is shown and disables the
' secondary-server option when no secondary server is configured. The confirm handler validates
' the inputs and opens a connection to the primary or secondary server. It builds a query whose
' shape depends on how many days the window spans, loads the result into a DataTable, asks for a
' target file and writes only rows whose KodSposobSnim is "A".
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient

Public Class frmExportPrer
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region " Init handlers "
    ''' <summary>
    ''' Disables the secondary option when gParamXMLConfig.ServerSEC is empty, so only the primary
    ''' server can be picked.
    ''' </summary>
    Public Sub Init()

        If gParamXMLConfig.ServerSEC = "" Then
            opSEC.Enabled = False
        End If

    End Sub

#End Region

#Region " Control handlers "

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        ' A DateValue at or below Date.MinValue counts as "not entered".
        If eDatOd.DateValue <= Date.MinValue Then MsgBox("Dátum od musí byť zadaný.", MsgBoxStyle.Exclamation, "ZaltaZo") : Exit Sub
        If eDatDo.DateValue <= Date.MinValue Then MsgBox("Dátum do musí byť zadaný.", MsgBoxStyle.Exclamation, "ZaltaZo") : Exit Sub
        If eDatOd.DateValue > eDatDo.DateValue Then MsgBox("Nesprávne zadaný interval.", MsgBoxStyle.Exclamation, "ZaltaZo") : Exit Sub
        ' Only checks that the six time fields are numeric; hour, minute and second ranges are not
        ' checked here.
        If Not (IsNumeric(eCasHOd.Text) AndAlso IsNumeric(eCasMOd.Text) AndAlso IsNumeric(eCasSOd.Text) _
            AndAlso IsNumeric(eCasHDo.Text) AndAlso IsNumeric(eCasMDo.Text) AndAlso IsNumeric(eCasSDo.Text)) Then
            MsgBox("Nesprávne zadaný čas.", MsgBoxStyle.Exclamation, "ZaltaZo") : Exit Sub
        End If

        Dim mySqlConnection As SqlConnection
        Dim myConnOpened As Boolean
        If opPRI.Checked Then
            myConnOpened = DBConnectionOPEN(Me, mySqlConnection, eTypConn.Primary, True, False, "")
        Else
            myConnOpened = DBConnectionOPEN(Me, mySqlConnection, eTypConn.Secondary, True, False, "")
        End If

        ' The connection is used and disposed only when DBConnectionOPEN reports success;
        ' otherwise the handler ends silently.
        If myConnOpened Then
          Try

            Dim l_sql As String
            Dim l_row As DataRow
            Dim l_data As String
            Dim l_MyDate As DataTable
            Dim l_counter As Integer

            Dim cas As String
            Dim zaznam As String

            Dim l_SubFrom As DateTime
            Dim l_SubTo As DateTime
            Dim l_SkratDni As Integer

            ' Whole-day span picks the query shape. For example, from the 5th to the 7th gives 2
            ' and takes the third branch, with the 6th as both SubFrom and SubTo.
            l_SkratDni = DateDiff(DateInterval.Day, eDatOd.DateValue, eDatDo.DateValue)
            ' Both time bounds are strict, so records exactly at the start or end time are
            ' excluded.
            If l_SkratDni = 0 Then  'prvy a posledny den su rovnake
                'sql iba rozmedzie casov
                l_sql = "SELECT * FROM dsVstup where " _
                    & "(VstupDat = @DatOd" _
                      & " AND VstupCas > @CasOd" _
                      & " AND VstupCas < @CasDo)"
            ElseIf l_SkratDni = 1 Then 'dva za sebou iduce dni
                'sql iba rozmedzie casov

                l_sql = "SELECT * FROM dsVstup where " _
                    & "(VstupDat = @DatOd" _
                      & " and VstupCas > @CasOd)" _
                      & " OR (VstupDat = @DatDo" _
                      & " and VstupCas < @CasDo)"
            Else
                ' Days strictly between the first and last day are taken whole, with no time
                ' condition.
                l_SubFrom = DateAdd(DateInterval.Day, +1, eDatOd.DateValue)
                l_SubTo = DateAdd(DateInterval.Day, -1, eDatDo.DateValue)

                'sql iba rozmedzie casov
                l_sql = "SELECT * FROM dsVstup where " _
                    & "(VstupDat = @DatOd" _
                      & " and VstupCas > @CasOd)" _
                      & " OR (VstupDat >= @SubFrom" _
                       & " and VstupDat <= @SubTo) " _
                      & " OR (VstupDat = @DatDo" _
                      & " and VstupCas < @CasDo)"
            End If
            Dim l_da As New SqlDataAdapter(l_sql, mySqlConnection)
            l_da.SelectCommand.Parameters.AddWithValue("@DatOd", FormatRRRRMMDD(eDatOd.DateValue))
            l_da.SelectCommand.Parameters.AddWithValue("@DatDo", FormatRRRRMMDD(eDatDo.DateValue))
            ' Times get the prefix 18991230, so VstupCas is compared as a datetime on that base
            ' date.
            l_da.SelectCommand.Parameters.AddWithValue("@CasOd", "18991230 " & _
                FormatHH2bMM2bSS(CInt(eCasHOd.Text), CInt(eCasMOd.Text), CInt(eCasSOd.Text)))
            l_da.SelectCommand.Parameters.AddWithValue("@CasDo", "18991230 " & _
                FormatHH2bMM2bSS(CInt(eCasHDo.Text), CInt(eCasMDo.Text), CInt(eCasSDo.Text)))
            ' SubFrom and SubTo are only referenced by the multi-day query, so they are added only
            ' in that case.
            If l_SkratDni > 1 Then
                l_da.SelectCommand.Parameters.AddWithValue("@SubFrom", FormatRRRRMMDD(l_SubFrom))
                l_da.SelectCommand.Parameters.AddWithValue("@SubTo", FormatRRRRMMDD(l_SubTo))
            End If
            l_MyDate = New DataTable()
            l_da.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            l_da.Fill(l_MyDate)
            l_da.Dispose()

            'vyber subor
            Dim l_dialog As New OpenFileDialog()
            ' Lets the user type a new file name; StreamWriter creates the file or overwrites an
            ' existing one.
            l_dialog.CheckFileExists = False
            l_dialog.Title = "Súbor s prerušeniami"
            l_dialog.DefaultExt = "rep"
            l_dialog.Filter = "Dátové súbory (*.rep)|*.rep|Všetky súbory (*.*)|*.*"
            If l_dialog.ShowDialog(Me) = DialogResult.OK Then

                Dim oWriter As StreamWriter

                oWriter = New StreamWriter(l_dialog.FileName)
                l_counter = 0 'pocitadlo vyexportovanych prerusenie
                For Each l_row In l_MyDate.Rows

                    ' Appending "" turns DBNull into an empty string, so null codes are skipped
                    ' instead of failing CStr.
                    If (CStr(l_row("KodSposobSnim") & "")).ToUpper = "A" Then 'iba aktivne

                        'Snimace..nejde o id ale snimac s prerusenim
                        cas = CStr(l_row("Snimac") & "")

                        'Karta
                        zaznam = CStr(l_row("KartaZam") & "")

                        Dim l_time As String
                        Dim l_den As String

                        l_time = Format(l_row("VstupCas"), "HH:mm:ss")
                        l_den = Format(l_row("VstupDat"), "dd.MM.yy")
                        l_data = CStr(l_row("Prerusenie") & "")

                        'vztiahol som aj cas aj dni
                        zaznam = cas & " " & zaznam & " " & l_time & " " & l_den & " " & l_data

                        oWriter.WriteLine(zaznam)
                        ' Counts only the rows actually written, not all rows fetched.
                        l_counter += 1
                    End If

                Next
                oWriter.Close()

                MsgBox("Počet vyexportovaných prerušení:" & CStr(l_counter))
            End If
            ' Closes the dialog with OK even when the file selection was cancelled and nothing was
            ' written.
            Me.DialogResult = DialogResult.OK

          Finally
            ' Runs after the query and export, including when either throws, so the opened
            ' connection is always released.
            mySqlConnection.Dispose()
          End Try
        End If

    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        ' Closes the form without querying or writing anything.
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region

End Class
