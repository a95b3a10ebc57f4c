' STAND-IN: replaces WinSCP's .NET assembly (WinSCPnet.dll), which drives the WinSCP program and is
' not served by a package registry. Only the members that 006_ZaltaZo's SFTP\CSFTPClient calls are
' here; the SFTP transfer itself is done by SSH.NET (Renci.SshNet).
Imports Renci.SshNet

Public Enum Protocol
    Sftp
End Enum

Public Enum TransferMode
    Binary
    Ascii
End Enum

Public Enum TransferResumeSupportState
    [Default]
    [On]
    Off
End Enum

Public Class FilePermissions
End Class

Public Class TransferResumeSupport
    Public Property State As TransferResumeSupportState
End Class

Public Class TransferOptions
    Public Property TransferMode As TransferMode
    Public Property FilePermissions As FilePermissions
    ''' <summary>
    ''' Neither transfer reads PreserveTimestamp, FilePermissions or ResumeSupport, while WinSCP
    ''' applies them.
    ''' </summary>
    Public Property PreserveTimestamp As Boolean = True
    Public Property ResumeSupport As New TransferResumeSupport
End Class

Public Class SessionOptions
    Public Property Protocol As Protocol
    Public Property HostName As String
    Public Property UserName As String
    Public Property Password As String
    Public Property PortNumber As Integer
    ''' <summary>"ssh-&lt;type&gt; &lt;bits&gt; &lt;fingerprint&gt;": SHA-256 in base64 or MD5 as xx:xx:…</summary>
    Public Property SshHostKeyFingerprint As String
End Class

''' <summary>Result of one transfer; Check throws the first failure.</summary>
Public Class TransferOperationResult
    Public Property Failure As Exception
    Public ReadOnly Property IsSuccess As Boolean
        Get
            Return Failure Is Nothing
        End Get
    End Property
    Public Sub Check()
        If Failure IsNot Nothing Then Throw New SessionRemoteException(Failure.Message, Failure)
    End Sub
End Class

Public Class SessionRemoteException
    Inherits Exception
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class

Public Class Session
    Implements IDisposable

    Public Property SessionLogPath As String
    Private mKlient As SftpClient

    Public Sub Open(ByVal options As SessionOptions)
        If options Is Nothing Then Throw New ArgumentNullException("options")
        mKlient = New SftpClient(options.HostName, If(options.PortNumber = 0, 22, options.PortNumber), options.UserName, options.Password)
        AddHandler mKlient.HostKeyReceived, Sub(s, e)
                                                Dim md5 As String = BitConverter.ToString(e.FingerPrint).Replace("-", ":").ToLowerInvariant
                                                Dim fp As String = If(options.SshHostKeyFingerprint, "")
                                                e.CanTrust = fp.Contains(e.FingerPrintSHA256) OrElse fp.ToLowerInvariant.Contains(md5)
                                            End Sub
        mKlient.Connect()
        Log("Open " & options.HostName)
    End Sub

    Public Function PutFiles(ByVal localPath As String, ByVal remotePath As String, ByVal remove As Boolean, ByVal options As TransferOptions) As TransferOperationResult
        Dim r As New TransferOperationResult
        Try
            Dim ciel As String = If(remotePath.EndsWith("/"), remotePath & Path.GetFileName(localPath), remotePath)
            ' Exactly one file is read, so a wildcard or a folder in localPath fails the transfer,
            ' whereas WinSCP's PutFiles accepts both.
            Dim data() As Byte = File.ReadAllBytes(localPath)
            If options IsNot Nothing AndAlso options.TransferMode = TransferMode.Ascii Then
                data = System.Text.Encoding.Default.GetBytes(System.Text.Encoding.Default.GetString(data).Replace(vbCrLf, vbLf))
            End If
            Using ms As New MemoryStream(data)
                mKlient.UploadFile(ms, ciel, True)
            End Using
            If remove Then File.Delete(localPath)
            Log("Put " & localPath & " -> " & ciel)
        Catch ex As Exception
            r.Failure = ex
        End Try
        Return r
    End Function

    Public Function GetFiles(ByVal remotePath As String, ByVal localPath As String, ByVal remove As Boolean, ByVal options As TransferOptions) As TransferOperationResult
        Dim r As New TransferOperationResult
        Try
            Dim ciel As String = If(Directory.Exists(localPath) OrElse localPath.EndsWith("\") OrElse localPath.EndsWith("/"), Path.Combine(localPath, Path.GetFileName(remotePath)), localPath)
            Using fs As FileStream = File.Create(ciel)
                ' options is ignored, so Ascii mode converts no line ends on download, unlike
                ' WinSCP and unlike PutFiles here.
                mKlient.DownloadFile(remotePath, fs)
            End Using
            If remove Then mKlient.DeleteFile(remotePath)
            Log("Get " & remotePath & " -> " & ciel)
        Catch ex As Exception
            r.Failure = ex
        End Try
        Return r
    End Function

    Private Sub Log(ByVal text As String)
        If String.IsNullOrEmpty(SessionLogPath) Then Exit Sub
        Try
            File.AppendAllText(SessionLogPath, Now.ToString("yyyy-MM-dd HH:mm:ss ") & text & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If mKlient IsNot Nothing Then
            If mKlient.IsConnected Then mKlient.Disconnect()
            mKlient.Dispose()
            mKlient = Nothing
        End If
    End Sub
End Class
