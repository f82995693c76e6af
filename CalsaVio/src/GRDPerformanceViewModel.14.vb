Imports System.ComponentModel
Imports System.Windows.Data
Imports System.Windows.Threading
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command
Imports GalaSoft.MvvmLight.Messaging
Imports GalaSoft.MvvmLight.Threading
Imports ProductSelectionBase

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements IMessageReceiver

#Region "Data Members"

#End Region 'Data Members

#Region "Properties"

    Public Property AttPlenum As String
        Get
            Return Me._AttPlenum
        End Get
        Set(value As String)
            ' String <> treats Nothing and "" as equal in VB, so clearing a field that was never
            ' set raises no change and leaves WasModified alone. The same holds for every string
            ' setter below.
            If (Me._AttPlenum <> value) Then

                ' The field is written before either notification, so a binding that re-reads
                ' AttPlenum or ActiveLength in response already gets the new text.
                Me._AttPlenum = value
                RaisePropertyChanged("AttPlenum")
                ' ActiveLength depends on AttPlenum, so its binding must be told to re-read even
                ' though this setter never stores it.
                RaisePropertyChanged("ActiveLength")
                ' Marking the schedule line as changed comes after the notifications, and only
                ' when the value really differed; re-entering the same text does not dirty the
                ' line.
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as typed, and only its own name is raised, so no other property on this model is told
    ''' to re-read when the size changes.
    ''' </summary>
    Public Property UnitSize As String
        Get
            Return Me._UnitSize
        End Get
        Set(value As String)
            If (Me._UnitSize <> value) Then

                Me._UnitSize = value
                RaisePropertyChanged("UnitSize")
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as UnitSize: the raw text is stored, its own name is raised, and then the line
    ''' is marked.
    ''' </summary>
    Public Property DrumLvrSize As String
        Get
            Return Me._DrumLvrSize
        End Get
        Set(value As String)
            If (Me._DrumLvrSize <> value) Then

                Me._DrumLvrSize = value
                RaisePropertyChanged("DrumLvrSize")
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the only setter here whose formatting can be switched off. The stored text is either
    ''' the formatter's result or the raw input, depending on CanFormatValue.
    ''' </summary>
    Public Property MountHeight As String
        Get
            Return Me._MountHeight
        End Get
        Set(value As String)
            ' The test compares the incoming raw text with stored text that may already be
            ' formatted. Typing the same raw text again can therefore still count as a change, and
            ' the setter then formats, raises and marks the line once more.
            If (Me._MountHeight <> value) Then
                ' Format input string before storing it to the view model
                If CanFormatValue("MOUNTHEIGHT") Then
                    ' The third argument is True here but False for the two airflow limits. The
                    ' formatted result, not value, is what later reads return.
                    Me._MountHeight = FormatInputValue(value, "MountHeight", True)
                Else
                    Me._MountHeight = value
                End If
                ' Raised after storing, so the screen shows the formatted text rather than what
                ' was typed.
                RaisePropertyChanged("MountHeight")
                Me.WasModified = True
            End If
        End Set
    End Property

    Public Property OutletType As String
        Get
            Return Me._OutletType
        End Get
        Set(value As String)
            If (Me._OutletType <> value) Then

                Me._OutletType = value
                RaisePropertyChanged("OutletType")
                Me.WasModified = True
            End If
        End Set
    End Property

    Public Property FacePattern As String
        Get
            Return Me._FacePattern
        End Get
        Set(value As String)
            If (Me._FacePattern <> value) Then

                Me._FacePattern = value
                RaisePropertyChanged("FacePattern")
                Me.WasModified = True
            End If
        End Set
    End Property

    Public Property Mesh As String
        Get
            Return Me._Mesh
        End Get
        Set(value As String)
            If (Me._Mesh <> value) Then

                Me._Mesh = value
                RaisePropertyChanged("Mesh")
                Me.WasModified = True
            End If
        End Set
    End Property

    Public Property MaxCFM As String
        Get
            Return Me._MaxCFM
        End Get
        Set(value As String)
            ' As with MountHeight, the comparison is against the stored formatted text. An entry
            ' that differs from it only before formatting still passes and is formatted again.
            If (Me._MaxCFM <> value) Then
                ' Unlike MountHeight, airflow input is always passed through the formatter before
                ' it is stored.
                Me._MaxCFM = FormatInputValue(value, "MaxCFM", False)
                RaisePropertyChanged("MaxCFM")
                ' MinCFM is raised as well because the two limits form a range, so a bound error
                ' check on the other limit is re-run when this one moves.
                RaisePropertyChanged("MinCFM")
                ' The line is marked only after both limits have been raised, so both boxes have
                ' refreshed before WasModified changes.
                Me.WasModified = True
            End If
        End Set
    End Property

    Public Property MinCFM As String
        Get
            Return Me._MinCFM
        End Get
        Set(value As String)
            If (Me._MinCFM <> value) Then
                ' Passed through the formatter with the same False flag as MaxCFM, differing only
                ' in the name given to it.
                Me._MinCFM = FormatInputValue(value, "MinCFM", False)
                RaisePropertyChanged("MinCFM")
                ' Mirrors MaxCFM: either edit makes WPF re-query both limits, so a range error can
                ' clear from whichever side the user corrects.
                RaisePropertyChanged("MaxCFM")
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the two limits, the increment is stored as typed, without the formatter.
    ''' </summary>
    Public Property CFMIncrement As String
        Get
            Return Me._CFMIncrement
        End Get
        Set(value As String)
            If (Me._CFMIncrement <> value) Then

                Me._CFMIncrement = value
                RaisePropertyChanged("CFMIncrement")
                ' Whether the maximum airflow box is editable depends on the increment, so its
                ' enabled state is refreshed here.
                RaisePropertyChanged("IsMaxCFMEnabled")
                Me.WasModified = True
            End If
        End Set
    End Property

    Public Property InstallationViewSource As CollectionViewSource
        Get
            Return Me._InstallationViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            ' There is no equality check and no WasModified here. Swapping the list of
            ' installation choices is not a user edit, so it does not mark the schedule line as
            ' changed.
            _InstallationViewSource = value
            ' Raised even when the same instance is assigned again, since nothing compares the old
            ' and new source.
            RaisePropertyChanged("InstallationViewSource")
        End Set
    End Property

    ''' <summary>
    ''' Replacing InstallationViewSource does not touch this value, so a selection can remain set
    ''' after the list of choices changes.
    ''' </summary>
    Public Property InstallationType As String
        Get
            Return Me._InstallationType
        End Get
        Set(value As String)
            If (Me._InstallationType <> value) Then
                Me._InstallationType = value
                RaisePropertyChanged("InstallationType")
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' CharLength1 and CharLength2 are independent. Neither setter raises the other's name or any
    ''' derived property.
    ''' </summary>
    Public Property CharLength1 As String
        Get
            Return Me._CharLength1
        End Get
        Set(value As String)
            If (Me._CharLength1 <> value) Then

                Me._CharLength1 = value
                RaisePropertyChanged("CharLength1")
                Me.WasModified = True
            End If
        End Set
    End Property

    Public Property CharLength2 As String
        Get
            Return Me._CharLength2
        End Get
        Set(value As String)
            If (Me._CharLength2 <> value) Then

                Me._CharLength2 = value
                RaisePropertyChanged("CharLength2")
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored raw with no formatter, unlike MountHeight.
    ''' </summary>
    Public Property CeilingHeight As String
        Get
            Return Me._CeilingHeight
        End Get
        Set(value As String)
            If (Me._CeilingHeight <> value) Then

                Me._CeilingHeight = value
                RaisePropertyChanged("CeilingHeight")
                Me.WasModified = True
            End If
        End Set
    End Property

    Public Property CoolModeChecked As Boolean
        Get
            Return Me._CoolModeChecked
        End Get
        Set(value As Boolean)
            ' Cool and heat modes are set independently. As far as these setters go, both may be
            ' on or both off at once.
            If Me._CoolModeChecked <> value Then

                Me._CoolModeChecked = value
                RaisePropertyChanged("CoolModeChecked")
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Switching a mode neither clears nor raises the matching load, so CoolingLoad and HeatingLoad
    ''' keep their text whichever mode flags are set.
    ''' </summary>
    Public Property HeatModeChecked As Boolean
        Get
            Return Me._HeatModeChecked
        End Get
        Set(value As Boolean)
            If Me._HeatModeChecked <> value Then

                Me._HeatModeChecked = value
                RaisePropertyChanged("HeatModeChecked")
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Accepted whatever CoolModeChecked is, since the setter checks neither mode flag.
    ''' </summary>
    Public Property CoolingLoad As String
        Get
            Return Me._CoolingLoad
        End Get
        Set(value As String)
            If (Me._CoolingLoad <> value) Then

                Me._CoolingLoad = value
                RaisePropertyChanged("CoolingLoad")
                Me.WasModified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors CoolingLoad and is likewise independent of HeatModeChecked.
    ''' </summary>
    Public Property HeatingLoad As String
        Get
            Return Me._HeatingLoad
        End Get
        Set(value As String)
            If (Me._HeatingLoad <> value) Then

                Me._HeatingLoad = value
                RaisePropertyChanged("HeatingLoad")
                Me.WasModified = True
            End If
        End Set
    End Property

    Public ReadOnly Property ADPIEnabled As Boolean
        Get
            ' Computed on every read rather than stored. Setters that affect it raise
            ' "ADPIEnabled" themselves, for example DisableADPIForModel.
            Return GetADPIEnabled()
        End Get
    End Property

    ''' <summary>
    ''' Computed on each read from GetLabel. None of these setters raises "DistanceLabel", so a
    ''' bound caption changes only when that name is raised or the binding re-reads.
    ''' </summary>
    Public ReadOnly Property DistanceLabel As String
        Get
            Return GetLabel("Distance")
        End Get
    End Property

    ''' <summary>
    ''' Works like DistanceLabel but uses the "Load" key.
    ''' </summary>
    Public ReadOnly Property RoomLoadLabel As String
        Get
            Return GetLabel("Load")
        End Get
    End Property

    ''' <summary>
    ''' Kept apart from LoadedApplication. Among these setters, only the latter triggers
    ''' ADPI_Changed.
    ''' </summary>
    Public Property UnitApplication As String
        Get
            Return Me._UnitApplication
        End Get
        Set(value As String)
            ' Stored without notification and without WasModified, so a change here is neither
            ' shown by bindings nor counted as an edit of the schedule line.
            If (Me._UnitApplication <> value) Then

                Me._UnitApplication = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The only input setter here that runs further logic after marking the line.
    ''' </summary>
    Public Property LoadedApplication As String
        Get
            Return Me._LoadedApplication
        End Get
        Set(value As String)
            If (Me._LoadedApplication <> value) Then

                ' The value must be stored before ADPI_Changed runs, so that the ADPI handling
                ' sees the new application.
                Me._LoadedApplication = value
                RaisePropertyChanged("LoadedApplication")
                Me.WasModified = True
                ' Called last, after the notification and WasModified, so any property changes it
                ' makes happen on a line already flagged as edited.
                ADPI_Changed()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Feeds ADPIEnabled through GetADPIEnabled. This getter returns the stored flag unchanged.
    ''' </summary>
    Public Property DisableADPIForModel As Boolean
        Get
            Return Me._DisableADPIForModel
        End Get
        Set(value As Boolean)
            If (Me._DisableADPIForModel <> value) Then

                ' Only the derived ADPIEnabled is raised, not this property's own name, and the
                ' schedule line is not marked, since this is a per-model setting rather than user
                ' input.
                Me._DisableADPIForModel = value
                ' A binding that re-reads ADPIEnabled after this notification gets a fresh result
                ' from GetADPIEnabled, since that property stores nothing.
                RaisePropertyChanged("ADPIEnabled")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each caption setter only stores and raises. Putting value on the left of the test makes no
    ''' difference to the outcome.
    ''' </summary>
    Public Property NeckVelocityLabel As String
        Get
            Return Me._NeckVelocityLabel
        End Get
        Set(value As String)
            ' Result captions only notify the screen. They never set WasModified, so refreshing
            ' the results does not mark the schedule line as changed. The same holds for all label
            ' setters below.
            If value <> Me._NeckVelocityLabel Then
                Me._NeckVelocityLabel = value
                RaisePropertyChanged("NeckVelocityLabel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The throw captions come in four groups. Groups 1 to 3 each have All, High, Med and Low,
    ''' while group 4 has a plain Throw4Label in place of an All entry. Bindings must use these
    ''' exact names.
    ''' </summary>
    Public Property Throw1AllLabel As String
        Get
            Return Me._Throw1AllLabel
        End Get
        Set(value As String)
            If value <> Me._Throw1AllLabel Then
                Me._Throw1AllLabel = value
                RaisePropertyChanged("Throw1AllLabel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ThrowAllUnitsLabel sits outside the numbered groups and is raised only by its own setter.
    ''' </summary>
    Public Property ThrowAllUnitsLabel As String
        Get
            Return Me._ThrowAllUnitsLabel
        End Get
        Set(value As String)
            If value <> Me._ThrowAllUnitsLabel Then
                Me._ThrowAllUnitsLabel = value
                RaisePropertyChanged("ThrowAllUnitsLabel")
            End If
        End Set
    End Property

    Public Property Throw1HighLabel As String
        Get
            Return Me._Throw1HighLabel
        End Get
        Set(value As String)
            If value <> Me._Throw1HighLabel Then
                Me._Throw1HighLabel = value
                RaisePropertyChanged("Throw1HighLabel")
            End If
        End Set
    End Property

    Public Property Throw1MedLabel As String
        Get
            Return Me._Throw1MedLabel
        End Get
        Set(value As String)
            If value <> Me._Throw1MedLabel Then
                Me._Throw1MedLabel = value
                RaisePropertyChanged("Throw1MedLabel")
            End If
        End Set
    End Property

    Public Property Throw1LowLabel As String
        Get
            Return Me._Throw1LowLabel
        End Get
        Set(value As String)
            If value <> Me._Throw1LowLabel Then
                Me._Throw1LowLabel = value
                RaisePropertyChanged("Throw1LowLabel")
            End If
        End Set
    End Property

    Public Property Throw2AllLabel As String
        Get
            Return Me._Throw2AllLabel
        End Get
        Set(value As String)
            If value <> Me._Throw2AllLabel Then
                Me._Throw2AllLabel = value
                RaisePropertyChanged("Throw2AllLabel")
            End If
        End Set
    End Property

    Public Property Throw2HighLabel As String
        Get
            Return Me._Throw2HighLabel
        End Get
        Set(value As String)
            If value <> Me._Throw2HighLabel Then
                Me._Throw2HighLabel = value
                RaisePropertyChanged("Throw2HighLabel")
            End If
        End Set
    End Property

    Public Property Throw2MedLabel As String
        Get
            Return Me._Throw2MedLabel
        End Get
        Set(value As String)
            If value <> Me._Throw2MedLabel Then
                Me._Throw2MedLabel = value
                RaisePropertyChanged("Throw2MedLabel")
            End If
        End Set
    End Property

    Public Property Throw2LowLabel As String
        Get
            Return Me._Throw2LowLabel
        End Get
        Set(value As String)
            If value <> Me._Throw2LowLabel Then
                Me._Throw2LowLabel = value
                RaisePropertyChanged("Throw2LowLabel")
            End If
        End Set
    End Property

    Public Property Throw3AllLabel As String
        Get
            Return Me._Throw3AllLabel
        End Get
        Set(value As String)
            If value <> Me._Throw3AllLabel Then
                Me._Throw3AllLabel = value
                RaisePropertyChanged("Throw3AllLabel")
            End If
        End Set
    End Property

    Public Property Throw3HighLabel As String
        Get
            Return Me._Throw3HighLabel
        End Get
        Set(value As String)
            If value <> Me._Throw3HighLabel Then
                Me._Throw3HighLabel = value
                RaisePropertyChanged("Throw3HighLabel")
            End If
        End Set
    End Property

    Public Property Throw3MedLabel As String
        Get
            Return Me._Throw3MedLabel
        End Get
        Set(value As String)
            If value <> Me._Throw3MedLabel Then
                Me._Throw3MedLabel = value
                RaisePropertyChanged("Throw3MedLabel")
            End If
        End Set
    End Property

    Public Property Throw3LowLabel As String
        Get
            Return Me._Throw3LowLabel
        End Get
        Set(value As String)
            If value <> Me._Throw3LowLabel Then
                Me._Throw3LowLabel = value
                RaisePropertyChanged("Throw3LowLabel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Named without All, unlike Throw1AllLabel to Throw3AllLabel. The raised name matches the
    ''' property, so a binding written as Throw4AllLabel would find nothing.
    ''' </summary>
    Public Property Throw4Label As String
        Get
            Return Me._Throw4Label
        End Get
        Set(value As String)
            If value <> Me._Throw4Label Then
                Me._Throw4Label = value
                RaisePropertyChanged("Throw4Label")
            End If
        End Set
    End Property

    Public Property Throw4HighLabel As String
        Get
            Return Me._Throw4HighLabel
        End Get
        Set(value As String)
            If value <> Me._Throw4HighLabel Then
                Me._Throw4HighLabel = value
                RaisePropertyChanged("Throw4HighLabel")
            End If
        End Set
    End Property

    Public Property Throw4MedLabel As String
        Get
            Return Me._Throw4MedLabel
        End Get
        Set(value As String)
            If value <> Me._Throw4MedLabel Then
                Me._Throw4MedLabel = value
                RaisePropertyChanged("Throw4MedLabel")
            End If
        End Set
    End Property

    Public Property Throw4LowLabel As String
        Get
            Return Me._Throw4LowLabel
        End Get
        Set(value As String)
            If value <> Me._Throw4LowLabel Then
                Me._Throw4LowLabel = value
                RaisePropertyChanged("Throw4LowLabel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ADPI1Label and ADPI2Label are plain captions. Setting them neither raises ADPIEnabled nor
    ''' calls ADPI_Changed.
    ''' </summary>
    Public Property ADPI1Label As String
        Get
            Return Me._ADPI1Label
        End Get
        Set(value As String)
            If value <> Me._ADPI1Label Then
                Me._ADPI1Label = value
                RaisePropertyChanged("ADPI1Label")
            End If
        End Set
    End Property

    Public Property ADPI2Label As String
        Get
            Return Me._ADPI2Label
        End Get
        Set(value As String)
            If value <> Me._ADPI2Label Then
                Me._ADPI2Label = value
                RaisePropertyChanged("ADPI2Label")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TLRatio1Label and TLRatio2Label follow the same store-and-raise pattern, with no
    ''' notification passing between them.
    ''' </summary>
    Public Property TLRatio1Label As String
        Get
            Return Me._TLRatio1Label
        End Get
        Set(value As String)
            If value <> Me._TLRatio1Label Then
                Me._TLRatio1Label = value
                RaisePropertyChanged("TLRatio1Label")
            End If
        End Set
    End Property

    Public Property TLRatio2Label As String
        Get
            Return Me._TLRatio2Label
        End Get
        Set(value As String)
            If value <> Me._TLRatio2Label Then
                Me._TLRatio2Label = value
                RaisePropertyChanged("TLRatio2Label")
            End If
        End Set
    End Property

#End Region 'Properties

End Class
