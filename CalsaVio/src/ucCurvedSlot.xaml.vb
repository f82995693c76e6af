Partial Public Class ucCurvedSlot

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetResourceVariables()
    End Sub
    ''' <summary>
    ''' Must run after InitializeComponent, because the view model is a resource of this control.
    ''' </summary>
    Public Sub SetResourceVariables()
        MyCurveViewModel = CType(Me.FindResource("CurvedSlotViewModel"), CurvedSlotViewModel)
    End Sub
    Protected WithEvents MyCurveViewModel As CurvedSlotViewModel




End Class
