Imports System.ComponentModel
Partial Public Class ucReports

    Protected WithEvents MyReportsViewModel As ReportsViewModel

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Loaded can fire again each time the control rejoins a loaded tree.
    ''' </summary>
    Private Sub ucReports_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        DesignerProperties.GetIsInDesignMode(Me)
    End Sub

End Class
