' Stand-in for the update server: serves the files of the folder that it is given under
' http://updates.example/dayz/files/Launcher/ to clients that take it as their http_proxy.
' Usage: UpdateServer.exe FOLDER PORT
Imports System.Net

''' <summary>
''' An HttpListener answers requests one at a time on a background thread, sending the whole file or
''' status 404, while Main sleeps forever to keep the process alive.
''' </summary>
Public Module UpdateServer

    Private Const FilesPath As String = "/dayz/files/Launcher/"

    Sub Main(args As String())
        Start(args(0), CInt(args(1)))
        Console.WriteLine("Serving " + args(0) + " on port " + args(1))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start(folder As String, port As Integer)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Dim serving As New Threading.Thread(Sub()
                                                 While listener.IsListening
                                                     Answer(listener.GetContext(), folder)
                                                 End While
                                             End Sub)
        serving.IsBackground = True
        serving.Start()
    End Sub

    Private Sub Answer(context As HttpListenerContext, folder As String)
        Dim path As String = context.Request.Url.AbsolutePath
        Dim file As String = IO.Path.Combine(folder, Uri.UnescapeDataString(path.Substring(Math.Min(path.Length, FilesPath.Length))))
        If path.StartsWith(FilesPath) AndAlso IO.File.Exists(file) Then
            Dim data As Byte() = IO.File.ReadAllBytes(file)
            context.Response.ContentLength64 = data.Length
            context.Response.OutputStream.Write(data, 0, data.Length)
        Else
            context.Response.StatusCode = 404
        End If
        context.Response.Close()
    End Sub

End Module
