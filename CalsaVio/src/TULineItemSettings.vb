' Carries the inputs for one terminal unit line item: data sets and rows, unit model, size and
' casing codes, airflow and temperature settings, pressure and noise limits, hot-water and
' electric coil options, fan choices, and the visibility of four panels. It is a plain holder of
' public fields with no logic. Any field a caller never sets keeps its type default, so numbers
' read as zero, flags as False, and strings, arrays and rows as Nothing.
Imports System
Imports System.Data

' ''' <summary>
' ''' Terminal Unit line item settings.
' ''' </summary>
Public Class TULineItemSettings
    Public TUDataSet As TUDataDataSet
    ''' <summary>
    ''' Three fields of different types share one declaration here, each with its own As clause, so
    ''' each field keeps the type written after it.
    ''' </summary>
    Public AttenuationProfileRow As DataRow, AttenuationProfiles As UserDataDataSet, ModelRow As DataRow
    Public AttachedSettings As DataTable, FanFilterRow As DataRow
    Public IsMetric As Boolean, DefaultAltitude As Double
    Public DefaultSSPW As Integer, DefaultReturnAirTemp As Integer
    Public Filled As Boolean
    Public AutoMode As Boolean, LogCalculationsToFile As Boolean
    Public DoSoundCalculations As Boolean, DoCoilCalculations As Boolean
    Public SoundElbowAttached As Boolean, BellmouthAttached As Boolean
    Public FloModel As String, ZenrodorModel As String, ModelType As String, ModelID As Integer
    Public IsDualDuctTerminal As Boolean
    Public InletSize As String, InletSizeCode As Integer, UnitSize As String, UnitSizeCode As Integer
    Public CasingCode As String, CasingSize As String, InsulationCode As String, InsulationID As Integer
    ''' <summary>
    ''' Sensors is an array field with no size, so it is Nothing until a caller assigns one.
    ''' </summary>
    Public ControlType As String, ControlSide As String, Sensors() As String, SoundProfile As String
    Public PrimaryMaxAirflow As Integer, PrimaryMinAirflow As Integer
    Public PriMaxAirflowHot As Integer, PriMinAirflowHot As Integer, ReheatAirflow As Integer
    Public PrimaryCFM As Integer, MaxPrimaryCFM As Integer
    Public PrimaryAirTemp As Double, PrimaryAirTempHot As Double, ReturnAirTemp As Double
    ''' <summary>
    ''' Both minimum operating pressure fields are kept, one of them the cold-side value, and are
    ''' set separately by callers.
    ''' </summary>
    Public InletSP As Double, DownstreamSP As Double, MinOperPS As Double, MinOperPS_Cold As Double
    Public DischargeNC As Double, RadiatedNC As Double, OperatingPsMax As Double
    Public SignalMinDPLimit As Double, SignalMaxDPLimit As Double
    Public SelectedCoil As String, CoilLAT As Double
    Public RowCalcTimeLimit As Integer
    Public HWCMethod As String, HWC_RowsText As String, HWC_Rows As Integer
    Public Waterflow As Double, HW_LFT As Double, HW_EFT As Double
    Public HWCapacity As Double, IsHWCapacityKW As Boolean
    Public FluidType As String, PctGlycol As Double, HWC_ConnSide As String
    Public ECMethod As String, ECVoltPhase As String, ECSteps As String
    Public ECoilCapacity As Double, IsECapacityKW As Boolean, SpaceHeatingLoadMBH As Decimal
    Public FanAirflow As Integer, FanFilter As String
    Public FanMotorFLA As Double, FanMotorHP As String, FanMotorVolts As String

    Public CC_HeatMode As Boolean
    ''' <summary>
    ''' Only the last name has an As clause, but Visual Basic applies it to every name in the list,
    ''' so all four fields are Windows.Visibility and default to Visible.
    ''' </summary>
    Public ECPanelVisibility, HWPanelVisibility, FBPanelVisibility, CoolCoilPanelVisibility As Windows.Visibility
    Public Altitude As Integer, MaxFluidFlow As Double, MaxFluidPD As Double
End Class
