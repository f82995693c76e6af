Option Strict Off

Imports System.Data.SqlClient
Imports System.Windows.Controls

Partial Public Class ucTee

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Shows the control's own view model until SetViewModel hands it a loaded one.
        DataContext = GetViewModel()

    End Sub

    Public Function GetViewModel() As ViewModelBase

        ' Reads the resource entry, not DataContext, so a model passed to SetViewModel is not what
        ' this returns.
        Return DirectCast(Resources.Item("TeeViewModel"), TeeViewModel)

    End Function

    Public Sub SetViewModel(ByVal vm As TeeViewModel)

        Me.DataContext = vm

    End Sub

    Private Sub TextBox_GotKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        ' Grab a reference to the TextBox  
        Dim textBox As TextBox = DirectCast(sender, TextBox)

        ' Typing then replaces the whole value instead of inserting into it.
        textBox.SelectAll()

    End Sub

End Class
