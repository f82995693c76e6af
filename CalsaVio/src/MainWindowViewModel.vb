' Drives the main window's navigation: button-bar commands and messages from other views pick the
' visible workspace and the highlighted button. Every Show method first asks
' CanNavigateAwayFromWorkspace, which can refuse only when leaving the Defaults workspace. If it
' agrees, the method updates WorkspaceIndex and BoxIndex, which raise PropertyChanged for the
' view. The ShowScreen messages switch screens and can also name a model code. That code is sent
' on to the product screen by a one-shot 200 ms DispatcherTimer whose tick is handled in
' HandleDTTick.
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command
Imports GalaSoft.MvvmLight.Messaging


Public Class MainWindowViewModel
    Inherits ViewModelBase
    Implements IMessageReceiver

    ''' <summary>
    ''' ModelCodeToShow and ProductClassToShow are shared by LoadGRDItem, LoadTUItem and
    ''' LoadSilencerItem; the latest call overwrites them, and HandleDTTick reads them when the
    ''' timer fires.
    ''' </summary>
    Private ModelCodeToShow As String = ""
    Private ProductClassToShow As String = ""
    Private clsShowGRDMessage As ShowScreenGRDMessage
    Private clsShowTUMessage As ShowScreenTUMessage
    Private clsShowSLMessage As ShowScreenSLMessage
    ''' <summary>
    ''' The pending deferred-model timer, or Nothing once it has fired; HandleDTTick compares each
    ''' ticking timer against this field to decide whether to act.
    ''' </summary>
    Private dt As System.Windows.Threading.DispatcherTimer

    ''Screens are indexed differently in the menu
    Public Const WS_PROJECTS = 0
    Public Const WS_DEFAULTS = 1
    Public Const WS_GRD = 2
    ''' <summary>
    ''' Grilles and diffusers share workspace 2; only BoxIndex tells them apart, which is why the
    ''' menu indices below run one higher from diffusers on.
    ''' </summary>
    Public Const WS_DIFFUSER = 2
    Public Const WS_TU = 3
    Public Const WS_SILENCER = 4
    Public Const WS_TOOLS = 5
    Public Const WS_SCHEDULE = 6
    Public Const WS_HELP = 7

    ''' <summary>
    ''' Button-bar indices written to BoxIndex: nine entries (0 to 8) against eight distinct
    ''' workspaces (0 to 7).
    ''' </summary>
    Public Const BI_PROJECTS = 0
    Public Const BI_DEFAULTS = 1
    Public Const BI_GRD = 2
    Public Const BI_DIFFUSER = 3
    Public Const BI_TU = 4
    Public Const BI_SILENCER = 5
    Public Const BI_TOOLS = 6
    Public Const BI_SCHEDULE = 7
    Public Const BI_HELP = 8

    'Button Bar
    Public Property ViewProjectsCommand As RelayCommand
    Public Property ViewDefaultsCommand As RelayCommand
    Public Property ViewGRCommand As RelayCommand
    Public Property ViewDiffusersCommand As RelayCommand
    Public Property ViewTUCommand As RelayCommand
    Public Property ViewSilencerCommand As RelayCommand
    Public Property ViewScheduleCommand As RelayCommand
    Public Property ViewToolsCommand As RelayCommand
    Public Property ViewHelpCommand As RelayCommand

    Public Sub New()
        RegisterCommandHandlers()
        RegisterMessageHandlers()
    End Sub

    Private Sub RegisterCommandHandlers() Implements IMessageReceiver.RegisterCommandHandlers
        ViewProjectsCommand = New RelayCommand(AddressOf ShowProjectsScreen)
        ViewDefaultsCommand = New RelayCommand(AddressOf ShowDefaultsScreen, AddressOf CanShowDefaultScreen)
        ViewGRCommand = New RelayCommand(AddressOf ShowGRScreen, AddressOf CanShowGRScreen)
        ViewDiffusersCommand = New RelayCommand(AddressOf ShowDiffusersScreen, AddressOf CanShowDiffusersScreen)
        ViewTUCommand = New RelayCommand(AddressOf ShowTUScreen, AddressOf CanShowTUScreen)
        ViewSilencerCommand = New RelayCommand(AddressOf ShowSilencerScreen, AddressOf CanShowSilencerScreen)
        ViewScheduleCommand = New RelayCommand(AddressOf ShowScheduleScreen, AddressOf CanShowScheduleScreen)
        ViewToolsCommand = New RelayCommand(AddressOf ShowToolsScreen, AddressOf CanShowToolsScreen)
        ViewHelpCommand = New RelayCommand(AddressOf ShowHelpScreen, AddressOf CanShowHelpScreen)
    End Sub

    ''' <summary>
    ''' Each handler is unregistered before it is registered, so calling this method again leaves
    ''' one registration per message type rather than delivering each message twice.
    ''' </summary>
    Private Sub RegisterMessageHandlers() Implements IMessageReceiver.RegisterMessageHandlers
        Messenger.Default.Unregister(Of ShowScreenTUMessage)(Me, AddressOf LoadTUItem)
        Messenger.Default.Unregister(Of ShowScreenGRDMessage)(Me, AddressOf LoadGRDItem)
        Messenger.Default.Unregister(Of ShowScreenSLMessage)(Me, AddressOf LoadSilencerItem)
        Messenger.Default.Unregister(Of GRDClassChangedMessage)(Me, AddressOf GRDProductClassChanged)
        Messenger.Default.Unregister(Of ShowSelectionScreenMessage)(Me, AddressOf HandleShowSelectionScreen)
        Messenger.Default.Unregister(Of ToggleProductType)(Me, AddressOf ProjectStateChanged)
        Messenger.Default.Register(Of ShowScreenTUMessage)(Me, AddressOf LoadTUItem)
        Messenger.Default.Register(Of ShowScreenGRDMessage)(Me, AddressOf LoadGRDItem)
        Messenger.Default.Register(Of ShowScreenSLMessage)(Me, AddressOf LoadSilencerItem)
        Messenger.Default.Register(Of GRDClassChangedMessage)(Me, AddressOf GRDProductClassChanged)
        Messenger.Default.Register(Of ShowSelectionScreenMessage)(Me, AddressOf HandleShowSelectionScreen)
        Messenger.Default.Register(Of ToggleProductType)(Me, AddressOf ProjectStateChanged)
    End Sub

    ''' <summary>
    ''' The workspace buttons' gates read the project's state, so they are asked again.
    ''' </summary>
    Private Sub ProjectStateChanged(ByVal o As ToggleProductType)
        System.Windows.Input.CommandManager.InvalidateRequerySuggested()
    End Sub

    ''' <summary>
    ''' Product class "GR" opens the grille button and "DF" the diffuser button; any other class
    ''' switches nothing, but a non-empty model code still arms the timer.
    ''' </summary>
    Public Sub LoadGRDItem(ByVal o As ShowScreenGRDMessage)

        If o.SelectedProductClass = "GR" Then
            ShowGRScreen()
        ElseIf o.SelectedProductClass = "DF" Then
            ShowDiffusersScreen()
        End If

        ' With an empty model code only the screen switch happens and no timer is started.
        If o.SelectedModelCode = "" Then Exit Sub
        clsShowGRDMessage = o
        ProductClassToShow = o.SelectedProductClass
        ModelCodeToShow = o.SelectedModelCode
        ' A fresh timer replaces dt, so an earlier timer that has not yet fired is ignored by
        ' HandleDTTick. The timer is started whether or not the Show call above was allowed to
        ' navigate.
        dt = New System.Windows.Threading.DispatcherTimer()
        AddHandler dt.Tick, AddressOf HandleDTTick
        dt.Interval = New TimeSpan(0, 0, 0, 0, 200)
        dt.Start()
    End Sub

    ''' <summary>
    ''' Only the model filter and the highlighted button change here; WorkspaceIndex stays put
    ''' because GR and DF share workspace 2, and no navigation check is made.
    ''' </summary>
    Public Sub GRDProductClassChanged(ByVal o As GRDClassChangedMessage)
        If o.SelectedProductClass = "DF" Then
            Messenger.Default.Send(Of FilterModelComboMessage)(New FilterModelComboMessage("DF"))
            ' The literals 3 and 2 match BI_DIFFUSER and BI_GRD.
            BoxIndex = 3
        ElseIf o.SelectedProductClass = "GR" Then
            Messenger.Default.Send(Of FilterModelComboMessage)(New FilterModelComboMessage("GR"))
            BoxIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as LoadGRDItem, except the TU screen is always requested, and the model is sent
    ''' later as a TU model message.
    ''' </summary>
    Public Sub LoadTUItem(ByVal o As ShowScreenTUMessage)
        ShowTUScreen()
        If o.SelectedModelCode = "" Then Exit Sub

        clsShowTUMessage = o
        ProductClassToShow = o.SelectedProductClass
        ModelCodeToShow = o.SelectedModelCode
        dt = New System.Windows.Threading.DispatcherTimer()
        AddHandler dt.Tick, AddressOf HandleDTTick
        dt.Interval = New TimeSpan(0, 0, 0, 0, 200)
        dt.Start()
    End Sub

    ''' <summary>
    ''' Silencer version of the same flow: switch to the silencer screen, then defer the model code
    ''' when one is given.
    ''' </summary>
    Public Sub LoadSilencerItem(ByVal o As ShowScreenSLMessage)
        ShowSilencerScreen()
        If o.SelectedModelCode = "" Then Exit Sub
        clsShowSLMessage = o
        ProductClassToShow = o.SelectedProductClass
        ModelCodeToShow = o.SelectedModelCode
        dt = New System.Windows.Threading.DispatcherTimer()
        AddHandler dt.Tick, AddressOf HandleDTTick
        dt.Interval = New TimeSpan(0, 0, 0, 0, 200)
        dt.Start()
    End Sub
    ''' <summary>
    ''' Worked case: LoadTUItem at 0 ms and LoadSilencerItem at 100 ms. The first timer ticks at 200
    ''' ms, is no longer dt, and exits. The second ticks at 300 ms and sends one ShowSLModelMessage
    ''' carrying the silencer model code.
    ''' </summary>
    Public Sub HandleDTTick(ByVal sender As Object, ByVal e As EventArgs)
        Dim tmr As System.Windows.Threading.DispatcherTimer = CType(sender, System.Windows.Threading.DispatcherTimer)
        ' The timer is stopped before anything else so it fires exactly once, even when the tick
        ' is ignored below.
        tmr.Stop()
        If tmr IsNot dt Then Exit Sub
        dt = Nothing
        ' Routes by the stored product class; a class other than TU, GR, DF or SL sends nothing.
        If ProductClassToShow = "TU" Then
            Messenger.Default.Send(Of ShowTUModelMessage)(New ShowTUModelMessage(ModelCodeToShow))
        ElseIf ProductClassToShow = "GR" OrElse ProductClassToShow = "DF" Then
            Messenger.Default.Send(Of ShowGRDModelMessage)(New ShowGRDModelMessage(ModelCodeToShow))
        ElseIf ProductClassToShow = "SL" Then
            Messenger.Default.Send(Of ShowSLModelMessage)(New ShowSLModelMessage(ModelCodeToShow))
        End If

    End Sub

    ''' <summary>
    ''' Switches screens only, without a model code; unknown classes are ignored.
    ''' </summary>
    Private Sub HandleShowSelectionScreen(ByVal o As ShowSelectionScreenMessage)
        Select Case o.SelectedProductClass
            Case "GR"
                ShowGRScreen()
            Case "DF"
                ShowDiffusersScreen()
            Case "TU"
                ShowTUScreen()
            Case "SL"
                ShowSilencerScreen()
        End Select
    End Sub

    'Workspace navigation
    Protected m_WorkspaceIndex As Integer
    ''' <summary>
    ''' PropertyChanged is raised only on a real change, so setting the current index again does not
    ''' notify the view.
    ''' </summary>
    Public Property WorkspaceIndex() As Integer
        Get
            Return m_WorkspaceIndex
        End Get
        Set(ByVal value As Integer)
            If m_WorkspaceIndex <> value Then
                m_WorkspaceIndex = value
                RaisePropertyChanged("WorkspaceIndex")
            End If
        End Set
    End Property

    Protected _BoxIndex As Integer
    ''' <summary>
    ''' Moving between grilles and diffusers changes only this value, since both use workspace 2.
    ''' </summary>
    Public Property BoxIndex() As Integer
        Get
            Return _BoxIndex
        End Get
        Set(ByVal value As Integer)
            If value <> _BoxIndex Then
                _BoxIndex = value
                RaisePropertyChanged("BoxIndex")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every workspace, including unknown indices, allows leaving except Defaults, whose answer
    ''' comes from the project's defaults DoCheckModified.
    ''' </summary>
    Public Function CanNavigateAwayFromWorkspace(ByVal nWorkspaceIndex As Integer) As Boolean
        Select Case nWorkspaceIndex
            Case WS_PROJECTS
                Return True
            Case WS_DEFAULTS
                Return gCurrentProject.Defaults.DoCheckModified()
            Case WS_GRD
                Return True
            Case WS_TU
                Return True
            Case WS_SILENCER
                Return True
            Case WS_TOOLS
                Return True
            Case WS_SCHEDULE
                Return True
            Case WS_HELP
                Return True
            Case Else
                Return True
        End Select
    End Function

    'Navigation functions
    Public Sub ShowProjectsScreen()
        ' The schedule flag is cleared before the check, so it is cleared even if navigation is
        ' refused.
        bScheduleMenuSelected = False
        If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
            WorkspaceIndex = WS_PROJECTS
            BoxIndex = BI_PROJECTS

        End If
    End Sub


    Public Sub ShowDefaultsScreen(ByVal state As Object)
        bScheduleMenuSelected = False
        If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
            WorkspaceIndex = WS_DEFAULTS
            BoxIndex = BI_DEFAULTS
        End If
    End Sub

    Public Function CanShowDefaultScreen(ByVal state As Object) As Boolean
        'Can only show the default screen if a project has been selected.
        If gCurrentProject Is Nothing OrElse gCurrentProject.ProjectID = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub ShowGRScreen()
        bScheduleMenuSelected = False
        If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
            ' The filter and schedule-tab messages go out before the indices change, so their
            ' receivers are updated before the view is notified.
            Messenger.Default.Send(Of FilterModelComboMessage)(New FilterModelComboMessage("GR"))
            Messenger.Default.Send(Of SelectScheduleTabMessage)(New SelectScheduleTabMessage(1))
            WorkspaceIndex = WS_GRD
            BoxIndex = BI_GRD
        End If
    End Sub

    Public Function CanShowGRScreen(ByVal state As Object) As Boolean
        'No point showing the GR screen if we don't have a project or if we are in the metric map.
        If gCurrentProject Is Nothing OrElse gCurrentProject.ProjectID = 0 Then
            Return False
        ElseIf gCurrentProject.Defaults.IsMetric = True Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub ShowDiffusersScreen()
        bScheduleMenuSelected = False
        If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
            Messenger.Default.Send(Of FilterModelComboMessage)(New FilterModelComboMessage("DF"))
            Messenger.Default.Send(Of SelectScheduleTabMessage)(New SelectScheduleTabMessage(1))
            ' Same workspace as grilles; schedule tab 1 is shared with grilles, while TU uses tab
            ' 0 and silencers tab 2.
            WorkspaceIndex = WS_GRD
            BoxIndex = BI_DIFFUSER
        End If
    End Sub

    Public Function CanShowDiffusersScreen(ByVal state As Object) As Boolean
        'No point showing the diffusers screen if we don't have a project or if we are in the metric map.
        If gCurrentProject Is Nothing OrElse gCurrentProject.ProjectID = 0 Then
            Return False
        ElseIf gCurrentProject.Defaults.IsMetric = True Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub ShowTUScreen()
        bScheduleMenuSelected = False
        If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
            ' No model filter is sent for TU, unlike the grille and diffuser screens.
            Messenger.Default.Send(Of SelectScheduleTabMessage)(New SelectScheduleTabMessage(0))
            WorkspaceIndex = WS_TU
            BoxIndex = BI_TU
        End If
    End Sub

    Public Function CanShowTUScreen(ByVal state As Object) As Boolean
        'No point showing the TU screen if we don't have a project.
        If gCurrentProject Is Nothing OrElse gCurrentProject.ProjectID = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub ShowSilencerScreen()
        bScheduleMenuSelected = False
        If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
            Messenger.Default.Send(Of SelectScheduleTabMessage)(New SelectScheduleTabMessage(2))
            WorkspaceIndex = WS_SILENCER
            BoxIndex = BI_SILENCER
        End If
    End Sub

    Public Function CanShowSilencerScreen(ByVal state As Object) As Boolean
        'No point showing the silencer screen if we don't have a project or if we are in the metric map.
        If gCurrentProject Is Nothing OrElse gCurrentProject.ProjectID = 0 Then
            Return False
        ElseIf gCurrentProject.Defaults.IsMetric = True Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Acts as a toggle. Pressing it outside the schedule remembers the current workspace and
    ''' button, then opens the schedule. Pressing it while on the schedule restores them.
    ''' </summary>
    Public Sub ShowScheduleScreen()
        'Can show the schedule screen only if we have a valid project.
        Static nPreviousWorkspace As Integer = 0
        Static nPreviousBox As Integer = 0
        ' The static locals live across calls for this instance. For example, from TU (workspace
        ' 3, button 4), pressing Schedule stores 3 and 4 and shows 6 and 7; pressing it again
        ' returns to 3 and 4. If WorkspaceIndex is already 6 before any save, the restore goes to
        ' 0 and 0.
        If WorkspaceIndex = WS_SCHEDULE Then
            If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
                WorkspaceIndex = nPreviousWorkspace
                BoxIndex = nPreviousBox
            End If
        Else
            ' The saved values are taken only when leaving another screen for the schedule;
            ' leaving the schedule through another button leaves the saved pair unchanged.
            If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
                nPreviousWorkspace = WorkspaceIndex
                nPreviousBox = BoxIndex
                WorkspaceIndex = WS_SCHEDULE
                BoxIndex = BI_SCHEDULE
                bScheduleMenuSelected = True
            End If

        End If
    End Sub

    Public Function CanShowScheduleScreen(ByVal state As Object) As Boolean
        'No point showing the schedule screen if we don't have a value project.
        If gCurrentProject Is Nothing OrElse gCurrentProject.ProjectID = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub ShowToolsScreen()
        bScheduleMenuSelected = False
        If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
            WorkspaceIndex = WS_TOOLS
            BoxIndex = BI_TOOLS
        End If
    End Sub

    ''' <summary>
    ''' Tools and Help are enabled without a project, unlike every other workspace except Projects,
    ''' whose command has no gate.
    ''' </summary>
    Public Function CanShowToolsScreen(ByVal state As Object) As Boolean
        Return True
    End Function

    Public Sub ShowHelpScreen()
        bScheduleMenuSelected = False
        If CanNavigateAwayFromWorkspace(WorkspaceIndex) Then
            WorkspaceIndex = WS_HELP
            BoxIndex = BI_HELP
        End If
    End Sub

    Public Function CanShowHelpScreen(ByVal state As Object) As Boolean
        Return True
    End Function

End Class
