''' <summary>
''' Carries the inputs for a hot-water coil calculation as plain public fields, with units noted
''' beside each one. The class has no logic or validation, so callers must set every value they rely
''' on.
''' </summary>
Public Class HWCalcInputs

    Public FluidFlow As Double           'GPM
    Public CoilLAT As Decimal            'Tdb
    Public LeavingFluidTemp As Decimal   'TDF
    Public HWCapacity As Double         'btu/Hr
    Public NumberOfRows As String       '1,2, or 3
    Public MaxAirflow As Integer        'CFM
    Public CoilAirflow As Integer        'CFM
    Public CoilEAT As Decimal            'Tdb
    Public FluidType As String
    Public EnteringFluidTemp As Decimal         'TDF
    Public PctGlycol As Integer         '0,10,20,30
    Public ModelName As String
    Public ModelType As String
    Public CaseSize As String
    Public MaxFluidFlow As Double       'GPM
    Public MaxFluidPD As Double         'ft. of water
    Public Altitude As Integer
    Public IsHeating As Boolean
    Public IsDebugMode As Boolean
    ''' <summary>
    ''' When left unset, this TimeSpan field defaults to zero.
    ''' </summary>
    Public TimeLimit As TimeSpan

End Class
