Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Answers one POST on a free loopback port with a given reply and keeps the posted body.
''' </summary>
Public Class LoopbackListener
    Implements IDisposable

    Private ReadOnly oListener As New HttpListener()
    Private ReadOnly oWorker As Thread
    Public ReadOnly Url As String
    ''' <summary>
    ''' Set by the worker thread; tests read it only after Dispose has joined that thread.
    ''' </summary>
    Public PostedBody As String

    Public Sub New(ByVal sReply As String)
        ' Binding port 0 lets the system pick a free port. The TcpListener is stopped at once so
        ' HttpListener can claim that port under the same URL.
        Dim oPort As New TcpListener(IPAddress.Loopback, 0)
        oPort.Start()
        Url = "http://127.0.0.1:" & CType(oPort.LocalEndpoint, IPEndPoint).Port & "/"
        oPort.Stop()
        oListener.Prefixes.Add(Url)
        oListener.Start()
        oWorker = New Thread(Sub()
                                 ' GetContext blocks until the first request arrives. Only that
                                 ' one request is answered, and then the thread ends.
                                 Dim oContext As HttpListenerContext = oListener.GetContext()
                                 Using oReader As New StreamReader(oContext.Request.InputStream)
                                     PostedBody = oReader.ReadToEnd()
                                 End Using
                                 Dim bReply() As Byte = Text.Encoding.UTF8.GetBytes(sReply)
                                 oContext.Response.OutputStream.Write(bReply, 0, bReply.Length)
                                 ' Closing the response sends the reply and ends it, so the
                                 ' command's request returns.
                                 oContext.Response.Close()
                             End Sub)
        oWorker.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Waits at most 5000 ms for the worker to finish before the listener is closed.
        oWorker.Join(5000)
        oListener.Close()
    End Sub
End Class
