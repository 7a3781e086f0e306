' Stand-in for CXUCSYSDLL, the client library of the company's document server, which can't be had
' here. It asks the server at the URL it is given (the stand-in stubs/DocServer) over HTTP; each
' answer is one tab-separated line a record.
Imports System.Drawing
Imports System.Net
Imports System.Text

Public Class UcSysAPI
    Private ReadOnly Url As String

    Public Sub New(url As String, userId As String)
        Me.Url = url.TrimEnd("/"c)
    End Sub

    Public Sub New(url As String, userId As String, password As String)
        Me.New(url, userId)
    End Sub

    ''' <summary>Every entry below workspace\folder (below the library's root where both are empty), paged.</summary>
    Public Function GetFileDirectoryList(workspace As String, folder As String, pageIndex As Integer, pageSize As Integer) As Model.FilePage
        Dim text As String = Ask("list?workspace=" & Uri.EscapeDataString(workspace) & "&folder=" & Uri.EscapeDataString(folder) &
                                 "&pageIndex=" & pageIndex & "&pageSize=" & pageSize)
        If text Is Nothing Then Return Nothing
        Dim page As New Model.FilePage
        For Each line As String In text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim fields As String() = line.Split(vbTab)
            page.FileList.Add(New Model.FileAndDirectoryInfo With {.FileID = fields(0), .FileName = fields(1), .FileType = fields(2),
                                                                   .FileExtension = fields(3), .FileDirectoryParentID = fields(4)})
        Next
        Return page
    End Function

    Public Function GetDownloadFileInfo(fileId As String) As Model.FileDetail
        Dim text As String = Ask("detail?id=" & Uri.EscapeDataString(fileId))
        If text Is Nothing Then Return Nothing
        Dim fields As String() = text.Split(vbTab)
        Return New Model.FileDetail With {.FileName = fields(0), .TempDownUrl = fields(1), .API = Me, .FileID = fileId}
    End Function

    ''' <summary>The server's answer, or Nothing when it can't be reached or refuses.</summary>
    Private Function Ask(query As String) As String
        Try
            Using client As New WebClient With {.Encoding = Encoding.UTF8}
                Return client.DownloadString(Url & "/" & query)
            End Using
        Catch ex As WebException
            Return Nothing
        End Try
    End Function
End Class

Public Class ClientCXJsonAccess
    Public Shared Function DownloadToBitmap(url As String) As Bitmap
        Using client As New WebClient
            Return New Bitmap(New IO.MemoryStream(client.DownloadData(url)))
        End Using
    End Function

    ''' <summary>True when the file at url was written to path.</summary>
    Public Shared Function HttpDownload(url As String, path As String) As Boolean
        Try
            Using client As New WebClient
                client.DownloadFile(url, path)
            End Using
            Return True
        Catch ex As WebException
            Return False
        End Try
    End Function
End Class

Namespace Model
    Public Class FilePage
        Public Property FileList As New List(Of FileAndDirectoryInfo)
    End Class

    Public Class FileAndDirectoryInfo
        Public Property FileID As String
        Public Property FileName As String
        ''' <summary>"File" or "Directory".</summary>
        Public Property FileType As String
        Public Property FileExtension As String
        Public Property FileDirectoryParentID As String
    End Class

    Public Class FileDetail
        Friend API As UcSysAPI
        Friend FileID As String
        Public Property FileName As String
        Public Property TempDownUrl As String

        ''' <summary>A fresh temporary download URL, asked of the server anew.</summary>
        Public Function NewTempDownUrl() As String
            Return API.GetDownloadFileInfo(FileID).TempDownUrl
        End Function
    End Class
End Namespace
