Imports System.Web.UI.WebControls

''' <summary>
''' The HH:MM field of the corrections (CorrectionPage loads ucCas.ascx for each value).
''' </summary>
Public Class ucCasTests

    Private Class Cas
        Inherits galroLia.ucCas
        Public Sub New()
            eCas = New TextBox
        End Sub
    End Class

    <Fact>
    Public Sub Cas_PlatnyFormatujeNeplatnyNechaPredosly()
        Dim c As New Cas
        c.Cas = "7:05"
        Assert.Equal("07:05", c.Cas)
        c.Cas = "abc"
        Assert.Equal("07:05", c.Cas)
    End Sub

End Class
