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
        Inherits ProgramDataTable(Of Tools_CurveSlotSelectorRow)

        Public Sub New()
            MyBase.New("Tools_CurveSlotSelector", "selector_id:I,default:I,enabled_controls:S")
        End Sub
    End Class

    Partial Public Class Tools_CurveSlotSelectorRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class Tools_HeaterVoltagesDataTable
        Inherits ProgramDataTable(Of Tools_HeaterVoltagesRow)

        Public Sub New()
            MyBase.New("Tools_HeaterVoltages", "Voltage:I,Default:I")
        End Sub
    End Class

    Partial Public Class Tools_HeaterVoltagesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class Tools_SoundCurvesDataTable
        Inherits ProgramDataTable(Of Tools_SoundCurvesRow)

        Public Sub New()
            MyBase.New("Tools_SoundCurves", "CriteriaType:S,SeriesLabel:S,CriteriaLevel:I,XCo:D,YCo:D")
        End Sub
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
