
''' <summary>
''' Marks again the invalid entries of a panel that (re)enters the screen: the text of each visible
''' text box is pushed to its bound property once more, so the IDataErrorInfo check of the view
''' model runs and the box shows its error state.
''' </summary>
Public Class ValidationHelper

    Public Shared Sub ReMarkInvalid(ByVal parent As DependencyObject)
        If parent Is Nothing Then Return
        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(parent) - 1
            Dim child As DependencyObject = VisualTreeHelper.GetChild(parent, i)
            Dim tb As TextBox = TryCast(child, TextBox)
            If tb IsNot Nothing AndAlso tb.IsVisible Then
                Dim be As BindingExpression = BindingOperations.GetBindingExpression(tb, TextBox.TextProperty)
                If be IsNot Nothing Then be.UpdateSource()
            End If
            ReMarkInvalid(child)
        Next
    End Sub

End Class
