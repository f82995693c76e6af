Imports System.Data
Imports System.Net
Imports System.Windows
Imports System.Windows.Data

Public Class UtilityFunctions

    ''' <summary>
    ''' Checks if the CollectionViewSource is a valid object
    ''' </summary>
    ''' <param name="o">The source/sender object</param>
    ''' <returns>true, if the parameter object is valid, otherwise false is returned</returns>
    Public Shared Function IsValidViewSource(ByVal o As CollectionViewSource, Optional ByVal bCheckCurrentItem As Boolean = True) As Boolean

        ' False for a missing source, a missing view, or no current item. The last check is
        ' skipped when bCheckCurrentItem is False.
        If o Is Nothing OrElse o.View Is Nothing OrElse (bCheckCurrentItem AndAlso o.View.CurrentItem Is Nothing) Then Return False
        Return True

    End Function

    ''' <summary>
    '''     IsDataSetEmpty function
    ''' </summary>
    Public Shared Function IsDatasetEmpty(ds As DataSet) As Boolean
        Dim dt As DataTable

        ' No tables counts as empty. So does any single table without rows, even if other tables
        ' have rows.
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then
            Return True
        End If

        For Each dt In ds.Tables
            If dt.Rows.Count = 0 Then
                Return True
            End If
        Next dt

        Return False
    End Function

    ''' <summary>
    ''' Selects an item from the ComboBox.ItemsSource collection by looking up the itemsource columnname VALUE 
    ''' and moving the collection view's current item to the first match. 
    ''' Syntax:
    ''' <![CDATA[ CommonHelper.SelectCurrentItemByValue(cmbCollection, "AccH", acc) ]]>
    ''' </summary>
    ''' <param name="srcCollection">The ComboBox.ItemsSource, which is an instance of the CollectionViewSource</param>
    ''' <param name="srcColumnName">The column name in the CollectionViewSource which should match the second parameter's value</param>
    ''' <param name="key">Filter values to find a match in the CollectionViewSource based on srcColumnName</param>
    ''' <remarks>The columnname should contain a single value in the collectionview to match for, not a list of values.
    ''' When a match is found in the CollectionViewSource's view, the view's current item is changed.</remarks>
    Public Shared Sub SelectCurrentItemByValue(srcCollection As CollectionViewSource, ByVal srcColumnName As String, ByVal key As String, Optional bSetFirst As Boolean = False)
        Dim i As Integer = -1
        Dim bFound As Boolean = False

        ' A Nothing or empty column name or key does nothing at all, not even the bSetFirst move.
        If Not srcCollection Is Nothing AndAlso Not srcCollection.Source Is Nothing AndAlso Not srcColumnName Is Nothing AndAlso srcColumnName <> "" AndAlso Not key Is Nothing AndAlso key <> "" Then
            ' i counts rows of a copy of the source table, so the view must list rows in the same
            ' order for the position to point at the same item.
            Dim v As DataView = New DataView(srcCollection.Source)
            Dim dt As DataTable = v.ToTable()

            ' Check if any column exists with the given column name. No need to mv the CollectionViewSource's View to first position
            ' if the required columnname was not found in the columns collection
            If dt.Columns.Contains(srcColumnName) Then
                For Each dtr As DataRow In dt.Rows
                    i += 1

                    If SafeGet(dtr(srcColumnName), "") = key Then
                        srcCollection.View.MoveCurrentToPosition(i)
                        bFound = True
                        ' Only the first matching row is selected.
                        Exit For
                    End If
                Next
            End If

            If bFound = False Then
                ' With no match, or when the column does not exist, the current item is kept
                ' unless bSetFirst is set.
                If bSetFirst Then
                    srcCollection.View.MoveCurrentToFirst()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Iterates the list, getting each item as a string from a string list or a string array
    ''' </summary>
    ''' <param name="inputList">Containing string values
    ''' Should be a Generic.List(Of String), an ArrayList or an Array of String (String[])
    ''' </param>
    ''' <param name="brackets">Optionally surrounds the list items with [,],(,) accordingly
    ''' For any other value, all brackets are removed.
    ''' </param>
    ''' <param name="delimiter">Optional, every list item will be delimited by this value.
    ''' Delimits list items with optional delimiter character/string. 
    ''' When no delimiter is provided, ", " is used (comma followed by a space)</param>
    ''' <returns>Returns the string built from the list.
    ''' Empty string is returned when all input parameters are omitted; generics list(of string) is empty
    ''' </returns>
    Public Shared Function BuildStringFromList(ByVal inputList As Object, Optional ByVal brackets As String = "", Optional ByVal delimiter As String = ", ") As String

        Dim sBuild As String = ""
        Dim sStart As String = ""
        Dim sEnd As String = ""
        Dim iCount As Integer
        Dim t As Type

        ' Either bracket of a pair selects that pair. Any other value, including "", gives no
        ' brackets.
        Select Case brackets
            Case "[", "]"
                sStart = "["
                sEnd = "]"
            Case "(", ")"
                sStart = "("
                sEnd = ")"
            Case Else
        End Select

        If Not inputList Is Nothing Then
            t = inputList.GetType()

            ' Only these exact types are counted. Any other type leaves iCount at 0, so an empty
            ' string is returned.
            If t Is GetType(List(Of String)) OrElse t Is GetType(ArrayList) Then
                iCount = inputList.Count
            ElseIf t Is GetType(String()) Then
                iCount = inputList.Length
            End If

            For i As Integer = 0 To iCount - 1

                ' Len of Nothing is 0, so both Nothing and "" items are written as "<empty
                ' value>".
                If Len(inputList(i)) < 1 Then
                    ' prevent null reference exceptions when data comes from EXCEL
                    sBuild = sBuild & sStart & "<empty value>" & sEnd
                Else
                    sBuild = sBuild & sStart & inputList(i) & sEnd
                End If

                ' The delimiter goes only between items. For example {"a","b"} with "(" gives
                ' "(a), (b)".
                If i < iCount - 1 Then
                    sBuild = sBuild & delimiter
                End If
            Next
        End If

        Return sBuild
    End Function

    ''' <summary>
    ''' Checks if the specified Internet/Intranet URL exists.
    ''' </summary>
    ''' <param name="sURL">A valid URL address</param>
    ''' <returns>Retuns true if the Internet/Intranet URL exists</returns>
    Public Shared Function URLExists(ByVal sURL As String) As Boolean

        Dim response As HttpWebResponse = Nothing
        ' This is outside the Try, so a Nothing, malformed or non-HTTP address throws to the
        ' caller instead of returning False.
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(sURL), HttpWebRequest)
        request.Method = "HEAD"
        ' HEAD fetches only headers. Redirects are not followed, so a 3xx answer counts as
        ' existing.
        request.AllowAutoRedirect = False

        Try
            response = DirectCast(request.GetResponse(), HttpWebResponse)
        Catch ex As Exception
            Return False
        Finally
            ' Runs even after Return False. Closing the response releases its connection.
            If response IsNot Nothing Then
                response.Close()
            End If
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing when the filter matches zero or several rows, or when the filter cannot be
    ''' evaluated.
    ''' </summary>
    Public Shared Function SafeGetRow(ByVal dt As DataTable, ByVal sFilter As String) As DataRow
        Dim rowRet As DataRow = Nothing
        Dim arrRows As DataRow()

        If dt IsNot Nothing Then
            Try
                arrRows = dt.Select(sFilter)
                If arrRows.Length = 1 Then
                    rowRet = arrRows(0)
                End If
            Catch ex As Exception
            End Try
        End If
        Return rowRet
    End Function

    ''' <summary>
    ''' Every row that the filter selects; none when the table is Nothing or the filter cannot be
    ''' evaluated.
    ''' </summary>
    Public Shared Function SafeGetRows(ByVal dt As DataTable, ByVal sFilter As String) As DataRow()
        If dt IsNot Nothing Then
            Try
                Return dt.Select(sFilter)
            Catch ex As Exception
            End Try
        End If
        Return New DataRow() {}
    End Function

    ''' <summary>
    ''' Runs the query over an OLE DB connection and returns its result as a new DataSet.
    ''' </summary>
    Public Shared Function FillDataSet(ByVal sQuery As String, ByVal sConnection As String) As DataSet
        Dim ds As New DataSet()
        Using da As New System.Data.OleDb.OleDbDataAdapter(sQuery, sConnection)
            da.Fill(ds)
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' Deletes the file when it exists.
    ''' </summary>
    Public Shared Sub DeleteFile(ByVal sPath As String)
        If Not String.IsNullOrEmpty(sPath) AndAlso IO.File.Exists(sPath) Then IO.File.Delete(sPath)
    End Sub
End Class
