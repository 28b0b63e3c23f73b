''' <summary>Downloads a file over HTTP(S).</summary>
Public Class DownLink
    ''' <summary>Saves url to savePath; False when the download fails.</summary>
    Public Function DownLoadFiles(ByVal url As String, ByVal savePath As String) As Boolean
        Try
            Using client As New System.Net.WebClient()
                client.DownloadFile(url, savePath)
            End Using
            Return True
        Catch
            If IO.File.Exists(savePath) Then IO.File.Delete(savePath)
            Return False
        End Try
    End Function
End Class
