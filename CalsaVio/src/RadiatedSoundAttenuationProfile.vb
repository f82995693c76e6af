Imports System.Collections.ObjectModel
Imports System.ComponentModel

''' <summary>
''' The radiated part of an attenuation profile: ceiling or no-ceiling (space effect) loss, two
''' user-defined losses and the environmental adjustment, each in six bands (OB2 to OB7). The
''' total is their per-band sum and is saved as "~"-delimited text like the other profile values.
''' </summary>
Public Class RadiatedSoundAttenuationProfile
    Implements INotifyPropertyChanged

    ' Environmental adjustment of bands OB2 to OB7, as the discharge path applies it.
    Private Shared ReadOnly EnvAdjFactorAtt As Integer() = {2, 1, 0, 0, 0, 0}

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Public Sub RaisePropertyChanged(ByVal prop As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(prop))
    End Sub

    Public Property CeilingID As Integer
    Public Property CeilingAtt As ObservableCollection(Of Integer) = New SoundValueCollection().ToObservableCollection
    Public Property NoCeilingAtt As ObservableCollection(Of Integer)
    Public Property UserDefined1Att As ObservableCollection(Of Integer) = New SoundValueCollection().ToObservableCollection
    Public Property UserDefined2Att As ObservableCollection(Of Integer) = New SoundValueCollection().ToObservableCollection
    Public Property UserDefined1Description As String = ""
    Public Property UserDefined2Description As String = ""
    Public Property UseEnvAdjFactor As Boolean

    Public Sub SetCeilingAtt(v1 As Double, v2 As Double, v3 As Double, v4 As Double, v5 As Double, v6 As Double)
        CeilingAtt = New SoundValueCollection(v1, v2, v3, v4, v5, v6).ToObservableCollection
        RaisePropertyChanged("TotalRadiatedAttenuation")
    End Sub

    Public Sub SetNoCeilingAtt(v1 As Double, v2 As Double, v3 As Double, v4 As Double, v5 As Double, v6 As Double)
        NoCeilingAtt = New SoundValueCollection(v1, v2, v3, v4, v5, v6).ToObservableCollection
        RaisePropertyChanged("TotalRadiatedAttenuation")
    End Sub

    Public ReadOnly Property TotalRadiatedAttenuation As ObservableCollection(Of Integer)
        Get
            Dim total As New ObservableCollection(Of Integer)
            For i As Integer = 0 To 5
                Dim band As Integer = CeilingAtt(i) + UserDefined1Att(i) + UserDefined2Att(i)
                If NoCeilingAtt IsNot Nothing Then band += NoCeilingAtt(i)
                If UseEnvAdjFactor Then band += EnvAdjFactorAtt(i)
                total.Add(band)
            Next
            Return total
        End Get
    End Property

    ''' <summary>
    ''' The profile row with the given ID; when no row has it, the view's current row for -1 (a
    ''' profile not saved yet), else Nothing.
    ''' </summary>
    Public Shared Function ProfileRow(vs As CollectionViewSource, nProfileID As Integer) As Object
        For Each obj In vs.View.SourceCollection
            If SafeGetInt(obj("ID"), 0) = nProfileID Then Return obj
        Next obj
        If nProfileID = -1 Then Return vs.View.CurrentItem
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the radiated values into the profile row that ProfileRow finds for the given ID.
    ''' </summary>
    Public Sub SaveProfileToViewSource(vs As CollectionViewSource, oc_Total_IL_Levels As ObservableCollection(Of Integer), bUseEnvAdjFactor As Boolean, Optional nProfileID As Integer = -1)
        UseEnvAdjFactor = bUseEnvAdjFactor
        Dim currentItem As Object = ProfileRow(vs, nProfileID)
        If currentItem Is Nothing Then Return
        currentItem("IncludeEnvEffect") = UseEnvAdjFactor
        currentItem("CeilingTypeID") = CeilingID
        currentItem("NoCeilingAtt") = New SoundValueCollection(NoCeilingAtt).ToDelimtedString
        currentItem("UserDefinedDesc1") = UserDefined1Description
        currentItem("UserDefinedAtt1") = New SoundValueCollection(UserDefined1Att).ToDelimtedString
        currentItem("UserDefinedDesc2") = UserDefined2Description
        currentItem("UserDefinedAtt2") = New SoundValueCollection(UserDefined2Att).ToDelimtedString
        currentItem("TotalRadiatedAttenuation") = New SoundValueCollection(TotalRadiatedAttenuation).ToDelimtedString
    End Sub
End Class
