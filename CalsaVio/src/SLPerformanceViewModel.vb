' Drives the editing screen for one silencer line item. It loads the model and lookup tables into
' memory, builds the input controls for the selected model from field-definition rows, validates
' entries through IDataErrorInfo, runs SilencerCalculator into an output grid, and writes the
' selected output row to the SLMasterSchedule table. The current item of ModelViewSource is the
' shared anchor: model properties, the input panel, option lookups and the FLOConfig string all
' come from that row. Saved items arrive through messenger messages and pass through DoLoad, which
' positions the model view, rebuilds the panel and then re-applies the saved option codes.
' WasModified links editing to saving: any input change sets it, a finished calculation or a row
' pick clears it, and saving is refused while it is set, while LineNumber "*" marks an unsaved
' item so that a save inserts it.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports GalaSoft.MvvmLight.Messaging


''' <summary>
''' Acts as a messenger recipient, as the provider of validation text for bindings that validate on
''' data errors, and as a schedule item whose DoSave and DoCalculations are reached through
''' IScheduleItem as well as through the relay commands.
''' </summary>
Public Class SLPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements IMessageReceiver


#Region "Member Declarations"

    ''' <summary>
    ''' Starts True and is not changed anywhere in this class.
    ''' </summary>
    Public Property CanMakeNewLineItem As Boolean = True
    ''' <summary>
    ''' Created at the end of the constructor; SetupSaveCommandParameters calls it on every save to
    ''' rebuild ConfigString from the current screen values.
    ''' </summary>
    Private ConfigMaker As ConfigStringMaker
    Private SelectedModelHistory As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Held in a field so DoLoad can remove and re-add the very same delegate; RemoveHandler only
    ''' detaches a delegate equal to the one that was added, and a fresh lambda would not match.
    ''' </summary>
    Private lmbModelChanged As EventHandler
    ''' <summary>
    ''' Snapshot of option name/value pairs taken by RecordProductConfiguration when the model
    ''' changes and replayed by LoadProductConfiguration after the new panel is built, so options
    ''' shared by both models keep their values. Cleared when a new project resets the screen.
    ''' </summary>
    Private ProductConfiguration As List(Of SelectedOption)

    ''' <summary>
    ''' Written by the AreAllFieldsValid getter on every read, so it only caches the last answer.
    ''' </summary>
    Public _AreAllFieldsValid As Boolean
    Private WidthStackPanel As StackPanel
    Private HeightStackPanel As StackPanel
    Private ExtraInput1StackPanel As StackPanel

    ''' <summary>
    ''' cboWidth and cboHeight are filled by AddDefaultCboEventHandlers when a Width or Height combo
    ''' is built, and SetProperty uses them to move the combo selection to a loaded code.
    ''' InitializeInputParameters sets these references back to Nothing before each rebuild.
    ''' </summary>
    Private cboWidth As ComboBox
    Private cboHeight As ComboBox
    ''' <summary>
    ''' No code in this class assigns a control to cboLength1, cboLength2, cboCapacity or
    ''' cboFlowDirection, so SetProperty's SelectComboOptionByCode calls for them stop at the
    ''' Nothing check and only the bound property changes.
    ''' </summary>
    Private cboLength1 As ComboBox
    Private cboLength2 As ComboBox
    Private cboCapacity As ComboBox
    Private cboFlowDirection As ComboBox
    Private cboCorePattern As ComboBox
    Private cboExtraInput As ComboBox
    Private cboInletDiameter As ComboBox
    Private cboDuctSize As ComboBox
    Private cboFaceSize As ComboBox
    Private cboFaceDrop As ComboBox
    Private cboCeilingType As ComboBox
    Private cboDeflectionType As ComboBox
    Private cboDeflAngleCore As ComboBox
    Private cboDeflAngleLvr As ComboBox


#End Region ' Member Declarations

#Region "Constructors"

    ''' <summary>
    ''' Order matters here. The output grid must exist before anything reads GRDOutputViewSource.
    ''' FillProductTables must run before the filter, because the filter selects from ModelsTable.
    ''' The CurrentChanged handler is attached only after the view source has its rows.
    ''' </summary>
    Public Sub New()
        RegisterCommandHandlers()
        RegisterMessageHandlers()
        ViewSchedule = True

        InitializeCalcOutputGrid()

        FillProductTables()

        ModelViewSource = New CollectionViewSource
        ' ProductClass has not been set yet; in VB a Nothing string compares equal to "", so the
        ' filter falls back to the SL product class.
        FilterModelViewSourceByProductClass(ProductClass)

        lmbModelChanged = New EventHandler(Sub(sender As Object, e As EventArgs) Model_Selected())
        ' Attached after the filter because assigning a new Source replaces the view, and the
        ' handler lives on the view.
        AddHandler ModelViewSource.View.CurrentChanged, lmbModelChanged
        ' Clearing the current item leaves no model selected at start; if this raises
        ' CurrentChanged, Model_Selected returns at once because CurrentItem is Nothing.
        ModelViewSource.View.MoveCurrentTo(Nothing)

        ' Set the InputStackPanel
        InputStackPanel = New StackPanel
        ' BuildInputPanel later places one vertical root panel inside this horizontal container.
        InputStackPanel.Orientation = Orientation.Horizontal

        InvalidPNPanelVisibility = Visibility.Hidden
        Qty = 1
        ' LineNumber becomes "*", which is not numeric, so the first save goes down the insert
        ' path.
        MakeNewLineItem()
        ImportFlag = False
        ' Starting modified means CheckRequiredSaveFields refuses to save until a calculation has
        ' run and FinalizeCalculations has cleared the flag.
        WasModified = True
        ConfigString = ""
        OpenScheduleMenu = True
        ' "None" makes SetAirflowLimits use a single step that spans the whole Min–Max range.
        CFMIncrement = "None"
        SoundChartVisibility = Visibility.Collapsed
        ClearCalcFeedback()
        ' Sets MaxStaticPressure to "0.10" with the Max Ps check off, and creates the single
        ' zeroed minimum insertion loss row that the calculator reads.
        InitializeCalcSettingsPanel()
        ConfigMaker = New ConfigStringMaker
        ProductConfiguration = New List(Of SelectedOption)

    End Sub

    ''' <summary>
    ''' Called again before every calculation and after an item is loaded or cleared. Each call
    ''' makes a new dataset and view source, so old result rows are dropped and the grid binding
    ''' refreshes through the property setters.
    ''' </summary>
    Private Sub InitializeCalcOutputGrid()
        ' Initialize the dataset which stores the calculation results and the view source
        CalcOutput = New dsCalcOutput
        GRDOutputViewSource = New CollectionViewSource
        ' The grid shows the SLOutput table of this dataset; DoCalculations hands this same
        ' dataset to the calculator, so results written there appear in this view.
        GRDOutputViewSource.Source = CalcOutput.SLOutput

        ' Add event handler
        AddHandler GRDOutputViewSource.View.CurrentChanged, AddressOf Row_Selected
        ClearCalcFeedback()
    End Sub

    ''' <summary>
    ''' Hides the "No Solution Found" message that FinalizeCalculations shows when a calculation
    ''' yields no rows.
    ''' </summary>
    Private Sub ClearCalcFeedback()
        CalcFeedbackVisibility = Visibility.Collapsed
        CalcFeedback = ""
    End Sub

#Region "IMessageReciever Interface implementation"

    ' Section for holding the implementation methods for the IMessageReciever interface

    Private Sub RegisterCommandHandlers() Implements IMessageReceiver.RegisterCommandHandlers
        ' Save is enabled only while CanDoSave reports a selected output row; Calculate and New
        ' Line Item are always enabled.
        CalculateCommand = New RelayCommand(Sub() Me.DoCalculations())
        SaveCommand = New RelayCommand(Sub() Me.DoSave(), Function() Me.CanDoSave())
        MakeNewLineItemCommand = New RelayCommand(Sub() Me.MakeNewLineItem())
    End Sub


    ''' <summary>
    ''' Unregistering first keeps a second call from leaving duplicate subscriptions with
    ''' Messenger.Default. The deleted-item, line-item and clear-settings handlers each check for
    ''' the SL family or class themselves, while the two show-message handlers do no such check.
    ''' </summary>
    Private Sub RegisterMessageHandlers() Implements IMessageReceiver.RegisterMessageHandlers
        Messenger.Default.Unregister(Of ShowScreenSLByIDMessage)(Me, AddressOf DoLoad)
        Messenger.Default.Unregister(Of ShowSLModelMessage)(Me, AddressOf ChangeModel)
        Messenger.Default.Unregister(Of DeletedItemMessage)(Me, AddressOf MakeNewLIAfterDelete)
        Messenger.Default.Unregister(Of LineItemOperationMessage)(Me, AddressOf DoLineItemOperation)
        Messenger.Default.Unregister(Of ClearModelSettings)(Me, AddressOf ClearModelsForNewProject)

        Messenger.Default.Register(Of ShowScreenSLByIDMessage)(Me, AddressOf DoLoad)
        Messenger.Default.Register(Of ShowSLModelMessage)(Me, AddressOf ChangeModel)
        Messenger.Default.Register(Of DeletedItemMessage)(Me, AddressOf MakeNewLIAfterDelete)
        Messenger.Default.Register(Of LineItemOperationMessage)(Me, AddressOf DoLineItemOperation)
        Messenger.Default.Register(Of ClearModelSettings)(Me, AddressOf ClearModelsForNewProject)
    End Sub

#End Region

    Private Sub FillProductTables()
        ' Creates the in-memory dataset. Every later lookup (fields, options, size limits,
        ' performance tables) filters these tables with DataTable.Select instead of querying the
        ' database again.
        GRDDataSet = New GRDDataSet

        ' Step 1: build the models table
        ModelsTable = New ModelsDataset.ModelListDataTable
        Dim mta As New ModelsDatasetTableAdapters.ModelListTableAdapter
        ' Fills ModelsTable with the model rows whose columns (ProductClass, OrderBy, ID,
        ' FloModel, FLOConfigDefinition, ConfigVersion, ModelType and others) drive the whole
        ' screen.
        mta.FillZenrodorModelJoin(ModelsTable)

        ' Step 2: Fill FieldFormats table
        FieldFormats = New ProgramDataDataSet.FieldFormatsDataTable
        ' The adapters are declared As Object, so Fill is resolved late-bound at run time.
        Dim ffta As Object = New ProgramDataDataSetTableAdapters.FieldFormatsTableAdapter
        ffta.Fill(FieldFormats)

        ' Step 3: Fill GRD tables
        Dim FieldsTableAdapter As Object = New GRDDataSetTableAdapters.GRDFieldsTableAdapter()
        ' GRDFields lists the input fields per model and GRDFieldOptions the combo choices;
        ' BuildInputPanel and GetComboboxData_Default read them.
        FieldsTableAdapter.Fill(GRDDataSet.GRDFields)

        Dim GRDFieldOptionsTableAdapter As Object = New GRDDataSetTableAdapters.GRDFieldOptionsTableAdapter
        GRDFieldOptionsTableAdapter.Fill(GRDDataSet.GRDFieldOptions)

        Dim SL_InsertionLossTableAdapter As Object = New GRDDataSetTableAdapters.SL_InsertionLossTableAdapter
        ' The insertion loss, self noise and static pressure tables feed DoCalculations through
        ' ComplexQueryFiller; SL_SizeLimits feeds UpdateSizeLimits.
        SL_InsertionLossTableAdapter.Fill(GRDDataSet.SL_InsertionLoss)

        Dim SL_SelfNoiseTableAdapter As Object = New GRDDataSetTableAdapters.SL_SelfNoiseTableAdapter
        SL_SelfNoiseTableAdapter.Fill(GRDDataSet.SL_SelfNoise)

        Dim SL_StaticPressureTableAdapter As Object = New GRDDataSetTableAdapters.SL_StaticPressureTableAdapter
        SL_StaticPressureTableAdapter.Fill(GRDDataSet.SL_StaticPressure)

        Dim SL_SizeLimitsTableAdapter As Object = New GRDDataSetTableAdapters.SL_SizeLimitsTableAdapter
        SL_SizeLimitsTableAdapter.Fill(GRDDataSet.SL_SizeLimits)
    End Sub

    ''' <summary>
    ''' Sets ModelViewSource to a DataRow array sorted by OrderBy, not to a DataTable;
    ''' GetModelPositionFromFields casts Source back to DataRow() and relies on the array order
    ''' matching view positions. An empty class selects SL, and "XY" yields the filter
    ''' [ProductClass] = 'XY'. Because the Source is replaced, the view is new and any
    ''' CurrentChanged handler must be attached again, as DoLoad does.
    ''' </summary>
    Public Sub FilterModelViewSourceByProductClass(sClass As String)
        ' Sorts the data to determine column order of all combobox items
        Dim sFilter As String
        If sClass = "" Then
            sFilter = "[ProductClass] ='SL'"
        Else
            sFilter = "[ProductClass] = '" & sClass & "'"
        End If
        ModelViewSource.Source = ModelsTable.Select(sFilter, "[OrderBy] ASC")
    End Sub

#End Region ' Constructors


    ''' <summary>
    ''' "*" is the marker for an unsaved item: DoSave and SetupSaveCommandParameters both test
    ''' LineNumber with IsNumeric, and when that fails they take the insert path with a fresh line
    ''' number.
    ''' </summary>
    Public Sub MakeNewLineItem()
        LineNumber = "*"
    End Sub


    ''' <summary>
    ''' Deletions from other product families are ignored; only an SL deletion resets this screen to
    ''' a new line item.
    ''' </summary>
    Public Sub MakeNewLIAfterDelete(oMessage As DeletedItemMessage)
        If oMessage.Family = "SL" Then
            Me.MakeNewLineItem()
        End If
    End Sub

    ' This function is called from code-behind in the view after the screen is built
    Public Sub StartProgressCommand()
        ' We need to open the schedule menu on startup
        ViewSchedule = True
        ' The project's cold-air default is passed through ConvertIfNeeded, and the unit symbol
        ' follows the IsMetric flag; DoLoad repeats the same two steps when an item is loaded.
        SelectedAirTemp = ConvertIfNeeded(gCurrentProject.Defaults.ColdAirTemp, "FarenheitToCelsius")
        If gCurrentProject.Defaults.IsMetric Then
            CelsiusOrFarenheitSymbol = ChrW(176) & "C"
        Else
            CelsiusOrFarenheitSymbol = ChrW(176) & "F"
        End If

        ' Set the AppJustStarted flag. This is to perform extra initialization tasks once upon application start
        If bAppJustStarted Then
            ' Add any initialization code here when Dravatra first starts
            bAppJustStarted = False
        End If
    End Sub


#Region "Properties"


    ''' <summary>
    ''' Item returns "" for a null column name, so the object-level error is always empty and only
    ''' per-property messages reach the UI.
    ''' </summary>
    Public ReadOnly Property [Error] As String Implements IDataErrorInfo.Error
        ' Return the error message for the entire object.
        ' IDataErrorInfo.Error is designed to support customized error
        ' handling by the user interface. Here the indexer is implemented
        ' to return individual error messages.
        Get
            Return Item(Nothing)
        End Get
    End Property


    ' The implementation of the IDataErrorInfo property
    ' This produces the error message that will show up in the tooltip
    Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item

        Get
            ' The column name is upper-cased before matching, so "Width" and "WIDTH" both reach
            ' validateWidth. Any name not listed, including other bound fields, gets no error
            ' text.
            Dim result As String = ""
            If Not String.IsNullOrEmpty(columnName) Then
                Select Case columnName.ToUpper
                    Case "HEIGHT"
                        result = validateHeight()
                    Case "MAXCFM"
                        result = validateMaxCFM()
                    Case "MINCFM"
                        result = validateMinCFM()
                    Case "MAXSTATICPRESSURE"
                        result = validateMaxStaticPressure()
                    Case "WIDTH"
                        result = validateWidth()
                End Select
            End If
            Return result
        End Get
    End Property


    ''' <summary>
    ''' The getter ignores what was last set. It answers False when ModelViewSource has no valid
    ''' current model, otherwise it returns CheckRequiredFields, and it stores that answer. Code
    ''' that changes the model raises PropertyChanged for this name so that bindings re-read it.
    ''' </summary>
    Public Property AreAllFieldsValid() As Boolean
        Get
            Dim bIsViewSourceValid = UtilityFunctions.IsValidViewSource(ModelViewSource)
            If Not bIsViewSourceValid Then
                Return False
            End If
            _AreAllFieldsValid = CheckRequiredFields()
            Return _AreAllFieldsValid
        End Get
        Set(ByVal value As Boolean)
            If _AreAllFieldsValid <> value Then
                _AreAllFieldsValid = value
                RaisePropertyChanged("AreAllFieldsValid")
            End If
        End Set
    End Property

    Public _CanSaveItemToSchedule As Boolean
    ''' <summary>
    ''' The getter recomputes from CheckRequiredSaveFields each time and never reads the backing
    ''' field; WasModified raises PropertyChanged for this name whenever it flips, which is how the
    ''' UI learns that the answer changed.
    ''' </summary>
    Public Property CanSaveItemToSchedule() As Boolean
        Get
            Return CheckRequiredSaveFields()
        End Get
        Set(ByVal value As Boolean)
            If _CanSaveItemToSchedule <> value Then
                _CanSaveItemToSchedule = value
                RaisePropertyChanged("CanSaveItemToSchedule")
            End If
        End Set
    End Property


    '//////////////////////////////////////////////////////////////////////////////////
    Public Function CheckRequiredSaveFields() As Boolean
        ' This property return True if all required fields have been defined
        Dim bCanSave As Boolean = True

        ' Check for changes
        If Me.WasModified Then
            ' Any input change after the last calculation sets WasModified, so an item can only be
            ' saved from results that match the current inputs; FinalizeCalculations and
            ' Row_Selected clear the flag.
            Return False
        End If

        ' Short circuit exit when the required fields fail the check
        If Not AreAllFieldsValid() Then Return False

        Return bCanSave

    End Function

    Private Function CheckRequiredFields() As Boolean
        ' Returns True unconditionally, so AreAllFieldsValid depends only on a model being
        ' selected.
        Return True
    End Function


    ''' <summary>
    ''' Max Airflow is optional: empty passes. A numeric value below zero fails. When MinCFM parses
    ''' to more than zero, the maximum must not be below it: MinCFM "800" with MaxCFM "600" gives
    ''' "Max Airflow is less than minimum allowed (800)". The comparisons rely on late-bound numeric
    ''' conversion of the string.
    ''' </summary>
    Private Function validateMaxCFM() As String
        Dim result As String
        Dim nMin As Integer = 0

        If String.IsNullOrEmpty(MaxCFM) Then
            result = ""
        ElseIf Not MaxCFM = "" AndAlso Not IsNumeric(MaxCFM) Then
            result = "Max Airflow must be a number"
        ElseIf MaxCFM < nMin Then
            result = String.Format("Max Airflow is less than minimum allowed ({0})", nMin)
        Else
            nMin = SafeGetInt(MinCFM, 0)
            If nMin > 0 AndAlso MaxCFM < nMin Then
                result = String.Format("Max Airflow is less than minimum allowed ({0})", nMin)
            Else
                result = ""
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Nothing and "" differ here: Nothing means the field was never set and passes, while an empty
    ''' string is reported as required. MinCFM "800" with MaxCFM "600" gives "Min Airflow is greater
    ''' than maximum allowed (600)". An empty MaxCFM parses to 0 and skips the upper check.
    ''' </summary>
    Private Function validateMinCFM() As String
        Dim result As String
        Dim nMin As Integer = 0
        Dim nMax As Integer = 0

        If MinCFM Is Nothing Then
            result = ""
        ElseIf MinCFM = "" Then
            result = "Min Airflow must be entered before a calculation can be done"
        ElseIf Not MinCFM = "" AndAlso Not IsNumeric(MinCFM) Then
            result = "Min Airflow must be a number"
        ElseIf MinCFM < nMin Then
            result = String.Format("Min Airflow is less than minimum allowed ({0})", nMin)
        Else
            nMax = SafeGetInt(MaxCFM, 0)
            If nMax > 0 AndAlso MinCFM > nMax Then
                result = String.Format("Min Airflow is greater than maximum allowed ({0})", nMax)
            Else
                result = ""
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Range limits come from the FieldFormats row for Width and the current FloModel. They are
    ''' used only when Min is at least 0 and below Max; a missing Min or Max reads as -1 and
    ''' disables the range. With Min 6 and Max 48, "50" gives "Width must be a number between 6 and
    ''' 48", while 6 and 48 themselves pass. Unlike the airflow checks, an empty Width is an error.
    ''' </summary>
    Private Function validateWidth() As String
        Dim result As String
        Dim nMin As Decimal = 0
        Dim nMax As Decimal = 0
        Dim bHasMinMax As Boolean = False

        Dim dr() As DataRow = InputFieldFormatter.GetFieldFormatRow(FieldFormats, "Width", FloModel)

        If dr.Length > 0 Then
            Dim min As Double = SafeGetDbl(dr(0)("Min"), -1)
            Dim max As Double = SafeGetDbl(dr(0)("Max"), -1)
            If min >= 0 AndAlso min < max Then
                nMin = CDec(min)
                nMax = CDec(max)
                bHasMinMax = True
            End If
        End If

        If String.IsNullOrEmpty(Width) Then
            result = "Width must be entered before a calculation can be done"
        ElseIf Not Width = "" AndAlso Not IsNumeric(Width) Then
            result = "Width must be a number"
        Else
            Dim dWidth As Decimal = SafeGetDbl(Width, 0)
            If bHasMinMax Then
                If dWidth < nMin Then
                    result = String.Format("Width must be a number between {0} and {1}", nMin, nMax)
                ElseIf dWidth > nMax Then
                    result = String.Format("Width must be a number between {0} and {1}", nMin, nMax)
                Else
                    result = ""
                End If
            Else
                result = ""
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Same rule as validateWidth, using the Height format row. In VB a Nothing Height also equals
    ''' "", so an unset Height is reported as required.
    ''' </summary>
    Private Function validateHeight() As String
        Dim result As String
        Dim nMin As Decimal = 0
        Dim nMax As Double = 0
        Dim bHasMinMax As Boolean = False

        Dim dr() As DataRow = InputFieldFormatter.GetFieldFormatRow(FieldFormats, "Height", FloModel)

        If dr.Length > 0 Then
            Dim min As Double = SafeGetDbl(dr(0)("Min"), -1)
            Dim max As Double = SafeGetDbl(dr(0)("Max"), -1)
            If min >= 0 AndAlso min < max Then
                nMin = CDec(min)
                nMax = max
                bHasMinMax = True
            End If
        End If

        If Height = "" Then
            result = "The Height must be entered before a calculation can be done"
        ElseIf Not Height = "" AndAlso Not IsNumeric(Height) Then
            result = "Height must be a number"
        Else
            Dim dHt As Decimal = SafeGetDbl(Height, 0)
            If bHasMinMax Then
                If dHt < nMin Then
                    result = String.Format("Height must be a number between {0} and {1}", nMin, nMax)
                ElseIf dHt > nMax Then
                    result = String.Format("Height must be a number between {0} and {1}", nMin, nMax)
                Else
                    result = ""
                End If
            Else
                result = ""
            End If
        End If
        Return result
    End Function


    ''' <summary>
    ''' Empty passes; otherwise the value must be numeric and at least 0.01, so "0.005" gives "Max
    ''' Static Pressure is less than minimum allowed (0.01)". The "0.10" set at start passes.
    ''' </summary>
    Private Function validateMaxStaticPressure() As String
        Dim result As String
        Dim nMin As Decimal = 0.01D

        If String.IsNullOrEmpty(MaxStaticPressure) Then
            result = ""
        ElseIf Not MaxStaticPressure = "" AndAlso Not IsNumeric(MaxStaticPressure) Then
            result = "Max Static Pressure must be a number"
        ElseIf CDec(MaxStaticPressure) < nMin Then
            result = String.Format("Max Static Pressure is less than minimum allowed ({0})", nMin)
        Else
            result = ""
        End If
        Return result
    End Function

#Region "Formatting"

    ' Formatted fields
    Public Sub FillFormattedFieldList()
        ' The list holds the property names that have format rows for the current FloModel; the
        ' Height and Width setters and SetupTextboxControl look names up in upper case. It is
        ' rebuilt at the start of each BuildInputPanel, and with no model it becomes empty, so no
        ' value is reformatted.
        If Not String.IsNullOrEmpty(FloModel) Then
            FormattedFieldsList = InputFieldFormatter.GetFormattedFieldsForModel(FieldFormats, FloModel)
        Else
            FormattedFieldsList = New List(Of String)
        End If
    End Sub

    ''' <summary>
    ''' Contains is case-sensitive, so the caller must pass the name in the same case the list
    ''' stores.
    ''' </summary>
    Public Function CanFormatValue(sProperty As String) As Boolean
        If Not String.IsNullOrEmpty(sProperty) AndAlso FormattedFieldsList.Contains(sProperty) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the input unchanged when it is empty, non-numeric, lacks a property name or has no
    ''' format row. With bCheckModel False the format row is looked up with an empty model; MaxCFM
    ''' and MinCFM use this so their format does not depend on the selected model. When a row
    ''' exists, the value is rounded to its NearestFraction (if positive) and then formatted with
    ''' its StringFormat, or with "N" when it has none, using GlobalizationProvider.
    ''' </summary>
    Public Function FormatInputValue(sValue As String, sProperty As String, Optional bCheckModel As Boolean = True) As String
        If String.IsNullOrEmpty(sValue) OrElse Not IsNumeric(sValue) OrElse String.IsNullOrEmpty(sProperty) Then
            Return sValue
        Else
            ' Substring(0) yields the same text; sResult and sFormatted both start from it, so the
            ' value only changes when formatting produces something different.
            Dim sOriginal As String = sValue.Substring(0)
            Dim sResult As String
            Dim sFormatted As String = sOriginal
            sResult = sOriginal
            Dim dValue As Decimal = CDec(sOriginal)
            Dim dr() As DataRow = {}
            If bCheckModel Then
                dr = InputFieldFormatter.GetFieldFormatRow(FieldFormats, sProperty, FloModel)
            Else
                dr = InputFieldFormatter.GetFieldFormatRow(FieldFormats, sProperty, "")
            End If

            If dr.Length > 0 Then
                Dim drFormat As DataRow = dr(0)
                ' Four digits of precision are passed to RoundToNearestFraction.
                Dim nDigits As Integer = 4
                Dim dFraction As Decimal = SafeGetDbl(drFormat("NearestFraction"), 0)
                Dim sFormat As String = SafeGet(drFormat("StringFormat"), "")
                If dFraction > 0 Then
                    dValue = RoundToNearestFraction(dValue, dFraction, nDigits)
                End If
                If sFormat <> String.Empty Then
                    sFormatted = dValue.ToString(sFormat, GlobalizationProvider)
                Else
                    sFormatted = dValue.ToString("N", GlobalizationProvider)
                End If
            End If

            ' When formatting gives back identical text, the original string is returned.
            If sOriginal <> sFormatted Then
                sResult = sFormatted
            End If
            Return sResult
        End If
    End Function


#End Region

#End Region ' Properties


#Region "Save Command and related methods"

    ''' <summary>
    ''' Without a selected output row nothing is saved, though the schedule menu is still activated.
    ''' A numeric LineNumber means the item already exists and is updated; "*" or any other
    ''' non-numeric value inserts.
    ''' </summary>
    Public Sub DoSave() Implements IScheduleItem.DoSave
        If Not GRDOutputViewSource.View.CurrentItem Is Nothing Then
            If Not LineNumber = "" AndAlso IsNumeric(LineNumber) Then
                DoSaveUpdate()
            Else
                DoSaveInsert()
            End If
        End If
        ' Activates the schedule menu
        ViewSchedule = True
    End Sub


    ''' <summary>
    ''' Inserts a new SLMasterSchedule row from the screen and the selected output row, after
    ''' checking the model's product type against the project. The column list and the parameter
    ''' list must stay in step: OleDb binds "?" placeholders by position, and
    ''' SetupSaveCommandParameters adds its 48 parameters in exactly this column order.
    ''' </summary>
    Public Sub DoSaveInsert()

        ' Validate that product types match. If not, return
        If Not gCurrentProject.ModelMatchesProjectProductType(FamilyCode) Then
            gCurrentProject.ShowProductTypeMismatchWarningForLI()
            Return
        End If

        Dim sqlInsertCommand As New StringBuilder
        Dim sqlFields As New StringBuilder

        ' Perform insert
        sqlFields.Append("( ProjectID, ProjectNumber, Description, FamilyCode, FloModel")
        sqlFields.Append(", ImportFlag, LineNumber, Location, ModelCode, ProductClass, Quantity, Tag")
        sqlFields.Append(", Airflow, AirPattern, Capacity, DuctVelocity, FlowDirection, Length1, Length2, Height, Width")
        sqlFields.Append(", ILossOB1, ILossOB2, ILossOB3, ILossOB4, ILossOB5, ILossOB6, ILossOB7, ILossOB8, ILossAll")
        sqlFields.Append(", Pv, Ps, Pt")
        sqlFields.Append(", SelfNoiseOB1, SelfNoiseOB2, SelfNoiseOB3, SelfNoiseOB4, SelfNoiseOB5, SelfNoiseOB6, SelfNoiseOB7, SelfNoiseOB8, SelfNoiseAll")
        sqlFields.Append(", UnitApplication, UnitQty, Weight")
        sqlFields.Append(", FLOConfig, ConfigString, ConfigVersion")
        sqlFields.Append(" )")

        sqlInsertCommand.Append("INSERT INTO [SLMasterSchedule] ")
        sqlInsertCommand.Append(sqlFields.ToString)

        Dim asFields() As String = New String() {}


        ' Splitting the column list on commas gives one entry per column, 48 here, so the VALUES
        ' clause gets the same number of placeholders. Adding a column to the list adds a
        ' placeholder automatically, but SetupSaveCommandParameters must add its parameter at the
        ' matching position.
        asFields = sqlFields.ToString.Split(",")
        Dim sQman As String = String.Join(",", Enumerable.Repeat("?", asFields.Length))

        sqlInsertCommand.Append(" VALUES (" & sQman & ")")

        ' The connection string comes from the application settings for the user data database.
        Dim oConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
        Dim oCommand As New OleDbCommand(sqlInsertCommand.ToString, oConnection)
        ' Building the parameters also recomputes Weight and rewrites ConfigString, so those
        ' properties change even if the insert then fails.
        SetupSaveCommandParameters(oCommand)

        Try
            oCommand.Connection.Open()
            oCommand.ExecuteNonQuery()

            ' Close the connection.
            oConnection.Close()
            ' The line now exists, so the next Save updates it instead of adding another.
            LineNumber = CStr(oCommand.Parameters("LineNumber").Value)
            ' Refresh the schedule view
            Messenger.Default.Send(Of SLScheduleUpdateMessage)(New SLScheduleUpdateMessage)
        Catch ex As Exception
            ' On failure LineNumber stays non-numeric, so the next save tries an insert again with
            ' a newly requested line number.
            oConnection.Close()
            ShowTimedMsgBox("Failed to save item to schedule!", 1)
        End Try
    End Sub

    ''' <summary>
    ''' Looks the row up by ProjectID and LineNumber before updating. If no row is found, for
    ''' example because it was deleted from the schedule, the item is inserted instead and keeps its
    ''' current numeric line number, since SetupSaveCommandParameters reuses a numeric LineNumber.
    ''' </summary>
    Public Sub DoSaveUpdate()

        ' Validate that product types match. If not, return
        If Not gCurrentProject.ModelMatchesProjectProductType(FamilyCode) Then
            gCurrentProject.ShowProductTypeMismatchWarningForLI()
            Return
        End If

        Dim sqlQuery As String
        Dim sqlUpdateCommand As New StringBuilder

        ' The same two positional values, ProjectID then LineNumber, serve the SELECT here and the
        ' WHERE clause of the UPDATE below.
        sqlQuery = "SELECT * FROM [SLMasterSchedule] WHERE [ProjectID]=? And [LineNumber]=?"

        Dim conMain As New OleDbConnection(My.Settings.UserDataConnectionString)
        Dim cmdMain As New OleDbCommand(sqlQuery, conMain)
        cmdMain.Parameters.Add(New OleDbParameter("ProjectID", gCurrentProject.ProjectID))
        cmdMain.Parameters.Add(New OleDbParameter("LineNumber", LineNumber))
        Dim adMain As OleDbDataAdapter

        Dim dsData As New DataSet
        adMain = New OleDbDataAdapter(cmdMain)
        adMain.Fill(dsData)

        If dsData.Tables.Count > 0 AndAlso dsData.Tables(0).Rows.Count > 0 Then
            Dim dr As DataRow = dsData.Tables(0).Rows(0)
            ' The SET list names the same 48 columns in the same order as the insert, so one
            ' SetupSaveCommandParameters call fills either command.
            sqlUpdateCommand.Append("UPDATE [SLMasterSchedule] SET ProjectID=?, ProjectNumber=?, Description=?, FamilyCode=?, FloModel=?")
            sqlUpdateCommand.Append(", ImportFlag=?, LineNumber=?, Location=?, ModelCode=?, ProductClass=?, Quantity=?, Tag=?")
            sqlUpdateCommand.Append(", Airflow=?, AirPattern=?, Capacity=?, DuctVelocity=?, FlowDirection=?, Length1=?, Length2=?, Height=?, Width=?")
            sqlUpdateCommand.Append(", ILossOB1=?, ILossOB2=?, ILossOB3=?, ILossOB4=?, ILossOB5=?, ILossOB6=?, ILossOB7=?, ILossOB8=?, ILossAll=?")
            sqlUpdateCommand.Append(", Pv=?, Ps=?, Pt=?")
            sqlUpdateCommand.Append(", SelfNoiseOB1=?, SelfNoiseOB2=?, SelfNoiseOB3=?, SelfNoiseOB4=?, SelfNoiseOB5=?, SelfNoiseOB6=?, SelfNoiseOB7=?, SelfNoiseOB8=?, SelfNoiseAll=?")
            sqlUpdateCommand.Append(", UnitApplication=?, UnitQty=?, Weight=?")
            sqlUpdateCommand.Append(", FLOConfig=?, ConfigString=?, ConfigVersion=?")
            sqlUpdateCommand.Append(" WHERE [ProjectID]=? And [LineNumber]=?")

            cmdMain = New OleDbCommand(sqlUpdateCommand.ToString, conMain)
            SetupSaveCommandParameters(cmdMain)
            ' The two WHERE parameters are added after the 48 SET parameters, matching the
            ' placeholder order; OleDb binds them by position, so their names play no part.
            cmdMain.Parameters.Add(New OleDbParameter("WhereProjectID", gCurrentProject.ProjectID))
            cmdMain.Parameters.Add(New OleDbParameter("WhereLineNumber", LineNumber))

            Try
                cmdMain.Connection.Open()
                cmdMain.ExecuteNonQuery()

                ' Close the connection.
                conMain.Close()
                ' Refresh the schedule view
                Messenger.Default.Send(Of SLScheduleUpdateMessage)(New SLScheduleUpdateMessage)
            Catch ex As Exception
                conMain.Close()
                ShowTimedMsgBox("Failed to update item in schedule!", 1)
            End Try
        Else
            conMain.Close()
            ' Falls back to inserting when the line number no longer exists in the project.
            DoSaveInsert()
        End If

    End Sub

    ''' <summary>
    ''' Adds 48 parameters in the column order of the insert and update lists: project identity,
    ''' general item data, inputs and outputs from the selected grid row, options, FLOConfig and
    ''' ConfigString. UpdateItemWeight runs first so that the Weight parameter matches the current
    ''' dimensions. This needs a current row in GRDOutputViewSource and a current model in
    ''' ModelViewSource.
    ''' </summary>
    Public Sub SetupSaveCommandParameters(ByVal myCommand As OleDbCommand)

        UpdateItemWeight()
        myCommand.Parameters.Add(New OleDbParameter("ProjectID", gCurrentProject.ProjectID))
        myCommand.Parameters.Add(New OleDbParameter("ProjectNumber", SafeGet(gCurrentProject.ProjectNumber, "")))

        ' Group 1. General Info columns
        myCommand.Parameters.Add(New OleDbParameter("Description", SafeGet(ModelDescShort, "")))
        myCommand.Parameters.Add(New OleDbParameter("FamilyCode", SafeGet(FamilyCode, "")))
        myCommand.Parameters.Add(New OleDbParameter("FloModel", SafeGet(FloModel, "")))
        myCommand.Parameters.Add(New OleDbParameter("ImportFlag", ImportFlag))

        ' A numeric LineNumber is reused; otherwise the project hands out the next SL line number,
        ' and DoSaveInsert later reads this parameter's value back into LineNumber.
        If Not LineNumber = "" AndAlso IsNumeric(LineNumber) Then
            myCommand.Parameters.Add(New OleDbParameter("LineNumber", LineNumber))
        Else
            myCommand.Parameters.Add(New OleDbParameter("LineNumber", gCurrentProject.GetNextLineNumber(gCurrentProject.SLFamily)))
        End If
        myCommand.Parameters.Add(New OleDbParameter("Location", SafeGet(Location, "")))
        ' The ModelCode column stores ZenrodorModel, while FloModel has its own column.
        myCommand.Parameters.Add(New OleDbParameter("ModelCode", SafeGet(ZenrodorModel, "")))
        myCommand.Parameters.Add(New OleDbParameter("ProductClass", SafeGet(ProductClass, "")))
        ' Quantity falls back to 0 when Qty cannot be read as an integer.
        myCommand.Parameters.Add(New OleDbParameter("Quantity", SafeGetInt(Qty, 0)))
        myCommand.Parameters.Add(New OleDbParameter("Tag", SafeGet(Tag, "")))

        ' Group 2. Input/Output Parameters
        Dim drOutput As DataRowView = GRDOutputViewSource.View.CurrentItem

        ' Airflow, capacity and the other performance columns come from the chosen output row, not
        ' from the input fields; DuctVelocity is filled from the row's NeckVelocity column.
        myCommand.Parameters.Add(New OleDbParameter("Airflow", drOutput("Airflow")))
        myCommand.Parameters.Add(New OleDbParameter("AirPattern", SafeGet(AirPattern, "")))
        myCommand.Parameters.Add(New OleDbParameter("Capacity", drOutput("Capacity")))
        myCommand.Parameters.Add(New OleDbParameter("DuctVelocity", drOutput("NeckVelocity")))
        myCommand.Parameters.Add(New OleDbParameter("FlowDirection", SafeGet(FlowDirection, "")))
        myCommand.Parameters.Add(New OleDbParameter("Length1", SafeGet(Length1, "")))
        myCommand.Parameters.Add(New OleDbParameter("Length2", SafeGet(Length2, "")))

        Dim sWidth As String = String.Empty
        Dim sHeight As String = String.Empty
        ' Both dimensions are stored only when both are positive, with up to two decimals: Width
        ' 24.5 and Height 12 give "24.5" and "12". If either is missing, both columns are saved
        ' empty.
        If SafeGetDbl(Width, 0) > 0 AndAlso SafeGetDbl(Height, 0) > 0 Then
            sWidth = SafeGetDbl(Width, 0).ToString("0.##")
            sHeight = SafeGetDbl(Height, 0).ToString("0.##")
        End If

        myCommand.Parameters.Add(New OleDbParameter("Height", sHeight))
        myCommand.Parameters.Add(New OleDbParameter("Width", sWidth))

        ' Insertion Loss
        Dim nIndex As Integer
        Dim sColName As String = ""
        Dim sFieldName As String = ""

        ' Octave bands 1 to 8 map output columns IL_OB1..IL_OB8 to ILossOB1..ILossOB8, which keeps
        ' them in the column list's order.
        For nIndex = 1 To 8
            sColName = "ILossOB" & nIndex
            sFieldName = "IL_OB" & nIndex
            myCommand.Parameters.Add(New OleDbParameter(sColName, drOutput(sFieldName)))
        Next
        myCommand.Parameters.Add(New OleDbParameter("ILossAll", drOutput("IL_All")))

        ' Static Pressure
        myCommand.Parameters.Add(New OleDbParameter("Pv", drOutput("PvDisplay")))
        myCommand.Parameters.Add(New OleDbParameter("Ps", drOutput("PsDisplay")))
        myCommand.Parameters.Add(New OleDbParameter("Pt", drOutput("PtDisplay")))

        ' Sound
        For nIndex = 1 To 8
            sColName = "SelfNoiseOB" & nIndex
            sFieldName = "SelfNoise_OB" & nIndex
            myCommand.Parameters.Add(New OleDbParameter(sColName, drOutput(sFieldName)))
        Next
        myCommand.Parameters.Add(New OleDbParameter("SelfNoiseAll", drOutput("SelfNoise_All")))

        ' Group 3. Options

        myCommand.Parameters.Add(New OleDbParameter("UnitApplication", SafeGet(UnitApplication, "")))
        ' UnitQty holds the module grid text from UpdateSizeLimits, such as "3x1".
        myCommand.Parameters.Add(New OleDbParameter("UnitQty", SafeGet(UnitQty, "")))
        ' Weight was just recomputed by UpdateItemWeight at the top of this method.
        myCommand.Parameters.Add(New OleDbParameter("Weight", Weight))

        ' Compute the FloConfig string
        '///////////////////////////////////////////////////////////
        Dim sDefinition As String = SafeGet(ModelViewSource.View.CurrentItem("FLOConfigDefinition"), "")
        ' FLOConfig is built from the current model's definition: the definition
        ' "FloModel/Capacity/Length1" with FloModel "SR", Capacity "2" and Length1 "36" gives
        ' "SR/2/36".
        myCommand.Parameters.Add(New OleDbParameter("FLOConfig", GetFLOConfigString(sDefinition)))

        ' ConfigString is overwritten on each save with the value ConfigMaker builds from the
        ' screen; the previous ConfigString and ImportFlag are passed in.
        ConfigString = ConfigMaker.MakeConfigFromScreen(Me, SafeGet(ZenrodorModel, ""), ImportFlag, ConfigString).Value
        myCommand.Parameters.Add(New OleDbParameter("ConfigString", SafeGet(ConfigString, "")))
        ' ConfigVersion comes from the model row, so a saved item records the definition version
        ' it was built against.
        myCommand.Parameters.Add(New OleDbParameter("ConfigVersion", ConfigVersion))

    End Sub

    ''' <summary>
    ''' Reads one column from the selected combo item, found by index into the ItemsSource. Returns
    ''' "" when there is no combo, no items or no selection, or when reading the column fails.
    ''' </summary>
    Public Function GetDataValueFromCombo(cbo As ComboBox, sFieldName As String) As String
        Dim sDataValue As String
        If cbo Is Nothing OrElse cbo.ItemsSource Is Nothing OrElse cbo.SelectedIndex < 0 Then
            sDataValue = ""
        Else
            Try
                sDataValue = SafeGet(cbo.ItemsSource.Cast(Of Object).ElementAtOrDefault(cbo.SelectedIndex)(sFieldName), "")
            Catch ex As Exception
                sDataValue = ""
            End Try
        End If
        Return sDataValue
    End Function


    ''' <summary>
    ''' Leaves the combo alone when it is missing, the code is empty, or the combo already shows
    ''' that code. Otherwise it scans the items for a matching Code column and only sets
    ''' SelectedValue when one is found, so an unknown code keeps the current selection.
    ''' </summary>
    Public Sub SelectComboOptionByCode(cbo As ComboBox, sCode As String)
        ' Updates the selected values of the combobox control based on the selected code
        If cbo Is Nothing OrElse String.IsNullOrEmpty(sCode) OrElse Not cbo.SelectedValue <> sCode Then Return
        Dim bFound As Boolean = False
        For nIndex As Integer = 0 To cbo.Items.Count - 1
            If Not bFound AndAlso cbo.Items(nIndex)("Code") = sCode Then
                bFound = True
                Exit For
            End If
        Next
        If bFound Then cbo.SelectedValue = sCode
    End Sub

    ''' <summary>
    ''' RelayCommand calls this to enable or disable Save; a calculation that auto-selects its
    ''' single row, or a user click in the grid, turns it on.
    ''' </summary>
    Public Function CanDoSave() As Boolean
        ' Used by commanding to evaluate when the Save option should be enabled

        If GRDOutputViewSource.View.CurrentItem Is Nothing Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Handles a request to show a saved item. A non-zero LineItemID loads that SLMasterSchedule
    ''' row and verifies the model and part number. It then rebuilds the screen in a fixed order:
    ''' product class filter, FloModel, view position, model fields, panel rebuild, line fields,
    ''' config upgrade, and finally the option codes from FLOConfig. A zero ID only adopts a
    ''' non-empty model code from the selection screen.
    ''' </summary>
    Public Sub DoLoad(o As ShowScreenSLByIDMessage)
        ' Initializes the screen based on input parameteres passed in from the schedule
        SelectedAirTemp = ConvertIfNeeded(gCurrentProject.Defaults.ColdAirTemp, "FarenheitToCelsius")
        If gCurrentProject.Defaults.IsMetric Then
            CelsiusOrFarenheitSymbol = ChrW(176) & "C"
        Else
            CelsiusOrFarenheitSymbol = ChrW(176) & "F"
        End If

        Dim sModelCode As String = ""
        Dim nLineItemID As Integer = o.LineItemID

        sModelCode = o.SelectedModelCode

        Dim sQuery As String = "SELECT * FROM SLMasterSchedule WHERE ID=" & nLineItemID
        ConfigString = ""
        ' Zero means there is no saved item; that case is handled in the Else branch.
        If Not nLineItemID = 0 Then
            Dim oConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim oDataSet As New DataSet
            Dim oDataadapter As OleDbDataAdapter
            Dim dr As DataRow
            oDataadapter = New OleDbDataAdapter(sQuery, oConnection)
            oDataadapter.Fill(oDataSet)

            ' A missing row shows "LineItem couldn't be loaded" and leaves the screen as it was;
            ' an unsupported model returns silently.
            If oDataSet.Tables.Count > 0 AndAlso oDataSet.Tables(0).Rows.Count > 0 Then
                dr = oDataSet.Tables(0).Rows(0)
                ' Step 0 Verify that the model code is supported.
                ' It is possible that after an update the model is no longer valid
                ' Check for that and exit if invalid
                If Not MyModelManager.IsZenrodorModelSupported(SafeGet(dr("ModelCode"), "")) Then Return

                ' Step 1 Verify that the LineItem PN is supported and can be loaded
                If Not MyPartNumberValidator.PartNumberSupported(dr) Then
                    ' The line number is set before the invalid panel is shown, so the user can
                    ' see which line could not be loaded.
                    LineNumber = SafeGet(dr("LineNumber"), "")
                    HandleInvalidPartNumber()
                    Return

                End If
            Else
                ' Step 3 If we get here we have an invalid LI data record
                ShowTimedMsgBox("LineItem couldn't be loaded", 1)
                Return
            End If

            ' From here, we are treading a valid LI
            WasModified = True


            ' Step 4 Set the ProductClass in case this is a leftover from a different class
            FilterModelViewSourceByProductClass(SafeGet(dr("ProductClass"), ""))

            ' Step 5 set the UnitApplication and FloModel
            UnitApplication = SafeGet(dr("UnitApplication"), "")
            ' Setting FloModel also resets ZenrodorModel through its setter; the saved ModelCode
            ' overwrites it a few lines below.
            SetFloModel(dr)

            ' Step 6 set the ModelViewSource position based on the model value
            SetModelViewSourcePosition(FloModel)

            ' Step 5 Handle the special cases for setting model dependent fields
            ZenrodorModel = SafeGet(dr("ModelCode"), "")
            ' These values come from the model row at the view's current position, so they depend
            ' on SetModelViewSourcePosition having found FloModel; when it is not found, they come
            ' from whatever row the new view is on.
            FamilyCode = SafeGet(ModelViewSource.View.CurrentItem("FamilyCode"), "")
            ProductClass = SafeGet(ModelViewSource.View.CurrentItem("ProductClass"), "")
            ' Both versions default to 1.0; UpdateFloConfigToCurrentVersion compares them to
            ' upgrade older FLOConfig strings.
            ConfigVersion = SafeGetDbl(ModelViewSource.View.CurrentItem("ConfigVersion"), 1.0)
            SavedConfigVersion = SafeGetDbl(dr("ConfigVersion"), 1.0)

            ' Writes a missing FloModel or ProductClass back to the database row; the in-memory dr
            ' is not changed.
            SetMissingScheduleFields(dr, nLineItemID)

            ' Step 6 call the Model_Selected method
            RemoveHandler ModelViewSource.View.CurrentChanged, lmbModelChanged
            ' The filter call above replaced the view, so the handler is removed and re-added to
            ' make sure the current view carries exactly one copy.
            AddHandler ModelViewSource.View.CurrentChanged, lmbModelChanged
            ' Called directly because the position was set while the handler was not attached to
            ' the new view. It resets every input property, so the saved values below must be
            ' applied after it.
            Model_Selected()

            ' Step 7 set the FieldText properties
            LineNumber = SafeGet(dr("LineNumber"), "")
            Qty = SafeGetInt(dr("Quantity"), 0)
            Location = SafeGet(dr("Location"), "")
            Tag = SafeGet(dr("Tag"), "")
            ImportFlag = SafeGetBln(dr("ImportFlag"), False)

            ' In case of an import, there is no config string. We need to simply display the AirFlow value
            ConfigString = SafeGet(dr("ConfigString"), "")

            MaxCFM = ""
            ' MaxCFM is cleared and MinCFM takes the saved airflow, so recalculating runs a single
            ' airflow point (SetAirflowLimits uses Min as Max when Max is empty).
            MinCFM = SafeGet(dr("Airflow"), "")

            ' Step 8 Set the FLO properties based on the additional columns specific to RG
            UpdateFloConfigToCurrentVersion(dr, ConfigVersion, SavedConfigVersion)


            ' Parse the FLO Configuration
            SetPropertiesFromFLOConfig(CStr(ModelViewSource.View.CurrentItem("FLOConfigDefinition")), SafeGet(dr("FLOConfig"), ""), dr)


            ' Raise all Events
            CallModelScreenEventHandlers()
            ' The option codes have just changed the inputs, so the size limits are recomputed and
            ' validity is evaluated again.
            RaisePropertyChanged("AreAllFieldsValid")

            ' The previous calculation's rows are dropped, so no old row's capacity is taken over.
            InitializeCalcOutputGrid()

            ' Step 11 Activate the Selection Menu
            ViewSchedule = True

            ' Step 12 Open the selection screen on the specific prpoduct class
            Messenger.Default.Send(Of ShowSelectionScreenMessage)(New ShowSelectionScreenMessage(ProductClass))

        Else
            ' We are opening a part number form the selection screen.
            ' If the model type is supported, load it.
            If Not sModelCode = "" Then
                ' Only FloModel changes here (and, through its setter, ZenrodorModel); the model
                ' view position and the input panel are left as they are.
                FloModel = sModelCode
            End If
            Return
        End If
    End Sub

    ''' <summary>
    ''' Used when a saved line cannot be shown. Clearing the current model sends Model_Selected
    ''' through CurrentChanged, which does nothing for an empty selection. Visibility is set last
    ''' because InitializeInputParameters and ClearInputPanel both hide the invalid-number panel.
    ''' </summary>
    Private Sub HandleInvalidPartNumber()
        If UtilityFunctions.IsValidViewSource(ModelViewSource, False) Then ModelViewSource.View.MoveCurrentTo(Nothing)
        InitializeInputParameters()
        ClearInputPanel()
        ModelDescShort = String.Empty
        ModelDescExtended = String.Empty
        WasModified = True
        InvalidPNPanelVisibility = Visibility.Visible
    End Sub

    ''' <summary>
    ''' A null or DBNull FloModel column becomes "".
    ''' </summary>
    Private Sub SetFloModel(dr As DataRow)
        Dim sModel As String = SafeGet(dr("FloModel"), "")
        FloModel = sModel
    End Sub

    ''' <summary>
    ''' Linear search of the DataRow array behind ModelViewSource for the first row whose FloModel
    ''' equals the code. Returns its index, or -1 when the source is invalid or nothing matches. The
    ''' index is used as a view position, which holds because the view is over this same ordered
    ''' array.
    ''' </summary>
    Public Function GetModelPositionFromFields(sModelCode As String) As Integer
        Dim nvIndex As Integer = -1
        If UtilityFunctions.IsValidViewSource(ModelViewSource) Then
            Dim dr() As DataRow = ModelViewSource.Source
            Dim nCtr As Integer = 0
            Dim bFound As Boolean = False
            For nCtr = 0 To dr.Length - 1
                If Not bFound AndAlso SafeGet(dr(nCtr)("FloModel") = sModelCode, "") Then
                    nvIndex = nCtr
                    bFound = True
                ElseIf bFound Then
                    Exit For
                End If
            Next
        End If
        Return nvIndex
    End Function

    ''' <summary>
    ''' Same search by the numeric ID column, with IsValidViewSource's second argument set to False.
    ''' </summary>
    Public Function GetModelPositionFromID(iModelID As Integer) As Integer
        Dim nvIndex As Integer = -1
        If UtilityFunctions.IsValidViewSource(ModelViewSource, False) Then
            Dim dr() As DataRow = ModelViewSource.Source
            Dim nCtr As Integer = 0
            Dim bFound As Boolean = False
            For nCtr = 0 To dr.Length - 1
                If Not bFound AndAlso SafeGet(dr(nCtr)("ID") = iModelID, "") Then
                    nvIndex = nCtr
                    bFound = True
                ElseIf bFound Then
                    Exit For
                End If
            Next
        End If
        Return nvIndex
    End Function

    ''' <summary>
    ''' Returns the index of the first row whose column value matches the key, exactly or as a
    ''' substring, or -1. Only a DataTable source is searched, so a view over a DataRow array such
    ''' as ModelViewSource always yields -1. Column values are upper-cased but the key is not, so
    ''' callers pass an upper-case key: key "SR" without exact matching finds "SRL" if that row
    ''' comes first.
    ''' </summary>
    Public Function GetCollPositionFromColumnValue(coll As CollectionViewSource, sColumn As String, sKey As String, bExactMatch As Boolean) As Integer
        Dim nvIndex As Integer = -1
        If UtilityFunctions.IsValidViewSource(coll, False) Then
            Dim dr() As DataRow = {}
            Dim dt As New DataTable
            Dim bColumnExists As Boolean = False
            If coll.Source.GetType Is GetType(DataTable) Then
                dr = coll.Source.Select()
            End If
            If dr.Length > 0 AndAlso dr(0).Table.Columns.Contains(sColumn) Then
                bColumnExists = True
            End If
            If bColumnExists Then
                Dim bFound As Boolean = False
                Dim sTempValue As String
                Dim nCtr As Integer = 0
                For nCtr = 0 To dr.Length - 1
                    sTempValue = SafeGet(dr(nCtr)(sColumn), "").ToUpper
                    If Not bFound Then
                        If bExactMatch AndAlso sTempValue = sKey Then
                            nvIndex = nCtr
                            bFound = True
                        ElseIf Not bExactMatch AndAlso sTempValue.Contains(sKey) Then
                            nvIndex = nCtr
                            bFound = True
                        End If
                    ElseIf bFound Then
                        Exit For
                    End If
                Next
            End If
        End If
        Return nvIndex
    End Function


    ''' <summary>
    ''' Clears ImportFlag so the configuration is treated as built on screen, sets FloModel, and
    ''' rebuilds through Model_Selected, which works on the model at the view's current position.
    ''' </summary>
    Public Sub ChangeModel(o As ShowSLModelMessage)
        If Not o.SelectedModelCode = "" Then
            ImportFlag = False
            FloModel = o.SelectedModelCode
            Model_Selected()
        End If
    End Sub

    ''' <summary>
    ''' The steps must stay in this order. RecordProductConfiguration reads the option names of the
    ''' newly current model, but their values from properties that still hold the previous model's
    ''' settings. The next two steps overwrite those properties and rebuild the controls with table
    ''' defaults. LoadProductConfiguration then restores the recorded values wherever the new model
    ''' has the same option.
    ''' </summary>
    Private Sub Model_Selected()
        If ModelViewSource.View.CurrentItem IsNot Nothing Then
            RecordProductConfiguration()
            ' 1. Set the ProductClass property
            Dim sClass As String = SafeGet(ModelViewSource.View.CurrentItem("ProductClass"), "")
            SetModelRelatedProperties(sClass)
            ' 2. Initialize the screen inputvariables
            InitializeInputParameters()
            ' 3. Build the Input Panel
            BuildInputPanel()
            ' 4. Set the properties based on the saved product configuration
            LoadProductConfiguration()
        End If

    End Sub

    ''' <summary>
    ''' Moves only when the model is found and not already current, so an unchanged position raises
    ''' no CurrentChanged event.
    ''' </summary>
    Private Sub SetModelViewSourcePosition(sModelCode As String)
        If UtilityFunctions.IsValidViewSource(ModelViewSource, False) Then
            Dim nPosition As Integer = GetModelPositionFromFields(sModelCode)
            If nPosition >= 0 AndAlso Not ModelViewSource.View.CurrentPosition = nPosition Then
                ModelViewSource.View.MoveCurrentToPosition(nPosition)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies model identity fields from the current model row. FloModel is assigned before
    ''' ZenrodorModel because the FloModel setter resets ZenrodorModel. The descriptions are fetched
    ''' even when the view source is invalid, using the passed class and whatever FloModel holds.
    ''' </summary>
    Private Sub SetModelRelatedProperties(sProductClass As String)
        If UtilityFunctions.IsValidViewSource(ModelViewSource) Then
            ' Set the properties based on the current model in the codeboind view source.
            ProductClass = SafeGet(ModelViewSource.View.CurrentItem("ProductClass"), "")
            FamilyCode = SafeGet(ModelViewSource.View.CurrentItem("FamilyCode"), "")
            ModelType = SafeGet(ModelViewSource.View.CurrentItem("ModelType"), "")
            UnitApplication = SafeGet(ModelViewSource.View.CurrentItem("Application"), "")
            ConfigVersion = SafeGetDbl(ModelViewSource.View.CurrentItem("ConfigVersion"), 1.0)
            FloModel = SafeGet(ModelViewSource.View.CurrentItem("FloModel"), "")
            ZenrodorModel = SafeGet(ModelViewSource.View.CurrentItem("ZenrodorModel"), "")
        End If
        ModelDescExtended = MyModelManager.GetExtModelDescriptionFromModelCode(sProductClass, FloModel)
        ModelDescShort = MyModelManager.GetShortModDescriptionFromModelCode(sProductClass, FloModel)
    End Sub

    ''' <summary>
    ''' Only a reset for the SL class clears this screen; the recorded configuration is emptied too,
    ''' so nothing carries over into the new project.
    ''' </summary>
    Private Sub ClearModelsForNewProject(clsMessage As ClearModelSettings)
        ' Step 1 Set the unit properties for a new project
        If clsMessage.ProductClass = "SL" Then
            InitializeInputParameters()
            ClearInputPanel()
            MakeNewLineItem()
            InitializeCalcOutputGrid()
            ProductConfiguration.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Splits the model's FLOConfigDefinition on "/" and stores each option's current value, except
    ''' FloModel. With the definition "FloModel/Capacity/Length1/Width" and Capacity "2", Length1 ""
    ''' and Width "24", it records Capacity=2 and Width=24; empty values are left out so they cannot
    ''' overwrite defaults later. With an empty definition the previous snapshot is kept.
    ''' </summary>
    Private Sub RecordProductConfiguration()
        If UtilityFunctions.IsValidViewSource(ModelViewSource) Then
            Dim sFLOConfigDefinition As String = SafeGet(ModelViewSource.View.CurrentItem("FLOConfigDefinition"), "")
            If Not String.IsNullOrEmpty(sFLOConfigDefinition) Then
                Dim asDefinition As String() = sFLOConfigDefinition.Split("/")
                Dim oOption As SelectedOption
                ProductConfiguration.Clear()
                For Each prop As String In asDefinition
                    If Not prop.ToUpper = "FLOMODEL" Then
                        Dim sCurrentOption = GetProperty(prop)
                        oOption = New SelectedOption
                        oOption.Name = prop
                        oOption.OptionValue = sCurrentOption
                        If Not String.IsNullOrEmpty(sCurrentOption) Then ProductConfiguration.Add(oOption)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies only the recorded options whose names appear in the current model's definition; the
    ''' name match is case-sensitive.
    ''' </summary>
    Private Sub LoadProductConfiguration()
        If ProductConfiguration.Count > 0 AndAlso UtilityFunctions.IsValidViewSource(ModelViewSource) Then
            Dim sFloConfigDefinition As String = SafeGet(ModelViewSource.View.CurrentItem("FLOConfigDefinition"), "")
            If Not String.IsNullOrEmpty(sFloConfigDefinition) Then
                Dim asModelOptions As String() = sFloConfigDefinition.Split("/")
                For Each oOption In ProductConfiguration
                    If asModelOptions.Contains(oOption.Name) Then
                        SetProperty(oOption.Name, oOption.OptionValue)
                    End If
                Next
            End If
        End If
    End Sub


#Region "Build the Gri Input Panel"

    ''' <summary>
    ''' Removes every generated control and the product image, and hides the invalid-number panel.
    ''' </summary>
    Private Sub ClearInputPanel()
        InputStackPanel.Children.Clear()
        GRDImageSource = Nothing
        InvalidPNPanelVisibility = Visibility.Hidden
    End Sub

    ''' <summary>
    ''' Puts every model-dependent input back to blank or default before a rebuild; any setter whose
    ''' value changes marks the item modified. Weight, UnitsWide and UnitsHigh of 0 make
    ''' UpdateItemWeight skip its lookup until UpdateSizeLimits runs. PressureCalcType "S2" holds
    ''' until DoCalculations reads the model's own value.
    ''' </summary>
    Public Sub InitializeInputParameters()
        ExtraInput1StackPanel = Nothing
        WidthStackPanel = Nothing
        HeightStackPanel = Nothing
        InvalidPNPanelVisibility = Visibility.Hidden
        cboCapacity = Nothing
        cboExtraInput = Nothing
        cboFlowDirection = Nothing
        cboHeight = Nothing
        cboWidth = Nothing
        cboLength1 = Nothing
        cboLength2 = Nothing

        Capacity = ""
        FlowDirection = ""
        HasOBDamper = False
        HasTRV = False
        HasPrDeflector = False
        Height = ""
        Length1 = ""
        Length2 = ""
        PressureCalcType = "S2"
        UnitQty = ""
        Width = ""
        Weight = 0
        UnitsWide = 0
        UnitsHigh = 0
    End Sub

    ''' <summary>
    ''' Generates the input controls from the current model's GRDFields rows, in Order sequence.
    ''' Each field becomes a small panel with a label, a control and units, and the panels are
    ''' grouped into horizontal lines by the Row column. Nothing happens without a current model or
    ''' when no field rows are loaded. FinalizePanel then refreshes the size limits, the image and
    ''' validity.
    ''' </summary>
    Public Sub BuildInputPanel()
        If UtilityFunctions.IsValidViewSource(ModelViewSource) AndAlso Not Me.GRDDataSet.GRDFields.Rows.Count = 0 Then

            ' Remove all existing children from the input panel
            InputStackPanel.Children.Clear()

            Dim spRoot As New StackPanel

            ' Maximum input fields per line panel
            Dim nMaxInputPerLine As Integer = 2

            Dim spInputLine As New StackPanel
            Dim nScreenRow As Integer = -1
            Dim dr As DataRow
            Dim sBoundProperty As String

            Dim sFieldType As String
            Dim sLabelText As String
            Dim lblField As TextBlock
            Dim lblUnits As TextBlock
            Dim txtInput As TextBox
            Dim cboInput As ComboBox
            Dim chkBox As CheckBox
            Dim txtDisplay As TextBlock
            ' Fixed width given to every generated textbox.
            Dim dInputWidth As Double = 55
            Dim nInputMargin As Integer = 3
            Dim spInput As New StackPanel
            Dim spUnits As New StackPanel
            ' Never assigned, so it keeps the enum default, Horizontal; fields with a blank
            ' Orientation column lay out horizontally.
            Dim orDefaultOrientation As Orientation
            Dim orInputOrientation As Orientation
            Dim sUnits As String
            Dim sToolTipText As String

            Dim FormattingControl As FrameworkElement = Nothing
            Dim LastFormattingControl As FrameworkElement = Nothing

            ' Instantiate the value dictionary
            GenericOptions = New Dictionary(Of String, String)

            ' Spacer appended below all lines. GenericOptions was reset just above, so
            ' SetBoundProperty's add-if-absent stores the defaults of this build.
            spUnits.Height = 10

            ' Fill the formatted field list
            FillFormattedFieldList()

            ' Get the applicable grid fields
            Dim drGRD As DataRow() = GetGRDFields()

            ' Loop Through all fields and add to screen
            For Each dr In drGRD

                ' Create the StackPanel that will hold the various objects
                spInput = New StackPanel
                spInput.Margin = New Thickness(nInputMargin)
                spInput.HorizontalAlignment = HorizontalAlignment.Left

                ' Set and format all the variables
                sBoundProperty = SafeGet(dr("Binding"), "")
                ' FieldType selects the control: TEXTBOX, SELECT, CHECKBOX, TEXT, or blank for a
                ' hidden value. Any other text adds no control.
                sFieldType = SafeGet(dr("FieldType"), "")
                sLabelText = SafeGet(dr("LabelText"), "")

                ' Control name and label for the width combo is explicitly set to ensure that the 
                ' mutual dependency with Length can still work. The cboWidth and cboHeight name are 
                ' used in the HandleWidthHeightChanged subroutine to update the height/width avail options
                ' when model is of type rectangular
                sBoundProperty.ToUpper()
                ' Tooltip text turns the label into a dark red, underlined hint.
                sToolTipText = SafeGet(dr("TooltipText"), "")
                If gCurrentProject.Defaults.IsImperial Then
                    sUnits = SafeGet(dr("UnitsImperial"), "")
                Else
                    sUnits = SafeGet(dr("UnitsMetric"), "")
                End If
                ' "H" or "V" in the table overrides the default; anything else, including lower
                ' case, keeps it.
                orInputOrientation = GetOrientation(SafeGet(dr("Orientation"), ""), orDefaultOrientation)

                ' Add the label
                lblField = New TextBlock
                ' Fields without label text get no label; horizontal layout gives the label a
                ' right margin and centres it against the control.
                If Not sLabelText = "" Then
                    lblField.Text = sLabelText
                    If orInputOrientation = Orientation.Horizontal Then
                        lblField.Margin = New Thickness(2, 2, 6, 2)
                        lblField.VerticalAlignment = VerticalAlignment.Center
                    End If
                    AddTooltip(lblField, sToolTipText)
                    spInput.Children.Add(lblField)
                End If

                ' Add the appropriate control
                If sFieldType = "TEXTBOX" Then
                    ' FormattingControl and LastFormattingControl track the current and previous
                    ' controls, so the margin rule below can compare their types.
                    txtInput = SetupTextboxControl(sBoundProperty, dr, dInputWidth)
                    LastFormattingControl = FormattingControl
                    FormattingControl = txtInput
                    spInput.Children.Add(txtInput)

                ElseIf sFieldType = "SELECT" Then
                    cboInput = SetupComboboxControl(sBoundProperty, dr, sLabelText, lblField, spInput)
                    LastFormattingControl = FormattingControl
                    FormattingControl = cboInput
                    spInput.Children.Add(cboInput)

                ElseIf sFieldType = "CHECKBOX" Then
                    chkBox = New CheckBox
                    SetCheckboxField(chkBox, dr, sBoundProperty)
                    spInput.Margin = New Thickness(3, 2, 3, 2)
                    LastFormattingControl = FormattingControl
                    FormattingControl = chkBox
                    spInput.Children.Add(chkBox)

                ElseIf sFieldType = "TEXT" Then
                    ' This allows us to display a width and height combination that is based on the parent model control values
                    txtDisplay = New TextBlock
                    SetTextblockField(txtDisplay, dr, sBoundProperty)
                    LastFormattingControl = FormattingControl
                    FormattingControl = txtDisplay
                    spInput.Children.Add(txtDisplay)
                ElseIf String.IsNullOrEmpty(sFieldType) Then
                    ' A blank FieldType still sets the bound property from Default, so a model can
                    ' carry a fixed option without showing it. The panel is collapsed, and the
                    ' formatting controls are not updated.
                    SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
                    spInput.Visibility = Visibility.Collapsed
                End If

                ' Add all child panels
                If SafeGetInt(dr("Row"), 0) = 0 OrElse SafeGetInt(dr("Row"), 0) <> nScreenRow Then
                    spInputLine = New StackPanel
                    spInputLine.Orientation = Orientation.Horizontal
                    spRoot.Children.Add(spInputLine)
                    nScreenRow = SafeGetInt(dr("Row"), 0)
                End If


                ' Set the orientation to top level default unless differently specified in the table
                spInput.Orientation = orInputOrientation
                If orInputOrientation = Orientation.Horizontal Then spInput.VerticalAlignment = VerticalAlignment.Center

                ' Add the units panel if defined
                If Not sUnits = String.Empty Then
                    ' Horizontal fields show units in a label after the control. Vertical fields
                    ' fold them into the label, so "Width:" with units "in" becomes "Width (in):".
                    ' A vertical field without label text shows no units.
                    If orInputOrientation = Orientation.Horizontal Then
                        lblUnits = GetUnitsLabel(sUnits)
                        spInput.Children.Add(lblUnits)
                    ElseIf orInputOrientation = Orientation.Vertical AndAlso Not String.IsNullOrEmpty(sLabelText) Then
                        Dim sNewLabelText As String = sLabelText.Replace(":", "")
                        sNewLabelText = sNewLabelText & " (" & sUnits & "):"
                        lblField.Text = sNewLabelText
                    End If
                End If

                ' Add the input stack panel to the line
                spInputLine.Children.Add(spInput)

                ' If the current and last control are both combos, we need to increase the margin between them
                ' to prevent the Template for the 2nd control from covering the the drop down part of the 1st control
                ' when the 1st control is dropped. Mind you, this is a rare occurence, just adding it for safety
                If Not LastFormattingControl Is Nothing AndAlso LastFormattingControl.GetType Is FormattingControl.GetType _
                        AndAlso spInputLine.Children.Count > 1 Then
                    ' Applies when the previous control has the same type and this line already
                    ' holds another panel; two combos side by side give the second a left margin
                    ' of 20. With a blank-type field in between, the comparison is still with the
                    ' last control that was actually created.
                    spInput.Margin = New Thickness(20, nInputMargin, nInputMargin, nInputMargin)
                End If

            Next

            spRoot.Children.Add(spUnits)
            ' The root panel is added to InputStackPanel only after all lines are built.
            InputStackPanel.Children.Add(spRoot)

            ' Calls any methods needed to adjust the screen once a model has been selected
            FinalizePanel()


        End If
    End Sub

    ''' <summary>
    ''' Runs after every panel build: the size limits and UnitQty are recomputed from the default
    ''' values, the image follows the model, and bindings re-read AreAllFieldsValid.
    ''' </summary>
    Private Sub FinalizePanel()
        CallModelScreenEventHandlers()
        SetProductImage()
        SetNeckVelocityLabel()
        RaisePropertyChanged("AreAllFieldsValid")
    End Sub

    ''' <summary>
    ''' Returns the field rows for the current model's ID in Order sequence; if the filter or sort
    ''' fails, the empty array leaves the panel without fields.
    ''' </summary>
    Private Function GetGRDFields() As DataRow()
        Dim drGrid() As DataRow = {}
        If UtilityFunctions.IsValidViewSource(ModelViewSource) Then
            Try
                Dim sFilter As String = String.Format("Model_ID ='{0}'", ModelViewSource.View.CurrentItem("ID"))
                drGrid = Me.GRDDataSet.GRDFields.Select(sFilter, "Order ASC")
            Catch ex As Exception

            End Try

        End If
        Return drGrid
    End Function

    Private Sub CallModelScreenEventHandlers()
        ' Its only step is recomputing the size limits.
        UpdateSizeLimits()
    End Sub


#Region "Screen Setup Methods"

    ''' <summary>
    ''' Skips blank text. Otherwise the label turns dark red and underlined, and the tooltip appears
    ''' with no delay.
    ''' </summary>
    Private Sub AddTooltip(ctrl As TextBlock, strToolText As String)
        If Not String.IsNullOrEmpty(strToolText) Then
            Dim tlTool As New ToolTip
            tlTool.Content = strToolText
            ctrl.Foreground = Brushes.DarkRed
            ctrl.TextDecorations.Add(TextDecorations.Underline)
            ctrl.ToolTip = tlTool
            ToolTipService.SetInitialShowDelay(ctrl, 0)
        End If
    End Sub

    ''' <summary>
    ''' Binds IsChecked two-way to the named property and sets that property from the row's Default,
    ''' read as a Boolean that defaults to False.
    ''' </summary>
    Private Sub SetCheckboxField(ByRef chkBox As CheckBox, dr As DataRow, sBoundProperty As String)
        If chkBox Is Nothing OrElse sBoundProperty = "" Then Return
        Dim bnd As New Binding(sBoundProperty)
        bnd.Mode = BindingMode.TwoWay
        chkBox.SetBinding(CheckBox.IsCheckedProperty, bnd)
        SetBoundProperty(sBoundProperty, SafeGetBln(dr("Default"), False))
    End Sub


    ''' <summary>
    ''' With a bound property, the text follows that property and the property is set from Default;
    ''' without one, the Default text is shown as a fixed caption.
    ''' </summary>
    Private Sub SetTextblockField(ByRef txt As TextBlock, dr As DataRow, sBoundProperty As String)
        If txt Is Nothing Then Return
        txt.HorizontalAlignment = HorizontalAlignment.Left
        txt.VerticalAlignment = VerticalAlignment.Center
        txt.TextWrapping = TextWrapping.WrapWithOverflow
        If Not sBoundProperty = "" Then
            Dim bnd As New Binding(sBoundProperty)
            bnd.Mode = BindingMode.TwoWay
            txt.SetBinding(TextBlock.TextProperty, bnd)
            SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
        Else
            txt.Text = SafeGet(dr("Default"), "")
        End If
    End Sub

    ''' <summary>
    ''' Creates a fixed-width textbox bound two-way to the property, then applies the table Default
    ''' through SetBoundProperty, which passes through the property setter and any formatting. Only
    ''' fields in FormattedFieldsList validate on data errors, so only they show IDataErrorInfo
    ''' messages. UNITQTY is read-only because UpdateSizeLimits computes it.
    ''' </summary>
    Private Function SetupTextboxControl(sBoundProperty As String, dr As DataRow, dMinWidth As Double) As TextBox
        Dim txtInput As New TextBox
        txtInput.HorizontalAlignment = HorizontalAlignment.Left
        txtInput.Width = dMinWidth

        Dim sUpperPropName As String = ""
        If Not sBoundProperty = "" Then
            sUpperPropName = sBoundProperty.ToUpper
            Dim bnd As New Binding(sBoundProperty)
            bnd.Mode = BindingMode.TwoWay
            '/////////////////////////////////////////////
            If FormattedFieldsList.Contains(sUpperPropName) Then
                bnd.ValidatesOnDataErrors = True
            End If

            txtInput.SetBinding(TextBox.TextProperty, bnd)

            ' Set the property from the table, whihc will be validated
            SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
        End If

        Select Case sUpperPropName
            Case "UNITQTY"
                txtInput.IsReadOnly = True
                txtInput.Background = Brushes.WhiteSmoke
            Case "WIDTH"
                ' Leaving the Width or Height box recomputes the module counts for rectangular
                ' models; VB relaxed delegates let the parameterless handlers attach to the event.
                AddHandler txtInput.LostFocus, AddressOf HandleWidthChanged
            Case "HEIGHT"
                AddHandler txtInput.LostFocus, AddressOf HandleHeightChanged
        End Select
        Return txtInput
    End Function

    ''' <summary>
    ''' Combos get a fixed height of 22 and are centred vertically. Deflection angle fields go to
    ''' SetupCbo_DeflectionAngle, and every other bound field uses the default option table. A combo
    ''' without a bound property is returned with no items.
    ''' </summary>
    Private Function SetupComboboxControl(sBoundProperty As String, dr As DataRow, sLabelText As String,
                                          lblField As TextBlock, sp2 As StackPanel) As ComboBox

        Dim cboInput As New ComboBox
        Dim sUpperPropName As String = SafeGet(sBoundProperty, "").ToUpper
        cboInput.VerticalAlignment = VerticalAlignment.Center
        cboInput.Height = 22

        If Not String.IsNullOrEmpty(sUpperPropName) Then
            Dim sCurrentModel As String = SafeGet(FloModel, "").ToUpper

            If sUpperPropName = "DEFLANGLECORE" OrElse sUpperPropName = "DEFLANGLELVR" Then
                SetupCbo_DeflectionAngle(cboInput, dr, sBoundProperty)
            Else
                SetupCbo_Default(cboInput, sBoundProperty, dr, sLabelText, lblField, sp2)
            End If
        End If

        Return cboInput
    End Function


    ''' <summary>
    ''' Sets the property to its table Default, binds SelectedValue to it, and fills the combo with
    ''' option rows using Code as the value and Description as the text, selecting the first row.
    ''' Height and Width combos get change handlers and are recorded for SetProperty. A
    ''' single-option combo and its label are collapsed, while a combo with no options stays visible
    ''' and empty.
    ''' </summary>
    Private Sub SetupCbo_Default(cbo As ComboBox, sBoundProperty As String, dr As DataRow, sLabelText As String,
                                 lblField As TextBlock, sp2 As StackPanel)
        Dim dt As New DataTable

        Dim sUpperPropName As String = SafeGet(sBoundProperty, "").ToUpper

        ' Set and bind values to the combobox
        SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
        Dim bnd As New Binding(sBoundProperty)
        cbo.SetBinding(ComboBox.SelectedValueProperty, bnd)

        ' Get the column binding
        dt = GetComboboxData_Default(sBoundProperty)

        ' Set Items source and DataFields here!
        If dt.Rows.Count > 0 Then
            Dim cvs As New CollectionViewSource
            cvs.Source = dt
            cbo.ItemsSource = cvs.View
            cbo.SelectedValuePath = "Code"
            cbo.DisplayMemberPath = "Description"
            cbo.SelectedIndex = 0

            ' Add the SelectionChanged Event Handler
            AddDefaultCboEventHandlers(cbo, sUpperPropName, sLabelText, sp2)

        End If

        If dt.Rows.Count = 1 Then
            ' only one option, hide the cntrols so it does not take up space on the screen
            HideCombobox(cbo, lblField)
        End If

    End Sub

    ''' <summary>
    ''' Needs both the combo and its label; if either is missing, nothing is hidden.
    ''' </summary>
    Private Sub HideCombobox(cboIn As ComboBox, lblCbo As TextBlock)
        If cboIn Is Nothing OrElse lblCbo Is Nothing Then Return
        cboIn.Visibility = Visibility.Collapsed
        lblCbo.Visibility = Visibility.Collapsed
    End Sub

    Private Sub SetupCbo_DeflectionAngle(ByRef cbo As ComboBox, dr As DataRow, sBoundProperty As String)

    End Sub

    ''' <summary>
    ''' The units label sits 4 units to the right of the control and is centred vertically.
    ''' </summary>
    Private Function GetUnitsLabel(sLabelText As String) As TextBlock
        Return New TextBlock With {.Text = sLabelText, .Margin = New Thickness(4, 0, 0, 0), .VerticalAlignment = VerticalAlignment.Center}
    End Function

    Private Sub SetNeckVelocityLabel()
    End Sub

    ''' <summary>
    ''' Writes the size, margin and visibility of a StackPanel, TextBox, ComboBox or TextBlock to
    ''' the console. Types are compared exactly, so derived controls and other types print nothing.
    ''' </summary>
    Private Sub PrintControlProps(ctrl As Object, lbl As String)
        If ctrl.GetType Is GetType(StackPanel) Then
            Dim sp As StackPanel = ctrl
            Console.WriteLine("== stackpanel {0} dims ==", lbl)
            Console.WriteLine("visible={0}", sp.IsVisible)
            Console.WriteLine("width={0}, height={1}, margin={2}", sp.Width, sp.Height, sp.Margin)
        ElseIf ctrl.GetType Is GetType(TextBox) Then
            Dim txt As TextBox = ctrl
            Console.WriteLine("== Textbox {0} dims ==", lbl)
            Console.WriteLine("visible={0}", txt.IsVisible)
            Console.WriteLine("width={0}, height={1}, margin={2}", txt.Width, txt.Height, txt.Margin)
            Console.WriteLine("text={0}", txt.Text)
        ElseIf ctrl.GetType Is GetType(ComboBox) Then
            Dim cbo As ComboBox = ctrl
            Console.WriteLine("== Combobox {0} dims ==", lbl)
            Console.WriteLine("visible={0}", cbo.IsVisible)
            Console.WriteLine("width={0}, height={1}, margin={2}", cbo.Width, cbo.Height, cbo.Margin)
        ElseIf ctrl.GetType Is GetType(TextBlock) Then
            Dim tb As TextBlock = ctrl
            Console.WriteLine("== Textblock {0} dims ==", lbl)
            Console.WriteLine("visible={0}", tb.IsVisible)
            Console.WriteLine("width={0}, height={1}, margin={2}", tb.Width, tb.Height, tb.Margin)
            Console.WriteLine("text={0}", tb.Text)
        End If

    End Sub


    '////////////////////////////////////////////////////////


    Private Function GetComboboxData_Default(sBoundProperty As String) As DataTable
        ' Looks first for selectable options defined for the current model ID. When there are
        ' none, it falls back to generic options whose Model_ID is null, sorted by OptionOrder.
        ' For example, Width options for model 12 come from rows with Model_ID 12 when any exist,
        ' otherwise from the shared rows. Errors return an empty table.
        Dim dt As New DataTable

        If UtilityFunctions.IsValidViewSource(ModelViewSource) Then
            Dim iID As Integer = SafeGetInt(ModelViewSource.View.CurrentItem("ID"), 0)
            Dim strfilter As String = String.Format("[IsSelectable] AND [Model_ID] ={0} AND [Field] ='{1}'", iID, sBoundProperty)
            Dim defFilter As String = String.Format("[IsSelectable] AND [Model_ID] IS NULL AND [Field] ='{0}'", sBoundProperty)
            Dim sortString As String = "[OptionOrder] ASC"

            Try
                dt = FilterAndCopyToTable(Me.GRDDataSet.GRDFieldOptions, "", strfilter, sortString, False)
                ' If no rows returned, apply the default filter
                If dt.Rows.Count = 0 Then
                    dt = FilterAndCopyToTable(Me.GRDDataSet.GRDFieldOptions, "", defFilter, sortString, False)
                End If

            Catch ex As Exception
                dt.Clear()
                dt.AcceptChanges()
            End Try
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Only exact "H" and "V" are recognised.
    ''' </summary>
    Private Function GetOrientation(sOrientation As String, oDefault As Orientation) As Orientation
        Dim oInputOrientation As Orientation = oDefault
        If Not sOrientation = String.Empty Then
            If sOrientation = "H" Then
                oInputOrientation = Orientation.Horizontal
            ElseIf sOrientation = "V" Then
                oInputOrientation = Orientation.Vertical
            End If
        End If
        Return oInputOrientation
    End Function

#End Region


    ''' <summary>
    ''' The model's own image is set first; a field-based match found afterwards replaces it.
    ''' </summary>
    Private Sub SetProductImage()
        ' Assign the image path from the model list
        SetProductImageFromModelList(ModelViewSource, "ModelImage")

        ' Gets the product image path from the GRDProductImages table based on the value of a specific fieldname
        ' applied to the current model code and field code
        SetProductImageBasedOnField("CorePattern")

    End Sub

    ''' <summary>
    ''' The file name from the column is appended to gProductImagesDirectory. A missing file, an
    ''' empty column or a load error leaves no image, and load errors are also passed to
    ''' HandleException.
    ''' </summary>
    Private Sub SetProductImageFromModelList(coll As CollectionViewSource, sColumn As String)
        If UtilityFunctions.IsValidViewSource(coll) AndAlso Not SafeGet(coll.View.CurrentItem(sColumn), "") = "" Then
            Try
                Dim sImagePath As String = gProductImagesDirectory & SafeGet(coll.View.CurrentItem(sColumn), "")
                If IO.File.Exists(sImagePath) Then
                    Dim ImgUri As New Uri(sImagePath, UriKind.Absolute)
                    GRDImageSource = New BitmapImage(ImgUri)
                Else
                    GRDImageSource = Nothing
                End If
            Catch ex As Exception
                HandleException(ex, False, True, "")
                GRDImageSource = Nothing
            End Try
        Else
            GRDImageSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads the named property by reflection and looks for exactly one GRDImageSelector row for
    ''' the model, field and code. Zero or several matches, or a missing file, keep the image
    ''' already shown.
    ''' </summary>
    Private Sub SetProductImageBasedOnField(sFieldName As String)

        If UtilityFunctions.IsValidViewSource(ModelViewSource) Then
            Try
                Dim sSelectedCode As String = ReflectionFunctions.GetPropertyValue(Me, sFieldName)

                Dim sColumn As String = "ModelImage"
                Dim sFilter As String = String.Format("[ModelCode] ='{0}' AND [Field] ='{1}' AND [Code] ='{2}'", FloModel, sFieldName, sSelectedCode)
                Dim dr As DataRow() = GRDDataSet.GRDImageSelector.Select(sFilter)
                If dr.Length = 1 Then
                    Dim sImagePath As String = gProductImagesDirectory & SafeGet(dr(0)(sColumn), "")
                    If IO.File.Exists(sImagePath) Then
                        Dim ImgUri As New Uri(sImagePath, UriKind.Absolute)
                        GRDImageSource = New BitmapImage(ImgUri)
                    End If
                End If
            Catch ex As Exception
                HandleException(ex, False, True, "")
            End Try
        End If

    End Sub

#Region "Data Retrieval Methods"

    ''' <summary>
    ''' Returns the deflection angles joined to the current ZenrodorModel and the given property, in
    ''' Order sequence; the two "?" parameters bind by position, model code first. Other property
    ''' names, and any query failure, give an empty table.
    ''' </summary>
    Private Function GetComboboxData_DeflAngle(sBoundPropertyUC As String) As DataTable
        Dim dt As New DataTable
        If sBoundPropertyUC = "DEFLANGLECORE" OrElse sBoundPropertyUC = "DEFLANGLELVR" Then
            Dim oConnection As New OleDbConnection

            Try
                Dim sCurrentModel As String
                Dim sbQuery As New StringBuilder
                oConnection.ConnectionString = My.Settings.ProgramDataConnectionString
                sCurrentModel = SafeGet(ModelViewSource.View.CurrentItem("ZenrodorModel"), "")

                sbQuery.Append("SELECT GRDDeflectionAngles.* FROM GRDDeflectionAngles")
                sbQuery.Append(" INNER JOIN GRDDeflectionAngleJoin ON GRDDeflectionAngles.[ID] = GRDDeflectionAngleJoin.[deflection_id]")
                sbQuery.Append(" WHERE (GRDDeflectionAngleJoin.[model_code] =?)")
                sbQuery.Append(" AND (GRDDeflectionAngleJoin.[defl_property] =?)")
                sbQuery.Append(" ORDER BY GRDDeflectionAngles.[Order]")
                Dim adapter As New OleDbDataAdapter(sbQuery.ToString, oConnection)
                adapter.SelectCommand.Parameters.Add(New OleDbParameter("model_code", sCurrentModel))
                adapter.SelectCommand.Parameters.Add(New OleDbParameter("defl_property", SafeGet(sBoundPropertyUC, "")))
                adapter.Fill(dt)

            Catch ex As Exception
                dt.Clear()
                dt.AcceptChanges()
            End Try
            oConnection.Close()
        End If
        Return dt
    End Function


    ''' <summary>
    ''' Returns the deflection types joined to the current model ID, with the integer ID written
    ''' into the query text. Other names or a failure give an empty table.
    ''' </summary>
    Private Function GetComboboxData_DeflType(sBoundPropertyUC As String) As DataTable
        Dim dt As New DataTable
        If sBoundPropertyUC = "DEFLTYPE" Then
            Dim oConnection As New OleDbConnection

            Try

                Dim nCurrentModel As Integer
                Dim sbQuery As New StringBuilder
                oConnection.ConnectionString = My.Settings.ProgramDataConnectionString
                nCurrentModel = SafeGetInt(ModelViewSource.View.CurrentItem("ID"), 0)

                sbQuery.Append("SELECT GRDDeflectionTypes.* FROM GRDDeflectionTypes")
                sbQuery.Append(" INNER JOIN GRDDeflTypeJoin ON GRDDeflectionTypes.[ID] = GRDDeflTypeJoin.[deflection_id]")
                sbQuery.Append(" WHERE (GRDDeflTypeJoin.[model_id] =" & nCurrentModel & ")")
                Dim adapter As New OleDbDataAdapter(sbQuery.ToString, oConnection)
                adapter.Fill(dt)

            Catch ex As Exception
                dt.Clear()
                dt.AcceptChanges()
            End Try
            oConnection.Close()
        End If
        Return dt
    End Function

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Registers the Height and Width combos: both get a SelectionChanged handler and are stored,
    ''' so SetProperty can move their selection when a saved code is loaded.
    ''' </summary>
    Private Sub AddDefaultCboEventHandlers(cbo As ComboBox, sBoundPropertyUC As String, sLabelText As String, sp2 As StackPanel)

        Select Case sBoundPropertyUC
            Case "HEIGHT"
                AddHandler cbo.SelectionChanged, AddressOf HandleHeightChanged
                cboHeight = cbo
            Case "WIDTH"
                AddHandler cbo.SelectionChanged, AddressOf HandleWidthChanged
                cboWidth = cbo

        End Select
    End Sub

    Private Sub HandleCorePatternChanged()

    End Sub

    ''' <summary>
    ''' Only models whose ModelType is exactly "RECTANGULAR" recompute module counts; the value
    ''' comes from the model row's ModelType column.
    ''' </summary>
    Private Sub HandleWidthChanged()
        ' Update the size limits if model type is "Rectangular"
        If ModelType = "RECTANGULAR" Then
            UpdateSizeLimits()
        End If
    End Sub

    Private Sub HandleHeightChanged()
        ' Update the size limits if model type is "Rectangular"
        If ModelType = "RECTANGULAR" Then
            UpdateSizeLimits()
        End If
    End Sub

#End Region

#End Region

#End Region

#Region "Utility Functions"

    ' This routine accepts as input a combobox and returns a datatable object based on the combobox bound itemssource data
    Private Function ExtractSourceTableFromCbo(cbo As ComboBox) As DataTable
        ' Works on combos filled through a CollectionViewSource over a DataTable, whose view
        ' exposes a DataView. ToTable returns a separate copy, so changes to it do not reach the
        ' combo.
        Dim dt As DataTable = Nothing
        If Not cbo Is Nothing AndAlso Not cbo.ItemsSource Is Nothing Then
            dt = DirectCast(DirectCast(cbo.ItemsSource, BindingListCollectionView).SourceCollection, DataView).ToTable()
        End If
        Return dt
    End Function

    ' This routine handles the masking of unselectable options
    ' Once fully tested, this could potentially become a global function since is used to filter a list of available options,
    ' based on a lookup table 
    Private Sub SelectTopNRows(dt As DataTable, searchValue As Integer, ByVal sort As String, topN As Integer)
        ' The search uses <= searchValue since this only applies to the MaxCapacity Column having a value greater than
        ' or equal to the searched value
        If Not dt Is Nothing AndAlso topN > 0 Then

            ' This code addresses a potential issue arising when multiple rows have the same value of search column
            ' To get around this problem, we first sort in ascending order by the search column value and then a secondary column
            ' that constitutes a unique set of values. We seacrh only once, at the end of the search sequence
            Dim sFilter As String = "[NumberField1] <=" & searchValue

            ' Query the datatable based on a the criteria of the first column
            ' and order the select based on the non-duplicate column 
            Dim rows() As DataRow = dt.Select(sFilter, sort)

            ' Start by setting all the rows in the lookup column to false
            For i = 0 To dt.Rows.Count - 1
                ' Every row is cleared first, then the first topN rows of the filtered, sorted
                ' selection are marked. With NumberField1 values 5, 10, 15 and 20, searchValue 12
                ' keeps 5 and 10; with topN 1 and sort "[NumberField1] DESC", only the row with 10
                ' becomes selectable.
                dt.Rows(i)("IsSelectable") = False
            Next

            ' Mark items as selectable when we find items that meet the criteria
            For i = 0 To rows.Length - 1
                If i + 1 <= topN Then
                    rows(i)("IsSelectable") = True
                End If
            Next


        End If
    End Sub

    ' When changes are made to filters and sort order, the combobox has to be repopulated
    ' with a new view of the same data reflecting the changes
    ' Setting the Datatable to nothing will result in a regeneration of the combobox data source
    Private Sub RepopulateAndFilterCombobox(ByRef cbo As ComboBox, dtSource As DataTable, dv As DataView, sNewFilter As String, sSortOrder As String)
        ' Gives the combo a fresh view over the same table so filter and sort changes show. When
        ' no DataView is passed in, the value and display paths are reset and the new view's
        ' DataView is filtered. The first remaining item is then selected.
        If dtSource Is Nothing OrElse cbo Is Nothing Then Return

        ' Repopulate the data in the combobox by assigning a new collection source to the current data table
        Dim cvs As New CollectionViewSource
        cvs.Source = dtSource
        cbo.ItemsSource = cvs.View

        ' If the data view is not passed in, reset the item soource value path and the dataview to the current view
        ' This happens when the soruce comobox proper terty is changed
        If dv Is Nothing Then
            cbo.SelectedValuePath = "Code"
            cbo.DisplayMemberPath = "Description"
            dv = DirectCast(cbo.ItemsSource, BindingListCollectionView).SourceCollection
        End If

        dv.RowFilter = sNewFilter
        dv.Sort = sSortOrder
        cbo.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Splits the requested face into modules. It finds the smallest capacity, then the shortest
    ''' length, in SL_SizeLimits that meets the entered capacity and longest length for this model.
    ''' It then divides the face by that row's maximum module width and height, rounding up. Width
    ''' 50 and Height 30 with width_max 24 and height_max 36 give 3 modules wide and 1 high, so
    ''' UnitQty becomes "3x1".
    ''' </summary>
    Private Sub UpdateSizeLimits()

        ' Width field names are different between Combo and Text boxes
        ' When the combobox values contain width/height pair, we are interested in only the 1st and second values
        ' However whent he width is a combination of two different fields, we need to add then up

        ' Step 1 Gather the input parameters required to run the query against the size limits table to retreive the units available
        ' forthe specific setection parameter combination

        ' Step 1a Get the longest side
        Dim nLength As Integer = Math.Max(SafeGetInt(Length1, 0), SafeGetInt(Length2, 0))
        ' Capacity and lengths that do not parse count as 0, which admits every row for the model
        ' that has non-negative values.
        Dim nCapacity As Integer = SafeGetInt(Capacity, 0)
        Dim sModel As String = FloModel
        ' Math.Round rounds halves to even, so 24.5 becomes 24 and 25.5 becomes 26.
        Dim nWidth As Integer = Math.Round(SafeGetDbl(Width, 0), 0)
        Dim nHeight As Integer = Math.Round(SafeGetDbl(Height, 0), 0)

        Dim sbFilter As New StringBuilder
        Dim sSort As String = "[capacity] ASC, [length] ASC"
        sbFilter.Append("([model] = '" & sModel & "')")
        sbFilter.Append("AND ([capacity] >= " & nCapacity & ")")
        sbFilter.Append("AND ([length] >= " & nLength & ")")

        ' Sorting by capacity and then length puts the smallest fitting row first; only that row
        ' is used.
        Dim dr() As DataRow = Me.GRDDataSet.SL_SizeLimits.Select(sbFilter.ToString, sSort)

        Dim nHeightMax As Integer
        Dim nWidthMax As Integer

        ' A zero or missing height_max or width_max sets no limit in that direction (1 module). An
        ' empty or zero Width or Height gives 0 modules in that direction, for example "0x1".
        If dr.Length > 0 Then
            nHeightMax = SafeGetInt(dr(0)("height_max"), 0)
            nWidthMax = SafeGetInt(dr(0)("width_max"), 0)
            UnitsHigh = If(nHeightMax > 0, CInt(Decimal.Ceiling(nHeight / nHeightMax)), 1)
            UnitsWide = If(nWidthMax > 0, CInt(Decimal.Ceiling(nWidth / nWidthMax)), 1)
        Else
            ' When no limit set defined, then set the defalt to exactly 1
            UnitsHigh = 1
            UnitsWide = 1
        End If

        ' The wide count comes first: 3 wide and 1 high gives "3x1".
        Dim sUnitQty As String = String.Format("{0}x{1}", UnitsWide, UnitsHigh)
        UnitQty = sUnitQty
    End Sub

    ''' <summary>
    ''' Weight is the catalogue weight of one module multiplied by the module count. The face is
    ''' divided by UnitsWide and UnitsHigh from the last UpdateSizeLimits. SL_Weight is then queried
    ''' for the model, the exact capacity, a length at least the longest side, and a module that
    ''' fits in either orientation. A query failure or no match leaves Weight at 0.
    ''' </summary>
    Private Sub UpdateItemWeight()

        ' Reset the weight
        Weight = 0

        ' Step 1 Gather the input parameters required to run the query against the size limits table to retreive the units available
        ' forthe specific setection parameter combination

        ' Get the longest side
        Dim nLength As Integer = Math.Max(SafeGetInt(Length1, 0), SafeGetInt(Length2, 0))
        Dim nCapacity As Integer = SafeGetInt(Capacity, 0)
        Dim sModel As String = FloModel
        Dim nWidth As Integer = Math.Round(SafeGetDbl(Width, 0), 0)
        Dim nHeight As Integer = Math.Round(SafeGetDbl(Height, 0), 0)

        ' Quantities are based on the model capacity in actual airflow appropriate for the valid 
        ' dimensions, not on the selection capacity
        If UnitsHigh > 0 AndAlso UnitsWide > 0 Then
            ' Step 2 Apply the quantities to calculate the appropriate width and height of the GRD Unit
            Dim nBaseFaceHeight As Integer = nHeight / UnitsHigh
            ' Integer assignment rounds the quotient: Width 50 over 3 modules gives 16.67, stored
            ' as 17.
            Dim nBaseFaceWidth As Integer = nWidth / UnitsWide

            ' Step 2 retreive the weight from the SL_Weight table
            Using conProgramData As New OleDbConnection(My.Settings.ProgramDataConnectionString)
                Dim dsData As New DataSet

                ' TOP 1 with the ORDER BY below picks the shortest fitting length and, within it,
                ' the widest and then tallest module that fits.
                Dim sSQL As String = "SELECT DISTINCT TOP 1 [length], [width], [height], [weight] FROM [SL_Weight]"
                sSQL = sSQL & " WHERE ([model] = ?)"
                sSQL = sSQL & " AND ([capacity] = " & nCapacity & ")"
                sSQL = sSQL & " AND ([length] >= " & nLength & ")"

                sSQL = sSQL & " AND ("

                ' Width and height are handled in preassigned positions
                sSQL = sSQL & "   (([width] <= " & nBaseFaceWidth & ") AND ([height] <= " & nBaseFaceHeight & "))"
                ' The second clause accepts a catalogue module turned on its side: a 24 by 12 face
                ' also matches a row listed as 12 wide and 24 high.
                sSQL = sSQL & "   OR"
                sSQL = sSQL & "   (([width] <= " & nBaseFaceHeight & ") AND ([height] <= " & nBaseFaceWidth & "))"
                sSQL = sSQL & ")"
                sSQL = sSQL & " ORDER BY [length] ASC, [width] DESC, [height] DESC"

                Try
                    Dim myCommand As New OleDbCommand(sSQL, conProgramData)
                    ' Only the model is passed as a parameter; capacity, length and face sizes are
                    ' integers written into the text.
                    myCommand.Parameters.Add(New OleDbParameter("model", SafeGet(sModel, "")))
                    Dim daTemp As New OleDbDataAdapter(myCommand)
                    daTemp.Fill(dsData)
                Catch ex As Exception
                End Try

                ' A row weight of 30 with a 3x1 grid gives a Weight of 90.
                If dsData.Tables.Count = 1 AndAlso dsData.Tables(0).Rows.Count = 1 Then
                    ' Set the weight for 1x1 unit
                    Weight = SafeGetInt(dsData.Tables(0).Rows(0)("weight"), 0) * UnitsHigh * UnitsWide
                End If
            End Using
        End If


    End Sub

#End Region


#Region "ProductConfiguration methods"

    ''' <summary>
    ''' Known names go to the typed properties. Anything else is added to GenericOptions only when
    ''' absent, so the first default of a panel build wins. Values for HasOBDamper and HasTRV are
    ''' converted from text to Boolean by VB, so text such as "True" or "False" is expected there.
    ''' </summary>
    Protected Sub SetBoundProperty(sPropertyName As String, sPropertyValue As String)
        If String.IsNullOrEmpty(sPropertyName) Then Return
        Dim sPropName As String = sPropertyName.ToUpper
        Select Case sPropName
            Case "CAPACITY"
                Capacity = sPropertyValue
            Case "FLOWDIRECTION"
                FlowDirection = sPropertyValue
            Case "HASOBDAMPER"
                HasOBDamper = sPropertyValue
            Case "HASTRV"
                HasTRV = sPropertyValue
            Case "HEIGHT"
                Height = sPropertyValue
            Case "LENGTH1"
                Length1 = sPropertyValue
            Case "LENGTH2"
                Length2 = sPropertyValue
            Case "UNITQTY"
                UnitQty = sPropertyValue
            Case "WIDTH"
                Width = sPropertyValue
            Case Else
                ' For all other cases, update the generic dictionary of options
                If Not GenericOptions.ContainsKey(sPropertyName) Then GenericOptions.Add(sPropertyName, sPropertyValue)
        End Select
    End Sub

    ''' <summary>
    ''' Pairs the codes and names by position: the nth "/" segment of the config goes to the nth
    ''' name of the definition. With definition "FloModel/Length1/Width" and config "SR/36/24",
    ''' FloModel becomes "SR", Length1 "36" and Width "24". The config may have fewer segments than
    ''' the definition, leaving the trailing properties untouched; segments past the definition's
    ''' names are ignored.
    ''' </summary>
    Public Sub SetPropertiesFromFLOConfig(sFLOConfigDefinition As String, sFLOConfig As String, dr As DataRow)

        ' Each "/"-separated code in the saved string is paired with the option name at the same
        ' position.
        Dim aOptionCodes() As String = sFLOConfig.Split("/")
        Dim asModelOptions() As String = sFLOConfigDefinition.Split("/")

        ' Loop through all options
        Dim nIndex As Integer
        For nIndex = 0 To Math.Min(aOptionCodes.Length, asModelOptions.Length) - 1
            SetProperty(asModelOptions(nIndex), aOptionCodes(nIndex))
        Next

    End Sub

    ''' <summary>
    ''' Names are matched regardless of case. Unknown names are ignored here and, unlike in
    ''' SetBoundProperty, are not stored in GenericOptions. HasOBDamper keeps its value when the
    ''' code is empty. Any conversion error is swallowed, so one bad code leaves that property
    ''' unchanged and loading continues.
    ''' </summary>
    Public Sub SetProperty(sProperty As String, sCode As String)
        If String.IsNullOrEmpty(sProperty) Then Return
        Try
            Select Case sProperty.ToUpper
                Case "FLOMODEL"
                    FloModel = sCode
                Case "CAPACITY"
                    Capacity = sCode
                    SelectComboOptionByCode(cboCapacity, sCode)
                Case "FLOWDIRECTION"
                    FlowDirection = sCode
                    SelectComboOptionByCode(cboFlowDirection, sCode)
                Case "HASOBDAMPER"
                    If Not String.IsNullOrEmpty(sCode) Then HasOBDamper = sCode
                Case "HASTRV"
                    HasTRV = sCode
                Case "HEIGHT"
                    Height = sCode
                    SelectComboOptionByCode(cboHeight, sCode)
                Case "LENGTH1"
                    Length1 = sCode
                    SelectComboOptionByCode(cboLength1, sCode)
                Case "LENGTH2"
                    Length2 = sCode
                    SelectComboOptionByCode(cboLength2, sCode)
                Case "UNITQTY"
                    UnitQty = sCode
                Case "WIDTH"
                    Width = sCode
                    SelectComboOptionByCode(cboWidth, sCode)
            End Select
        Catch ex As Exception
            ' Continue processing any incorrect property references
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors SetProperty's names. Boolean properties come back as "True" or "False", and unknown
    ''' names as "", which leaves an empty segment in GetFLOConfigString.
    ''' </summary>
    Public Function GetProperty(sProperty As String) As String
        If String.IsNullOrEmpty(sProperty) Then
            Return String.Empty
        Else
            Dim sPropertyValue As String
            Select Case sProperty.ToUpper
                Case "FLOMODEL"
                    sPropertyValue = FloModel
                Case "CAPACITY"
                    sPropertyValue = Capacity
                Case "FLOWDIRECTION"
                    sPropertyValue = FlowDirection
                Case "HASOBDAMPER"
                    sPropertyValue = HasOBDamper
                Case "HASTRV"
                    sPropertyValue = HasTRV
                Case "HEIGHT"
                    sPropertyValue = Height
                Case "LENGTH1"
                    sPropertyValue = Length1
                Case "LENGTH2"
                    sPropertyValue = Length2
                Case "UNITQTY"
                    sPropertyValue = UnitQty
                Case "WIDTH"
                    sPropertyValue = Width
                Case Else
                    sPropertyValue = ""
            End Select
            Return sPropertyValue
        End If
    End Function

    ''' <summary>
    ''' Produces one segment per definition entry, joined with "/": the definition
    ''' "FloModel/Capacity/HasTRV" with "SR", "2" and False gives "SR/2/False". An empty definition
    ''' splits into one empty name and yields "".
    ''' </summary>
    Public Function GetFLOConfigString(sFLOConfigDefinition As String) As String

        ' Get the definition of all options applied to this selection, in order to use it to look up the property values
        ' I could have used a list also, but for simplicity i will use the string array
        ' Initialize return value
        Dim sFLOConfig As String = ""

        Dim asModelOptions() As String = sFLOConfigDefinition.Split("/")

        Dim bFirstOption As Boolean = True
        For nIndex As Integer = 0 To asModelOptions.Length - 1
            ' When not first option, add forward slash "/" prior to accumulating the next option
            If Not bFirstOption Then
                sFLOConfig = sFLOConfig & "/"
            End If
            bFirstOption = False

            ' Add the option value corresponding to the definition
            sFLOConfig = sFLOConfig & GetProperty(asModelOptions(nIndex))

        Next

        Return sFLOConfig
    End Function

    ''' <summary>
    ''' Brings a loaded FLOConfig up to the model's current definition version. Only the step from 1
    ''' to 1.1 changes the content, adding UnitQty "1x1" for SR, SRL, SRH and SRLH; any older saved
    ''' version still has its version raised. Changes are written to the database and copied into
    ''' dr, which SetPropertiesFromFLOConfig parses next.
    ''' </summary>
    Private Sub UpdateFloConfigToCurrentVersion(dr As DataRow, dCurrentConfig As Double, dSavedConfig As Double)
        ' Updates the FloConfig string for all records prior to that version number always reflecting the latest
        ' version of the config string

        ' Step 1 initialize variables
        ' //////////////////////////////
        Dim bFLOConfigUpdated As Boolean = False
        Dim bConfigVersionUpdated As Boolean = False
        Dim sFLOConfigSeparator As String = "/"
        Dim sTableName As String = "SLMasterSchedule"


        ' Parse the FLO Code
        Dim asCodes() As String = SafeGet(dr("FLOConfig"), "").Split(sFLOConfigSeparator)
        ' Schedule ID used by the column updates; an ID of 0 makes those updates do nothing.
        Dim nScheduleItemID As Integer = SafeGetInt(dr("ID"), 0)

        ' If there is no FloCode, then there is no need to perform an update
        If asCodes Is Nothing OrElse asCodes.Length = 0 Then Return

        ' Step 2: Update filed values that need to be changed due to a change in version number
        ' ///////////////////////////////////////////////////////////////////////////////////////////

        If dSavedConfig < dCurrentConfig Then

            ' Check version 1 and beyond

            ' Check if any changes are needed
            ' We know at this point which version was used for the save
            ' and what version we are now working with
            If dSavedConfig = 1 AndAlso dCurrentConfig = 1.1 Then
                ' The first segment is the model code, which decides whether the new field
                ' applies.
                Select Case asCodes(0)
                    Case "SR", "SRL", "SRH", "SRLH"
                        AddNewFieldToFloConfig(asCodes(0), asCodes, "UnitQty", "1x1", bFLOConfigUpdated)
                End Select
            End If

            ' Set the version to the current version
            bConfigVersionUpdated = True
        End If


        ' Step 3 Update the affected columns
        ' ///////////////////////////////////////////////////////////////////////////
        If bConfigVersionUpdated Then
            ' The database, the row and SavedConfigVersion are all moved to the current version,
            ' so the upgrade runs only once per item.
            UpdateDblColumnValue(sTableName, "ConfigVersion", ConfigVersion, nScheduleItemID)
            dr("ConfigVersion") = dCurrentConfig
            SavedConfigVersion = dCurrentConfig
        End If

        If bFLOConfigUpdated Then
            ' Reconstitute the updated code records in  case more than 1 option is updated
            Dim sRecreatedFLOCode As String = String.Join(sFLOConfigSeparator, asCodes)
            ' The rebuilt string is saved and also placed in dr, so this load uses it.
            UpdateTextColumnValue(sTableName, "FLOConfig", sRecreatedFLOCode, nScheduleItemID)
            dr("FLOConfig") = sRecreatedFLOCode
        End If

    End Sub

    ''' <summary>
    ''' Resizes the code array to the length of the model's current definition, copies the old codes
    ''' into the same positions, and then writes the default at the new field's index. The old
    ''' "SR/2/36/24" with the definition "FloModel/Capacity/Length1/Width/UnitQty" becomes
    ''' "SR/2/36/24/1x1". A model with no definition row reports no update.
    ''' </summary>
    Private Sub AddNewFieldToFloConfig(sModel As String, ByRef aCodes() As String, newField As String, defaultValue As String, ByRef bUpdate As Boolean)
        Dim nIndex As Integer = GetFloConfigIndex(sModel, newField)
        Dim nLength As Integer = GetFloConfigstringLength(sModel) ' should return the number of elements in the FloConfig List
        If nLength > 0 Then
            Dim newArray(nLength - 1) As String
            For i As Integer = 0 To aCodes.Length - 1
                newArray(i) = aCodes(i)
            Next
            newArray(nIndex) = defaultValue
            aCodes = newArray
            bUpdate = True
        Else
            bUpdate = False
        End If
    End Sub


    ''' <summary>
    ''' Case-insensitive search of the model's FLOConfigDefinition for the property; returns -1 when
    ''' the model row or the name is missing.
    ''' </summary>
    Private Function GetFloConfigIndex(FloModel As String, FloProperty As String) As Integer
        ' Step 1 Returns the index position of an FLO property. This is used in case a new field has been added and the FloConfig
        ' field from the database defines fewer columns than the most recent version.
        ' This method is used to determine where to insert the new value based on the current definition of the FloConfig property
        Dim nIndex As Integer = -1
        Dim FloConfigDefinition() As String
        ' Step 1 Get the list of FloProperties defining this model
        Dim sFilter As String = String.Format("[FloModel] = '{0}'", FloModel)
        Dim drModel As DataRow = UtilityFunctions.SafeGetRow(ModelsTable, sFilter)
        If Not drModel Is Nothing AndAlso Not String.IsNullOrEmpty(FloProperty) Then

            ' Step 2 Parse the definition string and
            FloConfigDefinition = SafeGet(drModel("FLOConfigDefinition"), "").ToUpper.Split("/")
            Dim sFloProperty As String = FloProperty.ToUpper
            ' Fined the position of the new FloProperty in the FloConfigDefinition string array
            For nCtr As Integer = 0 To FloConfigDefinition.Length - 1
                If FloConfigDefinition(nCtr) = sFloProperty Then
                    nIndex = nCtr
                    Exit For
                End If
            Next

        End If


        Return nIndex
    End Function

    ''' <summary>
    ''' Counts the "/"-separated names of the model's definition. Returns -1 when the model row is
    ''' missing; an empty definition counts as 1.
    ''' </summary>
    Private Function GetFloConfigstringLength(FloModel) As Integer
        Dim nLength As Integer = -1

        Dim FloConfigDefinition() As String
        ' Step 1 Get the list of FloProperties defining this model
        Dim sFilter As String = String.Format("[FloModel] = '{0}'", FloModel)
        Dim drModel As DataRow = UtilityFunctions.SafeGetRow(ModelsTable, sFilter)
        If Not drModel Is Nothing Then
            ' Step 2 Parse the definition string
            FloConfigDefinition = SafeGet(drModel("FLOConfigDefinition"), "").ToUpper.Split("/")
            If Not FloConfigDefinition Is Nothing Then
                nLength = FloConfigDefinition.Length
            End If
        End If

        Return nLength
    End Function

#End Region


#Region "Code and Property Methods"

#End Region

#Region "Model-Specific Code"


#Region "RG3 Calculation Code"

    ''' <summary>
    ''' Returns without touching the result grid when no model is current or MinCFM is empty or
    ''' negative. Otherwise it clears the grid, gathers the inputs, and selects the performance
    ''' table rows for rectangular models. It then hands everything to SilencerCalculator in
    ''' Selection or Auto mode and finishes through FinalizeCalculations.
    ''' </summary>
    Public Sub DoCalculations() Implements IScheduleItem.DoCalculations
        ' This routine should:
        ' 1. Retreive the calculation settings
        ' 2. Set and call the RG calculator object
        ' 3. Populate the DataSet outputs with the results of the calculation
        ClearCalcFeedback()
        Dim nMinCFM, nMaxCFM, nIncrement As Integer
        If Not UtilityFunctions.IsValidViewSource(ModelViewSource) OrElse String.IsNullOrEmpty(MinCFM) OrElse SafeGetInt(MinCFM, 0) < 0 Then Return

        Dim bRV As Boolean = False
        Dim sFloModel As String
        Dim dBaseFaceWidth As Double
        Dim dBaseFaceHeight As Double
        Dim dBaseFaceLength As Double

        Dim iCapacity As Integer


        ' First clear the previous data
        InitializeCalcOutputGrid()

        ' Initialize Calculation parameters
        SetAirflowLimits(nMinCFM, nMaxCFM, nIncrement)
        sFloModel = FloModel

        dBaseFaceWidth = SafeGetDbl(Width, 0)
        dBaseFaceHeight = SafeGetDbl(Height, 0)
        ' The longer of the two lengths is used, as in UpdateSizeLimits.
        dBaseFaceLength = GetUnitLength()
        iCapacity = SafeGetInt(Capacity, 0)

        ' bRV only appears in the trace text below.
        If UnitApplication = "RETURN" Then bRV = True

        ' The model's PressureCalcType replaces the "S2" set when the inputs were reset.
        PressureCalcType = SafeGet(ModelViewSource.View.CurrentItem("PressureCalcType"), "")

        ' Call the calculations
        ' //////////////////////////////////////////
        Dim sbCalculationFeedback As New StringBuilder
        sbCalculationFeedback.Append("CALCULATE INPUTS:  Model=" & sFloModel & " Return=" & bRV & " MinCFM=" & MinCFM & " MaxCFM=" & MaxCFM & vbCrLf)

        Dim sFLOConfigDefinition As String = SafeGet(ModelViewSource.View.CurrentItem("FLOConfigDefinition"), "")
        Dim asModelOptions() As String = sFLOConfigDefinition.Split("/")

        For nIndex = 0 To asModelOptions.Length - 1
            Dim sProperty As String = asModelOptions(nIndex)
            ' Index 0 is skipped, which is FloModel for definitions that start with it, so the
            ' trace lists entries such as " Capacity=2 Length1=36".
            If nIndex > 0 Then sbCalculationFeedback.Append(String.Format(" {0}={1}", sProperty, GetProperty(sProperty)))
        Next

        ProgramTracer.StartSection()
        ProgramTracer.TraceOut(sbCalculationFeedback.ToString)

        Dim dtInsertionLoss As New DataTable
        Dim dtStaticPressure As New DataTable
        Dim dtSelfNoise As New DataTable

        ' Only rectangular models get performance rows; for other model types the calculator
        ' receives empty tables.
        If ModelType = "RECTANGULAR" Then
            Dim nQueryCapacity As Integer

            ' Auto mode passes capacity 0 to the query fillers instead of the chosen capacity.
            If PerfCalculationMethod = "Selection" Then
                nQueryCapacity = iCapacity
            Else
                nQueryCapacity = 0
            End If


            dtInsertionLoss = ComplexQueryFiller.SelectInsertionLossParameters(Me.GRDDataSet.SL_InsertionLoss,
                                                                               sFloModel, dBaseFaceLength, FlowDirection, nQueryCapacity)
            dtStaticPressure = ComplexQueryFiller.SelectStaticPressureParameters(Me.GRDDataSet.SL_StaticPressure,
                                                                                sFloModel, dBaseFaceLength, nQueryCapacity)
            dtSelfNoise = ComplexQueryFiller.SelectSelfNoiseParameters(Me.GRDDataSet.SL_SelfNoise,
                                                                       sFloModel, nQueryCapacity)

        End If


        Dim dBaseFaceArea As Double = 0
        ' Width 24 by Height 12 gives 288 / 144 = 2.
        dBaseFaceArea = (dBaseFaceWidth * dBaseFaceHeight) / 144

        Dim calculator As New SilencerCalculator

        ' Set the calculator properties for each model type
        calculator.dtInsertionLoss = dtInsertionLoss
        calculator.dtStaticPressure = dtStaticPressure
        calculator.dtSelfNoise = dtSelfNoise


        ' Process common properties here
        calculator.CalcOutput = CalcOutput
        ' MinInsertionLoss holds the single row created in InitializeCalcSettingsPanel.
        calculator.MinInsertionLossLevels = MinInsertionDS.MinInsertionLoss
        calculator.MaxStaticPressure = SafeGetDbl(MaxStaticPressure, 0)
        calculator.CalcMethod = PerfCalculationMethod
        calculator.PressureCalcType = PressureCalcType
        calculator.dBaseFaceArea = dBaseFaceArea
        calculator.nMinCFM = nMinCFM
        calculator.nMaxCFM = nMaxCFM
        calculator.nIncrement = nIncrement

        ' Only "Selection" and "Auto" run a calculation. Any other value, including an unset
        ' method, leaves the grid empty, and FinalizeCalculations reports "No Solution Found".
        ' Auto passes -1 as the capacity.
        If PerfCalculationMethod = "Selection" Then
            calculator.iCapacity = iCapacity
            calculator.CalculateSelectionMode()
            ' The calculator's dataset, which was taken from CalcOutput above, is assigned back,
            ' raising CalcOutput's change notification.
            CalcOutput = calculator.CalcOutput
        ElseIf PerfCalculationMethod = "Auto" Then
            calculator.iCapacity = -1
            calculator.CalculateAutoMode(MaxPsEnabled)
            CalcOutput = calculator.CalcOutput
        End If


        ' Display the rsults of the calculation or, if no results found, then necessary feeback
        FinalizeCalculations()

    End Sub

    ''' <summary>
    ''' Always True; CFMIncrement still raises a change notification for it.
    ''' </summary>
    Public ReadOnly Property IsMaxCFMEnabled
        Get
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Fills the three ByRef limits. MinCFM "500" with an empty MaxCFM and increment "None" gives
    ''' 500, 500 and 1; MaxCFM "1500" with "None" gives 500, 1500 and 1000. A numeric CFMIncrement
    ''' such as "250" is used as is.
    ''' </summary>
    Public Sub SetAirflowLimits(ByRef nMinCFM As Integer, ByRef nMaxCFM As Integer, ByRef nIncrement As Integer)
        ' Routine proceeds with ensuring that all airflow parameters have values assigned

        ' MinCFM is required to proceed, a value MUST be entered
        nMinCFM = SafeGetInt(MinCFM, 1)

        ' When maxCFM is not entered, then only calculate for the minimum airflow
        If MaxCFM = String.Empty Then
            nMaxCFM = nMinCFM
        Else
            nMaxCFM = SafeGetInt(MaxCFM, 1)
        End If

        ' When Increment (CFMIncrement property) is set to "None", the increment spans the whole range
        ' Note that if range is equals 0 or less, then set the value to 1
        ' Final validation check on range values will occur further down the line inside calculator class
        If CFMIncrement.ToUpper = "NONE" Then
            If nMaxCFM > nMinCFM Then
                nIncrement = nMaxCFM - nMinCFM
            Else
                nIncrement = 1
            End If
        Else
            nIncrement = CInt(CFMIncrement)
        End If

    End Sub

    ''' <summary>
    ''' Writes the calculator's octave band levels into IL_OB1.. and SelfNoise_OB1.. by position,
    ''' plus a "-"-joined summary: levels 3, 5 and 8 give "3-5-8". A null level list leaves its
    ''' columns untouched.
    ''' </summary>
    Private Sub UpdateOutputRowWithCalcData(dr As dsCalcOutput.SLOutputRow, calculator As SilencerCalculator)
        If dr Is Nothing Then Return

        ' Get the number of rows in the calculation set from the size of the Insertion Loss collection
        Dim dblInsertionLossValues As List(Of Double) = calculator.InsertionLossLevels
        Dim dblSelfNoiseValues As List(Of Double) = calculator.SelfNoiseLevels

        If Not dblInsertionLossValues Is Nothing Then

            ' Update The row with insertion loss results
            For nIndex As Integer = 0 To dblInsertionLossValues.Count - 1
                Dim sOutputColumn = "IL_OB" & nIndex + 1
                dr.Item(sOutputColumn) = dblInsertionLossValues(nIndex)
            Next
            dr.Item("IL_All") = String.Join("-", dblInsertionLossValues)

        End If

        If Not dblSelfNoiseValues Is Nothing Then

            ' Update The row with Sound Data
            For nIndex As Integer = 0 To dblSelfNoiseValues.Count - 1
                Dim sOutputColumn = "SelfNoise_OB" & nIndex + 1
                dr.Item(sOutputColumn) = dblSelfNoiseValues(nIndex)
            Next
            dr.Item("SelfNoise_All") = String.Join("-", dblSelfNoiseValues)
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the grid and the help text, and shows the Capacity column only for Auto. It then
    ''' auto-selects a single result row (which runs Row_Selected), or shows "No Solution Found"
    ''' when there are no rows. With several rows nothing is selected, so Save stays off until the
    ''' user picks one. WasModified is cleared last, so the inputs and results count as matching.
    ''' </summary>
    Private Sub FinalizeCalculations()

        RaisePropertyChanged("GRDOutputViewSource")
        RaisePropertyChanged("HelpMessage")

        ' Set the AppJustStarted flag. This is to perform extra initialization tasks once upon application start
        If bAppJustStarted Then
            ' Add any initializaiton code here when flexCalc first starts
            bAppJustStarted = False
        End If

        ' Show the Capacity column only for Auto results
        DisplayOutputColumns(Nothing)

        If CalcOutput.SLOutput.Rows.Count = 1 Then
            GRDOutputViewSource.View.MoveCurrentToFirst()
        ElseIf CalcOutput.SLOutput.Rows.Count = 0 Then
            CalcFeedbackVisibility = Visibility.Visible
            CalcFeedback = "No Solution Found"

        End If
        WasModified = False

    End Sub

    ''' <summary>
    ''' Same longest-side rule used by the size limit and weight lookups.
    ''' </summary>
    Private Function GetUnitLength() As Integer
        Return Math.Max(SafeGetInt(Length1, 0), SafeGetInt(Length2, 0))
    End Function


    ''' <summary>
    ''' Always returns 1.
    ''' </summary>
    Public Function GetThrowMultiplier() As Double

        ' Calculate number of GRDs on each side
        Dim nCount As Double = 1

        Return nCount

    End Function


    ''' <summary>
    ''' Looks up, in a copy of the combo's source table, the first row whose input column equals
    ''' sInput, and returns its output column. Returns "" when the input is empty, the combo is
    ''' missing, either column is absent or no row matches.
    ''' </summary>
    Public Function ExtractBoundColumnFromCombobox(cbo As ComboBox, sInput As String, sInColumn As String, sOutColumn As String) As String
        Dim result As String = ""

        Dim dt As DataTable
        If Not String.IsNullOrEmpty(sInput) AndAlso Not cbo Is Nothing Then
            dt = DirectCast(DirectCast(cbo.ItemsSource, BindingListCollectionView).SourceCollection, DataView).ToTable()
            If dt.Columns.Contains(sInColumn) AndAlso dt.Columns.Contains(sOutColumn) Then
                For Each drRow As DataRow In dt.Rows
                    If SafeGet(drRow(sInColumn), "") = sInput Then
                        result = SafeGet(drRow(sOutColumn), "")
                        Exit For
                    End If
                Next
            End If
        End If


        Return result

    End Function
#End Region

#Region "Calculator Panel Flip"

#Region "Min Insertion Loss Code"

    ''' <summary>
    ''' Creates the single minimum insertion loss row with all eight octave bands at 0 and makes it
    ''' current, so the settings grid always has a row to edit and the calculator always has a row
    ''' to read.
    ''' </summary>
    Private Sub InitializeCalcSettingsPanel()

        ' 1. Initialize the dataset
        MinInsertionDS = New dsCalcOutput

        ' 2. Set the view source to the newly created dataset table
        MinInsertionLossViewSource = New CollectionViewSource
        MinInsertionLossViewSource.Source = MinInsertionDS.MinInsertionLoss

        ' 3. Move the current item to the first row of the dataset, creating it if necessary
        Dim drIL As DataRow = MinInsertionDS.MinInsertionLoss.NewMinInsertionLossRow
        For iDB As Integer = 1 To 8
            drIL.Item("IL_OB" & iDB) = 0
        Next
        MinInsertionDS.MinInsertionLoss.AddMinInsertionLossRow(drIL)
        MinInsertionLossViewSource.View.MoveCurrentToFirst()

        RaisePropertyChanged("MinInsertionLossViewSource")

        MaxPsEnabled = False
        MaxStaticPressure = "0.10"

    End Sub

#Region "Calculator Settings Code"

    ''' <summary>
    ''' Auto shows the ucSLAutoPanel settings and Selection removes them; any other value leaves the
    ''' content as it was.
    ''' </summary>
    Private Sub ToggleCalcPanelSettings(newMethod As String)
        If newMethod = "Selection" Then
            CalcSettingsContent = Nothing
        ElseIf newMethod = "Auto" Then
            CalcSettingsContent = New ucSLAutoPanel
        End If
    End Sub

#End Region

#Region "Output Column Configuration"

    ''' <summary>
    ''' Sends a column map in which CAPACITY is visible only in Auto mode.
    ''' </summary>
    Public Sub DisplayOutputColumns(ByVal dr As dsCalcOutput.GRDOutputRow)
        Dim dict As New Dictionary(Of String, Boolean)

        ' Determine which column to display based on Perf Calculation Method
        If PerfCalculationMethod = "Auto" Then
            dict.Add("CAPACITY", True)
        Else
            dict.Add("CAPACITY", False)
        End If

        Messenger.Default.Send(Of ShowOutputColumnsMessage)(New ShowOutputColumnsMessage(dict))

    End Sub


#End Region

#End Region

#End Region

    ''' <summary>
    ''' Picks the metric or imperial label dictionary from the project's defaults; returns "" when
    ''' there is no project or the key is missing.
    ''' </summary>
    Public Function GetLabel(sLabel As String) As String
        If Not gCurrentProject Is Nothing Then
            If gCurrentProject.Defaults.IsMetric Then
                If MetricLabelDictionary.Keys.Contains(sLabel) Then
                    Return MetricLabelDictionary(sLabel)
                End If
            Else
                If ImperialLabelDictionary.Keys.Contains(sLabel) Then
                    Return ImperialLabelDictionary(sLabel)
                End If
            End If
        End If
        Return ""
    End Function


#Region "Create Sound Chart"

    ' /////////////////////////////////////////////////////////
    Protected WithEvents _SoundDataChart As Chart
    '///////////////////////////////////////////////////////////

    Public Property SoundDataChart As Chart
        Get
            Return _SoundDataChart
        End Get
        Set(value As Chart)
            ' The field is WithEvents, so assigning a chart here also hooks up its PostPaint
            ' handler.
            _SoundDataChart = value
        End Set
    End Property

    Protected _SoundChartVisibility As Visibility
    Public Property SoundChartVisibility As Visibility
        Get
            Return _SoundChartVisibility
        End Get
        Set(value As Visibility)
            If _SoundChartVisibility <> value Then
                _SoundChartVisibility = value
                RaisePropertyChanged("SoundChartVisibility")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Builds the chart once, on first use: NC reference curves from NC_Curves, a legend entry for
    ''' the first curve only, and empty power and pressure series. Each call then replots sound
    ''' power from the OB2..OB7 columns of the selected output row, and sound pressure as those
    ''' values minus AttArray at index (band minus 2). Band 4 at 60 with an AttArray(2) of 10 plots
    ''' (4, 50).
    ''' </summary>
    Private Sub GenerateChart()
        If GRDOutputViewSource.View Is Nothing OrElse GRDOutputViewSource.View.CurrentItem Is Nothing Then Return
        Dim oIL As String

        If SoundDataChart Is Nothing Then
            SoundDataChart = New Chart

            ' Set up the chart area on screen
            Dim chartArea1 As New ChartArea()
            SoundDataChart.ChartAreas.Add(chartArea1)

            ' Set the chart name
            chartArea1.Name = "NC Plot"
            SoundDataChart.Titles.Add("NC Plot")

            ' Set the X and Y axes
            '///////////////////////////////////////////////////////////////////////////
            chartArea1.AxisX.Title = "Octave Band"
            chartArea1.AxisY.Title = "Sound Level (dB)"
            chartArea1.AxisX.Minimum = 2
            chartArea1.AxisX.Maximum = 7
            chartArea1.AxisY.Minimum = 10
            chartArea1.AxisY.Interval = 10

            ' Add the legend
            '///////////////////////////////////////////////////////////////////////////
            SoundDataChart.Legends.Add("My Legend")

            ' Plot the NC Curves
            '///////////////////////////////////////////////////////////////////////////
            SoundDataChart.Location = New System.Drawing.Point(0, 0)
            SoundDataChart.Size = New System.Drawing.Size(560, 360)

            ' Add the NC Curves
            Dim aCurves() As String = {"NC15", "NC20", "NC25", "NC30", "NC35",
                                       "NC40", "NC45", "NC50", "NC55", "NC60", "NC65"}
            For Each sCurve In aCurves
                SoundDataChart.Series.Add(sCurve)
            Next

            ' Assign the properties to each curve
            For Each sCurve In aCurves
                If sCurve = "NC15" Then
                    SoundDataChart.Series(sCurve).LegendText = "NC Curves"
                Else
                    SoundDataChart.Series(sCurve).IsVisibleInLegend = False
                End If
                SoundDataChart.Series(sCurve).Color = System.Drawing.Color.Blue
                SoundDataChart.Series(sCurve).ToolTip = "#VALY, #VALX"
                SoundDataChart.Series(sCurve).ChartType = SeriesChartType.Spline
            Next

            ' Plot the individual NC points for each curve
            Dim dXo As Double
            Dim dYo As Double
            ' Each NC_Curves row adds one point to the series named by its NCLevel value.
            For Each dr In GRDDataSet.NC_Curves.Rows
                dXo = dr("XCo")
                dYo = dr("YCo")
                SoundDataChart.Series(dr("NCLevel")).Points.Add(New DataPoint(dXo, dYo))
            Next

            ' Create the sound power curve
            SoundDataChart.Series.Add("Sound Power (Lw)")
            SoundDataChart.Series("Sound Power (Lw)").ChartType = SeriesChartType.Spline
            SoundDataChart.Series("Sound Power (Lw)").ToolTip = "#VALY, #VALX"
            SoundDataChart.Series("Sound Power (Lw)").Color = System.Drawing.Color.Red

            ' Create the sound pressure curve
            SoundDataChart.Series.Add("Sound Pressure (Lp)")
            SoundDataChart.Series("Sound Pressure (Lp)").ChartType = SeriesChartType.Spline
            SoundDataChart.Series("Sound Pressure (Lp)").ToolTip = "#VALY, #VALX"
            SoundDataChart.Series("Sound Pressure (Lp)").Color = System.Drawing.Color.Orange

        End If

        ' Plot the Lw curve
        SoundDataChart.Series("Sound Power (Lw)").Points.Clear()
        ' Bands 2 through 7 match the fixed axis range.
        Dim aRange() As Integer = {2, 3, 4, 5, 6, 7}

        For Each iOB In aRange
            SoundDataChart.Series("Sound Power (Lw)").Points.AddXY(iOB, GRDOutputViewSource.View.CurrentItem("OB" & iOB))
        Next

        ' Plot the Lp Curve
        SoundDataChart.Series("Sound Pressure (Lp)").Points.Clear()
        For Each iOB In aRange
            oIL = "OB" & iOB
            ' Empty bands, and bands without an attenuation entry, are skipped; with AttArray
            ' empty, the pressure curve has no points.
            If Not GRDOutputViewSource.View.CurrentItem(oIL) Is DBNull.Value Then
                Dim nIndex As Integer = iOB - 2
                If nIndex >= 0 AndAlso nIndex < AttArray.Count Then
                    SoundDataChart.Series("Sound Pressure (Lp)").Points.AddXY(iOB, GRDOutputViewSource.View.CurrentItem(oIL) - AttArray(nIndex))
                End If
            End If
        Next

        RaisePropertyChanged("SoundDataChart")


    End Sub


#End Region


#Region "Sound Data"

    ''' <summary>
    ''' Starts empty and is replaced by FillFormattedFieldList.
    ''' </summary>
    Protected FormattedFieldsList As New List(Of String)

    ''' <summary>
    ''' The 6 is only an initial capacity; Count starts at 0.
    ''' </summary>
    Protected AttArray As New ArrayList(6)

#End Region


    ''' <summary>
    ''' Follows the grid selection. Capacity is taken from the chosen row, and WasModified is
    ''' cleared after it because the Capacity setter marks the item modified; otherwise saving would
    ''' stay blocked.
    ''' </summary>
    Private Sub Row_Selected(ByVal sender As Object, ByVal e As EventArgs)
        If SoundChartVisibility = Visibility.Visible Then GenerateChart()
        If UtilityFunctions.IsValidViewSource(GRDOutputViewSource) Then
            Capacity = SafeGet(GRDOutputViewSource.View.CurrentItem("Capacity"), "")
            WasModified = False
        End If
    End Sub

    ''' <summary>
    ''' For every NC series it writes the curve number, such as "40" for NC40, 8 units above the
    ''' last point; for NC65 it also writes a bold "NC" 20 units higher.
    ''' </summary>
    Private Sub _SoundDataChart_PostPaint(sender As Object, e As ChartPaintEventArgs) Handles _SoundDataChart.PostPaint

        ' X for drawing the AF line
        If (TypeOf e.ChartElement Is Series) Then
            Dim dvSeries As Series
            dvSeries = e.ChartElement
            If Not dvSeries Is Nothing AndAlso dvSeries.Name.IndexOf("NC") = 0 Then

                ' Draw the NC curve labels
                Dim g As System.Drawing.Graphics = e.ChartGraphics.Graphics
                Dim pointP As System.Drawing.PointF = New System.Drawing.PointF()
                Dim lastPoint As DataPoint = dvSeries.Points(dvSeries.Points.Count - 1)
                pointP.X = CType(e.ChartGraphics.GetPositionFromAxis("NC Plot", AxisName.X, lastPoint.XValue), Single)
                pointP.Y = CType(e.ChartGraphics.GetPositionFromAxis("NC Plot", AxisName.Y, lastPoint.YValues(0)), Single)
                pointP = e.ChartGraphics.GetAbsolutePoint(pointP)
                pointP.Y = pointP.Y - 8
                g.DrawString(dvSeries.Name.Replace("NC", ""), New System.Drawing.Font("Sans Serif", 10), System.Drawing.Brushes.Black, pointP)
                If dvSeries.Name = "NC65" Then
                    ' Put NC in bold to differentiate it from the Test line
                    pointP.Y = pointP.Y - 20
                    g.DrawString("NC", New System.Drawing.Font("Sans Serif", 10, System.Drawing.FontStyle.Bold), System.Drawing.Brushes.Black, pointP)
                End If
            End If
        End If
    End Sub


#End Region ' Model-specific Code

    ''' <summary>
    ''' Operations for other families are ignored; SL ones are passed to MyLIProcessor together with
    ''' this view model.
    ''' </summary>
    Public Sub DoLineItemOperation(o As LineItemOperationMessage)
        If o.FamilyType <> "SL" Then Return
        MyLIProcessor.Process(o, Me)
    End Sub

    ''' <summary>
    ''' Derives a missing FloModel or ProductClass from the saved ModelCode through MyModelManager
    ''' and writes it to the schedule row; fields that already have values are left alone.
    ''' </summary>
    Private Sub SetMissingScheduleFields(dr As DataRow, LineItemID As Integer)
        ' Returns which of the 2 most commonly used missing fields have not been set yet, so we can update them
        ' and subsequnetly retreive the missing information from those fields by consulting teh most up to date version
        ' of the application database
        ' 1. FloModel
        ' 2. ProductClass

        For Each field As String In New String() {"FloModel", "ProductClass"}
            Dim sValueToSet As String = ""
            Select Case field
                Case "FloModel"
                    If String.IsNullOrEmpty(SafeGet(dr(field), "")) Then
                        sValueToSet = MyModelManager.GetFloModelFromZenrodorModel(SafeGet(dr("ModelCode"), ""), SafeGet(dr("UnitApplication"), ""))
                    End If
                Case "ProductClass"
                    If String.IsNullOrEmpty(SafeGet(dr(field), "")) Then
                        sValueToSet = MyModelManager.GetProductClassFromZenrodorModel(SafeGet(dr("ModelCode"), ""))
                    End If
            End Select
            If Not String.IsNullOrEmpty(sValueToSet) Then
                UpdateTextColumnValue("SLMasterSchedule", field, sValueToSet, LineItemID)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets one text column of one row by ID. IDs of 0 or less are skipped, a null value is stored
    ''' as "", and errors are swallowed so a failed update does not stop loading.
    ''' </summary>
    Private Sub UpdateTextColumnValue(table As String, column As String, newValue As String, lineID As Integer)
        If lineID <= 0 Then Return
        Try
            Using oConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
                Dim sCommand As String = String.Format("UPDATE [{0}] SET [{1}] = ?", table, column)
                sCommand = sCommand & " WHERE [ID] =" & lineID
                Dim cmdCommand As New OleDbCommand(sCommand, oConnection)
                cmdCommand.Parameters.Add(New OleDbParameter("NewValue", If(newValue, "")))
                cmdCommand.Connection.Open()
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The integer value is written into the command text instead of being passed as a parameter.
    ''' </summary>
    Private Sub UpdateIntegerColumnValue(table As String, column As String, newValue As Integer, lineID As Integer)
        If lineID <= 0 Then Return
        Try
            Using oConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
                Dim sCommand As String = String.Format("UPDATE [{0}] SET [{1}] = {2}", table, column, newValue)
                sCommand = sCommand & " WHERE [ID] =" & lineID
                Dim cmdCommand As New OleDbCommand(sCommand, oConnection)
                cmdCommand.Connection.Open()
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as UpdateTextColumnValue, with a Double parameter.
    ''' </summary>
    Private Sub UpdateDblColumnValue(table As String, column As String, newValue As Double, lineID As Integer)
        If lineID <= 0 Then Return
        Try
            Using oConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
                Dim sCommand As String = String.Format("UPDATE [{0}] SET [{1}] = ?", table, column)
                sCommand = sCommand & " WHERE [ID] =" & lineID
                Dim cmdCommand As New OleDbCommand(sCommand, oConnection)
                cmdCommand.Parameters.Add(New OleDbParameter("NewValue", newValue))
                cmdCommand.Connection.Open()
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DoSaveAutoResults(msg As SaveCalcResultsMessage) Implements IScheduleItem.DoSaveAutoResults

    End Sub

#Region "Properties"

    Protected _GRDImageSource As BitmapImage
    ''' <summary>
    ''' Raises a change on every assignment, even when the same image is assigned again.
    ''' </summary>
    Public Property GRDImageSource As BitmapImage
        Get
            Return _GRDImageSource
        End Get
        Set(value As BitmapImage)
            _GRDImageSource = value
            RaisePropertyChanged("GRDImageSource")
        End Set
    End Property

    Protected _CalcOutput As dsCalcOutput
    Public Property CalcOutput() As dsCalcOutput
        Get
            Return _CalcOutput
        End Get
        Set(ByVal value As dsCalcOutput)
            _CalcOutput = value
            RaisePropertyChanged("CalcOutput")
        End Set
    End Property

    Protected _GRDoutputViewSource As CollectionViewSource
    Public Property GRDOutputViewSource() As CollectionViewSource
        Get
            Return _GRDoutputViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _GRDoutputViewSource = value
            RaisePropertyChanged("GRDOutputViewSource")
        End Set
    End Property

    ''' <summary>
    ''' Filled once in FillProductTables; ModelViewSource and the FLOConfig helpers select from it.
    ''' </summary>
    Protected ModelsTable As DataTable
    Protected FieldFormats As ProgramDataDataSet.FieldFormatsDataTable
    Protected GRDDataSet As GRDDataSet
    Protected _ModelViewSource As CollectionViewSource
    Public Property ModelViewSource As CollectionViewSource
        Get
            Return _ModelViewSource
        End Get
        Set(value As CollectionViewSource)
            _ModelViewSource = value
            RaisePropertyChanged("ModelViewSource")
        End Set
    End Property

    Protected _DeflectionAngleDataset As DataSet
    Protected _DeflectionAngleViewSource As CollectionViewSource
    Public Property DeflectionAngleViewSource As CollectionViewSource
        Get
            Return _DeflectionAngleViewSource
        End Get
        Set(value As CollectionViewSource)
            _DeflectionAngleViewSource = value
            RaisePropertyChanged("DeflectionAngleViewSource")
        End Set
    End Property

    ' Generic Options Dictionary is a dictionary that can hold any additional options will be defined for  this model
    Protected _GenericOptions As New Dictionary(Of String, String)
    ''' <summary>
    ''' The setter raises a change only for a different dictionary instance; additions made through
    ''' SetBoundProperty raise nothing.
    ''' </summary>
    Public Property GenericOptions() As Dictionary(Of String, String)
        Get
            Return _GenericOptions
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            If Not value Is _GenericOptions Then
                _GenericOptions = value
                RaisePropertyChanged("GenericOptions")
            End If
        End Set
    End Property


    '///////////////////////////////////////////////////////////////////////////////////////////


    Protected _MinInsertionDS As dsCalcOutput
    Public Property MinInsertionDS As dsCalcOutput
        Get
            Return _MinInsertionDS
        End Get
        Set(ByVal value As dsCalcOutput)
            _MinInsertionDS = value
            RaisePropertyChanged("MinInsertionDS")
        End Set
    End Property

    Protected _MinInsertionLossViewSource As CollectionViewSource
    Public Property MinInsertionLossViewSource As CollectionViewSource
        Get
            Return _MinInsertionLossViewSource
        End Get
        Set(value As CollectionViewSource)
            _MinInsertionLossViewSource = value
            RaisePropertyChanged("MinInsertionLossViewSource")
        End Set
    End Property


    Protected _ViewSchedule As Boolean
    ''' <summary>
    ''' Raises only on change, so setting it True while it is already True sends no notification.
    ''' </summary>
    Public Property ViewSchedule As Boolean
        Get
            Return _ViewSchedule
        End Get
        Set(value As Boolean)
            If _ViewSchedule <> value Then
                _ViewSchedule = value
                RaisePropertyChanged("ViewSchedule")
            End If
        End Set
    End Property

    Protected _OpenScheduleMenu As Boolean
    Public Property OpenScheduleMenu As Boolean
        Get
            Return _OpenScheduleMenu
        End Get
        Set(value As Boolean)
            If _OpenScheduleMenu <> value Then
                _OpenScheduleMenu = value
                RaisePropertyChanged("OpenScheduleMenu")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads the row count from the source table. Before a calculation the prompt asks for airflow;
    ''' after one, with no row selected, it asks the user to pick a row.
    ''' </summary>
    Public ReadOnly Property HelpMessage As String
        Get
            Dim sHelp As String = ""
            If GRDOutputViewSource.Source.Rows.Count = 0 Then
                sHelp = "Enter a Min Airflow and Max Airflow and click <Calculate>"
            ElseIf GRDOutputViewSource.View.CurrentItem Is Nothing Then
                sHelp = "Select a row in the output grid and click <Save To Schedule> to save it."
            End If

            Return sHelp
        End Get
    End Property

    Protected _ImportFlag As Boolean '// True When code was imported from legacy data
    ''' <summary>
    ''' No change notification is raised for this property.
    ''' </summary>
    Public Property ImportFlag As Boolean
        Get
            Return _ImportFlag
        End Get
        Set(value As Boolean)
            If _ImportFlag <> value Then
                _ImportFlag = value
            End If
        End Set
    End Property

    Protected m_ConfigString As String '// holds code for imported or non-FLO enabled items
    ''' <summary>
    ''' Rebuilt by ConfigMaker on every save, and set from the saved row when an item is loaded.
    ''' </summary>
    Public Property ConfigString() As String Implements IScheduleItem.ConfigString
        Get
            Return m_ConfigString
        End Get
        Set(value As String)
            If Not value = m_ConfigString Then
                m_ConfigString = value
            End If
        End Set
    End Property


    Protected m_ConfigVersion As Double '// Accomodates Retrieval of the UniqueConfigString
    ''' <summary>
    ''' Version of the current model's FLOConfig definition, read from the model row.
    ''' </summary>
    Public Property ConfigVersion() As Double Implements IScheduleItem.ConfigVersion
        Get
            Return m_ConfigVersion
        End Get
        Set(value As Double)
            If Not value = m_ConfigVersion Then
                m_ConfigVersion = value
            End If
        End Set
    End Property

    Protected _SavedConfigVersion As Double '// Accomodates Retrieval of the UniqueConfigString
    ''' <summary>
    ''' Version recorded on the loaded item; raised to ConfigVersion when the stored string is
    ''' upgraded.
    ''' </summary>
    Public Property SavedConfigVersion() As Double Implements IScheduleItem.SavedConfigVersion
        Get
            Return _SavedConfigVersion
        End Get
        Set(value As Double)
            If Not value = _SavedConfigVersion Then
                _SavedConfigVersion = value
            End If
        End Set
    End Property

    Protected _Location As String
    Public Property Location() As String Implements IScheduleItem.Location
        Get
            Return _Location
        End Get
        Set(ByVal value As String)
            If Not value = _Location Then
                _Location = value
                RaisePropertyChanged("Location")
            End If
        End Set
    End Property


    Protected _Tag As String
    Public Property Tag() As String Implements IScheduleItem.Tag
        Get
            Return _Tag
        End Get
        Set(ByVal value As String)
            If Not value = _Tag Then
                _Tag = value
                RaisePropertyChanged("Tag")
            End If
        End Set
    End Property

    Protected _Qty As Integer
    Public Property Qty() As Integer Implements IScheduleItem.Qty
        Get
            Return _Qty
        End Get
        Set(ByVal value As Integer)
            If Not value = _Qty Then
                _Qty = value
                RaisePropertyChanged("Qty")
            End If
        End Set
    End Property

    Protected _LineNumber As String
    Public Property LineNumber() As String Implements IScheduleItem.LineNumber
        Get
            Return _LineNumber
        End Get
        Set(ByVal value As String)
            If Not value = _LineNumber Then
                _LineNumber = value
                RaisePropertyChanged("LineNumber")
            End If
        End Set
    End Property

    Protected _ModelDescExtended As String
    Public Property ModelDescExtended() As String
        Get
            Return _ModelDescExtended
        End Get
        Set(ByVal value As String)
            If Not _ModelDescExtended = value Then
                _ModelDescExtended = value
                RaisePropertyChanged("ModelDescExtended")
            End If
        End Set
    End Property

    Private _ModelDescShort As String
    ''' <summary>
    ''' Unlike ModelDescExtended, this setter raises no change notification.
    ''' </summary>
    Public Property ModelDescShort() As String Implements IScheduleItem.ModelDescShort
        Get
            Return _ModelDescShort
        End Get
        Set(ByVal value As String)
            _ModelDescShort = value
        End Set
    End Property

    Protected _FloModel As String
    Public Property FloModel() As String Implements IScheduleItem.FloModel
        Get
            Return _FloModel
        End Get
        Set(ByVal value As String)
            If Not _FloModel = value Then
                _FloModel = value
                RaisePropertyChanged("FloModel")
                ' Every FloModel change also resets ZenrodorModel, so callers that need a specific
                ' ZenrodorModel must set it after FloModel.
                ZenrodorModel = MyModelManager.GetZenrodorModelFromFloModel(FloModel)
                ' The ID comes from ModelViewSource's current position, which this setter does not
                ' move, so it reflects that position rather than necessarily the new FloModel.
                CurrentFloModels(2) = ModelManager.GetModelID(ModelViewSource)
            End If
        End Set
    End Property

    Private _ZenrodorModel As String
    Public Property ZenrodorModel As String Implements IScheduleItem.ZenrodorModel

        Get
            Return _ZenrodorModel
        End Get
        Set(value As String)
            _ZenrodorModel = value
        End Set
    End Property

    Private _ModelType As String
    Public Property ModelType() As String Implements IScheduleItem.ModelType
        Get
            Return _ModelType
        End Get
        Set(ByVal value As String)
            _ModelType = value
        End Set
    End Property

    Protected _ProductClass As String
    Public Property ProductClass() As String Implements IScheduleItem.ProductClass
        Get
            Return _ProductClass
        End Get
        Set(ByVal value As String)
            If Not _ProductClass = value Then
                _ProductClass = value
            End If
        End Set
    End Property

    Protected _FamilyCode As String
    Public Property FamilyCode() As String Implements IScheduleItem.FamilyCode
        Get
            Return _FamilyCode
        End Get
        Set(ByVal value As String)
            If Not _FamilyCode = value Then
                _FamilyCode = value
            End If
        End Set
    End Property

    Protected m_bModified As Boolean
    ''' <summary>
    ''' Raises CanSaveItemToSchedule rather than WasModified, so the Save binding re-reads its state
    ''' whenever the flag flips.
    ''' </summary>
    Public Property WasModified() As Boolean Implements IScheduleItem.WasModified
        Get
            Return m_bModified
        End Get
        Set(ByVal value As Boolean)
            If Not m_bModified = value Then
                m_bModified = value
                RaisePropertyChanged("CanSaveItemToSchedule")
            End If
        End Set
    End Property

    Protected _CelsiusOrFarenheitSymbol As String
    Public Property CelsiusOrFarenheitSymbol As String
        Get
            Return _CelsiusOrFarenheitSymbol
        End Get
        Set(ByVal value As String)
            If Not _CelsiusOrFarenheitSymbol = value Then
                _CelsiusOrFarenheitSymbol = value
                RaisePropertyChanged("CelsiusOrFarenheitSymbol")
            End If
        End Set
    End Property

    Protected _SelectedAirTemp As String
    Public Property SelectedAirTemp As String
        Get
            Return _SelectedAirTemp
        End Get
        Set(value As String)
            If _SelectedAirTemp <> value Then
                _SelectedAirTemp = value
                RaisePropertyChanged("SelectedAirTemp")
            End If
        End Set
    End Property

    Protected _PressureCalcType As String
    Public Property PressureCalcType As String
        Get
            Return _PressureCalcType
        End Get
        Set(value As String)
            If _PressureCalcType <> value Then
                _PressureCalcType = value
            End If
        End Set
    End Property

    Private _PerfCalculationMethod As String
    ''' <summary>
    ''' A change swaps the settings panel and marks the item modified, so results must be
    ''' recalculated before saving.
    ''' </summary>
    Public Property PerfCalculationMethod() As String
        Get
            Return _PerfCalculationMethod
        End Get
        Set(ByVal value As String)
            If _PerfCalculationMethod <> value Then
                _PerfCalculationMethod = value
                RaisePropertyChanged("PerfCalculationMethod")
                ToggleCalcPanelSettings(_PerfCalculationMethod)
                WasModified = True
            End If
        End Set
    End Property

    Private _CalcFeedbackVisibility As Visibility
    Public Property CalcFeedbackVisibility() As Visibility
        Get
            Return _CalcFeedbackVisibility
        End Get
        Set(ByVal value As Visibility)
            If Not _CalcFeedbackVisibility = value Then
                _CalcFeedbackVisibility = value
                RaisePropertyChanged("CalcFeedbackVisibility")
            End If
        End Set
    End Property

    Private _CalcFeedback As String
    Public Property CalcFeedback As String
        Get
            Return _CalcFeedback
        End Get
        Set(value As String)
            If _CalcFeedback <> value Then
                _CalcFeedback = value
                RaisePropertyChanged("CalcFeedback")
            End If
        End Set
    End Property


    Protected _InputStackPanel As StackPanel
    Public Property InputStackPanel As StackPanel
        Get
            Return _InputStackPanel
        End Get
        Set(value As StackPanel)
            _InputStackPanel = value
            RaisePropertyChanged("InputStackPanel")
        End Set
    End Property

    Protected _InvalidPNPanelVisibility As Visibility '// Determines whether the panel displaying the LI number is invalid is visible
    Public Property InvalidPNPanelVisibility As Visibility
        Get
            Return _InvalidPNPanelVisibility
        End Get
        Set(value As Visibility)
            If _InvalidPNPanelVisibility <> value Then
                _InvalidPNPanelVisibility = value
                RaisePropertyChanged("InvalidPNPanelVisibility")
            End If
        End Set
    End Property

    Protected _AirPattern As String
    ' Identifies a caratcterstic where applicable that refers to airflow pattern
    Public Property AirPattern As String
        Get
            Return _AirPattern
        End Get
        Set(ByVal value As String)
            If Not _AirPattern = value Then
                _AirPattern = value
                RaisePropertyChanged("AirPattern")
                WasModified = True
            End If
        End Set
    End Property


    Protected _Capacity As String '// Identifies a caratcterstic that refers to capacity
    ''' <summary>
    ''' Like most input setters here, a change marks the item modified and blocks saving until the
    ''' next calculation.
    ''' </summary>
    Public Property Capacity As String
        Get
            Return _Capacity
        End Get
        Set(ByVal value As String)
            If Not _Capacity = value Then
                _Capacity = value
                RaisePropertyChanged("Capacity")
                WasModified = True
            End If
        End Set
    End Property

    Protected _FlowDirection As String '// Identifies a caratcterstic that refers to Flow Direction
    Public Property FlowDirection As String
        Get
            Return _FlowDirection
        End Get
        Set(ByVal value As String)
            If Not _FlowDirection = value Then
                _FlowDirection = value
                RaisePropertyChanged("FlowDirection")
                WasModified = True
            End If
        End Set
    End Property

    Protected _Length1 As String '// Identifies a caratcterstic that refers to Length1
    Public Property Length1 As String
        Get
            Return _Length1
        End Get
        Set(ByVal value As String)
            If Not _Length1 = value Then
                _Length1 = value
                RaisePropertyChanged("Length1")
                WasModified = True
            End If
        End Set
    End Property

    Protected _Length2 As String '// Identifies a caratcterstic that refers to Length2
    Public Property Length2 As String
        Get
            Return _Length2
        End Get
        Set(ByVal value As String)
            If Not _Length2 = value Then
                _Length2 = value
                RaisePropertyChanged("Length2")
                WasModified = True
            End If
        End Set
    End Property

    Protected _Height As String '// Identifies a caratcterstic that refers to Height
    ''' <summary>
    ''' A value that has a format row is stored formatted. The change check compares the raw
    ''' incoming text with the stored, formatted text, so entering the same raw text again runs the
    ''' setter again and marks the item modified again.
    ''' </summary>
    Public Property Height As String
        Get
            Return _Height
        End Get
        Set(ByVal value As String)
            If Not _Height = value Then
                If Me.CanFormatValue("HEIGHT") Then
                    _Height = Me.FormatInputValue(value, "Height")
                Else
                    _Height = value
                End If
                RaisePropertyChanged("Height")
                WasModified = True
            End If
        End Set
    End Property

    Protected _Width As String '// Identifies a caratcterstic that refers to Width
    ''' <summary>
    ''' Same formatting rule as Height.
    ''' </summary>
    Public Property Width As String
        Get
            Return _Width
        End Get
        Set(ByVal value As String)
            If Not _Width = value Then
                If Me.CanFormatValue("WIDTH") Then
                    _Width = Me.FormatInputValue(value, "Width")
                Else
                    _Width = value
                End If
                RaisePropertyChanged("Width")
                WasModified = True
            End If
        End Set
    End Property


    Protected _Weight As Integer
    ''' <summary>
    ''' No change notification is raised; saving reads the value directly.
    ''' </summary>
    Public Property Weight() As Integer
        Get
            Return _Weight
        End Get
        Set(ByVal value As Integer)
            If Not _Weight = value Then
                _Weight = value
            End If
        End Set
    End Property

    '/////////////////////////////////////////////////////////////////////
    '// Properties reelvant to validation and FLOsuite pruposes
    Protected _UnitApplication As String = String.Empty
    Public Property UnitApplication() As String
        Get
            Return _UnitApplication
        End Get
        Set(ByVal value As String)
            If Not _UnitApplication = value Then
                _UnitApplication = value
            End If
        End Set
    End Property

    Protected _UnitQty As String
    ''' <summary>
    ''' Raised for the read-only UnitQty box; UpdateSizeLimits is the usual writer.
    ''' </summary>
    Public Property UnitQty() As String
        Get
            Return _UnitQty
        End Get
        Set(ByVal value As String)
            If Not _UnitQty = value Then
                _UnitQty = value
                RaisePropertyChanged("UnitQty")
            End If
        End Set
    End Property

    Private _UnitsWide As Integer
    ''' <summary>
    ''' Module counts set by UpdateSizeLimits and read by UpdateItemWeight; they stay 0 until the
    ''' size limits are computed.
    ''' </summary>
    Public Property UnitsWide As Integer
        Get
            Return _UnitsWide
        End Get
        Set(ByVal value As Integer)
            _UnitsWide = value
        End Set
    End Property

    Private _UnitsHigh As Integer
    Public Property UnitsHigh As Integer
        Get
            Return _UnitsHigh
        End Get
        Set(ByVal value As Integer)
            _UnitsHigh = value
        End Set
    End Property

    Protected _HasOBDamper As Boolean
    Public Property HasOBDamper() As Boolean
        Get
            Return _HasOBDamper
        End Get
        Set(ByVal value As Boolean)
            If Not _HasOBDamper = value Then
                _HasOBDamper = value
                RaisePropertyChanged("HasOBDamper")
                WasModified = True
            End If
        End Set
    End Property

    Protected _HasTRV As Boolean
    Public Property HasTRV() As Boolean
        Get
            Return _HasTRV
        End Get
        Set(ByVal value As Boolean)
            If Not _HasTRV = value Then
                _HasTRV = value
                RaisePropertyChanged("HasTRV")
                WasModified = True
            End If
        End Set
    End Property


    Protected _HasPrDeflector As Boolean
    Public Property HasPrDeflector() As Boolean
        Get
            Return _HasPrDeflector
        End Get
        Set(ByVal value As Boolean)
            If Not _HasPrDeflector = value Then
                _HasPrDeflector = value
                RaisePropertyChanged("HasPrDeflector")
                WasModified = True
            End If
        End Set
    End Property


    Protected _DeflAngleCore As String
    Public Property DeflAngleCore() As String
        Get
            Return _DeflAngleCore
        End Get
        Set(ByVal value As String)
            If Not _DeflAngleCore = value Then
                _DeflAngleCore = value
                RaisePropertyChanged("DeflAngleCore")
                WasModified = True
            End If
        End Set
    End Property

    Protected _DeflAngleLvr As String
    Public Property DeflAngleLvr() As String
        Get
            Return _DeflAngleLvr
        End Get
        Set(ByVal value As String)
            If Not _DeflAngleLvr = value Then
                _DeflAngleLvr = value
                RaisePropertyChanged("DeflAngleLvr")
                WasModified = True
            End If
        End Set
    End Property


    ' Identifies a caratcterstic that refers to Deflection Type
    Protected _DeflType As String
    Public Property DeflType As String
        Get
            Return _DeflType
        End Get
        Set(ByVal value As String)
            If Not _DeflType = value Then
                _DeflType = value
                RaisePropertyChanged("DeflType")
                WasModified = True
            End If
        End Set
    End Property

    Protected _ExtraInputParam1 As String = ""
    ' Identifies that column of the RG datatable that allows weight distrib to be extracted
    Public Property ExtraInputParam1 As String
        Get
            Return _ExtraInputParam1
        End Get
        Set(ByVal value As String)
            If Not _ExtraInputParam1 = value Then
                _ExtraInputParam1 = value
                RaisePropertyChanged("ExtraInputParam1")
                WasModified = True
            End If
        End Set
    End Property


    Protected _MaxCFM As String
    ''' <summary>
    ''' Formatted with the model-independent format row; both airflow names are raised so each
    ''' field's cross-check message refreshes.
    ''' </summary>
    Public Property MaxCFM() As String
        Get
            Return _MaxCFM
        End Get
        Set(ByVal value As String)
            If Not _MaxCFM = value Then
                _MaxCFM = FormatInputValue(value, "MaxCFM", False)
                RaisePropertyChanged("MaxCFM")
                RaisePropertyChanged("MinCFM")
                WasModified = True
            End If
        End Set
    End Property


    Protected _MinCFM As String
    ''' <summary>
    ''' Same as MaxCFM: formatted without regard to the model, and both names are raised for the
    ''' cross-checks.
    ''' </summary>
    Public Property MinCFM() As String
        Get
            Return _MinCFM
        End Get
        Set(ByVal value As String)
            If Not _MinCFM = value Then
                _MinCFM = FormatInputValue(value, "MinCFM", False)
                RaisePropertyChanged("MinCFM")
                RaisePropertyChanged("MaxCFM")
                WasModified = True
            End If
        End Set
    End Property


    Protected _CFMIncrement As String
    ''' <summary>
    ''' Also raises IsMaxCFMEnabled. The value is "None" or a number, which SetAirflowLimits parses.
    ''' </summary>
    Public Property CFMIncrement() As String
        Get
            Return _CFMIncrement
        End Get
        Set(ByVal value As String)
            If Not _CFMIncrement = value Then
                _CFMIncrement = value
                RaisePropertyChanged("CFMIncrement")
                RaisePropertyChanged("IsMaxCFMEnabled")
                WasModified = True
            End If
        End Set
    End Property

    Protected _CalcSettingsContent As Object
    Public Property CalcSettingsContent() As Object
        Get
            Return _CalcSettingsContent
        End Get
        Set(ByVal value As Object)
            _CalcSettingsContent = value
            RaisePropertyChanged("CalcSettingsContent")
        End Set
    End Property

    Protected _MaxStaticPressure As String
    ''' <summary>
    ''' Validation requires at least 0.01 when the value is not empty; the calculator reads it as a
    ''' Double, with 0 for unreadable text.
    ''' </summary>
    Public Property MaxStaticPressure() As String
        Get
            Return _MaxStaticPressure
        End Get
        Set(ByVal value As String)
            If Not _MaxStaticPressure = value Then
                _MaxStaticPressure = value
                RaisePropertyChanged("MaxStaticPressure")
                WasModified = True
            End If
        End Set
    End Property

    Protected _MaxPsEnabled As Boolean
    ''' <summary>
    ''' Passed to CalculateAutoMode; changing it marks the item modified.
    ''' </summary>
    Public Property MaxPsEnabled() As Boolean
        Get
            Return _MaxPsEnabled
        End Get
        Set(ByVal value As Boolean)
            If Not _MaxPsEnabled = value Then
                _MaxPsEnabled = value
                RaisePropertyChanged("MaxPsEnabled")
                WasModified = True
            End If
        End Set
    End Property

    Protected _NeckVelocityLabel As String
    Public Property NeckVelocityLabel As String
        Get
            Return _NeckVelocityLabel
        End Get
        Set(ByVal value As String)
            If Not value = _NeckVelocityLabel Then
                _NeckVelocityLabel = value
                RaisePropertyChanged("NeckVelocityLabel")
            End If
        End Set
    End Property


#End Region ' END OF REGION - Properites


#Region "Commanding"

    ''' <summary>
    ''' Created by RegisterCommandHandlers in the constructor.
    ''' </summary>
    Public Property CalculateCommand As RelayCommand
    Public Property SaveCommand As RelayCommand
    Public Property MakeNewLineItemCommand As RelayCommand

#End Region ' Commanding

End Class
