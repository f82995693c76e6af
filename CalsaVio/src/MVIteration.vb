''' <summary>
''' Holds inlet, casing and unit size text plus an HWC_Rows count, with no behaviour.
''' </summary>
Public Class MVIteration
    Public InletSize As String
    Public CasingSize As String
    Public UnitSize As String
    Public HWC_Rows As Integer

    Public Sub New()
        MyBase.New()
    End Sub

End Class
