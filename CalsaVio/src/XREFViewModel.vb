' Loads the CrossReference.dat tables into an XREFDataSet and builds, for each manufacturer, a
' table of the cross-reference rows that name one of its models. It then offers a three-step
' browse: manufacturers, that manufacturer's models, and the rows for one model. Selection flows
' through CurrentChanged handlers: Companies_Selected builds the model view, and Models_Selected
' builds DravatraModelsViewSource, whose current row a double-click turns into a show-screen
' message. The validDb flag gates each loading step. _ModelsDV is shared by company selection, the
' text filter and GetModelListDistinct, and each of them replaces or refilters it.
Imports System.IO
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Messaging
Public Class XREFViewModel
    Inherits ViewModelBase

    Protected m_XREFDataSet As XREFDataSet
    ''' <summary>
    ''' The key is a manufacturer name and the value is its model table; only manufacturers with at
    ''' least one model row are added, so ContainsKey also serves as a has-models test.
    ''' </summary>
    Private hashValidMfg As New Dictionary(Of String, DataTable)
    Protected crossDatabasePath As String = ""
    ''' <summary>
    ''' Starts True in the constructor; a missing file, a load failure or an empty table sets it
    ''' False, and the manufacturer list is bound to the view only when it is still True at the end.
    ''' </summary>
    Private validDb As Boolean

    Public Sub New()
        crossDatabasePath = Globals.GetDataPath("CrossReference.dat")
        validDb = True
        GetDataFromXrefDatabase()
    End Sub

    '************************************************
    '* GET DATA FROM XREF DATABASE
    Private Sub GetDataFromXrefDatabase()
        ' When the file is absent nothing is created, so m_XREFDataSet and CompaniesViewSource
        ' stay Nothing.
        If File.Exists(crossDatabasePath) Then
            m_XREFDataSet = New XREFDataSet
            PopulateManufacturers()
            PopulateXREFModels()
            If validDb Then
                PopulateValidMfg()
                If validDb Then PopulateManufacturerControl()
            End If
        Else
            validDb = False
        End If

    End Sub

    Private Sub PopulateManufacturers()
        Try
            'set load manufacturer 
            Dim manufacturerlistTableAdapter As New CalsaVio.XREFDataSetTableAdapters.manufacturer_listTableAdapter()
            manufacturerlistTableAdapter.Fill(m_XREFDataSet.manufacturer_list)
            If m_XREFDataSet.manufacturer_list.Rows.Count < 1 Then
                validDb = False
            End If
        Catch ex As Exception
            ' An exception clears any rows already filled, so a partial table is not used.
            m_XREFDataSet.manufacturer_list.Clear()
            validDb = False
        End Try
    End Sub
    Private Sub PopulateXREFModels()
        Try
            Dim ReferenceAdapter As New CalsaVio.XREFDataSetTableAdapters.xreference_listTableAdapter()
            ReferenceAdapter.Fill(m_XREFDataSet.xreference_list)
            If m_XREFDataSet.xreference_list.Rows.Count < 1 Then
                validDb = False
            End If
        Catch ex As Exception
            m_XREFDataSet.xreference_list.Clear()
            validDb = False
        End Try
    End Sub
    Private Sub PopulateValidMfg()
        hashValidMfg.Clear()
        Dim tmpDT As DataTable
        Dim manu As String
        ' mfg_name values must be distinct, because Dictionary.Add throws on a repeated key and
        ' nothing here catches it.
        For Each drMfg As DataRow In m_XREFDataSet.manufacturer_list.Rows
            manu = SafeGet(drMfg("mfg_name"), "")
            tmpDT = GetModelListByMfg(manu)
            If DataTableNotEmpty(tmpDT) Then
                hashValidMfg.Add(manu, tmpDT)
            End If
        Next
        If hashValidMfg.Count = 0 Then validDb = False

    End Sub
    Private Function GetModelListByMfg(manufacturer As String) As DataTable
        Dim dtModels As New DataTable
        Dim sFilter As String

        ' xreference_list has one column per manufacturer. For a manufacturer named X the filter
        ' is [X] <> '' AND [X] IS NOT NULL, which keeps rows where that column names a model. A
        ' manufacturer with no such column makes the DataView throw, the catch returns the empty
        ' table, and that manufacturer is left out of hashValidMfg.
        sFilter = "[" & manufacturer & "] <> '' AND [" & manufacturer & "] IS NOT NULL"

        Try
            If DataTableNotEmpty(Me.m_XREFDataSet.xreference_list) Then
                ' Distinct keeps whole rows with every column, so zenrodor_conf_string travels with
                ' each model. The manufacturer column is renamed "models", the name all later
                ' filters use.
                dtModels = New DataView(m_XREFDataSet.xreference_list, sFilter, "", DataViewRowState.CurrentRows).ToTable(True)
                dtModels.Columns(manufacturer).ColumnName = "models"
                dtModels.AcceptChanges()
            End If
        Catch ex As Exception

        End Try

        Return dtModels
    End Function

    '-------------------------------------------------
    Function DataSetNotEmpty(ds As DataSet) As Boolean
        ' Looks only at the first table, so a data set whose later tables hold rows still counts
        ' as empty.
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 _
            AndAlso ds.Tables(0).Rows.Count > 0 Then
            Return True
        End If
        Return False
    End Function
    Function DataTableNotEmpty(dt As DataTable) As Boolean
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Return True
        Return False
    End Function

    Private Shared Function EscapeFilterText(value As String) As String
        If value Is Nothing Then Return ""
        ' Doubles single quotes so the value can sit inside a quoted DataView filter literal;
        ' Nothing becomes an empty string.
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Quotes are doubled first; then brackets and the wildcards * and % are each wrapped in
    ''' brackets so LIKE matches them literally, for example a*b'c becomes a[*]b''c.
    ''' </summary>
    Private Shared Function EscapeLikeText(value As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In EscapeFilterText(value)
            If ch = "["c OrElse ch = "]"c OrElse ch = "*"c OrElse ch = "%"c Then
                sb.Append("[").Append(ch).Append("]")
            Else
                sb.Append(ch)
            End If
        Next
        Return sb.ToString
    End Function

    '************************************************
    '* POPULATE CONTROL
    Private Sub PopulateManufacturerControl()
        CompaniesViewSource = New System.Windows.Data.CollectionViewSource
        Me.CompaniesViewSource.Source = m_XREFDataSet.manufacturer_list
        AddHandler Me.CompaniesViewSource.View.CurrentChanged, AddressOf Companies_Selected
        ' The handler is attached before the move, so clearing the current item goes through
        ' Companies_Selected, which ignores a Nothing item; the list starts with no manufacturer
        ' chosen.
        Me.CompaniesViewSource.View.MoveCurrentTo(Nothing)
    End Sub
    '************************************************
    Public Sub Companies_Selected()
        If Me.CompaniesViewSource.View.CurrentItem Is Nothing = False Then
            ModelsViewSource = New System.Windows.Data.CollectionViewSource
            SelectedCompany = CompaniesViewSource.View.CurrentItem("mfg_name")
            ' A manufacturer without models has no list to show.
            If Not hashValidMfg.ContainsKey(SelectedCompany) Then
                ' The new ModelsViewSource has no Source, so its View is Nothing and
                ' Models_Selected returns without reading hashValidMfg.
                _ModelsDV = Nothing
                DravatraModelsViewSource = Nothing
                Return
            End If
            _ModelsDV = New DataView(hashValidMfg.Item(SelectedCompany))
            ' The setter calls ApplyModelFilterToView only when the previous filter text was
            ' non-empty; in either case the next lines reset the filter and sort directly.
            ModelFilter = ""
            Me._ModelsDV.RowFilter = Me.ModelFilter
            Me._ModelsDV.Sort = "models ASC"
            ' Binds the full-row view, so one model name can appear once per distinct row; any
            ' later filter change rebinds to a distinct, models-only table instead.
            ModelsViewSource.Source = Me._ModelsDV

            'remove current model
            AddHandler Me.ModelsViewSource.View.CurrentChanged, AddressOf Models_Selected
            Me.ModelsViewSource.View.MoveCurrentTo(Nothing)

        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing for an unknown manufacturer or a failed filter; otherwise it returns a
    ''' distinct models-only table, sorted only when a filter is given. It also replaces _ModelsDV.
    ''' </summary>
    Private Function GetModelListDistinct(manufacturer As String, sModelFilter As String) As DataTable
        Dim rltVal As DataTable = Nothing
        If hashValidMfg.ContainsKey(manufacturer) Then
            Try
                Dim CompanyModelList As DataTable = hashValidMfg(manufacturer)

                _ModelsDV = New DataView(CompanyModelList)

                If sModelFilter <> "" Then
                    _ModelsDV.RowFilter = "models LIKE '%" & EscapeLikeText(sModelFilter) & "%'"
                    _ModelsDV.Sort = "models ASC"
                End If

                rltVal = _ModelsDV.ToTable(True, "models")

            Catch ex As Exception

            End Try
        End If
        Return rltVal
    End Function
    Protected _ModelsDV As DataView
    Protected _CompaniesViewSource As System.Windows.Data.CollectionViewSource

    Public Property CompaniesViewSource() As System.Windows.Data.CollectionViewSource
        Get
            Return Me._CompaniesViewSource
        End Get
        Set(ByVal value As System.Windows.Data.CollectionViewSource)
            _CompaniesViewSource = value
            RaisePropertyChanged("CompaniesViewSource")
        End Set
    End Property

    Protected _SelectedCompanyId As Integer
    Public Property SelectedCompanyId As Integer
        Get
            Return Me._SelectedCompanyId
        End Get
        Set(value As Integer)
            If value <> _SelectedCompanyId Then
                _SelectedCompanyId = value
                RaisePropertyChanged("SelectedCompanyId")
            End If
        End Set
    End Property

    Protected _SelectedCompany As String
    Public Property SelectedCompany As String
        Get
            Return Me._SelectedCompany
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing as empty, so changing between Nothing and an
            ' empty string raises no notification.
            If value <> Me._SelectedCompany Then
                _SelectedCompany = value
                RaisePropertyChanged("SelectedCompany")
            End If
        End Set
    End Property

    Protected _ModelsViewSource As System.Windows.Data.CollectionViewSource
    Public Property ModelsViewSource() As System.Windows.Data.CollectionViewSource
        Get
            Return Me._ModelsViewSource
        End Get
        Set(ByVal value As System.Windows.Data.CollectionViewSource)
            Me._ModelsViewSource = value
            RaisePropertyChanged("ModelsViewSource")
        End Set
    End Property
    Protected _SelectedModel As String
    Public Property SelectedModel As String
        Get
            Return Me._SelectedModel
        End Get
        Set(value As String)
            If value <> Me._SelectedModel Then
                _SelectedModel = value
                RaisePropertyChanged("SelectedModel")
                ' Models_Selected reads ModelsViewSource.View, so a model can only be set after
                ' Companies_Selected has created ModelsViewSource.
                Models_Selected()
            End If
        End Set
    End Property
    Protected _DravatraModelsViewSource As System.Windows.Data.CollectionViewSource
    Public Property DravatraModelsViewSource() As System.Windows.Data.CollectionViewSource
        Get
            Return Me._DravatraModelsViewSource
        End Get
        Set(ByVal value As System.Windows.Data.CollectionViewSource)
            Me._DravatraModelsViewSource = value
            RaisePropertyChanged("DravatraModelsViewSource")
        End Set
    End Property

    Protected _ModelFilter As String
    Public Property ModelFilter As String
        Get
            Return Me._ModelFilter
        End Get
        Set(value As String)
            If value <> Me._ModelFilter Then
                _ModelFilter = value
                RaisePropertyChanged("ModelFilter")
                Me.ApplyModelFilterToView()
            End If
        End Set
    End Property
    Public Sub ApplyModelFilterToView()
        If Me._ModelsDV Is Nothing = False Then
            If Trim(Me.ModelFilter) = "" Then
                Me._ModelsDV.RowFilter = ""
            Else
                Me._ModelsDV.RowFilter = "models LIKE '%" & EscapeLikeText(ModelFilter) & "%'"
            End If
            Me._ModelsDV.Sort = "models ASC"
            ' Rebinds to a new distinct copy rather than to the view itself, then clears the
            ' current item so no model stays selected under the new filter.
            Me.ModelsViewSource.Source = Me._ModelsDV.ToTable(True, "models")
            Me.ModelsViewSource.View.MoveCurrentTo(Nothing)
        End If
    End Sub

    '************************************************
    '* HANDLE MODELS SELECTION
    Public Sub ModelRowDoubleClicked(sender As Object, e As System.Windows.RoutedEventArgs)
        If Me.DravatraModelsViewSource Is Nothing = False AndAlso Me.DravatraModelsViewSource.View Is Nothing = False AndAlso Me.DravatraModelsViewSource.View.CurrentItem Is Nothing = False Then
            ' The current item is a DataRowView over the table built in Models_Selected, which
            ' keeps every column, including zenrodor_conf_string.
            Dim dr As DataRow = CType(Me.DravatraModelsViewSource.View.CurrentItem.Row, DataRow)
            LoadZenrodorModelByConfigCode(dr)
        End If
    End Sub
    Public Sub LoadZenrodorModelByConfigCode(drModel As DataRow)
        Dim config_string As String
        Dim model_code As String
        Dim prod As ProductInformation


        config_string = Globals.SafeGet(drModel("zenrodor_conf_string"), "")
        model_code = ConfigStringMaker.GetCode(config_string, 0, "/")
        ' A config string that is empty or contains CONTACT in any letter case is skipped, and no
        ' message is sent.
        If String.IsNullOrEmpty(config_string) = False AndAlso config_string.ToUpper.Contains("CONTACT") = False Then
            prod = MyModelManager.FindProductByZenrodorModelCode(model_code)

            If prod.Valid Then
                ' TU products open the TU screen; GR and DF share one message that carries the
                ' class; any other class, or an invalid product, sends nothing.
                Select Case prod.ProductClass
                    Case "TU"
                        Messenger.Default.Send(Of ShowScreenTUMessage)(New ShowScreenTUMessage(prod.ModelFamily, prod.FloModelCode))
                    Case "GR", "DF"
                        Messenger.Default.Send(Of ShowScreenGRDMessage)(New ShowScreenGRDMessage(prod.ModelFamily, prod.FloModelCode, prod.ProductClass))
                End Select

            End If
        End If

    End Sub
    '*******************************************************


    Public Sub Models_Selected()
        Dim hat As DataTable
        Dim hat1 As DataView
        Dim sFilter As String
        ' Both the view and its current item must exist; SelectedCompany is then a key of
        ' hashValidMfg, because Companies_Selected gives the model view a Source only for such
        ' keys.
        If Me.ModelsViewSource.View Is Nothing = False AndAlso Me.ModelsViewSource.View.CurrentItem Is Nothing = False Then
            hat = Me.hashValidMfg(SelectedCompany)
            hat1 = New DataView(hat)
            ' An exact match on SelectedModel, so the result holds every row for that model with
            ' all its columns.
            sFilter = "models ='" & EscapeFilterText(Me.SelectedModel) & "'"

            hat1.RowFilter = sFilter
            hat1.Sort = "models ASC"

            DravatraModelsViewSource = New System.Windows.Data.CollectionViewSource
            DravatraModelsViewSource.Source = hat1.ToTable
        End If
    End Sub

End Class

    
