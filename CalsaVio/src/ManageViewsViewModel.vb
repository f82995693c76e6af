Imports System.Text
Imports System.ComponentModel
Imports System.Data
Imports System.Collections.ObjectModel
Imports System.Windows.Data
Imports GalaSoft.MvvmLight.Messaging
Imports System.Text.RegularExpressions

Public Class ManageViewsViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo

#Region " Class member variables"

    Public Property AddCommand() As RelayCommand
    Public Property RemoveCommand() As RelayCommand
    Public Property AddAllCommand() As RelayCommand
    Public Property RemoveAllCommand() As RelayCommand
    Public Property SaveViewCommand() As RelayCommand
    Public Property CloseCommand() As RelayCommand
    Public Property DeleteViewCommand() As RelayCommand
    Public Property UpCommand() As RelayCommand
    Public Property DownCommand() As RelayCommand

    Public CloseMyView As Action = Nothing

    Private rgxWhiteSpace As Regex
    Private FieldMetaData As ScheduleFieldMetaData = Nothing
    ''' <summary>
    ''' While Loading is True, setting ShowModelSpecificFields does not call ScheduleViewSelected,
    ''' which would otherwise run before any view data exists.
    ''' </summary>
    Private Loading As Boolean = False
    Public _AreAllFieldsValid As Boolean
    Private ModelFieldsSet As New ScheduleFieldsDataset()

#End Region

    Public Sub New()
        Loading = True

        ' Each ManageViewsUpdateMessage rebuilds ViewsSourceCollection, AllFields and
        ' AllModelFields. Until the first message arrives they are Nothing, and
        ' ScheduleViewSelected does nothing useful.
        Messenger.Default.Register(Of ManageViewsUpdateMessage)(Me, AddressOf GetAllViews)

#Region "RelayCommands Definitions"
        'Allow Commands to be defined in XAML
        AddCommand = New RelayCommand(AddressOf AddSelected)
        RemoveCommand = New RelayCommand(AddressOf RemoveSelected)
        AddAllCommand = New RelayCommand(AddressOf AddAll)
        RemoveAllCommand = New RelayCommand(AddressOf RemoveAll)
        UpCommand = New RelayCommand(AddressOf MoveUp)
        DownCommand = New RelayCommand(AddressOf MoveDown)
        SaveViewCommand = New RelayCommand(AddressOf SaveView)
        CloseCommand = New RelayCommand(AddressOf CloseAction)
        DeleteViewCommand = New RelayCommand(AddressOf DeleteView)
#End Region

        'Initialize some variables
        ScheduleType = ""
        ScheduleDescription = ""
        ScheduleName = ""
        AllowableSelected = ""
        AllColumnsCaption = "All Fields"

        'Initialize regular expression object
        Me.rgxWhiteSpace = New Regex("\s+")

        NewChangeRecord = New ScheduleChangeRecord
        NewChangeRecord.ResetChange()

        InitializeScheduleTypes()
        PopulateExcludedFields()
        ' This runs while Loading is still True, so it sets the flag without refreshing the field
        ' lists.
        ShowModelSpecificFields = True
        Loading = False
    End Sub


    ''' <summary>
    ''' Initializes Schedule types dropdown.  Populates with 'default' data for all schedule types (no model filter)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeScheduleTypes()
        Dim dt As ScheduleFieldsDataset.ScheduleTypesDataTable
        Dim ds As ScheduleFieldsDataset
        Dim da As CalsaVio.ScheduleFieldsDatasetTableAdapters.ScheduleTypesTableAdapter

        If ScheduleTypesViewSource Is Nothing Then
            da = New CalsaVio.ScheduleFieldsDatasetTableAdapters.ScheduleTypesTableAdapter()
            ds = New ScheduleFieldsDataset
            da.FillSorted(ds.ScheduleTypes)

            'Assign results of query to ScheduleTypesViewSource
            ScheduleTypesViewSource = New CollectionViewSource

            'Set its source as returned data table from query
            ScheduleTypesViewSource.Source = ds.ScheduleTypes

            'Handle current item change
            AddHandler ScheduleTypesViewSource.View.CurrentChanged, AddressOf ScheduleType_Changed

            ' ScheduleType_Changed only reads LoadedViews once ViewsSourceCollection exists, and
            ' that is still Nothing here, so building LoadedViews after this move is safe.
            ScheduleTypesViewSource.View.MoveCurrentToFirst()
            dt = ds.ScheduleTypes
            CreateLoadedViews(dt)
        End If
    End Sub

    ''' <summary>
    ''' Event handler for Schedule Type dropdown
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ScheduleType_Changed(ByVal sender As Object, ByVal e As EventArgs)
        Dim sType As String

        If UtilityFunctions.IsValidViewSource(ScheduleTypesViewSource, True) Then
            sType = SafeGet(ScheduleTypesViewSource.View.CurrentItem!ScheduleType, "")
            ScheduleType = sType
        End If

        If Not ViewsSourceCollection Is Nothing Then
            ' Every schedule type in ScheduleTypesViewSource needs a key in ViewsSourceCollection;
            ' Item throws KeyNotFoundException otherwise.
            CurrentViewsViewSource = ViewsSourceCollection.Item(ScheduleType)
            'Set CurrentViewsViewSource to the default view name
            If LoadedViews.ContainsKey(ScheduleType) AndAlso Not String.IsNullOrEmpty(LoadedViews.Item(ScheduleType)) Then
                SelectViewFromCollection(CurrentViewsViewSource, ScheduleType, LoadedViews.Item(ScheduleType))
                LoadedViews(ScheduleType) = String.Empty
            Else
                If (CurrentViewsViewSource.View.CurrentItem Is Nothing) Then
                    CurrentViewsViewSource.View.MoveCurrentToFirst()
                End If
                ' The view kept from an earlier pick raises no CurrentChanged, so the lists are
                ' refreshed for this type here.
                ScheduleViewSelected(Nothing, Nothing)
            End If
        End If
    End Sub

#Region "View Definition Variables"
    ''' <summary>
    ''' Keyed by schedule type; the value is the view name to reselect the next time that type
    ''' becomes current. String.Empty means nothing to restore.
    ''' </summary>
    Private LoadedViews As Dictionary(Of String, String)
    Public Sub CreateLoadedViews(ByVal dt As DataTable)
        If Not dt Is Nothing Then
            LoadedViews = New Dictionary(Of String, String)
            For Each dr As DataRow In dt.Rows
                ' Add throws ArgumentException if ScheduleTypes holds the same ScheduleType twice.
                LoadedViews.Add(SafeGet(dr("ScheduleType"), ""), String.Empty)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Master list of fields supported by the field meta data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PopulateExcludedFields()
        ' These names are always removed from both listboxes and always put back into the stored
        ' FieldList by SaveView.
        ExcludedFields = New List(Of String)
        ExcludedFields.Add("LineNumber")
        ExcludedFields.Add("DeleteFlag")
        ExcludedFields.Add("ID")
    End Sub

#End Region

#Region "Methods for 'All Views' Account"

    Public Sub GetAllViews(ByVal msg As ManageViewsUpdateMessage)
        Dim sScheduleName As String = ""
        ' Captured before the rebuild below, because moving the schedule type selection changes
        ' ScheduleType through ScheduleType_Changed.
        Dim sScheduleType As String = SafeGet(ScheduleType, "").Substring(0)
        Dim obsViewsSource As CollectionViewSource = Nothing

        'Update product model current selection
        SelectedModelID = msg.ModelID

        ' This is the collection from before the rebuild; its current item and rows decide which
        ' view to reselect.
        If Not ViewsSourceCollection Is Nothing AndAlso ViewsSourceCollection.Count > 0 Then obsViewsSource = ViewsSourceCollection(sScheduleType)

        ' After an add the new view is reselected, after a delete its neighbour, otherwise the
        ' view that was current.
        If NewChangeRecord.CurrentAction = ViewAction.AddView Then
            'Select the newly added view
            sScheduleName = NewChangeRecord.ScheduleName.Substring(0)
        ElseIf NewChangeRecord.CurrentAction = ViewAction.DeleteView Then
            'Select the view next to the deleted one
            If Not obsViewsSource Is Nothing Then sScheduleName = GetAdjacentScheduleName(obsViewsSource.Source, NewChangeRecord.ScheduleName)
        ElseIf UtilityFunctions.IsValidViewSource(obsViewsSource, True) Then
            'If no change, select currently selected view (if any)
            sScheduleName = SafeGet(obsViewsSource.View.CurrentItem!ScheduleName, "")
        End If

        ' Cleared here so a later message with no save or delete does not repeat the add or delete
        ' selection.
        NewChangeRecord.ResetChange()


        'Messenger calls subscriber (that is, the ViewModels that instantiated this object, CostingCloudViewModel and UserAccountViewModel)
        'and asks for values needed here.
        'The Messenger sends back a Class that contains all the variables that are needed to do the processing here.

        If (Not msg.ViewCollections Is Nothing) Then

            'Save FieldMetaData (set of fields supported by a Schedule View)
            FieldMetaData = msg.MetaData

            'ViewsSourceCollection holds all 'All Views' and 'User Defined Views'
            ViewsSourceCollection = New Dictionary(Of String, CollectionViewSource)

            'Add each view into a dictionary, keyed on Schedule Type
            For Each sType As String In msg.ViewCollections.Keys.ToArray
                ' A new CollectionViewSource over the message's data, so current-item changes here
                ' do not move the caller's views.
                Dim csSource As New CollectionViewSource
                csSource.Source = msg.ViewCollections.Item(sType).Source

                'Make sure we're not adding the same event handler twice
                RemoveHandler csSource.View.CurrentChanged, AddressOf ScheduleViewSelected
                AddHandler csSource.View.CurrentChanged, AddressOf ScheduleViewSelected
                ' Clearing the current item leaves no view selected until SelectViewFromCollection
                ' or ScheduleType_Changed picks one.
                csSource.View.MoveCurrentTo(Nothing)
                ViewsSourceCollection.Add(sType, csSource)
            Next

            'Save all fields and model fields for each schedule type
            SaveAllScheduleFieldsToLists()

            ' Records the caller's current view per type so ScheduleType_Changed can restore it
            ' when the user switches types.
            SaveLoadedViews(msg)

            'Reset current views collection
            Dim SelectedbyUser As String = ""

            'Come back from ManageViewView dialog
            If msg.ChangeSelection Then
                'Change selected view = User saved a newly-created view and caller wants it to become selected
                If Not String.IsNullOrEmpty(msg.SelectedViewType) Then
                    If Not msg.SelectedViewType = ScheduleType Then
                        ' Moving the type selection raises ScheduleType_Changed, which also points
                        ' CurrentViewsViewSource at that type's collection.
                        SelectScheduleTypeFromCollection(ScheduleTypesViewSource, "ScheduleType", msg.SelectedViewType)
                    End If

                    ' Read from the message's collection, because the local copy's current item
                    ' was cleared above.
                    SelectedbyUser = SafeGet(msg.ViewCollections(msg.SelectedViewType).View.CurrentItem!ScheduleName, "")
                    CurrentViewsViewSource = ViewsSourceCollection.Item(msg.SelectedViewType)
                    SelectViewFromCollection(CurrentViewsViewSource, msg.SelectedViewType, SelectedbyUser)
                    ' Skips the edit branch. When ChangeSelection is set but SelectedViewType is
                    ' empty, no view is reselected here.
                    Exit Sub
                End If

            Else
                'User wants to edit/modify display fields of a Schedule View

                If Not String.IsNullOrEmpty(sScheduleType) AndAlso Not String.IsNullOrEmpty(sScheduleName) Then
                    If sScheduleType <> ScheduleType Then
                        SelectScheduleTypeFromCollection(ScheduleTypesViewSource, "ScheduleType", sScheduleType)
                    End If

                    'Select item that was selected before the user clicked the 'Modify Views' Button (ShowManageViewsView())
                    SelectedbyUser = sScheduleName

                    ' Set explicitly because ScheduleType_Changed runs only when the type position
                    ' actually moves.
                    CurrentViewsViewSource = ViewsSourceCollection.Item(sScheduleType)
                    SelectViewFromCollection(CurrentViewsViewSource, sScheduleType, SelectedbyUser)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves all of the fields for schedule type (model-specific fields are stored separately)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveAllScheduleFieldsToLists()

        ' Both lists are built only from each type's "All Fields" view. A type without that row
        ' gets no entry, and later AllFields(ScheduleType) lookups throw KeyNotFoundException.
        AllFields = New Dictionary(Of String, List(Of String))
        AllModelFields = New Dictionary(Of String, List(Of String))
        For Each drST As DataRow In ScheduleTypesViewSource.Source.Rows
            Dim sScheduleType As String = SafeGet(drST.Item("ScheduleType"), "")
            Dim cvSource As CollectionViewSource = ViewsSourceCollection.Item(sScheduleType)
            If Not cvSource Is Nothing Then
                For Each drV As DataRow In cvSource.Source.Rows
                    If SafeGet(drV("ScheduleName"), "") = "All Fields" Then
                        Dim lstAllFields As List(Of String) = GetAllFieldsList(False, drV, sScheduleType)
                        ' When the model does not match the type, GetAllFieldsList falls back to
                        ' the full list, so AllModelFields always has the same keys as AllFields.
                        Dim lstAllModelFields As List(Of String) = GetAllFieldsList(True, drV, sScheduleType)
                        AllFields.Add(sScheduleType, lstAllFields)
                        AllModelFields.Add(sScheduleType, lstAllModelFields)
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Creates list of all fields that make up the All Fields view for a schedule type
    ''' </summary>
    ''' <param name="bModelSpecific"></param>
    ''' <param name="drView"></param>
    ''' <param name="scheduleType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetAllFieldsList(ByVal bModelSpecific As Boolean, ByVal drView As DataRow, ByVal scheduleType As String) As List(Of String)
        ' Returns sorted field descriptions, not stored names. For example, FieldList "ID,
        ' Width,Height" splits to ID, Width, Height, which are then converted and sorted.
        Dim listoffieldsNames As New List(Of String)
        Dim listoffieldsDesc As String()
        Dim listoffields As String()
        ' Uses SelectedModelID as set from the current message, so the model lists are rebuilt on
        ' every message.
        If (bModelSpecific AndAlso ModelMatchesScheduleType(scheduleType)) Then
            listoffields = GetModelFilteredFields(scheduleType)
            listoffieldsDesc = ConvertFieldNamesToDesc(scheduleType, listoffields)
            listoffieldsNames = New List(Of String)(listoffieldsDesc)
        Else
            listoffields = rgxWhiteSpace.Replace(SafeGet(drView("FieldList"), ""), "").Split(",")
            listoffieldsDesc = ConvertFieldNamesToDesc(scheduleType, listoffields)
            listoffieldsNames = New List(Of String)(listoffieldsDesc)
        End If

        listoffieldsNames.Sort()

        Return listoffieldsNames
    End Function
    ''' <summary>
    ''' Determines whether the selected model matches the schedule type
    '''     Model product class is GR or DF and schedule type is GRD, or
    '''     Model product class matches schedule type TU or SL
    ''' </summary>
    ''' <param name="scheduleType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ModelMatchesScheduleType(ByVal scheduleType As String) As Boolean
        ' False when the model row is missing or the type is anything other than GRD, TU or SL.
        Dim matched As Boolean = False
        Dim drProdModel As DataRow = MyModelManager.GetModelRow(SelectedModelID)
        If drProdModel IsNot Nothing Then
            Dim productclass As String = SafeGet(drProdModel("ProductClass"), "")
            Select Case scheduleType
                Case "GRD"
                    'Allow Chiller Coil Design Point Selection for the Reheat Unit (GR) Model in the Unit Configuration subtab.
                    If productclass = "GR" OrElse productclass = "DF" Then
                        matched = True
                    End If
                Case "TU", "SL"
                    'Diffuser data for SL and TU schedule type
                    If productclass = scheduleType Then
                        matched = True
                    End If
            End Select
        End If
        Return matched
    End Function
    ''' <summary>
    ''' Returns a list (as string array) of model-specific fields
    ''' </summary>
    ''' <param name="scheduleType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetModelFilteredFields(ByVal scheduleType As String) As String()
        Dim listoffields As New List(Of String)
        ' Returns an empty array when no model is selected (SelectedModelID of 0 or less). The
        ' lists are built whether model filtering is on or off, so turning it on uses them.
        If SelectedModelID > 0 Then
            ' The three tables are loaded once, the first time they are needed, and reused for the
            ' life of this object.
            If UtilityFunctions.IsDatasetEmpty(ModelFieldsSet) Then
                ModelFieldsSet = New ScheduleFieldsDataset()
                Dim taModels As Object = New ScheduleFieldsDatasetTableAdapters.ModelFieldsTableAdapter()
                taModels.Fill(ModelFieldsSet.ModelFields)
                Dim tagroup As Object = New ScheduleFieldsDatasetTableAdapters.ScheduleFieldGroupsTableAdapter()
                tagroup.Fill(ModelFieldsSet.ScheduleFieldGroups)
                Dim taSchedules As Object = New ScheduleFieldsDatasetTableAdapters.ScheduleFieldsTableAdapter()
                taSchedules.Fill(ModelFieldsSet.ScheduleFields)
            End If

            Dim drProdModel As DataRow = MyModelManager.GetModelRow(SelectedModelID)
            If drProdModel IsNot Nothing Then

                ' Each group's SearchKeyword names a Boolean column in ModelFields. A group is
                ' included only when that column exists and is True for this model.
                Dim drModelFields As DataRow = UtilityFunctions.SafeGetRow(ModelFieldsSet.ModelFields, "[ModelID]=" & SelectedModelID)
                If (drModelFields IsNot Nothing) Then
                    For Each sgroup As ScheduleFieldsDataset.ScheduleFieldGroupsRow In ModelFieldsSet.ScheduleFieldGroups
                        Dim fVisible As Boolean = False
                        Dim keyword As String = SafeGet(sgroup("SearchKeyword"), "")
                        Dim groupID As Integer = SafeGetInt(sgroup("FieldGroupID"), 0)
                        If (drModelFields.Table.Columns.Contains(keyword)) Then
                            fVisible = SafeGetBln(drModelFields(keyword), False)
                        End If
                        If (fVisible) Then
                            Dim dsfSorted As DataTable
                            ' Fields of one type and group, sorted by FieldName. The output lists
                            ' groups in table order, with names sorted within each group.
                            Dim dsfFiltered As String = String.Format("[ScheduleType]= '{0}' AND [GroupID]={1}", scheduleType, groupID)
                            dsfSorted = FilterAndCopyToTable(ModelFieldsSet.ScheduleFields, "FieldName", dsfFiltered, "", True)
                            'Remove UnitCfg drop down list options
                            If (keyword.ToUpper = "UNITCFG") Then
                                RemoveUnsupportedSelectionFields(drProdModel, dsfSorted)
                            End If
                            For iloop As Integer = 0 To dsfSorted.Rows.Count - 1
                                listoffields.Add(dsfSorted.Rows(iloop)("FieldName"))
                            Next
                        End If
                    Next
                End If

            End If

        End If
        Return listoffields.ToArray
    End Function
    'Remove drop down list options that are not listed in the model's configuration definition
    Private Sub RemoveUnsupportedSelectionFields(ByVal drModel As DataRow, ByVal dtFields As DataTable)

        ' Options split on "/" and uppercased, with field names uppercased too, so matching
        ' ignores case; "A/B" keeps only fields A and B. Split always returns at least one
        ' element, so an empty definition yields one empty option.
        Dim UnitConfigOptions As String() = SafeGet(drModel("FloConfigDefinition"), "").ToUpper.Split("/")
        If UnitConfigOptions.Length > 0 Then
            Dim strFieldName As String
            Dim i As Integer
            Dim fSupported As Boolean

            'Traverse dtFields in reverse order. Remove the current row if it is not one of the model's configuration options.
            For i = dtFields.Rows.Count - 1 To 0 Step -1
                fSupported = False
                strFieldName = SafeGet(dtFields.Rows(i)("FieldName"), "").ToUpper
                For Each config As String In UnitConfigOptions
                    If (strFieldName = config) Then
                        fSupported = True
                    End If
                Next
                If Not fSupported Then
                    dtFields.Rows(i).Delete()
                End If
            Next
        End If

        ' Commits the deletions so the caller's Rows.Count and indexed reads see only the kept
        ' rows.
        dtFields.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Save latest views for a particular schedule type.
    ''' </summary>
    ''' <param name="oMessage"></param>
    ''' <remarks></remarks>
    Private Sub SaveLoadedViews(ByVal oMessage As ManageViewsUpdateMessage)
        If Not oMessage Is Nothing Then
            ' The indexer assignment adds any type not already in LoadedViews instead of throwing.
            For Each sType As String In oMessage.ViewCollections.Keys.ToArray
                'Compare what changes between before this call to after call:
                'Before ManageViewView called
                '2 Current Views Collections (Current Product Model Selection vs All Models Selection)
                '    1 selected view for each view collection
                'After ManageViewView called:
                '1 Current Views Collection (Current Product Model Selection Only)
                '    1 modified view (that is, deleted or changed display fields) or 1 newly created view

                'If Viewname is selected before ManageViewView is called then viewname should remain selected after call.
                Dim sCurrentView As String = SafeGet(oMessage.ViewCollections.Item(sType).View.CurrentItem!ScheduleName, "")
                If Not String.IsNullOrEmpty(sCurrentView) Then
                    LoadedViews(sType) = sCurrentView
                Else
                    'Set Current View to Nothing indicating that there's no more selected view
                    'when all views of selected products models are deleted in the Account tab.
                    LoadedViews(sType) = String.Empty
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Set collectionviewsource to the correct current item when coming back from ManageViewView 
    ''' or saving/delete an existing view.
    ''' </summary>
    ''' <param name="clsCollection">Either ScheduleTypesViewSource or CurrentViewsViewSource</param>
    ''' <param name="sColumn">Field name</param>
    ''' <param name="sColumnValue">Data associated with the fieldname</param>
    ''' <remarks></remarks>
    Private Sub SelectScheduleTypeFromCollection(ByVal clsCollection As CollectionViewSource,
                                      ByVal sColumn As String, ByVal sColumnValue As String)

        If Not UtilityFunctions.IsValidViewSource(clsCollection, False) Then Exit Sub

        ' The row index in Source is used as the view position. This holds only while the view
        ' shows the Source rows unsorted and unfiltered, in the same order.
        Dim indexOfItemToset As Integer = -1
        Dim fMatchFound As Boolean = False

        For Each dr As DataRow In clsCollection.Source.Rows
            indexOfItemToset += 1
            If SafeGet(dr(sColumn), "") = sColumnValue Then
                fMatchFound = True
                Exit For
            End If
        Next

        If fMatchFound Then
            clsCollection.View.MoveCurrentToPosition(indexOfItemToset)
        Else
            ' When no row matches, the first item is selected.
            clsCollection.View.MoveCurrentToFirst()
        End If

    End Sub
    ''' <summary>
    ''' Set collectionviewsource to the correct current item when coming back from ManageViewView 
    ''' or saving/delete an existing view.
    ''' </summary>
    ''' <param name="clsCollection">Session currentviewscollection</param>
    ''' <param name="sType">Schedule type (GRD,VV,CV...)</param>
    ''' <param name="sScheduleName">Schedule Name or Schedule view (All Fields,Standard...)</param>
    ''' <remarks></remarks>
    Private Sub SelectViewFromCollection(ByVal clsCollection As CollectionViewSource,
                                      ByVal sType As String, ByVal sScheduleName As String)

        If Not UtilityFunctions.IsValidViewSource(clsCollection, False) Then Exit Sub

        ' Same rule as in SelectScheduleTypeFromCollection: the Source row index doubles as the
        ' view position.
        Dim indexOfItemToset As Integer = -1
        Dim fMatchFound As Boolean = False
        For Each drView As DataRow In clsCollection.Source.Rows
            indexOfItemToset += 1
            If SafeGet(drView("ScheduleName"), "") = sScheduleName Then
                fMatchFound = True
                Exit For
            End If
        Next

        ' MoveCurrentToPosition does not always raise CurrentChanged (for example when the
        ' position is unchanged), so ScheduleViewSelected is called directly after this block to
        ' refresh the field lists.
        If fMatchFound Then
            clsCollection.View.MoveCurrentToPosition(indexOfItemToset)
        Else
            clsCollection.View.MoveCurrentToFirst()
        End If

        'Event is not forced to fire so we need to do it manually
        ScheduleViewSelected(Nothing, Nothing)


    End Sub

    ''' <summary>
    ''' If the deleted view is the first row the next row is returned, otherwise the previous one;
    ''' "" when the name is not found or it is the only row. With rows A, B, C: deleting B gives A,
    ''' deleting A gives B.
    ''' </summary>
    Private Function GetAdjacentScheduleName(ByVal dt As DataTable, ByVal sDeletedName As String) As String
        Dim sAdjacentScheduleName As String = ""
        Dim indexOfDeleted As Integer = 0
        Dim indexOfAdjacent As Integer = 0
        For indexOfDeleted = 0 To dt.Rows.Count - 1
            If SafeGet(dt.Rows(indexOfDeleted)("ScheduleName"), "") = sDeletedName Then
                If indexOfDeleted = 0 Then
                    indexOfAdjacent = indexOfDeleted + 1
                ElseIf indexOfDeleted <= dt.Rows.Count - 1 Then
                    indexOfAdjacent = indexOfDeleted - 1
                End If
                If indexOfAdjacent >= 0 AndAlso indexOfAdjacent <= dt.Rows.Count - 1 Then
                    sAdjacentScheduleName = SafeGet(dt.Rows(indexOfAdjacent)("ScheduleName"), "")
                End If
                Exit For
            End If
        Next
        Return sAdjacentScheduleName
    End Function

    ''' <summary>
    ''' Converts array field names to field descriptions
    ''' Used by listboxes to allow user to select fields from available 
    ''' </summary>
    ''' <param name="strInFields"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertFieldNamesToDesc(ByVal modelType As String, ByVal strInFields() As String) As String()
        ' Returns an empty array when the input is Nothing or empty, or before FieldMetaData
        ' arrives with the first message.
        Dim arrFields(-1) As String

        If Not strInFields Is Nothing Then
            If strInFields.Length > 0 AndAlso Not FieldMetaData Is Nothing Then
                ReDim arrFields(strInFields.Length - 1)
                For iIndex As Integer = 0 To strInFields.Length - 1
                    Dim sField As String = strInFields(iIndex)

                    ' The lookup loads its result into FieldMetaData itself, and FieldDescription
                    ' is read back on the next line, so the lookup and the read must stay together
                    ' with no other lookup in between.
                    FieldMetaData.GetMetaDataByColumn(modelType, "FieldName", sField)
                    ' LineNumber and ID keep their raw names so they still match the entries in
                    ' ExcludedFields, which is how PopulateAllowableFields and
                    ' PopulateChosenFields strip them from the listboxes.
                    If FieldMetaData.FieldDescription = "" OrElse sField = "LineNumber" OrElse sField = "ID" Then
                        arrFields(iIndex) = sField.ToString
                    Else
                        arrFields(iIndex) = FieldMetaData.FieldDescription
                    End If
                Next
            End If
        End If

        Return arrFields
    End Function

    ''' <summary>
    ''' Converts array of converted field description to field names (reverse of ConvertFieldNamesToDesc)
    ''' </summary>
    ''' <param name="modelType"></param>
    ''' <param name="strInFields"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertFieldDescToNames(ByVal modelType As String, ByVal strInFields() As String) As String()
        Dim arrFields(-1) As String

        If Not strInFields Is Nothing Then
            If strInFields.Length > 0 AndAlso Not FieldMetaData Is Nothing Then
                ReDim arrFields(strInFields.Length - 1)
                For iIndex As Integer = 0 To strInFields.Length - 1
                    Dim sField As String = strInFields(iIndex)
                    FieldMetaData.GetMetaDataByColumn(modelType, "FieldDescription", sField)
                    ' A description with no metadata match is passed through unchanged and stored
                    ' as typed.
                    If FieldMetaData.FieldDescription <> "" Then
                        arrFields(iIndex) = FieldMetaData.FieldName
                    Else
                        arrFields(iIndex) = sField.ToString
                    End If
                Next
            End If
        End If

        Return arrFields
    End Function

    ''' <summary>
    ''' Convenience method to convert string array to observable collection
    ''' </summary>
    ''' <param name="strInFields"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertArrayToObsCollection(ByVal strInFields() As String) As ObservableCollection(Of String)
        Dim obsCol As New ObservableCollection(Of String)
        If Not strInFields Is Nothing Then
            For Each sField As String In strInFields
                obsCol.Add(sField)
            Next
        End If
        Return obsCol
    End Function

#End Region

#Region "Event handlers"

    ''' <summary>
    ''' Runs on each view selection change and on the model-specific toggle; both view sources need
    ''' a valid current item.
    ''' </summary>
    Public Sub ScheduleViewSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim listoffieldsDesc As String()
        Dim listoffields As String()
        If UtilityFunctions.IsValidViewSource(ScheduleTypesViewSource, True) AndAlso UtilityFunctions.IsValidViewSource(CurrentViewsViewSource, True) Then

            'Set Schedule Name, description, user-defined, and type field displays when an item is produced)
            ScheduleName = SafeGet(CurrentViewsViewSource.View.CurrentItem!ScheduleName, "")
            ScheduleDescription = SafeGet(CurrentViewsViewSource.View.CurrentItem!ScheduleDescription, "")
            IsUserDefinedView = SafeGetBln(CurrentViewsViewSource.View.CurrentItem!UserDefined, False)
            ScheduleType = SafeGet(ScheduleTypesViewSource.View.CurrentItem!ScheduleType, "")
            ' For example "All GRD Fields".
            AllColumnsCaption = "All " + ScheduleType + " Fields"

            'Update available fields
            If ShowModelSpecificFields AndAlso ModelMatchesScheduleType(ScheduleType) Then
                'Use the model-specific fields when the selected model matches the schedule type
                PopulateAllowableFields(AllModelFields(ScheduleType))
            Else
                PopulateAllowableFields(AllFields(ScheduleType))
            End If

            'Update selected fields
            listoffields = rgxWhiteSpace.Replace(CStr(CurrentViewsViewSource.View.CurrentItem!FieldList), "").Split(",")
            listoffieldsDesc = ConvertFieldNamesToDesc(ScheduleType, listoffields)
            Dim lstChosenFields As New List(Of String)(listoffieldsDesc)

            'Remove chosen fields that are not available for the selected model
            If (ShowModelSpecificFields AndAlso ModelMatchesScheduleType(ScheduleType)) Then
                For iloop As Integer = lstChosenFields.Count - 1 To 0 Step -1
                    If (Not AllowableFields.Contains(lstChosenFields.Item(iloop))) Then
                        lstChosenFields.RemoveAt(iloop)
                    End If
                Next
            End If

            PopulateChosenFields(lstChosenFields)
            ' Leaves each field in only one of the two listboxes.
            RemoveDuplicateFields(AllowableFields, ChosenFields)

        End If

    End Sub
    ''' <summary>
    ''' Remove duplicate fields from allowable fields.
    ''' </summary>
    ''' <param name="lstSource">Allowable fields</param>
    ''' <param name="lstDuplicates">Chosen fields</param>
    ''' <remarks></remarks>
    Private Sub RemoveDuplicateFields(ByVal lstSource As ObservableCollection(Of String), ByVal lstDuplicates As ObservableCollection(Of String))
        For Each sfield As String In lstDuplicates
            ' Remove drops only the first match.
            lstSource.Remove(sfield)
        Next
    End Sub

#End Region

#Region "Fields Properties"

    ''' <summary>
    ''' Populate Allowable fields based on selected schedule view
    ''' </summary>
    ''' <param name="lstNewFields"></param>
    ''' <remarks></remarks>
    Public Sub PopulateAllowableFields(ByVal lstNewFields As List(Of String))

        If Not lstNewFields Is Nothing Then
            ' The same collection instance is cleared and refilled rather than replaced, so the
            ' listbox binding stays attached.
            AllowableFields.Clear()
            For Each sfield As String In lstNewFields
                AllowableFields.Add(sfield)
            Next

            'Remove all excluded fields from allowed fields list
            For Each sfield As String In ExcludedFields
                AllowableFields.Remove(sfield)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Prepopulate Selected fields
    ''' </summary>
    ''' <param name="lstNewFields"></param>
    ''' <remarks></remarks>
    Public Sub PopulateChosenFields(ByVal lstNewFields As List(Of String))

        If Not lstNewFields Is Nothing Then
            ChosenFields.Clear()
            For Each sfield As String In lstNewFields
                ChosenFields.Add(sfield)
            Next

            'Remove all excluded fields from chosen fields list
            For Each sfield As String In ExcludedFields
                ChosenFields.Remove(sfield)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Select one item from available fields listbox and add it to the end of the selected fields
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddSelected()
        Dim bFound As Boolean = False
        ' An empty AllowableSelected means nothing is selected in the available listbox.
        If AllowableSelected <> "" Then
            For Each sField As String In ChosenFields
                If sField = AllowableSelected Then
                    bFound = True
                    Exit For
                End If
            Next
            If Not bFound Then
                ChosenFields.Add(AllowableSelected)
                AllowableFields.Remove(AllowableSelected)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Remove item from selected items listbox
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveSelected()
        If ChosenSelected <> "" Then
            ' Re-adds the field, then re-sorts the whole list; PopulateAllowableFields also drops
            ' the excluded fields again.
            AllowableFields.Add(ChosenSelected)
            Dim modList As New List(Of String)(AllowableFields)
            modList.Sort()
            PopulateAllowableFields(modList)
            ChosenFields.Remove(ChosenSelected)
        End If
    End Sub
    ''' <summary>
    ''' Add all items from available fields listbox and add to selected fields listbox
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddAll()
        Try
            ' Always the full list for the type, even when model-specific fields are shown. A
            ' missing key ends up in the Catch.
            Dim lstNewFields As List(Of String) = AllFields(ScheduleType)

            If Not lstNewFields Is Nothing Then
                PopulateChosenFields(lstNewFields)
            End If

            AllowableFields.Clear()
            AllowableSelected = ""

        Catch ex As Exception
            HandleException(ex, True, True, "AddAll()")
        End Try
    End Sub
    ''' <summary>
    ''' Remove all fields from selected fields and add them back to available fields listbox
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveAll()
        Try

            ' Restores the full list for the type, not the model-filtered list.
            Dim lstNewFields As List(Of String) = AllFields(ScheduleType)
            If Not lstNewFields Is Nothing Then
                PopulateAllowableFields(lstNewFields)
            End If

            ChosenFields.Clear()
            ChosenSelected = ""

        Catch ex As Exception
            HandleException(ex, True, True, "RemoveAll")
        End Try
    End Sub

#End Region

#Region "Save View Action"
    ''' <summary>
    ''' Get the maximum assigned order for a particular schedule type in default setup
    ''' </summary>
    ''' <param name="sScheduleType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetMaxSystemDefinedOrder(ByVal sScheduleType As String) As Integer
        Dim iOrder As Integer = -1
        Dim dtSource As New DataTable

        ' An empty type leaves an empty table, so the result is -1.
        If Not String.IsNullOrEmpty(sScheduleType) Then
            dtSource = ViewsSourceCollection.Item(sScheduleType).Source
        End If

        If dtSource.Rows.Count > 0 Then
            Try
                ' When no row matches, Max returns DBNull and the conversion throws, so iOrder
                ' stays at -1.
                iOrder = dtSource.Compute("Max([Order])", "[ScheduleType] = '" + sScheduleType + "'")
            Catch ex As System.Exception
                'Ignore error and set to default
            End Try
        End If

        Return iOrder
    End Function
    ''' <summary>
    ''' Get the maximum assigned order in database setup from last insert or update
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <param name="sScheduleType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMaxUserDefinedOrder(ByVal dt As DataTable, ByVal sScheduleType As String) As Integer
        Dim order As Integer = -1

        ' With no user views for the type the next order is 1; otherwise it is the max plus one,
        ' so a max of 7 gives 8. A failed Compute leaves -1.
        If (dt.Rows.Count = 0) Then
            order = 1
        Else
            Try
                order = dt.Compute("Max([Order])", "[ScheduleType] = '" + sScheduleType + "'")
                order += 1
            Catch ex As Exception

            End Try
        End If
        Return order
    End Function

    ''' <summary>
    ''' Rejects names that belong to system-defined views, then inserts a new user view or updates
    ''' the existing one with the same type and name. The result is recorded in NewChangeRecord for
    ''' GetAllViews.
    ''' </summary>
    Public Sub SaveView()
        Dim listofSelected As ObservableCollection(Of String)
        'Start with a clean change record
        NewChangeRecord.ResetChange()

        'Save this list for later. First, make copies of the current contents
        Dim newSelected(ChosenFields.Count - 1) As String
        ' A snapshot, so the conversion below does not depend on later listbox edits.
        ChosenFields.CopyTo(newSelected, 0)
        'Convert array display name to store name
        Dim storenames() As String = ConvertFieldDescToNames(ScheduleType, newSelected)
        'Update original array so that sort isn't affected by display name
        listofSelected = ConvertArrayToObsCollection(storenames)

        'Make sure every excluded field is part of the stored list

        For icount As Integer = 0 To ExcludedFields.Count - 1
            ' Each missing excluded field is inserted at index 0, so the final order is reversed
            ' from ExcludedFields. With none of them chosen, "Width,Height" is stored as
            ' "ID,DeleteFlag,LineNumber,Width,Height".
            If (listofSelected.IndexOf(ExcludedFields.Item(icount)) = -1) Then
                listofSelected.Insert(0, ExcludedFields.Item(icount).Substring(0))
            End If
        Next

        Dim listoffields As String = ""
        If Not listofSelected Is Nothing AndAlso listofSelected.Count > 0 Then
            ' Stored without spaces; readers strip whitespace before splitting anyway.
            listoffields = String.Join(",", listofSelected).Trim

            Dim conn As New System.Data.OleDb.OleDbConnection
            Dim sqlComm As New System.Data.OleDb.OleDbCommand
            Dim sBuild As New System.Text.StringBuilder
            sBuild.Length = 0

            conn.ConnectionString = My.Settings.ProgramDataConnectionString
            conn.Open()
            sqlComm.Connection = conn
            ' The system check runs against the program data database, and user views live in the
            ' user data database.
            sqlComm.CommandText = "SELECT 1 FROM SystemDefinedSchedules WHERE ScheduleName = ? AND ScheduleType = ?"
            sqlComm.Parameters.AddWithValue("@ScheduleName", If(ScheduleName, ""))
            sqlComm.Parameters.AddWithValue("@ScheduleType", If(ScheduleType, ""))
            ' ExecuteScalar returns Nothing when no row matches, which converts to 0.
            Dim RetVal As Integer = sqlComm.ExecuteScalar()

            conn.Close()

            'Editing a System-defined View is not allowed.  Please change the View Name to save it.
            If (RetVal = 1) Then
                MsgBox("Editing/saving a System-defined View is not allowed.  Please change the View Name to save it.")
                Exit Sub
            End If

            'Get the current max order from by reading datatable
            'Add to computed max in database order used when inserting user-defined view or
            'determine if order need to be adjusted (to get order from user-db instead of setup-db)
            Dim tadapt As New UserDataDataSetTableAdapters.UserDefinedSchedulesTableAdapter

            Dim ds As New UserDataDataSet
            Dim strFilterSchType As String = "[ScheduleType] ='" + ScheduleType.ToUpper + "'"
            ' Single quotes are doubled for the DataTable filter, so Main's View becomes Main''s
            ' View.
            Dim strFilterSchName As String = strFilterSchType + " AND [ScheduleName] ='" + If(ScheduleName, "").Replace("'", "''") + "'"
            ' A failed Fill leaves the table empty, which sends the save down the insert path.
            Try
                tadapt.Fill(ds.UserDefinedSchedules)
            Catch ex As Exception

            End Try
            Dim dtcopy As DataTable = FilterAndCopyToTable(ds.UserDefinedSchedules, "", strFilterSchType, "", False)
            ' A match on type and name decides between UPDATE and INSERT.
            Dim drFound As DataRow() = dtcopy.Select(strFilterSchName)
            'Check if we can find order for a user-defined schedule type and from user-database
            Dim order As Integer

            If (drFound Is Nothing OrElse drFound.Length = 0) Then

                order = GetMaxUserDefinedOrder(dtcopy, ScheduleType)

                'System-defined schedules have an order field which is exposed to user in the system.
                'New user-defined views are added after the system-defined ones.
                If (order = 1) Then
                    Dim syssdmax As Integer = GetMaxSystemDefinedOrder(ScheduleType)
                    If (syssdmax <> -1) Then
                        order += syssdmax
                    End If
                End If

                sBuild.Length = 0
                sBuild.Append("INSERT INTO UserDefinedSchedules ([Order], ScheduleType, ScheduleName, ScheduleDescription, FieldList, UserDefined, SortExp)")
                sBuild.Append(" VALUES (?, ?, ?, ?, ?, True, 'Order')")
                sqlComm.CommandText = sBuild.ToString()
                ' OleDb ignores the parameter names and binds by position, so the AddWithValue
                ' calls must stay in the same order as the question marks in the INSERT text:
                ' Order, ScheduleType, ScheduleName, ScheduleDescription, FieldList.
                sqlComm.Parameters.Clear()
                sqlComm.Parameters.AddWithValue("@Order", order)
                sqlComm.Parameters.AddWithValue("@ScheduleType", If(ScheduleType, ""))
                sqlComm.Parameters.AddWithValue("@ScheduleName", If(ScheduleName, ""))
                sqlComm.Parameters.AddWithValue("@ScheduleDescription", If(ScheduleDescription, ""))
                sqlComm.Parameters.AddWithValue("@FieldList", listoffields)
                ' Recorded before executing; the Catch below clears it again if the write fails.
                NewChangeRecord.CurrentAction = ViewAction.AddView
                NewChangeRecord.ScheduleName = SafeGet(ScheduleName, "").Substring(0)
            Else
                'Not updating order 
                order = SafeGetInt(drFound(0)("Order"), 0)
                sBuild.Length = 0
                sBuild.Append("UPDATE UserDefinedSchedules ")
                sBuild.Append(" SET [ScheduleDescription] = ?")
                sBuild.Append(", [FieldList] = ?")
                sBuild.Append(", [UserDefined] = true, [SortExp] = 'Order'")
                sBuild.Append(" WHERE [ScheduleName] = ? AND [ScheduleType] = ?")
                sqlComm.CommandText = sBuild.ToString()
                ' Positional binding again: the UPDATE text expects ScheduleDescription,
                ' FieldList, ScheduleName, ScheduleType in that order, which differs from the
                ' INSERT, so reordering these calls would write the wrong values.
                sqlComm.Parameters.Clear()
                sqlComm.Parameters.AddWithValue("@ScheduleDescription", If(ScheduleDescription, ""))
                sqlComm.Parameters.AddWithValue("@FieldList", listoffields)
                sqlComm.Parameters.AddWithValue("@ScheduleName", If(ScheduleName, ""))
                sqlComm.Parameters.AddWithValue("@ScheduleType", If(ScheduleType, ""))
            End If

            Try
                ' The same connection and command are reused; the connection was closed above, so
                ' only its string changes here.
                conn.ConnectionString = My.Settings.UserDataConnectionString
                conn.Open()
                sqlComm.Connection = conn
                sqlComm.ExecuteNonQuery()
            Catch ex As Exception
                NewChangeRecord.ResetChange()
                HandleException(ex, True, True, "Error inserting/updating to UserDefinedSchedules")
            End Try
            conn.Close()

            ' Sent whether or not the write succeeded; NewChangeRecord tells GetAllViews which
            ' view to select.
            Messenger.Default.Send(New ScheduleViewUpdateMessage())
        End If

    End Sub

    ''' <summary>
    ''' Only user-defined views can be deleted; the system-view check runs first against the program
    ''' data database.
    ''' </summary>
    Public Sub DeleteView()
        'Start with a clean change record
        NewChangeRecord.ResetChange()

        Dim conn As New System.Data.OleDb.OleDbConnection
        Dim sqlComm As New System.Data.OleDb.OleDbCommand
        conn.ConnectionString = My.Settings.ProgramDataConnectionString
        conn.Open()
        sqlComm.Connection = conn
        sqlComm.CommandText = "SELECT 1 FROM SystemDefinedSchedules WHERE ScheduleName = ? AND ScheduleType = ?"
        sqlComm.Parameters.AddWithValue("@ScheduleName", If(ScheduleName, ""))
        sqlComm.Parameters.AddWithValue("@ScheduleType", If(ScheduleType, ""))

        Dim RetVal As Integer = sqlComm.ExecuteScalar()
        conn.Close()

        'Never delete system-defined schedules!  Don't even check if in use...
        If (RetVal = 1) Then
            ShowTimedMsgBox("Deleting a System-defined View is not allowed.", 3)
            Exit Sub
        End If


        'Let's allow deleting to go ahead.
        'Checking will be done on file open.
        conn.ConnectionString = My.Settings.UserDataConnectionString
        conn.Open()
        sqlComm.Connection = conn
        ' Removes the row from the user data database by name and type only.
        sqlComm.CommandText = "DELETE FROM UserDefinedSchedules WHERE ScheduleName = ? AND ScheduleType = ?"
        sqlComm.Parameters.Clear()
        sqlComm.Parameters.AddWithValue("@ScheduleName", If(ScheduleName, ""))
        sqlComm.Parameters.AddWithValue("@ScheduleType", If(ScheduleType, ""))

        Try
            sqlComm.ExecuteNonQuery()
            ' Set only after ExecuteNonQuery returns. Deleting a row that does not exist affects 0
            ' rows, raises no exception and is still recorded as a delete.
            NewChangeRecord.CurrentAction = ViewAction.DeleteView
            NewChangeRecord.ScheduleName = SafeGet(ScheduleName, "").Substring(0)
        Catch ex As Exception
            NewChangeRecord.ResetChange()
            HandleException(ex, True, True, "Error deleting from UserDefinedSchedules")
        End Try

        conn.Close()

        Messenger.Default.Send(New ScheduleViewUpdateMessage())
    End Sub

#End Region

#Region "Close Action"

    Public Sub CloseAction()
        ' Sends the current view's row so the caller can select it.
        If UtilityFunctions.IsValidViewSource(CurrentViewsViewSource, True) Then
            Dim drToselect As System.Data.DataRowView = CurrentViewsViewSource.View.CurrentItem
            Messenger.Default.Send(New SelectScheduleViewMessage(drToselect.Row))
        End If
        ' CloseMyView must be assigned before this command runs; invoking Nothing throws.
        CloseMyView.Invoke()
    End Sub

#End Region

#Region "MoveUp and Down Actions"

    ''' <summary>
    ''' Moves an item in ChosenFields up.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MoveUp()
        Dim iIndexOf As Int16 = ChosenFields.IndexOf(ChosenSelected)
        ' IndexOf returns -1 when the item is absent, and the first item cannot move up, so only
        ' indexes above 0 move.
        If iIndexOf > 0 And ChosenSelected <> "" Then
            ChosenFields.Move(iIndexOf, iIndexOf - 1)
        End If
    End Sub
    ''' <summary>
    ''' Moves an item down in ChosenFields
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MoveDown()
        Dim iIndexOf As Int16 = ChosenFields.IndexOf(ChosenSelected)
        ' The last item stays where it is; an item not in the list (-1) does not move.
        If iIndexOf >= 0 And iIndexOf < ChosenFields.Count - 1 And ChosenSelected <> "" Then
            ChosenFields.Move(iIndexOf, iIndexOf + 1)
        End If
    End Sub


#End Region

#Region "IDataErrorInfo"
    ''' <summary>
    ''' Rollup of all properties to determine whether all fields are valid
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property [Error]() As String Implements IDataErrorInfo.Error
        Get
            ' Passing Nothing validates every property.
            Return Me(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Implements one of the two methods for the IDataErrorInfo interface
    ''' Get validation error for one column or property.
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
        Get
            Dim validationMsg As New StringBuilder
            ' Only ScheduleName is checked per column; the description is covered through
            ' AreAllFieldsValid, which calls CheckRequiredFields.
            If columnName Is Nothing OrElse columnName = "ScheduleName" Then
                validationMsg.Append(validateScheduleName())
            End If

            'Determine if we have any errors and update AreAllFieldsValid
            'if there are changes.  Also fire property changed event.
            AreAllFieldsValid = True
            RaisePropertyChanged("AreAllFieldsValid")

            'Only want to raise the event when the property changed
            Static inEvent As Boolean = False

            ' Me.Error calls this indexer again. The static flag stops that nested call from
            ' re-entering this block.
            If Not inEvent Then
                inEvent = True
                'We must check this against the existing event values rather than errors
                If (validationMsg.Length = 0 And Not AreAllFieldsValid) Then
                    If Me.Error.Length > 0 Then
                        AreAllFieldsValid = False
                        RaisePropertyChanged("AreAllFieldsValid")
                    End If
                ElseIf validationMsg.Length > 0 Then
                    AreAllFieldsValid = False
                    RaisePropertyChanged("AreAllFieldsValid")
                End If
                inEvent = False
            End If

            Return validationMsg.ToString()

        End Get
    End Property

    ''' <summary>
    ''' The getter always recomputes from CheckRequiredFields and ignores _AreAllFieldsValid; the
    ''' setter serves to raise the notification so bindings re-read it.
    ''' </summary>
    Public Property AreAllFieldsValid() As Boolean
        Get
            Return CheckRequiredFields()
        End Get
        Set(ByVal value As Boolean)
            If _AreAllFieldsValid <> value Then

                _AreAllFieldsValid = value
                RaisePropertyChanged("AreAllFieldsValid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Check for all columns: a) if for required, must have value and b) length
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckRequiredFields() As Boolean
        If validateScheduleName().Length > 0 Then
            Return False
        ElseIf validateScheduleDescription().Length > 0 Then
            Return False
        End If
        Return True
    End Function


    Private Function validateScheduleName() As String
        ' Up to 250 characters are accepted; 251 is rejected.
        Dim maxCharError As Integer = 250
        If String.IsNullOrEmpty(ScheduleName) Then
            Return "Enter schedule name"
        ElseIf ScheduleName.Length > maxCharError Then
            Return "Length of schedule name must be less than maximum allowed characters (" + CStr(maxCharError) + ")"
        Else
            Return String.Empty
        End If
    End Function

    Private Function validateScheduleDescription() As String
        Dim maxCharError As Integer = 250
        If String.IsNullOrEmpty(ScheduleDescription) Then
            Return "Enter schedule description"
        ElseIf ScheduleDescription.Length > maxCharError Then
            Return "Length of schedule description must be less than maximum allowed characters (" + CStr(maxCharError) + ")"
        Else
            Return String.Empty
        End If
    End Function

#End Region



#Region "Observable properties"


    ''' <summary>
    ''' CollectionViewSource for Schedule Types in Account tab
    ''' </summary>
    ''' <remarks></remarks>
    Private _ScheduleTypesViewSource As CollectionViewSource
    Public Property ScheduleTypesViewSource() As CollectionViewSource
        Get
            Return _ScheduleTypesViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _ScheduleTypesViewSource = value
            RaisePropertyChanged("ScheduleTypesViewSource")
        End Set
    End Property

    ''' <summary>
    ''' CollectionViewSource for the full set of current schedule views under selected schedule type
    ''' </summary>
    ''' <remarks></remarks>
    Protected WithEvents m_CurrentViewsViewSource As CollectionViewSource

    Public Property CurrentViewsViewSource() As CollectionViewSource
        Get
            Return m_CurrentViewsViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            m_CurrentViewsViewSource = value
            RaisePropertyChanged("CurrentViewsViewSource")
        End Set
    End Property


    ''' <summary>
    ''' Dictionary/Cache of CollectionViewSource keyed to schedule type
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ViewsSourceCollection As Dictionary(Of String, CollectionViewSource)
    Public Property AllFields As Dictionary(Of String, List(Of String))
    Public Property AllModelFields As Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Containing list of available fields
    ''' </summary>
    ''' <remarks></remarks>
    Private _AllowableFields As New ObservableCollection(Of String)
    Public Property AllowableFields() As ObservableCollection(Of String)
        Get
            Return _AllowableFields
        End Get
        Set(ByVal Value As ObservableCollection(Of String))
            If _AllowableFields Is Nothing Then
                _AllowableFields = New ObservableCollection(Of String)
            End If
            RaisePropertyChanged("AllowableFields")
        End Set
    End Property
    Private _ChosenFields As New ObservableCollection(Of String)
    ''' <summary>
    ''' Containing list of selected fields
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ChosenFields() As ObservableCollection(Of String)
        Get
            Return _ChosenFields
        End Get
        Set(ByVal Value As ObservableCollection(Of String))
            If _ChosenFields Is Nothing Then
                _ChosenFields = New ObservableCollection(Of String)
            End If
            RaisePropertyChanged("ChosenFields")
        End Set
    End Property

    Private _AllColumnsCaption As String
    Public Property AllColumnsCaption() As String
        Get
            Return _AllColumnsCaption
        End Get
        Set(ByVal Value As String)
            _AllColumnsCaption = Value
            RaisePropertyChanged("AllColumnsCaption")
        End Set
    End Property
    Private _SelectedColumnsCaption As String
    Public Property SelectedColumnsCaption() As String
        Get
            Return _SelectedColumnsCaption
        End Get
        Set(ByVal Value As String)
            _SelectedColumnsCaption = Value
            RaisePropertyChanged("SelectedColumnsCaption")
        End Set
    End Property

#Region "Selected Items"
    Private _AllowableSelected As String
    Public Property AllowableSelected() As String
        Get
            Return _AllowableSelected
        End Get
        Set(ByVal Value As String)
            _AllowableSelected = Value
            RaisePropertyChanged("AllowableSelected")
        End Set
    End Property
    Private _ChosenSelected As String
    Public Property ChosenSelected() As String
        Get
            Return _ChosenSelected
        End Get
        Set(ByVal Value As String)
            _ChosenSelected = Value
            RaisePropertyChanged("ChosenSelected")
        End Set
    End Property
#End Region


    ''' <summary>
    ''' ScheduleName is field name
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ScheduleName As String
    Public Property ScheduleName() As String
        Get
            Return _ScheduleName
        End Get
        Set(ByVal value As String)
            ' Also raises AreAllFieldsValid so controls bound to it re-evaluate.
            If Not value = _ScheduleName Then
                _ScheduleName = value
                RaisePropertyChanged("ScheduleName")
                RaisePropertyChanged("AreAllFieldsValid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ScheduleType is an acronym
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ScheduleType As String
    Public Property ScheduleType() As String
        Get
            Return _ScheduleType
        End Get
        Set(ByVal value As String)
            If Not value = _ScheduleType Then
                _ScheduleType = value
            End If
        End Set
    End Property

    Protected _ScheduleDescription As String
    Public Property ScheduleDescription() As String
        Get
            Return _ScheduleDescription
        End Get
        Set(ByVal value As String)
            If Not value = _ScheduleDescription Then
                _ScheduleDescription = value
                RaisePropertyChanged("ScheduleDescription")
                RaisePropertyChanged("AreAllFieldsValid")
            End If
        End Set
    End Property

    Public ExcludedFields As List(Of String)

    Private _NewChangeRecord As ScheduleChangeRecord
    Public Property NewChangeRecord() As ScheduleChangeRecord
        Get
            Return _NewChangeRecord
        End Get
        Set(ByVal value As ScheduleChangeRecord)
            _NewChangeRecord = value
        End Set
    End Property

    Protected _IsUserDefinedView As Boolean
    Public Property IsUserDefinedView() As String
        Get
            Return _IsUserDefinedView
        End Get
        Set(ByVal value As String)
            If CBool(value) <> _IsUserDefinedView Then
                _IsUserDefinedView = CBool(value)
                RaisePropertyChanged("IsUserDefinedView")
            End If
        End Set
    End Property

    Protected _ShowModelSpecificFields As Boolean
    Public Property ShowModelSpecificFields() As Boolean
        Get
            Return _ShowModelSpecificFields
        End Get
        Set(ByVal value As Boolean)
            If value <> _ShowModelSpecificFields Then
                _ShowModelSpecificFields = value
                RaisePropertyChanged("ShowModelSpecificFields")
                ' Re-filters the field lists as soon as the toggle changes, except during
                ' construction.
                If Not Loading Then
                    ScheduleViewSelected(Nothing, Nothing)
                End If
            End If
        End Set
    End Property

    Private _SelectedModelID As Integer
    ''' <summary>
    ''' Raises no notification. Model filtering needs a value above 0 here.
    ''' </summary>
    Public Property SelectedModelID() As Integer
        Get
            Return _SelectedModelID
        End Get
        Set(ByVal value As Integer)
            _SelectedModelID = value
        End Set
    End Property

#End Region


End Class
