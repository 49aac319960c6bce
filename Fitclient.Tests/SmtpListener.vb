Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' A small SMTP receiver for the tests on 127.0.0.1:2525, the port of the business layer's mail
''' settings. It answers the SMTP dialogue and keeps each message's envelope recipients and data.
''' Start it once; it serves one connection at a time on a background thread until the run ends.
''' </summary>
Friend Class SmtpListener

    Public Class Message
        Public ReadOnly Recipients As New List(Of String)
        Public Data As String
    End Class

    Private Shared m_Instance As SmtpListener
    Private ReadOnly m_Listener As New TcpListener(IPAddress.Loopback, 2525)
    Private ReadOnly m_Messages As New List(Of Message)

    ''' <summary>
    ''' Starts the listener on the first call; every call returns the one instance.
    ''' </summary>
    Public Shared Function Start() As SmtpListener
        SyncLock GetType(SmtpListener)
            If m_Instance Is Nothing Then
                Dim listener As New SmtpListener()
                listener.m_Listener.Start()
                Dim serving As New Thread(AddressOf listener.Serve)
                serving.IsBackground = True
                serving.Start()
                m_Instance = listener
            End If
            Return m_Instance
        End SyncLock
    End Function

    ''' <summary>
    ''' The messages received so far, oldest first.
    ''' </summary>
    Public ReadOnly Property Messages() As List(Of Message)
        Get
            SyncLock m_Messages
                Return New List(Of Message)(m_Messages)
            End SyncLock
        End Get
    End Property

    Private Sub Serve()
        Do
            Using client As TcpClient = m_Listener.AcceptTcpClient()
                Try
                    Converse(client.GetStream())
                Catch ex As IOException
                End Try
            End Using
        Loop
    End Sub

    Private Sub Converse(ByVal stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim writer As New StreamWriter(stream, Encoding.ASCII)
        writer.NewLine = vbCrLf
        writer.AutoFlush = True
        writer.WriteLine("220 localhost SMTP test listener")
        Dim received As New Message()
        Dim line As String = reader.ReadLine()
        While line IsNot Nothing
            Dim command As String = line.ToUpperInvariant()
            If command.StartsWith("RCPT TO:") Then
                received.Recipients.Add(line.Substring(8).Trim().Trim("<"c, ">"c))
                writer.WriteLine("250 OK")
            ElseIf command = "DATA" Then
                writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                Dim data As New StringBuilder()
                line = reader.ReadLine()
                While line IsNot Nothing AndAlso line <> "."
                    data.AppendLine(line)
                    line = reader.ReadLine()
                End While
                received.Data = data.ToString()
                SyncLock m_Messages
                    m_Messages.Add(received)
                End SyncLock
                received = New Message()
                writer.WriteLine("250 OK")
            ElseIf command = "QUIT" Then
                writer.WriteLine("221 Bye")
                Return
            Else
                ' EHLO, HELO, MAIL FROM, RSET and NOOP.
                writer.WriteLine("250 OK")
            End If
            line = reader.ReadLine()
        End While
    End Sub

End Class
