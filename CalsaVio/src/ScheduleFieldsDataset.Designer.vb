' Typed dataset over the schedule-field tables of the program database: schedule types, the
' field metadata (labels, formats, units, metric formulas), field groups and the per-model
' field flags, and its table adapters.

Partial Public Class ScheduleFieldsDataset
    Inherits DataSet

    Public ReadOnly Property ModelFields As New ModelFieldsDataTable
    Public ReadOnly Property ScheduleFieldGroups As New ScheduleFieldGroupsDataTable
    Public ReadOnly Property ScheduleFields As New ScheduleFieldsDataTable
    Public ReadOnly Property ScheduleTypes As New ScheduleTypesDataTable

    Public Sub New()
        DataSetName = "ScheduleFieldsDataset"
        Tables.AddRange(New DataTable() {ModelFields, ScheduleFieldGroups, ScheduleFields, ScheduleTypes})
    End Sub

    ''' <summary>One row per model: ModelID plus one Boolean column per field group keyword.</summary>
    Public Class ModelFieldsDataTable
        Inherits ProgramDataTable(Of ModelFieldsRow)
        Public Sub New()
            MyBase.New("ModelFields", "ModelID:I")
        End Sub
    End Class

    Public Class ScheduleFieldGroupsDataTable
        Inherits ProgramDataTable(Of ScheduleFieldGroupsRow)
        Public Sub New()
            MyBase.New("ScheduleFieldGroups", "FieldGroupID:I,SearchKeyword:S")
        End Sub
    End Class

    Public Class ScheduleFieldsDataTable
        Inherits ProgramDataTable(Of ScheduleFieldsRow)
        Public Sub New()
            MyBase.New("ScheduleFields", "FieldName:S,FieldLabel:S,FieldDescription:S,DataType:S,StringFormatImperial:S,StringFormatMetric:S,UoMIMperial:S,UoMMetric:S,UoMLabelImperial:S,UoMLabelMetric:S,ImperialToMetricFormula:S,DashThreshold:D,DashOutput:S,TooltipText:S,ScheduleType:S,GroupID:I")
        End Sub
    End Class

    Public Class ScheduleTypesDataTable
        Inherits ProgramDataTable(Of ScheduleTypesRow)
        Public Sub New()
            MyBase.New("ScheduleTypes", "ID:I,ScheduleType:S")
        End Sub
    End Class

    Public Class ModelFieldsRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ScheduleFieldGroupsRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ScheduleFieldsRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ScheduleTypesRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace ScheduleFieldsDatasetTableAdapters

    Public Class ModelFieldsTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As ScheduleFieldsDataset.ModelFieldsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM ModelFields")
        End Function
    End Class

    Public Class ScheduleFieldGroupsTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As ScheduleFieldsDataset.ScheduleFieldGroupsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM ScheduleFieldGroups")
        End Function
    End Class

    Public Class ScheduleFieldsTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As ScheduleFieldsDataset.ScheduleFieldsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM ScheduleFields")
        End Function
    End Class

    ''' <summary>Schedule types in ID order (a project stores its chosen views by that position).</summary>
    Public Class ScheduleTypesTableAdapter
        Inherits TableAdapterBase
        Public Function FillSorted(table As ScheduleFieldsDataset.ScheduleTypesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM ScheduleTypes ORDER BY ID")
        End Function
    End Class

End Namespace
