' Backs a WPF screen for choosing a GR or DF product model, entering its size and airflow inputs,
' and showing calculated performance rows. The constructor wires the relay commands and Messenger
' subscriptions, fills the lookup tables through table adapters, and builds a filtered model list
' whose current item drives Model_Selected. Output rows flow through CalcOutput.GRDOutput into
' GRDOutputViewSource, whose current row drives Row_Selected. Grid selections and deletions arrive
' as messages and can reset LineNumber through MakeNewLineItem. IDataErrorInfo sends each bound
' field name to a validator, and whether the item can be saved depends on WasModified and
' AreAllFieldsValid.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Data
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Collections.ObjectModel
Imports System.Collections.Generic
Imports GalaSoft.MvvmLight.Messaging
Imports System.Windows.Media.Imaging

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase
    Implements System.ComponentModel.IDataErrorInfo
    Implements IScheduleItem
    Implements IMessageReceiver

#Region "Declare Relay Commands"

    Public Property CalculateCommand As RelayCommand
    Public Property SaveCommand As RelayCommand
    Public Property MakeNewLineItemCommand As RelayCommand

    Private Sub RegisterCommandHandlers() Implements IMessageReceiver.RegisterCommandHandlers
        CalculateCommand = New RelayCommand(Sub() DoCalculations()) 'Sub which calls DoCalculations when Calculate Button is clicked
        ' Unlike the other two commands, Save is gated by CanDoSave, so the bound button's enabled
        ' state follows that function.
        SaveCommand = New RelayCommand(Sub() DoSave(), Function() CanDoSave())
        MakeNewLineItemCommand = New RelayCommand(Sub() MakeNewLineItem())
    End Sub

#End Region

#Region "Selections and Commands related to line items"

    ''' <summary>
    ''' Starts True, so the new-line-item action is available before any line exists.
    ''' </summary>
    Dim _CanMakeNewLineItem As Boolean = True

    Dim ConfigMaker As ConfigStringMaker
    ''' <summary>
    ''' ResetModelHistory rebuilds this with exactly the keys "GR" and "DF", each set to -1.
    ''' </summary>
    Private SelectedModelHistory As Dictionary(Of String, Integer) 'keeps track of last-selected items in app and for each line
    ''' <summary>
    ''' Wraps Model_Selected as an EventHandler and is attached in the constructor to
    ''' ModelViewSource.View.CurrentChanged; it is kept in a field so the same delegate instance
    ''' stays reachable.
    ''' </summary>
    Private lmbModelChanged As EventHandler
    ''' <summary>
    ''' Backing value cached by the AreAllFieldsValid getter and compared by its setter before
    ''' raising PropertyChanged.
    ''' </summary>
    Public _AreAllFieldsValid As Boolean
    ''' <summary>
    ''' Compared only by the CanSaveItemToSchedule setter; the getter recomputes its answer instead
    ''' of reading this field.
    ''' </summary>
    Public _CanSaveItemToSchedule As Boolean

    Public Property CanMakeNewLineItem As Boolean
        Get
            Return _CanMakeNewLineItem
        End Get
        Set(value As Boolean)
            _CanMakeNewLineItem = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the dictionary outright rather than clearing it, so any keys added after the last
    ''' reset are dropped. Both short and extended descriptions are blanked along with it.
    ''' </summary>
    Private Sub ResetModelHistory()
        SelectedModelHistory = New Dictionary(Of String, Integer)
        SelectedModelHistory.Add("GR", -1)
        SelectedModelHistory.Add("DF", -1)
        ModelDescShort = ""
        ModelDescExtended = ""
    End Sub

    ''' <summary>
    ''' Sets the literal "*" as the line number. The constructor, MakeNewLineItemCommand, a
    ''' multi-row grid selection and a GRD delete message all reach this same state.
    ''' </summary>
    Public Sub MakeNewLineItem()
        LineNumber = "*"
    End Sub

    ''' <summary>
    ''' Takes the message's list as the new SelectedResults. Selecting more than one row resets
    ''' LineNumber; a single selection keeps the current one.
    ''' </summary>
    Public Sub OutGridSelectionChanged(msg As GRDGridSelectionChanged)
        SelectedResults = msg.SelectedItems
        If SelectedResults.Count > 1 Then
            MakeNewLineItem()
        End If
    End Sub

    ''' <summary>
    ''' Only deletions whose Family equals "GRD" reset the line item; messages for other families
    ''' are ignored.
    ''' </summary>
    Public Sub MakeNewLIAfterDelete(oMessage As DeletedItemMessage)
        If oMessage.Family = "GRD" Then
            MakeNewLineItem()
        End If
    End Sub

#End Region

#Region "Constructor and Initialization"

    ''' <summary>
    ''' The order matters here. FillProductTables must run before the filter because the filter
    ''' selects from ModelsTable. ModelViewSource must also exist before its Source is set, and its
    ''' View is read only after that.
    ''' </summary>
    Public Sub New()
        RegisterCommandHandlers()
        RegisterMessageHandlers()
        ViewSchedule = True
        InitializeCalcOutputGrid()
        FillProductTables()
        ModelViewSource = New CollectionViewSource()
        FilterModelViewSourceByProductClass(ProductClass)
        ' MoveCurrentTo(Nothing) runs after the handler is attached. It can therefore raise
        ' CurrentChanged, running Model_Selected with no model chosen.
        lmbModelChanged = New EventHandler(Sub(sender As Object, e As EventArgs) Model_Selected())
        AddHandler ModelViewSource.View.CurrentChanged, lmbModelChanged
        ModelViewSource.View.MoveCurrentTo(Nothing)
        InputStackPanel = New StackPanel()
        InputStackPanel.Orientation = Orientation.Horizontal
        ' The invalid-part-number panel keeps its layout space while hidden, because Hidden is
        ' used rather than Collapsed.
        InvalidPNPanelVisibility = Visibility.Hidden
        InfoMsgText = String.Empty
        NeckVelocityLabel = "Neck Velocity"
        Throw1HighLabel = "Throw 150"
        Throw1MedLabel = "Throw 100"
        Throw1MedLabel = "Throw 100"
        Throw1LowLabel = "Throw 50"
        Qty = 1
        MakeNewLineItem()
        ImportFlag = False
        ' WasModified starts True, so CheckRequiredSaveFields returns False until something clears
        ' it.
        WasModified = True
        ConfigString = ""
        OpenScheduleMenu = True
        SoundChartVisibility = Visibility.Collapsed
        ' The config maker and the model history are set up last, after MakeNewLineItem and the
        ' flag defaults have run.
        ConfigMaker = New ConfigStringMaker()
        ResetModelHistory()
    End Sub

    ''' <summary>
    ''' Source is assigned before View is read, so the handler attaches to the view over the
    ''' GRDOutput table. Moving the current row then calls Row_Selected.
    ''' </summary>
    Private Sub InitializeCalcOutputGrid()
        CalcOutput = New dsCalcOutput()
        GRDOutputViewSource = New CollectionViewSource()
        GRDOutputViewSource.Source = CalcOutput.GRDOutput
        AddHandler GRDOutputViewSource.View.CurrentChanged, AddressOf Row_Selected
    End Sub

    ''' <summary>
    ''' Each message type is unregistered before it is registered. Calling this more than once then
    ''' leaves one subscription per handler instead of adding duplicates to MvvmLight's
    ''' Messenger.Default.
    ''' </summary>
    Private Sub RegisterMessageHandlers() Implements IMessageReceiver.RegisterMessageHandlers
        Messenger.Default.Unregister(Of ShowScreenGRDByIDMessage)(Me, AddressOf DoLoad)
        Messenger.Default.Unregister(Of FilterModelComboMessage)(Me, AddressOf FilterModelCombo)
        Messenger.Default.Unregister(Of ShowGRDModelMessage)(Me, AddressOf ChangeModel)
        Messenger.Default.Unregister(Of DeletedItemMessage)(Me, AddressOf MakeNewLIAfterDelete)
        Messenger.Default.Unregister(Of LineItemOperationMessage)(Me, AddressOf DoLineItemOperation)
        Messenger.Default.Unregister(Of ClearModelSettings)(Me, AddressOf ClearModelsForNewProject)
        Messenger.Default.Unregister(Of GRDGridSelectionChanged)(Me, AddressOf OutGridSelectionChanged)
        Messenger.Default.Register(Of ShowScreenGRDByIDMessage)(Me, AddressOf DoLoad)
        Messenger.Default.Register(Of FilterModelComboMessage)(Me, AddressOf FilterModelCombo)
        Messenger.Default.Register(Of ShowGRDModelMessage)(Me, AddressOf ChangeModel)
        Messenger.Default.Register(Of DeletedItemMessage)(Me, AddressOf MakeNewLIAfterDelete)
        Messenger.Default.Register(Of LineItemOperationMessage)(Me, AddressOf DoLineItemOperation)
        Messenger.Default.Register(Of ClearModelSettings)(Me, AddressOf ClearModelsForNewProject)
        Messenger.Default.Register(Of GRDGridSelectionChanged)(Me, AddressOf OutGridSelectionChanged)
    End Sub

    ''' <summary>
    ''' Each adapter is created, used for one Fill and dropped; only the filled tables are kept.
    ''' ModelsTable is loaded through FillZenrodorModelJoin and ADPIParameters through FillJoin,
    ''' while the other tables use the plain Fill.
    ''' </summary>
    Private Sub FillProductTables()
        Me.GRDDataSet = New GRDDataSet()
        ModelsTable = New ModelsDataset.ModelListDataTable()
        Call New ModelsDatasetTableAdapters.ModelListTableAdapter().FillZenrodorModelJoin(CType(ModelsTable, ModelsDataset.ModelListDataTable))
        FieldFormats = New ProgramDataDataSet.FieldFormatsDataTable()
        Dim taFieldFormats As New ProgramDataDataSetTableAdapters.FieldFormatsTableAdapter()
        taFieldFormats.Fill(FieldFormats)
        Call New GRDDataSetTableAdapters.NC_CurvesTableAdapter().Fill(Me.GRDDataSet.NC_Curves)
        Call New GRDDataSetTableAdapters.GRDRCLookupTableAdapter().Fill(Me.GRDDataSet.GRDRCLookup)
        Call New GRDDataSetTableAdapters.GRDFieldsTableAdapter().Fill(Me.GRDDataSet.GRDFields)
        Call New GRDDataSetTableAdapters.GRDFieldOptionsTableAdapter().Fill(Me.GRDDataSet.GRDFieldOptions)
        Call New GRDDataSetTableAdapters.GRDOptionsJoinTableAdapter().Fill(Me.GRDDataSet.GRDOptionsJoin)
        Call New GRDDataSetTableAdapters.GRDTableSelectorTableAdapter().Fill(Me.GRDDataSet.GRDTableSelector)
        Call New GRDDataSetTableAdapters.GRDParametersTableAdapter().Fill(Me.GRDDataSet.GRDParameters)
        Call New GRDDataSetTableAdapters.ADPIParametersTableAdapter().FillJoin(Me.GRDDataSet.ADPIParameters)
        Call New GRDDataSetTableAdapters.ADPIModelsTableAdapter().Fill(Me.GRDDataSet.ADPIModels)
        Call New GRDDataSetTableAdapters.GRDImageSelectorTableAdapter().Fill(Me.GRDDataSet.GRDImageSelector)
        Call New GRDDataSetTableAdapters.SlotNumberTableAdapter().Fill(Me.GRDDataSet.SlotNumber)
    End Sub

    ''' <summary>
    ''' An empty class, or Nothing (which VB's = treats as ""), shows both GR and DF models.
    ''' Otherwise single quotes are doubled for DataTable.Select syntax; for example "A'B" becomes
    ''' [ProductClass] = 'A''B'. Rows are sorted by OrderBy ascending, and the resulting DataRow
    ''' array becomes the view's source.
    ''' </summary>
    Public Sub FilterModelViewSourceByProductClass(sClass As String)
        Dim sFilter As String
        If sClass = "" Then
            sFilter = "[ProductClass] ='GR' OR [ProductClass] ='DF'"
        Else
            sFilter = "[ProductClass] = '" & sClass.Replace("'", "''") & "'"
        End If
        ModelViewSource.Source = ModelsTable.Select(sFilter, "[OrderBy] ASC")
    End Sub

    Public Sub StartProgressCommand()
        ViewSchedule = True
        ' The project's cold air temperature goes through ConvertIfNeeded with the
        ' "FarenheitToCelsius" mode before it is turned into a string for display.
        SelectedAirTemp = CStr(Calculators.ConvertIfNeeded(Globals.gCurrentProject.Defaults.ColdAirTemp, "FarenheitToCelsius"))
        If Globals.gCurrentProject.Defaults.IsMetric Then
            CelsiusOrFarenheitSymbol = "°C"
        Else
            CelsiusOrFarenheitSymbol = "°F"
        End If
        ' The default FloModel is applied only once per app start, and only for GR ("10") or DF
        ' ("E"). For any other ProductClass, bAppJustStarted stays True, so a later GR or DF visit
        ' still gets the default.
        If Globals.bAppJustStarted Then
            If ProductClass = "GR" Then
                FloModel = "10"
                Globals.bAppJustStarted = False
            ElseIf ProductClass = "DF" Then
                FloModel = "E"
                Globals.bAppJustStarted = False
            End If
        End If
    End Sub

#End Region

#Region "Properties and Fields used by this partial class"

    Private setInletDiameterModels As HashSet(Of String) = New HashSet(Of String)
    Dim dMinDuctDiameter As Double = 10
    ''' <summary>
    ''' Maps a string key to an input element, so controls can be found by name rather than through
    ''' the individual cbo and txt fields below.
    ''' </summary>
    Dim SelectionControls As New Dictionary(Of String, InputElement)
    Private dtHeight As DataTable
    Private dtWidth As DataTable
    Private WidthStackPanel As StackPanel
    Private HeightStackPanel As StackPanel
    Private ExtraInput1StackPanel As StackPanel

    Private cboCorePattern As ComboBox
    Private cboExtraInput As ComboBox
    Private cboWidth As ComboBox
    Private cboHeight As ComboBox
    Private cboInletDiameter As ComboBox
    Private cboDuctSize As ComboBox
    Private cboFaceSize As ComboBox
    Private cboFaceDrop As ComboBox
    Private cboCeilingType As ComboBox
    Private cboDeflectionType As ComboBox
    Private cboDeflAngleCore As ComboBox
    Private cboDeflAngleLvr As ComboBox
    Private cboAttPlenum As ComboBox
    Private cboPlenumInletSize As ComboBox
    Private cboTempDifference As ComboBox
    Private cboJetType As ComboBox
    Private cboSlotNumber As ComboBox
    Private cboSlotsDir1 As ComboBox
    Private cboSlotWidth As ComboBox
    Private cboDrumLvrSize As ComboBox
    Private txtSlotsDir2 As TextBox
    Private txtNCAdjustMountHeight As TextBox
    '    End Of Controls
#Region "Tab 3 Sound Chart Fields"
    Protected _SoundChartVisibility As Visibility

#End Region 'Sound Chart Fields

#Region "Items which carry over from the DSP viewmodel"

    Protected ModelsTable As DataTable
    Protected FieldFormats As ProgramDataDataSet.FieldFormatsDataTable
    Protected GRDDataSet As GRDDataSet
    Protected FormattedFieldsList As New List(Of String)
    ''' <summary>
    ''' The 6 sets the initial capacity only; the list starts empty.
    ''' </summary>
    Dim AttArray As New ArrayList(6)
    ''' <summary>
    ''' Replaced as a whole by OutGridSelectionChanged rather than being added to.
    ''' </summary>
    Public SelectedResults As New List(Of DataRow)

#End Region 'Fields from DSP
#Region "Image Sources"

    Protected _GRDImageSource As BitmapImage

#End Region  'Image Sources

    'These properties are modified based on current product class, but are not otherwise refreshed with each selection
    Protected _ViewSchedule As Boolean
    Protected _OpenScheduleMenu As Boolean

#Region "CalcOutput and GRDOutputViewSource"
    Protected _CalcOutput As dsCalcOutput

    Protected _GRDoutputViewSource As CollectionViewSource
#End Region 'CalcOutput and GRDOutputViewSource

#Region "Model Filtering and Sorting"
    Protected _ModelViewSource As CollectionViewSource
#End Region 'CboFiltering

#Region "DeflectionAngle Filtering"
    Protected _DeflectionAngleDataset As DataSet
    Protected _DeflectionAngleViewSource As CollectionViewSource
    Protected _GenericOptions As Dictionary(Of String, String) = New Dictionary(Of String, String)

    Protected _InfoMsgTextVisibility As Visibility
    Protected _InfoMsgText As String
#End Region 'DeflectionAngle

#Region "Model Details from the ModelList table"
    Protected _ImportFlag As Boolean
    Protected m_ConfigString As String
    Protected m_ConfigVersion As Double
    Protected _SavedConfigVersion As Double

    Protected _Location As String
    Protected _Tag As String
    Protected _Qty As Integer
    Protected _LineNumber As String
    Protected _ModelDescExtended As String

    ''' <summary>
    ''' description which is exported to Excel, sold files, etc.
    ''' </summary>
    Private _ModelDescShort As String 'description which is reported throughout the program

    Protected _FloModel As String 'Holds the flo model name and extension in model 10 and CS instances

    Private _ZenrodorModel As String
    Private _ModelType As String

#Region "Properties retrieved from ModelListJoin with current model selection" 'properties are loaded into ModelListJoin by the configstringmaker class 
    'just prior to writing to the model read only collection used by UI
    Protected _ProductClass As String
    Protected _FamilyCode As String
    Protected m_bModified As Boolean
    Protected _CelsiusOrFarenheitSymbol As String

    Protected _SelectedAirTemp As String
#End Region 'Properties retrieved from ModelListJoin with current model selection

#End Region 'ModelList Fields
#Region "Calculation Variables, Results"

#Region "Input Variables"
#Region "Air Temp"

    Protected _PressureCalcType As String
#End Region 'Air Temp 
#End Region 'Input Variables 
#End Region  'Calculation Variables and Results
#Region "Input Selections and Commands"
    Protected _InputStackPanel As System.Windows.Controls.StackPanel

    Protected _InvalidPNPanelVisibility As Visibility

#Region "Slot Selector"
    Protected _InletDiameter As String
    Protected _DuctSize As String
    Protected _CorePattern As String = ""
    Protected _FaceSize As String
    Protected _HasOBDamper As Boolean
    Protected _HasTRV As Boolean
    Protected _HasPrDeflector As Boolean
    Protected _DeflAngleCore As String
    Protected _DeflAngleLvr As String
    Protected _DeflType As String
    Protected _LvrSpacing As String
    Protected _ExtraInputParam1 As String = ""

    Protected _Width As String
    Protected _Height As String
    Protected _CeilingType As String

    Protected _PlenInletSize As String
    Protected _SlotWidth As String
    Protected _SlotNumber As String
    Protected _SlotsDir1 As String
    Protected _SlotsDir2 As String
    Protected _ActiveLength As String
    Protected _TempDiff As String
    Protected _JetType As String
    Protected _AttPlenum As String
    Protected _UnitSize As String
    Protected _DrumLvrSize As String
    Protected _MountHeight As String
    Protected _OutletType As String
    Protected _FacePattern As String
    Private _Mesh As String
    Protected _MaxCFM As String
    Protected _MinCFM As String
    ''' <summary>
    ''' Starts as the text "None" rather than empty, unlike most other input fields here.
    ''' </summary>
    Protected _CFMIncrement As String = "None"

    Protected _InstallationViewSource As CollectionViewSource
    Protected _InstallationType As String = ""

#End Region 'Slot Selector
#End Region 'Section 1

#Region "Cooling and Heating Modes"

#Region "Cooling Info"
    Protected _CharLength1 As String = ""
    Protected _CharLength2 As String = ""
    Protected _CeilingHeight As String = ""
    Protected _CoolModeChecked As Boolean
#End Region 'Cooling Info
#Region "Heating Info"
    Protected _HeatModeChecked As Boolean
#End Region 'Heating Info
#Region "Load (Cooling and Heating)"
    Protected _CoolingLoad As String = ""
    Protected _HeatingLoad As String = ""
#End Region 'Load (Cooling and Heating)
#End Region 'Cooling and Heating Modes
#Region "ADPI Type Application Advisor"
    Protected _UnitApplication As String = String.Empty
    Protected _LoadedApplication As String

    Public ADPIType As String = String.Empty
    Protected _DisableADPIForModel As Boolean
#End Region 'ADPI Type Application Advisor
#Region "Outputs"

#Region "Performance Labels"
    Protected _NeckVelocityLabel As String
    Protected _Throw1AllLabel As String
    Protected _ThrowAllUnitsLabel As String
    Protected _Throw1HighLabel As String
    Protected _Throw1MedLabel As String
    Protected _Throw1LowLabel As String
    Protected _Throw2AllLabel As String
    Protected _Throw2HighLabel As String
    Protected _Throw2MedLabel As String
    Protected _Throw2LowLabel As String
    Protected _Throw3AllLabel As String
    Protected _Throw3HighLabel As String
    Protected _Throw3MedLabel As String
    Protected _Throw3LowLabel As String
    Protected _Throw4Label As String
    Protected _Throw4HighLabel As String
    Protected _Throw4MedLabel As String
    Protected _Throw4LowLabel As String
    Protected _ADPI1Label As String
    Protected _ADPI2Label As String
    Protected _TLRatio1Label As String
    Protected _TLRatio2Label As String

#End Region 'Performance Labels
#End Region 'Outputs

#End Region 'Properties and fields 

#Region "Validators"

    ''' <summary>
    ''' Passes Nothing to Item, which returns "" for a null or empty column name. No object-level
    ''' error is ever reported, only per-field errors.
    ''' </summary>
    Public ReadOnly Property [Error] As String Implements System.ComponentModel.IDataErrorInfo.Error
        Get
            Return Item(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' The name is upper-cased before matching, so "MaxCFM" and "maxcfm" both reach validateMaxCFM.
    ''' Names with no case here, and null or empty names, return "", which WPF treats as valid.
    ''' </summary>
    Default Public ReadOnly Property Item(columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
        Get
            Dim sResult As String = ""
            If Not String.IsNullOrEmpty(columnName) Then
                Select Case columnName.ToUpper()
                    Case "ACTIVELENGTH"
                        sResult = validateActiveLength()
                    Case "CHARLENGTH1"
                        sResult = validateCharLength1()
                    Case "CHARLENGTH2"
                        sResult = validateCharLength2()
                    Case "CEILINGHEIGHT"
                        sResult = validateCeilingHeight()
                    Case "COOLINGLOAD"
                        sResult = validateCoolingLoad()
                    Case "HEATINGLOAD"
                        sResult = validateHeatingLoad()
                    Case "HEIGHT"
                        sResult = validateHeight()
                    Case "INLETDIAMETER"
                        sResult = validateInletDiameter()
                    Case "MAXCFM"
                        sResult = validateMaxCFM()
                    Case "MINCFM"
                        sResult = validateMinCFM()
                    Case "MOUNTHEIGHT"
                        sResult = validateMountHeight()
                    Case "WIDTH"
                        sResult = validateWidth()
                End Select
            End If
            Return sResult
        End Get
    End Property

    ''' <summary>
    ''' The getter recomputes on every read. If the model view source is not valid it returns False
    ''' without updating the cached field; otherwise it stores and returns CheckRequiredFields. Only
    ''' the setter raises PropertyChanged, and only when the value actually changes.
    ''' </summary>
    Public Property AreAllFieldsValid As Boolean
        Get
            If Not UtilityFunctions.IsValidViewSource(ModelViewSource, True) Then
                Return False
            Else
                _AreAllFieldsValid = CheckRequiredFields()
                Return _AreAllFieldsValid
            End If
        End Get
        Set(value As Boolean)
            If _AreAllFieldsValid <> value Then
                _AreAllFieldsValid = value
                RaisePropertyChanged("AreAllFieldsValid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads go straight to CheckRequiredSaveFields. Setting the property only decides whether
    ''' PropertyChanged fires, so bindings update only when someone assigns it.
    ''' </summary>
    Public Property CanSaveItemToSchedule As Boolean
        Get
            Return CheckRequiredSaveFields()
        End Get
        Set(value As Boolean)
            If _CanSaveItemToSchedule <> value Then
                _CanSaveItemToSchedule = value
                RaisePropertyChanged("CanSaveItemToSchedule")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An unsaved modification blocks saving before validity is even checked. With WasModified
    ''' False, the result equals AreAllFieldsValid.
    ''' </summary>
    Public Function CheckRequiredSaveFields() As Boolean
        If WasModified Then
            Return False
        ElseIf Not AreAllFieldsValid Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns True for every state, so AreAllFieldsValid in effect depends only on the model view
    ''' source check.
    ''' </summary>
    Private Function CheckRequiredFields() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' A null or empty value is accepted, because this field is optional here. A non-numeric value
    ''' fails. A value below 0 fails. The value is then compared with MinCFM read as an integer,
    ''' with 0 as the fallback. For example, MaxCFM "150" with MinCFM "200" returns "Max Airflow is
    ''' less than minimum allowed (200)". A MinCFM of 0 or below skips that comparison.
    ''' </summary>
    Private Function validateMaxCFM() As String
        Dim nMinAllowed As Integer = 0
        If String.IsNullOrEmpty(MaxCFM) Then
            Return ""
        ElseIf MaxCFM <> "" AndAlso Not IsNumeric(MaxCFM) Then
            Return "Max Airflow must be a number"
        ElseIf CDbl(MaxCFM) < nMinAllowed Then
            Return String.Format("Max Airflow is less than minimum allowed ({0})", nMinAllowed)
        Else
            ' The variable that held the floor of 0 is reused to hold the parsed MinCFM, so the
            ' same message text reports whichever bound failed.
            nMinAllowed = Globals.SafeGetInt(MinCFM, 0)
            If nMinAllowed > 0 AndAlso CDbl(MaxCFM) < nMinAllowed Then
                Return String.Format("Max Airflow is less than minimum allowed ({0})", nMinAllowed)
            Else
                Return ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Nothing and "" are handled differently. A field never set reports no error, while a cleared
    ''' field reports that the value is required. The floor is 1 and the comparison is on the Double
    ''' value, so "0.5" gives "Min Airflow is less than minimum allowed (1)". Past that, MinCFM
    ''' "300" with MaxCFM "250" gives "greater than maximum allowed (250)". A MaxCFM of 0 or below
    ''' skips the upper check.
    ''' </summary>
    Private Function validateMinCFM() As String
        Dim nMinAllowed As Integer = 1
        Dim nMaxAllowed As Integer = 0
        If MinCFM Is Nothing Then
            Return ""
        ElseIf MinCFM = "" Then
            Return "Min Airflow must be entered before a calculation can be done"
        ElseIf MinCFM <> "" AndAlso Not IsNumeric(MinCFM) Then
            Return "Min Airflow must be a number"
        ElseIf CDbl(MinCFM) < nMinAllowed Then
            Return String.Format("Min Airflow is less than minimum allowed ({0})", nMinAllowed)
        Else
            nMaxAllowed = Globals.SafeGetInt(MaxCFM, 0)
            If nMaxAllowed > 0 AndAlso CDbl(MinCFM) > nMaxAllowed Then
                Return String.Format("Min Airflow is greater than maximum allowed ({0})", nMaxAllowed)
            Else
                Return ""
            End If
        End If
    End Function

#End Region 'Validators

End Class 'GRDPerformanceViewModel
