' A stand-in for TalraRa's update server on a machine without it. It answers on
' http://127.0.0.1:PORT/ with the files of a folder, by their path under it:
'   download/amv.txt                 the program version, compared with Application.ProductVersion
'   db/maindb.txt, dailydb.txt, heurdb.txt, wv.txt, rv.txt, vendornumber.txt
'                                    the database numbers, compared with the stored settings
'   db/viruslist.db, dailylist.db, heurlist.db, whitelist.db, reglist.db, malvendor.db
'                                    the databases the program downloads
' Usage: mono updateserver.exe [PORT [FOLDER]]   (PORT 8790, FOLDER the files folder beside bin/)
' A file is read at each request, so a file changed in FOLDER is served from the next request on.
Imports System.IO
Imports System.Net

Module UpdateServer

    Sub Main(args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8790)
        Dim root As String = Path.GetFullPath(If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "files")))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("Serving " & root & " on http://127.0.0.1:" & port & "/")
        Do
            Dim context = listener.GetContext()
            Dim file = Path.Combine(root, context.Request.Url.AbsolutePath.TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar))
            Try
                If System.IO.File.Exists(file) Then
                    Dim data = System.IO.File.ReadAllBytes(file)
                    context.Response.ContentType = If(file.EndsWith(".txt"), "text/plain", "application/octet-stream")
                    context.Response.ContentLength64 = data.Length
                    context.Response.OutputStream.Write(data, 0, data.Length)
                Else
                    context.Response.StatusCode = 404
                End If
                Console.WriteLine(context.Response.StatusCode & " " & context.Request.Url.AbsolutePath)
                context.Response.Close()
            Catch ex As Exception
                ' A client that went away ends only its own request.
                Console.WriteLine("error " & context.Request.Url.AbsolutePath & ": " & ex.Message)
            End Try
        Loop
    End Sub

End Module
