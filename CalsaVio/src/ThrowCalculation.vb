''' <summary>
''' Selects the throw calculation: the regular one or linear slot.
''' </summary>
Public Enum ThrowCalculation
    REGULAR
    LINEAR_SLOT
End Enum
