' Loads the control's XAML, then keeps the CurvedSlotViewModel resource in a WithEvents field for
' event handling.
Imports System.Windows.Controls
''' <summary>
''' Interaction logic for ucCurvedSlotCalc.xaml
''' </summary>
Public Class ucCurvedSlotCalc
    Inherits UserControl

    Protected WithEvents MyCurveViewModel As CurvedSlotViewModel

    Public Sub New()
        Me.InitializeComponent()
        ' Runs after InitializeComponent so the XAML-declared resources can be found.
        SetResourceVariables()
    End Sub

    Public Sub SetResourceVariables()
        Me.MyCurveViewModel = CType(Me.FindResource("CurvedSlotViewModel"), CurvedSlotViewModel)
    End Sub

End Class
