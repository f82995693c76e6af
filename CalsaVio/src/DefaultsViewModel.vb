' Holds one project's default-settings row and exposes its columns as bindable properties for a
' WPF defaults screen. Most columns have a unit-converted display twin, a label and an
' IDataErrorInfo check. SetProject loads the row through ProjectsDefaultTableAdapter: it builds
' the row from hardcoded values when the project has none, and repairs bad values when it has one.
' It then points ProjectsDefaultViewSource at the table. Getters read the first item of that view
' and setters write row 0 of ProjectsDefaults.ProjectsDefault, so both must refer to the same
' table before any property is used. Edits stay pending in the DataTable until SaveNewDefaults,
' DoCheckModified or a repair pass writes them, and unit switches are broadcast through the
' MvvmLight Messenger.
Imports CalsaVio.UserDataDataSetTableAdapters
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Messaging
Imports System.Windows
Imports System.Windows.Data
Imports System.ComponentModel
Imports System.Text

''' <summary>
''' Each row-backed property below caches its column in a Protected backing field that the getter
''' overwrites on every read, so a backing field holds the last value seen rather than separate
''' state. Setters compare against that cache before writing to the row. The Static guard inside the
''' Item indexer belongs to this instance because the indexer is not Shared.
''' </summary>
Public Class DefaultsViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    ''' <summary>
    ''' Bound to the save button and runs SaveNewDefaults, which writes to the database only when
    ''' GetNeedToSaveDefaults finds valid, modified rows.
    ''' </summary>
    Public Property SaveDefaults As RelayCommand
    Protected _ProjectsDefaultViewSource As CollectionViewSource
    ''' <summary>
    ''' View over ProjectsDefaults.ProjectsDefault. Every scalar getter reads its first item, so
    ''' replacing this source changes what all of them return. No sort or filter is set, so that
    ''' first item is the same row the setters reach through Item(0).
    ''' </summary>
    Public Property ProjectsDefaultViewSource() As CollectionViewSource
        Get
            Return _ProjectsDefaultViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _ProjectsDefaultViewSource = value
            RaisePropertyChanged("ProjectsDefaultViewSource")
        End Set
    End Property
    Protected _ProjectsDefaults As UserDataDataSet
    ''' <summary>
    ''' Dataset whose ProjectsDefault table holds the current project's row. SetProject and
    ''' CreateDefaultsForNewProject both replace it with a new instance, and the table adapters save
    ''' from it.
    ''' </summary>
    Public Property ProjectsDefaults() As UserDataDataSet
        Get
            Return _ProjectsDefaults
        End Get
        Set(ByVal value As UserDataDataSet)
            _ProjectsDefaults = value
            RaisePropertyChanged("ProjectsDefaults")
        End Set
    End Property
    Protected _AttenuationProfiles As UserDataDataSet
    ''' <summary>
    ''' Unfiltered attenuation profiles exactly as loaded. PopulateSoundProfilesBox copies this
    ''' dataset before removing duplicates, so this one keeps every row.
    ''' </summary>
    Public Property AttenuationProfiles() As UserDataDataSet
        Get
            Return _AttenuationProfiles
        End Get
        Set(ByVal value As UserDataDataSet)
            _AttenuationProfiles = value
            RaisePropertyChanged("AttenuationProfiles")
        End Set
    End Property
    Protected _AttenuationProfilesViewSource As CollectionViewSource
    ''' <summary>
    ''' List bound to the profile picker. It is built over a sorted array returned by
    ''' DataTable.Select rather than over the table itself, so profiles added later appear only
    ''' after PopulateSoundProfilesBox rebuilds it.
    ''' </summary>
    Public Property AttenuationProfilesViewSource() As CollectionViewSource
        Get
            Return _AttenuationProfilesViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _AttenuationProfilesViewSource = value
            RaisePropertyChanged("AttenuationProfilesViewSource")
        End Set
    End Property
    Protected _FilteredAttenuationProfiles As UserDataDataSet
    ''' <summary>
    ''' Copy of AttenuationProfiles that has been through
    ''' SoundAttenuationProfile.RemoveDuplicateStandards. The rows shown in
    ''' AttenuationProfilesViewSource belong to this copy.
    ''' </summary>
    Public Property FilteredAttenuationProfiles() As UserDataDataSet
        Get
            Return _FilteredAttenuationProfiles
        End Get
        Set(ByVal value As UserDataDataSet)
            _FilteredAttenuationProfiles = value
            RaisePropertyChanged("FilteredAttenuationProfiles")
        End Set
    End Property

    ''' <summary>
    ''' The profile tables are checked before SetProject runs, because SetProject fills the profile
    ''' list and FixInvalidProjectDefaults tests the row's profile ID. The message handlers are
    ''' registered last, once the row and the view source they read through
    ''' ConvertFormToMetricOrImperial and the getters exist.
    ''' </summary>
    Public Sub New(ByVal nProjectID As Integer)
        SaveDefaults = New RelayCommand(AddressOf SaveNewDefaults)
        SoundAttenuationProfile.VerifyAndCorrectSoundProfilesTables(False)
        SetProject(nProjectID)
        ' PopulateSoundProfilesBox takes no argument. VB's relaxed delegate conversion lets it
        ' stand in for the Action(Of UpdateAttenuationProfiles) that Register expects, so the
        ' message content is ignored and the whole list is simply reloaded.
        Messenger.Default.Register(Of UpdateAttenuationProfiles)(Me, AddressOf PopulateSoundProfilesBox)
        Messenger.Default.Register(Of UnitsOfMeasureChanged)(Me, AddressOf HandleUnitsOfMeasureChanged)
    End Sub
    ''' <summary>
    ''' Loads or creates the defaults row for nProjectID and rebinds everything to it. Passing 0
    ''' skips the database and leaves an empty table. Getters then fall back to their no-row values,
    ''' for example CoolLoad 12, RowCalcTimeLimit 20 and Altitude 0, and any setter that writes
    ''' Item(0) needs a row to exist.
    ''' </summary>
    Public Sub SetProject(ByVal nProjectID As Integer)
        ' A fresh dataset on every call drops unsaved edits to the previous project's row. Callers
        ' that want to keep them must run DoCheckModified before switching.
        ProjectsDefaults = New UserDataDataSet
        Dim taProjectsDefaults As New ProjectsDefaultTableAdapter
        If nProjectID <> 0 Then
            taProjectsDefaults.FillByProjectID(ProjectsDefaults.ProjectsDefault, nProjectID)
            ' No row was found for the project. CreateDefaultsForNewProject swaps ProjectsDefaults
            ' for a new dataset holding a saved, hardcoded row, and the view source built below
            ' wraps that new table.
            If ProjectsDefaults.ProjectsDefault.Count = 0 Then
                CreateDefaultsForNewProject(nProjectID)
            Else
                ' An existing row is checked and repaired in place, and written back before
                ' anything is displayed when a value was replaced.
                FixInvalidProjectDefaults()
            End If
        End If
        ' Rebuilt here, after the table is final, because CreateDefaultsForNewProject may have
        ' replaced ProjectsDefaults. Without this the getters could read a different table from
        ' the one the setters write.
        ProjectsDefaultViewSource = New System.Windows.Data.CollectionViewSource
        ProjectsDefaultViewSource.Source = ProjectsDefaults.ProjectsDefault
        PopulateSoundProfilesBox()
        ' The glycol fields follow the loaded fluid types, as the fluid type setters do.
        PctGlycolEnabled = (DefaultFluidType.ToUpper <> "WTR")
        CC_PctGlycolEnabled = (CC_FluidType.ToUpper <> "WTR")
        ' An empty property name tells WPF bindings that every property changed. All fields,
        ' labels, enabled flags and validation messages are then re-read from the new row.
        RaisePropertyChanged("")
    End Sub
    ''' <summary>
    ''' Works on its own dataset and adapter, so ProjectsDefaults in memory is untouched. Only the
    ''' first fetched row is deleted, even if the project has several, and nothing happens when it
    ''' has none.
    ''' </summary>
    Public Sub DeleteDefaultsForProject(ByVal nProjectID As Integer)
        Dim UserData As New UserDataDataSet
        Dim ta As New ProjectsDefaultTableAdapter
        ta.FillByProjectID(UserData.ProjectsDefault, nProjectID)
        If UserData.ProjectsDefault.Rows.Count > 0 Then
            ' Delete only marks the row as Deleted; the Update call below sends the DELETE to the
            ' database.
            UserData.ProjectsDefault.Rows(0).Delete()
            ta.Update(UserData.ProjectsDefault)
        End If
    End Sub
    ''' <summary>
    ''' Builds the hardcoded row for nProjectID, adds it to a fresh ProjectsDefaults and writes it
    ''' to the database at once. The project therefore has a stored row even if the user never
    ''' presses save.
    ''' </summary>
    Public Sub CreateDefaultsForNewProject(ByVal nProjectID As Integer)
        ProjectsDefaults = New UserDataDataSet
        ' The unit switch at the end of SetDefaultsRowToDefaultsDefaults reads IsMetric through the
        ' view source, so it must exist (over the new table) before the row is built.
        ProjectsDefaultViewSource = New System.Windows.Data.CollectionViewSource
        ProjectsDefaultViewSource.Source = ProjectsDefaults.ProjectsDefault
        ' NewProjectsDefaultRow returns a detached row filled with the table's column defaults. It
        ' joins the table only when AddProjectsDefaultRow runs, after every column has been set.
        Dim drDest As UserDataDataSet.ProjectsDefaultRow = ProjectsDefaults.ProjectsDefault.NewProjectsDefaultRow
        SetDefaultsRowToDefaultsDefaults(drDest, nProjectID)
        ProjectsDefaults.ProjectsDefault.AddProjectsDefaultRow(drDest)
        Dim taProjectsDefault As New ProjectsDefaultTableAdapter
        ' Update inserts the Added row and accepts it, leaving it Unchanged. GetNeedToSaveDefaults
        ' and DoCheckModified therefore do not treat the new defaults as pending edits.
        taProjectsDefault.Update(ProjectsDefaults.ProjectsDefault)
    End Sub
    ''' <summary>
    ''' Writes hardcoded starting values into drDest. The values first go into a throwaway row of a
    ''' separate table and are then copied column by column. Copying this way lets one loop skip
    ''' auto-increment keys and put in the real project ID, and it also copies the default of any
    ''' column not set here.
    ''' </summary>
    Public Sub SetDefaultsRowToDefaultsDefaults(ByVal drDest As UserDataDataSet.ProjectsDefaultRow, ByVal nProjectID As Integer)
        'This fills ProjectDefaults with hardcoded Defaults Defaults
        Dim dt As UserDataDataSet.ProjectsDefaultDataTable = New UserDataDataSet.ProjectsDefaultDataTable()
        Dim dr As UserDataDataSet.ProjectsDefaultRow
        dr = dt.NewProjectsDefaultRow()
        ' Placeholder only; the copy loop below replaces ProjectID with nProjectID.
        dr("ProjectID") = 0
        dr("IsMetric") = False
        ' When GetDefaultAttenProfileID yields 0 or less, the column keeps the table's default
        ' instead of receiving a non-positive ID.
        Dim nDefaultAttenProfileID As Integer = CInt(SoundAttenuationProfile.GetDefaultAttenProfileID())
        If nDefaultAttenProfileID > 0 Then
            dr("AttenuationProfileID") = nDefaultAttenProfileID
        End If
        dr("Altitude") = 0
        dr("SSPW") = 72
        dr("SSPS") = 75
        ' Both loads come from the class defaults, 12 each. That value passes validateCoolLoad (1
        ' to 20) and validateHeatLoad (10 to 12), and FixInvalidProjectDefaults uses the same
        ' defaults when it repairs non-positive loads.
        dr("HeatingLoad") = HeatingLoadDefault
        dr("CoolingLoad") = CoolingLoadDefault
        dr("ColdAirTemp") = 55
        dr("HotAirTemp") = 90
        dr("ReturnAirTemp") = 75
        dr("ThrowH") = 150
        dr("ThrowM") = 100
        dr("ThrowL") = 50
        dr("InletStatic") = 1
        dr("DownstreamStatic") = 0.25
        dr("RoomAtt2") = 10
        dr("RoomAtt3") = 10
        dr("RoomAtt4") = 10
        dr("RoomAtt5") = 10
        dr("RoomAtt6") = 10
        dr("RoomAtt7") = 10
        dr("MinColdPrimary") = 30
        dr("MinHotPrimary") = 30
        dr("ColdPrimaryReHeat") = 70
        dr("SeriesFan") = 100
        dr("ParallelFan") = 30
        dr("MaxFluidFlow") = 10
        dr("MaxFluidPD") = 10
        dr("EFT") = 180
        dr("PctGlycol") = 0
        dr("DefaultFluidType") = "WTR"
        dr("HWCMethod") = "GPM"
        ' Starts at HWCCalcTimeDefault, 20, inside the 10 to 600 range that validateRowTimeLimit
        ' accepts.
        dr("RowCalcTimeLimit") = HWCCalcTimeDefault
        dr("CC_MaxFluidFlow") = 10
        dr("CC_MaxFluidPD") = 10
        dr("CC_EFT") = 56
        dr("CC_PctGlycol") = 0
        dr("CC_FluidType") = "WTR"
        dr("CCMethod") = "GPM"
        dr("AHRI_SoundStd") = "AHRI 880 - 2011"
        ' Visits every column of the template table. ProjectID gets nProjectID, auto-increment
        ' columns are skipped so the database assigns the key, and every other column copies the
        ' template value, including columns the lines above never set.
        For Each column In dr.Table.Columns
            If column.ColumnName = "ProjectID" Then
                drDest(column.ColumnName) = nProjectID
            Else
                If Not column.AutoIncrement Then
                    drDest(column.ColumnName) = dr(column.ColumnName)
                End If
            End If

        Next
        ' Runs last so the screen, the product menu and the model selections follow the new row's
        ' IsMetric, which the template set to False. This only works because
        ' CreateDefaultsForNewProject created the view source before calling this method.
        ConvertFormToMetricOrImperial()
    End Sub
    ''' <summary>
    ''' Reloads every profile and keeps the full set in AttenuationProfiles. It puts a deduplicated
    ''' copy in FilteredAttenuationProfiles and binds the picker to that copy. It is called from
    ''' SetProject and for each UpdateAttenuationProfiles message, and it replaces all three
    ''' properties every time.
    ''' </summary>
    Public Sub PopulateSoundProfilesBox()
        AttenuationProfiles = New UserDataDataSet()
        Dim ta As New AttenuationProfilesTableAdapter
        ta.Fill(AttenuationProfiles.AttenuationProfiles)
        ' Copy duplicates both schema and data, so removing rows from the copy below leaves
        ' AttenuationProfiles complete.
        FilteredAttenuationProfiles = CType(AttenuationProfiles.Copy, UserDataDataSet)
        SoundAttenuationProfile.RemoveDuplicateStandards(FilteredAttenuationProfiles.AttenuationProfiles, "AHRI 885")
        AttenuationProfilesViewSource = New CollectionViewSource()
        ' An empty filter expression selects every row, and the sort expression orders them by ID
        ' ascending. The result is a fixed array, which is why later table changes need a rebuild.
        AttenuationProfilesViewSource.Source = FilteredAttenuationProfiles.AttenuationProfiles.Select("", "ID")
        ' Making the first profile current gives the picker a selection after each reload. On an
        ' empty list there is nothing to select.
        AttenuationProfilesViewSource.View.MoveCurrentToFirst()
        AttenuationProfilesViewSource.View.Refresh()
        RaisePropertyChanged("AttenuationProfilesViewSource")

    End Sub
    ''' <summary>
    ''' Returns whether the caller may leave the defaults screen. It returns True when nothing
    ''' changed, when the user discards, or after the save question is answered either way. It
    ''' returns False only when fields are invalid and the user chooses to go back and correct them.
    ''' Each Modified row in the change set asks once, so with the usual single row the user sees at
    ''' most one save question.
    ''' </summary>
    Public Function DoCheckModified() As Boolean
        ' GetChanges returns Nothing when the table has no added, modified or deleted rows, which
        ' means there is nothing to ask about.
        If ProjectsDefaults.ProjectsDefault.GetChanges Is Nothing Then
            Return True
        End If
        ' GetChanges is called a second time and returns a separate copy table; only the RowState
        ' of its rows is used below.
        Dim rowList As DataRowCollection = ProjectsDefaults.ProjectsDefault.GetChanges().Rows

        If rowList.Count > 0 Then
            ' Invalid input blocks saving. The user either returns to fix it (False) or every
            ' pending change in the table is rolled back.
            If AreAllFieldsValid = False Then
                Dim response = MsgBox("One or more fields needs correction." & ControlChars.NewLine & _
                                "Please click 'Yes' to make correction(s) or 'No' to discard ALL changes.", MsgBoxStyle.YesNo, _
                                "Correction(s) Needed")

                If MsgBoxResult.Yes = response Then
                    Return False
                Else
                    ' RejectChanges restores each row's last accepted values and drops Added rows.
                    ' RefreshScreen then makes the bound display and label properties re-read the
                    ' restored row.
                    ProjectsDefaults.ProjectsDefault.RejectChanges()
                    RefreshScreen()
                    Return True
                End If
            End If
            For Each row As DataRow In rowList
                ' Added and Deleted rows pass silently; only Modified rows lead to the save
                ' question.
                If row.RowState = DataRowState.Modified Then
                    Dim response As MsgBoxResult = MsgBox("Do you want to save changes to the project defaults?", MsgBoxStyle.YesNo, "Save Changes")
                    If MsgBoxResult.Yes = response Then
                        Dim taModifyFlowConstraint As New UserDataDataSetTableAdapters.ProjectsDefaultTableAdapter()
                        ' Update sends the whole table, so one Yes writes every pending change,
                        ' not only the row being looped over.
                        taModifyFlowConstraint.Update(ProjectsDefaults.ProjectsDefault)
                    ElseIf MsgBoxResult.No = response Then
                        ProjectsDefaults.ProjectsDefault.RejectChanges()
                        RefreshScreen()
                    End If
                End If
            Next
        End If
        ' Also reached when the change set held rows but none of them was Modified, for example
        ' only Added rows.
        Return True
    End Function
    ''' <summary>
    ''' True only when the table holds at least one Modified row and AreAllFieldsValid is True.
    ''' Invalid fields report False, so nothing is saved while an error is shown. Rows that are only
    ''' Added or Deleted never make this True.
    ''' </summary>
    Public Function GetNeedToSaveDefaults() As Boolean
        If ProjectsDefaults.ProjectsDefault.GetChanges Is Nothing Then
            Return False
        End If
        Dim rowList As DataRowCollection = ProjectsDefaults.ProjectsDefault.GetChanges().Rows

        If rowList.Count > 0 Then
            ' Depends on the flag the Item indexer maintains. Because the flag starts False,
            ' nothing counts as needing a save until a validation pass has set it True.
            If AreAllFieldsValid = False Then
                Return False
            End If
            For Each row As DataRow In rowList
                If row.RowState = DataRowState.Modified Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function
    ''' <summary>
    ''' Target of the SaveDefaults command. The adapter write runs only when GetNeedToSaveDefaults
    ''' agrees, so pressing save with invalid or unchanged fields does nothing.
    ''' </summary>
    Public Sub SaveNewDefaults()
        If GetNeedToSaveDefaults() Then
            Dim taModifyFlowConstraint As New UserDataDataSetTableAdapters.ProjectsDefaultTableAdapter()
            taModifyFlowConstraint.Update(ProjectsDefaults.ProjectsDefault)
        End If
    End Sub
    ''' <summary>
    ''' Clones row 0 of the current table into a new row for nDestProjectID, adds it to the same
    ''' table and writes the table. After the call, ProjectsDefaults holds both the source row and
    ''' the copy. Because Update sends the whole table, unsaved edits to the source row are written
    ''' too. An empty table adds and saves nothing.
    ''' </summary>
    Public Sub CopyDefaultsRow(ByVal nDestProjectID As Integer)
        'This fills ProjectDefaults with defaults from the CURRENT project
        'If any value was null then for that column there's the default from the Defaults Table
        ' because it's already set in Designer - A little haky but a lot less code
        Dim drDest As DataRow = Nothing
        If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
            Dim drSource As UserDataDataSet.ProjectsDefaultRow = DirectCast(ProjectsDefaults.ProjectsDefault.Rows(0), UserDataDataSet.ProjectsDefaultRow)
            ' NewRow starts from the column defaults. Each non-key column is then overwritten with
            ' the source value, and a DBNull in the source is copied as DBNull.
            drDest = ProjectsDefaults.ProjectsDefault.NewRow
            For Each column In drSource.Table.Columns
                If column.ColumnName = "ProjectID" Then
                    drDest(column.ColumnName) = nDestProjectID
                Else
                    If Not column.AutoIncrement Then
                        drDest(column.ColumnName) = drSource(column.ColumnName)
                    End If
                End If

            Next
        End If
        If drDest IsNot Nothing Then
            ' The DirectCast succeeds because NewRow on the typed table builds a
            ' ProjectsDefaultRow.
            ProjectsDefaults.ProjectsDefault.AddProjectsDefaultRow(DirectCast(drDest, UserDataDataSet.ProjectsDefaultRow))
            Dim taProjectsDefault As New ProjectsDefaultTableAdapter
            taProjectsDefault.Update(ProjectsDefaults.ProjectsDefault)
        End If
    End Sub

    ''' <summary>
    ''' Repairs the single loaded row in place. Each check reads a column with a fallback and
    ''' replaces a missing or out-of-range value with a fixed one, and the table is written back
    ''' only when something was replaced. Nothing happens unless exactly one row is loaded.
    ''' </summary>
    Private Sub FixInvalidProjectDefaults()
        If ProjectsDefaults.ProjectsDefault Is Nothing Then Exit Sub
        If ProjectsDefaults.ProjectsDefault.Rows.Count <> 1 Then Exit Sub
        Dim drProjectDefaults As UserDataDataSet.ProjectsDefaultRow = DirectCast(ProjectsDefaults.ProjectsDefault.Rows(0), UserDataDataSet.ProjectsDefaultRow)
        Dim bDoSave As Boolean = False
        Try
            ' The fallback 0 makes an unreadable load fail the test just like a zero or negative
            ' one. For example, a HeatingLoad of 0 or -3 becomes 12 through HeatingLoadDefault.
            If SafeGetDbl(drProjectDefaults.Item("HeatingLoad"), 0) <= 0 Then
                drProjectDefaults.Item("HeatingLoad") = HeatingLoadDefault
                bDoSave = True
            End If
            If SafeGetDbl(drProjectDefaults.Item("CoolingLoad"), 0) <= 0 Then
                drProjectDefaults.Item("CoolingLoad") = CoolingLoadDefault
                bDoSave = True
            End If
            ' Only exactly 0 is replaced here, by 20. A negative or oversized limit is left as it
            ' is for validateRowTimeLimit to report.
            If SafeGetInt(drProjectDefaults.Item("RowCalcTimeLimit"), 0) = 0 Then
                drProjectDefaults.Item("RowCalcTimeLimit") = HWCCalcTimeDefault
                bDoSave = True
            End If
            If SafeGetDbl(drProjectDefaults.Item("CC_MaxFluidFlow"), 0) <= 0 Then
                drProjectDefaults.Item("CC_MaxFluidFlow") = 10
                bDoSave = True
            End If
            ' The replacement here is 20, the top of the range validateCCMaxFluidPD accepts.
            If SafeGetDbl(drProjectDefaults.Item("CC_MaxFluidPD"), 0) <= 0 Then
                drProjectDefaults.Item("CC_MaxFluidPD") = 20
                bDoSave = True
            End If
            ' A CC_EFT of 0 or less becomes 56, which lies inside the 45 to 80 range that
            ' validateCCEFT checks.
            If SafeGetInt(drProjectDefaults.Item("CC_EFT"), 0) <= 0 Then
                drProjectDefaults.Item("CC_EFT") = 56
                bDoSave = True
            End If
            ' An empty fluid type becomes "WTR", the value the CC_FluidType setter treats as
            ' needing no glycol.
            If SafeGet(drProjectDefaults.Item("CC_FluidType"), "").Length = 0 Then
                drProjectDefaults.Item("CC_FluidType") = "WTR"
                bDoSave = True
            End If
            ' Only negative percentages are reset; values above 60 stay and are flagged by
            ' validateCCPctGlycol.
            If SafeGetInt(drProjectDefaults.Item("CC_PctGlycol"), 0) < 0 Then
                drProjectDefaults.Item("CC_PctGlycol") = 0
                bDoSave = True
            End If
            If SafeGet(drProjectDefaults.Item("CCMethod"), "").Length = 0 Then
                drProjectDefaults.Item("CCMethod") = "GPM"
                bDoSave = True
            End If
            ' When SoundProfileIsValid rejects the row, its profile ID is replaced by the default
            ' profile ID, which may be 0 or less here because no positive check is made.
            If Not SoundAttenuationProfile.SoundProfileIsValid(drProjectDefaults) Then
                drProjectDefaults.Item("AttenuationProfileID") = SoundAttenuationProfile.GetDefaultAttenProfileID()
                bDoSave = True
            End If
        Catch ex As Exception
            ' If any read or write throws, the save is cancelled. Replacements made before the
            ' exception remain in the row as pending Modified changes, which DoCheckModified will
            ' later ask about.
            bDoSave = False
        End Try
        ' Writing immediately accepts the repairs, so the user is never prompted to save changes
        ' they did not make.
        If bDoSave Then
            Dim ta As New ProjectsDefaultTableAdapter
            ta.Update(ProjectsDefaults.ProjectsDefault)
        End If
    End Sub

    ''' <summary>
    ''' Looks sLabel up in the metric or imperial label dictionary, chosen by the row's IsMetric. A
    ''' key missing from the chosen dictionary returns an empty string rather than throwing.
    ''' </summary>
    Public Function GetLabel(ByVal sLabel As String) As String
        If IsMetric = True Then
            If MetricLabelDictionary.Keys.Contains(sLabel) Then
                GetLabel = MetricLabelDictionary.Item(sLabel)
            Else
                GetLabel = ""
            End If
        Else
            If ImperialLabelDictionary.Keys.Contains(sLabel) Then
                GetLabel = ImperialLabelDictionary.Item(sLabel)
            Else
                GetLabel = ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Brings everything in line with the current units. It re-raises the display and label
    ''' bindings, tells the product menu for gCurrentProject to refilter, broadcasts the IsMetric
    ''' value, then clears model selections. It runs after every unit switch, after a new defaults
    ''' row is built and for each UnitsOfMeasureChanged message.
    ''' </summary>
    Public Sub ConvertFormToMetricOrImperial()
        RefreshScreen()
        Messenger.Default.Send(New FilterProductMenu(gCurrentProject))
        Messenger.Default.Send(New DefaultSettingChanged("IsMetric", IsMetric, ""))
        ClearSelectedModels()
    End Sub

    ''' <summary>
    ''' Sends one ClearModelSettings message per type code, four in all, each with select-all turned
    ''' off.
    ''' </summary>
    Private Sub ClearSelectedModels()
        Const bSelectAll As Boolean = False
        Dim sTypes() As String = New String() {"DF", "GR", "TU", "SL"}
        For Each sType In sTypes
            Messenger.Default.Send(New ClearModelSettings(sType, bSelectAll))
        Next
    End Sub

    ''' <summary>
    ''' Raises change notifications for display, label and unit-dependent properties so WPF re-reads
    ''' them through their getters, which fetch fresh values from the row. Names missing from this
    ''' list, such as PctGlycol, DefaultFluidType, HWCMethod, CCMethod and the percent properties,
    ''' are not refreshed here. SetProject covers all of them by raising an empty name.
    ''' </summary>
    Public Sub RefreshScreen()
        RaisePropertyChanged("AltitudeDisplay")
        RaisePropertyChanged("AltitudeLabel")
        RaisePropertyChanged("ColdAirTempDisplay")
        RaisePropertyChanged("ColdAirTempLabel")
        RaisePropertyChanged("HotAirTempDisplay")
        RaisePropertyChanged("HotAirTempLabel")
        RaisePropertyChanged("ReturnAirTempDisplay")
        RaisePropertyChanged("ReturnAirTempLabel")
        RaisePropertyChanged("SSPSDisplay")
        RaisePropertyChanged("SSPSLabel")
        RaisePropertyChanged("SSPWDisplay")
        RaisePropertyChanged("SSPWLabel")
        RaisePropertyChanged("CoolLoadDisplay")
        RaisePropertyChanged("HeatLoadDisplay")
        RaisePropertyChanged("LoadLabel")
        RaisePropertyChanged("CanChangeUnits")
        RaisePropertyChanged("ThrowHighDisplay")
        RaisePropertyChanged("ThrowHighLabel")
        RaisePropertyChanged("ThrowMedDisplay")
        RaisePropertyChanged("ThrowMedLabel")
        RaisePropertyChanged("ThrowLowDisplay")
        RaisePropertyChanged("ThrowLowLabel")
        RaisePropertyChanged("InletStaticDisplay")
        RaisePropertyChanged("InletStaticLabel")
        RaisePropertyChanged("DownstreamStaticDisplay")
        RaisePropertyChanged("DownstreamStaticLabel")
        RaisePropertyChanged("MaxFluidFlowDisplay")
        RaisePropertyChanged("MaxFluidFlowLabel")
        RaisePropertyChanged("MaxFluidPDDisplay")
        RaisePropertyChanged("MaxFluidPDLabel")
        RaisePropertyChanged("CelsiusOrFarenheitSymbol")
        RaisePropertyChanged("RowCalcTimeLimit")
        RaisePropertyChanged("EFTDisplay")
        RaisePropertyChanged("EFTLabel")
        RaisePropertyChanged("CC_MaxFluidFlowDisplay")
        RaisePropertyChanged("CC_MaxFluidPDDisplay")
        RaisePropertyChanged("CC_EFTDisplay")
        RaisePropertyChanged("CC_PctGlycol")
        RaisePropertyChanged("AttenuationProfilesViewSource")
        RaisePropertyChanged("OB2")
        RaisePropertyChanged("OB3")
        RaisePropertyChanged("OB4")
        RaisePropertyChanged("OB5")
        RaisePropertyChanged("OB6")
        RaisePropertyChanged("OB7")
    End Sub

    ''' <summary>
    ''' Handler for the UnitsOfMeasureChanged message; its content is not read, only the conversion
    ''' pass is run.
    ''' </summary>
    Public Sub HandleUnitsOfMeasureChanged(ByVal o As UnitsOfMeasureChanged)
        ConvertFormToMetricOrImperial()
    End Sub

#Region "Validations"

    ''' <summary>
    ''' Whole-object error text. It asks the indexer with Nothing, which runs every field check and
    ''' joins the messages.
    ''' </summary>
    Public ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error
        Get
            Return Item(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' WPF calls this indexer with a bound property name after each edit. A matching name runs only
    ''' its own check, Nothing runs all of them, and a name with no check returns an empty string.
    ''' Messages are appended without separators, so several failures in one call read as one
    ''' continuous string.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
        Get
            Dim sb As New StringBuilder
            If columnName Is Nothing OrElse columnName = "AltitudeDisplay" Then
                sb.Append(validateAltitude)
            End If
            If columnName Is Nothing OrElse columnName = "ColdAirTempDisplay" Then
                sb.Append(validateColdAirTemp())
            End If
            If columnName Is Nothing OrElse columnName = "HotAirTempDisplay" Then
                sb.Append(validateHotAirTemp())
            End If
            If columnName Is Nothing OrElse columnName = "ReturnAirTempDisplay" Then
                sb.Append(validateReturnAirTemp())
            End If
            If columnName Is Nothing OrElse columnName = "SSPSDisplay" Then
                sb.Append(validateSSPS())
            End If
            If columnName Is Nothing OrElse columnName = "SSPWDisplay" Then
                sb.Append(validateSSPW())
            End If
            If columnName Is Nothing OrElse columnName = "CoolLoadDisplay" Then
                sb.Append(validateCoolLoad())
            End If
            If columnName Is Nothing OrElse columnName = "HeatLoadDisplay" Then
                sb.Append(validateHeatLoad())
            End If
            If columnName Is Nothing OrElse columnName = "ThrowHighDisplay" Then
                sb.Append(validateThrowHigh())
            End If
            If columnName Is Nothing OrElse columnName = "ThrowMedDisplay" Then
                sb.Append(validateThrowMed())
            End If
            If columnName Is Nothing OrElse columnName = "ThrowLowDisplay" Then
                sb.Append(validateThrowLow())
            End If
            ' The five percent fields share validatePercent, which accepts 0 through 100
            ' inclusive; for example SeriesFanPercent 100 passes and 101 fails.
            If columnName Is Nothing OrElse columnName = "MinColdPrimaryPercent" Then
                sb.Append(validatePercent(MinColdPrimaryPercent))
            End If
            If columnName Is Nothing OrElse columnName = "MinHotPrimaryPercent" Then
                sb.Append(validatePercent(MinHotPrimaryPercent))
            End If
            If columnName Is Nothing OrElse columnName = "ColdPrimaryReHeatPercent" Then
                sb.Append(validatePercent(ColdPrimaryReHeatPercent))
            End If
            If columnName Is Nothing OrElse columnName = "SeriesFanPercent" Then
                sb.Append(validatePercent(SeriesFanPercent))
            End If
            If columnName Is Nothing OrElse columnName = "ParallelFanPercent" Then
                sb.Append(validatePercent(ParallelFanPercent))
            End If
            If columnName Is Nothing OrElse columnName = "MaxFluidFlowDisplay" Then
                sb.Append(validateMaxFluidFlow())
            End If
            If columnName Is Nothing OrElse columnName = "MaxFluidPDDisplay" Then
                sb.Append(validateMaxFluidPD())
            End If
            If columnName Is Nothing OrElse columnName = "EFTDisplay" Then
                sb.Append(validateEFT())
            End If
            If columnName Is Nothing OrElse columnName = "PctGlycol" Then
                sb.Append(validatePctGlycol())
            End If
            If columnName Is Nothing OrElse columnName = "RowCalcTimeLimit" Then
                sb.Append(validateRowTimeLimit())
            End If
            If columnName Is Nothing OrElse columnName = "CC_MaxFluidFlowDisplay" Then
                sb.Append(validateCCMaxFluidFlow())
            End If
            If columnName Is Nothing OrElse columnName = "CC_MaxFluidPDDisplay" Then
                sb.Append(validateCCMaxFluidPD())
            End If
            If columnName Is Nothing OrElse columnName = "CC_EFTDisplay" Then
                sb.Append(validateCCEFT())
            End If
            If columnName Is Nothing OrElse columnName = "CC_PctGlycol" Then
                sb.Append(validateCCPctGlycol())
            End If
            ' Static keeps this flag between calls on the same instance. It stops the loop that
            ' reading [Error] would otherwise cause, because [Error] calls this indexer again with
            ' Nothing.
            Static bDoingValidation As Boolean = False
            If bDoingValidation = False Then
                bDoingValidation = True
                ' Example: AltitudeDisplay is corrected while AreAllFieldsValid is False. This
                ' call's own message is empty, so [Error] runs the indexer again with Nothing,
                ' where the guard skips this block and every field is checked. If all pass, the
                ' flag becomes True; if even one other field still fails, it stays False.
                If sb.Length = 0 And AreAllFieldsValid = False Then
                    AreAllFieldsValid = [Error].Length = 0
                ElseIf sb.Length > 0 And AreAllFieldsValid = True Then
                    AreAllFieldsValid = False
                End If
                bDoingValidation = False
            End If
            ' Only this call's messages reach InfoMsgText, so after a per-field check it shows
            ' that field's error, and an empty result hides the text. During the nested call from
            ' [Error], the full list is set first and then replaced by the outer call's result.
            Dim sMsg As String = sb.ToString
            InfoMsgText = sMsg
            Return sMsg
        End Get
    End Property
    ''' <summary>
    ''' Starts False, so until a validation pass turns it True, GetNeedToSaveDefaults returns False
    ''' and DoCheckModified treats any change as needing correction.
    ''' </summary>
    Public _AreAllFieldsValid As Boolean = False
    Public Property AreAllFieldsValid() As Boolean
        Get
            Return _AreAllFieldsValid
        End Get
        Set(ByVal value As Boolean)
            If _AreAllFieldsValid <> value Then
                _AreAllFieldsValid = value
                RaisePropertyChanged("AreAllFieldsValid")
            End If
        End Set
    End Property
    Protected _InfoMsgBorderBrush As Media.Brush
    ''' <summary>
    ''' Returns Brushes.Blue in every state, whatever the message says.
    ''' </summary>
    Public ReadOnly Property InfoMsgBorderBrush As Media.Brush
        Get
            Return Media.Brushes.Blue
        End Get
    End Property
    Protected _InfoMsgTextVisibility As Visibility
    ''' <summary>
    ''' Driven by the InfoMsgText setter: Collapsed for an empty or Nothing message and Visible
    ''' otherwise. Change events are raised only on a real change.
    ''' </summary>
    Public Property InfoMsgTextVisibility() As Visibility
        Get
            Return _InfoMsgTextVisibility
        End Get
        Set(ByVal value As Visibility)
            If _InfoMsgTextVisibility <> value Then
                _InfoMsgTextVisibility = value
                RaisePropertyChanged("InfoMsgTextVisibility")
            End If
        End Set
    End Property
    Protected _InfoMsgText As String 'Value in textbox next to command butg. msgs
    ''' <summary>
    ''' The setter raises its change event on every assignment, even for identical text, and then
    ''' derives the visibility from the new text.
    ''' </summary>
    Public Property InfoMsgText() As String
        Get
            Return _InfoMsgText
        End Get
        Set(ByVal value As String)
            _InfoMsgText = value
            RaisePropertyChanged("InfoMsgText")
            If String.IsNullOrEmpty(_InfoMsgText) Then
                InfoMsgTextVisibility = Visibility.Collapsed
            Else
                InfoMsgTextVisibility = Visibility.Visible
            End If
        End Set
    End Property

    ''' <summary>
    ''' Accepts 0 through 10000 inclusive in stored units. The comparison uses the stored Altitude,
    ''' not AltitudeDisplay, while the bounds in the message go through the AltitudeToMetric key so
    ''' they appear in the units the user is typing in.
    ''' </summary>
    Private Function validateAltitude() As String
        Dim sAltErrMsg As String
        Const nMinAltitude = 0
        Const nMaxAltitude = 10000

        If Not IsNumeric(Altitude) Then
            sAltErrMsg = "Altitude must be a number"
        ElseIf Altitude > nMaxAltitude Then
            sAltErrMsg = "Altitude is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxAltitude, "AltitudeToMetric")) & "). Try lowering value."
        ElseIf Altitude < nMinAltitude Then
            sAltErrMsg = "Altitude is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinAltitude, "AltitudeToMetric")) & "). Try raising value."
        Else
            sAltErrMsg = ""
        End If
        Return sAltErrMsg
    End Function

    ''' <summary>
    ''' Accepts 35 through 120 in stored units; for example 120 passes and 121 reports the maximum.
    ''' The message bound is converted with the FarenheitToCelsius key, the same key
    ''' HotAirTempDisplay uses.
    ''' </summary>
    Private Function validateHotAirTemp() As String
        Dim sHotAirTempErrMsg As String
        Const nMinHotAirTemp As Integer = 35
        Const nMaxHotAirTemp As Integer = 120

        If Not IsNumeric(HotAirTemp) Then
            sHotAirTempErrMsg = "Hot Primary Air Temp must be a number"
        ElseIf HotAirTemp > nMaxHotAirTemp Then
            sHotAirTempErrMsg = "Hot Primary Air Temp is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxHotAirTemp, "FarenheitToCelsius")) & "). Try lowering value"
        ElseIf HotAirTemp < nMinHotAirTemp Then
            sHotAirTempErrMsg = "Hot Primary Air Temp is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinHotAirTemp, "FarenheitToCelsius")) & "). Try raising value"
        Else
            sHotAirTempErrMsg = ""
        End If
        Return sHotAirTempErrMsg
    End Function
    ''' <summary>
    ''' Same 35 to 120 range as the hot air check; the template value 55 passes, while 34 would
    ''' report the converted minimum.
    ''' </summary>
    Private Function validateColdAirTemp() As String
        Dim sColdAirTempErrMsg As String
        Const nMinColdAirTemp As Integer = 35
        Const nMaxColdAirTemp As Integer = 120

        If Not IsNumeric(ColdAirTemp) Then
            sColdAirTempErrMsg = "Cold Primary Air Temp must be a number"
        ElseIf ColdAirTemp > nMaxColdAirTemp Then
            sColdAirTempErrMsg = "Cold Primary Air Temp is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxColdAirTemp, "FarenheitToCelsius")) & "). Try lowering value."
        ElseIf ColdAirTemp < nMinColdAirTemp Then
            sColdAirTempErrMsg = "Cold Primary Air Temp is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinColdAirTemp, "FarenheitToCelsius")) & "). Try raising value."
        Else
            sColdAirTempErrMsg = ""
        End If

        Return sColdAirTempErrMsg
    End Function
    ''' <summary>
    ''' Return air has a lower ceiling of 95 with the same floor of 35; the template value 75 passes
    ''' and 96 fails.
    ''' </summary>
    Private Function validateReturnAirTemp() As String
        Dim sReturnAirTempErrMsg As String
        Const nMinReturnAirTemp = 35
        Const nMaxReturnAirTemp = 95

        If Not IsNumeric(ReturnAirTemp) Then
            sReturnAirTempErrMsg = "Return Air Temp must be a number"
        ElseIf ReturnAirTemp > nMaxReturnAirTemp Then
            sReturnAirTempErrMsg = "Return Air Temp is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxReturnAirTemp, "FarenheitToCelsius")) & "). Try lowering value."
        ElseIf ReturnAirTemp < nMinReturnAirTemp Then
            sReturnAirTempErrMsg = "Return Air Temp is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinReturnAirTemp, "FarenheitToCelsius")) & "). Try raising value."
        Else
            sReturnAirTempErrMsg = ""
        End If

        Return sReturnAirTempErrMsg
    End Function
    ''' <summary>
    ''' Accepts 35 through 120 in stored units; the template value 75 passes.
    ''' </summary>
    Private Function validateSSPS() As String
        Dim sSSPSErrMsg As String
        Const nMinSSPS = 35
        Const nMaxSSPS = 120

        If Not IsNumeric(SSPS) Then
            sSSPSErrMsg = "Summer Room Setpoint must be a number"
        ElseIf SSPS > nMaxSSPS Then
            sSSPSErrMsg = "Summer Room Setpoint is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxSSPS, "FarenheitToCelsius")) & "). Try lowering value."
        ElseIf SSPS < nMinSSPS Then
            sSSPSErrMsg = "Summer Room Setpoint is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinSSPS, "FarenheitToCelsius")) & "). Try raising value."
        Else
            sSSPSErrMsg = ""
        End If
        Return sSSPSErrMsg
    End Function
    ''' <summary>
    ''' Same 35 to 120 range as validateSSPS; the template value 72 passes.
    ''' </summary>
    Private Function validateSSPW() As String
        Dim sSSPWErrMsg As String
        Const nMinSSPW = 35
        Const nMaxSSPW = 120

        If Not IsNumeric(SSPW) Then
            sSSPWErrMsg = "Winter Room Setpoint must be a number"
        ElseIf SSPW > nMaxSSPW Then
            sSSPWErrMsg = "Winter Room Setpoint is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxSSPW, "FarenheitToCelsius")) & "). Try lowering value."
        ElseIf SSPW < nMinSSPW Then
            sSSPWErrMsg = "Winter Room Setpoint is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinSSPW, "FarenheitToCelsius")) & "). Try raising value."
        Else
            sSSPWErrMsg = ""
        End If
        Return sSSPWErrMsg
    End Function
    ''' <summary>
    ''' Accepts 1 through 20. The ElseIf order checks the maximum first, so a value above 20 never
    ''' reaches the minimum check. Bounds shown in the message go through the LoadToMetric key.
    ''' </summary>
    Private Function validateCoolLoad() As String
        Dim sCoolLoadErrMsg As String
        Const iMinCoolLoad = 1
        Const iMaxCoolLoad = 20

        If Not IsNumeric(CoolLoad) Then
            sCoolLoadErrMsg = "Cooling Load must be a number"
        ElseIf CoolLoad > iMaxCoolLoad Then
            sCoolLoadErrMsg = "Cooling Load is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(iMaxCoolLoad, "LoadToMetric")) & "). Try lowering value."
        ElseIf CoolLoad < iMinCoolLoad Then
            sCoolLoadErrMsg = "Cooling Load is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(iMinCoolLoad, "LoadToMetric")) & "). Try raising value."
        Else
            sCoolLoadErrMsg = String.Empty
        End If
        Return sCoolLoadErrMsg
    End Function
    ''' <summary>
    ''' Accepts only 10 through 12 inclusive. The default 12 passes, 12.5 fails as too high and 9
    ''' fails as too low.
    ''' </summary>
    Private Function validateHeatLoad() As String
        Dim sHeatLoadErrMsg As String
        Const iMinHeatLoad = 10
        Const iMaxHeatLoad = 12

        If Not IsNumeric(HeatLoad) Then
            sHeatLoadErrMsg = "Heating Load must be a number"
        ElseIf HeatLoad > iMaxHeatLoad Then
            sHeatLoadErrMsg = "Heating Load is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(iMaxHeatLoad, "LoadToMetric")) & "). Try lowering value."
        ElseIf HeatLoad < iMinHeatLoad Then
            sHeatLoadErrMsg = "Heating Load is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(iMinHeatLoad, "LoadToMetric")) & "). Try raising value."
        Else
            sHeatLoadErrMsg = String.Empty
        End If

        Return sHeatLoadErrMsg
    End Function

    ''' <summary>
    ''' The three throw checks share a 1 to 1000 range in stored units, and their message bounds go
    ''' through the ThrowToMetric key. The template values 150, 100 and 50 all pass.
    ''' </summary>
    Private Function validateThrowHigh() As String
        Dim sThrowHighErrMsg As String
        Const nMaxThrow = 1000
        Const nMinThrow = 1

        If Not IsNumeric(ThrowHigh) Then
            sThrowHighErrMsg = "Throw High must be a number"
        ElseIf ThrowHigh > nMaxThrow Then
            sThrowHighErrMsg = "Throw High is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxThrow, "ThrowToMetric")) & "). Try lowering value."
        ElseIf ThrowHigh < nMinThrow Then
            sThrowHighErrMsg = "Throw High is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinThrow, "ThrowToMetric")) & "). Try raising value."
        Else
            sThrowHighErrMsg = ""
        End If

        Return sThrowHighErrMsg
    End Function
    Private Function validateThrowMed() As String
        Dim sThrowMedErrMsg As String
        Const nMaxThrow = 1000
        Const nMinThrow = 1

        If Not IsNumeric(ThrowMed) Then
            sThrowMedErrMsg = "Throw Medium must be a number"
        ElseIf ThrowMed > nMaxThrow Then
            sThrowMedErrMsg = "Throw Medium is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxThrow, "ThrowToMetric")) & "). Try lowering value."
        ElseIf ThrowMed < nMinThrow Then
            sThrowMedErrMsg = "Throw Medium is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinThrow, "ThrowToMetric")) & "). Try raising value."
        Else
            sThrowMedErrMsg = ""
        End If

        Return sThrowMedErrMsg
    End Function
    Private Function validateThrowLow() As String
        Dim sThrowLowErrMsg As String
        Const nMaxThrow = 1000
        Const nMinThrow = 1

        If Not IsNumeric(ThrowLow) Then
            sThrowLowErrMsg = "Throw Low must be a number"
        ElseIf ThrowLow > nMaxThrow Then
            sThrowLowErrMsg = "Throw Low is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(nMaxThrow, "ThrowToMetric")) & "). Try lowering value."
        ElseIf ThrowLow < nMinThrow Then
            sThrowLowErrMsg = "Throw Low is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(nMinThrow, "ThrowToMetric")) & "). Try raising value."
        Else
            sThrowLowErrMsg = ""
        End If
        Return sThrowLowErrMsg
    End Function
    ''' <summary>
    ''' Only a lower bound of 0.1 applies, with no upper limit. The Decimal constant is converted to
    ''' Double for the comparison, and the message bound goes through the GPMToMetric key, the same
    ''' key the display getter uses.
    ''' </summary>
    Private Function validateMaxFluidFlow() As String
        Dim sMaxFluidFlowErrMsg As String
        Const dMinMaxFluidFlow As Decimal = 0.1D

        If Not IsNumeric(MaxFluidFlow) Then
            sMaxFluidFlowErrMsg = "Max Fluid Flow must be a number"
        ElseIf MaxFluidFlow < CDbl(dMinMaxFluidFlow) Then
            sMaxFluidFlowErrMsg = "Max Fluid Flow is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(CDbl(dMinMaxFluidFlow), "GPMToMetric")) & ")"
        Else
            sMaxFluidFlowErrMsg = ""
        End If
        Return sMaxFluidFlowErrMsg

    End Function
    ''' <summary>
    ''' Accepts 0.01 through 20 in stored units, and the message bounds use FtH2OToMetric, matching
    ''' MaxFluidPDDisplay's getter. The template value 10 passes.
    ''' </summary>
    Private Function validateMaxFluidPD() As String
        Dim sMaxFluidPDErrMsg As String
        Const dMinMaxFluidPD As Decimal = 0.01D
        Const dMaxMaxFluidPD As Decimal = 20D

        If Not IsNumeric(MaxFluidPD) Then
            sMaxFluidPDErrMsg = "Max Fluid Pressure Drop(Hot Coil) must be a number"
        ElseIf MaxFluidPD < CDbl(dMinMaxFluidPD) Then
            sMaxFluidPDErrMsg = "Max Fluid Pressure Drop(Hot Coil) is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(CDbl(dMinMaxFluidPD), "FtH2OToMetric")) & ")"
        ElseIf MaxFluidPD > CDbl(dMaxMaxFluidPD) Then
            sMaxFluidPDErrMsg = "Max Fluid Pressure Drop(Hot Coil) is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(CDbl(dMaxMaxFluidPD), "FtH2OToMetric")) & ")"
        Else
            sMaxFluidPDErrMsg = String.Empty
        End If

        Return sMaxFluidPDErrMsg
    End Function
    ''' <summary>
    ''' Has no numeric test, because EFT is an Integer property. It accepts 80 through 220, so the
    ''' template 180 passes, and both bounds appear in the message in display units.
    ''' </summary>
    Private Function validateEFT() As String
        Dim sEFTErrMsg As String
        Const nMinEFT As Integer = 80
        Const nMaxEFT As Integer = 220

        If EFT > nMaxEFT Or EFT < nMinEFT Then
            sEFTErrMsg = "Entering Fluid Temp(EFT) must be between " & CStr(Calculators.ConvertIfNeeded(nMinEFT, "FarenheitToCelsius")) & " and " & CStr(Calculators.ConvertIfNeeded(nMaxEFT, "FarenheitToCelsius"))
        Else
            sEFTErrMsg = ""
        End If

        Return sEFTErrMsg
    End Function
    ''' <summary>
    ''' Bounds are inclusive: 0 and 100 pass, while -1 and 101 fail. The message range is not
    ''' converted, since percentages are unit-free.
    ''' </summary>
    Private Function validatePercent(ByVal iValue As Integer) As String
        Dim sPercentErrMsg As String
        Const MinPercent = 0
        Const MaxPercent = 100

        If iValue < MinPercent Or iValue > MaxPercent Then
            sPercentErrMsg = "Value must be between 0 - 100"
        Else
            sPercentErrMsg = ""
        End If
        Return sPercentErrMsg
    End Function
    ''' <summary>
    ''' Skipped while PctGlycolEnabled is False, so a glycol value left on a row whose fluid type is
    ''' WTR raises no error. Otherwise 0 through 60 inclusive passes.
    ''' </summary>
    Private Function validatePctGlycol() As String
        Dim sPctGlycolErrMsg As String
        Const MinPctGlycol As Integer = 0
        Const MaxPctGlycol As Integer = 60

        If PctGlycolEnabled = False Then
            sPctGlycolErrMsg = ""
        ElseIf PctGlycol > MaxPctGlycol Or PctGlycol < MinPctGlycol Then
            sPctGlycolErrMsg = "% Glycol must be between " & MinPctGlycol.ToString & " and " & MaxPctGlycol.ToString
        Else
            sPctGlycolErrMsg = ""
        End If
        Return sPctGlycolErrMsg
    End Function
    ''' <summary>
    ''' Accepts 10 through 600 with no unit conversion. A limit of 0 fails here until
    ''' FixInvalidProjectDefaults or the user replaces it.
    ''' </summary>
    Private Function validateRowTimeLimit() As String
        Dim sRowTimeLimitErrMsg As String
        Const MinTimeLimit As Integer = 10
        Const MaxTimeLimit As Integer = 600

        If RowCalcTimeLimit > MaxTimeLimit OrElse RowCalcTimeLimit < MinTimeLimit Then
            sRowTimeLimitErrMsg = String.Format("Row calc time must be between {0} and {1}", MinTimeLimit, MaxTimeLimit)
        Else
            sRowTimeLimitErrMsg = ""
        End If
        Return sRowTimeLimitErrMsg
    End Function

    ''' <summary>
    ''' Cooling coil counterpart of validateMaxFluidFlow: lower bound 0.1, no upper bound, and the
    ''' same GPMToMetric key in the message.
    ''' </summary>
    Private Function validateCCMaxFluidFlow() As String
        Dim sCC_MaxFluidFlowErrMsg As String
        Const dMinCC_MaxFluidFlow As Decimal = 0.1D

        If Not IsNumeric(CC_MaxFluidFlow) Then
            sCC_MaxFluidFlowErrMsg = "Max Fluid Flow (Cool Coil) must be a number"
        ElseIf CC_MaxFluidFlow < CDbl(dMinCC_MaxFluidFlow) Then
            sCC_MaxFluidFlowErrMsg = "Max Fluid Flow (Cool Coil) is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(CDbl(dMinCC_MaxFluidFlow), "GPMToMetric")) & ")"
        Else
            sCC_MaxFluidFlowErrMsg = String.Empty
        End If
        Return sCC_MaxFluidFlowErrMsg
    End Function
    ''' <summary>
    ''' Cooling coil counterpart of validateMaxFluidPD: 0.01 through 20 inclusive. A stored 20,
    ''' which FixInvalidProjectDefaults can write, still passes.
    ''' </summary>
    Private Function validateCCMaxFluidPD() As String
        Dim sCC_MaxFluidPDErrMsg As String
        Const dMinCC_MaxFluidPD As Decimal = 0.01D
        Const dMaxCC_MaxFluidPD As Decimal = 20D

        If Not IsNumeric(CC_MaxFluidPD) Then
            sCC_MaxFluidPDErrMsg = "Max Fluid Pressure Drop (Cool Coil) must be a number"
        ElseIf CC_MaxFluidPD < CDbl(dMinCC_MaxFluidPD) Then
            sCC_MaxFluidPDErrMsg = "Max Fluid Pressure Drop (Cool Coil) is less than minimum allowed (" & CStr(Calculators.ConvertIfNeeded(CDbl(dMinCC_MaxFluidPD), "FtH2OToMetric")) & ")"
        ElseIf CC_MaxFluidPD > CDbl(dMaxCC_MaxFluidPD) Then
            sCC_MaxFluidPDErrMsg = "Max Fluid Pressure Drop (Cool Coil) is greater than maximum allowed (" & CStr(Calculators.ConvertIfNeeded(CDbl(dMaxCC_MaxFluidPD), "FtH2OToMetric")) & ")"
        Else
            sCC_MaxFluidPDErrMsg = String.Empty
        End If
        Return sCC_MaxFluidPDErrMsg
    End Function
    ''' <summary>
    ''' Accepts 45 through 80, so 56, used by the template and by FixInvalidProjectDefaults, passes.
    ''' Like validateEFT, it has no numeric test.
    ''' </summary>
    Private Function validateCCEFT() As String
        Dim sCC_EFTErrMsg As String
        Const nMinCC_EFT As Integer = 45
        Const nMaxCC_EFT As Integer = 80

        If CC_EFT > nMaxCC_EFT OrElse CC_EFT < nMinCC_EFT Then
            sCC_EFTErrMsg = "Entering Fluid Temp (EFT, Cool Coil) must be between " & CStr(Calculators.ConvertIfNeeded(nMinCC_EFT, "FarenheitToCelsius")) & " and " & CStr(Calculators.ConvertIfNeeded(nMaxCC_EFT, "FarenheitToCelsius"))
        Else
            sCC_EFTErrMsg = String.Empty
        End If

        Return sCC_EFTErrMsg
    End Function
    ''' <summary>
    ''' Same rule as validatePctGlycol, but gated by CC_PctGlycolEnabled and reading CC_PctGlycol.
    ''' </summary>
    Private Function validateCCPctGlycol() As String
        Dim sCC_PctGlycolErrMsg As String
        Const nMinCC_PctGlycol As Integer = 0
        Const nMaxCC_PctGlycol As Integer = 60

        If CC_PctGlycolEnabled = False Then
            sCC_PctGlycolErrMsg = ""
        ElseIf CC_PctGlycol > nMaxCC_PctGlycol OrElse CC_PctGlycol < nMinCC_PctGlycol Then
            sCC_PctGlycolErrMsg = "% Glycol (Cool Coil) must be between " & nMinCC_PctGlycol.ToString & " and " & nMaxCC_PctGlycol.ToString
        Else
            sCC_PctGlycolErrMsg = ""
        End If
        Return sCC_PctGlycolErrMsg
    End Function

#End Region

#Region "Misc Properties"

    ''' <summary>
    ''' Not stored in the defaults row; it lives only in this view model and notifies only on a real
    ''' change.
    ''' </summary>
    Public Property TemplateName() As String
        Get
            Return _TemplateName
        End Get
        Set(ByVal value As String)
            If _TemplateName <> value Then
                _TemplateName = value
                RaisePropertyChanged("TemplateName")
            End If
        End Set
    End Property
    Protected _TemplateName As String
    ''' <summary>
    ''' Setting this also copies the text into CelsiusOrFarenheitSymbol2, so the two stay equal
    ''' whenever they are changed through this property.
    ''' </summary>
    Public Property CelsiusOrFarenheitSymbol() As String
        Get
            Return _CelsiusOrFarenheitSymbol
        End Get
        Set(ByVal value As String)
            If _CelsiusOrFarenheitSymbol <> value Then
                _CelsiusOrFarenheitSymbol = value
                CelsiusOrFarenheitSymbol2 = value
                RaisePropertyChanged("CelsiusOrFarenheitSymbol")
                RaisePropertyChanged("CelsiusOrFarenheitSymbol2")
            End If
        End Set
    End Property
    Protected _CelsiusOrFarenheitSymbol As String
    Public Property CelsiusOrFarenheitSymbol2() As String
        Get
            Return _CelsiusOrFarenheitSymbol2
        End Get
        Set(ByVal value As String)
            If _CelsiusOrFarenheitSymbol2 <> value Then
                _CelsiusOrFarenheitSymbol2 = value
                RaisePropertyChanged("CelsiusOrFarenheitSymbol2")
            End If
        End Set
    End Property
    Protected _CelsiusOrFarenheitSymbol2 As String
    ''' <summary>
    ''' Reads IsMetric from the first view item every time and falls back to False when the table is
    ''' empty, which makes IsImperial True. The setter writes through that view item, editing the
    ''' underlying row, and then reconverts the whole form.
    ''' </summary>
    Public Property IsMetric() As Boolean
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _IsMetric = SafeGetBln(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("IsMetric"), False)
            Else
                _IsMetric = False
            End If
            Return _IsMetric
        End Get
        Set(ByVal value As Boolean)
            ' Compares against the cached field, which the getter refreshes on each read. Setting
            ' the same value as the row already holds therefore does nothing.
            If _IsMetric <> value Then
                If Me.ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                    Me.ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("IsMetric") = value
                End If
                _IsMetric = value
                RaisePropertyChanged("IsMetric")
                ConvertFormToMetricOrImperial()
            End If
        End Set
    End Property
    ''' <summary>
    ''' ConvertFormToMetricOrImperial runs here after the IsMetric assignment. When that assignment
    ''' actually changed the value, the IsMetric setter has already run the same conversion once.
    ''' </summary>
    Public Property IsImperial() As Boolean
        Get
            Return Not IsMetric
        End Get
        Set(ByVal value As Boolean)
            IsMetric = Not value
            RaisePropertyChanged("IsImperial")
            ConvertFormToMetricOrImperial()
        End Set
    End Property
    Protected _IsMetric As Boolean
    ''' <summary>
    ''' Stored only in this view model and not in the row; RefreshScreen re-raises it on unit
    ''' changes.
    ''' </summary>
    Public Property CanChangeUnits() As Boolean
        Get
            Return _CanChangeUnits
        End Get
        Set(ByVal value As Boolean)
            If _CanChangeUnits <> value Then
                _CanChangeUnits = value
                RaisePropertyChanged("CanChangeUnits")
            End If
        End Set
    End Property
    Protected _CanChangeUnits As Boolean

#End Region

#Region "Room tab properties"

    ''' <summary>
    ''' This pattern repeats in the row-backed properties below. The getter reads the column from
    ''' the first view item through a SafeGet helper with a fallback and caches it; with no row it
    ''' uses a fixed value. The setter writes row 0 of the table, marking it Modified, and skips the
    ''' write when the value equals the cache.
    ''' </summary>
    Public Property Altitude() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _Altitude = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("Altitude"), 0)
            Else
                ' Nothing assigned to an Integer is 0, so an empty table reads as altitude 0,
                ' which validateAltitude accepts.
                _Altitude = Nothing
            End If
            Return _Altitude
        End Get
        Set(ByVal value As Integer)
            If value <> _Altitude Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("Altitude") = value
                _Altitude = value
                RaisePropertyChanged("Altitude")
                RaisePropertyChanged("AltitudeDisplay")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter converts the stored altitude with AltitudeToMetric. The setter reads the text
    ''' with fallback 0, converts it with AltitudeToImperial and floors it. For example, input that
    ''' converts to 1234.9 stores 1234, and nothing is written if the floored value equals the
    ''' current altitude.
    ''' </summary>
    Public Property AltitudeDisplay() As String
        Get
            Return Convert.ToString(Calculators.ConvertIfNeeded(Altitude, "AltitudeToMetric"))
        End Get
        Set(ByVal value As String)
            Dim nValue As Integer = CInt(Math.Floor(Calculators.ConvertIfNeeded(SafeGetDbl(value, 0), "AltitudeToImperial")))
            If nValue <> Altitude Then
                Altitude = nValue
                RaisePropertyChanged("Altitude")  'This fires update to Model
                RaisePropertyChanged("AltitudeDisplay")
            End If
        End Set
    End Property
    Protected _Altitude As Integer
    ''' <summary>
    ''' Label text comes from GetLabel and follows IsMetric; RefreshScreen re-raises it after each
    ''' unit switch.
    ''' </summary>
    Public ReadOnly Property AltitudeLabel() As String
        Get
            Return GetLabel("Altitude")
        End Get
    End Property

    ''' <summary>
    ''' Besides writing the row, the setter broadcasts the new value as the "PrimaryAirTemp" setting
    ''' so other views can follow the default.
    ''' </summary>
    Public Property ColdAirTemp() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _ColdAirTemp = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("ColdAirTemp"), 0)
            Else
                _ColdAirTemp = Nothing
            End If
            Return _ColdAirTemp
        End Get
        Set(ByVal value As Integer)
            If value <> _ColdAirTemp Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("ColdAirTemp") = value
                _ColdAirTemp = value
                RaisePropertyChanged("ColdAirTemp")
                Messenger.Default.Send(New DefaultSettingChanged("PrimaryAirTemp", _ColdAirTemp, ""))
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter floors before converting: text "55.9" becomes 55, and "-0.5" becomes -1. The
    ''' result then passes through the CelsiusToFarenheit key before it is compared with the stored
    ''' temperature.
    ''' </summary>
    Public Property ColdAirTempDisplay() As String
        Get
            _ColdAirTempDisplay = Convert.ToString(Calculators.ConvertIfNeeded(ColdAirTemp, "FarenheitToCelsius"))
            Return _ColdAirTempDisplay
        End Get
        Set(ByVal value As String)
            Dim nValue As Integer = CInt(Math.Floor(SafeGetDbl(value, 0)))
            nValue = Calculators.ConvertIfNeeded(nValue, "CelsiusToFarenheit")
            If nValue <> ColdAirTemp Then
                ColdAirTemp = nValue
                RaisePropertyChanged("ColdAirTempDisplay")
                RaisePropertyChanged("ColdAirTemp")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property ColdAirTempLabel() As String
        Get
            Return GetLabel("ColdAirTemp")
        End Get
    End Property
    Protected _ColdAirTempDisplay As String
    Protected _ColdAirTemp As Integer
    ''' <summary>
    ''' The column is read as Double and then passed to CInt, which rounds half to even: a stored
    ''' 90.5 reads as 90 and 91.5 reads as 92.
    ''' </summary>
    Public Property HotAirTemp() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _HotAirTemp = CInt(SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("HotAirTemp"), 0))
            Else
                _HotAirTemp = Nothing
            End If
            Return _HotAirTemp
        End Get
        Set(ByVal value As Integer)
            If value <> _HotAirTemp Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("HotAirTemp") = value
                _HotAirTemp = value
                RaisePropertyChanged("HotAirTemp")
            End If
        End Set
    End Property
    Public Property HotAirTempDisplay() As String
        Get
            _HotAirTempDisplay = Convert.ToString(Calculators.ConvertIfNeeded(HotAirTemp, "FarenheitToCelsius"))
            Return _HotAirTempDisplay
        End Get
        Set(ByVal value As String)
            Dim nValue As Integer = CInt(Math.Floor(SafeGetDbl(value, 0)))
            nValue = Calculators.ConvertIfNeeded(nValue, "CelsiusToFarenheit")
            If nValue <> HotAirTemp Then
                HotAirTemp = nValue
                RaisePropertyChanged("HotAirTempDisplay")
                RaisePropertyChanged("HotAirTemp")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property HotAirTempLabel() As String
        Get
            Return GetLabel("HotAirTemp")
        End Get
    End Property
    Protected _HotAirTempDisplay As String
    Protected _HotAirTemp As Integer
    ''' <summary>
    ''' Like ColdAirTemp, the setter broadcasts the new value, here as the "ReturnAirTemp" setting.
    ''' </summary>
    Public Property ReturnAirTemp() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _ReturnAirTemp = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("ReturnAirTemp"), 0)
            Else
                _ReturnAirTemp = Nothing
            End If
            Return _ReturnAirTemp
        End Get
        Set(ByVal value As Integer)
            If value <> _ReturnAirTemp Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("ReturnAirTemp") = value
                _ReturnAirTemp = value
                RaisePropertyChanged("ReturnAirTemp")
                Messenger.Default.Send(New DefaultSettingChanged("ReturnAirTemp", _ReturnAirTemp, ""))
            End If
        End Set
    End Property
    Public Property ReturnAirTempDisplay() As String
        Get
            _ReturnAirTempDisplay = Convert.ToString(Calculators.ConvertIfNeeded(ReturnAirTemp, "FarenheitToCelsius"))
            Return _ReturnAirTempDisplay
        End Get
        Set(ByVal value As String)
            Dim nValue As Integer = CInt(Math.Floor(SafeGetDbl(value, 0)))
            nValue = Calculators.ConvertIfNeeded(nValue, "CelsiusToFarenheit")
            If nValue <> ReturnAirTemp Then
                ReturnAirTemp = nValue
                RaisePropertyChanged("ReturnAirTempDisplay")
                RaisePropertyChanged("ReturnAirTemp")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property ReturnAirTempLabel() As String
        Get
            Return GetLabel("ReturnAirTemp")
        End Get
    End Property
    Protected _ReturnAirTempDisplay As String
    Protected _ReturnAirTemp As Integer
    Public Property SSPS() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _SSPS = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("SSPS"), 0)
            Else
                _SSPS = Nothing
            End If
            Return _SSPS
        End Get
        Set(ByVal value As Integer)
            If value <> _SSPS Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("SSPS") = value
                _SSPS = value
                RaisePropertyChanged("SSPS")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The display value is typed Integer rather than text. The setter converts with
    ''' CelsiusToFarenheit, compares the result as a Double with the stored SSPS, and converts a
    ''' second time to store it.
    ''' </summary>
    Public Property SSPSDisplay() As Integer
        Get
            Return Calculators.ConvertIfNeeded(SSPS, "FarenheitToCelsius")
        End Get
        Set(ByVal value As Integer)
            If CDbl(Calculators.ConvertIfNeeded(value, "CelsiusToFarenheit")) <> SSPS Then
                SSPS = Calculators.ConvertIfNeeded(value, "CelsiusToFarenheit")
                RaisePropertyChanged("SSPSDisplay")
                RaisePropertyChanged("SSPS")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property SSPSLabel() As String
        Get
            Return GetLabel("SSPS")
        End Get
    End Property
    Protected _SSPS As Integer
    Public Property SSPW() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _SSPW = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("SSPW"), 0)
            Else
                _SSPW = Nothing
            End If
            Return _SSPW
        End Get
        Set(ByVal value As Integer)
            If value <> _SSPW Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("SSPW") = value
                _SSPW = value
                RaisePropertyChanged("SSPW")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same conversion and compare-then-store sequence as SSPSDisplay, applied to the SSPW column.
    ''' </summary>
    Public Property SSPWDisplay() As Integer
        Get
            Return Calculators.ConvertIfNeeded(SSPW, "FarenheitToCelsius")
        End Get
        Set(ByVal value As Integer)
            If CDbl(Calculators.ConvertIfNeeded(value, "CelsiusToFarenheit")) <> SSPW Then
                SSPW = Calculators.ConvertIfNeeded(value, "CelsiusToFarenheit")
                RaisePropertyChanged("SSPWDisplay")
                RaisePropertyChanged("SSPW")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property SSPWLabel() As String
        Get
            Return GetLabel("SSPW")
        End Get
    End Property
    Protected _SSPW As Integer
    ''' <summary>
    ''' GetLabel key "Load" is shared by both the cooling and heating load fields.
    ''' </summary>
    Public ReadOnly Property LoadLabel() As String
        Get
            Return GetLabel("Load")
        End Get
    End Property
    ''' <summary>
    ''' Both defaults are 12. They are used by the template row, by FixInvalidProjectDefaults and,
    ''' for cooling, mirrored by the no-row fallback in CoolLoad and HeatLoad.
    ''' </summary>
    Public Property HeatingLoadDefault As Double = 12
    Public Property CoolingLoadDefault As Double = 12
    Protected _CoolLoad As Double
    ''' <summary>
    ''' With no row this returns 12 rather than 0, so an empty table still passes validateCoolLoad's
    ''' 1 to 20 range.
    ''' </summary>
    Public Property CoolLoad() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _CoolLoad = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("CoolingLoad"), 0)
            Else
                _CoolLoad = 12
            End If
            Return _CoolLoad
        End Get
        Set(ByVal value As Double)
            If value <> _CoolLoad Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("CoolingLoad") = value
                _CoolLoad = value
                RaisePropertyChanged("CoolLoad")
                RaisePropertyChanged("CoolLoadDisplay")
            End If
        End Set
    End Property
    Protected _CoolLoadDisplay As Double
    ''' <summary>
    ''' Unlike the temperature displays, this setter does not floor, so the full Double converted
    ''' with LoadToImperial is compared and stored.
    ''' </summary>
    Public Property CoolLoadDisplay() As Double
        Get
            _CoolLoadDisplay = Calculators.ConvertIfNeeded(CoolLoad, "LoadToMetric")
            Return _CoolLoadDisplay
        End Get
        Set(ByVal value As Double)
            Dim dValue As Double = Calculators.ConvertIfNeeded(value, "LoadToImperial")
            If dValue <> CoolLoad Then
                CoolLoad = dValue
                RaisePropertyChanged("CoolLoad")  'This fires update to Model
                RaisePropertyChanged("CoolLoadDisplay")
            End If
        End Set
    End Property
    Protected _HeatLoad As Double
    Public Property HeatLoad() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _HeatLoad = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("HeatingLoad"), 0)
            Else
                _HeatLoad = 12
            End If
            Return _HeatLoad
        End Get
        Set(ByVal value As Double)
            If value <> _HeatLoad Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("HeatingLoad") = value
                _HeatLoad = value
                RaisePropertyChanged("HeatLoad")
                RaisePropertyChanged("HeatLoadDisplay")
            End If
        End Set
    End Property
    Protected _HeatLoadDisplay As Double
    ''' <summary>
    ''' Same round trip as CoolLoadDisplay. The stored result must land in 10 to 12 to pass
    ''' validateHeatLoad, and 12 is also the no-row fallback.
    ''' </summary>
    Public Property HeatLoadDisplay() As Double
        Get
            _HeatLoadDisplay = Calculators.ConvertIfNeeded(HeatLoad, "LoadToMetric")
            Return _HeatLoadDisplay
        End Get
        Set(ByVal value As Double)
            Dim dValue As Double = Calculators.ConvertIfNeeded(value, "LoadToImperial")
            If dValue <> HeatLoad Then
                HeatLoad = dValue
                RaisePropertyChanged("HeatLoad")  'This fires update to Model
                RaisePropertyChanged("HeatLoadDisplay")
            End If
        End Set
    End Property
    Protected _ThrowHigh As Double
    ''' <summary>
    ''' Stored in column ThrowH. ThrowMed and ThrowLow below use ThrowM and ThrowL, and all three
    ''' labels use the "Throw" key.
    ''' </summary>
    Public Property ThrowHigh() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _ThrowHigh = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("ThrowH"), 0)
            Else
                _ThrowHigh = 0
            End If
            Return _ThrowHigh
        End Get
        Set(ByVal value As Double)
            If value <> _ThrowHigh Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("ThrowH") = value
                _ThrowHigh = value
                RaisePropertyChanged("ThrowHigh")
                RaisePropertyChanged("ThrowHighDisplay")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The display value goes through ThrowToMetric and the setter reverses it with
    ''' ThrowToImperial. The comparison uses the converted value, so a value that converts back to
    ''' the stored one writes nothing.
    ''' </summary>
    Public Property ThrowHighDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(ThrowHigh, "ThrowToMetric")
        End Get
        Set(ByVal value As Double)
            Dim dValue As Double = Calculators.ConvertIfNeeded(value, "ThrowToImperial")
            If dValue <> ThrowHigh Then
                ThrowHigh = dValue
                RaisePropertyChanged("ThrowHighDisplay")
                RaisePropertyChanged("ThrowHigh")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property ThrowHighLabel() As String
        Get
            Return GetLabel("Throw")
        End Get
    End Property
    Protected _ThrowMed As Double
    Public Property ThrowMed() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _ThrowMed = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("ThrowM"), 0)
            Else
                _ThrowMed = 0
            End If
            Return _ThrowMed
        End Get
        Set(ByVal value As Double)
            If value <> _ThrowMed Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("ThrowM") = value
                _ThrowMed = value
                RaisePropertyChanged("ThrowMed")
                RaisePropertyChanged("ThrowMedDisplay")
            End If
        End Set
    End Property
    Public Property ThrowMedDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(ThrowMed, "ThrowToMetric")
        End Get
        Set(ByVal value As Double)
            Dim dValue As Double = Calculators.ConvertIfNeeded(value, "ThrowToImperial")
            If dValue <> ThrowMed Then
                ThrowMed = dValue
                RaisePropertyChanged("ThrowMedDisplay")
                RaisePropertyChanged("ThrowMed")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property ThrowMedLabel() As String
        Get
            Return GetLabel("Throw")
        End Get
    End Property
    Protected _ThrowLow As Double
    ''' <summary>
    ''' Stored in column ThrowL. Unlike its siblings, the setter updates the cache before writing
    ''' the row.
    ''' </summary>
    Public Property ThrowLow() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _ThrowLow = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("ThrowL"), 0)
            Else
                _ThrowLow = 0
            End If
            Return _ThrowLow
        End Get
        Set(ByVal value As Double)
            If value <> _ThrowLow Then
                _ThrowLow = value
                ProjectsDefaults.ProjectsDefault.Item(0).Item("ThrowL") = value
                RaisePropertyChanged("ThrowLow")  'This fires update to Model
                RaisePropertyChanged("ThrowLowDisplay")
            End If
        End Set
    End Property
    Public Property ThrowLowDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(ThrowLow, "ThrowToMetric")
        End Get
        Set(ByVal value As Double)
            Dim dValue As Double = Calculators.ConvertIfNeeded(value, "ThrowToImperial")
            If dValue <> ThrowLow Then
                ThrowLow = dValue
                RaisePropertyChanged("ThrowLowDisplay")
                RaisePropertyChanged("ThrowLow")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property ThrowLowLabel() As String
        Get
            Return GetLabel("Throw")
        End Get
    End Property
    Protected _InletStatic As Double
    ''' <summary>
    ''' Has no validation check; the display pair below converts with the PressureToMetric and
    ''' PressureToImperial keys and uses the "Pressure" label.
    ''' </summary>
    Public Property InletStatic() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _InletStatic = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("InletStatic"), 0)
            Else
                _InletStatic = 0
            End If
            Return _InletStatic
        End Get
        Set(ByVal value As Double)
            If value <> _InletStatic Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("InletStatic") = value
                _InletStatic = value
                RaisePropertyChanged("InletStatic")
            End If
        End Set
    End Property
    Public Property InletStaticDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(InletStatic, "PressureToMetric")
        End Get
        Set(ByVal value As Double)
            ' The conversion runs twice, once to compare and once to store; both runs use the same
            ' input and key.
            If Calculators.ConvertIfNeeded(value, "PressureToImperial") <> InletStatic Then
                InletStatic = Calculators.ConvertIfNeeded(value, "PressureToImperial")
                RaisePropertyChanged("InletStaticDisplay")
                RaisePropertyChanged("InletStatic")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property InletStaticLabel() As String
        Get
            Return GetLabel("Pressure")
        End Get
    End Property
    Protected _DownstreamStatic As Double
    ''' <summary>
    ''' Stored in column DownstreamStatic, with the same pressure keys and label as InletStatic and
    ''' no validation check.
    ''' </summary>
    Public Property DownstreamStatic() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _DownstreamStatic = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("DownstreamStatic"), 0)
            Else
                _DownstreamStatic = 0
            End If
            Return _DownstreamStatic
        End Get
        Set(ByVal value As Double)
            If value <> _DownstreamStatic Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("DownstreamStatic") = value
                _DownstreamStatic = value
                RaisePropertyChanged("DownstreamStatic")
            End If
        End Set
    End Property
    Public Property DownstreamStaticDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(DownstreamStatic, "PressureToMetric")
        End Get
        Set(ByVal value As Double)
            If Calculators.ConvertIfNeeded(value, "PressureToImperial") <> DownstreamStatic Then
                DownstreamStatic = Calculators.ConvertIfNeeded(value, "PressureToImperial")
                RaisePropertyChanged("DownstreamStaticDisplay")
                RaisePropertyChanged("DownstreamStatic")  'This fires update to Model
            End If
        End Set
    End Property
    Public ReadOnly Property DownstreamStaticLabel() As String
        Get
            Return GetLabel("Pressure")
        End Get
    End Property

#End Region

#Region "Printing"

    Protected _MinColdPrimaryPercent As Integer
    ''' <summary>
    ''' The five percent properties are stored as whole numbers with no display conversion. Each is
    ''' checked by validatePercent for 0 to 100, and the template gives 30, 30, 70, 100 and 30.
    ''' </summary>
    Public Property MinColdPrimaryPercent() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _MinColdPrimaryPercent = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("MinColdPrimary"), 0)
            Else
                _MinColdPrimaryPercent = 0
            End If
            Return _MinColdPrimaryPercent
        End Get
        Set(ByVal value As Integer)
            If value <> _MinColdPrimaryPercent Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("MinColdPrimary") = value
                _MinColdPrimaryPercent = value
                RaisePropertyChanged("MinColdPrimaryPercent")
            End If

        End Set
    End Property
    Protected _MinHotPrimaryPercent As Integer
    Public Property MinHotPrimaryPercent() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _MinHotPrimaryPercent = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("MinHotPrimary"), 0)
            Else
                _MinHotPrimaryPercent = 0
            End If
            Return _MinHotPrimaryPercent
        End Get
        Set(ByVal value As Integer)
            If value <> _MinHotPrimaryPercent Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("MinHotPrimary") = value
                _MinHotPrimaryPercent = value
                RaisePropertyChanged("MinHotPrimaryPercent")
            End If
        End Set
    End Property
    Protected _ColdPrimaryReHeatPercent As Integer
    Public Property ColdPrimaryReHeatPercent() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _ColdPrimaryReHeatPercent = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("ColdPrimaryReHeat"), 0)
            Else
                _ColdPrimaryReHeatPercent = 0
            End If
            Return _ColdPrimaryReHeatPercent
        End Get
        Set(ByVal value As Integer)
            If value <> _ColdPrimaryReHeatPercent Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("ColdPrimaryReHeat") = value
                _ColdPrimaryReHeatPercent = value
                RaisePropertyChanged("ColdPrimaryReHeatPercent")
            End If
        End Set
    End Property
    Protected _SeriesFanPercent As Integer
    Public Property SeriesFanPercent() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _SeriesFanPercent = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("SeriesFan"), 0)
            Else
                _SeriesFanPercent = 0
            End If
            Return _SeriesFanPercent
        End Get
        Set(ByVal value As Integer)
            If value <> _SeriesFanPercent Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("SeriesFan") = value
                _SeriesFanPercent = value
                RaisePropertyChanged("SeriesFanPercent")
            End If
        End Set
    End Property
    Protected _ParallelFanPercent As Integer
    Public Property ParallelFanPercent() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _ParallelFanPercent = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("ParallelFan"), 0)
            Else
                _ParallelFanPercent = 0
            End If
            Return _ParallelFanPercent
        End Get
        Set(ByVal value As Integer)
            If value <> _ParallelFanPercent Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("ParallelFan") = value
                _ParallelFanPercent = value
                RaisePropertyChanged("ParallelFanPercent")
            End If
        End Set
    End Property
    Protected _AHRI_SoundStd As String
    ''' <summary>
    ''' VB's = and &lt;&gt; treat Nothing and an empty string as equal, so assigning Nothing while
    ''' the cache is empty writes nothing to the row.
    ''' </summary>
    Public Property AHRI_SoundStd() As String
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _AHRI_SoundStd = SafeGet(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("AHRI_SoundStd"), "")
            Else
                _AHRI_SoundStd = ""
            End If
            Return _AHRI_SoundStd
        End Get
        Set(ByVal value As String)
            If _AHRI_SoundStd <> value Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("AHRI_SoundStd") = value
                _AHRI_SoundStd = value
                RaisePropertyChanged("AHRI_SoundStd")
            End If
        End Set
    End Property
    Protected _AttenuationProfileID As Integer
    ''' <summary>
    ''' Reads 0 when there is no row or the column is unreadable. SetDefaultsRowToDefaultsDefaults
    ''' and FixInvalidProjectDefaults supply the default profile ID in those cases.
    ''' </summary>
    Public Property AttenuationProfileID() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _AttenuationProfileID = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("AttenuationProfileID"), 0)
            Else
                _AttenuationProfileID = 0
            End If
            Return _AttenuationProfileID
        End Get
        Set(ByVal value As Integer)
            If value <> _AttenuationProfileID Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("AttenuationProfileID") = value
                _AttenuationProfileID = value
                RaisePropertyChanged("AttenuationProfileID")
            End If
        End Set
    End Property
    Protected _OB2 As Integer
    ''' <summary>
    ''' OB2 through OB7 are stored in columns RoomAtt2 through RoomAtt7, each starting at 10 in the
    ''' template. RefreshScreen re-raises all six.
    ''' </summary>
    Public Property OB2() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _OB2 = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("RoomAtt2"), 0)
            Else
                _OB2 = 0
            End If
            Return _OB2
        End Get
        Set(ByVal value As Integer)
            If value <> _OB2 Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("RoomAtt2") = value
                _OB2 = value
                RaisePropertyChanged("OB2")
            End If
        End Set
    End Property
    Protected _OB3 As Integer
    Public Property OB3() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _OB3 = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("RoomAtt3"), 0)
            Else
                _OB3 = 0
            End If
            Return _OB3
        End Get
        Set(ByVal value As Integer)
            If value <> _OB3 Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("RoomAtt3") = value
                _OB3 = value
                RaisePropertyChanged("OB3")
            End If
        End Set
    End Property
    Protected _OB4 As Integer
    Public Property OB4() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _OB4 = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("RoomAtt4"), 0)
            Else
                _OB4 = 0
            End If
            Return _OB4
        End Get
        Set(ByVal value As Integer)
            If value <> _OB4 Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("RoomAtt4") = value
                _OB4 = value
                RaisePropertyChanged("OB4")
            End If
        End Set
    End Property
    Protected _OB5 As Integer
    Public Property OB5() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _OB5 = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("RoomAtt5"), 0)
            Else
                _OB5 = 0
            End If
            Return _OB5
        End Get
        Set(ByVal value As Integer)
            If value <> _OB5 Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("RoomAtt5") = value
                _OB5 = value
                RaisePropertyChanged("OB5")
            End If
        End Set
    End Property
    Protected _OB6 As Integer
    Public Property OB6() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _OB6 = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("RoomAtt6"), 0)
            Else
                _OB6 = 0
            End If
            Return _OB6
        End Get
        Set(ByVal value As Integer)
            If value <> _OB6 Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("RoomAtt6") = value
                _OB6 = value
                RaisePropertyChanged("OB6")
            End If
        End Set
    End Property
    Protected _OB7 As Integer
    Public Property OB7() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _OB7 = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("RoomAtt7"), 0)
            Else
                _OB7 = 0
            End If
            Return _OB7
        End Get
        Set(ByVal value As Integer)
            If value <> _OB7 Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("RoomAtt7") = value
                _OB7 = value
                RaisePropertyChanged("OB7")
            End If
        End Set
    End Property

#End Region

#Region "Hot Water Coil"

    Protected _MaxFluidFlow As Double
    ''' <summary>
    ''' Has only a lower bound, enforced by validateMaxFluidFlow; the template and the repair pass
    ''' do not touch this column beyond the template's 10.
    ''' </summary>
    Public Property MaxFluidFlow() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _MaxFluidFlow = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("MaxFluidFlow"), 0)
            Else
                _MaxFluidFlow = 0
            End If
            Return _MaxFluidFlow
        End Get
        Set(ByVal value As Double)
            If value <> _MaxFluidFlow Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("MaxFluidFlow") = value
                _MaxFluidFlow = value
                RaisePropertyChanged("MaxFluidFlow")
                RaisePropertyChanged("MaxFluidFlowDisplay")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter converts with the GPMToMetric key and the setter with LPMToImperial. The new
    ''' value is compared with MaxFluidFlow before it is stored.
    ''' </summary>
    Public Property MaxFluidFlowDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(MaxFluidFlow, "GPMToMetric")
        End Get
        Set(ByVal value As Double)
            Dim newmaxfluidflow As Double = Calculators.ConvertIfNeeded(value, "LPMToImperial")
            If newmaxfluidflow <> MaxFluidFlow Then
                MaxFluidFlow = newmaxfluidflow
                RaisePropertyChanged("MaxFluidFlow")
                RaisePropertyChanged("MaxFluidFlowDisplay")
            End If
        End Set
    End Property
    Public ReadOnly Property MaxFluidFlowLabel() As String
        Get
            Return GetLabel("MaxFluidFlow")
        End Get
    End Property
    Protected _MaxFluidPD As Double
    ''' <summary>
    ''' The template stores 10, inside validateMaxFluidPD's 0.01 to 20 range.
    ''' </summary>
    Public Property MaxFluidPD() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _MaxFluidPD = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("MaxFluidPD"), 0)
            Else
                _MaxFluidPD = 0
            End If
            Return _MaxFluidPD
        End Get
        Set(ByVal value As Double)
            If value <> _MaxFluidPD Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("MaxFluidPD") = value
                _MaxFluidPD = value
                RaisePropertyChanged("MaxFluidPD")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter uses the FtH2OToMetric key and the setter the KpaToImperial key; the label comes
    ''' from the "PressureFeet" entry.
    ''' </summary>
    Public Property MaxFluidPDDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(MaxFluidPD, "FtH2OToMetric")
        End Get
        Set(ByVal value As Double)
            Dim dValue As Double = Calculators.ConvertIfNeeded(value, "KpaToImperial")
            If dValue <> MaxFluidPD Then
                MaxFluidPD = dValue
                RaisePropertyChanged("MaxFluidPDDisplay")
                RaisePropertyChanged("MaxFluidPD")
            End If
        End Set
    End Property
    Public ReadOnly Property MaxFluidPDLabel() As String
        Get
            Return GetLabel("PressureFeet")
        End Get
    End Property
    Protected _EFT As Integer
    ''' <summary>
    ''' The template stores 180, inside the 80 to 220 range that validateEFT checks.
    ''' </summary>
    Public Property EFT() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _EFT = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("EFT"), 0)
            Else
                _EFT = 0
            End If
            Return _EFT
        End Get
        Set(ByVal value As Integer)
            If value <> _EFT Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("EFT") = value
                _EFT = value
                RaisePropertyChanged("EFT")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer display pair: the setter converts with CelsiusToFarenheit, compares as Double with
    ''' EFT, and converts again to store.
    ''' </summary>
    Public Property EFTDisplay() As Integer
        Get
            Return Calculators.ConvertIfNeeded(EFT, "FarenheitToCelsius")
        End Get
        Set(ByVal value As Integer)
            If CDbl(Calculators.ConvertIfNeeded(value, "CelsiusToFarenheit")) <> EFT Then
                EFT = Calculators.ConvertIfNeeded(value, "CelsiusToFarenheit")
                RaisePropertyChanged("EFTDisplay")
                RaisePropertyChanged("EFT")
            End If
        End Set
    End Property
    Public ReadOnly Property EFTLabel() As String
        Get
            Return GetLabel("EFT")
        End Get
    End Property
    Protected _PctGlycol As Integer
    ''' <summary>
    ''' This setter checks the row count first, so on an empty table it only updates the cache and
    ''' notifies.
    ''' </summary>
    Public Property PctGlycol() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _PctGlycol = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("PctGlycol"), 0)
            Else
                _PctGlycol = 0
            End If
            Return _PctGlycol
        End Get
        Set(ByVal value As Integer)
            If value <> _PctGlycol Then
                If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                    ProjectsDefaults.ProjectsDefault.Item(0).Item("PctGlycol") = value
                End If
                _PctGlycol = value
                RaisePropertyChanged("PctGlycol")
            End If
        End Set
    End Property
    Protected _PctGlycolEnabled As Boolean
    ''' <summary>
    ''' Set from the loaded fluid type in SetProject and changed through DefaultFluidType's setter.
    ''' While False, the glycol range is not checked.
    ''' </summary>
    Public Property PctGlycolEnabled() As Boolean
        Get
            Return _PctGlycolEnabled
        End Get
        Set(ByVal value As Boolean)
            If _PctGlycolEnabled <> value Then
                _PctGlycolEnabled = value
                RaisePropertyChanged("PctGlycolEnabled")
            End If
        End Set
    End Property
    Protected _DefaultFluidType As String
    ''' <summary>
    ''' The fluid type is upper-cased before comparison, so "wtr" matches as well. A WTR type zeroes
    ''' glycol in the row and through PctGlycol and disables the field, which makes
    ''' validatePctGlycol skip it. Any other type, including an empty one, enables the field.
    ''' </summary>
    Public Property DefaultFluidType() As String
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _DefaultFluidType = SafeGet(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("DefaultFluidType"), "")
            Else
                _DefaultFluidType = ""
            End If
            Return _DefaultFluidType
        End Get
        Set(ByVal value As String)
            If _DefaultFluidType <> value Then
                If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                    ProjectsDefaults.ProjectsDefault.Item(0).Item("DefaultFluidType") = value
                End If
                _DefaultFluidType = value
                If _DefaultFluidType.ToUpper = "WTR" Then
                    If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                        ' The row is written directly as well as through PctGlycol, because the
                        ' PctGlycol setter skips its write when its cache already holds 0 while
                        ' the row may not.
                        ProjectsDefaults.ProjectsDefault.Item(0).Item("PctGlycol") = 0
                    End If
                    PctGlycol = 0
                    PctGlycolEnabled = False
                Else
                    PctGlycolEnabled = True
                End If

                RaisePropertyChanged("DefaultFluidType")
                RaisePropertyChanged("PctGlycol")
                RaisePropertyChanged("PctGlycolEnabled")
            End If
        End Set
    End Property
    Protected _HWCMethod As String
    Public Property HWCMethod() As String
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _HWCMethod = SafeGet(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("HWCMethod"), "")
            Else
                ' The no-row fallback is "GPM", but a row whose column is unreadable reads as an
                ' empty string. The setter writes through Rows(0), the same row other setters
                ' reach through Item(0).
                _HWCMethod = "GPM"
            End If
            Return _HWCMethod
        End Get
        Set(ByVal value As String)
            If value <> _HWCMethod Then
                If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                    ProjectsDefaults.ProjectsDefault.Rows(0).Item("HWCMethod") = value
                End If
                _HWCMethod = value
                RaisePropertyChanged("HWCMethod")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Set to 20 and used in three places: the template row, the repair of a zero limit, and the
    ''' no-row fallback of RowCalcTimeLimit.
    ''' </summary>
    Private HWCCalcTimeDefault As Integer = 20
    Protected _RowCalcTimeLimit As Integer
    ''' <summary>
    ''' The setter checks the row count before writing, then broadcasts the new limit as the
    ''' "RowCalcTimeLimit" setting.
    ''' </summary>
    Public Property RowCalcTimeLimit() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _RowCalcTimeLimit = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("RowCalcTimeLimit"), 0)
            Else
                _RowCalcTimeLimit = HWCCalcTimeDefault
            End If
            Return _RowCalcTimeLimit
        End Get
        Set(ByVal value As Integer)
            If value <> _RowCalcTimeLimit Then
                If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                    ProjectsDefaults.ProjectsDefault.Item(0).Item("RowCalcTimeLimit") = value
                End If
                _RowCalcTimeLimit = value
                RaisePropertyChanged("RowCalcTimeLimit")
                Messenger.Default.Send(New DefaultSettingChanged("RowCalcTimeLimit", _RowCalcTimeLimit, ""))
            End If
        End Set
    End Property
    Public ReadOnly Property RowCalcTimeLimitLabel() As String
        Get
            Return GetLabel("Time")
        End Get
    End Property

#End Region

#Region "Chilled Water Coil"

    Protected _CC_MaxFluidFlow As Double
    ''' <summary>
    ''' Cooling coil counterpart of MaxFluidFlow: same GPMToMetric and LPMToImperial display pair,
    ''' and a lower bound of 0.1 from validateCCMaxFluidFlow.
    ''' </summary>
    Public Property CC_MaxFluidFlow() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _CC_MaxFluidFlow = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("CC_MaxFluidFlow"), 0)
            Else
                _CC_MaxFluidFlow = 0
            End If
            Return _CC_MaxFluidFlow
        End Get
        Set(ByVal value As Double)
            If value <> _CC_MaxFluidFlow Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("CC_MaxFluidFlow") = value
                _CC_MaxFluidFlow = value
                RaisePropertyChanged("CC_MaxFluidFlow")
                RaisePropertyChanged("CC_MaxFluidFlowDisplay")
            End If
        End Set
    End Property
    Public Property CC_MaxFluidFlowDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(CC_MaxFluidFlow, "GPMToMetric")
        End Get
        Set(ByVal value As Double)
            Dim newCCmaxfluidflow As Double = Calculators.ConvertIfNeeded(value, "LPMToImperial")
            If newCCmaxfluidflow <> CC_MaxFluidFlow Then
                CC_MaxFluidFlow = newCCmaxfluidflow
                RaisePropertyChanged("CC_MaxFluidFlow")
                RaisePropertyChanged("CC_MaxFluidFlowDisplay")
            End If
        End Set
    End Property

    Protected _CC_MaxFluidPD As Double
    ''' <summary>
    ''' Cooling coil pressure drop. The repair pass replaces values of 0 or less with 20, and the
    ''' template stores 10.
    ''' </summary>
    Public Property CC_MaxFluidPD() As Double
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _CC_MaxFluidPD = SafeGetDbl(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("CC_MaxFluidPD"), 0)
            Else
                _CC_MaxFluidPD = 0
            End If
            Return _CC_MaxFluidPD
        End Get
        Set(ByVal value As Double)
            If value <> _CC_MaxFluidPD Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("CC_MaxFluidPD") = value
                _CC_MaxFluidPD = value
                RaisePropertyChanged("CC_MaxFluidPD")
            End If
        End Set
    End Property
    Public Property CC_MaxFluidPDDisplay() As Double
        Get
            Return Calculators.ConvertIfNeeded(CC_MaxFluidPD, "FtH2OToMetric")
        End Get
        Set(ByVal value As Double)
            Dim newCC_MaxFluidPD As Double = Calculators.ConvertIfNeeded(value, "KpaToImperial")
            If newCC_MaxFluidPD <> CC_MaxFluidPD Then
                CC_MaxFluidPD = newCC_MaxFluidPD
                RaisePropertyChanged("CC_MaxFluidPDDisplay")
                RaisePropertyChanged("CC_MaxFluidPD")
            End If
        End Set
    End Property

    Protected _CC_EFT As Integer
    ''' <summary>
    ''' The template and the repair pass both use 56, which lies inside validateCCEFT's 45 to 80
    ''' range.
    ''' </summary>
    Public Property CC_EFT() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _CC_EFT = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("CC_EFT"), 0)
            Else
                _CC_EFT = 0
            End If
            Return _CC_EFT
        End Get
        Set(ByVal value As Integer)
            If value <> _CC_EFT Then
                ProjectsDefaults.ProjectsDefault.Item(0).Item("CC_EFT") = value
                _CC_EFT = value
                RaisePropertyChanged("CC_EFT")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same Integer conversion round trip as EFTDisplay, applied to the CC_EFT column.
    ''' </summary>
    Public Property CC_EFTDisplay() As Integer
        Get
            Return Calculators.ConvertIfNeeded(CC_EFT, "FarenheitToCelsius")
        End Get
        Set(ByVal value As Integer)
            If CDbl(Calculators.ConvertIfNeeded(value, "CelsiusToFarenheit")) <> CC_EFT Then
                CC_EFT = Calculators.ConvertIfNeeded(value, "CelsiusToFarenheit")
                RaisePropertyChanged("CC_EFTDisplay")
                RaisePropertyChanged("CC_EFT")
            End If
        End Set
    End Property

    Protected _CC_PctGlycol As Integer
    ''' <summary>
    ''' Like PctGlycol, this setter checks the row count before writing, so an empty table only
    ''' updates the cache.
    ''' </summary>
    Public Property CC_PctGlycol() As Integer
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _CC_PctGlycol = SafeGetInt(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("CC_PctGlycol"), 0)
            Else
                _CC_PctGlycol = 0
            End If
            Return _CC_PctGlycol
        End Get
        Set(ByVal value As Integer)
            If value <> _CC_PctGlycol Then
                If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                    ProjectsDefaults.ProjectsDefault.Item(0).Item("CC_PctGlycol") = value
                End If
                _CC_PctGlycol = value
                RaisePropertyChanged("CC_PctGlycol")
            End If
        End Set
    End Property
    Protected _CC_PctGlycolEnabled As Boolean
    ''' <summary>
    ''' Changed only through CC_FluidType's setter and set from the loaded fluid type in SetProject.
    ''' While False, validateCCPctGlycol skips the range check.
    ''' </summary>
    Public Property CC_PctGlycolEnabled() As Boolean
        Get
            Return _CC_PctGlycolEnabled
        End Get
        Set(ByVal value As Boolean)
            If _CC_PctGlycolEnabled <> value Then
                _CC_PctGlycolEnabled = value
                RaisePropertyChanged("CC_PctGlycolEnabled")
            End If
        End Set
    End Property
    Protected _CC_FluidType As String
    ''' <summary>
    ''' Any case of WTR zeroes the glycol percentage and disables the field; any other value enables
    ''' it. This mirrors DefaultFluidType for the cooling coil.
    ''' </summary>
    Public Property CC_FluidType() As String
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _CC_FluidType = SafeGet(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("CC_FluidType"), "")
            Else
                _CC_FluidType = ""
            End If
            Return _CC_FluidType
        End Get
        Set(ByVal value As String)
            If _CC_FluidType <> value Then
                If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                    ProjectsDefaults.ProjectsDefault.Item(0).Item("CC_FluidType") = value
                End If
                _CC_FluidType = value
                If _CC_FluidType.ToUpper = "WTR" Then
                    If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                        ' The row is written directly because the CC_PctGlycol setter writes
                        ' nothing when its cache already holds 0.
                        ProjectsDefaults.ProjectsDefault.Item(0).Item("CC_PctGlycol") = 0
                    End If
                    CC_PctGlycol = 0
                    CC_PctGlycolEnabled = False
                Else
                    CC_PctGlycolEnabled = True
                End If

                RaisePropertyChanged("CC_FluidType")
                RaisePropertyChanged("CC_PctGlycol")
                RaisePropertyChanged("CC_PctGlycolEnabled")
            End If
        End Set
    End Property
    Protected _CCMethod As String
    ''' <summary>
    ''' The no-row fallback is "GPM", while an existing row with an unreadable column gives an empty
    ''' string, which FixInvalidProjectDefaults replaces with "GPM" on the next load.
    ''' </summary>
    Public Property CCMethod() As String
        Get
            If ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0) IsNot Nothing Then
                _CCMethod = SafeGet(ProjectsDefaultViewSource.View.Cast(Of Object)().ElementAtOrDefault(0)("CCMethod"), "")
            Else
                _CCMethod = "GPM"
            End If
            Return _CCMethod
        End Get
        Set(ByVal value As String)
            If value <> _CCMethod Then
                If ProjectsDefaults.ProjectsDefault.Rows.Count > 0 Then
                    ProjectsDefaults.ProjectsDefault.Rows(0).Item("CCMethod") = value
                End If
                _CCMethod = value
                RaisePropertyChanged("CCMethod")
            End If
        End Set
    End Property

#End Region

End Class
