' Process and COM helpers. UkoncExcelProcess kills running Excel processes that the caller has not
' listed, and NAR releases a COM object reference.
Imports System.Windows.Forms
Module CPoznamky
    ''' <summary>
    ''' Every EXCEL process whose Id is absent from iProcess is killed and disposed. With iProcess
    ''' holding 1200, a process with Id 3400 is killed, and an empty array kills all running Excel
    ''' instances.
    ''' </summary>
    Public Sub UkoncExcelProcess(ByVal iProcess() As Long)
        'ziska vsetky procesy EXCEL.EXE a ukonci tie, ktore nie su definovane v poli iProcess
        Dim i As Integer
        Dim nasiel As Boolean
        Dim procesy() As Process = Process.GetProcessesByName("EXCEL")
        If procesy.Length > 0 Then
            Dim proces As Process
            For Each proces In procesy
                nasiel = False
                If iProcess.Length > 0 Then
                    For i = 0 To iProcess.Length - 1
                        If iProcess(i) = proces.Id Then
                            nasiel = True
                            Exit For
                        End If
                    Next
                End If
                If Not nasiel Then
                    proces.Kill()
                    proces.Dispose()
                End If
            Next
        End If
    End Sub
    Public Function ExcelInstalled() As Boolean
        'zistuje, ci je nainštalovaný Excel

    End Function
#Region "\\PRIVATE"
    'uvolnuje vydialaný objekt
    Private Sub NAR(ByVal o As Object)
        Try
            ' Release errors are swallowed, so a failed release does not stop the caller.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
        Catch
        Finally
            o = Nothing
        End Try
    End Sub
#End Region

End Module
