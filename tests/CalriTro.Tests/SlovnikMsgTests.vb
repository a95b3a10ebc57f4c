' Loads the message dictionary and checks that message 102 is a question with text.
Imports CalriTro

Public Class SlovnikMsgTests

    <Fact>
    Public Sub NacitajSlovnikMsg_OtazkaMaTypQaText()
        ' 102 je otazka: frmAbsencie porovnava odpoved s MsgBoxResult.No
        Dim lib1 As New CGlobalLibrary
        lib1.NacitajSlovnikMsg()
        Dim ar() As DataRow = lib1.dsSlovnikMsg.Tables(0).Select("ID = '102'")
        Assert.Single(ar)
        ' Appending "" turns a DBNull cell into an empty string before comparing.
        Assert.Equal("Q", ar(0)("TYP") & "")
        Assert.NotEqual("", ar(0)("TSK") & "")
    End Sub

End Class
