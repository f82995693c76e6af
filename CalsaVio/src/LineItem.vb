''' <summary>
''' Inlet and unit size selections are held as strings and reset to empty strings, not Nothing.
''' </summary>
Public Class LineItem
    Public InletSizeCold As String
    Public UnitSize As String
    Public InletSizeHot As String

    Public Sub ClearSettings()
        'This sub exists to clear out the inlet and unit size settings of a line item
        InletSizeCold = String.Empty
        InletSizeHot = String.Empty
        UnitSize = String.Empty
    End Sub
End Class
