' Groups the sound results for a terminal unit: octave-band lists for the discharge, radiated and
' space paths, each in base, fan and fan PRI forms, and as raw levels, attenuation and attenuated
' levels. It also holds NC values, display strings, dominant-band strings, summaries, a standard
' name and a validity flag. The constructor calls ClearValues, so a new instance and a reset one
' begin in the same state.
Imports System.Collections

Public Class TUSoundValues
    Public Property SoundElbowAttenuation As ArrayList
    Public Property RadiatedSoundAttenuation As RadiatedSoundAttenuationProfile
    Public Property AttenuatedDischargeSoundLevels As ArrayList
    Public Property AttenuatedDischargeFanSoundLevels As ArrayList
    Public Property AttenuatedDischargeFanPRISoundLevels As ArrayList
    Public Property AttenuatedRadiatedSoundLevels As ArrayList
    Public Property DischargeAttenuation As ArrayList
    Public Property DischargeFanAttenuation As ArrayList
    Public Property DischargeFanPRIAttenuation As ArrayList
    Public Property DischargeSoundLevels As ArrayList
    Public Property DischargeFanSoundLevels As ArrayList
    Public Property DischargeFanPRISoundLevels As ArrayList
    Public Property RadiatedAttenuation As ArrayList
    Public Property RadiatedSoundLevels As ArrayList
    Public Property DischargeSoundLevelsSummary As String
    Public Property RadiatedSoundLevelsSummary As String
    Public Property RadiatedFanSoundLevelsSummary As String
    Public Property RadiatedFanPRISoundLevelsSummary As String
    Public Property AttenuatedRadiatedFanSoundLevels As ArrayList
    Public Property AttenuatedRadiatedFanPRISoundLevels As ArrayList
    Public Property RadiatedFanAttenuation As ArrayList
    Public Property RadiatedFanPRIAttenuation As ArrayList
    Public Property RadiatedFanSoundLevels As ArrayList
    Public Property RadiatedFanPRISoundLevels As ArrayList
    Public Property SpaceSoundLevels As ArrayList
    Public Property SpaceFanSoundLevels As ArrayList
    Public Property SpaceFanPRISoundLevels As ArrayList
    ''' <summary>
    ''' The numeric NC properties sit beside string display forms, so callers must keep each pair in
    ''' step.
    ''' </summary>
    Public Property RadiatedNC As Double
    Public Property DischargeNC As Double
    Public Property RadiatedNC_Display As String
    Public Property RadiatedDominantOB As String
    Public Property DischargeNC_Display As String
    Public Property DischargeDominantOB As String
    Public Property SpaceNC As String
    Public Property SpaceDominantOB As String
    Public Property RadiatedFanPRINC As Double
    Public Property DischargeFanNC As Double
    Public Property RadiatedFanNC_Display As String
    Public Property RadiatedFanDominantOB As String
    Public Property DischargeFanNC_Display As String
    Public Property DischargeFanDominantOB As String
    Public Property RadiatedFanPRINC_Display As String
    Public Property SpaceFanNC As String
    Public Property SpaceFanDominantOB As String
    Public Property RadiatedFanPRIDominantOB As String
    ''' <summary>
    ''' Unlike DischargeFanNC, which is a Double, this is a String, so ClearValues sets it to
    ''' Nothing rather than 0.
    ''' </summary>
    Public Property DischargeFanPRINC As String
    Public Property DischargeFanPRIDominantOB As String
    Public Property SpaceFanPRINC As String
    Public Property SpaceFanPRIDominantOB As String
    Public Property AHRI_Std As String
    ''' <summary>
    ''' Uses the WPF Visibility enum, whose default is Visible. ClearValues does not reset it.
    ''' </summary>
    Public Property DischargeFanPRIVisibility As Windows.Visibility
    Public Property Valid As Boolean

    Public Sub New()
        ClearValues()
    End Sub
    ''' <summary>
    ''' Resets the results for a new calculation. It sets Valid to True, every list and most strings
    ''' to Nothing, and the four Double NC values to 0. It then builds a fresh elbow list.
    ''' RadiatedSoundAttenuation, the four summary strings, AHRI_Std and DischargeFanPRIVisibility
    ''' are not touched and keep their earlier values.
    ''' </summary>
    Public Sub ClearValues()
        Valid = True
        ' After a reset every result list is Nothing, so code that reads one before the next
        ' calculation must check for Nothing first.
        RadiatedSoundLevels = Nothing : DischargeSoundLevels = Nothing : SpaceSoundLevels = Nothing
        RadiatedFanSoundLevels = Nothing : DischargeFanSoundLevels = Nothing : SpaceFanSoundLevels = Nothing
        RadiatedFanPRISoundLevels = Nothing : DischargeFanPRISoundLevels = Nothing : SpaceFanPRISoundLevels = Nothing
        AttenuatedRadiatedSoundLevels = Nothing : AttenuatedDischargeSoundLevels = Nothing
        AttenuatedRadiatedFanSoundLevels = Nothing : AttenuatedDischargeFanSoundLevels = Nothing
        AttenuatedRadiatedFanPRISoundLevels = Nothing : AttenuatedDischargeFanPRISoundLevels = Nothing
        RadiatedAttenuation = Nothing : DischargeAttenuation = Nothing
        RadiatedFanAttenuation = Nothing : DischargeFanAttenuation = Nothing
        RadiatedFanPRIAttenuation = Nothing : DischargeFanPRIAttenuation = Nothing
        RadiatedNC_Display = Nothing : DischargeNC_Display = Nothing : SpaceNC = Nothing
        RadiatedFanNC_Display = Nothing : DischargeFanNC_Display = Nothing : SpaceFanNC = Nothing
        RadiatedFanPRINC_Display = Nothing : DischargeFanPRINC = Nothing : SpaceFanPRINC = Nothing
        RadiatedDominantOB = Nothing : DischargeDominantOB = Nothing : SpaceDominantOB = Nothing
        RadiatedFanDominantOB = Nothing : DischargeFanDominantOB = Nothing : SpaceFanDominantOB = Nothing
        RadiatedFanPRIDominantOB = Nothing : DischargeFanPRIDominantOB = Nothing : SpaceFanPRIDominantOB = Nothing
        RadiatedNC = 0 : DischargeNC = 0 : RadiatedFanPRINC = 0 : DischargeFanNC = 0
        ' A new list is built on each reset, so changes made to an earlier list do not carry over.
        ' Its six elements are boxed Integers, so they must be converted, not DirectCast, to
        ' Double.
        SoundElbowAttenuation = New ArrayList(New Integer() {4, 5, 6, 7, 5, 5})
    End Sub
End Class
