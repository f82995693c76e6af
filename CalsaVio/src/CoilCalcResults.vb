''' <summary>
''' Holds the outcome of one coil calculation: circuits, rows, capacity, leaving temperatures,
''' pressure drops, fluid flow and time. The constructor also turns the fluid connection diameter
''' into an inch-fraction label and clears Selected. Air face and fluid tube velocities are set
''' separately, later, by SetAirAndFluidVelocities, so they stay zero until that call.
''' </summary>
Public Class CoilCalcResults

    Public Property Selected As Boolean

    Public Property NbrCoilRows As Integer
    Public Property MBH As Decimal
    Public Property LAT As Decimal
    Public Property LWT As Decimal
    Public Property WPD As Decimal
    Public Property APD As Decimal
    Public Property FluidFlow As Decimal
    Public Property NbrCircuits As Integer
    Public Property CalcTime As Integer
    Public Property FluidConnDiameter As String
    Public Property AirFaceVelocity As Decimal
    Public Property FluidTubeVelocity As Decimal

    Public Sub New(ByVal iNbrCircuits As Integer, ByVal iNbrCoilRows As Integer, ByVal dcMBH As Decimal, ByVal dcLAT As Decimal,
                    ByVal dcLWT As Decimal, ByVal dcWPD As Decimal, ByVal dcAPD As Decimal, ByVal dcGPM As Decimal,
                    ByVal iCalcTime As Integer, ByVal FluidConnDia As Double)

        Me.NbrCircuits = iNbrCircuits
        Me.NbrCoilRows = iNbrCoilRows
        Me.MBH = dcMBH
        Me.LAT = dcLAT
        Me.LWT = dcLWT
        Me.WPD = dcWPD
        Me.APD = dcAPD
        Me.FluidFlow = dcGPM
        Me.CalcTime = iCalcTime
        Me.FluidConnDiameter = ConvertFluidConnDia(FluidConnDia)
        Me.Selected = False
    End Sub

    Public Sub SetAirAndFluidVelocities(ByVal clsHWCCalc As WaterCoilCalculations)

        ' Face velocity is kept to one decimal and tube velocity to two; AwayFromZero sends a
        ' midpoint such as 2.45 up to 2.5, where the default banker's rounding would give 2.4.
        Me.AirFaceVelocity = Math.Round(CDec(clsHWCCalc.AirFaceVelocity), 1, MidpointRounding.AwayFromZero)
        Me.FluidTubeVelocity = Math.Round(CDec(clsHWCCalc.FluidTubeVelocity), 2, MidpointRounding.AwayFromZero)
    End Sub

    Private Function ConvertFluidConnDia(ByVal dblDiameter As Double) As String

        Dim strResult As String = String.Empty

        ' The rounded value is matched only against eighths from 3/8 through 1 1/4.
        Dim dblNearestFraction As Decimal = Globals.RoundToNearestFraction(CDec(dblDiameter), 0.125D, 3)

        If dblNearestFraction = 0.375D Then
            strResult = "3/8"
        ElseIf dblNearestFraction = 0.5D Then
            strResult = "1/2"
        ElseIf dblNearestFraction = 0.625D Then
            strResult = "5/8"
        ElseIf dblNearestFraction = 0.75D Then
            strResult = "3/4"
        ElseIf dblNearestFraction = 0.875D Then
            strResult = "7/8"
        ElseIf dblNearestFraction = 1D Then
            strResult = "1"
        ElseIf dblNearestFraction = 1.125D Then
            strResult = "1 1/8"
        ElseIf dblNearestFraction = 1.25D Then
            strResult = "1 1/4"
        Else
            strResult = Convert.ToString(dblDiameter)
        End If

        Return strResult
    End Function
End Class
