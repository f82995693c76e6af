Namespace PsychroLib

    ''' <summary>
    ''' Moist-air properties after the relations of the ASHRAE Handbook - Fundamentals (2017),
    ''' chapter 1. IP: temperatures in °F, pressures in psi, altitude in ft. SI: temperatures in
    ''' °C, pressures in Pa, altitude in m.
    ''' </summary>
    Public Class Psychrometrics

        Private ReadOnly IsSI As Boolean

        ' Ratio of the molecular masses of water vapour and dry air.
        Private Const MolarMassRatio As Double = 0.621945
        ' Below the triple point of water the saturation pressure is taken over ice.
        Private Const TriplePointSI As Double = 0.01
        Private Const TriplePointIP As Double = 32.018
        Private Const Tolerance As Double = 0.000001

        Public Sub New(ByVal units As UnitSystem)
            IsSI = (units = UnitSystem.SI)
        End Sub

        ''' <summary>
        ''' Pressure of the standard atmosphere at the given altitude (ASHRAE eq. 3).
        ''' </summary>
        Public Function GetStandardAtmPressure(ByVal altitude As Double) As Double
            If IsSI Then
                Return 101325 * (1 - 0.0000225577 * altitude) ^ 5.2559
            Else
                Return 14.696 * (1 - 0.0000068754 * altitude) ^ 5.2559
            End If
        End Function

        Public Function CalcPsychrometricsFromTWetBulb(ByVal tDryBulb As Double, ByVal tWetBulb As Double, ByVal pressure As Double) As PsychrometricValue
            Dim humRatio As Double = GetHumRatioFromTWetBulb(tDryBulb, tWetBulb, pressure)
            Dim vapPres As Double = GetVapPresFromHumRatio(humRatio, pressure)
            Dim result As New PsychrometricValue
            result.TDryBulb = tDryBulb
            result.TWetBulb = tWetBulb
            result.TDewPoint = GetTDewPointFromVapPres(tDryBulb, vapPres)
            result.RelHum = vapPres / GetSatVapPres(tDryBulb)
            Return result
        End Function

        Public Function CalcPsychrometricsFromTDewPoint(ByVal tDryBulb As Double, ByVal tDewPoint As Double, ByVal pressure As Double) As PsychrometricValue
            Dim vapPres As Double = GetSatVapPres(tDewPoint)
            Dim result As New PsychrometricValue
            result.TDryBulb = tDryBulb
            result.TDewPoint = tDewPoint
            result.RelHum = vapPres / GetSatVapPres(tDryBulb)
            result.TWetBulb = GetTWetBulbFromHumRatio(tDryBulb, GetHumRatioFromVapPres(vapPres, pressure), pressure)
            Return result
        End Function

        ''' <param name="relHum">Relative humidity as a fraction (0.5 for 50 %).</param>
        Public Function CalcPsychrometricsFromRelHum(ByVal tDryBulb As Double, ByVal relHum As Double, ByVal pressure As Double) As PsychrometricValue
            Dim vapPres As Double = relHum * GetSatVapPres(tDryBulb)
            Dim result As New PsychrometricValue
            result.TDryBulb = tDryBulb
            result.RelHum = relHum
            result.TDewPoint = GetTDewPointFromVapPres(tDryBulb, vapPres)
            result.TWetBulb = GetTWetBulbFromHumRatio(tDryBulb, GetHumRatioFromVapPres(vapPres, pressure), pressure)
            Return result
        End Function

        ''' <summary>
        ''' Saturation vapour pressure over ice or liquid water (Hyland-Wexler, ASHRAE eq. 5 and 6).
        ''' </summary>
        Private Function GetSatVapPres(ByVal tDryBulb As Double) As Double
            Dim t As Double
            If IsSI Then
                t = tDryBulb + 273.15
                If tDryBulb < TriplePointSI Then
                    Return Math.Exp(-5674.5359 / t + 6.3925247 - 0.009677843 * t + 0.00000062215701 * t ^ 2 +
                                    0.0000000020747825 * t ^ 3 - 0.00000000000094840240 * t ^ 4 + 4.1635019 * Math.Log(t))
                End If
                Return Math.Exp(-5800.2206 / t + 1.3914993 - 0.048640239 * t + 0.000041764768 * t ^ 2 -
                                0.000000014452093 * t ^ 3 + 6.5459673 * Math.Log(t))
            Else
                t = tDryBulb + 459.67
                If tDryBulb < TriplePointIP Then
                    Return Math.Exp(-10214.165 / t - 4.8932428 - 0.0053765794 * t + 0.00000019202377 * t ^ 2 +
                                    0.00000000035575832 * t ^ 3 - 0.000000000000090344688 * t ^ 4 + 4.1635019 * Math.Log(t))
                End If
                Return Math.Exp(-10440.397 / t - 11.29465 - 0.027022355 * t + 0.00001289036 * t ^ 2 -
                                0.0000000024780681 * t ^ 3 + 6.5459673 * Math.Log(t))
            End If
        End Function

        ''' <summary>
        ''' Temperature whose saturation pressure equals the vapour pressure, found by bisection
        ''' between the bottom of the Hyland-Wexler range and the dry bulb.
        ''' </summary>
        Private Function GetTDewPointFromVapPres(ByVal tDryBulb As Double, ByVal vapPres As Double) As Double
            Dim low As Double = If(IsSI, -100.0, -148.0)
            Dim high As Double = tDryBulb
            If vapPres >= GetSatVapPres(high) Then Return high
            Do While high - low > Tolerance
                Dim mid As Double = (low + high) / 2
                If GetSatVapPres(mid) > vapPres Then
                    high = mid
                Else
                    low = mid
                End If
            Loop
            Return (low + high) / 2
        End Function

        Private Function GetHumRatioFromVapPres(ByVal vapPres As Double, ByVal pressure As Double) As Double
            Return MolarMassRatio * vapPres / (pressure - vapPres)
        End Function

        Private Function GetVapPresFromHumRatio(ByVal humRatio As Double, ByVal pressure As Double) As Double
            Return pressure * humRatio / (MolarMassRatio + humRatio)
        End Function

        ''' <summary>
        ''' Humidity ratio from dry and wet bulb (ASHRAE eq. 33 and 35, IP and SI forms).
        ''' </summary>
        Private Function GetHumRatioFromTWetBulb(ByVal tDryBulb As Double, ByVal tWetBulb As Double, ByVal pressure As Double) As Double
            Dim wsStar As Double = GetHumRatioFromVapPres(GetSatVapPres(tWetBulb), pressure)
            If IsSI Then
                If tWetBulb >= 0 Then
                    Return ((2501 - 2.326 * tWetBulb) * wsStar - 1.006 * (tDryBulb - tWetBulb)) / (2501 + 1.86 * tDryBulb - 4.186 * tWetBulb)
                End If
                Return ((2830 - 0.24 * tWetBulb) * wsStar - 1.006 * (tDryBulb - tWetBulb)) / (2830 + 1.86 * tDryBulb - 2.1 * tWetBulb)
            Else
                If tWetBulb >= 32 Then
                    Return ((1093 - 0.556 * tWetBulb) * wsStar - 0.24 * (tDryBulb - tWetBulb)) / (1093 + 0.444 * tDryBulb - tWetBulb)
                End If
                Return ((1220 - 0.04 * tWetBulb) * wsStar - 0.24 * (tDryBulb - tWetBulb)) / (1220 + 0.444 * tDryBulb - 0.48 * tWetBulb)
            End If
        End Function

        ''' <summary>
        ''' Wet bulb that gives the humidity ratio, found by bisection between the dew point and
        ''' the dry bulb.
        ''' </summary>
        Private Function GetTWetBulbFromHumRatio(ByVal tDryBulb As Double, ByVal humRatio As Double, ByVal pressure As Double) As Double
            Dim low As Double = GetTDewPointFromVapPres(tDryBulb, GetVapPresFromHumRatio(humRatio, pressure))
            Dim high As Double = tDryBulb
            Do While high - low > Tolerance
                Dim mid As Double = (low + high) / 2
                If GetHumRatioFromTWetBulb(tDryBulb, mid, pressure) > humRatio Then
                    high = mid
                Else
                    low = mid
                End If
            Loop
            Return (low + high) / 2
        End Function

    End Class

End Namespace
