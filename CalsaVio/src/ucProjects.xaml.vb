' Code-behind for the projects control that focuses the project name box, has the
' ProjectsViewModel from its resources check for unsaved changes on unload or app close, and shows
' the current month when a date picker's calendar opens.
Imports System.Windows
Imports System.Windows.Controls
Imports GalaSoft.MvvmLight.Messaging

Public Class ucProjects

    '#####################################################################
    '# Create new project
    '#####################################################################
    Public Sub CreateNewProjectClicked()
        txtProjectName.Focus()
    End Sub

    Private Sub ucProjects_Unloaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Unloaded
        ' The view model is found by its resource key, so renaming that key breaks this lookup.
        Dim model As ProjectsViewModel = DirectCast(Resources("ProjectsViewModel"), ProjectsViewModel)
        model.DoCheckModified()
    End Sub

    ''' <summary>
    ''' Be sure to prompt/save before closing
    ''' </summary>
    Public Sub HandleAppClosing()
        Dim model As ProjectsViewModel = DirectCast(Resources("ProjectsViewModel"), ProjectsViewModel)
        model.DoCheckModified()
    End Sub

    ''' <summary>
    ''' Fix for showing current date
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DatePicker_CalendarOpened(sender As Object, e As RoutedEventArgs)
        Dim dp As DatePicker = DirectCast(sender, DatePicker)
        If dp IsNot Nothing Then
            ' This changes only the month shown in the calendar; the selected date stays as it
            ' was.
            dp.DisplayDate = Now
        End If
    End Sub

End Class
