' Copies user data from an older Access .mdb file into a newer one, table by table, but only when
' the source's stored version is lower than the destination's. All writes go to a temporary copy
' of the destination. That copy replaces the destination only if every planned table was copied;
' otherwise it is deleted. StartImportMDB either runs ImportMDB_Worker directly, or opens a
' progress dialog whose Loaded event starts a BackgroundWorker that runs it and reports progress
' as messages. The counts in lstCopiedTables and iTablesToCopy are shared by the progress handler,
' the result text and the success test.
Imports System.IO
Imports System.Windows

''' <summary>
''' Holds the UpdateTypes description strings that mark an update-log row as a table or column
''' rename. The log filters match them against the [Change] alias.
''' </summary>
Public Module UserDataChanges
  Public RENAME_COLUMN As String = "RENAME_COLUMN"
  Public RENAME_TABLE As String = "RENAME_TABLE"

End Module
''' <summary>
''' Keeps per-run state across calls. ClearProgress must run before each import so the counts from
''' an earlier run on the same instance do not carry over.
''' </summary>
Public Class UserDataImporter
  ''' <summary>
  ''' Names of tables whose append succeeded in this run. ImportedAllTables compares their count
  ''' with iTablesToCopy.
  ''' </summary>
  Private lstCopiedTables As New List(Of String)
  ''' <summary>
  ''' Uppercased destination table names that GetTablesToCopy expects to copy. The main loop checks
  ''' it to decide whether a skipped table ends the import.
  ''' </summary>
  Private lstTablesToCopy As New List(Of String)

  ''' <summary>
  ''' Holds uppercase names, so lookups must uppercase the table name first, as UCase and ToUpper do
  ''' below.
  ''' </summary>
  Private hashExcludedTables As New HashSet(Of String)
  Private sFileFormat As String
  ''' <summary>
  ''' Is also put in the excluded set by the constructor, and PopulateUpdateTable reads the log only
  ''' while that entry is present.
  ''' </summary>
  Private UpdateLogTableName As String = "UPDATELOG"
  ''' <summary>
  ''' Serves as the divisor for the per-table progress step and as the target count for success. It
  ''' stays 0 when no import is needed.
  ''' </summary>
  Private iTablesToCopy As Integer
  ''' <summary>
  ''' Both versions come from VERSIONINFO rounded to two places, and are 0 when that row cannot be
  ''' read.
  ''' </summary>
  Public UDestVersion As Decimal

  Public USourceVersion As Decimal
  Private sSourceDBPath As String
  Private sDestDBPath As String
  Public NeedToImport As Boolean
  Public ImportSuccess As Boolean
  Public DoImportWithUpdates As Boolean


  Public bTestMode As Boolean
  ''' <summary>
  ''' When True, the first failed table clears bCopyOK. After that, tables present in both files are
  ''' no longer copied; only renamed ones still are.
  ''' </summary>
  Public StopImportOnError As Boolean
  Public ShowProgressWindow As Boolean
  Public ErrorLogger As List(Of String)
  Public ResultsLogger As List(Of String)
  ''' <summary>
  ''' Set only on the progress-window path. ImportMDB_Worker checks it for Nothing before reporting
  ''' progress.
  ''' </summary>
  Protected worker As System.ComponentModel.BackgroundWorker
  Protected ucProgress As ucProgressWindow
  Protected vmProgress As ProgressWindowViewModel
  Private ProgressTimer As Stopwatch = New Stopwatch


#Region "Start here to import MDB ..."

  ''' <summary>
  ''' The excluded names are uppercase to match the UCase lookups. Each log starts with a line break
  ''' so the joined result text starts on a new line.
  ''' </summary>
  Sub New(Optional ByVal bShowWindow As Boolean = False)
    hashExcludedTables.Add(UpdateLogTableName)
    hashExcludedTables.Add("UPDATETYPES")
    hashExcludedTables.Add("VERSIONINFO")
    hashExcludedTables.Add("USERDEFINEDSCHEDULES")
    hashExcludedTables.Add("ATTENUATIONPROFILES")
    hashExcludedTables.Add("ATTENUATIONPROFILEDETAIL")

    sFileFormat = ".mdb"
    bTestMode = False

    NeedToImport = False
    ImportSuccess = False
    DoImportWithUpdates = False

    StopImportOnError = True
    ShowProgressWindow = bShowWindow

    ErrorLogger = New List(Of String)
    ResultsLogger = New List(Of String)
    ErrorLogger.Add(vbCrLf)
    ResultsLogger.Add(vbCrLf)
    ProgressTimer = New Stopwatch
  End Sub

  ''' <summary>
  ''' Both files must exist. With a window, ShowDialog blocks until the dialog closes, and the
  ''' import starts from its Loaded event. Without one, the import runs synchronously on the
  ''' caller's thread.
  ''' </summary>
  Public Sub StartImportMDB(ByVal srcPath As String, ByVal dstPath As String)
    Dim sHeader As String
    Dim handler As RoutedEventHandler
    sSourceDBPath = srcPath
    sDestDBPath = dstPath

    If File.Exists(sSourceDBPath) AndAlso File.Exists(sDestDBPath) Then
      If ShowProgressWindow Then
        sHeader = "Importing old user data after update"
        vmProgress = New ProgressWindowViewModel
        ucProgress = New ucProgressWindow(vmProgress, sHeader)
        ' Deferring the worker to Loaded means progress reports arrive only once the dialog exists
        ' to receive them.
        handler = Sub(y As Object, x As RoutedEventArgs)
                    InitializeWorker(Me, ucProgress)
                  End Sub
        AddHandler ucProgress.Loaded, handler
        ' Called with both flags False while importing; Worker_Completed calls it with True, False
        ' when the import fails.
        ucProgress.ShowButtons(False, False)
        ucProgress.ShowDialog()
      Else
        ImportSuccess = ImportMDB_Worker(sSourceDBPath, sDestDBPath)
      End If
    Else
      ' bFileError is set when the source is missing, and bFileErrorSrc when the destination is
      ' missing. The messages below follow that pairing.
      Dim bFileError As Boolean = False
      Dim bFileErrorSrc As Boolean = False
      If Not File.Exists(sSourceDBPath) Then
        bFileError = True
      End If
      If Not File.Exists(sDestDBPath) Then
        bFileErrorSrc = True
      End If

      If bFileErrorSrc AndAlso bFileError Then
        ResultsLogger.Add("Can't find source or destination UserData.mdb files.")
      ElseIf bFileError AndAlso Not bFileErrorSrc Then
        ResultsLogger.Add("Can't find source /UpgradeMe/UserData.mdb file.")
      Else
        ResultsLogger.Add("Can't find destination UserData.mdb file.")
      End If
      ResultsLogger.Add(vbCrLf & "Skipping import of user data after update.")
    End If
  End Sub

  Public Sub ImportMDB_Test()
    Dim sSource As String
    Dim sDestin As String
    Dim arrFiles As String() = {"UserData 01"}
    ' Local copy of the field's extension. For example, "UserData 01" gives "UserData 01.mdb" as
    ' source and "UserData 01 out.mdb" as destination.
    Dim sFileFormat As String = Me.sFileFormat

    Dim sTestPath As String = GetDataPath("Tests\")

    For Each sFileName As String In arrFiles
      sSource = sTestPath & sFileName & sFileFormat
      sDestin = sTestPath & sFileName & " out" & sFileFormat

      StartImportMDB(sSource, sDestin)
    Next
  End Sub

  Public Sub ImportMDBFile_Test(ByVal bTest As Boolean)
    bTestMode = bTest
    If bTestMode Then
      ImportMDB_Test()
    End If
  End Sub

  ''' <summary>
  ''' Resets the per-run counters so progress and success are judged on this run only.
  ''' </summary>
  Private Sub ClearProgress()
    lstCopiedTables.Clear()
    lstTablesToCopy.Clear()
    iTablesToCopy = 0
  End Sub
  '############################################################
  Public Function ImportMDB_Worker(ByVal srcPath As String, ByVal dstPath As String) As Boolean
    ' Backs up the destination to a temp file, compares versions, copies each planned table into
    ' the temp file, and runs version-specific fix-ups. It then swaps the temp file in only if
    ' every planned table copied. Returns that outcome and records the result text.
    Dim strConnSrc As String = GetMDBConnectionString(srcPath)
    Dim strConnDst As String = GetMDBConnectionString(dstPath)

    ' For example, "D:\Data\UserData.mdb" becomes "D:\Data\UserData tmp.mdb".
    Dim destTmpFilePath As String = GetUserMDBTempPath(dstPath)
    Dim strConnDstTmp As String = GetMDBConnectionString(destTmpFilePath)
    Dim bSuccess As Boolean
    ProgressTimer.Restart()

    ' The copy overwrites any leftover temp file, so every run starts from the current destination
    ' contents.
    CreateBackupDestFile(dstPath, destTmpFilePath)

    Dim bCopyOK As Boolean = True
    Dim dNewProg As Double
    Dim dProgPct As Double
    ' Milliseconds paused before each table copy.
    Dim iDelay As Integer = 30

    dNewProg = 0
    dProgPct = 0
    ClearProgress()

    ' Opens and closes both files first, so an unreadable file is logged instead of failing inside
    ' the copy loop.
    If CanAccessMDBFiles(strConnSrc, strConnDstTmp) Then

      Try
        Using connOleDest As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConnDstTmp)
          Using connOleSource As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConnSrc)
            Dim dtDestSchema As DataTable
            Dim dtSrcSchema As DataTable
            Dim dtUpdated As DataTable = New DataTable

            connOleDest.Open()
            ' The Tables schema also lists system tables and views, which is why later selects
            ' filter on TABLE_TYPE = 'TABLE'.
            dtDestSchema = connOleDest.GetSchema("Tables")
            connOleSource.Open()
            dtSrcSchema = connOleSource.GetSchema("Tables")

            ' Must run before NeedToImportUserdata, which reads the two version fields it sets.
            SetUserDataVersions(connOleSource, connOleDest)

            '----------------------------------------
            NeedToImport = NeedToImportUserdata(USourceVersion, UDestVersion)
            ' Reset each run; CreateAndRunFullAppendQuery reads this flag to decide whether column
            ' renames are looked up.
            DoImportWithUpdates = False
            If NeedToImport Then
              'check if update tables there matches the UUserdata
              '-->1.18 update causes change in column name
              If CheckForUpdateChanges() Then
                ' Loaded only when the versions are exactly one step apart, such as 1.17 to 1.18.
                ' Otherwise dtUpdated stays an empty table and every rename lookup is skipped.
                dtUpdated = PopulateUpdateTable(connOleDest, dtDestSchema)
                If dtUpdated.Rows.Count > 0 Then
                  DoImportWithUpdates = True
                End If
              End If


                ' Computed even when no rename log was loaded; the empty dtUpdated then limits the
                ' plan to tables present under the same name.
                lstTablesToCopy = GetTablesToCopy(dtSrcSchema, dtDestSchema, dtUpdated)
                iTablesToCopy = lstTablesToCopy.Count
                If iTablesToCopy > 0 Then
                  ' For example, 8 tables give a step of 12.5, reaching 100 after the eighth copy.
                  dProgPct = 100 / iTablesToCopy
                End If

            End If

            If NeedToImport Then

              If dtSrcSchema.Rows.Count > 0 AndAlso dtDestSchema.Rows.Count > 0 Then
                Dim aDestTableRows As DataRow()
                Dim sDestTablename As String
                Dim sTableName As String

                ' Walks destination tables in schema order; sTableName is the destination name.
                For Each rowDest As DataRow In dtDestSchema.Select("TABLE_TYPE = 'TABLE'")
                  Dim bHasChange As Boolean = False

                  'get information from schemas
                  sTableName = SafeGet(rowDest("TABLE_NAME"), "")
                  ' sDestTablename is the name read from the source file. It starts as the
                  ' destination name and becomes the logged old name when a rename is found.
                  sDestTablename = sTableName
                  ' Despite its name, this array holds matching rows from the source schema.
                  aDestTableRows = dtSrcSchema.Select("TABLE_NAME = '" & sTableName & "'")

                  ' A rename is looked up only when the destination name is absent from the
                  ' source.
                  If DoImportWithUpdates AndAlso aDestTableRows.Length = 0 Then
                    'get corrected table name from updatelog. i.e. UserDefinedSchedules renamed UserDefinedSchedGroups
                    Dim rowDestRenamed = GetRenamedTableRow(dtUpdated, UserDataChanges.RENAME_TABLE, sTableName)
                    If rowDestRenamed IsNot Nothing Then
                      sDestTablename = SafeGet(rowDestRenamed("OldValue"), "")
                      bHasChange = True
                    End If
                  End If

                  ' Renamed tables are still copied after bCopyOK turns False, because bHasChange
                  ' bypasses that flag.
                  If (bCopyOK AndAlso aDestTableRows.Length > 0) OrElse bHasChange Then
                    ' UCase lets a table named "UpdateLog" match the uppercase excluded entry.
                    If Not hashExcludedTables.Contains(UCase(sTableName)) Then 'do not copy updatelog or updatetypes tables

                      Global.System.Threading.Thread.Sleep(iDelay)
                      ' Argument order is source name, then destination name.
                      bSuccess = CreateAndRunFullAppendQuery(sDestTablename, sTableName, connOleSource, connOleDest, destTmpFilePath, dtUpdated)
                      If bSuccess Then
                        lstCopiedTables.Add(sTableName)
                        dNewProg += dProgPct

                        If ShowProgressWindow AndAlso worker IsNot Nothing Then
                          ' Raises ProgressChanged, which Worker_ProgressChanged turns into a
                          ' progress message.
                          worker.ReportProgress(CInt(dNewProg))
                        End If
                      Else
                        If StopImportOnError Then
                          bCopyOK = False
                        End If
                      End If
                    End If
                  Else
                    ' A planned table that was not copied here ends the loop. The remaining tables
                    ' are then not attempted, and ImportedAllTables will be False.
                    If lstTablesToCopy.Contains(sTableName.ToUpper) Then
                      Exit For
                    End If
                  End If
                Next
                ' Runs even after an early stop. Its changes sit in the temp file, which is
                ' deleted unless all tables copied.
                RunQueriesForSpecificVersions(connOleDest)
              End If
            End If
          End Using
        End Using
      Catch ex As Exception
        ' Any exception leaves the copied count short of the plan, so the temp file is deleted
        ' below.
        Globals.HandleException(ex, False, True, "ImportMDB_Worker()")
        ErrorLogger.Add(ex.Message)
      End Try
    Else
      ErrorLogger.Add("Cannot access source or dest. UserData.mdb files")
    End If

    '----------------------------------------
    Dim success As Boolean = False
    ' When NeedToImport is False, iTablesToCopy is 0, so ImportedAllTables fails and the temp copy
    ' is deleted.
    If ImportedAllTables() AndAlso FileMethods.RenameFile(destTmpFilePath, dstPath) Then
      success = True
    Else
      FileMethods.DeleteFile(destTmpFilePath)
    End If

    ProgressTimer.Stop()

    ProgramTracer.TraceOut(String.Format("Imported {0}/{1} tables", lstCopiedTables.Count, iTablesToCopy))
    If lstCopiedTables.Count > 0 Then
      ProgramTracer.TraceOut(String.Format("Tables: {0}", UtilityFunctions.BuildStringFromList(lstCopiedTables, "", ", ")))
    End If
    ' ElapsedMilliseconds divided by 1000, so 2500 ms prints as 2.5.
    ProgramTracer.TraceOut(String.Format("Time elapsed: {0} sec", ProgressTimer.ElapsedMilliseconds / 1000))
    '##############################################################
    RecordImportResult(success, dNewProg)

    Return success
  End Function
  ''' <summary>
  ''' Empties dstTable in the destination, then inserts every source row for the destination columns
  ''' that have a type-compatible source column. Matches are made directly by name, or through a
  ''' logged column rename. Returns False when any step throws.
  ''' </summary>
  Public Function CreateAndRunFullAppendQuery(ByVal srcTable As String, ByVal dstTable As String, _
        ByVal cnSrc As OleDb.OleDbConnection, _
        ByVal cnDest As OleDb.OleDbConnection, _
        ByVal dstFilePath As String, _
        ByVal dtUpdated As DataTable) As Boolean
    Dim bSuccess As Boolean = True
    Dim sSQL2 As String = ""

    Dim dtDestAdapter As DataTable = New DataTable
    Dim dtSrcAdapter As DataTable = New DataTable
    Dim sDestColList As String = ""
    Dim sSrcColList As String = ""
    Dim bFirstValue As Boolean = True
    Dim sSQLSelectSrc As String
    Dim sSQLSelectDest As String
    Dim sSQLDeleteDest As String


    Try
      sSQLSelectSrc = "SELECT * FROM " & srcTable
      sSQLSelectDest = "SELECT * FROM " & dstTable
      ' The delete runs first, so the destination holds only source rows after the append.
      sSQLDeleteDest = "DELETE FROM " & dstTable

      Dim cmDelDest As New OleDb.OleDbCommand(sSQLDeleteDest, cnDest)
      cmDelDest.ExecuteNonQuery()

      Dim cmdDestAdapter As New OleDb.OleDbDataAdapter(sSQLSelectDest, cnDest)
      ' Filled after the delete, so this table is empty; only its column schema is used.
      cmdDestAdapter.Fill(dtDestAdapter)

      Dim cmdSrcAdapter As New OleDb.OleDbDataAdapter(sSQLSelectSrc, cnSrc)
      ' The source rows are loaded just to learn its columns and their types.
      cmdSrcAdapter.Fill(dtSrcAdapter)

      If dtDestAdapter.Columns.Count > 0 Then
        For Each desCol As DataColumn In dtDestAdapter.Columns
          Dim bValuesMatch As Boolean = False
          Dim sSourceColName As String = String.Empty
          ' A direct match needs the same column name and a compatible type per
          ' ColumnsMatchDataType.
          If dtSrcAdapter.Columns.Contains(desCol.ColumnName) AndAlso
                ColumnsMatchDataType(dtSrcAdapter.Columns(desCol.ColumnName), desCol) Then
            bValuesMatch = True
            sSourceColName = desCol.ColumnName
          ElseIf Not dtSrcAdapter.Columns.Contains(desCol.ColumnName) AndAlso DoImportWithUpdates Then
            ' Looks up a logged rename for this source table whose new value is the destination
            ' column. For example, a row with NewValue "NewCol" and OldValue "OldCol" pairs
            ' [NewCol] with srcTable.[OldCol].
            Dim rowSrcCol As DataRow = GetUpdatedColRow(dtUpdated, UserDataChanges.RENAME_COLUMN, srcTable, desCol.ColumnName)
            If rowSrcCol IsNot Nothing Then
              sSourceColName = SafeGet(rowSrcCol("OldValue"), "").Trim
              If sSourceColName <> String.Empty AndAlso dtSrcAdapter.Columns.Contains(sSourceColName) AndAlso
                    ColumnsMatchDataType(dtSrcAdapter.Columns(sSourceColName), desCol) Then
                bValuesMatch = True
              End If
            End If

          End If

          ' Destination columns with no compatible source column are left out of the insert.
          If bValuesMatch AndAlso Not String.IsNullOrEmpty(sSourceColName) Then
            If Not bFirstValue Then
              sDestColList += ", "
              sSrcColList += ", "
            End If
            sDestColList += "[" & desCol.ColumnName & "]"
            ' For example, columns A and B in table T give "[A], [B]" and "T.[A], T.[B]".
            sSrcColList += srcTable & ".[" & sSourceColName & "]"
            bFirstValue = False
          End If
        Next
      End If

      ' Jet's bracketed file-path syntax lets one statement, run on the source connection, insert
      ' straight into the temp destination file. If no columns matched, the lists are empty, the
      ' statement cannot run, and the catch returns False.
      sSQL2 = String.Format("INSERT INTO [{0};PWD=PLACEHOLDER_PASSWORD;].{1} ( {2} ) ", dstFilePath, dstTable, sDestColList)

      sSQL2 += String.Format(" SELECT {0} FROM [{1}];", sSrcColList, srcTable)

      Dim cmdResults As New OleDb.OleDbCommand(sSQL2, cnSrc)
      cmdResults.ExecuteNonQuery()

    Catch ex As Exception
      bSuccess = False
      ' The failed SQL text is passed as context for the exception report.
      HandleException(ex, False, True, sSQL2)
    End Try

    Return bSuccess
  End Function

  ''' <summary>
  ''' Fills new or renamed columns after the copy, when the destination is exactly 1.17 or 1.18 and
  ''' the source is older. For example, source 1.16 into destination 1.17 queues the three 1.17
  ''' queries.
  ''' </summary>
  Private Sub RunQueriesForSpecificVersions(ByVal cnDestination As OleDb.OleDbConnection)
    Dim lstQueries As New List(Of String)
    Dim sQuery As String
    Dim bHasQueries As Boolean = False

    If CDbl(UDestVersion) = 1.17 AndAlso CDbl(USourceVersion) < 1.17 Then
      'in 1.17:
      'column ProdcutClass added to TUMasterSchedule

      sQuery = "UPDATE [TUMasterSchedule] SET [ProductClass] = 'TU' "
      ' Only rows still missing a ProductClass after the import get the default.
      sQuery += " WHERE [ProductClass] IS NULL"
      lstQueries.Add(sQuery)

      'column family code changed to ProductClass
      sQuery = "UPDATE [GRDMasterSchedule] SET [ProductClass] = [FamilyCode]"
      ' Copies FamilyCode only where ProductClass is still empty, so imported values are not
      ' overwritten.
      sQuery += " WHERE [ProductClass] IS NULL AND [FamilyCode] IS NOT NULL"
      lstQueries.Add(sQuery)

      'column ModelCode changed to FloModel
      sQuery = "UPDATE [TUMasterSchedule] SET [FloModel] = [ModelCode]"
      sQuery += " WHERE [FloModel] IS NULL AND [ModelCode] IS NOT NULL"
      lstQueries.Add(sQuery)

      bHasQueries = True
    End If

    ' For example, source 1.17 into destination 1.18 queues the two AttenuationProfiles queries.
    If CDbl(UDestVersion) = 1.18 AndAlso CDbl(USourceVersion) < 1.18 Then
      'in 1.18:
      'columns UserDefinedAtt3 and UserDefinedAtt4 added to AttenuationProfiles 

      sQuery = "UPDATE [AttenuationProfiles] SET [UserDefinedAtt3] = '0~0~0~0~0~0' "
      ' Both null and empty-string cells get the same default string.
      sQuery += " WHERE [UserDefinedAtt3] IS NULL OR [UserDefinedAtt3] = '' "
      lstQueries.Add(sQuery)

      sQuery = "UPDATE [AttenuationProfiles] SET [UserDefinedAtt4] = '0~0~0~0~0~0' "
      sQuery += " WHERE [UserDefinedAtt4] IS NULL OR [UserDefinedAtt4] = '' "
      lstQueries.Add(sQuery)

      bHasQueries = True
    End If

    If bHasQueries Then
      ' Each query has its own Try, so a failing one does not skip the rest. Errors are logged and
      ' shown with the import result.
      For Each sSQL As String In lstQueries
        Try
          Dim cmdDestination = New OleDb.OleDbCommand(sSQL, cnDestination)
          cmdDestination.ExecuteNonQuery()
        Catch ex As Exception
          ErrorLogger.Add(ex.Message)
        End Try
      Next
    End If

  End Sub

  ''' <summary>
  ''' Points the SaveFileLocation preference in the current UserData.mdb at the export folder. It
  ''' opens that file itself instead of using the import connections.
  ''' </summary>
  Public Shared Sub VerifyUserPreferences()
    Dim sSQL As String
    Dim strConnDest = GetMDBConnectionString(GetDataPath("UserData.mdb"))
    Dim lstQueries As List(Of String)

    Using cnDest As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConnDest)
      Dim sPath As String

      cnDest.Open()
      lstQueries = New List(Of String)
      sPath = GetExportFolderPath()
      sSQL = "UPDATE [UserPreferences] SET [PreferenceValue] = ?"
      sSQL += " WHERE [PreferenceName] = 'SaveFileLocation'"
      lstQueries.Add(sSQL)

      Try
        For Each sTempQuery As String In lstQueries
          Dim cmdDestination = New OleDb.OleDbCommand(sTempQuery, cnDest)
          ' OleDb binds "?" parameters by position, so the name given here does not affect
          ' binding. A Nothing path is stored as an empty string.
          cmdDestination.Parameters.AddWithValue("@PreferenceValue", If(sPath, ""))
          cmdDestination.ExecuteNonQuery()
        Next

      Catch ex As Exception

      End Try
    End Using

  End Sub

#End Region

#Region "Worker for Progress"

  ''' <summary>
  ''' Called from the dialog's Loaded handler on the UI thread. All handlers are attached before
  ''' RunWorkerAsync so no event is missed.
  ''' </summary>
  Public Sub InitializeWorker(ByVal sender As Object, ByVal win As Window)
    worker = New System.ComponentModel.BackgroundWorker
    worker.WorkerReportsProgress = True
    worker.WorkerSupportsCancellation = True

    AddHandler worker.DoWork, Sub(x As Object, y As System.ComponentModel.DoWorkEventArgs)
                                Worker_DoWork(worker, win)
                              End Sub
    AddHandler worker.RunWorkerCompleted, Sub(x As Object, y As System.ComponentModel.RunWorkerCompletedEventArgs)
                                            Worker_Completed(worker, win)
                                          End Sub
    AddHandler worker.ProgressChanged, Sub(x As Object, y As System.ComponentModel.ProgressChangedEventArgs)
                                         Worker_ProgressChanged(win, y)
                                       End Sub
    worker.RunWorkerAsync()
  End Sub

  ''' <summary>
  ''' Runs on a background thread; ImportSuccess is read afterwards by Worker_Completed.
  ''' </summary>
  Public Sub Worker_DoWork(ByVal newWorker As System.ComponentModel.BackgroundWorker, ByVal win As Window)
    ImportSuccess = ImportMDB_Worker(sSourceDBPath, sDestDBPath)

  End Sub

  ''' <summary>
  ''' On success, sets the dialog result, waits two seconds so the final message stays visible, then
  ''' closes. On failure, the buttons are shown so the user can dismiss the dialog.
  ''' </summary>
  Public Sub Worker_Completed(ByVal newWorker As System.ComponentModel.BackgroundWorker, ByVal win As Window)
    If ucProgress IsNot Nothing Then
      If ImportSuccess Then
        ucProgress.MyDialogResult = MessageBoxResult.OK
        Global.System.Threading.Thread.Sleep(2000)
        ucProgress.Close()
      Else
        ucProgress.ShowButtons(True, False)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Reads the shared counters and versions to build the message, then sends it through the MVVM
  ''' Light default Messenger to ProgressChangedMessage subscribers.
  ''' </summary>
  Public Sub Worker_ProgressChanged(ByVal win As Window, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
    If ucProgress IsNot Nothing Then
      Dim sMsg As String = ""
      Dim sLabel As String = ""

      sMsg = String.Format("Imported {0}/{1} tables.", lstCopiedTables.Count, iTablesToCopy)

      ' For example, "From: UserData.mdb, v1.17" followed by the destination line.
      sLabel += String.Format("From: {0}, v{1}" & vbCrLf, Path.GetFileName(sSourceDBPath), USourceVersion)
      sLabel += String.Format("To: {0}, v{1}", Path.GetFileName(sDestDBPath), UDestVersion)

      Dim vmMessage = New ProgressChangedMessage(sMsg, e.ProgressPercentage, sLabel)

      GalaSoft.MvvmLight.Messaging.Messenger.Default.Send(Of ProgressChangedMessage)(vmMessage)
    End If
  End Sub

#End Region

#Region "Support routines"
  '############################################################
  Private Sub RecordImportResult(ByVal bSuccess As Boolean, ByVal dProgress As Double)
    ' Builds the final count line and outcome text, adds both to ResultsLogger, and shows them in
    ' the window when one is in use.
    Dim sMsg As String = ""
    Dim sResults As String = ""

    sMsg = String.Format("Imported {0}/{1} tables.", lstCopiedTables.Count, iTablesToCopy) & vbCrLf

    If bSuccess Then
      sResults = "Finished import successfully."
    Else
      ' For example, 5 of 8 planned tables copied gives the cancelled message.
      If NeedToImport AndAlso lstCopiedTables.Count < iTablesToCopy AndAlso iTablesToCopy > 0 Then
        sResults = "Cancelled import. Failed to import all required tables."
      Else
        sResults = "Skipped import of data. "
        ' For example, both files at 1.18 gives NeedToImport False and a plan of 0, which adds the
        ' same-version note.
        If Not NeedToImport AndAlso iTablesToCopy = 0 Then
          sResults += "Userdata.mdb files are the same version."
        End If
      End If
    End If

    If ErrorLogger.Count > 0 Then
      ' Appends every logged error message, separated by spaces, to the outcome text.
      sResults += String.Join(" ", ErrorLogger)
    End If

    ResultsLogger.Add(sMsg)
    ResultsLogger.Add(sResults)

    If ShowProgressWindow Then
      ' The outcome text goes in the label slot, so the window ends showing the result.
      Dim vmMessage = New ProgressChangedMessage(sMsg, CInt(dProgress), sResults)
      GalaSoft.MvvmLight.Messaging.Messenger.Default.Send(Of ProgressChangedMessage)(vmMessage)
    End If
    System.Threading.Thread.Sleep(500)
    If bTestMode Then
      ProgramTracer.TraceOut(sResults)
    End If
  End Sub

  ''' <summary>
  ''' Joins all result lines with spaces; the leading line break added in the constructor keeps the
  ''' text non-empty.
  ''' </summary>
  Public Function GetResultsMessage() As String
    Dim sMsg As String = ""
    If ResultsLogger.Count > 0 Then
      sMsg += String.Join(" ", ResultsLogger)
    End If
    Return sMsg
  End Function
  ''' <summary>
  ''' Strictly less than: equal versions, or a newer source, mean no import.
  ''' </summary>
  Public Shared Function NeedToImportUserdata(ByVal dSrcVersion As Decimal, ByVal dDestVersion As Decimal) As Boolean
    Dim bRet As Boolean
    If dSrcVersion < dDestVersion Then
      bRet = True
    Else
      bRet = False
    End If

    Return bRet
  End Function

  ''' <summary>
  ''' True only when both versions are equal and the destination version is above zero, so a missing
  ''' version never qualifies.
  ''' </summary>
  Public Shared Function DoStraightUserdataCopy(ByVal dSrcVersion As Decimal, ByVal dDestVersion As Decimal) As Boolean
    Dim bRet As Boolean
    If dDestVersion > 0 AndAlso dSrcVersion = dDestVersion Then
      bRet = True
    Else
      bRet = False
    End If

    Return bRet
  End Function

  ''' <summary>
  ''' The source is opened first, so the destination is not tried if the source fails. Any exception
  ''' yields False.
  ''' </summary>
  Public Shared Function CanAccessMDBFiles(ByVal strSourceDB As String, ByVal strDestDB As String) As Boolean
    Dim bRet As Boolean = False
    Try
      Using connSrc As OleDb.OleDbConnection = New OleDb.OleDbConnection(strSourceDB)
        connSrc.Open()
      End Using
      Using connDest As OleDb.OleDbConnection = New OleDb.OleDbConnection(strDestDB)
        connDest.Open()
      End Using

      bRet = True
    Catch ex As Exception
      bRet = False
    End Try
    Return bRet
  End Function

  ''' <summary>
  ''' Requires exactly one VERSIONINFO row for Userdata.mdb; none, several, or any error yields 0.
  ''' Rounding is away from zero, so 1.175 becomes 1.18.
  ''' </summary>
  Private Function GetUserDataVersion(ByVal cn As OleDb.OleDbConnection) As Decimal
    Dim dRetVersion As Decimal = 0
    Try
      Dim sSQL As String

      sSQL = "SELECT [Version] FROM VERSIONINFO "
      sSQL += " WHERE [FileName] ='Userdata.mdb'"
      Dim dt As DataTable = New DataTable

      Dim dtAdapter = New OleDb.OleDbDataAdapter(sSQL, cn)
      dtAdapter.Fill(dt)

      If dt.Rows.Count = 1 Then
        'there should be only one row
        dRetVersion = Math.Round(CDec(SafeGetDbl(dt.Rows(0)("Version"), 0)), 2, MidpointRounding.AwayFromZero)
      Else
        dRetVersion = 0
      End If

    Catch ex As Exception

    End Try
    Return dRetVersion
  End Function

  Private Sub SetUserDataVersions(ByVal cnSrc As OleDb.OleDbConnection, cnDest As OleDb.OleDbConnection)
    USourceVersion = GetUserDataVersion(cnSrc)
    UDestVersion = GetUserDataVersion(cnDest)
  End Sub

  ''' <summary>
  ''' True when the source version is positive and the destination is exactly 0.01 newer. For
  ''' example, 1.17 to 1.18 is True, and 1.16 to 1.18 gives 0.02, so False.
  ''' </summary>
  Private Function CheckForUpdateChanges() As Boolean
    Dim bRet As Boolean = False
    Dim dSrcVersion As Decimal
    Dim dDestVersion As Decimal
    Dim dCurrVersion As Decimal
    Dim dDiffVersion As Decimal = 0.01D

    dSrcVersion = USourceVersion
    dDestVersion = UDestVersion
    dCurrVersion = Math.Round(dDestVersion - dSrcVersion, 2, MidpointRounding.AwayFromZero)
    If dSrcVersion > 0 AndAlso dCurrVersion = dDiffVersion Then
      bRet = True
    End If
    Return bRet
  End Function

  ''' <summary>
  ''' An empty plan yields False, so a skipped import never counts as success.
  ''' </summary>
  Public Function ImportedAllTables() As Boolean
    'returns true if all tables were imported
    Dim bRet As Boolean = False
    If iTablesToCopy > 0 AndAlso iTablesToCopy = lstCopiedTables.Count Then
      bRet = True
    End If

    Return bRet
  End Function

  ''' <summary>
  ''' Replace removes every case-sensitive ".mdb". A path without it yields an empty string.
  ''' </summary>
  Public Function GetUserMDBTempPath(ByVal sPath As String) As String
    Dim sRet As String = String.Empty

    If Not String.IsNullOrEmpty(sPath) AndAlso sPath.Contains(sFileFormat) Then
      sRet = sPath.Replace(sFileFormat, "")
      sRet += " tmp" & sFileFormat
    End If

    Return sRet
  End Function
  ''' <summary>
  ''' Copies the first path onto the second, overwriting it. Success means the second file exists
  ''' afterwards, which also holds when the source was missing but an older copy remained.
  ''' </summary>
  Private Shared Function CreateBackupDestFile(ByVal sSourcePath As String, ByVal sDestPath As String) As Boolean
    Dim bSuccess As Boolean = False

    Try
      If File.Exists(sSourcePath) Then
        File.Copy(sSourcePath, sDestPath, True)
      End If

      If File.Exists(sDestPath) Then
        bSuccess = True

      End If
    Catch ex As Exception

    End Try

    Return bSuccess
  End Function

  ''' <summary>
  ''' Builds a Jet 4.0 connection string with the database password that the append query also
  ''' embeds.
  ''' </summary>
  Public Shared Function GetMDBConnectionString(ByVal sPath As String) As String
    Dim sPass As String = "PLACEHOLDER_PASSWORD"
    Dim connStr As String = String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Jet OLEDB:Database Password={1}", sPath, sPass)
    Return connStr
  End Function

  ''' <summary>
  ''' Returns a row only when the filter matches exactly one. A null table, no match, several
  ''' matches or an invalid filter all give Nothing.
  ''' </summary>
  Public Shared Function SafeGetRow(ByVal dt As DataTable, ByVal sFilter As String) As DataRow
    Dim rowRet As DataRow = Nothing
    Dim arrRows As DataRow()

    If dt IsNot Nothing Then
      Try
        arrRows = dt.Select(sFilter)
        If arrRows.Length = 1 Then
          rowRet = arrRows(0)
        End If
      Catch ex As Exception
      End Try
    End If
    Return rowRet
  End Function
  ''' <summary>
  ''' Returns the first matching rename row. A name containing a single quote makes the filter
  ''' invalid, and the catch returns Nothing.
  ''' </summary>
  Private Shared Function GetUpdatedColRow(ByVal dtUpdated As DataTable, ByVal sChange As String, ByVal sTableName As String, ByVal sDestCol As String) As DataRow
    Dim rowCol As DataRow = Nothing

    If dtUpdated.Rows.Count > 0 Then
      Try
        Dim rows As DataRow() = New DataRow() {}
        '[Change]="RENAME_COLUMN" AND [TableName] = "TUMASTER" AND [NewValue]="Coil Rows"
        Dim sFilter As String = ""

        sFilter = String.Format("[Change]='{0}' AND [TableName] ='{1}' AND [NewValue] ='{2}'", sChange, sTableName, sDestCol)

        rows = dtUpdated.Select(sFilter)

        If rows.Length > 0 Then
          rowCol = rows(0)
        End If

      Catch ex As Exception
      End Try
    End If
    Return rowCol
  End Function

  ''' <summary>
  ''' Returns the first row for the new table name, but only when its OldValue is not blank, so
  ''' callers always get a usable old name.
  ''' </summary>
  Private Shared Function GetRenamedTableRow(ByVal dtUpdated As DataTable, ByVal sChange As String, ByVal sNewValue As String) As DataRow
    Dim rowCol As DataRow = Nothing

    If dtUpdated.Rows.Count > 0 Then
      Try
        Dim rows As DataRow() = New DataRow() {}
        '[Change]="RENAME_TABLE" AND [NewValue]="UserDefinedSchedGroups"
        Dim sFilter As String = ""

        sFilter = String.Format("[Change]='{0}' AND [NewValue] ='{1}'", sChange, sNewValue)

        rows = dtUpdated.Select(sFilter)

        If rows.Length > 0 AndAlso SafeGet(rows(0)("OldValue"), "").Trim.Length > 0 Then
          rowCol = rows(0)
        End If

      Catch ex As Exception
      End Try
    End If
    Return rowCol
  End Function

  ''' <summary>
  ''' Joins the update log with UpdateTypes so each row's Description appears as [Change]. Keeps
  ''' rows for the destination version only. The invariant culture keeps the decimal point, for
  ''' example "WHERE [Version]=1.18". On error, a cleared table is returned.
  ''' </summary>
  Private Function PopulateUpdateLog(ByVal cn As OleDb.OleDbConnection) As DataTable
    Dim dtAdapter As DataTable = New DataTable
    Try
      Dim sSQL As New Text.StringBuilder

      sSQL.Append("SELECT [ID], [Version], [Disabled], [OldValue], [NewValue], [TableName], [ColumnName]")
      sSQL.Append(String.Format(", [{0}].[TypeID], [UpdateTypes].[Description] As [Change] FROM [{0}]", UpdateLogTableName))
      sSQL.Append(String.Format(" LEFT JOIN [UpdateTypes] ON ( [{0}].[TypeID]=[UpdateTypes].[TypeID] )", UpdateLogTableName))
      sSQL.Append(" WHERE [Version]=" & UDestVersion.ToString(Globalization.CultureInfo.InvariantCulture))
      Dim cmDestAdapter As New OleDb.OleDbDataAdapter(sSQL.ToString, cn)

      cmDestAdapter.Fill(dtAdapter)
    Catch ex As Exception
      dtAdapter.Clear()
      dtAdapter.AcceptChanges()
    End Try
    Return dtAdapter
  End Function

  ''' <summary>
  ''' Reads the log only when its name is still excluded and the destination schema lists it as a
  ''' real table. Otherwise an empty table comes back.
  ''' </summary>
  Private Function PopulateUpdateTable(ByVal cnDest As OleDb.OleDbConnection, ByVal dtDest As DataTable) As DataTable
    Dim dtUpdateLog As DataTable = New DataTable
    If hashExcludedTables.Contains(UpdateLogTableName) Then 'do not copy updatelog or updatetypes tables
      Dim sFilterDst As String = String.Format("TABLE_TYPE ='TABLE' AND TABLE_NAME ='{0}'", UpdateLogTableName)
      If SafeGetRow(dtDest, sFilterDst) IsNot Nothing Then
        dtUpdateLog = PopulateUpdateLog(cnDest)
      End If
    End If

    Return dtUpdateLog
  End Function

  ''' <summary>
  ''' Same types match. An Integer source also fits a Decimal or Double destination, but not the
  ''' reverse; for example, Double into Integer returns False.
  ''' </summary>
  Public Shared Function ColumnsMatchDataType(ByVal srcColumn As DataColumn, ByVal destColumn As DataColumn) As Boolean
    'since these are userdata.mdb, int can be a decimal or double
    Dim bRet As Boolean
    If srcColumn Is Nothing OrElse destColumn Is Nothing Then
      bRet = False
    ElseIf srcColumn.DataType = destColumn.DataType Then
      bRet = True
    ElseIf srcColumn.DataType Is GetType(Integer) AndAlso (destColumn.DataType Is GetType(Decimal) Or
                                                           destColumn.DataType Is GetType(Double)) Then
      bRet = True
    Else
      bRet = False
    End If

    Return bRet
  End Function

  Private Function GetTablesToCopy(ByVal dtSrc As DataTable, ByVal dtDest As DataTable, ByVal dtUpdateLog As DataTable) As List(Of String)
    'loop thru all tables in the destination mdb file and add to lstTableNames
    'that are not in the excluded list
    'returns list of tables to copy
    Dim aDestTableRows As DataRow() = dtDest.Select("TABLE_TYPE = 'TABLE'")
    Dim sTableName As String
    Dim lstTableNames As New List(Of String)
    For Each rowDest As DataRow In aDestTableRows


      ' Uppercased for the plan. DataTable.Select compares case-insensitively by default, so the
      ' source lookup still finds mixed-case names.
      sTableName = SafeGet(rowDest("TABLE_NAME"), "").ToUpper
      Dim aSrcTableRows As DataRow()
      aSrcTableRows = dtSrc.Select("TABLE_NAME = '" & sTableName & "'")
      ' Exactly one source table of the same name is required.
      If aSrcTableRows.Length = 1 AndAlso Not hashExcludedTables.Contains(sTableName) Then
        lstTableNames.Add(sTableName)
      ElseIf Not hashExcludedTables.Contains(sTableName) AndAlso dtUpdateLog.Rows.Count > 0 Then
        'table may be renamed; be sure to find the old name in the updatelog
        Dim rowDstRenamed = GetRenamedTableRow(dtUpdateLog, UserDataChanges.RENAME_TABLE, sTableName)
        If rowDstRenamed IsNot Nothing Then
          Dim sSrcTblName As String = SafeGet(rowDstRenamed("OldValue"), "")
          aSrcTableRows = dtSrc.Select("TABLE_NAME = '" & sSrcTblName & "'")
          If aSrcTableRows.Length = 1 Then
            lstTableNames.Add(sTableName)
          End If
        End If

      End If
    Next
    ' Logs the planned count and names, so the final trace can be compared against it.
    ProgramTracer.TraceOut(String.Format("Tables to copy at destination: total={0}, {1}", lstTableNames.Count, UtilityFunctions.BuildStringFromList(lstTableNames, "", ", ")))
    Return lstTableNames
  End Function

#End Region



End Class
