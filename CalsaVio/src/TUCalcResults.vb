' Holds the outputs of one terminal unit calculation as plain public fields: a validity flag and
' error message, sound results, hot-water and cooling coil result lists, coil airflow and air
' temperatures, electrical ratings, pressure figures, fan data and casing dimensions. Callers fill
' the fields; the class has no logic. The sound object and both coil lists are created with each
' instance, so they are never Nothing on a fresh object.
Imports System
Imports Microsoft.VisualBasic
Imports System.Collections
Imports System.Data.SqlClient
Imports System.Collections.Generic
Public Class TUCalcResults
    Public Valid As Boolean = True
    Public SoundData As New TUSoundValues
    Public HWCalcResults As New System.Collections.Generic.List(Of CoilCalcResults),
           CCalcResults As New System.Collections.Generic.List(Of CoilCalcResults)
    Public CoilAirflow As Integer
    Public CoilEAT As Double, CoilLAT As Double
    ''' Coil selection electrical
    Public MCA As Double, MOP As Double
    ''' Unit capacity
    Public ECoilCapacity As Decimal, ECapacityMBH As Decimal, ECapacityKW As Decimal
    Public TotalAmpDraw As Double = 0, ECoilAmps As Double
    ''' Coil selection pressures
    Public DPS As Double
    Public MinOperatingPS_Cold As Double, MinOperatingPS_Hot As Double, MinOperatingPT As Double
    Public AssyDeltaPS As Double, AssyDeltaPV As Double, AssyDeltaPT As Double
    ''' <summary>
    ''' These arrays stay Nothing until a caller assigns them, so check them before indexing.
    ''' </summary>
    Public MinDpSignals() As Double, MaxDpSignals() As Double
    ''' <summary>
    ''' The bound of 1 makes a two-element array, indices 0 and 1, both starting False.
    ''' </summary>
    Public CoilCalcTimeout(1) As Boolean
    Public FanFlowRange() As Integer, FilterDownstreamSP As Double, TotalFanDownstreamSP As Double, MaxFanDownstreamSP As Double
    Public FanMotorFLA As Double = 0, FanMotorHP As String, FanMotorVolts As String, InsideOperatingRegion As Boolean
    Public CasingHeight As Double = 0, CasingWidth As Double = 0, CasingLength As Double = 0, DischDuctHeight As Double = 0, DischDuctWidth As Double = 0, Weight As Integer = 0
    Public ErrorMessage As String
End Class
