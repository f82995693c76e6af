Imports System.Data.OleDb
Imports GalaSoft.MvvmLight.Messaging
Imports CalsaVio.XmlData

''' <summary>
''' The projects screen: the project list from the Projects table, the selected project opened as
''' gCurrentProject (and remembered as LastOpenProjectID), a new project created from the name box,
''' and the contact lists the projects point to (kept in Contacts.xml in the data folder).
''' </summary>
Public Class ProjectsViewModel
    Inherits ViewModelBase

    Private ReadOnly _Adapter As New UserDataDataSetTableAdapters.ProjectsTableAdapter
    Private _bLoading As Boolean

    Public Property CreateProjectCommand As New RelayCommand(AddressOf CreateProject, AddressOf CanCreateProject)
    Public Property EditContactsCommand As New RelayCommand(AddressOf EditContacts)

    Public Sub New()
        Projects = New UserDataDataSet
        Contacts = New ContactsDataset
        ' The view is also made by the XAML designer, where there is no data folder to read.
        If String.IsNullOrEmpty(gDataDirectory) Then Return
        Try
            _Adapter.Fill(Projects.Projects)
            If IO.File.Exists(ContactsFilePath) Then Contacts.ReadXml(ContactsFilePath)
        Catch ex As Exception
            HandleException(ex, True, True, "ProjectsViewModel.New")
        End Try
        If gCurrentProject IsNot Nothing Then SelectProjectRow(gCurrentProject.ProjectID)
    End Sub

    Public Property Projects As UserDataDataSet

    Public Property Contacts As ContactsDataset

    Private ReadOnly Property ContactsFilePath As String
        Get
            Return IO.Path.Combine(gDataDirectory, "Contacts.xml")
        End Get
    End Property

    Private _SelectedProject As DataRowView
    ''' <summary>
    ''' The grid's selected row: selecting a project opens it.
    ''' </summary>
    Public Property SelectedProject As DataRowView
        Get
            Return _SelectedProject
        End Get
        Set(value As DataRowView)
            _SelectedProject = value
            RaisePropertyChanged("SelectedProject")
            If value IsNot Nothing AndAlso Not _bLoading AndAlso value.Row.RowState <> DataRowState.Detached Then
                OpenProject(SafeGetInt(value("ID"), 0))
            End If
        End Set
    End Property

    Private _NewProjectName As String = ""
    Public Property NewProjectName As String
        Get
            Return _NewProjectName
        End Get
        Set(value As String)
            _NewProjectName = value
            RaisePropertyChanged("NewProjectName")
        End Set
    End Property

    ''' <summary>
    ''' Opens the project as the current one and remembers it for the next start.
    ''' </summary>
    Public Sub OpenProject(ByVal nProjectID As Integer)
        If nProjectID = 0 OrElse gCurrentProject Is Nothing Then Return
        If gCurrentProject.ProjectID = nProjectID AndAlso gCurrentProject.Defaults IsNot Nothing Then Return
        DoCheckModified(True)
        ' The project keeps its own copy of the list, read when it was made.
        gCurrentProject.LoadProjectListFromDatabase()
        gCurrentProject.LoadCurrentProjectFromDatabase(nProjectID)
        gUserPreferences.SetPreference("LastOpenProjectID", CStr(nProjectID))
        Messenger.Default.Send(Of FilterProductMenu)(New FilterProductMenu(gCurrentProject))
        ' The schedule reloads its views, line items and line-number counters for this project.
        Messenger.Default.Send(Of ScheduleViewUpdateMessage)(New ScheduleViewUpdateMessage)
    End Sub

    Public Function CanCreateProject() As Boolean
        Return Not String.IsNullOrWhiteSpace(NewProjectName)
    End Function

    ''' <summary>
    ''' Adds a project named from the name box, of the standard product type, and opens it.
    ''' </summary>
    Public Sub CreateProject()
        Dim nNewID As Integer
        Try
            Using cn As New OleDbConnection(My.Settings.UserDataConnectionString)
                cn.Open()
                Using cmd As New OleDbCommand("INSERT INTO [Projects] ([ProjectName], [CreatedDate], [ProductTypeID]) VALUES (?, ?, ?)", cn)
                    cmd.Parameters.AddWithValue("?", NewProjectName.Trim)
                    cmd.Parameters.Add("?", OleDbType.Date).Value = Date.Today
                    cmd.Parameters.AddWithValue("?", If(CObj(StandardProductTypeID()), DBNull.Value))
                    cmd.ExecuteNonQuery()
                End Using
                Using cmd As New OleDbCommand("SELECT @@IDENTITY", cn)
                    nNewID = CInt(cmd.ExecuteScalar())
                End Using
            End Using
        Catch ex As Exception
            HandleException(ex, True, True, "CreateProject")
            Return
        End Try
        NewProjectName = ""
        DoCheckModified(True)
        _Adapter.Fill(Projects.Projects)
        SelectProjectRow(nNewID)
        OpenProject(nNewID)
    End Sub

    ''' <summary>
    ''' The product type whose description names STANDARD, or Nothing when there is none.
    ''' </summary>
    Private Function StandardProductTypeID() As Integer?
        Dim types As New ProgramDataDataSet
        Dim ta As New ProgramDataDataSetTableAdapters.ProductTypesTableAdapter
        ta.Fill(types.ProductTypes)
        For Each dr As DataRow In types.ProductTypes.Rows
            If SafeGet(dr("Description"), "").ToUpper.Contains("STANDARD") Then Return SafeGetInt(dr("ID"), 0)
        Next
        Return Nothing
    End Function

    Private Sub SelectProjectRow(ByVal nProjectID As Integer)
        _bLoading = True
        SelectedProject = Nothing
        For Each drv As DataRowView In Projects.Projects.DefaultView
            If SafeGetInt(drv("ID"), 0) = nProjectID Then
                SelectedProject = drv
                Exit For
            End If
        Next
        _bLoading = False
    End Sub

    ''' <summary>
    ''' Saves the edits made in the project list; asks first when bAskToSave is False, so that the
    ''' user can drop them.
    ''' </summary>
    Public Sub DoCheckModified(Optional ByVal bAskToSave As Boolean = False)
        If Projects.Projects.GetChanges() Is Nothing Then Return
        If Not bAskToSave AndAlso MsgBox("Do you want to save changes to the projects?", MsgBoxStyle.YesNo, "Save Changes") <> MsgBoxResult.Yes Then
            Projects.Projects.RejectChanges()
            Return
        End If
        Try
            _Adapter.Update(Projects.Projects)
            ' The current project reads its name, number and location from its own list.
            If gCurrentProject IsNot Nothing Then
                gCurrentProject.LoadProjectListFromDatabase()
                gCurrentProject.LoadCurrentProjectFromDatabase(gCurrentProject.ProjectID)
            End If
        Catch ex As Exception
            HandleException(ex, True, True, "ProjectsViewModel.DoCheckModified")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the contact list named by the key (CUSTOMERS, ENGINEERS, CONTRACTORS, ENTEREDBY,
    ''' ESTIMATORS, SALESPERSONS) and saves the lists when the form closes.
    ''' </summary>
    Public Sub EditContacts(ByVal sEditType As Object)
        Dim frm As New ContactForm
        frm.DataContext = New ContactViewModel(Contacts, CStr(sEditType), 0)
        frm.ShowDialog()
        Try
            Contacts.WriteXml(ContactsFilePath)
        Catch ex As Exception
            HandleException(ex, True, True, "EditContacts")
        End Try
    End Sub

    ''' <summary>
    ''' The company (or, without one, the contact name) that the current project names for the
    ''' role: CUSTOMER, ENGINEER, CONTRACTOR, ENTEREDBY, ESTIMATOR or SALESPERSON. Empty when none.
    ''' </summary>
    Public Function ExtractContactInfo(ByVal sRole As String) As String
        If gCurrentProject Is Nothing Then Return ""
        Dim drProject As DataRow = UtilityFunctions.SafeGetRow(Projects.Projects, "ID=" & gCurrentProject.ProjectID)
        If drProject Is Nothing Then Return ""
        Dim dtContacts As DataTable
        Dim sColumn As String
        Select Case sRole.ToUpper
            Case "CUSTOMER" : dtContacts = Contacts.Customers : sColumn = "CustomerID"
            Case "ENGINEER" : dtContacts = Contacts.Engineers : sColumn = "EngineerID"
            Case "CONTRACTOR" : dtContacts = Contacts.Contractors : sColumn = "ContractorID"
            Case "ENTEREDBY" : dtContacts = Contacts.EnteredBy : sColumn = "EnteredByID"
            Case "ESTIMATOR" : dtContacts = Contacts.Estimators : sColumn = "EstimatorID"
            Case "SALESPERSON" : dtContacts = Contacts.Salespersons : sColumn = "SalesPersonID"
            Case Else : Return ""
        End Select
        Dim drContact As DataRow = UtilityFunctions.SafeGetRow(dtContacts, "ID=" & SafeGetInt(drProject(sColumn), 0))
        If drContact Is Nothing Then Return ""
        Dim sCompany As String = SafeGet(drContact("Company"), "")
        Return If(sCompany <> "", sCompany, SafeGet(drContact("Contact"), ""))
    End Function

End Class
