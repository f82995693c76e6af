''' <summary>
''' UserControl_Loaded passes this control to ValidationHelper.ReMarkInvalid through a private
''' helper method.
''' </summary>
Class ucCoolingCoil

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
        Me.ValidateVisibleTextboxes()
    End Sub

    Private Sub ValidateVisibleTextboxes()
        Call ValidationHelper.ReMarkInvalid(Me)
    End Sub

End Class
