' Keeps the attenuation profile tables in the user database in step with the copies held in the
' program database. VerifyAndCorrectSoundProfilesTables checks the user tables and, when they fall
' short or a rebuild is forced, empties and refills each one through CreateAndRunFullAppendQuery.
' That function builds an INSERT...SELECT over only the columns whose name and data type match,
' using ColumnsMatchDataType. AddDefaultProfilesIfNeeded works on an in-memory UserDataDataSet
' instead, copying program profiles and their detail rows through InsertProfileData, which links
' each detail row to its new profile ID before saving. Other shared helpers fill blank attenuation
' fields, trim duplicate standards, and look up or validate the default AHRI 885 profile ID.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Management
Imports System.Math

Public Class SoundAttenuationProfile
    Protected m_ProfileDescription As String = "AHRI 885 Mineral Fiber"
    Protected m_RadiatedAttenuationProfile As New RadiatedSoundAttenuationProfile
    Protected m_DischargeAttenuationProfile As New DischargeSoundAttenuationProfile

    ''' <summary>
    ''' With bForce False, both user tables are read and a rebuild is triggered by any one of three
    ''' conditions: fewer than 3 profile rows, an empty detail table, or fewer than 3
    ''' non-user-defined AHRI 885 profiles. For example, 5 profiles of which only 2 are standard
    ''' AHRI 885 rows still triggers it. With bForce True the reads and checks are skipped and the
    ''' rebuild always runs.
    ''' </summary>
    Public Shared Sub VerifyAndCorrectSoundProfilesTables(Optional bForce As Boolean = False)
        Dim sQueryCheckProfiles As String
        Dim sQueryCheckDetail As String
        Dim dtCheckProfiles As UserDataDataSet
        Dim bNeedsCorrection As Boolean = False
        Dim sSQL As String

        dtCheckProfiles = New UserDataDataSet
        sQueryCheckProfiles = "SELECT * FROM AttenuationProfiles "
        sQueryCheckDetail = "SELECT * FROM AttenuationProfileDetail "
        Using cn As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim da As OleDbDataAdapter
            cn.Open()
            If bForce = False Then
                da = New OleDbDataAdapter(sQueryCheckProfiles, cn)
                da.Fill(dtCheckProfiles.AttenuationProfiles)
                da = New OleDbDataAdapter(sQueryCheckDetail, cn)
                da.Fill(dtCheckProfiles.AttenuationProfileDetail)
                If dtCheckProfiles.AttenuationProfiles Is Nothing OrElse dtCheckProfiles.AttenuationProfiles.Rows.Count < 3 Then
                    bNeedsCorrection = True
                ElseIf dtCheckProfiles.AttenuationProfileDetail.Rows.Count = 0 Then
                    bNeedsCorrection = True
                Else
                    Dim iRequired As Integer = 3
                    sSQL = "[UserDefined] = 0 AND [StandardName] = 'AHRI 885'"
                    If UtilityFunctions.SafeGetRows(dtCheckProfiles.AttenuationProfiles, sSQL).Length < iRequired Then
                        bNeedsCorrection = True
                    End If
                End If
            End If

            If bNeedsCorrection Or bForce = True Then
                ' The program database is the source and the already open user connection is the
                ' destination; the user file path is passed so the INSERT, which runs on the
                ' source connection, can address the destination file directly.
                Using cnTarget As New OleDbConnection(My.Settings.ProgramDataConnectionString)
                    cnTarget.Open()
                    Try
                        Dim sTargetDatabase As String = Globals.GetDataPath("UserData.mdb")

                        ' The tables are handled in the listed order, each one emptied and
                        ' refilled before the next. CreateAndRunFullAppendQuery catches its own
                        ' errors and returns False, so a failure on the first table does not stop
                        ' the second.
                        For Each sTable As String In New String() {"AttenuationProfiles", "AttenuationProfileDetail"}
                            Call CreateAndRunFullAppendQuery(sTable, sTable, cnTarget, cn, sTargetDatabase)
                        Next

                        Exit Try

                    Catch ex As Exception
                    End Try
                End Using
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Returns True unless a step throws. On failure the exception goes to Globals.HandleException
    ''' together with the SQL built so far, which is still empty if the error came before the INSERT
    ''' text was built.
    ''' </summary>
    Public Shared Function CreateAndRunFullAppendQuery(srcTable As String, dstTable As String, cnSrc As OleDbConnection, cnDest As OleDbConnection, ByVal dstFilePath As String) As Boolean

        CreateAndRunFullAppendQuery = True
        Dim sSQL As String = ""
        Try
            Dim dt1 As DataTable = New DataTable()
            Dim dt2 As DataTable = New DataTable()
            Dim cols As List(Of String) = New List(Of String)
            Dim srcCols As List(Of String) = New List(Of String)
            Dim strCols As String
            Dim strSrcCols As String

            Dim sSRCTable As String = "SELECT * FROM " & srcTable
            Dim sDESTTable As String = "SELECT * FROM " & dstTable
            Dim sSQLDelete As String = "DELETE FROM " & dstTable

            ' The delete runs before anything else and is not reversed if a later step throws, so
            ' a failure after this point leaves the destination table empty.
            Dim cmdDelete As New OleDbCommand(sSQLDelete, cnDest)
            cmdDelete.ExecuteNonQuery()

            ' After the delete, dt1 holds no rows, but Fill still supplies the destination's
            ' column list, which is all the loop below needs.
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(sDESTTable, cnDest)
            da.Fill(dt1)
            Dim daSrce = New OleDbDataAdapter(sSRCTable, cnSrc)
            daSrce.Fill(dt2)

            If (dt1.Columns.Count > 0) Then
                For Each dc As DataColumn In dt1.Columns
                    Dim contains As Boolean = False
                    Dim srcName As String = String.Empty
                    ' A destination column is included only when the source has a column of the
                    ' same name and the identical .NET type. For example, Int32 ID on both sides
                    ' is copied; a destination column absent from the source, or Int16 against
                    ' Int32, is left out and takes its default.
                    If dt2.Columns.Contains(dc.ColumnName) AndAlso ColumnsMatchDataType(dt2.Columns(dc.ColumnName), dc) Then
                        contains = True
                        srcName = dc.ColumnName
                    End If
                    If contains AndAlso Not String.IsNullOrEmpty(srcName) Then
                        cols.Add("[" & dc.ColumnName & "]")
                        srcCols.Add(srcTable & ".[" & srcName & "]")
                    End If
                Next
            End If

            strCols = String.Join(",", cols)
            strSrcCols = String.Join(",", srcCols)

            ' The destination is named by file path in brackets, so a single statement copies rows
            ' across databases. With columns ID and Name the text becomes INSERT INTO
            ' [...].AttenuationProfiles ( [ID],[Name] ) SELECT
            ' AttenuationProfiles.[ID],AttenuationProfiles.[Name] FROM [AttenuationProfiles];
            ' because ID is copied as-is, the detail rows keep pointing at the same profile IDs.
            sSQL = String.Format("INSERT INTO [{0};PWD=YOUR_DB_PASSWORD;].{1} ( {2} ) ", dstFilePath, dstTable, strCols)
            sSQL &= String.Format(" SELECT {0} FROM [{1}];", strSrcCols, srcTable)
            Dim cmd As OleDbCommand = New OleDbCommand(sSQL, cnSrc)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreateAndRunFullAppendQuery = False
            Call Globals.HandleException(ex, False, True, sSQL)
        End Try

    End Function

    ''' <summary>
    ''' Returns False if either column is Nothing; otherwise it returns True only when both DataType
    ''' values are the very same Type.
    ''' </summary>
    Public Shared Function ColumnsMatchDataType(col1 As DataColumn, col2 As DataColumn) As Boolean
        If (col1 Is Nothing) OrElse col2 Is Nothing Then
            ColumnsMatchDataType = False
        ElseIf (col1.DataType Is col2.DataType) Then
            ColumnsMatchDataType = True
        Else
            ColumnsMatchDataType = False
        End If
    End Function

    ''' <summary>
    ''' Uses the same three-row minimum as the first check in VerifyAndCorrectSoundProfilesTables.
    ''' </summary>
    Private Shared Function CheckSoundProfilesTable(ByVal ds As UserDataDataSet) As Boolean
        If ds.AttenuationProfiles Is Nothing OrElse ds.AttenuationProfiles.Rows.Count < 3 Then
            CheckSoundProfilesTable = False
        Else
            CheckSoundProfilesTable = True
        End If
    End Function

    ''' <summary>
    ''' Exits at once when the dataset is missing, has no tables, or already holds an AHRI 885 row,
    ''' so the defaults are added at most once per dataset.
    ''' </summary>
    Public Shared Sub AddDefaultProfilesIfNeeded(dsDest As UserDataDataSet)
        If dsDest Is Nothing OrElse dsDest.Tables.Count = 0 OrElse dsDest.AttenuationProfiles.Select("StandardName = 'AHRI 885'").Length > 0 Then Exit Sub
        Dim dsSRC As New UserDataDataSet

        Try
            Dim cn As OleDbConnection
            Dim sQuery As String
            Dim da As OleDbDataAdapter

            cn = New OleDbConnection
            cn.ConnectionString = My.Settings.ProgramDataConnectionString
            sQuery = "SELECT * FROM AttenuationProfiles "
            da = New OleDbDataAdapter(sQuery, cn)
            da.Fill(dsSRC.AttenuationProfiles)
            cn.Close()

            cn = New OleDbConnection
            cn.ConnectionString = My.Settings.ProgramDataConnectionString
            sQuery = "SELECT * FROM AttenuationProfileDetail"
            da = New OleDbDataAdapter(sQuery, cn)
            da.Fill(dsSRC.AttenuationProfileDetail)
            cn.Close()
        Catch ex As Exception
            ' Clearing the tables makes the count check below false, so a failed read copies
            ' nothing.
            dsSRC.Tables.Clear()
        End Try

        If dsSRC.Tables.Count > 0 Then
            Try
                Dim da As New UserDataDataSetTableAdapters.AttenuationProfileDetailTableAdapter
                ' The destination detail table is reloaded from the user database before copying;
                ' a failure here is ignored and the copy still runs.
                da.Fill(dsDest.AttenuationProfileDetail)
            Catch ex As Exception
            End Try
            Call InsertProfileData(dsSRC, dsDest)
        End If
    End Sub

    ''' <summary>
    ''' In every profile row, each of the four UserDefinedAtt columns that is null or empty is set
    ''' to six zero values separated by tildes. The table is written back to the database only if at
    ''' least one value changed.
    ''' </summary>
    Public Shared Sub SetRequiredProfileFields(ByVal dsDest As UserDataDataSet)
        'default profile row may contain null values in required
        'fields when upgrading from very old versions
        If dsDest.AttenuationProfiles.Rows.Count > 0 Then
            Dim bChanged As Boolean = False
            For Each testRow As DataRow In dsDest.AttenuationProfiles.Rows
                Dim def As String = "0~0~0~0~0~0"
                Dim attValues As New Dictionary(Of String, String)
                attValues.Add("UserDefinedAtt1", Globals.SafeGet(testRow("UserDefinedAtt1"), ""))
                attValues.Add("UserDefinedAtt2", Globals.SafeGet(testRow("UserDefinedAtt2"), ""))
                attValues.Add("UserDefinedAtt3", Globals.SafeGet(testRow("UserDefinedAtt3"), ""))
                attValues.Add("UserDefinedAtt4", Globals.SafeGet(testRow("UserDefinedAtt4"), ""))
                For Each col As String In attValues.Keys.ToArray
                    If String.IsNullOrEmpty(attValues(col)) Then
                        testRow(col) = def.Substring(0)
                        bChanged = True
                    End If
                Next
            Next
            If bChanged Then
                Dim da As New UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter
                da.Update(dsDest.AttenuationProfiles)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each source profile is copied column by column, except ID and auto-increment columns, into a
    ''' new destination row. Each of its detail rows is then copied with AttenuationProfileID
    ''' replaced by the new profile's ID. An exception discards the pending changes and stops the
    ''' loop; both tables are saved only when every profile copied without error.
    ''' </summary>
    Private Shared Sub InsertProfileData(ByVal dsSource As UserDataDataSet, ByVal dsDest As UserDataDataSet)
        If dsSource IsNot Nothing AndAlso dsDest IsNot Nothing Then
            Dim bHadFails As Boolean = False
            For Each src As UserDataDataSet.AttenuationProfilesRow In dsSource.AttenuationProfiles
                Dim iID As Integer = Globals.SafeGet(src("ID"), "")
                Try
                    Dim iNewID As Integer
                    ' Details are matched on the profile's original ID before the new row is
                    ' created, because the copy receives a different ID.
                    Dim srcDetails As DataRow() = dsSource.AttenuationProfileDetail.Select("AttenuationProfileID = " & iID)
                    Dim newProfile As DataRow = dsDest.AttenuationProfiles.NewRow
                    For Each col As DataColumn In newProfile.Table.Columns
                        If col.ColumnName.ToUpper <> "ID" AndAlso Not col.AutoIncrement Then
                            newProfile(col.ColumnName) = src(col.ColumnName)
                        End If
                    Next
                    dsDest.AttenuationProfiles.Rows.Add(newProfile.ItemArray)
                    ' The new ID is read from newProfile, whose ID the table fills when NewRow is
                    ' called if the column auto-increments. A result of -1 means no ID was found,
                    ' and the profile's detail rows are then skipped.
                    iNewID = Globals.SafeGetInt(newProfile("ID"), -1)
                    If iNewID <> -1 Then
                        For Each det As DataRow In srcDetails
                            Dim newDetail As DataRow = dsDest.AttenuationProfileDetail.NewRow
                            For Each col As DataColumn In newDetail.Table.Columns
                                If Not (col.ColumnName.ToUpper = "ID" AndAlso col.AutoIncrement) Then
                                    If col.ColumnName.ToUpper = "ATTENUATIONPROFILEID" Then
                                        newDetail(col.ColumnName) = iNewID
                                    Else
                                        newDetail(col.ColumnName) = det(col.ColumnName)
                                    End If
                                End If
                            Next
                            dsDest.AttenuationProfileDetail.Rows.Add(newDetail.ItemArray)
                        Next
                    End If
                Catch ex As Exception
                    ' RejectChanges discards every pending change in dsDest, including changes
                    ' made before this method was called.
                    dsDest.RejectChanges()
                    bHadFails = True
                    Exit For
                End Try
            Next
            If Not bHadFails Then
                Dim daProfiles As New UserDataDataSetTableAdapters.AttenuationProfilesTableAdapter
                Dim daDetail As New UserDataDataSetTableAdapters.AttenuationProfileDetailTableAdapter
                Dim iRowsAffected As Integer = 0
                ' Profiles are saved before detail rows, so the parent rows exist when their
                ' details are written.
                iRowsAffected += daProfiles.Update(dsDest.AttenuationProfiles)
                iRowsAffected += daDetail.Update(dsDest.AttenuationProfileDetail)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps one row for the standard name. The rows are walked from last to first: the first n-1
    ''' matches met, which are the later rows, are deleted, and the earliest remaining row has its
    ''' ProfileName set to the standard name. For example, with matches at positions 1, 4 and 7,
    ''' rows 7 and 4 are deleted and row 1 is kept and renamed.
    ''' </summary>
    Public Shared Sub RemoveDuplicateStandards(ByRef dt As UserDataDataSet.AttenuationProfilesDataTable, ByVal sStandardName As String)
        If dt.Columns.Contains("StandardName") Then
            Dim selected() As DataRow
            selected = dt.Select("StandardName ='" & If(sStandardName, "").Replace("'", "''") & "'")
            If selected.Length >= 2 Then
                Dim curIndex As Integer
                Dim maxIndex As Integer
                Dim i As Integer
                curIndex = 0
                maxIndex = selected.Length - 1
                Dim r As DataRow
                i = dt.Rows.Count - 1
                While i >= 0
                    r = dt.Rows(i)
                    If Globals.SafeGet(r("StandardName"), "") = sStandardName Then
                        If curIndex < maxIndex Then
                            r.Delete()
                            curIndex += 1
                        Else
                            'Lets not break anything, but make this clear
                            r("ProfileName") = sStandardName.Substring(0)
                        End If
                    End If
                    i -= 1
                End While
                ' AcceptChanges commits the deletions only in memory; nothing is written to the
                ' database here.
                dt.AcceptChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the lowest ID among the non-user-defined AHRI 885 profiles. It returns 0 when there
    ''' is no such row or the query fails, since Nothing assigned to an Integer is 0. The function
    ''' has no declared return type, so the value comes back as Object.
    ''' </summary>
    Public Shared Function GetDefaultAttenProfileID()
        Dim iReturn As Integer = Nothing
        Using cn As New OleDbConnection(My.Settings.UserDataConnectionString)
            Try
                Dim ds As New UserDataDataSet
                'Open a connection
                Dim sQuery As String = "SELECT * FROM AttenuationProfiles "
                sQuery &= " WHERE [UserDefined] = 0 AND [StandardName] ='AHRI 885'"
                sQuery &= " ORDER BY [ID]"
                Dim da As OleDbDataAdapter
                da = New OleDbDataAdapter(sQuery, cn)
                da.Fill(ds.AttenuationProfiles)
                If ds.AttenuationProfiles.Rows.Count > 0 Then
                    iReturn = Globals.SafeGetInt(ds.AttenuationProfiles.Rows(0).Item("ID"), 0)
                End If
            Catch ex As Exception
            End Try
        End Using
        Return iReturn
    End Function

    ''' <summary>
    ''' Returns True only when the row's AttenuationProfileID matches exactly one profile in the
    ''' user database. A Nothing row, an ID that SafeGetInt turns into 0 with no match, zero or
    ''' several matches, or any error all return False.
    ''' </summary>
    Public Shared Function SoundProfileIsValid(ByVal drDefault As DataRow) As Boolean
        If drDefault IsNot Nothing Then
            Dim iDefaultProfile As Integer
            iDefaultProfile = Globals.SafeGetInt(drDefault.Item("AttenuationProfileID"), 0)
            Using cn As New OleDbConnection(My.Settings.UserDataConnectionString)
                Try
                    Dim ds As New UserDataDataSet
                    'Open a connection
                    Dim sQuery As String = "SELECT * FROM AttenuationProfiles "
                    sQuery &= " WHERE [ID] =" & iDefaultProfile
                    Dim da As OleDbDataAdapter
                    da = New OleDbDataAdapter(sQuery, cn)
                    da.Fill(ds.AttenuationProfiles)
                    If ds.AttenuationProfiles.Rows.Count = 1 Then
                        SoundProfileIsValid = True
                        Exit Function
                    End If
                Catch ex As Exception
                End Try
            End Using
        End If
        SoundProfileIsValid = False
    End Function

End Class
