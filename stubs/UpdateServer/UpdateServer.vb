' Stand-in for the update server, which cannot be had here: serves FOLDER on 127.0.0.1:PORT until it is ended.
' GET /FileUpdates371.php answers the list of FOLDER's files, a line "./path,<MD5 of the contents>" each;
' any other GET answers that file's bytes, or 404.
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

Module UpdateServer
    Sub Main(args As String())
        Dim folder As String = Path.GetFullPath(args(1)).TrimEnd("/"c) & "/"
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim name As String = Uri.UnescapeDataString(context.Request.Url.AbsolutePath)
            Dim body As Byte() = Nothing
            If name = "/FileUpdates371.php" Then
                body = Encoding.UTF8.GetBytes(List(folder))
            Else
                Dim file As String = Path.GetFullPath(folder & name.TrimStart("/"c))
                If file.StartsWith(folder) AndAlso IO.File.Exists(file) Then body = IO.File.ReadAllBytes(file)
            End If
            If body Is Nothing Then
                context.Response.StatusCode = 404
            Else
                context.Response.ContentLength64 = body.Length
                context.Response.OutputStream.Write(body, 0, body.Length)
            End If
            context.Response.Close()
        Loop
    End Sub

    Function List(folder As String) As String
        Dim lines As New List(Of String)
        Using hash As MD5 = MD5.Create()
            For Each file As String In Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
                lines.Add("./" & file.Substring(folder.Length) & "," & BitConverter.ToString(hash.ComputeHash(IO.File.ReadAllBytes(file))).Replace("-", ""))
            Next
        End Using
        Return String.Join(vbLf, lines)
    End Function
End Module
