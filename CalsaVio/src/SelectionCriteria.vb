''' <summary>
''' Holds three pressure values that start at 0.0 and an error text that starts empty, so a new
''' instance reads as zero pressures with no error until its fields are set.
''' </summary>
Public Class TUPressures
    Public MinOperatingPs As Double = 0.0
    Public MinOperatingPs_Cold As Double = 0.0
    Public MinOperatingPs_Hot As Double = 0.0
    Public ErrorMessage As String = String.Empty
End Class

Public Class SoundCriteria
    ''' <summary>
    ''' The backing fields are Protected, so a derived class can set them directly without the
    ''' property setters, which do no checking of their own.
    ''' </summary>
    Protected _CriteriaValue As Integer
    Protected _OctaveBand As String
    Protected _ReturnMessage As String
    Public Property CriteriaValue() As Integer
        Get
            Return _CriteriaValue
        End Get
        Set(value As Integer)
            _CriteriaValue = value
        End Set
    End Property
    Public Property OctaveBand() As String
        Get
            Return _OctaveBand
        End Get
        Set(value As String)
            _OctaveBand = value
        End Set
    End Property

    Public Property ReturnMessage() As String
        Get
            Return _ReturnMessage
        End Get
        Set(value As String)
            _ReturnMessage = value
        End Set
    End Property
End Class

''' <summary>
''' Uninitialized fields take the language defaults: numbers are 0, and strings and
''' PrimaryAirflowLimits are Nothing.
''' </summary>
Public Class TUCalcIteration
    Public Id As Integer
    Public FloModel As String
    Public ModelType As String
    Public PrimaryMaxAirflow As Integer
    Public PrimaryMinAirflow As Integer
    Public PrimaryAirflowLimits As Integer()
    Public PrimaryMaxAirflowHot As Integer
    Public PrimaryMinAirflowHot As Integer
    Public ReheatCFM As Integer
    Public InletSize As String
    Public InletSizeCode As Integer
    Public UnitSize As String
    Public UnitSizeCode As Integer
    Public CasingSize As String
    Public InletSizeHot As String
    Public RadiatedNC As Decimal
    Public DischargeNC As Decimal
    Public OperatingPsMax As Decimal
    Public SignalMinDPLimit As Double
    Public SignalMaxDPLimit As Double
    ''' <summary>
    ''' New Double(-1) {} makes a zero-length array rather than Nothing, so code can read Length or
    ''' loop over these three arrays before they are filled without a null check.
    ''' </summary>
    Public MinDpSignals() As Double = New Double(-1) {}
    Public MaxDpSignals() As Double = New Double(-1) {}
    Public FanCurveAirflowLimits As Integer() = New Integer(-1) {}
    Public InsideOperatingRegion As Boolean = False
    Public PrimaryAirTemp As Decimal
    Public CoilLAT As Decimal
    Public CoilMBH As Decimal
    Public MaxWaterPressureDrop As Decimal
    Public MaxGPM As Double
    Public HWC_Rows As Integer
    ''' <summary>
    ''' Valid starts as False, so an iteration counts as invalid until code sets it.
    ''' </summary>
    Public Valid As Boolean
    Public Message As String
End Class
