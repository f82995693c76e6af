' Base class for view models bound through INotifyPropertyChanged, with a public switch that
' silences change notifications.
Imports System.ComponentModel

Public Class ViewModelBase
    Implements INotifyPropertyChanged

    Enum ValidationGroup
        m_Error
        m_Warning
    End Enum

    Public EnableEvents As Boolean
    Sub New()
        EnableEvents = True
    End Sub

    Public Event PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' While EnableEvents is False, the notification is dropped, not queued.
    ''' </summary>
    Friend Sub RaisePropertyChanged(prop As String)
        If EnableEvents Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(prop))
        End If
    End Sub

End Class
