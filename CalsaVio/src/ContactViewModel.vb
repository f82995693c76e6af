' Drives a WPF screen that browses and edits one table of a contacts dataset, with the table
' chosen by an edit-type string. The constructor picks the table and screen title, sets which
' address and phone fields show, moves to the starting row and builds the "n of total" text. Six
' relay commands pair each navigation, add and delete action with a can-execute check that reads
' the view's current position and the table's row count. Every action that moves the cursor ends
' by calling SetNavString so the position text stays in step. DoNew and DoDelete also announce
' CurrentItemNotNull, which has no setter of its own.
Imports System.Data
Imports System.Data.SqlClient
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command
Imports CalsaVio.XmlData
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System


Public Class ContactViewModel
    Inherits ViewModelBase

    ''' <summary>
    ''' Dataset supplied by the caller; SetupScreenFor chooses one of its tables as the view's
    ''' source.
    ''' </summary>
    Protected _Contacts As ContactsDataset
    Protected _ContactViewSource As CollectionViewSource
    ''' <summary>
    ''' Each command's second delegate is the can-execute check that WPF reads to enable or disable
    ''' the bound control.
    ''' </summary>
    Public Property DoFirstCommand As New RelayCommand(AddressOf DoFirst, AddressOf CanDoFirst)
    Public Property DoBackCommand As New RelayCommand(AddressOf DoBack, AddressOf CanDoBack)
    Public Property DoNextCommand As New RelayCommand(AddressOf DoNext, AddressOf CanDoNext)
    Public Property DoLastCommand As New RelayCommand(AddressOf DoLast, AddressOf CanDoLast)
    Public Property DoNewCommand As New RelayCommand(AddressOf DoNew, AddressOf CanDoNew)
    Public Property DoDeleteCommand As New RelayCommand(AddressOf DoDelete, AddressOf CanDoDelete)


    ''' <summary>
    ''' SetupScreenFor must run first because it creates the CollectionViewSource whose view is then
    ''' positioned. SetNavString runs last so its text reflects nInitialPosition. The edit type
    ''' should be one of the six strings SetupScreenFor handles, since only those give the view a
    ''' source.
    ''' </summary>
    Public Sub New(ByRef ds As ContactsDataset, ByVal sEditType As String, ByVal nInitialPosition As Integer)
        _Contacts = ds
        SetupScreenFor(sEditType)
        ContactViewSource.View.MoveCurrentToPosition(nInitialPosition)
        SetNavString()
    End Sub


    ''' <summary>
    ''' The setter replaces the whole CollectionViewSource and announces it, so bindings pick up the
    ''' new view each time SetupScreenFor rebuilds it.
    ''' </summary>
    Public Property ContactViewSource As CollectionViewSource
        Get
            Return _ContactViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _ContactViewSource = value
            RaisePropertyChanged("ContactViewSource")
        End Set
    End Property

    ''' <summary>
    ''' The value is computed from the view, so nothing raises a change for it automatically; DoNew
    ''' and DoDelete raise its name after altering rows.
    ''' </summary>
    Public ReadOnly Property CurrentItemNotNull As Boolean
        Get
            Return (ContactViewSource.View.CurrentItem IsNot Nothing)
        End Get
    End Property


    ''' <summary>
    ''' A fresh CollectionViewSource is made on each call rather than re-pointing the old one. The
    ''' first Select binds the matching table and title. The second shows the full address, phone
    ''' and fax block only for customers, engineers and contractors, while the three staff types
    ''' keep just the contact and email fields. Hidden, unlike Collapsed, keeps the layout space of
    ''' the hidden fields. An unmatched string leaves Source unset and keeps the previous title and
    ''' field visibility.
    ''' </summary>
    Public Sub SetupScreenFor(sEditType As String)
        ContactViewSource = New CollectionViewSource

        Select Case sEditType
            Case "CUSTOMERS"
                ContactViewSource.Source = _Contacts.Customers
                ScreenTitle = "Customer Information"
            Case "ENGINEERS"
                ContactViewSource.Source = _Contacts.Engineers
                ScreenTitle = "Engineer Information"
            Case "CONTRACTORS"
                ContactViewSource.Source = _Contacts.Contractors
                ScreenTitle = "Contractor Information"
            Case "ENTEREDBY"
                ContactViewSource.Source = _Contacts.EnteredBy
                ScreenTitle = "Entered By Information"
            Case "ESTIMATORS"
                ContactViewSource.Source = _Contacts.Estimators
                ScreenTitle = "Estimator Information"
            Case "SALESPERSONS"
                ContactViewSource.Source = _Contacts.Salespersons
                ScreenTitle = "Salesperson Information"
        End Select

        Select Case sEditType
            Case "CUSTOMERS", "ENGINEERS", "CONTRACTORS"
                IsContactVisible = Visibility.Visible
                IsCompanyVisible = Visibility.Visible
                IsAddress1Visible = Visibility.Visible
                IsAddress2Visible = Visibility.Visible
                IsCityVisible = Visibility.Visible
                IsStateVisible = Visibility.Visible
                IsZipVisible = Visibility.Visible
                IsPhoneVisible = Visibility.Visible
                IsFaxVisible = Visibility.Visible
                IsEmailVisible = Visibility.Visible
            Case "ENTEREDBY", "ESTIMATORS", "SALESPERSONS"
                IsContactVisible = Visibility.Visible
                IsCompanyVisible = Visibility.Hidden
                IsAddress1Visible = Visibility.Hidden
                IsAddress2Visible = Visibility.Hidden
                IsCityVisible = Visibility.Hidden
                IsStateVisible = Visibility.Hidden
                IsZipVisible = Visibility.Hidden
                IsPhoneVisible = Visibility.Hidden
                IsFaxVisible = Visibility.Hidden
                IsEmailVisible = Visibility.Visible
        End Select
    End Sub

    Protected _ScreenTitle As String
    Public Property ScreenTitle() As String
        Get
            Return _ScreenTitle
        End Get
        Set(ByVal value As String)
            If value <> _ScreenTitle Then
                _ScreenTitle = value
                RaisePropertyChanged("ScreenTitle")
            End If
        End Set
    End Property

    Protected _NavString As String
    Public Property NavString() As String
        Get
            Return _NavString
        End Get
        Set(ByVal value As String)
            If value <> _NavString Then
                _NavString = value
                RaisePropertyChanged("NavString")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Counts only rows not marked Deleted, because deleted rows stay in the table until changes
    ''' are accepted while the view leaves them out. GetChanges returns Nothing when no row is
    ''' deleted, hence the two branches. For example, 5 rows with 1 deleted give a total of 4, and a
    ''' current position of 2 reads "3 of 4". With no live rows, the text prompts for a new contact
    ''' instead.
    ''' </summary>
    Public Sub SetNavString()
        Dim nTotal As Integer

        ' Source is declared as Object, so GetChanges and Rows are resolved at run time and rely
        ' on Source holding a DataTable.
        If ContactViewSource.Source.GetChanges(DataRowState.Deleted) Is Nothing Then
            nTotal = ContactViewSource.Source.Rows.Count
        Else
            nTotal = ContactViewSource.Source.Rows.Count - ContactViewSource.Source.GetChanges(DataRowState.Deleted).Rows.Count
        End If

        If nTotal = 0 Then
            NavString = "Press 'New' to add a new contact."
        Else
            NavString = (ContactViewSource.View.CurrentPosition + 1) & " of " & nTotal
        End If
    End Sub

    ''' <summary>
    ''' Disabled at the first row or when the table holds at most one row. For example, with three
    ''' rows, position 2 enables it and position 0 disables it.
    ''' </summary>
    Public Function CanDoFirst() As Boolean
        If (ContactViewSource.View.CurrentPosition = 0) OrElse (ContactViewSource.Source.Rows.Count <= 1) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Uses the same test as CanDoFirst, since neither stepping back nor jumping to the start is
    ''' possible from position 0.
    ''' </summary>
    Public Function CanDoBack() As Boolean
        If (ContactViewSource.View.CurrentPosition = 0) OrElse (ContactViewSource.Source.Rows.Count <= 1) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Disabled when the position equals the table's last index or the table has at most one row.
    ''' For example, with 3 rows the last index is 2, so position 2 disables it and position 0 or 1
    ''' enables it.
    ''' </summary>
    Public Function CanDoNext() As Boolean
        Dim x As Boolean

        x = (ContactViewSource.View.CurrentPosition = (ContactViewSource.Source.Rows.Count - 1))

        If x OrElse (ContactViewSource.Source.Rows.Count <= 1) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Uses the same test as CanDoNext, since neither moving forward nor jumping to the end is
    ''' possible from the last index.
    ''' </summary>
    Public Function CanDoLast() As Boolean
        Dim x As Boolean

        x = (ContactViewSource.View.CurrentPosition = (ContactViewSource.Source.Rows.Count - 1))

        If x OrElse (ContactViewSource.Source.Rows.Count <= 1) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub DoFirst()
        ContactViewSource.View.MoveCurrentToFirst()
        SetNavString()
    End Sub

    ''' <summary>
    ''' Moving back from the first item leaves the view before the first row with no current item,
    ''' so DoFirst puts it back on the first row.
    ''' </summary>
    Public Sub DoBack()
        ContactViewSource.View.MoveCurrentToPrevious()
        If ContactViewSource.View.IsCurrentBeforeFirst Then
            DoFirst()
        End If

        SetNavString()
    End Sub

    ''' <summary>
    ''' Moving past the last item leaves the view after the last row with no current item, so DoLast
    ''' puts it back on the final row.
    ''' </summary>
    Public Sub DoNext()
        ContactViewSource.View.MoveCurrentToNext()
        If ContactViewSource.View.IsCurrentAfterLast Then
            DoLast()
        End If

        SetNavString()
    End Sub

    Public Sub DoLast()
        ContactViewSource.View.MoveCurrentToLast()
        SetNavString()
    End Sub

    Public Function CanDoNew() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' NewRow builds an empty row with the table's columns but does not attach it. Rows.Add appends
    ''' the row, and DoLast then makes it current so the form shows the blank record and the
    ''' position text counts it.
    ''' </summary>
    Public Sub DoNew()
        Dim drNew As DataRow

        drNew = ContactViewSource.Source.NewRow
        ContactViewSource.Source.Rows.Add(drNew)
        DoLast()

        RaisePropertyChanged("CurrentItemNotNull")
    End Sub

    ''' <summary>
    ''' Enabled whenever the view has a current item, so an empty table or a cursor before the first
    ''' or after the last row disables it.
    ''' </summary>
    Public Function CanDoDelete() As Boolean
        If ContactViewSource.View.CurrentItem IsNot Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Delete on the row view marks the row Deleted, or removes it outright if it was added and
    ''' never accepted, and the view then leaves it out. DoBack then steps toward the start, falling
    ''' back to the first row, and recomputes the position text.
    ''' </summary>
    Public Sub DoDelete()
        CType(ContactViewSource.View.CurrentItem, DataRowView).Delete()
        DoBack()
        RaisePropertyChanged("CurrentItemNotNull")
    End Sub


    ''' <summary>
    ''' Always returns true.
    ''' </summary>
    Public Function CanDoSave() As Boolean
        Return True
    End Function

    Protected _IsContactVisible As Visibility
    ''' <summary>
    ''' Each visibility setter raises a change only when the value differs, so calling
    ''' SetupScreenFor again with the same edit type sends no notifications for these fields.
    ''' </summary>
    Public Property IsContactVisible As Visibility
        Get
            Return _IsContactVisible
        End Get
        Set(value As Visibility)
            If value <> _IsContactVisible Then
                _IsContactVisible = value
                RaisePropertyChanged("IsContactVisible")
            End If
        End Set
    End Property

    Protected _IsCompanyVisible As Visibility
    Public Property IsCompanyVisible As Visibility
        Get
            Return _IsCompanyVisible
        End Get
        Set(value As Visibility)
            If value <> _IsCompanyVisible Then
                _IsCompanyVisible = value
                RaisePropertyChanged("IsCompanyVisible")
            End If
        End Set
    End Property

    Protected _IsAddress1Visible As Visibility
    Public Property IsAddress1Visible As Visibility
        Get
            Return _IsAddress1Visible
        End Get
        Set(value As Visibility)
            If value <> _IsAddress1Visible Then
                _IsAddress1Visible = value
                RaisePropertyChanged("IsAddress1Visible")
            End If
        End Set
    End Property

    Protected _IsAddress2Visible As Visibility
    Public Property IsAddress2Visible As Visibility
        Get
            Return _IsAddress2Visible
        End Get
        Set(value As Visibility)
            If value <> _IsAddress2Visible Then
                _IsAddress2Visible = value
                RaisePropertyChanged("IsAddress2Visible")
            End If
        End Set
    End Property

    Protected _IsCityVisible As Visibility
    Public Property IsCityVisible As Visibility
        Get
            Return _IsCityVisible
        End Get
        Set(value As Visibility)
            If value <> _IsCityVisible Then
                _IsCityVisible = value
                RaisePropertyChanged("IsCityVisible")
            End If
        End Set
    End Property

    Protected _IsStateVisible As Visibility
    Public Property IsStateVisible As Visibility
        Get
            Return _IsStateVisible
        End Get
        Set(value As Visibility)
            If value <> _IsStateVisible Then
                _IsStateVisible = value
                RaisePropertyChanged("IsStateVisible")
            End If
        End Set
    End Property

    Protected _IsZipVisible As Visibility
    Public Property IsZipVisible As Visibility
        Get
            Return _IsZipVisible
        End Get
        Set(value As Visibility)
            If value <> _IsZipVisible Then
                _IsZipVisible = value
                RaisePropertyChanged("IsZipVisible")
            End If
        End Set
    End Property

    Protected _IsPhoneVisible As Visibility
    Public Property IsPhoneVisible As Visibility
        Get
            Return _IsPhoneVisible
        End Get
        Set(value As Visibility)
            If value <> _IsPhoneVisible Then
                _IsPhoneVisible = value
                RaisePropertyChanged("IsPhoneVisible")
            End If
        End Set
    End Property

    Protected _IsFaxVisible As Visibility
    Public Property IsFaxVisible As Visibility
        Get
            Return _IsFaxVisible
        End Get
        Set(value As Visibility)
            If value <> _IsFaxVisible Then
                _IsFaxVisible = value
                RaisePropertyChanged("IsFaxVisible")
            End If
        End Set
    End Property

    Protected _IsEmailVisible As Visibility
    Public Property IsEmailVisible As Visibility
        Get
            Return _IsEmailVisible
        End Get
        Set(value As Visibility)
            If value <> _IsEmailVisible Then
                _IsEmailVisible = value
                RaisePropertyChanged("IsEmailVisible")
            End If
        End Set
    End Property
End Class
