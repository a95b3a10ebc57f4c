' Lets the user pick an employee by typing the start of a surname on an on-screen keypad. Each key
' press edits lblInput, and once it holds two or more characters the employee list is rebuilt from
' dsZamestnanec as one button per matching surname. Clicking a button stores that employee's
' "OsCislo|CisloKartyZam" in OsCisloCisloKarty and closes the form; the close button leaves it
' empty instead. The caller reads the field after the form has closed.
Imports System.Data.SqlClient

Public Class frmOSVyberZam
    ''' <summary>
    ''' Result of the form, either "OsCislo|CisloKartyZam" from the chosen button or an empty string
    ''' when the user closed it.
    ''' </summary>
    Public OsCisloCisloKarty As String

    ''' <summary>
    ''' Always returns True, so callers that check it always go on to show the form.
    ''' </summary>
    Public Function Init() As Boolean

        Return True
    End Function

    Private Sub cmdZatvorit_Click(sender As Object, e As EventArgs) Handles cmdZatvorit.Click
        OsCisloCisloKarty = ""
        Close()
    End Sub

    Private Sub UcKlavesnica1_OnMyKeyPress(ByRef key As String) Handles UcKlavesnica1.OnMyKeyPress

        ' "<" works as backspace and does nothing when the input is already empty.
        If key = "<" Then
            If Len(lblInput.Text) > 0 Then
                lblInput.Text = Mid$(lblInput.Text, 1, Len(lblInput.Text) - 1)
            End If
        Else
            lblInput.Text = lblInput.Text & key
        End If

        ' Shorter input clears the list and resets the panel to the top with the full main-panel
        ' height minus 10 px.
        If Len(lblInput.Text) >= 2 Then
            VyplnZam(lblInput.Text)
        Else
            ZrusTlacidla()
            pnlZam.Top = 0
            pnlZam.Height = pnlMain.Height - 10
        End If
    End Sub

    ' The employee buttons and their fonts are disposed before the list is emptied.
    Private Sub ZrusTlacidla()
        ' The loop runs backwards because disposing a child control also removes it from
        ' pnlZam.Controls.
        For i As Integer = pnlZam.Controls.Count - 1 To 0 Step -1
            Dim oldCtl As System.Windows.Forms.Control = pnlZam.Controls(i)
            Dim oldFont As System.Drawing.Font = oldCtl.Font
            oldCtl.Dispose()
            ' A button that inherited its font returns the panel's own Font object, which must not
            ' be disposed here.
            If oldFont IsNot pnlZam.Font Then oldFont.Dispose()
        Next
        pnlZam.Controls.Clear()
    End Sub

    Private Function VyplnZam(priez As String)
        Dim DbConn As SqlConnection
        If DBConnectionOPEN(Me, DbConn, eTypConn.PRIMARY, True, True, "") = True Then
            Try
                Dim DT As DataTable
                Dim DR As DataRow
                Dim Sel As String
                Dim SqlDA_ As SqlDataAdapter
                Dim svWidth As Integer
                Dim svHeight As Integer
                Dim bBorder As Integer

                Dim txt As BorderlessButton
                Dim OsCisloHeslo As String
                Dim Zar As String()
                Dim poradie As Integer

                ZrusTlacidla()

                DT = New DataTable
                Sel = "SELECT * FROM dsZamestnanec " &
                "WHERE Priezvisko like @Priezvisko"
                'argument into SqlDataAdapter is like argument in SqlCommand Constructor
                SqlDA_ = New SqlDataAdapter(Sel, DbConn)
                ' The typed text goes through VyhBezDiakritiky and gets a trailing % so LIKE
                ' matches surnames that start with it, passed as a parameter rather than joined
                ' into the SQL.
                SqlDA_.SelectCommand.Parameters.AddWithValue("@Priezvisko", VyhBezDiakritiky(priez) & "%")
                'set TimeOut for command select on SqlDataAdapter 
                SqlDA_.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                'fill DataTable
                SqlDA_.Fill(DT)
                SqlDA_.Dispose()

                bBorder = 10
                svHeight = 90
                svWidth = pnlZam.Width - 2 * bBorder
                ' Each button takes 100 px (90 px plus a 10 px gap) and there is one more 10 px
                ' border, so 3 matches give 310 px; a panel smaller than pnlMain is centred
                ' vertically.
                pnlZam.Height = ((bBorder + svHeight) * DT.Rows.Count) + bBorder
                If pnlZam.Height < pnlMain.Height Then
                    pnlZam.Top = (pnlMain.Height - pnlZam.Height) \ 2
                Else
                    pnlZam.Top = 0
                End If
                OsCisloHeslo = ""

                poradie = 0

                For Each DR In DT.Rows
                    OsCisloHeslo = ""
                    ' Appending "" turns a null Zaradenie into an empty string, so Split still
                    ' gives an array.
                    Zar = Split(DR("Zaradenie") & "", "|")
                    If UBound(Zar) > 10 Then
                        ' Only a Zaradenie with at least 12 "|"-separated fields has the field at
                        ' index 11, and a value of "1" colours the button red.
                        OsCisloHeslo = Zar(11)
                    End If
                    txt = New BorderlessButton
                    txt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                    txt.Font = New System.Drawing.Font("Arial", 20, System.Drawing.FontStyle.Bold)
                    txt.Size = New System.Drawing.Size(svWidth, svHeight)
                    If OsCisloHeslo = "1" Then
                        txt.BackColor = System.Drawing.Color.Red
                    Else
                        txt.BackColor = System.Drawing.Color.White
                    End If
                    ' Button i is placed at y = 10 + 100*i, for example at 10, 110 and 210 for
                    ' three matches.
                    txt.Location = New System.Drawing.Point(bBorder, bBorder + (bBorder + svHeight) * poradie)
                    ' The button's Name carries the result value that the click handler copies
                    ' into OsCisloCisloKarty.
                    txt.Name = DR("OsCislo") & "|" & DR("CisloKartyZam")
                    txt.Text = DR("Priezvisko") & " " & DR("Meno")
                    AddHandler txt.Click, AddressOf ucVyberZam_Click
                    pnlZam.Controls.Add(txt)

                    poradie += 1
                Next
            Catch ex As Exception
                ZapisDoProtokolSuboru("Chyba" & vbCrLf & "#err(os01)# " & ex.Message, "", False)
            End Try
        End If
        DBConnectionCLOSE(DbConn)
    End Function
    Private Sub ucVyberZam_Click(sender As Object, e As EventArgs)
        Dim vz As BorderlessButton
        vz = sender
        OsCisloCisloKarty = vz.Name
        Me.Close()
    End Sub
End Class
