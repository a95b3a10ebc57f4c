''' <summary>
''' Passes the od1/do1 and od2/do2 time pairs to CalriTro.HMTime.VratPrienikCasov, showing its
''' integer result and four dates, and turns numeric TextBox3 input into a date with SekToDate.
''' </summary>
Public Class frmXXX

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim d, d1, d2, d3 As Date
        Dim ret As Integer
        ret = CalriTro.HMTime.VratPrienikCasov(od1.TimeValue, do1.TimeValue, od2.TimeValue, do2.TimeValue, d, d1, d2, d3)
        TextBox2.Text = ret
        TextBox1.Text = d.ToShortTimeString & " - " & d1.ToShortTimeString & vbCrLf & d2.ToShortTimeString & " - " & d3.ToShortTimeString
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        ' Non-numeric text is skipped, leaving TextBox4 unchanged; CLng rounds fractions to even,
        ' so 2.5 becomes 2.
        If IsNumeric(TextBox3.Text) Then
            Dim d As Date = CalriTro.HMTime.SekToDate(CLng(TextBox3.Text))
            TextBox4.Text = d
        End If
    End Sub
End Class
