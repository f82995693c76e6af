''' <summary>
''' Carries the inputs of a GRD calculation as public fields with no behaviour of its own, so
''' callers fill it and pass it along. Sizes appear twice, as text (Width, Height) and as numbers
''' (dWidth, dHeight), and nothing keeps the two in step. QueryType, DuctDiameter and the slot
''' counts start at 0, IsReturn at False and MaxActiveLength at 120. Several optional strings start
''' empty, but the remaining strings start as Nothing, so readers must tell empty from unset.
''' </summary>
Public Class GRDCalculationInputs
    Public ParamsTable As GRDDataSet.GRDParametersDataTable
    Public ModelCode As String
    Public ModelType As String
    Public PerformanceTableName As String
    Public QueryType As Integer = 0
    Public PressureCalcType As String
    Public NCType As String
    Public ThrowType As String
    Public OBDamper As String
    Public IsReturn As Boolean = False
    Public Application As String
    Public CorePattern As String
    Public Width As String
    Public Height As String
    Public dWidth As Double
    Public dHeight As Double
    Public DuctDiameter As Integer = 0
    Public DeflAngleCore As String
    Public DeflAngleLvr As String
    Public InletDiameter As String
    Public SearchInletDiameter As String
    Public ActiveLength As Double
    Public MaxActiveLength As Double = 120
    Public SlotWidth As String = ""
    Public SlotNumber As Integer = 0
    Public SlotsDir1 As Integer = 0
    Public SlotsDir2 As Integer = 0
    Public PlenInletSize As String
    Public LvrSpacing As String
    Public FaceSize As String
    Public DuctSize As String
    Public UnitSize As String = ""
    Public JetType As String
    Public DrumHeight As String = ""
    Public DrumWidth As String = ""
    Public ExtraInputParam1 As String = ""
    Public AttPlenum As String
    Public FacePattern As String
    Public HEPA As String = ""
    Public Mesh As String
    Public dCeilHeight As Double
    Public dCharLen1 As Double
    Public dCharLen2 As Double
    Public dCoolLoad As Double
    Public dHeatLoad As Double
    Public dFaceArea As Double
End Class
