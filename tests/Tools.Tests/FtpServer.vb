Imports System.Net.Sockets

<CollectionDefinition("vsftpd")>
Public Class FtpCollection
    Implements ICollectionFixture(Of FtpServer)
End Class

''' <summary>
''' vsftpd on 127.0.0.1:2126 serving Ftp/root (Ftp/vsftpd.conf). .ci/run starts it; when it is not
''' listening, the tests of the "vsftpd" collection start it here and stop it when they end.
''' </summary>
Public Class FtpServer
    Implements IDisposable
    Public Const Url As String = "ftp://127.0.0.1:2126/"
    Private ReadOnly Server As Process

    ''' <summary>The folder vsftpd serves.</summary>
    Shared Function Root() As String
        Dim d = New DirectoryInfo(AppContext.BaseDirectory)
        Do Until File.Exists(Path.Combine(d.FullName, "Quatevik.slnx"))
            d = d.Parent
        Loop
        Return Path.Combine(d.FullName, "tests", "Tools.Tests", "Ftp", "root")
    End Function

    Sub New()
        If Listening() Then Return
        Dim conf = Path.Combine(Path.GetDirectoryName(Root()), "vsftpd.conf")
        Server = Process.Start(New ProcessStartInfo("vsftpd", $"""{conf}"" -oanon_root={Root()}") With {.UseShellExecute = False})
        For i = 1 To 50
            If Listening() Then Return
            Threading.Thread.Sleep(100)
        Next
        Throw New Exception("vsftpd did not start on 127.0.0.1:2126")
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        If Server IsNot Nothing AndAlso Not Server.HasExited Then Server.Kill()
    End Sub

    Private Shared Function Listening() As Boolean
        Try
            Using c As New TcpClient("127.0.0.1", 2126)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function
End Class
