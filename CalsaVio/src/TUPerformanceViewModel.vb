' Declares the state of a partial view model that implements IDataErrorInfo, IScheduleItem,
' ITerminalItem and IMessageReceiver. It holds lookup tables and CollectionViewSource lists for
' the screen, the schedule identity and model fields, and backing fields for airflow, sound,
' heating coil, electric heat, fan, cooling coil and automatic selection results. Most setters
' store a value only when it differs and then call RaisePropertyChanged with the property's own
' name, while the bare fields further down raise nothing. A few setters start more work:
' LineNumber also refreshes CanMakeNewLineItem, FloModel runs Model_Selected, WasModified
' announces CanSaveItemToSchedule, and PrimaryAirflowRange recomputes the reheat range before
' RefreshProperties. The two airflow display properties rebuild their text from the stored "low -
' high" strings on every read.
#Region "Imports"

Imports CalsaVio.General
Imports System.ComponentModel
Imports SpreadsheetGear
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Data.OleDb
Imports System.Windows.Media.Effects
Imports GalaSoft.MvvmLight.CommandWpf
Imports System.Collections.ObjectModel
Imports System.Linq.Dynamic
Imports System.Windows.Media.Imaging
Imports System.Windows.Controls
Imports GalaSoft.MvvmLight.Threading
Imports System.Windows.Interop
Imports Microsoft.Win32
Imports System.Net.Mail
Imports NCalc

#End Region

Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, ITerminalItem, IMessageReceiver

#Region "Declarations"

    ''' <summary>
    ''' Backing store for the model list; replacing it raises no change notification, so a bound
    ''' view only sees a new table when it reads the property again.
    ''' </summary>
    Dim _ModelsTable As ModelsDataset.ModelListDataTable
    Public Property ModelsTable() As ModelsDataset.ModelListDataTable
        Get
            Return _ModelsTable
        End Get
        Set(ByVal value As ModelsDataset.ModelListDataTable)
            _ModelsTable = value
        End Set
    End Property

    ''' <summary>
    ''' Public field with no notification; it starts as Nothing until something assigns a list.
    ''' </summary>
    Public Calculations As List(Of PerformanceCalculation)

    ''' <summary>
    ''' The dataset, unit size table and view sources below all follow one pattern: the setter
    ''' stores the new object without comparing it to the old one and always raises PropertyChanged,
    ''' even when the same object is assigned again.
    ''' </summary>
    Protected _TUDataDataSet As TUDataDataSet
    Public Property TUDataDataSet() As TUDataDataSet
        Get
            Return _TUDataDataSet
        End Get
        Set(ByVal value As TUDataDataSet)
            _TUDataDataSet = value
            RaisePropertyChanged("TUDataDataSet")
        End Set
    End Property

    Protected _UnitSizeDataTable As DataTable
    Public Property UnitSizeDataTable() As DataTable
        Get
            Return _UnitSizeDataTable
        End Get
        Set(ByVal value As DataTable)
            _UnitSizeDataTable = value
            RaisePropertyChanged("UnitSizeDataTable")
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other table properties, this setter empties the table it is replacing.
    ''' </summary>
    Protected _VoltPhaseDataTable As DataTable
    Public Property VoltPhaseDataTable() As DataTable
        Get
            Return _VoltPhaseDataTable
        End Get
        Set(ByVal value As DataTable)
            ' Creates an empty table the first time, so that the Clear call below never runs on
            ' Nothing.
            If _VoltPhaseDataTable Is Nothing Then
                _VoltPhaseDataTable = New DataTable
            End If
            ' The old table's rows are cleared only when a different object comes in. Any other
            ' holder of that old table sees it emptied, and assigning the same table again leaves
            ' its rows intact. Assigning Nothing clears the current table and stores Nothing, so
            ' the next set starts again from a fresh empty table.
            If value IsNot _VoltPhaseDataTable Then _VoltPhaseDataTable.Clear()
            _VoltPhaseDataTable = value
            RaisePropertyChanged("VoltPhaseDataTable")
        End Set
    End Property

    Protected _TUInletSizeViewSource As CollectionViewSource
    Public Property TUInletSizeViewSource() As CollectionViewSource
        Get
            Return _TUInletSizeViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _TUInletSizeViewSource = value
            RaisePropertyChanged("TUInletSizeViewSource")
        End Set
    End Property

    Protected _TUHotInletSizeViewSource As CollectionViewSource
    Public Property TUHotInletSizeViewSource() As CollectionViewSource
        Get
            Return _TUHotInletSizeViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _TUHotInletSizeViewSource = value
            RaisePropertyChanged("TUHotInletSizeViewSource")
        End Set
    End Property

    Protected _CasingSizeViewSource As CollectionViewSource
    Public Property CasingSizeViewSource() As CollectionViewSource
        Get
            Return _CasingSizeViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _CasingSizeViewSource = value
            RaisePropertyChanged("CasingSizeViewSource")
        End Set
    End Property

    Protected _HeatCoilTable As DataTable
    Public Property HeatCoilTable() As DataTable
        Get
            Return _HeatCoilTable
        End Get
        Set(ByVal value As DataTable)
            _HeatCoilTable = value
            RaisePropertyChanged("HeatCoilTable")
        End Set
    End Property

    Protected _CoolCoilViewSource As CollectionViewSource
    Public Property CoolCoilViewSource() As CollectionViewSource
        Get
            Return _CoolCoilViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _CoolCoilViewSource = value
            RaisePropertyChanged("CoolCoilViewSource")
        End Set
    End Property

    Protected _TUInsulationTable As DataTable
    Public Property TUInsulationTable() As DataTable
        Get
            Return _TUInsulationTable
        End Get
        Set(ByVal value As DataTable)
            _TUInsulationTable = value
            RaisePropertyChanged("TUInsulationTable")
        End Set
    End Property

    Protected _ModelsViewSource As CollectionViewSource
    Public Property ModelsViewSource() As CollectionViewSource
        Get
            Return _ModelsViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _ModelsViewSource = value
            RaisePropertyChanged("ModelsViewSource")
        End Set
    End Property

    Protected _TUSensorViewSource As CollectionViewSource
    Public Property TUSensorViewSource() As CollectionViewSource
        Get
            Return _TUSensorViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _TUSensorViewSource = value
            RaisePropertyChanged("TUSensorViewSource")
        End Set
    End Property

    Protected _ColdFlowSensorViewSource As CollectionViewSource
    Public Property ColdFlowSensorViewSource() As CollectionViewSource
        Get
            Return _ColdFlowSensorViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _ColdFlowSensorViewSource = value
            RaisePropertyChanged("ColdFlowSensorViewSource")
        End Set
    End Property

    Protected _HotFlowSensorViewSource As CollectionViewSource
    Public Property HotFlowSensorViewSource() As CollectionViewSource
        Get
            Return _HotFlowSensorViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _HotFlowSensorViewSource = value
            RaisePropertyChanged("HotFlowSensorViewSource")
        End Set
    End Property

    Protected _TotalFlowSensorViewSource As CollectionViewSource
    Public Property TotalFlowSensorViewSource() As CollectionViewSource
        Get
            Return _TotalFlowSensorViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _TotalFlowSensorViewSource = value
            RaisePropertyChanged("TotalFlowSensorViewSource")
        End Set
    End Property

    Protected _ControlTypeViewSource As CollectionViewSource
    Public Property ControlTypeViewSource() As CollectionViewSource
        Get
            Return _ControlTypeViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _ControlTypeViewSource = value
            RaisePropertyChanged("ControlTypeViewSource")
        End Set
    End Property

    Protected _TU_HWCRowsViewSource As CollectionViewSource
    Public Property TU_HWCRowsViewSource() As CollectionViewSource
        Get
            Return _TU_HWCRowsViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _TU_HWCRowsViewSource = value
            RaisePropertyChanged("TU_HWCRowsViewSource")
        End Set
    End Property

    Protected _TU_CCRowsViewSource As CollectionViewSource
    Public Property TU_CCRowsViewSource() As CollectionViewSource
        Get
            Return _TU_CCRowsViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _TU_CCRowsViewSource = value
            RaisePropertyChanged("TU_CCRowsViewSource")
        End Set
    End Property

    ''' <summary>
    ''' Image for the selected unit; every assignment raises PropertyChanged, with no equality
    ''' check.
    ''' </summary>
    Protected _TUimageSource As BitmapImage
    Public Property TUimageSource() As BitmapImage
        Get
            Return _TUimageSource
        End Get
        Set(ByVal value As BitmapImage)
            _TUimageSource = value
            RaisePropertyChanged("TUimageSource")
        End Set
    End Property

    ''' <summary>
    ''' Content objects such as this one and ContentControlUnitContent are typed Object so any view
    ''' or view model can be placed in a ContentControl; each assignment raises PropertyChanged.
    ''' </summary>
    Protected _ContentControlCoilContent As Object
    Public Property ContentControlCoilContent() As Object
        Get

            Return _ContentControlCoilContent

        End Get
        Set(ByVal value As Object)
            _ContentControlCoilContent = value

            RaisePropertyChanged("ContentControlCoilContent")
        End Set
    End Property

    ''' <summary>
    ''' This backing field is never read by the property below, which derives its answer from
    ''' LineNumber each time.
    ''' </summary>
    Protected _CanMakeNewLineItem As Boolean
    Public ReadOnly Property CanMakeNewLineItem() As Boolean

        Get
            ' Succeeds only for a non-empty numeric line number: "12" gives True, while "12A" and
            ' "" give False. VB string comparison treats Nothing as "", so an unset LineNumber
            ' also gives False. The LineNumber setter raises this property's change event, because
            ' it has no setter of its own.
            If LineNumber <> "" AndAlso IsNumeric(LineNumber) Then
                Return True
            Else
                Return False
            End If
        End Get

    End Property

    Protected _ImportFlag As Boolean
    Public Property ImportFlag() As Boolean
        Get
            Return _ImportFlag
        End Get
        Set(ByVal value As Boolean)
            ' The flag is stored without notification, so bindings are not told when it flips.
            If _ImportFlag <> value Then

                _ImportFlag = value

            End If
        End Set
    End Property

    Protected _ConfigString As String
    Public Property ConfigString() As String Implements IScheduleItem.ConfigString
        Get
            Return _ConfigString
        End Get
        Set(ByVal value As String)
            ' VB's <> on strings treats Nothing and "" as equal. Assigning "" while the field is
            ' Nothing therefore leaves it Nothing, and the same holds for the other string setters
            ' that guard with <>.
            If _ConfigString <> value Then
                _ConfigString = value
            End If
        End Set
    End Property

    Protected m_ConfigVersion As Double
    Public Property ConfigVersion() As Double Implements IScheduleItem.ConfigVersion
        Get
            Return m_ConfigVersion
        End Get
        Set(ByVal value As Double)
            ' Compared by exact Double inequality and stored silently; the schedule interface
            ' reads it through IScheduleItem.ConfigVersion.
            If value <> m_ConfigVersion Then
                m_ConfigVersion = value
            End If
        End Set
    End Property

    Protected _SavedConfigVersion As Double
    Public Property SavedConfigVersion() As Double Implements IScheduleItem.SavedConfigVersion
        Get
            Return _SavedConfigVersion
        End Get
        Set(ByVal value As Double)
            ' Kept beside ConfigVersion so the two values can be compared. Like ConfigVersion, it
            ' raises no change notification.
            If value <> _SavedConfigVersion Then
                _SavedConfigVersion = value
            End If
        End Set
    End Property

    Protected _LineNumber As String
    Public Property LineNumber() As String Implements IScheduleItem.LineNumber
        Get
            Return _LineNumber
        End Get
        Set(ByVal value As String)
            ' Besides its own notification, this setter announces CanMakeNewLineItem, because that
            ' read-only property is computed from LineNumber and would otherwise look stale to the
            ' view.
            If value <> _LineNumber Then
                _LineNumber = value
                RaisePropertyChanged("LineNumber")
                RaisePropertyChanged("CanMakeNewLineItem")
            End If
        End Set
    End Property

    Protected _Location As String
    Public Property Location() As String Implements IScheduleItem.Location
        Get
            Return _Location
        End Get
        Set(ByVal value As String)
            If value <> _Location Then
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
            If value <> _Tag Then
                _Tag = value
                RaisePropertyChanged("Tag")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Quantity for the schedule line; the guard makes re-assigning the same count a no-op.
    ''' </summary>
    Protected _Qty As Integer
    Public Property Qty() As Integer Implements IScheduleItem.Qty
        Get
            Return _Qty
        End Get
        Set(ByVal value As Integer)
            If value <> _Qty Then
                _Qty = value
                RaisePropertyChanged("Qty")

            End If
        End Set
    End Property

    Protected _ModelType As String
    Public Property ModelType() As String Implements IScheduleItem.ModelType
        Get
            Return _ModelType
        End Get
        Set(ByVal value As String)
            ' ModelType, FamilyCode, ZenrodorModel and ProductClass store their values silently, and
            ' views bound to them are not told of changes.
            If _ModelType <> value Then
                _ModelType = value

            End If
        End Set
    End Property

    Protected _ModelDescExtended As String
    Public Property ModelDescExtended() As String
        Get
            Return _ModelDescExtended
        End Get
        Set(ByVal value As String)
            If _ModelDescExtended <> value Then
                _ModelDescExtended = value
                RaisePropertyChanged("ModelDescExtended")
            End If
        End Set
    End Property

    Protected _FamilyCode As String
    Public Property FamilyCode() As String Implements IScheduleItem.FamilyCode
        Get
            Return _FamilyCode
        End Get
        Set(ByVal value As String)
            If _FamilyCode <> value Then
                _FamilyCode = value
            End If
        End Set
    End Property

    Private _ModelDescShort As String
    Public Property ModelDescShort() As String Implements IScheduleItem.ModelDescShort
        Get
            Return _ModelDescShort
        End Get
        Set(ByVal value As String)
            ' Stored on every assignment, with no equality check and no notification.
            _ModelDescShort = value

        End Set
    End Property

    Protected _FloModel As String
    Public Property FloModel() As String Implements IScheduleItem.FloModel
        Get
            Return _FloModel
        End Get
        Set(ByVal value As String)
            ' Any non-empty value passes even when it equals the current one, so re-assigning the
            ' same model raises FloModel again and reruns Model_Selected. An empty or Nothing
            ' value passes only when it differs from what is stored, so clearing "X" to "" runs
            ' Model_Selected, but "" over Nothing does not.
            If Not String.IsNullOrEmpty(value) OrElse _FloModel <> value Then
                _FloModel = value
                RaisePropertyChanged("FloModel")
                ' Runs after the notification, so the view already shows the new model name while
                ' Model_Selected does its work.
                Model_Selected()
            End If

        End Set
    End Property

    Protected _ZenrodorModel As String
    Public Property ZenrodorModel() As String Implements IScheduleItem.ZenrodorModel
        Get
            Return _ZenrodorModel
        End Get
        Set(ByVal value As String)
            If _ZenrodorModel <> value Then
                _ZenrodorModel = value

            End If
        End Set
    End Property

    Protected _ProductClass As String
    Public Property ProductClass() As String Implements IScheduleItem.ProductClass
        Get
            Return _ProductClass
        End Get
        Set(ByVal value As String)
            If _ProductClass <> value Then
                _ProductClass = value

            End If
        End Set
    End Property

    Protected _ViewSchedule As Boolean
    Public Property ViewSchedule() As Boolean
        Get
            Return _ViewSchedule
        End Get
        Set(ByVal value As Boolean)
            If _ViewSchedule <> value Then
                _ViewSchedule = value
                RaisePropertyChanged("ViewSchedule")
            End If
        End Set
    End Property

    Protected _OpenScheduleMenu As Boolean
    Public Property OpenScheduleMenu() As Boolean
        Get
            Return _OpenScheduleMenu
        End Get
        Set(ByVal value As Boolean)
            If _OpenScheduleMenu <> value Then
                _OpenScheduleMenu = value
                RaisePropertyChanged("OpenScheduleMenu")
            End If
        End Set
    End Property

    Protected m_bModified As Boolean
    Public Property WasModified() As Boolean Implements IScheduleItem.WasModified
        Get
            Return m_bModified
        End Get
        Set(ByVal value As Boolean)
            ' Announces CanSaveItemToSchedule rather than WasModified, because the save
            ' availability depends on this flag.
            If m_bModified <> value Then
                m_bModified = value
                RaisePropertyChanged("CanSaveItemToSchedule")
            End If
        End Set
    End Property

    Protected _UnitContent As Object
    Public Property ContentControlUnitContent() As Object

        Get

            Return _UnitContent

        End Get
        Set(ByVal value As Object)
            _UnitContent = value

            RaisePropertyChanged("ContentControlUnitContent")


        End Set
    End Property

    Protected _PrimaryAirflowRange As String
    Public Property PrimaryAirflowRange() As String
        Get
            Return _PrimaryAirflowRange
        End Get
        Set(value As String)
            ' Compares against the stored value. After "0 - 0" has been stored as " ", assigning
            ' "0 - 0" again passes the guard once more and repeats the refresh steps.
            If _PrimaryAirflowRange <> value Then
                _PrimaryAirflowRange = value
                ' An empty 0 to 0 range is stored as a single space. It is non-empty but has no
                ' "-", so PrimaryAirflowRangeDisplay shows an empty string for it.
                If value = "0 - 0" Then
                    _PrimaryAirflowRange = " "
                End If
                RaisePropertyChanged("PrimaryAirflowRange")
                ' The reheat range is recalculated from the new primary range before
                ' RefreshProperties, so the refresh sees both updated ranges.
                SetReheatAirFlowRange()
                RefreshProperties()
            End If
        End Set
    End Property

    Protected _PrimaryAirflowRangeDisplay As String
    Public ReadOnly Property PrimaryAirflowRangeDisplay() As String

        Get
            ' The backing field is only a scratch value, overwritten on every read. Nothing is
            ' cached between reads.
            _PrimaryAirflowRangeDisplay = String.Empty
            ' The "-" test guarantees that Split returns at least two parts, so s(1) below always
            ' exists. Parts past the second, as in "1-2-3", are ignored.
            If Not String.IsNullOrEmpty(PrimaryAirflowRange) AndAlso PrimaryAirflowRange.Contains("-") Then
                ' Spaces are removed before splitting: "200 - 800" becomes "200-800", then {"200",
                ' "800"}. Each part goes through SafeGetInt with fallback 0 and then
                ' ConvertIfNeeded with the "AirflowToMetric" key, and the results are joined back
                ' as "low - high".
                Dim s As String() = PrimaryAirflowRange.Replace(" ", "").Split("-")
                Dim clow As Integer = SafeGetInt(s(0), 0)
                Dim chigh As Integer = SafeGetInt(s(1), 0)
                Dim cfmlow = ConvertIfNeeded(clow, "AirflowToMetric")
                Dim cfmhigh = ConvertIfNeeded(chigh, "AirflowToMetric")
                '*** convert for display
                _PrimaryAirflowRangeDisplay = cfmlow & " - " & cfmhigh
            End If
            Return _PrimaryAirflowRangeDisplay
        End Get
    End Property

    Protected _ReheatAirflowRange As String
    Public Property ReheatAirflowRange() As String
        Get
            Return _ReheatAirflowRange
        End Get
        Set(ByVal value As String)
            ' Unlike PrimaryAirflowRange, this setter does not map "0 - 0" to a blank. It does not
            ' trigger SetReheatAirFlowRange either, which avoids a loop when that method assigns
            ' this property.
            If _ReheatAirflowRange <> value Then
                _ReheatAirflowRange = value
                RaisePropertyChanged("ReheatAirflowRange")
                RefreshProperties()
            End If
        End Set
    End Property

    Protected _ReheatAirflowRangeDisplay As String
    Public ReadOnly Property ReheatAirflowRangeDisplay() As String

        Get
            _ReheatAirflowRangeDisplay = String.Empty
            ' Same parsing as PrimaryAirflowRangeDisplay: the "-" test ensures two parts, spaces
            ' are stripped, and each bound is converted with the "AirflowToMetric" key before
            ' being rejoined.
            If Not String.IsNullOrEmpty(ReheatAirflowRange) AndAlso ReheatAirflowRange.Contains("-") Then
                Dim s As String() = ReheatAirflowRange.Replace(" ", "").Split("-")
                Dim clow As Integer = SafeGetInt(s(0), 0)
                Dim chigh As Integer = SafeGetInt(s(1), 0)
                Dim cfmlow = ConvertIfNeeded(clow, "AirflowToMetric")
                Dim cfmhigh = ConvertIfNeeded(chigh, "AirflowToMetric")
                '*** convert for display
                _ReheatAirflowRangeDisplay = cfmlow & " - " & cfmhigh
            End If
            Return _ReheatAirflowRangeDisplay
        End Get
    End Property

    Protected _ReheatAirflowRangeVisibility As Visibility
    Public Property ReheatAirflowRangeVisibility() As Visibility
        Get
            Return _ReheatAirflowRangeVisibility
        End Get
        Set(ByVal value As Visibility)
            If _ReheatAirflowRangeVisibility <> value Then
                _ReheatAirflowRangeVisibility = value
                RaisePropertyChanged("ReheatAirflowRangeVisibility")
            End If
        End Set
    End Property

    Protected _ReheatVisibility As Visibility
    Public Property ReheatVisibility() As Visibility
        Get
            Return _ReheatVisibility
        End Get
        Set(ByVal value As Visibility)
            If _ReheatVisibility <> value Then
                _ReheatVisibility = value
                RaisePropertyChanged("ReheatVisibility")
            End If
        End Set
    End Property

    Protected _ControlSideEnabled As Boolean
    Public Property ControlSideEnabled() As Boolean
        Get
            Return _ControlSideEnabled
        End Get
        Set(ByVal value As Boolean)
            ' Any change, enabling or disabling, resets ControlSide to "", so a side chosen
            ' earlier never survives a toggle.
            If _ControlSideEnabled <> value Then
                _ControlSideEnabled = value
                RaisePropertyChanged("ControlSideEnabled")
                ControlSide = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' The fields from here to the end of the region are plain backing storage with no change
    ''' notification of their own.
    ''' </summary>
    Protected _IsLHControl As Boolean

    Protected _IsRHControl As Boolean


    Protected _MinDPS_Display As String

    Protected _MinDPS_Hot_Display As String
    Protected _MinDPS_Cold_Display As String

    ''' <summary>
    ''' Minimum and maximum differential pressure signal values, stored as arrays of Double.
    ''' </summary>
    Protected MinDpSignals As Double()
    Protected MaxDpSignals As Double()

    Protected _MinLAT_Display As String


    Private _IsDualDuctTerminal As Boolean

    ''' <summary>
    ''' Public fields for the inlet code, casing and discharge duct dimensions and weight. Writing
    ''' them updates no view.
    ''' </summary>
    Public InletSizeCode As Integer

    Public CasingWidth As Double
    Public CasingHeight As Double
    Public CasingLength As Double
    Public DischDuctHeight As Double
    Public DischDuctWidth As Double
    Public Weight As Integer

    Private _CasingCode As String


    Protected _EnablePerfLogging As Boolean

    Protected _SoundContent As Object
    Protected _TUSoundCriteriaViewSource As CollectionViewSource
    Protected _SoundCriteriaDataTable As DataTable

    ''' <summary>
    ''' Sound results are kept in three parallel groups, plain, Fan and FanPRI, each with discharge
    ''' and radiated levels, attenuation, attenuated levels, NC and dominant octave band text.
    ''' </summary>
    Protected _AttenuatedDischargeSoundLevels As ArrayList
    Protected _AttenuatedDischargeFanSoundLevels As ArrayList
    Protected _AttenuatedDischargeFanPRISoundLevels As ArrayList
    Protected _AttenuatedRadiatedSoundLevels As ArrayList
    Protected _DischargeAttenuation As ArrayList
    Protected _DischargeFanAttenuation As ArrayList
    Protected _DischargeFanPRIAttenuation As ArrayList
    Protected _DischargeSoundLevels As ArrayList
    Protected _DischargeFanSoundLevels As ArrayList
    Protected _DischargeFanPRISoundLevels As ArrayList
    Protected _DischargeSoundLevelsSummary As String
    Protected _RadiatedAttenuation As ArrayList
    Protected _RadiatedSoundLevels As ArrayList

    Protected _RadiatedSoundLevelsSummary As String
    Protected _RadiatedFanSoundLevelsSummary As String
    Protected _RadiatedFanPRISoundLevelsSummary As String
    Protected _AttenuatedRadiatedFanSoundLevels As ArrayList
    Protected _AttenuatedRadiatedFanPRISoundLevels As ArrayList
    Protected _RadiatedFanAttenuation As ArrayList
    Protected _RadiatedFanPRIAttenuation As ArrayList
    Protected _RadiatedFanSoundLevels As ArrayList
    Protected _RadiatedFanPRISoundLevels As ArrayList
    ''' <summary>
    ''' Private, unlike the other sound lists; it holds elbow attenuation values as an ArrayList.
    ''' </summary>
    Private SoundElbowAttenuation As ArrayList


    Protected m_RadiatedSoundAttentuationProfile As RadiatedSoundAttenuationProfile

    ''' <summary>
    ''' Two separate datasets of attenuation profiles, a full one and a filtered one, plus a view
    ''' source and the selected profile's number and name.
    ''' </summary>
    Protected _AttenuationProfiles As UserDataDataSet
    Protected _FilteredAttenuationProfiles As UserDataDataSet
    Protected _AttenuationProfilesViewSource As CollectionViewSource
    Protected _SelectedProfile As Integer
    Protected _SoundProfileName As String

    Protected _StandardDocVisibility As Visibility

    Protected _RadiatedNC As String
    Protected _RadiatedDominantOB As String

    Protected _DischargeNC As String
    Protected _DischargeDominantOB As String
    Protected _SpaceSoundLevels As ArrayList
    Protected _SpaceNC As String
    Protected _SpaceDominantOB As String

    Protected _RadiatedFanNC As String
    Protected _RadiatedFanDominantOB As String

    Protected _DischargeFanNC As String
    Protected _DischargeFanDominantOB As String
    Protected _SpaceFanSoundLevels As ArrayList
    Protected _SpaceFanNC As String
    Protected _SpaceFanDominantOB As String

    Protected _RadiatedFanPRINC As String
    Protected _RadiatedFanPRIDominantOB As String

    Protected _DischargeFanPRINC As String
    Protected _DischargeFanPRIDominantOB As String
    Protected _SpaceFanPRISoundLevels As ArrayList
    Protected _SpaceFanPRINC As String
    Protected _SpaceFanPRIDominantOB As String

    Protected _RadiatedFanPRILabel As String
    Protected _SpaceFanPRILabel As String

    Protected _AHRI_Std As String
    Protected _DischargeFanPRIVisibility As Visibility

    ''' <summary>
    ''' Hot water coil inputs and results. Each value has an Enabled flag and, where it is shown, a
    ''' _Display text beside the numeric value.
    ''' </summary>
    Protected _HWCapacity As Double
    Protected _HWCapacityEnabled As Boolean
    Protected _HWPanelVisibility As Visibility

    Protected _HW_EFT As Double
    Protected _HW_EFT_Display As String
    Protected _HW_LFT As Double
    Protected _HW_LFT_Display As String
    Protected _HW_LFTEnabled As Boolean

    Protected _HW_NbrRows As String

    ''' <summary>
    ''' Paired flags for left and right connection side, plus the side and diameter as strings.
    ''' </summary>
    Protected _IsHW_LHConn As Boolean
    Protected _IsHW_RHConn As Boolean
    Protected m_ConnSideWater As String
    Protected m_ConnDiaWater As String

    ''' <summary>
    ''' Paired flags for the two capacity units, kW and MBH; the electric, cooling and space heating
    ''' loads below use the same pairing.
    ''' </summary>
    Protected _IsHWCapacityKW As Boolean
    Protected _IsHWCapacityMBH As Boolean

    Protected _PctGlycol As Double
    Protected _PctGlycolEnabled As Boolean
    Protected _SelectedFluidType As String

    Protected _SelectedHW_FPI As Integer
    Protected _SelectedHWMethod As String
    Protected _HWMethodInfoMsg1 As String
    Protected _HWMethodInfoMsg2 As String
    Protected _WaterFlow As Double
    Protected _Waterflow_Display As String
    Protected _WaterFlowEnabled As Boolean

    ''' <summary>
    ''' Integer time limit for the row calculation.
    ''' </summary>
    Protected _RowCalcTimeLimit As Integer

    Protected _AirFaceVelocity As Double
    Protected _AirFaceVelocity_Display As Double
    Protected _FluidTubeVelocity As Double
    Protected _FluidTubeVelocity_Display As Double
    ''' <summary>
    ''' Observable collection of CoilCalcResults, so a bound list updates as results are added or
    ''' removed.
    ''' </summary>
    Protected _HWCalcResults As ObservableCollection(Of CoilCalcResults)


    'WaterPD is how much pressure is lost through the coil as it flows through the tubes.
    Public FluidPD As Decimal()
    'AirPD is how much pressure is lost through the coil as air passes over the fins.
    Public AirPD As Decimal()
    ''' <summary>
    ''' String array of circuit counts, declared beside the FluidPD and AirPD arrays.
    ''' </summary>
    Public Nbr_Circuits As String()


    ''' <summary>
    ''' One timeout flag per element of this Boolean array.
    ''' </summary>
    Private _CoilCalcTimeout As Boolean()
    Public WaterCoilStatusMessage As String


    Protected _ECapacity As Double
    Protected _ECapacityEnabled As Boolean
    Protected _ECPanelVisibility As Visibility
    Protected _IsECapacityKW As Boolean
    Protected _IsECapacityMBH As Boolean


    Protected _SelectedElecMethod As String
    Protected _SelectedSteps As String
    Protected _SelectedECVoltPhase As String
    Private _SelectedECVolts As String
    Private _SelectedECPhase As String

    ''' <summary>
    ''' Total amp draw, stored as Decimal.
    ''' </summary>
    Private _TotalAmpDraw As Decimal

    Protected _CoilEAT As String
    Protected _CoilEAT_Display As String
    Protected _MCA As Double
    Protected _MCAVisibility As Visibility
    Protected _MOP As Double
    Protected _MOPVisibility As Visibility
    Protected _MOPEnabled As Boolean

    Protected _CoilAirflow As String
    Protected _CoilAirflow_Display As String


    Protected _IsSpaceHeatingLoadKW As Boolean
    Protected _IsSpaceHeatingLoadMBH As Boolean
    Protected _SpaceHeatingLoad As String

    Protected _SpaceHeatingLoadEnabled As Boolean

    Protected _TUFanReturnFilterViewSource As CollectionViewSource
    Protected _TUFanMotorFLAViewSource As CollectionViewSource
    Protected _HP_DataTable As DataTable
    Protected _SupplyMotorDataTable As DataTable

    Protected _ReturnAirTemp As String
    Protected _FanFlow As String
    Protected _FanFlow_Display As String
    Protected _FanFlowRange As String
    Protected _FanFlowRange_Display As String
    Protected _FanFlowRange_Symbol As String
    ''' <summary>
    ''' Integer bounds of the fan flow range, kept beside the string forms of the range and of its
    ''' display.
    ''' </summary>
    Protected MinFanFlow As Integer
    Protected MaxFanFlow As Integer
    Protected _FanDownstreamSP As String

    Protected _SelectedFanFilter As String
    Protected m_FanFilterCode As String
    ''' <summary>
    ''' Numeric downstream static pressures, held apart from the string _FanDownstreamSP entry.
    ''' </summary>
    Protected FilterDownstreamSP As Double
    Protected TotalFanDownstreamSP As Double
    Protected _StandardChecked As Boolean
    Protected _ECMChecked As Boolean
    Protected _ECMEnabled As Boolean
    Protected _StandardMotorEnabled As Boolean
    Protected _SelectedFanMotorType As String
    ''' <summary>
    ''' Paired flags for 50 Hz and 60 Hz supply frequency, following the same pattern as the
    ''' standard and ECM motor flags above.
    ''' </summary>
    Protected _Freq50Checked As Boolean
    Protected _Freq60Checked As Boolean
    Protected _FanMotorFLA As Double
    Protected _FanHorsepower As String
    Protected _FanHPVisibility As Visibility
    Protected _FanSupplyMotorVoltage As String
    Protected _ContentControlFBContent As Object
    Protected _FBPanelVisibility As Visibility
    Protected _FanFlowSeriesVisibility As Visibility
    Protected _FanFlowParVisibility As Visibility

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can attach to this Windows Forms chart's events;
    ''' it is Friend, so code across the assembly can reach it.
    ''' </summary>
    Friend WithEvents _FanCurveChart As System.Windows.Forms.DataVisualization.Charting.Chart

    Protected _FanChartButtonVisibility As Visibility
    Protected _FanChartButtonEnabled As Boolean
    ''' <summary>
    ''' Records which ChartSources value the chart currently shows, along with the automatic
    ''' selection row it was drawn from.
    ''' </summary>
    Public CurrentChartSourceID As ChartSources
    Public CurrentAutoResultRow As DataRow


    Protected _CoolCoilPanelVisibility As Visibility
    Protected _ContentControlCoolCoil As Object
    Protected _CCMethod As String
    Protected _CCMethodInfoMsg1 As String
    ''' <summary>
    ''' Paired flags for cooling mode and heating mode, alongside the mode string.
    ''' </summary>
    Protected _CC_CoolMode As Boolean
    Protected _CC_HeatMode As Boolean
    Private _CC_Mode As String
    Protected _CC_ModeSelectionEnabled As Object
    Protected _CC_CapLabel As String
    Protected _CC_CoilEAT_WB As String
    Protected _CC_EATEnabled As Boolean
    Protected _CC_CoilLAT As String
    Protected _CC_LATEnabled As Boolean
    Protected _CCapacity As Double
    Protected _CCapacityEnabled As Boolean
    Protected _IsCCapacityKW As Boolean
    Protected _IsCCapacityMBH As Boolean

    Protected _CC_NbrRows As String
    Protected _RelHumidity As String
    Protected _Dewpoint As String
    Private _CanCalculateHumidity As Boolean
    Protected _CC_IsDownConn As Boolean
    Protected _CC_IsUpConn As Boolean
    Protected _CC_ConnSide As String
    Protected _CC_EFT As Double
    Protected _CC_LFT As Double
    Protected _CC_LFTEnabled As Boolean
    Private _CC_ConnDia As String
    Protected _CC_PctGlycol As Double
    Protected _CC_PctGlycolEnabled As Boolean
    Protected _CC_FluidType As String

    Protected _CC_WaterFlow As Double
    Protected _CC_WaterFlowEnabled As Boolean
    Protected _CC_AirFaceVelocity As Double
    Protected _CC_FluidTubeVelocity As Double
    Protected _CC_CoilAirflow As Integer
    ''' <summary>
    ''' Observable collection of CoilCalcResults for the cooling coil, separate from _HWCalcResults,
    ''' plus a timeout flag.
    ''' </summary>
    Protected _CCalcResults As ObservableCollection(Of CoilCalcResults)
    Private _CCalcTimedOut As Boolean

    ''' <summary>
    ''' Private switches for the sound and coil calculations.
    ''' </summary>
    Private _DoSoundCalculations As Boolean
    Private _DoCoilCalculations As Boolean

    Protected _CelsiusOrFarenheitSymbol As String
    Protected _AutoSelectionEnabled As Boolean
    Protected _AutoControlEnabled As Boolean
    Protected _AutoPanelVisibility As Visibility
    Protected _AutoContent As Object
    ''' <summary>
    ''' Limits for the automatic selection: maximum radiated and discharge NC, maximum operating
    ''' pressure, and signal differential pressure bounds, each with its own _Display text.
    ''' </summary>
    Protected _RadiatedNCMax As Double
    Protected _DischargeNCMax As Double
    Protected _OperatingPsMax As Double
    Protected _OperatingPsMax_Display As String
    Protected _SignalMinDPLimit As Double
    Protected _SignalMinDPLimit_Display As String
    Protected _SignalMaxDPLimit As Double
    Protected _SignalMaxDPLimit_Display As String
    Protected _AirflowRangeVisibility As Visibility
    ''' <summary>
    ''' Two calculator objects of different types, TUCalculator and TUCalculatorEx, plus a public
    ''' ConfigStringMaker.
    ''' </summary>
    Private clsTUCalcs As TUCalculator
    Private MyCalculator As TUCalculatorEx
    Public ConfigMaker As ConfigStringMaker
    ''' <summary>
    ''' Private flags for screen loading, line item loading, whether a fan flow change is allowed,
    ''' and whether calculations are logged to a file.
    ''' </summary>
    Private _LoadingScreen As Boolean
    Private _FanFlowChangeAllowed As Boolean
    Private _LoadingLineItem As Boolean
    Private _LogCalculationsToFile As Boolean
    ''' <summary>
    ''' Public fields for the previous LineItem, its DataRow, a list of property names and an
    ''' instance identifier typed Object.
    ''' </summary>
    Public PreviousLineItem As LineItem
    Public DRLineItem As DataRow
    Public ItemProperties As List(Of String)
    Public InstanceID As Object

    ''' <summary>
    ''' Public switch, kept beside the IDataErrorInfo implementation, that records whether
    ''' validation errors are shown.
    ''' </summary>
    Public DisplayValidationErrors As Boolean

    ''' <summary>
    ''' These public fields have no notification. Writing them directly does not update views bound
    ''' to properties that report these values.
    ''' </summary>
    Public _AreAllFieldsValid As Boolean
    Public _CanSaveItemToSchedule As Boolean
    Public _AreAllFBFieldsValid As Boolean

    ''' <summary>
    ''' Brush, visibility and text for the information message area.
    ''' </summary>
    Protected _InfoMsgBorderBrush As Brush
    Protected _InfoMsgTextVisibility As Visibility
    Protected _InfoMsgText As String
#End Region

End Class
