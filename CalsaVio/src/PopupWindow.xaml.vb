Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Markup
Imports System.Windows.Controls

Partial Public Class PopupWindow

    ''' <summary>
    ''' Becomes "OK" only through btnOK. Closing the window any other way leaves "NONE".
    ''' </summary>
    Public Property MyDialogResult As String = "NONE"

    ''' <summary>
    ''' Initializes the popup windows and sets the provided control's content to a windows
    ''' </summary>
    ''' <param name="content">Any desired control to show in the window's content area</param>
    Public Sub New(ByVal content As Object, ByVal bOKButtonVisible As Boolean)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PopupContentControl.Content = content

        ' OK Button
        If bOKButtonVisible Then
            btnOK.Visibility = Windows.Visibility.Visible
            btnOK.IsEnabled = True
        Else
            ' Hidden keeps the button's space in the layout, unlike Collapsed.
            btnOK.Visibility = Windows.Visibility.Hidden
            btnOK.IsEnabled = False
        End If

    End Sub

    ''' <summary>
    ''' Sets the MyDialogResult property to "OK" and closes the window
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        MyDialogResult = "OK"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles the event right after the window is rendered/loaded. 
    ''' </summary>
    ''' <remarks>If the renderered content is a datagrid with a single row, the first row is selected.</remarks>
    Private Sub Window_ContentRendered(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ContentRendered

        ' Exact type check, so a DataGrid subclass is not matched. Content must not be Nothing
        ' here.
        If PopupContentControl.Content.GetType() Is GetType(DataGrid) Then
            Dim cnt As DataGrid = DirectCast(PopupContentControl.Content, DataGrid)

            ' Only a grid with exactly one row is auto-selected. Focus comes first so the
            ' selection is shown as active.
            If cnt.Items.Count = 1 Then
                cnt.Focus()
                cnt.SelectedItem = cnt.Items(0)
            End If
        End If

    End Sub
End Class
