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
        Inherits ProgramDataTable(Of AttenuationProfilesRow)

        Public Sub New()
            MyBase.New("AttenuationProfiles", "ProfileName:S,TotalDischargeAttenuation:S,TotalRadiatedAttenuation:S,MinCFM:I")
        End Sub
    End Class

    Partial Public Class AttenuationProfilesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class FieldFormatsDataTable
        Inherits ProgramDataTable(Of FieldFormatsRow)

        Public Sub New()
            MyBase.New("FieldFormats", "Property:S,ModelCode:S,ExtraField2:S,StringFormat:S,Min:D,Max:D,NearestFraction:D")
        End Sub
    End Class

    Partial Public Class FieldFormatsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class ProductTypesDataTable
        Inherits ProgramDataTable(Of ProductTypesRow)

        Public Sub New()
            MyBase.New("ProductTypes", "ID:I,Description:S,ZenrodorDescription:S")
        End Sub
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
