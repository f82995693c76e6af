' Holds the currently opened project as a bindable view model. It fills the full project list from
' the user database, copies one project's row into its properties, resolves the project's product
' type and rebuilds the table of schedule views the project has chosen. Per-family line-number
' counters are refreshed from the highest LineNumber in each master schedule table and handed out
' by GetNextLineNumber, while ReassignLineNumbers renumbers the TU and GRD schedules as one
' sequence. The chosen views are stored as one string in the project row: saving a view rewrites
' that string, and the LoadedScheduleViews setter then rebuilds ScheduleViewsTable. Product-type
' checks decide which line items may be saved or imported, and state changes reach other screens
' through the MVVM Light messenger.
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Messaging
Imports System.Data.OleDb
Public Class Project
    Inherits ViewModelBase

    ''' <summary>
    ''' Whole project list from the user database. Every LoadProjectListFromDatabase call replaces
    ''' it with a fresh dataset, and it is searched by ID when a project is opened or its schedule
    ''' views are saved.
    ''' </summary>
    Protected _Projects As UserDataDataSet

    Public Property Projects() As UserDataDataSet
        Get
            Return _Projects
        End Get
        Set(ByVal value As UserDataDataSet)
            _Projects = Value
            RaisePropertyChanged("Projects")
        End Set
    End Property

    Private _Defaults As DefaultsViewModel
    ''' <summary>
    ''' Replaced with a new instance for each project that LoadCurrentProjectFromDatabase opens; an
    ''' ID of 0 is passed when there is no project row.
    ''' </summary>
    Public Property Defaults() As DefaultsViewModel
        Get
            Return _Defaults
        End Get
        Set(ByVal value As DefaultsViewModel)
            ' The replaced view model stops hearing messages meant for the current project.
            If _Defaults IsNot Nothing AndAlso _Defaults IsNot value Then Messenger.Default.Unregister(_Defaults)
            _Defaults = value
            RaisePropertyChanged("Defaults")
        End Set
    End Property

    ''' <summary>
    ''' Filled from the program database the first time SetProductType runs, then reused.
    ''' </summary>
    Private _ProductTypes As ProgramDataDataSet.ProductTypesDataTable
    Public Property ProductTypes() As ProgramDataDataSet.ProductTypesDataTable
        Get
            Return _ProductTypes
        End Get
        Set(ByVal value As ProgramDataDataSet.ProductTypesDataTable)
            _ProductTypes = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled once, sorted, on the first LoadCurrentProjectFromDatabase call. GetScheduleListIndex
    ''' returns -1 while it is still Nothing.
    ''' </summary>
    Private _ScheduleTypes As ScheduleFieldsDataset.ScheduleTypesDataTable
    Public Property ScheduleTypes() As ScheduleFieldsDataset.ScheduleTypesDataTable
        Get
            Return _ScheduleTypes
        End Get
        Set(ByVal value As ScheduleFieldsDataset.ScheduleTypesDataTable)
            _ScheduleTypes = Value
        End Set
    End Property

    ' variable used to hold system defined rows
    Private SystemDefinedTable As DataTable
    ''' <summary>
    ''' Rows of the views the project has chosen, in the order of its schedule-view string.
    ''' UpdateScheduleTable rebuilds it and GetCurrentScheduleViewRow reads it.
    ''' </summary>
    Public ScheduleViewsTable As DataTable

    Protected _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            If value <> _Name Then
                _Name = Value
                RaisePropertyChanged("Name")
            End If
        End Set
    End Property

    Protected _ProjectID As Integer
    Public Property ProjectID() As Integer
        Get
            Return _ProjectID
        End Get
        Set(ByVal value As Integer)
            If value <> _ProjectID Then
                _ProjectID = Value
                RaisePropertyChanged("ProjectID")
            End If
        End Set
    End Property

    Protected _ProjectNumber As String
    Public Property ProjectNumber() As String
        Get
            Return _ProjectNumber
        End Get
        Set(ByVal value As String)
            If value <> _ProjectNumber Then
                _ProjectNumber = Value
                RaisePropertyChanged("ProjectNumber")
            End If
        End Set
    End Property

    Protected _ProjectDisplay As String
    Public Property ProjectDisplay() As String
        Get
            Return _ProjectDisplay
        End Get
        Set(ByVal value As String)
            If value <> _ProjectDisplay Then
                _ProjectDisplay = Value
                RaisePropertyChanged("ProjectDisplay")
            End If
        End Set
    End Property

    Protected _CreatedDate As Date
    Public Property CreatedDate() As Date
        Get
            Return _CreatedDate
        End Get
        Set(ByVal value As Date)
            If value <> _CreatedDate Then
                _CreatedDate = Value
                RaisePropertyChanged("CreatedDate")
            End If
        End Set
    End Property

    Protected _Location As String
    Public Property Location() As String
        Get
            Return _Location
        End Get
        Set(ByVal value As String)
            If value <> _Location Then
                _Location = Value
                RaisePropertyChanged("Location")
            End If
        End Set
    End Property

    Protected _ProductTypeID As Integer
    ''' <summary>
    ''' Unlike most setters here, ProductTypeID and ProductTypeDescription raise no change
    ''' notification.
    ''' </summary>
    Public Property ProductTypeID() As Integer
        Get
            Return _ProductTypeID
        End Get
        Set(ByVal value As Integer)
            If value <> ProductTypeID Then
                _ProductTypeID = Value
            End If
        End Set
    End Property

    Protected _ProductTypeDescription As String = ""
    Public Property ProductTypeDescription() As String
        Get
            Return _ProductTypeDescription
        End Get
        Set(ByVal value As String)
            If value <> _ProductTypeDescription Then
                _ProductTypeDescription = Value
            End If
        End Set
    End Property

    Private m_LineNumberGRD As Integer = 0
    ''' <summary>
    ''' Highest GRD line number known for the project, set by UpdateCurrentLineNumber. Negative
    ''' values are ignored, so none of the three counters drops below 0.
    ''' </summary>
    Public Property LineNumberGRD() As Integer
        Get
            Return m_LineNumberGRD
        End Get
        Set(ByVal value As Integer)
            If value >= 0 Then
                m_LineNumberGRD = value
            End If
        End Set
    End Property

    Private m_LineNumberTU As Integer = 0
    Public Property LineNumberTU() As Integer
        Get
            Return m_LineNumberTU
        End Get
        Set(ByVal value As Integer)
            If value >= 0 Then
                m_LineNumberTU = value
            End If
        End Set
    End Property


    Private m_LineNumberSL As Integer = 0
    Public Property LineNumberSL() As Integer
        Get
            Return m_LineNumberSL
        End Get
        Set(ByVal value As Integer)
            If value >= 0 Then
                m_LineNumberSL = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' The three family codes serve as the Select Case labels in GetNextLineNumber and
    ''' UpdateCurrentLineNumber, so changing a code changes which family argument each counter
    ''' answers to.
    ''' </summary>
    Private _TerminalFamily As String = "TU"
    Public Property TerminalFamily() As String
        Get
            Return _TerminalFamily
        End Get
        Set(ByVal value As String)
            _TerminalFamily = Value
        End Set
    End Property

    Private _GRDFamily As String = "GRD"
    Public Property GRDFamily() As String
        Get
            Return _GRDFamily
        End Get
        Set(ByVal value As String)
            _GRDFamily = Value
        End Set
    End Property

    Private _SLFamily As String = "SL"
    Public Property SLFamily() As String
        Get
            Return _SLFamily
        End Get
        Set(ByVal value As String)
            _SLFamily = Value
        End Set
    End Property

    Private _LoadedScheduleViews As String
    Public Property LoadedScheduleViews() As String
        Get
            Return _LoadedScheduleViews
        End Get
        Set(ByVal value As String)
            ' Only a changed string rebuilds the table. VB string comparison treats Nothing and an
            ' empty string as equal, so assigning an empty string to an unset value does nothing.
            If value <> _LoadedScheduleViews Then
                _LoadedScheduleViews = Value
                UpdateScheduleTable(_LoadedScheduleViews)
            End If
        End Set
    End Property

    Private m_IsEmpty As Boolean = True
    ''' <summary>
    ''' Starts True and is flipped by UpdateProjectEmpty, which tells the main window when the value
    ''' changes.
    ''' </summary>
    Public Property IsEmpty() As Boolean
        Get
            Return m_IsEmpty
        End Get
        Set(ByVal value As Boolean)
            m_IsEmpty = value
        End Set
    End Property

    ''' <summary>
    ''' The list must be loaded first, because LoadCurrentProjectFromDatabase looks the project up
    ''' in Projects rather than querying the database.
    ''' </summary>
    Public Sub New(ByVal nProjectID As Integer)
        ' load list and get project details from database
        LoadProjectListFromDatabase()
        LoadCurrentProjectFromDatabase(nProjectID)
    End Sub

    Public Sub New()
        ' load list from database
        LoadProjectListFromDatabase()
    End Sub

    ''' <summary>
    ''' Each call discards the earlier dataset, so rows fetched from it before the call no longer
    ''' belong to Projects.
    ''' </summary>
    Public Sub LoadProjectListFromDatabase()
        ' load projects from database
        Projects = New UserDataDataSet
        Dim adapter As New UserDataDataSetTableAdapters.ProjectsTableAdapter
        adapter.Fill(Projects.Projects)

    End Sub

    ''' <summary>
    ''' Copies one project's row into the properties, or blanks them when the ID is 0 or has no row
    ''' in the list. CreatedDate and LoadedScheduleViews are assigned only when the row exists, so
    ''' otherwise they keep the values of the previously opened project.
    ''' </summary>
    Public Sub LoadCurrentProjectFromDatabase(ByVal nProjectID As Integer)
        ProjectID = nProjectID

        If ProjectID <> 0 Then
            ' Select returns an empty array when no row has the ID, and UBound then reports -1.
            Dim rows() = Projects.Projects.Select("ID=" & nProjectID)
            If UBound(rows) >= 0 Then
                Name = Globals.SafeGet(rows(0)("ProjectName"), "")
                ProjectNumber = Globals.SafeGet(rows(0)("ProjectNumber"), "")
                Location = Globals.SafeGet(rows(0)("ProjectLocation"), "")
                CreatedDate = Globals.SafeGetDate(rows(0)("CreatedDate"), Date.MinValue)
                SetProductType(Globals.SafeGetInt(rows(0)("ProductTypeID"), 0))

                Defaults = New DefaultsViewModel(nProjectID)
                ' Setting the view string here rebuilds ScheduleViewsTable for this project; an
                ' empty or null column leaves the table as it was.
                LoadedScheduleViews = Globals.SafeGet(rows(0)("ScheduleViews"), "")
            Else
                Name = ""
                ProjectNumber = ""
                Location = ""
                SetProductType(0)
                Defaults = New DefaultsViewModel(0)
            End If
        Else
            Name = ""
            ProjectNumber = ""
            Location = ""
            SetProductType(0)
            Defaults = New DefaultsViewModel(0)
        End If
        ' Schedule types are read once per instance, and opening another project reuses the same
        ' table.
        If ScheduleTypes Is Nothing Then
            ScheduleTypes = New ScheduleFieldsDataset.ScheduleTypesDataTable
            Dim typesAdapter As New ScheduleFieldsDatasetTableAdapters.ScheduleTypesTableAdapter
            typesAdapter.FillSorted(ScheduleTypes)
        End If
        ' The opened project's units reach its defaults screen, the menus and the selection screens.
        Messenger.Default.Send(New UnitsOfMeasureChanged())
    End Sub

    ''' <summary>
    ''' Sets the project's product type and its description from ProductTypes, which is read from
    ''' the program database the first time. An ID without a row leaves the description empty.
    ''' </summary>
    Public Sub SetProductType(ByVal nProductTypeID As Integer)
        If ProductTypes Is Nothing Then
            ProductTypes = New ProgramDataDataSet.ProductTypesDataTable
            Dim typesAdapter As New ProgramDataDataSetTableAdapters.ProductTypesTableAdapter
            typesAdapter.Fill(ProductTypes)
        End If
        ProductTypeID = nProductTypeID
        ' When no row matches, the description becomes empty, and ModelMatchesProjectProductType
        ' and ImportSetMatchesProductType then return False.
        Dim typeRow As DataRow = UtilityFunctions.SafeGetRow(ProductTypes, "[ID] = " & nProductTypeID)
        If typeRow Is Nothing Then
            ProductTypeDescription = ""
        Else
            ProductTypeDescription = Globals.SafeGet(typeRow("Description"), "")
        End If
    End Sub

    ''' <summary>
    ''' Returns the number a new item of the family would get, without reserving it. With
    ''' LineNumberTU at 7, family TU gives 8; an unknown family gives 0. Call
    ''' UpdateCurrentLineNumber first so the counter matches the database.
    ''' </summary>
    Public Function GetNextLineNumber(ByVal family As String) As Integer
        Dim nNextNumber As Integer
        Select Case family
            Case TerminalFamily
                nNextNumber = LineNumberTU + 1
            Case GRDFamily
                nNextNumber = LineNumberGRD + 1
            Case SLFamily
                nNextNumber = LineNumberSL + 1
            Case Else
                nNextNumber = 0
        End Select
        Return nNextNumber

    End Function

    ''' <summary>
    ''' Refreshes one family's counter from the highest LineNumber stored for this project; an
    ''' unknown family changes nothing.
    ''' </summary>
    Public Sub UpdateCurrentLineNumber(ByVal sFamily As String)
        Dim result As Integer = 0
        Select Case sFamily
            Case TerminalFamily
                result = GetMaxLineNumber("TUMasterSchedule", ProjectID)
                LineNumberTU = result
            Case GRDFamily
                result = GetMaxLineNumber("GRDMasterSchedule", ProjectID)
                LineNumberGRD = result
            Case SLFamily
                result = GetMaxLineNumber("SLMasterSchedule", ProjectID)
                LineNumberSL = result
        End Select

    End Sub

    ''' <summary>
    ''' Returns the largest LineNumber among the project's rows in tableName. It returns 0 when the
    ''' project has no rows there (MAX yields DBNull) or when anything in the query throws. The
    ''' table name is joined straight into the SQL text.
    ''' </summary>
    Function GetMaxLineNumber(ByVal tableName As String, ByVal iProjectID As Integer) As Integer
        Dim lngReturn As Integer = 0
        Dim strSQL As String = "SELECT MAX(LineNumber) FROM " & tableName & _
                               " WHERE ProjectID = " & iProjectID.ToString

        Try
            Dim User_dataConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim command As New OleDbCommand(strSQL, User_dataConnection)

            command.Connection.Open()
            ' The scalar is fetched twice: once to test for DBNull and once to convert it.
            If command.ExecuteScalar IsNot DBNull.Value Then
                lngReturn = Convert.ToInt32(command.ExecuteScalar)
            End If
            User_dataConnection.Close()
            command.Dispose()
            User_dataConnection.Dispose()
        Catch ex As Exception

        End Try

        Return lngReturn

    End Function

    ''' <summary>
    ''' Renumbers the TU and GRD master schedule rows at or after nStartingLineNumber as one shared
    ''' sequence, so the two families never share a number. Rows are merged in their current line
    ''' order and numbered consecutively from the starting number, and SL rows are not touched. The
    ''' project comes from gCurrentProject, not from this instance's ProjectID.
    ''' </summary>
    Public Sub ReassignLineNumbers(ByVal nStartingLineNumber As Integer)
        Dim strSQL As String
        Dim OleDbConnection1 As New OleDb.OleDbConnection
        Dim rows() As DataRow

        OleDbConnection1.ConnectionString = My.Settings.UserDataConnectionString

        strSQL = "SELECT ID,LineNumber FROM TUMasterSchedule WHERE ProjectID=" & gCurrentProject.ProjectID & " AND LineNumber>=" & nStartingLineNumber
        Dim oleDbDataAdapterNormals As New OleDb.OleDbDataAdapter(strSQL, OleDbConnection1)
        Dim datasetNormals As New DataSet
        oleDbDataAdapterNormals.Fill(datasetNormals)
        Dim tableNormals As DataTable = datasetNormals.Tables(0)
        ' Sorting by LineNumber and then ID gives a fixed merge order when rows share a number.
        rows = tableNormals.Select("", "LineNumber,ID")

        strSQL = "SELECT ID,LineNumber FROM GRDMasterSchedule WHERE ProjectID=" & gCurrentProject.ProjectID & " AND LineNumber>=" & nStartingLineNumber
        Dim oleDbDataAdapterGRDs As New OleDb.OleDbDataAdapter(strSQL, OleDbConnection1)
        Dim datasetGRDs As New DataSet
        oleDbDataAdapterGRDs.Fill(datasetGRDs)
        Dim tableGRDs As DataTable = datasetGRDs.Tables(0)
        Dim rowsGRDs() As DataRow = tableGRDs.Select("", "LineNumber,ID")

        ' grdIdx walks rows (the TU schedule) and normalIdx walks rowsGRDs. Each step numbers the
        ' next row of whichever list has the lower current line number and takes the GRD row on a
        ' tie. Example starting at 5: TU rows 5 and 7 with GRD rows 5 and 6 become GRD 5, TU 6,
        ' GRD 7, TU 8.
        Dim grdIdx As Integer = 0
        Dim normalIdx As Integer = 0
        Dim iCurrentLineNumber As Integer = nStartingLineNumber
        While grdIdx < rows.Count Or normalIdx < rowsGRDs.Count
            ' Once one list is used up, the rest of the other list is numbered in order.
            If (rows.Count <= grdIdx And normalIdx < rowsGRDs.Count) Then
                rowsGRDs(normalIdx).Item("LineNumber") = iCurrentLineNumber
                normalIdx += 1
                iCurrentLineNumber += 1
            ElseIf rowsGRDs.Count <= normalIdx And grdIdx < rows.Count Then
                rows(grdIdx).Item("LineNumber") = iCurrentLineNumber
                grdIdx += 1
                iCurrentLineNumber += 1
            Else
                ' The compared values are still the original numbers, because a row is rewritten
                ' only as its index moves past it.
                If (rows(grdIdx).Item("LineNumber") < rowsGRDs(normalIdx).Item("LineNumber")) Then
                    rows(grdIdx).Item("LineNumber") = iCurrentLineNumber
                    grdIdx += 1
                    iCurrentLineNumber += 1
                ElseIf (rows(grdIdx).Item("LineNumber") > rowsGRDs(normalIdx).Item("LineNumber")) Then
                    rowsGRDs(normalIdx).Item("LineNumber") = iCurrentLineNumber
                    normalIdx += 1
                    iCurrentLineNumber += 1
                Else
                    rowsGRDs(normalIdx).Item("LineNumber") = iCurrentLineNumber
                    normalIdx += 1
                    iCurrentLineNumber += 1

                End If

            End If
        End While

        Try
            ' The command builders generate UPDATE statements from the ID/LineNumber selects, so
            ' that Update can write the changed rows back. Only failures during the write are
            ' caught here; errors while filling reach the caller.
            Dim normalUpdateCmdBuilder As New System.Data.OleDb.OleDbCommandBuilder(oleDbDataAdapterGRDs)
            Dim grdUpdateCmdBuilder As New System.Data.OleDb.OleDbCommandBuilder(oleDbDataAdapterNormals)
            Dim updateCmd1 As System.Data.OleDb.OleDbCommand = normalUpdateCmdBuilder.GetUpdateCommand
            Dim updateCmd2 As System.Data.OleDb.OleDbCommand = grdUpdateCmdBuilder.GetUpdateCommand
            oleDbDataAdapterGRDs.Update(datasetGRDs)
            oleDbDataAdapterNormals.Update(datasetNormals)
        Catch ex As Exception
            Globals.HandleException(ex, False, True, "")
        End Try

    End Sub

#Region "Views"


    ''' <summary>
    ''' Stores drView as the project's chosen view for its schedule type. The view string holds one
    ''' "id,flag" element per schedule type, at the position given by the ScheduleTypes ID minus 1.
    ''' Example: an empty column starts from the defaults "3,0;12,0;16,0", and a user-defined view
    ''' with ID 20 whose type has ID 2 turns it into "3,0;20,1;16,0". Only a changed string is
    ''' written, except that a project with no stored string is always saved.
    ''' </summary>
    Public Sub SaveScheduleViewToProject(ByVal drView As DataRow)
        ' Get the selected view 
        If ((Not drView Is Nothing) AndAlso (Projects.Projects.Rows.Count > 0)) Then
            Dim rows() = Projects.Projects.Select("[ID] = " & ProjectID)
            ' Nothing is saved unless exactly one project row has the current ID.
            If rows.Length = 1 Then
                Dim projAdapter As New UserDataDataSetTableAdapters.ProjectsTableAdapter
                Dim idx As Integer = GetScheduleListIndex(drView)
                idx -= 1
                Dim columnName As String = "ScheduleViews"
                Dim scheduleViews As String = Globals.SafeGet(rows(0).Item(columnName), "")
                Dim newScheduleViews As String
                Dim noScheduleSetting As Boolean = False

                If (String.IsNullOrEmpty(scheduleViews)) Then
                    noScheduleSetting = True
                    scheduleViews = GetDefaultScheduleViews()
                End If

                Dim splitList() As String = scheduleViews.Split(";")
                Dim newElement As String = CreateViewElement(drView)
                ' An unknown type gives -1 minus 1, and a type ID beyond the list length also
                ' fails this check, so neither case is saved.
                If ((idx >= 0) AndAlso (idx < splitList.Length)) Then
                    splitList(idx) = newElement
                    newScheduleViews = String.Join(";", splitList)
                    If (noScheduleSetting OrElse (String.Compare(scheduleViews, newScheduleViews) <> 0)) Then
                        ' Assigning LoadedScheduleViews rebuilds ScheduleViewsTable before the row
                        ' is written back through the adapter.
                        LoadedScheduleViews = newScheduleViews
                        rows(0).Item(columnName) = newScheduleViews
                        projAdapter.Update(Projects.Projects)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the ID of the ScheduleTypes row whose ScheduleType matches the view's. It returns -1
    ''' when the types are not loaded or none match, and 0 when the matching ID is null.
    ''' </summary>
    Public Function GetScheduleListIndex(ByVal drView As DataRow) As Integer
        Dim idx As Integer = -1
        If Not ScheduleTypes Is Nothing Then
            Dim filter As String = "[ScheduleType] = '" & Globals.SafeGet(drView("ScheduleType"), "") & "'"
            ' find this corresponding scheduleType item, and get its id
            Dim typeRow As DataRow = UtilityFunctions.SafeGetRow(ScheduleTypes, filter)
            If Not typeRow Is Nothing Then
                idx = Globals.SafeGetInt(typeRow("ID"), 0)
            End If
        End If

        Return idx
    End Function

    ''' <summary>
    ''' One element per schedule type in list order, each an ID with a 0 user-defined flag. It is
    ''' used when a project has no stored view string.
    ''' </summary>
    Public Shared Function GetDefaultScheduleViews() As String
        Return "3,0;12,0;16,0"
    End Function

    ''' <summary>
    ''' Builds one "id,flag" element: a user-defined view with ID 20 gives "20,1". A missing ID
    ''' gives -1, and a missing flag counts as 0.
    ''' </summary>
    Public Function CreateViewElement(ByVal drView As DataRow) As String
        Dim strElement As String
        strElement = Globals.SafeGetInt(drView("ID"), -1) & ","
        If Globals.SafeGetBln(drView("UserDefined"), False) Then
            strElement &= "1"
        Else
            strElement &= "0"
        End If
        Return strElement
    End Function

    ''' <summary>
    ''' Returns the first row in ScheduleViewsTable whose ScheduleType equals type, or Nothing when
    ''' the table has not been built or has no such row.
    ''' </summary>
    Public Function GetCurrentScheduleViewRow(ByVal type As String) As DataRow
        Dim resultRow As DataRow = Nothing
        If Not ScheduleViewsTable Is Nothing Then
            Dim filter As String = String.Format("[ScheduleType] = '{0}' ", type)
            resultRow = UtilityFunctions.SafeGetRow(ScheduleViewsTable, filter)
        End If
        Return resultRow
    End Function

    ' This populates the ScheduleViewsTable with the System Defined Views
    ' and the User Defined views.
    Private Sub UpdateScheduleTable(ByVal strNewScheduleList As String)
        Dim scheduleTable As New DataTable
        ' System views are read once per instance and cached; rows of type AUTO are left out.
        If (SystemDefinedTable Is Nothing) Then
            ' get system defined views
            SystemDefinedTable = New DataTable
            Dim OleDbConnection1 As New OleDb.OleDbConnection
            OleDbConnection1.ConnectionString = My.Settings.ProgramDataConnectionString
            Dim sql As String = "SELECT [ID], [ORDER], [ScheduleType], [ScheduleName], [ScheduleDescription], [FieldList], [UserDefined] FROM [SystemDefinedSchedules]"
            sql &= " WHERE [ScheduleType] <> 'AUTO'"
            Dim SystemDefinedSchedulesTableAdapter As New OleDb.OleDbDataAdapter(sql, OleDbConnection1)
            SystemDefinedSchedulesTableAdapter.Fill(SystemDefinedTable)
            OleDbConnection1.Close()
        End If

        If Not String.IsNullOrEmpty(strNewScheduleList) Then
            ' split by ';'
            ' id,user_defined
            Dim splitList() As String = strNewScheduleList.Split(";")
            ' split by ','
            If splitList.Length > 0 Then
                ' ScheduleViewsTable restarts as an empty copy of the columns. scheduleTable is a
                ' working copy of the system rows, to which all user-defined schedules are then
                ' appended.
                ScheduleViewsTable = SystemDefinedTable.Clone
                scheduleTable = SystemDefinedTable.DefaultView.ToTable
                ' get user defined schedules and add to table
                Dim OleDbConnection1 As New OleDb.OleDbConnection
                OleDbConnection1.ConnectionString = My.Settings.UserDataConnectionString
                Dim sqlBuild As String = "SELECT [ID], [ORDER], [ScheduleType], [ScheduleName], [ScheduleDescription], [FieldList], [UserDefined] FROM [UserDefinedSchedules]"
                Dim UserDefinedSchedulesTableAdapter As New OleDb.OleDbDataAdapter(sqlBuild, OleDbConnection1)

                UserDefinedSchedulesTableAdapter.Fill(scheduleTable)
                OleDbConnection1.Close()
                ' process strings into ScheduleViewsTable
                For i As Integer = 0 To splitList.Length - 1
                    Dim splitView() = splitList(i).Split(",")
                    Dim idView As Integer = Globals.SafeGetInt(splitView(0), 0)
                    Dim userDefined As String = splitView(1)
                    ' The ID plus the flag tells a system view apart from a user view with the
                    ' same ID. Each element must contain a comma, and elements with no matching
                    ' row are dropped, so the table can hold fewer rows than the list.
                    Dim filter As String = String.Format("[ID] = {0} AND [UserDefined] = {1}", idView, userDefined)
                    Dim newRow As DataRow = UtilityFunctions.SafeGetRow(scheduleTable, filter)
                    If Not newRow Is Nothing Then
                        ' Adding the ItemArray copies the values, because a DataRow cannot belong
                        ' to two tables.
                        ScheduleViewsTable.Rows.Add(newRow.ItemArray)
                    End If
                Next

            End If

        End If
    End Sub

#End Region


    ''' <summary>
    ''' Family "AS" requires a SECURITY project and every other family requires STANDARD.
    ''' ProductTypeDescription is set with the project (SetProductType); the match is case-sensitive.
    ''' </summary>
    Public Function ModelMatchesProjectProductType(ByVal familyCode As String) As Boolean
        Dim bln As Boolean = False
        If familyCode = "AS" AndAlso ProductTypeDescription.Contains("SECURITY") Then
            bln = True
        ElseIf familyCode <> "AS" AndAlso ProductTypeDescription.Contains("STANDARD") Then
            bln = True
        Else
            bln = False
        End If
        Return bln
    End Function

    ''' <summary>
    ''' Reads the import's product type from its single Project row. When that value is blank, or
    ''' there is not exactly one row, the type is inferred from the line items. AIR needs a STANDARD
    ''' project and SECURITY needs a SECURITY project; any other value returns False.
    ''' </summary>
    Public Function ImportSetMatchesProductType(ByVal Order As FloExportSet) As Boolean
        Dim bln As Boolean = False
        Dim ProductTypeString As String = String.Empty

        If Order.Project.Rows.Count = 1 Then
            ProductTypeString = Globals.SafeGet(Order.Project.Rows(0).Item("ProductType"), "")
        End If

        If String.IsNullOrEmpty(ProductTypeString) Then
            ProductTypeString = SetProductTypeIfEmpty(Order)
        End If

        If ProductTypeString = "AIR" AndAlso ProductTypeDescription.Contains("STANDARD") Then
            bln = True
        ElseIf ProductTypeString = "SECURITY" AndAlso ProductTypeDescription.Contains("SECURITY") Then
            bln = True
        Else
            bln = False
        End If

        Return bln
    End Function

    Private Function SetProductTypeIfEmpty(ByVal Order As FloExportSet) As String
        Dim strResult As String = String.Empty
        ' default "AIR" but set to "SECURITY" if any line item is "AS"
        If Order.FloLineItem.Select("[FamilyCode] = 'AS' ").Length > 0 Then
            strResult = "SECURITY"
        Else
            strResult = "AIR"
        End If
        Return strResult
    End Function

    ''' <summary>
    ''' Both warnings only show a message box; the checks themselves are
    ''' ModelMatchesProjectProductType and ImportSetMatchesProductType.
    ''' </summary>
    Public Sub ShowProductTypeMismatchWarningForLI()
        Dim myMessage As String
        myMessage = "SECURITY line item can only be saved into a project with Product Type = SECURITY." & vbNewLine & _
                    "STANDARD line item also can only be saved into a project with Product Type = STANDARD."
        MsgBox(myMessage, , "Warning")
    End Sub

    Public Sub ShowProductTypeWarningForImport()
        Dim myMessage As String
        myMessage = "SECURITY line items can only be imported into a project with Product Type = SECURITY." & vbNewLine & _
                   "STANDARD line items also can only be imported into a project with Product Type = STANDARD."
        MsgBox(myMessage, , "Warning")
    End Sub


    ''' <summary>
    ''' Marks the project non-empty when the first table of either dataset has rows, and empty when
    ''' both are empty. If either dataset is Nothing, the flag is kept. ToggleProductType is sent
    ''' only when the flag actually changes.
    ''' </summary>
    Public Sub UpdateProjectEmpty(ByVal dt1 As DataSet, ByVal dt2 As DataSet)
        Dim bln As Boolean = IsEmpty
        If Not dt1 Is Nothing AndAlso Not dt2 Is Nothing Then
            If dt1.Tables(0).Rows.Count > 0 OrElse dt2.Tables(0).Rows.Count > 0 Then
                IsEmpty = False
            Else
                IsEmpty = True
            End If
        End If
        If bln <> IsEmpty Then
            'update main window product selection
            Messenger.Default.Send(Of ToggleProductType)(New ToggleProductType(IsEmpty))
        End If
    End Sub

End Class
