''' <summary>
''' Interaction logic for ucTools.xaml
''' </summary>
Public Class ucTools
    Inherits UserControl

    Public Sub New()
        Me.InitializeComponent()
    End Sub

End Class
