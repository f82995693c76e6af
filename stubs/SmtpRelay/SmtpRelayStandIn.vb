' Stand-in for the SMTP relay that the support mail goes through (the real relay can't be had
' here): a small SMTP server on this machine's loopback address that takes each message and keeps
' its text, so a test can read what was sent.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Text
Imports System.Threading

Public Class SmtpRelayStandIn
    Implements IDisposable

    Private ReadOnly _Listener As TcpListener
    Private ReadOnly _Thread As Thread

    ''' <summary>The text (headers and body) of each message received, in order.</summary>
    Public ReadOnly Messages As New List(Of String)

    Public Sub New()
        _Listener = New TcpListener(IPAddress.Loopback, 0)
        _Listener.Start()
        _Thread = New Thread(AddressOf Serve) With {.IsBackground = True}
        _Thread.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(_Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub Serve()
        Try
            Do
                Using client As TcpClient = _Listener.AcceptTcpClient()
                    Converse(client.GetStream())
                End Using
            Loop
        Catch ex As SocketException
            ' The listener was stopped.
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Converse(stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim writer As New StreamWriter(stream, Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
        writer.WriteLine("220 localhost ready")
        Do
            Dim line As String = reader.ReadLine()
            If line Is Nothing Then Return
            Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
            Select Case verb
                Case "EHLO", "HELO"
                    writer.WriteLine("250 localhost")
                Case "DATA"
                    writer.WriteLine("354 end with <CRLF>.<CRLF>")
                    Dim text As New StringBuilder
                    Do
                        Dim dataLine As String = reader.ReadLine()
                        If dataLine Is Nothing OrElse dataLine = "." Then Exit Do
                        ' A leading dot is doubled by the sender (RFC 5321, 4.5.2).
                        If dataLine.StartsWith("..") Then dataLine = dataLine.Substring(1)
                        text.AppendLine(dataLine)
                    Loop
                    SyncLock Messages
                        Messages.Add(text.ToString())
                    End SyncLock
                    writer.WriteLine("250 queued")
                Case "QUIT"
                    writer.WriteLine("221 bye")
                    Return
                Case Else
                    ' MAIL FROM, RCPT TO, RSET, NOOP
                    writer.WriteLine("250 ok")
            End Select
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Listener.Stop()
    End Sub
End Class
