''' <summary>
''' One input control built by BuildInputPanel, with the view model property it is bound to and its
''' label. Not System.Windows.Input.InputElement (a Friend WPF type of the same name).
''' </summary>
Public Class InputElement

    Public Property Control As FrameworkElement
    Public Property BoundProperty As String
    Public Property LabelText As String

End Class
