' Stand-in for the maker's UTS_Core library: file upload to the FTP server.

Imports System.Net

Namespace UTSModule
    Public Class FtpService
        Private ReadOnly _host As String
        Private ReadOnly _port As Integer
        Private ReadOnly _credentials As NetworkCredential

        Public Sub New(host As String, port As Integer, user As String, password As String)
            _host = host
            _port = port
            _credentials = New NetworkCredential(user, password)
        End Sub

        ''' <summary>
        ''' Uploads the local file to remotePath, making the missing folders of remotePath first. A
        ''' failure throws.
        ''' </summary>
        Public Sub FtpUpload(remotePath As String, localPath As String)
            Dim folders = remotePath.Trim("/"c).Split("/"c)
            Dim folder = ""
            For idx = 0 To folders.Length - 2
                folder &= $"/{folders(idx)}"
                Try
                    Send(folder, WebRequestMethods.Ftp.MakeDirectory, Nothing)
                Catch ex As WebException When CType(ex.Response, FtpWebResponse)?.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable
                    ' The folder is there already.
                End Try
            Next
            Send(remotePath, WebRequestMethods.Ftp.UploadFile, File.ReadAllBytes(localPath))
        End Sub

        Private Sub Send(path As String, method As String, content As Byte())
            Dim request = CType(WebRequest.Create(New Uri($"ftp://{_host}:{_port}{path}")), FtpWebRequest)
            request.Method = method
            request.Credentials = _credentials
            If content IsNot Nothing Then
                Using stream = request.GetRequestStream()
                    stream.Write(content, 0, content.Length)
                End Using
            End If
            request.GetResponse().Close()
        End Sub
    End Class
End Namespace
