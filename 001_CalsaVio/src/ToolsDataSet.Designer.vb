' ToolsDataSet: typed dataset of the tool screens' data in the program database (sound criteria
' curves, curved slot selector, heater voltages), with its table adapters in
' ToolsDataSetTableAdapters. Only the columns the code reads by name are declared; a fill adds
' the rest of each table's columns.

Partial Public Class ToolsDataSet
    Inherits DataSet

    Private ReadOnly _Tools_CurveSlotSelector As Tools_CurveSlotSelectorDataTable
    Private ReadOnly _Tools_HeaterVoltages As Tools_HeaterVoltagesDataTable
    Private ReadOnly _Tools_SoundCurves As Tools_SoundCurvesDataTable

    Public Sub New()
        DataSetName = "ToolsDataSet"
        _Tools_CurveSlotSelector = New Tools_CurveSlotSelectorDataTable()
        Tables.Add(_Tools_CurveSlotSelector)
        _Tools_HeaterVoltages = New Tools_HeaterVoltagesDataTable()
        Tables.Add(_Tools_HeaterVoltages)
        _Tools_SoundCurves = New Tools_SoundCurvesDataTable()
        Tables.Add(_Tools_SoundCurves)
    End Sub

    Public ReadOnly Property Tools_CurveSlotSelector As Tools_CurveSlotSelectorDataTable
        Get
            Return _Tools_CurveSlotSelector
        End Get
    End Property

    Public ReadOnly Property Tools_HeaterVoltages As Tools_HeaterVoltagesDataTable
        Get
            Return _Tools_HeaterVoltages
        End Get
    End Property

    Public ReadOnly Property Tools_SoundCurves As Tools_SoundCurvesDataTable
        Get
            Return _Tools_SoundCurves
        End Get
    End Property

    Partial Public Class Tools_CurveSlotSelectorDataTable
        Inherits TypedTableBase(Of Tools_CurveSlotSelectorRow)

        Public Sub New()
            TableName = "Tools_CurveSlotSelector"
            ProductDataTables.AddColumns(Me, GetType(Integer), "selector_id", "default")
            ProductDataTables.AddColumns(Me, GetType(String), "enabled_controls")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New Tools_CurveSlotSelectorRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(Tools_CurveSlotSelectorRow)
        End Function
    End Class

    Partial Public Class Tools_CurveSlotSelectorRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class Tools_HeaterVoltagesDataTable
        Inherits TypedTableBase(Of Tools_HeaterVoltagesRow)

        Public Sub New()
            TableName = "Tools_HeaterVoltages"
            ProductDataTables.AddColumns(Me, GetType(Integer), "Voltage", "Default")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New Tools_HeaterVoltagesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(Tools_HeaterVoltagesRow)
        End Function
    End Class

    Partial Public Class Tools_HeaterVoltagesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class Tools_SoundCurvesDataTable
        Inherits TypedTableBase(Of Tools_SoundCurvesRow)

        Public Sub New()
            TableName = "Tools_SoundCurves"
            ProductDataTables.AddColumns(Me, GetType(String), "CriteriaType", "SeriesLabel")
            ProductDataTables.AddColumns(Me, GetType(Integer), "CriteriaLevel")
            ProductDataTables.AddColumns(Me, GetType(Double), "XCo", "YCo")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New Tools_SoundCurvesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(Tools_SoundCurvesRow)
        End Function
    End Class

    Partial Public Class Tools_SoundCurvesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace ToolsDataSetTableAdapters

    Partial Public Class Tools_CurveSlotSelectorTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As ToolsDataSet.Tools_CurveSlotSelectorDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM Tools_CurveSlotSelector")
        End Function
    End Class

    Partial Public Class Tools_HeaterVoltagesTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As ToolsDataSet.Tools_HeaterVoltagesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM Tools_HeaterVoltages")
        End Function
    End Class

    Partial Public Class Tools_SoundCurvesTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As ToolsDataSet.Tools_SoundCurvesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM Tools_SoundCurves ORDER BY CriteriaType, CriteriaLevel, XCo")
        End Function
    End Class

End Namespace
