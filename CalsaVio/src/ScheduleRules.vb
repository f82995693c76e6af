''' <summary>
''' Rules of the schedule screen that work on plain tables and view rows: which views are valid
''' for a master table, which columns hold no data, and the column order. ScheduleViewModel calls
''' them; they are kept apart from it because they touch no view type.
''' </summary>
Public Module ScheduleRules

    ''' <summary>
    ''' Returns the column names upper-cased and in column order, so IsValidScheduleFormat can
    ''' compare them with its upper-cased field list. A table with no columns gives an empty array.
    ''' </summary>
    Public Function GetTableColumnsUpperCase(dt As DataTable) As String()
        Dim arrColNames As String() = New String() {}

        If dt.Columns.Count > 0 Then
            ReDim arrColNames(dt.Columns.Count - 1)
            For i = 0 To dt.Columns.Count - 1
                arrColNames(i) = dt.Columns(i).ColumnName.ToUpper
            Next

        End If
        Return arrColNames
    End Function


    ''' <summary>
    ''' Does the data table(view) contained all the fields from the DB fieldlist
    ''' Verrifies the schedule type is valid
    ''' </summary>
    ''' <param name="sScheduleType"></param>
    ''' <param name="dr">Row for the view to validity check</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsValidScheduleFormat(sScheduleType As String, dr As DataRow) As Boolean
        ' bValid is never set to False, so a row of Nothing counts as valid, and so does a row
        ' whose every field is found.
        Dim bValid As Boolean = True
        If dr IsNot Nothing Then

            Dim dtSchedule As DataTable = Nothing
            Dim sFieldList As String
            Dim arrFieldsToTest As String()
            Dim arrColumns As String() = New String() {}
            Dim lstInvalidFields As New List(Of String)
            Dim sField As String
            Dim strName As String
            Dim oRegex As New System.Text.RegularExpressions.Regex("\s+")

            ' The sScheduleType argument is overwritten here by the row's own ScheduleType, so the
            ' value the caller passes is not used.
            sScheduleType = Globals.SafeGet(dr("ScheduleType"), "").ToUpper()
            strName = Globals.SafeGet(dr("ScheduleName"), "")
            ' Removing all whitespace and upper-casing turns "Tag, Location" into "TAG,LOCATION",
            ' which splits into two names that must match the column names exactly.
            sFieldList = oRegex.Replace(Globals.SafeGet(dr("FieldList"), ""), "").ToUpper()
            ' Splitting an empty list gives one empty name rather than none, so the Length = 0
            ' test below does not catch it. That empty name matches no column, and the result is
            ' False.
            arrFieldsToTest = sFieldList.Split(",")

            If arrColumns.Length = 0 Then

                Select Case sScheduleType
                    Case "TU"
                        dtSchedule = New UserDataDataSet.TUMasterScheduleDataTable
                        arrColumns = GetTableColumnsUpperCase(dtSchedule)

                    Case "GRD"
                        dtSchedule = New UserDataDataSet.GRDMasterScheduleDataTable
                        arrColumns = GetTableColumnsUpperCase(dtSchedule)

                    Case "SL"
                        dtSchedule = New UserDataDataSet.SLMasterScheduleDataTable
                        arrColumns = GetTableColumnsUpperCase(dtSchedule)

                    ' AUTO schedules are checked against the terminal-unit master table's columns,
                    ' the same as TU.
                    Case "AUTO"
                        dtSchedule = New UserDataDataSet.TUMasterScheduleDataTable
                        arrColumns = GetTableColumnsUpperCase(dtSchedule)

                End Select
            End If

            ' An unknown schedule type leaves arrColumns empty, so the view is reported invalid.
            ' The loop then returns False on the first listed field that the master table lacks.
            If arrFieldsToTest.Length = 0 OrElse arrColumns.Length = 0 Then
                Return False
            Else
                For Each sField In arrFieldsToTest
                    If arrColumns.Contains(sField) = False Then
                        Return False
                    End If
                Next
            End If
        End If
        Return bValid

    End Function

    ''' <summary>
    ''' Drops every string column that has no value in any row, as judged by ColumnHasValue.
    ''' Non-string columns are always kept, and tables without rows are left untouched.
    ''' </summary>
    Public Sub RemoveColumnsWithoutData(ds As DataSet)
        If ds Is Nothing = False Then
            For Each dt As DataTable In ds.Tables
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow
                    ' Walking from the last column to the first means removing a column does not
                    ' shift the index of a column still to be visited.
                    For i = dt.Columns.Count - 1 To 0 Step -1
                        Dim dc As DataColumn
                        dc = dt.Columns(i)
                        'Only remove strings
                        If dc.DataType Is GetType(String) Then
                            Dim bRemove As Boolean = True
                            For Each dr In dt.Rows
                                If bRemove = True Then
                                    If ColumnHasValue(dr.Item(dc)) = True Then
                                        bRemove = False
                                        Exit For
                                    End If
                                End If
                            Next
                            If bRemove = True Then
                                dt.Columns.Remove(dc.ColumnName)
                            End If
                        End If
                    Next
                End If
            Next
            ' Commits pending row changes in every table of the set once all removals are done.
            ds.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same removal rule to a single table. AcceptChanges runs here even when the table
    ''' has no rows.
    ''' </summary>
    Public Sub RemoveColumnsWithoutData(dt As DataTable)
        If dt IsNot Nothing Then
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow
                For i = dt.Columns.Count - 1 To 0 Step -1
                    Dim dc As DataColumn
                    dc = dt.Columns(i)
                    'Only remove strings
                    If dc.DataType Is GetType(String) Then
                        Dim bRemove As Boolean = True
                        For Each dr In dt.Rows
                            If bRemove = True Then
                                If ColumnHasValue(dr.Item(dc)) = True Then
                                    bRemove = False
                                    Exit For
                                End If
                            End If
                        Next
                        If bRemove = True Then
                            dt.Columns.Remove(dc.ColumnName)
                        End If
                    End If
                Next
            End If
            dt.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' A cell has a value when SafeGet, with an empty-string default, gives a non-empty string.
    ''' </summary>
    Public Function ColumnHasValue(cell As Object) As Boolean
        If Globals.SafeGet(cell, String.Empty) <> String.Empty Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Uses the same test as RemoveColumnsWithoutData but only lists the names, leaving the table
    ''' unchanged. Names come last column first. A Nothing or row-less table gives an empty list.
    ''' </summary>
    Public Function GetEmptyColumnsToRemove(dt As DataTable) As List(Of String)
        Dim lstNames As New List(Of String)
        If dt Is Nothing Then
            Return lstNames
        End If

        If dt.Rows.Count > 0 Then
            Dim dr As DataRow
            For i = dt.Columns.Count - 1 To 0 Step -1
                Dim dc As DataColumn
                dc = dt.Columns(i)
                'Only remove strings
                If dc.DataType Is GetType(String) Then
                    Dim bRemove As Boolean = True
                    For Each dr In dt.Rows
                        If bRemove = True Then
                            If ColumnHasValue(dr.Item(dc)) = True Then
                                bRemove = False
                                Exit For
                            End If
                        End If
                    Next
                    If bRemove = True Then
                        lstNames.Add(dc.ColumnName)
                    End If
                End If
            Next
        End If

        Return lstNames

    End Function

    ''' <summary>
    ''' Moves the listed columns that exist to positions 0, 1, 2 and so on, in list order. Missing
    ''' names use up no position, and unlisted columns end up after them. For columns A, B, C and
    ''' names {C, X, A}, the order becomes C, A, B.
    ''' </summary>
    Public Sub SetColumnsOrder(table As DataTable, columnNames() As String)
        Dim colIndex As Integer = 0
        For Each columnName As String In columnNames
            If table.Columns.Contains(columnName) Then
                table.Columns(columnName).SetOrdinal(colIndex)
                colIndex += 1
            End If
        Next
    End Sub

    Public Sub SetColumnsOrder_Improved(table As DataTable, arrColumnNames() As String)
        Dim colIndex As Integer = 0

        Dim lstColNames As List(Of String)
        ''Remove non-existant columns from the current dataset, and be sure ONLY to set the order of the existing columns.
        '' any mismatch between the two throw an error.

        lstColNames = arrColumnNames.ToList
        ' Going backwards through the array, every name the table lacks is dropped from the copy.
        ' As a result, the Columns(columnName) lookup below always finds a column.
        For intColName As Integer = arrColumnNames.Length - 1 To 0 Step -1
            If table.Columns.Contains(arrColumnNames(intColName)) = False Then
                lstColNames.Remove(arrColumnNames(intColName))
            End If
        Next

        ' The result is the same ordering as SetColumnsOrder gives, with every name in lstColNames
        ' known to exist.
        For Each columnName As String In lstColNames
            table.Columns(columnName).SetOrdinal(colIndex)
            colIndex += 1
        Next

    End Sub

    ''' <summary>
    ''' IDs of the rows whose DeleteFlag check box is set, in row order. A table without a
    ''' DeleteFlag or ID column gives none.
    ''' </summary>
    Public Function GetFlaggedLineItemIDs(dt As DataTable) As List(Of Integer)
        Dim lstIDs As New List(Of Integer)
        If dt Is Nothing OrElse Not dt.Columns.Contains("DeleteFlag") OrElse Not dt.Columns.Contains("ID") Then
            Return lstIDs
        End If
        For Each dr As DataRow In dt.Rows
            ' Deleted rows are skipped because reading their current values throws. A flagged row
            ' whose ID cannot be read adds 0 to the list.
            If dr.RowState <> DataRowState.Deleted AndAlso Globals.SafeGetBln(dr("DeleteFlag"), False) Then
                lstIDs.Add(Globals.SafeGetInt(dr("ID"), 0))
            End If
        Next
        Return lstIDs
    End Function

End Module
