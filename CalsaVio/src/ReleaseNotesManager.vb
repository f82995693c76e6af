''' <summary>
''' Loads the ReleaseLog.xml file that sits in the application's base directory into a ReleaseLog
''' dataset and records in FoundRelease whether that data looks usable. The constructor runs Init
''' before FoundNewRelease because ReadReleaseLog reads the path that Init sets. The data counts as
''' valid only when exactly two tables hold rows.
''' </summary>
Public Class ReleaseNotesManager
    Private sReleaseFile As String = ""
    Public Property FoundRelease As Boolean = False
    Public Property ReleaseSet As DataSet = Nothing

    Public Sub New()
        Init()
        FoundNewRelease()
    End Sub
    Public Sub Init()
        sReleaseFile = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ReleaseLog.xml")
    End Sub

    Public Sub FoundNewRelease()
        ' Once a valid release has been found, later calls skip rereading the file and just
        ' recheck the cached ReleaseSet.
        If Not FoundRelease Then
            ReleaseSet = ReadReleaseLog()
        End If

        If IsValidRelease(ReleaseSet) = True Then
            FoundRelease = True
        Else
            FoundRelease = False
        End If
    End Sub
    Private Function IsValidRelease(dsRel As ReleaseLog) As Boolean

        Dim nNumTables As Integer = 2       'Must be 2 tables
        Dim nCountHasRecords As Integer = 0         ' Tables with records Must be 2
        If dsRel Is Nothing Then
            IsValidRelease = False
            Exit Function
        End If

        ' For example, two tables with rows give a count of 2 and the data is valid, while one
        ' empty table gives 1 and it is not.
        For Each dt As DataTable In dsRel.Tables
            If dt.Rows.Count > 0 Then
                nCountHasRecords += 1
            End If
        Next
        ' Both tables must have records for it to be valid
        If nCountHasRecords = nNumTables Then
            IsValidRelease = True
        Else
            IsValidRelease = False
        End If

        Return IsValidRelease

    End Function
    Public Function ReadReleaseLog() As ReleaseLog
        Dim dsRL As ReleaseLog = Nothing
        ' Returns Nothing when the file is absent, which IsValidRelease treats as invalid.
        If IO.File.Exists(sReleaseFile) Then
            dsRL = New ReleaseLog

            Try
                ' Read errors are ignored, so a partly filled or empty dataset can come back and
                ' may then fail the row check.
                dsRL.ReadXml(sReleaseFile)
                dsRL.AcceptChanges()
            Catch ex As Exception

            End Try
        End If

        Return dsRL
    End Function

End Class
