Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Threading

Namespace jaltavan.UploadFile

    ''' <summary>
    ''' The state of a chunked upload. The parts compare against different names: the success
    ''' names share one value (2) and the failure names another (3).
    ''' </summary>
    Public Enum UploadState
        Idle = 0
        Uploading = 1
        Complete = 2
        Completed = 2
        Succeeded = 2
        Success = 2
        Sucess = 2
        Failed = 3
        Failure = 3
        Aborted = 3
        [Error] = 3
        ErrorOccurred = 3
    End Enum

    ''' <summary>
    ''' Sends a file to the server's UploadFile.asmx in chunks, on a background thread; the caller
    ''' polls State. The file lands as Uploads/&lt;file name&gt; on the server.
    ''' </summary>
    Public Class BufferedUpload
        Public ServiceURL As String
        Public ChunkSize As Integer = 64000
        Public State As UploadState = UploadState.Idle

        Public Sub BeginUploadChunks(ByVal szPath As String)
            State = UploadState.Uploading
            Dim t As New Thread(Sub() UploadChunks(Path.GetFullPath(szPath)))
            t.IsBackground = True
            t.Start()
        End Sub

        ''' <summary>
        ''' Each chunk names the file and its offset; an empty file still sends one empty chunk.
        ''' </summary>
        Private Sub UploadChunks(ByVal szPath As String)
            Try
                Dim w As New WebClient
                Dim buffer(ChunkSize - 1) As Byte
                Dim nOffset As Long = 0
                Dim n As Integer
                Using fs As FileStream = File.OpenRead(szPath)
                    Do
                        n = fs.Read(buffer, 0, buffer.Length)
                        If n = 0 And nOffset > 0 Then Exit Do
                        Dim chunk(n - 1) As Byte
                        Array.Copy(buffer, chunk, n)
                        Dim q As New NameValueCollection
                        q.Add("name", FileNameOf(szPath))
                        q.Add("offset", CStr(nOffset))
                        w.UploadData(WithQuery(ServiceURL, q), chunk)
                        nOffset += n
                    Loop While n > 0
                End Using
                State = UploadState.Complete
            Catch ex As Exception
                State = UploadState.Failed
            End Try
        End Sub
    End Class

End Namespace
