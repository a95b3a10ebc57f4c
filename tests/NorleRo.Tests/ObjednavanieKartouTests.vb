Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' The canteen kiosk (frmOSMainObj), where a card read as keystrokes opens the employee's meal
''' orders, against the SVYDO database of the SQL Server stand-in. Needs a screen (xvfb-run).
''' </summary>
Public Class ObjednavanieKartouTests

    ' a card read while the database fails shows the error and leaves nothing of that read behind:
    ' the next card is read by itself, whether six characters or Enter end a read
    <Fact>
    Public Sub PoChybeDatabazy_DalsiaKartaSaCitaSama()
        Dim gl = Start()
        gl.NacitajDBNastavenia()
        For Each enter In {False, True}
            Dim f As New frmOSMainObj
            f.Init(enter)
            Dim citaj = Sub(karta As String)
                            For Each znak In karta
                                GetType(frmOSMainObj).GetMethod("frmInfoPanel_KeyPress", Skryte).Invoke(f, New Object() {f, New KeyPressEventArgs(znak)})
                            Next
                            If enter Then GetType(frmOSMainObj).GetMethod("frmInfoPanel_KeyDown", Skryte).Invoke(f, New Object() {f, New KeyEventArgs(Keys.Enter)})
                        End Sub
            Try
                gl.CloseDBConnection()
                citaj("T-K111")
                Assert.StartsWith("Pri načítaní zamestnanca z databázy došlo k chybe", CType(Pole(f, "lblOznam"), Label).Text)
                Dim chyba As String = ""
                Assert.True(gl.OpenDBConnection(chyba, "20060511", False), chyba)
                citaj("T-K222")
                Assert.Equal("T-K222", CType(Pole(f, "lblCK"), Label).Text)
                Assert.Equal("Nepovolená prístupová karta", CType(Pole(f, "lblOznam"), Label).Text)
            Finally
                f.Dispose()
            End Try
        Next
        gl.CloseDBConnection()
    End Sub

End Class
