Imports System.Management
Imports System.Timers
Imports System.Windows.Forms
Public Class ucSoundAttenuationFB
    ''' <summary>
    ''' Opens the governing standard document, the same as the SD panel does.
    ''' </summary>
    Private Sub StandardLink_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles StandardLink.Click
        Call Globals.OpenStandardDocument()
    End Sub
End Class
