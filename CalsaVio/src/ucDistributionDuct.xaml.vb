Option Strict Off

Imports System.Data.SqlClient
Imports System.Windows.Controls

Partial Public Class ucDistributionDuct

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Shows the control's own view model until SetViewModel hands it a loaded one.
        DataContext = GetViewModel()

    End Sub

    Public Function GetViewModel() As ViewModelBase

        ' Returns the resource instance, which SetViewModel never changes; DirectCast throws if
        ' that resource holds another type.
        Return DirectCast(Resources.Item("DistributionDuctViewModel"), DistributionDuctViewModel)

    End Function

    Public Sub SetViewModel(ByVal vm As DistributionDuctViewModel)

        Me.DataContext = vm

    End Sub

    Private Sub TextBox_GotKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        ' Grab a reference to the TextBox  
        Dim textBox As TextBox = DirectCast(sender, TextBox)

        ' Shared by all three text boxes.
        textBox.SelectAll()

    End Sub

End Class
