' When the control loads, ValidationHelper.ReMarkInvalid re-marks the invalid fields it holds.
Partial Public Class ucHWCoil

    Private Sub UserControl_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Call ValidateVisibleTextboxes()
    End Sub

    Private Sub ValidateVisibleTextboxes()
        Call ValidationHelper.ReMarkInvalid(Me)
    End Sub
End Class
