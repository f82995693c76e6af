' Mirrors progress reported elsewhere into bindable properties for a progress window. The
' constructor registers two handlers on the shared MVVM Light Messenger: ProgressChangedMessage
' updates the text, percent and log, and ProgressBtnToggledMessage sets the OK button's
' visibility. CancelTracking works the other way, broadcasting a CancelProgressTracking message
' tagged with ProcessName.
Imports GalaSoft.MvvmLight.Messaging

Public Class ProgressWindowViewModel
    Inherits ViewModelBase

#Region "Fields and Properties"
    ''' <summary>
    ''' A plain field with no change notification; set it before calling CancelTracking, since its
    ''' value at that moment is what the cancel message carries.
    ''' </summary>
    Public ProcessName As String

    Protected _ProgressText As String
#Region "ProgressText"
    Public Property ProgressText() As String
        Get
            Return _ProgressText
        End Get
        Set(value As String)
            If value <> _ProgressText Then
                _ProgressText = value
                RaisePropertyChanged("ProgressText")
            End If
        End Set
    End Property
#End Region

    Protected _ProgressLog As String
#Region "ProgressLog"
    Public Property ProgressLog() As String
        Get
            Return _ProgressLog
        End Get
        Set(value As String)
            If value <> _ProgressLog Then
                _ProgressLog = value
                RaisePropertyChanged("ProgressLog")
            End If
        End Set
    End Property
#End Region

    Protected _Percent As Int32
#Region "Percent"

    Public Property Percent() As Integer
        Get
            Return _Percent
        End Get
        Set(value As Integer)
            If value <> _Percent Then
                _Percent = value
                RaisePropertyChanged("Percent")
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Starts as Visibility.Visible, the enum's zero value, so the OK button shows until a
    ''' ProgressBtnToggledMessage sets it otherwise.
    ''' </summary>
    Protected _OKButtonVisibility As System.Windows.Visibility
#Region "OKButtonVisibility"
    Public Property OKButtonVisibility() As System.Windows.Visibility
        Get
            Return _OKButtonVisibility
        End Get
        Set(value As System.Windows.Visibility)
            If value <> _OKButtonVisibility Then
                _OKButtonVisibility = value
                RaisePropertyChanged("OKButtonVisibility")
            End If
        End Set
    End Property
#End Region

#End Region

    Public Sub New()
        RegisterExternalMsgHandlers()
    End Sub

    Private Sub RegisterExternalMsgHandlers()
        Messenger.Default.Register(Of ProgressChangedMessage)(Me, AddressOf HandleProgressChanged)
        Messenger.Default.Register(Of ProgressBtnToggledMessage)(Me, AddressOf HandleBtnToggled)
    End Sub

    Private Sub HandleProgressChanged(msg As ProgressChangedMessage)
        ' Each assignment goes through a setter that raises only on change, so a message that
        ' repeats the current percent notifies only for the fields that differ.
        ProgressText = msg.ProgressText
        Percent = msg.Percent
        ProgressLog = msg.ProgressLog
    End Sub

    Private Sub HandleBtnToggled(msg As ProgressBtnToggledMessage)
        OKButtonVisibility = msg.OKBtnVis
    End Sub

    Public Sub CancelTracking()
        Messenger.Default.Send(Of CancelProgressTracking)(New CancelProgressTracking(ProcessName))
    End Sub

End Class
