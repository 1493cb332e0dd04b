' Stand-in for Tamir.SharpSsh's SshShell and Sftp: only the members ftRoboRemote calls, handing the
' SSH work to SSH.NET.

Imports System.IO
Imports System.Text
Imports System.Threading
Imports Renci.SshNet

''' <summary>An interactive shell on a "dumb" terminal, read with Expect.</summary>
Public Class SshShell
    Private Const QuietMilliseconds As Integer = 100
    Private Const TimeoutSeconds As Integer = 30
    Private ReadOnly Client As SshClient
    Private ReadOnly Decoder As Decoder = Encoding.UTF8.GetDecoder()
    Private ReadOnly Received As New StringBuilder
    Private ReadOnly Buffer(4095) As Byte
    Private LastArrival As DateTime
    Private Shell As ShellStream
    Private ToConsole As Boolean

    Public Sub New(host As String, user As String, password As String)
        Client = New SshClient(host, user, password)
    End Sub

    Public Sub Connect()
        Client.Connect()
        Shell = Client.CreateShellStream("dumb", 200, 24, 0, 0, 4096)
        AddHandler Shell.DataReceived, AddressOf Receive
    End Sub

    ''' <summary>Takes what the shell has sent; also called by Expect for what came before the handler.</summary>
    Private Sub Receive(sender As Object, e As EventArgs)
        SyncLock Received
            Dim count As Integer = Shell.Read(Buffer, 0, Buffer.Length)
            Do While count > 0
                Dim chars(Decoder.GetCharCount(Buffer, 0, count) - 1) As Char
                Decoder.GetChars(Buffer, 0, count, chars, 0)
                Received.Append(chars)
                If ToConsole Then Console.Write(chars)
                LastArrival = DateTime.Now
                count = Shell.Read(Buffer, 0, Buffer.Length)
            Loop
        End SyncLock
    End Sub

    Public Sub WriteLine(text As String)
        Shell.Write(text & vbCr)
        Shell.Flush()
    End Sub

    Public Sub RedirectToConsole()
        ToConsole = True
    End Sub

    ''' <summary>
    ''' Waits until the text received since the last Expect holds pattern (plain text), then returns
    ''' all of that text once nothing more has arrived for a short moment.
    ''' </summary>
    Public Function Expect(pattern As String) As String
        Dim deadline As DateTime = DateTime.Now.AddSeconds(TimeoutSeconds)
        Do
            Receive(Me, EventArgs.Empty)
            SyncLock Received
                Dim text As String = Received.ToString()
                If text.Contains(pattern) AndAlso (DateTime.Now - LastArrival).TotalMilliseconds >= QuietMilliseconds Then
                    Received.Clear()
                    Return text
                End If
                If DateTime.Now > deadline OrElse Not Client.IsConnected Then
                    Throw New TimeoutException("SshShell.Expect: """ & pattern & """ did not arrive; received: " & text)
                End If
            End SyncLock
            Thread.Sleep(10)
        Loop
    End Function

    Public Sub Close()
        Shell.Dispose()
        Client.Disconnect()
        Client.Dispose()
    End Sub
End Class

''' <summary>File transfer over SFTP.</summary>
Public Class Sftp
    Private ReadOnly Client As SftpClient

    Public Sub New(host As String, user As String, password As String)
        Client = New SftpClient(host, user, password)
    End Sub

    Public Sub Connect()
        Client.Connect()
    End Sub

    Public Sub [Get](remotePath As String, localPath As String)
        Using target As FileStream = File.Create(localPath)
            Client.DownloadFile(remotePath, target)
        End Using
    End Sub

    Public Sub Close()
        Client.Disconnect()
        Client.Dispose()
    End Sub
End Class
