' Runs the performance calculation for the selected grille, register or diffuser model over a
' range of airflows. It fills one GRDOutput row per airflow with velocities, pressures, throw, NC
' and ADPI values. DoCalculations gathers the view model's properties and the selected model row
' into a GRDCalculationInputs object, then looks up the performance table name and parameter rows.
' From those rows it derives per-model areas and coefficients before looping over the airflows.
' The helper methods set the airflow range, fill Width, Height and InletDiameter from the duct,
' face size or model code, and compute core area in square feet. SetAirflowLimits and
' SetDimensionsForCalculations must run before the loop, and FinalizeCalculations runs after the
' last row is added.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Text
Imports System.Windows

Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command

'--------------------------------------------------------------------------------
Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase
    Implements System.ComponentModel.IDataErrorInfo, IScheduleItem, IMessageReceiver

#Region " Private variables "
#End Region


#Region " DoCalculations "
    ''' <summary>
    ''' Does nothing beyond clearing the info message unless a valid model is selected and MinCFM
    ''' parses to an integer of at least 1. Otherwise it rebuilds the output grid with one row per
    ''' airflow step.
    ''' </summary>
    Public Sub DoCalculations() Implements IScheduleItem.DoCalculations
        ' Cleared first so an old message does not linger, even when the guard below skips the
        ' calculation.
        InfoMsgText = String.Empty

        ' only continue if we have a model AND a non-zero MinCFM
        If UtilityFunctions.IsValidViewSource(ModelViewSource, True) AndAlso
            Not String.IsNullOrEmpty(MinCFM) AndAlso
            Globals.SafeGetInt(MinCFM, 0) >= 1 Then

            ' Set only when SelectGRDParams returns at least one row; throw distances are
            ' calculated only while this is True.
            Dim bHasParams As Boolean = False
            Dim a_iMin As Integer
            Dim a_iMax As Integer
            Dim a_iIncrement As Integer
            ' Stays 1.0 for return units because GetThrowMultiplier is called only for supply.
            Dim dThrowMultiplier As Double = 1.0
            Dim dNCSlope As Double = 0.0
            Dim dNCIntercept As Double = 0.0
            ' Passed to every FormatValue call below as the units context for the displayed
            ' values.
            Dim sAirflowUnits As String = "GRD"
            Dim dCoreWidthDiff As Double = 0.0      ' what gets subtracted from Width to get core width
            Dim dCoreHeightDiff As Double = 0.0     ' what gets subtracted from Height to get core height
            Dim dCoreAreaRef As Double = 0.0        ' used for KBSD & OBSD
            Dim dCoreArea As Double = 0.0           ' dNetFreeArea, NFA
            Dim dVelFPM1Inch As Double = 0.0        ' 'Vel1Inch' from 'Performance_VIPS' table
            Dim dDrumCoreArea As Double = 0.0       ' for dropbox, core area of the drum louver
            Dim dCFM1Inch As Double = 0.0           ' 'CFM1Inch' from 'Performance_VIPS' table
            Dim dSlotNeckAreaCP As Double = 0.0     ' for linear slot, 'NeckAreaCP' from 'Performance_VIPS' table
            Dim dNeckAreaCP As Double = 0.0         ' 'NeckArea_EA' from 'CalcPressure' SP, 'NeckAreaCP' from 'Performance_VIPS' table
            Dim dEffectiveLength As Double = 0.0    ' for linear slot, number of slots * active length (ft)
            Dim dSlotPerArea As Double = 0.0        ' for linear slot, dSlotNeckAreaCP * active length (ft)
            Dim dPlenumArea As Double = 0.0         ' for linear slot with attached plenum, neck area of the plenum inlet
            ' Area in square feet handed to the pressure calculations as the inlet area; which
            ' formula fills it depends on the model code and type, further down.
            Dim dAttPlenumArea As Double = 0.0

            Dim td As New System.Data.DataTable
            Dim tlrParams As DataTable
            Dim ThrowCalculator As GRDThrowCalculator

            Dim dataCalculationInputs As New GRDCalculationInputs
            ' One calculator instance is reused for every airflow; its Pv, Ps, Pt and velocity
            ' properties are read right after each Calc call in the loop.
            Dim pressCalc As New PressureCalculator(dataCalculationInputs.ModelCode)
            Dim pressureMultipliers As New PressureMultipliers
            ' Used only by DROPBOX models, whose T5 composite calculation needs a second, upstream
            ' set of multipliers.
            Dim pressureMultipliers_CompositeUpStream As New PressureMultipliers

            ' Runs before any output row is created, so the loop below adds to a freshly prepared
            ' output table.
            InitializeCalcOutputGrid()

            ' Replaced with an empty list on each run.
            SelectedResults = New List(Of DataRow)

            ' ---------------------------------------------
            ' get the min, max, increment
            ' ---------------------------------------------
            SetAirflowLimits(a_iMin, a_iMax, a_iIncrement)

            ' --------------------------------------------------------
            ' populate the common items in new input class instance
            ' --------------------------------------------------------
            dataCalculationInputs.ParamsTable = Me.GRDDataSet.GRDParameters
            ' ModelType and ModelCode must be assigned before SetDimensionsForCalculations, which
            ' receives the code as an argument.
            dataCalculationInputs.ModelType = ModelType
            dataCalculationInputs.ModelCode = FloModel
            dataCalculationInputs.ActiveLength = Globals.SafeGetDbl(ActiveLength, 0)
            ' Writes the duct diameter, width and height straight into the inputs object through
            ' ByRef. It may also rewrite the Width, Height, InletDiameter and DuctSize properties,
            ' so the properties copied below are read after this call.
            SetDimensionsForCalculations(dataCalculationInputs.ModelCode, dataCalculationInputs.ActiveLength, dataCalculationInputs.DuctDiameter, dataCalculationInputs.dWidth, dataCalculationInputs.dHeight)
            ' Read after the dimension setup because SetDimensionsForCalculations may have just
            ' filled InletDiameter from the duct diameter.
            dataCalculationInputs.InletDiameter = InletDiameter

            ' A zero or unparseable inlet diameter gives an empty search value instead of the text
            ' "0".
            If Globals.SafeGetInt(dataCalculationInputs.InletDiameter, 0) = 0 Then
                dataCalculationInputs.SearchInletDiameter = String.Empty
            Else
                dataCalculationInputs.SearchInletDiameter = Globals.SafeGet(dataCalculationInputs.InletDiameter, "")
            End If

            dataCalculationInputs.Width = Globals.SafeGet(Width, "")
            dataCalculationInputs.Height = Globals.SafeGet(Height, "")
            dataCalculationInputs.DuctSize = Globals.SafeGet(DuctSize, "")
            dataCalculationInputs.UnitSize = Globals.SafeGet(UnitSize, "")
            dataCalculationInputs.CorePattern = Globals.SafeGet(CorePattern, "")
            dataCalculationInputs.FaceSize = Globals.SafeGet(FaceSize, "")
            dataCalculationInputs.DeflAngleCore = Globals.SafeGet(DeflAngleCore, "")
            dataCalculationInputs.DeflAngleLvr = Globals.SafeGet(DeflAngleLvr, "")
            dataCalculationInputs.OBDamper = Globals.SafeGet(HasOBDamper, "")
            dataCalculationInputs.ExtraInputParam1 = Globals.SafeGet(ExtraInputParam1, "")
            dataCalculationInputs.dCeilHeight = Globals.SafeGetDbl(CeilingHeight, 0)
            dataCalculationInputs.dCharLen1 = Globals.SafeGetDbl(CharLength1, 0)
            dataCalculationInputs.dCharLen2 = Globals.SafeGetDbl(CharLength2, 0)

            dataCalculationInputs.dCoolLoad = Globals.SafeGetDbl(CoolingLoad, 0)
            dataCalculationInputs.dHeatLoad = Globals.SafeGetDbl(HeatingLoad, 0)

            dataCalculationInputs.JetType = Globals.SafeGet(JetType, "")
            dataCalculationInputs.LvrSpacing = Globals.SafeGet(LvrSpacing, "")
            dataCalculationInputs.PlenInletSize = Globals.SafeGet(PlenInletSize, "")
            dataCalculationInputs.AttPlenum = Globals.SafeGet(AttPlenum, "")
            dataCalculationInputs.FacePattern = Globals.SafeGet(FacePattern, "")
            dataCalculationInputs.Application = UnitApplication
            dataCalculationInputs.Mesh = Mesh

            ' The comparison is exact and case-sensitive; any other application value is treated
            ' as supply.
            If (dataCalculationInputs.Application = "RETURN") Then
                dataCalculationInputs.IsReturn = True
            Else
                dataCalculationInputs.IsReturn = False
            End If

            ' PressureCalcType, NCType and ThrowType come from the currently selected model row.
            ' The PressureCalcType property is also updated because the airflow loop switches on
            ' the property, not on the inputs object.
            dataCalculationInputs.PressureCalcType = Globals.SafeGet(ModelViewSource.View.CurrentItem("PressureCalcType"), "")
            PressureCalcType = dataCalculationInputs.PressureCalcType
            dataCalculationInputs.NCType = Globals.SafeGet(ModelViewSource.View.CurrentItem("NCType"), "")
            dataCalculationInputs.ThrowType = Globals.SafeGet(ModelViewSource.View.CurrentItem("ThrowType"), "")

            ' ----------------------------------------------
            ' clean up the unit size(s)
            ' ----------------------------------------------
            If (dataCalculationInputs.ModelCode = "SCD" OrElse
                dataCalculationInputs.ModelType = "LINEAR SLOT") Then
                ' Slot width, slot count and slot directions are filled only for SCD or linear
                ' slot models; other models leave these fields at their defaults.
                dataCalculationInputs.SlotWidth = GetSlotWidthFromCode(Globals.SafeGet(SlotWidth, ""))
                dataCalculationInputs.SlotNumber = Globals.SafeGetInt(SlotNumber, 0)
                dataCalculationInputs.SlotsDir1 = Globals.SafeGetInt(SlotsDir1, 0)
                dataCalculationInputs.SlotsDir2 = Globals.SafeGetInt(SlotsDir2, 0)

            ElseIf (dataCalculationInputs.ModelType = "DROPBOX") Then
                ' A four-character drum louver size is split with height first, so "1224" gives
                ' DrumHeight "12" and DrumWidth "24". Any other length leaves the drum fields
                ' unset, and they later parse to 0.
                If Not String.IsNullOrEmpty(DrumLvrSize) AndAlso DrumLvrSize.Length = 4 Then
                    dataCalculationInputs.DrumHeight = DrumLvrSize.Substring(0, 2)
                    dataCalculationInputs.DrumWidth = DrumLvrSize.Substring(2, 2)
                End If
            End If

            ' ------------------------------------
            ' get the selector row
            ' ------------------------------------
            Dim nListID As Integer = Globals.SafeGetInt(ModelViewSource.View.CurrentItem("ID"), 0)
            ' Selects the selector rows for the chosen model's ID; only the first match is used.
            ' With no match, PerformanceTableName and QueryType keep their defaults.
            Dim sFilter As String = String.Format("ModelList_ID ={0}", nListID)
            td = Globals.FilterAndCopyToTable(Me.GRDDataSet.GRDTableSelector, "", sFilter, "", False)
            If td.Rows.Count > 0 Then
                dataCalculationInputs.PerformanceTableName = Globals.SafeGet(td.Rows(0)("PerfTableName"), "")
                dataCalculationInputs.QueryType = Globals.SafeGetInt(td.Rows(0)("QueryType"), 0)
            End If

            Dim dbgMsg As New StringBuilder
            ' Starts a trace line with the main inputs; the loop below appends each configuration
            ' property's current value.
            dbgMsg.Append("CALCULATE INPUTS:  Model=" & dataCalculationInputs.ModelCode & ", Return=" & dataCalculationInputs.IsReturn & ", MinCFM=" & MinCFM & ", MaxCFM=" & MaxCFM & vbNewLine)

            ' FLOConfigDefinition is split on "/", and element 0 is skipped. Each remaining
            ' element is a property name whose value is traced, so "X/Width/Height" adds ",
            ' Width=…, Height=…".
            Dim pairs() As String = Globals.SafeGet(ModelViewSource.View.CurrentItem("FLOConfigDefinition"), "").Split("/"c)
            For n As Integer = 0 To pairs.Length - 1
                If (n > 0) Then
                    Dim key As String = pairs(n)

                    dbgMsg.Append(String.Format(", {0}={1}", key, GetProperty(key)))
                End If
            Next

            ProgramTracer.StartSection()
            ' The trace section opened here groups this input line with the per-airflow trace
            ' lines written in the loop.
            ProgramTracer.TraceOut(dbgMsg.ToString())


            ' ----------------------------------------------
            ' just making sure the model is in the PerfRefs table by getting core area
            ' ----------------------------------------------
            tlrParams = ComplexQueryFiller.SelectGRDParams(dataCalculationInputs)

            ' With no parameter row the unsupported-configuration handler runs, but the
            ' calculation still continues. bHasParams stays False, so throws are skipped, and the
            ' NC slope stays 0, so NC is skipped too.
            If tlrParams.Rows.Count > 0 Then
                ' A record is returned from the Parameters Table
                ' Ready to do complex query in Performance_VIPS
                bHasParams = True
            Else
                ' No record is returned from the Parameters Table
                HandleUnsupportedItemConfiguration()
            End If

            ' -------------------------------------------------------
            ' set up the throw calculator
            ' -------------------------------------------------------
            If dataCalculationInputs.IsReturn Then
                ' Return units get a calculator without parameter rows; ShowThrowValues is still
                ' called with it for every airflow.
                ThrowCalculator = New GRDThrowCalculator()
            ElseIf (dataCalculationInputs.ModelType = "LINEAR SLOT") Then
                ' LINEAR SLOT
                Dim slotParams As DataTable =
                    ComplexQueryFiller.SelectMultGRDParameters_LinearSlot(Me.GRDDataSet.GRDParameters,
                                                                          dataCalculationInputs.PerformanceTableName,
                                                                          dataCalculationInputs.CorePattern,
                                                                          dataCalculationInputs.ExtraInputParam1,
                                                                          dataCalculationInputs.SlotWidth,
                                                                          0)
                ' Linear slots use their own parameter query keyed on core pattern, extra input
                ' and slot width. The calculator is then reinitialized with the slot count and the
                ' two slot direction counts.
                ThrowCalculator = New GRDThrowCalculator(slotParams)
                ThrowCalculator.ReInitialize_Linear(dataCalculationInputs.SlotNumber, dataCalculationInputs.SlotsDir1, dataCalculationInputs.SlotsDir2)
            ElseIf (dataCalculationInputs.ModelCode = "SCD") Then
                ' SCD
                Dim scdParams As DataTable =
                    ComplexQueryFiller.SelectGRDParameters_Type2(Me.GRDDataSet.GRDParameters,
                                                                 dataCalculationInputs.PerformanceTableName,
                                                                 dataCalculationInputs.SlotWidth,
                                                                 0,
                                                                 dataCalculationInputs.PlenInletSize,
                                                                 dataCalculationInputs.Width)
                ' SCD uses a separate parameter query that also takes the plenum inlet size and
                ' width, and it has its own reinitialization.
                ThrowCalculator = New GRDThrowCalculator(scdParams)
                ThrowCalculator.ReInitialize_SCD(dataCalculationInputs.SlotNumber, dataCalculationInputs.SlotsDir1, dataCalculationInputs.SlotsDir2)
            Else
                ' All other supply models reuse the parameter rows already fetched for the model
                ' check.
                ThrowCalculator = New GRDThrowCalculator(tlrParams)
                ThrowCalculator.ReInitialize_Regular()
            End If

            ' -------------------------------------------------------
            ' set up the ADPI calculator
            ' -------------------------------------------------------
            Dim adpiCalc As New ADPICalculator(Me.GRDDataSet.ADPIParameters, ADPIType, InstallationType, dataCalculationInputs)

            ' only get data if single airflow calculations
            If (tlrParams.Rows.Count = 1) Then
                ' get data at min
                If (dataCalculationInputs.ModelCode = "SCD") Then
                    ' Coefficients are read only when exactly one parameter row came back. With
                    ' several rows every area and coefficient below stays 0, and NC is skipped
                    ' because the slope is 0.
                    dNeckAreaCP = Globals.SafeGetDbl(tlrParams.Rows(0)("NeckAreaCP"), 0)
                    dCFM1Inch = Globals.SafeGetDbl(tlrParams.Rows(0)("CFM1Inch"), 0)
                    dNCSlope = Globals.SafeGetDbl(tlrParams.Rows(0)("NCSlope"), 0)
                    dNCIntercept = Globals.SafeGetDbl(tlrParams.Rows(0)("NCIntercept"), 0)
                ElseIf (dataCalculationInputs.ModelType = "LINEAR SLOT") Then
                    ' LINEAR SLOT
                    dSlotNeckAreaCP = Globals.SafeGetDbl(tlrParams.Rows(0)("NeckAreaCP"), 0)
                    dCFM1Inch = Globals.SafeGetDbl(tlrParams.Rows(0)("CFM1Inch"), 0)
                    dNCSlope = Globals.SafeGetDbl(tlrParams.Rows(0)("NCSlope"), 0)
                    dNCIntercept = Globals.SafeGetDbl(tlrParams.Rows(0)("NCIntercept"), 0)
                ElseIf (dataCalculationInputs.ModelType = "SPOT" OrElse
                        dataCalculationInputs.ModelType = "DJ SERIES") Then
                    ' SPOT or DJ
                    dNeckAreaCP = Globals.SafeGetDbl(tlrParams.Rows(0)("ExtraInputParam1"), 0)
                    ' SPOT and DJ SERIES take their neck area from the ExtraInputParam1 column
                    ' just above instead of NeckAreaCP. Like SCD, they use CFM1Inch rather than a
                    ' one-inch velocity.
                    dCFM1Inch = Globals.SafeGetDbl(tlrParams.Rows(0)("CFM1Inch"), 0)
                    dNCSlope = Globals.SafeGetDbl(tlrParams.Rows(0)("NCSlope"), 0)
                    dNCIntercept = Globals.SafeGetDbl(tlrParams.Rows(0)("NCIntercept"), 0)
                ElseIf (dataCalculationInputs.ModelType = "DROPBOX") Then
                    ' A null CoreAreaRef makes SafeGetDbl return the -1 default, which skips the
                    ' core dimension reads and leaves the core figures at 0.
                    If (Globals.SafeGetDbl(tlrParams.Rows(0)("CoreAreaRef"), -1) <> -1) Then
                        dCoreWidthDiff = Globals.SafeGetDbl(tlrParams.Rows(0)("CoreWidthDiff"), 0)
                        dCoreHeightDiff = Globals.SafeGetDbl(tlrParams.Rows(0)("CoreHeightDiff"), 0)
                        dCoreAreaRef = Globals.SafeGetDbl(tlrParams.Rows(0)("CoreAreaRef"), 0)
                        ' For DROPBOX the core area comes from the drum louver size and goes to
                        ' dDrumCoreArea; dCoreArea stays 0 for this model type.
                        dDrumCoreArea = CalculateCoreArea(Globals.SafeGetDbl(dataCalculationInputs.DrumWidth, 0), Globals.SafeGetDbl(dataCalculationInputs.DrumHeight, 0), dCoreWidthDiff, dCoreHeightDiff, dataCalculationInputs)
                    End If
                    ' DROPBOX
                    dVelFPM1Inch = Globals.SafeGetDbl(tlrParams.Rows(0)("Vel1Inch"), 0)
                    dNCSlope = Globals.SafeGetDbl(tlrParams.Rows(0)("NCSlope"), 0)
                    dNCIntercept = Globals.SafeGetDbl(tlrParams.Rows(0)("NCIntercept"), 0)
                Else
                    ' The same null check as for DROPBOX, but here the core area is computed from
                    ' the unit's own width and height.
                    If (Globals.SafeGetDbl(tlrParams.Rows(0)("CoreAreaRef"), -1) <> -1) Then
                        dCoreWidthDiff = Globals.SafeGetDbl(tlrParams.Rows(0)("CoreWidthDiff"), 0)
                        dCoreHeightDiff = Globals.SafeGetDbl(tlrParams.Rows(0)("CoreHeightDiff"), 0)
                        dCoreAreaRef = Globals.SafeGetDbl(tlrParams.Rows(0)("CoreAreaRef"), 0)

                        ' everything else
                        dCoreArea = CalculateCoreArea(dataCalculationInputs.dWidth, dataCalculationInputs.dHeight, dCoreWidthDiff, dCoreHeightDiff, dataCalculationInputs)
                    End If
                    ' Vel1Inch is read whether or not CoreAreaRef was present.
                    dVelFPM1Inch = Globals.SafeGetDbl(tlrParams.Rows(0)("Vel1Inch"), 0)
                    dNCSlope = Globals.SafeGetDbl(tlrParams.Rows(0)("NCSlope"), 0)
                    dNCIntercept = Globals.SafeGetDbl(tlrParams.Rows(0)("NCIntercept"), 0)
                End If
            End If

            ' ------------------------------------------------------------------------
            ' get the row(s) from vipsdb based on the number of airflows
            ' ------------------------------------------------------------------------
            If (dataCalculationInputs.ModelCode = "SCD") Then
                ' SCD passes no attached plenum area to the pressure calculation.
                dAttPlenumArea = 0
            ElseIf (dataCalculationInputs.ModelType = "LINEAR SLOT") Then
                ' Active length is in inches, so dividing by 12 gives feet. With NeckAreaCP 0.05,
                ' a 48 in length and 3 slots, dSlotPerArea is 0.2 and dEffectiveLength is 12.
                dSlotPerArea = dSlotNeckAreaCP * dataCalculationInputs.ActiveLength / 12.0
                dEffectiveLength = dataCalculationInputs.SlotNumber * dataCalculationInputs.ActiveLength / 12.0

                ' An "A" attachment uses the plenum inlet neck area as the upstream area. Any
                ' other value falls back to the slot area for the active length.
                If (dataCalculationInputs.AttPlenum = "A") Then
                    dPlenumArea = Globals.SafeGetDbl(GetNeckAreaFromPlenumInletSize(dataCalculationInputs.PlenInletSize), 0)
                    dAttPlenumArea = dPlenumArea
                Else
                    dAttPlenumArea = dSlotPerArea
                End If

            ElseIf (dataCalculationInputs.ModelType = "SPOT" OrElse
                    dataCalculationInputs.ModelType = "DJ SERIES") Then
                dAttPlenumArea = 0
            ElseIf (dataCalculationInputs.ModelType = "LAMINAR FLOW") Then
                ' The duct size with "R" removed is read as a diameter in inches, and π·d²/576 is
                ' the circle area in square feet. "R12" gives π·144/576 ≈ 0.785.
                Dim dReplace As Double = Globals.SafeGetDbl(dataCalculationInputs.DuctSize.Replace("R", ""), 0)
                dAttPlenumArea = Math.PI * (dReplace ^ 2) / 576
            Else
                ' A round duct gives π·d²/4/144, so 10 in is about 0.545 sq ft. Otherwise a
                ' rectangle gives w·h/144, so 24×24 is 4.0. If neither applies, the area stays 0.
                If (dataCalculationInputs.DuctDiameter > 0) Then
                    ' ROUND
                    dAttPlenumArea = Math.PI * (dataCalculationInputs.DuctDiameter ^ 2) / 4 / 144.0
                ElseIf (dataCalculationInputs.dWidth > 0 AndAlso dataCalculationInputs.dHeight > 0) Then
                    ' SQUARE
                    dAttPlenumArea = dataCalculationInputs.dWidth * dataCalculationInputs.dHeight / 144.0
                End If
            End If

            ' Rounded to three decimals before use, so 0.5454 becomes 0.545.
            dAttPlenumArea = Math.Round(dAttPlenumArea, 3)

            If Not dataCalculationInputs.IsReturn Then
                ' Only supply units read the user's throw adjustment; return keeps 1.0.
                dThrowMultiplier = GetThrowMultiplier()   ' user-entered throw adjustment for editing
            End If

            If dataCalculationInputs.ModelType = "DROPBOX" Then
                ' The upstream multipliers for DROPBOX are always computed as "IJ SERIES" with the
                ' return flag False, whatever the unit's application.
                pressureMultipliers = PressureCalculator.CalcMultipliers(dataCalculationInputs.ModelType, PressureCalcType, dataCalculationInputs.AttPlenum, dataCalculationInputs.IsReturn, HasOBDamper, HasTRV, HasPrDeflector)
                pressureMultipliers_CompositeUpStream = PressureCalculator.CalcMultipliers("IJ SERIES", PressureCalcType, dataCalculationInputs.AttPlenum, False, HasOBDamper, HasTRV, HasPrDeflector)
            Else
                pressureMultipliers = PressureCalculator.CalcMultipliers(dataCalculationInputs.ModelType, PressureCalcType, dataCalculationInputs.AttPlenum, dataCalculationInputs.IsReturn, HasOBDamper, HasTRV, HasPrDeflector)
            End If

            '---------------------------------------------------------------
            ' LOOP OVER THE AIRFLOWS
            '---------------------------------------------------------------

            For CFMCounter As Integer = a_iMin To a_iMax Step a_iIncrement
                ' The loop includes the maximum only when max − min is a multiple of the step. 100
                ' to 400 by 100 gives four rows; with the "NONE" increment, only the min and the
                ' max are calculated.
                ProgramTracer.TraceOut("CALCULATING CFM=" & CFMCounter)
                ' The row is created here but is added to the table only at the end of this
                ' iteration, after all columns are set.
                Dim rowOutput As dsCalcOutput.GRDOutputRow = CalcOutput.GRDOutput.NewGRDOutputRow()

                ' -------------------------
                ' init the output row
                ' -------------------------
                rowOutput("Airflow") = CFMCounter

                Dim Distances As New ArrayList()

                Dim dPv As Double
                Dim dPs As Double
                Dim dPt As Double
                Dim dNeckVelo As Double = 0.0
                Dim dCoreVelo As Double = 0.0
                Dim dPtDisp As Double

                ' -------------------------------------------------------
                ' SET UP pressureCalculator BASED ON Pressure Calc Type
                ' -------------------------------------------------------
                Try
                    ' A calculation type other than T1–T5 or T7 runs no calculation for this
                    ' airflow. The values read below are then whatever the calculator already
                    ' holds.
                    Select Case PressureCalcType
                        Case "T1"
                            ' T1 uses only the duct or plenum area and the one-inch velocity.
                            pressCalc.CalcPressureFromDuct(CFMCounter, dAttPlenumArea, dVelFPM1Inch, pressureMultipliers)

                        Case "T2"
                            ' T2 also uses the core area, so models without a CoreAreaRef pass 0
                            ' here.
                            pressCalc.CalcPressureFromCore(CFMCounter, dAttPlenumArea, dCoreArea, dVelFPM1Inch, pressureMultipliers)

                        Case "T3"
                            ' T3 uses the effective slot length in feet and CFM1Inch rather than a
                            ' velocity.
                            pressCalc.CalcPressure_LinearSlot(CFMCounter, dAttPlenumArea, dEffectiveLength, dCFM1Inch, pressureMultipliers)

                        Case "T4"
                            ' T4 ignores the plenum area and works from the neck area and
                            ' CFM1Inch.
                            pressCalc.CalcPressure_DiscreteSize(CFMCounter, dNeckAreaCP, dCFM1Inch, pressureMultipliers)

                        Case "T5"
                            ' T5 needs both core areas and both multiplier sets; only DROPBOX
                            ' fills dDrumCoreArea and the upstream multipliers.
                            pressCalc.CalcPressure_CompositeModel(CFMCounter, dAttPlenumArea, dCoreArea, dDrumCoreArea, dVelFPM1Inch, pressureMultipliers, pressureMultipliers_CompositeUpStream)

                        Case "T7"
                            ' T7 is the only type that receives the return flag.
                            pressCalc.CalcPressureFromTotalPressure_Type7(CFMCounter, dAttPlenumArea, dCoreArea, dVelFPM1Inch, pressureMultipliers, dataCalculationInputs.IsReturn)
                    End Select

                    ' -------------------------------------------------------------------
                    ' get the pressures that were used/computed by the calculation
                    ' -------------------------------------------------------------------
                    dPv = pressCalc.Pv
                    ' Pressures and velocities are copied from the calculator right after the
                    ' call, before the next airflow overwrites them.
                    dPs = pressCalc.Ps
                    dPt = pressCalc.Pt
                    dNeckVelo = pressCalc.NeckVelocity
                    dCoreVelo = pressCalc.CoreVelocity

                    rowOutput("NeckVelocity") = dNeckVelo
                    rowOutput("CoreVelocity") = dCoreVelo
                    rowOutput("Pv") = dPv
                    rowOutput("Ps") = dPs
                    rowOutput("Pt") = dPt

                    rowOutput("PvDisplay") = Globals.MyFormatterAndConverter.FormatValue(dPv, "Pv", Globals.gCurrentProject.Defaults.IsMetric, sAirflowUnits)
                    rowOutput("PsDisplay") = Globals.MyFormatterAndConverter.FormatValue(dPs, "Ps", Globals.gCurrentProject.Defaults.IsMetric, sAirflowUnits)

                    ' Pt for display is the sum of the already formatted Pv and Ps, rounded to two
                    ' places away from zero. The shown total therefore matches the shown parts, so
                    ' displays of 0.05 and 0.11 give 0.16.
                    dPtDisp = Decimal.Round(CDec(Globals.SafeGetDbl(rowOutput("PvDisplay"), 0.0) + Globals.SafeGetDbl(rowOutput("PsDisplay"), 0.0)), 2, MidpointRounding.AwayFromZero)

                    rowOutput("PtDisplay") = Globals.MyFormatterAndConverter.FormatValue(dPtDisp, "Pt", Globals.gCurrentProject.Defaults.IsMetric, sAirflowUnits)

                Catch ex As System.Exception
                    ' A failure here is reported and the loop continues; the row is still added,
                    ' without the pressure columns that were not reached.
                    Globals.HandleException(ex, True, True, "GRD Calculate -- PRESSURE CALCS")
                End Try

                ' --------------------------------------------------------------------
                ' FPM10, FPM25, FPM50, FPM100, THROW and Degrees
                ' NOTE:  No throw for return
                ' ------------------------------------------------------------------
                If Not dataCalculationInputs.IsReturn Then
                    If bHasParams Then
                        ' Throw runs only for supply units with parameters. ShowThrowValues below
                        ' is still called for every airflow, including return units.
                        CalculateThrowDistances(ThrowCalculator, dataCalculationInputs, CFMCounter, dCoreArea, dThrowMultiplier, dCoreWidthDiff, dCoreHeightDiff)
                    End If
                End If
                ' show the airflow, pressures and throws
                ShowThrowValues(ThrowCalculator, rowOutput, True)

                ' --------------------------------------------------------------------
                ' CALCULATE NC
                ' --------------------------------------------------------------------
                Dim dNC As Double = 0.0
                ' NC is computed only when a slope was read. A zero slope leaves the NC columns of
                ' the row unset.
                If dNCSlope <> 0 Then
                    If (dataCalculationInputs.ModelType = "LINEAR BAR" OrElse
                        dataCalculationInputs.ModelType = "LINEAR SLOT") Then
                        ' dEffectiveLength is set only for LINEAR SLOT, so for LINEAR BAR it is 0
                        ' and CFM per foot stays 0.
                        Dim dCFMPerFoot As Double
                        If (dEffectiveLength > 0) Then
                            dCFMPerFoot = CFMCounter / dEffectiveLength
                        End If

                        Dim normSlotArea As Double = Calculators.CalcNormalizedSlotArea(dEffectiveLength, dataCalculationInputs.ActiveLength, dataCalculationInputs.MaxActiveLength)
                        Dim normCoreArea As Double = dCoreArea
                        Dim normActiveLength As Double

                        ' When the active length exceeds the model's maximum, the core area is
                        ' recomputed with the normalized active length as the width; otherwise the
                        ' unit's own core area is used.
                        If (dataCalculationInputs.ActiveLength > dataCalculationInputs.MaxActiveLength) Then
                            normActiveLength = Calculators.CalcNormalizedActiveLength(dataCalculationInputs.ActiveLength, dataCalculationInputs.MaxActiveLength)
                            normCoreArea = CalculateCoreArea(normActiveLength, dataCalculationInputs.dHeight, dCoreWidthDiff, dCoreHeightDiff, dataCalculationInputs)
                        End If

                        dNC = CalcNC_Linear(CFMCounter, dNCSlope, dNCIntercept, dCoreVelo, normCoreArea, dCoreAreaRef, dCFMPerFoot, normSlotArea, dPlenumArea)
                    Else
                        dNC = CalcNC_Default(dataCalculationInputs.NCType, CFMCounter, dNCSlope, dNCIntercept, dCoreVelo, dCoreArea, dCoreAreaRef)
                    End If
                    ' NC is rounded to a whole number away from zero, so 24.5 becomes 25, and the
                    ' display text is formatted from that rounded value.
                    rowOutput("NC") = Decimal.Round(dNC, 0, MidpointRounding.AwayFromZero)
                    rowOutput("NCDisplay") = Globals.MyFormatterAndConverter.FormatValue(rowOutput("NC"), "NC", Globals.gCurrentProject.Defaults.IsMetric, sAirflowUnits)
                End If

                ' ------------------------------------------------------------------------
                ' ADPI CALCS
                ' ------------------------------------------------------------------------
                CalcADPI(adpiCalc, ThrowCalculator, CFMCounter)

                ' The ADPI results are written into the row just before it is appended to the
                ' output table.
                AdjustADPIDisplay(adpiCalc, rowOutput)
                CalcOutput.GRDOutput.AddGRDOutputRow(rowOutput)
            Next

            FinalizeCalculations()

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Public ReadOnly Property IsMaxCFMEnabled
        Get
            Return True
        End Get
    End Property

#Region " Set MinCFM, MaxCFM and Increment "

    ''' <summary>
    ''' Converts the MinCFM, MaxCFM and CFMIncrement text into integers for the airflow loop. An
    ''' unparseable minimum becomes 1, and a blank maximum equals the minimum, giving a single
    ''' airflow.
    ''' </summary>
    Public Sub SetAirflowLimits(ByRef nMinCFM As Integer,
                                ByRef nMaxCFM As Integer,
                                ByRef nIncrement As Integer)

        ' ---------------------------------------------
        ' get the min, max, increment
        ' ---------------------------------------------
        nMinCFM = Globals.SafeGetInt(MinCFM, 1)

        ' VB string comparison treats Nothing as equal to String.Empty, so an unset MaxCFM also
        ' takes this branch.
        If (MaxCFM = String.Empty) Then
            nMaxCFM = nMinCFM
        Else
            nMaxCFM = Globals.SafeGetInt(MaxCFM, 1)
        End If

        ' "NONE" makes the step exactly max − min, so only the two ends are calculated: 200 and
        ' 500 gives a step of 300. If max ≤ min the step is 1, and a max below the min runs no
        ' iterations.
        If (CFMIncrement.ToUpper() = "NONE") Then
            If (nMaxCFM > nMinCFM) Then
                nIncrement = nMaxCFM - nMinCFM
            Else
                nIncrement = 1
            End If
        Else
            ' Any other text is converted implicitly to an integer step.
            nIncrement = CFMIncrement
        End If

    End Sub
#End Region
#Region " SetDimensions... "
#Region " SetDimensionsForPerfSupply "
    ''' <summary>
    ''' A two-character duct size is a round diameter and zeroes Width and Height. A four-character
    ''' size is square, and its first two characters fill both sides, so "1212" gives 12×12. Other
    ''' lengths change nothing.
    ''' </summary>
    Private Sub SetDimensionsForPerfSupply()
        Dim duct As String = Globals.SafeGet(DuctSize, "")

        If Not (String.IsNullOrEmpty(duct)) Then
            If (duct.Length = 2) Then
                ' round duct
                InletDiameter = duct
                Width = "0"
                Height = "0"

            ElseIf (duct.Length = 4) Then
                ' square duct
                InletDiameter = "0"
                Dim side As String = duct.Substring(0, 2)
                Width = side
                Height = side
            End If
        End If
    End Sub
#End Region
#Region " SetDimensionsByModel "
    ''' <summary>
    ''' Only 3PD, 3PU and the two SV432 codes change any dimension property; any other code leaves
    ''' them as they are.
    ''' </summary>
    Public Sub SetDimensionsByModel(ByVal sModelCode As String)

        Select Case sModelCode
            Case "3PD"
                SetDimensionsFor3PD(FaceSize)
            Case "3PU"
                If Globals.SafeGet(FaceSize, "") <> "" Then
                    SetWidthAndHeightFromFaceSize(FaceSize)
                End If
            ' For supply, the width is repeated to form a four-character square duct size, so "12"
            ' becomes "1212". Return clears DuctSize.
            Case "SV432|R", "SV432|S"

                If UnitApplication = "SUPPLY" Then
                    Dim side As String = Globals.SafeGet(Width, "")
                    DuctSize = side & side
                Else
                    DuctSize = ""
                End If
        End Select

    End Sub
#End Region
#Region " SetDimensionsForCalculations "
    ''' <summary>
    ''' Order matters here. First the model-specific properties are derived, then the duct diameter
    ''' is taken from them. The face size is used only when there is no diameter and both sides are
    ''' 0, and finally the numeric outputs are set.
    ''' </summary>
    Public Sub SetDimensionsForCalculations(ByVal sModelCode As String,
                                            ByVal dActiveLength As Double,
                                            ByRef iDuctDiameter As Integer,
                                            ByRef dWidth As Double,
                                            ByRef dHeight As Double)

        Select Case ModelType
            Case "PERF SUPPLY"
                SetDimensionsForPerfSupply()
            Case Else
                SetDimensionsByModel(sModelCode)
        End Select

        iDuctDiameter = GetDuctDiameter()

        If (iDuctDiameter > 0 AndAlso
            String.IsNullOrEmpty(InletDiameter)) Then

            ' Fills InletDiameter only when it is empty, so an entered value is never overwritten.
            InletDiameter = iDuctDiameter.ToString()
        End If

        If (Globals.SafeGet(FaceSize, "") <> String.Empty AndAlso
            iDuctDiameter = 0 AndAlso
            Globals.SafeGetDbl(Width, 0) = 0 AndAlso
            Globals.SafeGetDbl(Height, 0) = 0) Then

            ' Face size is the last fallback, used only when no duct or panel dimensions were
            ' found.
            SetWidthAndHeightFromFaceSize(FaceSize)
        End If


        ' FOR 'LINEAR BAR', UNITS WHERE THERE ARE WIDTH BUT NO HEIGHT, WIDTH IS ACTUALLY CALCULATED FROM ACTIVE LENGTH
        If (ModelType = "LINEAR BAR") Then
            ' LINEAR BAR has no entered width, so the active length is used as the width.
            dWidth = dActiveLength
        Else
            dWidth = Globals.SafeGetDbl(Width, 0)
        End If
        dHeight = Globals.SafeGetDbl(Height, 0)
    End Sub
#End Region


#Region " Get Various Length Dimensions "

#Region " Get Duct Diameter "
    ''' <summary>
    ''' HPX, D and MOD CORE always use a positive InletDiameter. Other models use it only when Width
    ''' or Height is 0. So 24×24 with an inlet of 10 gives 0, while a width of 0 gives 10. A
    ''' non-positive or unparseable inlet always gives 0.
    ''' </summary>
    Public Function GetDuctDiameter() As Integer
        Dim dDuctDiameter As Integer = 0

        If (FloModel = "HPX" OrElse
            FloModel = "D") Then

            ' Must be greater than 0 and not blank
            If (Globals.SafeGetInt(InletDiameter, -1) > 0) Then
                dDuctDiameter = Globals.SafeGetInt(InletDiameter, 0)
            End If


        ElseIf (ModelType = "MOD CORE") Then
            ' Must be greater than 0 and not blank
            If (Globals.SafeGetInt(InletDiameter, -1) > 0) Then
                dDuctDiameter = Globals.SafeGetInt(InletDiameter, 0)
            End If

        ElseIf (Globals.SafeGetInt(Width, 0) = 0 OrElse
            Globals.SafeGetInt(Height, 0) = 0) Then
            If (Globals.SafeGetInt(InletDiameter, -1) > 0) Then
                dDuctDiameter = Globals.SafeGetInt(InletDiameter, 0)
            End If
        End If

        Return dDuctDiameter
    End Function
#End Region

#End Region

#Region " FinalizeCalculations "
    ''' <summary>
    ''' Notifies the bound output view and help text, clears the first-start flag, selects a lone
    ''' result row and marks the output table as unmodified.
    ''' </summary>
    Private Sub FinalizeCalculations()
        ' ----------------------------------------------------------------------
        ' flag that the data grid be refreshed
        ' ----------------------------------------------------------------------
        RaisePropertyChanged("GRDOutputViewSource")
        RaisePropertyChanged("HelpMessage")

        ' Cleared only once, after the first calculation since startup.
        If (Globals.bAppJustStarted) Then
            Globals.bAppJustStarted = False
        End If

        ' ----------------------------------------------------------------------
        ' an item was selected so highlight the data grid
        ' ----------------------------------------------------------------------
        If (CalcOutput.GRDOutput.Rows.Count = 1) Then
            ' With exactly one airflow the single row is made current so the grid shows it
            ' selected.
            GRDOutputViewSource.View.MoveCurrentToFirst()
        End If

        ' Accepting changes marks the rows just added as unchanged, and WasModified is reset to
        ' match.
        CalcOutput.GRDOutput.AcceptChanges()

        WasModified = False

    End Sub
#End Region

#Region " Calculate Core Area "
    ''' <summary>
    ''' Returns the core area in square feet, rounded to three decimals, with negative results
    ''' clamped to 0.
    ''' </summary>
    Public Function CalculateCoreArea(ByVal dWidth As Double,
                                      ByVal dHeight As Double,
                                      ByVal dCoreWidthDiff As Double,
                                      ByVal dCoreHeightDiff As Double,
                                      ByVal inputs As GRDCalculationInputs) As Double
        Dim dCoreArea As Double

        ' AMXS sums the hole areas for the face pattern. The pattern table is loaded on first use
        ' only, when it is still empty.
        If (inputs.ModelCode = "AMXS") Then
            ' AMXS
            If (Me.GRDDataSet.GRDPatternHoles.Rows.Count = 0) Then
                Dim taPatternHoles As New GRDDataSetTableAdapters.GRDPatternHolesTableAdapter()
                taPatternHoles.Fill(Me.GRDDataSet.GRDPatternHoles)
            End If

            ' Width and height are passed as given, without subtracting the core differences.
            dCoreArea = Calculators.GetTotalHoleArea(Me.GRDDataSet.GRDPatternHoles, inputs.FacePattern, dWidth, dHeight)
        ElseIf (inputs.DuctDiameter > 0) Then
            ' ROUND
            dCoreArea = Math.PI * (inputs.DuctDiameter ^ 2) / 4 / 144.0
        Else
            ' everything else
            dCoreArea = (dWidth - dCoreWidthDiff) * (dHeight - dCoreHeightDiff) / 144.0
        End If

        ' Guards against differences larger than the sides, as in a width of 0 with a width
        ' difference of 1. Example for the default branch: 24×12 with both differences 1 gives
        ' 23·11/144 ≈ 1.757.
        If (dCoreArea < 0) Then dCoreArea = 0
        dCoreArea = Math.Round(dCoreArea, 3)

        Return dCoreArea
    End Function
#End Region

#End Region


End Class
'--------------------------------------------------------------------------------
