Imports GalaSoft.MvvmLight.Messaging

Partial Public Class ucHelp
    Protected WithEvents MyHelpViewModel As HelpViewModel

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetResourceVariables()


    End Sub

    Public Sub SetResourceVariables()
        MyHelpViewModel = FindResource("HelpViewModel")
    End Sub


End Class
