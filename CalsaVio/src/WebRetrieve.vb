Imports System.Net
Imports System.IO

Public Class WebRetrieve

    ' downloads a file from the internet to the local drive:
    Public Shared Sub GetFileFromWeb(sRemoteURL As String, sLocalFileLoc As String)
        ' The whole response is held in memory before writing, so the local file is created only
        ' after the download ends. An existing file at sLocalFileLoc is overwritten.
        Dim request As HttpWebRequest = CType(WebRequest.Create(sRemoteURL), HttpWebRequest)
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
        Using dataStream As Stream = response.GetResponseStream()

        ' from MSDN
        Dim bytesBuffer As Byte()
        bytesBuffer = New Byte(1000000) {}
        Dim count As Integer = bytesBuffer.Length
        Dim offset As Integer = 0
        Dim bytesRead As Integer

        ' Reading stops when Read returns 0 at the end of the stream. Only the first offset bytes
        ' of the buffer hold data, and only those are written.
        While count > 0
            bytesRead = dataStream.Read(bytesBuffer, offset, count)
            If (bytesRead = 0) Then Exit While
            offset = offset + bytesRead
            count = count - bytesRead
            If (count = 0) Then
                ReDim Preserve bytesBuffer(bytesBuffer.Length + 1000000)
                count = 1000000
            End If
        End While

        'Create a file stream with the filemode to create a new file or overwrite an existing file
        Using fileStream As New FileStream(sLocalFileLoc, FileMode.Create, FileAccess.Write)

        'Write the contents of the bytes array into the file
        fileStream.Write(bytesBuffer, 0, offset)
        ' Close the response stream:
        dataStream.Close()
        ' Close the file strean:
        fileStream.Close()
        End Using
        End Using
        End Using
        GC.Collect()
    End Sub
End Class
