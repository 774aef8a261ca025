' Stand-in for the Tamir.SharpSsh library, which no registry here serves: an interactive SSH shell
' with only the members txtScreenShooter calls, handing the real work to SSH.NET.
Imports Renci.SshNet

Namespace Tamir.SharpSsh
    Public Class SshShell
        Private ReadOnly client As SshClient
        Private shell As ShellStream

        Public Sub New(ByVal host As String, ByVal user As String, ByVal password As String)
            client = New SshClient(host, user, password)
        End Sub

        Public Sub Connect()
            client.Connect()
            shell = client.CreateShellStream("dumb", 80, 24, 800, 600, 4096)
        End Sub

        ''' <summary>Waits until the text arrives in the shell's output and returns the output up to it.</summary>
        Public Function Expect(ByVal text As String) As String
            Return shell.Expect(text)
        End Function

        ''' <summary>From now on the shell's output is also written to the console.</summary>
        Public Sub RedirectToConsole()
            AddHandler shell.DataReceived, Sub(sender, e) Console.Write(client.ConnectionInfo.Encoding.GetString(e.Data))
        End Sub

        Public Sub WriteLine(ByVal command As String)
            shell.WriteLine(command)
        End Sub

        Public Sub Close()
            If shell IsNot Nothing Then shell.Dispose()
            client.Dispose()
        End Sub
    End Class
End Namespace
