Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports GalaSoft.MvvmLight.Messaging



''' <summary>
''' Main shell. It builds the four product menus from the model table and rebuilds them whenever a
''' FilterProductMenu message arrives. It saves defaults and projects on close.
''' </summary>
Public Class MainWindow

#Region "MainWindow"
    ''' <summary>
    ''' Both HandleAppClosing calls run before Shutdown so their writes finish before the
    ''' application ends.
    ''' </summary>
    Private Sub MainWindow_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'CLEAN UP STUFF - DELETE ANY JUNK
        'PERFORM WRITES / SAVES IF NECESSARY
        MyDefaultsUC.HandleAppClosing()

        MyProjectsUC.HandleAppClosing()
        'FINALLY, SHUT EVERYTHING DOWN
        System.Windows.Application.Current.Shutdown()
    End Sub

    Private Sub MainWindow_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded


        Title = "WelveVia " & GetVersionText()  'Global function

        'Get the Schedule Usercontrol
        ScheduleUC = New ucSchedule

        'BUILD CONFIG FILE with everything blank
        Call SetDefaultRegistryKeys()

        'check for update
        If UpdateManager.CheckAndPerformUpdate("WelveVia", CurrentUpdateVersion, "Software\DaldavanTechnology\Specifier\WelveVia", False) = True Then
            ' When the update check returns True the process exits here, so menus, managers and
            ' the message registration below are never set up.
            Environment.Exit(0)
            End
        End If


        'INITIAL LOAD OF MENU
        LoadMenus(New FilterProductMenu(gCurrentProject))


        'pass a ref to the projects list on this card to ourself
        ProjectsUC = MyProjectsUC

        'create export manger
        MyExportManager = New FloIEManager

        MyPartNumberValidator = New PartNumberValidator
        MyConfigMaker = New ConfigStringMaker


        'Register our event(s)
        If (Not DesignerProperties.GetIsInDesignMode(Me)) Then
            ' Only at run time: any FilterProductMenu sent later rebuilds every menu through
            ' LoadMenus.
            Messenger.Default.Register(Of FilterProductMenu)(Me, AddressOf LoadMenus)
        End If


    End Sub


#End Region


    ''' <summary>
    ''' The schedule workspace shows the one shared schedule, taken back from the selection screen
    ''' that held it last.
    ''' </summary>
    Private Sub WorkspaceTabControl_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If e.OriginalSource IsNot WorkspaceTabControl OrElse WorkspaceTabControl.SelectedItem IsNot ScheduleWorkspace OrElse ScheduleUC Is Nothing Then Return
        If ScheduleUC.Parent IsNot Nothing Then CType(ScheduleUC.Parent, ContentControl).Content = Nothing
        ScheduleUC.LoadedInSelectionScreen = False
        ScheduleWorkspace.Content = ScheduleUC
    End Sub

#Region "Menu Cleanup"

    ''' <summary>
    ''' Each menu keeps its first (family) item from the XAML and only loses that item's children,
    ''' so LoadMenus refills under the same header.
    ''' </summary>
    Public Sub ClearMenus()
        RemoveAllExceptFirstMenuItem(TUMenu)
        RemoveAllExceptFirstMenuItem(DiffuserMenu)
        RemoveAllExceptFirstMenuItem(GRDMenu)
        RemoveAllExceptFirstMenuItem(SilencerMenu)
    End Sub

    Private Sub RemoveAllExceptFirstMenuItem(clsMenu As Menu)
        'AT LEAST ONE ITEM ON MENU
        If clsMenu.Items.Count > 0 Then
            Dim miProductFamily As MenuItem = clsMenu.Items(0)
            'NOW REMOVE ALL SUBITEMS ON THE PRODUCTFAMILY MENU ITEM
            If miProductFamily.Items.Count > 0 Then
                ' Removing from the last index down keeps the remaining lower indexes valid during
                ' the loop.
                For idx = miProductFamily.Items.Count - 1 To 0 Step -1
                    miProductFamily.Items.RemoveAt(idx)
                Next
            End If
        End If
    End Sub


#End Region

#Region "Menu Building"
    ''' <summary>
    ''' Full rebuild: the model manager is reinitialized, all four menus are cleared, then each
    ''' family item is refilled from ModelTreeJoin.
    ''' </summary>
    Public Sub LoadMenus(o As FilterProductMenu)

        'JIC- Reset the whole world
        If Not MyModelManager Is Nothing Then
            MyModelManager.Initialize()
        End If

        ClearMenus()

        '***********************************TU*******************************************
        'TU MENU FAMILY ITEM
        If TUMenu.Items.Count > 0 Then
            LoadSubMenus(TUMenu.Items(0), "ATU", MyModelManager.ModelTreeJoin, "TU", o)
        End If
        '***********************************Diffuser*******************************************
        'DF MENU FAMILY ITEM
        If DiffuserMenu.Items.Count > 0 Then
            ' Diffusers use the GRD handler, so they open the same selection screen as grilles.
            LoadSubMenus(DiffuserMenu.Items(0), "DF", MyModelManager.ModelTreeJoin, "GRD", o)
        End If
        '***********************************GRD*******************************************
        'GRATES
        If GRDMenu.Items.Count > 0 Then
            LoadSubMenus(GRDMenu.Items(0), "GR", MyModelManager.ModelTreeJoin, "GRD", o)
        End If
        '***********************************Silencer*******************************************
        'SILENCER
        If SilencerMenu.Items.Count > 0 Then
            LoadSubMenus(SilencerMenu.Items(0), "SL", MyModelManager.ModelTreeJoin, "SL", o)
        End If
    End Sub

    ''' <summary>
    ''' Recursive. It adds the rows whose ParentCode equals parentCode in [Order] sequence, then
    ''' recurses with each row's MenuCode as the next parentCode. ParentCode/MenuCode links must not
    ''' form a loop, or the recursion never ends.
    ''' </summary>
    Public Sub LoadSubMenus(mi As MenuItem, parentCode As String, dt As DataTable, sModelHandler As String, filter As FilterProductMenu)
        Dim rows(-1) As DataRow
        ' sort the rows by the Order column
        Dim sortExpression As String = "[Order] ASC"
        Dim fMetricOK As Boolean = False

        'START WITH ALL SUBMENUS OF PARENT
        Dim sSelect As String = "ParentCode='" & Replace(parentCode, "'", "''") & "'"

        'FILTER BY PRODUCT TYPE - anything in the 2nd filter applies to all filters
        If Not String.IsNullOrEmpty(filter.ProductType) Then
            ' A row with an empty or null Filter2 matches every product type; otherwise Filter2
            ' must equal ProductType exactly. With type X, the rows with Filter2 "X", "" or NULL
            ' are kept.
            sSelect = sSelect & " AND ([Filter2] = '" & filter.ProductType.Replace("'", "''") & "' OR [Filter2] IS NULL OR [Filter2] = '' )"
        End If

        If filter.IsMetric = True Then fMetricOK = True
        ' A bad expression or missing column leaves rows as the empty array, so this level just
        ' gets no items.
        Try
            rows = dt.Select(sSelect, sortExpression)
        Catch ex As Exception
            'NADA
        End Try

        Dim rowItem As DataRow
        '********************************** LEVEL 1 **********************************************
        ' iterate over the menu item rows and add them to the menu
        For Each rowItem In rows
            ' create a new menu item and set its header text
            Dim newItem As New MenuItem()
            newItem.Header = SafeGet(rowItem("MenuText"), "")

            'deal with disabled ones
            If SafeGet(rowItem("ModelFamily"), "") = "DISABLED" Then
                newItem.IsEnabled = False
                mi.Items.Add(newItem)
                LoadSubMenus(newItem, SafeGet(rowItem("MenuCode"), ""), dt, sModelHandler, filter)
            Else
                ' Rows with a ModelFamily are selectable models. Rows without one are plain
                ' headers with no Tag or handler, and they are never metric-filtered.
                If SafeGet(rowItem("ModelFamily"), "") <> String.Empty Then

                    Dim SubRowOK As Boolean = True
                    'DETAILED FILTERING OF ITEMS
                    '=======================================================================
                    ' NOW APPLY SMALLER SUBFILTERS BASED ON ROW TYPE
                    '=======================================================================

                    'If we need only metric stuff, skip adding items that are not metric
                    If fMetricOK = True Then
                        ' A non-metric model row is dropped together with its whole subtree,
                        ' because the recursion below is skipped too.
                        If Not SafeGetBln(rowItem("IsMetric"), False) Then SubRowOK = False
                    End If


                    If SubRowOK = True Then
                        '************************************* LEAF    *******************************************
                        'Create Selection Data carrier class for this item
                        '========================================================================================
                        Dim oItem As New ModelMetadata
                        oItem.ProductClass = SafeGet(rowItem("Filter1"), "")
                        oItem.ModelFamily = SafeGet(rowItem("ModelFamily"), "")
                        oItem.ZenrodorModel = SafeGet(rowItem("ZenrodorModelCode"), "")
                        oItem.FloModel = SafeGet(rowItem("FloModelCode"), "")
                        ' The whole row is kept so selection screens can read columns beyond these
                        ' four.
                        oItem.Row = rowItem 'pass entire row in if we need all the data

                        newItem.Tag = oItem

                        'Create different handlers so that menu items are pointed at the right one on click
                        '================================================================================================
                        If sModelHandler = "TU" Then
                            AddHandler newItem.Click, AddressOf HandleMenuClickedTU
                        ElseIf sModelHandler = "GRD" Then
                            AddHandler newItem.Click, AddressOf HandleMenuClickedGRD
                        ElseIf sModelHandler = "SL" Then
                            AddHandler newItem.Click, AddressOf HandleMenuClickedSL

                        End If


                        ' finally, add the menu item to the parent menu and stuff recurvise
                        mi.Items.Add(newItem)

                        'THIS HAS TO BE CALLED WITHIN NON-TERMINAL IN ORDER TO SKIP OVER TERMINAL NODES
                        LoadSubMenus(newItem, SafeGet(rowItem("MenuCode"), ""), dt, sModelHandler, filter)
                    End If
                    'end small filtering container

                Else
                    ' finally, add the menu item to the parent menu and stuff recurvise
                    mi.Items.Add(newItem)

                    'THIS HAS TO BE CALLED WITHIN NON-TERMINAL IN ORDER TO SKIP OVER TERMINAL NODES
                    LoadSubMenus(newItem, SafeGet(rowItem("MenuCode"), ""), dt, sModelHandler, filter)
                End If
            End If


        Next

    End Sub

#End Region

#Region "Menu Actions"
    Public Sub HandleMenuClickedGRD(sender As Object, e As EventArgs)
        ' Late-bound Tag: these handlers are only attached to items whose Tag was set to
        ' ModelMetadata.
        Dim oModel As ModelMetadata = sender.Tag

        'SEND REQUEST TO ENSURE SHOWING THE UC
        Call Messenger.Default.Send(New ShowScreenGRDMessage(oModel))
        If TypeOf e Is RoutedEventArgs Then DirectCast(e, RoutedEventArgs).Handled = True

    End Sub

    Public Sub HandleMenuClickedTU(sender As Object, e As EventArgs)
        Dim oModel As ModelMetadata = sender.Tag

        'SEND REQUEST TO ENSURE SHOWING THE UC
        Call Messenger.Default.Send(New ShowScreenTUMessage(oModel))
        If TypeOf e Is RoutedEventArgs Then DirectCast(e, RoutedEventArgs).Handled = True

    End Sub


    Public Sub HandleMenuClickedSL(sender As Object, e As EventArgs)
        Dim oModel As ModelMetadata = sender.Tag

        'SEND REQUEST TO ENSURE SHOWING THE UC
        Call Messenger.Default.Send(New ShowScreenSLMessage(oModel))
        If TypeOf e Is RoutedEventArgs Then DirectCast(e, RoutedEventArgs).Handled = True

    End Sub

#End Region

#Region "Move Pop Up Submenus"
    'NOTE:  THIS IS LESS EXPENSIVE (LOWER TPITA OVERHEAD) THEN, OVERLAY -> BUTTON CLICK KLUDGE FOR NOW.  WE
    'MAY INSTEAD DO SOMETHING MORE ELEGANT IN DRY RUN RELEASE FOR 1ST PROTOTYPE
    Private Sub Border_IsMouseDirectlyOverChangedGR(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs)
        ' Hovering opens the family drop-down on the invisible menu laid over the button. The
        ' event fires on both entering and leaving, and either one opens it. A disabled button
        ' suppresses this.
        If btnViewGRD.IsEnabled = True Then
            GRDMenu.Items(0).IsSubmenuOpen = True
        End If
    End Sub

    Private Sub Border_IsMouseDirectlyOverChangedDiffuser(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs)
        If btnViewDiffusers.IsEnabled = True Then
            DiffuserMenu.Items(0).IsSubmenuOpen = True
        End If
    End Sub

    Private Sub Border_IsMouseDirectlyOverChangedTU(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs)
        If btnViewTU.IsEnabled = True Then
            TUMenu.Items(0).IsSubmenuOpen = True
        End If
    End Sub

    Private Sub Border_IsMouseDirectlyOverChangedSilencer(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs)
        If btnViewSilencer.IsEnabled = True Then
            SilencerMenu.Items(0).IsSubmenuOpen = True
        End If
    End Sub


    Public Sub RegisterMenuEvents()
        '********************* grd Edits  ***********************************
        RegisterAllEvents(GetType(Menu), GRDMenu)
        RegisterAllEvents(GetType(Border), GRDBorder)

    End Sub

    Public Sub RegisterAllEvents(type As Type, target As FrameworkElement)
        Dim events() As RoutedEvent = EventManager.GetRoutedEvents
        For Each e As RoutedEvent In events
            EventManager.RegisterClassHandler(type, e, New RoutedEventHandler(
            Sub(sender As Object, args As RoutedEventArgs)
                Dim source As Object = sender
            End Sub))
        Next
    End Sub


#End Region


End Class
