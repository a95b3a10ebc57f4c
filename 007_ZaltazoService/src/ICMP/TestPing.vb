Imports System.Net.NetworkInformation

Namespace ICMP_Packet
''' <summary>
''' Skuska dostupnosti terminalu na sieti (ICMP echo) pred prenosom.
''' </summary>
Public Class TestPing

    ''' <summary>True ak adresa odpovie do Timeout ms; inak Sprava nesie dovod.</summary>
    Public Shared Function TestPing(ByVal IPAdresa As String, ByVal Timeout As Integer, ByRef Sprava As String) As Boolean
        Try
            Using p As New Ping
                Dim odp As PingReply = p.Send(IPAdresa, Math.Max(Timeout, 1))
                Sprava = IPAdresa & ": " & odp.Status.ToString
                Return odp.Status = IPStatus.Success
            End Using
        Catch ex As Exception
            Sprava = IPAdresa & ": " & ex.Message
            Return False
        End Try
    End Function
End Class

''' <summary>
''' Opakovany ping jednej adresy (HostName): Open, Ping (cas odozvy v ms, -1 bez odpovede), Close.
''' </summary>
Public Class CPing
    Public HostName As String = ""
    Public Timeout As Integer = 1000
    Private mPing As Ping

    Public Function Open() As Boolean
        mPing = New Ping
        Return True
    End Function

    Public Function Ping() As Long
        Try
            Dim odp As PingReply = mPing.Send(HostName, Timeout)
            If odp.Status = IPStatus.Success Then Return odp.RoundtripTime
        Catch ex As Exception
        End Try
        Return -1
    End Function

    Public Sub Close()
        If mPing IsNot Nothing Then mPing.Dispose()
        mPing = Nothing
    End Sub
End Class
End Namespace
