Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports GalaSoft.MvvmLight.Messaging

Partial Public Class ucSLPerformance
    Inherits UserControl

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ucSLPerformance" /> class.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Loaded can fire each time this control re-enters the visual tree, so the shared schedule
    ''' control is re-homed here every time.
    ''' </summary>
    Private Sub ucSLPerformance_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        If (DesignerProperties.GetIsInDesignMode(Me)) Then Return

        'show or hide the output columns the view model names (Capacity only in Auto)
        Messenger.Default.Unregister(Of ShowOutputColumnsMessage)(Me, AddressOf ShowOutputColumns)
        Messenger.Default.Register(Of ShowOutputColumnsMessage)(Me, AddressOf ShowOutputColumns)

        'NOTE: client side MUST use the global schedule user control because for some reason I am causing 2 object of the
        'schedule user control to exist.  Because of this, proper performance data is not getting shared between the
        'performance and schedule controls.

        'remove the schedule user control from the konva content control (since it was getting loaded in the konva user control)
        If SharedViews.ScheduleUC.Parent IsNot Nothing Then
            ' A WPF element can have only one parent, so the shared schedule control must be
            ' detached before it is assigned below. This cast assumes its current parent is a
            ' ContentControl.
            CType(SharedViews.ScheduleUC.Parent, ContentControl).Content = Nothing
        End If

        'add the schedule user control to this user controls content control
        ScheduleContentControl.Content = SharedViews.ScheduleUC

        'set the selected tab in the schedule user control to the SL tab
        SharedViews.ScheduleUC.SetSelectedTabSL()

        'set the enable resize flag so that the performance data grid resizes with the window
        SharedViews.ScheduleUC.EnableResizeGrid = True


        'set datagrid height
        SharedViews.ScheduleUC.SetDataGridsHeight(250)


        'set the loaded flag in the selected schedule user control
        SharedViews.ScheduleUC.LoadedInSelectionScreen = True

        'set the performance calculation method on the first load only, so a later load keeps "Auto" (Used to display the add to schedule button in the performance data grid context menu)
        If String.IsNullOrEmpty(CType(Me.DataContext, SLPerformanceViewModel).PerfCalculationMethod) Then CType(Me.DataContext, SLPerformanceViewModel).PerfCalculationMethod = "Selection"

    End Sub

    Private Sub ucSLPerformance_Unloaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Unloaded

    End Sub


    Private Sub ShowOutputColumns(o As ShowOutputColumnsMessage)
        CapacityColumn.Visibility = If(o.Columns("CAPACITY"), Visibility.Visible, Visibility.Collapsed)
    End Sub

    Private Sub btnChartPopup_Click(sender As Object, e As RoutedEventArgs)
        ' With StaysOpen set, the popup stays open until the Close button is clicked.
        ChartPopup.IsOpen = True
    End Sub

    Private Sub btnCloseChart(sender As Object, e As RoutedEventArgs)
        ChartPopup.IsOpen = False
    End Sub

    Private Sub chkOpenScheduleMenu_Clicked(sender As Object, e As RoutedEventArgs) Handles chkOpenScheduleMenu.Click

        'tell the VM to update the schedule menu property
        If chkOpenScheduleMenu.IsChecked Then
            ' Late-bound call: the DataContext must expose OpenScheduleMenu at run time. A null
            ' IsChecked takes the Else branch.
            CType(Me.DataContext, Object).OpenScheduleMenu = True

            ScheduleContentControl.Visibility = Visibility.Visible
        Else
            CType(Me.DataContext, Object).OpenScheduleMenu = False
            ScheduleContentControl.Visibility = Visibility.Collapsed
        End If

    End Sub

End Class
