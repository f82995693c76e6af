' Draws an octave-band sound chart for the current row of the output grid, passes line-item
' messages on, writes single column values back to the user data database, and holds the bindable
' properties of the GRD schedule item. GenerateChart builds the chart and its NC curves once, from
' GRDDataSet.NC_Curves. Each later call refills only the Lw and Lp series from the current row's
' OB2 to OB7 columns, where Lp is Lw minus the matching AttArray entry. Row_Selected redraws only
' while the chart is visible, and the PostPaint handler writes each NC curve's number at its last
' point. Most input setters set WasModified, which raises CanSaveItemToSchedule, and a few setters
' pass the value through FormatInputValue first.
Imports SpreadsheetGear
Imports SpreadsheetGear.Advanced.Cells
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Media.Imaging
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase
    Implements System.ComponentModel.IDataErrorInfo, IScheduleItem, IMessageReceiver

#Region "Chart"

    ''' <summary>
    ''' Returns early when there is no view or no current row, so the chart keeps whatever it last
    ''' showed. The Chart object and its NC curves are built only on the first call. Later calls
    ''' only clear and refill the Lw and Lp series, so the NC points are read from the dataset once
    ''' for the chart's lifetime.
    ''' </summary>
    Private Sub GenerateChart()
        If (GRDOutputViewSource.View Is Nothing OrElse GRDOutputViewSource.View.CurrentItem Is Nothing) Then Return

        ' Create the chart the first time, otherwise just update the lines.
        If SoundDataChart Is Nothing Then
            ' Generate base data chart for the first time.
            SoundDataChart = New Chart

            ' Create chart area and legend.
            Dim chartArea As New ChartArea
            ' The area's name "NC Plot" is also the area name the PostPaint handler passes to
            ' GetPositionFromAxis, so the two must change together.
            SoundDataChart.ChartAreas.Add(chartArea)
            chartArea.Name = "NC Plot"
            SoundDataChart.Titles.Add("NC Plot")
            chartArea.AxisX.Title = "Octave Band"
            chartArea.AxisY.Title = "Sound Level (dB)"
            ' The X range 2 to 7 matches the octave numbers plotted below, which come from columns
            ' OB2 through OB7. Y starts at 10 with a grid every 10 dB and has no maximum, so it
            ' scales to the highest point.
            chartArea.AxisX.Minimum = 2
            chartArea.AxisX.Maximum = 7
            chartArea.AxisY.Minimum = 10
            chartArea.AxisY.Interval = 10

            SoundDataChart.Legends.Add("My Legend")

            ' Set chart size
            SoundDataChart.Location = New System.Drawing.Point(0, 0)
            SoundDataChart.Size = New System.Drawing.Size(560, 360)

            ' Create Series for each NC line
            Dim NcLevels() As String = {"NC15", "NC20", "NC25", "NC30", "NC35", "NC40", "NC45", "NC50", "NC55", "NC60", "NC65"}
            ' These names must exactly match the NCLevel values in NC_Curves, because each curve
            ' point is added to the series looked up by that value.
            For Each itm As String In NcLevels
                SoundDataChart.Series.Add(itm)
            Next

            ' Configure each Series
            For Each itm As String In NcLevels
                ' Only NC15 appears in the legend, labelled "NC Curves", so the eleven blue curves
                ' show as a single legend entry. The rest are identified by the numbers that
                ' PostPaint draws.
                If itm = ("NC15") Then
                    SoundDataChart.Series(itm).LegendText = "NC Curves"
                Else
                    SoundDataChart.Series(itm).IsVisibleInLegend = False
                End If
                SoundDataChart.Series(itm).Color = System.Drawing.Color.Blue
                SoundDataChart.Series(itm).ToolTip = "#VALY, #VALX" ' 1st argument is value for y, 2nd is value for x
                SoundDataChart.Series(itm).ChartType = SeriesChartType.Spline
            Next

            ' Add NC curve point data to the chart
            Dim xCo As Double
            Dim yCo As Double
            ' Each NC_Curves row adds one point to the series named by its NCLevel, and the XCo
            ' and YCo values are converted to Double through late binding. Points go in table
            ' order, so the last row of each level decides where that curve's label is drawn.
            For Each row In GRDDataSet.NC_Curves.Rows
                xCo = row("XCo")
                yCo = row("YCo")
                SoundDataChart.Series.Item(row("NCLevel")).Points.Add(New DataPoint(xCo, yCo))
            Next

            ' Create Sound Power Level Series
            SoundDataChart.Series.Add("Sound Power (Lw)")
            SoundDataChart.Series("Sound Power (Lw)").ChartType = SeriesChartType.Spline
            SoundDataChart.Series("Sound Power (Lw)").ToolTip = "#VALY, #VALX"
            SoundDataChart.Series("Sound Power (Lw)").Color = System.Drawing.Color.Red

            ' Create Pressure Level Series
            SoundDataChart.Series.Add("Sound Pressure (Lp)")
            SoundDataChart.Series("Sound Pressure (Lp)").ChartType = SeriesChartType.Spline
            SoundDataChart.Series("Sound Pressure (Lp)").ToolTip = "#VALY, #VALX"
            SoundDataChart.Series("Sound Pressure (Lp)").Color = System.Drawing.Color.Orange
        End If

        ' Update the selected row Series
        SoundDataChart.Series("Sound Power (Lw)").Points.Clear()
        Dim visibleOctaves() As Integer = {2, 3, 4, 5, 6, 7}
        For Each oct As Integer In visibleOctaves
            SoundDataChart.Series("Sound Power (Lw)").Points.AddXY(oct, GRDOutputViewSource.View.CurrentItem("OB" & oct))
        Next

        Dim ob As String
        SoundDataChart.Series("Sound Pressure (Lp)").Points.Clear()
        ' Lp skips octaves whose column is DBNull. AttArray index 0 belongs to octave 2, so with
        ' OB4 = 45 and AttArray(2) = 8 the point is (4, 37). When AttArray has fewer than six
        ' entries, the higher octaves get no Lp point. With four entries, for example, only
        ' octaves 2 to 5 are plotted.
        For Each oct As Integer In visibleOctaves
            ob = "OB" & oct
            If GRDOutputViewSource.View.CurrentItem(ob) IsNot DBNull.Value Then
                Dim index As Integer = oct - 2
                ' Ensure the index is valid vs the attenuation array
                If index >= 0 AndAlso index < AttArray.Count Then
                    SoundDataChart.Series("Sound Pressure (Lp)").Points.AddXY(oct, GRDOutputViewSource.View.CurrentItem(ob) - AttArray(index))
                End If
            End If
        Next

        ' Have the UI pick up the changes.
        RaisePropertyChanged("SoundDataChart")

    End Sub

    ''' <summary>
    ''' A selection made while the chart is hidden does not regenerate it; showing the chart
    ''' (SoundChartVisibility) draws the row that is current then.
    ''' </summary>
    Private Sub Row_Selected(sender As Object, e As EventArgs)
#If Not SILVERLIGHT Then
        ' Only regenerate chart if it is visible. 0 = visible.
        If SoundChartVisibility = Visibility.Visible Then GenerateChart()
#End If
    End Sub

    ''' <summary>
    ''' Runs after each chart element is painted. Only series whose name starts with "NC" are
    ''' labelled, so the Lw and Lp series get no text. Each NC curve shows its number just above its
    ''' final point. For example, "NC40" gets "40" 8 pixels above its last point, and NC65 also gets
    ''' a bold "NC" 20 pixels higher as a heading over the column of numbers.
    ''' </summary>
    Private Sub _SoundDataChart_PostPaint(sender As Object, e As ChartPaintEventArgs) Handles _SoundDataChart.PostPaint
        If TypeOf e.ChartElement Is Series Then
            Dim ser As Series = DirectCast(e.ChartElement, Series)
            If ser IsNot Nothing AndAlso ser.Name.IndexOf("NC") = 0 Then
                Dim G As System.Drawing.Graphics = e.ChartGraphics.Graphics
                Dim pos As New System.Drawing.PointF()
                ' Expects every NC series to have received at least one point from NC_Curves,
                ' because it reads the point at Count - 1.
                With ser.Points(ser.Points.Count - 1)
                    ' Get position of last point in the series
                    pos.X = CType(e.ChartGraphics.GetPositionFromAxis("NC Plot", AxisName.X, .XValue), Single)
                    pos.Y = CType(e.ChartGraphics.GetPositionFromAxis("NC Plot", AxisName.Y, .YValues(0)), Single)
                End With
                ' GetPositionFromAxis gives coordinates relative to the chart, and
                ' GetAbsolutePoint turns them into pixels for the Graphics drawing calls.
                pos = e.ChartGraphics.GetAbsolutePoint(pos)
                ' Offset the text by -8 in the Y direction
                pos.Y -= 8
                ' Replace strips the prefix, so "NC40" is drawn as "40". A new Font is created on
                ' each paint.
                G.DrawString(ser.Name.Replace("NC", ""), New System.Drawing.Font("Sans Serif", 10), System.Drawing.Brushes.Black, pos)
                If ser.Name = "NC65" Then
                    ' Include "NC" for the first entry.
                    pos.Y -= 20
                    G.DrawString("NC", New System.Drawing.Font("Sans Serif", 10, System.Drawing.FontStyle.Bold), System.Drawing.Brushes.Black, pos)
                End If
            End If
        End If
    End Sub

#End Region

#Region "IMessageReceiver"

    ''' <summary>
    ''' Only messages whose FamilyType is exactly "GRD" reach MyLIProcessor, together with this view
    ''' model. All other messages are ignored.
    ''' </summary>
    Public Sub DoLineItemOperation(o As LineItemOperationMessage)
        If (o.FamilyType = "GRD") Then MyLIProcessor.Process(o, Me)
    End Sub

#End Region

#Region "IScheduleItem"

#Region "Table Updates"

    ''' <summary>
    ''' Fills only empty fields. When FloModel or ProductClass is empty in the row, a value is
    ''' derived from ModelCode through MyModelManager (FloModel also uses UnitApplication) and
    ''' written to GRDMasterSchedule for LineItemID. The DataRow itself is not changed, and a field
    ''' that already has a value is never overwritten.
    ''' </summary>
    Private Sub SetMissingScheduleFields(dr As DataRow, LineItemID As Integer)
        ' Only the family code is absolutely required to open the file. Therefore during a Save As... operation, if a
        ' line item is saved by an older version of the software which did not save a critical item like product class
        ' or flo model, this will be used to amend the master list table to let the user know this flo model or 
        ' product class is not found and to update the software

        For Each key As String In {"FloModel", "ProductClass"}
            ' val is reset on each pass, so a FloModel derived in the first pass cannot be written
            ' as the ProductClass in the second.
            Dim val As String = ""
            Select Case key
                Case "FloModel"
                    If String.IsNullOrEmpty(SafeGet(dr(key), "")) Then val = MyModelManager.GetFloModelFromZenrodorModel(SafeGet(dr("ModelCode"), ""), SafeGet(dr("UnitApplication"), ""))
                Case "ProductClass"
                    If String.IsNullOrEmpty(SafeGet(dr(key), "")) Then val = MyModelManager.GetProductClassFromZenrodorModel(SafeGet(dr("ModelCode"), ""))
            End Select
            ' An empty derived value means the model could not be mapped, so nothing is written
            ' for that key.
            If Not String.IsNullOrEmpty(val) Then UpdateTextColumnValue("GRDMasterSchedule", key, val, LineItemID)
        Next
    End Sub

    ''' <summary>
    ''' The table and column names are placed into the SQL text inside brackets. The value goes in
    ''' as a positional OleDb parameter that fills the "?", and Nothing becomes an empty string. A
    ''' lineID of zero or less does nothing. Any failure, from opening the connection to running the
    ''' update, is swallowed, so the caller cannot tell whether a row changed. The Using block
    ''' closes the connection either way.
    ''' </summary>
    Private Sub UpdateTextColumnValue(table As String, column As String, newValue As String, lineID As Integer)
        If lineID > 0 Then
            Try
                Using outerConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
                    Dim ColValUpdateQuery As String = String.Format("UPDATE [{0}] SET [{1}] = ?", table, column)
                    ColValUpdateQuery = ColValUpdateQuery & " WHERE [ID] =" & lineID
                    Dim ColValUpdateCmd As New OleDbCommand(ColValUpdateQuery, outerConnection)
                    ColValUpdateCmd.Parameters.AddWithValue("@NewValue", If(newValue, ""))
                    ColValUpdateCmd.Connection.Open()
                    ColValUpdateCmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                ' Ignore errors here
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The integer is written straight into the SQL text, which is workable because an Integer's
    ''' text form has no decimal or group separator. Like the text version, it skips non-positive
    ''' IDs and swallows errors.
    ''' </summary>
    Private Sub UpdateIntegerColumnValue(table As String, column As String, newValue As Integer, lineID As Integer)
        ' Let's update the value in the table (if we can!)
        If lineID > 0 Then
            Try
                Using outerConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
                    Dim ColValUpdateQuery As String = String.Format("UPDATE [{0}] SET [{1}] = {2}", table, column, newValue)
                    ColValUpdateQuery = ColValUpdateQuery & " WHERE [ID] =" & lineID
                    Dim ColValUpdateCmd As New OleDbCommand(ColValUpdateQuery, outerConnection)
                    ColValUpdateCmd.Connection.Open()
                    ColValUpdateCmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                ' Ignore errors here
            End Try
        End If
    End Sub

    Private Sub UpdateDblColumnValue(table As String, column As String, newValue As Double, lineID As Integer)
        ' Let's update the value in the table (if we can!)
        If lineID > 0 Then
            Try
                Using outerConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
                    ' Formatting with InvariantCulture writes 2.5 as "2.5". Under a culture that
                    ' uses comma decimals it would otherwise become "2,5", which is not a valid
                    ' number in the SQL.
                    Dim ColValUpdateQuery As String = String.Format(System.Globalization.CultureInfo.InvariantCulture, "UPDATE [{0}] SET [{1}] = {2}", table, column, newValue)
                    ColValUpdateQuery = ColValUpdateQuery & " WHERE [ID] =" & lineID
                    Dim ColValUpdateCmd As New OleDbCommand(ColValUpdateQuery, outerConnection)
                    ColValUpdateCmd.Connection.Open()
                    ColValUpdateCmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                ' Ignore errors for now
            End Try
        End If
    End Sub

#End Region

    Public Sub DoSaveAutoResults(msg As SaveCalcResultsMessage) Implements IScheduleItem.DoSaveAutoResults
    End Sub

    Public Property GRDImageSource() As BitmapImage
        Get
            Return _GRDImageSource
        End Get
        Set(value As BitmapImage)
            _GRDImageSource = value
            RaisePropertyChanged("GRDImageSource")
        End Set
    End Property

    Public Property ViewSchedule() As Boolean
        Get
            Return _ViewSchedule
        End Get
        Set(value As Boolean)
            If _ViewSchedule = value Then Return
            _ViewSchedule = value
            RaisePropertyChanged("ViewSchedule")
        End Set
    End Property

    Public Property OpenScheduleMenu() As Boolean
        Get
            Return _OpenScheduleMenu
        End Get
        Set(value As Boolean)
            If _OpenScheduleMenu = value Then Return
            _OpenScheduleMenu = value
            RaisePropertyChanged("OpenScheduleMenu")
        End Set
    End Property

    Public Property CalcOutput() As dsCalcOutput
        Get
            Return _CalcOutput
        End Get
        Set(value As dsCalcOutput)
            _CalcOutput = value
            RaisePropertyChanged("CalcOutput")
        End Set
    End Property

    Public Property GRDOutputViewSource As CollectionViewSource
        Get
            Return _GRDoutputViewSource
        End Get
        Set(value As CollectionViewSource)
            _GRDoutputViewSource = value
            RaisePropertyChanged("GRDOutputViewSource")
        End Set
    End Property

    Public Property ModelViewSource() As CollectionViewSource
        Get
            Return _ModelViewSource
        End Get
        Set(value As CollectionViewSource)
            _ModelViewSource = value
            RaisePropertyChanged("ModelViewSource")
        End Set
    End Property

    Public Property DeflectionAngleViewSource() As CollectionViewSource
        Get
            Return _DeflectionAngleViewSource
        End Get
        Set(value As CollectionViewSource)
            _DeflectionAngleViewSource = value
            RaisePropertyChanged("DeflectionAngleViewSource")
        End Set
    End Property

    ' These are options generic to all units, such as 0-Way or 4-way deflection.
    Public Property GenericOptions() As Dictionary(Of String, String)
        Get
            Return _GenericOptions
        End Get
        Set(value As Dictionary(Of String, String))
            ' This is a reference comparison, so assigning a different dictionary with the same
            ' entries still replaces the field and notifies.
            If (value Is _GenericOptions) Then Return
            _GenericOptions = value
            RaisePropertyChanged("GenericOptions")
        End Set
    End Property

    ''' <summary>
    ''' Computed on every read. With no output rows it asks for airflow input. With rows but no
    ''' current item it asks for a selection. Otherwise it returns an empty string. Source is read
    ''' late-bound and must expose Rows.
    ''' </summary>
    Public ReadOnly Property HelpMessage() As String
        Get
            Dim result As String = ""
            If GRDOutputViewSource.Source.Rows.Count = 0 Then
                result = "Enter a Min Airflow and Max Airflow and click <Calculate>"
            ElseIf GRDOutputViewSource.View.CurrentItem Is Nothing Then
                result = "Select row(s) in the output grid and click <Save To Schedule> to save them."
            End If
            Return result
        End Get
    End Property

    Public Property InfoMsgTextVisibility() As Visibility
        Get
            Return _InfoMsgTextVisibility
        End Get
        Set(value As Visibility)
            If _InfoMsgTextVisibility = value Then Return
            _InfoMsgTextVisibility = value
            RaisePropertyChanged("InfoMsgTextVisibility")
        End Set
    End Property

    ''' <summary>
    ''' Setting the text also drives its visibility. Nothing or an empty string collapses the
    ''' message, and any other text shows it. InfoMsgText notifies on every set, even when the value
    ''' is unchanged.
    ''' </summary>
    Public Property InfoMsgText() As String
        Get
            Return _InfoMsgText
        End Get
        Set(ByVal value As String)
            _InfoMsgText = value
            RaisePropertyChanged("InfoMsgText")
            If String.IsNullOrEmpty(value) Then
                InfoMsgTextVisibility = Visibility.Collapsed
            Else
                InfoMsgTextVisibility = Visibility.Visible
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the value without raising a change notification, so bindings are not told when it
    ''' changes.
    ''' </summary>
    Public Property ImportFlag() As Boolean
        Get
            Return _ImportFlag
        End Get
        Set(value As Boolean)
            If (Not (_ImportFlag = value)) Then
                _ImportFlag = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ConfigString, ConfigVersion and SavedConfigVersion store their values without notifying the
    ''' UI.
    ''' </summary>
    Public Property ConfigString() As String Implements IScheduleItem.ConfigString
        Get
            Return m_ConfigString
        End Get
        Set(value As String)
            If (Not (value = m_ConfigString)) Then
                m_ConfigString = value
            End If
        End Set
    End Property

    Public Property ConfigVersion() As Double Implements IScheduleItem.ConfigVersion
        Get
            Return m_ConfigVersion
        End Get
        Set(value As Double)
            If (Not (value = m_ConfigVersion)) Then
                m_ConfigVersion = value
            End If
        End Set
    End Property

    Public Property SavedConfigVersion() As Double Implements IScheduleItem.SavedConfigVersion
        Get
            Return _SavedConfigVersion
        End Get
        Set(value As Double)
            If (Not (value = _SavedConfigVersion)) Then
                _SavedConfigVersion = value
            End If
        End Set
    End Property

    Public Property Location() As String Implements IScheduleItem.Location
        Get
            Return _Location
        End Get
        Set(value As String)
            If (value = _Location) Then Return
            _Location = value
            RaisePropertyChanged("Location")
        End Set
    End Property

    Public Property Tag() As String Implements IScheduleItem.Tag
        Get
            Return _Tag
        End Get
        Set(value As String)
            If (value = _Tag) Then Return
            _Tag = value
            RaisePropertyChanged("Tag")
        End Set
    End Property

    Public Property Qty() As Integer Implements IScheduleItem.Qty
        Get
            Return _Qty
        End Get
        Set(value As Integer)
            If (value = _Qty) Then Return
            _Qty = value
            RaisePropertyChanged("Qty")
        End Set
    End Property

    Public Property LineNumber() As String Implements IScheduleItem.LineNumber
        Get
            Return _LineNumber
        End Get
        Set(value As String)
            If (value = _LineNumber) Then Return
            _LineNumber = value
            RaisePropertyChanged("LineNumber")
        End Set
    End Property

    'Application Attributes
    Public Property ModelDescExtended() As String
        Get
            Return _ModelDescExtended
        End Get
        Set(value As String)
            If (_ModelDescExtended = value) Then Return
            _ModelDescExtended = value
            RaisePropertyChanged("ModelDescExtended")
        End Set
    End Property

    Public Property ModelDescShort() As String Implements IScheduleItem.ModelDescShort
        Get
            Return _ModelDescShort
        End Get
        Set(value As String)
            ' Don't need to raise property changed as this is just to remember the short description.
            _ModelDescShort = value
        End Set
    End Property

    Public Property FloModel() As String Implements IScheduleItem.FloModel
        Get
            Return _FloModel
        End Get
        Set(value As String)
            ' After notifying, this setter also derives ZenrodorModel from the new FloModel. It then
            ' sets CurrentFloModels(1) from ModelViewSource rather than from the new value, so
            ' ModelViewSource should already point at the matching model.
            If (_FloModel = value) Then Return
            _FloModel = value
            RaisePropertyChanged("FloModel")

            ' Let's set corresponding ZenrodorModel
            ZenrodorModel = MyModelManager.GetZenrodorModelFromFloModel(Me.FloModel)
            ' The model ID comes from the current position of ModelViewSource, not from value.
            CurrentFloModels(1) = ModelManager.GetModelID(ModelViewSource)
        End Set
    End Property

    ' Currently used for selection of Core pattern and base flange selections
    Public Property ZenrodorModel() As String Implements IScheduleItem.ZenrodorModel
        Get
            Return _ZenrodorModel
        End Get
        Set(value As String)
            ' ZenrodorModel is also assigned by the FloModel setter, and this setter raises no
            ' change notification.
            _ZenrodorModel = value
        End Set
    End Property

    ''' <summary>
    ''' Always stores the value and never notifies.
    ''' </summary>
    Public Property ModelType() As String Implements IScheduleItem.ModelType
        Get
            Return _ModelType
        End Get
        Set(value As String)
            _ModelType = value
        End Set
    End Property

    ''' <summary>
    ''' ProductClass and FamilyCode skip equal values and raise no change notification.
    ''' </summary>
    Public Property ProductClass() As String Implements IScheduleItem.ProductClass
        Get
            Return _ProductClass
        End Get
        Set(value As String)
            If (_ProductClass = value) Then Return
            _ProductClass = value
        End Set
    End Property

    Public Property FamilyCode() As String Implements IScheduleItem.FamilyCode
        Get
            Return _FamilyCode
        End Get
        Set(value As String)
            If (_FamilyCode = value) Then Return
            _FamilyCode = value
        End Set
    End Property

    ''' <summary>
    ''' Only a real change raises a notification, and what it raises is "CanSaveItemToSchedule", not
    ''' "WasModified". Each input setter below sets it to True after raising its own notification.
    ''' </summary>
    Public Property WasModified() As Boolean Implements IScheduleItem.WasModified
        Get
            Return m_bModified
        End Get
        Set(value As Boolean)
            If (Not (m_bModified = value)) Then
                m_bModified = value
                RaisePropertyChanged("CanSaveItemToSchedule")
            End If
        End Set
    End Property

    Public Property CelsiusOrFarenheitSymbol() As String
        Get
            Return _CelsiusOrFarenheitSymbol
        End Get
        Set(value As String)
            If (_CelsiusOrFarenheitSymbol = value) Then Return
            _CelsiusOrFarenheitSymbol = value
            RaisePropertyChanged("CelsiusOrFarenheitSymbol")
        End Set
    End Property

    Public Property SelectedAirTemp() As String
        Get
            Return _SelectedAirTemp
        End Get
        Set(value As String)
            If (_SelectedAirTemp = value) Then Return
            _SelectedAirTemp = value
            RaisePropertyChanged("SelectedAirTemp")
        End Set
    End Property

    ''' <summary>
    ''' Like ModelType, this property changes silently, with no change notification.
    ''' </summary>
    Public Property PressureCalcType() As String
        Get
            Return _PressureCalcType
        End Get
        Set(value As String)
            If (_PressureCalcType = value) Then Return
            _PressureCalcType = value
        End Set
    End Property

    Public Property InputStackPanel() As StackPanel
        Get
            Return _InputStackPanel
        End Get
        Set(value As StackPanel)
            _InputStackPanel = value
            RaisePropertyChanged("InputStackPanel")
        End Set
    End Property

    '----- Properties Input GRD vs. Import -----

    Public Property InvalidPNPanelVisibility() As Visibility
        Get
            Return _InvalidPNPanelVisibility
        End Get
        Set(value As Visibility)
            If _InvalidPNPanelVisibility = value Then Return
            _InvalidPNPanelVisibility = value
            RaisePropertyChanged("InvalidPNPanelVisibility")
        End Set
    End Property

    ''' <summary>
    ''' The equality test compares the incoming text with the stored text. When CanFormatValue
    ''' allows it for "INLETDIAMETER", the stored text is FormatInputValue's result rather than the
    ''' raw input. The setter then notifies and marks the item modified.
    ''' </summary>
    Public Property InletDiameter() As String
        Get
            Return _InletDiameter
        End Get
        Set(value As String)
            If _InletDiameter = value Then Return

            If CanFormatValue("INLETDIAMETER") Then
                _InletDiameter = FormatInputValue(value, "InletDiameter", True)
            Else
                _InletDiameter = value
            End If

            RaisePropertyChanged("InletDiameter")
            WasModified = True
        End Set
    End Property

    Public Property DuctSize() As String
        Get
            Return _DuctSize
        End Get
        Set(value As String)
            If _DuctSize = value Then Return

            If CanFormatValue("DUCTSIZE") Then
                _DuctSize = FormatInputValue(value, "DuctSize", True)
            Else
                _DuctSize = value
            End If
            RaisePropertyChanged("DuctSize")
            WasModified = True
        End Set
    End Property

    Public Property CorePattern() As String
        Get
            Return _CorePattern
        End Get
        Set(value As String)
            If _CorePattern = value Then Return
            _CorePattern = value
            RaisePropertyChanged("CorePattern")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' HandleFaceSizeChanged runs after the field is updated and before FaceSize notifies. It
    ''' therefore sees the new value, and anything it triggers happens before the FaceSize
    ''' notification and before WasModified is set.
    ''' </summary>
    Public Property FaceSize() As String
        Get
            Return _FaceSize
        End Get
        Set(value As String)
            If _FaceSize = value Then Return
            _FaceSize = value
            HandleFaceSizeChanged()

            RaisePropertyChanged("FaceSize")
            WasModified = True
        End Set
    End Property

    Public Property HasOBDamper() As Boolean
        Get
            Return _HasOBDamper
        End Get
        Set(value As Boolean)
            If _HasOBDamper = value Then Return
            _HasOBDamper = value
            RaisePropertyChanged("HasOBDamper")
            WasModified = True
        End Set
    End Property

    Public Property HasTRV() As Boolean
        Get
            Return _HasTRV
        End Get
        Set(value As Boolean)
            If _HasTRV = value Then Return
            _HasTRV = value
            RaisePropertyChanged("HasTRV")
            WasModified = True
        End Set
    End Property

    Public Property HasPrDeflector() As Boolean
        Get
            Return _HasPrDeflector
        End Get
        Set(value As Boolean)
            If _HasPrDeflector = value Then Return
            _HasPrDeflector = value
            RaisePropertyChanged("HasPrDeflector")
            WasModified = True
        End Set
    End Property

    Public Property DeflAngleCore() As String
        Get
            Return _DeflAngleCore
        End Get
        Set(value As String)
            If _DeflAngleCore = value Then Return
            _DeflAngleCore = value
            RaisePropertyChanged("DeflAngleCore")
            WasModified = True
        End Set
    End Property

    Public Property DeflAngleLvr() As String
        Get
            Return _DeflAngleLvr
        End Get
        Set(value As String)
            If _DeflAngleLvr = value Then Return
            _DeflAngleLvr = value
            RaisePropertyChanged("DeflAngleLvr")
            WasModified = True
        End Set
    End Property

    Public Property DeflType() As String
        Get
            Return _DeflType
        End Get
        Set(value As String)
            If _DeflType = value Then Return
            _DeflType = value
            RaisePropertyChanged("DeflType")
            WasModified = True
        End Set
    End Property

    Public Property LvrSpacing() As String
        Get
            Return _LvrSpacing
        End Get
        Set(value As String)
            If _LvrSpacing = value Then Return
            _LvrSpacing = value
            RaisePropertyChanged("LvrSpacing")
            WasModified = True
        End Set
    End Property

    Public Property ExtraInputParam1() As String
        Get
            Return _ExtraInputParam1
        End Get
        Set(value As String)
            If _ExtraInputParam1 = value Then Return
            _ExtraInputParam1 = value
            RaisePropertyChanged("ExtraInputParam1")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' CanFormatValue takes the upper-case key "WIDTH", while FormatInputValue takes "Width". The
    ''' same pairing is used for Height, DuctSize, InletDiameter and ActiveLength.
    ''' </summary>
    Public Property Width() As String
        Get
            Return _Width
        End Get
        Set(value As String)
            If _Width = value Then Return

            If CanFormatValue("WIDTH") Then
                _Width = FormatInputValue(value, "Width", True)
            Else
                _Width = value
            End If

            RaisePropertyChanged("Width")

            ' For "3PD" modules Width and Height are related (Vbox vs Vcross). When width changes 
            ' we need to notify the UI of the change to the height too. The Height setter will
            ' do likewise for the width.
            If (FloModel = "3PD") Then RaisePropertyChanged("Height")

            WasModified = True
        End Set
    End Property

    Public Property Height() As String
        Get
            Return _Height
        End Get
        Set(value As String)
            If _Height = value Then Return

            If CanFormatValue("HEIGHT") Then
                _Height = FormatInputValue(value, "Height", True)
            Else
                _Height = value
            End If

            RaisePropertyChanged("Height")

            ' For "3PD" modules Width and Height are related (Vbox vs Vcross). When height changes 
            ' we need to notify the UI of the change to the Width too. The Width setter will
            ' do likewise for the height.
            If (FloModel = "3PD") Then RaisePropertyChanged("Width")
            WasModified = True
        End Set
    End Property

    Public Property CeilingType() As String
        Get
            Return _CeilingType
        End Get
        Set(value As String)
            If _CeilingType = value Then Return
            _CeilingType = value
            RaisePropertyChanged("CeilingType")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' Unlike InletDiameter, the plenum inlet size is stored exactly as entered.
    ''' </summary>
    Public Property PlenInletSize() As String
        Get
            Return _PlenInletSize
        End Get
        Set(value As String)
            If _PlenInletSize = value Then Return

            _PlenInletSize = value
            RaisePropertyChanged("PlenInletSize")
            WasModified = True
        End Set
    End Property

    Public Property SlotWidth() As String
        Get
            Return _SlotWidth
        End Get
        Set(value As String)
            If _SlotWidth = value Then Return
            _SlotWidth = value
            RaisePropertyChanged("SlotWidth")
            WasModified = True
        End Set
    End Property

    Public Property SlotNumber() As String
        Get
            Return _SlotNumber
        End Get
        Set(value As String)
            If _SlotNumber = value Then Return
            _SlotNumber = value
            RaisePropertyChanged("SlotNumber")
            WasModified = True
        End Set
    End Property

    Public Property SlotsDir1() As String
        Get
            Return _SlotsDir1
        End Get
        Set(value As String)
            If _SlotsDir1 = value Then Return
            _SlotsDir1 = value
            RaisePropertyChanged("SlotsDir1")
            WasModified = True
        End Set
    End Property

    Public Property SlotsDir2() As String
        Get
            Return _SlotsDir2
        End Get
        Set(value As String)
            If _SlotsDir2 = value Then Return
            _SlotsDir2 = value
            RaisePropertyChanged("SlotsDir2")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' Follows the same format-then-notify steps as Width, with keys "ACTIVELENGTH" and
    ''' "ActiveLength", and then marks the item modified.
    ''' </summary>
    Public Property ActiveLength() As String
        Get
            Return _ActiveLength
        End Get
        Set(value As String)

            If _ActiveLength = value Then Return

            If CanFormatValue("ACTIVELENGTH") Then
                _ActiveLength = FormatInputValue(value, "ActiveLength", True)
            Else
                _ActiveLength = value
            End If

            RaisePropertyChanged("ActiveLength")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' TempDiff is kept as the entered text and not formatted. Any setting that changes it marks
    ''' the item modified.
    ''' </summary>
    Public Property TempDiff() As String
        Get
            Return _TempDiff
        End Get
        Set(value As String)
            If _TempDiff = value Then Return
            _TempDiff = value
            RaisePropertyChanged("TempDiff")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' The last input setter follows the common pattern: an equal value returns early, and a new
    ''' value is stored, notified and marks the item modified.
    ''' </summary>
    Public Property JetType() As String
        Get
            Return _JetType
        End Get
        Set(value As String)
            If _JetType = value Then Return
            _JetType = value
            RaisePropertyChanged("JetType")
            WasModified = True
        End Set
    End Property

#End Region

End Class
