Imports System.Collections.ObjectModel
Imports System.ComponentModel

''' <summary>
''' Cooling coil panel properties (the ITerminalItem members) over the backing fields declared in
''' TUPerformanceViewModel.vb. They follow the hot water panel properties of TUPerformanceViewModel.3.
''' </summary>
Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, ITerminalItem, IMessageReceiver

#Region "Cooling Coil Props"

    ''' <summary>
    ''' The setter has no equality check, so every assignment raises a change even when the same
    ''' object is assigned again. It holds whatever content the view places in the cool coil host.
    ''' </summary>
    Public Property ContentControlCoolCoil() As Object
        Get
            Return _ContentControlCoolCoil
        End Get
        Set(ByVal value As Object)
            _ContentControlCoolCoil = value
            RaisePropertyChanged("ContentControlCoolCoil")
        End Set
    End Property

    Public Property CoolCoilPanelVisibility As Visibility Implements ITerminalItem.CoolCoilPanelVisibility
        Get
            Return _CoolCoilPanelVisibility
        End Get
        Set(ByVal value As Visibility)
            ' The guard stops a binding that writes back the same value from raising a change and
            ' rechecking save eligibility again.
            If _CoolCoilPanelVisibility = value Then Return
            _CoolCoilPanelVisibility = value
            RaisePropertyChanged("CoolCoilPanelVisibility")
            ' Save eligibility is rechecked only after the visibility change is raised. The
            ' CanSaveItemToSchedule setter raises its own change only when the result differs from
            ' the value it last stored.
            CanSaveItemToSchedule = CheckRequiredSaveFields()
        End Set
    End Property

    Public Property CCMethod As String Implements ITerminalItem.CCMethod
        Get
            Return _CCMethod
        End Get
        Set(ByVal value As String)
            If _CCMethod = value Then Return
            _CCMethod = value
            RaisePropertyChanged("CCMethod")
            ' DisableCCPropertiesByMethod runs before CheckRequiredFields, so validity is judged
            ' on the field states the method leaves behind. WasModified is set last, only for a
            ' real change of method.
            DisableCCPropertiesByMethod()
            AreAllFieldsValid = CheckRequiredFields()
            WasModified = True
        End Set
    End Property

    Public Property CCMethodInfoMsg1 As String Implements ITerminalItem.CCMethodInfoMsg1
        Get
            Return _CCMethodInfoMsg1
        End Get
        Set(ByVal value As String)
            ' This message is display text only, so unlike the input properties it does not set
            ' WasModified.
            If _CCMethodInfoMsg1 = value Then Return
            _CCMethodInfoMsg1 = value
            RaisePropertyChanged("CCMethodInfoMsg1")
        End Set
    End Property

    ''' <summary>
    ''' Cool and heat mode are two radio buttons: each setter writes the other flag through its field,
    ''' as IsLHControl does, then resets the panel for the new mode.
    ''' </summary>
    Public Property CC_CoolMode As Boolean Implements ITerminalItem.CC_CoolMode
        Get
            Return _CC_CoolMode
        End Get
        Set(ByVal value As Boolean)
            If _CC_CoolMode = value Then Return
            _CC_CoolMode = value
            ' The partner flag is written through its field rather than its property, so the
            ' CC_HeatMode setter never runs and cannot call back into this one. Both changes are
            ' then raised by hand. For example, CC_CoolMode = True leaves _CC_HeatMode False, and
            ' the two flags stay complementary.
            _CC_HeatMode = Not value
            RaisePropertyChanged("CC_CoolMode")
            RaisePropertyChanged("CC_HeatMode")
            WasModified = True
            ' While LoadingLineItem is true, the mode flags from a stored line item are applied
            ' without calling CoolingCoilMode_Changed. Among the setters here, only CC_CoolMode,
            ' CC_HeatMode, FanHorsepower and FanSupplyMotorVoltage check this flag.
            If Not LoadingLineItem Then CoolingCoilMode_Changed()
        End Set
    End Property

    Public Property CC_HeatMode As Boolean Implements ITerminalItem.CC_HeatMode
        Get
            Return _CC_HeatMode
        End Get
        Set(ByVal value As Boolean)
            If _CC_HeatMode = value Then Return
            _CC_HeatMode = value
            ' This mirrors CC_CoolMode. Writing _CC_CoolMode directly keeps the pair complementary
            ' without running the other setter's guard, its notifications or its WasModified a
            ' second time.
            _CC_CoolMode = Not value
            RaisePropertyChanged("CC_HeatMode")
            RaisePropertyChanged("CC_CoolMode")
            WasModified = True
            If Not LoadingLineItem Then CoolingCoilMode_Changed()
        End Set
    End Property

    Public Property CC_ModeSelectionEnabled As Boolean
        Get
            ' The getter goes through SafeGetBln with False as the fallback. The setter has no
            ' guard, so each assignment raises a change whether or not the value differs.
            Return SafeGetBln(_CC_ModeSelectionEnabled, False)
        End Get
        Set(ByVal value As Boolean)
            _CC_ModeSelectionEnabled = value
            RaisePropertyChanged("CC_ModeSelectionEnabled")
        End Set
    End Property

    Public Property CC_CapLabel As String
        Get
            ' This is a label, so changing it never marks the line item as modified.
            Return _CC_CapLabel
        End Get
        Set(ByVal value As String)
            If _CC_CapLabel = value Then Return
            _CC_CapLabel = value
            RaisePropertyChanged("CC_CapLabel")
        End Set
    End Property

    ''' <summary>
    ''' A new wet bulb recalculates dew point and relative humidity.
    ''' </summary>
    Public Property CC_CoilEAT_WB As String Implements ITerminalItem.CC_CoilEAT_WB
        Get
            Return _CC_CoilEAT_WB
        End Get
        Set(ByVal value As String)
            If _CC_CoilEAT_WB = value Then Return
            _CC_CoilEAT_WB = value
            RaisePropertyChanged("CC_CoilEAT_WB")
            WasModified = True
            ' The string key tells Calculate_HumidityParams which input was just edited. The same
            ' method is called with "RELHUMIDITY", "DEWPOINT" and, from ReturnAirTemp, "DRYBULB".
            ' It runs after WasModified is set, and LoadingLineItem does not gate it.
            Calculate_HumidityParams("WETBULB")
        End Set
    End Property

    Public Property CC_EATEnabled As Boolean
        Get
            Return _CC_EATEnabled
        End Get
        Set(ByVal value As Boolean)
            ' The *Enabled flags only switch input fields on or off. None of them sets
            ' WasModified, so toggling one does not count as editing the line item.
            If _CC_EATEnabled = value Then Return
            _CC_EATEnabled = value
            RaisePropertyChanged("CC_EATEnabled")
        End Set
    End Property

    Public Property CC_CoilLAT As String Implements ITerminalItem.CC_CoilLAT
        Get
            Return _CC_CoilLAT
        End Get
        Set(ByVal value As String)
            ' The leaving air temperature is kept as text, so the guard compares strings: "55" and
            ' "55.0" count as different values and both mark the item modified.
            If _CC_CoilLAT = value Then Return
            _CC_CoilLAT = value
            RaisePropertyChanged("CC_CoilLAT")
            WasModified = True
        End Set
    End Property

    Public Property CC_LATEnabled As Boolean Implements ITerminalItem.CC_LATEnabled
        Get
            Return _CC_LATEnabled
        End Get
        Set(ByVal value As Boolean)
            If _CC_LATEnabled = value Then Return
            _CC_LATEnabled = value
            RaisePropertyChanged("CC_LATEnabled")
        End Set
    End Property

    Public Property CCapacity As Double Implements ITerminalItem.CCapacity
        Get
            Return _CCapacity
        End Get
        Set(ByVal value As Double)
            ' The Double is compared exactly, so any difference, however small, raises a change
            ' and sets WasModified. This includes the values written by the unit conversions in
            ' IsCCapacityKW and IsCCapacityMBH.
            If _CCapacity = value Then Return
            _CCapacity = value
            RaisePropertyChanged("CCapacity")
            WasModified = True
        End Set
    End Property

    Public Property CCapacityEnabled As Boolean Implements ITerminalItem.CCapacityEnabled
        Get
            Return _CCapacityEnabled
        End Get
        Set(ByVal value As Boolean)
            If _CCapacityEnabled = value Then Return
            _CCapacityEnabled = value
            RaisePropertyChanged("CCapacityEnabled")
        End Set
    End Property

    Public Property IsCCapacityKW As Boolean Implements ITerminalItem.IsCCapacityKW
        Get
            Return _IsCCapacityKW
        End Get
        Set(ByVal value As Boolean)
            If _IsCCapacityKW = value Then Return
            ' The field is set before IsCCapacityMBH is assigned. When the MBH setter in turn
            ' assigns IsCCapacityKW = Not False, it finds the field already True and returns at
            ' its guard, which ends the recursion.
            _IsCCapacityKW = value
            RaisePropertyChanged("IsCCapacityKW")
            ' Because this goes through the property, the MBH setter also runs. It stores False,
            ' raises its change, and skips its own conversion because its value is False. Only
            ' this setter then converts.
            IsCCapacityMBH = Not value
            RaisePropertyChanged("IsCCapacityMBH")
            ' Only a positive capacity is converted, and zero or negative values are left as they
            ' are. The new value passes through Decimal, then text, then Double, and because
            ' CCapacity sets WasModified, switching units marks the item modified only when the
            ' capacity is above zero.
            If value = True And CCapacity > 0 Then
                CCapacity = CDbl(Calculators.Convert_MBHtoKW(CType(Me.CCapacity, Decimal)).ToString)
            End If
        End Set
    End Property

    Public Property IsCCapacityMBH As Boolean Implements ITerminalItem.IsCCapacityMBH
        Get
            Return _IsCCapacityMBH
        End Get
        Set(ByVal value As Boolean)
            If _IsCCapacityMBH = value Then Return
            _IsCCapacityMBH = value
            RaisePropertyChanged("IsCCapacityMBH")
            IsCCapacityKW = Not value
            RaisePropertyChanged("IsCCapacityKW")
            ' This is the reverse path. Setting IsCCapacityMBH = True stores it, clears
            ' IsCCapacityKW through its property (whose conversion branch is skipped for False),
            ' and then rewrites a positive CCapacity with Convert_KWtoMBH. Each toggle converts
            ' the current number once.
            If value = True And CCapacity > 0 Then
                CCapacity = CDbl(Calculators.Convert_KWtoMBH(CType(Me.CCapacity, Decimal)).ToString)
                RaisePropertyChanged("CCapacity")
            End If
        End Set
    End Property

    Public Property CC_NbrRows As String Implements ITerminalItem.CC_NbrRows
        Get
            Return _CC_NbrRows
        End Get
        Set(ByVal value As String)
            ' The row count is kept as text, so the guard compares strings rather than numbers.
            If _CC_NbrRows = value Then Return
            _CC_NbrRows = value
            RaisePropertyChanged("CC_NbrRows")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' A new relative humidity recalculates dew point and wet bulb.
    ''' </summary>
    Public Property RelHumidity As String Implements ITerminalItem.RelHumidity
        Get
            Return _RelHumidity
        End Get
        Set(ByVal value As String)
            ' The guard compares text, so re-entering the same characters does not trigger another
            ' humidity recalculation.
            If _RelHumidity = value Then Return
            _RelHumidity = value
            RaisePropertyChanged("RelHumidity")
            WasModified = True
            Calculate_HumidityParams("RELHUMIDITY")
        End Set
    End Property

    ''' <summary>
    ''' A new dew point recalculates relative humidity and wet bulb.
    ''' </summary>
    Public Property Dewpoint As String Implements ITerminalItem.Dewpoint
        Get
            Return _Dewpoint
        End Get
        Set(ByVal value As String)
            ' As with the other humidity inputs, the guard ensures Calculate_HumidityParams runs
            ' only when the text actually changes.
            If _Dewpoint = value Then Return
            _Dewpoint = value
            RaisePropertyChanged("Dewpoint")
            WasModified = True
            Calculate_HumidityParams("DEWPOINT")
        End Set
    End Property

    Public Property CanCalculateHumidity As Boolean
        Get
            Return _CanCalculateHumidity
        End Get
        Set(ByVal value As Boolean)
            ' The flag is stored without raising a change, so a control bound to it would not
            ' refresh when it is set.
            _CanCalculateHumidity = value
        End Set
    End Property

    Public Property CC_CoilAirflow As Integer Implements ITerminalItem.CC_CoilAirflow
        Get
            Return _CC_CoilAirflow
        End Get
        Set(ByVal value As Integer)
            ' Unlike the temperature and flow inputs, a change here raises a notification but does
            ' not set WasModified.
            If _CC_CoilAirflow = value Then Return
            _CC_CoilAirflow = value
            RaisePropertyChanged("CC_CoilAirflow")
        End Set
    End Property

    Public Property CC_IsDownConn As Boolean Implements ITerminalItem.CC_IsDownConn
        Get
            Return _CC_IsDownConn
        End Get
        Set(ByVal value As Boolean)
            If _CC_IsDownConn = value Then Return
            _CC_IsDownConn = value
            RaisePropertyChanged("CC_IsDownConn")
            ' The partner flag is set through its property. For CC_IsDownConn = True, CC_IsUpConn
            ' becomes False, its setter assigns CC_IsDownConn = True (which stops at the guard)
            ' and sets the side to "Down". This setter then sets the side again, with the same
            ' result.
            CC_IsUpConn = Not _CC_IsDownConn
            ' The empty string is only a trigger. CC_ConnSide recomputes the side from the up and
            ' down flags.
            CC_ConnSide = ""
        End Set
    End Property

    Public Property CC_IsUpConn As Boolean Implements ITerminalItem.CC_IsUpConn
        Get
            Return _CC_IsUpConn
        End Get
        Set(ByVal value As Boolean)
            If _CC_IsUpConn = value Then Return
            _CC_IsUpConn = value
            RaisePropertyChanged("CC_IsUpConn")
            ' This is the mirror of CC_IsDownConn. The reciprocal assignment ends at the partner's
            ' guard because that field was already written, so the two setters do not recurse
            ' indefinitely.
            CC_IsDownConn = Not _CC_IsUpConn
            CC_ConnSide = ""
        End Set
    End Property

    ''' <summary>
    ''' As ConnSideWater, the assigned value is ignored: the side follows the up/down flags.
    ''' </summary>
    Public Property CC_ConnSide As String Implements ITerminalItem.CC_ConnSide
        Get
            Return _CC_ConnSide
        End Get
        Set(ByVal value As String)
            ' Up is tested first. If neither flag is true, _CC_ConnSide keeps whatever it held. No
            ' change notification is raised, so a bound view only sees the new side when it reads
            ' the property again.
            If CC_IsUpConn Then
                _CC_ConnSide = "Up"
            ElseIf CC_IsDownConn Then
                _CC_ConnSide = "Down"
            End If
        End Set
    End Property

    Public Property CC_EFT As Double Implements ITerminalItem.CC_EFT
        Get
            Return _CC_EFT
        End Get
        Set(ByVal value As Double)
            ' The exact Double comparison means any new entering fluid temperature marks the item
            ' modified.
            If _CC_EFT = value Then Return
            _CC_EFT = value
            RaisePropertyChanged("CC_EFT")
            WasModified = True
        End Set
    End Property

    Public Property CC_LFT As Double Implements ITerminalItem.CC_LFT
        Get
            Return _CC_LFT
        End Get
        Set(ByVal value As Double)
            If _CC_LFT = value Then Return
            _CC_LFT = value
            RaisePropertyChanged("CC_LFT")
            WasModified = True
        End Set
    End Property

    Public Property CC_LFTEnabled As Boolean Implements ITerminalItem.CC_LFTEnabled
        Get
            Return _CC_LFTEnabled
        End Get
        Set(ByVal value As Boolean)
            If _CC_LFTEnabled = value Then Return
            _CC_LFTEnabled = value
            RaisePropertyChanged("CC_LFTEnabled")
        End Set
    End Property

    Public Property CC_ConnDia As String Implements ITerminalItem.CC_ConnDia
        Get
            Return _CC_ConnDia
        End Get
        Set(ByVal value As String)
            ' The setter has no guard and no WasModified, so every assignment raises a change
            ' without counting as an edit.
            _CC_ConnDia = value
            RaisePropertyChanged("CC_ConnDia")
        End Set
    End Property

    Public Property CC_PctGlycol As Double Implements ITerminalItem.CC_PctGlycol
        Get
            Return _CC_PctGlycol
        End Get
        Set(ByVal value As Double)
            ' Because of the guard, setting the glycol to 0 when it is already 0 (for example on
            ' repeated water selections) does not set WasModified again.
            If _CC_PctGlycol = value Then Return
            _CC_PctGlycol = value
            RaisePropertyChanged("CC_PctGlycol")
            WasModified = True
        End Set
    End Property

    Public Property CC_PctGlycolEnabled As Boolean Implements ITerminalItem.CC_PctGlycolEnabled
        Get
            Return _CC_PctGlycolEnabled
        End Get
        Set(ByVal value As Boolean)
            If _CC_PctGlycolEnabled = value Then Return
            _CC_PctGlycolEnabled = value
            RaisePropertyChanged("CC_PctGlycolEnabled")
        End Set
    End Property

    ''' <summary>
    ''' Water ("WTR") takes no glycol, as SelectedFluidType on the hot water panel.
    ''' </summary>
    Public Property CC_FluidType As String Implements ITerminalItem.CC_FluidType
        Get
            Return _CC_FluidType
        End Get
        Set(ByVal value As String)
            If _CC_FluidType = value Then Return
            _CC_FluidType = value
            ' SafeGet turns Nothing into "" before the comparison, and ToUpper makes it
            ' case-insensitive, so "wtr" counts as water. For any other value, including empty or
            ' Nothing, the glycol input is enabled and the current percentage is kept.
            If SafeGet(_CC_FluidType, "").ToUpper = "WTR" Then
                ' Glycol is zeroed through the property, so it raises its own change and sets
                ' WasModified only when it was not already 0.
                CC_PctGlycol = 0
                CC_PctGlycolEnabled = False
            Else
                CC_PctGlycolEnabled = True
            End If
            RaisePropertyChanged("CC_FluidType")
            ' CC_FluidTubeVelocity is announced even though this setter does not change it, so
            ' bound controls read it again after a fluid change.
            RaisePropertyChanged("CC_FluidTubeVelocity")
            WasModified = True
        End Set
    End Property

    Public Property CC_WaterFlow As Double Implements ITerminalItem.CC_WaterFlow
        Get
            Return _CC_WaterFlow
        End Get
        Set(ByVal value As Double)
            ' Rounding happens before the guard, so 12.34 and 12.31 both store 12.3 and the second
            ' write does nothing. Math.Round rounds halves to even by default: 12.25 becomes 12.2
            ' and 12.35 becomes 12.4.
            value = Math.Round(value, 1)
            If _CC_WaterFlow = value Then Return
            _CC_WaterFlow = value
            RaisePropertyChanged("CC_WaterFlow")
            WasModified = True
        End Set
    End Property

    Public Property CC_WaterFlowEnabled As Boolean Implements ITerminalItem.CC_WaterFlowEnabled
        Get
            Return _CC_WaterFlowEnabled
        End Get
        Set(ByVal value As Boolean)
            If _CC_WaterFlowEnabled = value Then Return
            _CC_WaterFlowEnabled = value
            RaisePropertyChanged("CC_WaterFlowEnabled")
        End Set
    End Property

    ''' <summary>
    ''' The face velocity feeds the DOAS filter pressure drop, so the fan flow range follows it.
    ''' </summary>
    Public Property CC_AirFaceVelocity As Double Implements ITerminalItem.CC_AirFaceVelocity
        Get
            Return _CC_AirFaceVelocity
        End Get
        Set(ByVal value As Double)
            If _CC_AirFaceVelocity = value Then Return
            _CC_AirFaceVelocity = value
            RaisePropertyChanged("CC_AirFaceVelocity")
            ' CC_AirFaceVelocity_Changed is not gated by LoadingLineItem, so it also runs while a
            ' line item loads. The setter does not set WasModified.
            CC_AirFaceVelocity_Changed()
        End Set
    End Property

    Public Property CC_FluidTubeVelocity As Double Implements ITerminalItem.CC_FluidTubeVelocity
        Get
            Return _CC_FluidTubeVelocity
        End Get
        Set(ByVal value As Double)
            ' This is a derived result, so it raises a change but does not set WasModified.
            If _CC_FluidTubeVelocity = value Then Return
            _CC_FluidTubeVelocity = value
            RaisePropertyChanged("CC_FluidTubeVelocity")
        End Set
    End Property

    Public Property CCalcResults As ObservableCollection(Of CoilCalcResults) Implements ITerminalItem.CCalcResults
        Get
            Return _CCalcResults
        End Get
        Set(ByVal value As ObservableCollection(Of CoilCalcResults))
            ' The whole collection is replaced without a guard. Bindings see this property change,
            ' while adds and removals inside the collection are reported by the
            ' ObservableCollection itself.
            _CCalcResults = value
            RaisePropertyChanged("CCalcResults")
        End Set
    End Property

#End Region

#Region "Coil airflow and temperature Props"

    Public Property CoilAirflow As String
        Get
            Return _CoilAirflow
        End Get
        Set(ByVal value As String)
            If _CoilAirflow = value Then Return
            _CoilAirflow = value
            RaisePropertyChanged("CoilAirflow")
            ' CoilAirflow_Display is computed from this value, so its change is raised here as
            ' well. Otherwise the displayed value would stay stale.
            RaisePropertyChanged("CoilAirflow_Display")
        End Set
    End Property

    Public ReadOnly Property CoilAirflow_Display As String
        Get
            ' The getter recomputes on every read, and the field only keeps the last result.
            ' SafeGetDbl turns empty or non-numeric text into 0, which is then passed through
            ' ConvertIfNeeded with the "AirflowToMetric" key.
            _CoilAirflow_Display = Calculators.ConvertIfNeeded(SafeGetDbl(CoilAirflow, 0), "AirflowToMetric").ToString
            Return _CoilAirflow_Display
        End Get
    End Property

    Public ReadOnly Property CoilEAT_Display As String
        Get
            ' This works like CoilAirflow_Display, but on CoilEAT with the "FarenheitToCelsius"
            ' key. None of the setters shown raises a change for it.
            _CoilEAT_Display = Calculators.ConvertIfNeeded(SafeGetDbl(CoilEAT, 0), "FarenheitToCelsius").ToString
            Return _CoilEAT_Display
        End Get
    End Property

    Public Property CelsiusOrFarenheitSymbol As String
        Get
            Return _CelsiusOrFarenheitSymbol
        End Get
        Set(ByVal value As String)
            If _CelsiusOrFarenheitSymbol = value Then Return
            _CelsiusOrFarenheitSymbol = value
            RaisePropertyChanged("CelsiusOrFarenheitSymbol")
        End Set
    End Property

    Public ReadOnly Property Airflow_Symbol As String
        Get
            ' The symbol comes from GetLabel("Airflow") on each read. It is read-only and no
            ' setter raises a change for it.
            Return GetLabel("Airflow")
        End Get
    End Property

#End Region

#Region "Electric Coil Props"

    Public Property IsSpaceHeatingLoadKW As Boolean
        Get
            Return _IsSpaceHeatingLoadKW
        End Get
        Set(ByVal value As Boolean)
            If _IsSpaceHeatingLoadKW = value Then Return
            _IsSpaceHeatingLoadKW = value
            RaisePropertyChanged("IsSpaceHeatingLoadKW")
            ' The reciprocal assignment stops at the partner's guard because this field is already
            ' set. Unlike the cooling capacity pair, switching units does not convert
            ' SpaceHeatingLoad and does not set WasModified.
            IsSpaceHeatingLoadMBH = Not value
        End Set
    End Property

    Public Property IsSpaceHeatingLoadMBH As Boolean
        Get
            Return _IsSpaceHeatingLoadMBH
        End Get
        Set(ByVal value As Boolean)
            If _IsSpaceHeatingLoadMBH = value Then Return
            _IsSpaceHeatingLoadMBH = value
            RaisePropertyChanged("IsSpaceHeatingLoadMBH")
            IsSpaceHeatingLoadKW = Not value
        End Set
    End Property

    Public Property SpaceHeatingLoad As String
        Get
            Return _SpaceHeatingLoad
        End Get
        Set(ByVal value As String)
            ' The load is kept as text, so the guard compares strings.
            If _SpaceHeatingLoad = value Then Return
            _SpaceHeatingLoad = value
            RaisePropertyChanged("SpaceHeatingLoad")
            WasModified = True
        End Set
    End Property

    Public Property SpaceHeatingLoadEnabled As Boolean
        Get
            Return _SpaceHeatingLoadEnabled
        End Get
        Set(ByVal value As Boolean)
            If _SpaceHeatingLoadEnabled = value Then Return
            _SpaceHeatingLoadEnabled = value
            RaisePropertyChanged("SpaceHeatingLoadEnabled")
        End Set
    End Property

    Public Property MCA As Double
        Get
            Return _MCA
        End Get
        Set(ByVal value As Double)
            ' MCA and MOP set WasModified on any exact change of their Double values. Their
            ' visibility and enabled flags do not.
            If _MCA = value Then Return
            _MCA = value
            RaisePropertyChanged("MCA")
            WasModified = True
        End Set
    End Property

    Public Property MCAVisibility As Visibility
        Get
            Return _MCAVisibility
        End Get
        Set(ByVal value As Visibility)
            If _MCAVisibility = value Then Return
            _MCAVisibility = value
            RaisePropertyChanged("MCAVisibility")
        End Set
    End Property

    Public Property MOP As Double
        Get
            Return _MOP
        End Get
        Set(ByVal value As Double)
            If _MOP = value Then Return
            _MOP = value
            RaisePropertyChanged("MOP")
            WasModified = True
        End Set
    End Property

    Public Property MOPVisibility As Visibility
        Get
            Return _MOPVisibility
        End Get
        Set(ByVal value As Visibility)
            If _MOPVisibility = value Then Return
            _MOPVisibility = value
            RaisePropertyChanged("MOPVisibility")
        End Set
    End Property

    Public Property MOPEnabled As Boolean
        Get
            Return _MOPEnabled
        End Get
        Set(ByVal value As Boolean)
            If _MOPEnabled = value Then Return
            _MOPEnabled = value
            RaisePropertyChanged("MOPEnabled")
        End Set
    End Property

#End Region

#Region "Fan Box Props"

    Public Property ContentControlFBContent() As Object
        Get
            Return _ContentControlFBContent
        End Get
        Set(ByVal value As Object)
            ' Like the other content hosts, the setter has no guard, so every assignment raises a
            ' change.
            _ContentControlFBContent = value
            RaisePropertyChanged("ContentControlFBContent")
        End Set
    End Property

    ''' <summary>
    ''' Showing or hiding the fan box switches the series/parallel fan flow fields.
    ''' </summary>
    Public Property FBPanelVisibility As Visibility
        Get
            Return _FBPanelVisibility
        End Get
        Set(ByVal value As Visibility)
            If _FBPanelVisibility = value Then Return
            _FBPanelVisibility = value
            RaisePropertyChanged("FBPanelVisibility")
            ' FBPanelVisibility_Changed runs before CheckRequiredSaveFields, so save eligibility
            ' is judged on the state the handler leaves.
            FBPanelVisibility_Changed()
            CanSaveItemToSchedule = CheckRequiredSaveFields()
        End Set
    End Property

    Public Property FanFlowSeriesVisibility As Visibility
        Get
            Return _FanFlowSeriesVisibility
        End Get
        Set(ByVal value As Visibility)
            ' Neither fan flow visibility setter raises a change, so a bound view only picks up a
            ' new value when it reads the property again.
            _FanFlowSeriesVisibility = value
        End Set
    End Property

    Public Property FanFlowParVisibility As Visibility
        Get
            Return _FanFlowParVisibility
        End Get
        Set(ByVal value As Visibility)
            _FanFlowParVisibility = value
        End Set
    End Property

    Public Property TUFanReturnFilterViewSource As CollectionViewSource
        Get
            Return _TUFanReturnFilterViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            ' The view sources and data tables are replaced whole, and each assignment raises a
            ' change without any equality check.
            _TUFanReturnFilterViewSource = value
            RaisePropertyChanged("TUFanReturnFilterViewSource")
        End Set
    End Property

    Public Property TUFanMotorFLAViewSource As CollectionViewSource
        Get
            Return _TUFanMotorFLAViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _TUFanMotorFLAViewSource = value
            RaisePropertyChanged("TUFanMotorFLAViewSource")
        End Set
    End Property

    Public Property HP_DataTable As DataTable
        Get
            Return _HP_DataTable
        End Get
        Set(ByVal value As DataTable)
            _HP_DataTable = value
            RaisePropertyChanged("HP_DataTable")
        End Set
    End Property

    Public Property SupplyMotorDataTable As DataTable
        Get
            Return _SupplyMotorDataTable
        End Get
        Set(ByVal value As DataTable)
            _SupplyMotorDataTable = value
            RaisePropertyChanged("SupplyMotorDataTable")
        End Set
    End Property

    ''' <summary>
    ''' Held in the units of the project (see SetFBPanelDefaults). A new return air temperature
    ''' changes the mixed coil EAT and, as dry bulb, the humidity values.
    ''' </summary>
    Public Property ReturnAirTemp As String
        Get
            Return _ReturnAirTemp
        End Get
        Set(ByVal value As String)
            If _ReturnAirTemp = value Then Return
            _ReturnAirTemp = value
            RaisePropertyChanged("ReturnAirTemp")
            WasModified = True
            ' A coil of Nothing or "NONE", in any letter case, skips SetCoilEAT. The dry bulb
            ' humidity recalculation runs in every case.
            If SelectedCoil IsNot Nothing AndAlso Not SelectedCoil.ToUpper = "NONE" Then
                SetCoilEAT()
            End If
            Calculate_HumidityParams("DRYBULB")
        End Set
    End Property

    ''' <summary>
    ''' Fan airflow in cfm. The coil airflows, the coil EAT and the fan curve operating point follow
    ''' it.
    ''' </summary>
    Public Property FanFlow As String
        Get
            Return _FanFlow
        End Get
        Set(ByVal value As String)
            If _FanFlow = value Then Return
            _FanFlow = value
            RaisePropertyChanged("FanFlow")
            RaisePropertyChanged("FanFlow_Display")
            WasModified = True
            ' The order is coil airflows, then coil EAT (only when a coil is chosen), then the fan
            ' curve chart. None of these calls is gated by LoadingLineItem, so they also run while
            ' a line item loads.
            SetAllCoilAirflows()
            If SelectedCoil IsNot Nothing AndAlso Not SelectedCoil.ToUpper = "NONE" Then
                SetCoilEAT()
            End If
            GenerateFanCurveChart()
        End Set
    End Property

    Public Property FanFlow_Display As String
        Get
            ' The getter recomputes on each read from FanFlow. Empty or non-numeric text reads as
            ' 0 before the "AirflowToMetric" conversion.
            _FanFlow_Display = Calculators.ConvertIfNeeded(SafeGetDbl(FanFlow, 0), "AirflowToMetric").ToString
            Return _FanFlow_Display
        End Get
        Set(ByVal value As String)
            ' A displayed value is converted back with "AirflowToImperial" and CInt, which rounds
            ' to the nearest whole number, with halves to even. If that rounds to the current
            ' FanFlow, nothing changes. This stops a metric echo from the view from rewriting
            ' FanFlow and rerunning its airflow, EAT and chart updates.
            Dim tmpVal = CInt(Calculators.ConvertIfNeeded(SafeGetDbl(value, 0), "AirflowToImperial"))
            If tmpVal = SafeGetInt(FanFlow, 0) Then Exit Property
            ' The FanFlow setter already raises FanFlow_Display, so the raise after it repeats
            ' that notification.
            FanFlow = tmpVal.ToString
            RaisePropertyChanged("FanFlow_Display")
        End Set
    End Property

    Public Property FanFlowChangeAllowed As Boolean
        Get
            Return _FanFlowChangeAllowed
        End Get
        Set(ByVal value As Boolean)
            ' This is a plain flag, with no change notification and no WasModified.
            _FanFlowChangeAllowed = value
        End Set
    End Property

    ''' <summary>
    ''' "min - max" in cfm, e.g. "300 - 800"; GetDefaultFanFlow reads it in that form.
    ''' </summary>
    Public Property FanFlowRange As String
        Get
            Return _FanFlowRange
        End Get
        Set(ByVal value As String)
            If _FanFlowRange = value Then Return
            _FanFlowRange = value
            RaisePropertyChanged("FanFlowRange")
            ' FanFlowRange_Display is derived from this text, so its change is raised with it.
            RaisePropertyChanged("FanFlowRange_Display")
        End Set
    End Property

    Public ReadOnly Property FanFlowRange_Display As String
        Get
            _FanFlowRange_Display = String.Empty
            ' Only text containing "-" is parsed. Empty or Nothing text, or text without a dash,
            ' gives an empty display.
            If Not String.IsNullOrEmpty(FanFlowRange) AndAlso FanFlowRange.Contains("-") Then
                ' Spaces are stripped before the split. For example, "300 - 800" becomes "300-800"
                ' and splits into "300" and "800". Any third part is ignored, and a non-numeric
                ' part reads as 0 through SafeGetInt.
                Dim s As String() = FanFlowRange.Replace(" ", "").Split("-")
                Dim cfmlow = ConvertIfNeeded(SafeGetInt(s(0), 0), "AirflowToMetric")
                Dim cfmhigh = ConvertIfNeeded(SafeGetInt(s(1), 0), "AirflowToMetric")
                ' Both ends are converted separately and rejoined with " - ", keeping the same
                ' "min - max" shape in the display units.
                _FanFlowRange_Display = cfmlow & " - " & cfmhigh
            End If
            Return _FanFlowRange_Display
        End Get
    End Property

    Public Property FanFlowRange_Symbol As String
        Get
            Return _FanFlowRange_Symbol
        End Get
        Set(ByVal value As String)
            If _FanFlowRange_Symbol = value Then Return
            _FanFlowRange_Symbol = value
            RaisePropertyChanged("FanFlowRange_Symbol")
        End Set
    End Property

    ''' <summary>
    ''' A new filter changes the filter pressure drop and so the fan flow range.
    ''' </summary>
    Public Property SelectedFanFilter As String
        Get
            Return _SelectedFanFilter
        End Get
        Set(ByVal value As String)
            If _SelectedFanFilter = value Then Return
            ' Because of the guard, reselecting the same filter leaves WasModified untouched.
            _SelectedFanFilter = value
            RaisePropertyChanged("SelectedFanFilter")
            WasModified = True
        End Set
    End Property

    Public Property FanFilterCode As String
        Get
            Return m_FanFilterCode
        End Get
        Set(ByVal value As String)
            ' The code field uses its own backing name, raises no change and does not set
            ' WasModified.
            m_FanFilterCode = value
        End Set
    End Property

    Public Property StandardChecked As Boolean
        Get
            Return _StandardChecked
        End Get
        Set(ByVal value As Boolean)
            If _StandardChecked = value Then Return
            _StandardChecked = value
            ' The partner flag is written through its field, so the ECMChecked setter does not
            ' run. The motor type is set through its property so that its change is raised. For
            ' example, StandardChecked = False stores ECMChecked True and the type "ECM".
            _ECMChecked = Not value
            If value Then SelectedFanMotorType = "STANDARD" Else SelectedFanMotorType = "ECM"
            RaisePropertyChanged("StandardChecked")
            RaisePropertyChanged("ECMChecked")
            WasModified = True
        End Set
    End Property

    Public Property ECMChecked As Boolean
        Get
            Return _ECMChecked
        End Get
        Set(ByVal value As Boolean)
            If _ECMChecked = value Then Return
            _ECMChecked = value
            ' This is the mirror of StandardChecked. ECMChecked = True clears _StandardChecked and
            ' sets SelectedFanMotorType to "ECM", and WasModified is set here rather than in the
            ' motor type setter.
            _StandardChecked = Not value
            If value Then SelectedFanMotorType = "ECM" Else SelectedFanMotorType = "STANDARD"
            RaisePropertyChanged("ECMChecked")
            RaisePropertyChanged("StandardChecked")
            WasModified = True
        End Set
    End Property

    Public Property ECMEnabled As Boolean
        Get
            Return _ECMEnabled
        End Get
        Set(ByVal value As Boolean)
            If _ECMEnabled = value Then Return
            _ECMEnabled = value
            RaisePropertyChanged("ECMEnabled")
        End Set
    End Property

    Public Property StandardMotorEnabled As Boolean
        Get
            Return _StandardMotorEnabled
        End Get
        Set(ByVal value As Boolean)
            If _StandardMotorEnabled = value Then Return
            _StandardMotorEnabled = value
            RaisePropertyChanged("StandardMotorEnabled")
        End Set
    End Property

    ''' <summary>
    ''' The motor type ("STANDARD" or "ECM") filters TUVoltPhase in SetFanMotorVoltageFromECVoltage.
    ''' </summary>
    Public Property SelectedFanMotorType As String
        Get
            Return _SelectedFanMotorType
        End Get
        Set(ByVal value As String)
            ' The motor type setter does not set WasModified. The Standard and ECM radio setters
            ' that assign it do.
            If _SelectedFanMotorType = value Then Return
            _SelectedFanMotorType = value
            RaisePropertyChanged("SelectedFanMotorType")
        End Set
    End Property

    Public Property Freq50Checked As Boolean
        Get
            Return _Freq50Checked
        End Get
        Set(ByVal value As Boolean)
            If _Freq50Checked = value Then Return
            _Freq50Checked = value
            ' The partner frequency flag is written through its field so the two stay
            ' complementary without re-entering. Unlike the motor radios, neither frequency setter
            ' sets WasModified.
            _Freq60Checked = Not value
            RaisePropertyChanged("Freq50Checked")
            RaisePropertyChanged("Freq60Checked")
        End Set
    End Property

    Public Property Freq60Checked As Boolean
        Get
            Return _Freq60Checked
        End Get
        Set(ByVal value As Boolean)
            If _Freq60Checked = value Then Return
            _Freq60Checked = value
            _Freq50Checked = Not value
            RaisePropertyChanged("Freq60Checked")
            RaisePropertyChanged("Freq50Checked")
        End Set
    End Property

    Public Property FanMotorFLA As Double
        Get
            Return _FanMotorFLA
        End Get
        Set(ByVal value As Double)
            ' Exact Double comparison means a recomputed FLA equal to the current value raises
            ' nothing and leaves WasModified alone.
            If _FanMotorFLA = value Then Return
            _FanMotorFLA = value
            RaisePropertyChanged("FanMotorFLA")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' A horsepower picked in the view takes its FLA from TUMotorFLA.
    ''' </summary>
    Public Property FanHorsepower As String
        Get
            Return _FanHorsepower
        End Get
        Set(ByVal value As String)
            If _FanHorsepower = value Then Return
            _FanHorsepower = value
            RaisePropertyChanged("FanHorsepower")
            WasModified = True
            ' While LoadingLineItem is true, the horsepower is stored and marked modified, but
            ' SetFanHPAndMotorFLA is not called.
            If Not LoadingLineItem Then SetFanHPAndMotorFLA(False)
        End Set
    End Property

    Public Property FanHPVisibility As Visibility
        Get
            Return _FanHPVisibility
        End Get
        Set(ByVal value As Visibility)
            If _FanHPVisibility = value Then Return
            _FanHPVisibility = value
            RaisePropertyChanged("FanHPVisibility")
        End Set
    End Property

    Public Property FanSupplyMotorVoltage As String
        Get
            Return _FanSupplyMotorVoltage
        End Get
        Set(ByVal value As String)
            If _FanSupplyMotorVoltage = value Then Return
            _FanSupplyMotorVoltage = value
            RaisePropertyChanged("FanSupplyMotorVoltage")
            WasModified = True
            ' As with FanHorsepower, a voltage applied during loading skips SetFanHPAndMotorFLA.
            ' An edit made afterwards calls it with the same False argument.
            If Not LoadingLineItem Then SetFanHPAndMotorFLA(False)
        End Set
    End Property

    Public Property AreAllFBFieldsValid As Boolean
        Get
            Return _AreAllFBFieldsValid
        End Get
        Set(ByVal value As Boolean)
            If _AreAllFBFieldsValid = value Then Return
            _AreAllFBFieldsValid = value
            RaisePropertyChanged("AreAllFBFieldsValid")
        End Set
    End Property

#End Region

#Region "Fan Curve Chart Props"

    Public Property FanCurveChart As System.Windows.Forms.DataVisualization.Charting.Chart
        Get
            Return _FanCurveChart
        End Get
        Set(ByVal value As System.Windows.Forms.DataVisualization.Charting.Chart)
            ' This holds a WinForms Chart object. The setter raises no change, so whoever displays
            ' the chart has to read this property again after it is replaced.
            _FanCurveChart = value
        End Set
    End Property

    Public Property FanChartButtonVisibility As Visibility
        Get
            Return _FanChartButtonVisibility
        End Get
        Set(ByVal value As Visibility)
            If _FanChartButtonVisibility = value Then Return
            _FanChartButtonVisibility = value
            RaisePropertyChanged("FanChartButtonVisibility")
        End Set
    End Property

    Public Property FanChartButtonEnabled As Boolean
        Get
            Return _FanChartButtonEnabled
        End Get
        Set(ByVal value As Boolean)
            If _FanChartButtonEnabled = value Then Return
            _FanChartButtonEnabled = value
            RaisePropertyChanged("FanChartButtonEnabled")
        End Set
    End Property

#End Region

#Region "Auto Selection Props"

    ''' <summary>
    ''' Switching between manual and auto selection rebuilds the auto panel and the inputs shown.
    ''' </summary>
    Public Property AutoSelectionEnabled As Boolean
        Get
            Return _AutoSelectionEnabled
        End Get
        Set(ByVal value As Boolean)
            If _AutoSelectionEnabled = value Then Return
            _AutoSelectionEnabled = value
            RaisePropertyChanged("AutoSelectionEnabled")
            ' AutoSelection_Changed runs after the change is raised and is not gated by
            ' LoadingLineItem. The setter does not set WasModified.
            AutoSelection_Changed()
        End Set
    End Property

    Public Property AutoControlEnabled As Boolean
        Get
            Return _AutoControlEnabled
        End Get
        Set(ByVal value As Boolean)
            If _AutoControlEnabled = value Then Return
            _AutoControlEnabled = value
            RaisePropertyChanged("AutoControlEnabled")
        End Set
    End Property

    Public Property AutoPanelVisibility As Visibility
        Get
            Return _AutoPanelVisibility
        End Get
        Set(ByVal value As Visibility)
            If _AutoPanelVisibility = value Then Return
            _AutoPanelVisibility = value
            RaisePropertyChanged("AutoPanelVisibility")
        End Set
    End Property

    Public Property ContentControlAutoContent As Object
        Get
            Return _AutoContent
        End Get
        Set(ByVal value As Object)
            ' The property name differs from its backing field, _AutoContent, and the setter
            ' raises no change.
            _AutoContent = value
        End Set
    End Property

    Public Property AirflowRangeVisibility As Visibility
        Get
            Return _AirflowRangeVisibility
        End Get
        Set(ByVal value As Visibility)
            If _AirflowRangeVisibility = value Then Return
            _AirflowRangeVisibility = value
            RaisePropertyChanged("AirflowRangeVisibility")
        End Set
    End Property

    Public Property RadiatedNCMax As Double
        Get
            Return _RadiatedNCMax
        End Get
        Set(ByVal value As Double)
            ' The NC limits are stored in their own units, with no _Display conversion and no
            ' WasModified.
            If _RadiatedNCMax = value Then Return
            _RadiatedNCMax = value
            RaisePropertyChanged("RadiatedNCMax")
        End Set
    End Property

    Public Property DischargeNCMax As Double
        Get
            Return _DischargeNCMax
        End Get
        Set(ByVal value As Double)
            If _DischargeNCMax = value Then Return
            _DischargeNCMax = value
            RaisePropertyChanged("DischargeNCMax")
        End Set
    End Property

    ''' <summary>
    ''' Max operating pressure in in.wg; the _Display properties convert for metric projects.
    ''' </summary>
    Public Property OperatingPsMax As Double
        Get
            Return _OperatingPsMax
        End Get
        Set(ByVal value As Double)
            If _OperatingPsMax = value Then Return
            _OperatingPsMax = value
            RaisePropertyChanged("OperatingPsMax")
            ' OperatingPsMax_Display is computed from this value, so its change is raised here.
            RaisePropertyChanged("OperatingPsMax_Display")
        End Set
    End Property

    Public Property OperatingPsMax_Display As String
        Get
            _OperatingPsMax_Display = Calculators.ConvertIfNeeded(OperatingPsMax, "PressureToMetric").ToString
            Return _OperatingPsMax_Display
        End Get
        Set(ByVal value As String)
            ' The edited text is converted back with "PressureToImperial", and non-numeric input
            ' reads as 0 before conversion. The exact comparison skips the write when the round
            ' trip reproduces the stored value.
            Dim tmpVal As Double = Calculators.ConvertIfNeeded(SafeGetDbl(value, 0), "PressureToImperial")
            If tmpVal = OperatingPsMax Then Exit Property
            OperatingPsMax = tmpVal
        End Set
    End Property

    Public Property SignalMinDPLimit As Double
        Get
            Return _SignalMinDPLimit
        End Get
        Set(ByVal value As Double)
            If _SignalMinDPLimit = value Then Return
            _SignalMinDPLimit = value
            RaisePropertyChanged("SignalMinDPLimit")
            RaisePropertyChanged("SignalMinDPLimit_Display")
            ' Both limit displays are raised when either limit changes, so the min and max shown
            ' in the view refresh together.
            RaisePropertyChanged("SignalMaxDPLimit_Display")
        End Set
    End Property

    Public Property SignalMinDPLimit_Display As String
        Get
            _SignalMinDPLimit_Display = Calculators.ConvertIfNeeded(SignalMinDPLimit, "PressureToMetric").ToString
            Return _SignalMinDPLimit_Display
        End Get
        Set(ByVal value As String)
            ' This uses the same round trip as OperatingPsMax_Display. The change is applied
            ' through SignalMinDPLimit, which raises both limit displays.
            Dim tmpVal As Double = Calculators.ConvertIfNeeded(SafeGetDbl(value, 0), "PressureToImperial")
            If tmpVal = SignalMinDPLimit Then Exit Property
            SignalMinDPLimit = tmpVal
        End Set
    End Property

    Public Property SignalMaxDPLimit As Double
        Get
            Return _SignalMaxDPLimit
        End Get
        Set(ByVal value As Double)
            If _SignalMaxDPLimit = value Then Return
            _SignalMaxDPLimit = value
            RaisePropertyChanged("SignalMaxDPLimit")
            RaisePropertyChanged("SignalMaxDPLimit_Display")
            RaisePropertyChanged("SignalMinDPLimit_Display")
        End Set
    End Property

    Public Property SignalMaxDPLimit_Display As String
        Get
            _SignalMaxDPLimit_Display = Calculators.ConvertIfNeeded(SignalMaxDPLimit, "PressureToMetric").ToString
            Return _SignalMaxDPLimit_Display
        End Get
        Set(ByVal value As String)
            ' This mirrors SignalMinDPLimit_Display, writing through SignalMaxDPLimit, which
            ' refreshes both displays.
            Dim tmpVal As Double = Calculators.ConvertIfNeeded(SafeGetDbl(value, 0), "PressureToImperial")
            If tmpVal = SignalMaxDPLimit Then Exit Property
            SignalMaxDPLimit = tmpVal
        End Set
    End Property

    Public Property LogCalculationsToFile As Boolean
        Get
            Return _LogCalculationsToFile
        End Get
        Set(ByVal value As Boolean)
            If _LogCalculationsToFile = value Then Return
            _LogCalculationsToFile = value
            RaisePropertyChanged("LogCalculationsToFile")
        End Set
    End Property

#End Region

#Region "State and Message Props"

    Public Property LoadingLineItem As Boolean
        Get
            Return _LoadingLineItem
        End Get
        Set(ByVal value As Boolean)
            ' This is a plain flag, with no change notification.
            _LoadingLineItem = value
        End Set
    End Property

    Public Property LoadingScreen As Boolean
        Get
            Return _LoadingScreen
        End Get
        Set(ByVal value As Boolean)
            ' LoadingScreen and the two Do*Calculations flags are plain stored flags. None of them
            ' raises a change.
            _LoadingScreen = value
        End Set
    End Property

    Public Property DoSoundCalculations As Boolean
        Get
            Return _DoSoundCalculations
        End Get
        Set(ByVal value As Boolean)
            _DoSoundCalculations = value
        End Set
    End Property

    Public Property DoCoilCalculations As Boolean
        Get
            Return _DoCoilCalculations
        End Get
        Set(ByVal value As Boolean)
            _DoCoilCalculations = value
        End Set
    End Property

    Public Property AreAllFieldsValid() As Boolean
        Get
            Return _AreAllFieldsValid
        End Get
        Set(ByVal value As Boolean)
            ' A change is raised only when the validity actually flips, so repeated
            ' CheckRequiredFields results with the same value stay silent.
            If _AreAllFieldsValid <> value Then
                _AreAllFieldsValid = value
                RaisePropertyChanged("AreAllFieldsValid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter always recomputes from CheckRequiredSaveFields, as on the silencer screen; the
    ''' field only decides whether a change is raised.
    ''' </summary>
    Public Property CanSaveItemToSchedule() As Boolean
        Get
            Return CheckRequiredSaveFields()
        End Get
        Set(ByVal value As Boolean)
            ' The assigned value is only compared with the last one stored.
            ' CoolCoilPanelVisibility and FBPanelVisibility assign the result of
            ' CheckRequiredSaveFields, so the stored value follows what the getter returns.
            If _CanSaveItemToSchedule <> value Then
                _CanSaveItemToSchedule = value
                RaisePropertyChanged("CanSaveItemToSchedule")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty text hides the message.
    ''' </summary>
    Public Property InfoMsgText As String
        Get
            Return _InfoMsgText
        End Get
        Set(ByVal value As String)
            If _InfoMsgText = value Then Return
            _InfoMsgText = value
            ' Both Nothing and "" hide the message. The visibility is updated before the text
            ' change is raised.
            If String.IsNullOrEmpty(value) Then
                InfoMsgTextVisibility = Visibility.Collapsed
            Else
                InfoMsgTextVisibility = Visibility.Visible
            End If
            RaisePropertyChanged("InfoMsgText")
        End Set
    End Property

    Public Property InfoMsgTextVisibility As Visibility
        Get
            Return _InfoMsgTextVisibility
        End Get
        Set(ByVal value As Visibility)
            If _InfoMsgTextVisibility = value Then Return
            _InfoMsgTextVisibility = value
            RaisePropertyChanged("InfoMsgTextVisibility")
        End Set
    End Property

    Public Property InfoMsgBorderBrush As Brush
        Get
            Return _InfoMsgBorderBrush
        End Get
        Set(ByVal value As Brush)
            ' The brush setter has no guard, so every assignment raises a change.
            _InfoMsgBorderBrush = value
            RaisePropertyChanged("InfoMsgBorderBrush")
        End Set
    End Property

#End Region

End Class
