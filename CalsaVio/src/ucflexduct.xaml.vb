Option Strict On
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Public Class ucFlexDuct
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Shows the control's own view model until SetViewModel hands it a loaded one.
        DataContext = GetViewModel()
    End Sub

    ''' <summary>
    ''' Returns the instance from this control's resources, which the control shows until SetViewModel.
    ''' </summary>
    Public Function GetViewModel() As ViewModelBase
        Return DirectCast(Resources("FlexDuctViewModel"), FlexDuctViewModel)
    End Function

    Public Sub SetViewModel(vm As FlexDuctViewModel)
        DataContext = vm
    End Sub

    Private Sub TextBox_GotKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        DirectCast(sender, System.Windows.Controls.TextBox).SelectAll()
    End Sub
End Class
