Imports GalaSoft.MvvmLight.Messaging

''' <summary>
''' Base of the attenuation path elements (elbow, tee, flex duct, distribution duct). It holds what
''' the calculator reads from every element: its type key, detail-row ID, place in the path, owning
''' profile and eight octave band insertion losses. Setting beenModified tells the calculator that
''' the profile changed, and the calculator then recalculates its totals.
''' </summary>
Public MustInherit Class AttenuationElementBase
    Inherits ViewModelBase

    Protected _AttenuationElementType As String
    Protected _IsEnabled As Boolean
    Protected _ElementID As Integer
    Protected _Sequence As Integer
    Protected _ProfileID As Integer
    Protected _DischargeInsertionLossLevels As ArrayList
    Protected _beenModified As Boolean

    ''' <summary>
    ''' Writes this element's detail row. Each element type stores its own columns.
    ''' </summary>
    Public Overridable Sub SaveAttenuationElement()
    End Sub

    ''' <summary>
    ''' "Elbow", "Tee", "FlexDuct" or "DistributionDuct"; stored as DischargeElementType.
    ''' </summary>
    Public Property AttenuationElementType As String
        Get
            Return _AttenuationElementType
        End Get
        Set(value As String)
            _AttenuationElementType = value
            RaisePropertyChanged("AttenuationElementType")
        End Set
    End Property

    Public Property IsEnabled As Boolean
        Get
            Return _IsEnabled
        End Get
        Set(value As Boolean)
            If value <> _IsEnabled Then
                _IsEnabled = value
                RaisePropertyChanged("IsEnabled")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID of the element's AttenuationProfileDetail row; 0 until the element is first saved.
    ''' </summary>
    Public Property ElementID As Integer
        Get
            Return _ElementID
        End Get
        Set(value As Integer)
            _ElementID = value
            RaisePropertyChanged("ElementID")
        End Set
    End Property

    ''' <summary>
    ''' 1-based place of the element in the path.
    ''' </summary>
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
            RaisePropertyChanged("Sequence")
        End Set
    End Property

    Public Property ProfileID As Integer
        Get
            Return _ProfileID
        End Get
        Set(value As Integer)
            _ProfileID = value
            RaisePropertyChanged("ProfileID")
        End Set
    End Property

    ''' <summary>
    ''' Eight octave band losses that the calculator adds into its total. A new list on a
    ''' modified element is announced like a modification, so the total follows the new levels.
    ''' </summary>
    Public Property DischargeInsertionLossLevels As ArrayList
        Get
            Return _DischargeInsertionLossLevels
        End Get
        Set(value As ArrayList)
            _DischargeInsertionLossLevels = value
            RaisePropertyChanged("DischargeInsertionLossLevels")
            If _beenModified Then
                Messenger.Default.Send(Of AttenuationProfileBeenModified)(New AttenuationProfileBeenModified(True, _DischargeInsertionLossLevels))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every assignment is sent as AttenuationProfileBeenModified, so the calculator marks the
    ''' profile and recalculates even when the flag was already set.
    ''' </summary>
    Public Property beenModified As Boolean
        Get
            Return _beenModified
        End Get
        Set(value As Boolean)
            _beenModified = value
            RaisePropertyChanged("beenModified")
            Messenger.Default.Send(Of AttenuationProfileBeenModified)(New AttenuationProfileBeenModified(value, _DischargeInsertionLossLevels))
        End Set
    End Property

End Class
