' Wraps the WinSCP library to move single files over SFTP. InitSFTP stores host, login, port and
' host-key fingerprint in the shared sessionOptions field. It must run before DowloadFile or
' UploadFile, because each of those opens a fresh session from that field, transfers one path and
' closes the session when its Using block ends. Every method reports success as a Boolean and
' catches all exceptions. Only UploadFile passes the exception message back, through its ByRef
' argument.
Imports System.IO
Imports WinSCP

Namespace SFTP
Class CSFTPClient
    ''' <summary>
    ''' Stays Nothing until InitSFTP runs, then is reused by every later transfer.
    ''' </summary>
    Dim sessionOptions As WinSCP.SessionOptions

    Public Function InitSFTP(strHost As String, strUserName As String, strPassword As String, nPortNo As Integer, strSshHostKeyFingerprint As String) As Boolean

        ' No connection is made here. A False result means one of the setters threw, which can
        ' leave sessionOptions only partly filled.
        Try
            sessionOptions = New WinSCP.SessionOptions
            With sessionOptions
                .Protocol = Protocol.Sftp
                .HostName = strHost
                .UserName = strUserName
                .Password = strPassword
                .PortNumber = nPortNo
                .SshHostKeyFingerprint = strSshHostKeyFingerprint
            End With
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Public Function DowloadFile(strRemoteFullPath As String, strFileLocalSavePath As String) As Boolean
        Try
            Using session As New Session
                ' Connect
                session.Open(sessionOptions)
                ' Check() on the transfer result throws if the transfer failed, so a failed
                ' download ends in the Catch block and returns False.
                Dim transferOptions As New TransferOptions
                ' Binary mode copies bytes unchanged, with no line-ending conversion.
                transferOptions.TransferMode = TransferMode.Binary
                transferOptions.FilePermissions = Nothing
                transferOptions.PreserveTimestamp = False
                ' With resume off and no timestamps or permissions carried over, each transfer
                ' writes the whole file in one pass.
                transferOptions.ResumeSupport.State = TransferResumeSupportState.Off
                ' Download files
                session.GetFiles(strRemoteFullPath, strFileLocalSavePath, False, transferOptions).Check()
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function UploadFile(strFileLocalFullPath As String, strRemoteUploadPath As String, ByRef err As String) As Boolean
        Try
            Using session As New Session
                session.SessionLogPath = "your log path"
                ' Connect
                session.Open(sessionOptions)
                Dim transferOptions As New TransferOptions
                ' Ascii mode lets line endings be converted, unlike the binary download.
                transferOptions.TransferMode = TransferMode.Ascii
                transferOptions.FilePermissions = Nothing
                transferOptions.PreserveTimestamp = False
                transferOptions.ResumeSupport.State = TransferResumeSupportState.Off
                ' Upload files
                session.PutFiles(strFileLocalFullPath, strRemoteUploadPath, False, transferOptions).Check()
            End Using
        Catch ex As Exception
            ' On success err is left as the caller passed it.
            err = ex.Message
            Return False
        End Try
        Return True
    End Function
End Class
End Namespace
