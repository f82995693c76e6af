#Region "Imports"
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Threading
Imports DravatraDataDllWPF
Imports Mvvm = GalaSoft.MvvmLight

#End Region

Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, ITerminalItem, IMessageReceiver

#Region "Procedures"

    ''' <summary>
    ''' This lookup ignores ModelID and takes the first ControlType row with this description from
    ''' any model. It returns "" when nothing matches.
    ''' </summary>
    Public Function GetControlTypeCodeFromDesc(sDescription As String) As String
        Dim sCode As String = ""

        Dim dt As System.Data.DataTable
        dt = TUDataDataSet.TUFieldOptions
        If dt.Rows.Count > 0 Then
            Dim sFilter As String
            sFilter = "[ComboboxName] ='ControlType'" & " AND [Description] ='" & sDescription & "'"

            Dim drs() As System.Data.DataRow
            drs = UtilityFunctions.SafeGetRows(dt, sFilter)
            If drs.Length > 0 Then
                sCode = Globals.SafeGet(drs(0)("Code"), "")
            End If
        End If

        Return sCode
    End Function

    Public Shared Function GetControlTypeDescFromCode(dt As System.Data.DataTable, sCode As String) As String
        Dim sDescription As String = ""

        If dt.Rows.Count > 0 Then
            Dim sFilter As String
            sFilter = "[ComboboxName] ='ControlType'" & " AND [Code] ='" & sCode & "'"

            Dim drs() As System.Data.DataRow
            drs = UtilityFunctions.SafeGetRows(dt, sFilter)
            If drs.Length > 0 Then
                sDescription = Globals.SafeGet(drs(0)("Description"), "")
            End If
        End If

        Return sDescription
    End Function

    Public Function GetFieldDescFromCode_Default(sField As String, sKey As String) As String
        Dim sDescription As String = String.Empty

        Dim dt As System.Data.DataTable
        dt = TUDataDataSet.TUFieldOptions
        ' This uses the model currently selected in ModelsViewSource. It returns an empty string
        ' when there are no rows or no valid selection.
        If dt.Rows.Count > 0 AndAlso UtilityFunctions.IsValidViewSource(ModelsViewSource, True) Then
            Dim iModelID As Integer = Globals.SafeGetInt(ModelsViewSource.View.CurrentItem("ID"), 0)
            Dim sFilter As String = String.Format("[ModelID] ={0} AND [ComboboxName] ='{1}' AND [Code] ='{2}'", iModelID, sField, sKey)

            Dim drs() As System.Data.DataRow
            drs = UtilityFunctions.SafeGetRows(dt, sFilter)
            If drs.Length > 0 Then
                sDescription = Globals.SafeGet(drs(0)("Description"), "")
            End If
        End If

        Return sDescription
    End Function

    Public Shared Function GetFieldDescFromCode_Default(dtFields As DataTable, iModelID As Integer, sField As String, sKey As String) As String
        Dim sDescription As String = String.Empty

        ' A model ID of 0 or less returns an empty string without searching.
        If dtFields.Rows.Count > 0 AndAlso iModelID > 0 Then
            Dim sFilter As String = String.Format("[ModelID] ={0} AND [ComboboxName] ='{1}' AND [Code] ='{2}'", iModelID, sField, sKey)

            Dim drs() As System.Data.DataRow
            drs = UtilityFunctions.SafeGetRows(dtFields, sFilter)
            If drs.Length > 0 Then
                sDescription = Globals.SafeGet(drs(0)("Description"), "")
            End If
        End If

        Return sDescription
    End Function

  Public Function GetFieldCodeFromDesc_Default(sField As String, sKey As String) As String
    Dim sCode As String = String.Empty

    Dim dt As System.Data.DataTable
    dt = TUDataDataSet.TUFieldOptions
    If dt.Rows.Count > 0 AndAlso UtilityFunctions.IsValidViewSource(ModelsViewSource, True) Then
      Dim iModelID As Integer = Globals.SafeGetInt(ModelsViewSource.View.CurrentItem("ID"), 0)
      Dim sFilter As String = String.Format("[ModelID] ={0} AND [ComboboxName] ='{1}' AND [Description] ='{2}'", iModelID, sField, sKey)

      Dim drs() As System.Data.DataRow
      drs = UtilityFunctions.SafeGetRows(dt, sFilter)
      If drs.Length > 0 Then
        sCode = Globals.SafeGet(drs(0)("Code"), "")
      End If
    End If

    Return sCode
  End Function

  Private Sub UpdateControlTypes()
    If UtilityFunctions.IsValidViewSource(ModelsViewSource, True) Then
      If ControlTypeViewSource Is Nothing Then ControlTypeViewSource = New CollectionViewSource

      Dim iModelID As Integer = Globals.SafeGetInt(ModelsViewSource.View.CurrentItem("ID"), 0)
      Dim sFilter As String = String.Format("[ComboboxName] ='ControlType' AND [ModelID] ={0} AND [IsSelectable]", iModelID)
      Dim sSort As String = "[OrderBy] ASC"

      ' Options are ordered by OrderBy and the first one becomes current, so the default control
      ' type is the lowest OrderBy that is selectable for the current model.
      ControlTypeViewSource.Source = TUDataDataSet.TUFieldOptions.Select(sFilter, sSort)
      ControlTypeViewSource.View.MoveCurrentToFirst()
    End If
  End Sub

  Private Sub UpdateControlSide()
    If UtilityFunctions.IsValidViewSource(ModelsViewSource, True) Then
      If Not TUDataDataSet Is Nothing AndAlso TUDataDataSet.TUFieldOptions.Count > 0 Then
        Dim iModelID As Integer = Globals.SafeGetInt(ModelsViewSource.View.CurrentItem("ID"), 0)
        Dim sFilter As String = String.Format("[ComboboxName] ='ControlSide' AND [ModelID] ={0} AND [IsSelectable]", iModelID)

        Dim drs As System.Data.DataRow()
        drs = TUDataDataSet.TUFieldOptions.Select(sFilter)

        ' Two options let the user choose, with right preselected. A single option forces that
        ' side and locks the control. Any other count falls back to right and locked.
        If drs.Length = 2 Then   ' should be left & right
          IsRHControl = True
          ControlSideEnabled = True
        ElseIf drs.Length = 1 Then
          If Globals.SafeGet(drs(0)("Description"), "").ToUpper() = "RIGHT" Then
            IsRHControl = True
          Else
            IsLHControl = True
          End If
          ControlSideEnabled = False
        Else   'shouldn't happen unless ModelID is not correct
          IsRHControl = True
          ControlSideEnabled = False
        End If
      Else
        IsRHControl = True
        ControlSideEnabled = False
      End If
    End If
  End Sub

  Private Sub SetBellmouth()
    Dim bEnabled As Boolean = False
    ' The bellmouth is offered only for single-duct units with flo model XEZTA or XEZTS, and then
    ' only when a lining is selected.
    If Not String.IsNullOrEmpty(ModelType) AndAlso ModelType.ToUpper.Contains("SINGLE") Then
      If Not String.IsNullOrEmpty(FloModel) Then
        If FloModel = "XEZTA" OrElse FloModel = "XEZTS" Then ' Only these two floModels allow adding a bellmouth
          bEnabled = True
        End If
      End If
    End If

    If (String.IsNullOrEmpty(SelectedLining)) Then
      'When the Lining is not selected(NONE option) then bEnabled should be flase because  we do not have any part nuber assign
      '      to nonLined.
      bEnabled = False
    End If

    If bEnabled Then
      BellmouthVisibility = Visibility.Visible

      'Is Bellmouth available for the lining and Inlet Size code combo?
      Dim dtBellmouth As New System.Data.DataTable
      Dim sbFilter As New System.Text.StringBuilder
      sbFilter.Length = 0
      sbFilter.Append("IncludeBellmouth")
      sbFilter.Append(" AND LinerCode ='" & SelectedLining & "'")
      ' InletSizeCode is appended unquoted, so it must be numeric.
      sbFilter.Append(" AND UnitSizeCode =" & InletSizeCode)
      If TUDataDataSet.TUMinDPS_XEZT.Rows.Count > 0 Then
        dtBellmouth = Globals.FilterAndCopyToTable(TUDataDataSet.TUMinDPS_XEZT, "", sbFilter.ToString, "", False)
      End If

      ' When no data row matches, including when the source table is empty, the bellmouth is also
      ' detached so no unavailable option stays selected.
      If dtBellmouth.Rows.Count > 0 Then
        BellmouthEnabled = True
      Else
        BellmouthEnabled = False
        BellmouthAttached = False
      End If

      ' Minimum operating pressures are recalculated after the bellmouth state is final, because
      ' BellmouthAttached may have just been cleared.
      SetMinOperatingPressures()
    Else
      BellmouthEnabled = False
      BellmouthVisibility = Visibility.Collapsed
    End If
  End Sub

  Private Sub SetQ5SoundElbow()
    ' The elbow is always detached first, so changing the model never carries an attachment over.
    ' It is shown only for series or parallel models.
    SoundElbowAttached = False
    If Not String.IsNullOrEmpty(ModelType) Then
      If ModelType.ToUpper.Contains("SERIES") OrElse ModelType.ToUpper.Contains("PARALLEL") Then
        SoundElbowVisibility = Visibility.Visible
      Else
        SoundElbowVisibility = Visibility.Collapsed
      End If
    Else
      SoundElbowVisibility = Visibility.Collapsed
    End If
  End Sub

#Region "Property Changed Message Stuff"

  ''' <summary>
  ''' Fill ItemProperties collection
  ''' </summary>
  Private Sub FillItemPropertiesCollection()
    ' Each entry must match a property name exactly, because RefreshProperties raises change
    ' notifications by name.
    ItemProperties = New List(Of String)

    ItemProperties.Add("SelectedMaxAirFlow")
    ItemProperties.Add("PrimaryMaxAirflow_Display")
    ItemProperties.Add("SelectedMinAirFlow")
    ItemProperties.Add("PrimaryMinAirflow_Display")
    ItemProperties.Add("PrimaryAirflowRange")
    ItemProperties.Add("PrimaryAirflowRangeDisplay")
    ItemProperties.Add("SelectedReheatAirFlow")
    ItemProperties.Add("ReheatAirflow_Display")
    ItemProperties.Add("ReheatAirflowRange")
    ItemProperties.Add("ReheatAirflowRangeDisplay")
    ItemProperties.Add("ReheatAirflowEnabled")
    ItemProperties.Add("ReheatAirflowRangeVisibility")
    ItemProperties.Add("FanFlow")
    ItemProperties.Add("FanFlow_Display")
    ItemProperties.Add("FanFlowRange")
    ItemProperties.Add("FanFlowRange_Display")
    ItemProperties.Add("FanFlowRange_Symbol")
    ItemProperties.Add("CoilAirflow")
    ItemProperties.Add("CoilAirflow_Display")
    ItemProperties.Add("AirFaceVelocity")
    ItemProperties.Add("AirFaceVelocity_Display")
    ItemProperties.Add("FluidTubeVelocity")
    ItemProperties.Add("FluidTubeVelocity_Display")
    ItemProperties.Add("WaterFlow")
    ItemProperties.Add("Waterflow_Display")
    ItemProperties.Add("SelectedInletSP")
    ItemProperties.Add("InletSPDisplay")
    ItemProperties.Add("SelectedDownstreamSP")
    ItemProperties.Add("DownSPDisplay")
    ItemProperties.Add("Min_dPs")
    ItemProperties.Add("MinDPS_Display")
    ItemProperties.Add("PrimaryAirTemp")
    ItemProperties.Add("PrimaryAirTemp_Display")
    ItemProperties.Add("CoilEAT")
    ItemProperties.Add("CoilEAT_Display")
    ItemProperties.Add("MinLAT")
    ItemProperties.Add("MinLAT_Display")
    ItemProperties.Add("ECapacity")
    ItemProperties.Add("AreAllFieldsValid")
    ItemProperties.Add("InsulationID")
    ItemProperties.Add("SelectedInletSize")
    ItemProperties.Add("InletSizeHot")
    ItemProperties.Add("TUInletViewSource")
    ItemProperties.Add("TUHotInletViewSource")
    ItemProperties.Add("PriMaxAirflowHot")
    ItemProperties.Add("PriMaxAirflowHot_Display")
    ItemProperties.Add("PriMinAirflowHot")
    ItemProperties.Add("PriMinAirflowHot_Display")
    ItemProperties.Add("SignalMinDPLimit_Display")
    ItemProperties.Add("SignalMaxDPLimit_Display")


    ItemProperties.Add("CanSaveItemToSchedule")
  End Sub

  Private Sub RefreshProperties()
    For i As Integer = 0 To ItemProperties.Count - 1
      RaisePropertyChanged(ItemProperties(i))
    Next
  End Sub

#End Region


  ''' <summary>
  ''' Filters data to return appropriate airflow sensor options and selects the 1st one
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub UpdateAirflowSensors()
    If UtilityFunctions.IsValidViewSource(ModelsViewSource, True) Then
      Dim iModelID As Integer = Globals.SafeGetInt(ModelsViewSource.View.CurrentItem("ID"), 0)
      Dim sColdFilter As String = String.Format("[ComboboxName] ='ColdAirflowSensor' AND [ModelID] ={0} AND [IsSelectable]", iModelID)
      Dim sHotFilter As String = String.Format("[ComboboxName] ='HotAirflowSensor' AND [ModelID] ={0} AND [IsSelectable]", iModelID)
      Dim sTotalFilter As String = String.Format("[ComboboxName] ='TotalAirflowSensor' AND [ModelID] ={0} AND [IsSelectable]", iModelID)
      Dim sSort As String = "[OrderBy] ASC"

      ' New view sources are created on every call rather than refilled. The selected code is read
      ' after the default option has been chosen.
      ColdFlowSensorViewSource = New CollectionViewSource
      ColdFlowSensorViewSource.Source = TUDataDataSet.TUFieldOptions.Select(sColdFilter, sSort)
      SelectDefaultOptionInCollection(ColdFlowSensorViewSource)

      SelectedSensor = Globals.SafeGet(ColdFlowSensorViewSource.View.CurrentItem("Code"), "")

      ' Hot and total sensors are refreshed only for dual-duct terminals. Otherwise their current
      ' values are left untouched.
      If IsDualDuctTerminal Then
        HotFlowSensorViewSource = New CollectionViewSource
        HotFlowSensorViewSource.Source = TUDataDataSet.TUFieldOptions.Select(sHotFilter, sSort)
        SelectDefaultOptionInCollection(HotFlowSensorViewSource)

        HotAirflowSensor = Globals.SafeGet(HotFlowSensorViewSource.View.CurrentItem("Code"), "")

        TotalFlowSensorViewSource = New CollectionViewSource
        TotalFlowSensorViewSource.Source = TUDataDataSet.TUFieldOptions.Select(sTotalFilter, sSort)
        SelectDefaultOptionInCollection(TotalFlowSensorViewSource)

        TotalAirflowSensor = Globals.SafeGet(TotalFlowSensorViewSource.View.CurrentItem("Code"), "")
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sets default options for main elec coil panel
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub SetECPanelDefaults()
    IsECapacityKW = True
    IsSpaceHeatingLoadKW = True
    SelectedElecMethod = "KW"
    SetCoilEAT()

    If VoltPhaseDataTable.Rows.Count > 0 Then
      SelectedECVoltPhase = VoltPhaseDataTable.Rows(0)("ElectricCoilVoltPhase")
    End If

    If String.IsNullOrEmpty(SelectedSteps) Then
      SelectedSteps = "SCR"
    End If

    ' ECapacity is reset to the step minimum even when a value was already entered. The "SCR"
    ' default does not parse, so it gives 0.5.
    Try
      Dim iSteps As Integer = 0
      Dim dMinCapacity As Double = 0.5
      If Integer.TryParse(SelectedSteps, iSteps) Then
        dMinCapacity = iSteps * 0.5
      End If

      ECapacity = dMinCapacity

    Catch ex As Exception
      HandleException(ex, False, True, "TUPerformanceViewModel SetECPanelDefaults")
    End Try
  End Sub

  ''' <summary>
  ''' Each method enables exactly one input and clears the others, so stale values from a previous
  ''' method cannot feed the calculation.
  ''' </summary>
  Public Sub DisableECPropertiesByMethod()
    ECapacityEnabled = False
    MinLATEnabled = False
    SpaceHeatingLoadEnabled = False

    If SelectedElecMethod.ToUpper = "KW" Then
      ECapacityEnabled = True
      If ECapacity = 0 Then
        ECapacity = 0.5
      End If
      MinLAT = ""
      SpaceHeatingLoad = ""
    ElseIf SelectedElecMethod.ToUpper = "SPACE HTG LOAD" Then
      SpaceHeatingLoadEnabled = True
      ECapacity = 0
      MinLAT = ""
    ElseIf SelectedElecMethod.ToUpper = "LAT" Then
      MinLATEnabled = True
      ' An existing MinLAT is kept. Otherwise the default is primary air temp + 1, which requires
      ' PrimaryAirTemp to parse as a decimal, or else the project EFT.
      If String.IsNullOrEmpty(MinLAT) Then
        If Not String.IsNullOrEmpty(PrimaryAirTemp) Then
          MinLAT = (Convert.ToDecimal(PrimaryAirTemp) + 1).ToString
        Else
          MinLAT = gCurrentProject.Defaults.EFT
        End If
      End If
      ECapacity = 0
      SpaceHeatingLoad = ""
    End If
  End Sub

  ''' <summary>
  ''' Uses current input data to calculate either coil capacity or leaving airflow temp, depending on ElecMethod selected
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub DoEC_Calculations(calc As PerformanceCalculation)
    '**notes**
    '   In this method, Capacity calculated from LAT will always be in MBH.

    'Get values to perform calcs
    Dim dblEAT As Decimal = 0
    Dim dblLAT As Decimal = 0
    Dim dblCapacityMBH As Decimal = 0
    Dim dblCapacityKW As Decimal = 0
    Dim dblSpaceHeatingLoad As Decimal = 0
    Dim dblDryAirDensity As Double = 0
    Dim dblAirflow As Double = 0

    Dim sMsg As String = String.Empty

    Try
      'Get values to perform calcs
      SetCoilAirflow()
      ' SetCoilAirflow has to run first so CoilAirflow reflects current inputs. SafeGetInt drops
      ' any fractional CFM.
      dblAirflow = Globals.SafeGetInt(CoilAirflow, 0)
      dblDryAirDensity = GetDryAirDensity()
      dblEAT = Globals.SafeGetDbl(CoilEAT, 0)   'Coil entering air temp = Primary Air temp (or cold air temp of dual duct terminal)

      'Set Capacities
      If IsECapacityMBH Then
        ' ECapacity is held in whichever unit the display uses, so both kW and MBH are derived
        ' here before any method branch runs.
        dblCapacityMBH = ECapacity
        dblCapacityKW = Calculators.Convert_MBHtoKW(dblCapacityMBH)
      Else
        dblCapacityKW = ECapacity
        dblCapacityMBH = Calculators.Convert_KWtoMBH(dblCapacityKW)
      End If

      ' The space heating load enters the LAT formula in MBH, like the capacity.
      dblSpaceHeatingLoad = Globals.SafeGetDbl(SpaceHeatingLoad, 0)
      If IsSpaceHeatingLoadKW Then dblSpaceHeatingLoad = Calculators.Convert_KWtoMBH(dblSpaceHeatingLoad)

      ' MinLAT must parse as a decimal. A failure is caught below, which records the error and
      ' leaves calc unsuccessful.
      If Not String.IsNullOrEmpty(MinLAT) Then
        dblLAT = Convert.ToDecimal(MinLAT)
        'LAT calculations are based on inch-pound units
        dblLAT = Calculators.ConvertIfNeeded(dblLAT, "CelsiusToFarenheit")
      End If

    Catch ex As Exception
      sMsg = "Error setting variables in DoEC_Calculations:  " & ex.Message
      ProgramTracer.TraceOut(sMsg)
      HandleException(ex, False, True, "DoEC_Calculations1")
      calc.RecordError(sMsg)
      Exit Sub
    End Try

    Try
      'Perform calc based on which elec method is selected
      If SelectedElecMethod Is Nothing OrElse SelectedElecMethod = "" Then
        'do nothing
      Else
        ' Both of these methods produce LAT in inch-pound units, so the result is converted back
        ' to display units before it is written to MinLAT.
        If SelectedElecMethod.ToUpper = "KW" Or SelectedElecMethod.ToUpper = "SPACE HTG LOAD" Then
          If SelectedElecMethod.ToUpper = "KW" Then
            dblLAT = TUCalculator.CalculateLAT_FromCapacity(dblCapacityMBH, dblAirflow, dblDryAirDensity, dblEAT)
          End If

          If SelectedElecMethod.ToUpper = "SPACE HTG LOAD" Then
            Dim SSPW As Decimal = gCurrentProject.Defaults.SSPW
            dblLAT = TUCalculator.CalculateLAT_FromSpaceHeatingLoad(dblSpaceHeatingLoad, dblAirflow, dblDryAirDensity, SSPW)
            ' The capacity that gives this LAT, as the LAT method works it out.
            dblCapacityMBH = TUCalculator.CalculateCapacityFromLAT(dblAirflow, dblDryAirDensity, dblLAT, dblEAT)
            dblCapacityKW = Calculators.Convert_MBHtoKW(dblCapacityMBH)
            If IsECapacityKW Then ECapacity = dblCapacityKW Else ECapacity = dblCapacityMBH
          End If

          'dblLAT calculated above is based on inch-pound units, so must convert to Metric if necessary
          dblLAT = Calculators.ConvertIfNeeded(dblLAT, "FarenheitToCelsius")
          MinLAT = dblLAT.ToString

        End If

        ' In this branch dblLAT is already in °F from the conversion above. The capacity returned
        ' is in MBH and is then stored in the unit the display is using.
        If SelectedElecMethod.ToUpper = "LAT" Then
          dblCapacityMBH = TUCalculator.CalculateCapacityFromLAT(dblAirflow, dblDryAirDensity, dblLAT, dblEAT)
          dblCapacityKW = Calculators.Convert_MBHtoKW(dblCapacityMBH)

          '**NOTE*** IsECapacityMBH & related property in the ViewModel control the ECapacity/ECapacityUnits display in the UI. ECapacity must be set in the same units. 
          '** In this method dblCapacityMBH & dblCapacityKW calculated above are not 'affected' by the returned capacity which is always in MBH
          If IsECapacityKW Then
            ECapacity = dblCapacityKW
          Else
            ECapacity = dblCapacityMBH
          End If
        End If

      End If

      'message user and abort if EC < 0
      If dblCapacityKW < 0 Then
        ' The check uses the kW value, so a capacity of exactly zero still counts as success.
        sMsg = "Calculated Electric Coil Capacity must be > 0."
        InfoMsgText = sMsg
        calc.RecordError(sMsg)
        Exit Sub
      End If

    Catch ex As Exception
      sMsg = "Error performing calculations for EC Method " & SelectedElecMethod & ":  " & ex.Message
      ProgramTracer.TraceOut(sMsg)
      HandleException(ex, False, True, "DoEC_Calculations2")
      calc.RecordError(sMsg)
      Exit Sub
    End Try
    ' This is reached only when neither block has exited early. Every error path records a message
    ' and leaves IsSuccessful unset.
    calc.IsSuccessful = True
  End Sub

  ''' <summary>
  ''' Calculates dry air density to be used to calculate unit's Capacity from LAT. Returns 0 if there is an error
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function GetDryAirDensity() As Decimal
    Dim dblDENSAD As Double = 0
    Dim dblEAT As Decimal = 0
    Dim iAltitude As Integer = 0

    Try
      iAltitude = gCurrentProject.Defaults.Altitude
      dblEAT = GetCoilEAT()

      'calcs for the dry air density
      Dim iAltitude_IP As Integer = Calculators.ConvertIfNeeded(iAltitude, "MetersToImperial")
      dblEAT = Calculators.ConvertIfNeeded(dblEAT, "CelsiusToFarenheit")

      dblDENSAD = TUCalculator.Calculate_DENSAD(iAltitude_IP, dblEAT)
      ' The density is rounded to 3 decimals. The error path returns 0, and callers pass that into
      ' the LAT and capacity formulas unchanged.
      Return Math.Round(dblDENSAD, 3)
    Catch ex As Exception
      ProgramTracer.TraceOut("Error in DENSAD calc:  " & ex.Message)
      HandleException(ex, False, True, " TUPerformanceModel GetDryAirDensity")
    End Try

    Return 0
  End Function


  ''' <summary>
  ''' Returns {min, max} in kW, or an empty array when the volt/phase text does not split into two
  ''' parts or no power-limit row matches. Callers must check the length before indexing.
  ''' </summary>
  Private Function GetECapacityLimits() As Decimal()
    ' Spaces and "Ø" are removed and "v/" becomes "/", so text like "277 v / 1Ø" ends up as
    ' "277/1" and splits into volts and phase.
    Dim aVoltPhase() As String = SelectedECVoltPhase.Replace(" ", "").Replace("Ø", "").Replace("v/", "/").Split("/")

    Dim sbFilter As New Text.StringBuilder
    Dim dMaxCapacity As Decimal = 0.5D
    Dim dMinCapacity As Decimal = 0.5D
    Dim dCapacities() As Decimal = {} 'index 0  = Min EC Capacity, index 1 = Max EC Capacity

    SetCoilAirflow()
    Dim iAirflow As Integer = Globals.SafeGetInt(CoilAirflow, 0)

    If aVoltPhase.Length = 2 Then
      'Get max KW available for selected Voltage/Phase 
      Dim sUnitSizeCode As String
      If ModelType = "SINGLEDUCT" Then
        sUnitSizeCode = InletSizeCode.ToString
      Else
        sUnitSizeCode = SelectedUnitSize
      End If

      sbFilter.Append("[ModelCode] = '" & ZenrodorModel & "'")
      sbFilter.Append(" AND [UnitSizeCode] = '" & sUnitSizeCode & "'")
      ' Volts and Phase go into the filter unquoted, so both parts must be numeric or the filter
      ' expression will not parse.
      sbFilter.Append(" AND [Volts] = " & aVoltPhase(0))
      sbFilter.Append(" AND [Phase] = " & aVoltPhase(1))
      sbFilter.Append(" AND [Steps] LIKE '%" & SelectedSteps & "%'")

      'Casing size is not selected on the TU Performance page - blank values are entered for casing size in data file or for null values in SG
      If String.IsNullOrEmpty(SelectedCasingSize) OrElse Not IsNumeric(SelectedCasingSize) Then
        ' Rows with no casing size are stored with 0, so a blank or non-numeric selection has to
        ' match 0 rather than be left out of the filter.
        sbFilter.Append(" AND [CasingSize] = 0")
      Else
        sbFilter.Append(" AND [CasingSize] = " & SelectedCasingSize)
      End If

      Dim dt As DataTable = FilterAndCopyToTable(TUDataDataSet.TUECoilPowerLimits, "", sbFilter.ToString, "", False)
      If dt.Rows.Count = 0 Then Return dCapacities

      dMaxCapacity = SafeGetDbl(dt.Rows(0)("MaxKW"), 0)

      'Get max KW available based on total airflow & min static pressure requirement
      'The following formula for max KW based on airflow comes from TU Performance spreadsheet.
      Dim dMaxKw_CFM As Decimal = RoundToNearestECPower(iAirflow / 70, 0.5D, 1)

      'Use dMaxKw_CFM value for max EC power rating if it is < the MaxKW from FilterAndCopyToTable
      If dMaxKw_CFM > 0 AndAlso dMaxKw_CFM < dMaxCapacity Then dMaxCapacity = Math.Round(dMaxKw_CFM, 1)

      'Pick 1st step in Selected Steps
      Dim dMaxKw_AmpTotal As Decimal
      Dim iNbrSteps As Integer
      If Integer.TryParse(SelectedSteps, iNbrSteps) Then
        ' The minimum is 0.5 kW per step, so "3" gives 1.5. Text that is not a whole number, such
        ' as "SCR", keeps 0.5.
        dMinCapacity = iNbrSteps * 0.5
      End If

      'Get absolute Max possible EC power rating based on FLA of all other power equipment in unit (including transformer) 
      If ECapacityEnabled AndAlso ECPanelVisibility = Visibility.Visible Then
        dMaxKw_AmpTotal = GetECPowerFromTotalAmpDraw()
        dMaxKw_AmpTotal = RoundToNearestECPower(dMaxKw_AmpTotal, 0.5D, 1)
        'Use dMaxKw_AmpTotal value for max EC power rating if it is < the MaxKW from FilterAndCopyToTable
        If dMaxKw_AmpTotal > 0 AndAlso dMaxKw_AmpTotal < dMaxCapacity Then dMaxCapacity = Math.Round(dMaxKw_AmpTotal, 1)
      End If

      ' This keeps the range from inverting when a cap falls below the step minimum. In that case
      ' min and max are equal.
      If dMaxCapacity < dMinCapacity Then dMaxCapacity = dMinCapacity

      dCapacities = {dMinCapacity, dMaxCapacity}
    End If

    Return dCapacities
  End Function

  ''' <summary>
  ''' The capacity argument is always treated as kW, whatever IsECapacityKW says. The LAT returned
  ''' stays in inch-pound units and is not converted back.
  ''' </summary>
  Private Function CalculateLAT_FromECapacity(capacity As Decimal) As Decimal
    'Gets LAT from capacity, airflow, coil EAT, 
    'dblDENSAD (Dry Air Density) calculated from dblAltitude

    Dim dblDENSAD As Double = 0
    Dim dblECapacity_MBH As Decimal = 0
    Dim dblLAT As Decimal = 0
    Dim dblEAT As Decimal = 0
    Dim dblAirflow As Double = 0

    dblECapacity_MBH = Calculators.Convert_KWtoMBH(capacity)
    dblAirflow = GetCoilAirflow()
    dblDENSAD = GetDryAirDensity()
    dblEAT = GetCoilEAT()
    dblLAT = TUCalculator.CalculateLAT_FromCapacity(dblECapacity_MBH, dblAirflow, dblDENSAD, dblEAT)

    Return dblLAT
  End Function

  ''' <summary>
  ''' This only raises ECapacity to the step minimum and never lowers it. For example, "4" steps
  ''' means 2.0 kW, or that value converted to MBH and rounded to 1 decimal when the display is in
  ''' MBH.
  ''' </summary>
  Private Sub SetMinECapacityFromSteps(sSteps As String)
    Dim dblMinCapacity_KW As Double = 0.5
    Dim iNbrSteps As Integer

    If Integer.TryParse(sSteps, iNbrSteps) Then
      dblMinCapacity_KW = iNbrSteps * 0.5
    End If

    If IsECapacityKW Then
      If ECapacity < dblMinCapacity_KW Then
        ECapacity = dblMinCapacity_KW
      End If
    Else
      Dim dblMinCapacity_BtuH As Double = Math.Round(Calculators.Convert_KWtoMBH(dblMinCapacity_KW), 1)

      If ECapacity < dblMinCapacity_BtuH Then
        ECapacity = dblMinCapacity_BtuH
      End If
    End If

    ' An empty property name tells bindings that every property may have changed.
    RaisePropertyChanged("")
  End Sub

  Private Function GetTotalAmpDraw() As Decimal
    Dim decTotalAmpDraw As Decimal = TUCalculator.Calculate_TotalAmpDraw(IsECapacityKW, ECapacity, SelectedECVoltPhase, FanMotorFLA)
    Return decTotalAmpDraw
  End Function


  Private Function GetECPowerFromTotalAmpDraw() As Decimal
    Dim decECapacity As Decimal = 0
    Dim dblMaxRatedAmpTotal As Double = 48 'From DLL ThermalDesign class; Max Rated Amps for Transformer

    ' This also updates the TotalAmpDraw property as a side effect, before the limit is derived
    ' from it.
    TotalAmpDraw = GetTotalAmpDraw()

    If TotalAmpDraw > 0 Then
      Dim dblAmpDraw_Max As Double = dblMaxRatedAmpTotal - FanMotorFLA
      Dim dbTotalAmpDraw As Double = 0
      Dim iPhase As Integer = 0

      Dim aVoltPhase() As String = SelectedECVoltPhase.Replace("Ø", "").Replace(" ", "").Replace("v/", "/").Split("/")
      ' Only phase "1" or "3" fills in the voltage and phase. Any other value leaves both at 0, so
      ' the result is 0.
      If aVoltPhase.Length = 2 Then
        If aVoltPhase(1) = "1" OrElse aVoltPhase(1) = "3" Then
          dbTotalAmpDraw = CInt(aVoltPhase(0))
          iPhase = aVoltPhase(1)
        End If
      End If

      ' kW = (48 - fan FLA) × volts × √phase / 1000. For example, an FLA of 8 at 277/1 gives 40 ×
      ' 277 / 1000 = 11.08, and at 480/3 it gives 40 × 480 × 1.732 / 1000 ≈ 33.255.
      decECapacity = Math.Round(dblAmpDraw_Max * dbTotalAmpDraw * Math.Sqrt(iPhase) / 1000, 3)
    End If

    Return decECapacity
  End Function

  Private Sub SetECoilVoltAndPhaseFromVP()
    If Not String.IsNullOrEmpty(SelectedECVoltPhase) AndAlso SelectedECVoltPhase.Contains("/") Then
      ' Since SelectedECVoltPhase is linked to SelectedVolts/SelectedPhase comboboxes, this code is probably obsolete
      Dim aVoltPhase() As String = SelectedECVoltPhase.Replace(" ", "").Replace("Ø", "").Replace("v/", "/").Split("/")
      SelectedECVolts = aVoltPhase(0)
      SelectedECPhase = aVoltPhase(1)
    Else
      SelectedECPhase = String.Empty
      SelectedECVolts = String.Empty
    End If
  End Sub

  ''' <summary>
  ''' Despite the example above, the fraction is only ever dropped or replaced by dNearestFraction,
  ''' so this rounds down. With 0.5 as the fraction: 2.6 gives 2.5, 2.3 gives 2.0, and anything
  ''' below 0.5, including 0, gives 0.5.
  ''' </summary>
  Private Function RoundToNearestECPower(dNum As Decimal, dNearestFraction As Decimal, nDecimalPlaces As Integer)
    'rounds dNum to nearest dNearestFraction AWAY FROM ZERO to nDecimalPlaces
    '   ex: given dNum = 2.6d and dNearestFraction = 0.5d, returns 3 w/ default nDecimalPlaces = 1
    '   ex: given dNum = 2.3d...returns 2.5d

    If dNum < dNearestFraction Then Return dNearestFraction
    Dim dblWholeNum As Decimal = Math.Floor(dNum)
    Dim dblFraction As Decimal = dNum - dblWholeNum
    ' With a fraction of 0.5, 7.49 gives 7.0 and 7.5 gives 7.5. The final Math.Round only trims
    ' decimals and never moves the value to the next step.
    If dblFraction < dNearestFraction Then
      dblFraction = 0
    Else
      dblFraction = dNearestFraction
    End If
    Return Math.Round(dblWholeNum + dblFraction, nDecimalPlaces, MidpointRounding.AwayFromZero)
  End Function
    
#Region "Hot Water Procedures"
  Public Sub SetHWPanelDefaults()
    'This sub sets all hot water coil properties in the ViewModel to their defaults

    'HWC Defaults:
    PopulateHWCRows()
    IsHWCapacityMBH = True
    HWCapacity = 0.1

    ' An existing left or right connection choice is kept. Right is set only when neither is
    ' chosen.
    If Not IsHW_RHConn AndAlso Not IsHW_LHConn Then
      IsHW_RHConn = True
    End If

    HW_EFT = gCurrentProject.Defaults.EFT
    HW_NbrRows = "Auto"
    Nbr_Circuits(0) = " "
    RowCalcTimeLimit = gCurrentProject.Defaults.RowCalcTimeLimit
    ConnDiaWater = ""

    'this is for SLHD cases- Primary Air Temp = CatData!CoilEAT  and can not be edited ..when HWC is not selected just show the default for primary AT for selected Unit and 
    '   CFM
    PrimaryAirTemp = GetDefaultColdPrimaryTemp()
    SetCoilEAT()

    SelectedFluidType = gCurrentProject.Defaults.DefaultFluidType
    PctGlycol = gCurrentProject.Defaults.PctGlycol
    SelectedHWMethod = gCurrentProject.Defaults.HWCMethod

    AirFaceVelocity = 0
    FluidTubeVelocity = 0

    FanChartButtonEnabled = False

  End Sub

#End Region
#End Region

End Class
