Namespace PsychroLib

    ''' <summary>
    ''' State of moist air returned by the Psychrometrics calculations. Temperatures are in °F
    ''' (IP) or °C (SI); RelHum is a fraction from 0 to 1.
    ''' </summary>
    Public Class PsychrometricValue
        Public TDryBulb As Double
        Public TWetBulb As Double
        Public TDewPoint As Double
        Public RelHum As Double
    End Class

End Namespace
