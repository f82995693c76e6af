' GRDDataSet: typed dataset of the grille/register/diffuser and silencer product data in the
' program database (field layouts, options, performance parameters, sound and ADPI tables),
' with its table adapters in GRDDataSetTableAdapters. Only the columns the code reads by name
' are declared; a fill adds the rest of each table's columns.

Partial Public Class GRDDataSet
    Inherits DataSet

    Private ReadOnly _ADPIModels As ADPIModelsDataTable
    Private ReadOnly _ADPIParameters As ADPIParametersDataTable
    Private ReadOnly _GRDFieldOptions As GRDFieldOptionsDataTable
    Private ReadOnly _GRDFields As GRDFieldsDataTable
    Private ReadOnly _GRDImageSelector As GRDImageSelectorDataTable
    Private ReadOnly _GRDOptionsJoin As GRDOptionsJoinDataTable
    Private ReadOnly _GRDParameters As GRDParametersDataTable
    Private ReadOnly _GRDPatternHoles As GRDPatternHolesDataTable
    Private ReadOnly _GRDRCLookup As GRDRCLookupDataTable
    Private ReadOnly _GRDTableSelector As GRDTableSelectorDataTable
    Private ReadOnly _HeightsSpiral As HeightsSpiralDataTable
    Private ReadOnly _NC_Curves As NC_CurvesDataTable
    Private ReadOnly _SL_InsertionLoss As SL_InsertionLossDataTable
    Private ReadOnly _SL_SelfNoise As SL_SelfNoiseDataTable
    Private ReadOnly _SL_SizeLimits As SL_SizeLimitsDataTable
    Private ReadOnly _SL_StaticPressure As SL_StaticPressureDataTable
    Private ReadOnly _SlotNumber As SlotNumberDataTable

    Public Sub New()
        DataSetName = "GRDDataSet"
        _ADPIModels = New ADPIModelsDataTable()
        Tables.Add(_ADPIModels)
        _ADPIParameters = New ADPIParametersDataTable()
        Tables.Add(_ADPIParameters)
        _GRDFieldOptions = New GRDFieldOptionsDataTable()
        Tables.Add(_GRDFieldOptions)
        _GRDFields = New GRDFieldsDataTable()
        Tables.Add(_GRDFields)
        _GRDImageSelector = New GRDImageSelectorDataTable()
        Tables.Add(_GRDImageSelector)
        _GRDOptionsJoin = New GRDOptionsJoinDataTable()
        Tables.Add(_GRDOptionsJoin)
        _GRDParameters = New GRDParametersDataTable()
        Tables.Add(_GRDParameters)
        _GRDPatternHoles = New GRDPatternHolesDataTable()
        Tables.Add(_GRDPatternHoles)
        _GRDRCLookup = New GRDRCLookupDataTable()
        Tables.Add(_GRDRCLookup)
        _GRDTableSelector = New GRDTableSelectorDataTable()
        Tables.Add(_GRDTableSelector)
        _HeightsSpiral = New HeightsSpiralDataTable()
        Tables.Add(_HeightsSpiral)
        _NC_Curves = New NC_CurvesDataTable()
        Tables.Add(_NC_Curves)
        _SL_InsertionLoss = New SL_InsertionLossDataTable()
        Tables.Add(_SL_InsertionLoss)
        _SL_SelfNoise = New SL_SelfNoiseDataTable()
        Tables.Add(_SL_SelfNoise)
        _SL_SizeLimits = New SL_SizeLimitsDataTable()
        Tables.Add(_SL_SizeLimits)
        _SL_StaticPressure = New SL_StaticPressureDataTable()
        Tables.Add(_SL_StaticPressure)
        _SlotNumber = New SlotNumberDataTable()
        Tables.Add(_SlotNumber)
    End Sub

    Public ReadOnly Property ADPIModels As ADPIModelsDataTable
        Get
            Return _ADPIModels
        End Get
    End Property

    Public ReadOnly Property ADPIParameters As ADPIParametersDataTable
        Get
            Return _ADPIParameters
        End Get
    End Property

    Public ReadOnly Property GRDFieldOptions As GRDFieldOptionsDataTable
        Get
            Return _GRDFieldOptions
        End Get
    End Property

    Public ReadOnly Property GRDFields As GRDFieldsDataTable
        Get
            Return _GRDFields
        End Get
    End Property

    Public ReadOnly Property GRDImageSelector As GRDImageSelectorDataTable
        Get
            Return _GRDImageSelector
        End Get
    End Property

    Public ReadOnly Property GRDOptionsJoin As GRDOptionsJoinDataTable
        Get
            Return _GRDOptionsJoin
        End Get
    End Property

    Public ReadOnly Property GRDParameters As GRDParametersDataTable
        Get
            Return _GRDParameters
        End Get
    End Property

    Public ReadOnly Property GRDPatternHoles As GRDPatternHolesDataTable
        Get
            Return _GRDPatternHoles
        End Get
    End Property

    Public ReadOnly Property GRDRCLookup As GRDRCLookupDataTable
        Get
            Return _GRDRCLookup
        End Get
    End Property

    Public ReadOnly Property GRDTableSelector As GRDTableSelectorDataTable
        Get
            Return _GRDTableSelector
        End Get
    End Property

    Public ReadOnly Property HeightsSpiral As HeightsSpiralDataTable
        Get
            Return _HeightsSpiral
        End Get
    End Property

    Public ReadOnly Property NC_Curves As NC_CurvesDataTable
        Get
            Return _NC_Curves
        End Get
    End Property

    Public ReadOnly Property SL_InsertionLoss As SL_InsertionLossDataTable
        Get
            Return _SL_InsertionLoss
        End Get
    End Property

    Public ReadOnly Property SL_SelfNoise As SL_SelfNoiseDataTable
        Get
            Return _SL_SelfNoise
        End Get
    End Property

    Public ReadOnly Property SL_SizeLimits As SL_SizeLimitsDataTable
        Get
            Return _SL_SizeLimits
        End Get
    End Property

    Public ReadOnly Property SL_StaticPressure As SL_StaticPressureDataTable
        Get
            Return _SL_StaticPressure
        End Get
    End Property

    Public ReadOnly Property SlotNumber As SlotNumberDataTable
        Get
            Return _SlotNumber
        End Get
    End Property

    Partial Public Class ADPIModelsDataTable
        Inherits TypedTableBase(Of ADPIModelsRow)

        Public Sub New()
            TableName = "ADPIModels"
            ProductDataTables.AddColumns(Me, GetType(Integer), "ModelID", "InstallationID")
            ProductDataTables.AddColumns(Me, GetType(String), "ADPIType")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New ADPIModelsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ADPIModelsRow)
        End Function
    End Class

    Partial Public Class ADPIModelsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class ADPIParametersDataTable
        Inherits TypedTableBase(Of ADPIParametersRow)

        Public Sub New()
            TableName = "ADPIParameters"
            ProductDataTables.AddColumns(Me, GetType(String), "ADPIType", "Mode", "InstallDesc")
            ProductDataTables.AddColumns(Me, GetType(Integer), "InstallationID")
            ProductDataTables.AddColumns(Me, GetType(Double), "Load", "TLMin", "TLMax", "TLBest", "ADPIMax", "ADPIMin")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New ADPIParametersRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ADPIParametersRow)
        End Function
    End Class

    Partial Public Class ADPIParametersRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDFieldOptionsDataTable
        Inherits TypedTableBase(Of GRDFieldOptionsRow)

        Public Sub New()
            TableName = "GRDFieldOptions"
            ProductDataTables.AddColumns(Me, GetType(Integer), "Model_ID", "OptionOrder")
            ProductDataTables.AddColumns(Me, GetType(String), "Field", "Code", "Description", "ExtraField1", "ExtraField2")
            ProductDataTables.AddColumns(Me, GetType(Boolean), "IsSelectable")
            ProductDataTables.AddColumns(Me, GetType(Double), "NumberField1")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDFieldOptionsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDFieldOptionsRow)
        End Function
    End Class

    Partial Public Class GRDFieldOptionsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDFieldsDataTable
        Inherits TypedTableBase(Of GRDFieldsRow)

        Public Sub New()
            TableName = "GRDFields"
            ProductDataTables.AddColumns(Me, GetType(Integer), "Model_ID", "Order", "Row")
            ProductDataTables.AddColumns(Me, GetType(String), "Binding", "FieldType", "LabelText", "TooltipText", "UnitsImperial", "UnitsMetric", "Orientation", "Default")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDFieldsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDFieldsRow)
        End Function
    End Class

    Partial Public Class GRDFieldsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDImageSelectorDataTable
        Inherits TypedTableBase(Of GRDImageSelectorRow)

        Public Sub New()
            TableName = "GRDImageSelector"
            ProductDataTables.AddColumns(Me, GetType(String), "ModelCode", "Field", "Code", "ModelImage")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDImageSelectorRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDImageSelectorRow)
        End Function
    End Class

    Partial Public Class GRDImageSelectorRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDOptionsJoinDataTable
        Inherits TypedTableBase(Of GRDOptionsJoinRow)

        Public Sub New()
            TableName = "GRDOptionsJoin"
            ProductDataTables.AddColumns(Me, GetType(Integer), "Model_ID")
            ProductDataTables.AddColumns(Me, GetType(String), "ComboField1", "ComboField2", "Code1", "Code2")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDOptionsJoinRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDOptionsJoinRow)
        End Function
    End Class

    Partial Public Class GRDOptionsJoinRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDParametersDataTable
        Inherits TypedTableBase(Of GRDParametersRow)

        Public Sub New()
            TableName = "GRDParameters"
            ProductDataTables.AddColumns(Me, GetType(String), "TableName", "Pattern", "DuctSize", "InletDia", "FaceSize", "Width", "Height", "DeflAngleCore", "DeflAngleLvr", "LvrSpacing", "JetType", "UnitSize", "PlenInletSize", "Mesh", "HEPA", "ExtraInputParam1", "RatioAk1Core", "RatioAk2Core", "RatioAk3Core", "RatioAk4Core", "CFMRatio1", "CFMRatio2", "CFMRatio3", "CFMRatio4")
            ProductDataTables.AddColumns(Me, GetType(Boolean), "OBDamper", "Return")
            ProductDataTables.AddColumns(Me, GetType(Integer), "NbrSlots")
            ProductDataTables.AddColumns(Me, GetType(Double), "SlotWidth", "AK", "AkMult", "K2", "K3", "K4", "A0", "B0", "C0", "ThrowMx", "NeckAreaCP", "CFM1Inch", "Vel1Inch", "NCSlope", "NCIntercept", "CoreWidthDiff", "CoreHeightDiff", "CoreAreaRef")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDParametersRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDParametersRow)
        End Function
    End Class

    Partial Public Class GRDParametersRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDPatternHolesDataTable
        Inherits TypedTableBase(Of GRDPatternHolesRow)

        Public Sub New()
            TableName = "GRDPatternHoles"
            ProductDataTables.AddColumns(Me, GetType(String), "PatternCode")
            ProductDataTables.AddColumns(Me, GetType(Double), "HoleSpacing", "HoleArea")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDPatternHolesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDPatternHolesRow)
        End Function
    End Class

    Partial Public Class GRDPatternHolesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDRCLookupDataTable
        Inherits TypedTableBase(Of GRDRCLookupRow)

        Public Sub New()
            TableName = "GRDRCLookup"
            ProductDataTables.AddColumns(Me, GetType(Double), "RC", "OB2", "OB3", "OB4", "OB5", "OB6", "OB7")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDRCLookupRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDRCLookupRow)
        End Function
    End Class

    Partial Public Class GRDRCLookupRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDSoundDataTable
        Inherits TypedTableBase(Of GRDSoundRow)

        Public Sub New()
            TableName = "GRDSound"
            ProductDataTables.AddColumns(Me, GetType(Double), "CFM", "CoreVelocity", "OB2", "OB3", "OB4", "OB5", "OB6", "OB7")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDSoundRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDSoundRow)
        End Function
    End Class

    Partial Public Class GRDSoundRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDTableSelectorDataTable
        Inherits TypedTableBase(Of GRDTableSelectorRow)

        Public Sub New()
            TableName = "GRDTableSelector"
            ProductDataTables.AddColumns(Me, GetType(Integer), "ModelList_ID", "QueryType")
            ProductDataTables.AddColumns(Me, GetType(String), "PerfTableName")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New GRDTableSelectorRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GRDTableSelectorRow)
        End Function
    End Class

    Partial Public Class GRDTableSelectorRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class HeightsSpiralDataTable
        Inherits TypedTableBase(Of HeightsSpiralRow)

        Public Sub New()
            TableName = "HeightsSpiral"
            ProductDataTables.AddColumns(Me, GetType(Double), "MinDuctDia")
            ProductDataTables.AddColumns(Me, GetType(String), "HeightCode")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New HeightsSpiralRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(HeightsSpiralRow)
        End Function
    End Class

    Partial Public Class HeightsSpiralRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class NC_CurvesDataTable
        Inherits TypedTableBase(Of NC_CurvesRow)

        Public Sub New()
            TableName = "NC_Curves"
            ProductDataTables.AddColumns(Me, GetType(String), "NCLevel")
            ProductDataTables.AddColumns(Me, GetType(Double), "XCo", "YCo")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New NC_CurvesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(NC_CurvesRow)
        End Function
    End Class

    Partial Public Class NC_CurvesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SL_InsertionLossDataTable
        Inherits TypedTableBase(Of SL_InsertionLossRow)

        Public Sub New()
            TableName = "SL_InsertionLoss"
            ProductDataTables.AddColumns(Me, GetType(String), "Model", "Flow")
            ProductDataTables.AddColumns(Me, GetType(Double), "Length")
            ProductDataTables.AddColumns(Me, GetType(Integer), "Capacity")
            ProductDataTables.AddColumns(Me, GetType(Double), "Velocity", "OB1", "OB2", "OB3", "OB4", "OB5", "OB6", "OB7", "OB8")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New SL_InsertionLossRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SL_InsertionLossRow)
        End Function
    End Class

    Partial Public Class SL_InsertionLossRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SL_SelfNoiseDataTable
        Inherits TypedTableBase(Of SL_SelfNoiseRow)

        Public Sub New()
            TableName = "SL_SelfNoise"
            ProductDataTables.AddColumns(Me, GetType(String), "Model")
            ProductDataTables.AddColumns(Me, GetType(Integer), "Capacity")
            ProductDataTables.AddColumns(Me, GetType(Double), "Velocity", "OB1", "OB2", "OB3", "OB4", "OB5", "OB6", "OB7", "OB8")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New SL_SelfNoiseRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SL_SelfNoiseRow)
        End Function
    End Class

    Partial Public Class SL_SelfNoiseRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SL_SizeLimitsDataTable
        Inherits TypedTableBase(Of SL_SizeLimitsRow)

        Public Sub New()
            TableName = "SL_SizeLimits"
            ProductDataTables.AddColumns(Me, GetType(String), "model")
            ProductDataTables.AddColumns(Me, GetType(Integer), "capacity")
            ProductDataTables.AddColumns(Me, GetType(Double), "length")
            ProductDataTables.AddColumns(Me, GetType(Integer), "height_max", "width_max")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New SL_SizeLimitsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SL_SizeLimitsRow)
        End Function
    End Class

    Partial Public Class SL_SizeLimitsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SL_StaticPressureDataTable
        Inherits TypedTableBase(Of SL_StaticPressureRow)

        Public Sub New()
            TableName = "SL_StaticPressure"
            ProductDataTables.AddColumns(Me, GetType(String), "Model")
            ProductDataTables.AddColumns(Me, GetType(Double), "Length")
            ProductDataTables.AddColumns(Me, GetType(Integer), "Capacity")
            ProductDataTables.AddColumns(Me, GetType(Double), "Vel1Inch")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New SL_StaticPressureRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SL_StaticPressureRow)
        End Function
    End Class

    Partial Public Class SL_StaticPressureRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SlotNumberDataTable
        Inherits TypedTableBase(Of SlotNumberRow)

        Public Sub New()
            TableName = "SlotNumber"
            ProductDataTables.AddColumns(Me, GetType(String), "ModelCode", "BorderType", "SlotWidth")
            ProductDataTables.AddColumns(Me, GetType(Integer), "SlotNumber")
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New SlotNumberRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SlotNumberRow)
        End Function
    End Class

    Partial Public Class SlotNumberRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace GRDDataSetTableAdapters

    Partial Public Class ADPIModelsTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.ADPIModelsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM ADPIModels")
        End Function
    End Class

    Partial Public Class ADPIParametersTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function FillJoin(table As GRDDataSet.ADPIParametersDataTable) As Integer
            Return FillBySql(table, "SELECT ADPIParameters.*, ADPIInstallation.InstallDesc FROM ADPIParameters INNER JOIN ADPIInstallation ON ADPIParameters.InstallationID = ADPIInstallation.InstallationID")
        End Function
    End Class

    Partial Public Class GRDFieldOptionsTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.GRDFieldOptionsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM GRDFieldOptions")
        End Function
    End Class

    Partial Public Class GRDFieldsTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.GRDFieldsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM GRDFields")
        End Function
    End Class

    Partial Public Class GRDImageSelectorTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.GRDImageSelectorDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM GRDImageSelector")
        End Function
    End Class

    Partial Public Class GRDOptionsJoinTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.GRDOptionsJoinDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM GRDOptionsJoin")
        End Function
    End Class

    Partial Public Class GRDParametersTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.GRDParametersDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM GRDParameters")
        End Function
    End Class

    Partial Public Class GRDPatternHolesTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.GRDPatternHolesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM GRDPatternHoles")
        End Function
    End Class

    Partial Public Class GRDRCLookupTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.GRDRCLookupDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM GRDRCLookup")
        End Function
    End Class

    Partial Public Class GRDTableSelectorTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.GRDTableSelectorDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM GRDTableSelector")
        End Function
    End Class

    Partial Public Class HeightsSpiralTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.HeightsSpiralDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM HeightsSpiral")
        End Function
    End Class

    Partial Public Class NC_CurvesTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.NC_CurvesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM NC_Curves ORDER BY NCLevel, XCo")
        End Function
    End Class

    Partial Public Class SL_InsertionLossTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.SL_InsertionLossDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM SL_InsertionLoss")
        End Function
    End Class

    Partial Public Class SL_SelfNoiseTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.SL_SelfNoiseDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM SL_SelfNoise")
        End Function
    End Class

    Partial Public Class SL_SizeLimitsTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.SL_SizeLimitsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM SL_SizeLimits")
        End Function
    End Class

    Partial Public Class SL_StaticPressureTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.SL_StaticPressureDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM SL_StaticPressure")
        End Function
    End Class

    Partial Public Class SlotNumberTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As GRDDataSet.SlotNumberDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM SlotNumber")
        End Function
    End Class

End Namespace
