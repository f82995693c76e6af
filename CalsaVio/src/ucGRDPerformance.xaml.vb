' Code-behind for a WPF performance view that hosts a schedule control, a chart popup and an
' output grid. On load it subscribes to two Messenger messages, whose handlers show or hide groups
' of columns, and moves the schedule control into its own content host. The button and checkbox
' handlers change properties on the DataContext, which is resolved late-bound at run time, and
' update the matching local visibility at the same time. Grid selection changes go back out as a
' message carrying the selected DataRows, so state enters and leaves this view through the
' Messenger rather than through direct calls.
Imports System.ComponentModel
Imports GalaSoft.MvvmLight.Messaging
Imports System.Windows
Imports System.Windows.Controls
Public Class ucGRDPerformance

#Region "Events"

#Region "Load Events"
    Private Sub ucGRDPerformance_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded

        ' Skipping this in design mode keeps the designer from registering recipients or moving
        ' the schedule control.
        If (Not DesignerProperties.GetIsInDesignMode(Me)) Then

            'display the throw columns if necessary
            Messenger.Default.Register(Of HideThrowColumnsMessage)(Me, AddressOf HideThrowColumns)

            'Display the ADPI columns if necessary
            Messenger.Default.Register(Of HideADPIColumnsMessage)(Me, AddressOf HideADPIColumns)

            ' An element can have only one parent, so the schedule control is first detached from
            ' the ContentControl that held it before it is placed here. The DirectCast assumes
            ' that earlier parent is a ContentControl.
            If (ScheduleUC.Parent IsNot Nothing) Then
                DirectCast((ScheduleUC.Parent), ContentControl).Content = Nothing
            End If

            ScheduleContentControl.Content = ScheduleUC
            ScheduleUC.SetSelectedTabGRD()
            ScheduleUC.EnableResizeGrid = True
            ScheduleUC.SetDataGridsHeight(250)
            ScheduleUC.LoadedInSelectionScreen = True

        End If

    End Sub
#End Region

#Region "Unload Event"
    Private Sub ucGRDPerformance_Unloaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Unloaded
    End Sub
#End Region

#Region "Chart events"
    ''' <summary>
    ''' Opening the popup and setting the view model's chart visibility happen together, and closing
    ''' reverses both.
    ''' </summary>
    Private Sub btnChartPopup_Click(sender As Object, e As RoutedEventArgs)
        ChartPopup.IsOpen = True
        ' The view model draws the chart only while it is visible.
        DataContext.SoundChartVisibility = Visibility.Visible
    End Sub

    Private Sub btnCloseChart(sender As Object, e As RoutedEventArgs)
        ChartPopup.IsOpen = False
        DataContext.SoundChartVisibility = Visibility.Collapsed
    End Sub
#End Region


    Private Sub chkOpenScheduleMenu_Clicked(sender As Object, e As RoutedEventArgs) Handles chkOpenScheduleMenu.Click
        ' The view model flag and the schedule host's visibility are kept in step, and unchecking
        ' collapses the host.
        If chkOpenScheduleMenu.IsChecked Then
            DataContext.OpenScheduleMenu = True
            ScheduleContentControl.Visibility = Visibility.Visible
        Else
            DataContext.OpenScheduleMenu = False
            ScheduleContentControl.Visibility = Visibility.Collapsed
        End If
    End Sub

#End Region

#Region "Methods"
    ''' <summary>
    ''' Each throw's H, M and L columns show only when that throw is visible and separate throws are
    ''' on. The All column needs the throw visible and throw levels on. For example, Throw2Visible
    ''' true, SeparateThrowsVisible false and ThrowLevelsVisible true hide Throw2's H, M and L
    ''' columns but show Throw2AllCol.
    ''' </summary>
    Private Sub HideThrowColumns(o As HideThrowColumnsMessage)
        If o.Throw1Visible AndAlso o.SeparateThrowsVisible Then
            'show
            Throw1HCol.Visibility = Visibility.Visible
            Throw1MCol.Visibility = Visibility.Visible
            Throw1LCol.Visibility = Visibility.Visible
        Else
            'hide
            Throw1HCol.Visibility = Visibility.Hidden
            Throw1MCol.Visibility = Visibility.Hidden
            Throw1LCol.Visibility = Visibility.Hidden
        End If

        If o.Throw2Visible AndAlso o.SeparateThrowsVisible Then
            Throw2HCol.Visibility = Visibility.Visible
            Throw2MCol.Visibility = Visibility.Visible
            Throw2LCol.Visibility = Visibility.Visible
        Else
            'hide
            Throw2HCol.Visibility = Visibility.Hidden
            Throw2MCol.Visibility = Visibility.Hidden
            Throw2LCol.Visibility = Visibility.Hidden
        End If

        If o.Throw3Visible AndAlso o.SeparateThrowsVisible Then
            Throw3HCol.Visibility = Visibility.Visible
            Throw3MCol.Visibility = Visibility.Visible
            Throw3LCol.Visibility = Visibility.Visible
        Else
            'hide
            Throw3HCol.Visibility = Visibility.Hidden
            Throw3MCol.Visibility = Visibility.Hidden
            Throw3LCol.Visibility = Visibility.Hidden
        End If

        If o.Throw4Visible AndAlso o.SeparateThrowsVisible Then
            Throw4HCol.Visibility = Visibility.Visible
            Throw4MCol.Visibility = Visibility.Visible
            Throw4LCol.Visibility = Visibility.Visible
        Else
            'hide
            Throw4HCol.Visibility = Visibility.Hidden
            Throw4MCol.Visibility = Visibility.Hidden
            Throw4LCol.Visibility = Visibility.Hidden
        End If

        ' Only throws 1 and 2 have an All column, so the levels flag affects no other throws.
        If o.Throw1Visible AndAlso o.ThrowLevelsVisible Then
            'show
            Throw1AllCol.Visibility = Visibility.Visible
        Else
            'hide
            Throw1AllCol.Visibility = Visibility.Hidden
        End If

        If o.Throw2Visible AndAlso o.ThrowLevelsVisible Then
            Throw2AllCol.Visibility = Visibility.Visible

        Else
            'hide
            Throw2AllCol.Visibility = Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Each direction flag shows or hides its cool, heat and ratio displays as one group.
    ''' </summary>
    Private Sub HideADPIColumns(o As HideADPIColumnsMessage)
        If o.Direction1Visible Then
            ADPICool1Display.Visibility = Visibility.Visible
            ADPIHeat1Display.Visibility = Visibility.Visible
            TLRatio1.Visibility = Visibility.Visible
        Else
            ADPICool1Display.Visibility = Visibility.Hidden
            ADPIHeat1Display.Visibility = Visibility.Hidden
            TLRatio1.Visibility = Visibility.Hidden
        End If

        If o.Direction2Visible Then
            ADPICool2Display.Visibility = Visibility.Visible
            ADPIHeat2Display.Visibility = Visibility.Visible
            TLRatio2.Visibility = Visibility.Visible
        Else
            ADPICool2Display.Visibility = Visibility.Hidden
            ADPIHeat2Display.Visibility = Visibility.Hidden
            TLRatio2.Visibility = Visibility.Hidden
        End If
    End Sub
#End Region

#Region "Grid Events"

    Private Sub GRDOutputDataGrid_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim SelectedItems As New List(Of DataRow)
        If (GRDOutputDataGrid.SelectedItems IsNot Nothing) AndAlso (GRDOutputDataGrid.SelectedItems.Count > 0) Then
            ' Every selected item is cast to DataRowView, so the grid's items must be DataRowView
            ' rows, or this loop throws.
            For Each selectedRowView As DataRowView In GRDOutputDataGrid.SelectedItems
                SelectedItems.Add(selectedRowView.Row)
            Next
        End If
        ' The message is sent even when the list is empty, so receivers also learn that the
        ' selection was cleared.
        Messenger.Default.Send(Of GRDGridSelectionChanged)(New GRDGridSelectionChanged(SelectedItems))
    End Sub
#End Region
End Class
