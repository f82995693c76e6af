' Backs a popup where the user picks one calculated coil result per coil type. Callers fill
' ResultsDict keyed by coil type and then call LoadResults, which binds key 1 to HWCoilViewSource
' and key 2 to CCoilViewSource. When a checkbox cell is clicked, SetSelectedCell clears that grid,
' checks the clicked cell and marks its row item as Selected, so selection through it leaves at
' most one selected result per grid. FinishedSelectingResults then compares the number of selected
' results with the number of non-empty result arrays.
Imports System.Linq
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command
Imports GalaSoft.MvvmLight.Messaging
Public Class CoilPopupViewModel
    Inherits ViewModelBase
    Protected _HWCoilViewSource As Data.CollectionViewSource
    Public Property HWCoilViewSource() As Data.CollectionViewSource
        Get
            Return _HWCoilViewSource
        End Get
        Set(ByVal value As Data.CollectionViewSource)
            _HWCoilViewSource = value
            RaisePropertyChanged("HWCoilViewSource")
        End Set
    End Property

    Protected _CCoilViewSource As Data.CollectionViewSource
    Public Property CCoilViewSource() As Data.CollectionViewSource
        Get
            Return _CCoilViewSource
        End Get
        Set(ByVal value As Data.CollectionViewSource)
            _CCoilViewSource = value
            RaisePropertyChanged("CCoilViewSource")
        End Set
    End Property

    Public ScheduleMetadata As ScheduleFieldMetaData
    ''' <summary>
    ''' Maps short schedule field names to result property names, for example "LWT" to "LwtWater";
    ''' it is filled once during construction.
    ''' </summary>
    Public FieldConverter As Dictionary(Of String, String)

    ''' <summary>
    ''' Result arrays keyed by coil type; this setter raises no change notification, so the grids
    ''' only see new contents after LoadResults.
    ''' </summary>
    Private _ResultsDict As Dictionary(Of Integer, CoilCalcResults())
    Public Property ResultsDict() As Dictionary(Of Integer, CoilCalcResults())
        Get
            Return _ResultsDict
        End Get
        Set(ByVal value As Dictionary(Of Integer, CoilCalcResults()))
            _ResultsDict = value

        End Set
    End Property

    ''' <summary>
    ''' The visibility and title setters below notify only when the value changes, while the view
    ''' source setters above notify on every assignment.
    ''' </summary>
    Protected _Grid1Visibility As Windows.Visibility
    Public Property Grid1Visibility() As Windows.Visibility
        Get
            Return _Grid1Visibility
        End Get
        Set(ByVal value As Windows.Visibility)
            If _Grid1Visibility <> value Then
                _Grid1Visibility = value
                RaisePropertyChanged("Grid1Visibility")
            End If
        End Set
    End Property

    Protected _Grid2Visibility As Windows.Visibility
    Public Property Grid2Visibility() As Windows.Visibility
        Get
            Return _Grid2Visibility
        End Get
        Set(ByVal value As Windows.Visibility)
            If _Grid2Visibility <> value Then
                _Grid2Visibility = value
                RaisePropertyChanged("Grid2Visibility")
            End If
        End Set
    End Property

    Protected _Grid1Title As String
    Public Property Grid1Title() As String
        Get
            Return _Grid1Title
        End Get
        Set(ByVal value As String)
            If _Grid1Title <> value Then
                _Grid1Title = value
                RaisePropertyChanged("Grid1Title")
            End If
        End Set
    End Property

    Protected _Grid2Title As String
    Public Property Grid2Title() As String
        Get
            Return _Grid2Title
        End Get
        Set(ByVal value As String)
            If _Grid2Title <> value Then
                _Grid2Title = value
                RaisePropertyChanged("Grid2Title")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both view sources exist before any results arrive, and both grids start collapsed.
    ''' </summary>
    Public Sub New()
        ResultsDict = New Dictionary(Of Integer, CoilCalcResults())
        HWCoilViewSource = New Data.CollectionViewSource
        CCoilViewSource = New Data.CollectionViewSource
        Grid1Visibility = Windows.Visibility.Collapsed
        Grid2Visibility = Windows.Visibility.Collapsed
        PopulateFieldConverter()
    End Sub

    Private Sub PopulateFieldConverter()
        FieldConverter = New Dictionary(Of String, String)
        FieldConverter.Add("LAT", "LAT")
        FieldConverter.Add("LWT", "LwtWater")
        FieldConverter.Add("WPD", "WpdWater")
        FieldConverter.Add("APD", "ApdWater")
        FieldConverter.Add("FluidFlow", "GpmWater")

        ' Construction also fills the ScheduleFields table and wraps it in ScheduleMetadata, so a
        ' database failure here propagates out of the constructor.
        Dim sfa = New ScheduleFieldsDatasetTableAdapters.ScheduleFieldsTableAdapter
        Dim sfds = New CalsaVio.ScheduleFieldsDataset
        sfa.Fill(sfds.ScheduleFields)

        ScheduleMetadata = New ScheduleFieldMetaData(sfds.ScheduleFields)
    End Sub

    Public Sub LoadResults()

        ' Example: keys {1, 3} bind key 1 to HWCoilViewSource and ignore 3, leaving
        ' CCoilViewSource with whatever source it had before.
        Dim coilTypes = ResultsDict.Keys.ToArray

        For Each t In coilTypes
            Select Case t
                Case 1
                    HWCoilViewSource.Source = ResultsDict(t)
                    RaisePropertyChanged("HWCoilViewSource")
                Case 2
                    CCoilViewSource.Source = ResultsDict(t)
                    RaisePropertyChanged("CCoilViewSource")
                Case Else

            End Select
        Next t

    End Sub

    ''' <summary>
    ''' Returns True only when at least one array is non-empty and the selected results across all
    ''' arrays equal the number of such arrays. Example: two non-empty arrays with one selected row
    ''' each give 2 = 2 and True; one selection gives 2 against 1 and False. Null arrays count
    ''' toward neither total.
    ''' </summary>
    Public Function FinishedSelectingResults() As Boolean
        Dim finished As Boolean = False
        Dim numberOfGrids As Integer = 0
        Dim selectedRowCount As Integer = 0
        Dim coilTypes = ResultsDict.Keys.ToArray
        For Each t In coilTypes
            Dim result = ResultsDict(t)
            If result IsNot Nothing AndAlso result.Length > 0 Then
                numberOfGrids += 1
            End If
        Next

        For Each t In coilTypes
            Dim selectedRows = ResultsDict(t)
            If selectedRows IsNot Nothing Then
                For Each r In selectedRows
                    If r.Selected Then
                        selectedRowCount += 1
                    End If
                Next
            End If
        Next

        If numberOfGrids > 0 AndAlso numberOfGrids = selectedRowCount Then
            finished = True
        End If

        Return finished
    End Function

    Public Sub SetSelectedCell(sender As Object, grid As Controls.DataGrid)
        ' CType throws if sender is not a DataGridCell; a cell whose content is not a CheckBox
        ' leaves everything unchanged.
        Dim selectedCell As Controls.DataGridCell = CType(sender, Controls.DataGridCell)

        If selectedCell IsNot Nothing Then
            Dim selectedRow As Controls.DataGridRow
            Dim check = TryCast(selectedCell.Content, Controls.CheckBox)
            If check IsNot Nothing Then
                ' Clearing first keeps one checked row per grid, which the count in
                ' FinishedSelectingResults relies on.
                UncheckAllCells(grid)
                check.IsChecked = True

                selectedRow = GetDataGridRowFromCell(selectedCell)

                'set result selected to true
                If selectedRow IsNot Nothing Then
                    ' Item is late-bound here, so the bound object must expose a writable Selected
                    ' member.
                    selectedRow.Item.Selected = True
                End If
            End If
        End If
    End Sub

    Private Sub UncheckAllCells(grid As Controls.DataGrid)
        Dim rows = GetDataGridRows(grid)

        ' Each realized row's item is deselected, and the CheckBox in its first column is cleared
        ' when present.
        For i = 0 To rows.Count - 1
            Dim drow = rows(i)
            drow.Item.Selected = False
            Dim selectedColumn As Controls.DataGridCell = grid.GetCell(drow, 0)
            If selectedColumn IsNot Nothing Then
                Dim check = TryCast(selectedColumn.Content, Controls.CheckBox)
                If check IsNot Nothing Then
                    check.IsChecked = False
                End If
            End If
        Next
    End Sub

    Public Function GetDataGridRowFromCell(ByVal gridCell As Controls.DataGridCell) As Controls.DataGridRow
        Dim gridRow As Controls.DataGridRow = Nothing
        Try
            ' Reads the cell's RowOwner property through the reflection helper; any exception is
            ' swallowed and Nothing is returned, which the caller checks.
            gridRow = TryCast(CalsaVio.ReflectionFunctions.GetPropertyObject(gridCell, "RowOwner"), Controls.DataGridRow)

        Catch ex As Exception

        End Try

        Return gridRow
    End Function

    Public Function GetDataGridRows(ByVal grid As Controls.DataGrid) As List(Of Controls.DataGridRow)
        Dim rows As New List(Of Controls.DataGridRow)
        Dim items As IEnumerable = grid.ItemsSource
        ' Returns Nothing rather than an empty list when the grid has no ItemsSource.
        If (items Is Nothing) Then Return Nothing
        For Each item In items
            Dim row As Controls.DataGridRow = TryCast(grid.ItemContainerGenerator.ContainerFromItem(item), Controls.DataGridRow)
            ' A virtualized grid may have no container for an off-screen item; updating layout and
            ' scrolling the item into view forces one, and items still without a row are left out.
            If row Is Nothing Then
                grid.UpdateLayout()
                grid.ScrollIntoView(item)
                row = TryCast(grid.ItemContainerGenerator.ContainerFromItem(item), Controls.DataGridRow)
            End If
            If row IsNot Nothing Then rows.Add(row)
        Next
        Return rows
    End Function


End Class
