Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class ucXREF
    Protected WithEvents MyXREfViewModel As XREFViewModel

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetResourceVariables()


    End Sub

    Public Sub SetResourceVariables()
        MyXREfViewModel = FindResource("XREFViewModel")
    End Sub

    Private Sub lbDravatraModel_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles lbDravatraModel.MouseDoubleClick
        MyXREfViewModel.ModelRowDoubleClicked(sender, e)
    End Sub
End Class
