' Holds the editable selection state of a terminal unit line item as bindable properties, where
' guarded setters store a value only on a real change, raise change notifications and then run
' follow-on recalculation. Engineering values are kept as imperial strings in backing fields. Each
' *_Display property converts them for the view through Calculators.ConvertIfNeeded on read and
' back to imperial on write, comparing numerically so that reformatting alone is not an edit.
' Changes flow into shared handlers such as SetPrimaryAndFanAirFlows, SetMinOperatingPressures,
' SetAllCoilAirflows and RefreshProperties, and many setters also set WasModified. Paired values
' are kept in step by setters calling each other, with the equality guards ending each cycle:
' left/right control side, cold/hot inlet size on a DD00 dual duct, and maximum to minimum
' airflow.
Imports SpreadsheetGear
Imports SpreadsheetGear.Formulas
Imports System.ComponentModel
Imports System.Data.OleDb
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Messaging
Imports System.Windows
Imports System.Linq

Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements ITerminalItem
    Implements IMessageReceiver
    ''' <summary>
    ''' Gets and sets LHControl
    ''' </summary>
    Public Property IsLHControl As Boolean
        Get
            Return _IsLHControl
        End Get
        Set(value As Boolean)
            ' Setting one side also writes the other side's backing field to the opposite value.
            ' Writing the field directly avoids re-entering the IsRHControl setter, and both
            ' notifications are raised so bound left/right choices stay consistent.
            If _IsLHControl <> value Then
                _IsLHControl = value
                RaisePropertyChanged("IsLHControl")
                _IsRHControl = Not _IsLHControl
                RaisePropertyChanged("IsRHControl")
                ' The assigned value is ignored; this assignment only makes the ControlSide setter
                ' rederive its text from the new _IsLHControl.
                ControlSide = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets and sets RHControl
    ''' </summary>
    Public Property IsRHControl As Boolean
        Get
            Return _IsRHControl
        End Get
        Set(value As Boolean)
            ' Mirror of IsLHControl: after a change, the left flag is the negation of the right
            ' flag and ControlSide is rederived.
            If _IsRHControl <> value Then
                _IsRHControl = value
                RaisePropertyChanged("IsRHControl")
                _IsLHControl = Not _IsRHControl
                RaisePropertyChanged("IsLHControl")
                ControlSide = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds "Left" or "Right" once the ControlSide setter has run; before that it is Nothing.
    ''' </summary>
    Private m_ControlSide As String
    Public Property ControlSide As String
        Get
            Return m_ControlSide
        End Get
        Set(value As String)
            ' Whatever is assigned, the stored text follows _IsLHControl: True gives "Left" and
            ' False gives "Right". No change notification is raised for ControlSide here.
            If _IsLHControl Then
                m_ControlSide = "Left"
            Else
                m_ControlSide = "Right"
            End If
        End Set
    End Property

    Private _MinAirFlow As Double
    Public Property MinAirFlow As Double
        Get
            Return _MinAirFlow
        End Get
        Set(value As Double)
            If _MinAirFlow = value Then Return
            _MinAirFlow = value
            RaisePropertyChanged("MinAirFlow")
            ' PrimaryAirflowRange is rebuilt from both bounds whenever either one changes. For
            ' example, MinAirFlow 200 and MaxAirFlow 1200 give "200-1200", and the Doubles are
            ' turned into text by concatenation, so 150.5 appears as "150.5".
            PrimaryAirflowRange = MinAirFlow & "-" & MaxAirFlow
        End Set
    End Property

    Private _MaxAirFlow As Double
    Public Property MaxAirFlow As Double
        Get
            Return _MaxAirFlow
        End Get
        Set(value As Double)
            If _MaxAirFlow = value Then Return
            _MaxAirFlow = value
            RaisePropertyChanged("MaxAirFlow")
            PrimaryAirflowRange = MinAirFlow & "-" & MaxAirFlow
        End Set
    End Property

    Private _dPs As Double
    Public Property dPs As Double
        Get
            Return _dPs
        End Get
        Set(value As Double)
            ' dPs raises no notification under its own name; a change instead tells bindings to
            ' re-read SelectedInletSP and SelectedDownstreamSP.
            If _dPs = value Then Return
            _dPs = value
            RaisePropertyChanged("SelectedInletSP")
            RaisePropertyChanged("SelectedDownstreamSP")
        End Set
    End Property

    Public Property MinDPS_Display As String
        Get
            ' Recomputed from the stored imperial string on every read; a non-numeric or empty
            ' _Min_dPs is read as 0 through SafeGetDbl.
            _MinDPS_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(_Min_dPs, 0), "PressureToMetric")
            Return _MinDPS_Display
        End Get
        Set(value As String)
            Dim tmpval As Double
            ' The entered display value is converted back to imperial before it is compared and
            ' stored, so Min_dPs holds imperial units.
            tmpval = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "PressureToImperial")
            ' The comparison is numeric, so entering "0.50" where "0.5" is stored is not a change
            ' and nothing is recalculated.
            If tmpval = Globals.SafeGetDbl(Min_dPs, 0) Then Return
            ' Assigning through the Min_dPs property rather than its field also runs that setter's
            ' notification, modified flag and RefreshProperties.
            Min_dPs = tmpval.ToString
            RaisePropertyChanged("MinDPS_Display")
            WasModified = True
            RefreshProperties()
        End Set
    End Property

    Private _Min_dPs As String
    Public Property Min_dPs As String
        Get
            Return _Min_dPs
        End Get
        Set(value As String)
            If _Min_dPs = value Then Return
            _Min_dPs = value
            RaisePropertyChanged("Min_dPs")
            WasModified = True
            RefreshProperties()
        End Set
    End Property

    Private _MinDPS_Hot As String
    Public Property MinDPS_Hot As String
        Get
            Return _MinDPS_Hot
        End Get
        Set(value As String)
            If _MinDPS_Hot = value Then Return
            _MinDPS_Hot = value
            ' Only the display name is notified because the view binds to MinDPS_Hot_Display. No
            ' recalculation or modified flag follows from this value.
            RaisePropertyChanged("MinDPS_Hot_Display")
        End Set
    End Property

    Public Property MinDPS_Hot_Display As String
        Get
            _MinDPS_Hot_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(MinDPS_Hot, 0), "PressureToMetric")
            Return _MinDPS_Hot_Display
        End Get
        Set(value As String)
            Dim tmpVal = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0.0), "PressureToImperial")
            ' The same numeric comparison as MinDPS_Display keeps a reformatted entry from
            ' replacing the stored string.
            If tmpVal = Globals.SafeGetDbl(MinDPS_Hot, 0) Then Exit Property
            MinDPS_Hot = tmpVal.ToString
            RaisePropertyChanged("MinDPS_Hot_Display")
        End Set
    End Property

    Private _MinDPS_Cold As String
    Public Property MinDPS_Cold As String
        Get
            Return _MinDPS_Cold
        End Get
        Set(value As String)
            If _MinDPS_Cold = value Then Return
            _MinDPS_Cold = value
            ' Same pattern as MinDPS_Hot: only the display notification is raised, with no
            ' recalculation.
            RaisePropertyChanged("MinDPS_Cold_Display")
        End Set
    End Property
    Public Property MinDPS_Cold_Display As String
        Get
            _MinDPS_Cold_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(MinDPS_Cold, 0), "PressureToMetric")
            Return _MinDPS_Cold_Display
        End Get
        Set(value As String)
            Dim tmpVal = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0.0), "PressureToImperial")
            If tmpVal = Globals.SafeGetDbl(MinDPS_Cold, 0) Then Exit Property
            MinDPS_Cold = tmpVal.ToString
            RaisePropertyChanged("MinDPS_Cold_Display")
        End Set
    End Property

    Private _AssyMinDeltaPS As String
    Public Property AssyMinDeltaPS As String
        Get
            Return _AssyMinDeltaPS
        End Get
        Set(value As String)
            If _AssyMinDeltaPS = value Then Return
            _AssyMinDeltaPS = value
            RaisePropertyChanged("AssyMinDeltaPS")
        End Set
    End Property

    Private _MinOperPt As String
    Public Property MinOperPT As String
        Get
            Return _MinOperPt
        End Get
        Set(value As String)
            If _MinOperPt = value Then Exit Property
            _MinOperPt = value
            RaisePropertyChanged("MinOperPT")
        End Set
    End Property

    Private _MinLAT As String
    Public Property MinLAT As String
        Get
            Return _MinLAT
        End Get
        Set(value As String)
            If _MinLAT = value Then Return
            _MinLAT = value
            RaisePropertyChanged("MinLAT")
            ' After the change is propagated by RefreshProperties, required-field validity is
            ' re-evaluated so that AreAllFieldsValid reflects the new MinLAT.
            WasModified = True
            RefreshProperties()
            AreAllFieldsValid = CheckRequiredFields()
        End Set
    End Property

    Public Property MinLAT_Display As String
        Get
            _MinLAT_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(MinLAT, 0), "FarenheitToCelsius")
            Return _MinLAT_Display
        End Get
        Set(value As String)
            ' The converted value is rounded to one decimal before use, so a conversion result of
            ' 54.21 is stored as 54.2. The comparison uses that rounded value, so an entry that
            ' rounds to the stored value causes no update.
            Dim tmpVal = Math.Round(Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "CelsiusToFarenheit"), 1)
            If tmpVal = Globals.SafeGetDbl(MinLAT, 0) Then Exit Property
            MinLAT = tmpVal.ToString
            RaisePropertyChanged("MinLAT_Display")
        End Set
    End Property

    Private _MinLATEnabled As Boolean
    Public Property MinLATEnabled As Boolean
        Get
            Return _MinLATEnabled
        End Get
        Set(value As Boolean)
            If _MinLATEnabled = value Then Return
            _MinLATEnabled = value
            RaisePropertyChanged("MinLATEnabled")
        End Set
    End Property

    Private _PrimaryAirTemp As String
    Public Property PrimaryAirTemp As String
        Get
            Return _PrimaryAirTemp
        End Get
        Set(value As String)
            If _PrimaryAirTemp = value Then Exit Property
            _PrimaryAirTemp = value
            RaisePropertyChanged("PrimaryAirTemp")

            ' SetCoilEAT runs only when a coil is chosen and its name is not "NONE" in any letter
            ' case; both Nothing and "none" skip it.
            If SelectedCoil IsNot Nothing AndAlso Not SelectedCoil.ToUpper = "NONE" Then
                SetCoilEAT()
            End If
            WasModified = True
            ' The display notification is raised here as well, so assigning PrimaryAirTemp
            ' directly, not through the display setter, still refreshes the converted view value.
            RaisePropertyChanged("PrimaryAirTemp_Display")
        End Set
    End Property

    Private _PrimaryAirTemp_Display As String
    Public Property PrimaryAirTemp_Display As String
        Get
            _PrimaryAirTemp_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(PrimaryAirTemp, 0), "FarenheitToCelsius")
            Return _PrimaryAirTemp_Display
        End Get
        Set(value As String)
            ' Rounded to one decimal after conversion, like MinLAT_Display, so the stored
            ' Fahrenheit text has at most one decimal place from this path.
            Dim tmpVal = Math.Round(Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "CelsiusToFarenheit"), 1)
            If tmpVal = Globals.SafeGetDbl(PrimaryAirTemp, 0) Then Exit Property
            PrimaryAirTemp = tmpVal.ToString
            RaisePropertyChanged("PrimaryAirTemp_Display")
        End Set
    End Property

    Private _PrimaryAirTempHot As String
    Public Property PrimaryAirTempHot As String
        Get
            Return _PrimaryAirTempHot
        End Get
        Set(value As String)
            If _PrimaryAirTempHot = value Then Exit Property
            _PrimaryAirTempHot = value
            RaisePropertyChanged("PrimaryAirTempHot")

            ' Same coil check as PrimaryAirTemp: a hot deck temperature change also feeds
            ' SetCoilEAT when a real coil is selected.
            If SelectedCoil IsNot Nothing AndAlso Not SelectedCoil.ToUpper = "NONE" Then
                SetCoilEAT()
            End If
            WasModified = True
            RaisePropertyChanged("PrimaryAirTempHot_Display")
        End Set
    End Property

    Private _PrimaryAirTempHot_Display As String
    Public Property PrimaryAirTempHot_Display As String
        Get
            _PrimaryAirTempHot_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(PrimaryAirTempHot, 0), "FarenheitToCelsius")
            Return _PrimaryAirTempHot_Display
        End Get
        Set(value As String)
            Dim tmpVal = Math.Round(Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "CelsiusToFarenheit"), 1)
            If tmpVal = Globals.SafeGetDbl(PrimaryAirTempHot, 0) Then Exit Property
            PrimaryAirTempHot = tmpVal.ToString
            RaisePropertyChanged("PrimaryAirTempHot_Display")
        End Set
    End Property

    Private _SelectedCoil As String
    Public Property SelectedCoil As String
        Get
            Return _SelectedCoil
        End Get
        Set(value As String)
            If _SelectedCoil = value Then Exit Property
            _SelectedCoil = value
            RaisePropertyChanged("SelectedCoil")
            WasModified = True
            ' HeatingCoil_Selected runs after the field and WasModified are set, so it sees the
            ' new coil name.
            HeatingCoil_Selected()
        End Set
    End Property

    Private _SelectedCoolCoil As String
    Public Property SelectedCoolCoil As String
        Get
            Return _SelectedCoolCoil
        End Get
        Set(value As String)
            If _SelectedCoolCoil = value Then Exit Property
            _SelectedCoolCoil = value
            RaisePropertyChanged("SelectedCoolCoil")
            ' Unlike SelectedCoil, a cooling coil change triggers no recalculation here; only the
            ' modified flag is set.
            WasModified = True
        End Set
    End Property


    Private _SelectedControlType As String
    Public Property SelectedControlType As String
        Get
            Return _SelectedControlType
        End Get
        Set(value As String)
            If _SelectedControlType = value Then Exit Property
            _SelectedControlType = value
            RaisePropertyChanged("SelectedControlType")
            ' Bindings re-read ControlSideEnabled on each control type change. Airflows are then
            ' recomputed, and the min/max airflow bindings are told to re-read whatever
            ' SetPrimaryAndFanAirFlows left.
            RaisePropertyChanged("ControlSideEnabled")
            SetPrimaryAndFanAirFlows()
            RaisePropertyChanged("SelectedMinAirFlow")
            RaisePropertyChanged("SelectedMaxAirFlow")
            WasModified = True
        End Set
    End Property

    Private _SelectedUnitSize As String
    Public Property SelectedUnitSize As String
        Get
            Return _SelectedUnitSize
        End Get
        Set(value As String)
            ' A Nothing value is dropped and the previous size kept, so a null selection, such as
            ' while a bound list is refilled, never clears the size or triggers recalculation.
            If value Is Nothing Then Exit Property
            If _SelectedUnitSize = value Then Exit Property
            _SelectedUnitSize = value
            RaisePropertyChanged("SelectedUnitSize")
            ' The unit size code is looked up from the TUUnitSize table for the current _FloModel
            ' before UnitSize_Changed runs. Its setter refreshes the inlet size box, so the inlet
            ' choices already match the new size when airflows and pressures are recomputed.
            UnitSizeCode = TUCalculatorEx.ConvertUnitSizeToUnitCode(TUDataDataSet.TUUnitSize, value, _FloModel)
            UnitSize_Changed()
        End Set
    End Property

    Private Sub UnitSize_Changed()
        SetPrimaryAndFanAirFlows()
        ' Fan HP and motor FLA are set from the unit size only while the FB panel is visible;
        ' otherwise they are left as they were.
        If FBPanelVisibility = System.Windows.Visibility.Visible Then SetHPandMotorFLAfromUnitSize(SelectedUnitSize)
        SetMinOperatingPressures()
        RefreshProperties()
        ' The fan curve chart is regenerated after airflows, pressures and properties have been
        ' updated.
        GenerateFanCurveChart()
        WasModified = True
    End Sub

    Private _UnitSizeCode As Integer
    Public Property UnitSizeCode As Integer
        Get
            Return _UnitSizeCode
        End Get
        Set(value As Integer)
            ' UnitSizeCode raises no change notification. Its only side effect is refreshing the
            ' inlet size box, and only when the code actually changes.
            If _UnitSizeCode = value Then Return
            _UnitSizeCode = value
            SetInletSizeBox()
        End Set
    End Property

    Private _UnitSizeVisibility As Visibility
    Public Property UnitSizeVisibility As Visibility
        Get
            Return _UnitSizeVisibility
        End Get
        Set(value As Visibility)
            If _UnitSizeVisibility = value Then Return
            _UnitSizeVisibility = value
            RaisePropertyChanged("UnitSizeVisibility")
        End Set
    End Property

    Private _CasingSizeLabel As String
    Public Property CasingSizeLabel As String
        Get
            Return _CasingSizeLabel
        End Get
        Set(value As String)
            If _CasingSizeLabel = value Then Return
            _CasingSizeLabel = value
            RaisePropertyChanged("CasingSizeLabel")
        End Set
    End Property

    Private _SelectedCasingSize As String
    Public Property SelectedCasingSize As String
        Get
            Return _SelectedCasingSize
        End Get
        Set(value As String)
            ' Nothing is stored as "0" rather than ignored. Clearing the casing size is therefore
            ' a real change that rebuilds the inlet and unit size boxes and recomputes pressures.
            If value Is Nothing Then value = "0"
            If _SelectedCasingSize = value Then Exit Property
            _SelectedCasingSize = value
            RaisePropertyChanged("SelectedCasingSize")
            SetInletAndUnitSizeBoxes()
            SetMinOperatingPressures()
            WasModified = True
        End Set
    End Property

    Private _CasingSizeVisibility As Visibility
    Public Property CasingSizeVisibility As Visibility
        Get
            Return _CasingSizeVisibility
        End Get
        Set(value As Visibility)
            If _CasingSizeVisibility = value Then Return
            _CasingSizeVisibility = value
            RaisePropertyChanged("CasingSizeVisibility")
        End Set
    End Property

    Public Property IsDualDuctTerminal As Boolean
        Get
            Return _IsDualDuctTerminal
        End Get
        Set(value As Boolean)
            ' No equality guard and no notification, so bindings are not told when this flag
            ' changes. The cold and hot inlet size handlers read it to decide whether to mirror
            ' sizes.
            _IsDualDuctTerminal = value
        End Set
    End Property

    Private _CasingSizeDisplay As String
    Public Property CasingSizeDisplay As String
        Get
            Return _CasingSizeDisplay
        End Get
        Set(value As String)
            If _CasingSizeDisplay = value Then Exit Property
            _CasingSizeDisplay = value
            RaisePropertyChanged("CasingSizeDisplay")
        End Set
    End Property

    Private _SelectedInletSize As String
    Public Property SelectedInletSize As String
        Get
            Return _SelectedInletSize
        End Get
        Set(value As String)
            ' As with SelectedUnitSize, a Nothing value is ignored so the current inlet size
            ' survives a cleared selection.
            If value Is Nothing Then Exit Property
            If _SelectedInletSize = value Then Exit Property
            _SelectedInletSize = value
            RaisePropertyChanged("SelectedInletSize")
            WasModified = True
            ColdInletSize_Changed()
        End Set
    End Property

    Private Sub ColdInletSize_Changed()
        ' The inlet size code is looked up from the TUInletSizeList table for the new cold inlet
        ' text, with the project's IsMetric flag passed along.
        InletSizeCode = TUCalculatorEx.ConvertInletSizeToInletSizeCode(TUDataDataSet.TUInletSizeList, _SelectedInletSize, gCurrentProject.Defaults.IsMetric)
        SetPrimaryAndFanAirFlows()
        RaisePropertyChanged("SelectedMinAirFlow")
        RaisePropertyChanged("SelectedMaxAirFlow")
        ' On a DD00 dual duct terminal the hot inlet follows the cold inlet. Choosing "8" sets
        ' InletSizeHot to "8", whose handler assigns "8" back to SelectedInletSize, and that
        ' setter exits at its equality guard, ending the loop.
        If IsDualDuctTerminal AndAlso FloModel = "DD00" Then
            InletSizeHot = SelectedInletSize
        End If
        SetMinOperatingPressures()
    End Sub

    Private _InletSizeVisibility As Visibility
    Public Property InletSizeVisibility As Visibility
        Get
            Return _InletSizeVisibility
        End Get
        Set(value As Visibility)
            If _InletSizeVisibility = value Then Return
            _InletSizeVisibility = value
            RaisePropertyChanged("InletSizeVisibility")
        End Set
    End Property

    Private _InletSizeHot As String
    Public Property InletSizeHot As String
        Get
            Return _InletSizeHot
        End Get
        Set(value As String)
            If value Is Nothing Then Exit Property
            If _InletSizeHot = value Then Exit Property
            _InletSizeHot = value
            RaisePropertyChanged("InletSizeHot")
            HotInletSize_Changed()
        End Set
    End Property

    Private Sub HotInletSize_Changed()
        WasModified = True
        ' Reverse of the cold-side mirroring. On a DD00 dual duct, a hot inlet change sets the
        ' cold size, whose handler sets InletSizeHot to the same value and stops at the guard.
        ' SetMinOperatingPressures therefore runs in both handlers.
        If IsDualDuctTerminal AndAlso FloModel = "DD00" Then
            SelectedInletSize = InletSizeHot
        End If
        SetMinOperatingPressures()
    End Sub

    Private _InletSPDisplay As String
    Public Property InletSPDisplay As String
        Get
            ' Converted from the stored imperial SelectedInletSP on each read, with an empty or
            ' non-numeric value read as 0.
            _InletSPDisplay = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(SelectedInletSP, 0), "PressureToMetric").ToString
            Return _InletSPDisplay
        End Get
        Set(value As String)
            Dim tmpVal = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "PressureToImperial")
            If tmpVal = Globals.SafeGetDbl(SelectedInletSP, 0) Then Exit Property
            ' Storing through SelectedInletSP marks the item modified and runs RefreshProperties.
            SelectedInletSP = tmpVal.ToString
            RaisePropertyChanged("InletSPDisplay")
        End Set
    End Property

    Private _SelectedInletSP As String
    Public Property SelectedInletSP As String
        Get
            Return _SelectedInletSP
        End Get
        Set(value As String)
            If _SelectedInletSP = value Then Return
            _SelectedInletSP = value
            RaisePropertyChanged("SelectedInletSP")
            WasModified = True
            RefreshProperties()
        End Set
    End Property

    Private _DownSPDisplay As String
    Public Property DownSPDisplay As String
        Get
            _DownSPDisplay = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(SelectedDownstreamSP, 0), "PressureToMetric").ToString
            Return _DownSPDisplay
        End Get
        Set(value As String)
            Dim tmpVal = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "PressureToImperial")
            If tmpVal = Globals.SafeGetDbl(SelectedDownstreamSP, 0) Then Exit Property
            SelectedDownstreamSP = tmpVal.ToString
            RaisePropertyChanged("DownSPDisplay")
        End Set
    End Property

    Private _SelectedDownstreamSP As String
    Public Property SelectedDownstreamSP As String
        Get
            Return _SelectedDownstreamSP
        End Get
        Set(value As String)
            If _SelectedDownstreamSP = value Then Exit Property
            _SelectedDownstreamSP = value
            RaisePropertyChanged("SelectedDownstreamSP")
            ' DownstreamSP_Changed runs before RefreshProperties, so the fan flow range, the chart
            ' and the chart button are updated first.
            DownstreamSP_Changed()
            RefreshProperties()
        End Set
    End Property

    Private Sub DownstreamSP_Changed()
        RaisePropertyChanged("SelectedInletSP")
        ' The fan flow range is updated only when ModelType contains "FAN" in any case. The
        ' empty/Nothing check comes first so ToUpper is never called on Nothing.
        If Not String.IsNullOrEmpty(ModelType) AndAlso ModelType.ToUpper.Contains("FAN") Then
            SetFanFlowRange()
        End If
        ' The chart is regenerated for every model type, and the chart button's enabled state is
        ' then recomputed from CanCreateChart.
        GenerateFanCurveChart()
        FanChartButtonEnabled = CanCreateChart()
        WasModified = True
    End Sub

    Private _SelectedLining As String
    Public Property SelectedLining As String
        Get
            Return _SelectedLining
        End Get
        Set(value As String)
            If _SelectedLining = value Then Return
            _SelectedLining = value
            ' No change notification is raised; only the modified flag records the new lining.
            WasModified = True
        End Set
    End Property

    Private _InsulationID As Integer
    Public Property InsulationID As Integer
        Get
            Return _InsulationID
        End Get
        Set(value As Integer)
            If _InsulationID = value Then Exit Property
            _InsulationID = value
            RaisePropertyChanged("InsulationID")
            WasModified = True
            ' Insulation_Changed runs after the notification and modified flag, so it sees the new
            ' InsulationID.
            Insulation_Changed()
        End Set
    End Property

    Public Property CasingCode As String
        Get
            Return _CasingCode
        End Get
        Set(value As String)
            ' Stored without an equality guard, notification or modified flag.
            _CasingCode = value
        End Set
    End Property

    Private _MaxPrimaryCFM As Double
    Public Property MaxPrimaryCFM As Double
        Get
            Return _MaxPrimaryCFM
        End Get
        Set(value As Double)
            If _MaxPrimaryCFM = value Then Exit Property
            _MaxPrimaryCFM = value
            RaisePropertyChanged("MaxPrimaryCFM")
        End Set
    End Property


    Private Sub PrimaryMaxAirflow_Changed()
        ' The minimum and reheat airflows are derived from the maximum only outside line-item
        ' loading and only when SelectedMaxAirFlow is numeric. While loading, saved minimum and
        ' reheat values are kept.
        If Not LoadingLineItem AndAlso IsNumeric(SelectedMaxAirFlow) Then
            ' The minimum is the maximum times the project's MinColdPrimaryPercent, rounded to a
            ' whole number: 1000 at 30 percent gives 300. Math.Round rounds halves to even by
            ' default, so 302.5 becomes 302. The assignment runs the SelectedMinAirFlow setter and
            ' its handler.
            SelectedMinAirFlow = Math.Round(CDbl(SelectedMaxAirFlow) * (gCurrentProject.Defaults.MinColdPrimaryPercent / 100), 0)
            If ReheatAirflowEnabled Then
                ' With reheat airflow enabled, the reheat value is derived the same way from
                ' ColdPrimaryReHeatPercent, so 1000 at 50 percent gives 500. Otherwise the reheat
                ' value is forced to "0".
                SelectedReheatAirFlow = Math.Round(CDbl(SelectedMaxAirFlow) * (gCurrentProject.Defaults.ColdPrimaryReHeatPercent / 100), 0)
            Else
                SelectedReheatAirFlow = "0"
            End If
        End If
        ' These calls run even while loading, after any min and reheat setters above have already
        ' run their own recalculation.
        SetMinOperatingPressures()
        SetAllCoilAirflows()
        RefreshProperties()

    End Sub
    Private _SelectedMaxAirFlow As String
    Public Property SelectedMaxAirFlow As String
        Get
            Return _SelectedMaxAirFlow
        End Get
        Set(value As String)
            If _SelectedMaxAirFlow = value Then Exit Property
            _SelectedMaxAirFlow = value
            RaisePropertyChanged("SelectedMaxAirFlow")
            WasModified = True
            ' Setting the maximum runs PrimaryMaxAirflow_Changed, which may in turn set the
            ' minimum and reheat airflows.
            PrimaryMaxAirflow_Changed()
        End Set
    End Property

    Private _PrimaryMaxAirflow_Display As String
    Public Property PrimaryMaxAirflow_Display As String
        Get
            _PrimaryMaxAirflow_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(SelectedMaxAirFlow, 0), "AirflowToMetric")
            Return _PrimaryMaxAirflow_Display
        End Get
        Set(value As String)
            ' CInt rounds the converted airflow to a whole number, sending halves to the even
            ' neighbour, so 1200.5 becomes 1200. The stored maximum is then compared as an
            ' integer.
            Dim tmpVal = CInt(Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "AirflowToImperial"))
            If tmpVal = Globals.SafeGetInt(SelectedMaxAirFlow, 0) Then Exit Property
            SelectedMaxAirFlow = tmpVal.ToString
            RaisePropertyChanged("PrimaryMaxAirflow_Display")
        End Set
    End Property

    Private Sub PrimaryMinAirflow_Changed()
        SetMinOperatingPressures()
        ' Unlike the maximum handler, a minimum change also calls SetCoilEAT before coil airflows
        ' are set.
        SetCoilEAT()
        SetAllCoilAirflows()
        RefreshProperties()
    End Sub
    Private _SelectedMinAirFlow As String
    Public Property SelectedMinAirFlow As String
        Get
            Return _SelectedMinAirFlow
        End Get
        Set(value As String)
            If _SelectedMinAirFlow = value Then Exit Property
            _SelectedMinAirFlow = value
            RaisePropertyChanged("SelectedMinAirFlow")
            WasModified = True
            PrimaryMinAirflow_Changed()
        End Set
    End Property

    Private _PrimaryMinAirflow_Display As String
    Public Property PrimaryMinAirflow_Display As String
        Get
            _PrimaryMinAirflow_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(SelectedMinAirFlow, 0), "AirflowToMetric")
            Return _PrimaryMinAirflow_Display
        End Get
        Set(value As String)
            Dim tmpVal = CInt(Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "AirflowToImperial"))
            If tmpVal = Globals.SafeGetInt(SelectedMinAirFlow, 0) Then Exit Property
            SelectedMinAirFlow = tmpVal.ToString
            RaisePropertyChanged("PrimaryMinAirflow_Display")
        End Set
    End Property

    Private _PrimaryMaxAirflowLabel As String
    Public Property PrimaryMaxAirflowLabel As String
        Get
            Return _PrimaryMaxAirflowLabel
        End Get
        Set(value As String)
            If _PrimaryMaxAirflowLabel = value Then Exit Property
            _PrimaryMaxAirflowLabel = value
            RaisePropertyChanged("PrimaryMaxAirflowLabel")
        End Set
    End Property

    Private _PrimaryMinAirflowLabel As String
    Public Property PrimaryMinAirflowLabel As String
        Get
            Return _PrimaryMinAirflowLabel
        End Get
        Set(value As String)
            If _PrimaryMinAirflowLabel = value Then Exit Property
            _PrimaryMinAirflowLabel = value
            RaisePropertyChanged("PrimaryMinAirflowLabel")
        End Set
    End Property

    Private _PriMaxAirflowHot As String
    Public Property PriMaxAirflowHot As String
        Get
            Return _PriMaxAirflowHot
        End Get
        Set(value As String)
            If _PriMaxAirflowHot = value Then Exit Property
            _PriMaxAirflowHot = value
            ' The setter raises no notification for PriMaxAirflowHot itself; the handler only
            ' raises PriMaxAirflowHot_Display.
            PriMaxAirflowHot_Changed()
        End Set
    End Property

    Private Sub PriMaxAirflowHot_Changed()
        WasModified = True
        Dim intval As Integer = 0
        If Not LoadingLineItem Then
            ' Outside loading, the hot minimum is the hot maximum times MinHotPrimaryPercent, so
            ' "800" at 25 percent gives "200". Integer.TryParse accepts whole numbers only, so
            ' "800.5" or an empty value leaves intval at 0 and the hot minimum becomes "0".
            If Integer.TryParse(_PriMaxAirflowHot, intval) Then
                intval = Math.Round(CInt(_PriMaxAirflowHot) * (gCurrentProject.Defaults.MinHotPrimaryPercent / 100), 0)
            End If
            PriMinAirflowHot = intval.ToString
        End If
        SetMinOperatingPressures()
        RaisePropertyChanged("PriMaxAirflowHot_Display")
    End Sub

    Private _PriMaxAirflowHot_Display As String
    Public Property PriMaxAirflowHot_Display As String
        Get
            _PriMaxAirflowHot_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(PriMaxAirflowHot, 0), "AirflowToMetric")
            Return _PriMaxAirflowHot_Display
        End Get
        Set(value As String)
            Dim tmpVal = CInt(Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "AirflowToImperial"))
            If tmpVal = Globals.SafeGetInt(PriMaxAirflowHot, 0) Then Exit Property
            PriMaxAirflowHot = tmpVal.ToString
            RaisePropertyChanged("PriMaxAirflowHot_Display")
        End Set
    End Property

    Private _PriMinAirflowHot As String
    Public Property PriMinAirflowHot As String
        Get
            Return _PriMinAirflowHot
        End Get
        Set(value As String)
            If _PriMinAirflowHot = value Then Exit Property
            _PriMinAirflowHot = value
            ' A hot minimum change triggers no recalculation, only the modified flag and the
            ' display notification.
            WasModified = True
            RaisePropertyChanged("PriMinAirflowHot_Display")
        End Set
    End Property

    Private _PriMinAirflowHot_Display As String
    Public Property PriMinAirflowHot_Display As String
        Get
            _PriMinAirflowHot_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(PriMinAirflowHot, 0), "AirflowToMetric")
            Return _PriMinAirflowHot_Display
        End Get
        Set(value As String)
            Dim tmpVal = CInt(Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "AirflowToImperial"))
            If tmpVal = Globals.SafeGetInt(PriMinAirflowHot, 0) Then Exit Property
            PriMinAirflowHot = tmpVal.ToString
            RaisePropertyChanged("PriMinAirflowHot_Display")
        End Set
    End Property

    Private Sub ReheatAirflow_Changed()
        SetMinOperatingPressures()
        SetAllCoilAirflows()
        ' Reheat changes recompute pressures and coil airflows the same way as a maximum airflow
        ' change, without deriving any other airflow.
        RefreshProperties()
    End Sub
    Private _SelectedReheatAirFlow As String
    Public Property SelectedReheatAirFlow As String
        Get
            Return _SelectedReheatAirFlow
        End Get
        Set(value As String)
            If _SelectedReheatAirFlow = value Then Exit Property
            _SelectedReheatAirFlow = value
            RaisePropertyChanged("SelectedReheatAirFlow")
            WasModified = True
            ReheatAirflow_Changed()
        End Set
    End Property

    Private _ReheatAirflow_Display As String
    Public Property ReheatAirflow_Display As String
        Get
            _ReheatAirflow_Display = Calculators.ConvertIfNeeded(Globals.SafeGetDbl(SelectedReheatAirFlow, 0), "AirflowToMetric")
            Return _ReheatAirflow_Display
        End Get
        Set(value As String)
            Dim tmpVal = CInt(Calculators.ConvertIfNeeded(Globals.SafeGetDbl(value, 0), "AirflowToImperial"))
            If tmpVal = Globals.SafeGetInt(SelectedReheatAirFlow, 0) Then Exit Property
            SelectedReheatAirFlow = tmpVal.ToString
            RaisePropertyChanged("ReheatAirflow_Display")
        End Set
    End Property


    Private _ReheatAirflowEnabled As Boolean
    Public Property ReheatAirflowEnabled As Boolean
        Get
            Return _ReheatAirflowEnabled
        End Get
        Set(value As Boolean)
            If _ReheatAirflowEnabled = value Then Exit Property
            _ReheatAirflowEnabled = value
            RaisePropertyChanged("ReheatAirflowEnabled")
            ' With auto selection on, the reheat airflow range stays hidden whatever the enabled
            ' flag is. Otherwise the range is shown exactly when reheat airflow is enabled.
            If AutoSelectionEnabled Then
                ReheatAirflowRangeVisibility = Visibility.Collapsed
            Else
                If value Then
                    ReheatAirflowRangeVisibility = Visibility.Visible
                Else
                    ReheatAirflowRangeVisibility = Visibility.Collapsed
                End If
            End If

            ' This setter refreshes properties but leaves WasModified unchanged.
            RefreshProperties()
        End Set
    End Property

    Private _SelectedSensor As String
    Public Property SelectedSensor As String
        Get
            Return _SelectedSensor
        End Get
        Set(value As String)
            If _SelectedSensor = value Then Return
            _SelectedSensor = value
            RaisePropertyChanged("SelectedSensor")
            ' A sensor change recomputes primary and fan airflows and re-notifies min and max
            ' airflow, but does not set WasModified.
            SetPrimaryAndFanAirFlows()
            RaisePropertyChanged("SelectedMinAirFlow")
            RaisePropertyChanged("SelectedMaxAirFlow")
        End Set
    End Property

    Private _HotAirflowSensor As String
    Public Property HotAirflowSensor As String
        Get
            Return _HotAirflowSensor
        End Get
        Set(value As String)
            If _HotAirflowSensor = value Then Return
            _HotAirflowSensor = value
            RaisePropertyChanged("HotAirflowSensor")
        End Set
    End Property

    Private _TotalAirflowSensor As String
    Public Property TotalAirflowSensor As String
        Get
            Return _TotalAirflowSensor
        End Get
        Set(value As String)
            If _TotalAirflowSensor = value Then Return
            _TotalAirflowSensor = value
            RaisePropertyChanged("TotalAirflowSensor")
        End Set
    End Property

    Private _BellmouthVisibility As Visibility
    Public Property BellmouthVisibility As Visibility
        Get
            Return _BellmouthVisibility
        End Get
        Set(value As Visibility)
            If _BellmouthVisibility = value Then Exit Property
            _BellmouthVisibility = value
            RaisePropertyChanged("BellmouthVisibility")
        End Set
    End Property

    Private _BellmouthAttached As Boolean
    Public Property BellmouthAttached As Boolean
        Get
            Return _BellmouthAttached
        End Get
        Set(value As Boolean)
            If _BellmouthAttached = value Then Exit Property
            _BellmouthAttached = value
            RaisePropertyChanged("BellmouthAttached")
            ' Attaching or removing the bellmouth recomputes minimum operating pressures before
            ' the item is marked modified.
            SetMinOperatingPressures()
            WasModified = True
        End Set
    End Property

    Private _BellmouthEnabled As Boolean
    Public Property BellmouthEnabled As Boolean
        Get
            Return _BellmouthEnabled
        End Get
        Set(value As Boolean)
            If _BellmouthEnabled = value Then Exit Property
            _BellmouthEnabled = value
            RaisePropertyChanged("BellmouthEnabled")
        End Set
    End Property

    Private _SoundElbowVisibility As Visibility
    Public Property SoundElbowVisibility As Visibility
        Get
            Return _SoundElbowVisibility
        End Get
        Set(value As Visibility)
            If _SoundElbowVisibility = value Then Exit Property
            _SoundElbowVisibility = value
            RaisePropertyChanged("SoundElbowVisibility")
        End Set
    End Property

    Private _SoundElbowAttached As Boolean
    Public Property SoundElbowAttached As Boolean
        Get
            Return _SoundElbowAttached
        End Get
        Set(value As Boolean)
            If _SoundElbowAttached = value Then Exit Property
            _SoundElbowAttached = value
            RaisePropertyChanged("SoundElbowAttached")
            ' The sound elbow flag only records the edit; unlike BellmouthAttached, no pressure
            ' recalculation follows.
            WasModified = True
        End Set
    End Property

End Class
