' Stand-in for the SSH/SFTP library the program was written against (no registry serves it).
' Only the members the program calls are here; the work is handed on to SSH.NET.
Imports System.IO
Imports Renci.SshNet

Namespace Jscape.Ssh
    ''' <summary>Where and as whom to connect: port 22, password login.</summary>
    Public Class SshParameters
        Public ReadOnly Property Host As String
        Public ReadOnly Property Username As String
        Public ReadOnly Property Password As String

        Public Sub New(ByVal host As String, ByVal username As String, ByVal password As String)
            Me.Host = host
            Me.Username = username
            Me.Password = password
        End Sub
    End Class
End Namespace

Namespace Jscape.Sftp
    Public Class Sftp
        Private ReadOnly client As SftpClient

        ''' <summary>The key the program hands over is kept as it is; nothing here checks it.</summary>
        Public Property LicenseKey As String

        Public Sub New(ByVal parameters As Jscape.Ssh.SshParameters)
            client = New SftpClient(parameters.Host, parameters.Username, parameters.Password)
        End Sub

        Public Sub Connect()
            client.Connect()
        End Sub

        Public Sub Disconnect()
            client.Disconnect()
        End Sub

        Public Sub Download(ByVal localPath As String, ByVal remotePath As String)
            Using local As FileStream = File.Create(localPath)
                client.DownloadFile(remotePath, local)
            End Using
        End Sub

        Public Sub Upload(ByVal localPath As String, ByVal remotePath As String)
            Using local As FileStream = File.OpenRead(localPath)
                client.UploadFile(local, remotePath, True)
            End Using
        End Sub

        Public Sub DeleteFile(ByVal remotePath As String)
            client.DeleteFile(remotePath)
        End Sub
    End Class
End Namespace
