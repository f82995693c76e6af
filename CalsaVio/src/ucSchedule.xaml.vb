' Code-behind for a WPF user control that shows four schedule data grids (TU, GRD, SL and
' calculation results) on a tab control, working with a ScheduleViewModel taken from the control's
' resources. As each grid auto-generates its columns, per-field metadata hides bookkeeping
' columns, attaches a UnitConverter and builds a two-line header in imperial or metric units. Row
' checkboxes write a DeleteFlag into the bound DataRowView and keep a select-all box in step. The
' delete buttons turn the flagged rows into an ID list, run an OleDb DELETE against the matching
' table and then ask the view model to reload. The selected tab is mirrored into the global
' gSelectedScheduleTab, which the delete handler reads, and export, chart and error requests go
' out as MVVM Light Messenger messages.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Messaging
Imports System.Collections.ObjectModel
Imports System.Windows.Data
Imports System.Text
Imports System.Data.OleDb

Public Class ucSchedule

#Region " Variables "

#Region " Properties "

    ''' <summary>
    ''' Resolved lazily from the "ScheduleViewModel" resource by SetResourceVariables. Every handler
    ''' that uses it checks for Nothing first, because column generation and clicks may arrive
    ''' before Loaded has run.
    ''' </summary>
    Protected WithEvents MyScheduleViewModel As ScheduleViewModel

    ''' <summary>
    ''' Gate for SetDataGridsHeight: while False, height requests from the hosting screen are
    ''' ignored and the grids keep their layout height.
    ''' </summary>
    Public EnableResizeGrid As Boolean = False

    'When true, the DataGridColumns come from AppDataGridSettings DB Table
    Public LoadedInSelectionScreen As Boolean = False

    ''' <summary>
    ''' Cached copy of the project's metric setting, refreshed from gCurrentProject on each Loaded;
    ''' the column handlers read the project setting directly rather than this field.
    ''' </summary>
    Protected m_Metric As Boolean = False

    'We need to keep track of the Position where left button click happened
    'in the grids. If we use the usual mouse capture events then they interfere
    'with the datagrid selection and copy/paste. So we track the position
    'and make sure the mouse doesnt move beyond a threshold when a Drag Drop
    'operation starts
    Protected m_HitTest As HitTestResult

    'Name of column in the schedule datagrid containing the checkbox to selectfor delete.
    Private DeleteFlagColumn As String = "DeleteFlag"


#End Region '#Region " Properties " 

#End Region '#Region " Variables " 

#Region " Subroutines "

#Region " Standard - New, Load etc... "

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' FindResource searches the element's resource chain and throws if the key is not found, so
    ''' this relies on the XAML declaring the ScheduleViewModel resource.
    ''' </summary>
    Public Sub SetResourceVariables()
        Me.MyScheduleViewModel = CType(Me.FindResource("ScheduleViewModel"), ScheduleViewModel)
    End Sub

    ''' <summary>
    ''' Loaded can fire more than once in WPF, for example when the control is removed and re-added,
    ''' so every step here is written to be repeatable.
    ''' </summary>
    Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Skipped in the designer, so design time never touches gCurrentProject or the global
        ' schedule-menu flag.
        If Not System.ComponentModel.DesignerProperties.GetIsInDesignMode(Me) Then
            If Me.MyScheduleViewModel Is Nothing Then SetResourceVariables()

            ' Either way m_Metric ends equal to the project's current metric setting.
            If m_Metric <> gCurrentProject.Defaults.IsMetric Then
                m_Metric = gCurrentProject.Defaults.IsMetric
            End If

            ' An index of -1 means no tab is selected yet; forcing 0 shows the TU tab, and
            ' ScheduleTabControl_SelectionChanged then copies that index into
            ' gSelectedScheduleTab.
            If Me.ScheduleTabControl.SelectedIndex = -1 Then
                Me.ScheduleTabControl.SelectedIndex = 0
            End If

            ' When the control is reached from the schedule menu, the manage panel is shown and
            ' the tab control is pushed down 30 units to make room for it; otherwise the panel
            ' collapses and the margin returns to zero.
            If bScheduleMenuSelected Then
                Me.pnlManageSchedule.Visibility = Visibility.Visible
                Me.ScheduleTabControl.Margin = New Thickness(0, 30, 0, 0)
            Else
                Me.pnlManageSchedule.Visibility = Visibility.Collapsed
                Me.ScheduleTabControl.Margin = New Thickness(0, 0, 0, 0)
            End If
        End If

        ' Placed outside the design-mode block, so the flag reaches the view model whenever one is
        ' already set, including on later loads after the host has changed
        ' LoadedInSelectionScreen.
        If MyScheduleViewModel IsNot Nothing Then
            MyScheduleViewModel.LoadedInSelectionScreen = LoadedInSelectionScreen
        End If
    End Sub

    ''' <summary>
    ''' The four tab setters follow the fixed index order TU = 0, GRD = 1, SL = 2, results = 3, the
    ''' same order the delete and export handlers use. They also write the global directly, matching
    ''' what the SelectionChanged handler stores.
    ''' </summary>
    Public Sub SetSelectedTabTU()
        Me.ScheduleTabControl.SelectedIndex = 0
        gSelectedScheduleTab = 0
    End Sub
    Public Sub SetSelectedTabGRD()
        Me.ScheduleTabControl.SelectedIndex = 1
        gSelectedScheduleTab = 1
    End Sub
    Public Sub SetSelectedTabSL()
        Me.ScheduleTabControl.SelectedIndex = 2
        gSelectedScheduleTab = 2
    End Sub
    Public Sub SetSelectedTabResults()
        Me.ScheduleTabControl.SelectedIndex = 3
        gSelectedScheduleTab = 3
    End Sub

    ''' <summary>
    ''' When markers appear on the screen to change size of the datagrid, the schedule screen passes the 
    ''' necessary height
    ''' </summary>
    ''' <param name="nHeight"></param>
    ''' <remarks></remarks>
    Public Sub SetDataGridsHeight(ByVal nHeight As Integer)
        ' All four grids get the same height, so the layout stays the same when the user switches
        ' tabs.
        If EnableResizeGrid Then
            Me.GRDMasterScheduleDataGrid.Height = nHeight
            Me.TUMasterScheduleDataGrid.Height = nHeight
            Me.SLMasterScheduleDataGrid.Height = nHeight
            Me.CalcResultsDataGrid.Height = nHeight
        End If
    End Sub

#End Region '#Region " Standard - New, Load etc... " 

#Region " UI Events "

    ''' <summary>
    ''' Called once for each generated column while the grid binds. At this point the header is
    ''' still the data column name, which serves as the metadata lookup key before the header object
    ''' is replaced.
    ''' </summary>
    Private Sub TUMasterScheduleDataGrid_AutoGeneratingColumn(ByVal sender As System.Object, ByVal e As System.Windows.Controls.DataGridAutoGeneratingColumnEventArgs) Handles TUMasterScheduleDataGrid.AutoGeneratingColumn
        If Me.MyScheduleViewModel Is Nothing Then SetResourceVariables()

        ' ID, DeleteFlag and Expr-prefixed columns stay in the bound data, where the checkbox and
        ' delete code read them, but are not shown.
        If e.Column.Header.ToString = "ID" Then e.Column.Visibility = Windows.Visibility.Hidden
        If e.Column.Header.ToString = "DeleteFlag" Then e.Column.Visibility = Visibility.Hidden
        If e.Column.Header.ToString.StartsWith("Expr") Then e.Column.Visibility = Visibility.Hidden

        ' Refills the shared ScheduleMetaData for this field under the "TU" schedule key. An empty
        ' FieldLabel afterwards means the field has no metadata, so the column keeps its raw name
        ' and default binding.
        Me.MyScheduleViewModel.ScheduleMetaData.GetMetaData(e.Column.Header.ToString, "TU")

        If Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel <> "" Then
            ' Values are converted only when the project is metric and the field has an imperial
            ' unit. A metric project with a unitless field falls to the Else branch, as does every
            ' field in an imperial project.
            If gCurrentProject.Defaults.IsMetric = True AndAlso Me.MyScheduleViewModel.ScheduleMetaData.UoMIMperial <> "" Then
                ' Assumes the generated column is a DataGridTextColumn with a Binding; if a field
                ' with a label is generated as any other column type, this cast throws.
                Dim myBinding As Binding = CType(CType(e.Column, DataGridTextColumn).Binding, Binding)
                ' GetMetaData refills the same ScheduleMetaData object for each column, so the
                ' converter is handed the DeepCopy result rather than the shared object that keeps
                ' changing.
                myBinding.Converter = New UnitConverter(Me.MyScheduleViewModel.ScheduleMetaData.DeepCopy)
                ' The converter receives the imperial-to-metric formula as its parameter, and
                ' StringFormat then formats the converted value for display.
                myBinding.ConverterParameter = Me.MyScheduleViewModel.ScheduleMetaData.ImperialToMetricFormula
                myBinding.StringFormat = Me.MyScheduleViewModel.ScheduleMetaData.StringFormatMetric

                ' The header becomes a two-line stack: the field label on top, the metric unit
                ' label below in a smaller font, and the metadata tooltip on the whole header when
                ' one exists.
                Dim DataGridHeader As New StackPanel
                Dim spFieldLabel As New TextBlock
                Dim spUOM As New TextBlock
                spFieldLabel.Text = Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel
                spFieldLabel.TextAlignment = TextAlignment.Center
                spUOM.Text = Me.MyScheduleViewModel.ScheduleMetaData.UoMLabelMetric
                spUOM.TextAlignment = TextAlignment.Center
                spUOM.FontSize = 10
                DataGridHeader.Children.Add(spFieldLabel)
                DataGridHeader.Children.Add(spUOM)
                If Not String.IsNullOrEmpty(Me.MyScheduleViewModel.ScheduleMetaData.TooltipText) Then
                    DataGridHeader.ToolTip = Me.MyScheduleViewModel.ScheduleMetaData.TooltipText.Substring(0)
                End If
                e.Column.Header = DataGridHeader
            Else
                ' Imperial display still routes values through a converter built from the same
                ' metadata copy, but without a formula parameter or format string, and it shows
                ' the imperial unit label under the field name.
                Dim myBinding As Binding = CType(CType(e.Column, DataGridTextColumn).Binding, Binding)
                myBinding.Converter = New UnitConverter(Me.MyScheduleViewModel.ScheduleMetaData.DeepCopy)

                Dim DataGridHeader As New StackPanel
                Dim spFieldLabel As New TextBlock
                Dim spUOM As New TextBlock
                spFieldLabel.Text = Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel
                spFieldLabel.TextAlignment = TextAlignment.Center
                spUOM.Text = Me.MyScheduleViewModel.ScheduleMetaData.UoMLabelImperial
                spUOM.TextAlignment = TextAlignment.Center
                spUOM.FontSize = 10
                DataGridHeader.Children.Add(spFieldLabel)
                DataGridHeader.Children.Add(spUOM)
                If Not String.IsNullOrEmpty(Me.MyScheduleViewModel.ScheduleMetaData.TooltipText) Then
                    DataGridHeader.ToolTip = Me.MyScheduleViewModel.ScheduleMetaData.TooltipText.Substring(0)
                End If
                e.Column.Header = DataGridHeader
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same column handling as the TU grid, except that metadata is looked up under the "GRD"
    ''' schedule key.
    ''' </summary>
    Private Sub GRDMasterScheduleDataGrid_AutoGeneratingColumn(ByVal sender As System.Object, ByVal e As System.Windows.Controls.DataGridAutoGeneratingColumnEventArgs) Handles GRDMasterScheduleDataGrid.AutoGeneratingColumn
        If Me.MyScheduleViewModel Is Nothing Then SetResourceVariables()

        If e.Column.Header.ToString = "ID" Then e.Column.Visibility = Windows.Visibility.Hidden
        If e.Column.Header.ToString = "DeleteFlag" Then e.Column.Visibility = Visibility.Hidden
        If e.Column.Header.ToString.StartsWith("Expr") Then e.Column.Visibility = Visibility.Hidden

        ' The "GRD" key selects this grid's labels, units and formulas, which can differ from TU's
        ' for a field of the same name.
        Me.MyScheduleViewModel.ScheduleMetaData.GetMetaData(e.Column.Header.ToString, "GRD")

        If Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel <> "" Then
            If gCurrentProject.Defaults.IsMetric = True AndAlso Me.MyScheduleViewModel.ScheduleMetaData.UoMIMperial <> "" Then
                Dim myBinding As Binding = CType(CType(e.Column, DataGridTextColumn).Binding, Binding)
                myBinding.Converter = New UnitConverter(Me.MyScheduleViewModel.ScheduleMetaData.DeepCopy)
                myBinding.ConverterParameter = Me.MyScheduleViewModel.ScheduleMetaData.ImperialToMetricFormula
                myBinding.StringFormat = Me.MyScheduleViewModel.ScheduleMetaData.StringFormatMetric

                Dim DataGridHeader As New StackPanel
                Dim spFieldLabel As New TextBlock
                Dim spUOM As New TextBlock
                spFieldLabel.Text = Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel
                spFieldLabel.TextAlignment = TextAlignment.Center
                spUOM.Text = Me.MyScheduleViewModel.ScheduleMetaData.UoMLabelMetric
                spUOM.TextAlignment = TextAlignment.Center
                spUOM.FontSize = 10
                DataGridHeader.Children.Add(spFieldLabel)
                DataGridHeader.Children.Add(spUOM)
                If Not String.IsNullOrEmpty(Me.MyScheduleViewModel.ScheduleMetaData.TooltipText) Then
                    DataGridHeader.ToolTip = Me.MyScheduleViewModel.ScheduleMetaData.TooltipText.Substring(0)
                End If
                e.Column.Header = DataGridHeader
            Else
                Dim myBinding As Binding = CType(CType(e.Column, DataGridTextColumn).Binding, Binding)
                myBinding.Converter = New UnitConverter(Me.MyScheduleViewModel.ScheduleMetaData.DeepCopy)

                Dim DataGridHeader As New StackPanel
                Dim spFieldLabel As New TextBlock
                Dim spUOM As New TextBlock
                spFieldLabel.Text = Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel
                spFieldLabel.TextAlignment = TextAlignment.Center
                spUOM.Text = Me.MyScheduleViewModel.ScheduleMetaData.UoMLabelImperial
                spUOM.TextAlignment = TextAlignment.Center
                spUOM.FontSize = 10
                DataGridHeader.Children.Add(spFieldLabel)
                DataGridHeader.Children.Add(spUOM)
                If Not String.IsNullOrEmpty(Me.MyScheduleViewModel.ScheduleMetaData.TooltipText) Then
                    DataGridHeader.ToolTip = Me.MyScheduleViewModel.ScheduleMetaData.TooltipText.Substring(0)
                End If
                e.Column.Header = DataGridHeader
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same column handling as the TU grid, except that metadata is looked up under the "SL"
    ''' schedule key.
    ''' </summary>
    Private Sub SLMasterScheduleDataGrid_AutoGeneratingColumn(ByVal sender As System.Object, ByVal e As System.Windows.Controls.DataGridAutoGeneratingColumnEventArgs) Handles SLMasterScheduleDataGrid.AutoGeneratingColumn
        If Me.MyScheduleViewModel Is Nothing Then SetResourceVariables()

        If e.Column.Header.ToString = "ID" Then e.Column.Visibility = Windows.Visibility.Hidden
        If e.Column.Header.ToString = "DeleteFlag" Then e.Column.Visibility = Visibility.Hidden
        If e.Column.Header.ToString.StartsWith("Expr") Then e.Column.Visibility = Visibility.Hidden

        Me.MyScheduleViewModel.ScheduleMetaData.GetMetaData(e.Column.Header.ToString, "SL")

        If Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel <> "" Then
            If gCurrentProject.Defaults.IsMetric = True AndAlso Me.MyScheduleViewModel.ScheduleMetaData.UoMIMperial <> "" Then
                Dim myBinding As Binding = CType(CType(e.Column, DataGridTextColumn).Binding, Binding)
                myBinding.Converter = New UnitConverter(Me.MyScheduleViewModel.ScheduleMetaData.DeepCopy)
                myBinding.ConverterParameter = Me.MyScheduleViewModel.ScheduleMetaData.ImperialToMetricFormula
                myBinding.StringFormat = Me.MyScheduleViewModel.ScheduleMetaData.StringFormatMetric

                Dim DataGridHeader As New StackPanel
                Dim spFieldLabel As New TextBlock
                Dim spUOM As New TextBlock
                spFieldLabel.Text = Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel
                spFieldLabel.TextAlignment = TextAlignment.Center
                spUOM.Text = Me.MyScheduleViewModel.ScheduleMetaData.UoMLabelMetric
                spUOM.TextAlignment = TextAlignment.Center
                spUOM.FontSize = 10
                DataGridHeader.Children.Add(spFieldLabel)
                DataGridHeader.Children.Add(spUOM)
                If Not String.IsNullOrEmpty(Me.MyScheduleViewModel.ScheduleMetaData.TooltipText) Then
                    DataGridHeader.ToolTip = Me.MyScheduleViewModel.ScheduleMetaData.TooltipText.Substring(0)
                End If
                e.Column.Header = DataGridHeader
            Else
                Dim myBinding As Binding = CType(CType(e.Column, DataGridTextColumn).Binding, Binding)
                myBinding.Converter = New UnitConverter(Me.MyScheduleViewModel.ScheduleMetaData.DeepCopy)

                Dim DataGridHeader As New StackPanel
                Dim spFieldLabel As New TextBlock
                Dim spUOM As New TextBlock
                spFieldLabel.Text = Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel
                spFieldLabel.TextAlignment = TextAlignment.Center
                spUOM.Text = Me.MyScheduleViewModel.ScheduleMetaData.UoMLabelImperial
                spUOM.TextAlignment = TextAlignment.Center
                spUOM.FontSize = 10
                DataGridHeader.Children.Add(spFieldLabel)
                DataGridHeader.Children.Add(spUOM)
                If Not String.IsNullOrEmpty(Me.MyScheduleViewModel.ScheduleMetaData.TooltipText) Then
                    DataGridHeader.ToolTip = Me.MyScheduleViewModel.ScheduleMetaData.TooltipText.Substring(0)
                End If
                e.Column.Header = DataGridHeader
            End If
        End If
    End Sub

    ''' <summary>
    ''' Here visibility comes from the view model's CalcResultsDisplayedColumns list rather than
    ''' fixed names. Metadata is read under the "TU" key, so result columns share the TU labels,
    ''' units and conversions.
    ''' </summary>
    Private Sub CalcResultsScheduleDataGrid_AutoGeneratingColumn(ByVal sender As System.Object, ByVal e As System.Windows.Controls.DataGridAutoGeneratingColumnEventArgs) Handles CalcResultsDataGrid.AutoGeneratingColumn
        If MyScheduleViewModel Is Nothing Then SetResourceVariables()

        If MyScheduleViewModel.CalcResultsDisplayedColumns.Contains(e.Column.Header.ToString) Then
            e.Column.Visibility = Visibility.Visible
        Else
            e.Column.Visibility = Visibility.Hidden
        End If

        ' Applied after the list check, so Expr columns and any column whose name contains
        ' DeleteFlag stay hidden even when the list names them.
        If e.Column.Header.ToString.StartsWith("Expr") Then e.Column.Visibility = Visibility.Hidden
        If e.Column.Header.ToString.Contains("DeleteFlag") Then e.Column.Visibility = Visibility.Hidden

        MyScheduleViewModel.ScheduleMetaData.GetMetaData(e.Column.Header.ToString, "TU")

        If Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel <> "" Then
            If gCurrentProject.Defaults.IsMetric = True AndAlso Me.MyScheduleViewModel.ScheduleMetaData.UoMIMperial <> "" Then
                Dim myBinding As Binding = CType(CType(e.Column, DataGridTextColumn).Binding, Binding)
                myBinding.Converter = New UnitConverter(Me.MyScheduleViewModel.ScheduleMetaData.DeepCopy)
                myBinding.ConverterParameter = Me.MyScheduleViewModel.ScheduleMetaData.ImperialToMetricFormula
                myBinding.StringFormat = Me.MyScheduleViewModel.ScheduleMetaData.StringFormatMetric

                Dim DataGridHeader As New StackPanel
                Dim spFieldLabel As New TextBlock
                Dim spUOM As New TextBlock
                spFieldLabel.Text = Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel
                spFieldLabel.TextAlignment = TextAlignment.Center
                spUOM.Text = Me.MyScheduleViewModel.ScheduleMetaData.UoMLabelMetric
                spUOM.TextAlignment = TextAlignment.Center
                spUOM.FontSize = 10
                DataGridHeader.Children.Add(spFieldLabel)
                DataGridHeader.Children.Add(spUOM)
                If Not String.IsNullOrEmpty(Me.MyScheduleViewModel.ScheduleMetaData.TooltipText) Then
                    DataGridHeader.ToolTip = Me.MyScheduleViewModel.ScheduleMetaData.TooltipText.Substring(0)
                End If
                e.Column.Header = DataGridHeader
            Else
                Dim myBinding As Binding = CType(CType(e.Column, DataGridTextColumn).Binding, Binding)
                myBinding.Converter = New UnitConverter(Me.MyScheduleViewModel.ScheduleMetaData.DeepCopy)

                Dim DataGridHeader As New StackPanel
                Dim spFieldLabel As New TextBlock
                Dim spUOM As New TextBlock
                spFieldLabel.Text = Me.MyScheduleViewModel.ScheduleMetaData.FieldLabel
                spFieldLabel.TextAlignment = TextAlignment.Center
                spUOM.Text = Me.MyScheduleViewModel.ScheduleMetaData.UoMLabelImperial
                spUOM.TextAlignment = TextAlignment.Center
                spUOM.FontSize = 10
                DataGridHeader.Children.Add(spFieldLabel)
                DataGridHeader.Children.Add(spUOM)
                If Not String.IsNullOrEmpty(Me.MyScheduleViewModel.ScheduleMetaData.TooltipText) Then
                    DataGridHeader.ToolTip = Me.MyScheduleViewModel.ScheduleMetaData.TooltipText.Substring(0)
                End If
                e.Column.Header = DataGridHeader
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the checkbox is checked/unchecked for the grid, update the underlying data object for the grid for the row
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkSelectGRD_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim chk As CheckBox = CType(sender, CheckBox)
        ' The row comes from the clicked checkbox's own data context, so it does not rely on the
        ' click having selected that row first.
        Dim drv As DataRowView = TryCast(chk.DataContext, DataRowView)
        If drv IsNot Nothing Then
            'First Update underlying data object
            drv.Row(DeleteFlagColumn) = chk.IsChecked
            'Then get DataGrid Rows to check value is transfered to Grid model
            Dim dgRows As List(Of DataGridRow) = GetDataGridRows(GRDMasterScheduleDataGrid)
            ' Flags are recounted across every realized row instead of keeping a running total, so
            ' the select-all box matches the data even after SelectAllRows or earlier clicks
            ' changed it.
            Dim nSelectCount As Integer = 0
            Dim nDeselect As Integer = 0
            For Each row In dgRows
                If row IsNot Nothing Then
                    'Prevent Getting Sentinals
                    If Not TypeComparison.IsSentinelObject(row.Item) Then
                        If SafeGetBln(row.Item(DeleteFlagColumn), False) Then
                            nSelectCount += 1
                        Else
                            nDeselect += 1
                        End If
                    End If
                End If

            Next

            ' Select-all is ticked only when the flagged count equals the item count. For example,
            ' 5 items with 5 flagged gives checked, and unticking one row gives 4 of 5, which
            ' clears it. Items whose row could not be generated still count in Items.Count but
            ' never in the flagged total.
            If nSelectCount = GRDMasterScheduleDataGrid.Items.Count Then
                Me.chkSelectAllGRD.IsChecked = True
            Else
                Me.chkSelectAllGRD.IsChecked = False
            End If
        End If

    End Sub

    Private Sub chkSelectAllGRD_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        SelectAllRows(sender, GRDMasterScheduleDataGrid)
    End Sub

    ''' <summary>
    ''' Same flow as chkSelectGRD_Click, applied to the TU grid and its select-all box; the row
    ''' again comes from the checkbox's DataContext.
    ''' </summary>
    Private Sub chkSelectTU_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim drv As DataRowView = TryCast(chk.DataContext, DataRowView)
        If drv IsNot Nothing Then
            'First Update underlying data object
            drv.Row(DeleteFlagColumn) = chk.IsChecked
            'Then get DataGrid Rows to check value is transfered to Grid model
            Dim dgRows As List(Of DataGridRow) = GetDataGridRows(TUMasterScheduleDataGrid)
            Dim nSelectCount As Integer = 0
            Dim nDeselect As Integer = 0
            For Each row In dgRows
                If row IsNot Nothing Then
                    'Prevent Getting Sentinals
                    If Not TypeComparison.IsSentinelObject(row.Item) Then
                        If SafeGetBln(row.Item(DeleteFlagColumn), False) Then
                            nSelectCount += 1
                        Else
                            nDeselect += 1
                        End If
                    End If
                End If

            Next

            If nSelectCount = TUMasterScheduleDataGrid.Items.Count Then
                Me.chkSelectAllTU.IsChecked = True
            Else
                Me.chkSelectAllTU.IsChecked = False
            End If
        End If
    End Sub

    Private Sub chkSelectAllTU_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        SelectAllRows(sender, TUMasterScheduleDataGrid)
    End Sub

    ''' <summary>
    ''' Same flow as chkSelectGRD_Click, applied to the SL grid and its select-all box.
    ''' </summary>
    Private Sub chkSelectSL_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim drv As DataRowView = TryCast(chk.DataContext, DataRowView)
        If drv IsNot Nothing Then
            'First Update underlying data object
            drv.Row(DeleteFlagColumn) = chk.IsChecked
            'Then get DataGrid Rows to check value is transfered to Grid model
            Dim dgRows As List(Of DataGridRow) = GetDataGridRows(SLMasterScheduleDataGrid)
            Dim nSelectCount As Integer = 0
            Dim nDeselect As Integer = 0
            For Each row In dgRows
                If row IsNot Nothing Then
                    'Prevent Getting Sentinals
                    If Not TypeComparison.IsSentinelObject(row.Item) Then
                        If SafeGetBln(row.Item(DeleteFlagColumn), False) Then
                            nSelectCount += 1
                        Else
                            nDeselect += 1
                        End If
                    End If
                End If

            Next


            If nSelectCount = SLMasterScheduleDataGrid.Items.Count Then
                Me.chkSelectAllSL.IsChecked = True
            Else
                Me.chkSelectAllSL.IsChecked = False
            End If
        End If
    End Sub

    Private Sub chkSelectAllSL_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        SelectAllRows(sender, SLMasterScheduleDataGrid)
    End Sub

    ''' <summary>
    ''' Same flow as chkSelectGRD_Click, applied to the results grid and chkSelectAllResults.
    ''' </summary>
    Private Sub chkSelectResult_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim drv As DataRowView = TryCast(chk.DataContext, DataRowView)
        If drv IsNot Nothing Then
            'First Update underlying data object
            drv.Row(DeleteFlagColumn) = chk.IsChecked
            'Then get DataGrid Rows to check value is transfered to Grid model
            Dim dgRows As List(Of DataGridRow) = GetDataGridRows(CalcResultsDataGrid)
            Dim nSelectCount As Integer = 0
            Dim nDeselect As Integer = 0
            For Each row In dgRows
                If row IsNot Nothing Then
                    'Prevent Getting Sentinals
                    If Not TypeComparison.IsSentinelObject(row.Item) Then
                        If SafeGetBln(row.Item(DeleteFlagColumn), False) Then
                            nSelectCount += 1
                        Else
                            nDeselect += 1
                        End If
                    End If
                End If

            Next


            If nSelectCount = CalcResultsDataGrid.Items.Count Then
                Me.chkSelectAllResults.IsChecked = True
            Else
                Me.chkSelectAllResults.IsChecked = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Takes the row to flag from CalcResultsDataGrid's current selection, while the recount and
    ''' the select-all update use the grid and checkbox passed in.
    ''' </summary>
    Private Sub SelectRow(ByVal grid As DataGrid, ByVal chk As CheckBox, ByVal chkSelectAll As CheckBox)
        Dim drv As DataRowView = TryCast(CType(CalcResultsDataGrid.SelectedItem, DataRowView), DataRowView)
        If drv IsNot Nothing Then
            'First Update underlying data object
            drv.Row(DeleteFlagColumn) = chk.IsChecked
            'Then get DataGrid Rows to check value is transfered to Grid model
            Dim dgRows As List(Of DataGridRow) = GetDataGridRows(grid)
            Dim nSelectCount As Integer = 0
            Dim nDeselect As Integer = 0
            For Each row In dgRows
                If row IsNot Nothing Then
                    'Prevent Getting Sentinals
                    If Not TypeComparison.IsSentinelObject(row.Item) Then
                        If SafeGetBln(row.Item(DeleteFlagColumn), False) Then
                            nSelectCount += 1
                        Else
                            nDeselect += 1
                        End If
                    End If
                End If

            Next


            If nSelectCount = grid.Items.Count Then
                chkSelectAll.IsChecked = True
            Else
                chkSelectAll.IsChecked = False
            End If
        End If
    End Sub

    Private Sub chkSelectAllResults_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        SelectAllRows(sender, CalcResultsDataGrid)
    End Sub

    ''' <summary>
    ''' Applies the select-all box's state to every realized, non-sentinel row through SetCheckbox.
    ''' sender is read late-bound for IsChecked, so it must be a control that exposes that property,
    ''' such as the clicked CheckBox.
    ''' </summary>
    Private Sub SelectAllRows(ByVal sender As Object, ByVal scheduleGrid As DataGrid)

        Dim dgRows As List(Of DataGridRow) = GetDataGridRows(scheduleGrid)
        For Each row As DataGridRow In dgRows
            If row IsNot Nothing Then
                'Prevent Getting Sentinals
                If Not TypeComparison.IsSentinelObject(row.Item) Then
                    ' IsChecked is nullable, and a null (indeterminate) state is not True, so it
                    ' clears the flags just as an unchecked box does.
                    If sender.IsChecked = True Then
                        SetCheckbox(row, True, scheduleGrid)
                    Else
                        SetCheckbox(row, False, scheduleGrid)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gets all DataGridRow objects for the specified DataGrid in a List
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDataGridRows(ByVal grid As DataGrid) As List(Of DataGridRow)
        Dim rows As New List(Of DataGridRow)()
        ' A grid with no ItemsSource yields an empty list rather than an error.
        Dim itemsSource As IEnumerable = grid.ItemsSource
        If Not itemsSource Is Nothing Then
            For Each item As Object In itemsSource
                Dim row As DataGridRow = TryCast(grid.ItemContainerGenerator.ContainerFromItem(item), DataGridRow)
                ' With row virtualization, off-screen items have no container. For each missing
                ' one the grid is laid out and scrolled to that item to force the row to be
                ' generated, then looked up again, which can leave the grid scrolled toward the
                ' last such item.
                If row Is Nothing Then
                    grid.UpdateLayout()
                    grid.ScrollIntoView(item)
                    row = TryCast(grid.ItemContainerGenerator.ContainerFromItem(item), DataGridRow)
                End If
                ' Items that still produce no row are skipped, so the returned list can be shorter
                ' than ItemsSource.
                If row IsNot Nothing Then
                    rows.Add(row)
                End If
            Next
        End If
        Return rows
    End Function

    ''' <summary>
    ''' Writes the delete flag only if the grid has at least one DataGridTemplateColumn, which is
    ''' treated as the checkbox column. The loop exits at the first match, and a grid without one
    ''' leaves the row unchanged.
    ''' </summary>
    Private Sub SetCheckbox(ByVal dgRow As DataGridRow, ByVal bValue As Boolean, ByVal grid As DataGrid)
        ' Rows whose item is not a DataRowView are ignored.
        Dim drv As DataRowView = TryCast(dgRow.Item, DataRowView)
        If drv IsNot Nothing Then
            'Find which index in the grid is a DataGridTemplateColumn. This is the one we want to setup
            Dim i As Integer = 0
            Dim t As Type = GetType(DataGridTemplateColumn)
            For i = 0 To grid.Columns.Count - 1
                If grid.Columns(i).GetType.Equals(t) Then
                    drv.Row(DeleteFlagColumn) = bValue
                    Exit Sub
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Assemble the WHERE clause for the schedule grid and call a database delete Sub
    ''' </summary>
    ''' <param name="newGrid"></param>
    ''' <param name="tableName"></param>
    ''' <remarks></remarks>
    Public Sub DeletedSelectedRows(ByVal newGrid As DataGrid, ByVal tableName As String)
        ' get the DataGridRow objects corresponding to the selected data
        Dim rows As List(Of DataGridRow) = GetDataGridRows(newGrid)

        ' The clause is built from the row flags, not from the grid selection: only rows whose
        ' DeleteFlag reads true add their ID. For example, flagged IDs 4 and 9 give " WHERE ID IN
        ' (4,9)", which DeleteSelectedFromDB turns into "DELETE FROM GRDMasterSchedule WHERE ID IN
        ' (4,9)".
        Dim sb As New System.Text.StringBuilder

        ' first assemble the WHERE clause for DB delete statement, filtering by ColumnID's
        sb.Length = 0
        sb.Append(" WHERE ID IN (")
        Dim count As Integer = 0
        For Each row In rows
            ' find the CheckBox in the DataGridRow
            If row IsNot Nothing Then
                'Prevent Getting Sentinals
                If Not TypeComparison.IsSentinelObject(row.Item) Then
                    If SafeGetBln(row.Item(DeleteFlagColumn), False) = True Then
                        ' count only tells the first ID apart from the rest, so commas go between
                        ' IDs and never before the first; it is not a total of flagged rows.
                        If count = 0 Then
                            sb.Append(SafeGetInt(row.Item("ID"), 0).ToString)
                            count += 1
                        Else
                            sb.Append(",")
                            sb.Append(SafeGetInt(row.Item("ID"), 0).ToString)
                        End If

                    End If
                End If
            End If
        Next
        ' With nothing flagged the result is " WHERE ID IN ()", which DeleteSelectedFromDB
        ' recognises and skips.
        sb.Append(")")
        DeleteSelectedFromDB(sb.ToString, tableName)

    End Sub

    Private Sub DeleteSelectedFromDB(ByVal strWhereClause As String, ByVal strTableName As String)
        ' The table name and clause are joined as they are, so the statement's target is exactly
        ' the string the caller passes, one of the three schedule table names in
        ' btnDeleteSelected_Click.
        Dim strDelete As String = "DELETE FROM " & strTableName & strWhereClause
        'Delete row from the column datagrid
        Dim oleCon As New OleDbConnection(My.Settings.UserDataConnectionString)
        Dim oleDelete As New OleDbCommand(strDelete, oleCon)
        ' The empty-list text signals that no rows were flagged; in that case no connection is
        ' opened and no SQL runs.
        If Not strWhereClause.Contains("ID IN ()") Then
            Try
                oleDelete.Connection.Open()
                oleDelete.ExecuteNonQuery()
            Catch ex As Exception
                'tell the user the delete did not complete
                MessageBox.Show(ex.Message)
                ' A failure to open or execute is shown to the user as the exception message and
                ' then cleared, so control returns normally and btnDeleteSelected_Click still asks
                ' the view model to reload.
                Err.Number = 0
                Err.Clear()
            Finally
                ' Runs whether or not the delete succeeded, closing and disposing the connection
                ' and the command.
                oleCon.Close()
                oleCon.Dispose()
                oleDelete.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three delete buttons. The target grid and table come from
    ''' gSelectedScheduleTab, so the global must match the visible tab, which the SelectionChanged
    ''' handler and the SetSelectedTab methods keep up to date.
    ''' </summary>
    Private Sub btnDeleteSelected_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnDeleteSelectedTU.Click, btnDeleteSelectedGRD.Click, btnDeleteSelectedSL.Click
        'Depending on which tab of the Schedule is active, call the appropriate routine
        If gSelectedScheduleTab = 0 Then
            DeletedSelectedRows(TUMasterScheduleDataGrid, "TUMasterSchedule")
        ElseIf gSelectedScheduleTab = 1 Then
            DeletedSelectedRows(GRDMasterScheduleDataGrid, "GRDMasterSchedule")
        ElseIf gSelectedScheduleTab = 2 Then
            DeletedSelectedRows(SLMasterScheduleDataGrid, "SLMasterSchedule")
        End If
        ' Reloads the schedules and tells the selection screens of the delete.
        If Me.MyScheduleViewModel Is Nothing Then SetResourceVariables()
        ' Runs on every click, even when no row was flagged or the tab index matched none of the
        ' three branches.
        Me.MyScheduleViewModel.DeleteSelected()
    End Sub

    ''' <summary>
    ''' The SelectionChanged routed event also bubbles up from the DataGrids inside the tabs.
    ''' Reading SelectedIndex from the tab control stores the correct tab either way, including 3
    ''' for the results tab, where the delete handler does nothing.
    ''' </summary>
    Private Sub ScheduleTabControl_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles ScheduleTabControl.SelectionChanged
        'Need this to set the sticky value of the selected tab
        gSelectedScheduleTab = ScheduleTabControl.SelectedIndex
    End Sub

    ''' <summary>
    ''' Sends a notification that a specific grid's column ordering has changed
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="gridName"></param>
    ''' <remarks></remarks>
    Private Sub SendGridColumnsChangedMessage(ByVal grid As DataGrid, ByVal gridName As String)
        ' Nothing is sent when the grid has no visible, named columns, so listeners never receive
        ' an empty column list.
        Dim columns() As String = GetLatestColumnArray(grid)
        If columns.Length > 0 Then
            Messenger.Default.Send(Of ScheduleColumnsChanged)(New ScheduleColumnsChanged(gridName, columns))
        End If
    End Sub

    ''' <summary>
    ''' Reads a grid and returns an array containing the datagrid columns in ascending order by DisplayIndex
    ''' </summary>
    ''' <param name="dg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLatestColumnArray(ByVal dg As System.Windows.Controls.DataGrid) As String()
        ' Works slot by slot on DisplayIndex: each visible column's SortMemberPath goes into the
        ' slot for its on-screen position, and empty slots left by hidden or unnamed columns are
        ' dropped. For example, ID (hidden, index 0), Qty (1) and Size (2) give the slots
        ' [Nothing, Qty, Size] and return {Qty, Size}.
        Dim columnArray(-1) As String
        Dim list As New List(Of String)
        If dg IsNot Nothing Then
            ' An exception while reading the columns is swallowed, and any slots filled before it
            ' are still returned.
            Try
                Dim dcs As ObservableCollection(Of DataGridColumn) = dg.Columns
                ReDim columnArray(dcs.Count - 1)
                For Each col As System.Windows.Controls.DataGridColumn In dcs
                    If col.Visibility = Windows.Visibility.Visible Then
                        ' The range check keeps the array write within 0 to Count-1 even if a
                        ' DisplayIndex falls outside it.
                        If col.DisplayIndex >= 0 AndAlso col.DisplayIndex < dcs.Count Then
                            columnArray(col.DisplayIndex) = (col.SortMemberPath)
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
    
            For Each s In columnArray
                If Not String.IsNullOrEmpty(s) Then
                    list.Add(s)
                End If
            Next
        End If
        Return list.ToArray
    End Function

    ''' <summary>
    ''' Export the Master Schedule for the selected tab view to Excel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnExportToExcel.Click
        ' Only tabs 0 to 2 lead to an export; on the results tab scheduleColumns stays Nothing and
        ' no message is sent.
        Dim scheduleType As Integer = Me.ScheduleTabControl.SelectedIndex
        Dim scheduleName As String = String.Empty
        Dim scheduleColumns() As String = Nothing
        Select Case scheduleType
            Case 0
                scheduleName = "TU"
                scheduleColumns = GetLatestColumnArray(Me.TUMasterScheduleDataGrid)

            Case 1
                scheduleName = "GRD"
                scheduleColumns = GetLatestColumnArray(Me.GRDMasterScheduleDataGrid)

            Case 2
                scheduleName = "SL"
                scheduleColumns = GetLatestColumnArray(Me.SLMasterScheduleDataGrid)

        End Select
        If scheduleColumns IsNot Nothing AndAlso scheduleColumns.Length > 0 Then
            ' The export flag is raised on the view model just before the message goes out, and
            ' only when there are columns to export; the message carries the schedule key TU, GRD
            ' or SL with the on-screen column order.
            Me.MyScheduleViewModel.CanExportSchedule = True
            Messenger.Default.Send(Of ExportToExcelMessage)(New ExportToExcelMessage(scheduleName, scheduleColumns))
        End If
    End Sub

    ''' <summary>
    ''' Print out Columns from all three grids for debugging purposes
    ''' </summary>
    ''' <param name="arrColumns"></param>
    ''' <remarks></remarks>
    Private Sub PrintAndCompareColumns(ByVal arrColumns() As String)
        ' Diagnostic only: traces the column list and compares it position by position with a
        ' fixed expected list. A count mismatch is reported on its own, without the per-position
        ' check.
        ProgramTracer.BeginTrace()
        ProgramTracer.TraceOut("Columns = " & String.Join(",", arrColumns))

        Dim arrExpectedColumns() As String = "LineNumber,Quantity,Description,ModelCode,UnitSize,MaxAirflow,MinAirflow,InletSize,FanAirflow,DownStPress,InletStPress,DischargeFanNC,RadiatedPriFanNC,MotorHP,FanMotorVolts,FLA,RowsWater,MBHWater,LAT,GpmWater,EwtWater,LwtWater,WpdWater,MCA,MOP".Split(CChar(","))

        Dim sComp As String = String.Empty
        If arrColumns.Length <> arrExpectedColumns.Length Then
            sComp = sComp & "Column count not equal!" & vbCrLf
        Else
            For i As Integer = 0 To arrColumns.Length - 1
                If arrColumns(i) <> arrExpectedColumns(i) Then
                    sComp = sComp & String.Format("Col idx = {0}, Exp. Column = {1}, Column = {2}", i, arrExpectedColumns(i), arrColumns(i)) & vbCrLf
                End If
            Next
            If String.IsNullOrEmpty(sComp) Then
                sComp = sComp & "Column order and count match expected results!" & vbCrLf
            End If
        End If
        If Not String.IsNullOrEmpty(sComp) Then
            ProgramTracer.TraceOut(sComp)
        End If

        ProgramTracer.EndTrace()
    End Sub


    ''' <summary>
    ''' Shows the chart for the result currently selected in the auto calc results grid (or nothing if no results present)
    ''' </summary>
    ''' <param name="bToggle"></param>
    ''' <remarks></remarks>
    Private Sub HandleShowAutoChart(ByVal bToggle As Boolean)
        ' No chart message is sent when nothing is selected or the selection is not a DataRowView.
        ' The row's ID column supplies the result ID in the message, and bToggle is passed through
        ' unchanged.
        Dim drv As DataRowView = TryCast(CType(CalcResultsDataGrid.SelectedItem, DataRowView), DataRowView)
        If drv IsNot Nothing Then
            ' figure our the TagItem's UniqueID as stored in the database
            Dim resultID As Integer = SafeGetInt(drv("ID"), 0)

            ' notify listeners that the user asked to show the chart for a specific result
            Messenger.Default.Send(Of ShowChartPopup)(New ShowChartPopup(resultID, bToggle))
        End If
    End Sub

    Private Sub CalcResultsDataGrid_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles CalcResultsDataGrid.SelectionChanged
        ' An empty grid sends no chart request, even when its selection changes.
        If CalcResultsDataGrid.Items.Count > 0 Then
            ' update the chart plot if, and only if, the user uses the up/down arrows in the grid
            HandleShowAutoChart(False)
        End If
    End Sub

    Private Sub ShowAutoErrors_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Only raises the message; the calculation errors are shown by whatever subscribes to
        ' ShowCalculationErrorsMessage.
        Messenger.Default.Send(Of ShowCalculationErrorsMessage)(New ShowCalculationErrorsMessage)
    End Sub

    Private Sub HelpLink_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles HelpLink.Click

    End Sub

#End Region '#Region " UI Events " 

#End Region '#Region " Subroutines " 

End Class
