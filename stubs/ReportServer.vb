' Stand-in for the error report server, which these machines lack: a small console program that
' answers the dialog's GET <prefix>?a=<application>&v=<version>&e=<report text> with a plain-text
' "STATUS|detail" reply. It listens on the prefix given as its first argument until it is stopped,
' prints each report and appends it to the file named by its second argument, when one is given.
Module ReportServer
    Sub Main(ByVal args As String())
        Dim listener As New Net.HttpListener()
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("Report server stand-in listening on " & args(0))
        Dim count As Integer = 0
        Do
            Dim context As Net.HttpListenerContext = listener.GetContext()
            Dim query = Web.HttpUtility.ParseQueryString(context.Request.Url.Query)
            Dim reply As String = ""
            For Each name In New String() {"a", "v", "e"}
                If String.IsNullOrEmpty(query(name)) Then reply = "FAILURE|missing " & name
            Next
            If reply = "" Then
                count += 1
                Dim report As String = "Application: " & query("a") & vbNewLine & "Version: " & query("v") & vbNewLine & query("e") & vbNewLine
                Console.Write(report)
                If args.Length > 1 Then IO.File.AppendAllText(args(1), report)
                reply = "SUCCESS|" & count
            End If
            Dim body As Byte() = Text.Encoding.UTF8.GetBytes(reply)
            context.Response.ContentType = "text/plain"
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
