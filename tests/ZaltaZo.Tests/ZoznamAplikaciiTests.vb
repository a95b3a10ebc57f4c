Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports ZaltaZo

''' <summary>
''' The terminal application list (frmParamTermT2ZozPep) that a Timeprox terminal's detail opens:
''' the application folders under Phantom\, or a path typed or browsed to.
''' </summary>
Public Class ZoznamAplikaciiTests

    <Fact>
    Public Sub Init_BezAplikacieVPhantomDovoliZadatCestu()
        ' a Phantom\ without application folders, as the build's (only TPRX, which the list skips)
        Dim phantom As String = Path.Combine(Application.StartupPath, "Phantom")
        Dim zalozeny As Boolean = Not Directory.Exists(phantom)
        Directory.CreateDirectory(phantom)
        Try
            Using f As New frmParamTermT2ZozPep
                Assert.True(f.Init())
                Dim b As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
                Assert.True(CType(GetType(frmParamTermT2ZozPep).GetProperty("opVyberPep", b).GetValue(f), RadioButton).Checked)
                Assert.True(CType(GetType(frmParamTermT2ZozPep).GetProperty("ePEP", b).GetValue(f), TextBox).Enabled)
                Assert.True(CType(GetType(frmParamTermT2ZozPep).GetProperty("cmdVyberPEP", b).GetValue(f), Button).Enabled)
            End Using
        Finally
            If zalozeny Then Directory.Delete(phantom)
        End Try
    End Sub

End Class
