' Code-behind for a view-management control that creates its own ManageViewsViewModel, gives it a
' callback that closes the hosting window, and keeps selected list entries in view. On load each
' of the three lists scrolls to its selection. The schedule-types list also takes focus then, and
' the views list takes focus and scrolls whenever its selection changes.
Imports System.Windows
Imports System.Windows.Controls
Imports GalaSoft.MvvmLight
Public Class ucManageViews
    Protected vm As ManageViewsViewModel

    Public Sub New()
        InitializeComponent()

        ' The view model is made here, before ScheduleViewModel.ManageViews sends the
        ' ManageViewsUpdateMessage it must receive. Close shuts the window holding this control.
        vm = New ManageViewsViewModel
        vm.CloseMyView = Sub()
                             Dim win As Window = Window.GetWindow(Me)
                             ' Window.GetWindow gives Nothing when the control is not inside a
                             ' window, so the callback then does nothing.
                             If win IsNot Nothing Then win.Close()
                         End Sub
        Me.DataContext = vm
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Brings the selected item of each of the three lists into view.
        If (lbAvailableColumns.SelectedItems.Count > 0) Then lbAvailableColumns.ScrollIntoView(lbAvailableColumns.SelectedItem)
        If (lbScheduleTypes.SelectedItems.Count > 0) Then lbScheduleTypes.ScrollIntoView(lbScheduleTypes.SelectedItem)
        If (lbViews.SelectedItems.Count > 0) Then lbViews.ScrollIntoView(lbViews.SelectedItem)
    End Sub

    Private Sub lbScheduleTypes_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles lbScheduleTypes.Loaded
        If Me.lbScheduleTypes.SelectedItems.Count > 0 Then
            Me.lbScheduleTypes.Focus()
            Me.lbScheduleTypes.ScrollIntoView(Me.lbScheduleTypes.SelectedItem)
        End If
    End Sub

    Private Sub lbViews_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles lbViews.SelectionChanged
        If Me.lbViews.SelectedItems.Count > 0 Then
            Dim currentView As Object = lbViews.SelectedItem
            Me.lbViews.Focus()
            Me.lbViews.ScrollIntoView(currentView)
        End If
    End Sub

End Class
