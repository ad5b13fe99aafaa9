Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' The portal's side of a test: an HttpListener on 127.0.0.1 (free port) that answers each request
''' with what pAnswer works out from it (method, path, headers, body) as status, content type and body.
''' Requests keeps every request body in arrival order.
''' </summary>
Friend NotInheritable Class LoopbackServer
    Implements IDisposable

    Public Delegate Function Answer(pRequest As HttpListenerRequest, pBody As String) As (Status As Integer, ContentType As String, Body As String)

    Private ReadOnly mListener As New HttpListener
    Private ReadOnly mAnswer As Answer
    Public ReadOnly Url As String
    Public ReadOnly Requests As New List(Of String)

    Public Sub New(pAnswer As Answer)
        mAnswer = pAnswer
        Dim lPort As New TcpListener(IPAddress.Loopback, 0)
        lPort.Start()
        Url = "http://127.0.0.1:" & CType(lPort.LocalEndpoint, IPEndPoint).Port & "/"
        lPort.Stop()
        mListener.Prefixes.Add(Url)
        mListener.Start()
        Dim lThread As New Thread(AddressOf Serve) With {.IsBackground = True}
        lThread.Start()
    End Sub

    Private Sub Serve()
        Do While mListener.IsListening
            Dim lContext As HttpListenerContext
            Try
                lContext = mListener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Dim lBody As String = New StreamReader(lContext.Request.InputStream, Encoding.UTF8).ReadToEnd()
            SyncLock Requests
                Requests.Add(lBody)
            End SyncLock
            Dim lReply = mAnswer(lContext.Request, lBody)
            Dim lBytes As Byte() = Encoding.UTF8.GetBytes(lReply.Body)
            lContext.Response.StatusCode = lReply.Status
            lContext.Response.ContentType = lReply.ContentType
            lContext.Response.ContentLength64 = lBytes.Length
            lContext.Response.OutputStream.Write(lBytes, 0, lBytes.Length)
            lContext.Response.Close()
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mListener.Close()
    End Sub

End Class
