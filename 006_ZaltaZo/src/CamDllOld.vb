''' <summary>
''' Wraps three functions of a native library. InitCam loads a configuration file from the startup
''' folder, and StartCam runs the library's init. Both show any exception in a message box and then
''' return False. GetSnapShot requests uid 1 into a fixed file path, ignores the result and returns
''' Nothing.
''' </summary>
Public Class CamDllold
    Private Declare Function CameraCtrlLoadCfg Lib "TimeWatchDll.dll" (ByVal cesta As String) As Boolean

    Private Declare Function CameraCtrlInit Lib "TimeWatchDll.dll" () As Boolean

    Private Declare Function CameraGetSnapshotFile Lib "TimeWatchDll.dll" (ByVal uid As Integer, ByVal fileName As String) As Boolean

    Public Function InitCam() As Boolean
        Try
            Return CameraCtrlLoadCfg(Application.StartupPath() & "\camera.cfg")
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try
    End Function

    Public Function StartCam() As Boolean
        Try
            Return CameraCtrlInit()
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try
    End Function

    Public Function GetSnapShot()
        Dim uid As Integer = 1
        Dim filename As String = "c:\aaa.jpg"
        CameraGetSnapshotFile(uid, filename)
    End Function
End Class
