Imports System.Reflection
Imports DBBR

''' <summary>
''' The backup file picked in the Save dialog: frmMain.RozdelPath splits it into the folder that
''' ZalohaDB looks for and the file name, at the last backslash or slash (the dialog under Mono
''' gives /dir/file.bak).
''' </summary>
Public Class RozdelPathTests

    <Fact>
    Public Sub RozdelPath_PriecinokASuborPriObochLomitkach()
        Dim rozdel = GetType(frmMain).GetMethod("RozdelPath", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using frm As New frmMain
            For Each pripad In {({"/zalohy/db/ZalohaDB_SVYDO.bak", "/zalohy/db/", "ZalohaDB_SVYDO.bak"}),
                                ({"D:\Zal\ZalohaDB_SVYDO.bak", "D:\Zal\", "ZalohaDB_SVYDO.bak"}),
                                ({"/zalohy/db/", "/zalohy/db/", ""})}
                Dim args As Object() = {pripad(0), Nothing, Nothing}
                Assert.True(CBool(rozdel.Invoke(frm, args)))
                Assert.Equal({pripad(1), pripad(2)}, {CStr(args(1)), CStr(args(2))})
            Next
        End Using
    End Sub
End Class
