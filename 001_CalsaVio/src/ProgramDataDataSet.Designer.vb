' ProgramDataDataSet: typed dataset of general tables in the program database (input field
' formats, standard attenuation profiles, product types), with its table adapters in
' ProgramDataDataSetTableAdapters. Only the columns the code reads by name are declared; a fill
' adds the rest of each table's columns.

Partial Public Class ProgramDataDataSet
    Inherits DataSet

    Private ReadOnly _AttenuationProfiles As AttenuationProfilesDataTable
    Private ReadOnly _FieldFormats As FieldFormatsDataTable
    Private ReadOnly _ProductTypes As ProductTypesDataTable

    Public Sub New()
        DataSetName = "ProgramDataDataSet"
        _AttenuationProfiles = New AttenuationProfilesDataTable()
        Tables.Add(_AttenuationProfiles)
        _FieldFormats = New FieldFormatsDataTable()
        Tables.Add(_FieldFormats)
        _ProductTypes = New ProductTypesDataTable()
        Tables.Add(_ProductTypes)
    End Sub

    Public ReadOnly Property AttenuationProfiles As AttenuationProfilesDataTable
        Get
            Return _AttenuationProfiles
        End Get
    End Property

    Public ReadOnly Property FieldFormats As FieldFormatsDataTable
        Get
            Return _FieldFormats
        End Get
    End Property

    Public ReadOnly Property ProductTypes As ProductTypesDataTable
        Get
            Return _ProductTypes
        End Get
    End Property

    Partial Public Class AttenuationProfilesDataTable
        Inherits TypedTableBase(Of AttenuationProfilesRow)

        Public Sub New()
            TableName = "AttenuationProfiles"
            ProductDataTables.AddColumns(Me, GetType(String), "ProfileName", "TotalDischargeAttenuation", "TotalRadiatedAttenuation")
            ProductDataTables.AddColumns(Me, GetType(Integer), "MinCFM")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New AttenuationProfilesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(AttenuationProfilesRow)
        End Function
    End Class

    Partial Public Class AttenuationProfilesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class FieldFormatsDataTable
        Inherits TypedTableBase(Of FieldFormatsRow)

        Public Sub New()
            TableName = "FieldFormats"
            ProductDataTables.AddColumns(Me, GetType(String), "Property", "ModelCode", "ExtraField2", "StringFormat")
            ProductDataTables.AddColumns(Me, GetType(Double), "Min", "Max", "NearestFraction")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New FieldFormatsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(FieldFormatsRow)
        End Function
    End Class

    Partial Public Class FieldFormatsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class ProductTypesDataTable
        Inherits TypedTableBase(Of ProductTypesRow)

        Public Sub New()
            TableName = "ProductTypes"
            ProductDataTables.AddColumns(Me, GetType(Integer), "ID")
            ProductDataTables.AddColumns(Me, GetType(String), "Description", "ZenrodorDescription")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New ProductTypesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ProductTypesRow)
        End Function
    End Class

    Partial Public Class ProductTypesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace ProgramDataDataSetTableAdapters

    Partial Public Class AttenuationProfilesTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As ProgramDataDataSet.AttenuationProfilesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM AttenuationProfiles")
        End Function
    End Class

    Partial Public Class FieldFormatsTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As ProgramDataDataSet.FieldFormatsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM FieldFormats")
        End Function
    End Class

    Partial Public Class ProductTypesTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As ProgramDataDataSet.ProductTypesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM ProductTypes")
        End Function
    End Class

End Namespace
