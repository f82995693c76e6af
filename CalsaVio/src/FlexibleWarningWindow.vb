' Shows a titled message in red or black text, owned by the application's main window.
' MyDialogResult stays None unless btnAccept_Click runs, so callers can tell acceptance from any
' other way of closing.
Imports System.Windows
Imports System.Windows.Media
''' <summary>
''' Interaction logic for FlexibleWarningWindow.xaml
''' </summary>
Public Class FlexibleWarningWindow
    Inherits Window

    Public Property MyDialogResult As MessageBoxResult

    Public Sub New(ByVal sTitle As String, ByVal msg As String, Optional ByVal bRedText As Boolean = False)

        InitializeComponent()
        Me.MyDialogResult = MessageBoxResult.None

        Me.Title = sTitle
        txtMessage.Text = msg
        If bRedText Then
            txtMessage.Foreground = New SolidColorBrush(Colors.Red)
        Else
            txtMessage.Foreground = New SolidColorBrush(Colors.Black)
        End If
        ' The window is tied to the main window as its owner.
        Me.Owner = Application.Current.MainWindow

    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.MyDialogResult = MessageBoxResult.Yes
        Me.Close()
    End Sub

End Class
