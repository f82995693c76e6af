' Drives the schedule screen: it loads the view formats for the TU, GRD and SL line-item schedules
' and for auto-calculation results, binds them and their line-item grids to CollectionViewSources,
' and reloads a grid from its master-schedule table when its format changes or an update message
' arrives through the MVVM Light messenger. Choosing a format broadcasts
' SelectScheduleViewMessage, loads the grid with that format's FieldList and saves the choice to
' the current project. ReloadScheduleFormat must build the format views before any grid loads,
' because each load reads its column list from the current format. Export, order-file and
' line-item actions find the shown grid through Globals.gSelectedScheduleTab.
Imports System.Data.OleDb
Imports GalaSoft.MvvmLight.Messaging
Imports SpreadsheetGear
Imports System.Windows
Imports System.Windows.Data

Public Class ScheduleViewModel
    Inherits ViewModelBase
    Implements IMessageReceiver

    ''' <summary>
    ''' Cache of FloModel to DefaultCalcViewID rows from the ModelFields table.
    ''' GetDefaultResultsView fills it the first time it gets results and reuses it afterwards; it
    ''' is queried again only while it holds no rows.
    ''' </summary>
    Private DefaultAutoViewsTable As DataTable

#Region "Class Variables"

    ''' <summary>
    ''' Backing field for ExportImportEnabled; the constructor sets it to True and its setter raises
    ''' no change notification.
    ''' </summary>
    Private _ExportImportEnabled As Boolean


    ''' <summary>
    ''' The full list of import and export formats from FloIEManager; ExportOutputsTable and
    ''' ImportInputsTable are both filtered views of it by DirectionName.
    ''' </summary>
    Protected m_IEOutputTable As DataTable
    Protected m_SelectedExportType As String
    Protected m_SelectedImportType As String
    ''' <summary>
    ''' Column order per schedule type (TU, GRD, SL), stored by GetOrderedScheduleDataSet from each
    ''' ExportToExcelMessage and read back by GetOrderedScheduleTable when the export table's
    ''' columns are reordered.
    ''' </summary>
    Protected GridColumnsDict As New Dictionary(Of String, String())

#End Region
#Region "Constructors"
    ''' <summary>
    ''' The order of steps matters: commands and message handlers exist before ReloadScheduleFormat
    ''' runs, because that reload sends SelectScheduleViewMessage and ManageViewsUpdateMessage and
    ''' expects this instance to answer the first one. Preferences load last, and CanExportSchedule
    ''' starts False so a broadcast ExportToExcelMessage is ignored until the view's export button
    ''' sets it.
    ''' </summary>
    Public Sub New()

        Dim bFormatexists As Boolean
        Dim bLineItemExists As Boolean

        ' RelayCommand properties raise no change notification, so they have to be assigned here
        ' before the view binds to them.
        RegisterCommandHandlers()
        RegisterMessageHandlers()
        Me.ExportAllItems = True
        Me.ExportImportEnabled = True
        Me.ProcessMultipleLI = False

        ' Assigning through the property raises change notifications for both ExportOutputsTable
        ' and ImportInputsTable, so both filtered lists refresh.
        Me.IEOutputsTable = FloIEManager.GetOutputTypesTable()

        ' Builds the four format lists and loads the TU, GRD and SL grids; the format-selection
        ' handlers called inside it send SelectScheduleViewMessage, which reaches
        ' SelectNewScheduleView only because RegisterMessageHandlers has already run.
        ReloadScheduleFormat()

        ' Each property setter used while loading writes its value straight back to the user
        ' preferences, so corrected values (such as a replacement save folder) are stored as well.
        LoadPropertiesFromUserPreferences()

        ' Seeds one entry per schedule type with no column order; GetOrderedScheduleDataSet
        ' overwrites the matching entry on each export.
        GridColumnsDict.Add("TU", Nothing)
        GridColumnsDict.Add("GRD", Nothing)
        GridColumnsDict.Add("SL", Nothing)
        ' Only the export button of this instance's view sets this flag, and ExportSchedule clears
        ' it after each export.
        CanExportSchedule = False
    End Sub

#End Region

#Region "Command Handlers"
    ''' <summary>
    ''' Each command wraps a parameterless method of this class; the command names match the buttons
    ''' and actions of the schedule view that binds to them.
    ''' </summary>
    Private Sub RegisterCommandHandlers() Implements IMessageReceiver.RegisterCommandHandlers


        ManageViewsCommand = New RelayCommand(AddressOf ManageViews)
        DeleteSelectedCommand = New RelayCommand(AddressOf DeleteSelected)
        BrowseLogoCommand = New RelayCommand(AddressOf BrowseForUserLogo)
        BrowseSaveLocationCommand = New RelayCommand(AddressOf BrowseForSaveLocation)
        ExportToZenrodorCommand = New RelayCommand(AddressOf ExportToZenrodor)
        ImportFromZenrodorCommand = New RelayCommand(AddressOf ImportFromZenrodor)

        CalculateLineItemCommand = New RelayCommand(AddressOf CalculateLineItem)
        SaveLineItemCommand = New RelayCommand(AddressOf SaveLineItem)
        CalcSaveLICommand = New RelayCommand(AddressOf CalcSaveLineItem)
        SaveAutoResultsCommand = New RelayCommand(AddressOf SaveSelectedAutoResults)

        ShowAutoChartCommand = New RelayCommand(AddressOf HandleShowAutoChart)
    End Sub
#End Region

#Region "Messaging Handlers"
    ''' <summary>
    ''' Unregistering each handler before registering it again means a repeated call leaves one
    ''' registration per message type instead of stacking duplicates. Messenger.Default is
    ''' process-wide, so these messages reach every registered ScheduleViewModel, which is why
    ''' ExportSchedule has its own guard flag. Handlers with no parameter, such as LoadTUSchedule,
    ''' are accepted through VB's relaxed delegate conversion and ignore the message contents.
    ''' </summary>
    Private Sub RegisterMessageHandlers() Implements IMessageReceiver.RegisterMessageHandlers

        Messenger.Default.Unregister(Of TUScheduleUpdateMessage)(Me, AddressOf LoadTUSchedule)
        Messenger.Default.Unregister(Of GRDScheduleUpdateMessage)(Me, AddressOf LoadGRDSchedule)
        Messenger.Default.Unregister(Of SLScheduleUpdateMessage)(Me, AddressOf LoadSLSchedule)
        Messenger.Default.Unregister(Of ResultsGridUpdateMessage)(Me, AddressOf HandleLoadCalcResultsSchedule)
        Messenger.Default.Unregister(Of ScheduleViewUpdateMessage)(Me, AddressOf ReloadScheduleFormat)
        Messenger.Default.Unregister(Of SelectScheduleTabMessage)(Me, AddressOf SelectNewScheduleTab)
        Messenger.Default.Unregister(Of SelectScheduleViewMessage)(Me, AddressOf SelectNewScheduleView)
        Messenger.Default.Unregister(Of ExportToExcelMessage)(Me, AddressOf ExportSchedule)

        Messenger.Default.Register(Of TUScheduleUpdateMessage)(Me, AddressOf LoadTUSchedule)
        Messenger.Default.Register(Of GRDScheduleUpdateMessage)(Me, AddressOf LoadGRDSchedule)
        Messenger.Default.Register(Of SLScheduleUpdateMessage)(Me, AddressOf LoadSLSchedule)
        Messenger.Default.Register(Of ResultsGridUpdateMessage)(Me, AddressOf HandleLoadCalcResultsSchedule)
        Messenger.Default.Register(Of ScheduleViewUpdateMessage)(Me, AddressOf ReloadScheduleFormat)
        Messenger.Default.Register(Of SelectScheduleTabMessage)(Me, AddressOf SelectNewScheduleTab)
        Messenger.Default.Register(Of SelectScheduleViewMessage)(Me, AddressOf SelectNewScheduleView)
        Messenger.Default.Register(Of ExportToExcelMessage)(Me, AddressOf ExportSchedule)

    End Sub

    ''' <summary>
    ''' Reads the output type, save folder, logo file, logo flag and auto-open flag from the user
    ''' preferences, replaces paths that no longer exist, and assigns each through its property,
    ''' which stores it again.
    ''' </summary>
    Public Sub LoadPropertiesFromUserPreferences()
        Dim bInclude As Boolean
        Dim sFileLocation As String = ""

        ' A missing or unreadable preference gives Excel output: IsCSV falls back to False and
        ' IsExcel is set to its inverse.
        Me.IsCSV = Globals.SafeGetBln(Globals.gUserPreferences.GetPreference("ScheduleOutputCSV"), False)
        Me.IsExcel = Not IsCSV

        '' SaveFileLocation
        sFileLocation = Globals.SafeGet(Globals.gUserPreferences.GetPreference("SaveFileLocation"), "")

        '' if SaveFileLocation is none existent, use exports directory
        Try
            ' An empty or vanished folder falls back to the export folder; any exception from
            ' these checks is swallowed and the preference value is kept as read.
            If String.IsNullOrEmpty(sFileLocation) OrElse IO.Directory.Exists(sFileLocation) = False Then
                sFileLocation = Globals.GetExportFolderPath()
            End If
        Catch ex As Exception

        End Try
        ' The setter persists the value, so a fallback folder chosen above becomes the new stored
        ' preference.
        Me.SaveFileLocation = sFileLocation

        '' LogoLocation
        sFileLocation = Globals.SafeGet(Globals.gUserPreferences.GetPreference("LogoLocation"), "")
        ' A logo path whose file is gone is cleared rather than kept, so the exporter gets an
        ' empty path instead of a missing file.
        If IO.File.Exists(sFileLocation) = False Then
            sFileLocation = String.Empty
        End If
        Me.LogoLocation = sFileLocation

        '' IncludeLogo
        sFileLocation = Globals.SafeGet(Globals.gUserPreferences.GetPreference("ScheduleIncludeLogo"), "")
        ' When the preference is absent the setter is not called and IncludeLogo keeps its default
        ' of False.
        If sFileLocation <> "" Then
            Me.IncludeLogo = Globals.SafeGetBln(sFileLocation, False)
        End If

        ' Visibility is computed from the same preference text, so it is set even when the
        ' preference was absent and the IncludeLogo setter did not run; in CSV mode it keeps its
        ' Collapsed default.
        If Me.IsExcel = True Then
            _IncludeLogoVisible = If(Globals.SafeGetBln(sFileLocation, False), Visibility.Visible, Visibility.Collapsed)
            RaisePropertyChanged("IncludeLogoVisible")
        End If

        '' Auto open
        Me.AutoOpenFile = Globals.SafeGetBln(Globals.SafeGet(Globals.gUserPreferences.GetPreference("AutoOpenSchedule"), ""), False)

        ' An empty property name tells WPF bindings that all properties of this object changed, so
        ' every bound field on the view refreshes at once.
        RaisePropertyChanged("")
    End Sub
#End Region

#Region "View Processing"

    ''' <summary>
    ''' For each of TU, GRD and SL, one DataSet is filled from systemdefinedschedules in the program
    ''' database and then from userdefinedschedules in the project database; both fills land in the
    ''' same default table, so system and user formats sit in one list. Invalid formats are dropped,
    ''' the list is sorted by ORDER, the format the project saved is made current, and the grid is
    ''' loaded. Results formats come from the system table alone. Field metadata is rebuilt and the
    ''' manage-views window is told about the new sources.
    ''' </summary>
    Public Sub ReloadScheduleFormat()
        ' Whatever the steps below do to Globals.gSelectedScheduleTab is undone at the end of the
        ' method.
        Dim iSelectedScheduleTab As Integer = Globals.gSelectedScheduleTab

        '' clear out any invalid views (stored in DB) when loading the ViewModel or at any time the views may become invalid.  Does not recur when we call ReloadScheduleFormat as deleting the row is complete. Row deleted from DB so LogoutErrors due to invalid fieldlist are fixed
        RemoveInvalidUserDefinedViewsFromDB()

        ' The connections are not opened here; OleDbDataAdapter.Fill opens a closed connection
        ' itself and closes it again when done.
        Dim programConnection As New OleDbConnection
        Dim projectConnection As New OleDbConnection
        programConnection.ConnectionString = My.Settings.ProgramDataConnectionString
        projectConnection.ConnectionString = My.Settings.UserDataConnectionString

        'Retrieves TU schedule and format from database
        Dim adt1 As New OleDbDataAdapter("SELECT [ID],[ORDER],ScheduleType,ScheduleName,ScheduleDescription,FieldList,UserDefined FROM systemdefinedschedules WHERE ScheduleType='TU'", programConnection)
        Dim adt2 As New OleDbDataAdapter("SELECT [ID],[ORDER],ScheduleType,ScheduleName,ScheduleDescription,FieldList,UserDefined FROM userdefinedschedules WHERE ScheduleType='TU'", projectConnection)

        m_TUScheduleFormatsDataset = New DataSet
        ' System formats are filled first and user formats appended; IDs from the two tables can
        ' repeat, which is why IsIdenticalScheduleView also compares UserDefined.
        adt1.Fill(m_TUScheduleFormatsDataset)
        adt2.Fill(m_TUScheduleFormatsDataset)
        ' This only marks rows Deleted in memory; invalid user-defined rows were already removed
        ' from the database by RemoveInvalidUserDefinedViewsFromDB.
        RemoveInvalidViewsFromTable(m_TUScheduleFormatsDataset, True)
        Me.TUScheduleFormatsViewSource = New CollectionViewSource
        ' The view binds to the table FilterAndCopyToTable returns for the sort "Order ASC" with
        ' no filter, so the formats appear in ORDER sequence.
        Me.TUScheduleFormatsViewSource.Source = Globals.FilterAndCopyToTable(m_TUScheduleFormatsDataset.Tables(0), "", "", "Order ASC", False)

        ' The project's saved TU view is made current before the CurrentChanged handler is
        ' attached, so moving the position here does not trigger a grid load; the load happens
        ' once through the direct call below.
        SelectScheduleView(Globals.gCurrentProject.GetCurrentScheduleViewRow("TU"))

        AddHandler Me.TUScheduleFormatsViewSource.View.CurrentChanged, AddressOf TU_ScheduleFormat_Selected
        ' Called directly with no sender because attaching the handler raises nothing for the
        ' format that is already current; this loads the TU grid and creates TUScheduleViewSource,
        ' which the next line needs.
        TU_ScheduleFormat_Selected(Nothing, Nothing)
        AddHandler Me.TUScheduleViewSource.View.CurrentChanged, AddressOf TU_LineItem_Selected

        RaisePropertyChanged("TUScheduleDataTable")
        RaisePropertyChanged("TUScheduleFormatsViewSource")


        'Retrieves GRD schedule and format from database
        Dim adt3 As New OleDbDataAdapter("SELECT [ID],[ORDER],ScheduleType,ScheduleName,ScheduleDescription,FieldList,UserDefined FROM systemdefinedschedules WHERE ScheduleType='GRD'", programConnection)
        ' adt2 is reused for the user-defined GRD formats; its earlier TU query has already been
        ' filled.
        adt2 = New OleDbDataAdapter("SELECT [ID],[ORDER],ScheduleType,ScheduleName,ScheduleDescription,FieldList,UserDefined FROM userdefinedschedules WHERE ScheduleType='GRD'", projectConnection)

        m_GRDScheduleFormatsDataset = New DataSet
        adt3.Fill(m_GRDScheduleFormatsDataset)
        adt2.Fill(m_GRDScheduleFormatsDataset)
        RemoveInvalidViewsFromTable(m_GRDScheduleFormatsDataset, True)
        Me.GRDScheduleFormatsViewSource = New CollectionViewSource
        Me.GRDScheduleFormatsViewSource.Source = Globals.FilterAndCopyToTable(m_GRDScheduleFormatsDataset.Tables(0), "", "", "Order ASC", False)

        ' As for TU: restore the saved GRD view, then attach the handler and load the grid.
        SelectScheduleView(Globals.gCurrentProject.GetCurrentScheduleViewRow("GRD"))

        AddHandler Me.GRDScheduleFormatsViewSource.View.CurrentChanged, AddressOf GRD_ScheduleFormat_Selected
        GRD_ScheduleFormat_Selected(Nothing, Nothing)
        AddHandler Me.GRDScheduleViewSource.View.CurrentChanged, AddressOf GRD_LineItem_Selected

        RaisePropertyChanged("GRDScheduleDataTable")
        RaisePropertyChanged("GRDScheduleFormatsViewSource")


        'Retrieves SL schedule and format from database
        Dim adt4 As New OleDbDataAdapter("SELECT [ID],[ORDER],ScheduleType,ScheduleName,ScheduleDescription,FieldList,UserDefined FROM systemdefinedschedules WHERE ScheduleType='SL'", programConnection)
        ' Same pattern for SL, again reusing adt2 for the project database query.
        adt2 = New OleDbDataAdapter("SELECT [ID],[ORDER],ScheduleType,ScheduleName,ScheduleDescription,FieldList,UserDefined FROM userdefinedschedules WHERE ScheduleType='SL'", projectConnection)

        m_SLScheduleFormatsDataset = New DataSet
        adt4.Fill(m_SLScheduleFormatsDataset)
        adt2.Fill(m_SLScheduleFormatsDataset)
        RemoveInvalidViewsFromTable(m_SLScheduleFormatsDataset, True)
        Me.SLScheduleFormatsViewSource = New CollectionViewSource
        Me.SLScheduleFormatsViewSource.Source = Globals.FilterAndCopyToTable(m_SLScheduleFormatsDataset.Tables(0), "", "", "Order ASC", False)

        ' As for TU: restore the saved SL view, then attach the handler and load the grid.
        SelectScheduleView(Globals.gCurrentProject.GetCurrentScheduleViewRow("SL"))

        AddHandler Me.SLScheduleFormatsViewSource.View.CurrentChanged, AddressOf SL_ScheduleFormat_Selected
        SL_ScheduleFormat_Selected(Nothing, Nothing)
        AddHandler Me.SLScheduleViewSource.View.CurrentChanged, AddressOf SL_LineItem_Selected

        RaisePropertyChanged("SLScheduleDataTable")
        RaisePropertyChanged("SLScheduleFormatsViewSource")

        'Retrieves Calc Results schedule and format from database
        Dim adt5 As New OleDbDataAdapter("SELECT [ID],[ORDER],ScheduleType,ScheduleName,ScheduleDescription,FieldList,UserDefined FROM [systemdefinedschedules] WHERE ScheduleType ='AUTO'", programConnection)
        m_CalcResultsFormatsDataset = New DataSet
        adt5.Fill(m_CalcResultsFormatsDataset)
        RemoveInvalidViewsFromTable(m_CalcResultsFormatsDataset, True)
        Me.CalcResultsFormatsViewSource = New CollectionViewSource
        Me.CalcResultsFormatsViewSource.Source = Globals.FilterAndCopyToTable(m_CalcResultsFormatsDataset.Tables(0), "", "", "Order ASC", False)

        AddHandler Me.CalcResultsFormatsViewSource.View.CurrentChanged, AddressOf CalcResults_ScheduleFormat_Selected
        ' At construction CalcResultsDatatable is still Nothing, so this binds no results and the
        ' displayed-column list comes back empty.
        CalcResults_ScheduleFormat_Selected(Nothing, Nothing)

        RaisePropertyChanged("CalcResultsDataTable")
        RaisePropertyChanged("CalcResultsFormatsViewSource")
        programConnection.Close()
        projectConnection.Close()

        ' The field metadata (labels, units, conversions) is reloaded on every format reload and
        ' used by the export writers and the manage-views message.
        Dim fieldSelectionTableAdapter As New ScheduleFieldsDatasetTableAdapters.ScheduleFieldsTableAdapter
        Dim FieldSelectionDataset As New ScheduleFieldsDataset
        fieldSelectionTableAdapter.Fill(FieldSelectionDataset.ScheduleFields)
        Me.ScheduleMetaData = New ScheduleFieldMetaData(FieldSelectionDataset.ScheduleFields)

        ' Restores the tab index captured at the start of the method.
        Globals.gSelectedScheduleTab = iSelectedScheduleTab


        ' Passes the three rebuilt format sources with no schedule type and no model, since False
        ' asks for no selection change.
        UpdateSchedulesInManageWindow(False)

    End Sub


#Region "Managed Views.  These are all the methods for handling tabs and grids via views throughout the lifetime of Managed Schedules "

    ''' <summary>
    ''' Handles SelectScheduleViewMessage, which this class also sends from each format-selection
    ''' handler; in that case the row is already current, so SelectScheduleView finds it and does
    ''' not move the position again.
    ''' </summary>
    Private Sub SelectNewScheduleView(oMessage As SelectScheduleViewMessage)
        SelectScheduleView(oMessage.ViewRow)

    End Sub

    ''' <summary>
    ''' Interpret current collectionSource of the selected Tab as the SCheduleType (TU, GRD, SL, AUTO)
    ''' </summary>
    ''' <param name="collection">CollectionViewSource either TuScheduleFormatsViewSource, GRDSCheduleFormatsViewSource, SLScheduleFormatsViewSource, AUTOScheduleFormatsViewSource</param>
    ''' <returns>A view row object   </returns>
    Private Function GetCurrentViewRow(collection As CollectionViewSource) As DataRow
        ' Gives the DataRow behind the view's current item, or Nothing when IsValidViewSource
        ' rejects the source; CurrentItem is a DataRowView, reached late-bound through Row.
        Dim oCurrentView As DataRow = Nothing

        ''get the active view via the collection
        If UtilityFunctions.IsValidViewSource(collection, True) Then
            oCurrentView = collection.View.CurrentItem.Row
        End If
        Return oCurrentView
    End Function

    ''' <summary>
    ''' Chooses the format source from the row's ScheduleType (TU, GRD, SL or AUTO) and makes
    ''' current the valid row whose ID and UserDefined flag match; if no such row exists, it falls
    ''' back to the first valid row. Example: a saved user view with ID 5 that was dropped as
    ''' invalid leaves no match, so the first valid system format becomes current. A Nothing row, an
    ''' unknown type or a source not yet loaded leaves the selection unchanged. Row index i is used
    ''' as the view position, so the view lists rows in source order.
    ''' </summary>
    Private Sub SelectScheduleView(drView As DataRow)
        If drView IsNot Nothing Then

            Dim collection As CollectionViewSource = Nothing
            Dim sScheduleType As String = Globals.SafeGet(drView("ScheduleType"), "")
            Select Case sScheduleType
                Case "TU"
                    collection = TUScheduleFormatsViewSource
                Case "GRD"
                    collection = GRDScheduleFormatsViewSource
                Case "SL"
                    collection = SLScheduleFormatsViewSource
                Case "AUTO"
                    collection = CalcResultsFormatsViewSource
            End Select

            If collection IsNot Nothing AndAlso collection.Source IsNot Nothing Then

                Dim bFound As Boolean = False

                Dim drTemp As DataRow
                For i As Integer = 0 To collection.Source.Rows.Count - 1
                    drTemp = collection.Source.Rows(i)
                    If IsValidScheduleFormat(sScheduleType, drTemp) Then
                        If IsIdenticalScheduleView(drTemp, drView) Then
                            ' Moving only when the position differs avoids raising CurrentChanged,
                            ' which would reload the grid and broadcast SelectScheduleViewMessage
                            ' again.
                            If collection.View.CurrentPosition <> i Then
                                collection.View.MoveCurrentToPosition(i)
                            End If
                            bFound = True
                            Exit For
                        End If
                    End If
                Next i

                ' Fallback pass: the first valid format becomes current so the grid still has a
                ' column list to load.
                If bFound = False Then
                    For i As Integer = 0 To collection.Source.Rows.Count - 1
                        drTemp = collection.Source.Rows(i)
                        If IsValidScheduleFormat(sScheduleType, drTemp) Then
                            If collection.View.CurrentPosition <> i Then
                                collection.View.MoveCurrentToPosition(i)
                            End If
                            bFound = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Two format rows count as the same view only when both ID and UserDefined agree, because the
    ''' merged list holds rows from the system and user tables and an ID can appear once in each. A
    ''' null ID reads as 0 and a null flag as False.
    ''' </summary>
    Private Function IsIdenticalScheduleView(drView1 As DataRow, drView2 As DataRow) As Boolean
        If Globals.SafeGetInt(drView1.Item("ID"), 0) <> Globals.SafeGetInt(drView2.Item("ID"), 0) Then
            Return False
        End If

        If Globals.SafeGetBln(drView1.Item("UserDefined"), False) <> Globals.SafeGetBln(drView2.Item("UserDefined"), False) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Maps TabPage 0 to 3 onto the TU, GRD, SL and results tabs and switches only when the control
    ''' shows a different tab; with no schedule control, or any other index, nothing happens.
    ''' </summary>
    Private Sub SelectNewScheduleTab(msg As SelectScheduleTabMessage)
        Dim iNewTab As Integer = msg.TabPage
        Dim iCurrentTab As Integer = -1

        If SharedViews.ScheduleUC IsNot Nothing Then
            iCurrentTab = SharedViews.ScheduleUC.ScheduleTabControl.SelectedIndex

            If iNewTab = 0 AndAlso iCurrentTab <> 0 Then
                SharedViews.ScheduleUC.SetSelectedTabTU()
            ElseIf iNewTab = 1 AndAlso iCurrentTab <> 1 Then
                SharedViews.ScheduleUC.SetSelectedTabGRD()
            ElseIf iNewTab = 2 AndAlso iCurrentTab <> 2 Then
                SharedViews.ScheduleUC.SetSelectedTabSL()
            ElseIf iNewTab = 3 AndAlso iCurrentTab <> 3 Then
                SharedViews.ScheduleUC.SetSelectedTabResults()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The result depends on Globals.gSelectedScheduleTab, not on the argument: 0 or any negative
    ''' value gives "TU", 1 gives "GRD", 2 gives "SL", and anything else (such as the results tab,
    ''' 3) gives an empty string, which GetScheduleViewSource turns into Nothing.
    ''' </summary>
    Public Function ConvertViewIndexToName(iSelectedTab As Integer) As String
        Dim sType As String = ""
        If Globals.gSelectedScheduleTab <= 0 Then
            sType = "TU"
        ElseIf Globals.gSelectedScheduleTab = 1 Then
            sType = "GRD"
        ElseIf Globals.gSelectedScheduleTab = 2 Then
            sType = "SL"
        End If

        Return sType
    End Function

#End Region

    ''' <summary>
    ''' The manage-views content is created first, the update message with a selection change goes
    ''' out next, and ShowDialog blocks until the window closes. The height adds 40 to the content's
    ''' own Height.
    ''' </summary>
    Public Sub ManageViews()
        Dim oControl As New Window
        oControl.Title = "Create or Edit Views for Schedule"
        oControl.Content = New ucManageViews

        UpdateSchedulesInManageWindow(True)

        oControl.Height = oControl.Content.Height + 40
        oControl.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sends the three format sources with the field metadata. When bChangeSelection is true, the
    ''' message also names the shown schedule type and its model, read from Globals.CurrentFloModels
    ''' at the tab index when that array has exactly three entries and the tab is 0 to 2; otherwise
    ''' the model is 0. Example: tab 1 with three models gives "GRD" and the second model. With
    ''' false, the type is empty and the model 0.
    ''' </summary>
    Public Sub UpdateSchedulesInManageWindow(bChangeSelection As Object)
        Dim dictSchedules As New Dictionary(Of String, CollectionViewSource)
        dictSchedules.Add("TU", TUScheduleFormatsViewSource)
        dictSchedules.Add("GRD", GRDScheduleFormatsViewSource)
        dictSchedules.Add("SL", SLScheduleFormatsViewSource)

        Dim oMessage As ManageViewsUpdateMessage
        Dim iSelectedFloModel As Integer = 0


        If bChangeSelection Then
            If Globals.CurrentFloModels.Length = 3 Then
                If Globals.gSelectedScheduleTab > -1 AndAlso Globals.gSelectedScheduleTab <= 2 Then
                    iSelectedFloModel = Globals.CurrentFloModels(Globals.gSelectedScheduleTab)
                End If
            End If

            oMessage = New ManageViewsUpdateMessage(dictSchedules, Me.ScheduleMetaData, ConvertViewIndexToName(Globals.gSelectedScheduleTab), bChangeSelection, iSelectedFloModel)
        Else
            oMessage = New ManageViewsUpdateMessage(dictSchedules, Me.ScheduleMetaData, "", bChangeSelection, iSelectedFloModel)
        End If
        Messenger.Default.Send(Of ManageViewsUpdateMessage)(oMessage)
    End Sub

#End Region

#Region "ExportAndImport"

    ''' <summary>
    ''' Every registered instance receives ExportToExcelMessage; only the one whose
    ''' CanExportSchedule is set continues, and it clears the flag at the end whether the export
    ''' succeeded, was cancelled or hit an error, so the next broadcast is ignored until the button
    ''' sets it again. The data is the shown grid of msg.TableName without ID and DeleteFlag, with
    ''' columns in msg.Columns order, written as an Excel workbook or as one CSV file.
    ''' </summary>
    Public Sub ExportSchedule(msg As ExportToExcelMessage)
        If CanExportSchedule = False Then
            Exit Sub
        End If

        Dim dt As DataTable
        ' Holds at most one table, named TU, GRD or SL; it is empty when that grid is not loaded.
        Dim ds As DataSet = GetOrderedScheduleDataSet(msg.TableName, msg.Columns)

        If IsExcel = True Then
            'Create and format
            Dim sLogoPath As String = ""
            ' The logo path reaches the exporter only when IncludeLogo is set; otherwise the sheet
            ' writer gets an empty path.
            If IncludeLogo Then
                sLogoPath = LogoLocation
            End If

            Dim oEx As New ExcelAndCSVExporter(SaveFileLocation)

            ' InitializeWorkbook reports failure by returning non-empty text; an empty result
            ' means the workbook is ready.
            If CStr(oEx.InitializeWorkbook()) <> "" Then
                MsgBox("Error occurred starting Excel exporter. Please contact Dravatra support at " & _
                Globals.SupportEmailAddress)
            ElseIf UtilityFunctions.IsDatasetEmpty(ds) Then
                MsgBox("Project has no items. Export cancelled!")
            Else
                ' TU and GRD sheets take the table name while SL is written to a sheet named
                ' "Silencers"; tables with other names are skipped.
                For Each dt In ds.Tables
                    Dim sTableName As String = dt.TableName
                    Select Case sTableName
                        Case "TU", "GRD"
                            oEx.AddWorksheet(dt.TableName)
                            oEx.WriteTableToSheet(dt.TableName, dt, ScheduleMetaData, dt.TableName, sLogoPath)

                        Case "SL"
                            oEx.AddWorksheet("Silencers")
                            oEx.WriteTableToSheet("Silencers", dt, ScheduleMetaData, dt.TableName, sLogoPath)

                    End Select
                Next
                ' The sheet to show first is chosen from the first table, with the same
                ' SL-to-"Silencers" mapping as above, so SelectSheet finds a sheet that exists.
                Dim sDefaultSheetName As String = GetSelectedSheet(ds)
                oEx.SelectSheet(sDefaultSheetName)
                ' With AutoOpenFile set, the workbook is written and opened in Excel; otherwise
                ' the user picks the target in a save dialog before cleanup.
                oEx.FinalizeDocument()

                'output to file
                If Me.AutoOpenFile = True Then
                    'Finalize, OutputToFile
                    oEx.OutputToFileAndCleanup()
                    oEx.ShowExcel()
                Else
                    'Finalize, ShowDialog and Cleanup
                    oEx.ShowSaveDialog()
                    oEx.Cleanup()
                End If
            End If

        ElseIf IsCSV = True Then
            ' CreateDirectory creates any missing folders in the path and does nothing when the
            ' folder already exists.
            IO.Directory.CreateDirectory(SaveFileLocation)
            Dim oEx As New ExcelAndCSVExporter(SaveFileLocation)
            For Each dt In ds.Tables
                ' The folder and file name are joined without a separator, so SaveFileLocation
                ' must end in a backslash, as BrowseForSaveLocation stores it.
                Dim sFile As String = SaveFileLocation & BuildCSVFilename()
                IO.File.WriteAllBytes(sFile, oEx.csvBytesWriter(dt, ScheduleMetaData, dt.TableName, True))
                ' Process.Start with a file path opens it in the application associated with .csv.
                If Me.AutoOpenFile = True Then Process.Start(sFile)
            Next
        End If
        CanExportSchedule = False

    End Sub

    ''' <summary>
    ''' Reads the first table, which exists because ExportSchedule calls this only after its
    ''' empty-dataset check passed.
    ''' </summary>
    Private Function GetSelectedSheet(dsSchedule As DataSet) As String
        Dim sName As String = CStr(dsSchedule.Tables(0).TableName)

        If sName = "SL" Then
            sName = "Silencers"
        End If
        Return sName
    End Function

    ''' <summary>
    ''' Opens the file dialog at the current logo, if any. ShowDialog returns a nullable Boolean
    ''' whose Value is True only when a file was chosen; on cancel the old logo stays. With no logo
    ''' left, IncludeLogo is turned off, which also stores the preference and collapses the logo
    ''' controls in Excel mode.
    ''' </summary>
    Public Sub BrowseForUserLogo()
        Dim logoBrowser As New Microsoft.Win32.OpenFileDialog
        logoBrowser.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG;*.GIF;*.JPEG)|*.BMP;*.JPG;*.GIF;*.PNG;*.GIF;*.JPEG|PNG Files (*.png)|*.png|JPG Files (*.jpg)|*.jpg|GIF Files (*.gif)|*.gif|JPEG Files (*.jpeg)|*.jpeg|BMP Files (*.bmp)|*.bmp"

        If Me.LogoLocation <> "" Then
            logoBrowser.FileName = LogoLocation
        End If
        If logoBrowser.ShowDialog().Value Then
            Globals.gUserLogoPath = logoBrowser.FileName
            Me.LogoLocation = logoBrowser.FileName
        End If
        If Me.LogoLocation = "" Then
            If Me.IncludeLogo = True Then Me.IncludeLogo = False
        End If

    End Sub

    ''' <summary>
    ''' FolderBrowserDialog is the Windows Forms dialog and is disposed by the Using block. Its
    ''' SelectedPath has no trailing separator, so one is appended for the CSV path built in
    ''' ExportSchedule; cancelling leaves the folder unchanged.
    ''' </summary>
    Public Sub BrowseForSaveLocation()
        Using sFolder As New Forms.FolderBrowserDialog
            If Me.SaveFileLocation <> "" Then
                sFolder.SelectedPath = SaveFileLocation
            End If

            If sFolder.ShowDialog = Forms.DialogResult.OK Then
                Me.SaveFileLocation = sFolder.SelectedPath & "\"
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Build a string that can be used for CSV output. If the string would be invalid, return 'ScheduleOutput.csv' as a default.
    ''' </summary>
    ''' <returns>string file name</returns>
    ''' <remarks></remarks>
    Public Function BuildCSVFilename() As String
        ' Spaces in the project name become underscores and the characters Windows rejects in file
        ' names (< > : " / \ | ? *) are removed. An empty result becomes "Schedule". Then "_", a
        ' 14-digit year-month-day-hour-minute-second stamp and ".csv" are appended. Example: a
        ' project named "Unit 5?" gives "Unit_5_" followed by the stamp and ".csv".
        Dim sFilename As String = ""

        sFilename = Globals.SafeGet(Globals.gCurrentProject.Name, "").Replace(" ", "_").Replace("<", "").Replace(">", "").Replace(":", "").Replace("""", "").Replace("/", "").Replace("\", "").Replace("|", "").Replace("?", "").Replace("*", "")

        If sFilename = "" Then
            sFilename = "Schedule"
        End If

        sFilename = sFilename & "_" & Now.Year.ToString("0000") & Now.Month.ToString("00") & Now.Day.ToString("00") & Now.Hour.ToString("00") &
                          Now.Minute.ToString("00") & Now.Second.ToString("00")

        sFilename = sFilename & ".csv"
        ' The default name is used only when FileInfo refuses the built name.
        If IsValidFileName(sFilename) = False Then
            sFilename = "ScheduleOutput.csv"
        End If
        Return sFilename
    End Function

    ''' <summary>
    ''' A name counts as valid when the FileInfo constructor accepts it; that constructor throws for
    ''' invalid characters, unsupported formats or an over-long path. The disk is not touched and
    ''' the file need not exist.
    ''' </summary>
    Public Function IsValidFileName(fn As String) As Boolean
        Try
            Dim fInfo As New System.IO.FileInfo(fn)

        Catch
            Return False
        End Try
        Return True
    End Function



    ''' <summary>
    ''' Marks Deleted in memory each row of the first table that fails IsValidScheduleFormat and
    ''' traces the names of the rejected views when bLog is set. Rows are walked from last to first
    ''' so indexes stay valid even when Delete removes a row outright, as it does for rows in the
    ''' Added state. The database is not changed, and the callers in this class ignore the return
    ''' value.
    ''' </summary>
    Private Function RemoveInvalidViewsFromTable(ByRef dsViews As DataSet, Optional bLog As Boolean = True) As Double
        Dim bMissingBadView As Boolean = False
        ' An empty dataset has nothing to check and returns straight away.
        If UtilityFunctions.IsDatasetEmpty(dsViews) Then
            Return bMissingBadView
        End If

        Dim dt As DataTable = dsViews.Tables(0)
        Dim arrFields As String() = New String() {}
        Dim sScheduleType As String
        Dim strName As String
        Dim lstInvalidScheduleNames As New List(Of String)
        Dim dr As DataRow

        For i = dt.Rows.Count - 1 To 0 Step -1
            dr = dt.Rows(i)
            strName = Globals.SafeGet(dr("ScheduleName"), "")
            sScheduleType = Globals.SafeGet(dr("ScheduleType"), "")

            If IsValidScheduleFormat(sScheduleType, dr) = False Then
                lstInvalidScheduleNames.Add(strName)
                bMissingBadView = True
                dr.Delete()
            End If
        Next

        If lstInvalidScheduleNames.Count > 0 Then
            If bLog = True Then
                ProgramTracer.TraceOut("Found invalid schedule views: " & String.Join(",", lstInvalidScheduleNames))
            End If
        End If
        Return bMissingBadView

    End Function

    ''' <summary>
    ''' Deletes from the project database the user-defined TU, GRD and SL views whose format fails
    ''' IsValidScheduleFormat, one DELETE per ID. It runs at the start of ReloadScheduleFormat so
    ''' the user formats read afterwards no longer include them; if a delete fails, the error is
    ''' reported, the loop goes on, and RemoveInvalidViewsFromTable still drops that row in memory.
    ''' </summary>
    Private Sub RemoveInvalidUserDefinedViewsFromDB()
        '' remove invalid views from DB.
        Dim dt As DataTable
        Dim projectConnection As New OleDbConnection
        projectConnection.ConnectionString = My.Settings.UserDataConnectionString
        ' Opened explicitly because the DELETE commands below need an open connection; Fill leaves
        ' an already open connection open.
        projectConnection.Open()

        Dim sSQL As String = "SELECT [ID],[ORDER],[ScheduleType],[ScheduleName],[ScheduleDescription],[FieldList],[UserDefined] FROM [UserDefinedSchedules] "
        ' AUTO views are not checked here; they live only in the program database.
        sSQL &= " WHERE [ScheduleType] IN ('TU', 'GRD', 'SL')"
        Dim userAdapter As New OleDbDataAdapter(sSQL, projectConnection)
        Dim userDs As New DataSet
        userAdapter.Fill(userDs)

        If UtilityFunctions.IsDatasetEmpty(userDs) = False Then
            Dim arrFields As String() = New String() {}
            Dim sScheduleType As String
            Dim strName As String
            Dim drUser As DataRow
            Dim lstIDsToDelete As New List(Of Integer)
            dt = userDs.Tables(0)
            For i = dt.Rows.Count - 1 To 0 Step -1
                drUser = dt.Rows(i)
                strName = Globals.SafeGet(drUser("ScheduleName"), "")
                sScheduleType = Globals.SafeGet(drUser("ScheduleType"), "")
                If IsValidScheduleFormat(sScheduleType, drUser) = False Then
                    ' A null or non-numeric ID is recorded as 0.
                    lstIDsToDelete.Add(Globals.SafeGetInt(drUser("ID"), 0))
                End If
            Next

            If lstIDsToDelete.Count > 0 Then
                'get rid of the bad views if any
                Dim oDelete As New OleDbCommand
                Dim iNewUserDefinedID As Integer
                Dim sDeleteTU As String
                For Each iNewUserDefinedID In lstIDsToDelete
                    sDeleteTU = String.Format("DELETE FROM UserDefinedSchedules WHERE ID =" & iNewUserDefinedID)

                    oDelete.Connection = projectConnection
                    oDelete.CommandText = sDeleteTU
                    Try
                        oDelete.ExecuteNonQuery()
                    Catch ex As Exception
                        Globals.HandleException(ex, True, True, "Error deleting from UserDefinedSchedules")
                    End Try

                Next
            End If

        End If

        ' Closing is wrapped so a failure while closing cannot abort the reload.
        Try
            projectConnection.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Gives the LineNumber of the current grid row, or 0 when the source is not valid, has no
    ''' current row, or the value is null.
    ''' </summary>
    Private Function GetSelectedLineNumber(collSource As CollectionViewSource) As Integer
        Dim iSelectedLineNumber As Integer = 0

        If UtilityFunctions.IsValidViewSource(collSource, True) Then
            iSelectedLineNumber = Globals.SafeGetInt(collSource.View.CurrentItem("LineNumber"), 0)
        End If

        Return iSelectedLineNumber

    End Function

    ''' <summary>
    ''' A positive line number selects the row with that LineNumber; 0 or less clears the selection,
    ''' leaving CurrentItem as Nothing.
    ''' </summary>
    Private Sub SelectLineItem(collSource As CollectionViewSource, iLineNumber As Integer)
        If iLineNumber > 0 Then
            UtilityFunctions.SelectCurrentItemByValue(collSource, "LineNumber", iLineNumber, False)
        Else
            collSource.View.MoveCurrentTo(Nothing)
        End If

    End Sub



#End Region

#Region "ScheduleSelection"

    ''' <summary>
    ''' Runs on CurrentChanged of the TU format view and directly from ReloadScheduleFormat. It
    ''' broadcasts the chosen format first (this instance's SelectScheduleView finds it already
    ''' current), then reloads the grid with that format's columns, then saves the choice to the
    ''' project so the next ReloadScheduleFormat restores it. With no current item or an invalid
    ''' format, nothing happens.
    ''' </summary>
    Public Sub TU_ScheduleFormat_Selected(sender As Object, e As System.EventArgs)
        If Me.TUScheduleFormatsViewSource.View.CurrentItem IsNot Nothing Then
            Dim oView As DataRowView = CType(Me.TUScheduleFormatsViewSource.View.CurrentItem, DataRowView)
            If IsValidScheduleFormat(oView("ScheduleType"), oView.Row) Then
                Messenger.Default.Send(Of SelectScheduleViewMessage)(New SelectScheduleViewMessage(oView.Row))
                LoadTUSchedule()

                Globals.gCurrentProject.SaveScheduleViewToProject(oView.Row)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns early before the format view exists or when no project is open.
    ''' </summary>
    Public Sub LoadTUSchedule()
        If Me.TUScheduleFormatsViewSource Is Nothing OrElse Globals.gCurrentProject Is Nothing Then Return

        'Refreshes TU schedule after update event
        Dim projectConnection As New OleDbConnection
        projectConnection.ConnectionString = My.Settings.UserDataConnectionString

        ' FieldList is placed into the SELECT as it stands, so it must be a column list of
        ' TUMasterSchedule; formats that fail IsValidScheduleFormat were dropped from the list
        ' beforehand.
        Dim sFields As String = Globals.SafeGet(Me.TUScheduleFormatsViewSource.View.CurrentItem("FieldList"), "")
        ' Example: FieldList "LineNumber, Tag" with ProjectID 12 gives "SELECT LineNumber, Tag
        ' FROM TUMasterSchedule WHERE ProjectID =12 ORDER BY ID DESC", newest item first.
        Dim sSQL As String = "SELECT " & sFields & " FROM TUMasterSchedule WHERE ProjectID =" & Globals.gCurrentProject.ProjectID & " ORDER BY ID DESC"
        Dim selectAdapter As New OleDbDataAdapter(sSQL, projectConnection)
        m_TUScheduleDataset = New DataSet
        selectAdapter.Fill(m_TUScheduleDataset)
        projectConnection.Close()

        'Blank cols w/o data remove automatically before output
        RemoveColumnsWithoutData(m_TUScheduleDataset)

        ' The view source is created once and kept; later loads only replace its Source.
        If Me.TUScheduleViewSource Is Nothing Then
            Me.TUScheduleViewSource = New CollectionViewSource
        End If


        ' The project refreshes its line number for its TerminalFamily and its empty state from
        ' the TU and GRD datasets; on the first TU load m_GRDScheduleDataset is still Nothing,
        ' because ReloadScheduleFormat loads TU before GRD.
        Globals.gCurrentProject.UpdateCurrentLineNumber(Globals.gCurrentProject.TerminalFamily)
        Globals.gCurrentProject.UpdateProjectEmpty(m_TUScheduleDataset, m_GRDScheduleDataset)

        'Set the currently active tab. There may be code that sets the default tab in Description to TU from another place in the code
        '  and that tab is the one in the layout that shows initially..  i.e., SL schedule may be blank to start with and causes in the SCHEDULE_SELECT screen
        '  that the grid is not the active item.
        Dim iSavedActiveScheduleTab As Integer = Globals.gSelectedScheduleTab

        ''When saving an empty schedule view for results grid, the Me.TUSchedule.Source is of type datatable vs. DataView. 
        ''           only sets the source after the full open of the table takes place, and calls the copy here to prevent errors when rebinding
        ''           especially when the autoview browses a different schedule view source format.
        '  I did try GetOrderedScheduleTable, but the SELecT* issued would not retain the column curFcMultiplier
        Me.TUScheduleViewSource.Source = m_TUScheduleDataset.Tables(0)

        '' added reset to thenew dataset
        AddHandler Me.TUScheduleViewSource.View.CurrentChanged, AddressOf TU_LineItem_Selected
        ' Assigning Source gives the CollectionViewSource a new View, so the CurrentChanged
        ' handler is attached after the assignment; a handler on the previous view would no longer
        ' fire. Clearing the current item starts the grid with no selection, and
        ' TU_LineItem_Selected ignores that event because CurrentItem is Nothing.
        Me.TUScheduleViewSource.View.MoveCurrentTo(Nothing)

        ' Restores the tab index saved before rebinding.
        Globals.gSelectedScheduleTab = iSavedActiveScheduleTab

    End Sub

    ''' <summary>
    ''' Opens the chosen TU line item by its ID, but only while the schedule is hosted in a
    ''' selection screen; clearing the selection sends nothing.
    ''' </summary>
    Public Sub TU_LineItem_Selected(sender As Object, e As System.EventArgs)
        If Me.TUScheduleViewSource.View.CurrentItem IsNot Nothing AndAlso LoadedInSelectionScreen Then
            Messenger.Default.Send(Of ShowScreenTUByIDMessage)(New ShowScreenTUByIDMessage(CInt(Me.TUScheduleViewSource.View.CurrentItem("ID")), ""))
        End If
    End Sub

    ''' <summary>
    ''' Same order as the TU handler: broadcast the format, reload the GRD grid, save the choice to
    ''' the project.
    ''' </summary>
    Public Sub GRD_ScheduleFormat_Selected(sender As Object, e As System.EventArgs)
        If Me.GRDScheduleFormatsViewSource.View.CurrentItem IsNot Nothing Then
            Dim oView As DataRowView = CType(Me.GRDScheduleFormatsViewSource.View.CurrentItem, DataRowView)
            If IsValidScheduleFormat(oView("ScheduleType"), oView.Row) Then

                Messenger.Default.Send(Of SelectScheduleViewMessage)(New SelectScheduleViewMessage(oView.Row))
                LoadGRDSchedule()

                Globals.gCurrentProject.SaveScheduleViewToProject(oView.Row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors LoadTUSchedule for GRDMasterSchedule; example: ProjectID 12 gives "... FROM
    ''' GRDMasterSchedule WHERE ProjectID =12 ORDER BY ID DESC".
    ''' </summary>
    Public Sub LoadGRDSchedule()
        If Me.GRDScheduleFormatsViewSource Is Nothing OrElse Globals.gCurrentProject Is Nothing Then Return

        'Refreshes GRD schedule after update event
        Dim projectConnection As New OleDbConnection
        projectConnection.ConnectionString = My.Settings.UserDataConnectionString

        Dim sFields As String = Globals.SafeGet(Me.GRDScheduleFormatsViewSource.View.CurrentItem("FieldList"), "")
        Dim sSQL As String = "SELECT " & sFields & " FROM GRDMasterSchedule WHERE ProjectID =" & Globals.gCurrentProject.ProjectID & " ORDER BY ID DESC"
        Dim selectAdapter As New OleDbDataAdapter(sSQL, projectConnection)

        m_GRDScheduleDataset = New DataSet
        selectAdapter.Fill(m_GRDScheduleDataset)
        projectConnection.Close()
        RemoveColumnsWithoutData(m_GRDScheduleDataset)

        If Me.GRDScheduleViewSource Is Nothing Then Me.GRDScheduleViewSource = New CollectionViewSource
        ' The line number is refreshed for the project's GRDFamily, and the empty state again from
        ' the TU and GRD datasets.
        Globals.gCurrentProject.UpdateCurrentLineNumber(Globals.gCurrentProject.GRDFamily)

        Globals.gCurrentProject.UpdateProjectEmpty(m_TUScheduleDataset, m_GRDScheduleDataset)

        'Set the currently active tab. There may be code that sets the default tab in Description to GRD from another place in the code
        '  and that tab is the one in the layout that shows initially..  i.e., SL schedule may be blank to start with and causes in the SCHEDULE_SELECT screen
        '  that the grid is not the active item.
        Dim iSavedActiveScheduleTab As Integer = Globals.gSelectedScheduleTab

        Me.GRDScheduleViewSource.Source = m_GRDScheduleDataset.Tables(0)

        AddHandler Me.GRDScheduleViewSource.View.CurrentChanged, AddressOf GRD_LineItem_Selected
        ' The handler is attached after Source is replaced, because the replacement creates a new
        ' View; the selection starts cleared.
        Me.GRDScheduleViewSource.View.MoveCurrentTo(Nothing)


        ' Restores the tab index saved before rebinding.
        Globals.gSelectedScheduleTab = iSavedActiveScheduleTab
    End Sub

    ''' <summary>
    ''' Opens the chosen GRD line item by its ID while hosted in a selection screen.
    ''' </summary>
    Public Sub GRD_LineItem_Selected(sender As Object, e As System.EventArgs)
        If Me.GRDScheduleViewSource.View.CurrentItem IsNot Nothing AndAlso LoadedInSelectionScreen Then
            Messenger.Default.Send(Of ShowScreenGRDByIDMessage)(New ShowScreenGRDByIDMessage(CInt(Me.GRDScheduleViewSource.View.CurrentItem("ID")), ""))
        End If
    End Sub

    ''' <summary>
    ''' Same order as the TU handler: broadcast the format, reload the SL grid, save the choice to
    ''' the project.
    ''' </summary>
    Public Sub SL_ScheduleFormat_Selected(sender As Object, e As System.EventArgs)
        If Me.SLScheduleFormatsViewSource.View.CurrentItem IsNot Nothing Then
            Dim oView As DataRowView = CType(Me.SLScheduleFormatsViewSource.View.CurrentItem, DataRowView)
            If IsValidScheduleFormat(oView.Item("ScheduleType"), oView.Row) Then

                Messenger.Default.Send(Of SelectScheduleViewMessage)(New SelectScheduleViewMessage(oView.Row))

                LoadSLSchedule()

                Globals.gCurrentProject.SaveScheduleViewToProject(oView.Row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors LoadTUSchedule for SLMasterSchedule, with the line number refreshed for the
    ''' project's SLFamily.
    ''' </summary>
    Public Sub LoadSLSchedule()
        If Me.SLScheduleFormatsViewSource Is Nothing OrElse Globals.gCurrentProject Is Nothing Then Return

        'Refreshes SL schedule after update event
        Dim projectConnection As New OleDbConnection
        projectConnection.ConnectionString = My.Settings.UserDataConnectionString

        Dim sFields As String = Globals.SafeGet(Me.SLScheduleFormatsViewSource.View.CurrentItem("FieldList"), "")
        Dim sSQL As String = "SELECT " & sFields & " FROM SLMasterSchedule WHERE ProjectID =" & Globals.gCurrentProject.ProjectID & " ORDER BY ID DESC"
        Dim selectAdapter As New OleDbDataAdapter(sSQL, projectConnection)

        m_SLScheduleDataset = New DataSet
        selectAdapter.Fill(m_SLScheduleDataset)
        projectConnection.Close()
        RemoveColumnsWithoutData(m_SLScheduleDataset)

        If Me.SLScheduleViewSource Is Nothing Then
            Me.SLScheduleViewSource = New CollectionViewSource
        End If
        Globals.gCurrentProject.UpdateCurrentLineNumber(Globals.gCurrentProject.SLFamily)

        ' Silencers count as well: with SL rows the SL set stands in for the GRD one, so a
        ' silencer-only project is not reported empty.
        If m_SLScheduleDataset.Tables(0).Rows.Count > 0 Then
            ' Example: a project with TU rows, no GRD rows and two SL rows is judged from the TU
            ' and SL datasets.
            Globals.gCurrentProject.UpdateProjectEmpty(m_TUScheduleDataset, m_SLScheduleDataset)
        Else
            Globals.gCurrentProject.UpdateProjectEmpty(m_TUScheduleDataset, m_GRDScheduleDataset)
        End If

        'Set the currently active tab.
        Dim iSavedActiveScheduleTab As Integer = Globals.gSelectedScheduleTab

        Me.SLScheduleViewSource.Source = m_SLScheduleDataset.Tables(0)
        ' The handler goes onto the new View created by the Source assignment above.
        AddHandler Me.SLScheduleViewSource.View.CurrentChanged, AddressOf SL_LineItem_Selected

        Me.SLScheduleViewSource.View.MoveCurrentTo(Nothing)
        ' Restores the tab index saved before rebinding.
        Globals.gSelectedScheduleTab = iSavedActiveScheduleTab
    End Sub

    ''' <summary>
    ''' Opens the chosen SL line item by its ID while hosted in a selection screen.
    ''' </summary>
    Public Sub SL_LineItem_Selected(sender As Object, e As System.EventArgs)
        If Me.SLScheduleViewSource.View.CurrentItem IsNot Nothing AndAlso LoadedInSelectionScreen Then
            Messenger.Default.Send(Of ShowScreenSLByIDMessage)(New ShowScreenSLByIDMessage(CInt(Me.SLScheduleViewSource.View.CurrentItem("ID")), ""))
        End If
    End Sub

#Region "Calc Results"


    ''' <summary>
    ''' Picks the results format first: the message it sends reaches SelectScheduleView, and if that
    ''' moves the current format, CalcResults_ScheduleFormat_Selected redraws the previous results
    ''' with the new columns. The load after it then binds the new results, so they appear with the
    ''' format chosen for them.
    ''' </summary>
    Public Sub HandleLoadCalcResultsSchedule(msg As ResultsGridUpdateMessage)
        SelectAppropriateResultsManagedView(msg.ResultsTable)
        LoadCalcResultsSchedule(msg.ResultsTable)
    End Sub
#Region "Determine what columns in the CalcResults datatable need to be displayed."

#Region "Cleaner must go, Too many methods and variables"
    ''' <summary>
    ''' Columns the results grid shows, in display order; LoadCalcResultsSchedule recomputes it on
    ''' each load and passes it to SetColumnsOrder_Improved.
    ''' </summary>
    Public CalcResultsDisplayedColumns As String()

#End Region

#Region "Determines all columns to show based on the selected view. If the view 'ALL' is selected, it calls the method to determine which columns have all empty fields in all results, and those are hidden from this data (and output)"


    ''' <summary>
    ''' Build the List of fields that can display to the user based on the ScheduleView. 
    ''' </summary>
    ''' <returns>Alphabetized list of fields to display on the grid.  </returns>
    Public Function GetListOfCalcColumnsToDisplay() As String()
        ' Returns an empty array when there are no results. Otherwise the FieldList of the current
        ' results format is split on commas after every space is removed, keeping FieldList order.
        ' Only for a format whose name contains "ALL FIELDS" (case-insensitive) are the columns
        ' from GetEmptyColumnsToRemove, plus Quantity and DateAdded, taken out. Example: FieldList
        ' "Tag, Quantity, Cfm" on an "All Fields" format, with Cfm among the empty columns, leaves
        ' {"Tag"}.
        Dim lstColsToDisplay As New List(Of String)
        If CalcResultsDatatable Is Nothing OrElse CalcResultsDatatable.Rows.Count <= 0 Then Return lstColsToDisplay.ToArray

        If UtilityFunctions.IsValidViewSource(CalcResultsFormatsViewSource, True) Then
            Dim sScheduleName As String = Globals.SafeGet(CalcResultsFormatsViewSource.View.CurrentItem("ScheduleName"), "")
            Dim sFieldList As String = Globals.SafeGet(CalcResultsFormatsViewSource.View.CurrentItem("FieldList"), "")

            lstColsToDisplay.AddRange(sFieldList.ToString.Replace(" ", "").Split(","))

            If sScheduleName.ToUpper.Contains("ALL FIELDS") = True Then
                '' add all to list to remove.
                Dim lstColsToRemove As List(Of String) = GetEmptyColumnsToRemove(CalcResultsDatatable)
                For Each sCol As String In lstColsToRemove
                    lstColsToDisplay.Remove(sCol)
                Next

                ' List.Remove drops the first match and does nothing when the name is absent.
                lstColsToDisplay.Remove("Quantity")
                '' never show Dateadded.  It is an internal tracking for sort preference
                lstColsToDisplay.Remove("DateAdded")

            End If

        End If

        Return lstColsToDisplay.ToArray

    End Function

#End Region

#End Region

    ''' <summary>
    ''' Returns the ID of the results format to select, or 0 for no preference. The choice is made
    ''' from the first result row alone. Single-duct models (ModelType containing "SINGLEDUCT") take
    ''' the fixed IDs 22 for "Electric" and 23 for "Hot Water" heaters. Other heater types, and all
    ''' other models, take DefaultCalcViewID from the ModelFields row whose FloModel matches.
    ''' Example: a first row whose FloModel has no ModelFields row gives 0.
    ''' </summary>
    Private Function GetDefaultResultsView(dtResults As DataTable) As Integer
        If dtResults Is Nothing OrElse dtResults.Rows.Count = 0 Then
            Return 0
        End If

        Dim iViewID As Integer = 0

        '' load DefaultAutoViewsTable the first time through.  
        '' When the constructor on ScheduleViewModel is called, we do not get ResultsGridUpdateMessage until after this call.
        '' this insures there is data for the check
        If DefaultAutoViewsTable Is Nothing OrElse DefaultAutoViewsTable.Rows.Count = 0 Then
            ' The Using block disposes the connection after Fill, which opens and closes it on its
            ' own.
            Using programConnection As New OleDb.OleDbConnection
                DefaultAutoViewsTable = New DataTable
                '' load up the AppData DB view for DefaultView and ID.
                Dim sSQL As String
                programConnection.ConnectionString = My.Settings.ProgramDataConnectionString
                sSQL = "SELECT [FloModel], [DefaultCalcViewID] FROM [ModelFields]"
                Dim adtDefaultModelInfo As New OleDbDataAdapter(sSQL, programConnection)
                adtDefaultModelInfo.Fill(DefaultAutoViewsTable)

            End Using
        End If


        ''It will return the DefaultAutoViewsID for the first calc result item that returns.
        '' can add a check to insure nothing is returned that differs from the first.
        '' see the filter similar to below for the first.
        Dim sFloModel As String = Globals.SafeGet(dtResults.Rows(0).Item("FloModel"), "")
        Dim sModelCode As String = Globals.SafeGet(dtResults.Rows(0).Item("ModelCode"), "")
        Dim sHeaterType As String = Globals.SafeGet(dtResults.Rows(0).Item("HeaterType"), "")
        ' The product is looked up by ModelCode so its ModelType can decide between the
        ' heater-based IDs and the ModelFields lookup.
        Dim oThisProduct As ProductInformation = Globals.MyModelManager.FindProductByZenrodorModelCode(sModelCode)

        If Not (DefaultAutoViewsTable Is Nothing) Then
            If DefaultAutoViewsTable.Rows.Count > 0 Then
                If oThisProduct.ModelType.Contains("SINGLEDUCT") Then
                    '' check the actual heater type to see if we need too alter the viewid
                    If sHeaterType = "Electric" Then
                        ' Fixed format IDs for the two heater types, used without consulting
                        ' ModelFields.
                        iViewID = 22
                    ElseIf sHeaterType = "Hot Water" Then
                        iViewID = 23
                    Else
                        ' Single-duct models with any other heater type fall back to the
                        ' ModelFields lookup; a missing row keeps the ID at 0.
                        Dim drDefaultView As DataRow = UtilityFunctions.SafeGetRow(DefaultAutoViewsTable, "[FloModel]='" & sFloModel & "'")
                        If Not drDefaultView Is Nothing Then
                            iViewID = Globals.SafeGetInt(drDefaultView.Item("DefaultCalcViewID"), 0)
                        End If
                    End If
                Else
                    Dim drDefaultView As DataRow = UtilityFunctions.SafeGetRow(DefaultAutoViewsTable, "[FloModel]='" & sFloModel & "'")
                    If Not drDefaultView Is Nothing Then
                        iViewID = Globals.SafeGetInt(drDefaultView.Item("DefaultCalcViewID"), 0)
                    End If
                End If
            End If
        End If


        Return iViewID

    End Function

    ''' <summary>
    ''' A positive ID is looked up among the loaded results formats; if found, it is broadcast and
    ''' SelectScheduleView makes it current through the "AUTO" case. An ID not among the formats, or
    ''' formats not loaded, leaves the current format as it is.
    ''' </summary>
    Private Sub SelectAppropriateResultsManagedView(dtResults As DataTable)
        Dim iDefaultAutoViewID = GetDefaultResultsView(dtResults)
        If iDefaultAutoViewID > 0 Then

            If UtilityFunctions.IsDatasetEmpty(m_CalcResultsFormatsDataset) = False Then
                Dim dvResultsView As DataRow
                dvResultsView = UtilityFunctions.SafeGetRow(m_CalcResultsFormatsDataset.Tables(0), "[ID]=" & iDefaultAutoViewID)

                If dvResultsView IsNot Nothing Then
                    Dim oMessage As New SelectScheduleViewMessage(dvResultsView)

                    Messenger.Default.Send(oMessage)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' This method puts the Result Rows from the StartCalculation on the display.  It uses the data in the CalcResultsFormats Default
    ''' filters out all columns in the resultsdata that are not being addressed in the ScheduleView.
    ''' </summary>
    ''' <param name="dtResults">Results table to display</param>
    Private Sub LoadCalcResultsSchedule(dtResults As DataTable)


        ' Stores the results, derives the displayed columns from the current format, reorders the
        ' table's columns to match, and rebinds the grid with no row selected. It returns early
        ' while the formats are not built or no project is open, leaving the previous results in
        ' place.
        If Me.CalcResultsFormatsViewSource Is Nothing OrElse Globals.gCurrentProject Is Nothing Then Return


        'Refreshes CalcResults schedule after calculation event        
        CalcResultsDatatable = dtResults

        '' added reset to thenew datset
        CalcResultsDisplayedColumns = GetListOfCalcColumnsToDisplay()

        ' Column reordering needs a table with columns; a Nothing table is still bound below.
        If CalcResultsDatatable IsNot Nothing AndAlso CalcResultsDatatable.Columns.Count > 0 Then
            SetColumnsOrder_Improved(CalcResultsDatatable, CalcResultsDisplayedColumns)
        End If

        ' The view source is created once and kept; only its Source changes.
        If Me.CalcResultsViewSource Is Nothing Then
            Me.CalcResultsViewSource = New CollectionViewSource
        End If

        Dim iSavedActiveScheduleTab As Integer = Globals.gSelectedScheduleTab

        'Should solve the sort issue on pressing 'C'
        'The source changes, sort shows as before.
        Me.CalcResultsViewSource.Source = New DataTable
        Me.CalcResultsViewSource.Source = CalcResultsDatatable

        ' With Nothing as Source there is no View, so the selection is cleared only when one
        ' exists.
        If Me.CalcResultsViewSource.View Is Nothing = False Then
            Me.CalcResultsViewSource.View.MoveCurrentTo(Nothing)
        End If

        ' Restores the tab index saved before rebinding.
        Globals.gSelectedScheduleTab = iSavedActiveScheduleTab

    End Sub

    ''' <summary>
    ''' Unlike the TU, GRD and SL handlers, this one saves nothing to the project; it broadcasts the
    ''' format and redraws the stored results with the new format's columns.
    ''' </summary>
    Public Sub CalcResults_ScheduleFormat_Selected(sender As Object, e As System.EventArgs)
        If Me.CalcResultsFormatsViewSource.View.CurrentItem IsNot Nothing Then
            Dim oView As DataRowView = CType(Me.CalcResultsFormatsViewSource.View.CurrentItem, DataRowView)
            If IsValidScheduleFormat(oView.Item("ScheduleType"), oView.Row) Then

                Messenger.Default.Send(Of SelectScheduleViewMessage)(New SelectScheduleViewMessage(oView.Row))

                LoadCalcResultsSchedule(CalcResultsDatatable)
            End If
        End If
    End Sub
#End Region

#End Region

#Region "Schedule/Line Item Buttons and Counters"
    ''' <summary>
    ''' Reloads the grid of the shown tab, then sends DeletedItemMessage with its family for the
    ''' receiver to do the deletion; on the results tab or any other index neither step runs. The
    ''' three update messages then make every registered schedule view model reload all three grids.
    ''' </summary>
    Public Sub DeleteSelected()
        ''Refreshing schedule before trying to delete protects against manually deleted records in schedules
        ''          this enables the delete button to work without throwing exception if the item is already deleted.
        If Globals.gSelectedScheduleTab = 0 Then
            LoadTUSchedule()
            Messenger.Default.Send(Of DeletedItemMessage)(New DeletedItemMessage("TU"))
        ElseIf Globals.gSelectedScheduleTab = 1 Then
            LoadGRDSchedule()
            Messenger.Default.Send(Of DeletedItemMessage)(New DeletedItemMessage("GRD"))
        ElseIf Globals.gSelectedScheduleTab = 2 Then
            LoadSLSchedule()
            Messenger.Default.Send(Of DeletedItemMessage)(New DeletedItemMessage("SL"))
        End If

        ' MVVM Light delivers messages synchronously, so DeletedItemMessage handlers have finished
        ' before these reloads start.
        Messenger.Default.Send(Of TUScheduleUpdateMessage)(New TUScheduleUpdateMessage)
        Messenger.Default.Send(Of GRDScheduleUpdateMessage)(New GRDScheduleUpdateMessage)
        Messenger.Default.Send(Of SLScheduleUpdateMessage)(New SLScheduleUpdateMessage)

    End Sub
#End Region

#Region "Zenrodor Export/Import Selection"
    ''' <summary>
    ''' Set to True by the constructor; other code may change it, but the setter raises no
    ''' notification.
    ''' </summary>
    Public Property ExportImportEnabled() As Boolean
        Get
            Return Me._ExportImportEnabled
        End Get
        Set(value As Boolean)
            Me._ExportImportEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new table on each read, holding the formats whose DirectionName is 'Export' sorted
    ''' by Order; Nothing while IEOutputsTable is Nothing.
    ''' </summary>
    Public ReadOnly Property ExportOutputsTable As DataTable
        Get
            If IEOutputsTable IsNot Nothing Then
                Dim dt As DataTable
                dt = Globals.FilterAndCopyToTable(IEOutputsTable, String.Empty, "[DirectionName] = 'Export'", "[Order] ASC", False)
                Return dt
            Else : Return IEOutputsTable
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same as ExportOutputsTable for DirectionName 'Import'.
    ''' </summary>
    Public ReadOnly Property ImportInputsTable As DataTable
        Get
            If IEOutputsTable IsNot Nothing Then
                Dim dt As DataTable
                dt = Globals.FilterAndCopyToTable(IEOutputsTable, String.Empty, "[DirectionName] = 'Import'", "[Order] ASC", False)
                Return dt
            Else : Return IEOutputsTable
            End If
        End Get
    End Property

    ''' <summary>
    ''' The setter raises notifications for both filtered tables, since they have no stored value of
    ''' their own.
    ''' </summary>
    Public Property IEOutputsTable As DataTable
        Get
            Return m_IEOutputTable
        End Get
        Set(value As DataTable)
            m_IEOutputTable = value
            RaisePropertyChanged("ExportOutputsTable")
            RaisePropertyChanged("ImportInputsTable")
        End Set
    End Property

    ''' <summary>
    ''' Raises no notification when the value is unchanged; in VB, "=" treats Nothing and "" as
    ''' equal, so setting "" over Nothing is also ignored.
    ''' </summary>
    Public Property SelectedExportType() As String
        Get
            Return Me.m_SelectedExportType
        End Get
        Set(value As String)
            ' The order-file export exits when this is empty or Nothing.
            If (Me.m_SelectedExportType = value) Then
                Exit Property
            End If
            Me.m_SelectedExportType = value
            RaisePropertyChanged("SelectedExportType")
        End Set
    End Property


    ''' <summary>
    ''' Same rule as SelectedExportType; the import exits while this is empty.
    ''' </summary>
    Public Property SelectedImportType() As String
        Get
            Return Me.m_SelectedImportType
        End Get
        Set(value As String)
            If (Me.m_SelectedImportType = value) Then
                Exit Property
            End If
            Me.m_SelectedImportType = value
            RaisePropertyChanged("SelectedImportType")
        End Set
    End Property
#End Region

#Region "Export"


    ''' <summary>
    ''' Copies the rows visible in the source DataTable's DefaultView (not the WPF view's sort or
    ''' filter) into a new table named after the schedule type.
    ''' </summary>
    Private Function GetScheduleTable(coll As CollectionViewSource, tableName As String) As DataTable
        Dim dt As DataTable
        dt = coll.Source.DefaultView.ToTable()
        dt.TableName = tableName
        Return dt
    End Function

    ''' <summary>
    ''' Works like GetScheduleTable but removes ID and DeleteFlag; DataColumnCollection.Remove
    ''' throws when a column is missing, so the grid's format must include both. When bSetOrder is
    ''' set, the columns follow the order stored in GridColumnsDict for tableName.
    ''' </summary>
    Private Function GetOrderedScheduleTable(coll As CollectionViewSource, tableName As String, bSetOrder As Boolean) As DataTable
        Dim dt As DataTable
        dt = coll.Source.DefaultView.ToTable().Copy
        dt.TableName = tableName
        dt.Columns.Remove("ID")
        dt.Columns.Remove("DeleteFlag")

        dt.AcceptChanges()
        ' The order comes from GridColumnsDict, which GetOrderedScheduleDataSet fills just before
        ' calling here with bSetOrder set.
        If bSetOrder = True Then
            '' keeping the order 
            SetColumnsOrder(dt, GridColumnsDict.Item(tableName))

            dt.AcceptChanges()
        End If


        Return dt
    End Function


    ''' <summary>
    ''' Collects the TU, GRD and SL grids as tables named after their type, leaving out any table
    ''' with no rows, so the result may hold zero to three tables; every grid source must be loaded.
    ''' </summary>
    Private Function GetScheduleDataSet() As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable

        dt = GetScheduleTable(Me.TUScheduleViewSource, "TU")
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
        End If


        dt = GetScheduleTable(GRDScheduleViewSource, "GRD")
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
        End If


        dt = GetScheduleTable(SLScheduleViewSource, "SL")
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
        End If

        Return ds
    End Function

    ''' <summary>
    ''' Column names in table order; Nothing for a Nothing table, and an empty array for a table
    ''' with no columns, since the array bound is then -1.
    ''' </summary>
    Private Function GetColumnsArray(dt As DataTable) As String()
        If dt Is Nothing Then
            Return Nothing
        End If
        Dim ar(dt.Columns.Count - 1) As String
        For index As Integer = 0 To dt.Columns.Count - 1

            ar(index) = dt.Columns(index).ColumnName
        Next
        Return ar
    End Function

    ''' <summary>
    ''' The shown schedule of TableName (TU, GRD or SL) as one table named after it, its columns in
    ''' the grid's display order. The column list is kept in GridColumnsDict for the ordering.
    ''' </summary>
    Private Function GetOrderedScheduleDataSet(TableName As String, arrColumns As String()) As DataSet
        ' An unknown type or a grid not yet loaded gives an empty DataSet, which ExportSchedule's
        ' empty check turns into "no items". The column list is stored even when Nothing, and
        ' ordering is skipped in that case.
        Dim ds As New DataSet
        Dim coll As CollectionViewSource = GetScheduleViewSource(TableName)

        If coll IsNot Nothing AndAlso coll.Source IsNot Nothing Then
            GridColumnsDict(TableName) = arrColumns
            ds.Tables.Add(GetOrderedScheduleTable(coll, TableName, arrColumns IsNot Nothing))
        End If
        Return ds
    End Function

    ''' <summary>
    ''' The line-item view source of a schedule type; Nothing for any other name.
    ''' </summary>
    Private Function GetScheduleViewSource(sScheduleType As String) As CollectionViewSource
        Select Case sScheduleType
            Case "TU"
                Return TUScheduleViewSource
            Case "GRD"
                Return GRDScheduleViewSource
            Case "SL"
                Return SLScheduleViewSource
        End Select
        Return Nothing
    End Function
#End Region

#Region "Order File Export/Import"
    ''' <summary>
    ''' Exports the line items of the shown schedule in the chosen export format: all of them, or
    ''' only those whose check box is set when ExportAllItems is False.
    ''' </summary>
    Public Sub ExportToZenrodor()
        ' On the results tab the name is empty, GetScheduleViewSource returns Nothing and the
        ' export stops.
        Dim sFamily As String = ConvertViewIndexToName(Globals.gSelectedScheduleTab)
        Dim coll As CollectionViewSource = GetScheduleViewSource(sFamily)
        If coll Is Nothing OrElse coll.Source Is Nothing OrElse String.IsNullOrEmpty(SelectedExportType) Then Exit Sub

        ' DataTable.Copy duplicates schema and rows, so deleting unchecked rows below does not
        ' touch the grid.
        Dim dt As DataTable = CType(coll.Source, DataTable).Copy
        If Not ExportAllItems Then
            Dim lstIDs As List(Of Integer) = GetFlaggedLineItemIDs(dt)
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                ' Example: rows with IDs 4, 7 and 9, of which GetFlaggedLineItemIDs returns only
                ' 7, leave one row; AcceptChanges then removes the rows marked Deleted.
                If Not lstIDs.Contains(Globals.SafeGetInt(dt.Rows(i)("ID"), 0)) Then dt.Rows(i).Delete()
            Next
            dt.AcceptChanges()
        End If
        ' Nothing is exported when no row remains.
        If dt.Rows.Count = 0 Then Exit Sub

        ' The exporter reads the rows again from the database table of the same name.
        dt.TableName = sFamily & "MasterSchedule"
        Dim dsItems As New DataSet
        dsItems.Tables.Add(dt)

        ' The exporter receives the chosen format name and a DataSet with this single table.
        Dim oExporter As New FloZenrodorExporter
        oExporter.StartBasedOnFormat(SelectedExportType, dsItems)
    End Sub

    ''' <summary>
    ''' Starts the importer for the chosen format; nothing happens until a format is selected.
    ''' </summary>
    Public Sub ImportFromZenrodor()
        If String.IsNullOrEmpty(SelectedImportType) Then Exit Sub

        Dim oImporter As New FloZenrodorImporter
        oImporter.StartBasedOnFormat(SelectedImportType)
    End Sub
#End Region

#Region "Line Item Operations"
    ''' <summary>
    ''' The three line-item commands differ only in the operation name passed to
    ''' SendLineItemOperation.
    ''' </summary>
    Public Sub CalculateLineItem()
        SendLineItemOperation("CALCULATE")
    End Sub

    Public Sub SaveLineItem()
        SendLineItemOperation("SAVE")
    End Sub

    Public Sub CalcSaveLineItem()
        SendLineItemOperation("CALCULATESAVE")
    End Sub

    ''' <summary>
    ''' Asks the selection screen of the shown schedule to run sOperation on its line item: the
    ''' selected one, or every checked one when ProcessMultipleLI is set.
    ''' </summary>
    Private Sub SendLineItemOperation(sOperation As String)
        ' On the results tab the family name is empty and no source is found, so nothing is sent.
        Dim sFamily As String = ConvertViewIndexToName(Globals.gSelectedScheduleTab)
        Dim coll As CollectionViewSource = GetScheduleViewSource(sFamily)
        If coll Is Nothing OrElse coll.Source Is Nothing Then Exit Sub

        Dim lstIDs As New List(Of Integer)
        If ProcessMultipleLI Then
            ' In multiple mode the IDs come from GetFlaggedLineItemIDs; otherwise only the current
            ' row's ID is sent, read as 0 when null.
            lstIDs = GetFlaggedLineItemIDs(CType(coll.Source, DataTable))
        ElseIf UtilityFunctions.IsValidViewSource(coll, True) Then
            lstIDs.Add(Globals.SafeGetInt(coll.View.CurrentItem("ID"), 0))
        End If
        ' With no checked row, or no current row in single mode, nothing is sent.
        If lstIDs.Count = 0 Then Exit Sub

        ' The processor only takes a request that its sender has announced.
        Globals.MyLIProcessor.HandleRequest = True
        ' The whole grid table goes with the message, not just the chosen rows; the IDs tell the
        ' receiver which rows to use.
        Messenger.Default.Send(New LineItemOperationMessage(sOperation, sFamily, lstIDs, CType(coll.Source, DataTable)))
    End Sub

    ''' <summary>
    ''' Saves the checked auto-calculation results as line items of the terminal schedule.
    ''' </summary>
    Public Sub SaveSelectedAutoResults()
        ' Nothing happens before any results have arrived.
        If CalcResultsDatatable Is Nothing Then Exit Sub

        Dim lstIDs As List(Of Integer) = GetFlaggedLineItemIDs(CalcResultsDatatable)
        If lstIDs.Count = 0 Then Exit Sub

        ' Clone copies only the schema; ImportRow then copies each checked row with its values,
        ' leaving the results table unchanged.
        Dim dtSelected As DataTable = CalcResultsDatatable.Clone
        For Each dr As DataRow In CalcResultsDatatable.Rows
            If lstIDs.Contains(Globals.SafeGetInt(dr("ID"), 0)) Then dtSelected.ImportRow(dr)
        Next

        Globals.MyLIProcessor.HandleRequest = True
        ' Results are saved as TU line items, so the family is fixed to "TU".
        Messenger.Default.Send(New LineItemOperationMessage("SAVE_AUTO_RESULTS_TO_SCHEDULE", "TU", lstIDs, dtSelected))
    End Sub

    ''' <summary>
    ''' Shows the fan curve chart of the result selected in the results grid.
    ''' </summary>
    Public Sub HandleShowAutoChart()
        ' Sends the ID of the current results row, read as 0 when null; with no current row
        ' nothing is sent.
        If UtilityFunctions.IsValidViewSource(CalcResultsViewSource, True) Then
            Dim resultID As Integer = Globals.SafeGetInt(CalcResultsViewSource.View.CurrentItem("ID"), 0)
            Messenger.Default.Send(Of ShowChartPopup)(New ShowChartPopup(resultID, True))
        End If
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Format datasets are rebuilt by ReloadScheduleFormat; the line-item datasets below are
    ''' replaced on each grid load. UpdateProjectEmpty reads the TU dataset together with the GRD or
    ''' SL one.
    ''' </summary>
    Protected m_TUScheduleFormatsDataset As DataSet
    Protected m_GRDScheduleFormatsDataset As DataSet
    Protected m_SLScheduleFormatsDataset As DataSet
    Protected m_CalcResultsFormatsDataset As DataSet
    Protected m_TUScheduleDataset As DataSet
    Protected m_GRDScheduleDataset As DataSet
    Protected m_SLScheduleDataset As DataSet

    ''' <summary>
    ''' The format view sources are replaced on each ReloadScheduleFormat, and the setters raise
    ''' notifications so the bound lists pick up the new objects.
    ''' </summary>
    Private _TUScheduleFormatsViewSource As CollectionViewSource
    Public Property TUScheduleFormatsViewSource As CollectionViewSource
        Get
            Return _TUScheduleFormatsViewSource
        End Get
        Set(value As CollectionViewSource)
            _TUScheduleFormatsViewSource = value
            RaisePropertyChanged("TUScheduleFormatsViewSource")
        End Set
    End Property
    Private _GRDScheduleFormatsViewSource As CollectionViewSource
    Public Property GRDScheduleFormatsViewSource As CollectionViewSource
        Get
            Return _GRDScheduleFormatsViewSource
        End Get
        Set(value As CollectionViewSource)
            _GRDScheduleFormatsViewSource = value
            RaisePropertyChanged("GRDScheduleFormatsViewSource")
        End Set
    End Property
    Private _SLScheduleFormatsViewSource As CollectionViewSource
    Public Property SLScheduleFormatsViewSource As CollectionViewSource
        Get
            Return _SLScheduleFormatsViewSource
        End Get
        Set(value As CollectionViewSource)
            _SLScheduleFormatsViewSource = value
            RaisePropertyChanged("SLScheduleFormatsViewSource")
        End Set
    End Property
    Private _CalcResultsFormatsViewSource As CollectionViewSource
    Public Property CalcResultsFormatsViewSource As CollectionViewSource
        Get
            Return _CalcResultsFormatsViewSource
        End Get
        Set(value As CollectionViewSource)
            _CalcResultsFormatsViewSource = value
            RaisePropertyChanged("CalcResultsFormatsViewSource")
        End Set
    End Property
    ''' <summary>
    ''' The line-item view sources are created once by their load methods; later loads replace only
    ''' their Source.
    ''' </summary>
    Private _TUScheduleViewSource As CollectionViewSource
    Public Property TUScheduleViewSource As CollectionViewSource
        Get
            Return _TUScheduleViewSource
        End Get
        Set(value As CollectionViewSource)
            _TUScheduleViewSource = value
            RaisePropertyChanged("TUScheduleViewSource")
        End Set
    End Property
    Private _GRDScheduleViewSource As CollectionViewSource
    Public Property GRDScheduleViewSource As CollectionViewSource
        Get
            Return _GRDScheduleViewSource
        End Get
        Set(value As CollectionViewSource)
            _GRDScheduleViewSource = value
            RaisePropertyChanged("GRDScheduleViewSource")
        End Set
    End Property
    Private _SLScheduleViewSource As CollectionViewSource
    Public Property SLScheduleViewSource As CollectionViewSource
        Get
            Return _SLScheduleViewSource
        End Get
        Set(value As CollectionViewSource)
            _SLScheduleViewSource = value
            RaisePropertyChanged("SLScheduleViewSource")
        End Set
    End Property
    Private _CalcResultsViewSource As CollectionViewSource
    Public Property CalcResultsViewSource As CollectionViewSource
        Get
            Return _CalcResultsViewSource
        End Get
        Set(value As CollectionViewSource)
            _CalcResultsViewSource = value
            RaisePropertyChanged("CalcResultsViewSource")
        End Set
    End Property
    Private _ProcessMultipleLI As Boolean
    ''' <summary>
    ''' Chooses between sending every checked row and only the selected row in
    ''' SendLineItemOperation.
    ''' </summary>
    Public Property ProcessMultipleLI As Boolean
        Get
            Return _ProcessMultipleLI
        End Get
        Set(value As Boolean)
            _ProcessMultipleLI = value
            RaisePropertyChanged("ProcessMultipleLI")
        End Set
    End Property
    Private _IsCSV As Boolean
    ''' <summary>
    ''' Each assignment is stored in the user preferences; IsExcel is not stored and is derived as
    ''' the inverse of this one when preferences load.
    ''' </summary>
    Public Property IsCSV As Boolean
        Get
            Return _IsCSV
        End Get
        Set(value As Boolean)
            _IsCSV = value
            RaisePropertyChanged("IsCSV")
            Globals.gUserPreferences.SetPreference("ScheduleOutputCSV", CStr(value))
        End Set
    End Property
    Private _IsExcel As Boolean
    Public Property IsExcel As Boolean
        Get
            Return _IsExcel
        End Get
        Set(value As Boolean)
            _IsExcel = value
            RaisePropertyChanged("IsExcel")
        End Set
    End Property
    Private _SaveFileLocation As String = ""
    ''' <summary>
    ''' Stored in the preferences on every assignment, including the fallback folder picked when
    ''' loading.
    ''' </summary>
    Public Property SaveFileLocation As String
        Get
            Return _SaveFileLocation
        End Get
        Set(value As String)
            _SaveFileLocation = value
            RaisePropertyChanged("SaveFileLocation")
            Globals.gUserPreferences.SetPreference("SaveFileLocation", value)
        End Set
    End Property
    Private _LogoLocation As String = ""
    ''' <summary>
    ''' Stored in the preferences on every assignment; an empty value means no logo.
    ''' </summary>
    Public Property LogoLocation As String
        Get
            Return _LogoLocation
        End Get
        Set(value As String)
            _LogoLocation = value
            RaisePropertyChanged("LogoLocation")
            Globals.gUserPreferences.SetPreference("LogoLocation", value)
        End Set
    End Property
    Private _IncludeLogo As Boolean
    ''' <summary>
    ''' Also stored in the preferences; the visibility change below applies only in Excel mode, so
    ''' in CSV mode the previous visibility stays.
    ''' </summary>
    Public Property IncludeLogo As Boolean
        Get
            Return _IncludeLogo
        End Get
        Set(value As Boolean)
            _IncludeLogo = value
            RaisePropertyChanged("IncludeLogo")
            Globals.gUserPreferences.SetPreference("ScheduleIncludeLogo", CStr(value))
            ' The logo file and its Browse button show while the logo is included (Excel only).
            If Me.IsExcel = True Then
                _IncludeLogoVisible = If(value, Visibility.Visible, Visibility.Collapsed)
                RaisePropertyChanged("IncludeLogoVisible")
            End If
        End Set
    End Property
    Private _AutoOpenFile As Boolean
    Public Property AutoOpenFile As Boolean
        Get
            Return _AutoOpenFile
        End Get
        Set(value As Boolean)
            _AutoOpenFile = value
            RaisePropertyChanged("AutoOpenFile")
            Globals.gUserPreferences.SetPreference("AutoOpenSchedule", CStr(value))
        End Set
    End Property

    ''' <summary>
    ''' Starts Collapsed and changes only through the IncludeLogo setter and
    ''' LoadPropertiesFromUserPreferences; the view can read it but not set it.
    ''' </summary>
    Private _IncludeLogoVisible As Visibility = Visibility.Collapsed
    Public ReadOnly Property IncludeLogoVisible As Visibility
        Get
            Return _IncludeLogoVisible
        End Get
    End Property

    ''' <summary>
    ''' Labels, units and conversions of the schedule fields; the grids' column handlers read it.
    ''' </summary>
    Public Property ScheduleMetaData As ScheduleFieldMetaData

    ''' <summary>
    ''' The last auto-calculation results received with ResultsGridUpdateMessage.
    ''' </summary>
    Public Property CalcResultsDatatable As DataTable

    ''' <summary>
    ''' True while the schedule is placed in a selection screen; only then does choosing a line
    ''' item open it there.
    ''' </summary>
    Public Property LoadedInSelectionScreen As Boolean

    ''' <summary>
    ''' Set by the export button of this instance's view just before it sends ExportToExcelMessage.
    ''' </summary>
    Public Property CanExportSchedule As Boolean

    ''' <summary>
    ''' Set to True by the constructor; when False, the order-file export keeps only the rows
    ''' GetFlaggedLineItemIDs returns.
    ''' </summary>
    Public Property ExportAllItems As Boolean

    ''' <summary>
    ''' All command properties are assigned once in RegisterCommandHandlers and raise no change
    ''' notification.
    ''' </summary>
    Public Property ManageViewsCommand As RelayCommand
    Public Property DeleteSelectedCommand As RelayCommand
    Public Property BrowseLogoCommand As RelayCommand
    Public Property BrowseSaveLocationCommand As RelayCommand
    Public Property ExportToZenrodorCommand As RelayCommand
    Public Property ImportFromZenrodorCommand As RelayCommand
    Public Property CalculateLineItemCommand As RelayCommand
    Public Property SaveLineItemCommand As RelayCommand
    Public Property CalcSaveLICommand As RelayCommand
    Public Property SaveAutoResultsCommand As RelayCommand
    Public Property ShowAutoChartCommand As RelayCommand
#End Region

End Class
