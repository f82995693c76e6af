' Loads the control's XAML, then keeps the MotorFuseViewModel resource in a WithEvents field for
' event handling.
Imports System.Windows.Controls
''' <summary>
''' Interaction logic for ucMotorFuseCalc.xaml
''' </summary>
Public Class ucMotorFuseCalc
    Inherits UserControl

    Protected WithEvents MyMotorFuseViewModel As MotorFuseViewModel

    Public Sub New()
        Me.InitializeComponent()
        ' Runs after InitializeComponent so the XAML-declared resources can be found.
        SetResourceVariables()
    End Sub

    Public Sub SetResourceVariables()
        Me.MyMotorFuseViewModel = CType(Me.FindResource("MotorFuseViewModel"), MotorFuseViewModel)
    End Sub

End Class
