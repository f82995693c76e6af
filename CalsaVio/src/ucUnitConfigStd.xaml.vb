''' <summary>
''' Clears each of the three airflow textboxes when it gains focus, so a new value can be typed, and
''' keeps its previous text in the matching field. On losing focus, a box left empty gets that saved
''' text back, unless the saved text was itself empty; any text the user typed is kept. Each restore
''' reads the value saved by the same box's GotFocus.
''' </summary>
Class ucUnitConfigStd
    ''' <summary>
    ''' Each field holds one box's text from before focus; it is empty until that box first gains
    ''' focus.
    ''' </summary>
    Private strMaxCFM As String = ""
    Private strMinCFM As String = ""
    Private strReheatCFM As String = ""

    Private Sub txtMaxAirFlow_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtMaxAirFlow.GotFocus
        Dim txtMaxAirFlow As System.Windows.Controls.TextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        ' The text must be saved before it is cleared; the other order would store an empty
        ' string.
        strMaxCFM = txtMaxAirFlow.Text
        txtMaxAirFlow.Text = String.Empty
    End Sub

    Private Sub txtMaxAirFlow_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtMaxAirFlow.LostFocus
        Dim txtMaxAirFlow As System.Windows.Controls.TextBox
        txtMaxAirFlow = DirectCast(sender, System.Windows.Controls.TextBox)
        ' Both conditions must hold: with 1200 saved, a blank box shows 1200 again, while a typed
        ' 900 stays 900.
        If (txtMaxAirFlow.Text = String.Empty) And (strMaxCFM <> String.Empty) Then
            txtMaxAirFlow.Text = strMaxCFM
        End If
    End Sub

    Private Sub txtMinAirFlow_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtMinAirFlow.GotFocus
        Dim txtMinAirFlow As System.Windows.Controls.TextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        strMinCFM = txtMinAirFlow.Text
        txtMinAirFlow.Text = String.Empty
    End Sub

    Private Sub txtMinAirFlow_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtMinAirFlow.LostFocus
        Dim txtMinAirFlow As System.Windows.Controls.TextBox
        txtMinAirFlow = DirectCast(sender, System.Windows.Controls.TextBox)
        If (txtMinAirFlow.Text = String.Empty) And (strMinCFM <> String.Empty) Then
            txtMinAirFlow.Text = strMinCFM
        End If
    End Sub

    Private Sub txtReheatAirFlow_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtReheatAirFlow.GotFocus
        Dim txtReheatAirFlow As System.Windows.Controls.TextBox = DirectCast(sender, System.Windows.Controls.TextBox)
        strReheatCFM = txtReheatAirFlow.Text
        txtReheatAirFlow.Text = String.Empty
    End Sub

    Private Sub txtReheatAirFlow_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtReheatAirFlow.LostFocus
        Dim txtReheatAirFlow As System.Windows.Controls.TextBox
        txtReheatAirFlow = DirectCast(sender, System.Windows.Controls.TextBox)
        ' A box that was blank before focus stays blank, because nothing non-empty was saved.
        If (txtReheatAirFlow.Text = String.Empty) And (strReheatCFM <> String.Empty) Then
            txtReheatAirFlow.Text = strReheatCFM
        End If
    End Sub
End Class
