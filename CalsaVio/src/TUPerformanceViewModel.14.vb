Imports System.ComponentModel

''' <summary>
''' Model selection and the input chains that the property setters of the other pieces call.
''' </summary>
Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, ITerminalItem, IMessageReceiver

    ''' <summary>
    ''' Inlet, unit and casing sizes of the current model (ComplexQueryFiller.GetInletSizeTable).
    ''' </summary>
    Private InletSizeTable As DataTable

#Region "Model selection"

    ''' <summary>
    ''' Makes FloModel the current model and rebuilds the screen for it: panels and their
    ''' visibility, size lists, field options and every panel's defaults.
    ''' </summary>
    Private Sub Model_Selected()
        ' Nothing is rebuilt unless there is a models view and a model code. The view is then
        ' moved to the row whose FloModel matches. The method also stops when that move leaves no
        ' valid current item, or when the current row is not this model (for example, a code
        ' missing from the list), so every field below is read from the right row.
        If ModelsViewSource Is Nothing OrElse String.IsNullOrEmpty(FloModel) Then Return
        UtilityFunctions.SelectCurrentItemByValue(ModelsViewSource, "FloModel", FloModel)
        If Not UtilityFunctions.IsValidViewSource(ModelsViewSource, True) Then Return
        If SafeGet(ModelsViewSource.View.CurrentItem("FloModel"), "") <> FloModel Then Return

        ' The caller's LoadingScreen value is saved and put back later instead of being reset to
        ' False. A rebuild started while a load is already under way therefore leaves the flag
        ' set.
        Dim bWasLoading As Boolean = LoadingScreen
        LoadingScreen = True
        Dim drv = ModelsViewSource.View.CurrentItem
        ' Each model field comes from the current row, and a missing value becomes "". ModelType
        ' is also handed to clsTUCalcs so its calculations use the same type.
        ModelType = SafeGet(drv("ModelType"), "")
        clsTUCalcs.ModelType = ModelType
        FamilyCode = SafeGet(drv("FamilyCode"), "")
        ZenrodorModel = SafeGet(drv("ZenrodorModel"), "")
        ProductClass = SafeGet(drv("ProductClass"), "")
        ModelDescShort = MyModelManager.GetShortModDescriptionFromModelCode(ProductClass, FloModel)
        ModelDescExtended = MyModelManager.GetExtModelDescriptionFromModelCode(ProductClass, FloModel)
        ' The unit kind is found by substrings of the upper-cased type. "DUAL" marks a dual duct
        ' unit, and "SERIES" or "PARALLEL" marks a fan unit. For example, a parallel type shows
        ' the unit size, casing size and fan rows, while a series type hides the casing size.
        Dim sType As String = ModelType.ToUpper
        IsDualDuctTerminal = sType.Contains("DUAL")
        Dim bFan As Boolean = sType.Contains("SERIES") OrElse sType.Contains("PARALLEL")

        If IsDualDuctTerminal Then
            ContentControlUnitContent = New ucUnitConfigDDuct
        Else
            ContentControlUnitContent = New ucUnitConfigStd
        End If
        If bFan Then
            ContentControlSoundContent = New ucSoundAttenuationFB
        Else
            ContentControlSoundContent = New ucSoundAttenuationSD
        End If

        UnitSizeVisibility = If(sType.Contains("SERIES") OrElse sType.Contains("PARALLEL"), Visibility.Visible, Visibility.Collapsed)
        CasingSizeVisibility = If(sType.Contains("PARALLEL") OrElse IsDualDuctTerminal, Visibility.Visible, Visibility.Collapsed)
        InletSizeVisibility = Visibility.Visible
        DischargeFanPRIVisibility = If(bFan, Visibility.Visible, Visibility.Collapsed)

        ' Sizes of the model
        InletSizeTable = ComplexQueryFiller.GetInletSizeTable(FloModel, gCurrentProject.Defaults.IsMetric)
        ' The casing-size list is built from the casing sizes of the inlet table, sorted
        ' ascending, and the first one is made current.
        CasingSizeViewSource.Source = FilterAndCopyToTable(InletSizeTable, "CasingSize", Nothing, "CasingSize ASC", True)
        CasingSizeViewSource.View.MoveCurrentToFirst()

        ' Field options of the model
        Dim iModelID As Integer = SafeGetInt(drv("ID"), 0)
        ' The model's ID (0 when missing) goes into slot 0 of CurrentFloModels. It also selects
        ' the model's field options below.
        CurrentFloModels(0) = iModelID
        ' Heater and insulation choices are the selectable TUFieldOptions rows of this model, in
        ' OrderBy order.
        HeatCoilTable = FilterAndCopyToTable(TUDataDataSet.TUFieldOptions, "", String.Format("[ComboboxName] ='HeaterType' AND [ModelID] ={0} AND [IsSelectable]", iModelID), "[OrderBy] ASC", False)
        TUInsulationTable = FilterAndCopyToTable(TUDataDataSet.TUFieldOptions, "", String.Format("[ComboboxName] ='Insulation' AND [ModelID] ={0} AND [IsSelectable]", iModelID), "[OrderBy] ASC", False)
        ' The control-type, side and sensor lists are rebuilt before SelectedControlType is read
        ' from the control-type view's current item.
        UpdateControlTypes()
        UpdateControlSide()
        UpdateAirflowSensors()
        If UtilityFunctions.IsValidViewSource(ControlTypeViewSource, True) Then
            SelectedControlType = SafeGet(ControlTypeViewSource.View.CurrentItem("Code"), "")
        End If
        ' The first insulation row becomes the default. With no rows, InsulationID keeps whatever
        ' value it had before.
        If TUInsulationTable.Rows.Count > 0 Then InsulationID = SafeGetInt(TUInsulationTable.Rows(0)("ID"), 0)

        ' Panels and their defaults
        FBPanelVisibility = If(bFan, Visibility.Visible, Visibility.Collapsed)
        ' For fan units the motor defaults are set before the fan box panel defaults.
        If bFan Then
            ContentControlFBContent = New ucTUFanBox
            SetFanMotorDefaults()
            SetFBPanelDefaults()
        Else
            ContentControlFBContent = Nothing
            FanChartButtonVisibility = Visibility.Collapsed
            ' A unit without a fan box keeps no unit size, motor FLA or fan flow of an earlier fan
            ' unit ("" because the unit-size setter ignores Nothing).
            SelectedUnitSize = ""
            FanMotorFLA = 0
            FanFlow = Nothing
        End If
        ' The cooling coil panel depends on the model code containing "DOAS", not on the model
        ' type.
        If FloModel.ToUpper.Contains("DOAS") Then
            CoolCoilPanelVisibility = Visibility.Visible
            ContentControlCoolCoil = New ucCoolingCoil
            SetCCPanelDefaults(True)
        Else
            CoolCoilPanelVisibility = Visibility.Collapsed
            ContentControlCoolCoil = Nothing
        End If
        ' Sizes are set after the panels. The default coil is the first heater row's Description,
        ' or "None" when the model has no heater rows. HeatingCoil_Selected then builds the coil
        ' panel; it relies on FBPanelVisibility, which is already set at this point.
        SetInletAndUnitSizeBoxes()
        If HeatCoilTable.Rows.Count > 0 Then
            SelectedCoil = SafeGet(HeatCoilTable.Rows(0)("Description"), "None")
        Else
            SelectedCoil = "None"
        End If
        HeatingCoil_Selected()
        SetBellmouth()
        SetQ5SoundElbow()
        ' A hot primary air temperature is set only for dual duct units.
        PrimaryAirTemp = GetDefaultColdPrimaryTemp()
        If IsDualDuctTerminal Then PrimaryAirTempHot = gCurrentProject.Defaults.HotAirTemp.ToString

        ' The flag is restored before the refresh steps, so they run in the caller's loading
        ' state. ClearSoundData drops sound results that belonged to the previous model.
        LoadingScreen = bWasLoading
        RefreshAutoSelection()
        SetMinOperatingPressures()
        ClearSoundData()
        RaisePropertyChanged("ModelType")
        RaisePropertyChanged("ZenrodorModel")
        RefreshProperties()
        AreAllFieldsValid = CheckRequiredFields()
        WasModified = True
    End Sub

    ''' <summary>
    ''' Shows the panel of the chosen heating coil ("None", "Electric" or a hot water coil) with its
    ''' defaults.
    ''' </summary>
    Private Sub HeatingCoil_Selected()
        ' The coil is classified from the upper-cased SelectedCoil. A name starting with "ELEC" is
        ' electric, a name containing "WATER" is hot water, and anything else, including "" and
        ' "NONE", shows no coil panel. For example, "Hot Water" gives the hot water panel.
        Dim sCoil As String = SafeGet(SelectedCoil, "").ToUpper
        If sCoil.StartsWith("ELEC") Then
            HWPanelVisibility = Visibility.Collapsed
            ECPanelVisibility = Visibility.Visible
            ContentControlCoilContent = New ucElectricCoil
            SetECPanelDefaults()
        ElseIf sCoil.Contains("WATER") Then
            ECPanelVisibility = Visibility.Collapsed
            HWPanelVisibility = Visibility.Visible
            ContentControlCoilContent = New ucHWCoil
            SetHWPanelDefaults()
        Else
            ECPanelVisibility = Visibility.Collapsed
            HWPanelVisibility = Visibility.Collapsed
            ContentControlCoilContent = Nothing
        End If
        ' Without a hot water coil no row count is left for the fan curves and minimum pressures.
        If HWPanelVisibility <> Visibility.Visible Then HW_NbrRows = ""
        ' Reheat is enabled for any coil name other than "" or "NONE", whichever panel the name
        ' led to.
        ReheatAirflowEnabled = (sCoil <> "" AndAlso sCoil <> "NONE")
        ReheatVisibility = If(ReheatAirflowEnabled, Visibility.Visible, Visibility.Collapsed)
        ' MCA and MOP are shown for an electric coil or a fan box. FBPanelVisibility must
        ' therefore already be set for the current model before this runs.
        MCAVisibility = If(ECPanelVisibility = Visibility.Visible OrElse FBPanelVisibility = Visibility.Visible, Visibility.Visible, Visibility.Collapsed)
        MOPVisibility = MCAVisibility
        ' The fan motor voltage is set from the electric coil's voltage and phase. Then coil
        ' airflows and entering air temperature are recomputed, motor current ratings are cleared,
        ' and the required fields are checked again.
        SetFanMotorVoltageFromECVoltage(SelectedECVoltPhase)
        SetAllCoilAirflows()
        SetCoilEAT()
        ClearMotorCurrentRatings()
        AreAllFieldsValid = CheckRequiredFields()
    End Sub

    ''' <summary>
    ''' The lining follows the insulation picked; the bellmouth and the sound depend on it.
    ''' </summary>
    Private Sub Insulation_Changed()
        ' The lining is the Code of the insulation row whose ID is InsulationID. With no table or
        ' no matching row, SelectedLining is left unchanged.
        If TUInsulationTable IsNot Nothing Then
            Dim dr As DataRow = UtilityFunctions.SafeGetRow(TUInsulationTable, "[ID] =" & InsulationID)
            If dr IsNot Nothing Then SelectedLining = SafeGet(dr("Code"), "")
        End If
        SetBellmouth()
        ClearSoundData()
    End Sub

    ''' <summary>
    ''' Returns the heater option row whose Description equals SelectedCoil. It returns Nothing when
    ''' there is no table or no coil selected.
    ''' </summary>
    Private Function GetHeatCoilRow() As DataRow
        If HeatCoilTable Is Nothing OrElse String.IsNullOrEmpty(SelectedCoil) Then Return Nothing
        Return UtilityFunctions.SafeGetRow(HeatCoilTable, "[Description] ='" & SelectedCoil & "'")
    End Function

    Private Function GetHWCRowsTable(ByVal iModelID As Integer) As DataTable
        Return ComplexQueryFiller.GetHWCRowsTable(iModelID)
    End Function

    ''' <summary>
    ''' Makes the option marked as default current, or else the first one.
    ''' </summary>
    Private Sub SelectDefaultOptionInCollection(ByVal cvs As CollectionViewSource)
        ' The view starts on its first item. It then moves to the first item, whether a DataRow or
        ' a DataRowView, whose IsDefault column is true. When no item is marked, the first one
        ' stays current.
        If cvs Is Nothing OrElse cvs.View Is Nothing Then Return
        cvs.View.MoveCurrentToFirst()
        For Each o In cvs.View
            Dim dr As DataRow = TryCast(o, DataRow)
            If dr Is Nothing AndAlso TypeOf o Is DataRowView Then dr = CType(o, DataRowView).Row
            If dr IsNot Nothing AndAlso dr.Table.Columns.Contains("IsDefault") AndAlso SafeGetBln(dr("IsDefault"), False) Then
                cvs.View.MoveCurrentTo(o)
                Exit For
            End If
        Next
    End Sub

#End Region

#Region "Sizes and airflows"

    ''' <summary>
    ''' Unit sizes offered for the casing size picked; the inlet sizes follow the unit size.
    ''' </summary>
    Private Sub SetInletAndUnitSizeBoxes()
        ' Unit sizes are narrowed to the selected casing size only when the casing size is shown
        ' and set to something other than "" or "0". Otherwise every unit size of the model is
        ' offered.
        If InletSizeTable Is Nothing Then Return
        Dim sFilter As String = Nothing
        If CasingSizeVisibility = Visibility.Visible AndAlso Not String.IsNullOrEmpty(SelectedCasingSize) AndAlso SelectedCasingSize <> "0" Then
            sFilter = "[CasingSize] ='" & SelectedCasingSize & "'"
        End If
        UnitSizeDataTable = FilterAndCopyToTable(InletSizeTable, "UnitSize", sFilter, "", True)
        ' A unit size that is still offered is kept; otherwise the first one is taken. When the
        ' unit size is hidden, SelectedUnitSize is not touched.
        If UnitSizeVisibility = Visibility.Visible AndAlso UnitSizeDataTable.Rows.Count > 0 Then
            Dim bKeep As Boolean = UnitSizeDataTable.Select("[UnitSize] ='" & SafeGet(SelectedUnitSize, "") & "'").Length > 0
            If Not bKeep Then SelectedUnitSize = SafeGet(UnitSizeDataTable.Rows(0)("UnitSize"), "")
        End If
        SetInletSizeBox()
    End Sub

    ''' <summary>
    ''' Inlet sizes offered for the unit size (series) or casing size (parallel, dual duct); the
    ''' current inlet size is kept when it is still offered.
    ''' </summary>
    Private Sub SetInletSizeBox()
        ' The filter joins the unit-size and casing-size conditions with AND. For example, unit
        ' "3" and casing "14" give "[UnitSize] ='3' AND [CasingSize] ='14'". With neither
        ' condition, the filter is empty and all inlet sizes are listed.
        If InletSizeTable Is Nothing OrElse TUInletSizeViewSource Is Nothing Then Return
        Dim sb As New Text.StringBuilder
        If UnitSizeVisibility = Visibility.Visible AndAlso Not String.IsNullOrEmpty(SelectedUnitSize) Then
            sb.Append("[UnitSize] ='" & SelectedUnitSize & "'")
        End If
        If CasingSizeVisibility = Visibility.Visible AndAlso Not String.IsNullOrEmpty(SelectedCasingSize) AndAlso SelectedCasingSize <> "0" Then
            If sb.Length > 0 Then sb.Append(" AND ")
            sb.Append("[CasingSize] ='" & SelectedCasingSize & "'")
        End If
        Dim dt As DataTable = FilterAndCopyToTable(InletSizeTable, "InletSize", sb.ToString, "", True)
        TUInletSizeViewSource.Source = dt
        ' The hot inlet list gets its own copy, so the cold and hot views keep separate current
        ' items.
        TUHotInletSizeViewSource.Source = dt.Copy
        ' When no inlet size is offered, both selections are left as they were.
        If dt.Rows.Count = 0 Then Return
        If dt.Select("[InletSize] ='" & SafeGet(SelectedInletSize, "") & "'").Length = 0 Then
            SelectedInletSize = SafeGet(dt.Rows(0)("InletSize"), "")
        End If
        ' The hot inlet size is checked only for dual duct units, and it falls back to the same
        ' first row as the cold one.
        If IsDualDuctTerminal AndAlso dt.Select("[InletSize] ='" & SafeGet(InletSizeHot, "") & "'").Length = 0 Then
            InletSizeHot = SafeGet(dt.Rows(0)("InletSize"), "")
        End If
        UtilityFunctions.SelectCurrentItemByValue(TUInletSizeViewSource, "InletSize", SelectedInletSize)
        UtilityFunctions.SelectCurrentItemByValue(TUHotInletSizeViewSource, "InletSize", InletSizeHot)
    End Sub

    ''' <summary>
    ''' The primary airflow range of the inlet size and control type (TUCFMsInletSize), and the fan
    ''' flow range of fan units.
    ''' </summary>
    Private Sub SetPrimaryAndFanAirFlows()
        ' The range comes from the first TUCFMsInletSize row that matches the control type, the
        ' inlet size code (compared unquoted, as a number) and the model code. When no row
        ' matches, both limits are 0. MaxPrimaryCFM follows MaxAirFlow, fan units get their fan
        ' range next, and coil airflows are refreshed last.
        If TUDataDataSet Is Nothing OrElse String.IsNullOrEmpty(FloModel) Then Return
        Dim sb As New Text.StringBuilder
        sb.Append("[ControlType] ='" & SafeGet(SelectedControlType, "") & "'")
        sb.Append(" AND ([InletSize] =" & InletSizeCode & ")")
        sb.Append(" AND ([ModelCode] ='" & FloModel & "')")
        Dim dt As DataTable = FilterAndCopyToTable(TUDataDataSet.TUCFMsInletSize, "", sb.ToString, "", False)
        If dt.Rows.Count > 0 Then
            MinAirFlow = SafeGetDbl(dt.Rows(0)("MinCFM"), 0)
            MaxAirFlow = SafeGetDbl(dt.Rows(0)("MaxCFM"), 0)
        Else
            MinAirFlow = 0
            MaxAirFlow = 0
        End If
        MaxPrimaryCFM = MaxAirFlow
        If FBPanelVisibility = Visibility.Visible Then SetFanFlowRange()
        SetAllCoilAirflows()
    End Sub

    ''' <summary>
    ''' Reheat airflow is offered over the primary airflow range when the unit has a heating coil.
    ''' </summary>
    Private Sub SetReheatAirFlowRange()
        ' The reheat range copies the primary range text, or is "" when no coil gives reheat.
        If ReheatAirflowEnabled Then
            ReheatAirflowRange = PrimaryAirflowRange
        Else
            ReheatAirflowRange = ""
        End If
    End Sub

    ''' <summary>
    ''' Fan flow range of the fan box at the total downstream pressure (selected + filter + cooling
    ''' coil), from TUCFMsFanBox, as TUCalculatorEx.SetFanFlowRange; the fan flow is clamped into it
    ''' when FanFlowChangeAllowed.
    ''' </summary>
    Private Sub SetFanFlowRange()
        If FBPanelVisibility <> Visibility.Visible OrElse TUDataDataSet Is Nothing OrElse clsTUCalcs Is Nothing Then Return
        If String.IsNullOrEmpty(FloModel) OrElse FloModel.Length < 3 Then Return
        ' The downstream pressure is recomputed first, because the interpolation below is done at
        ' TotalFanDownstreamSP.
        RecalcFanDownStaticPressure()

        Dim filter As New Text.StringBuilder
        ' DOAS models match any ModelFamily containing the whole code. Other models match on the
        ' code's first three characters exactly, which is why codes shorter than three characters
        ' are rejected above.
        If FloModel.Contains("DOAS") Then
            filter.Append(String.Format("[ModelFamily] LIKE '%{0}%' ", FloModel))
        Else
            filter.Append(String.Format("[ModelFamily] = '{0}'", FloModel.Substring(0, 3)))
        End If
        ' An empty or non-numeric casing size is looked up as casing 0.
        If String.IsNullOrEmpty(SelectedCasingSize) OrElse Not IsNumeric(SelectedCasingSize) Then
            filter.Append(" AND [CasingSize] = 0")
        Else
            filter.Append(" AND [CasingSize] = " & SelectedCasingSize)
        End If
        filter.Append(" AND [UnitSizeCode] = " & UnitSizeCode)
        Dim iRows As Integer = 0
        ' The coil row count is parsed from HW_NbrRows only for hot water coils. Any other coil,
        ' or a row count that does not parse, uses 0.
        If SafeGet(SelectedCoil, "").ToUpper.Contains("WATER") Then Integer.TryParse(HW_NbrRows, iRows)
        filter.Append(" AND [NbrCoilRows] = " & iRows)

        ' The range stays 0 to 0 unless the interpolation returns two different values. Rows are
        ' sorted by DownstreamSP for it. The maximum is never below the minimum from
        ' GetMinFanFlow, and an exception is logged while leaving the range at 0.
        Dim arrFanFlow(1) As Integer
        Try
            Dim dt As DataTable = FilterAndCopyToTable(TUDataDataSet.TUCFMsFanBox, "", filter.ToString, "DownstreamSP", False)
            If dt.Rows.Count > 0 Then
                Dim Result As ArrayList = clsTUCalcs.GetCFMsSingleInterp(TotalFanDownstreamSP, dt, "DownstreamSP")
                If Result IsNot Nothing AndAlso Result.Count = 2 AndAlso CInt(Result(0)) <> CInt(Result(1)) Then
                    Dim minRowCFM As Integer = GetMinFanFlow(Result)
                    Dim maxRowCFM As Integer = Math.Max(minRowCFM, CInt(Result(1)))
                    arrFanFlow(0) = Math.Min(minRowCFM, maxRowCFM)
                    arrFanFlow(1) = maxRowCFM
                End If
            End If
        Catch ex As Exception
            HandleException(ex, False, True, "TUPerformanceViewModel SetFanFlowRange")
        End Try
        MinFanFlow = arrFanFlow(0)
        MaxFanFlow = arrFanFlow(1)
        ' The range text is "min - max", for example "300 - 900". It is "" when the maximum is 0.
        If MaxFanFlow > 0 Then
            FanFlowRange = MinFanFlow & " - " & MaxFanFlow
        Else
            FanFlowRange = ""
        End If
        ' With a range of 300 to 900, a fan flow of "1000" becomes "900". An empty fan flow reads
        ' as 0 and becomes "300". No clamping is done when changes are not allowed or no range was
        ' found.
        If FanFlowChangeAllowed AndAlso MaxFanFlow > 0 Then
            Dim iFan As Integer = SafeGetInt(FanFlow, 0)
            If iFan < MinFanFlow Then FanFlow = MinFanFlow.ToString
            If iFan > MaxFanFlow Then FanFlow = MaxFanFlow.ToString
        End If
    End Sub

#End Region

End Class
