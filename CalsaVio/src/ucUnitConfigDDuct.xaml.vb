''' <summary>
''' Clears the maximum and minimum airflow boxes when they gain focus, saving their prior text in
''' fields. On losing focus, it puts that text back if the box was left blank.
''' </summary>
Public Class ucUnitConfigDDuct

    ''' <summary>
    ''' Maximum airflow text captured on focus, kept until the next focus event.
    ''' </summary>
    Dim strMaxCFM As String = ""
    Dim strMinCFM As String = ""
    Dim strReheatCFM As String = ""

    Private Sub txtMaxAirFlow_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtMaxAirFlow.GotFocus
        Dim myTextBox As TextBox
        myTextBox = sender
        strMaxCFM = myTextBox.Text
        myTextBox.Text = String.Empty
    End Sub

    Private Sub txtMaxAirFlow_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtMaxAirFlow.LostFocus
        Dim myTextBox As TextBox
        myTextBox = sender
        ' The saved text comes back only if nothing was typed. For example, if "500" was saved and
        ' the box is left empty, it shows "500" again; any typed entry stays.
        If myTextBox.Text = String.Empty And strMaxCFM <> String.Empty Then
            myTextBox.Text = strMaxCFM
        End If
    End Sub


    Private Sub txtMinAirFlow_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtMinAirFlow.GotFocus
        Dim myTextBox As TextBox
        myTextBox = sender
        strMinCFM = myTextBox.Text
        myTextBox.Text = String.Empty
    End Sub

    Private Sub txtMinAirFlow_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtMinAirFlow.LostFocus
        Dim myTextBox As TextBox
        myTextBox = sender
        If myTextBox.Text = String.Empty And strMinCFM <> String.Empty Then
            myTextBox.Text = strMinCFM
        End If
    End Sub
End Class
