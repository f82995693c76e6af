''' <summary>
''' Adds nine per-band attenuation components into one total. Each component is a
''' SoundValueCollection read at positions 0 through 5, and _TotalAttenuation holds the result.
''' ExecuteCalculations first calls VerifyCollectionsCreated so that no field is Nothing. It then
''' sums the nine components position by position into six local values and stores them as a new
''' total collection. Callers fill the component fields (subclasses can reach them, since they are
''' Protected) before calling ExecuteCalculations. They read the total afterwards.
''' </summary>
Public Class DischargeSoundAttenuationProfile
    ''' <summary>
    ''' The first nine fields are inputs to the sums. _TotalAttenuation is output only and is never
    ''' added into itself.
    ''' </summary>
    Protected _LiningReduction As SoundValueCollection
    Protected _ElbowReduction As SoundValueCollection
    Protected _TeeReduction As SoundValueCollection
    Protected _PowerSplits As SoundValueCollection
    Protected _EndReflection As SoundValueCollection
    Protected _FlexDuctReduction As SoundValueCollection
    Protected _CustomAttenuation As SoundValueCollection
    Protected _EnvAdjFactor As SoundValueCollection
    Protected _RoomAttenuation As SoundValueCollection
    ''' <summary>
    ''' ExecuteCalculations replaces this field with a new object on every run. Any reference taken
    ''' before that still points to the earlier collection.
    ''' </summary>
    Protected _TotalAttenuation As SoundValueCollection

    ''' <summary>
    ''' Creates only the collections that are still Nothing and leaves existing ones as they are.
    ''' Repeated calls therefore keep any values already loaded.
    ''' </summary>
    Public Sub VerifyCollectionsCreated()
        If _LiningReduction Is Nothing Then _LiningReduction = New SoundValueCollection
        If _ElbowReduction Is Nothing Then _ElbowReduction = New SoundValueCollection
        If _TeeReduction Is Nothing Then _TeeReduction = New SoundValueCollection
        If _PowerSplits Is Nothing Then _PowerSplits = New SoundValueCollection
        If _EndReflection Is Nothing Then _EndReflection = New SoundValueCollection
        If _FlexDuctReduction Is Nothing Then _FlexDuctReduction = New SoundValueCollection
        If _CustomAttenuation Is Nothing Then _CustomAttenuation = New SoundValueCollection
        If _EnvAdjFactor Is Nothing Then _EnvAdjFactor = New SoundValueCollection
        If _RoomAttenuation Is Nothing Then _RoomAttenuation = New SoundValueCollection
        If _TotalAttenuation Is Nothing Then _TotalAttenuation = New SoundValueCollection
    End Sub

    Public Sub ExecuteCalculations()
        ' This must come before the sums, because calling Item on a field that is still Nothing
        ' would throw a NullReferenceException.
        VerifyCollectionsCreated()

        ' Each local is the sum of the same position across all nine components. For example, if
        ' lining is 2 and elbow is 3 at position 0 and the rest are 0, OB becomes 5. Each
        ' component must expose positions 0 through 5.
        Dim OB As Double = _LiningReduction.Item(0) + _
                            _ElbowReduction.Item(0) + _
                            _TeeReduction.Item(0) + _
                            _PowerSplits.Item(0) + _
                            _EndReflection.Item(0) + _
                            _FlexDuctReduction.Item(0) + _
                            _CustomAttenuation.Item(0) + _
                            _EnvAdjFactor.Item(0) + _
                            _RoomAttenuation.Item(0)

        Dim A As Double = _LiningReduction.Item(1) + _
                            _ElbowReduction.Item(1) + _
                            _TeeReduction.Item(1) + _
                            _PowerSplits.Item(1) + _
                            _EndReflection.Item(1) + _
                            _FlexDuctReduction.Item(1) + _
                            _CustomAttenuation.Item(1) + _
                            _EnvAdjFactor.Item(1) + _
                            _RoomAttenuation.Item(1)

        Dim B As Double = _LiningReduction.Item(2) + _
                            _ElbowReduction.Item(2) + _
                            _TeeReduction.Item(2) + _
                            _PowerSplits.Item(2) + _
                            _EndReflection.Item(2) + _
                            _FlexDuctReduction.Item(2) + _
                            _CustomAttenuation.Item(2) + _
                            _EnvAdjFactor.Item(2) + _
                            _RoomAttenuation.Item(2)

        Dim C As Double = _LiningReduction.Item(3) + _
                            _ElbowReduction.Item(3) + _
                            _TeeReduction.Item(3) + _
                            _PowerSplits.Item(3) + _
                            _EndReflection.Item(3) + _
                            _FlexDuctReduction.Item(3) + _
                            _CustomAttenuation.Item(3) + _
                            _EnvAdjFactor.Item(3) + _
                            _RoomAttenuation.Item(3)

        Dim D As Double = _LiningReduction.Item(4) + _
                            _ElbowReduction.Item(4) + _
                            _TeeReduction.Item(4) + _
                            _PowerSplits.Item(4) + _
                            _EndReflection.Item(4) + _
                            _FlexDuctReduction.Item(4) + _
                            _CustomAttenuation.Item(4) + _
                            _EnvAdjFactor.Item(4) + _
                            _RoomAttenuation.Item(4)

        ' Position 5 is summed exactly like positions 0 through 4; nothing here treats it
        ' differently.
        Dim manual As Double = _LiningReduction.Item(5) + _
                            _ElbowReduction.Item(5) + _
                            _TeeReduction.Item(5) + _
                            _PowerSplits.Item(5) + _
                            _EndReflection.Item(5) + _
                            _FlexDuctReduction.Item(5) + _
                            _CustomAttenuation.Item(5) + _
                            _EnvAdjFactor.Item(5) + _
                            _RoomAttenuation.Item(5)

        ' The six sums are passed in position order, so OB becomes position 0 of the total and
        ' manual becomes position 5.
        _TotalAttenuation = New SoundValueCollection(OB, A, B, C, D, manual)
    End Sub
End Class
