''' <summary>
''' File steps of the user-data import.
''' </summary>
Public Class FileMethods

    ''' <summary>
    ''' Puts the file at sSource in the place of sDest, replacing it. False when that fails.
    ''' </summary>
    Public Shared Function RenameFile(ByVal sSource As String, ByVal sDest As String) As Boolean
        Try
            If IO.File.Exists(sDest) Then IO.File.Delete(sDest)
            IO.File.Move(sSource, sDest)
            Return True
        Catch ex As Exception
            Globals.HandleException(ex, False, True, "RenameFile()")
            Return False
        End Try
    End Function

    Public Shared Sub DeleteFile(ByVal sPath As String)
        UtilityFunctions.DeleteFile(sPath)
    End Sub
End Class
