' Stand-in for the outside APing.CPing component: only the members the project calls
' (New(host), HostName, Open, Ping), working through System.Net.NetworkInformation.Ping.
Imports System.Net
Imports System.Net.NetworkInformation

Public Class CPing
    Private _host As String = ""

    Public Sub New(ByVal Host As String)
        Try
            _host = Dns.GetHostEntry(Host).HostName
        Catch
            _host = ""
        End Try
    End Sub

    Public ReadOnly Property HostName() As String
        Get
            Return _host
        End Get
    End Property

    Public Function Open() As Boolean
        Return _host <> ""
    End Function

    ' Milliseconds of the round trip, or -1 when the host does not answer.
    Public Function Ping() As Integer
        Try
            Dim r As PingReply = New Ping().Send(_host, 1000)
            If r.Status = IPStatus.Success Then Return CInt(r.RoundtripTime)
        Catch
        End Try
        Return -1
    End Function
End Class
