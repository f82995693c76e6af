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
        Inherits ProgramDataTable(Of ADPIModelsRow)

        Public Sub New()
            MyBase.New("ADPIModels", "ModelID:I,InstallationID:I,ADPIType:S")
        End Sub
    End Class

    Partial Public Class ADPIModelsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class ADPIParametersDataTable
        Inherits ProgramDataTable(Of ADPIParametersRow)

        Public Sub New()
            MyBase.New("ADPIParameters", "ADPIType:S,Mode:S,InstallDesc:S,InstallationID:I,Load:D,TLMin:D,TLMax:D,TLBest:D,ADPIMax:D,ADPIMin:D")
        End Sub
    End Class

    Partial Public Class ADPIParametersRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDFieldOptionsDataTable
        Inherits ProgramDataTable(Of GRDFieldOptionsRow)

        Public Sub New()
            MyBase.New("GRDFieldOptions", "Model_ID:I,OptionOrder:I,Field:S,Code:S,Description:S,ExtraField1:S,ExtraField2:S,IsSelectable:B,NumberField1:D")
        End Sub
    End Class

    Partial Public Class GRDFieldOptionsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDFieldsDataTable
        Inherits ProgramDataTable(Of GRDFieldsRow)

        Public Sub New()
            MyBase.New("GRDFields", "Model_ID:I,Order:I,Row:I,Binding:S,FieldType:S,LabelText:S,TooltipText:S,UnitsImperial:S,UnitsMetric:S,Orientation:S,Default:S")
        End Sub
    End Class

    Partial Public Class GRDFieldsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDImageSelectorDataTable
        Inherits ProgramDataTable(Of GRDImageSelectorRow)

        Public Sub New()
            MyBase.New("GRDImageSelector", "ModelCode:S,Field:S,Code:S,ModelImage:S")
        End Sub
    End Class

    Partial Public Class GRDImageSelectorRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDOptionsJoinDataTable
        Inherits ProgramDataTable(Of GRDOptionsJoinRow)

        Public Sub New()
            MyBase.New("GRDOptionsJoin", "Model_ID:I,ComboField1:S,ComboField2:S,Code1:S,Code2:S")
        End Sub
    End Class

    Partial Public Class GRDOptionsJoinRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDParametersDataTable
        Inherits ProgramDataTable(Of GRDParametersRow)

        Public Sub New()
            MyBase.New("GRDParameters", "TableName:S,Pattern:S,DuctSize:S,InletDia:S,FaceSize:S,Width:S,Height:S,DeflAngleCore:S,DeflAngleLvr:S,LvrSpacing:S,JetType:S,UnitSize:S,PlenInletSize:S,Mesh:S,HEPA:S,ExtraInputParam1:S,RatioAk1Core:S,RatioAk2Core:S,RatioAk3Core:S,RatioAk4Core:S,CFMRatio1:S,CFMRatio2:S,CFMRatio3:S,CFMRatio4:S,OBDamper:B,Return:B,NbrSlots:I,SlotWidth:D,AK:D,AkMult:D,K2:D,K3:D,K4:D,A0:D,B0:D,C0:D,ThrowMx:D,NeckAreaCP:D,CFM1Inch:D,Vel1Inch:D,NCSlope:D,NCIntercept:D,CoreWidthDiff:D,CoreHeightDiff:D,CoreAreaRef:D")
        End Sub
    End Class

    Partial Public Class GRDParametersRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDPatternHolesDataTable
        Inherits ProgramDataTable(Of GRDPatternHolesRow)

        Public Sub New()
            MyBase.New("GRDPatternHoles", "PatternCode:S,HoleSpacing:D,HoleArea:D")
        End Sub
    End Class

    Partial Public Class GRDPatternHolesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDRCLookupDataTable
        Inherits ProgramDataTable(Of GRDRCLookupRow)

        Public Sub New()
            MyBase.New("GRDRCLookup", "RC:D,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D")
        End Sub
    End Class

    Partial Public Class GRDRCLookupRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDSoundDataTable
        Inherits ProgramDataTable(Of GRDSoundRow)

        Public Sub New()
            MyBase.New("GRDSound", "CFM:D,CoreVelocity:D,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D")
        End Sub
    End Class

    Partial Public Class GRDSoundRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class GRDTableSelectorDataTable
        Inherits ProgramDataTable(Of GRDTableSelectorRow)

        Public Sub New()
            MyBase.New("GRDTableSelector", "ModelList_ID:I,QueryType:I,PerfTableName:S")
        End Sub
    End Class

    Partial Public Class GRDTableSelectorRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class HeightsSpiralDataTable
        Inherits ProgramDataTable(Of HeightsSpiralRow)

        Public Sub New()
            MyBase.New("HeightsSpiral", "MinDuctDia:D,HeightCode:S")
        End Sub
    End Class

    Partial Public Class HeightsSpiralRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class NC_CurvesDataTable
        Inherits ProgramDataTable(Of NC_CurvesRow)

        Public Sub New()
            MyBase.New("NC_Curves", "NCLevel:S,XCo:D,YCo:D")
        End Sub
    End Class

    Partial Public Class NC_CurvesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SL_InsertionLossDataTable
        Inherits ProgramDataTable(Of SL_InsertionLossRow)

        Public Sub New()
            MyBase.New("SL_InsertionLoss", "Model:S,Flow:S,Length:D,Capacity:I,Velocity:D,OB1:D,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D,OB8:D")
        End Sub
    End Class

    Partial Public Class SL_InsertionLossRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SL_SelfNoiseDataTable
        Inherits ProgramDataTable(Of SL_SelfNoiseRow)

        Public Sub New()
            MyBase.New("SL_SelfNoise", "Model:S,Capacity:I,Velocity:D,OB1:D,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D,OB8:D")
        End Sub
    End Class

    Partial Public Class SL_SelfNoiseRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SL_SizeLimitsDataTable
        Inherits ProgramDataTable(Of SL_SizeLimitsRow)

        Public Sub New()
            MyBase.New("SL_SizeLimits", "model:S,capacity:I,length:D,height_max:I,width_max:I")
        End Sub
    End Class

    Partial Public Class SL_SizeLimitsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SL_StaticPressureDataTable
        Inherits ProgramDataTable(Of SL_StaticPressureRow)

        Public Sub New()
            MyBase.New("SL_StaticPressure", "Model:S,Length:D,Capacity:I,Vel1Inch:D")
        End Sub
    End Class

    Partial Public Class SL_StaticPressureRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SlotNumberDataTable
        Inherits ProgramDataTable(Of SlotNumberRow)

        Public Sub New()
            MyBase.New("SlotNumber", "ModelCode:S,BorderType:S,SlotWidth:S,SlotNumber:I")
        End Sub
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
