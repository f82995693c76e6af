''' <summary>
''' Builds a slash-separated configuration string from per-position codes, where each DataRow
''' supplies a position, an option name, a default code and a change flag. SetDefaultFromTable fills
''' the code slots from row defaults. SetDefaultFromImport starts from an existing slash-separated
''' string and replaces only the positions whose rows are flagged as changed. Both keep the rows,
''' size Codes and FieldNames to the slot count, then store the GetStringFromCodes result in
''' DefaultValue; UpdateValue later copies the same join into Value. Any exception inside either Set
''' method is caught, so the object keeps whatever state it had reached.
''' </summary>
Public Class ConfigString


#Region "Properties"
    Public Property DefaultValue As String = ""
    Public Property Value As String = ""
    Public Property Rows() As DataRow()
    Public Property Codes As List(Of String) = New List(Of String)
    Public Property FieldNames As List(Of String) = New List(Of String)
    Public Property FilledDefault As Boolean = False
    Public Property Imported As Boolean = False
    Public Property ProductInfo As ProductInformation

#End Region

#Region "Methods"

    ''' <summary>
    ''' Slots are indexed by ConfigPosition, so rows whose position falls outside 0 to row count
    ''' minus one are ignored. With a single row the loop is skipped and Codes holds one empty slot,
    ''' which leaves DefaultValue empty and FilledDefault unchanged.
    ''' </summary>
    Public Sub SetDefaultFromTable(drs As DataRow(), sModelCode As String)
        Try
            Dim numChars As Integer = 0
            Dim lPos As Integer
            Dim sDefault As String
            Dim sCode As String
            Dim sKeyword As String
            Dim isChanged As Boolean

            If drs.Length > 0 Then
                numChars = drs.Length

                Codes = New List(Of String)
                Codes.AddRange(Enumerable.Repeat("", numChars))
                FieldNames.AddRange(Enumerable.Repeat("", numChars))
                Rows = drs
            End If

            If numChars > 1 Then
                For Each dr As DataRow In drs
                    lPos = SafeGetInt(dr("ConfigPosition"), -1)
                    sCode = SafeGet(dr("ConfigOption"), "")
                    sDefault = SafeGet(dr("DefaultValue"), "")
                    sKeyword = SafeGet(dr("OptionKeyword"), "")
                    isChanged = False

                    'Do not separate Normal Code from Default for changes because it is messy when changing Optional Features
                    If SafeGetBln(dr("Change"), False) Then
                        If sKeyword <> "" Then
                            isChanged = True
                        End If
                    End If

                    If lPos > -1 AndAlso lPos < Codes.Count Then
                        'Get code for position
                        If sCode <> String.Empty Then
                            FieldNames(lPos) = sCode.Substring(0)
                        End If
                        ' The option name is compared case-insensitively. A changed
                        ' OptionalFeatures slot is blanked so it drops out of the joined string,
                        ' and an unchanged one with no default also stays blank. Every other
                        ' option falls back to "-" so that its position still shows.
                        If sCode.ToUpper = "OPTIONALFEATURES" Then
                            If isChanged Then
                                Codes(lPos) = String.Empty
                            Else
                                If sDefault <> String.Empty Then
                                    Codes(lPos) = sDefault
                                End If
                            End If
                        Else
                            If sDefault <> String.Empty Then
                                Codes(lPos) = sDefault
                            Else
                                Codes(lPos) = "-"
                            End If
                        End If
                    End If
                Next
            End If

            DefaultValue = GetStringFromCodes()
            ' FilledDefault is only set to True, never reset here. It is set only when there was
            ' more than one row and the join is non-empty.
            If DefaultValue <> String.Empty AndAlso numChars > 1 Then
                FilledDefault = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SetDefaultFromImport(drs As DataRow(), sModelCode As String, sConfigOrig As String)
        Try
            Dim numChars As Integer = 0
            Dim lPos As Integer
            Dim sDefault As String
            Dim sCode As String
            Dim sKeyword As String
            Dim isChanged As Boolean

            Dim importedCodes() As String = {}
            If drs.Length > 0 Then
                'Easier to handle if we parse the import into an array before checking for changes
                importedCodes = sConfigOrig.Split("/"c)

                ' The slot count covers the longer of the import and the rows. For example,
                ' "A/B/C" with two rows gives three slots, so imported codes beyond the last row
                ' are kept.
                numChars = Math.Max(importedCodes.Length, drs.Length)
                Codes = New List(Of String)
                Codes.AddRange(Enumerable.Repeat("", numChars))
                FieldNames.AddRange(Enumerable.Repeat("", numChars))
                Rows = drs
            End If

            If numChars > 1 Then
                For lPos = 0 To Codes.Count - 1
                    ' Positions are matched by comparing the row's ConfigPosition text with the
                    ' loop index, taking the first match. A position with no row copies the
                    ' imported code unchanged.
                    Dim dr As DataRow = FindRow(drs, "ConfigPosition", lPos)
                    If dr IsNot Nothing Then
                        sCode = SafeGet(dr("ConfigOption"), "")
                        sDefault = SafeGet(dr("DefaultValue"), "")
                        ' Changes are keyed on ImportedKeyword here rather than on OptionKeyword.
                        sKeyword = SafeGet(dr("ImportedKeyword"), "")

                        isChanged = False
                        'Do not separate Normal Code from Default for changes because it is messy when changing Optional Features
                        If SafeGetBln(dr("Change"), False) Then
                            If sKeyword <> "" Then
                                isChanged = True
                            End If
                        End If

                        'Get code for position
                        If sCode <> "" Then
                            FieldNames(lPos) = sCode.Substring(0)
                        End If

                        If lPos >= 0 AndAlso lPos < Codes.Count Then
                            ' Only changed rows override the import: OptionalFeatures is cleared,
                            ' and other options take their default or "-". Unchanged rows keep the
                            ' imported code, or stay empty if the import is shorter than the rows.
                            If isChanged Then
                                If sCode.ToUpper = "OPTIONALFEATURES" Then
                                    Codes(lPos) = ""
                                Else
                                    If sDefault <> "" Then
                                        Codes(lPos) = sDefault
                                    Else
                                        Codes(lPos) = "-"
                                    End If
                                End If
                            Else
                                If lPos >= 0 AndAlso lPos < importedCodes.Length Then
                                    Codes(lPos) = importedCodes(lPos)
                                End If
                            End If
                        End If
                    Else
                        If lPos >= 0 AndAlso lPos < importedCodes.Length Then
                            Codes(lPos) = importedCodes(lPos)
                        End If
                    End If
                Next
            End If

            DefaultValue = GetStringFromCodes()
            If DefaultValue <> String.Empty AndAlso numChars > 1 Then
                FilledDefault = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Joins non-blank codes with "/", skipping blank or whitespace-only slots. For example, {"A",
    ''' "", "B", ""} appends "A/" and then "B/" because index 2 is not the last, and the trailing
    ''' slash is then stripped to give "A/B".
    ''' </summary>
    Public Function GetStringFromCodes() As String
        Dim Result As String = ""

        If Codes.Count > 0 Then
            For i As Integer = 0 To Codes.Count - 1
                If Trim(Codes(i)) <> String.Empty Then
                    Result &= Codes(i)
                    If i < Codes.Count - 1 Then
                        Result &= "/"
                    End If
                End If
            Next
            If Result.Length > 0 AndAlso Result(Result.Length - 1) = "/" Then
                Result = Result.Substring(0, Result.Length - 1)
            End If
        End If

        Return Result
    End Function

    Public Sub UpdateValue()
        Dim sValue As String = GetStringFromCodes()

        ' An all-blank join leaves the previous Value in place instead of clearing it.
        If sValue <> "" Then
            Value = sValue
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The first of the rows whose column holds the value, or Nothing.
    ''' </summary>
    Private Shared Function FindRow(ByVal drs As DataRow(), ByVal sColumn As String, ByVal value As Object) As DataRow
        ' The comparison is on text: the integer position is converted with CStr, so position 3
        ' matches a column value read as "3".
        For Each dr As DataRow In drs
            If SafeGet(dr(sColumn), "") = CStr(value) Then Return dr
        Next
        Return Nothing
    End Function
End Class
