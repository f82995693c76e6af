' Manages the cooling coil panel of the terminal unit performance view model: it resets the
' panel's inputs, chooses which inputs are editable for the selected calculation method, loads the
' coil row choices for the current model and derives the coil airflow. SetCCPanelDefaults does a
' full reset when its flag is True and a mode-switch reset when called from
' CoolingCoilMode_Changed, and it ends with a humidity calculation from relative humidity.
' DisableCCPropertiesByMethod disables every method input, enables the one input the method takes,
' and then raises change notifications through RefreshCoolingPanelProperties. Slot 1 of the shared
' FluidPD and Nbr_Circuits arrays holds cooling values, while the heating partial writes slot 0.
Imports GalaSoft.MvvmLight
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Controls
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Windows

Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements ITerminalItem
    Implements IMessageReceiver

    ''' <summary>
    ''' With bSetAll True, the row list, cool mode, fluid settings and row count are reset from
    ''' project defaults; with False, as on a mode switch, the user's mode, fluid and row choices
    ''' are kept and only temperatures, labels and computed values are reset.
    ''' </summary>
    Public Sub SetCCPanelDefaults(bSetAll As Boolean)
        ' Held False while the defaults are written, and set True again just before the one
        ' explicit humidity calculation at the end of this method.
        CanCalculateHumidity = False
        If bSetAll Then
            PopulateCCRows()
            'need to validate these value - hard code for now
            CC_CoolMode = True

            CC_EFT = gCurrentProject.Defaults.CC_EFT
            CC_CapLabel = "Cooling Capacity"
            CC_CoilEAT_WB = ""
        Else 'we're going to a different project type item
            ' In heat mode the entering fluid temperature comes from the heating default EFT
            ' rather than the cooling default CC_EFT.
            If CC_HeatMode Then
                CC_EFT = gCurrentProject.Defaults.EFT
                CC_CoilEAT_WB = ""
            Else
                CC_EFT = gCurrentProject.Defaults.CC_EFT
                CC_CapLabel = "Cooling Capacity"
                CC_CoilEAT_WB = ""
            End If
        End If

        ' The mode decides the label and the entering air input: cooling locks the input and
        ' heating opens it, overriding the cooling label written above when in heat mode.
        If CC_CoolMode Then
            CC_CapLabel = "Cooling Capacity"
            CC_EATEnabled = False
        Else
            CC_CapLabel = "Heating Capacity"
            CC_EATEnabled = True
        End If
        ' Only cooling gets a 50 percent default; the dew point is cleared in both modes, so the
        ' closing calculation starts from relative humidity.
        If CC_CoolMode Then
            RelHumidity = "50.0"
        Else
            RelHumidity = ""
           
        End If
        Dewpoint = ""

        IsCCapacityMBH = True
        ' 0.1 MBH is the same just-above-zero capacity that the MBH methods use as their starting
        ' value.
        CCapacity = 0.1

        'default to upper coil
        If (Not CC_IsUpConn) And (Not CC_IsDownConn) Then
            ' An existing upper or lower connection choice is kept; the upper coil is picked only
            ' when neither is set.
            CC_IsUpConn = True

        End If

        If bSetAll Then
            CC_NbrRows = "Auto"
        End If

        ' Slot 1 is the cooling coil; the heating panel writes slot 0 of the same array.
        Nbr_Circuits(1) =  " "
        RowCalcTimeLimit = gCurrentProject.Defaults.RowCalcTimeLimit

        CC_ConnDia = ""


        'get primary airflow for cooling coil
        PrimaryAirTemp = GetDefaultColdPrimaryTemp()
        ' Recomputed on every reset from the current fan and minimum airflows.
        SetCoolCoilAirflow()

        If CC_CoolMode Then

            ' Fluid type, glycol percentage and method are reloaded only on a full reset in cool
            ' mode, so a mode switch keeps what the user chose.
            If bSetAll Then
                'get latest values from defaults
                'fluid type        = Defaults.CC_FluidType
                CC_FluidType = gCurrentProject.Defaults.CC_FluidType

                'antifreeze %      = Defaults.CC_PctGlycol
                CC_PctGlycol = gCurrentProject.Defaults.CC_PctGlycol

                'method            = Defaults.CCMethod
                CCMethod = gCurrentProject.Defaults.CCMethod
            End If
        End If

        CC_AirFaceVelocity = 0
        CC_FluidTubeVelocity = 0
        CanCalculateHumidity = True
        ' Switching between cooling and heating modes is offered only for the ESTS-DOAS model.
        If FloModel = "ESTS-DOAS" Then
            CC_ModeSelectionEnabled = True
        Else
            CC_ModeSelectionEnabled = False
        End If

        ' RELHUMIDITY names relative humidity as the input, matching the default set above.
        Calculate_HumidityParams("RELHUMIDITY")
    End Sub

    ''' <summary>
    ''' Same pattern as the heating panel, but the defaults depend on mode. CC_CoilLAT is a string:
    ''' other methods set it to "0", which LAT replaces by its default like an empty value.
    ''' </summary>
    Public Sub DisableCCPropertiesByMethod()

        ' Every method input starts disabled and its hint cleared; each branch below then enables
        ' only the field its method takes as input and zeroes the fields the calculation will
        ' produce.
        CC_LATEnabled = False
        CC_LFTEnabled = False
        CCapacityEnabled = False
        CC_WaterFlowEnabled = False
        CCMethodInfoMsg1 = "" ' hides the label

        ' Upper-casing makes the method tests case-insensitive; a missing method becomes an empty
        ' string, which matches no branch and leaves every input disabled.
        Dim strMethod As String = SafeGet(CCMethod, "").ToUpper
        If CC_CoolMode Then
            If strMethod = "GPM" Then
                CCMethodInfoMsg1 = "(Input GPM / Max GPM Limit)"
                CC_CoilLAT = "0"
                CC_LFT = 0
                CCapacity = 0
                CC_WaterFlowEnabled = True
                ' A zero flow becomes 1 GPM so the flow-driven calculation has a nonzero input; a
                ' flow the user typed is kept.
                If CC_WaterFlow = 0 Then CC_WaterFlow = 1 'assume 1
            End If
            If strMethod = "LAT" Then
                CCMethodInfoMsg1 = "(Input Leaving Air Temp / Max GPM Limit)"
                CC_WaterFlow = 0
                CC_LFT = 0
                CCapacity = 0
                CC_LATEnabled = True
                ' The default LAT is one degree above the coil entering air temperature, e.g.
                ' CoilEAT 55 gives 56; without CoilEAT the cooling default CC_EFT is used.
                If String.IsNullOrEmpty(CC_CoilLAT) OrElse SafeGetDbl(CC_CoilLAT, 0) = 0 Then
                    Dim tempLAT As Double

                    If Not String.IsNullOrEmpty(CoilEAT) Then
                        tempLAT = CDbl(CoilEAT) + 1
                    Else
                        tempLAT = gCurrentProject.Defaults.CC_EFT
                    End If
                    CC_CoilLAT = tempLAT.ToString
                End If

            End If
            If strMethod = "LWT" Then
                CCMethodInfoMsg1 = "(Input Leaving Water Temp / Max GPM Limit)"
                CC_WaterFlow = 0
                CC_CoilLAT = CStr(0)
                CCapacity = 0
                CC_LFTEnabled = True
                ' A zero leaving fluid temperature defaults to CoilEAT, or to CC_EFT when CoilEAT
                ' is empty; a nonzero value is kept.
                If CC_LFT = 0 Then
                    If Not String.IsNullOrEmpty(CoilEAT) Then
                        CC_LFT = CDbl(CoilEAT)
                    Else
                        CC_LFT = CC_EFT
                    End If
                End If

            End If

            ' The prefix test covers MBH, MBH/GPM and MBH/WPD alike; only MBH/WPD also sets a
            ' fluid pressure drop limit and changes the hint.
            If strMethod.StartsWith("MBH") Then
                CCMethodInfoMsg1 = "(Input Coil Capacity MBH / Max GPM Limit)"
                CC_WaterFlow = 0
                CC_LFT = 0
                CC_CoilLAT = CStr(0)
                CCapacityEnabled = True
                If CCapacity = 0 Then
                    CCapacity = 0.1 'assume value just over 0
                End If
                If strMethod = "MBH/WPD" Then
                    ' The cooling maximum fluid pressure drop default goes into slot 1; the
                    ' heat-mode branch uses the heating MaxFluidPD default instead.
                    FluidPD(1) = gCurrentProject.Defaults.CC_MaxFluidPD
                    CCMethodInfoMsg1 = "(Input Coil Capacity MBH / Water PD Limit)"
                End If
            End If
        ElseIf CC_HeatMode Then
            If strMethod = "GPM" Then
                CCMethodInfoMsg1 = "(Input GPM / Max GPM Limit)"
                CC_CoilLAT = "0"
                CC_LFT = 0
                CCapacity = 0
                CC_WaterFlowEnabled = True
                If CC_WaterFlow = 0 Then CC_WaterFlow = 1  'assume 1
            End If
            If strMethod = "LAT" Then
                CCMethodInfoMsg1 = "(Input Leaving Air Temp / Max GPM Limit)"
                CC_WaterFlow = 0
                CC_LFT = 0
                CCapacity = 0
                CC_LATEnabled = True
                If String.IsNullOrEmpty(CC_CoilLAT) OrElse SafeGetDbl(CC_CoilLAT, 0) = 0 Then
                    Dim tempLAT As Double

                    If Not String.IsNullOrEmpty(CoilEAT) Then
                        tempLAT = CDbl(CoilEAT) + 1
                    Else
                        tempLAT = gCurrentProject.Defaults.EFT
                    End If
                    CC_CoilLAT = tempLAT.ToString
                End If
            End If
            If strMethod = "LWT" Then
                CCMethodInfoMsg1 = "(Input Leaving Water Temp / Max GPM Limit)"
                CC_WaterFlow = 0
                CC_CoilLAT = "0"
                CCapacity = 0
                CC_LFTEnabled = True
                If CC_LFT = 0 Then
                    If Not String.IsNullOrEmpty(CoilEAT) Then
                        CC_LFT = CDbl(CoilEAT)  'for heating, assume approach temp
                    Else
                        CC_LFT = CC_EFT
                    End If
                End If
            End If
            If strMethod.StartsWith("MBH") Then
                CCMethodInfoMsg1 = "(Input Coil Capacity MBH / Max GPM Limit)"
                CC_WaterFlow = 0
                CC_LFT = 0
                CC_CoilLAT = "0"
                CCapacityEnabled = True
                If CCapacity = 0 Then
                    CCapacity = 0.1 'assume value just over 0
                End If
                If strMethod = "MBH/WPD" Then
                    FluidPD(1) = gCurrentProject.Defaults.MaxFluidPD
                    CCMethodInfoMsg1 = "(Input Coil Capacity MBH / Water PD Limit)"
                End If
            End If
        End If
        ' Bindings are notified only after every field has its final value for the method.
        RefreshCoolingPanelProperties()
    End Sub

    ''' <summary>
    ''' Loads the cooling row choices for the selected model from TU_HWCRows joined to
    ''' TU_HWCRowsJoin, filtered to this model id and the cooling flag and ordered by Order. The
    ''' list is rebound only when rows come back, so an empty result keeps the earlier list; a
    ''' failing query only clears the local table.
    ''' </summary>
    Private Sub PopulateCCRows()
        Dim tbl As DataTable

        If IsValidViewSource(ModelsViewSource, True) Then
            tbl = New DataTable
            Dim conn As New OleDbConnection
            Try

                conn.ConnectionString = My.Settings.ProgramDataConnectionString
                ' A model ID that cannot be read becomes 0.
                Dim model_id As Integer = SafeGetInt(ModelsViewSource.View.CurrentItem("ID"), 0)

                Dim strSql As New System.Text.StringBuilder
                strSql.Append("SELECT [TU_HWCRows].[Code] AS Code, [TU_HWCRows].[Description] AS Description FROM [TU_HWCRows]")
                strSql.Append(" INNER JOIN [TU_HWCRowsJoin] ON [TU_HWCRows].[ID] = [TU_HWCRowsJoin].[coilrow_id]")
                strSql.Append(" WHERE ([TU_HWCRowsJoin].[model_id] =" & model_id & ") AND [cooling]")
                strSql.Append(" ORDER BY [TU_HWCRows].[Order]")
                Dim cmd As New OleDbDataAdapter(strSql.ToString, conn)
                cmd.Fill(tbl)
                If tbl.Rows.Count > 0 Then
                    TU_CCRowsViewSource.Source = tbl
                End If
                ' The first row is selected when the view has no current item, so the row control
                ' gets a selection after a rebind.
                If TU_CCRowsViewSource.View.CurrentItem Is Nothing Then
                    TU_CCRowsViewSource.View.MoveCurrentToFirst()
                End If
            Catch ex As Exception
                tbl.Clear()
                tbl.AcceptChanges()
            End Try
            conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Raises change notifications for the cooling fields that a method or mode change may have
    ''' rewritten, so bound controls reread them.
    ''' </summary>
    Private Sub RefreshCoolingPanelProperties()
        'Refresh method-specific labels and changeable values
        RaisePropertyChanged("CCMethod")
        RaisePropertyChanged("CC_CoilEAT_DB")
        RaisePropertyChanged("CC_CoilEAT_WB")
        RaisePropertyChanged("CC_CoilLAT")
        RaisePropertyChanged("CCapacity")
        RaisePropertyChanged("CC_AirFaceVelocity")

        RaisePropertyChanged("RelHumidity")
        RaisePropertyChanged("Dewpoint")

        RaisePropertyChanged("CC_EFT")
        RaisePropertyChanged("CC_LFT")
        RaisePropertyChanged("CC_WaterFlow")
        RaisePropertyChanged("CC_PctGlycol")
        RaisePropertyChanged("CC_FluidTubeVelocity")

    End Sub

    ''' <summary>
    ''' A mode switch is a partial reset: bSetAll False keeps the user's fluid, method and row
    ''' choices.
    ''' </summary>
    Private Sub CoolingCoilMode_Changed()
        SetCCPanelDefaults(False)
        RefreshCoolingPanelProperties()
    End Sub

    ''' <summary>
    ''' Cooling coil airflow is the fan flow minus the minimum airflow, floored at zero; e.g. fan
    ''' 800 and minimum 300 give 500, while fan 200 and minimum 300 give 0. Unreadable values count
    ''' as 0.
    ''' </summary>
    Private Sub SetCoolCoilAirflow()
        CC_CoilAirflow = SafeGetInt(FanFlow, 0) - SafeGetInt(SelectedMinAirFlow, 0)
        If CC_CoilAirflow < 0 Then CC_CoilAirflow = 0
    End Sub
    ''' <summary>
    ''' Only the visible coil panels are recomputed; the electric and hot water panels share
    ''' SetCoilAirflow.
    ''' </summary>
    Private Sub SetAllCoilAirflows()
        If ECPanelVisibility = Visibility.Visible OrElse HWPanelVisibility = Visibility.Visible Then
            SetCoilAirflow()
        End If
        If CoolCoilPanelVisibility = Visibility.Visible Then
            SetCoolCoilAirflow()
        End If
    End Sub
    ''' <summary>
    ''' FanFlowChangeAllowed is held False while SetFanFlowRange runs and is then restored to its
    ''' earlier value rather than set True, so the flag ends as it began.
    ''' </summary>
    Private Sub CC_AirFaceVelocity_Changed()
        Dim bChangeAllowed As Boolean = FanFlowChangeAllowed
        FanFlowChangeAllowed = False
        SetFanFlowRange()
        FanFlowChangeAllowed = bChangeAllowed
    End Sub


End Class
