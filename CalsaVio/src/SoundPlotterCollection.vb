Imports System.Collections.ObjectModel
Imports System.ComponentModel


''' <summary>
''' SoundLevel for one octave band. The parameterless constructor leaves FrequencyGroup as Nothing.
''' </summary>
Public Class SoundResult
    Public SoundLevel As Double
    Public OctaveBand As Integer
    Public FrequencyGroup As String

    Public Sub New()

    End Sub

    Public Sub New(ByVal freqGroup As String)
        FrequencyGroup = freqGroup
        SoundLevel = 0
    End Sub

End Class
''' <summary>
''' Holds per-band sound levels for two data sets, their attenuations, and the DBA and criteria
''' result text for plotting. The property setters raise PropertyChanged only when a whole
''' collection is replaced. Edits to single elements are reported by each ObservableCollection
''' itself.
''' </summary>
Public Class SoundPlotterCollection
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' prop must match the property name exactly, or bound views will not refresh.
    ''' </summary>
    Friend Sub RaisePropertyChanged(ByVal prop As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(prop))
    End Sub

    ' Note DB level is based on pressure levels currently. But users may want to specify their own scale
    ' So we will engineer the class to support this by adding these properties
    Protected WithEvents _InputAtten1Levels As ObservableCollection(Of Integer)
    Protected WithEvents _InputData1Levels As ObservableCollection(Of Integer)
    Protected WithEvents _AttenData1Levels As ObservableCollection(Of Integer)
    Protected WithEvents _InputData2Levels As ObservableCollection(Of Integer)
    Protected WithEvents _AttenData2Levels As ObservableCollection(Of Integer)

    'Currently, sound values can be displayed as absolute levels or as NC/RC values. User
    ' may wish to see both displayed at the same time, we will implement that here
    Protected WithEvents _DBAResults As ObservableCollection(Of String)
    Protected WithEvents _CriteriaResults As ObservableCollection(Of String)


    ' Note: Due to the WPF conversion and ListViews potential need for an ObservableCollection, we will
    ' continue to Maintain some variables in this object. The variables will stay in the spreadsheet
    ' to afford Spreadsheet function testing of the original values
    ' These(spreadsheet) variables will then be copied to these new variables
    ' We Will also use property change to Synchronize the two so that one will reflect changes in other
    ' These two sets of variables, InputLevels and PressureLevels are completly synchronized
    ' They will both continue to indicate levels
    ' Changing one will automatically change the other (keeping them in sync).

    ' Note DB level is based on pressure levels currently. But users may want to specify their own scale
    ' So we will engineer the class to support this by adding these properties
    ' To do this we will need two more lists to change the parameters in the Chart generation
    ' The strategy would be to internally change the displayed values and allow for conversion back and forth
    ' between relative levels(the displayed values below) to empirical(the input Values) capability maintained
    ' by the library. This would require a reverse calculation to get back to the source values from the 
    ' ones being displayed but the essentially the same math. This may be a way to advance the product

    Public Property InputAtten1Levels() As ObservableCollection(Of Integer)
        Get
            Return _InputAtten1Levels
        End Get
        Set(ByVal value As ObservableCollection(Of Integer))
            _InputAtten1Levels = value
            RaisePropertyChanged("InputAtten1Levels")
        End Set
    End Property

    ' Note DB level is based on pressure levels currently. But users may want to specify their own scale
    ' So we will engineer the class to support this by adding these properties
    ' To do this we will need two more lists to change the parameters in the Chart generation
    ' The strategy would be to internally change the displayed values and allow for conversion back and forth
    ' between relative levels(the displayed values below) to empirical(the input Values) capability maintained
    ' by the library. This would require a reverse calculation to get back to the source values from the 
    ' ones being displayed but the essentially the same math. This may be a way to advance the product
    Public Property InputData1Levels() As ObservableCollection(Of Integer)
        Get
            Return _InputData1Levels
        End Get
        Set(ByVal value As ObservableCollection(Of Integer))
            _InputData1Levels = value
            RaisePropertyChanged("InputData1Levels")
        End Set
    End Property
    Public Property AttenData1Levels() As ObservableCollection(Of Integer)
        Get
            Return _AttenData1Levels
        End Get
        Set(ByVal value As ObservableCollection(Of Integer))
            _AttenData1Levels = value
            RaisePropertyChanged("AttenData1Levels")
        End Set
    End Property
    ' Note DB level is based on pressure levels currently. But users may want to specify their own scale
    ' So we will engineer the class to support this by adding these properties
    ' To do this we will need two more lists to change the parameters in the Chart generation
    ' The strategy would be to internally change the displayed values and allow for conversion back and forth
    ' between relative levels(the displayed values below) to empirical(the input Values) capability maintained
    ' by the library. This would require a reverse calculation to get back to the source values from the 
    ' ones being displayed but the essentially the same math. This may be a way to advance the product
    Public Property InputData2Levels() As ObservableCollection(Of Integer)
        Get
            Return _InputData2Levels
        End Get
        Set(ByVal value As ObservableCollection(Of Integer))
            _InputData2Levels = value
            RaisePropertyChanged("InputData2Levels")
        End Set
    End Property
    Public Property AttenData2Levels() As ObservableCollection(Of Integer)
        Get
            Return _AttenData2Levels
        End Get
        Set(ByVal value As ObservableCollection(Of Integer))
            _AttenData2Levels = value
            RaisePropertyChanged("AttenData2Levels")
        End Set
    End Property
    Public Property DBAResults() As ObservableCollection(Of String)
        Get
            Return _DBAResults
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            _DBAResults = value
            RaisePropertyChanged("DBAResults")
        End Set
    End Property
    Public Property CriteriaResults() As ObservableCollection(Of String)
        Get
            Return _CriteriaResults
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            _CriteriaResults = value
            RaisePropertyChanged("CriteriaResults")
        End Set
    End Property

    ' we will create a Noise Criteria collections based on our sound values
    Public InputData1NCLevels As List(Of Double)
    Public AttenData1NCLevels As List(Of Double)
    Public InputData2NCLevels As List(Of Double)
    Public AttenData2NCLevels As List(Of Double)

    Public InputData1DBALevels As List(Of Double)
    Public AttenData1DBALevels As List(Of Double)
    Public InputData2DBALevels As List(Of Double)
    Public AttenData2DBALevels As List(Of Double)

    ' For consistency we will create a RC criteria collection here


    Public InputData1RCLevels As List(Of Integer)
    Public AttenData1RCLevels As List(Of Integer)


    Public Sub New()

        ' Each ToObservableCollection call builds a new collection. The five level collections are
        ' therefore separate instances, each with six zeros, and editing one does not change
        ' another.
        Dim sv As New SoundValueCollection()
        InputAtten1Levels = sv.ToObservableCollection()
        InputData1Levels = sv.ToObservableCollection()
        AttenData1Levels = sv.ToObservableCollection()

        InputData2Levels = sv.ToObservableCollection()
        AttenData2Levels = sv.ToObservableCollection()

        ' Four empty strings, one slot per displayed DBA or criteria result.
        Dim svCritData As New SoundValueCollection(4, "")

        'Populate Results collection for DBA, NC and RC Results
        DBAResults = svCritData.ToObservableCollectionString()
        CriteriaResults = svCritData.ToObservableCollectionString
        ' Currently, sound values can be displayed as absolute levels or as NC/RC values. User
        ' may wish to see both displayed at the same time, we will implement that here
        ' we will create a Noise Criteria collections based on our sound values
        Dim adXnc(5) As Double
        Dim anXrc(5) As Integer
        InputData1NCLevels = New List(Of Double)
        AttenData1NCLevels = New List(Of Double)

        InputData2NCLevels = New List(Of Double)
        AttenData2NCLevels = New List(Of Double)

        InputData1DBALevels = New List(Of Double)
        AttenData1DBALevels = New List(Of Double)
        InputData2DBALevels = New List(Of Double)
        AttenData2DBALevels = New List(Of Double)

        ' AddRange copies the zeros, so each list grows to six entries independent of the array
        ' and of the other lists.
        InputData1NCLevels.AddRange(adXnc)
        AttenData1NCLevels.AddRange(adXnc)

        InputData2NCLevels.AddRange(adXnc)
        AttenData2NCLevels.AddRange(adXnc)

        InputData1DBALevels.AddRange(adXnc)
        AttenData1DBALevels.AddRange(adXnc)
        InputData2DBALevels.AddRange(adXnc)
        AttenData2DBALevels.AddRange(adXnc)

        ' For consistency we will create a RC criteria collection here
        InputData1RCLevels = New List(Of Integer)
        AttenData1RCLevels = New List(Of Integer)

        ' Each RC list starts as six zero integers.
        InputData1RCLevels.AddRange(anXrc)
        AttenData1RCLevels.AddRange(anXrc)

    End Sub


End Class
