' Backs a WPF window for building attenuation path profiles. It loads ceiling types, saved
' profiles, element definitions and a frequency table through OleDb. It rebuilds a profile's
' discharge elements and its fixed end-reflection, zone-count and space-effect settings from the
' detail rows, then sums every contribution into eight Total_IL_Levels bands. Saving runs
' SaveProfileRecord first, which writes into the current profile DataRow and pushes the profile
' table through an adapter, then SaveFixedElements, each element's own save, and the queued
' element deletions. SelectedProfile, PreviousSelectedProfile and ChangedProfile together decide
' which profile ID those writes use, and the default Messenger carries element removals and
' modification flags in and profile-list updates out.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Text
Imports System.Windows.Data
Imports System.Windows
Imports System.Collections.ObjectModel
Imports GalaSoft.MvvmLight.Messaging
Public Class AttenuationCalculatorViewModel
    Inherits ViewModelBase

    Protected WithEvents m_AHRI885DataSet As AHRI885DataSet
    Protected WithEvents m_AHRI885DataSetAHRI885CeilingTableAdapter As CalsaVio.AHRI885DataSetTableAdapters.AHRI885CeilingTableAdapter
    Protected WithEvents daAttenuationProfiles As New UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter
    Protected WithEvents m_AHRI885CeilingViewSource As CollectionViewSource
    Protected WithEvents _CurrentRadiatedSoundProfile As RadiatedSoundAttenuationProfile
    Public Property RecalcCommand As RelayCommand
    Public Property DoNewCommand As RelayCommand
    Public Property DoDeleteCommand As RelayCommand
    Public Property DoCopyCommand As RelayCommand
    Public Property SaveAttenuationElements As RelayCommand
    Public Property ResetProfilesCommand As RelayCommand
    Public Property ProfileChangedCommand As RelayCommand

    Protected AttenuationProfileDetailDataset As New UserDataDataSet

    ''' <summary>
    ''' GetData runs before any command is created or any message handler is registered. This means
    ''' the data sets, view sources and the cleared 8-band state already exist before a bound
    ''' command or an incoming message can reach them. Each RelayCommand wraps a method of this
    ''' class with no can-execute test. The two registrations route RemoveAttenuationElementMessage
    ''' and AttenuationProfileBeenModified messages from the default Messenger to
    ''' RemoveAttenuationElement and HandleBeenModified.
    ''' </summary>
    Public Sub New()

        GetData()
        RecalcCommand = New RelayCommand(AddressOf RecalculateAttenuation)
        SaveAttenuationElements = New RelayCommand(AddressOf SaveAttElements)
        DoNewCommand = New RelayCommand(AddressOf DoNewAttenuationProfile)
        DoDeleteCommand = New RelayCommand(AddressOf DoDeleteAttenuationProfile)
        DoCopyCommand = New RelayCommand(AddressOf DoCopyAttenuationProfile)
        ResetProfilesCommand = New RelayCommand(AddressOf DoResetAllAttenuationProfiles)
        ProfileChangedCommand = New RelayCommand(AddressOf SelectCurrentProfile)
        GalaSoft.MvvmLight.Messaging.Messenger.Default.Register(Of RemoveAttenuationElementMessage)(Me, AddressOf RemoveAttenuationElement)
        GalaSoft.MvvmLight.Messaging.Messenger.Default.Register(Of AttenuationProfileBeenModified)(Me, AddressOf HandleBeenModified)
    End Sub

    ''' <summary>
    ''' Loads the lookup data and sets up every view source. The order matters:
    ''' CurrentRadiatedSoundProfile must exist before CeilingChanged can be attached, and the
    ''' profile, element and frequency data must exist before ClearDischAndRadiatedValues builds the
    ''' empty state from them.
    ''' </summary>
    Private Sub GetData()
        Me.m_AHRI885DataSetAHRI885CeilingTableAdapter = New CalsaVio.AHRI885DataSetTableAdapters.AHRI885CeilingTableAdapter()
        Me.m_AHRI885DataSet = New CalsaVio.AHRI885DataSet()
        Me.m_AHRI885DataSetAHRI885CeilingTableAdapter.Fill(Me.m_AHRI885DataSet.AHRI885Ceiling)

        'Set up the ceiling type binding
        Me.AHRI885CeilingViewSource = New CollectionViewSource()
        Me.AHRI885CeilingViewSource.Source = Me.m_AHRI885DataSet.AHRI885Ceiling
        ' The move to the first ceiling happens before the CurrentChanged handler is attached, so
        ' this move runs no handler. The radiated profile created next is what CeilingChanged
        ' writes into later.
        Me.AHRI885CeilingViewSource.View.MoveCurrentToFirst()
        Me.CurrentRadiatedSoundProfile = New RadiatedSoundAttenuationProfile
        AddHandler Me.AHRI885CeilingViewSource.View.CurrentChanged, AddressOf Me.CeilingChanged

        'Fill the attenuation profiles dataset
        Me.AttenuationProfiles = New UserDataDataSet
        Dim da As New CalsaVio.UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter()
        da.Fill(Me.AttenuationProfiles.AttenuationProfiles)

        'Set up the Attenuation Profile binding
        Me.AttenuationProfilesViewSource = New CollectionViewSource()
        Me.AttenuationProfilesViewSource.Source = Me.AttenuationProfiles.AttenuationProfiles
        ' With no current profile at start-up, LoadProfileFromDatabase and the ProfileName and
        ' ProfileDescription setters have no row to read or write until the view is moved.
        Me.AttenuationProfilesViewSource.View.MoveCurrentTo(Nothing)

        'Fill the attenuation element binding
        Dim daAttenuationElement As New CalsaVio.AHRI885DataSetTableAdapters.AttenuationElementTableAdapter()
        daAttenuationElement.Fill(Me.m_AHRI885DataSet.AttenuationElement)
        Me.AttenuationElementViewSource = New CollectionViewSource()
        Me.AttenuationElementViewSource.Source = Me.m_AHRI885DataSet.AttenuationElement
        Me.AttenuationElementViewSource.View.MoveCurrentToFirst()
        ' Rows are ordered by ascending Frequency, and that row order becomes the band order of
        ' the end-reflection and space-effect levels, so index 0 is the lowest frequency.
        Dim cmd As String = "SELECT * FROM OB_Frequency ORDER BY Frequency"
        Dim frequencyCon As OleDbConnection = New OleDbConnection(My.Settings.ProgramDataConnectionString)
        Dim frequencyCmd As OleDbCommand = New OleDbCommand(cmd, frequencyCon)
        frequencyCmd.Connection.Open()
        Dim da2 As OleDbDataAdapter = New OleDbDataAdapter(frequencyCmd)
        dtFrequency = New DataTable
        da2.Fill(dtFrequency)
        ' The connection was opened before Fill, and Fill leaves an already open connection open,
        ' so it is closed explicitly here.
        frequencyCon.Close()
        da2.Dispose()
        Me.StandardDocVisibility = Windows.Visibility.Collapsed
        ' Leaves eight-band zero lists, one zone, the environmental factor on and no elements, so
        ' bindings find populated collections on first display.
        ClearDischAndRadiatedValues()

    End Sub

    ''' <summary>
    ''' Attached only to the adapter in SaveProfileRecord. After each inserted profile row it
    ''' replaces the row's temporary ID with the database's new key.
    ''' </summary>
    Private Sub daAttenuationProfilesTableAdapter_RowUpdated(ByVal sender As System.Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs)
        If e.StatementType = StatementType.Insert Then
            ' @@IDENTITY is read on the same connection the adapter is still using for its Update,
            ' so it returns the autonumber this insert just created. Writing it back into the row
            ' lets SaveProfileRecord read the real ID from the view's current item.
            Dim cmd As OleDbCommand = New OleDbCommand("SELECT @@IDENTITY", e.Command.Connection)
            Dim RecID As Integer = cmd.ExecuteScalar()
            ' An outgoing profile saved for the first time keeps its new ID for its elements.
            If ChangedProfile AndAlso CInt(e.Row("ID")) = PreviousSelectedProfile Then PreviousSelectedProfile = RecID
            e.Row("ID") = RecID
        End If
    End Sub

    'Save the current displayed record
    Public Function SaveProfileRecord() As Boolean
        ' Returns False without writing anything for a system profile or a profile with no name; a
        ' name of Nothing and an empty name are both refused.
        If Not UserDefinedProfile Then
            MsgBox("Cannot edit/save System Profile")
            Return False
        End If
        If ProfileName Is Nothing OrElse ProfileName = "" Then
            MsgBox("Profile Name is required")
            Return False
        End If

        ' Gives the radiated profile six zero no-ceiling values before it is written, so a profile
        ' that never had them still saves a full set.
        If CurrentRadiatedSoundProfile.NoCeilingAtt Is Nothing Then _
            CurrentRadiatedSoundProfile.SetNoCeilingAtt(0, 0, 0, 0, 0, 0)

        Try
            ' -1 marks a profile that has never been saved. It is passed on so that
            ' SaveUserDefinedDiscAttenToViewSource writes to the unsaved row.
            If SelectedProfile = -1 Then
                CurrentRadiatedSoundProfile.SaveProfileToViewSource(AttenuationProfilesViewSource, Total_IL_Levels, UseEnvAdjFactor, SelectedProfile)
                'Save User Defined Discharge Attenuation
                SaveUserDefinedDiscAttenToViewSource(AttenuationProfilesViewSource, Total_IL_Levels, SelectedProfile)
            Else
                Dim nProfileID As Integer
                ' With ChangedProfile set, the writes go to PreviousSelectedProfile, the profile
                ' being left, because SelectedProfile already names the new selection. Example:
                ' moving from profile 12 to 30 leaves SelectedProfile 30 and
                ' PreviousSelectedProfile 12, so row 12 receives the values still on screen.
                If ChangedProfile Then
                    nProfileID = PreviousSelectedProfile
                Else
                    nProfileID = SelectedProfile
                End If
                CurrentRadiatedSoundProfile.SaveProfileToViewSource(AttenuationProfilesViewSource, Total_IL_Levels, UseEnvAdjFactor, nProfileID)
                'Save User Defined Discharge Attenuation
                SaveUserDefinedDiscAttenToViewSource(AttenuationProfilesViewSource, Total_IL_Levels, nProfileID)
            End If

            ' A fresh adapter is used, and the identity handler is attached only to it, so the ID
            ' fix-up applies to this Update alone. Update pushes every pending change in the
            ' AttenuationProfiles table, including rows edited through the ProfileName and
            ' ProfileDescription setters.
            Dim da As New CalsaVio.UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter()
            AddHandler da.Adapter.RowUpdated, AddressOf daAttenuationProfilesTableAdapter_RowUpdated
            da.Update(AttenuationProfiles)
            ' For a new profile, this turns -1 into the database ID set by the RowUpdated handler.
            ' The SelectedProfile setter then moves -1 into PreviousSelectedProfile and empties
            ' the pending element deletions.
            SelectedProfile = CInt(AttenuationProfilesViewSource.View.CurrentItem("ID"))
            RefreshProfileFlags()
            ' Announces the changed profile list to any recipient registered for
            ' UpdateAttenuationProfiles.
            Messenger.Default.Send(Of UpdateAttenuationProfiles)(New UpdateAttenuationProfiles())
        Catch ex As Exception
            ' The user is told of the failure, and SaveAttElements then skips writing the elements.
            HandleException(ex, True, True, "AttCalcWindowVM SaveProfileRecord")
            Err.Clear()
            Err.Number = 0
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The profile row is saved first so that its ID exists before detail rows are written against
    ''' it. If that save returns False, no fixed settings, elements or deletions are written.
    ''' </summary>
    Public Sub SaveAttElements()
        If SaveProfileRecord() Then
            SaveFixedElements()

            If AttenuationElements IsNot Nothing Then
                Dim ae As AttenuationElementBase
                For Each ae In AttenuationElements
                    ' Elements are tied to the same profile ID as the fixed elements: the outgoing
                    ' profile while the selection changes, else the one just set by
                    ' SaveProfileRecord (for a new profile, its new database ID).
                    ae.ProfileID = If(ChangedProfile AndAlso PreviousSelectedProfile > 0, PreviousSelectedProfile, SelectedProfile)
                    ae.SaveAttenuationElement()
                Next

                'Delete any deleted elements
                Dim elementID As Integer
                ' Each queued detail ID is deleted on its own connection. A failure is passed to
                ' HandleException and the loop goes on to the next ID. The queue itself is emptied
                ' only when SelectedProfile changes value.
                For Each elementID In _AttenuationElementsToDelete
                    Dim Att_Con As OleDbConnection = Nothing
                    Try
                        Dim sCmd As String = "DELETE FROM AttenuationProfileDetail WHERE ID=?"
                        Att_Con = New OleDbConnection(My.Settings.UserDataConnectionString)
                        Dim Att_Cmd As OleDbCommand = New OleDbCommand(sCmd, Att_Con)
                        Dim deleteCmd As OleDbCommand = New OleDbCommand(sCmd, Att_Con)
                        deleteCmd.Parameters.Add(New OleDbParameter("ID", elementID))
                        deleteCmd.Connection.Open()
                        deleteCmd.ExecuteNonQuery()
                        Att_Con.Close()
                    Catch ex As Exception
                        HandleException(ex, False, True, "AttCalcWindowVM SaveAttElements")
                    Finally
                        If Att_Con IsNot Nothing Then Att_Con.Close()
                    End Try
                Next
                ' The modified flag is cleared only on the path where an element list exists.
                beenModified = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the single detail row per profile that holds the fixed settings: end-reflection
    ''' diameter, zone count, room distance and room volume. That row's Sequence places it after the
    ''' discharge elements.
    ''' </summary>
    Public Sub SaveFixedElements()
        Dim bCmd As New StringBuilder
        Dim nProfileID As Integer
        ' The outgoing profile is used only when ChangedProfile is set and its ID is positive.
        ' Example: ChangedProfile with PreviousSelectedProfile -1 and SelectedProfile 30 writes to
        ' 30; with PreviousSelectedProfile 12 it writes to 12.
        If ChangedProfile Then
            If PreviousSelectedProfile <= 0 Then
                nProfileID = SelectedProfile
            Else
                nProfileID = PreviousSelectedProfile
            End If
        Else
            nProfileID = SelectedProfile
        End If
        Dim Att_Con As OleDbConnection = Nothing
        Try
            ' Any non-zero FixedElementsID takes the update path. The row is found by profile ID
            ' and the FixedElementsID column value 1, not by this field's value.
            If FixedElementsID <> 0 Then
                bCmd.Append("UPDATE AttenuationProfileDetail SET Sequence=?, EndReflectionDiameter=?, NumberOfZones=?, ")
                bCmd.Append(" RoomDistance=?, RoomVolume=? ")
                bCmd.Append(" WHERE AttenuationProfileID=? AND FixedElementsID=1")
                Att_Con = New OleDbConnection(My.Settings.UserDataConnectionString)
                Dim Att_Cmd As OleDbCommand = New OleDbCommand(bCmd.ToString, Att_Con)
                ' OleDb binds "?" placeholders by position and ignores parameter names, so these
                ' Add calls must stay in the same order as the placeholders in the SQL text.
                Att_Cmd.Parameters.Add(New OleDbParameter("Sequence", EndReflectionElementNum))
                Att_Cmd.Parameters.Add(New OleDbParameter("EndReflectionDiameter", EndReflectionDiameter))
                Att_Cmd.Parameters.Add(New OleDbParameter("NumberOfZones", NumberOfZones))
                Att_Cmd.Parameters.Add(New OleDbParameter("RoomDistance", SpaceEffectDistance))
                Att_Cmd.Parameters.Add(New OleDbParameter("RoomVolume", SpaceEffectVolume))
                Att_Cmd.Parameters.Add(New OleDbParameter("ID", nProfileID))
                Att_Cmd.Connection.Open()
                Att_Cmd.ExecuteNonQuery()
                Att_Con.Close()
                Messenger.Default.Send(Of UpdateAttenuationProfiles)(New UpdateAttenuationProfiles())
            Else 'Insert a new record
                ' The insert stores 1 in the FixedElementsID column, which is the value the update
                ' path later searches for.
                bCmd.Append("INSERT INTO AttenuationProfileDetail ")
                bCmd.Append(" ( Sequence, AttenuationProfileID, FixedElementsID, EndReflectionDiameter,")
                bCmd.Append(" NumberOfZones, RoomDistance, RoomVolume )")
                bCmd.Append(" VALUES(?,?,?,?,?,?,?)")
                Att_Con = New OleDbConnection(My.Settings.UserDataConnectionString)
                Dim Att_Cmd As OleDbCommand = New OleDbCommand(bCmd.ToString, Att_Con)
                Att_Cmd.Parameters.Add(New OleDbParameter("Sequence", EndReflectionElementNum))
                Att_Cmd.Parameters.Add(New OleDbParameter("AttenuationProfileID", nProfileID))
                Att_Cmd.Parameters.Add(New OleDbParameter("FixedElementsID", 1))
                Att_Cmd.Parameters.Add(New OleDbParameter("EndReflectionDiameter", EndReflectionDiameter))
                Att_Cmd.Parameters.Add(New OleDbParameter("NumberOfZones", NumberOfZones))
                Att_Cmd.Parameters.Add(New OleDbParameter("RoomDistance", SpaceEffectDistance))
                Att_Cmd.Parameters.Add(New OleDbParameter("RoomVolume", SpaceEffectVolume))
                Att_Cmd.Connection.Open()
                Att_Cmd.ExecuteNonQuery()
                ' Read on the same open connection as the insert. Keeping the new key in
                ' FixedElementsID sends the next save down the update path instead of inserting a
                ' second fixed row.
                Dim cmd As OleDbCommand = New OleDbCommand("SELECT @@IDENTITY", Att_Con)
                FixedElementsID = cmd.ExecuteScalar()
                Att_Con.Close()
                Messenger.Default.Send(Of UpdateAttenuationProfiles)(New UpdateAttenuationProfiles())
            End If

        Catch ex As Exception
            HandleException(ex, False, True, "AttCalcWindowVM SaveFixedElements")
        Finally
            If Att_Con IsNot Nothing Then Att_Con.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Detail row IDs queued by RemoveAttenuationElement, deleted by SaveAttElements, and emptied
    ''' by the SelectedProfile setter whenever the selected ID changes.
    ''' </summary>
    Protected _AttenuationElementsToDelete As New Collections.ArrayList

    ''' <summary>
    ''' Pending edits are saved without a prompt through DoCheckModified(True) before the new row is
    ''' added. Setting SelectedProfile to -1 first also empties the pending deletions of the
    ''' previous profile.
    ''' </summary>
    Public Sub DoNewAttenuationProfile(Optional ByVal bCheckChanged As Boolean = True)
        DoCheckModified(True)
        ' -1 makes SaveProfileRecord write the new row instead of the previous profile's.
        SelectedProfile = -1
        ' Rows.Add with no values appends a row in the Added state with only UserDefined set.
        ' Re-pointing the source and moving to the last row makes that row current, so the name
        ' and description setters below write into it.
        AttenuationProfiles.AttenuationProfiles.Rows.Add()("UserDefined") = True
        AttenuationProfilesViewSource.Source = AttenuationProfiles.AttenuationProfiles
        AttenuationProfilesViewSource.View.MoveCurrentToLast()
        UserDefinedProfile = True

        RefreshProfileFlags()
        ' VB string equality treats Nothing and an empty string alike, so a name that was Nothing
        ' produces no write. Any other name is blanked in the new row and marks the profile
        ' modified, which the last line of this method clears again.
        ProfileName = ""
        ProfileDescription = ""
        StandardName = ""
        StandardDocVisibility = Windows.Visibility.Collapsed
        ClearDischAndRadiatedValues()
        beenModified = False
    End Sub

    ''' <summary>
    ''' Returns to a blank user-defined profile without adding a row; used after a delete or a
    ''' reset. Clearing ChangedProfile makes the next save target SelectedProfile.
    ''' </summary>
    Public Sub ClearAttenuationProfile()
        ChangedProfile = False
        UserDefinedProfile = True
        SelectedProfile = -1
        RefreshProfileFlags()
        ProfileName = ""
        ProfileDescription = ""
        StandardName = ""
        EndReflectionElementNum = 1
        StandardDocVisibility = Windows.Visibility.Collapsed
        ClearDischAndRadiatedValues()
        beenModified = False
    End Sub

    ''' <summary>
    ''' Resets all discharge and radiated state to an empty profile. The collections are built
    ''' before any setter runs, because the UseEnvAdjFactor setter writes indexes 0 to 7 of
    ''' DischEnvAdjFactorAtt and the NumberOfZones and UseEnvAdjFactor setters recompute totals that
    ''' read UserDefined3Att and UserDefined4Att.
    ''' </summary>
    Private Sub ClearDischAndRadiatedValues()
        AttenuationElements = New Collections.ArrayList
        EndReflection_IL_Levels = New Collections.ArrayList({0, 0, 0, 0, 0, 0, 0, 0})
        NbrZones_IL_Levels = New Collections.ArrayList({0, 0, 0, 0, 0, 0, 0, 0})
        SpaceEffect_IL_Levels = New Collections.ArrayList({0, 0, 0, 0, 0, 0, 0, 0})

        ' User-defined discharge values have six entries and land on bands 1 to 6 of the
        ' eight-band total; the other lists have eight.
        UserDefined3Att = New ObservableCollection(Of Int32)({0, 0, 0, 0, 0, 0})
        UserDefined4Att = New ObservableCollection(Of Int32)({0, 0, 0, 0, 0, 0})
        DischEnvAdjFactorAtt = New ObservableCollection(Of Int32)({0, 0, 0, 0, 0, 0, 0, 0})

        Total_IL_Levels = New ObservableCollection(Of Int32)({0, 0, 0, 0, 0, 0, 0, 0})

        EndReflectionDiameter = 0
        NumberOfZones = 1
        SpaceEffectDistance = 0
        SpaceEffectVolume = 0
        ' Zero marks the fixed-settings row as unsaved, so the next SaveFixedElements inserts one.
        FixedElementsID = 0
        ' Setting the flag puts 4, 2 and 1 into the first three factor bands and passes the flag
        ' to the current radiated profile. The radiated profile is replaced just below, so the
        ' flag is copied into the new one explicitly.
        UseEnvAdjFactor = True
        NumAttElements = 0
        GalaSoft.MvvmLight.Messaging.Messenger.Default.Send(Of ClearAttenuationElementsMessage)(New ClearAttenuationElementsMessage())
        CurrentRadiatedSoundProfile = New RadiatedSoundAttenuationProfile
        CurrentRadiatedSoundProfile.UseEnvAdjFactor = UseEnvAdjFactor
        ' The fresh radiated profile takes the ceiling the list shows.
        CeilingChanged(Nothing, Nothing)
        ' With nothing else set, the totals come out as 4, 2, 1 and then five zeros, coming from
        ' the environmental factor alone.
        RecalculateTotalIL()
        If AttenuationElements IsNot Nothing AndAlso AttenuationElements.Count = 0 Then _
            AttenuationElementViewSource.View.MoveCurrentTo(Nothing)
    End Sub

    ''' <summary>
    ''' Only profiles that have a database ID can be deleted. Their detail rows are removed with a
    ''' direct command first, and then the profile row is removed through the adapter.
    ''' </summary>
    Public Sub DoDeleteAttenuationProfile()
        If SelectedProfile <= 0 Then Return
        Dim Att_Con As OleDbConnection = Nothing
        Try
            Dim sCmd As String = "DELETE FROM AttenuationProfileDetail WHERE AttenuationProfileID=?"
            Att_Con = New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim Att_Cmd As OleDbCommand = New OleDbCommand(sCmd, Att_Con)

            Dim deleteCmd As OleDbCommand = New OleDbCommand(sCmd, Att_Con)
            deleteCmd.Parameters.Add(New OleDbParameter("AttenuationProfileID", SelectedProfile))
            deleteCmd.Connection.Open()
            deleteCmd.ExecuteNonQuery()

            Att_Con.Close()
            Dim da As New CalsaVio.UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter()
            ' isDeleting is raised for the whole deletion and is lowered on both the success path
            ' and the failure path.
            Me.isDeleting = True
            AttenuationProfilesViewSource.View.CurrentItem.Delete()
            da.Update(AttenuationProfiles)
            ' The view has moved on to a neighbouring row; with no current row the clearing below
            ' writes no blank name or description into it. ClearAttenuationProfile sets
            ' SelectedProfile to -1, which also empties the pending element deletions.
            AttenuationProfilesViewSource.View.MoveCurrentTo(Nothing)
            ClearAttenuationProfile()
            Me.isDeleting = False
            Messenger.Default.Send(Of UpdateAttenuationProfiles)(New UpdateAttenuationProfiles())
        Catch ex As Exception
            Err.Clear()
            Err.Number = 0
            Me.isDeleting = False
            HandleException(ex, True, True, "AttCalcWindowVM DoDeleteAttenuationProfile")
        Finally
            If Att_Con IsNot Nothing Then Att_Con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies a saved profile and its detail rows into a new user-defined profile and selects the
    ''' copy. Unsaved profiles (ID -1) are ignored, and pending edits are saved without a prompt
    ''' first.
    ''' </summary>
    Private Sub DoCopyAttenuationProfile()
        If SelectedProfile <= 0 Then Return
        If Not IsValidViewSource(AttenuationProfilesViewSource, True) Then Return
        DoCheckModified(True)
        Dim da As New UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter
        Dim daProfileElements As New UserDataDataSetTableAdapters.AttenuationProfileDetailTableAdapter
        ' Both tables are refilled from the database, so the source row and all of its detail rows
        ' are present before copying.
        da.Fill(AttenuationProfiles.AttenuationProfiles)
        daProfileElements.Fill(AttenuationProfiles.AttenuationProfileDetail)
        Dim dr As DataRow = SafeGetRow(AttenuationProfiles.AttenuationProfiles, "ID=" & CStr(SelectedProfile))
        If dr IsNot Nothing Then
            Dim drapToCopy As UserDataDataSet.AttenuationProfilesRow = AttenuationProfiles.AttenuationProfiles.NewAttenuationProfilesRow
            CopyDataRow(dr, drapToCopy)
            drapToCopy("UserDefined") = True
            ' Example: "Office" becomes "Office Copy". Marking the copy user-defined and clearing
            ' its standard makes a copied system profile editable and hides the standard tab for
            ' it.
            drapToCopy("ProfileName") = dr("ProfileName") & " Copy"
            drapToCopy("StandardName") = ""
            AttenuationProfiles.AttenuationProfiles.AddAttenuationProfilesRow(drapToCopy)
            If da.Update(AttenuationProfiles.AttenuationProfiles) = 1 Then
                da.Fill(AttenuationProfiles.AttenuationProfiles)
                ' The copy's ID is taken as the largest ID in the refilled profile table.
                Dim newProfileID As Integer = AttenuationProfiles.AttenuationProfiles.Compute("max(ID)", "")
                Dim filterCriteria As String = "[AttenuationProfileID]=" & CStr(SelectedProfile)
                ' Every detail row of the source, sorted by ID and including its fixed-settings
                ' row, is copied without its own key and pointed at the new profile ID.
                Dim dt As DataTable = FilterAndCopyToTable(AttenuationProfiles.AttenuationProfileDetail, "", filterCriteria, "[ID] ASC", False)
                If newProfileID > 0 AndAlso dt.Rows.Count > 0 Then

                    For Each profileDR As DataRow In dt.Rows
                        Dim drueToCopy As UserDataDataSet.AttenuationProfileDetailRow = AttenuationProfiles.AttenuationProfileDetail.NewAttenuationProfileDetailRow
                        Call CopyDataRow(profileDR, drueToCopy)
                        drueToCopy("AttenuationProfileID") = newProfileID
                        AttenuationProfiles.AttenuationProfileDetail.AddAttenuationProfileDetailRow(drueToCopy)
                    Next profileDR
                    daProfileElements.Update(AttenuationProfiles.AttenuationProfileDetail)
                End If
                ' Re-pointing the source and moving to the last row selects the copy.
                AttenuationProfilesViewSource.Source = AttenuationProfiles.AttenuationProfiles
                AttenuationProfilesViewSource.View.MoveCurrentToLast()
            End If
        End If
        beenModified = False
    End Sub

    ''' <summary>
    ''' Copies values by column name and skips auto-increment columns, so the target keeps its own
    ''' key. The target row must have every column name that the source's table has.
    ''' </summary>
    Private Sub CopyDataRow(dr1 As DataRow, dr2 As DataRow)
        For Each col As DataColumn In dr1.Table.Columns
            If Not col.AutoIncrement Then
                dr2(col.ColumnName) = dr1(col.ColumnName)
            End If
        Next col
    End Sub

    ''' <summary>
    ''' CanEditItem and CanCopyItem are computed with no backing field, so their change must be
    ''' raised by hand whenever the selection or the user-defined flag changes.
    ''' </summary>
    Private Sub RefreshProfileFlags()
        RaisePropertyChanged("CanEditItem")
        RaisePropertyChanged("CanCopyItem")
    End Sub

    ''' <summary>
    ''' Runs SoundAttenuationProfile.VerifyAndCorrectSoundProfilesTables, refills both profile
    ''' tables from the database and shows a blank profile. isDeleting stays raised until the refill
    ''' and clear are done, or until an error is caught.
    ''' </summary>
    Public Sub DoResetAllAttenuationProfiles()
        Try
            isDeleting = True

            SoundAttenuationProfile.VerifyAndCorrectSoundProfilesTables(True)
            Dim daProfiles As New UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter
            Dim daProfileDetail As New UserDataDataSetTableAdapters.AttenuationProfileDetailTableAdapter
            daProfiles.Fill(AttenuationProfiles.AttenuationProfiles)
            daProfileDetail.Fill(AttenuationProfiles.AttenuationProfileDetail)
            ClearAttenuationProfile()
            isDeleting = False
            Messenger.Default.Send(Of UpdateAttenuationProfiles)(New UpdateAttenuationProfiles())
        Catch ex As Exception
            Err.Clear()
            Err.Number = 0
            isDeleting = False
            HandleException(ex, True, True, "AttCalcWindowVM DoResetAllAttenuationProfiles")
        End Try
    End Sub

    ''' <summary>
    ''' Appends the element with a 1-based Sequence one past the current count. Its ProfileID may
    ''' still be -1 here; SaveAttElements overwrites it before saving.
    ''' </summary>
    Public Sub AddNewAttenuationElement(ByVal ae As AttenuationElementBase)
        If AttenuationElements Is Nothing Then _
            AttenuationElements = New Collections.ArrayList
        ae.Sequence = AttenuationElements.Count + 1
        ae.ProfileID = SelectedProfile
        AttenuationElements.Add(ae)
        NumAttElements = AttenuationElements.Count
        beenModified = True
    End Sub

    ''' <summary>
    ''' Queues the element's database ID for deletion on the next save and removes it by its 1-based
    ''' sequence. Later elements move up one place. Example: removing sequence 2 of 4 turns the
    ''' former 3 and 4 into 2 and 3. An out-of-range sequence still queues the ID and marks the
    ''' profile modified, but leaves the list unchanged.
    ''' </summary>
    Public Sub RemoveAttenuationElement(o As RemoveAttenuationElementMessage)
        Dim nSeq = o.Sequence
        _AttenuationElementsToDelete.Add(o.ElementID)
        beenModified = True
        If AttenuationElements IsNot Nothing AndAlso AttenuationElements.Count > 0 Then
            If nSeq >= 1 AndAlso nSeq < AttenuationElements.Count + 1 Then
                AttenuationElements.RemoveAt(nSeq - 1)
                For step2 = nSeq - 1 To AttenuationElements.Count - 1
                    Dim ae2 As AttenuationElementBase = AttenuationElements.Item(step2)
                    ae2.Sequence -= 1
                Next
                NumAttElements = AttenuationElements.Count
            End If
        Else
            NumAttElements = 0
        End If
        RecalculateTotalIL()
        If AttenuationElements IsNot Nothing AndAlso AttenuationElements.Count = 0 Then _
            AttenuationElementViewSource.View.MoveCurrentTo(Nothing)
    End Sub

    ''' <summary>
    ''' Runs ExecuteCalculations on a newly created DischargeSoundAttenuationProfile; nothing from
    ''' this view model is passed to it or read back from it.
    ''' </summary>
    Public Sub RecalculateAttenuation()
        Dim dischargeProfile As DischargeSoundAttenuationProfile = New DischargeSoundAttenuationProfile
        dischargeProfile.ExecuteCalculations()
    End Sub


    ''' <summary>
    ''' Rebuilds Total_IL_Levels by adding, band by band, each element's discharge insertion loss,
    ''' the end-reflection, zone-count and space-effect levels, the environmental factor when it is
    ''' on, and the user-defined 3 and 4 values. Example for band 0: an element giving 3.4, an end
    ''' reflection of 7.02 and four zones at 6.02 add up to 16.44, which is stored as 16.
    ''' </summary>
    Public Sub RecalculateTotalIL()

        Total_IL_Levels = New ObservableCollection(Of Integer)({0, 0, 0, 0, 0, 0, 0, 0})

        Dim dae As AttenuationElementBase
        Dim Sequence As Integer = 0
        Dim StepNo As Integer = 0
        ' Eight slots, indexed 0 to 7. Each source list is added into them by index, starting at
        ' 0.
        Dim nCalcAttResults(7) As Double

        If AttenuationElements IsNot Nothing Then
            For Sequence = 0 To AttenuationElements.Count - 1
                dae = AttenuationElements.Item(Sequence)
                If dae.DischargeInsertionLossLevels IsNot Nothing Then
                    For StepNo = 0 To dae.DischargeInsertionLossLevels.Count - 1
                        nCalcAttResults(StepNo) += dae.DischargeInsertionLossLevels(StepNo)
                    Next StepNo
                End If
            Next Sequence
        End If
        If EndReflection_IL_Levels IsNot Nothing Then
            For StepNo = 0 To EndReflection_IL_Levels.Count - 1
                nCalcAttResults(StepNo) += EndReflection_IL_Levels(StepNo)
                ' Each stored level is rounded only after its unrounded value has gone into the
                ' sum. Example: 7.02 and 6.02 contribute 13.04 to the total while the lists show 7
                ' and 6.
                EndReflection_IL_Levels(StepNo) = Math.Round(EndReflection_IL_Levels(StepNo), 0)
            Next StepNo
            RaisePropertyChanged("EndReflection_IL_Levels")
        End If
        If NbrZones_IL_Levels IsNot Nothing Then
            For StepNo = 0 To NbrZones_IL_Levels.Count - 1
                ' Zero zones make 10 × log10(0) negative infinity. Anything below -100000 adds
                ' nothing to the total and is shown as 0.
                If NbrZones_IL_Levels(StepNo) < -100000 Then
                    nCalcAttResults(StepNo) += 0
                Else
                    nCalcAttResults(StepNo) += NbrZones_IL_Levels(StepNo)
                End If
                If NbrZones_IL_Levels(StepNo) < -100000 Then
                    NbrZones_IL_Levels(StepNo) = 0
                Else
                    NbrZones_IL_Levels(StepNo) = Math.Round(NbrZones_IL_Levels(StepNo), 0)
                End If
            Next StepNo
            RaisePropertyChanged("NbrZones_IL_Levels")
        End If
        If SpaceEffect_IL_Levels IsNot Nothing Then
            For StepNo = 0 To SpaceEffect_IL_Levels.Count - 1
                nCalcAttResults(StepNo) += SpaceEffect_IL_Levels(StepNo)
                SpaceEffect_IL_Levels(StepNo) = Math.Round(SpaceEffect_IL_Levels(StepNo), 0)
            Next StepNo
            RaisePropertyChanged("SpaceEffect_IL_Levels")
        End If
        ' Only the eight factor values from DischEnvAdjFactorAtt are added here, and only while
        ' the factor is switched on.
        If UseEnvAdjFactor Then
            StepNo = 0
            For Each StepVal As Integer In DischEnvAdjFactorAtt
                nCalcAttResults(StepNo) += StepVal
                StepNo += 1
            Next StepVal
        End If
        'Add sum of User Defined 3 and 4
        If UserDefined3Att.Count > 0 AndAlso UserDefined3Att.Count = UserDefined4Att.Count Then
            For StepNo = 0 To UserDefined3Att.Count - 1
                nCalcAttResults(StepNo + 1) += UserDefined3Att(StepNo) + UserDefined4Att(StepNo)
            Next StepNo
        End If
        'save totalIL to the observable collection
        For StepNo = 0 To nCalcAttResults.Count - 1
            ' Totals below -100000 become 0. Other totals use Math.Round's default half-to-even
            ' rule, so 2.5 becomes 2 and 3.5 becomes 4.
            If nCalcAttResults(StepNo) < -100000 Then
                Total_IL_Levels(StepNo) = 0
            Else
                Total_IL_Levels(StepNo) = CInt(System.Math.Round(nCalcAttResults(StepNo), 0))
            End If
        Next StepNo
        RaisePropertyChanged("Total_IL_Levels")
    End Sub

    ''' <summary>
    ''' Applies the ceiling row that is current in the ceiling list to the radiated profile. It runs
    ''' on CurrentChanged and is also called directly with Nothing arguments. It does nothing when
    ''' the ceiling view source is not valid.
    ''' </summary>
    Public Sub CeilingChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsValidViewSource(AHRI885CeilingViewSource, True) Then _
            Return
        ' Kept on the radiated profile so that the save writes it as CeilingTypeID.
        CurrentRadiatedSoundProfile.CeilingID = SafeGetInt(AHRI885CeilingViewSource.View.CurrentItem("ID"), 0)
        ' A ceiling whose Description starts with "NO", in any letter case, gets zero ceiling
        ' values. Its no-ceiling values are then taken from space-effect bands 1 to 6, converted
        ' to whole numbers through the Integer array.
        If AHRI885CeilingViewSource.View.CurrentItem("Description").ToString.ToUpper.StartsWith("NO") Then

            CurrentRadiatedSoundProfile.SetCeilingAtt(0, 0, 0, 0, 0, 0)
            Dim currentValues(7) As Int32
            For valueStep = 0 To Me.SpaceEffect_IL_Levels.Count - 1
                currentValues(valueStep) = Me.SpaceEffect_IL_Levels(valueStep)
            Next valueStep
            CurrentRadiatedSoundProfile.SetNoCeilingAtt(currentValues(1), currentValues(2), currentValues(3), currentValues(4), currentValues(5), currentValues(6))
        Else
            ' Any other ceiling takes its values from the row's OB2 to OB7 columns, and the
            ' no-ceiling values are zeroed.
            CurrentRadiatedSoundProfile.SetCeilingAtt(AHRI885CeilingViewSource.View.CurrentItem("OB2"), AHRI885CeilingViewSource.View.CurrentItem("OB3"), AHRI885CeilingViewSource.View.CurrentItem("OB4"), AHRI885CeilingViewSource.View.CurrentItem("OB5"), AHRI885CeilingViewSource.View.CurrentItem("OB6"), AHRI885CeilingViewSource.View.CurrentItem("OB7"))
            CurrentRadiatedSoundProfile.SetNoCeilingAtt(0, 0, 0, 0, 0, 0)
        End If
    End Sub


    ''' <summary>
    ''' Takes the ID of the profile row the view has just moved to; -1 for a row never saved. The
    ''' ID it replaces stays in PreviousSelectedProfile for the save of the outgoing profile.
    ''' </summary>
    Public Sub SelectCurrentProfile()
        If IsValidViewSource(AttenuationProfilesViewSource, True) Then
            SelectedProfile = SafeGetInt(AttenuationProfilesViewSource.View.CurrentItem("ID"), -1)
        End If
    End Sub

    Private _ChangedProfile As Boolean
    ''' <summary>
    ''' Read by the save path to send writes to the outgoing profile. Within this class it is only
    ''' set, to False, by ClearAttenuationProfile.
    ''' </summary>
    Public Property ChangedProfile As Boolean
        Get
            Return _ChangedProfile
        End Get
        Set(value As Boolean)
            _ChangedProfile = value
        End Set
    End Property

    ''' <summary>
    ''' Saves only when the profile is modified, user-defined and named, and its total insertion
    ''' loss is above zero. A False argument shows a Yes/No prompt first; True saves without asking.
    ''' The environmental factor alone makes the total 7, so that test passes for most profiles
    ''' while the factor is on.
    ''' </summary>
    Public Sub DoCheckModified(Optional bAskToSave As Boolean = False)
        Dim totalIL As Integer = 0
        For Each IL_Value As Integer In Total_IL_Levels
            totalIL += IL_Value
        Next
        'If there is a currently displayed profile, ask to save changes
        If beenModified And totalIL > 0 And UserDefinedProfile And ProfileName IsNot Nothing Then
            If Not bAskToSave Then
                Select Case MsgBox("Do you want to save changes to the current Attenuation Paths Profile?", MsgBoxStyle.YesNo, "Save Changes")
                    Case MsgBoxResult.Yes
                        SaveAttElements()
                End Select
            Else
                SaveAttElements()
            End If
            Messenger.Default.Send(Of UpdateAttenuationProfiles)(New UpdateAttenuationProfiles())
        End If
    End Sub

    Public Sub LoadProfileFromDatabase(ByVal nProfileID As Integer, ByVal nMaxPrimaryCFM As Integer)
        ' The CFM value is kept even when the ID is not positive and nothing else is loaded.
        Me.Max1aryCFM = nMaxPrimaryCFM

        If nProfileID <= 0 Then Return
        Dim da As CalsaVio.UserDataDataSetTableAdapters.AttenuationProfileDetailTableAdapter
        Dim dt As New UserDataDataSet

        If Not IsValidViewSource(AttenuationProfilesViewSource, True) Then
            Exit Sub
        End If
        ' Profile fields come from the view's current row, while the detail rows come from
        ' nProfileID. The caller must therefore make the row with that ID current first, or the
        ' two will belong to different profiles.
        ProfileName = SafeGet(AttenuationProfilesViewSource.View.CurrentItem("ProfileName"), "")

        ProfileDescription = SafeGet(AttenuationProfilesViewSource.View.CurrentItem("ProfileDescription"), "")
        StandardName = SafeGet(AttenuationProfilesViewSource.View.CurrentItem("StandardName"), "")
        UseEnvAdjFactor = SafeGetBln(AttenuationProfilesViewSource.View.CurrentItem("IncludeEnvEffect"), True)

        ' Setting MinCFM, MaxCFM and the fixed-settings fields below marks the profile modified;
        ' the flag is cleared again after loading.
        UserDefinedProfile = SafeGetBln(AttenuationProfilesViewSource.View.CurrentItem("UserDefined"), False)
        MinCFM = SafeGetInt(AttenuationProfilesViewSource.View.CurrentItem("MinCFM"), 0)
        MaxCFM = SafeGetInt(AttenuationProfilesViewSource.View.CurrentItem("MaxCFM"), 0)

        RefreshProfileFlags()
        CurrentRadiatedSoundProfile.UseEnvAdjFactor = UseEnvAdjFactor
        CurrentRadiatedSoundProfile.UserDefined1Description = SafeGet(AttenuationProfilesViewSource.View.CurrentItem("UserDefinedDesc1"), "")
        CurrentRadiatedSoundProfile.UserDefined2Description = SafeGet(AttenuationProfilesViewSource.View.CurrentItem("UserDefinedDesc2"), "")
        ' The user-defined and no-ceiling columns hold delimited strings, which
        ' SoundValueCollection parses into collections; a missing value is read as an empty
        ' string.
        Dim radiatedValues As SoundValueCollection = New SoundValueCollection(SafeGet(AttenuationProfilesViewSource.View.CurrentItem("UserDefinedAtt1"), ""))
        CurrentRadiatedSoundProfile.UserDefined1Att = radiatedValues.ToObservableCollection
        radiatedValues = New SoundValueCollection(SafeGet(AttenuationProfilesViewSource.View.CurrentItem("UserDefinedAtt2"), ""))
        CurrentRadiatedSoundProfile.UserDefined2Att = radiatedValues.ToObservableCollection

        CurrentRadiatedSoundProfile.CeilingID = SafeGetInt(AttenuationProfilesViewSource.View.CurrentItem("CeilingTypeID"), 0)
        radiatedValues = New SoundValueCollection(SafeGet(AttenuationProfilesViewSource.View.CurrentItem("NoCeilingAtt"), ""))
        CurrentRadiatedSoundProfile.NoCeilingAtt = radiatedValues.ToObservableCollection
        CurrentRadiatedSoundProfile.RaisePropertyChanged("TotalRadiatedAttenuation")
        ShowStandardDocTab()

        ' The element list is emptied in place and the totals are zeroed before the detail rows
        ' are turned back into element view models.
        If AttenuationElements Is Nothing Then
            AttenuationElements = New Collections.ArrayList
        End If
        AttenuationElements.Clear()

        Total_IL_Levels = New ObservableCollection(Of Integer)({0, 0, 0, 0, 0, 0, 0, 0})

        da = New CalsaVio.UserDataDataSetTableAdapters.AttenuationProfileDetailTableAdapter
        If UserDefinedProfile Then
            da.FillByID(dt.AttenuationProfileDetail, nProfileID)
        ElseIf Not UserDefinedProfile Then

            da.FillByID(dt.AttenuationProfileDetail, nProfileID)
        End If

        For Each dr As DataRow In dt.AttenuationProfileDetail
            ' Each detail row becomes an element view model according to its DischargeElementType.
            ' A row with any other type, including an empty one, is read as the fixed-settings
            ' row.
            Select Case SafeGet(dr("DischargeElementType"), "")
                Case "DistributionDuct"
                    Dim ddv As New DistributionDuctViewModel()
                    ddv.ElementID = SafeGetInt(dr("ID"), 0)
                    ddv.Sequence = SafeGetDbl(dr("Sequence"), 0)
                    ddv.Width = SafeGetDbl(dr("Width"), 0)
                    ddv.Height = SafeGetDbl(dr("Height"), 0)
                    ddv.isCircular = SafeGetBln(dr("IsCircular"), False)
                    ddv.LiningThickness = SafeGetDbl(dr("LiningThickness"), 0)
                    ddv.Length = SafeGetDbl(dr("Length"), 0)
                    ' Elements of a system profile are loaded disabled.
                    ddv.IsEnabled = UserDefinedProfile
                    AttenuationElements.Add(ddv)
                    NumAttElements = AttenuationElements.Count
                    ' Each element computes its own levels after its fields are set;
                    ' RecalculateTotalIL later adds up their DischargeInsertionLossLevels.
                    ddv.GetInsertionLossLevels()
                Case "Elbow"
                    Dim elv As New ElbowViewModel()
                    elv.ElementID = SafeGetInt(dr("ID"), 0)
                    elv.Sequence = SafeGetDbl(dr("Sequence"), 0)
                    elv.ElbowTypeID = SafeGetInt(dr("ElbowTypeID"), 0)
                    elv.Width = SafeGetDbl(dr("Width"), 0)
                    elv.IsEnabled = UserDefinedProfile
                    AttenuationElements.Add(elv)
                    NumAttElements = AttenuationElements.Count
                    elv.GetInsertionLossLevels(elv.ElbowTypeID)
                Case "FlexDuct"
                    Dim ffv As New FlexDuctViewModel()
                    ffv.ElementID = SafeGetInt(dr("ID"), 0)
                    ffv.Sequence = SafeGetDbl(dr("Sequence"), 0)
                    ffv.Diameter = SafeGetDbl(dr("Diameter"), 0)
                    ffv.Length = SafeGetDbl(dr("Length"), 0)
                    ffv.LiningThickness = SafeGetDbl(dr("LiningThickness"), 0)
                    ffv.IsEnabled = UserDefinedProfile
                    AttenuationElements.Add(ffv)
                    NumAttElements = AttenuationElements.Count
                    ffv.GetInsertionLossLevels()
                Case "Tee"
                    Dim tev As New TeeViewModel()
                    tev.ElementID = SafeGetInt(dr("ID"), 0)
                    tev.Sequence = SafeGetDbl(dr("Sequence"), 0)
                    tev.TeeTypeID = SafeGetInt(dr("TeeTypeID"), 0)
                    tev.Width = SafeGetDbl(dr("Width"), 0)
                    tev.IsEnabled = UserDefinedProfile
                    AttenuationElements.Add(tev)
                    NumAttElements = AttenuationElements.Count
                    tev.GetInsertionLossLevels(tev.TeeTypeID)
                Case Else
                    ' The three level calculations are called explicitly because the plain
                    ' property setters used here do not recompute them. A missing NumberOfZones
                    ' value defaults to 1, which gives 0 dB.
                    FixedElementsID = SafeGetInt(dr("FixedElementsID"), 0)
                    EndReflectionElementNum = SafeGetInt(dr("Sequence"), 0)
                    EndReflectionDiameter = SafeGetDbl(dr("EndReflectionDiameter"), 0)
                    NumberOfZones = SafeGetInt(dr("NumberOfZones"), 1)
                    SpaceEffectDistance = SafeGetDbl(dr("RoomDistance"), 0)
                    SpaceEffectVolume = SafeGetDbl(dr("RoomVolume"), 0)
                    MinCFM = SafeGetInt(dr("MinCFM"), 0)
                    MaxCFM = SafeGetInt(dr("MaxCFM"), 0)
                    GetEndReflectionInsertionLossLevels()
                    GetNbrZonesInsertionLossLevels()
                    GetSpaceEffectInsertionLossLevels()
            End Select
        Next
        ' May save the profile straight away when its user-defined 3 and 4 strings are empty.
        LoadUserDefinedAtt()
        ' The ceiling list follows the loaded profile's CeilingTypeID. A move runs CeilingChanged,
        ' but a ceiling already current raises nothing, so the shown ceiling is applied after.
        For Each ceiling As Object In AHRI885CeilingViewSource.View
            If SafeGetInt(ceiling("ID"), 0) = CurrentRadiatedSoundProfile.CeilingID Then
                AHRI885CeilingViewSource.View.MoveCurrentTo(ceiling)
                Exit For
            End If
        Next
        CeilingChanged(Nothing, Nothing)
        ' No element is left selected after a load.
        If IsValidViewSource(AttenuationElementViewSource, True) Then
            Me.AttenuationElementViewSource.View.MoveCurrentTo(Nothing)
        End If
        ' Cleared after every setter that marked the profile modified has run, then the totals are
        ' rebuilt from the loaded values.
        beenModified = False
        RecalculateTotalIL()

        RefreshProfileFlags()
    End Sub

    ''' <summary>
    ''' The standard document tab shows only for a system profile whose StandardName is exactly
    ''' "AHRI 885"; every other case collapses it.
    ''' </summary>
    Private Sub ShowStandardDocTab()
        If UserDefinedProfile OrElse String.IsNullOrEmpty(StandardName) Then
            Me.StandardDocVisibility = Windows.Visibility.Collapsed
        ElseIf StandardName = "AHRI 885" Then
            Me.StandardDocVisibility = Windows.Visibility.Visible
        Else
            Me.StandardDocVisibility = Windows.Visibility.Collapsed
        End If
    End Sub

    ''' <summary>
    ''' Returns the unit label for the project's unit system, or an empty string when the key is
    ''' missing from that dictionary.
    ''' </summary>
    Public Function GetLabel(ByVal sLabel As String) As String
        If gCurrentProject.Defaults.IsMetric Then
            If MetricLabelDictionary.Keys.Contains(sLabel) Then
                Return MetricLabelDictionary(sLabel)
            End If
        Else
            If ImperialLabelDictionary.Keys.Contains(sLabel) Then
                Return ImperialLabelDictionary(sLabel)
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Converts only in metric mode when a non-empty expression exists for the key. NCalc evaluates
    ''' that expression with x bound to the value. Example: an entry "x * 0.5" turns 10 into 5. The
    ''' Integer overload rounds the result through CInt; in every other case the value comes back
    ''' unchanged.
    ''' </summary>
    Public Function ConvertIfNeeded(ByVal value As Integer, ByVal sConversionFunction As String) As Integer
        If gCurrentProject.Defaults.IsMetric AndAlso UnitConversionDictionary.Keys.Contains(sConversionFunction) AndAlso UnitConversionDictionary(sConversionFunction) <> "" Then
            Dim calcString As String = UnitConversionDictionary(sConversionFunction)
            Dim e As NCalc.Expression = New NCalc.Expression(calcString, NCalc.EvaluateOptions.IgnoreCase)
            e.Parameters.Add("x", CDbl(value))
            Return CInt(CDbl(e.Evaluate))
        End If
        Return value
    End Function

    ''' <summary>
    ''' Same lookup and NCalc evaluation as the Integer overload, but the result is kept as a
    ''' Double.
    ''' </summary>
    Public Function ConvertIfNeeded(ByVal value As Double, ByVal sConversionFunction As String) As Double
        If gCurrentProject.Defaults.IsMetric AndAlso UnitConversionDictionary.Keys.Contains(sConversionFunction) AndAlso UnitConversionDictionary(sConversionFunction) <> "" Then
            Dim calcString As String = UnitConversionDictionary(sConversionFunction)
            Dim e As NCalc.Expression = New NCalc.Expression(calcString, NCalc.EvaluateOptions.IgnoreCase)
            e.Parameters.Add("x", CDbl(value))
            Return e.Evaluate
        End If
        Return value
    End Function

    Public Sub ConvertFormToMetricOrImperial()
        RefreshScreen()
    End Sub

    Public Sub RefreshScreen()

        MsgBox("RefreshScreen is incomplete")
    End Sub

    ''' <summary>
    ''' Computes one level per frequency row as 10 × log10(1 + (0.7 × 1127 / (π × f × D / 12))²),
    ''' with D the end-reflection diameter in the stored unit.
    ''' </summary>
    Public Sub GetEndReflectionInsertionLossLevels()
        EndReflection_IL_Levels = New ArrayList({0, 0, 0, 0, 0, 0, 0, 0})

        Dim altLevels As ArrayList = New ArrayList
        If EndReflectionDiameter > 0 Then

            Dim Velocity = 1127
            Dim Coeff = 0.7
            Dim PowerValue = 2
            Dim CurrentFrequency = 0
            ' frequency loop start
            For Each dr As DataRow In dtFrequency.Rows
                CurrentFrequency = dr("Frequency")
                ' Example: f = 125 and D = 12 give 788.9 / 392.7 = 2.009. Squaring gives 4.036,
                ' adding 1 gives 5.036, and 10 × log10 of that is about 7.02.
                Dim currentval As Double = 10 * Math.Log10(1 + (Math.Pow((Coeff * Velocity) / (Math.PI * CurrentFrequency * (EndReflectionDiameter / 12)), PowerValue)))
                altLevels.Add(currentval)
            Next dr
            ' frequency loop end
        End If
        ' With a zero diameter, or no frequency rows, the list stays as eight zeros.
        If altLevels IsNot Nothing AndAlso altLevels.Count > 0 Then _
                EndReflection_IL_Levels = altLevels
    End Sub

    ''' <summary>
    ''' Every one of the eight bands gets 10 × log10(NumberOfZones): 1 zone gives 0, 2 give 3.01, 4
    ''' give 6.02. Zero zones gives negative infinity, which RecalculateTotalIL treats as 0.
    ''' </summary>
    Public Sub GetNbrZonesInsertionLossLevels()
        NbrZones_IL_Levels = New ArrayList({0, 0, 0, 0, 0, 0, 0, 0})

        Dim altLevels As ArrayList = New ArrayList

        For index = 0 To 7
            ' frequency loop start
            Dim currentval = 10 * Math.Log10(NumberOfZones)

            altLevels.Add(currentval)
        Next
        ' frequency loop end
        If altLevels IsNot Nothing AndAlso altLevels.Count > 0 Then _
                NbrZones_IL_Levels = altLevels
    End Sub

    ''' <summary>
    ''' Computes 10 log10(distance) + 5 log10(volume) + 3 log10(f) − 25 per frequency row. Example:
    ''' distance 10, volume 1000 and f 1000 give 10 + 15 + 9 − 25 = 9. A zero distance or volume
    ''' leaves eight zeros.
    ''' </summary>
    Public Sub GetSpaceEffectInsertionLossLevels()
        SpaceEffect_IL_Levels = New ArrayList({0, 0, 0, 0, 0, 0, 0, 0})

        Dim altLevels As ArrayList = New ArrayList
        If Not (SpaceEffectDistance = 0 Or SpaceEffectVolume = 0) Then
            Dim CurrentFrequency = 0
            ' frequency loop start
            For Each dr As DataRow In dtFrequency.Rows
                CurrentFrequency = dr("Frequency")
                Dim currentval As Double = 10 * Math.Log10(SpaceEffectDistance) + 5 * Math.Log10(SpaceEffectVolume) + 3 * Math.Log10(CurrentFrequency) - 25
                altLevels.Add(currentval)
            Next dr
            ' frequency loop end
            If altLevels IsNot Nothing AndAlso altLevels.Count > 0 Then _
                    SpaceEffect_IL_Levels = altLevels
        End If
    End Sub

    ''' <summary>
    ''' Reads the user-defined 3 and 4 descriptions and values from the current profile row. An
    ''' empty value string becomes six zeros and flags the row for rewriting. Nothing happens when
    ''' no profile row is current.
    ''' </summary>
    Private Sub LoadUserDefinedAtt()
        'If User Defined Descriptions are not nothing
        If Me.AttenuationProfilesViewSource.View IsNot Nothing AndAlso Me.AttenuationProfilesViewSource.View.CurrentItem IsNot Nothing Then
            UserDefined3Description = SafeGet(Me.AttenuationProfilesViewSource.View.CurrentItem("UserDefinedDesc3"), "").Trim
            UserDefined4Description = SafeGet(Me.AttenuationProfilesViewSource.View.CurrentItem("UserDefinedDesc4"), "").Trim
            Dim UserDefinedAtt3String As String = SafeGet(Me.AttenuationProfilesViewSource.View.CurrentItem("UserDefinedAtt3"), "").Trim
            Dim UserDefinedAtt4String As String = SafeGet(Me.AttenuationProfilesViewSource.View.CurrentItem("UserDefinedAtt4"), "").Trim
            Dim needsupdate As Boolean = False
            'If User Defined 3 att data string has no data, create empty array and set needs update
            Dim dischargeValues As SoundValueCollection

            If String.IsNullOrEmpty(UserDefinedAtt3String) Then
                UserDefined3Att = New Collections.ObjectModel.ObservableCollection(Of Integer)({0, 0, 0, 0, 0, 0})
                needsupdate = True
            Else
                dischargeValues = New SoundValueCollection(UserDefinedAtt3String)
                UserDefined3Att = dischargeValues.ToObservableCollection
            End If
            'If User Defined 4 att data string has no data, crete empty array and set needs update
            If String.IsNullOrEmpty(UserDefinedAtt4String) Then
                UserDefined4Att = New Collections.ObjectModel.ObservableCollection(Of Integer)({0, 0, 0, 0, 0, 0})
                needsupdate = True
            Else
                dischargeValues = New SoundValueCollection(UserDefinedAtt4String)
                UserDefined4Att = dischargeValues.ToObservableCollection
            End If
            'If the att values do not exist in either field, then update the database value
            If needsupdate AndAlso UserDefinedProfile Then
                SaveProfileRecord()
            End If
        End If
    End Sub

    ''' <summary>
    ''' UserDefined3Att is declared WithEvents, so assigning a new collection moves this handler to
    ''' it. Editing values in whichever collection is current therefore keeps the totals up to date.
    ''' </summary>
    Private Sub _UserDefined3Att_CollectionChanged(ByVal sender As Object, ByVal e As System.Collections.Specialized.NotifyCollectionChangedEventArgs) Handles _UserDefined3Att.CollectionChanged
        'recalculate the graph values
        RecalculateTotalIL()

    End Sub

    Private Sub _UserDefined4Att_CollectionChanged(ByVal sender As Object, ByVal e As System.Collections.Specialized.NotifyCollectionChangedEventArgs) Handles _UserDefined4Att.CollectionChanged
        'recalculate the graph values
        RecalculateTotalIL()
    End Sub

    ''' <summary>
    ''' The row with that ID is used; when none matches, the view's current row for -1, else nothing
    ''' is written.
    ''' </summary>
    Private Sub SaveUserDefinedDiscAttenToViewSource(vs As CollectionViewSource, oc_Total_IL_Levels As Collections.ObjectModel.ObservableCollection(Of Integer), Optional nProfileID As Integer = -1)
        Dim soundValues As SoundValueCollection
        ' Totals pass through SoundValueCollection.ConvertOCForSave before being turned into a
        ' delimited string. Only the DataRow in the view changes here; the adapter Update in
        ' SaveProfileRecord writes it to the database.
        Dim ocTotalDischAtt As Collections.ObjectModel.ObservableCollection(Of Integer) = SoundValueCollection.ConvertOCForSave(oc_Total_IL_Levels)
        Dim currentItem As Object = RadiatedSoundAttenuationProfile.ProfileRow(vs, nProfileID)
        If currentItem IsNot Nothing Then
            soundValues = New SoundValueCollection(ocTotalDischAtt)
            currentItem("TotalDischargeAttenuation") = soundValues.ToDelimtedString
            currentItem("UserDefinedDesc3") = UserDefined3Description
            soundValues = New SoundValueCollection(UserDefined3Att)
            currentItem("UserDefinedAtt3") = soundValues.ToDelimtedString
            currentItem("UserDefinedDesc4") = UserDefined4Description
            soundValues = New SoundValueCollection(UserDefined4Att)
            currentItem("UserDefinedAtt4") = soundValues.ToDelimtedString
        End If
    End Sub

    ''' <summary>
    ''' Raises change notification so bindings pick up the CollectionViewSource created in GetData.
    ''' </summary>
    Public Property AHRI885CeilingViewSource As CollectionViewSource
        Get
            Return Me.m_AHRI885CeilingViewSource
        End Get

        Set(ByVal value As CollectionViewSource)
            Me.m_AHRI885CeilingViewSource = value
            RaisePropertyChanged("AHRI885CeilingViewSource")
        End Set
    End Property

    ''' <summary>
    ''' The three level lists are replaced whole by the Get...InsertionLossLevels methods. The
    ''' in-place rounding in RecalculateTotalIL raises their change notifications separately.
    ''' </summary>
    Property EndReflection_IL_Levels As ArrayList
        Get
            Return _EndReflection_IL_Levels
        End Get

        Set(value As ArrayList)
            _EndReflection_IL_Levels = value
            RaisePropertyChanged("EndReflection_IL_Levels")
        End Set
    End Property
    Property NbrZones_IL_Levels As ArrayList
        Get
            Return _NbrZones_IL_Levels
        End Get

        Set(value As ArrayList)
            _NbrZones_IL_Levels = value
            RaisePropertyChanged("NbrZones_IL_Levels")
        End Set
    End Property
    Property SpaceEffect_IL_Levels As ArrayList
        Get
            Return _SpaceEffect_IL_Levels
        End Get

        Set(value As ArrayList)
            _SpaceEffect_IL_Levels = value
            RaisePropertyChanged("SpaceEffect_IL_Levels")
        End Set
    End Property

    ''' <summary>
    ''' A new collection is created on every RecalculateTotalIL and is then filled by index.
    ''' </summary>
    Protected WithEvents _Total_IL_Levels As ObservableCollection(Of Int32)
    Property Total_IL_Levels As ObservableCollection(Of Int32)
        Get
            Return _Total_IL_Levels
        End Get

        Set(value As ObservableCollection(Of Int32))
            _Total_IL_Levels = value
            RaisePropertyChanged("Total_IL_Levels")
        End Set
    End Property

    Protected _AttenuationProfilesViewSource As CollectionViewSource
    Public Property AttenuationProfilesViewSource As CollectionViewSource
        Get
            Return _AttenuationProfilesViewSource
        End Get
        Set(value As CollectionViewSource)
            _AttenuationProfilesViewSource = value
            RaisePropertyChanged("AttenuationProfilesViewSource")
        End Set
    End Property

    Protected _AttenuationElementViewSource As CollectionViewSource
    Public Property AttenuationElementViewSource As CollectionViewSource
        Get
            Return _AttenuationElementViewSource
        End Get
        Set(value As CollectionViewSource)
            _AttenuationElementViewSource = value
            RaisePropertyChanged("AttenuationElementViewSource")
        End Set
    End Property

    Protected _AttenuationProfiles As UserDataDataSet
    Public Property AttenuationProfiles As UserDataDataSet
        Get
            Return _AttenuationProfiles
        End Get
        Set(value As UserDataDataSet)
            _AttenuationProfiles = value
            RaisePropertyChanged("AttenuationProfiles")
        End Set
    End Property


    Public Property CurrentRadiatedSoundProfile As RadiatedSoundAttenuationProfile
        Get
            Return _CurrentRadiatedSoundProfile
        End Get
        Set(value As RadiatedSoundAttenuationProfile)
            _CurrentRadiatedSoundProfile = value
            RaisePropertyChanged("CurrentRadiatedSoundProfile")
        End Set
    End Property

    ''' <summary>
    ''' Holds the AttenuationElementBase items in sequence order, so index i holds sequence i + 1.
    ''' It raises no notification; NumAttElements carries the count to the bindings.
    ''' </summary>
    Public Property AttenuationElements As ArrayList

    Protected _dtFrequency As DataTable
    ''' <summary>
    ''' The rows of the table being replaced are cleared before the field points at the new one, so
    ''' any other holder of the old table sees it empty.
    ''' </summary>
    Public Property dtFrequency As DataTable
        Get
            Return _dtFrequency
        End Get
        Set(value As DataTable)
            If _dtFrequency Is Nothing Then
                _dtFrequency = New DataTable
            End If
            _dtFrequency.Clear()
            _dtFrequency = value
        End Set
    End Property

    Protected WithEvents _UserDefined3Att As ObservableCollection(Of Int32)
    Public Property UserDefined3Att As ObservableCollection(Of Int32)
        Get
            Return _UserDefined3Att
        End Get

        Set(value As ObservableCollection(Of Int32))
            _UserDefined3Att = value
            RaisePropertyChanged("UserDefined3Att")
        End Set
    End Property

    Protected WithEvents _UserDefined4Att As ObservableCollection(Of Int32)
    Public Property UserDefined4Att As ObservableCollection(Of Int32)
        Get
            Return _UserDefined4Att
        End Get

        Set(value As ObservableCollection(Of Int32))
            _UserDefined4Att = value
            RaisePropertyChanged("UserDefined4Att")
        End Set
    End Property
    Protected _UserDefined3Description As String
    Public Property UserDefined3Description As String
        Get
            Return Me._UserDefined3Description
        End Get
        Set(value As String)
            If Not value = Me._UserDefined3Description Then
                Me._UserDefined3Description = value
                RaisePropertyChanged("UserDefined3Description")
            End If
        End Set
    End Property
    Protected _UserDefined4Description As String
    Public Property UserDefined4Description As String
        Get
            Return Me._UserDefined4Description
        End Get
        Set(value As String)
            If Not value = Me._UserDefined4Description Then
                Me._UserDefined4Description = value
                RaisePropertyChanged("UserDefined4Description")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Raised for the duration of a delete or a reset.
    ''' </summary>
    Public Property isDeleting As Boolean
        Get
            Return _isDeleting
        End Get
        Set(value As Boolean)
            _isDeleting = value
        End Set
    End Property
    Private _isDeleting As Boolean = False

    ''' <summary>
    ''' Zero means no fixed-settings row has been saved yet for the profile; any other value makes
    ''' SaveFixedElements update instead of insert.
    ''' </summary>
    Public FixedElementsID As Integer
    Public NbrZonesElementID As Integer

    ''' <summary>
    ''' Acts only on a real change, and mirrors the flag into beenModifiedVisibility. Hidden rather
    ''' than Collapsed keeps the indicator's layout space.
    ''' </summary>
    Public Property beenModified As Boolean
        Get
            Return _beenModified
        End Get
        Set(ByVal value As Boolean)
            If value = _beenModified Then
                Return
            End If
            _beenModified = value
            RaisePropertyChanged("beenModified")
            If _beenModified Then
                beenModifiedVisibility = Windows.Visibility.Visible
            Else
                beenModifiedVisibility = Windows.Visibility.Hidden
            End If
        End Set
    End Property

    ''' <summary>
    ''' Takes the flag from the message and rebuilds the totals, so element edits reported through
    ''' the Messenger show up in Total_IL_Levels.
    ''' </summary>
    Public Sub HandleBeenModified(ByVal o As AttenuationProfileBeenModified)
        beenModified = o.beenModded
        RecalculateTotalIL()
    End Sub

    Public Property beenModifiedVisibility As Windows.Visibility
        Get
            Return _beenModifiedVisibility
        End Get
        Set(ByVal value As Windows.Visibility)
            If Not value = _beenModifiedVisibility Then
                _beenModifiedVisibility = value
                RaisePropertyChanged("beenModifiedVisibility")
            End If
        End Set
    End Property
    Protected _beenModified As Boolean
    Protected _beenModifiedVisibility As Windows.Visibility = Windows.Visibility.Hidden

    ''' <summary>
    ''' The fixed settings are numbered after the discharge elements. Raising their position
    ''' properties here keeps them in step: with 3 elements they are 4, 5 and 6.
    ''' </summary>
    Property NumAttElements As Int32
        Get
            Return _NumAttElements
        End Get

        Set(value As Int32)
            If Not value = _NumAttElements Then
                _NumAttElements = value
                RaisePropertyChanged("NumAttElements")
                RaisePropertyChanged("EndReflectionElementNum")
                RaisePropertyChanged("NbrZonesElementNum")
                RaisePropertyChanged("SpaceEffectElementNum")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Always the element count plus one; its setter discards assigned values. SaveFixedElements
    ''' stores this as the fixed row's Sequence.
    ''' </summary>
    Property EndReflectionElementNum As Int32
        Get
            Return NumAttElements + 1

        End Get

        Set(ByVal value As Int32)
        End Set
    End Property
    Public Property Max1aryCFM As Double
        Get
            Return _Max1aryCFM
        End Get
        Set(value As Double)
            _Max1aryCFM = value
        End Set
    End Property

    Property NbrZonesElementNum As Int32
        Get
            Return NumAttElements + 2
        End Get

        Set(ByVal value As Int32)
        End Set
    End Property

    Property SpaceEffectElementNum As Int32
        Get
            Return NumAttElements + 3
        End Get

        Set(ByVal value As Int32)
        End Set
    End Property

    ''' <summary>
    ''' A plain stored value with change notification for itself and its display form; setting it
    ''' recomputes no levels.
    ''' </summary>
    Property RoomVolume As Double
        Get
            ' values are stored in the database in imperial units
            Return _RoomVolume
        End Get
        Set(ByVal value As Double)
            If Not value = _RoomVolume Then
                _RoomVolume = value
                RaisePropertyChanged("RoomVolume")
                RaisePropertyChanged("RoomVolumeDisplay")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Converted on read. On write, the entry is turned back into the stored unit and compared
    ''' first, so re-entering the same value changes nothing.
    ''' </summary>
    Public Property RoomVolumeDisplay As Double
        Get
            ' values are displayed based upon user preferences, metric or imperial
            Return ConvertIfNeeded(Me.RoomVolume, "CubicFeetToMetric")
        End Get
        Set(ByVal value As Double)
            ' values are displayed based upon user preferences, metric or imperial
            If Not ConvertIfNeeded(value, "CubicMToImperial") = Me.RoomVolume Then
                Me.RoomVolume = ConvertIfNeeded(value, "CubicMToImperial")
                RaisePropertyChanged("RoomVolumeDisplay")
                RaisePropertyChanged("RoomVolume")
            End If
        End Set
    End Property
    Public ReadOnly Property RoomVolumeLabel As String
        Get
            ' values are displayed based upon user preferences, metric or imperial
            Return GetLabel("CubicFeet")
        End Get
    End Property

    Property RoomDistance As Double
        Get
            ' values are stored in the database in imperial units
            Return _RoomDistance
        End Get
        Set(ByVal value As Double)
            If Not value = _RoomDistance Then
                _RoomDistance = value
                RaisePropertyChanged("RoomDistance")
                RaisePropertyChanged("RoomDistanceDisplay")
            End If
        End Set
    End Property
    Public Property RoomDistanceDisplay As Double
        Get
            ' values are displayed based upon user preferences, metric or imperial
            Return ConvertIfNeeded(Me.RoomDistance, "FeetToMetric")
        End Get
        Set(ByVal value As Double)
            ' values are displayed based upon user preferences, metric or imperial
            If Not ConvertIfNeeded(value, "MetersToImperial") = Me.RoomDistance Then
                Me.RoomDistance = ConvertIfNeeded(value, "MetersToImperial")
                RaisePropertyChanged("RoomDistanceDisplay")
                RaisePropertyChanged("RoomDistance")
            End If
        End Set
    End Property
    Public ReadOnly Property RoomDistanceLabel As String
        Get
            ' values are displayed based upon user preferences, metric or imperial
            Return GetLabel("Feet")
        End Get
    End Property

    Property SelectedAttElement As String
        Get
            Return _SelectedAttElement
        End Get
        Set(ByVal value As String)
            If Not value = _SelectedAttElement Then

                _SelectedAttElement = value
                RaisePropertyChanged("SelectedAttElement")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The name is written straight into the current profile row, so the adapter Update in
    ''' SaveProfileRecord picks it up. The setter also refreshes the edit and copy flags and marks
    ''' the profile modified.
    ''' </summary>
    Public Property ProfileName As String
        Get
            Return _ProfileName
        End Get
        Set(ByVal value As String)
            If Not value = _ProfileName Then
                _ProfileName = value
                RaisePropertyChanged("ProfileName")
                If Not Me.AttenuationProfilesViewSource.View.CurrentItem Is Nothing Then Me.AttenuationProfilesViewSource.View.CurrentItem("ProfileName") = ProfileName
                RefreshProfileFlags()
                Me.beenModified = True
            End If
        End Set
    End Property

    Public Property ProfileDescription As String
        Get
            Return _ProfileDescription
        End Get
        Set(ByVal value As String)
            If Not value = _ProfileDescription Then
                _ProfileDescription = value
                RaisePropertyChanged("ProfileDescription")
                If Not Me.AttenuationProfilesViewSource.View.CurrentItem Is Nothing Then Me.AttenuationProfilesViewSource.View.CurrentItem("ProfileDescription") = ProfileDescription
                RefreshProfileFlags()
                Me.beenModified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Kept only in memory with no change notification; ShowStandardDocTab reads it.
    ''' </summary>
    Public Property StandardName As String
        Get
            Return _StandardName
        End Get
        Set(ByVal value As String)
            If Not value = _StandardName Then
                _StandardName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Marks the profile modified but does not recompute levels; the display setter and
    ''' LoadProfileFromDatabase do that.
    ''' </summary>
    Property EndReflectionDiameter As Double
        Get
            Return _EndReflectionDiameter
        End Get
        Set(ByVal value As Double)
            If Not value = _EndReflectionDiameter Then
                _EndReflectionDiameter = value
                RaisePropertyChanged("EndReflectionDiameter")
                RaisePropertyChanged("EndReflectionDiameterDisplay")
                beenModified = True
            End If
        End Set
    End Property
    Public Property EndReflectionDiameterDisplay As Double
        Get
            ' Values are displayed based upon user preferences, metric or imperial
            Return ConvertIfNeeded(Me.EndReflectionDiameter, "InchesToMetric")
        End Get
        Set(ByVal value As Double)
            ' Values are displayed based upon user preferences, metric or imperial
            If Not ConvertIfNeeded(value, "MMToImperial") = Me.EndReflectionDiameter Then
                Me.EndReflectionDiameter = ConvertIfNeeded(value, "MMToImperial")
                RaisePropertyChanged("EndReflectionDiameterDisplay")
                RaisePropertyChanged("EndReflectionDiameter")
                GetEndReflectionInsertionLossLevels()
                RecalculateTotalIL()
            End If
        End Set
    End Property
    Public ReadOnly Property EndReflectionDiameterLabel As String
        Get
            ' Values are displayed based upon user preferences, metric or imperial
            Return GetLabel("Inches")
        End Get
    End Property

    ''' <summary>
    ''' Levels and totals are recomputed only for a positive zone count; zero or a negative count
    ''' leaves the previous levels in place.
    ''' </summary>
    Property NumberOfZones As Int32
        Get
            Return _NumberOfZones
        End Get
        Set(ByVal value As Int32)
            If Not value = _NumberOfZones Then
                _NumberOfZones = value
                RaisePropertyChanged("NumberOfZones")
                beenModified = True
                If _NumberOfZones > 0 Then
                    GetNbrZonesInsertionLossLevels()
                    RecalculateTotalIL()
                End If
            End If
        End Set
    End Property

    Property SpaceEffectDistance As Double
        Get
            ' values are stored in the database in imperial units
            Return _SpaceEffectDistance
        End Get
        Set(ByVal value As Double)
            If Not value = _SpaceEffectDistance Then
                _SpaceEffectDistance = value
                RaisePropertyChanged("SpaceEffectDistance")
                RaisePropertyChanged("SpaceEffectDistanceDisplay")
                beenModified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Unlike SpaceEffectDistance itself, setting the display value also recomputes the
    ''' space-effect levels and the totals.
    ''' </summary>
    Public Property SpaceEffectDistanceDisplay As Double
        Get
            ' values are displayed based upon user preferences, metric or imperial
            Return ConvertIfNeeded(Me.SpaceEffectDistance, "FeetToMetric")
        End Get
        Set(ByVal value As Double)
            ' values are displayed based upon user preferences, metric or imperial
            If Not ConvertIfNeeded(value, "MetersToImperial") = Me.SpaceEffectDistance Then
                Me.SpaceEffectDistance = ConvertIfNeeded(value, "MetersToImperial")
                RaisePropertyChanged("SpaceEffectDistanceDisplay")
                RaisePropertyChanged("SpaceEffectDistance")
                GetSpaceEffectInsertionLossLevels()
                RecalculateTotalIL()
            End If
        End Set
    End Property
    Public ReadOnly Property SpaceEffectDistanceLabel As String
        Get
            ' values are displayed based upon user preferences, metric or imperial
            Return GetLabel("Feet")
        End Get
    End Property

    ''' <summary>
    ''' Loaded from both the profile row and the fixed-settings row; whichever is read last wins.
    ''' </summary>
    Property MinCFM As Int32
        Get
            Return _MinCFM
        End Get
        Set(ByVal value As Int32)
            If Not value = _MinCFM Then
                _MinCFM = value
                RaisePropertyChanged("MinCFM")
                beenModified = True
            End If
        End Set
    End Property

    Property MaxCFM As Int32
        Get
            Return _MaxCFM
        End Get
        Set(ByVal value As Int32)
            If Not value = _MaxCFM Then
                _MaxCFM = value
                RaisePropertyChanged("MaxCFM")
                beenModified = True
            End If
        End Set
    End Property

    Property SpaceEffectVolume As Double
        Get
            ' values are stored in the database in imperial units
            Return _SpaceEffectVolume
        End Get
        Set(ByVal value As Double)
            If Not value = _SpaceEffectVolume Then

                _SpaceEffectVolume = value
                RaisePropertyChanged("SpaceEffectVolume")
                RaisePropertyChanged("SpaceEffectVolumeDisplay")
                beenModified = True
            End If
        End Set
    End Property
    Public Property SpaceEffectVolumeDisplay As Double
        Get
            ' values are displayed based upon user preferences, metric or imperial
            Return ConvertIfNeeded(Me.SpaceEffectVolume, "CubicFeetToMetric")
        End Get
        Set(ByVal value As Double)
            ' values are displayed based upon user preferences, metric or imperial
            If Not ConvertIfNeeded(value, "CubicMToImperial") = Me.SpaceEffectVolume Then

                Me.SpaceEffectVolume = ConvertIfNeeded(value, "CubicMToImperial")
                RaisePropertyChanged("SpaceEffectVolumeDisplay")
                RaisePropertyChanged("SpaceEffectVolume")
                GetSpaceEffectInsertionLossLevels()
                RecalculateTotalIL()
            End If
        End Set
    End Property
    Public ReadOnly Property SpaceEffectVolumeLabel As String
        Get
            ' values are displayed based upon user preferences, metric or imperial
            Return GetLabel("CubicFeet")
        End Get
    End Property
    ''' <summary>
    ''' Only a real change records the old ID in PreviousSelectedProfile and empties the pending
    ''' deletions. Assigning the same ID again keeps both as they are.
    ''' </summary>
    Property SelectedProfile As Integer
        Get
            Return _SelectedProfile
        End Get
        Set(value As Integer)
            If Not value = _SelectedProfile Then
                PreviousSelectedProfile = _SelectedProfile
                _SelectedProfile = value
                RaisePropertyChanged("SelectedProfile")
                _AttenuationElementsToDelete.Clear()
            End If
        End Set
    End Property

    ''' <summary>
    ''' True only when the profile view source is valid and the shown profile is user-defined;
    ''' assigned values are ignored.
    ''' </summary>
    Public Property CanEditItem As Boolean
        Get
            If IsValidViewSource(AttenuationProfilesViewSource, True) Then
                If UserDefinedProfile Then
                    Return True
                End If
            End If
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property

    Public Property CanCopyItem As Boolean
        Get
            If IsValidViewSource(AttenuationProfilesViewSource, True) Then

                Return True
            End If
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Raises no notification; callers run RefreshProfileFlags after changing it.
    ''' </summary>
    Public Property UserDefinedProfile As Boolean
        Get
            Return _UserDefinedProfile
        End Get
        Set(value As Boolean)
            _UserDefinedProfile = value
        End Set
    End Property

    ''' <summary>
    ''' Requires DischEnvAdjFactorAtt to hold eight entries and CurrentRadiatedSoundProfile to
    ''' exist. When on, bands 0 to 2 get 4, 2 and 1; when off they get zeros. Bands 3 to 7 are
    ''' always zero, and the totals are rebuilt on every assignment.
    ''' </summary>
    Public Property UseEnvAdjFactor As Boolean
        Get
            Return _UseEnvAdjFactor
        End Get
        Set(value As Boolean)
            _UseEnvAdjFactor = value
            If _UseEnvAdjFactor Then
                DischEnvAdjFactorVisibility = Windows.Visibility.Visible
                DischEnvAdjFactorAtt(0) = 4
                DischEnvAdjFactorAtt(1) = 2
                DischEnvAdjFactorAtt(2) = 1
            Else
                DischEnvAdjFactorVisibility = Windows.Visibility.Collapsed
                DischEnvAdjFactorAtt(0) = 0
                DischEnvAdjFactorAtt(1) = 0
                DischEnvAdjFactorAtt(2) = 0
            End If

            DischEnvAdjFactorAtt(3) = 0
            DischEnvAdjFactorAtt(4) = 0
            DischEnvAdjFactorAtt(5) = 0
            DischEnvAdjFactorAtt(6) = 0
            DischEnvAdjFactorAtt(7) = 0
            RaisePropertyChanged("UseEnvAdjFactor")
            CurrentRadiatedSoundProfile.UseEnvAdjFactor = value
            RecalculateTotalIL()
        End Set
    End Property


    ''' <summary>
    ''' Eight entries written in place by the UseEnvAdjFactor setter and added to the totals only
    ''' while that flag is on.
    ''' </summary>
    Public Property DischEnvAdjFactorAtt As Collections.ObjectModel.ObservableCollection(Of Integer)
        Get
            Return _DischEnvAdjFactorAtt
        End Get
        Set(value As Collections.ObjectModel.ObservableCollection(Of Integer))
            _DischEnvAdjFactorAtt = value
            RaisePropertyChanged("DischEnvAdjFactorAtt")
        End Set
    End Property

    Public Property DischEnvAdjFactorVisibility As Windows.Visibility
        Get
            Return _DischEnvAdjFactorVisibility
        End Get
        Set(value As Windows.Visibility)
            If Not value = _DischEnvAdjFactorVisibility Then
                _DischEnvAdjFactorVisibility = value
                RaisePropertyChanged("DischEnvAdjFactorVisibility")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Collapsed by GetData and by each clear; ShowStandardDocTab makes it Visible for the one
    ''' standard it recognises.
    ''' </summary>
    Public Property StandardDocVisibility As Windows.Visibility
        Get
            Return _StandardDocVisibility
        End Get
        Set(value As Windows.Visibility)
            If Not value = _StandardDocVisibility Then

                _StandardDocVisibility = value
                RaisePropertyChanged("StandardDocVisibility")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the ID replaced by the last SelectedProfile change, starting at -1. The RowUpdated
    ''' handler swaps in the new database ID when the outgoing profile is saved for the first time.
    ''' </summary>
    Protected PreviousSelectedProfile As Integer = -1

    Protected _NumAttElements As Int32
    Protected _EndReflection_IL_Levels As ArrayList
    Protected _NbrZones_IL_Levels As ArrayList
    Protected _SpaceEffect_IL_Levels As ArrayList

    Protected _Max1aryCFM As Double
    Protected _RoomVolume As Double
    Protected _RoomDistance As Double
    Protected _SelectedAttElement As String
    Protected _ProfileName As String
    Protected _ProfileDescription As String
    Protected _StandardName As String
    Protected _EndReflectionDiameter As Double

    Protected _NumberOfZones As Int32
    Protected _SpaceEffectDistance As Double
    Protected _MinCFM As Int32
    Protected _MaxCFM As Int32
    Protected _SpaceEffectVolume As Double

    Protected _SelectedProfile As Integer
    Protected _UserDefinedProfile As Boolean

    Protected _UseEnvAdjFactor As Boolean
    Protected WithEvents _DischEnvAdjFactorAtt As Collections.ObjectModel.ObservableCollection(Of Integer)
    Protected _DischEnvAdjFactorVisibility As Windows.Visibility = Windows.Visibility.Collapsed
    Protected _StandardDocVisibility As Windows.Visibility

End Class
