' Defines two independent interfaces that share no inheritance, so an implementer may take either
' or both. IScheduleItem covers line, quantity, location, tag, model and configuration data, along
' with calculation and save operations. ITerminalItem covers the CC_-prefixed coil inputs, their
' paired Enabled flags and a collection of coil results.
Imports GalaSoft.MvvmLight.Messaging
Imports System.Collections.ObjectModel

Public Interface IScheduleItem
    Sub DoCalculations()
    Sub DoSave()
    ''' <summary>
    ''' Saving auto results takes the SaveCalcResultsMessage carrying them, separate from the
    ''' parameterless DoSave.
    ''' </summary>
    Sub DoSaveAutoResults(msg As SaveCalcResultsMessage)
    Property LineNumber As String
    Property Qty As Integer
    Property Location As String
    Property Tag As String
    Property ProductClass As String
    Property FamilyCode As String
    Property ModelType As String
    Property ModelDescShort As String
    Property FloModel As String
    Property ZenrodorModel As String
    Property ConfigString As String
    ''' <summary>
    ''' ConfigVersion and SavedConfigVersion share the Double type, so implementers can compare them
    ''' directly.
    ''' </summary>
    Property ConfigVersion As Double
    Property SavedConfigVersion As Double
    Property WasModified As Boolean
End Interface
Public Interface ITerminalItem
    Property CoolCoilPanelVisibility As Windows.Visibility

    Property CCMethod As String
    Property CCMethodInfoMsg1 As String
    Property CC_CoolMode As Boolean
    Property CC_HeatMode As Boolean
    Property CC_CoilEAT_WB As String
    Property CC_CoilLAT As String
    Property CC_LATEnabled As Boolean
    Property CCapacity As Double
    Property CCapacityEnabled As Boolean
    ''' <summary>
    ''' IsCCapacityKW and IsCCapacityMBH are separate flags, and nothing here keeps them mutually
    ''' exclusive.
    ''' </summary>
    Property IsCCapacityKW As Boolean
    Property IsCCapacityMBH As Boolean
    Property CC_NbrRows As String
    Property RelHumidity As String
    Property Dewpoint As String
    Property CC_CoilAirflow As Integer
    Property CC_IsDownConn As Boolean
    Property CC_IsUpConn As Boolean
    Property CC_ConnSide As String
    Property CC_EFT As Double
    Property CC_LFT As Double
    Property CC_LFTEnabled As Boolean
    Property CC_ConnDia As String
    Property CC_PctGlycol As Double
    Property CC_PctGlycolEnabled As Boolean
    Property CC_FluidType As String
    Property CC_WaterFlow As Double
    Property CC_WaterFlowEnabled As Boolean
    Property CC_AirFaceVelocity As Double
    Property CC_FluidTubeVelocity As Double
    ''' <summary>
    ''' ObservableCollection raises change notifications when items are added or removed, so bound
    ''' views follow the results.
    ''' </summary>
    Property CCalcResults As ObservableCollection(Of CoilCalcResults)

End Interface
