' Stand-in for the company's document server, which can't be had here: it serves the library folder
' named on its command line to the CXUCSYSDLL stand-in, over HTTP on 127.0.0.1.
' Usage: DocServer.exe PORT FOLDER
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

Public Module DocServer
    Sub Main(args As String())
        Start(CInt(args(0)), args(1))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Answers on 127.0.0.1:port from a background thread until the listener is closed.</summary>
    Public Function Start(port As Integer, folder As String) As HttpListener
        Dim root As String = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim thread As New Threading.Thread(
            Sub()
                Try
                    Do
                        Answer(listener.GetContext(), root)
                    Loop
                Catch ex As HttpListenerException
                End Try
            End Sub) With {.IsBackground = True}
        thread.Start()
        Return listener
    End Function

    ''' <summary>
    ''' /list: every entry below workspace\folder, a line each (ID, name, "File" or "Directory",
    ''' extension, parent's ID), paged; /detail: a file's name and download URL; /file: its bytes.
    ''' </summary>
    Private Sub Answer(context As HttpListenerContext, root As String)
        Dim query As Specialized.NameValueCollection = context.Request.QueryString
        Dim body As Byte() = Nothing
        Select Case context.Request.Url.AbsolutePath
            Case "/list"
                Dim folder As String = Path.Combine(root, query("workspace"), query("folder"))
                If Directory.Exists(folder) Then
                    Dim pageSize As Integer = CInt(query("pageSize"))
                    Dim lines = Entries(folder).Skip((CInt(query("pageIndex")) - 1) * pageSize).Take(pageSize).Select(
                        Function(entry) String.Join(vbTab, Id(root, entry), Path.GetFileName(entry),
                                                    If(Directory.Exists(entry), "Directory", "File"),
                                                    Path.GetExtension(entry), Id(root, Path.GetDirectoryName(entry))))
                    body = Encoding.UTF8.GetBytes(String.Join(vbLf, lines))
                End If
            Case "/detail", "/file"
                Dim file As String = Entries(root).FirstOrDefault(Function(entry) Id(root, entry) = query("id") AndAlso IO.File.Exists(entry))
                If file Is Nothing Then
                ElseIf context.Request.Url.AbsolutePath = "/file" Then
                    body = IO.File.ReadAllBytes(file)
                Else
                    body = Encoding.UTF8.GetBytes(Path.GetFileName(file) & vbTab &
                                                  context.Request.Url.GetLeftPart(UriPartial.Authority) & "/file?id=" & query("id"))
                End If
        End Select
        If body Is Nothing Then
            context.Response.StatusCode = 404
        Else
            context.Response.OutputStream.Write(body, 0, body.Length)
        End If
        context.Response.Close()
    End Sub

    ''' <summary>Every file and folder below folder, ordered by path.</summary>
    Private Function Entries(folder As String) As IEnumerable(Of String)
        Return Directory.GetFileSystemEntries(folder, "*", SearchOption.AllDirectories).OrderBy(Function(entry) entry, StringComparer.Ordinal)
    End Function

    ''' <summary>The same ID for the same path; the library's root is 00000000-0000-0000-0000-000000000000.</summary>
    Private Function Id(root As String, entry As String) As String
        Dim relative As String = entry.Substring(root.Length).TrimStart(Path.DirectorySeparatorChar)
        If relative = "" Then Return Guid.Empty.ToString()
        Using hash As MD5 = MD5.Create()
            Return New Guid(hash.ComputeHash(Encoding.UTF8.GetBytes(relative))).ToString()
        End Using
    End Function
End Module
