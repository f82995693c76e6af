' Appends timestamped lines to a trace log in the data directory while tracing is on. BeginTrace
' must run before StartSection or TraceOut write anything, because it both enables tracing and
' sets the output path; EndTrace only disables tracing. Each write opens the file for append and
' closes it again. DeleteTraceIfLarge deletes the log once it exceeds MaxLogSize and ignores any
' failure.
Imports System.IO

Public Class ProgramTracer

    Private Shared FileName As String = "FLO_TraceLog.txt"
    Private Shared OutputFileName As String
    ''' <summary>
    ''' 524288 bytes is 512 KiB, compared against the file length.
    ''' </summary>
    Public Shared MaxLogSize As Long = 524288
    Public Shared PROGRAM_TRACE As Boolean = False

    Public Shared Sub BeginTrace()
        ProgramTracer.PROGRAM_TRACE = True
        ProgramTracer.OutputFileName = Globals.gDataDirectory & "\" & ProgramTracer.FileName
    End Sub

    Public Shared Sub EndTrace()
        ProgramTracer.PROGRAM_TRACE = False
    End Sub

    Public Shared Sub StartSection()
        If ProgramTracer.PROGRAM_TRACE Then
            Using sw = New StreamWriter(OutputFileName, True)
                sw.WriteLine("------------------------------------------------------------")
            End Using
        End If
    End Sub

    Public Shared Sub TraceOut(ByVal sOutputString As String)
        If ProgramTracer.PROGRAM_TRACE Then
            Using sw = New StreamWriter(OutputFileName, True)
                ' Now is converted with the current culture's date format, followed by a tab and
                ' the text.
                sw.WriteLine(Now & vbTab & sOutputString)
            End Using
        End If
    End Sub

    Public Shared Sub DeleteTraceIfLarge()
        ' Builds the path itself, so it works even if BeginTrace has not run.
        Dim sFileName As String = Globals.gDataDirectory & "\" & ProgramTracer.FileName
        If ProgramTracer.IsFileOversize(sFileName) Then
            Try
                File.Delete(sFileName)
            Catch ex As Exception
                ' eat it
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A missing file, or an error while reading its size, counts as not oversize.
    ''' </summary>
    Private Shared Function IsFileOversize(ByVal filePath As String) As Boolean
        If File.Exists(filePath) Then
            Try
                Dim fi = New FileInfo(filePath)
                If fi.Length > ProgramTracer.MaxLogSize Then Return True

            Catch ex As Exception
                ' eat it
            End Try
        End If
        Return False
    End Function

End Class
