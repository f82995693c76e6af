' Closes the contact form window when its button is clicked.
Imports System.Windows

Class ContactForm

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
        Me.Close()
    End Sub
End Class
