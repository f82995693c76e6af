' Picks the fan horsepower, motor FLA, supply motor voltage and motor type flags from lookup
' tables in TUDataDataSet, and builds the fan curve chart that shows the operating point against
' the min and max limit curves. A ShowFanCurveChart message sets CurrentAutoResultRow and
' CurrentChartSourceID. It then runs a visibility and data check, and GenerateFanCurveChart sends
' control to the selection-screen path or the auto-result path. Both paths reuse FanCurveChart
' through CreateBasicChart, refill the limit series, add the operating point, rescale the axes and
' raise a property change. SetFanMotorVoltageFromECVoltage fills SupplyMotorDataTable, which
' SetFanMotorVoltageFromLI later checks a voltage against, so the first must run before the second
' can change anything. The legacy helpers repair old TUMasterSchedule rows by writing single
' columns back through OleDb.
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Text
Imports SpreadsheetGear
Imports SpreadsheetGear.Data
Imports System.Windows

Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements ITerminalItem
    Implements IMessageReceiver

#Region "Calculator Related"
    ''' <summary>
    ''' Keeps the current fan horsepower and motor FLA when one motor row matches both of them, and
    ''' otherwise takes the first row returned. It also refreshes HP_DataTable with the horsepower
    ''' column of the rows for this model and casing size. Rows are found by SelectedUnitSize,
    ''' FanSupplyMotorVoltage and SelectedCasingSize, not by the unitSize argument.
    ''' </summary>
    Public Sub SetHPandMotorFLAfromUnitSize(ByVal unitSize As String)
        Dim sb As New Text.StringBuilder
        Dim mfdt As DataTable = TUDataDataSet.TUMotorFLA
        ' For example, FloModel "ABC" with casing size 4 gives "[ModelCode] LIKE '%ABC%' AND
        ' [CasingSize] = 4". The casing size is not quoted, so it is compared as a number.
        sb.Append("[ModelCode] LIKE '%" & FloModel & "%' AND [CasingSize] = " & SelectedCasingSize)
        Dim sort As String = "Horsepower ASC"
        'Get all Motor Horsepower for selected Unit Size into an Array.
        HP_DataTable = New DataTable
        HP_DataTable = FilterAndCopyToTable(mfdt, "Horsepower", sb.ToString(), sort, True)
        ' The order of these rows matters: row 0 is the fallback choice when the current values
        ' match nothing.
        Dim mfrows As DataRow() = GetMotorFLARows(mfdt, SelectedUnitSize, FanSupplyMotorVoltage, SelectedCasingSize)
        If mfrows.Length > 0 Then
            Dim bSetHPAndMotorFLA As Boolean = True
            Dim fMotorFLA As Double = 0
            Dim sHP As String = ""
            'First see if the existing Fan HP/Motor FLA is valid for currently selected unit size
            If Not String.IsNullOrEmpty(FanHorsepower) Then
                Dim motorHP As String = FanHorsepower.Substring(0)
                For Each dr As DataRow In mfrows
                    ' Horsepower and FLA must match on the same row. A row that matches only the
                    ' horsepower still leads to the first-row fallback.
                    If motorHP = (SafeGet(dr("Horsepower"), "")).Trim _
                        AndAlso FanMotorFLA = SafeGet(dr("MotorFLA"), "") Then
                        bSetHPAndMotorFLA = False
                        fMotorFLA = SafeGetDbl(dr("MotorFLA"), 0)
                        sHP = (SafeGet(dr("Horsepower"), "")).Trim
                        Exit For
                    End If
                Next
            End If
            ' No row matched both values, or no horsepower was set, so the first motor row
            ' supplies both values.
            If bSetHPAndMotorFLA Then
                fMotorFLA = SafeGetDbl(mfrows(0)("MotorFLA"), 0)
                sHP = SafeGet(mfrows(0)("Horsepower"), "").Trim
            End If
            ' Writes happen only when a value differs. An empty horsepower or a zero FLA read from
            ' the row never overwrites the current values.
            If FanHorsepower <> sHP Then
                If Not String.IsNullOrEmpty(sHP) Then
                    FanHorsepower = sHP
                End If
            End If
            If FanMotorFLA <> fMotorFLA Then
                If fMotorFLA > 0 Then
                    FanMotorFLA = fMotorFLA
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' When bSetHP is True, the first motor row supplies both horsepower and FLA. When it is False,
    ''' the horsepower stays as it is and only the FLA is taken from the first row with the same
    ''' horsepower. If no row matches, nothing changes.
    ''' </summary>
    Private Sub SetFanHPAndMotorFLA(bSetHP As Boolean)
        Dim mfrows As DataRow() = GetMotorFLARows(TUDataDataSet.TUMotorFLA, SelectedUnitSize, FanSupplyMotorVoltage, SelectedCasingSize)
        If mfrows.Length > 0 Then
            For Each dr As DataRow In mfrows
                If bSetHP Then
                    FanHorsepower = CStr(dr("Horsepower"))
                    FanMotorFLA = CDbl(dr("MotorFLA"))
                    Exit For
                Else
                    If FanHorsepower = dr("Horsepower") Then
                        FanMotorFLA = CDbl(dr("MotorFLA"))
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless the FB panel is visible. When a row is found, SupplyMotorDataTable holds
    ''' the voltage choices, ordered by [Order], and the first choice becomes FanSupplyMotorVoltage.
    ''' </summary>
    Public Sub SetFanMotorVoltageFromECVoltage(ByVal ECVoltPhase As String)
        If FBPanelVisibility <> System.Windows.Visibility.Visible Then
            Exit Sub
        End If
        'If not electric or ECVoltPhase is nothing set it to 0 so that it won't be found
        If String.IsNullOrEmpty(ECVoltPhase) OrElse SelectedCoil <> "Electric" Then
            ECVoltPhase = "0"
        End If
        Dim vpdt As New DataTable
        'Get Simple filter for TUVoltPhase based on ECVoltPhase and MotorType
        Dim sb As New Text.StringBuilder, sbFloModel As New Text.StringBuilder, sortBy As String = "[Order] ASC"
        ' For example, ECVoltPhase "X" and motor type "Y" give "[ElectricCoilVoltPhase] = 'X' AND
        ' [FanMotorType] = 'Y'". The FloModel filter adds an exact [FloModel] match to this.
        sb.Append(String.Format("[ElectricCoilVoltPhase] = '{0}'", ECVoltPhase))
        sb.Append(String.Format(" AND [FanMotorType] = '{0}'", Me.SelectedFanMotorType))
        sbFloModel.Append(sb.ToString)
        sbFloModel.Append(" AND [FloModel] = '" & FloModel & "'")
        ' Only electric coils try the FloModel-specific rows first. Other coils use the general
        ' filter at once.
        If SelectedCoil = "Electric" Then
            'Try to get a row with FloModel in the filter
            vpdt = FilterAndCopyToTable(TUDataDataSet.TUVoltPhase, "SupplyMotorVoltage", sbFloModel.ToString(), sortBy, True)
            If vpdt.Rows.Count = 0 Then
                'Did we not find the SupplyMotor based on FloModel so get 1st one w/o FloModel
                vpdt = FilterAndCopyToTable(TUDataDataSet.TUVoltPhase, "SupplyMotorVoltage", sb.ToString(), sortBy, True)

            End If
        Else
            vpdt = FilterAndCopyToTable(TUDataDataSet.TUVoltPhase, "SupplyMotorVoltage", sb.ToString(), sortBy, True)
        End If
        ' When no row matches, the previous SupplyMotorDataTable and FanSupplyMotorVoltage stay in
        ' place.
        If vpdt.Rows.Count > 0 Then
            SupplyMotorDataTable = vpdt
            FanSupplyMotorVoltage = CStr(SupplyMotorDataTable.Rows(0)("SupplyMotorVoltage"))
        End If
    End Sub
    ''' <summary>
    ''' Accepts a line-item voltage only if SupplyMotorDataTable already lists it. Returns early on
    ''' an empty voltage, a missing or empty table, or a voltage that is already selected.
    ''' </summary>
    Private Sub SetFanMotorVoltageFromLI(ByVal sVoltage As String)
        If String.IsNullOrEmpty(sVoltage) Then Return
        If SupplyMotorDataTable Is Nothing OrElse SupplyMotorDataTable.Rows.Count = 0 Then Return
        If sVoltage = FanSupplyMotorVoltage Then Return
        Try
            ' The filter is built from the raw text. If Select throws, the catch below leaves
            ' FanSupplyMotorVoltage unchanged.
            Dim rows As DataRow() = SupplyMotorDataTable.Select(String.Format("[SupplyMotorVoltage] = '{0}'", sVoltage))
            If rows.Length > 0 Then
                FanSupplyMotorVoltage = CStr(rows(0)("SupplyMotorVoltage"))
                Return
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets the default motor flags from the model type. With Select Case True, the first Contains
    ''' test that matches wins, so SINGLEDUCT is checked before SERIES and PARALLEL. Model types
    ''' matching none of them leave the flags untouched.
    ''' </summary>
    Private Sub SetFanMotorDefaults()
        Dim sModelType As String = Me.ModelType.ToUpper
        Select Case True
            Case sModelType.Contains("SINGLEDUCT")
                Me.ECMEnabled = False
                Me.StandardMotorEnabled = True
                Me.StandardChecked = True
            Case sModelType.Contains("SERIES")
                ' ModelType is upper-cased before it is tested, but this FloModel test is
                ' case-sensitive.
                If Me.FloModel.Contains("EST") Then
                    Me.ECMEnabled = True
                    Me.ECMChecked = True
                    Me.StandardMotorEnabled = False
                Else
                    Me.ECMEnabled = False
                    Me.StandardMotorEnabled = True
                    Me.StandardChecked = True
                End If
            Case sModelType.Contains("PARALLEL")
                Me.ECMEnabled = True
                Me.ECMChecked = True
                Me.StandardMotorEnabled = False
        End Select
    End Sub
    ''' <summary>
    ''' QPT is tested before EST, so a FloModel containing both takes the QPT branch. Any other
    ''' FloModel leaves the motor type flags as they are.
    ''' </summary>
    Private Sub SetFanMotorTypeFromUnitSize(sUnitSize As String)
        If String.IsNullOrEmpty(FloModel) Then Exit Sub
        If Me.FloModel.Contains("QPT") Then
            ' The test for "E" in the unit size is case-sensitive. For example, a unit size
            ' containing "E" sets ECMChecked, and one without it sets StandardChecked.
            If sUnitSize.Contains("E") Then
                Me.ECMChecked = True
            Else
                Me.StandardChecked = True
            End If
        ElseIf Me.FloModel.Contains("EST") Then
            Me.ECMChecked = True
        End If
    End Sub
#End Region

#Region "Fan Curve Chart Related"
    ''' <summary>
    ''' CurrentAutoResultRow is refreshed on every message, even one that hides the chart. When
    ''' Visible is False, nothing else happens and the existing chart is kept. ChartSourceID values
    ''' other than the two handled here do nothing.
    ''' </summary>
    Public Sub HandleShowFanCurveChart(ByVal o As ShowFanCurveChart)
        Me.CurrentAutoResultRow = Me.GetSelectedAutoResultRow(o.LineItemID)
        If o.Visible Then
            CurrentChartSourceID = CType(o.ChartSourceID, ChartSources)
            If CurrentChartSourceID = ChartSources.SelectionScreen Then
                If Me.CanCreateChart() Then
                    Me.GenerateFanCurveChart()
                End If
            ElseIf CurrentChartSourceID = ChartSources.AutoResultsGrid Then
                If Me.CanCreateChartFromAutoResult Then
                    Me.GenerateFanCurveChart()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up the row with a filter such as "[ID] = 42". Returns Nothing when there is no
    ''' calculator or output table, or when SafeGetRow finds no row.
    ''' </summary>
    Public Function GetSelectedAutoResultRow(ByVal ID As Integer) As DataRow
        Dim dr As DataRow = Nothing
        If Me.MyCalculator IsNot Nothing AndAlso MyCalculator.OutputTable IsNot Nothing Then
            dr = UtilityFunctions.SafeGetRow(MyCalculator.OutputTable, "[ID] = " & CStr(ID))
        End If
        Return dr
    End Function
    ''' <summary>
    ''' The selection screen needs a numeric downstream SP and a visible FB panel. When the HW panel
    ''' is visible, _HW_NbrRows must also be numeric. When the HW panel is hidden, the row count is
    ''' ignored.
    ''' </summary>
    Private Function CanCreateChart() As Boolean
        Dim bValue As Boolean = False
        'Operating Point (FanFlow & SelectedDownstreamSP, HW model if applicable)
        If (Not String.IsNullOrEmpty(Me.SelectedDownstreamSP)) AndAlso IsNumeric(SelectedDownstreamSP) AndAlso (Me.FBPanelVisibility = System.Windows.Visibility.Visible) Then
            If Me.HWPanelVisibility = Windows.Visibility.Visible AndAlso SafeIsNumeric(_HW_NbrRows) Then
                bValue = True
            ElseIf Me.HWPanelVisibility <> Windows.Visibility.Visible Then
                bValue = True
            End If
        End If
        Return bValue
    End Function
    ''' <summary>
    ''' Follows the same rules as CanCreateChart but reads the auto-result row. A missing row, or a
    ''' DownStPress of zero, gives False. With the HW panel visible, RowsWater must be above 0.
    ''' </summary>
    Private Function CanCreateChartFromAutoResult() As Boolean
        Dim bValue As Boolean = False
        Dim dr As DataRow = Me.CurrentAutoResultRow
        If dr IsNot Nothing Then
            Dim fDSP As Double = SafeGetDbl(dr("DownStPress"), 0)
            Dim iHWRows As Integer = SafeGetInt(dr("RowsWater"), 0)
            If (fDSP <> 0) AndAlso (Me.FBPanelVisibility = System.Windows.Visibility.Visible) Then
                If Me.HWPanelVisibility = Windows.Visibility.Visible AndAlso iHWRows > 0 Then
                    bValue = True
                ElseIf Me.HWPanelVisibility <> Windows.Visibility.Visible Then
                    bValue = True
                End If
            End If

        End If
        Return bValue
    End Function
    ''' <summary>
    ''' Any other chart source leaves FanCurveChart untouched and raises no property change.
    ''' </summary>
    Private Sub GenerateFanCurveChart()
        If CurrentChartSourceID = ChartSources.SelectionScreen Then
            GenerateChartFromSelectionScreen()
        ElseIf CurrentChartSourceID = ChartSources.AutoResultsGrid Then
            GenerateChartFromAutoResult()
        End If
    End Sub
    ''' <summary>
    ''' Builds the chart only when FanCurveChart is Nothing. Later calls reuse the same chart,
    ''' series and axis titles, so the airflow symbol in the X title is fixed when the chart is
    ''' created. Other methods find these series by name, and ResizeChartToFitPlots selects them by
    ''' "CURVE" and "OPERATING", so renaming a series changes both plotting and scaling.
    ''' </summary>
    Private Sub CreateBasicChart()
        Dim SeriesNames() As String = {"OPERATING_POINT", "MIN_CURVE", "MAX_CURVE", "LOWER_DSP", "WARNING"}
        If FanCurveChart Is Nothing Then
            FanCurveChart = New Chart
            Dim chartArea As New ChartArea()
            FanCurveChart.ChartAreas.Add(chartArea)
            chartArea.Name = "Fan Curve"
            chartArea.BorderWidth = 2
            chartArea.BorderDashStyle = ChartDashStyle.Solid
            Dim charttitle As New Title()
            charttitle.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)
            charttitle.Text = "Fan Curve"
            FanCurveChart.Titles.Add(charttitle)
            'Add XAxis Title
            chartArea.AxisX.Title = "Air Flow (" & Me.Airflow_Symbol & ")"
            ' These axis settings are only starting values. ResizeChartToFitPlots replaces the
            ' minimum, maximum and X interval after the points are added.
            chartArea.AxisX.Minimum = 100
            chartArea.AxisX.Interval = 200

            'Add Y Axis Title
            chartArea.AxisY.Title = "Downstream Static Pressure ('' w.c.)"
            chartArea.AxisY.Minimum = 0
            chartArea.AxisY.Interval = 0.1

            FanCurveChart.Legends.Add("My Legend")
            ' The handler is attached only while a new chart is built, so each chart instance gets
            ' it once.
            AddHandler Me.FanCurveChart.CustomizeLegend, AddressOf Me.Chart_CustomizeLegend
            FanCurveChart.Location = New System.Drawing.Point(0, 0)
            FanCurveChart.Size = New System.Drawing.Size(625, 400)
            'Series: OPERATING_POINT, MIN_CURVE, MAX_CURVE, LOWER_DSP, WARNING
            For Each sn As String In SeriesNames
                FanCurveChart.Series.Add(sn)
            Next
            'Add series properites for OPERATING_POINT, MIN_CURVE, MAX_CURVE, LOWER_DSP, WARNING
            For Each sn As String In SeriesNames
                ' LOWER_DSP falls into Case Else, so it is drawn but hidden from the legend.
                Select Case sn
                    Case "OPERATING_POINT"
                        FanCurveChart.Series(sn).IsVisibleInLegend = True
                        FanCurveChart.Series(sn).ChartType = SeriesChartType.Point
                        FanCurveChart.Series(sn).Color = System.Drawing.Color.Red
                        FanCurveChart.Series(sn).LegendText = "Operating Point"
                        FanCurveChart.Series(sn).ToolTip = "#VALY, #VALX"
                        FanCurveChart.Series(sn).MarkerStyle = MarkerStyle.Cross
                        FanCurveChart.Series(sn).MarkerSize = 15
                    Case "MIN_CURVE"
                        FanCurveChart.Series(sn).IsVisibleInLegend = True
                        FanCurveChart.Series(sn).Color = System.Drawing.Color.Red
                        FanCurveChart.Series(sn).LegendText = "Min"
                        FanCurveChart.Series(sn).ToolTip = "#VALY, #VALX"
                        FanCurveChart.Series(sn).ChartType = SeriesChartType.Spline
                        FanCurveChart.Series(sn).BorderWidth = 2

                    Case "MAX_CURVE"
                        FanCurveChart.Series(sn).IsVisibleInLegend = True
                        FanCurveChart.Series(sn).Color = System.Drawing.Color.Blue
                        FanCurveChart.Series(sn).LegendText = "Max"
                        FanCurveChart.Series(sn).ToolTip = "#VALY, #VALX"
                        FanCurveChart.Series(sn).ChartType = SeriesChartType.Spline
                        FanCurveChart.Series(sn).BorderWidth = 2
                    Case "WARNING"
                        FanCurveChart.Series(sn).IsVisibleInLegend = True
                        FanCurveChart.Series(sn).Color = System.Drawing.Color.Green
                        FanCurveChart.Series(sn).LegendText = "Curves Exclude" & vbCrLf & " Filter"
                        FanCurveChart.Series(sn).ToolTip = "#VALY, #VALX"
                        FanCurveChart.Series(sn).ChartType = SeriesChartType.Spline
                        FanCurveChart.Series(sn).BorderWidth = 2

                    Case Else
                        FanCurveChart.Series(sn).IsVisibleInLegend = False
                        FanCurveChart.Series(sn).Color = System.Drawing.Color.Blue
                        FanCurveChart.Series(sn).ToolTip = "#VALY, #VALX"
                        FanCurveChart.Series(sn).ChartType = SeriesChartType.Spline
                        FanCurveChart.Series(sn).BorderWidth = 2
                End Select
            Next
        End If
    End Sub
    ''' <summary>
    ''' Order matters here. AddFanDSPLimitPlots clears every series, so the operating point must be
    ''' added after it. The resize runs last and overrides the scale that RecalculateAxesScale set.
    ''' </summary>
    Private Sub GenerateChartFromSelectionScreen()
        If Me.CanCreateChart() Then
            CreateBasicChart()
            AddFanDSPLimitPlots(Nothing)
            Dim sn As String = "OPERATING_POINT"
            FanCurveChart.Series(sn).Points.Clear()
            ' X is FanFlow, which defaults to 0 when not numeric. CanCreateChart has already
            ' checked that SelectedDownstreamSP is numeric, so CDbl succeeds here.
            Dim pts As Decimal() = {CDec(SafeGetDbl(Me.FanFlow, 0)), CDec(CDbl(SelectedDownstreamSP))}
            FanCurveChart.Series(sn).Points.AddXY(pts(0), pts(1))
            FanCurveChart.ChartAreas(0).RecalculateAxesScale()
            ResizeChartToFitPlots()
        Else
            ' Clearing the chart makes the next successful call build a new one. The property
            ' change below tells the view about either outcome.
            FanCurveChart = Nothing
        End If
        RaisePropertyChanged("FanCurveChart")
    End Sub
    ''' <summary>
    ''' The same row supplies both the iteration used to pick the limit curves and the operating
    ''' point.
    ''' </summary>
    Private Sub GenerateChartFromAutoResult()
        'For an autoresult line item, the current row contains all of the data needed to plot the operating point and DSP Limits
        If Me.CanCreateChartFromAutoResult Then
            CreateBasicChart()
            AddFanDSPLimitPlots(CurrentAutoResultRow)
            Dim sn As String = "OPERATING_POINT"
            FanCurveChart.Series(sn).Points.Clear()
            ' SafeGetDbl returns a Double, which is converted to Decimal here. A missing value
            ' plots at 0.
            Dim fFlow As Decimal = SafeGetDbl(Me.CurrentAutoResultRow("FanAirflow"), 0)
            Dim fDSP As Decimal = SafeGetDbl(Me.CurrentAutoResultRow("DownStPress"), 0)
            FanCurveChart.Series(sn).Points.AddXY(fFlow, fDSP)
            FanCurveChart.ChartAreas(0).RecalculateAxesScale()
            ResizeChartToFitPlots()
        Else
            FanCurveChart = Nothing
        End If
        Me.RaisePropertyChanged("FanCurveChart")
    End Sub
    ''' <summary>
    ''' Removes the margins from the first two cells of each legend item. This assumes every item
    ''' has at least two cells.
    ''' </summary>
    Private Sub Chart_CustomizeLegend(ByVal sender As Object, ByVal e As CustomizeLegendEventArgs)
        For Each li As LegendItem In e.LegendItems
            With li.Cells
                .Item(0).Margins = New System.Windows.Forms.DataVisualization.Charting.Margins(0, 0, 0, 0)
                .Item(1).Margins = New System.Windows.Forms.DataVisualization.Charting.Margins(0, 0, 0, 0)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Clearing every series first keeps repeated calls from stacking points. The limit curves come
    ''' from an iteration built from the auto-result row when one is given, and from the view
    ''' model's current selections otherwise.
    ''' </summary>
    Private Sub AddFanDSPLimitPlots(Optional ByVal dr As DataRow = Nothing)
        ' Clear out any points from all series.
        For Each srs As Series In Me.FanCurveChart.Series
            srs.Points.Clear()
        Next
        ' Loads the curve table on demand when it is still empty, so the check below normally
        ' finds rows.
        If Me.TUDataDataSet.TUFanDSPCurves.Rows.Count = 0 Then
            Dim fanDSPTA As New TUDataDataSetTableAdapters.TUFanDSPCurvesTableAdapter()
            fanDSPTA.Fill(Me.TUDataDataSet.TUFanDSPCurves)
        End If
        'check for edge case.  we usually load the fan curves on startup but it's possible to select the 
        'filter chart source after first loading the app and required tables are not initially loaded
        If Me.TUDataDataSet.TUFanDSPCurves.Rows.Count > 0 Then
            Dim mdr As TUCalcIteration = Nothing
            If dr IsNot Nothing Then
                mdr = TUCalculatorEx.CreateIterationFromDR(dr)
            Else
                mdr = TUCalculatorEx.CreateIterationFromVM(Me.FloModel, Me.ModelType, Me.HW_NbrRows, Me.SelectedCasingSize, Me.SelectedUnitSize, "")
            End If
            Dim minsort As String = "[CFM] ASC, [DownstreamSP] DESC"
            Dim maxsort As String = "[CFM] ASC, [DownstreamSP] DESC"
            ' "MIN" and "MAX" select the curve type. Both curves use the same sort, ascending by
            ' CFM, so the spline runs left to right.
            Dim dtMin As DataTable = TUCalculatorEx.GetFanCurveLimits(Me.TUDataDataSet.TUFanDSPCurves, mdr, "MIN", minsort)
            Dim dtMax As DataTable = TUCalculatorEx.GetFanCurveLimits(Me.TUDataDataSet.TUFanDSPCurves, mdr, "MAX", maxsort)
            For Each r In dtMin.Rows
                Me.FanCurveChart.Series("MIN_CURVE").Points.Add(
                    New DataPoint(Convert.ToDouble(r("CFM")), Convert.ToDouble(r("DownstreamSP"))))
            Next
            For Each r In dtMax.Rows
                Me.FanCurveChart.Series("MAX_CURVE").Points.Add(
                    New DataPoint(Convert.ToDouble(r("CFM")), Convert.ToDouble(r("DownstreamSP"))))
            Next
            ' A flat line at 0.1 from 0 to 5000 marks the lower limit. Its name contains neither
            ' "CURVE" nor "OPERATING", so ResizeChartToFitPlots leaves it out, and its width of
            ' 5000 does not stretch the X axis.
            Dim iMinDSP As Double = 0.1
            Me.FanCurveChart.Series("LOWER_DSP").Points.Add(New DataPoint(0, iMinDSP))
            Me.FanCurveChart.Series("LOWER_DSP").Points.Add(New DataPoint(5000, iMinDSP))
        End If
    End Sub
    ''' <summary>
    ''' Builds a curve filter from the current selections. A non-numeric HW_NbrRows becomes 0. For
    ''' example, "MIN", casing 3, unit "06", 2 rows and model "M" without bEqualModel give
    ''' "[CurveType] ='MIN' AND [CabinetSize] =3 AND [UnitSizeCode] ='06' AND [HWCRows] =2 AND
    ''' [ModelCode] LIKE '%M%'".
    ''' </summary>
    Private Function GetFanCurveFilter(ByVal strCurveType As String, ByVal bEqualModel As Boolean) As String
        Dim sb As New Text.StringBuilder
        Dim cnr As Integer
        If Not Integer.TryParse(Me.HW_NbrRows, cnr) Then cnr = 0
        sb.Append("[CurveType] ='" & strCurveType & "' AND [CabinetSize] =" & SelectedCasingSize)
        sb.Append(" AND [UnitSizeCode] ='" & SelectedUnitSize & "'")
        sb.Append(" AND [HWCRows] =" & cnr)
        If bEqualModel Then
            sb.Append(" AND [ModelCode] ='" & Me.FloModel & "'")
        Else
            sb.Append(" AND [ModelCode] LIKE '%" & Me.FloModel & "%'")
        End If

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Finds the minimum and maximum X and Y over the CURVE and OPERATING series, then pads them by
    ''' 100 on X and 0.1 on Y, with neither minimum going below 0. For example, X from 300 to 1000
    ''' and Y from 0.2 to 1.5 give an X axis of 200 to 1100 with interval 100 (span 700), and a Y
    ''' axis of 0.1 to 1.6.
    ''' </summary>
    Private Sub ResizeChartToFitPlots()
        Dim fArrX(0 To 1) As Double, fArrY(0 To 1) As Double
        Dim bYMinSet As Boolean = False
        For Each s As Series In Me.FanCurveChart.Series
            If s.Name.Contains("CURVE") OrElse s.Name.Contains("OPERATING") Then
                For i As Integer = 0 To s.Points.Count - 1
                    'Get Min/Max XValue for all series points and put in to fArrX
                    If fArrX(0) = 0 Then
                        'put first value in both
                        fArrX(0) = s.Points(i).XValue
                    End If
                    ' A zero in these slots is taken as not yet set, so the first point's X starts
                    ' both the minimum and the maximum.
                    If fArrX(1) = 0 Then
                        'put first value in both
                        fArrX(1) = s.Points(i).XValue
                    End If
                    'XValue is always length 1 but Yvalue could be length 2 for zone area series
                    fArrX(0) = Math.Min(fArrX(0), s.Points(i).XValue)
                    fArrX(1) = Math.Max(fArrX(1), s.Points(i).XValue)
                    'Get Min/Max YValues for all series points and put in to fArrY
                    For Each yy As Double In s.Points(i).YValues
                        ' The Y minimum uses bYMinSet instead of a zero check, so a real Y value
                        ' of 0 can become the minimum.
                        If Not bYMinSet Then
                            'put first value in both
                            fArrY(0) = yy
                            bYMinSet = True
                        End If
                        If fArrY(1) = 0 Then
                            'put first value in both
                            fArrY(1) = yy
                        End If
                        fArrY(0) = Math.Min(fArrY(0), yy)
                        fArrY(1) = Math.Max(fArrY(1), yy)
                    Next
                Next
            End If
        Next
        'Want 2-4 major gridlines
        If fArrX(0) >= 100 Then
            Me.FanCurveChart.ChartAreas(0).AxisX.Minimum = fArrX(0) - 100
        Else
            Me.FanCurveChart.ChartAreas(0).AxisX.Minimum = 0
        End If
        If fArrY(0) >= 0.1 Then
            Me.FanCurveChart.ChartAreas(0).AxisY.Minimum = fArrY(0) - 0.1
        Else
            Me.FanCurveChart.ChartAreas(0).AxisY.Minimum = 0
        End If
        Me.FanCurveChart.ChartAreas(0).AxisX.Maximum = fArrX(1) + 100
        Me.FanCurveChart.ChartAreas(0).AxisY.Maximum = fArrY(1) + 0.1
        ' The span is measured from the data before padding. For example, 300 to 1200 gives 900,
        ' which is above 800, so gridlines are every 200.
        If (fArrX(1) - fArrX(0)) <= 800 Then
            Me.FanCurveChart.ChartAreas(0).AxisX.Interval = 100
        Else
            Me.FanCurveChart.ChartAreas(0).AxisX.Interval = 200
        End If


    End Sub
    ''' <summary>
    ''' Only messages for the "TU" family reach the processor, with this view model as the target.
    ''' </summary>
    Public Sub DoLineItemOperation(ByVal o As LineItemOperationMessage)
        If o.FamilyType = "TU" Then
            MyLIProcessor.Process(o, Me)
        End If
    End Sub
#End Region

#Region "Legacy Support"
    ''' <summary>
    ''' For each blank FloModel or ProductClass on the schedule row, derives a value from ModelCode
    ''' and writes it to TUMasterSchedule for the line item. The empty entry in the list matches no
    ''' case, so it is skipped. Only non-empty derived values are written, and dr itself is not
    ''' changed.
    ''' </summary>
    Private Sub SetMissingScheduleFields(ByVal dr As DataRow, ByVal LineItemID As Integer)
        Dim sFieldNames() As String = {"FloModel", "ProductClass", ""}
        For Each f As String In sFieldNames
            Dim sValue As String = ""
            Select Case f
                Case Is = "FloModel"
                    If String.IsNullOrEmpty(SafeGet(dr(f), "")) Then
                        sValue = MyModelManager.GetFloModelFromZenrodorModel(SafeGet(dr("ModelCode"), ""), "")
                    End If
                Case Is = "ProductClass"
                    If String.IsNullOrEmpty(SafeGet(dr(f), "")) Then
                        sValue = MyModelManager.GetProductClassFromZenrodorModel(SafeGet(dr("ModelCode"), ""))
                    End If
            End Select
            If Not String.IsNullOrEmpty(sValue) Then
                UpdateTextColumnValue("TUMasterSchedule", f, sValue, LineItemID)
            End If
        Next
    End Sub
    ''' <summary>
    ''' For a SINGLEDUCT product whose UnitSize is set and whose InletSize is "0", moves the
    ''' UnitSize value into InletSize and blanks UnitSize. Both columns are written in one call. For
    ''' example, UnitSize "8" and InletSize "0" become UnitSize "" and InletSize "8".
    ''' </summary>
    Private Sub UpdateOldScheduleFields(ByVal dr As DataRow, ByVal LineItemID As Integer)
        'This sub will check and change the values for UnitSize and InletSize from the old convention to the new one
        Dim colNameDic As New Dictionary(Of String, String)
        ' sColArr is ordered to line up with the column names passed below: index 0 is the key
        ' column and index 1 is its paired column.
        Dim sColArr(1) As String
        colNameDic.Add("UnitSize", "InletSize")
        Dim bShouldUpdate As Boolean
        For Each s As String In colNameDic.Keys.ToArray
            bShouldUpdate = False
            Select Case s
                Case Is = "UnitSize"
                    sColArr(0) = SafeGet(dr(s), "")
                    sColArr(1) = SafeGet(dr(colNameDic(s)), "")
                    Dim modelCode As String = SafeGet(dr("ModelCode"), "")
                    If MyModelManager.FindProductByZenrodorModelCode(modelCode).ModelType = "SINGLEDUCT" Then
                        If Not String.IsNullOrEmpty(sColArr(0)) AndAlso sColArr(1) = "0" Then
                            'for singleduct, inlet size was incorrectly put in unitsize
                            sColArr(1) = sColArr(0)
                            sColArr(0) = ""
                            bShouldUpdate = True
                        End If
                    End If
            End Select
            If bShouldUpdate Then
                UpdateTextColumnValues("TUMasterSchedule",
                                       New String() {s, colNameDic(s)},
                                       sColArr, LineItemID)
            End If
            
        Next
    End Sub
    Private Sub UpdateTextColumnValue(ByVal table As String, ByVal column As String, ByVal newValue As String, ByVal lineID As Integer)
        If lineID > 0 Then
            Try
                ' The Using block disposes the connection even when ExecuteNonQuery throws.
                Using cn As New OleDbConnection(My.Settings.UserDataConnectionString)
                    Dim ustmt As String = String.Format("UPDATE [{0}] SET [{1}] = ?", table, column)
                    ustmt &= " WHERE [ID] =" & CStr(lineID)
                    Dim custCmd As New OleDbCommand(ustmt, cn)
                    custCmd.Parameters.AddWithValue("@NewValue", newValue)
                    custCmd.Connection.Open()
                    custCmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region

End Class
