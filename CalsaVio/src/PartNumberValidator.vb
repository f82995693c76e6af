''' <summary>
''' Loads a table of unsupported configurations once, at construction, and then judges data rows
''' against it. PartNumberSupported maps a row's model code and application to a model list ID
''' through the shared model list join. It then takes the stored part-number patterns for that ID.
''' CheckLine and CheckField compare each slash-separated pattern position with the row's
''' configuration string, where one position may list several alternatives joined by a pipe. A row
''' is unsupported as soon as one pattern matches. When the table loaded no rows, every row counts
''' as supported.
''' </summary>
Public Class PartNumberValidator

    ''' <summary>
    ''' Starts as an empty table, so it stays usable when the load returns nothing.
    ''' </summary>
    Private dtInvalidModelConfigs As New DataTable
    Private DelimiterCode As String = "/"
    Private DelimiterOr As String = "|"
    Public Property Initialized As Boolean = False

    Public Sub New()
        FillUnsupportedConfigsTable()
        ' Initialized is set only when at least one row loaded; while it is False,
        ' PartNumberSupported accepts every row.
        If dtInvalidModelConfigs.Rows.Count > 0 Then
            Me.Initialized = True
        End If
    End Sub

    Private Sub FillUnsupportedConfigsTable()
        Dim tableName As String = "InvalidModelConfigs"
        Dim sSQL As String = "SELECT DISTINCT [ID], [ModelListID], [ModelCode], [PartNumber] " & _
                             "FROM " & tableName & " " & _
                             "ORDER BY [ModelListID]"
        Dim ds As DataSet = UtilityFunctions.FillDataSet(sSQL, My.Settings.ProgramDataConnectionString)
        ' Only a non-empty result replaces the field; otherwise the empty table created with the
        ' instance is kept.
        If Not (UtilityFunctions.IsDatasetEmpty(ds)) Then
            ds.CaseSensitive = False
            ds.Tables(0).TableName = tableName
            dtInvalidModelConfigs = ds.Tables(0).Copy
        End If
    End Sub

    ' returns false when part number is not supported
    Public Function PartNumberSupported(ByVal dr As DataRow) As Boolean
        ' A missing row is treated as supported rather than rejected.
        If dr Is Nothing Then Return True
        Dim bSupported As Boolean = True
        Dim bImportFlag As Boolean = Globals.SafeGetBln(dr("ImportFlag"), False)
        Dim sConfigString As String = Globals.SafeGet(dr("ConfigString"), "")
        Dim sModelCode As String = Globals.SafeGet(dr("ModelCode"), "")
        Dim sApplication As String = Globals.SafeGet(dr("UnitApplication"), "")
        Dim nModelListID As Integer = -1
        ' The ID stays -1 unless exactly one model row matches.
        Dim mdr As DataRow = GetModelRow(sModelCode, sApplication)
        If Not mdr Is Nothing Then
            nModelListID = Globals.SafeGetInt(mdr("ID"), -1)
        End If

        If Me.Initialized Then
            ' Rows that are not import-flagged, have no configuration string or have no valid
            ' model ID are never checked.
            If bImportFlag AndAlso sConfigString <> String.Empty AndAlso nModelListID >= 1 Then
                ' The format string has no placeholders; the ID is simply concatenated, for
                ' example "[ModelListID] =12".
                Dim sFilterString As String = String.Format("[ModelListID] =" & nModelListID)
                For Each row As DataRow In dtInvalidModelConfigs.Select(sFilterString)
                    Dim sPartNumber As String = Globals.SafeGet(row("PartNumber"), "")
                    ' Each pattern overwrites bSupported, so the loop must stop at the first
                    ' match; otherwise a later non-matching pattern would reset it to True.
                    bSupported = Not CheckLine(sPartNumber, sConfigString)
                    If Not bSupported Then
                        Exit For
                    End If
                Next
            End If
        End If
        Return bSupported
    End Function

    Private Function GetModelRow(ByVal sModelCode As String, ByVal sApplication As String) As DataRow
        Dim mdr As DataRow = Nothing
        If sModelCode <> String.Empty AndAlso sApplication <> String.Empty Then
            Try
                ' Quotes are doubled so that codes containing an apostrophe do not break the
                ' filter expression.
                Dim sFilterString As String = String.Format("[ZenrodorModel] ='{0}' AND [Application] ='{1}'", sModelCode.Replace("'", "''"), sApplication.Replace("'", "''"))
                Dim row() As DataRow = Globals.MyModelManager.ModelListJoin.Select(sFilterString)
                ' Zero or several matches, or an exception from Select, all leave the result as
                ' Nothing.
                If row.Length = 1 Then
                    mdr = row(0)
                End If
            Catch ex As Exception
                ' unable to parse this record for some reason
            End Try
        End If
        Return mdr
    End Function

    Private Function CheckField(patternToMatch As String, field As String) As Boolean
        ' An exact match wins. Otherwise a pattern containing a pipe is split and the field is
        ' compared with each alternative, so "A|B" matches "B" but not "AB". A pattern without a
        ' pipe that is not equal to the field returns False.
        If patternToMatch = field Then Return True
        Dim lPatternCodes As New List(Of String)
        Dim sDelimiter As String = Me.DelimiterOr
        If patternToMatch.Contains(sDelimiter) Then
            lPatternCodes = New List(Of String)(patternToMatch.Split(sDelimiter))
        End If
        For Each patterncode In lPatternCodes
            If field = patterncode Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function CheckLine(line As String, configurationString As String) As Boolean
        If String.IsNullOrEmpty(line) OrElse String.IsNullOrEmpty(configurationString) Then
            Return False
        End If
        ' Example: config "A/B/C" and pattern "A//C|D" give values A, empty and "C|D". A matches
        ' A, the empty position keeps the previous result, and "C|D" matches C, so the result is
        ' True.
        Dim lDeviceCodes As List(Of String) = New List(Of String)(configurationString.Split(DelimiterCode))
        Dim sCopy As String = line.Substring(0)
        Dim lValueCodes As List(Of String) = New List(Of String)(sCopy.Split(DelimiterCode))
        Dim bMatch As Boolean = False
        ' A pattern with more positions than the configuration can never match.
        If lValueCodes.Count > lDeviceCodes.Count Then Return bMatch
        Dim nCounter As Integer = 0
        For Each sValue In lValueCodes
            If nCounter = lDeviceCodes.Count Then
                ' then we've reached the end of the device codes and are a match
                bMatch = True
                Return bMatch
            Else
                ' An empty pattern position skips the comparison and carries the previous result
                ' forward.
                If sValue <> String.Empty Then bMatch = CheckField(sValue, lDeviceCodes(nCounter))
                nCounter += 1
                If Not bMatch Then
                    Return bMatch
                End If
            End If
        Next
        ' Configuration positions beyond the end of the pattern are ignored, so pattern "A/B"
        ' matches config "A/B/C".
        Return bMatch
    End Function

End Class
