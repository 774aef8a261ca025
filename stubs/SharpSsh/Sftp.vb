' Stand-in for the Tamir.SharpSsh library, which no registry here serves: an SFTP session with only
' the members txtScreenShooter calls, handing the real work to SSH.NET.
Imports Renci.SshNet

Namespace Tamir.SharpSsh
    Public Class Sftp
        Private ReadOnly client As SftpClient

        Public Sub New(ByVal host As String, ByVal user As String, ByVal password As String)
            client = New SftpClient(host, user, password)
        End Sub

        Public Sub Connect()
            client.Connect()
        End Sub

        ''' <summary>Copies the remote file into the local folder under its own name.</summary>
        Public Sub [Get](ByVal remoteFile As String, ByVal localFolder As String)
            Using target As IO.Stream = IO.File.Create(IO.Path.Combine(localFolder, IO.Path.GetFileName(remoteFile)))
                client.DownloadFile(remoteFile, target)
            End Using
        End Sub

        Public Sub Close()
            client.Dispose()
        End Sub
    End Class
End Namespace
