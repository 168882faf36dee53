' Stand-in for the program maker's exchange server (server mode), which can't be had: a small
' TCP server written from what the client sends and reads (Form1.kapcsolodas, sendserver,
' BackgroundWorker1_DoWork, Timer4_Tick and accept.letolt2). It keeps every file sent to a
' computer until that computer fetches it, and tells a connected computer of its new files once,
' a second after the first of them came, in one list, but never within a second of the last list
' or file it sent that computer, nor in the middle of a file.
'   client -> server: login<NAME>|
'                     send<NAME1;NAME2;>×<message>×<True|False>×<source path>×| + bytes + EndTransfer
'                     receive<n>|   (n: 1-based position in the last Files list)
'   server -> client: Files<message>|<time>|<sender>|<True|False>|<source path>|...
'                     send<file name>| then the bytes + EndTransfer
Imports System.Collections.Generic
Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Server
    Private Class Waiting
        Public Message, Time, Sender, Compressed, Source As String
        Public Data As Byte()
    End Class

    Private ReadOnly pending As New Dictionary(Of String, List(Of Waiting))
    Private ReadOnly clients As New Dictionary(Of String, Socket)
    Private ReadOnly telling As New HashSet(Of String)
    Private ReadOnly lastSent As New Dictionary(Of String, Date)
    Private ReadOnly gate As New Object
    Private ReadOnly EndMark As Byte() = Encoding.UTF8.GetBytes("EndTransfer")
    Private ReadOnly HeaderEnd As Byte() = Encoding.UTF8.GetBytes("×|")

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8100)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Do
            Dim client As Socket = listener.AcceptSocket()
            Dim worker As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As Socket)
        Dim name As String = ""
        Dim buffer As New List(Of Byte)
        Dim chunk(65535) As Byte
        Try
            Do
                Dim count As Integer = client.Receive(chunk)
                If count = 0 Then Exit Do
                buffer.AddRange(chunk.Take(count))
                While Handle(client, buffer, name)
                End While
            Loop
        Catch ex As SocketException
        End Try
        SyncLock gate
            If clients.ContainsKey(name) AndAlso clients(name) Is client Then clients.Remove(name)
        End SyncLock
        client.Close()
    End Sub

    ''' <summary>Handles the first whole message in the buffer; False while none is whole.</summary>
    Private Function Handle(ByVal client As Socket, ByVal buffer As List(Of Byte), ByRef name As String) As Boolean
        Dim text As String = Encoding.UTF8.GetString(buffer.ToArray())
        If text.StartsWith("login") OrElse text.StartsWith("receive") Then
            If Not text.Contains("|") Then Return False
            Dim word As String = If(text.StartsWith("login"), "login", "receive")
            Dim value As String = text.Substring(word.Length, text.IndexOf("|") - word.Length)
            buffer.RemoveRange(0, Encoding.UTF8.GetByteCount(text.Substring(0, text.IndexOf("|") + 1)))
            Console.WriteLine(word & " " & value & If(word = "receive", " for " & name, ""))
            If word = "login" Then
                name = value.ToUpper()
                SyncLock gate
                    clients(name) = client
                End SyncLock
                SendList(name)
            Else
                Deliver(client, name, CInt(value))
            End If
            Return True
        End If
        If text.StartsWith("send") Then
            Dim headerLength As Integer = IndexOf(buffer, HeaderEnd)
            Dim dataEnd As Integer = If(headerLength < 0, -1, IndexOf(buffer, EndMark, headerLength))
            If dataEnd < 0 Then Return False
            Dim fields As String() = Encoding.UTF8.GetString(buffer.ToArray(), 4, headerLength - 4).Split("×"c)
            Dim item As New Waiting With {
                .Message = fields(1), .Compressed = fields(2), .Source = fields(3), .Sender = name,
                .Time = Date.Now.ToString("yyyy-MM-dd HH:mm:ss"),
                .Data = buffer.Skip(headerLength + HeaderEnd.Length).Take(dataEnd - headerLength - HeaderEnd.Length).ToArray()}
            buffer.RemoveRange(0, dataEnd + EndMark.Length)
            Console.WriteLine("send " & item.Source & " from " & name & " to " & fields(0))
            For Each recipient As String In fields(0).Split(";"c).Where(Function(r) r <> "")
                SyncLock gate
                    If Not pending.ContainsKey(recipient.ToUpper()) Then pending(recipient.ToUpper()) = New List(Of Waiting)
                    pending(recipient.ToUpper()).Add(item)
                End SyncLock
                Tell(recipient.ToUpper())
            Next
            Return True
        End If
        If text.StartsWith("GetProgram") Then
            buffer.RemoveRange(0, "GetProgram".Length)
            Return True
        End If
        buffer.Clear()
        Return False
    End Function

    ''' <summary>Tells a connected computer the files waiting for it.</summary>
    Private Sub SendList(ByVal name As String)
        Dim list As New StringBuilder("Files")
        SyncLock gate
            If Not clients.ContainsKey(name) OrElse Not pending.ContainsKey(name) OrElse pending(name).Count = 0 Then Exit Sub
            For Each w As Waiting In pending(name)
                list.Append(w.Message & "|" & w.Time & "|" & w.Sender & "|" & w.Compressed & "|" & w.Source & "|")
            Next
            clients(name).Send(Encoding.UTF8.GetBytes(list.ToString()))
            lastSent(name) = Date.Now
        End SyncLock
    End Sub

    ''' <summary>Sends the list a second from now, unless it is due already: files that come together are told in one list.
    ''' It waits on while the computer had anything from the server in the last second, so it falls in no fetch.</summary>
    Private Sub Tell(ByVal name As String)
        SyncLock gate
            If Not telling.Add(name) Then Exit Sub
        End SyncLock
        Dim later As New Thread(Sub()
                                    Thread.Sleep(1000)
                                    SyncLock gate
                                        While lastSent.ContainsKey(name) AndAlso Date.Now < lastSent(name).AddSeconds(1)
                                            Monitor.Wait(gate, 50)
                                        End While
                                        telling.Remove(name)
                                        SendList(name)
                                    End SyncLock
                                End Sub) With {.IsBackground = True}
        later.Start()
    End Sub

    ''' <summary>Sends the n-th waiting file and forgets it.</summary>
    Private Sub Deliver(ByVal client As Socket, ByVal name As String, ByVal n As Integer)
        Dim item As Waiting
        SyncLock gate
            If Not pending.ContainsKey(name) OrElse n < 1 OrElse n > pending(name).Count Then Exit Sub
            item = pending(name)(n - 1)
            pending(name).RemoveAt(n - 1)
            client.Send(Encoding.UTF8.GetBytes("send" & item.Source & "|"))
            ' The client reads the header on its own before it reads the bytes.
            Thread.Sleep(300)
            client.Send(item.Data.Concat(EndMark).ToArray())
            lastSent(name) = Date.Now
        End SyncLock
    End Sub

    Private Function IndexOf(ByVal buffer As List(Of Byte), ByVal mark As Byte(), Optional ByVal start As Integer = 0) As Integer
        For i As Integer = start To buffer.Count - mark.Length
            If Enumerable.Range(0, mark.Length).All(Function(k) buffer(i + k) = mark(k)) Then Return i
        Next
        Return -1
    End Function
End Module
