' Holds the bindable state for one terminal unit's performance screen: sound results and
' attenuation data, hot water coil inputs, and electric coil inputs. Each property keeps a backing
' field, and most raise PropertyChanged through the MvvmLight ViewModelBase. User-editable values
' also set WasModified, and some call helpers that re-check required fields or clear results that
' no longer apply. Temperatures and water flow are stored in imperial units, with string
' "_Display" wrappers that convert on each read and convert back on write. Paired flags, such as
' left/right connection and kW/MBH, are kept opposite by setters that call each other. An early
' return on equal values stops that recursion.
Imports System
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Collections
Imports System.Windows.Data
Imports System.Windows
Imports GalaSoft.MvvmLight.Messaging
Imports GalaSoft.MvvmLight
Imports System.Data
Imports SpreadsheetGear
Imports System.Windows.Controls
Imports System.Decimal
Imports DravatraDataDllWPF.DataDll
Imports MCI = DravatraDataDllWPF.DataDll.MeasurementConversion
Imports PsychMetrics = DravatraDataDllWPF.DataDll.AirPropertiesWPF.PsychrometricCalculations
Imports CP = DravatraDataDllWPF.DataDll.CoilPsychrometrics
Imports System.Windows.Forms
Imports System.IO.Path
Imports System.Math
Imports CalsaVio.Globals
Partial Public Class TUPerformanceViewModel : Inherits ViewModelBase : Implements IDataErrorInfo, IScheduleItem, ITerminalItem, IMessageReceiver

#Region "Properties"

    ''' <summary>
    ''' Only a real change raises notification and sets WasModified, so assigning the current value
    ''' again leaves the modified state alone.
    ''' </summary>
    Property EnablePerfLogging As Boolean
        Get
            Return _EnablePerfLogging
        End Get
        Set(value As Boolean)
            If _EnablePerfLogging <> value Then
                _EnablePerfLogging = value
                RaisePropertyChanged("EnablePerfLogging")
                WasModified = True
            End If
        End Set
    End Property

#Region "Sound API Properties"


    ''' <summary>
    ''' Holds whatever object the sound content area binds to; the setter notifies on every
    ''' assignment, even when the same object is assigned again.
    ''' </summary>
    Property ContentControlSoundContent() As Object
        Get
            Return _SoundContent
        End Get
        Set(value As Object)
            _SoundContent = value
            RaisePropertyChanged("ContentControlSoundContent")
        End Set
    End Property

    ''' <summary>
    ''' Replaced as a whole; notification fires on every assignment with no equality check.
    ''' </summary>
    Property TUSoundCriteriaViewSource() As CollectionViewSource
        Get
            Return _TUSoundCriteriaViewSource
        End Get
        Set(value As CollectionViewSource)
            _TUSoundCriteriaViewSource = value
            RaisePropertyChanged("TUSoundCriteriaViewSource")
        End Set
    End Property

    ''' <summary>
    ''' Setting this empties the previous table with Clear before the new one is stored, unless the
    ''' new value is the same instance. Anything else still holding the old table therefore sees it
    ''' emptied. On the first assignment a new DataTable is created and then replaced at once.
    ''' Assigning the current instance keeps its rows and still notifies.
    ''' </summary>
    Property SoundCriteriaDataTable() As DataTable
        Get
            Return _SoundCriteriaDataTable
        End Get
        Set(value As DataTable)
            ' Makes sure there is a table to compare against and Clear below, even on the first
            ' call.
            If _SoundCriteriaDataTable Is Nothing Then
                _SoundCriteriaDataTable = New DataTable
            End If
            If _SoundCriteriaDataTable IsNot value Then _SoundCriteriaDataTable.Clear()
            _SoundCriteriaDataTable = value
            RaisePropertyChanged("SoundCriteriaDataTable")
        End Set
    End Property


    ''' <summary>
    ''' These sound band lists are plain ArrayLists, which raise no change events of their own. Each
    ''' setter notifies on every assignment, so assigning the same list again after editing its
    ''' items in place is what makes bound views re-read it.
    ''' </summary>
    Property AttenuatedDischargeSoundLevels() As ArrayList
        Get
            Return _AttenuatedDischargeSoundLevels
        End Get
        Set(value As ArrayList)
            _AttenuatedDischargeSoundLevels = value
            RaisePropertyChanged("AttenuatedDischargeSoundLevels")
        End Set
    End Property
    Property AttenuatedDischargeFanSoundLevels() As ArrayList
        Get
            Return _AttenuatedDischargeFanSoundLevels
        End Get
        Set(value As ArrayList)
            _AttenuatedDischargeFanSoundLevels = value
            RaisePropertyChanged("AttenuatedDischargeFanSoundLevels")
        End Set
    End Property
    Property AttenuatedDischargeFanPRISoundLevels() As ArrayList
        Get
            Return _AttenuatedDischargeFanPRISoundLevels
        End Get
        Set(value As ArrayList)
            _AttenuatedDischargeFanPRISoundLevels = value
            RaisePropertyChanged("AttenuatedDischargeFanPRISoundLevels")
        End Set
    End Property
    Property AttenuatedRadiatedSoundLevels() As ArrayList
        Get
            Return _AttenuatedRadiatedSoundLevels
        End Get
        Set(value As ArrayList)
            _AttenuatedRadiatedSoundLevels = value
            RaisePropertyChanged("AttenuatedRadiatedSoundLevels")
        End Set
    End Property
    ''' <summary>
    ''' The attenuation lists follow the same rule: an unconditional notify and no copy, so the
    ''' caller's list instance is what the view sees.
    ''' </summary>
    Property DischargeAttenuation() As ArrayList
        Get
            Return _DischargeAttenuation
        End Get
        Set(value As ArrayList)
            _DischargeAttenuation = value
            RaisePropertyChanged("DischargeAttenuation")
        End Set
    End Property
    Property DischargeFanAttenuation() As ArrayList
        Get
            Return _DischargeFanAttenuation
        End Get
        Set(value As ArrayList)
            _DischargeFanAttenuation = value
            RaisePropertyChanged("DischargeFanAttenuation")
        End Set
    End Property
    Property DischargeFanPRIAttenuation() As ArrayList
        Get
            Return _DischargeFanPRIAttenuation
        End Get
        Set(value As ArrayList)
            _DischargeFanPRIAttenuation = value
            RaisePropertyChanged("DischargeFanPRIAttenuation")
        End Set
    End Property

    ''' <summary>
    ''' Unattenuated level lists; like the others, they are stored by reference and notify on every
    ''' assignment.
    ''' </summary>
    Property DischargeSoundLevels() As ArrayList
        Get
            Return _DischargeSoundLevels
        End Get
        Set(value As ArrayList)
            _DischargeSoundLevels = value
            RaisePropertyChanged("DischargeSoundLevels")
        End Set
    End Property
    Property DischargeFanSoundLevels() As ArrayList
        Get
            Return _DischargeFanSoundLevels
        End Get
        Set(value As ArrayList)
            _DischargeFanSoundLevels = value
            RaisePropertyChanged("DischargeFanSoundLevels")
        End Set
    End Property
    Property DischargeFanPRISoundLevels() As ArrayList
        Get
            Return _DischargeFanPRISoundLevels
        End Get
        Set(value As ArrayList)
            _DischargeFanPRISoundLevels = value
            RaisePropertyChanged("DischargeFanPRISoundLevels")
        End Set
    End Property

    ''' <summary>
    ''' The summary strings are replaced as a whole and notify on every assignment, with no equality
    ''' check.
    ''' </summary>
    Property DischargeSoundLevelsSummary() As String
        Get
            Return _DischargeSoundLevelsSummary
        End Get
        Set(value As String)
            _DischargeSoundLevelsSummary = value
            RaisePropertyChanged("DischargeSoundLevelsSummary")
        End Set
    End Property
    Property RadiatedAttenuation() As ArrayList
        Get
            Return _RadiatedAttenuation
        End Get
        Set(value As ArrayList)
            _RadiatedAttenuation = value
            RaisePropertyChanged("RadiatedAttenuation")
        End Set
    End Property
    Property RadiatedSoundLevels() As ArrayList
        Get
            Return _RadiatedSoundLevels
        End Get
        Set(value As ArrayList)
            _RadiatedSoundLevels = value
            RaisePropertyChanged("RadiatedSoundLevels")
        End Set
    End Property

    Property RadiatedSoundLevelsSummary() As String
        Get
            Return _RadiatedSoundLevelsSummary
        End Get
        Set(value As String)
            _RadiatedSoundLevelsSummary = value
            RaisePropertyChanged("RadiatedSoundLevelsSummary")
        End Set
    End Property

    Property RadiatedFanSoundLevelsSummary() As String
        Get
            Return _RadiatedFanSoundLevelsSummary
        End Get
        Set(value As String)
            _RadiatedFanSoundLevelsSummary = value
            RaisePropertyChanged("RadiatedFanSoundLevelsSummary")
        End Set
    End Property
    Property RadiatedFanPRISoundLevelsSummary() As String
        Get
            Return _RadiatedFanPRISoundLevelsSummary
        End Get
        Set(value As String)
            _RadiatedFanPRISoundLevelsSummary = value
            RaisePropertyChanged("RadiatedFanPRISoundLevelsSummary")
        End Set
    End Property

    Property AttenuatedRadiatedFanSoundLevels() As ArrayList
        Get
            Return _AttenuatedRadiatedFanSoundLevels
        End Get
        Set(value As ArrayList)
            _AttenuatedRadiatedFanSoundLevels = value
            RaisePropertyChanged("AttenuatedRadiatedFanSoundLevels")
        End Set
    End Property
    Property AttenuatedRadiatedFanPRISoundLevels() As ArrayList
        Get
            Return _AttenuatedRadiatedFanPRISoundLevels
        End Get
        Set(value As ArrayList)
            _AttenuatedRadiatedFanPRISoundLevels = value
            RaisePropertyChanged("AttenuatedRadiatedFanPRISoundLevels")
        End Set
    End Property

    Property RadiatedFanAttenuation() As ArrayList
        Get
            Return _RadiatedFanAttenuation
        End Get
        Set(value As ArrayList)
            _RadiatedFanAttenuation = value
            RaisePropertyChanged("RadiatedFanAttenuation")
        End Set
    End Property

    Property RadiatedFanPRIAttenuation() As ArrayList
        Get
            Return _RadiatedFanPRIAttenuation
        End Get
        Set(value As ArrayList)
            _RadiatedFanPRIAttenuation = value
            RaisePropertyChanged("RadiatedFanPRIAttenuation")
        End Set
    End Property


    Property RadiatedFanSoundLevels() As ArrayList
        Get
            Return _RadiatedFanSoundLevels
        End Get
        Set(value As ArrayList)
            _RadiatedFanSoundLevels = value
            RaisePropertyChanged("RadiatedFanSoundLevels")
        End Set
    End Property
    Property RadiatedFanPRISoundLevels() As ArrayList
        Get
            Return _RadiatedFanPRISoundLevels
        End Get
        Set(value As ArrayList)
            _RadiatedFanPRISoundLevels = value
            RaisePropertyChanged("RadiatedFanPRISoundLevels")
        End Set
    End Property

    ''' <summary>
    ''' The backing field is m_RadiatedSoundAttentuationProfile, spelled as shown; renaming it means
    ''' changing both the getter and the setter.
    ''' </summary>
    Property RadiatedSoundAttenuation() As RadiatedSoundAttenuationProfile
        Get
            Return m_RadiatedSoundAttentuationProfile
        End Get
        Set(value As RadiatedSoundAttenuationProfile)
            m_RadiatedSoundAttentuationProfile = value
            RaisePropertyChanged("RadiatedSoundAttenuation")
        End Set
    End Property

    ''' <summary>
    ''' The full profile set and FilteredAttenuationProfiles are separate properties; assigning one
    ''' does nothing to the other here.
    ''' </summary>
    Property AttenuationProfiles() As UserDataDataSet
        Get
            Return _AttenuationProfiles
        End Get
        Set(value As UserDataDataSet)
            _AttenuationProfiles = value
            RaisePropertyChanged("AttenuationProfiles")
        End Set
    End Property

    Property FilteredAttenuationProfiles() As UserDataDataSet
        Get
            Return _FilteredAttenuationProfiles
        End Get
        Set(value As UserDataDataSet)
            _FilteredAttenuationProfiles = value
            RaisePropertyChanged("FilteredAttenuationProfiles")
        End Set
    End Property

    ''' <summary>
    ''' Swapping the view source object notifies the view; filtering or sorting inside an existing
    ''' source is not reported through this property.
    ''' </summary>
    Property AttenuationProfilesViewSource() As CollectionViewSource
        Get
            Return _AttenuationProfilesViewSource
        End Get
        Set(value As CollectionViewSource)
            _AttenuationProfilesViewSource = value
            RaisePropertyChanged("AttenuationProfilesViewSource")
        End Set
    End Property

    ''' <summary>
    ''' A different index makes the current sound results stale, so ClearSoundData runs right after
    ''' the notification and before the item is flagged modified. Assigning the current index does
    ''' nothing at all.
    ''' </summary>
    Property SelectedProfile() As Integer
        Get
            Return _SelectedProfile
        End Get
        Set(value As Integer)
            If Not value = _SelectedProfile Then
                _SelectedProfile = value
                RaisePropertyChanged("SelectedProfile")
                ClearSoundData()
                WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the name without raising PropertyChanged, so a view bound to it does not refresh when
    ''' code sets it. VB string equality treats Nothing and "" as equal, so switching between them
    ''' is ignored.
    ''' </summary>
    Property SoundProfileName() As String
        Get
            Return _SoundProfileName
        End Get
        Set(value As String)
            If Not value = _SoundProfileName Then
                _SoundProfileName = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Notifies only on a real change of visibility.
    ''' </summary>
    Property StandardDocVisibility() As Visibility


        Get
            Return _StandardDocVisibility
        End Get
        Set(value As Visibility)
            If Not value = _StandardDocVisibility Then
                _StandardDocVisibility = value
                RaisePropertyChanged("StandardDocVisibility")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The NC and DominantOB strings are stored exactly as given and notify on every assignment,
    ''' even for the same text.
    ''' </summary>
    Property RadiatedNC() As String
        Get
            Return _RadiatedNC
        End Get
        Set(ByVal value As String)
            _RadiatedNC = value
            RaisePropertyChanged("RadiatedNC")
        End Set
    End Property
    Property RadiatedDominantOB() As String
        Get
            Return _RadiatedDominantOB
        End Get
        Set(ByVal value As String)
            _RadiatedDominantOB = value
            RaisePropertyChanged("RadiatedDominantOB")
        End Set
    End Property
    Property DischargeNC() As String
        Get
            Return _DischargeNC
        End Get
        Set(ByVal value As String)
            _DischargeNC = value
            RaisePropertyChanged("DischargeNC")
        End Set
    End Property
    Property DischargeDominantOB() As String
        Get
            Return _DischargeDominantOB
        End Get
        Set(ByVal value As String)
            _DischargeDominantOB = value
            RaisePropertyChanged("DischargeDominantOB")
        End Set
    End Property
    ''' <summary>
    ''' The space level lists, like the other sound lists, are stored by reference and always
    ''' notify.
    ''' </summary>
    Property SpaceSoundLevels() As ArrayList
        Get
            Return _SpaceSoundLevels
        End Get
        Set(ByVal value As ArrayList)
            _SpaceSoundLevels = value
            RaisePropertyChanged("SpaceSoundLevels")
        End Set
    End Property
    Property SpaceNC() As String
        Get
            Return _SpaceNC
        End Get
        Set(ByVal value As String)
            _SpaceNC = value
            RaisePropertyChanged("SpaceNC")
        End Set
    End Property
    Property SpaceDominantOB() As String
        Get
            Return _SpaceDominantOB
        End Get
        Set(ByVal value As String)
            _SpaceDominantOB = value
            RaisePropertyChanged("SpaceDominantOB")
        End Set
    End Property
    Property RadiatedFanNC() As String
        Get
            Return _RadiatedFanNC
        End Get
        Set(ByVal value As String)
            _RadiatedFanNC = value
            RaisePropertyChanged("RadiatedFanNC")
        End Set
    End Property
    Property RadiatedFanDominantOB() As String
        Get
            Return _RadiatedFanDominantOB
        End Get
        Set(ByVal value As String)
            _RadiatedFanDominantOB = value
            RaisePropertyChanged("RadiatedFanDominantOB")
        End Set
    End Property
    Property DischargeFanNC() As String
        Get
            Return _DischargeFanNC
        End Get
        Set(ByVal value As String)
            _DischargeFanNC = value
            RaisePropertyChanged("DischargeFanNC")
        End Set
    End Property
    Property DischargeFanDominantOB() As String
        Get
            Return _DischargeFanDominantOB
        End Get
        Set(ByVal value As String)
            _DischargeFanDominantOB = value
            RaisePropertyChanged("DischargeFanDominantOB")
        End Set
    End Property
    Property SpaceFanSoundLevels() As ArrayList
        Get
            Return _SpaceFanSoundLevels
        End Get
        Set(ByVal value As ArrayList)
            _SpaceFanSoundLevels = value
            RaisePropertyChanged("SpaceFanSoundLevels")
        End Set
    End Property
    Property SpaceFanNC() As String
        Get
            Return _SpaceFanNC
        End Get
        Set(ByVal value As String)
            _SpaceFanNC = value
            RaisePropertyChanged("SpaceFanNC")
        End Set
    End Property
    Property SpaceFanDominantOB() As String
        Get
            Return _SpaceFanDominantOB
        End Get
        Set(ByVal value As String)
            _SpaceFanDominantOB = value
            RaisePropertyChanged("SpaceFanDominantOB")
        End Set
    End Property
    Property RadiatedFanPRINC() As String
        Get
            Return _RadiatedFanPRINC
        End Get
        Set(ByVal value As String)
            _RadiatedFanPRINC = value
            RaisePropertyChanged("RadiatedFanPRINC")
        End Set
    End Property
    Property RadiatedFanPRIDominantOB() As String
        Get
            Return _RadiatedFanPRIDominantOB
        End Get
        Set(ByVal value As String)
            _RadiatedFanPRIDominantOB = value
            RaisePropertyChanged("RadiatedFanPRIDominantOB")
        End Set
    End Property
    Property DischargeFanPRINC() As String
        Get
            Return _DischargeFanPRINC
        End Get
        Set(ByVal value As String)
            _DischargeFanPRINC = value
            RaisePropertyChanged("DischargeFanPRINC")
        End Set
    End Property
    Property DischargeFanPRIDominantOB() As String
        Get
            Return _DischargeFanPRIDominantOB
        End Get
        Set(ByVal value As String)
            _DischargeFanPRIDominantOB = value
            RaisePropertyChanged("DischargeFanPRIDominantOB")
        End Set
    End Property
    Property SpaceFanPRISoundLevels() As ArrayList
        Get
            Return _SpaceFanPRISoundLevels
        End Get
        Set(ByVal value As ArrayList)
            _SpaceFanPRISoundLevels = value
            RaisePropertyChanged("SpaceFanPRISoundLevels")
        End Set
    End Property
    Property SpaceFanPRINC() As String
        Get
            Return _SpaceFanPRINC
        End Get
        Set(ByVal value As String)
            _SpaceFanPRINC = value
            RaisePropertyChanged("SpaceFanPRINC")
        End Set
    End Property
    Property SpaceFanPRIDominantOB() As String
        Get
            Return _SpaceFanPRIDominantOB
        End Get
        Set(ByVal value As String)
            _SpaceFanPRIDominantOB = value
            RaisePropertyChanged("SpaceFanPRIDominantOB")
        End Set
    End Property
    ''' <summary>
    ''' The PRI label strings are plain text stored as given, and they notify on every assignment.
    ''' </summary>
    Property RadiatedFanPRILabel() As String
        Get
            Return _RadiatedFanPRILabel
        End Get
        Set(ByVal value As String)
            _RadiatedFanPRILabel = value
            RaisePropertyChanged("RadiatedFanPRILabel")
        End Set
    End Property
    Property SpaceFanPRILabel() As String
        Get
            Return _SpaceFanPRILabel
        End Get
        Set(ByVal value As String)
            _SpaceFanPRILabel = value
            RaisePropertyChanged("SpaceFanPRILabel")
        End Set
    End Property


    ''' <summary>
    ''' Unlike the NC strings, this one notifies only when the text actually differs.
    ''' </summary>
    Property AHRI_Std() As String
        Get
            Return _AHRI_Std
        End Get
        Set(ByVal value As String)
            If Not _AHRI_Std = value Then
                _AHRI_Std = value
                RaisePropertyChanged("AHRI_Std")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Notifies only on a real change, so re-setting the same visibility causes no layout refresh.
    ''' </summary>
    Property DischargeFanPRIVisibility() As System.Windows.Visibility
        Get
            Return _DischargeFanPRIVisibility
        End Get
        Set(ByVal value As System.Windows.Visibility)
            If Not _DischargeFanPRIVisibility = value Then
                _DischargeFanPRIVisibility = value
                RaisePropertyChanged("DischargeFanPRIVisibility")
            End If
        End Set
    End Property

#End Region
#Region "Coil Capacity Props"
    ''' <summary>
    ''' The early return means an unchanged value neither notifies nor marks the item modified. The
    ''' kW/MBH unit switches write through this setter, so a unit conversion also sets WasModified.
    ''' </summary>
    Property HWCapacity As Double
        Get
            Return _HWCapacity
        End Get
        Set(ByVal value As Double)

            If _HWCapacity = value Then Return
            _HWCapacity = value

            RaisePropertyChanged("HWCapacity")
            WasModified = True
        End Set
    End Property

    ''' <summary>
    ''' Enabled flags only notify; they do not set WasModified, since they describe the UI state
    ''' rather than the saved item.
    ''' </summary>
    Property HWCapacityEnabled As Boolean
        Get
            Return _HWCapacityEnabled
        End Get
        Set(ByVal value As Boolean)
            If _HWCapacityEnabled = value Then Return
            _HWCapacityEnabled = value
            RaisePropertyChanged("HWCapacityEnabled")
        End Set
    End Property
    ''' <summary>
    ''' Showing or hiding the hot water panel recomputes CanSaveItemToSchedule through
    ''' CheckRequiredSaveFields. Whether the item can be saved is therefore re-evaluated each time
    ''' visibility changes.
    ''' </summary>
    Property HWPanelVisibility As Windows.Visibility
        Get
            Return _HWPanelVisibility
        End Get
        Set(ByVal value As Windows.Visibility)
            If _HWPanelVisibility = value Then Return
            _HWPanelVisibility = value
            RaisePropertyChanged("HWPanelVisibility")
            CanSaveItemToSchedule = CheckRequiredSaveFields()
        End Set
    End Property

    ''' <summary>
    ''' The stored value is the base value that HW_EFT_Display converts from. A change also raises
    ''' HW_EFT_Display, because that text is computed from this field on every read.
    ''' </summary>
    Property HW_EFT As Double
        Get
            Return _HW_EFT
        End Get
        Set(value As Double)
            If Not _HW_EFT = value Then
                _HW_EFT = value
                RaisePropertyChanged("HW_EFT")
                WasModified = True
                RaisePropertyChanged("HW_EFT_Display")
            End If
        End Set
    End Property
    Property HW_EFT_Display As String
        Get
            ' The display text is rebuilt from HW_EFT on every read; _HW_EFT_Display is only
            ' overwritten here and never read back.
            _HW_EFT_Display = CStr(Calculators.ConvertIfNeeded(HW_EFT, "FarenheitToCelsius"))
            Return _HW_EFT_Display
        End Get
        Set(ByVal value As String)
            'Compare non-display property (will have already been set to imperial when set) - trigger change if differ
            Dim DoubleVal As Double = Math.Round(Calculators.ConvertIfNeeded(SafeGetDbl(value, 0), "CelsiusToFarenheit"), 1)
            ' The parsed value is rounded to one decimal before the comparison, so a parse that
            ' comes back as 180.04 against a stored 180.0 rounds to 180.0 and changes nothing.
            ' This keeps a display round trip from marking the item modified.
            If Not DoubleVal = HW_EFT Then 'Now, set to base, imperial prop
                ' Writing HW_EFT already raises HW_EFT, HW_EFT_Display and WasModified; the raise
                ' on the next line repeats the display notification.
                HW_EFT = DoubleVal
                RaisePropertyChanged("HW_EFT_Display")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as HW_EFT. On a change it raises both this property and HW_LFT_Display, and
    ''' marks the item modified.
    ''' </summary>
    Property HW_LFT As Double
        Get
            Return _HW_LFT
        End Get
        Set(value As Double)
            If Not _HW_LFT = value Then
                _HW_LFT = value
                RaisePropertyChanged("HW_LFT")
                WasModified = True
                RaisePropertyChanged("HW_LFT_Display")
            End If
        End Set
    End Property
    Property HW_LFT_Display As String
        Get
            ' Rebuilt on each read from the stored HW_LFT value with the FarenheitToCelsius key.
            _HW_LFT_Display = CStr(Calculators.ConvertIfNeeded(HW_LFT, "FarenheitToCelsius"))
            Return _HW_LFT_Display
        End Get
        Set(ByVal value As String)
            'Compare non-display property (will have already been set to imperial when set) - trigger change if differ
            Dim DoubleVal As Double = Math.Round(Calculators.ConvertIfNeeded(SafeGetDbl(value, 0), "CelsiusToFarenheit"), 1)
            ' As with HW_EFT_Display, the value is rounded to one decimal before the comparison,
            ' so a text edit that rounds to the stored value is ignored.
            If Not DoubleVal = HW_LFT Then
                HW_LFT = DoubleVal
                RaisePropertyChanged("HW_LFT_Display")
            End If
        End Set
    End Property

    Property HW_LFTEnabled As Boolean
        Get
            Return _HW_LFTEnabled
        End Get
        Set(value As Boolean)
            If _HW_LFTEnabled = value Then Return
            _HW_LFTEnabled = value
            RaisePropertyChanged("HW_LFTEnabled")
        End Set
    End Property

    ''' <summary>
    ''' The row count is kept as text. HWCoilRows_Changed runs after the field is assigned and
    ''' notified, so anything it reads through HW_NbrRows sees the new value.
    ''' </summary>
    Property HW_NbrRows() As String
        Get
            Return _HW_NbrRows
        End Get
        Set(ByVal value As String)
            If Not _HW_NbrRows = value Then
                _HW_NbrRows = value
                RaisePropertyChanged("HW_NbrRows")
                HWCoilRows_Changed()
                WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Left and right connection flags are kept opposite. Turning this one on from off first stores
    ''' it, then sets IsHW_RHConn to False. If right was on, its setter calls back here with True
    ''' and returns at once on the equality check. It then recomputes ConnSideWater, which already
    ''' gives "Left".
    ''' </summary>
    Property IsHW_LHConn As Boolean
        Get
            Return _IsHW_LHConn
        End Get
        Set(ByVal value As Boolean)

            If _IsHW_LHConn = value Then
                Return
            Else
                _IsHW_LHConn = value
                RaisePropertyChanged("IsHW_LHConn")
                ' The field is assigned before the other flag is set, so the call back from
                ' IsHW_RHConn hits the equal-value return. Without that order the two setters
                ' would recurse.
                IsHW_RHConn = Not _IsHW_LHConn
                ' ConnSideWater ignores what it is given; the empty string is only a way to run
                ' its setter so the side text is rebuilt from the flags.
                ConnSideWater = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' This mirrors IsHW_LHConn: it stores first, then forces the left flag to the opposite, then
    ''' rebuilds ConnSideWater.
    ''' </summary>
    Property IsHW_RHConn As Boolean
        Get
            Return _IsHW_RHConn
        End Get
        Set(ByVal value As Boolean)

            If _IsHW_RHConn = value Then
                Return
            Else
                _IsHW_RHConn = value
                RaisePropertyChanged("IsHW_RHConn")
                IsHW_LHConn = Not _IsHW_RHConn
                ConnSideWater = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter discards value and derives the text from the two flags, with Left checked first.
    ''' If both flags are False the previous text stays. No notification is raised, so views bound
    ''' here do not refresh on their own.
    ''' </summary>
    Property ConnSideWater() As String
        Get
            Return m_ConnSideWater
        End Get
        Set(ByVal value As String)
            If IsHW_LHConn Then
                m_ConnSideWater = "Left"
            ElseIf IsHW_RHConn Then
                m_ConnSideWater = "Right"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, with no equality check and no notification.
    ''' </summary>
    Property ConnDiaWater() As String
        Get
            Return m_ConnDiaWater
        End Get
        Set(ByVal value As String)
            m_ConnDiaWater = value
        End Set
    End Property

    ''' <summary>
    ''' Turning kW on sets IsHWCapacityMBH to False. That setter calls back here with True, returns
    ''' at once, and skips its own conversion because its value is False. The capacity is then
    ''' converted from MBH to kW exactly once. Only a capacity above zero is converted; zero or
    ''' negative stays as it is.
    ''' </summary>
    Property IsHWCapacityKW As Boolean
        Get
            Return _IsHWCapacityKW
        End Get
        Set(ByVal value As Boolean)

            If _IsHWCapacityKW = value Then Return
            _IsHWCapacityKW = value
            RaisePropertyChanged("IsHWCapacityKW")
            Dim mbhSet As Boolean = Not value
            IsHWCapacityMBH = mbhSet
            RaisePropertyChanged("IsHWCapacityMBH")
            If value = True And HWCapacity > 0 Then
                ' The Decimal result passes through ToString and CDbl before storing. The
                ' HWCapacity setter then notifies and sets WasModified when the number differs.
                HWCapacity = CDbl(Calculators.Convert_MBHtoKW(CType(Me.HWCapacity, Decimal)).ToString)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This mirrors IsHWCapacityKW: turning MBH on clears kW through the paired setter and converts
    ''' a positive capacity back from kW to MBH once.
    ''' </summary>
    Property IsHWCapacityMBH As Boolean
        Get
            Return _IsHWCapacityMBH
        End Get
        Set(ByVal value As Boolean)

            If _IsHWCapacityMBH = value Then Return
            _IsHWCapacityMBH = value
            RaisePropertyChanged("IsHWCapacityMBH")
            Dim kwSet As Boolean = Not value
            IsHWCapacityKW = kwSet
            RaisePropertyChanged("IsHWCapacityKW")
            If value = True And HWCapacity > 0 Then
                HWCapacity = CDbl(Calculators.Convert_KWtoMBH(CType(Me.HWCapacity, Decimal)).ToString)
                ' HWCapacity already notifies when its value changes; this extra raise also covers
                ' a conversion that returns the same number.
                RaisePropertyChanged("HWCapacity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Forced to 0 by SelectedFluidType when water is chosen; a user edit marks the item modified
    ''' only when the value really changes.
    ''' </summary>
    Property PctGlycol As Double
        Get
            Return _PctGlycol
        End Get
        Set(value As Double)

            If _PctGlycol = value Then Return
            _PctGlycol = value
            RaisePropertyChanged("PctGlycol")
            WasModified = True
        End Set
    End Property

    Property PctGlycolEnabled As Boolean
        Get
            Return _PctGlycolEnabled
        End Get
        Set(value As Boolean)

            If _PctGlycolEnabled = value Then Return
            _PctGlycolEnabled = value
            RaisePropertyChanged("PctGlycolEnabled")
        End Set
    End Property

    ''' <summary>
    ''' The fluid code is compared after ToUpper, so "wtr" or "Wtr" also forces zero glycol and
    ''' locks the field. Any other code unlocks the glycol field but leaves the current percentage
    ''' as it is. A new value is expected to be non-Nothing, because ToUpper is called on it once it
    ''' differs.
    ''' </summary>
    Property SelectedFluidType() As String
        Get
            Return _SelectedFluidType
        End Get
        Set(ByVal value As String)
            If Not _SelectedFluidType = value Then
                _SelectedFluidType = value
                'SoftBlast uses similar entries for water but with various amounts of glycol - one catch all is used for saving
                If _SelectedFluidType.ToUpper = "WTR" Then
                    PctGlycol = 0
                    PctGlycolEnabled = False
                Else
                    PctGlycolEnabled = True
                End If
                ' PctGlycol and PctGlycolEnabled already notify when they really change; these
                ' raises repeat them. FluidTubeVelocity is raised although it is not changed here,
                ' so views re-read it after a fluid switch.
                RaisePropertyChanged("SelectedFluidType")
                RaisePropertyChanged("PctGlycol")
                RaisePropertyChanged("PctGlycolEnabled")
                RaisePropertyChanged("FluidTubeVelocity")
                WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Notifies on change but does not set WasModified, unlike the other coil inputs.
    ''' </summary>
    Property SelectedHW_FPI() As Integer
        Get
            Return _SelectedHW_FPI
        End Get
        Set(value As Integer)
            If _SelectedHW_FPI <> value Then
                _SelectedHW_FPI = value
                RaisePropertyChanged("SelectedHW_FPI")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The method-specific enable/disable step runs first and the required-field check second, then
    ''' the item is flagged modified. Assigning the current method does none of this.
    ''' </summary>
    Property SelectedHWMethod() As String
        Get
            Return _SelectedHWMethod
        End Get
        Set(ByVal value As String)
            If Not _SelectedHWMethod = value Then
                _SelectedHWMethod = value
                RaisePropertyChanged("SelectedHWMethod")
                DisableHWPropertiesByMethod()
                AreAllFieldsValid = CheckRequiredFields()
                WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The info messages notify only when the text differs, so setting the same message repeatedly
    ''' causes no refresh.
    ''' </summary>
    Property HWMethodInfoMsg1() As String
        Get
            Return _HWMethodInfoMsg1
        End Get
        Set(ByVal value As String)
            If Not _HWMethodInfoMsg1 = value Then
                _HWMethodInfoMsg1 = value
                RaisePropertyChanged("HWMethodInfoMsg1")
            End If
        End Set
    End Property

    Property HWMethodInfoMsg2() As String
        Get
            Return _HWMethodInfoMsg2
        End Get
        Set(ByVal value As String)
            If Not _HWMethodInfoMsg2 = value Then
                _HWMethodInfoMsg2 = value
                RaisePropertyChanged("HWMethodInfoMsg2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The incoming value is rounded to one decimal before the comparison and storing. For example,
    ''' 12.34 is stored as 12.3, and a later 12.31 also rounds to 12.3 and is ignored. Math.Round
    ''' with no mode uses banker's rounding at exact midpoints.
    ''' </summary>
    Property WaterFlow As Double
        Get
            Return _WaterFlow
        End Get
        Set(value As Double)
            value = Math.Round(value, 1)
            If Not _WaterFlow = value Then
                _WaterFlow = value
                RaisePropertyChanged("WaterFlow")
                WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the stored flow with the GPMToMetric key and rounds to one decimal. The
    ''' setter parses the text, converts it back with the LPMToImperial key, and rounds it the same
    ''' way. Rounding on both sides keeps an unedited display value from changing WaterFlow.
    ''' </summary>
    Property Waterflow_Display As String
        Get
            _Waterflow_Display = Math.Round(Calculators.ConvertIfNeeded(WaterFlow, "GPMToMetric"), 1).ToString
            Return _Waterflow_Display
        End Get
        Set(ByVal value As String)
            'Compare non-display property (will have already been set to imperial when set) - trigger change if differ
            Dim DoubleVal As Double = Math.Round(Calculators.ConvertIfNeeded(SafeGetDbl(value, 0), "LPMToImperial"), 1)
            If Not DoubleVal = WaterFlow Then
                WaterFlow = DoubleVal
                RaisePropertyChanged("Waterflow_Display")
            End If
        End Set
    End Property

    Property WaterFlowEnabled As Boolean
        Get
            Return _WaterFlowEnabled
        End Get
        Set(value As Boolean)

            If _WaterFlowEnabled = value Then Return
            _WaterFlowEnabled = value
            RaisePropertyChanged("WaterFlowEnabled")
        End Set
    End Property

    ''' <summary>
    ''' Stored without notification or WasModified, so it is neither shown through bindings nor
    ''' saved as an edit here.
    ''' </summary>
    Property RowCalcTimeLimit As Integer
        Get
            Return _RowCalcTimeLimit
        End Get
        Set(ByVal value As Integer)
            If _RowCalcTimeLimit = value Then Return
            _RowCalcTimeLimit = value
        End Set
    End Property


    ''' <summary>
    ''' Raises the display property too, because AirFaceVelocity_Display is computed from this field
    ''' on each read. It does not set WasModified.
    ''' </summary>
    Property AirFaceVelocity As Double
        Get
            Return _AirFaceVelocity
        End Get
        Set(value As Double)
            If _AirFaceVelocity = value Then Return
            _AirFaceVelocity = value
            RaisePropertyChanged("AirFaceVelocity")
            RaisePropertyChanged("AirFaceVelocity_Display")

        End Set
    End Property


    ''' <summary>
    ''' Read-only and recomputed from AirFaceVelocity on every get, with the AirVelToMetric key; the
    ''' backing field is only a cache.
    ''' </summary>
    ReadOnly Property AirFaceVelocity_Display As Double
        Get
            _AirFaceVelocity_Display = Calculators.ConvertIfNeeded(AirFaceVelocity, "AirVelToMetric")
            Return _AirFaceVelocity_Display
        End Get
    End Property

    ''' <summary>
    ''' The unit label comes from GetLabel, keyed by the property name "AirFaceVelocity".
    ''' </summary>
    ReadOnly Property AirFaceVelocitySymbol As String

        Get
            Return GetLabel("AirFaceVelocity")
        End Get

    End Property

    ''' <summary>
    ''' A change raises both this property and its display form; no WasModified is set.
    ''' </summary>
    Property FluidTubeVelocity As Double
        Get
            Return _FluidTubeVelocity
        End Get
        Set(ByVal value As Double)

            If _FluidTubeVelocity = value Then Return
            _FluidTubeVelocity = value
            RaisePropertyChanged("FluidTubeVelocity")
            RaisePropertyChanged("FluidTubeVelocity_Display")
        End Set
    End Property

    ''' <summary>
    ''' Recomputed from FluidTubeVelocity on every read, with the FluidVelToMetric key.
    ''' </summary>
    ReadOnly Property FluidTubeVelocity_Display As Double
        Get
            _FluidTubeVelocity_Display = Calculators.ConvertIfNeeded(FluidTubeVelocity, "FluidVelToMetric")
            Return _FluidTubeVelocity_Display
        End Get
    End Property
    ''' <summary>
    ''' The label is looked up with the "FluidTubeVelocity" key.
    ''' </summary>
    ReadOnly Property FluidTubeVelocitySymbol As String

        Get
            Return GetLabel("FluidTubeVelocity")
        End Get

    End Property
    ''' <summary>
    ''' Replacing the collection notifies here; adding or removing items inside it is reported by
    ''' ObservableCollection itself.
    ''' </summary>
    Property HWCalcResults() As ObservableCollection(Of CoilCalcResults)
        Get
            Return _HWCalcResults
        End Get
        Set(value As ObservableCollection(Of CoilCalcResults))
            _HWCalcResults = value
            RaisePropertyChanged("HWCalcResults")
        End Set
    End Property
    ''' <summary>
    ''' Stores the array reference only. Element changes and reassignment raise nothing, so views
    ''' bound to it are not updated by this property.
    ''' </summary>
    Public Property CoilCalcTimeout() As Boolean()
        Get
            Return _CoilCalcTimeout
        End Get
        Set(ByVal Value As Boolean())
            _CoilCalcTimeout = Value
        End Set
    End Property

#End Region
#Region "ECoil Capacity Props"
    ''' <summary>
    ''' A real change runs these steps in order: notify, recalc the fan flow range for fan models,
    ''' mark modified, re-check required fields, and clear motor current ratings unless a line item
    ''' is loading. An unchanged value skips all of them.
    ''' </summary>
    Property ECapacity As Double
        Get
            Return _ECapacity
        End Get
        Set(value As Double)

            If _ECapacity = value Then Return
            _ECapacity = value
            RaisePropertyChanged("ECapacity")
            ' This is a case-insensitive substring match on ModelType, so any model name
            ' containing "fan" in any casing matches. ModelType must be set, since ToUpper is
            ' called on it.
            If ModelType.ToUpper().Contains("FAN") Then
                SetFanFlowRange()
            End If
            WasModified = True
            AreAllFieldsValid = CheckRequiredFields()
            ' While LoadingLineItem is True the stored motor current ratings are kept, so
            ' restoring a saved item does not clear them.
            If LoadingLineItem = False Then
                ClearMotorCurrentRatings()
            End If
        End Set
    End Property

    Property ECapacityEnabled As Boolean
        Get
            Return _ECapacityEnabled
        End Get
        Set(value As Boolean)

            If _ECapacityEnabled = value Then Return
            _ECapacityEnabled = value
            RaisePropertyChanged("ECapacityEnabled")
        End Set
    End Property

    ''' <summary>
    ''' Unlike HWPanelVisibility, changing this does not recompute CanSaveItemToSchedule.
    ''' </summary>
    Property ECPanelVisibility As Windows.Visibility
        Get
            Return _ECPanelVisibility
        End Get
        Set(ByVal value As Windows.Visibility)
            If _ECPanelVisibility = value Then Return
            _ECPanelVisibility = value
            RaisePropertyChanged("ECPanelVisibility")
        End Set
    End Property


    ''' <summary>
    ''' This pairs with IsECapacityMBH in the same way as the hot water flags, and the callback
    ''' stops on the equal-value return. There is no positive-capacity check, so every switch to kW
    ''' writes ECapacity. That write re-runs ECapacity's side effects: fan flow range, field check,
    ''' and clearing motor ratings unless loading.
    ''' </summary>
    Property IsECapacityKW As Boolean
        Get
            Return _IsECapacityKW
        End Get
        Set(value As Boolean)


            If _IsECapacityKW = value Then Return
            _IsECapacityKW = value
            RaisePropertyChanged("IsECapacityKW")
            Dim mbhSet As Boolean = Not value
            IsECapacityMBH = mbhSet
            RaisePropertyChanged("IsECapacityMBH")
            If value = True Then
                Me.ECapacity = CDbl(Calculators.Convert_MBHtoKW(CType(Me.ECapacity, Decimal)))
                RaisePropertyChanged("ECapacity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This mirrors IsECapacityKW, converting from kW to MBH through ECapacity with the same side
    ''' effects. The conversion here goes straight from Decimal to Double, with no ToString step.
    ''' </summary>
    Property IsECapacityMBH As Boolean
        Get
            Return _IsECapacityMBH
        End Get
        Set(value As Boolean)


            If _IsECapacityMBH = value Then Return
            _IsECapacityMBH = value
            RaisePropertyChanged("IsECapacityMBH")
            Dim kwSet As Boolean = Not value
            IsECapacityKW = kwSet
            RaisePropertyChanged("IsECapacityKW")
            If value = True Then
                Me.ECapacity = CDbl(Calculators.Convert_KWtoMBH(CType(Me.ECapacity, Decimal)))
                RaisePropertyChanged("ECapacity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DisableECPropertiesByMethod runs before this property's own notification. Any property
    ''' changes it makes are therefore reported before SelectedElecMethod is.
    ''' </summary>
    Property SelectedElecMethod() As String
        Get
            Return _SelectedElecMethod
        End Get
        Set(ByVal value As String)
            If Not _SelectedElecMethod = value Then
                _SelectedElecMethod = value
                DisableECPropertiesByMethod()

                RaisePropertyChanged("SelectedElecMethod")
                WasModified = True
            End If

        End Set
    End Property

    ''' <summary>
    ''' The minimum capacity is set from the new step count after the notification and modified
    ''' flag, and only when the selection really changes.
    ''' </summary>
    Property SelectedSteps() As String
        Get
            Return _SelectedSteps
        End Get
        Set(ByVal value As String)
            If Not _SelectedSteps = value Then
                _SelectedSteps = value

                RaisePropertyChanged("SelectedSteps")
                WasModified = True
                SetMinECapacityFromSteps(_SelectedSteps)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A new voltage/phase choice notifies, marks the item modified, and re-raises ECapacity. It
    ''' then pushes the value to the fan motor voltage and the coil volt/phase fields, and clears
    ''' motor ratings unless a line item is loading.
    ''' </summary>
    Property SelectedECVoltPhase() As String
        Get
            Return _SelectedECVoltPhase
        End Get
        Set(ByVal value As String)
            If Not _SelectedECVoltPhase = value Then
                _SelectedECVoltPhase = value
                RaisePropertyChanged("SelectedECVoltPhase")
                WasModified = True
                ' ECapacity's value is not changed here; the raise only makes bound views re-read
                ' it after a voltage change.
                RaisePropertyChanged("ECapacity")
                SetFanMotorVoltageFromECVoltage(value)
                SetECoilVoltAndPhaseFromVP()
                If LoadingLineItem = False Then
                    ClearMotorCurrentRatings()
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Volts and phase are plain stores with no equality check and no notification; views bound to
    ''' them refresh only through other notifications.
    ''' </summary>
    Property SelectedECVolts() As String
        Get
            Return _SelectedECVolts
        End Get
        Set(ByVal value As String)
            _SelectedECVolts = value
        End Set
    End Property

    Property SelectedECPhase() As String
        Get
            Return _SelectedECPhase
        End Get
        Set(ByVal value As String)
            _SelectedECPhase = value
        End Set
    End Property


    ''' <summary>
    ''' Stored without notification, so a bound total does not update when it is assigned.
    ''' </summary>
    Public Property TotalAmpDraw As Decimal
        Get
            Return _TotalAmpDraw
        End Get
        Set(ByVal value As Decimal)
            _TotalAmpDraw = value
        End Set
    End Property

    ''' <summary>
    ''' The entering air temperature is kept as text. A change notifies first and then calls
    ''' RefreshProperties, so anything refreshed there already sees the new value.
    ''' </summary>
    Property CoilEAT() As String
        Get
            Return _CoilEAT
        End Get
        Set(ByVal value As String)
            If Not _CoilEAT = value Then
                _CoilEAT = value
                RaisePropertyChanged("CoilEAT")
                RefreshProperties()
            End If
        End Set
    End Property

#End Region

#End Region

End Class
