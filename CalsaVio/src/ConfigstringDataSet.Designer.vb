' Typed dataset over the configuration-string tables of the program database: the options of
' each model's configuration string, their allowed values and the map from product properties
' and schedule columns to options, and its table adapters.

Partial Public Class ConfigstringDataSet
    Inherits DataSet

    Public ReadOnly Property FloConfigMap As New FloConfigMapDataTable
    Public ReadOnly Property FloConfigOptions As New FloConfigOptionsDataTable
    Public ReadOnly Property FloConfigValues As New FloConfigValuesDataTable

    Public Sub New()
        DataSetName = "ConfigstringDataSet"
        Tables.AddRange(New DataTable() {FloConfigMap, FloConfigOptions, FloConfigValues})
    End Sub

    Public Class FloConfigMapDataTable
        Inherits ProgramDataTable(Of FloConfigMapRow)
        Public Sub New()
            MyBase.New("FloConfigMap", "ProductClass:S,OptionKeyword:S,FloProperty:S,ScheduleColumn:S,AttachedOption:S")
        End Sub
    End Class

    Public Class FloConfigOptionsDataTable
        Inherits ProgramDataTable(Of FloConfigOptionsRow)
        Public Sub New()
            MyBase.New("FloConfigOptions", "ModelFamily:S,ModelCode:S,ConfigPosition:I,ConfigOption:S,DefaultValue:S,OptionKeyword:S,ImportedKeyword:S,Change:B,Convert:B,DataType:S,Format:S")
        End Sub
    End Class

    Public Class FloConfigValuesDataTable
        Inherits ProgramDataTable(Of FloConfigValuesRow)
        Public Sub New()
            MyBase.New("FloConfigValues", "ModelCode:S,OptionKeyword:S,OptionValue:S,ZenrodorCode:S")
        End Sub
    End Class

    Public Class FloConfigMapRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class FloConfigOptionsRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class FloConfigValuesRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace ConfigstringDataSetTableAdapters

    Public Class FloConfigMapTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As ConfigstringDataSet.FloConfigMapDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM FloConfigMap")
        End Function
    End Class

    Public Class FloConfigOptionsTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As ConfigstringDataSet.FloConfigOptionsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM FloConfigOptions ORDER BY ModelFamily, ConfigPosition")
        End Function
    End Class

    Public Class FloConfigValuesTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As ConfigstringDataSet.FloConfigValuesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM FloConfigValues")
        End Function
    End Class

End Namespace
