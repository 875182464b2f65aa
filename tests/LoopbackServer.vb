Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' A mail server on this machine's loopback for the tests: SMTP on port 25 or POP3 on port 110,
''' the ports that the program uses. It answers as such a server would and keeps every line that
''' arrived, bytes as Latin-1 characters.
''' </summary>
Public Class LoopbackServer
    Implements IDisposable

    Public ReadOnly Lines As New List(Of String)
    ''' <summary>The POP command that is answered -ERR.</summary>
    Public Refuse As String
    ''' <summary>Sends only part of the first line, then closes the connection.</summary>
    Public HangUp As Boolean
    Private ReadOnly Listener As TcpListener
    Private ReadOnly Closed As New ManualResetEvent(False)
    Private ReadOnly Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

    Public Sub New(port As Integer)
        Listener = New TcpListener(IPAddress.Loopback, port)
        Listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        Listener.Start()
        Dim worker As New Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    ''' <summary>The message's lines between DATA and ".", once the session has ended.</summary>
    Public Function Message() As String
        Assert.True(Closed.WaitOne(10000), "the session did not end")
        Dim start = Lines.IndexOf("DATA") + 1
        Return String.Join(vbCrLf, Lines.GetRange(start, Lines.LastIndexOf(".") - start))
    End Function

    Private Sub Serve()
        Try
            Using client = Listener.AcceptTcpClient(), stream = client.GetStream(),
                  reader As New StreamReader(stream, Latin1), writer As New StreamWriter(stream, Latin1)
                writer.AutoFlush = True
                writer.NewLine = vbCrLf
                Dim pop = CType(Listener.LocalEndpoint, IPEndPoint).Port = 110
                writer.Write(If(HangUp, "+OK", If(pop, "+OK ready", "220 localhost ready") & vbCrLf))
                Dim inData = False
                Do Until HangUp
                    Dim line = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    SyncLock Lines
                        Lines.Add(line)
                    End SyncLock
                    Dim verb = line.Split(" "c)(0).ToUpperInvariant()
                    If inData Then
                        If line = "." Then inData = False : writer.WriteLine("250 queued")
                    ElseIf pop Then
                        writer.WriteLine(If(verb = Refuse, "-ERR refused",
                                         If(verb = "STAT", "+OK 0 0", "+OK")))
                    ElseIf verb = "EHLO" Then
                        writer.WriteLine("250-localhost")
                        writer.WriteLine("250 AUTH PLAIN")
                    ElseIf verb = "AUTH" Then
                        writer.WriteLine("235 accepted")
                    ElseIf verb = "DATA" Then
                        inData = True
                        writer.WriteLine("354 end with .")
                    Else
                        writer.WriteLine(If(verb = "QUIT", "221 bye", "250 ok"))
                    End If
                    If verb = "QUIT" AndAlso Not inData Then Exit Do
                Loop
            End Using
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        End Try
        Closed.Set()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Stop()
    End Sub
End Class
