' These are the field validators and the line-item loader for a terminal-unit performance screen.
' Each validator returns String.Empty when its field passes and a user-facing message when it
' fails, and it only checks when its mode flag, enable flag or panel visibility applies. Limits
' are held in Fahrenheit, fps or fpm and are compared against the raw property values;
' ConvertIfNeeded is used only to format the numbers shown in messages. DoLoad wraps LoadSelected
' with LoadingLineItem set. LoadSelected either reads a saved TUMasterSchedule row and rebuilds
' the screen from it, or switches the model when no ID is given, and then refreshes
' AreAllFieldsValid.
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command
Imports GalaSoft.MvvmLight.Messaging
Imports System.Windows
Imports SpreadsheetGear
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Text

Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, ITerminalItem, IMessageReceiver

    ''' <summary>
    ''' Runs only when coil calculations are on and a fluid type is set. "WTR" allows 0.5–8, and any
    ''' other fluid type is treated as glycol with a 6 cap. For example, glycol at 7 fails here,
    ''' while water at 7 passes.
    ''' </summary>
    Private Function validateFluidTubeVelocity() As String
        If DoCoilCalculations = True Then
            Dim minFpsWater As Double = 0.5
            Dim maxFpsWater As Double = 8
            Dim maxFpsGlycol As Double = 6
            If SelectedFluidType <> String.Empty Then
                Dim messageBuilder As New StringBuilder
                If SelectedFluidType = "WTR" Then
                    'message: Tube fluid velocity is outside AHRI STD 410 range of 0.5-8 fps and results may exceed currently accepted tolerances
                    If FluidTubeVelocity < minFpsWater OrElse FluidTubeVelocity > maxFpsWater Then
                        messageBuilder.Append("Tube fluid velocity is outside AHRI STD 410 range of ")
                        ' The bounds are converted with "FluidVelToMetric" and followed by
                        ' FluidTubeVelocitySymbol so the message matches the display unit, but the
                        ' comparison above uses the unconverted fps constants.
                        messageBuilder.Append(ConvertIfNeeded(minFpsWater, "FluidVelToMetric") & "-" & ConvertIfNeeded(maxFpsWater, "FluidVelToMetric") & " " & FluidTubeVelocitySymbol)
                        messageBuilder.Append(" and results may exceed currently accepted tolerances")
                        Return messageBuilder.ToString
                    End If
                Else
                    'GWA or PRG glycol
                    If (FluidTubeVelocity < minFpsWater OrElse FluidTubeVelocity > maxFpsGlycol) Then
                        messageBuilder.Append("Tube fluid velocity is outside AHRI STD 410 range of ")
                        messageBuilder.Append(ConvertIfNeeded(minFpsWater, "FluidVelToMetric") & "-" & ConvertIfNeeded(maxFpsGlycol, "FluidVelToMetric") & " " & FluidTubeVelocitySymbol)
                        messageBuilder.Append(" and results may exceed currently accepted tolerances")
                        Return messageBuilder.ToString
                    End If
                End If
            End If
        End If
        Return String.Empty
    End Function


    ''' <summary>
    ''' An empty value passes, and a non-numeric value fails before any conversion is attempted. The
    ''' 32–100 range is compared in the raw entered units; only the message text is converted.
    ''' </summary>
    Private Function validateCC_CoilEAT_WB() As String
        If String.IsNullOrEmpty(CC_CoilEAT_WB) = True Then Return String.Empty
        If IsNumeric(CC_CoilEAT_WB) = False Then Return "CoilEAT Wet Bulb Temp must be a number"
        Dim gMinMax = {32, 100}
        Dim val As Decimal = CDec(SafeGetDbl(CC_CoilEAT_WB, 0.0))
        'should be 32-100 fahrenheit -> 0-48 celsius
        If val < gMinMax(0) OrElse val > gMinMax(1) Then Return "EAT Wet Bulb Temp must be between " & ConvertIfNeeded(gMinMax(0), "FarenheitToCelsius") & " and " & ConvertIfNeeded(gMinMax(1), "FarenheitToCelsius")
        ' The dry bulb comes from ReturnAirTemp, with 0.0 as the SafeGetDbl fallback. Equality
        ' fails, so a wet bulb of 75 against a dry bulb of 75 is rejected, while 65 passes.
        If val >= SafeGetDbl(ReturnAirTemp, 0.0) Then Return "EAT Wet Bulb Temp must be always less than EAT Dry Bulb Temp"
        Return String.Empty
    End Function


    ''' <summary>
    ''' Checked only when LAT is enabled in cool mode. Unlike the other temperature checks, the
    ''' bounds are converted first, so CC_CoilLAT is compared in the display unit; storing them as
    ''' Integer keeps only whole numbers.
    ''' </summary>
    Private Function validateCC_CoilLAT() As String
        If CC_LATEnabled AndAlso CC_CoolMode Then
            'should be 45-80 fahrenheit -> 7-26.7 celsius
            Dim minVal As Integer = ConvertIfNeeded(45, "FarenheitToCelsius")
            Dim maxVal As Integer = ConvertIfNeeded(80, "FarenheitToCelsius")
            If CDbl(CC_CoilLAT) < minVal OrElse CDbl(CC_CoilLAT) > maxVal Then Return "Cooling Coil LAT must be between " & minVal & " and " & maxVal
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Checked only while the cooling-coil panel is visible. Only negative values fail, so a
    ''' capacity of zero passes.
    ''' </summary>
    Private Function validateCCapacity() As String
        If CoolCoilPanelVisibility = Visibility.Visible Then
            If CCapacity < 0 Then Return "CCapacity must be greater than 0"
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Skipped when the field is empty or the coil is not in cool mode. Both ends are inclusive, so
    ''' 0 and 100 pass.
    ''' </summary>
    Private Function validateRelHumidity() As String
        If String.IsNullOrEmpty(RelHumidity) OrElse CC_CoolMode = False Then Return String.Empty
        If IsNumeric(RelHumidity) = False Then Return "Relative Humidity must be a number"
        Dim gMinMax = {0, 100}
        Dim val As Double = CDbl(RelHumidity)
        'should be 0-100 %
        If val < gMinMax(0) OrElse val > gMinMax(1) Then Return "Relative Humidity must be between 0% and 100%"
        Return String.Empty
    End Function

    ''' <summary>
    ''' Skipped when the field is empty or the coil is not in cool mode. The 32–100 range is
    ''' compared in raw units.
    ''' </summary>
    Private Function validateDewpoint() As String
        If String.IsNullOrEmpty(Dewpoint) OrElse CC_CoolMode = False Then Return String.Empty
        If IsNumeric(Dewpoint) = False Then Return "Dew Point must be a number"
        Dim gMinMax = {32, 100}
        Dim val As Decimal = CDec(CDbl(Dewpoint))
        'should be 32-100 fahrenheit -> 0-48 celsius
        If val < gMinMax(0) OrElse val > gMinMax(1) Then Return "Dew Point must be between " & ConvertIfNeeded(gMinMax(0), "FarenheitToCelsius") & " and " & ConvertIfNeeded(gMinMax(1), "FarenheitToCelsius")
        ' Dew point must sit at least 0.1 below CC_EFT. With an EFT of 45, a dew point of 44.95
        ' fails because the gap is 0.05, while 44.8 passes. validate_CCEFT applies the mirror
        ' check, so both fields flag the same conflict.
        If val > CC_EFT _
            OrElse Math.Abs(val - CC_EFT) < 0.1 Then Return "Dew Point must be lower than Cooling Coil EFT"
        Return String.Empty
    End Function


    ''' <summary>
    ''' [Recommended range: 300-700 FPM, 200-1500 for some units]
    ''' </summary>
    Private Function validateCCAirFaceVelocity() As String
        ' The bounds and the message text are fixed in fpm and are not passed through
        ' ConvertIfNeeded.
        If DoCoilCalculations = False Then Return String.Empty
        Dim minFpm As Integer = 200
        Dim maxFpm As Integer = 1500
        If CC_AirFaceVelocity < minFpm OrElse CC_AirFaceVelocity > maxFpm Then
            Return "Face Velocity is outside AHRI STD 410 range of 200-1,500 fpm " & vbCrLf & " and results may exceed currently accepted tolerances"
        End If
        Return String.Empty
    End Function


    ''' <summary>
    ''' This is the cooling-coil counterpart of validateFluidTubeVelocity, and it additionally
    ''' requires the cooling-coil panel to be visible. Its message formats the raw fps numbers
    ''' instead of converting them.
    ''' </summary>
    Private Function validateCCFluidTubeVelocity() As String
        If DoCoilCalculations = True Then
            Dim minFpsWater As Double = 0.5
            Dim maxFpsWater As Double = 8
            Dim maxFpsGlycol As Double = 6
            If CC_FluidType <> String.Empty AndAlso CoolCoilPanelVisibility = Visibility.Visible Then
                If CC_FluidType = "WTR" Then
                    'message: Tube fluid velocity is outside AHRI STD 410 range of 0.5-8 fps and results may exceed currently accepted tolerances
                    If CC_FluidTubeVelocity < minFpsWater OrElse CC_FluidTubeVelocity > maxFpsWater Then
                        Return String.Format("Tube fluid velocity is outside AHRI STD 410 range of {0}-{1} fps" & vbCrLf & " and results may exceed currently accepted tolerances", minFpsWater, maxFpsWater)
                    End If
                Else
                    'GWA or PRG glycol
                    If (CC_FluidTubeVelocity < minFpsWater OrElse CC_FluidTubeVelocity > maxFpsGlycol) Then
                        Return String.Format("Tube fluid velocity is outside AHRI STD 410 range of {0}-{1} fps" & vbCrLf & " and results may exceed currently accepted tolerances", minFpsWater, maxFpsGlycol)
                    End If
                End If
            End If
        End If
        Return String.Empty
    End Function


    ''' <summary>
    ''' The range is chosen by mode: 45–80 for cool and 80–220 for heat. If neither mode is set,
    ''' both bounds stay 0, so only an EFT of exactly 0 passes.
    ''' </summary>
    Private Function validate_CCEFT() As String
        Dim minVal As Integer
        Dim maxVal As Integer

        'should be 45-80 fahrenheit
        If CC_CoolMode Then
            minVal = 45
            maxVal = 80
        ElseIf CC_HeatMode Then
            'should be 80-220 fahrenheit
            minVal = 80
            maxVal = 220
        End If
        ' The dew point is read through SafeGetDbl with a 0.0 fallback. It is used only in the
        ' cool-mode comparison below.
        Dim val As Decimal = CDec(SafeGetDbl(Dewpoint, 0.0))
        If CC_EFT < minVal OrElse CC_EFT > maxVal Then
            Return "Cooling Coil EFT must be between " & ConvertIfNeeded(minVal, "FarenheitToCelsius") & " and " & ConvertIfNeeded(maxVal, "FarenheitToCelsius")
        ElseIf CC_CoolMode AndAlso (CC_EFT < val _
            OrElse Math.Abs(CC_EFT - val) < 0.1) Then
            Return "Cooling Coil EFT must be higher than Dew Point"
        End If
        Return String.Empty
    End Function


    ''' <summary>
    ''' In cool mode the range is 45–80. In heat mode the LFT must lie between ReturnAirTemp and
    ''' CC_EFT; for example, with a return air of 70 and an EFT of 180, an LFT of 190 fails.
    ''' </summary>
    Private Function validate_CCLFT() As String
        If CC_LFTEnabled Then
            Dim minmax(1) As Double
            If CC_CoolMode Then
                minmax(0) = 45
                minmax(1) = 80
            ElseIf CC_HeatMode Then
                minmax(0) = SafeGetDbl(ReturnAirTemp, 0.0)
                minmax(1) = CC_EFT
            End If
            ' When the bounds are not increasing, the check is skipped entirely. This covers a
            ' heat-mode EFT at or below return air, and the case where neither mode is set and
            ' both bounds are 0.
            If minmax(0) >= minmax(1) Then Return String.Empty
            If CC_LFT < minmax(0) OrElse CC_LFT > minmax(1) Then
                Dim msg As New StringBuilder
                msg.Append("Cooling Coil LFT must be between " & ConvertIfNeeded(minmax(0), "FarenheitToCelsius"))
                msg.Append(" and " & ConvertIfNeeded(minmax(1), "FarenheitToCelsius"))
                Return msg.ToString
            End If
        End If
        Return String.Empty
    End Function


    Private Function validate_CC_Waterflow() As String
        If CC_WaterFlowEnabled Then
            Dim minVal As Integer = 0
            ' The upper limit comes from project defaults. Or evaluates both comparisons, which is
            ' harmless here.
            If CC_WaterFlow < minVal Or CC_WaterFlow > gCurrentProject.Defaults.MaxFluidFlowDisplay Then
                Return "Water Flow must be between " & minVal & " And " & gCurrentProject.Defaults.MaxFluidFlowDisplay.ToString
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Both ends of the 0–60 range are inclusive.
    ''' </summary>
    Private Function validate_CC_PctGlycol() As String
        If CC_PctGlycolEnabled Then
            'should be 0-60%
            Dim minVal As Integer = 0
            Dim maxVal As Integer = 60
            If CC_PctGlycol > maxVal Or CC_PctGlycol < minVal Then
                Return "%Glycol must be between " & minVal.ToString & " And " & maxVal.ToString
            End If
        End If
        Return String.Empty
    End Function


    Private Function validate_MaxRadiatedNC() As String
        If AutoSelectionEnabled Then
            Dim minVal As Integer = 1
            ' Because the test is <= 1, a value of 1 fails and 2 passes, so the value must exceed
            ' minVal.
            If RadiatedNCMax <= minVal Then
                Return "Max Radiated NC must be at least " & minVal & " dB"
            End If
        End If
        Return String.Empty
    End Function


    Private Function validate_MaxDischargeNC() As String
        If AutoSelectionEnabled Then
            Dim minVal As Integer = 1
            If DischargeNCMax <= minVal Then
                Return "Max Discharge NC must be at least " & minVal & " dB"
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Only the order of the two limits is checked; equal limits pass.
    ''' </summary>
    Private Function validate_AutoSignalRange() As String
        If AutoSelectionEnabled AndAlso SignalMinDPLimit > SignalMaxDPLimit Then
            Return "Min DP Signal must be less than Max DP Signal"
        End If
        Return String.Empty
    End Function

    'electric heat valid if all have values
    'Face bypass valid when ALL I.Amps,mca,MOP values are there
    'if EC then mca and MOP match manually entered data must be valid
    Private Function validate_MotorCurrents() As String

        ' The face-bypass panel takes precedence when both panels are visible. It requires FLA,
        ' MCA and MOP all to be positive, while the EC panel requires only MCA and MOP. With
        ' neither panel visible, the check passes.
        If FBPanelVisibility = Visibility.Visible Then
            If MCA > 0 AndAlso MOP > 0 AndAlso FanMotorFLA > 0 Then
                Return String.Empty
            Else
                Return "Motor current ratings FLA, MCA, MOP must be valid values"
            End If
        ElseIf ECPanelVisibility = Visibility.Visible Then
            If MCA <= 0 OrElse MOP <= 0 Then
                Return "Motor current ratings MCA, MOP must be valid values"
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' LoadingLineItem is set only for the duration of LoadSelected, letting other members tell a
    ''' load apart from a user edit.
    ''' </summary>
    Public Sub DoLoad(ByVal o As ShowScreenTUByIDMessage)
        LoadingLineItem = True
        LoadSelected(o)
        LoadingLineItem = False
    End Sub

    Public Sub LoadSelected(ByVal o As ShowScreenTUByIDMessage)
        ' Primary air temperature, the unit symbol and the units are refreshed on every call,
        ' including the early startup exit below.
        PrimaryAirTemp = GetDefaultColdPrimaryTemp()

        If gCurrentProject.Defaults.IsMetric Then CelsiusOrFarenheitSymbol = "°C" Else CelsiusOrFarenheitSymbol = "°F"
        RefreshUnits()

        'fixes doubleclick when program opening due to filters applying too early
        If bAppJustStarted Then
            bAppJustStarted = False
            Exit Sub
        End If

        Dim iLineItemID As Integer = o.LineItemID
        Dim sModelCode As String
        Dim sql As String = "SELECT * FROM TUMasterSchedule WHERE ID=" & iLineItemID
        sModelCode = o.SelectedModelCode

        ConfigString = ""
        DRLineItem = Nothing
        ' An ID of 0 means there is no saved row; in that case only the model code from the
        ' message is applied.
        If iLineItemID <> 0 Then
            Dim cn As OleDbConnection = New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim ds As New DataSet
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, cn)
            ' Fill opens and closes the connection itself because it is passed in closed.
            da.Fill(ds)

            Dim LoadDR As DataRow
            If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                LoadDR = ds.Tables(0).Rows(0)
                ' An unsupported model exits with DRLineItem still Nothing, and AreAllFieldsValid
                ' is not refreshed.
                If MyModelManager.IsZenrodorModelSupported(SafeGet(LoadDR("ModelCode"), "")) = False Then Exit Sub
            Else
                ShowTimedMsgBox("LineItem couldn't be loaded", 1)
                Exit Sub
            End If
            ' The row is stored before LoadLineItem and RecalculateResultsAfterLoad run.
            DRLineItem = LoadDR
            LoadLineItem(LoadDR, iLineItemID)

            'calculate results will take care of updating selection results pane (plus other stuff)
            RecalculateResultsAfterLoad(LoadDR)

            ' The MVVM Light messenger broadcasts ProductClass so that listeners can switch to the
            ' matching selection screen.
            Messenger.Default.Send(Of ShowSelectionScreenMessage)(New ShowSelectionScreenMessage(ProductClass))
        Else
            ' Reselecting the current model does not rerun Model_Selected; the FloModel setter runs it.
            If sModelCode <> "" AndAlso sModelCode <> FloModel Then
                FloModel = sModelCode
            End If
        End If
        ' This runs on both the load path and the model-switch path, but it is skipped by every
        ' early Exit Sub above.
        AreAllFieldsValid = CheckRequiredFields()
    End Sub


End Class
