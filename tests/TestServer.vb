Imports System.Net

''' <summary>
''' テスト用の HTTP サーバー（127.0.0.1 の空きポート）。受けたリクエストを記録し、決めた応答を返す。
''' </summary>
Public Class TestServer
    Implements IDisposable

    ''' <summary>
    ''' Url is fixed in the constructor. A free loopback port is found by binding a TcpListener to
    ''' port 0, reading the port and releasing it.
    ''' </summary>
    Public ReadOnly Url As String
    Public Status As Integer = 200
    Public ContentType As String = "text/plain"
    Public Reply As Byte() = Text.Encoding.ASCII.GetBytes("OK")
    ''' <summary>応答を返すまで待つミリ秒</summary>
    Public Delay As Integer
    ''' <summary>
    ''' Method, Headers and Body describe the last request received. They are overwritten on each
    ''' request and written from the serving thread.
    ''' </summary>
    Public Method As String
    Public Headers As Specialized.NameValueCollection
    Public Body As Byte()
    Private ReadOnly listener As New HttpListener

    Public Sub New()
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/"
        probe.Stop()
        listener.Prefixes.Add(Url)
        listener.Start()
        ' Serve runs on a pool thread and handles one request at a time.
        Threading.Tasks.Task.Run(AddressOf Serve)
    End Sub

    Private Sub Serve()
        Try
            Do
                Dim c = listener.GetContext()
                Dim ms As New IO.MemoryStream
                c.Request.InputStream.CopyTo(ms)
                Headers = c.Request.Headers
                Body = ms.ToArray()
                ' Method is recorded after Headers and Body, so a test that waits on Method sees
                ' the other two already set.
                Method = c.Request.HttpMethod
                ' The delay falls after recording and before the reply, so a waiting client sees
                ' its request as received but not yet answered.
                Threading.Thread.Sleep(Delay)
                c.Response.StatusCode = Status
                c.Response.ContentType = ContentType
                c.Response.OutputStream.Write(Reply, 0, Reply.Length)
                c.Response.Close()
            Loop
        Catch
            ' 止めたとき
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
