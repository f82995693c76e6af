Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Text
Imports GalaSoft.MvvmLight.Messaging

''' <summary>
''' Core of the terminal-unit view model: construction, command and message registration, the
''' IDataErrorInfo indexer, calculation, saving and loading (IScheduleItem), and auto selection.
''' Built after GRDPerformanceViewModel and SLPerformanceViewModel, which do the same for their
''' families.
''' </summary>
Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, ITerminalItem, IMessageReceiver

#Region "Commands"

    Public Property CalculateCommand As RelayCommand
    Public Property SaveCommand As RelayCommand
    Public Property MakeNewLineItemCommand As RelayCommand
    Public Property ShowCoilResultsCommand As RelayCommand

#End Region

#Region "Constructor and Initialization"

    ''' <summary>
    ''' The tables and view sources are filled before any model can become current, because
    ''' Model_Selected reads them. No model is selected here; ChangeModel or DoLoad selects one.
    ''' </summary>
    Public Sub New()
        LoadingScreen = True
        RegisterCommandHandlers()
        RegisterMessageHandlers()

        ' Slot 0 of the coil arrays is the hot water coil, slot 1 the cooling coil.
        AirPD = New Decimal() {0D, 0D}
        FluidPD = New Decimal() {0D, 0D}
        Nbr_Circuits = New String() {" ", " "}
        CoilCalcTimeout = New Boolean() {False, False}

        FillItemPropertiesCollection()
        FillProductTables()

        clsTUCalcs = New TUCalculator(Me)
        ConfigMaker = New ConfigStringMaker()

        TUInletSizeViewSource = New CollectionViewSource
        TUHotInletSizeViewSource = New CollectionViewSource
        CasingSizeViewSource = New CollectionViewSource
        TU_HWCRowsViewSource = New CollectionViewSource
        TU_CCRowsViewSource = New CollectionViewSource
        ControlTypeViewSource = New CollectionViewSource
        PopulateSoundProfilesBox()

        DoSoundCalculations = True
        DoCoilCalculations = True
        ViewSchedule = True
        OpenScheduleMenu = True
        Qty = 1
        ImportFlag = False
        ConfigString = ""
        MakeNewLineItem()
        WasModified = True
        InfoMsgText = String.Empty
        CurrentChartSourceID = ChartSources.SelectionScreen
        FanChartButtonVisibility = Visibility.Collapsed
        AutoPanelVisibility = Visibility.Collapsed
        If gCurrentProject IsNot Nothing AndAlso gCurrentProject.Defaults IsNot Nothing Then
            If gCurrentProject.Defaults.IsMetric Then CelsiusOrFarenheitSymbol = "°C" Else CelsiusOrFarenheitSymbol = "°F"
        End If
        LoadingScreen = False
    End Sub

    ''' <summary>
    ''' Loads the model list and the terminal-unit lookup tables once. Tables that have their own
    ''' adapter are filled through it; the other lookup tables are read whole by name. The sound
    ''' and minimum-pressure tables are read per lookup by their parameterized adapters.
    ''' </summary>
    Private Sub FillProductTables()
        ModelsTable = New ModelsDataset.ModelListDataTable()
        Call New ModelsDatasetTableAdapters.ModelListTableAdapter().FillZenrodorModelJoin(ModelsTable)
        ' The terminal models are those whose type the screen handles.
        Dim sFilter As String = "[ModelType] LIKE '%SINGLE%' OR [ModelType] LIKE '%SERIES%' OR [ModelType] LIKE '%PARALLEL%' OR [ModelType] LIKE '%DUAL%' OR [ModelType] LIKE '%DOAS%'"
        ModelsViewSource = New CollectionViewSource
        ModelsViewSource.Source = FilterAndCopyToTable(ModelsTable, "", sFilter, "[OrderBy] ASC", False)

        Dim ds As New TUDataDataSet
        Call New TUDataDataSetTableAdapters.TUCFMsFanBoxTableAdapter().Fill(ds.TUCFMsFanBox)
        Call New TUDataDataSetTableAdapters.TUDimensionsTableAdapter().Fill(ds.TUDimensions)
        Call New TUDataDataSetTableAdapters.TUFanDSPCurvesTableAdapter().Fill(ds.TUFanDSPCurves)
        Call New TUDataDataSetTableAdapters.TUMotorFLATableAdapter().Fill(ds.TUMotorFLA)
        Call New TUDataDataSetTableAdapters.TUReturnFilterTableAdapter().Fill(ds.TUReturnFilter)
        Call New TUDataDataSetTableAdapters.TUReturnFilterAreaTableAdapter().Fill(ds.TUReturnFilterArea)
        Dim lookupTables() As DataTable = {ds.TUFieldOptions, ds.TUUnitSize, ds.TUInletSizeList, ds.TUSensorSignal,
                                           ds.TUSoundCriteria, ds.TUPerfParamSelector, ds.TUVoltPhase, ds.TUCFMsInletSize,
                                           ds.TUECoilPowerLimits, ds.TUMinDPS_XEZT}
        Using cn As New OleDbConnection(My.Settings.ProgramDataConnectionString)
            For Each t As DataTable In lookupTables
                Try
                    Using da As New OleDbDataAdapter("SELECT * FROM [" & t.TableName & "]", cn)
                        da.Fill(t)
                    End Using
                Catch ex As Exception
                    HandleException(ex, False, True, "TUPerformanceViewModel FillProductTables " & t.TableName)
                End Try
            Next
        End Using
        TUDataDataSet = ds
        ' The "0" rows are the fan motor voltages of units without an electric coil, not a coil
        ' choice. The filter is left on the DefaultView, which the fan motor voltage list reads, so it is cleared.
        VoltPhaseDataTable = FilterAndCopyToTable(ds.TUVoltPhase, "ElectricCoilVoltPhase", "[ElectricCoilVoltPhase] <> '0'", "ElectricCoilVoltPhase ASC", True)
        ds.TUVoltPhase.DefaultView.RowFilter = ""
    End Sub

    ''' <summary>
    ''' Loads the sound profiles (used for the attenuation of the space sound levels) and lists a
    ''' copy with duplicate standards removed, as the Defaults screen does; AttenuationProfiles
    ''' keeps every row for the discharge attenuation by CFM range. Runs again on every
    ''' UpdateAttenuationProfiles message; the profile of the line stays selected.
    ''' </summary>
    Public Sub PopulateSoundProfilesBox()
        Dim sProfile As String = SoundProfileName
        AttenuationProfiles = New UserDataDataSet
        Try
            Call New UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter().Fill(AttenuationProfiles.AttenuationProfiles)
        Catch ex As Exception
            HandleException(ex, False, True, "TUPerformanceViewModel PopulateSoundProfilesBox")
        End Try
        FilteredAttenuationProfiles = CType(AttenuationProfiles.Copy, UserDataDataSet)
        SoundAttenuationProfile.RemoveDuplicateStandards(FilteredAttenuationProfiles.AttenuationProfiles, "AHRI 885")
        ' The table itself is the source (not an array of rows): TUCalculatorEx reads the current
        ' item as a DataRowView.
        Dim cvs As New CollectionViewSource
        cvs.Source = FilteredAttenuationProfiles.AttenuationProfiles
        Dim takeCurrent As EventHandler = Sub(sender, e)
                                              If cvs.View.CurrentItem IsNot Nothing Then
                                                  SoundProfileName = SafeGet(cvs.View.CurrentItem("StandardName"), "")
                                                  SelectedProfile = cvs.View.CurrentPosition
                                              End If
                                          End Sub
        AddHandler cvs.View.CurrentChanged, takeCurrent
        cvs.View.MoveCurrentToFirst()
        UtilityFunctions.SelectCurrentItemByValue(cvs, "StandardName", sProfile)
        ' A new view starts on its first row without raising CurrentChanged.
        takeCurrent(cvs.View, EventArgs.Empty)
        AttenuationProfilesViewSource = cvs
    End Sub

    Private Sub HandleUpdateAttenuationProfiles(ByVal msg As UpdateAttenuationProfiles)
        PopulateSoundProfilesBox()
    End Sub

#End Region

#Region "IMessageReceiver Interface implementation"

    Private Sub RegisterCommandHandlers() Implements IMessageReceiver.RegisterCommandHandlers
        CalculateCommand = New RelayCommand(Sub() Me.DoCalculations())
        SaveCommand = New RelayCommand(Sub() Me.DoSave(), Function() Me.CanSaveItemToSchedule)
        MakeNewLineItemCommand = New RelayCommand(Sub() Me.MakeNewLineItem())
        ShowCoilResultsCommand = New RelayCommand(Sub() Me.ShowCoilResults(False))
    End Sub

    ''' <summary>
    ''' Unregistering first leaves one registration per message type when this runs again.
    ''' </summary>
    Private Sub RegisterMessageHandlers() Implements IMessageReceiver.RegisterMessageHandlers
        Messenger.Default.Unregister(Of ShowScreenTUByIDMessage)(Me, AddressOf DoLoad)
        Messenger.Default.Unregister(Of ShowTUModelMessage)(Me, AddressOf ChangeModel)
        Messenger.Default.Unregister(Of DeletedItemMessage)(Me, AddressOf MakeNewLIAfterDelete)
        Messenger.Default.Unregister(Of LineItemOperationMessage)(Me, AddressOf DoLineItemOperation)
        Messenger.Default.Unregister(Of ShowFanCurveChart)(Me, AddressOf HandleShowFanCurveChart)
        Messenger.Default.Unregister(Of SaveCalcResultsMessage)(Me, AddressOf DoSaveAutoResults)
        Messenger.Default.Unregister(Of ShowCalculationErrorsMessage)(Me, AddressOf HandleShowCalculationErrors)
        Messenger.Default.Unregister(Of UpdateAttenuationProfiles)(Me, AddressOf HandleUpdateAttenuationProfiles)
        Messenger.Default.Unregister(Of DefaultSettingChanged)(Me, AddressOf HandleDefaultSettingChanged)

        Messenger.Default.Register(Of ShowScreenTUByIDMessage)(Me, AddressOf DoLoad)
        Messenger.Default.Register(Of ShowTUModelMessage)(Me, AddressOf ChangeModel)
        Messenger.Default.Register(Of DeletedItemMessage)(Me, AddressOf MakeNewLIAfterDelete)
        Messenger.Default.Register(Of LineItemOperationMessage)(Me, AddressOf DoLineItemOperation)
        Messenger.Default.Register(Of ShowFanCurveChart)(Me, AddressOf HandleShowFanCurveChart)
        Messenger.Default.Register(Of SaveCalcResultsMessage)(Me, AddressOf DoSaveAutoResults)
        Messenger.Default.Register(Of ShowCalculationErrorsMessage)(Me, AddressOf HandleShowCalculationErrors)
        Messenger.Default.Register(Of UpdateAttenuationProfiles)(Me, AddressOf HandleUpdateAttenuationProfiles)
        Messenger.Default.Register(Of DefaultSettingChanged)(Me, AddressOf HandleDefaultSettingChanged)
    End Sub

#End Region

#Region "IDataErrorInfo"

    Public ReadOnly Property [Error] As String Implements IDataErrorInfo.Error
        Get
            Return Item(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Column names are compared in upper case; properties not listed never report an error.
    ''' </summary>
    Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
        Get
            Dim result As String = ""
            If String.IsNullOrEmpty(columnName) Then Return result
            Select Case columnName.ToUpper
                Case "FLUIDTUBEVELOCITY", "FLUIDTUBEVELOCITY_DISPLAY"
                    result = validateFluidTubeVelocity()
                Case "CC_COILEAT_WB"
                    result = validateCC_CoilEAT_WB()
                Case "CC_COILLAT"
                    result = validateCC_CoilLAT()
                Case "CCAPACITY"
                    result = validateCCapacity()
                Case "RELHUMIDITY"
                    result = validateRelHumidity()
                Case "DEWPOINT"
                    result = validateDewpoint()
                Case "CC_AIRFACEVELOCITY"
                    result = validateCCAirFaceVelocity()
                Case "CC_FLUIDTUBEVELOCITY"
                    result = validateCCFluidTubeVelocity()
                Case "CC_EFT"
                    result = validate_CCEFT()
                Case "CC_LFT"
                    result = validate_CCLFT()
                Case "CC_WATERFLOW"
                    result = validate_CC_Waterflow()
                Case "CC_PCTGLYCOL"
                    result = validate_CC_PctGlycol()
                Case "RADIATEDNCMAX"
                    result = validate_MaxRadiatedNC()
                Case "DISCHARGENCMAX"
                    result = validate_MaxDischargeNC()
                Case "SIGNALMINDPLIMIT_DISPLAY", "SIGNALMAXDPLIMIT_DISPLAY"
                    result = validate_AutoSignalRange()
                Case "MCA", "MOP", "FANMOTORFLA"
                    result = validate_MotorCurrents()
            End Select
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Inputs a calculation needs. The AHRI 410 velocity ranges are warnings on the results and the
    ''' motor currents come out of the calculation, so neither blocks it.
    ''' </summary>
    Public Function CheckRequiredFields() As Boolean
        If String.IsNullOrEmpty(FloModel) Then Return False
        If SafeGetInt(SelectedMaxAirFlow, 0) <= 0 Then Return False
        If Not AutoSelectionEnabled AndAlso String.IsNullOrEmpty(SelectedInletSize) Then Return False
        Dim names As New List(Of String)
        If CoolCoilPanelVisibility = Visibility.Visible Then
            names.AddRange({"CC_CoilEAT_WB", "CC_CoilLAT", "CCapacity", "RelHumidity", "Dewpoint", "CC_EFT", "CC_LFT", "CC_WaterFlow", "CC_PctGlycol"})
        End If
        If AutoSelectionEnabled Then
            names.AddRange({"RadiatedNCMax", "DischargeNCMax", "SignalMinDPLimit_Display"})
        End If
        Try
            For Each sName As String In names
                If Not String.IsNullOrEmpty(Item(sName)) Then Return False
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' A line can be saved once it was calculated with valid inputs and nothing changed since;
    ''' with a fan box or an electric coil the motor currents must be valid too.
    ''' </summary>
    Public Function CheckRequiredSaveFields() As Boolean
        If Me.WasModified Then Return False
        If Not _AreAllFieldsValid Then Return False
        If AutoSelectionEnabled Then Return False
        If Not String.IsNullOrEmpty(validate_MotorCurrents()) Then Return False
        Return True
    End Function

#End Region

#Region "Line items"

    ''' <summary>
    ''' "*" marks an unsaved line item; being non-numeric, DoSave inserts it.
    ''' </summary>
    Public Sub MakeNewLineItem()
        LineNumber = "*"
    End Sub

    Public Sub MakeNewLIAfterDelete(oMessage As DeletedItemMessage)
        If oMessage.Family = "TU" Then
            Me.MakeNewLineItem()
        End If
    End Sub

    ''' <summary>
    ''' Takes a project default changed on the Defaults screen into the screen, in the form the
    ''' load and panel defaults set it (LoadSelected, SetFBPanelDefaults, SetHWPanelDefaults).
    ''' </summary>
    Public Sub HandleDefaultSettingChanged(ByVal msg As DefaultSettingChanged)
        Select Case msg.PropName
            Case "IsMetric"
                If SafeGetBln(msg.Value, False) Then CelsiusOrFarenheitSymbol = "°C" Else CelsiusOrFarenheitSymbol = "°F"
                RefreshUnits()
            Case "PrimaryAirTemp"
                PrimaryAirTemp = SafeGet(msg.Value, GetDefaultColdPrimaryTemp())
            Case "ReturnAirTemp"
                ReturnAirTemp = ConvertIfNeeded(SafeGetDbl(msg.Value, 0), "FarenheitToCelsius").ToString
            Case "RowCalcTimeLimit"
                RowCalcTimeLimit = SafeGetInt(msg.Value, RowCalcTimeLimit)
        End Select
    End Sub

    Public Function GetDefaultColdPrimaryTemp() As String
        Return gCurrentProject.Defaults.ColdAirTemp.ToString
    End Function

    ''' <summary>
    ''' Raises the converted (display) properties after a change of the unit system.
    ''' </summary>
    Private Sub RefreshUnits()
        RefreshProperties()
        RaisePropertyChanged("CelsiusOrFarenheitSymbol")
        RaisePropertyChanged("Airflow_Symbol")
        RaisePropertyChanged("AirFaceVelocitySymbol")
        RaisePropertyChanged("FluidTubeVelocitySymbol")
        RaisePropertyChanged("HW_EFT_Display")
        RaisePropertyChanged("HW_LFT_Display")
        RaisePropertyChanged("OperatingPsMax_Display")
        RaisePropertyChanged("MinDPS_Hot_Display")
        RaisePropertyChanged("MinDPS_Cold_Display")
        RaisePropertyChanged("PrimaryAirTempHot_Display")
    End Sub

    ''' <summary>
    ''' Fills the screen from a saved TUMasterSchedule row: the model first (which sets the panel
    ''' defaults), then the saved inputs over them.
    ''' </summary>
    Private Sub LoadLineItem(ByVal dr As DataRow, ByVal iLineItemID As Integer)
        SetMissingScheduleFields(dr, iLineItemID)
        UpdateOldScheduleFields(dr, iLineItemID)
        ' Re-read the row, the two fix-ups above may have changed it in the database.
        Using cn As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim cmd As New OleDbCommand("SELECT * FROM TUMasterSchedule WHERE ID=?", cn)
            cmd.Parameters.AddWithValue("ID", iLineItemID)
            Dim dt As New DataTable
            Call New OleDbDataAdapter(cmd).Fill(dt)
            If dt.Rows.Count > 0 Then dr = dt.Rows(0)
        End Using

        LineNumber = SafeGet(dr("LineNumber"), "")
        Qty = SafeGetInt(dr("Quantity"), 1)
        Location = SafeGet(dr("Location"), "")
        Tag = SafeGet(dr("Tag"), "")
        ImportFlag = SafeGetBln(dr("ImportFlag"), False)
        ConfigString = SafeGet(dr("ConfigString"), "")
        SavedConfigVersion = SafeGetDbl(dr("ConfigVersion"), 0)

        Dim sFloModel As String = SafeGet(dr("FloModel"), "")
        If sFloModel <> FloModel Then
            FloModel = sFloModel
        Else
            Model_Selected()
        End If

        SetPropertiesFromGenericOptions(SafeGet(ModelsViewSource.View.CurrentItem("FLOConfigDefinition"), ""), SafeGet(dr("GenericOptions"), ""), dr)

        SelectedControlType = GetFieldCodeFromDesc_Default("ControlType", SafeGet(dr("ControlType"), ""))
        SelectedCoil = SafeGet(dr("HeaterType"), SelectedCoil)
        SelectedLining = SafeGet(dr("SelectedLining"), SelectedLining)
        SelectedSensor = GetFieldCodeFromDesc_Default("ColdAirflowSensor", SafeGet(dr("SensorCold"), ""))
        SelectedCasingSize = SafeGet(dr("CasingSize"), SelectedCasingSize)
        If Not String.IsNullOrEmpty(SafeGet(dr("UnitSize"), "")) Then SelectedUnitSize = SafeGet(dr("UnitSize"), "")
        If IsDualDuctTerminal Then
            SelectedInletSize = SafeGet(dr("InletSizeCold"), SelectedInletSize)
            InletSizeHot = SafeGet(dr("InletSizeHot"), InletSizeHot)
            PriMaxAirflowHot = SafeGet(dr("MaxAirflowHot"), "")
            PriMinAirflowHot = SafeGet(dr("MinAirflowHot"), "")
            PrimaryAirTempHot = SafeGet(dr("PrimaryEATHot"), PrimaryAirTempHot)
            HotAirflowSensor = GetFieldCodeFromDesc_Default("HotAirflowSensor", SafeGet(dr("SensorHot"), ""))
            TotalAirflowSensor = GetFieldCodeFromDesc_Default("TotalAirflowSensor", SafeGet(dr("SensorTotal"), ""))
        Else
            SelectedInletSize = SafeGet(dr("InletSize"), SelectedInletSize)
        End If
        If SafeGet(dr("ControlSide"), "").ToUpper = "LEFT" Then IsLHControl = True Else IsRHControl = True

        SelectedMaxAirFlow = SafeGet(dr("MaxAirflow"), "")
        SelectedMinAirFlow = SafeGet(dr("MinAirflow"), "")
        SelectedReheatAirFlow = SafeGet(dr("ReheatAirflow"), "0")
        SelectedInletSP = SafeGet(dr("InletStPress"), "")
        SelectedDownstreamSP = SafeGet(dr("DownStPress"), "")
        PrimaryAirTemp = SafeGet(dr("PrimaryEAT"), GetDefaultColdPrimaryTemp())
        SoundProfileName = SafeGet(dr("SoundProfile"), SoundProfileName)
        UtilityFunctions.SelectCurrentItemByValue(AttenuationProfilesViewSource, "StandardName", SoundProfileName)

        If ECPanelVisibility = Visibility.Visible Then
            SelectedElecMethod = SafeGet(dr("ECMethod"), SelectedElecMethod)
            SelectedSteps = SafeGet(dr("StepsEDH"), SelectedSteps)
            Dim sVolts As String = SafeGet(dr("VoltsEDH"), "")
            Dim sPhase As String = SafeGet(dr("PhaseEDH"), "")
            If sVolts <> "" AndAlso sPhase <> "" AndAlso VoltPhaseDataTable IsNot Nothing Then
                For Each r As DataRow In VoltPhaseDataTable.Rows
                    Dim vp As String = SafeGet(r("ElectricCoilVoltPhase"), "")
                    If vp.Replace(" ", "").Replace("Ø", "").Replace("v/", "/") = sVolts & "/" & sPhase Then SelectedECVoltPhase = vp
                Next
            End If
            IsECapacityKW = True
            ECapacity = SafeGetDbl(dr("KwEDH"), ECapacity)
            MinLAT = SafeGet(dr("LAT"), MinLAT)
        End If
        If HWPanelVisibility = Visibility.Visible Then
            SelectedHWMethod = SafeGet(dr("HWCMethod"), SelectedHWMethod)
            HW_NbrRows = SafeGet(dr("RowsWater"), HW_NbrRows).Trim
            If SafeGet(dr("ConnSideWater"), "").ToUpper = "LEFT" Then IsHW_LHConn = True Else IsHW_RHConn = True
            ConnDiaWater = SafeGet(dr("ConnDiaWater"), "")
            HW_EFT = SafeGetDbl(dr("EwtWater"), HW_EFT)
            SelectedFluidType = SafeGet(dr("FluidTypeWater"), SelectedFluidType)
            PctGlycol = SafeGetDbl(dr("GlycolWater"), PctGlycol)
            WaterFlow = SafeGetDbl(dr("GpmWater"), WaterFlow)
            HW_LFT = SafeGetDbl(dr("LwtWater"), HW_LFT)
            IsHWCapacityMBH = True
            HWCapacity = SafeGetDbl(dr("MBHWater"), HWCapacity)
            MinLAT = SafeGet(dr("LAT"), MinLAT)
        End If
        ' The return air is the dry bulb of the humidity values, so it comes before them.
        If FBPanelVisibility = Visibility.Visible Then ReturnAirTemp = SafeGet(dr("ReturnEAT"), ReturnAirTemp)
        If CoolCoilPanelVisibility = Visibility.Visible Then
            CCMethod = SafeGet(dr("CCMethod"), CCMethod)
            CCapacity = SafeGetDbl(dr("CCapacity"), CCapacity)
            CC_NbrRows = SafeGet(dr("CCNbrRows"), CC_NbrRows)
            If SafeGet(dr("CCConnSide"), "").ToUpper = "DOWN" Then CC_IsDownConn = True Else CC_IsUpConn = True
            CC_ConnDia = SafeGet(dr("CCConnDia"), "")
            CC_EFT = SafeGetDbl(dr("CCEFT"), CC_EFT)
            CC_LFT = SafeGetDbl(dr("CCLFT"), CC_LFT)
            CC_FluidType = SafeGet(dr("CCFluidType"), CC_FluidType)
            CC_PctGlycol = SafeGetDbl(dr("CCPctGlycol"), CC_PctGlycol)
            CC_WaterFlow = SafeGetDbl(dr("CCWaterflow"), CC_WaterFlow)
            CC_CoilLAT = SafeGet(dr("CCLAT"), CC_CoilLAT)
            RelHumidity = SafeGet(dr("RelHumidity"), RelHumidity)
        End If
        If FBPanelVisibility = Visibility.Visible Then
            FanFlow = SafeGet(dr("FanAirflow"), FanFlow)
            If IsValidViewSource(TUFanReturnFilterViewSource, False) Then
                UtilityFunctions.SelectCurrentItemByValue(TUFanReturnFilterViewSource, "Filter", SafeGet(dr("FilterType"), ""))
            End If
            SetFanMotorVoltageFromLI(SafeGet(dr("FanMotorVolts"), ""))
            FanHorsepower = SafeGet(dr("MotorHP"), FanHorsepower)
            FanMotorFLA = SafeGetDbl(dr("FLA"), FanMotorFLA)
        End If
        If ECPanelVisibility = Visibility.Visible OrElse FBPanelVisibility = Visibility.Visible Then
            MCA = SafeGetDbl(dr("MCA"), 0)
            MOP = SafeGetDbl(dr("MOP"), 0)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the results of a loaded line from its inputs; a loaded line is unchanged.
    ''' </summary>
    Private Sub RecalculateResultsAfterLoad(ByVal dr As DataRow)
        If ECPanelVisibility = Visibility.Visible OrElse FBPanelVisibility = Visibility.Visible Then
            CalculateMotorCurrents()
        End If
        SetMinOperatingPressures()
        RecalculateSoundData()
        If HWPanelVisibility = Visibility.Visible Then
            AirPD(0) = CDec(SafeGetDbl(dr("ApdWater"), 0))
            FluidPD(0) = CDec(SafeGetDbl(dr("WpdWater"), 0))
            Nbr_Circuits(0) = SafeGet(dr("CircWater"), " ")
            AirFaceVelocity = SafeGetDbl(dr("AirFaceVel"), 0)
            FluidTubeVelocity = SafeGetDbl(dr("FluidTubeVel"), 0)
        End If
        If CoolCoilPanelVisibility = Visibility.Visible Then
            AirPD(1) = CDec(SafeGetDbl(dr("CCAPD"), 0))
            FluidPD(1) = CDec(SafeGetDbl(dr("CCWPD"), 0))
            Nbr_Circuits(1) = SafeGet(dr("CCNbrCircuits"), " ")
            CC_AirFaceVelocity = SafeGetDbl(dr("CCAirFaceVel"), 0)
            CC_FluidTubeVelocity = SafeGetDbl(dr("CCFluidTubeVel"), 0)
        End If
        AssyMinDeltaPS = SafeGet(dr("AssyMinDeltaPs"), "")
        MinOperPT = SafeGet(dr("MinOperPt"), "")
        CasingHeight = SafeGetDbl(dr("CasingHeight"), 0)
        CasingWidth = SafeGetDbl(dr("CasingWidth"), 0)
        CasingLength = SafeGetDbl(dr("CasingLength"), 0)
        DischDuctHeight = SafeGetDbl(dr("DischDuctHeight"), 0)
        DischDuctWidth = SafeGetDbl(dr("DischDuctWidth"), 0)
        Weight = SafeGetInt(dr("Weight"), 0)
        GenerateFanCurveChart()
        FanChartButtonEnabled = CanCreateChart()
        AreAllFieldsValid = CheckRequiredFields()
        WasModified = False
        RaisePropertyChanged("CanSaveItemToSchedule")
    End Sub

#End Region

#Region "Calculate"

    ''' <summary>
    ''' In auto mode the auto engine runs over the size range; otherwise the configured unit is
    ''' calculated: minimum pressures, sound, the visible coil panels and the motor currents.
    ''' </summary>
    Public Sub DoCalculations() Implements IScheduleItem.DoCalculations
        AreAllFieldsValid = CheckRequiredFields()
        If Not AreAllFieldsValid Then
            InfoMsgText = "Required inputs are missing or not valid."
            Return
        End If
        InfoMsgText = String.Empty

        If AutoSelectionEnabled Then
            RunAutoSelection()
            Return
        End If

        Calculations = New List(Of PerformanceCalculation)
        SetMinOperatingPressures()
        If DoSoundCalculations Then RecalculateSoundData()

        If DoCoilCalculations Then
            If ECPanelVisibility = Visibility.Visible Then
                Dim calc As New PerformanceCalculation
                calc.ProductClass = "TU"
                calc.Type = "ELECTRIC COIL"
                calc.Panel = TUPanel.ELECTRIC_COIL
                DoEC_Calculations(calc)
                Calculations.Add(calc)
            ElseIf HWPanelVisibility = Visibility.Visible Then
                DoHW_Calculations()
            End If
            If CoolCoilPanelVisibility = Visibility.Visible Then
                DoCCoil_Calculations()
            End If
            ShowCoilResults(True)
        End If

        If ECPanelVisibility = Visibility.Visible OrElse FBPanelVisibility = Visibility.Visible Then
            CalculateMotorCurrents()
        End If

        Dim dAirPD As Decimal = 0
        If HWPanelVisibility = Visibility.Visible Then dAirPD = AirPD(0)
        AssyMinDeltaPS = clsTUCalcs.CalculateAssyMinDPS(Min_dPs, dAirPD, SelectedCoil).ToString
        ' Assembly minimum total pressure: static plus velocity pressure at the assembly maximum
        ' airflow, each rounded to 2 places as the engine does (TUCalculatorEx.CalcAssemblyPressures).
        Dim iAssyMaxCFM As Integer = TUCalculator.CalculateAssyMaxCFM(New String() {SelectedMaxAirFlow, SelectedMinAirFlow, SelectedReheatAirFlow})
        Dim dcAssyDPV As Decimal = clsTUCalcs.CalculateAssyMinDPV(iAssyMaxCFM, SelectedCasingSize, SafeGet(SelectedUnitSize, "").Replace("x", "").Replace("E", "").Replace(" ", ""))
        ' The dimension row found on the way is what the save writes.
        CasingHeight = clsTUCalcs.CasingHeight
        CasingWidth = clsTUCalcs.CasingWidth
        CasingLength = clsTUCalcs.CasingLength
        DischDuctHeight = clsTUCalcs.DischDuctHeight
        DischDuctWidth = clsTUCalcs.DischDuctWidth
        Weight = clsTUCalcs.Weight
        MinOperPT = Decimal.Round(Decimal.Round(CDec(AssyMinDeltaPS), 2, MidpointRounding.AwayFromZero) + Decimal.Round(dcAssyDPV, 2, MidpointRounding.AwayFromZero), 2, MidpointRounding.AwayFromZero).ToString

        If FBPanelVisibility = Visibility.Visible Then
            SetFanFlowRange()
            GenerateFanCurveChart()
            FanChartButtonEnabled = CanCreateChart()
        End If

        WasModified = False
        RaisePropertyChanged("CanSaveItemToSchedule")
    End Sub

    ''' <summary>
    ''' MCA/MOP from the heater amps (electric coil shown) and the fan motor FLA.
    ''' </summary>
    Private Sub CalculateMotorCurrents()
        Dim dHeaterAmps As Double = 0
        If ECPanelVisibility = Visibility.Visible AndAlso Not String.IsNullOrEmpty(SelectedECVoltPhase) Then
            Dim dKW As Decimal
            If IsECapacityKW Then dKW = CDec(ECapacity) Else dKW = Calculators.Convert_MBHtoKW(CDec(ECapacity))
            dHeaterAmps = TUCalculator.Calculate_ElecCoil_Amps(SelectedECVoltPhase, dKW)
            TotalAmpDraw = Math.Round(GetTotalAmpDraw(), 1, MidpointRounding.AwayFromZero)
        End If
        Dim dFanFLA As Double = 0
        If FBPanelVisibility = Visibility.Visible Then dFanFLA = FanMotorFLA
        Dim MCA_MOP() As Double = TUCalculator.Calculate_MCA_MOP(dHeaterAmps, dFanFLA, LogCalculationsToFile)
        MCA = MCA_MOP(0)
        MOP = MCA_MOP(1)
    End Sub

    ''' <summary>
    ''' A new electric capacity or voltage voids the motor currents until the next calculation.
    ''' </summary>
    Private Sub ClearMotorCurrentRatings()
        MCA = 0
        MOP = 0
        TotalAmpDraw = 0
    End Sub

    ''' <summary>
    ''' Minimum operating pressure at the maximum primary airflow by the auto engine's routine
    ''' (TUCalculatorEx.SetMinDPS_Standard) with the screen's settings and configured sizes, so
    ''' screen and auto selection agree. Dual duct units, which that routine does not cover, look
    ''' up each inlet in the single-duct table.
    ''' </summary>
    Private Sub SetMinOperatingPressures()
        If LoadingScreen OrElse clsTUCalcs Is Nothing OrElse TUDataDataSet Is Nothing Then Return
        If String.IsNullOrEmpty(ModelType) Then Return
        Dim sType As String = ModelType.ToUpper
        Dim iMaxCFM As Integer = SafeGetInt(SelectedMaxAirFlow, 0)
        Dim ta As New TUDataDataSetTableAdapters.TUMinDPSTableAdapter
        Dim ds As New TUDataDataSet
        Const dMinDPS As Double = 0.01
        Try
            If sType.Contains("DUAL") Then
                ta.FillBySingleDuctParameters(ds.TUMinDPS, FloModel, CShort(InletSizeCode))
                Dim dCold As Double = Math.Max(clsTUCalcs.GetMinDPS_SingleInterp(iMaxCFM, ds.TUMinDPS), dMinDPS)
                ta.FillBySingleDuctParameters(ds.TUMinDPS, FloModel, CShort(TUCalculatorEx.ConvertInletSizeToInletSizeCode(TUDataDataSet.TUInletSizeList, InletSizeHot, gCurrentProject.Defaults.IsMetric)))
                Dim dHot As Double = Math.Max(clsTUCalcs.GetMinDPS_SingleInterp(SafeGetInt(PriMaxAirflowHot, 0), ds.TUMinDPS), dMinDPS)
                MinDPS_Cold = dCold.ToString
                MinDPS_Hot = dHot.ToString
                Min_dPs = Math.Max(dCold, dHot).ToString
                Return
            End If

            Dim calc As New TUCalculatorEx(False)
            Dim result As New TUCalcResults
            calc.SetMinDPS_Standard(calc.SetConfiguredUnit(Me), iMaxCFM, result)
            Min_dPs = result.MinOperatingPS_Cold.ToString
            MinDPS_Cold = Min_dPs
        Catch ex As Exception
            HandleException(ex, False, True, "TUPerformanceViewModel SetMinOperatingPressures")
        End Try
    End Sub

    ''' <summary>
    ''' Sound levels of the configured unit with the selected sound profile. The screen's own
    ''' routine covers dual duct units; single duct, series and parallel units go through the
    ''' engine's routines (TUCalculatorEx.GetConfiguredUnitSoundData), whose errors join InfoMsgText.
    ''' </summary>
    Private Sub RecalculateSoundData()
        ClearSoundData()
        If Not DoSoundCalculations OrElse String.IsNullOrEmpty(ModelType) Then Return
        If IsDualDuctTerminal Then
            Dim iPrimaryCFM As Integer = SafeGetInt(SelectedMaxAirFlow, 0) + SafeGetInt(PriMaxAirflowHot, 0)
            GetDualDuctSoundData(iPrimaryCFM, SafeGetDbl(SelectedInletSP, 0) - SafeGetDbl(SelectedDownstreamSP, 0))
        Else
            Dim calc As New TUCalculatorEx(False)
            SetSoundValues(calc.GetConfiguredUnitSoundData(Me))
            If calc.EventLogger.Count > 0 Then
                Dim sErrors As String = String.Join(vbNewLine, calc.EventLogger)
                If Trim(InfoMsgText).Length = 0 Then InfoMsgText = sErrors Else InfoMsgText = InfoMsgText & vbNewLine & sErrors
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts the engine's sound results into the screen's sound properties, the NC values as their
    ''' display text (as TUCalculatorEx.SaveSoundParameters stores them). Nothing leaves them cleared.
    ''' </summary>
    Private Sub SetSoundValues(ByVal sv As TUSoundValues)
        If sv Is Nothing Then Return
        RadiatedSoundLevels = sv.RadiatedSoundLevels
        DischargeSoundLevels = sv.DischargeSoundLevels
        SpaceSoundLevels = sv.SpaceSoundLevels
        RadiatedAttenuation = sv.RadiatedAttenuation
        DischargeAttenuation = sv.DischargeAttenuation
        AttenuatedRadiatedSoundLevels = sv.AttenuatedRadiatedSoundLevels
        AttenuatedDischargeSoundLevels = sv.AttenuatedDischargeSoundLevels
        RadiatedNC = sv.RadiatedNC_Display
        DischargeNC = sv.DischargeNC_Display
        SpaceNC = sv.SpaceNC
        RadiatedDominantOB = sv.RadiatedDominantOB
        DischargeDominantOB = sv.DischargeDominantOB
        SpaceDominantOB = sv.SpaceDominantOB

        RadiatedFanSoundLevels = sv.RadiatedFanSoundLevels
        DischargeFanSoundLevels = sv.DischargeFanSoundLevels
        SpaceFanSoundLevels = sv.SpaceFanSoundLevels
        RadiatedFanAttenuation = sv.RadiatedFanAttenuation
        DischargeFanAttenuation = sv.DischargeFanAttenuation
        AttenuatedRadiatedFanSoundLevels = sv.AttenuatedRadiatedFanSoundLevels
        AttenuatedDischargeFanSoundLevels = sv.AttenuatedDischargeFanSoundLevels
        RadiatedFanNC = sv.RadiatedFanNC_Display
        DischargeFanNC = sv.DischargeFanNC_Display
        SpaceFanNC = sv.SpaceFanNC
        RadiatedFanDominantOB = sv.RadiatedFanDominantOB
        DischargeFanDominantOB = sv.DischargeFanDominantOB
        SpaceFanDominantOB = sv.SpaceFanDominantOB

        RadiatedFanPRISoundLevels = sv.RadiatedFanPRISoundLevels
        DischargeFanPRISoundLevels = sv.DischargeFanPRISoundLevels
        SpaceFanPRISoundLevels = sv.SpaceFanPRISoundLevels
        RadiatedFanPRIAttenuation = sv.RadiatedFanPRIAttenuation
        DischargeFanPRIAttenuation = sv.DischargeFanPRIAttenuation
        AttenuatedRadiatedFanPRISoundLevels = sv.AttenuatedRadiatedFanPRISoundLevels
        AttenuatedDischargeFanPRISoundLevels = sv.AttenuatedDischargeFanPRISoundLevels
        RadiatedFanPRINC = sv.RadiatedFanPRINC_Display
        DischargeFanPRINC = sv.DischargeFanPRINC
        SpaceFanPRINC = sv.SpaceFanPRINC
        RadiatedFanPRIDominantOB = sv.RadiatedFanPRIDominantOB
        DischargeFanPRIDominantOB = sv.DischargeFanPRIDominantOB
        SpaceFanPRIDominantOB = sv.SpaceFanPRIDominantOB
    End Sub

#End Region

#Region "Coil results popup"

    ''' <summary>
    ''' Offers the hot water (1) and cooling (2) coil results in the coil popup and takes the
    ''' chosen row of each into its panel. After a calculation (bOnlyIfChoice) a single result per
    ''' coil is taken without asking.
    ''' </summary>
    Public Sub ShowCoilResults(ByVal bOnlyIfChoice As Boolean)
        Dim popupVM As New CoilPopupViewModel
        Dim hw() As CoilCalcResults = Nothing
        Dim cc() As CoilCalcResults = Nothing
        If HWPanelVisibility = Visibility.Visible AndAlso HWCalcResults IsNot Nothing AndAlso HWCalcResults.Count > 0 Then hw = HWCalcResults.ToArray
        If CoolCoilPanelVisibility = Visibility.Visible AndAlso CCalcResults IsNot Nothing AndAlso CCalcResults.Count > 0 Then cc = CCalcResults.ToArray
        If hw Is Nothing AndAlso cc Is Nothing Then Return

        Dim bAsk As Boolean = Not bOnlyIfChoice OrElse (hw IsNot Nothing AndAlso hw.Length > 1) OrElse (cc IsNot Nothing AndAlso cc.Length > 1)
        If bAsk Then
            If hw IsNot Nothing Then
                popupVM.ResultsDict.Add(1, hw)
                popupVM.Grid1Visibility = Visibility.Visible
                popupVM.Grid1Title = "Hot Water Coil"
            End If
            If cc IsNot Nothing Then
                popupVM.ResultsDict.Add(2, cc)
                popupVM.Grid2Visibility = Visibility.Visible
                popupVM.Grid2Title = CC_CapLabel
            End If
            If Globals.FillAndShowCoilPopupWindow(popupVM, "Coil Results", True) <> "OK" Then Return
        Else
            If hw IsNot Nothing Then hw(0).Selected = True
            If cc IsNot Nothing Then cc(0).Selected = True
        End If

        If hw IsNot Nothing Then PopulateHWPanelFromCalcs(hw.FirstOrDefault(Function(r) r.Selected))
        If cc IsNot Nothing Then PopulateCCoilPanelFromCalcs(cc.FirstOrDefault(Function(r) r.Selected))
    End Sub

#End Region

#Region "Save"

    ''' <summary>
    ''' A numeric LineNumber updates that schedule line; any other value ("*") inserts a new one.
    ''' </summary>
    Public Sub DoSave() Implements IScheduleItem.DoSave
        If Not gCurrentProject.ModelMatchesProjectProductType(FamilyCode) Then
            gCurrentProject.ShowProductTypeMismatchWarningForLI()
            Return
        End If
        If Not LineNumber = "" AndAlso IsNumeric(LineNumber) Then
            DoSaveUpdate()
        Else
            DoSaveInsert()
        End If
        ViewSchedule = True
    End Sub

    ''' <summary>
    ''' The column names of the SET list of GetUpdateQuery, in their order.
    ''' </summary>
    Public Function GetSaveColumns() As String()
        Dim sQuery As String = GetUpdateQuery()
        Dim iSet As Integer = sQuery.IndexOf(" SET ") + 5
        Dim iWhere As Integer = sQuery.IndexOf(" WHERE ")
        Dim cols As New List(Of String)
        For Each sPart As String In sQuery.Substring(iSet, iWhere - iSet).Split(","c)
            Dim sName As String = sPart.Replace("=?", "").Trim
            If sName <> "" Then cols.Add(sName)
        Next
        Return cols.ToArray
    End Function

    ''' <summary>
    ''' INSERT over the same columns, in the same order, as the UPDATE of GetUpdateQuery, so one
    ''' parameter builder serves both.
    ''' </summary>
    Public Function GetInsertQuery() As String
        Dim cols() As String = GetSaveColumns()
        Return "INSERT INTO [TUMasterSchedule] (" & String.Join(", ", cols) & ") VALUES (" & String.Join(",", Enumerable.Repeat("?", cols.Length)) & ")"
    End Function

    Public Sub DoSaveInsert()
        Dim oConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
        Dim oCommand As New OleDbCommand(GetInsertQuery(), oConnection)
        SetupSaveCommandParameters_SelectionMode(oCommand)
        Try
            oCommand.Connection.Open()
            oCommand.ExecuteNonQuery()
            oConnection.Close()
            LineNumber = CStr(oCommand.Parameters("LineNumber").Value)
            WasModified = False
            Messenger.Default.Send(Of TUScheduleUpdateMessage)(New TUScheduleUpdateMessage)
        Catch ex As Exception
            oConnection.Close()
            ShowTimedMsgBox("Failed to save item to schedule!", 1)
        End Try
    End Sub

    ''' <summary>
    ''' Without a schedule row for this project and line number the save falls back to an insert.
    ''' </summary>
    Public Sub DoSaveUpdate()
        Dim conMain As New OleDbConnection(My.Settings.UserDataConnectionString)
        Dim cmdMain As New OleDbCommand("SELECT [ID] FROM [TUMasterSchedule] WHERE [ProjectID]=? And [LineNumber]=?", conMain)
        cmdMain.Parameters.Add(New OleDbParameter("ProjectID", gCurrentProject.ProjectID))
        cmdMain.Parameters.Add(New OleDbParameter("LineNumber", LineNumber))
        Dim dt As New DataTable
        Call New OleDbDataAdapter(cmdMain).Fill(dt)
        If dt.Rows.Count = 0 Then
            DoSaveInsert()
            Return
        End If

        cmdMain = New OleDbCommand(GetUpdateQuery(), conMain)
        SetupSaveCommandParameters_SelectionMode(cmdMain)
        Try
            cmdMain.Connection.Open()
            cmdMain.ExecuteNonQuery()
            conMain.Close()
            WasModified = False
            Messenger.Default.Send(Of TUScheduleUpdateMessage)(New TUScheduleUpdateMessage)
        Catch ex As Exception
            conMain.Close()
            ShowTimedMsgBox("Failed to update item in schedule!", 1)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the chosen auto-selection rows (TUMasterSchedule rows of TUCalculatorEx.OutputTable)
    ''' as new schedule lines, over the columns of GetUpdateQuery. The sound columns are added by
    ''' SaveSoundParameters_AutoMode.
    ''' </summary>
    Public Sub DoSaveAutoResults(msg As SaveCalcResultsMessage) Implements IScheduleItem.DoSaveAutoResults
        If msg Is Nothing OrElse msg.ScheduleTab <> FamilyTypes.TU Then Return
        If msg.dtResults Is Nothing OrElse msg.dtResults.Rows.Count = 0 Then Return
        If Not gCurrentProject.ModelMatchesProjectProductType(FamilyCode) Then
            gCurrentProject.ShowProductTypeMismatchWarningForLI()
            Return
        End If

        Dim cols() As String = GetSaveColumns()
        Dim sInsert As String = GetInsertQuery()
        Using cn As New OleDbConnection(My.Settings.UserDataConnectionString)
            Try
                cn.Open()
                For Each dr As DataRow In msg.dtResults.Rows
                    Dim cmd As New OleDbCommand(sInsert, cn)
                    Dim bSoundAdded As Boolean = False
                    For Each sCol As String In cols
                        If sCol.EndsWith("NC") OrElse sCol.EndsWith("Levels") Then
                            If Not bSoundAdded Then SaveSoundParameters_AutoMode(cmd, dr)
                            bSoundAdded = True
                            Continue For
                        End If
                        Dim oValue As Object
                        Select Case sCol
                            Case "ProjectID"
                                oValue = gCurrentProject.ProjectID
                            Case "ProjectNumber"
                                oValue = SafeGet(gCurrentProject.ProjectNumber, "")
                            Case "LineNumber"
                                oValue = gCurrentProject.GetNextLineNumber(gCurrentProject.TerminalFamily)
                            Case "Quantity"
                                oValue = Qty
                            Case "Location"
                                oValue = SafeGet(Location, "")
                            Case "Tag"
                                oValue = SafeGet(Tag, "")
                            Case "Description"
                                oValue = SafeGet(ModelDescShort, "")
                            Case "FamilyCode"
                                oValue = SafeGet(FamilyCode, "")
                            Case "ImportFlag"
                                oValue = ImportFlag
                            Case "ConfigVersion"
                                oValue = ConfigVersion
                            Case Else
                                If dr.Table.Columns.Contains(sCol) Then oValue = dr(sCol) Else oValue = DBNull.Value
                        End Select
                        cmd.Parameters.Add(New OleDbParameter(sCol, oValue))
                    Next
                    cmd.ExecuteNonQuery()
                    gCurrentProject.LineNumberTU = CInt(cmd.Parameters("LineNumber").Value)
                Next
            Catch ex As Exception
                ShowTimedMsgBox("Failed to save auto results to schedule!", 1)
            End Try
        End Using
        Messenger.Default.Send(Of TUScheduleUpdateMessage)(New TUScheduleUpdateMessage)
    End Sub

#End Region

#Region "Auto selection"

    ''' <summary>
    ''' Runs the auto engine over the sizes of the model with the screen's settings, hands the
    ''' candidates to the schedule's auto-results grid and reports the rejected combinations.
    ''' </summary>
    Public Sub RunAutoSelection()
        MyCalculator = New TUCalculatorEx()
        MyCalculator.SaveLineItemSettings(Me)
        MyCalculator.Calculate()
        If MyCalculator.CanShowResults() Then
            Messenger.Default.Send(New ResultsGridUpdateMessage(MyCalculator.OutputTable))
        End If
        If MyCalculator.CanShowSummary(False) Then
            ShowAutoCalculationErrorSummary()
        End If
    End Sub

    ''' <summary>
    ''' The schedule's "Show All Errors": the errors of the last auto run, also after a cancel.
    ''' </summary>
    Public Sub HandleShowCalculationErrors(ByVal msg As ShowCalculationErrorsMessage)
        If MyCalculator IsNot Nothing AndAlso MyCalculator.CanShowSummary(True) Then
            ShowAutoCalculationErrorSummary()
        End If
    End Sub

#End Region

End Class
