Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports Microsoft.Win32

''' <summary>
''' Every member is Shared, so the class holds no state. The members share the update folder at
''' Globals.UpdateDownloadPath, its Updates.xml index, the ForceUpdateDate registry value, and the
''' UpgradeMe data folder.
''' </summary>
Public Class UpdateManager

    ''' <summary>
    ''' Returns True only when StartUpdate was called or the user refused an overdue update. Any
    ''' other path, including a swallowed exception, returns False. The index's first row whose
    ''' ProgCode matches sProgCode supplies the offered version and the patch name.
    ''' </summary>
    Public Shared Function CheckAndPerformUpdate(ByVal sProgCode As String, ByVal dCurrentUpdateVersion As Double, ByVal SpecifierRegKey As String, ByVal bReportCheck As Boolean) As Boolean
        Dim dNewVersion As Double
        Dim sPatchFile As String = ""
        Dim sPatchFilePath As String = ""
        Dim dsUpdates As New DataSet
        Try
            dsUpdates = GetUpdateSet()
            If dsUpdates.Tables.Count > 0 Then
                ' Single quotes are doubled so the program code can sit inside the quoted
                ' RowFilter literal, so O'X filters as ProgCode='O''X'.
                Dim dvUpdates As New DataView(dsUpdates.Tables(0), "ProgCode='" & Replace(sProgCode, "'", "''") & "'", "", DataViewRowState.CurrentRows)
                dNewVersion = Globals.SafeGetDbl(dvUpdates(0)("Version"), 0)
                sPatchFile = Globals.SafeGet(dvUpdates(0)("PatchFile"), "")
                ' Only the file name of the entry is taken, so the patch comes from the update folder.
                sPatchFilePath = Globals.UpdateDownloadPath & Path.GetFileName(sPatchFile)
                If dNewVersion > dCurrentUpdateVersion Then
                    Dim iDaysLeft As Integer
                    ' With no ForceUpdateDate stored yet, the user gets the full 14-day grace
                    ' period. The 14 is also the marker the later step tests before it stores a
                    ' deadline.
                    If RegistryFunctions.GetValueString("ForceUpdateDate", SpecifierRegKey, Registry.CurrentUser, "") = "" Then
                        iDaysLeft = 14
                    Else
                        ' The days left are the whole days from now until the stored deadline. A
                        ' deadline 5 days ahead gives 5, and one that has already passed gives a
                        ' negative count, which triggers the forced prompt.
                        iDaysLeft = CInt(DateDiff(DateInterval.Day, Now, CDate(RegistryFunctions.GetValueString("ForceUpdateDate", SpecifierRegKey, Registry.CurrentUser, CStr(Now)))))
                    End If
                    Dim result As System.Windows.MessageBoxResult
                    ' An overdue update gets a different prompt. Answering No returns True at
                    ' once, skips the deadline logic, and leaves the stored date unchanged.
                    If iDaysLeft < 0 Then
                        result = MsgBox("An update to WelveVia has been detected and can be run automatically.  The program cannot proceed without updating.  Do you want to start the update now?", MsgBoxStyle.YesNo)
                        If result = System.Windows.MessageBoxResult.No Then
                            Return True
                        End If
                    Else
                        result = MsgBox("An update to WelveVia has been detected and can be run automatically.  The program will need to be closed to perform the update. " & "Click 'Yes' to close WelveVia and proceed with the update or 'No' to continue without updating.  You will have " & CStr(iDaysLeft) & " days to perform the update.", MsgBoxStyle.YesNo)
                    End If
                    ' Yes in either prompt starts the patch and returns True.
                    If result = System.Windows.MessageBoxResult.Yes Then
                        StartUpdate(sPatchFilePath)
                        Return True
                    End If
                    ' A deadline is written only while the count is still the default 14, which
                    ' happens the first time the user declines. Later declines keep the original
                    ' deadline, so the countdown is not reset.
                    If iDaysLeft = 14 Then
                        Dim sForceDate As String = CStr(DateAdd(DateInterval.Day, 14, Now))
                        RegistryFunctions.SetValue("ForceUpdateDate", sForceDate, SpecifierRegKey, Registry.CurrentUser, True)
                    End If
                Else
                    ' When the program is already current, the deadline is removed, so a later
                    ' newer version starts a fresh 14-day period.
                    RegistryFunctions.DeleteValue("ForceUpdateDate", SpecifierRegKey, Registry.CurrentUser)
                    ' The "up to date" message appears only when the caller asked for it, which
                    ' lets silent background checks stay quiet.
                    If bReportCheck Then
                        MsgBox("Didn't find a update to WelveVia." & vbCrLf & "You're running the latest version of this program!", MsgBoxStyle.OkOnly)
                    End If
                End If
            End If
        Catch webEx As System.Net.WebException
        Catch ex As Exception
            Globals.HandleException(ex, False, True, "")
            Err.Clear()
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Merges or copies a UserData.mdb left in the UpgradeMe data folder into the live
    ''' UserData.mdb, then deletes the folder. After an exception the folder is left in place, so a
    ''' later call finds the source file again.
    ''' </summary>
    Public Shared Sub CheckAndPerformUserDataUpgrade()
        ' |DataDirectory| resolves to the application's data directory, so this connection opens
        ' the staged copy, not the live database.
        Dim sConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\UpgradeMe\UserData.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Dim sSrcFile As String = Globals.GetDataPath("UpgradeMe\UserData.mdb")
        Dim sDstFile As String = Globals.GetDataPath("UserData.mdb")
        Dim sUpgradeFolder As String = Globals.GetDataPath("UpgradeMe\")
        If File.Exists(sSrcFile) Then
            Using conn As New OleDbConnection(sConnectionString)
                Try
                    ProgramTracer.TraceOut("\UpgradeMe folder found: UserData.mdb upgrade will be needed")
                    ' Assigning Nothing to a Decimal gives 0. A missing version row or column
                    ' therefore compares as version 0.
                    Dim dDstVersion As Decimal = Nothing
                    Dim dSrcVersion As Decimal = Nothing
                    ' GetDstVersionInfoTable swallows its own errors and returns an empty table,
                    ' so an unreadable live database also counts as version 0.
                    Dim dtDstVersion As DataTable = GetDstVersionInfoTable()
                    If dtDstVersion.Rows.Count > 0 AndAlso dtDstVersion.Columns.Contains("Version") Then
                        dDstVersion = CDec(Globals.SafeGetDbl(dtDstVersion.Rows(0)("Version"), 0))
                    End If
                    Dim dtSrcVersion As New DataTable
                    Dim daSrcVersion As New OleDbDataAdapter("SELECT * FROM VersionInfo WHERE [Filename]='UserData.mdb'", conn)
                    daSrcVersion.Fill(dtSrcVersion)
                    If dtSrcVersion.Rows.Count > 0 AndAlso dtSrcVersion.Columns.Contains("Version") Then
                        dSrcVersion = CDec(Globals.SafeGetDbl(dtSrcVersion.Rows(0)("Version"), 0))
                    End If
                    ' The importer's two tests choose between a structural import, a plain file
                    ' overwrite, or neither. In all three cases the table corrections and the
                    ' folder deletion still run afterwards.
                    If UserDataImporter.NeedToImportUserdata(dSrcVersion, dDstVersion) Then
                        ProgramTracer.TraceOut("Src=" & CStr(dSrcVersion) & ",Dst=" & CStr(dDstVersion) & " Data Import will be performed")
                        Dim importer As New UserDataImporter(False)
                        importer.StartImportMDB(sSrcFile, sDstFile)
                        System.Windows.MessageBox.Show(importer.GetResultsMessage(), "Importing old user data", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.None, System.Windows.MessageBoxResult.OK, System.Windows.MessageBoxOptions.DefaultDesktopOnly)
                    ElseIf UserDataImporter.DoStraightUserdataCopy(dSrcVersion, dDstVersion) Then
                        ProgramTracer.TraceOut("Src=" & CStr(dSrcVersion) & ",Dst=" & CStr(dDstVersion) & " Data Import not needed (no structural changes).  Straight copy will be performed")
                        File.Copy(sSrcFile, sDstFile, True)
                    End If
                    ' The corrections run against the live UserData.mdb, so they must come after
                    ' any import or copy has replaced it.
                    CorrectDataInUserTables()
                    Directory.Delete(sUpgradeFolder, True)
                    Return
                Catch ex As Exception
                    Globals.HandleException(ex, False, True, "")
                    Return
                End Try
            End Using
        End If
        ' Reached only when no staged database exists. A leftover UpgradeMe folder is removed
        ' here, and a failure to delete it is ignored.
        If Directory.Exists(sUpgradeFolder) Then
            Try
                Directory.Delete(sUpgradeFolder, True)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the VersionInfo row for UserData.mdb from the live database. The result is an empty
    ''' table when the file, the table or the connection is unavailable.
    ''' </summary>
    Public Shared Function GetDstVersionInfoTable() As DataTable
        Dim dtVersion As New DataTable
        Try
            Dim sConnectionString As String = UserDataImporter.GetMDBConnectionString(Globals.GetDataPath("UserData.mdb"))
            Using conn As New OleDbConnection(sConnectionString)
                Dim daVersion As New OleDbDataAdapter("SELECT * FROM VersionInfo WHERE [Filename]='UserData.mdb'", conn)
                daVersion.Fill(dtVersion)
            End Using
        Catch ex As Exception
        End Try
        Return dtVersion
    End Function

    ''' <summary>
    ''' The notice is shown before the patch is launched, so the user is told first.
    ''' </summary>
    Public Shared Sub StartUpdate(ByVal sPatchFilePath As String)
        MsgBox("WelveVia will now close and the update will begin.  Please restart WelveVia after the update has finished." & " Note that because the update will be downloaded from the Internet you will have to click 'Open' or 'Run' on the following dialog box to indicate you wish to open the update executable.", MsgBoxStyle.OkOnly)
        DownloadUpdate(sPatchFilePath)
    End Sub

    ''' <summary>
    ''' Same version test as CheckAndPerformUpdate, with no prompts or registry changes. dNewVersion
    ''' starts at -1, so an empty index returns False for any current version of -1 or more.
    ''' </summary>
    Public Shared Function CheckForUpdate(ByVal sProgCode As String, ByVal dCurrentVersion As Double) As Boolean
        Try
            Dim dNewVersion As Double = -1
            Dim dsUpdates As DataSet = GetUpdateSet()
            If dsUpdates.Tables.Count > 0 Then
                Dim dvUpdates As New DataView(dsUpdates.Tables(0), "ProgCode='" & Replace(sProgCode, "'", "''") & "'", "", DataViewRowState.CurrentRows)
                dNewVersion = Globals.SafeGetDbl(dvUpdates(0)("Version"), 0)
            End If
            If dNewVersion > dCurrentVersion Then
                Return True
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Loads Updates.xml from the update location into a DataSet. Each element type becomes a
    ''' table. DTDs are ignored rather than processed.
    ''' </summary>
    Public Shared Function GetUpdateSet() As DataSet
        Dim dsUpdates As New DataSet
        Try
            Dim sUpdateFile As String = Globals.UpdateDownloadPath & "Updates.xml"
            Dim settings As New XmlReaderSettings()
            settings.DtdProcessing = DtdProcessing.Ignore
            Using reader As XmlReader = XmlReader.Create(sUpdateFile, settings)
                dsUpdates.ReadXml(reader)
            End Using
            Return dsUpdates
        Catch webEx As System.Net.WebException
        Catch ex As Exception
            Err.Clear()
        End Try
        ' After a failed read, Clear drops any rows ReadXml had already loaded. Tables that were
        ' already created may still exist, but they are empty.
        dsUpdates.Clear()
        dsUpdates.AcceptChanges()
        Return dsUpdates
    End Function

    ''' <summary>
    ''' Process.Start hands the path or address to the shell, which opens it with the associated
    ''' program. With no argument it launches Flo_Update.exe from the update location.
    ''' </summary>
    Public Shared Sub DownloadUpdate(Optional ByVal sURL As String = "")
        Try
            If sURL = "" Then
                sURL = Globals.UpdateDownloadPath & "Flo_Update.exe"
            End If
            Process.Start(sURL)
        Catch ex As Exception
            MsgBox("The update could not be started: " & ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Checks and corrects the sound profile tables and the user preferences in the live database
    ''' after an upgrade.
    ''' </summary>
    Public Shared Sub CorrectDataInUserTables()
        SoundAttenuationProfile.VerifyAndCorrectSoundProfilesTables(True)
        UserDataImporter.VerifyUserPreferences()
    End Sub

    ''' <summary>
    ''' Like CheckForUpdate, but reads the index from UpdateDownloadPath_Debug. The loaded DataSet
    ''' is returned through dsDownloaded only when a newer version is found. Otherwise dsDownloaded
    ''' keeps the caller's value.
    ''' </summary>
    Public Shared Function CheckForUpdate_Debug(ByVal sProgCode As String, ByVal dCurrentVersion As Double, Optional ByRef dsDownloaded As DataSet = Nothing) As Boolean
        Try
            Dim dsUpdates As New DataSet
            Dim sUpdateFile As String = Globals.UpdateDownloadPath_Debug & "Updates.xml"
            Dim settings As New XmlReaderSettings()
            settings.DtdProcessing = DtdProcessing.Ignore
            Using reader As XmlReader = XmlReader.Create(sUpdateFile, settings)
                dsUpdates.ReadXml(reader)
            End Using
            ' There is no table-count check here. A missing table or matching row throws, and the
            ' Catch returns False.
            Dim dvUpdates As New DataView(dsUpdates.Tables(0), "ProgCode='" & Replace(sProgCode, "'", "''") & "'", "", DataViewRowState.CurrentRows)
            If Globals.SafeGetDbl(dvUpdates(0)("Version"), 0) > dCurrentVersion Then
                dsDownloaded = dsUpdates
                Return True
            End If
        Catch webEx As System.Net.WebException
        Catch ex As Exception
            Err.Clear()
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same flow as CheckAndPerformUserDataUpgrade with three differences. Every case that does not
    ''' need an import overwrites the live file. No correction step or result message follows. The
    ''' folder is deleted through Globals.gDataDirectory.
    ''' </summary>
    Public Shared Sub CheckAndPerformUserDataUpgrade_Debug()
        Dim sConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\UpgradeMe\UserData.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Dim sSrcFile As String = Globals.GetDataPath("UpgradeMe\UserData.mdb")
        Dim sDstFile As String = Globals.GetDataPath("UserData.mdb")
        If File.Exists(sSrcFile) Then
            Using conn As New OleDbConnection(sConnectionString)
                Try
                    ProgramTracer.TraceOut("\UpgradeMe folder found: UserData.mdb upgrade will be needed")
                    Dim dDstVersion As Double = 0
                    Dim dSrcVersion As Double = 0
                    Dim dtDstVersion As DataTable = GetDstVersionInfoTable()
                    If dtDstVersion.Rows.Count > 0 AndAlso dtDstVersion.Columns.Contains("Version") Then
                        dDstVersion = Globals.SafeGetDbl(dtDstVersion.Rows(0)("Version"), 0)
                    End If
                    Dim dsSrcVersion As New DataSet
                    ' The adapter is created and filled in one statement. An empty result leaves
                    ' dSrcVersion at 0.
                    Call New OleDbDataAdapter("SELECT * FROM VersionInfo WHERE [Filename]='UserData.mdb'", conn).Fill(dsSrcVersion)
                    If dsSrcVersion.Tables.Count > 0 AndAlso dsSrcVersion.Tables(0).Rows.Count > 0 Then
                        dSrcVersion = Globals.SafeGetDbl(dsSrcVersion.Tables(0).Rows(0)("Version"), 0)
                    End If
                    ' The Double versions are converted to Decimal because NeedToImportUserdata
                    ' takes Decimal arguments.
                    If UserDataImporter.NeedToImportUserdata(CDec(dSrcVersion), CDec(dDstVersion)) Then
                        ProgramTracer.TraceOut("Src=" & CStr(dSrcVersion) & ",Dst=" & CStr(dDstVersion) & " Data Import will be performed")
                        Dim importer As New UserDataImporter(False)
                        importer.StartImportMDB(sSrcFile, sDstFile)
                    Else
                        ProgramTracer.TraceOut("Src=" & CStr(dSrcVersion) & ",Dst=" & CStr(dDstVersion) & " Data Import not needed (no structural changes).  Straight copy will be performed")
                        File.Copy(sSrcFile, sDstFile, True)
                    End If
                    Directory.Delete(Globals.gDataDirectory & "UpgradeMe", True)
                    Return
                Catch ex As Exception
                    Globals.HandleException(ex, False, True, "")
                    Return
                End Try
            End Using
        End If
    End Sub

End Class
