Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports GalaSoft.MvvmLight.Messaging

''' <summary>
''' Interaction logic for ucTUPerformance.xaml
''' This UserControl displays the TUPerformanceScreen. It loads and shows the project schedule items and the results of the TU Model calculation.
''' </summary>
Partial Public Class ucTUPerformance
    'Locally scoped reference to the TU Data
    Protected WithEvents TUDataDataSet As TUDataDataSet
    'Declare the View Model as a Protected variable to make it available to the Saved Layouts Class
    Protected MyTUViewModel As TUPerformanceViewModel
    Dim strMaxCFM As String = ""
    Dim strMinCFM As String = ""
    Dim strReheatCFM As String = ""

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Sub SetResourceVariables()
        '*** REFERENCE THE RESOURCE DICTIONARIES IN THE UserControl ***
        MyTUViewModel = FindResource("TUPerformanceViewModel")
    End Sub

    Private Sub ucTUPerformance_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        If DesignerProperties.GetIsInDesignMode(Me) = False Then
            '*** REFERENCE THE RESOURCE DICTIONARIES IN THE UserControl ***
            TUDataDataSet = FindResource("TUDataDataSet")

            'Register the ShowChartPopup Message
            Messenger.Default.Unregister(Of ShowChartPopup)(Me, AddressOf HandleShowChartPopup)
            ' Unregister first because Loaded fires again each time the control re-enters the
            ' tree; registering twice would toggle the popup twice per message and cancel it out.
            Messenger.Default.Register(Of ShowChartPopup)(Me, AddressOf HandleShowChartPopup)

            'Add the Content Control if it is not loaded
            If ScheduleUC.Parent IsNot Nothing Then CType(ScheduleUC.Parent, ContentControl).Content = Nothing
            ' An element can have only one parent, so the shared ScheduleUC is detached from its
            ' previous ContentControl before it is placed here.
            ScheduleContentControl.Content = ScheduleUC
            ScheduleUC.SetSelectedTabTU()
            ScheduleUC.EnableResizeGrid = True
            ScheduleUC.SetDataGridsHeight(250)
            ScheduleUC.LoadedInSelectionScreen = True 'Line added to restore the selected line item in the terminal schedule
        End If

        ' The view model is looked up only on the first load; later loads keep the same instance.
        If MyTUViewModel Is Nothing Then
            SetResourceVariables()

            If MyTUViewModel.LoadingScreen Then
                MyTUViewModel.LoadingScreen = False
            End If
        End If

        ValidateVisibleTextboxes()

    End Sub


    Private Sub ucTUPerformance_Unloaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Unloaded
    End Sub

    Private Sub ValidateVisibleTextboxes()
        ValidationHelper.ReMarkInvalid(Me)
    End Sub

    Private Sub chkOpenScheduleMenu_Clicked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles chkOpenScheduleMenu.Click
        ' An indeterminate (Nothing) check state takes the Else branch and hides the schedule.
        If chkOpenScheduleMenu.IsChecked Then
            ' DataContext is late-bound, so it must expose OpenScheduleMenu at runtime.
            Me.DataContext.OpenScheduleMenu = True
            ScheduleContentControl.Visibility = Visibility.Visible
        Else
            Me.DataContext.OpenScheduleMenu = False
            ScheduleContentControl.Visibility = Visibility.Collapsed
        End If
    End Sub

#Region "Popup Handling Methods"

    Private Sub btnChartPopup_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' Toggle the Popup open/close
        ChartPopup.IsOpen = Not (ChartPopup.IsOpen)

        ' Now send a message that the Fan Curve chart is visible
        Messenger.Default.Send(New ShowFanCurveChart(ChartPopup.IsOpen, ChartSources.SelectionScreen, 0))
    End Sub

    Private Sub HandleShowChartPopup(ByVal msg As ShowChartPopup)
        ' Toggle the Popup if the message asks for it
        If msg.ToggleVisibility = True Then
            ' The message below reports the resulting IsOpen state whether or not a toggle
            ' happened.
            ChartPopup.IsOpen = Not (ChartPopup.IsOpen)
        End If

        ' Now send a message that the Fan Curve chart is visible
        Messenger.Default.Send(New ShowFanCurveChart(ChartPopup.IsOpen, ChartSources.AutoResultsGrid, msg.LineItemID))
    End Sub

#End Region

End Class
