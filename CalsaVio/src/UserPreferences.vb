''' <summary>
''' Keeps user preferences as name-to-value pairs in a typed dataset, filled from the database when
''' the object is constructed and saved back through the table adapter after each change. Reads and
''' writes both find the row by filtering on the preference name, doubling single quotes so a name
''' containing an apostrophe still forms a valid filter. Reads use only the in-memory table, so
''' database changes made elsewhere appear only after LoadFromDB runs again.
''' </summary>
Public Class UserPreferences

    Protected dsUserPreferences As UserPreferencesDataset
    Protected daUserPreferences As UserPreferencesDatasetTableAdapters.UserPreferencesTableAdapter

    Sub New()
        LoadFromDB()
    End Sub

    'If table contains an record for the preference, get it, otherwise return blank
    Public Function GetPreference(sPreferenceName As String) As String
        Dim drLookedUp() As DataRow = dsUserPreferences.UserPreferences.Select("PreferenceName='" & Replace(sPreferenceName, "'", "''") & "'")
        ' UBound of an empty match array is -1, so this tests for at least one matching row.
        If UBound(drLookedUp) >= 0 Then
            Return SafeGet(drLookedUp(0)("PreferenceValue"), "")
        Else
            Return ""
        End If
    End Function

    'if the table contains a record for the preference, set it, 
    'otherwise create the record and set it
    Public Sub SetPreference(sPreferenceName As String, sPreferenceValue As String)
        Try
            Dim drLookedUp() As DataRow = dsUserPreferences.UserPreferences.Select("PreferenceName='" & Replace(sPreferenceName, "'", "''") & "'")
            If UBound(drLookedUp) >= 0 Then
                ' Writing only when the value differs skips a database update for an unchanged
                ' setting.
                If SafeGet(drLookedUp(0)("PreferenceValue"), "") <> sPreferenceValue Then
                    drLookedUp(0)("PreferenceValue") = sPreferenceValue
                    daUserPreferences.Update(dsUserPreferences.UserPreferences) 'save the settings to the database
                End If
            Else
                Dim drNew As DataRow = dsUserPreferences.UserPreferences.NewRow
                drNew.Item("PreferenceName") = sPreferenceName
                drNew.Item("PreferenceValue") = sPreferenceValue
                dsUserPreferences.UserPreferences.AddUserPreferencesRow(drNew)
                daUserPreferences.Update(dsUserPreferences.UserPreferences) 'save the settings to the database
            End If
        Catch ex As Exception
            Err.Number = 0
            Err.Clear()
        End Try
    End Sub

    Public Sub LoadFromDB()
        Try
            ' New dataset and adapter objects replace the old ones, so any rows held in memory are
            ' dropped before the table is refilled.
            dsUserPreferences = New UserPreferencesDataset
            daUserPreferences = New UserPreferencesDatasetTableAdapters.UserPreferencesTableAdapter
            daUserPreferences.Fill(dsUserPreferences.UserPreferences)
        Catch ex As Exception
            HandleException(ex, True, True, "UserPreferences LoadFromDB")
            Err.Number = 0
            Err.Clear()
        End Try
    End Sub

End Class
