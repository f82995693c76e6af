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

    ''' <summary>
    ''' Opens the attenuation calculator with the terminal unit's maximum primary airflow, which
    ''' the button carries in its Tag from the screen's view model.
    ''' </summary>
    Private Sub btnAttenuationCalculator_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim calcWindow As New AttenuationCalculatorWindow(SafeGetInt(btnAttenuationCalculator.Tag, 0))
        calcWindow.Owner = System.Windows.Window.GetWindow(Me)
        calcWindow.ShowDialog()
    End Sub
End Class
