' A progress window bound to a ProgressWindowViewModel that closes only once MyDialogResult has
' left None, because Closing is cancelled until then. OK sets Yes and closes. Cancel either asks
' the view model to stop tracking a named process or sets No and closes. The constructor makes the
' application's main window the owner unless the main window is itself this type.
Imports System.Windows
Public Class ucProgressWindow
    Public Property MyDialogResult As MessageBoxResult

    Public Sub New(vm As ProgressWindowViewModel, ByVal sTitle As String)
        InitializeComponent()

        Me.DataContext = vm
        MyDialogResult = Windows.MessageBoxResult.None

        Me.Title = sTitle


        pbProgress.Value = 0

        If Application.Current.MainWindow.GetType Is Me.GetType Then
            'Do not set main window as parent
        Else
            Try
                Me.Owner = Application.Current.MainWindow
            Catch ex As Exception
                'Catch exception as it is unimportant for function
            End Try
        End If

        ShowButtons(True)
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim vm As ProgressWindowViewModel = DataContext
        If vm Is Nothing Then Return

        ' With a process name, Cancel only asks the view model to stop, and the window stays open
        ' because MyDialogResult is still None.
        If Not String.IsNullOrEmpty(vm.ProcessName) Then
            vm.CancelTracking()
        Else
            MyDialogResult = Windows.MessageBoxResult.No
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        MyDialogResult = Windows.MessageBoxResult.Yes
        Me.Close()
    End Sub

    Private Sub Window_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If MyDialogResult = Windows.MessageBoxResult.None Then
            e.Cancel = True
        End If
    End Sub

    Public Sub ShowButtons(Optional ByVal bShowOK As Boolean = True, Optional ByVal bShowCancel As Boolean = True)
        ' Hidden rather than Collapsed keeps each button's layout space.
        btnOK.Visibility = If(bShowOK, Visibility.Visible, Visibility.Hidden)
        btnCancel.Visibility = If(bShowCancel, Visibility.Visible, Visibility.Hidden)
    End Sub

    Public Sub SetCompactSize()
        txtMessage2.Visibility = Visibility.Collapsed
        Me.Height = 125
    End Sub
End Class
