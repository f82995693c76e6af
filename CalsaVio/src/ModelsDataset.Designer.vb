' Typed dataset over the model tables of the program database: the model list (one row per
' product model, with its family, class and configuration definition) and the model tree that
' builds the product menus, and its table adapters.

Partial Public Class ModelsDataset
    Inherits DataSet

    Public ReadOnly Property ModelList As New ModelListDataTable
    Public ReadOnly Property ModelTree As New ModelTreeDataTable

    Public Sub New()
        DataSetName = "ModelsDataset"
        Tables.AddRange(New DataTable() {ModelList, ModelTree})
    End Sub

    Public Class ModelListDataTable
        Inherits ProgramDataTable(Of ModelListRow)
        Public Sub New()
            MyBase.New("ModelList", "ID:I,ZenrodorModel:S,FloModel:S,ModelCode:S,ProductClass:S,FamilyCode:S,ModelFamily:S,ModelType:S,Application:S,FLOConfigDefinition:S,OrderBy:I")
        End Sub
    End Class

    Public Class ModelTreeDataTable
        Inherits ProgramDataTable(Of ModelTreeRow)
        Public Sub New()
            MyBase.New("ModelTree", "ParentCode:S,MenuCode:S,MenuText:S,Order:I,Filter1:S,Filter2:S,ModelFamily:S,ZenrodorModelCode:S,FloModelCode:S,IsMetric:B,ModelDescExtended:S,ModelDescShort:S")
        End Sub
    End Class

    Public Class ModelListRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ModelTreeRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace ModelsDatasetTableAdapters

    ''' <summary>The model list joined with the model codes of the order-entry system.</summary>
    Public Class ModelListTableAdapter
        Inherits TableAdapterBase
        Public Function FillZenrodorModelJoin(table As ModelsDataset.ModelListDataTable) As Integer
            Return FillBySql(table, "SELECT ModelList.*, ZenrodorModels.ZenrodorModel FROM ModelList LEFT JOIN ZenrodorModels ON ModelList.ZenrodorModelID = ZenrodorModels.ID ORDER BY ModelList.OrderBy")
        End Function
    End Class

    ''' <summary>The menu tree joined with the model list row each leaf opens.</summary>
    Public Class ModelTreeTableAdapter
        Inherits TableAdapterBase
        Public Function FillJoin(table As ModelsDataset.ModelTreeDataTable) As Integer
            Return FillBySql(table, "SELECT ModelTree.*, ModelList.ZenrodorModel AS ZenrodorModelCode, ModelList.FloModel AS FloModelCode, ModelList.ModelDescExtended, ModelList.ModelDescShort FROM ModelTree LEFT JOIN ModelList ON ModelTree.ModelID = ModelList.ID ORDER BY ModelTree.ParentCode, ModelTree.[Order]")
        End Function
    End Class

End Namespace
