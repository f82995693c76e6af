Imports System.Windows.Data
'''<summary>
'''Message carrying updated data about MV View/Setup data.
'''This is normally propagated when view settings are changed on e.g. an MVView,
'''and the change has to be reflected in all collectionviewsources
'''</summary>
Public Class MVUpdateMessage

    Public AllViews As clsAllViews
    Public MetaData As ScheduleFieldMetaData
    ''' <summary>
    ''' The selected ViewPlan Mark
    ''' </summary>
    ''' <remarks>
    ''' Setting this property will trigger a change for the VIEWPLAN GridDataView collection
    ''' </remarks>
    Public SelectedView As String
    Public ChangeSelection As Boolean

    ''' <summary>
    ''' The message is built complete here. Its members are public fields, so receivers can still
    ''' change them.
    ''' </summary>
    Public Sub New(ByVal newAllViews As clsAllViews, ByVal oMeta As ScheduleFieldMetaData, ByVal sView As String, ByVal bChangeSelection As Boolean)
        AllViews = newAllViews
        MetaData = oMeta
        SelectedView = sView
        ChangeSelection = bChangeSelection
    End Sub

End Class

''' <summary>
''' Carries the two view sources inside MVUpdateMessage. Both are Nothing until assigned.
''' </summary>
Public Class clsAllViews
    
    Public GRDViewsViewSource As CollectionViewSource
    Public TUViewsViewSource As CollectionViewSource

    Public Sub New()

    End Sub
End Class
