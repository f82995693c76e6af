Imports System.Windows

Partial Public Class CustomWarningWindow


    ''' <summary>
    ''' Stays None unless OK is pressed; closing any other way reports None.
    ''' </summary>
    Public Property MyDialogResult As MessageBoxResult

    ''' <summary>
    ''' Non default constructor used specifically for warning messages
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal sTitle As String, ByVal msg As String, Optional ByVal bRedText As Boolean = False)

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MyDialogResult = MessageBoxResult.None

        Me.Title = sTitle
        Me.txtMessage.Text = msg

        ' Both branches set a brush, so the colour never comes from the XAML.
        If bRedText = True Then
            txtMessage.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Colors.Red)
        Else
            txtMessage.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Colors.Black)
        End If

        ' Owned by the main window, so it stays above it and closes with it.
        Me.Owner = Application.Current.MainWindow

    End Sub

    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.MyDialogResult = MessageBoxResult.Yes

        Me.Close()

    End Sub

    Private Sub Window_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

End Class
