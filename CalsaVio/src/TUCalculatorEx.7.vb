' Works out a radiated unit size code, stores sound values in a line-item row, computes filter and
' total fan downstream static pressure, checks fan-curve operating points and validates results
' against user criteria. Calculate_WithTracking opens a modal progress window; its Loaded event
' starts a BackgroundWorker whose DoWork runs CalculateTerminalData, and completion or a cancel
' message closes the window. Shared state includes Settings, CurrentIteration, the worker,
' ucProgress and vmProgress, the processed and to-process counters, and the FinishedSuccessfully
' and WorkerCancelled flags. Errors are gathered in EventLogger with a bracketed iteration header,
' and any entry there makes the dialog result No.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Threading
Imports GalaSoft.MvvmLight.Messaging

Partial Public Class TUCalculatorEx

    ''' <summary>
    ''' Returns the inlet code unchanged unless exactly one mapping row matches. It takes RADIATED
    ''' rows for the current FloModel, or rows with no model code when there are none. It reads the
    ''' property named by the first row's InFieldName from Me through reflection, then selects rows
    ''' whose InField equals that value as a string. For example, if the property's value is 450 and
    ''' a single row has InField '450' and OutField 6, the result is 6.
    ''' </summary>
    Private Function GetRadiatedUnitSizeCode(ByVal iInletSizeCode As Integer) As Integer
        Dim iReturn As Integer = iInletSizeCode 'based on BCPP-19

        'get user input CFM               
        If Settings.TUDataSet.TUPerfParamSelector.Rows.Count > 0 Then
            Dim sbModelFilter As New System.Text.StringBuilder
            Dim sbSizeFilter As New System.Text.StringBuilder

            Dim dtTemp As DataTable
            Dim drs() As DataRow

            Dim strInFieldName As String = ""
            Dim strUserInput As String = ""

            'check by model code
            'filter by empty model code and radiated fan selection
            sbModelFilter.Append("([ModelCode] IS NULL OR [ModelCode] ='')")
            sbModelFilter.Append(" AND ([PerfType] LIKE '%RADIATED%')")

            sbSizeFilter.Append("([ModelCode] ='" & Settings.FloModel & "') AND ([PerfType] LIKE '%RADIATED%')")

            ' Rows for the current model take priority; the generic rows with no model code are
            ' used only when no model-specific row exists.
            dtTemp = FilterAndCopyToTable(Settings.TUDataSet.TUPerfParamSelector, "", sbSizeFilter.ToString, "", False)

            If dtTemp.Rows.Count = 0 Then
                dtTemp = FilterAndCopyToTable(Settings.TUDataSet.TUPerfParamSelector, "", sbModelFilter.ToString, "", False)
            End If

            If dtTemp.Rows.Count > 0 Then
                ' Only the first row's InFieldName is read, so every row in the chosen set is
                ' treated as keyed on the same input property.
                strInFieldName = SafeGet(dtTemp.Rows(0).Item("InFieldName"), "")
                strUserInput = ReflectionFunctions.GetPropertyValue(Me, strInFieldName)

                drs = dtTemp.Select("[InField] ='" & strUserInput & "'")

                ' Zero matches, or several, keep the inlet code; a single match with a missing
                ' OutField returns 0.
                If drs.Length = 1 Then
                    iReturn = SafeGetInt(drs(0).Item("OutField"), 0)
                End If
            End If
        End If

        Return iReturn

    End Function

    ''' <summary>
    ''' Does nothing when either argument is Nothing. When the fan-box panel is visible it writes
    ''' the fan and primary columns; otherwise it writes the combined Radiated and Discharge
    ''' columns. Each level list is joined with an empty delimiter by ArrayListToDelimitedString.
    ''' </summary>
    Sub SaveSoundParameters(ByVal soundValues As TUSoundValues, ByVal drLI As DataRow)

        If soundValues Is Nothing OrElse drLI Is Nothing Then
            Return
        End If

        Dim ModelType As String

        ModelType = Settings.ModelType.ToUpper()

        ' The panel's visibility, not the model type, picks which set of columns is written to
        ' drLI.
        If (Settings.FBPanelVisibility = Visibility.Visible) Then 'Terminal version

            'special handling of save on 9/28/2015
            Dim strRadiatedFanNC(1) As String
            Dim strRadiatedFanLW(1) As String
            Dim strRadiatedFanLP(1) As String

            ' In each pair, index 0 holds the parallel value and index 1 the series value. Both
            ' start as a single space, so the column the current model type does not use is still
            ' written with a space rather than left unset.
            strRadiatedFanNC(0) = " "
            strRadiatedFanNC(1) = " "

            strRadiatedFanLW(0) = " "
            strRadiatedFanLW(1) = " "

            strRadiatedFanLP(0) = " "
            strRadiatedFanLP(1) = " "

            ' PARALLEL is tested first, so a type naming both goes to the parallel slot; a type
            ' naming neither leaves all primary radiated columns as spaces.
            If ModelType.Contains("PARALLEL") Then
                strRadiatedFanNC(0) = EmptyToSpace(soundValues.RadiatedFanPRINC_Display)

                If soundValues.RadiatedFanPRISoundLevels IsNot Nothing Then
                    strRadiatedFanLW(0) = ArrayListToDelimitedString(soundValues.RadiatedFanPRISoundLevels, "")
                End If

                If soundValues.AttenuatedRadiatedFanPRISoundLevels IsNot Nothing Then
                    strRadiatedFanLP(0) = ArrayListToDelimitedString(soundValues.AttenuatedRadiatedFanPRISoundLevels, "")
                End If

            ElseIf ModelType.Contains("SERIES") Then
                strRadiatedFanNC(1) = EmptyToSpace(soundValues.RadiatedFanPRINC_Display)

                If soundValues.RadiatedFanPRISoundLevels IsNot Nothing Then
                    strRadiatedFanLW(1) = ArrayListToDelimitedString(soundValues.RadiatedFanPRISoundLevels, "")
                End If

                If soundValues.AttenuatedRadiatedFanPRISoundLevels IsNot Nothing Then
                    strRadiatedFanLP(1) = ArrayListToDelimitedString(soundValues.AttenuatedRadiatedFanPRISoundLevels, "")
                End If
            End If

            ' These fan and discharge columns are written for every model type, unlike the
            ' radiated primary columns split above.
            drLI("RadiatedFanNC") = EmptyToSpace(soundValues.RadiatedFanNC_Display)
            drLI("RadiatedPriNC") = strRadiatedFanNC(0)
            drLI("RadiatedPriFanNC") = strRadiatedFanNC(1)

            drLI("DischargeFanNC") = EmptyToSpace(soundValues.DischargeFanNC_Display)
            drLI("DischargePriNC") = EmptyToSpace(soundValues.DischargeFanPRINC)

            'Lw values
            drLI("RadiatedFanLwLevels") = ArrayListToDelimitedString(soundValues.RadiatedFanSoundLevels, "")


            drLI("RadiatedPriLwLevels") = strRadiatedFanLW(0)
            drLI("RadiatedPriFanLwLevels") = strRadiatedFanLW(1)


            drLI("DischargeFanLwLevels") = ArrayListToDelimitedString(soundValues.DischargeFanSoundLevels, "")
            drLI("DischargePriLwLevels") = ArrayListToDelimitedString(soundValues.DischargeFanPRISoundLevels, "")

            'Lp Values
            drLI("RadiatedFanLpLevels") = ArrayListToDelimitedString(soundValues.AttenuatedRadiatedFanSoundLevels, "")

            drLI("RadiatedPriLpLevels") = strRadiatedFanLP(0)
            drLI("RadiatedPriFanLpLevels") = strRadiatedFanLP(1)


            drLI("DischargeFanLpLevels") = ArrayListToDelimitedString(soundValues.AttenuatedDischargeFanSoundLevels, "")
            drLI("DischargePriLpLevels") = ArrayListToDelimitedString(soundValues.AttenuatedDischargeFanPRISoundLevels, "")

            drLI("SpaceFanSoundLevels") = ArrayListToDelimitedString(soundValues.SpaceFanSoundLevels, "")
            drLI("SpacePriSoundLevels") = ArrayListToDelimitedString(soundValues.SpaceFanPRISoundLevels, "")
        Else 'ECAD version

            ' The ECAD layout stores NC display values through SafeGet with an empty default.
            drLI("RadiatedNC") = SafeGet(soundValues.RadiatedNC_Display, "")
            drLI("DischargeNC") = SafeGet(soundValues.DischargeNC_Display, "")

            'Lw values
            drLI("RadiatedLwLevels") = ArrayListToDelimitedString(soundValues.RadiatedSoundLevels, "")
            drLI("DischargeLwLevels") = ArrayListToDelimitedString(soundValues.DischargeSoundLevels, "")

            'Lp Values
            drLI("RadiatedLpLevels") = ArrayListToDelimitedString(soundValues.AttenuatedRadiatedSoundLevels, "")
            drLI("DischargeLpLevels") = ArrayListToDelimitedString(soundValues.AttenuatedDischargeSoundLevels, "")

            drLI("SpaceSoundLevels") = ArrayListToDelimitedString(soundValues.SpaceSoundLevels, "")
        End If

    End Sub

    ''' <summary>
    ''' Total = user DownstreamSP + filter drop, plus the first cooling-coil APD when the cool-coil
    ''' panel is visible, rounded to 3 places away from zero. Example: 0.25 + 0.0412 + 0.3 = 0.5912
    ''' rounds to 0.591. With no coil results, the face velocity passed on is 0.
    ''' </summary>
    Private Sub RecalcFanDownStaticPressure(ByVal result As TUCalcResults)
        Dim AirFaceVelocity As Double = 0.0

        If result.CCalcResults IsNot Nothing AndAlso result.CCalcResults.Count > 0 Then
            AirFaceVelocity = result.CCalcResults(0).AirFaceVelocity
        End If

        ' The coil face velocity is used by CalcFilterDSPressure only for model types outside its
        ' series and parallel paths.
        result.FilterDownstreamSP = CalcFilterDSPressure(Settings.FanFilterRow, AirFaceVelocity)

        result.TotalFanDownstreamSP = SafeGetDbl(Settings.DownstreamSP, 0) + result.FilterDownstreamSP

        If Settings.CoolCoilPanelVisibility = Visibility.Visible Then
            If result.CCalcResults IsNot Nothing AndAlso result.CCalcResults.Count > 0 Then
                result.TotalFanDownstreamSP += result.CCalcResults(0).APD
            End If
        End If 'cool coil visibility

        result.TotalFanDownstreamSP = Math.Round(result.TotalFanDownstreamSP, 3, MidpointRounding.AwayFromZero)
    End Sub

    ''' <summary>
    ''' Returns 0 when there is no filter row or the filter is empty or NONE. For series and
    ''' parallel types it divides the filter airflow by FilterArea from TUReturnFilterArea to get a
    ''' face velocity. For other types it takes the coil face velocity passed in. The drop is
    ''' ConstantImp × velocity ^ ExponentImp, rounded to 3 places.
    ''' </summary>
    Private Function CalcFilterDSPressure(ByVal drFilter As DataRow, ByVal CCAirFaceVelocity As Double) As Double
        Dim dblReturn As Double = 0.0
        Dim dblFilterAirflow As Double = 0.0

        Dim dblAirFaceVelocity As Double = 0.0
        Dim dblNetArea As Double = 0.0 'Area of the filter on the particular model
        Dim bIsSingleDuctSeries As Boolean
        Dim dblConstant As Double
        Dim dblExponent As Double

        If drFilter Is Nothing Then
            Return dblReturn
        End If

        If String.IsNullOrEmpty(Settings.FanFilter) OrElse Settings.FanFilter.ToUpper() = "NONE" Then
            Return dblReturn
        End If

        'Get filter airflow based on model type (Called value "filter cfm" in performance program)
        'Get net area of filter from Terminal Unit filter area tables based on model (Called value "filter face area" in performance program)

        'Single duct/Single duct series units: Filter airflow = unit primary airflow
        'get corresponding net area based on unit size (return air)
        'Parallel Fan: Filter airflow = total cfm
        'get corresponding net area based on unit size (return air)        

        Dim strFilter As String = String.Empty
        bIsSingleDuctSeries = False

        If Not String.IsNullOrEmpty(Settings.ModelType) Then


            ' A type containing DOAS skips the series path, even when it also contains SERIES.
            If Settings.ModelType.ToUpper().Contains("SERIES") And Not (Settings.ModelType.ToUpper().Contains("DOAS")) Then 'series
                ' Example: FanAirflow 1000 and PrimaryMinAirflow 400 give a filter airflow of 600,
                ' looked up by the iteration's UnitSizeCode.
                dblFilterAirflow = SafeGetInt(Settings.FanAirflow, 0) - SafeGetInt(Settings.PrimaryMinAirflow, 0)
                strFilter = String.Format("[ModelCode] ='{0}' AND [Size] = '{1}'", Settings.FloModel, CurrentIteration.UnitSizeCode)
                bIsSingleDuctSeries = True

            ElseIf Settings.ModelType.ToUpper().Contains("PARALLEL") Then 'parallel
                dblFilterAirflow = SafeGetInt(Settings.FanAirflow, 0)
                strFilter = String.Format("[ModelCode] ='{0}' AND [Size] = '{1}'", Settings.FloModel, CurrentIteration.CasingSize)
                ' The flag is also set for parallel types, so it selects the area-table path
                ' rather than meaning series alone; parallel rows are matched on CasingSize.
                bIsSingleDuctSeries = True

            ElseIf Settings.ModelType.ToUpper().Contains("DOAS") Then 'DOA
                bIsSingleDuctSeries = False

            End If

            ' On the area-table path, zero or negative airflow (primary minimum at or above fan
            ' airflow) leaves the drop at 0, and the coil-velocity branch is not tried.
            If bIsSingleDuctSeries AndAlso dblFilterAirflow > 0 AndAlso strFilter <> String.Empty Then

                Dim drs() As DataRow
                drs = New DataRow() {}

                drs = Settings.TUDataSet.TUReturnFilterArea.Select(strFilter)

                ' Only the first matching area row is used; with no row the area stays 0, and the
                ' division below is skipped.
                If drs.Length > 0 Then
                    dblNetArea = SafeGetDbl(drs(0).Item("FilterArea"), 0)
                End If

                If dblNetArea > 0 Then
                    ' Example: 600 / 2.0 = 300. With constant 0.00001 and exponent 1.5, 300^1.5 ≈
                    ' 5196.15, giving 0.0519615, which rounds to 0.052 below.
                    dblAirFaceVelocity = dblFilterAirflow / dblNetArea 'calculation step 1

                    'convert pressure from inw to psi pressure from imped curve
                    'get the constant and exponent
                    'calculate pressure drop
                    dblConstant = SafeGetDbl(drFilter.Item("ConstantImp"), 0)
                    dblExponent = SafeGetDbl(drFilter.Item("ExponentImp"), 0)

                    dblReturn = dblConstant * (dblAirFaceVelocity ^ dblExponent)
                End If

            ElseIf Not bIsSingleDuctSeries AndAlso CCAirFaceVelocity > 0 Then
                dblAirFaceVelocity = CCAirFaceVelocity

                dblConstant = SafeGetDbl(drFilter.Item("ConstantImp"), 0)
                dblExponent = SafeGetDbl(drFilter.Item("ExponentImp"), 0)

                dblReturn = dblConstant * (dblAirFaceVelocity ^ dblExponent)

            End If
        End If

        dblReturn = Convert.ToDouble(Decimal.Round(New Decimal(dblReturn), 3, MidpointRounding.AwayFromZero))

        Return dblReturn


    End Function

    ''' <summary>
    ''' An empty table leaves MaxFanDownstreamSP as it was. If Compute fails, or its result cannot
    ''' convert to Double (for example when every DownstreamSP is null), the value becomes 0.
    ''' </summary>
    Private Sub SetMaxFanDownstreamSP(ByVal dt As DataTable,
                                      ByVal results As TUCalcResults)

        If dt.Rows.Count > 0 Then
            Try

                Dim dblMaxDSSP As Double = dt.Compute("MAX(DownstreamSP)", "")
                results.MaxFanDownstreamSP = dblMaxDSSP

            Catch ex As Exception
                results.MaxFanDownstreamSP = 0
            End Try


        End If
    End Sub

    ''' <summary>
    ''' For electric coils the minimum is 70 × capacity in kW, converted from MBH when IsECapacityKW
    ''' is false. Series types use it directly, parallel types subtract FanAirflow, and the result
    ''' is never below arrFanRange(0). Example: 10 kW gives 700; series with range 500 gives 700;
    ''' parallel with FanAirflow 400 gives 300, raised to 500. Other coils return arrFanRange(0).
    ''' </summary>
    Public Function GetMinFanFlow(ByVal arrFanRange As ArrayList) As Integer
        Dim iReturn As Integer = 0

        If Settings.SelectedCoil.ToUpper().StartsWith("ELEC") Then
            Dim dbl70x As Double = 0.0
            Dim dblWattCapacity As Double

            If Not Settings.IsECapacityKW Then 'is in MBH
                dblWattCapacity = Calculators.Convert_MBHtoKW(CDec(Settings.ECoilCapacity))
                dbl70x = 70 * dblWattCapacity

            Else 'is in Watts
                dbl70x = 70 * Settings.ECoilCapacity
            End If

            ' Math.Round with a digit count uses banker's rounding, so 700.5 becomes 700.
            dbl70x = Math.Round(dbl70x, 0)

            ' A model type that is neither series nor parallel leaves iReturn at 0, so the
            ' Math.Max below yields arrFanRange(0).
            If Settings.ModelType.ToUpper().Contains("SERIES") Then
                iReturn = dbl70x
            ElseIf Settings.ModelType.ToUpper().Contains("PARALLEL") Then
                iReturn = dbl70x - SafeGetInt(Settings.FanAirflow, 0)
            End If

            iReturn = Math.Max(iReturn, arrFanRange(0))

        Else
            iReturn = arrFanRange(0)

        End If

        Return iReturn
    End Function

    ''' <summary>
    ''' CabinetSize and HWCRows are compared as unquoted numbers, and UnitSizeCode and CurveType as
    ''' quoted strings. bEqualModel chooses an exact ModelCode match or a substring LIKE match.
    ''' </summary>
    Private Shared Function GetFanCurveFilter(ByVal strCurveType As String,
                                             ByVal bEqualModel As Boolean,
                                             ByVal iteration As TUCalcIteration) As String
        Dim sb As New System.Text.StringBuilder

        sb.Append("[CurveType] ='" & strCurveType & "' AND [CabinetSize] =" & iteration.CasingSize)
        sb.Append(" AND [UnitSizeCode] ='" & iteration.UnitSize & "'")
        sb.Append(" AND [HWCRows] =" & iteration.HWC_Rows)

        If bEqualModel Then
            sb.Append(" AND [ModelCode] ='" & iteration.FloModel & "'")
        Else
            sb.Append(" AND [ModelCode] LIKE '%" & iteration.FloModel & "%'")
        End If

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Tries an exact ModelCode match first and falls back to any ModelCode containing FloModel
    ''' only when the exact filter returns no rows. Both results are sorted by strSortExpr.
    ''' </summary>
    Public Shared Function GetFanCurveLimits(ByVal dtInt As DataTable,
                                       ByVal iteration As TUCalcIteration,
                                       ByVal curveType As String,
                                       ByVal strSortExpr As String) As DataTable


        Dim strFilterExact As String = GetFanCurveFilter(curveType, True, iteration)
        Dim strFilterLike As String = GetFanCurveFilter(curveType, False, iteration)

        Dim dt As DataTable
        dt = FilterAndCopyToTable(dtInt, "", strFilterExact, strSortExpr, False)

        If dt.Rows.Count = 0 Then
            dt = FilterAndCopyToTable(dtInt, "", strFilterLike, strSortExpr, False)
        End If

        Return dt

    End Function


    ''' <summary>
    '''     Re-verify that the given FanFlow is within the Fan Curve airflow range for min/max provided
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckFanboxOperatingPoint(ByVal iteration As TUCalcIteration, _
                                         ByVal result As TUCalcResults, _
                                         ByVal FanAirflow As Integer, _
                                         ByVal DownSP As Decimal)
        ' InsideOperatingRegion stays False unless both tests pass, and any exception leaves it
        ' False. The point is inside when some row has MinCFM ≤ FanAirflow and DownstreamSP ≥
        ' DownSP, and some row, possibly a different one, has MaxCFM ≥ FanAirflow and DownstreamSP
        ' ≥ DownSP. Example: row (200, 1200, 0.5) with FanAirflow 800 and DownSP 0.3 is inside;
        ' with DownSP 0.6 no row qualifies.
        Dim bInside As Boolean = False

        Try
            Dim strFilter As String = GetFanflowRangeFilter(iteration)
            Dim strSort As String = "ModelFamily,NbrCoilRows,CasingSize,UnitSizeCode,DownstreamSP"
            Dim dt As DataTable = FilterAndCopyToTable(Settings.TUDataSet.TUCFMsFanBox, "", strFilter, strSort, False)


            Dim bIsMinFanAirflow As Boolean = False
            Dim bIsMaxFanAirflow As Boolean = False

            Dim ptFromMinCFM As Point
            Dim ptFromMaxCFM As Point

            Dim listMinPoints As New List(Of Point)
            Dim listMaxPoints As New List(Of Point)


            ' Each row adds one point to each list, so the two lists stay the same length and
            ' share Y values.
            For Each drData As DataRow In dt.Rows
                ptFromMinCFM = New Point
                ptFromMinCFM.X = SafeGetDbl(drData.Item("MinCFM"), 0)
                ptFromMinCFM.Y = SafeGetDbl(drData.Item("DownstreamSP"), 0)

                listMinPoints.Add(ptFromMinCFM)

                ptFromMaxCFM = New Point
                ptFromMaxCFM.X = SafeGetDbl(drData.Item("MaxCFM"), 0)
                ptFromMaxCFM.Y = SafeGetDbl(drData.Item("DownstreamSP"), 0)

                listMaxPoints.Add(ptFromMaxCFM)

            Next

            Dim ptNeedle As Point

            For Each ptNeedle In listMinPoints
                ' The loop stops at the first qualifying point; later rows are not examined.
                If bIsMinFanAirflow = True Then Exit For

                If ptNeedle.X <= FanAirflow AndAlso ptNeedle.Y >= DownSP Then
                    bIsMinFanAirflow = True

                End If
            Next

            For Each ptNeedle In listMaxPoints
                If bIsMaxFanAirflow = True Then Exit For

                If ptNeedle.X >= FanAirflow AndAlso ptNeedle.Y >= DownSP Then
                    bIsMaxFanAirflow = True
                End If
            Next


            If bIsMinFanAirflow AndAlso bIsMaxFanAirflow Then
                bInside = True
            End If

        Catch ex As Exception

        End Try


        ' Set after the Try, so it is written even when filtering or reading rows threw.
        result.InsideOperatingRegion = bInside
    End Sub

    ''' <summary>
    ''' Allows to make thread safe calls in Form
    ''' </summary>
    ''' <param name="disp"></param>
    ''' <param name="operation"></param>
    ''' <remarks></remarks>
    Public Shared Sub BeginInvokeIfRequired(ByVal disp As Dispatcher, ByVal operation As Action)
        ' Runs the action at once when called on the dispatcher's thread, and otherwise queues it
        ' asynchronously without waiting. A Nothing action is ignored; disp itself must not be
        ' Nothing.
        If (operation IsNot Nothing) Then
            If disp.CheckAccess() Then
                operation.Invoke()
            Else
                disp.BeginInvoke(operation)
            End If
        End If
    End Sub

#Region "Progress Tracking"

    ''' <summary>
    ''' Runs only once per instance: CompletedCalculations is raised in Worker_DoWork, so later
    ''' calls return at once. The worker starts only after the window's Loaded event, so the window
    ''' exists before progress messages arrive or Worker_Completed closes it. ShowDialog blocks
    ''' until the window is closed.
    ''' </summary>
    Public Sub Calculate_WithTracking()
        If CompletedCalculations > 0 Then
            Return
        End If

        iNumItemsProcessed = 0
        iNumItemsToProcess = 0

        FinishedSuccessfully = False
        WorkerCancelled = False

        ' Create an instance of the ucProgressWindow with the specified process name
        Dim strTitle As String = "Calculating results"

        vmProgress = New ProgressWindowViewModel()
        ' HandleCancelTracking reacts only to processes containing AUTO, which this name
        ' satisfies.
        vmProgress.ProcessName = "AUTO CALCULATOR"
        ucProgress = New ucProgressWindow(vmProgress, strTitle)

        AddHandler ucProgress.Loaded, Sub(x, y)
                                          InitializeWorker(Me, ucProgress)
                                      End Sub

        ucProgress.ShowButtons(False, True)
        ucProgress.SetCompactSize()
        ucProgress.ShowDialog()

    End Sub

    ''' <summary>
    ''' Clear reference to ucProgress window
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearProgressFields()
        ' If Close throws, the exception is swallowed and the two fields keep their references,
        ' because the assignments follow Close inside the Try.
        If Me.ucProgress IsNot Nothing Then
            Try
                Me.ucProgress.Close()
                Me.ucProgress = Nothing
                Me.vmProgress = Nothing

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Setup new backgroud worker and source file collection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="win"></param>
    ''' <remarks></remarks>
    Public Sub InitializeWorker(ByVal sender As Object, ByVal win As Window)
        ' Creates a fresh worker on each call and replaces the field, so Worker_Completed and
        ' DisposeOfWorker act on the latest one.
        worker = New BackgroundWorker()

        AddHandler worker.DoWork, Sub(x, y) DirectCast(Me, TUCalculatorEx).Worker_DoWork(Me.worker, win)
        AddHandler worker.RunWorkerCompleted, Sub(x, y)
                                                  ' The error is logged before Worker_Completed runs,
                                                  ' so it counts in EventLogger and makes the dialog
                                                  ' result No.
                                                  If y.Error IsNot Nothing Then EventLogger.Add(y.Error.Message)
                                                  DirectCast(Me, TUCalculatorEx).Worker_Completed(Me.worker, win)
                                                  ' This must follow Worker_Completed, which may have
                                                  ' set FinishedSuccessfully to True; here an error
                                                  ' overrides that.
                                                  If y.Error IsNot Nothing Then FinishedSuccessfully = False
                                              End Sub
        AddHandler worker.ProgressChanged, Sub(x, y) DirectCast(Me, TUCalculatorEx).Worker_ProgressChanged(win, y)

        worker.WorkerReportsProgress = True
        worker.WorkerSupportsCancellation = True
        ' DoWork runs on a thread-pool thread; ProgressChanged and RunWorkerCompleted are raised
        ' through the synchronization context captured when RunWorkerAsync is called.
        worker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Begins when backgroud worker is started. Processes the log
    ''' </summary>
    ''' <param name="newWorker"></param>
    ''' <remarks></remarks>
    Public Sub Worker_DoWork(ByVal newWorker As BackgroundWorker, ByVal win As Window)
        ' Cancellation is checked only before the calculation starts; once CalculateTerminalData
        ' begins, it runs to the end. The counter is raised first, so it stays raised even if the
        ' calculation throws.
        If newWorker IsNot Nothing AndAlso newWorker.CancellationPending Then
            Return
        Else
            CompletedCalculations += 1

            CalculateTerminalData()


            Return
        End If
    End Sub

    ''' <summary>
    '''     Triggered when progress changes from within Worker_DoWork
    ''' </summary>
    ''' <param name="win"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Public Sub Worker_ProgressChanged(ByVal win As Window, ByVal e As ProgressChangedEventArgs)

        ' The text comes from the shared counters, not from e; only the percentage comes from e.
        ' The message goes through the default MvvmLight Messenger to whatever is registered for
        ' ProgressChangedMessage, and nothing is sent once the window reference is cleared.
        If Me.ucProgress IsNot Nothing Then
            Dim strDescription As String = String.Empty
            Dim strDetails As String = String.Empty
            strDescription = String.Format("Calculated {0}/{1}", iNumItemsProcessed, iNumItemsToProcess)

            Dim newMessage As New ProgressChangedMessage(strDescription, e.ProgressPercentage, strDetails)
            Messenger.Default.Send(newMessage)
        End If

    End Sub

    ''' <summary>
    ''' FinishedSuccessfully becomes True only when there was something to process, no cancel was
    ''' flagged and the current worker exists and is not cancelling. With zero items it keeps the
    ''' False set in Calculate_WithTracking.
    ''' </summary>
    Private Sub Worker_Completed(ByVal newWorker As BackgroundWorker, ByVal win As Window)
        Dim strDescription As String = ""

        'Verify that the calculation was not cancelled before trying to update item
        If iNumItemsToProcess > 0 Then
            ' Reads the worker field rather than newWorker; DisposeOfWorker sets that field to
            ' Nothing, which blocks success here.
            If WorkerCancelled = False AndAlso worker IsNot Nothing AndAlso Not worker.CancellationPending Then
                FinishedSuccessfully = True

            ElseIf WorkerCancelled = True Then

                strDescription = "Calculation cancelled." & vbCrLf

            End If
        End If

        If String.IsNullOrEmpty(strDescription) = False Then
            FinishedSuccessfully = False
            EventLogger.Add(strDescription)
        End If

        If Me.ucProgress IsNot Nothing Then
            ' Any logged entry, including validation errors from RecordError and cancel text,
            ' turns the dialog result into No.
            If (Me.EventLogger.Count > 0) Then
                Me.ucProgress.MyDialogResult = MessageBoxResult.No
            Else
                Me.ucProgress.MyDialogResult = MessageBoxResult.OK
            End If
            Me.ucProgress.Close()
        End If

    End Sub

    ''' <summary>
    ''' Marks the run cancelled, closes the dialog with No and cancels the worker. A calculation
    ''' already inside CalculateTerminalData is not interrupted, because DoWork checks
    ''' CancellationPending only at its start.
    ''' </summary>
    Private Sub HandleCancelTracking(ByVal msg As CancelProgressTracking)
        If msg.Process.Contains("AUTO") Then
            FinishedSuccessfully = False
            WorkerCancelled = True
            If Me.ucProgress IsNot Nothing Then
                Me.ucProgress.MyDialogResult = MessageBoxResult.No
                Me.ucProgress.Close()
            End If
            DisposeOfWorker()
        End If
    End Sub

    ''' <summary>
    ''' CancelAsync only requests cancellation. The field is then cleared, so Worker_Completed later
    ''' finds no worker, and exceptions here are swallowed.
    ''' </summary>
    Private Sub DisposeOfWorker()
        If worker IsNot Nothing Then
            Try
                worker.CancelAsync()
                worker.Dispose()
                worker = Nothing
                GC.Collect()
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Example: casing 3, unit A, inlet 8 and 2 rows give "[Casing=3, Unit=A, Inlet=8, Rows=2],
    ''' Error: ". DUALDUCT types always show the casing, even 0; other types show it only when
    ''' positive. Inlet is always shown.
    ''' </summary>
    Private Function GetMessageHeader(ByVal iteration As TUCalcIteration) As String
        Dim strReturn As String = String.Empty

        strReturn = "["

        'add casing size
        If Settings.ModelType.Contains("DUALDUCT") Then
            strReturn &= "Casing=" & iteration.CasingSize & ", "

        Else

            If SafeGetInt(iteration.CasingSize, 0) > 0 Then
                strReturn &= "Casing=" & iteration.CasingSize & ", "
            End If

        End If

        'add unit size
        If Not String.IsNullOrEmpty(iteration.UnitSize) Then
            strReturn &= "Unit=" & iteration.UnitSize & ", "
        End If

        'add inlet size
        strReturn &= "Inlet=" & iteration.InletSize


        'add rows
        If iteration.HWC_Rows > 0 Then
            strReturn &= ", Rows=" & iteration.HWC_Rows
        End If

        strReturn &= "], Error: "

        Return strReturn
    End Function

    ''' <summary>
    ''' Every recorded error goes to EventLogger, which makes Worker_Completed set the dialog result
    ''' to No.
    ''' </summary>
    Private Sub RecordError(ByVal iteration As TUCalcIteration, ByVal strMessage As String)
        Dim strTemp As String = GetMessageHeader(iteration)

        strTemp &= strMessage
        EventLogger.Add(strTemp)

    End Sub

    ''' <summary>
    ''' bValid is False when either signal is outside the limits. strMessage is assigned only when
    ''' one is invalid and otherwise keeps the caller's value. Example: limits 0.1–1.0 with MinDP
    ''' 0.05 and MaxDP 0.8 give "Min DP Signal outside signal range ( 0.05 )".
    ''' </summary>
    Private Sub ValidateDPSignalPair(ByVal iteration As TUCalcIteration, ByVal MinDP As Double, ByVal MaxDP As Double, _
                                     ByRef strMessage As String, ByRef bValid As Boolean)

        Dim bIsMinDPValid As Boolean
        Dim bIsMaxDPValid As Boolean

        bIsMinDPValid = VerifySignalAgainstUserLimits(iteration, MinDP)
        bIsMaxDPValid = VerifySignalAgainstUserLimits(iteration, MaxDP)

        'output results
        If bIsMinDPValid = False Or bIsMaxDPValid = False Then
            bValid = False
        Else
            bValid = True
        End If

        If bIsMinDPValid = False AndAlso bIsMaxDPValid = False Then
            strMessage = "DP Signals outside signal range "
            strMessage &= "( " & MinDP & ", " & MaxDP & " )"

        ElseIf bIsMinDPValid = False Then
            strMessage = "Min DP Signal outside signal range "
            strMessage &= "( " & MinDP & " )"

        ElseIf bIsMaxDPValid = False Then
            strMessage = "Max DP Signal outside signal range "
            strMessage &= "( " & MaxDP & " )"
        End If
    End Sub

    Private Function VerifySignalAgainstUserLimits(ByVal iteration As TUCalcIteration, ByVal testValue As Double) As Boolean

        Dim bIsValid As Boolean = False

        ' Both limits are inclusive: a value equal to SignalMinDPLimit or SignalMaxDPLimit is
        ' valid.
        If testValue < Settings.SignalMinDPLimit OrElse testValue > Settings.SignalMaxDPLimit Then
            bIsValid = False
        Else
            bIsValid = True
        End If

        Return bIsValid
    End Function

    Private Function FanflowOutsideOperatingRegion(ByVal result As TUCalcResults) As Boolean
        Dim bInvalid As Boolean

        ' The range is inclusive at both ends. FanFlowRange needs at least two elements;
        ' VerifyResultsBasedOnCriteria checks the range before calling here.
        If (Settings.FanAirflow > result.FanFlowRange(1) OrElse _
                                                Settings.FanAirflow < result.FanFlowRange(0)) OrElse _
                                            result.InsideOperatingRegion = False Then
            bInvalid = True
        Else
            bInvalid = False
        End If

        Return bInvalid
    End Function

    ''' <summary>
    ''' Only ever sets result.Valid to False, so a result passes when no check fails. Sound limits
    ''' are tested only while SoundData.Valid is True. Fan-powered types compare RadiatedFanPRINC
    ''' with the RadiatedNC limit and DischargeFanNC with the DischargeNC limit.
    ''' </summary>
    Private Sub VerifyResultsBasedOnCriteria(ByVal desiredCriteria As TUCalcIteration, ByVal result As TUCalcResults)


        Dim strError As String

        'check the noise value based on the criteria chosen.
        If Settings.ModelType = "SINGLEDUCT" Then 'single duct

            If result.SoundData.DischargeNC > desiredCriteria.DischargeNC AndAlso result.SoundData.Valid = True Then
                strError = "DischargeNC exceeds limit "
                strError &= "(" & result.SoundData.DischargeNC & ")"

                RecordError(desiredCriteria, strError)
                result.Valid = False
            End If

            If result.SoundData.RadiatedNC > desiredCriteria.RadiatedNC AndAlso result.SoundData.Valid = True Then
                strError = "Radiated NC exceeds limit "
                strError &= "(" & result.SoundData.RadiatedNC & ")"

                RecordError(desiredCriteria, strError)
                result.Valid = False
            End If

            'if the terminal has water coils, ensure that the waterflow, enteringwatertemp are populated
            If Settings.HWPanelVisibility = Visibility.Visible AndAlso (result.HWCalcResults Is Nothing OrElse result.HWCalcResults.Count = 0) Then
                result.Valid = False
            End If

        ElseIf Settings.ModelType.Contains("SERIES") Then 'series        

            If result.SoundData.RadiatedFanPRINC > desiredCriteria.RadiatedNC AndAlso result.SoundData.Valid = True Then
                strError = "Radiated Fan Primary NC exceeds limit "
                strError &= "(" & result.SoundData.RadiatedFanPRINC & ")"

                RecordError(desiredCriteria, strError)
                result.Valid = False
            End If

            If result.SoundData.DischargeFanNC > desiredCriteria.DischargeNC AndAlso result.SoundData.Valid = True Then
                strError = "Discharge Fan NC exceeds limit "
                strError &= "(" & result.SoundData.DischargeFanNC & ")"

                RecordError(desiredCriteria, strError)
                result.Valid = False
            End If

        ElseIf Settings.ModelType.Contains("PARALLEL") Then 'parallel
            If result.SoundData.RadiatedFanPRINC > desiredCriteria.RadiatedNC AndAlso result.SoundData.Valid = True Then
                strError = "Radiated Fan Primary NC exceeds limit "
                strError &= "(" & result.SoundData.RadiatedFanPRINC & ")"

                RecordError(desiredCriteria, strError)
                result.Valid = False
            End If

            If result.SoundData.DischargeFanNC > desiredCriteria.DischargeNC AndAlso result.SoundData.Valid = True Then
                strError = "Discharge Fan NC exceeds limit "
                strError &= "(" & result.SoundData.DischargeFanNC & ")"

                RecordError(desiredCriteria, strError)
                result.Valid = False
            End If

        End If

        If Settings.FBPanelVisibility = Visibility.Visible Then
            ' check that the fan curve airflow range exists
            If result.FanFlowRange Is Nothing OrElse result.FanFlowRange.Length = 0 OrElse result.FanFlowRange(1) = 0 Then
                strError = "Unable to determine FanFlow range from given input"

                RecordError(desiredCriteria, strError)
                result.Valid = False
            Else
                ' fanflow must be within range
                If FanflowOutsideOperatingRegion(result) Then
                    strError = String.Format("Fan Airflow ({0}) exceeds range of supported Fan Airflow ({1}-{2})", _
                                             Settings.FanAirflow, result.FanFlowRange(0), result.FanFlowRange(1))

                    RecordError(desiredCriteria, strError)
                    result.Valid = False
                End If
            End If
        End If

        ' Checked for every model type, whatever the panel visibility.
        If result.AssyDeltaPS > desiredCriteria.OperatingPsMax Then
            strError = "Assy DPS exceeds Max Operating Ps "
            strError &= "(" & result.AssyDeltaPS & ")"

            RecordError(desiredCriteria, strError)
            result.Valid = False
        End If

        ReportWaterCoilResults(desiredCriteria, result)

        ' Invalid sound data fails the result even though no sound error was recorded above,
        ' because the NC checks were skipped.
        If result.SoundData.Valid = False Then
            result.Valid = False
        End If

    End Sub

End Class
