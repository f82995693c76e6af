' Takes its EmailSupportViewModel from DataContext once the panel loads, lets that view model
' close the window through RequestClose, and cancels any close attempt while the view model's
' state is Sending.
Imports System.Windows

Class EmailSupportForm

    Protected MyEmailSupportViewModel As EmailSupportViewModel

    Private Sub StackPanel_Loaded(sender As Object, e As RoutedEventArgs)

        If MyEmailSupportViewModel Is Nothing Then
            SetResourceVariables()
        End If
    End Sub

    Public Sub SetResourceVariables()
        MyEmailSupportViewModel = DirectCast(DataContext, EmailSupportViewModel)
        AddHandler MyEmailSupportViewModel.RequestClose, AddressOf CloseView
    End Sub

    Private Sub Window_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If MyEmailSupportViewModel.CurrentState = EmailSupportViewModel.FormState.Sending Then
            e.Cancel = True
        End If

    End Sub

    Sub CloseView()
        Me.Close()
    End Sub

End Class
