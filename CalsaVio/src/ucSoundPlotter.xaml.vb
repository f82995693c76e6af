' Selects a text box's whole content when it gains keyboard focus, and broadcasts a recalculation
' request whenever a bound text box pushes a value to its source.
Imports System.Windows.Controls
Imports GalaSoft.MvvmLight.Messaging
Public Class ucSoundPlotter
    Inherits UserControl

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub TextBox_GotKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    Private Sub TextBox_SourceUpdated(ByVal sender As Object, ByVal e As System.Windows.Data.DataTransferEventArgs)
        ' Any recipient registered with the default messenger for this message type receives it.
        Messenger.Default.Send(Of RecalculateSoundPlotResults)(New RecalculateSoundPlotResults)

    End Sub
End Class
