' Typed dataset over the terminal-unit tables of the program database (coil parameters, sizes,
' sound selectors and tables, pressure and motor data), and its table adapters. Each table (a
' ProgramDataTable) declares the columns the code reads by name; a fill adds any further database
' columns.
Imports System.Text.RegularExpressions

Partial Public Class TUDataDataSet
    Inherits DataSet

    Public ReadOnly Property HW_Data As New HW_DataDataTable
    Public ReadOnly Property TUCFMsFanBox As New TUCFMsFanBoxDataTable
    Public ReadOnly Property TUCFMsInletSize As New TUCFMsInletSizeDataTable
    Public ReadOnly Property TUCoil_Params As New TUCoil_ParamsDataTable
    Public ReadOnly Property TUDimensions As New TUDimensionsDataTable
    Public ReadOnly Property TUECoilPowerLimits As New TUECoilPowerLimitsDataTable
    Public ReadOnly Property TUFanDSPCurves As New TUFanDSPCurvesDataTable
    Public ReadOnly Property TUFieldOptions As New TUFieldOptionsDataTable
    Public ReadOnly Property TUInletSizeList As New TUInletSizeListDataTable
    Public ReadOnly Property TUMinDPS As New TUMinDPSDataTable
    Public ReadOnly Property TUMinDPS_XEZT As New TUMinDPS_XEZTDataTable
    Public ReadOnly Property TUMotorFLA As New TUMotorFLADataTable
    Public ReadOnly Property TUPerfParamSelector As New TUPerfParamSelectorDataTable
    Public ReadOnly Property TUReturnFilter As New TUReturnFilterDataTable
    Public ReadOnly Property TUReturnFilterArea As New TUReturnFilterAreaDataTable
    Public ReadOnly Property TUSensorSignal As New TUSensorSignalDataTable
    Public ReadOnly Property TUSoundCriteria As New TUSoundCriteriaDataTable
    Public ReadOnly Property TUSoundTableSelector As New TUSoundTableSelectorDataTable
    Public ReadOnly Property TUSoundTables As New TUSoundTablesDataTable
    Public ReadOnly Property TUUnitSize As New TUUnitSizeDataTable
    Public ReadOnly Property TUVoltPhase As New TUVoltPhaseDataTable

    Public Sub New()
        DataSetName = "TUDataDataSet"
        Tables.AddRange(New DataTable() {HW_Data, TUCFMsFanBox, TUCFMsInletSize, TUCoil_Params, TUDimensions,
            TUECoilPowerLimits, TUFanDSPCurves, TUFieldOptions, TUInletSizeList, TUMinDPS, TUMinDPS_XEZT, TUMotorFLA,
            TUPerfParamSelector, TUReturnFilter, TUReturnFilterArea, TUSensorSignal, TUSoundCriteria,
            TUSoundTableSelector, TUSoundTables, TUUnitSize, TUVoltPhase})
    End Sub

    Private Const CoilColumns As String = "MDL:S,CSZ:S,NROW:I,Nc:D,Di:D,Lt:D,B:D,Hdf:D,Tubl:D,Af:D,CPSF:D,CO:D,As:D,Ap:D,KFIN:D,Wx:D,Yf:D,XE_Over_XB:D,Rtube:D"

    Public Class HW_DataDataTable
        Inherits ProgramDataTable(Of HW_DataRow)
        Public Sub New()
            MyBase.New("HW_Data", CoilColumns)
        End Sub
    End Class

    Public Class TUCFMsFanBoxDataTable
        Inherits ProgramDataTable(Of TUCFMsFanBoxRow)
        Public Sub New()
            MyBase.New("TUCFMsFanBox", "ModelFamily:S,CasingSize:I,UnitSizeCode:I,NbrCoilRows:I,DownstreamSP:D,MinCFM:I,MaxCFM:I")
        End Sub
    End Class

    Public Class TUCFMsInletSizeDataTable
        Inherits ProgramDataTable(Of TUCFMsInletSizeRow)
        Public Sub New()
            MyBase.New("TUCFMsInletSize", "ModelCode:S,ControlType:S,InletSize:I,MinCFM:I,MaxCFM:I")
        End Sub
    End Class

    Public Class TUCoil_ParamsDataTable
        Inherits ProgramDataTable(Of TUCoil_ParamsRow)
        Public Sub New()
            MyBase.New("TUCoil_Params", CoilColumns & ",Cooling:B,OD:D")
        End Sub
    End Class

    Public Class TUDimensionsDataTable
        Inherits ProgramDataTable(Of TUDimensionsRow)
        Public Sub New()
            MyBase.New("TUDimensions", "ModelCode:S,SearchSize:S,CasingSize:S,Coil:I,CasingH:D,CasingW:D,CasingL:D,DischDuctH:D,DischDuctW:D,DischDuctDia:D,Weight:D,InletSize:S,InletSizeHeight:D")
        End Sub
    End Class

    Public Class TUECoilPowerLimitsDataTable
        Inherits ProgramDataTable(Of TUECoilPowerLimitsRow)
        Public Sub New()
            MyBase.New("TUECoilPowerLimits", "ModelCode:S,UnitSizeCode:I,CasingSize:I,Volts:I,Phase:I,Steps:S,MaxKW:D")
        End Sub
    End Class

    Public Class TUFanDSPCurvesDataTable
        Inherits ProgramDataTable(Of TUFanDSPCurvesRow)
        Public Sub New()
            MyBase.New("TUFanDSPCurves", "ModelCode:S,CurveType:S,CabinetSize:I,UnitSizeCode:I,HWCRows:I,CFM:D,DownstreamSP:D")
        End Sub
    End Class

    Public Class TUFieldOptionsDataTable
        Inherits ProgramDataTable(Of TUFieldOptionsRow)
        Public Sub New()
            MyBase.New("TUFieldOptions", "ID:I,ModelID:I,ComboboxName:S,Code:S,Description:S,IsSelectable:B,OrderBy:I")
        End Sub
    End Class

    Public Class TUInletSizeListDataTable
        Inherits ProgramDataTable(Of TUInletSizeListRow)
        Public Sub New()
            MyBase.New("TUInletSizeList", "CodeNumber:I,Description:S,DescriptionMetric:S")
        End Sub
    End Class

    Public Class TUMinDPSDataTable
        Inherits ProgramDataTable(Of TUMinDPSRow)
        Public Sub New()
            MyBase.New("TUMinDPS", "MaxCFM:D,MinDPS:D")
        End Sub
    End Class

    Public Class TUMinDPS_XEZTDataTable
        Inherits ProgramDataTable(Of TUMinDPS_XEZTRow)
        Public Sub New()
            MyBase.New("TUMinDPS_XEZT", "IncludeBellmouth:B,LinerCode:S,UnitSizeCode:I,KFactor:D")
        End Sub
    End Class

    Public Class TUMotorFLADataTable
        Inherits ProgramDataTable(Of TUMotorFLARow)
        Public Sub New()
            MyBase.New("TUMotorFLA", "ModelCode:S,CasingSize:I,UnitSize:S,SupplyMotorVoltage:S,Horsepower:S,MotorFLA:D")
        End Sub
    End Class

    Public Class TUPerfParamSelectorDataTable
        Inherits ProgramDataTable(Of TUPerfParamSelectorRow)
        Public Sub New()
            MyBase.New("TUPerfParamSelector", "ModelCode:S,PerfType:S,InFieldName:S,InField:S,OutField:S")
        End Sub
    End Class

    Public Class TUReturnFilterDataTable
        Inherits ProgramDataTable(Of TUReturnFilterRow)
        Public Sub New()
            MyBase.New("TUReturnFilter", "Filter:S,ConstantImp:D,ExponentImp:D")
        End Sub
    End Class

    Public Class TUReturnFilterAreaDataTable
        Inherits ProgramDataTable(Of TUReturnFilterAreaRow)
        Public Sub New()
            MyBase.New("TUReturnFilterArea", "ModelCode:S,Size:S,FilterArea:D")
        End Sub
    End Class

    Public Class TUSensorSignalDataTable
        Inherits ProgramDataTable(Of TUSensorSignalRow)
        Public Sub New()
            MyBase.New("TUSensorSignal", "Size:S,TypeCode:S,Kfactor:D")
        End Sub
    End Class

    Public Class TUSoundCriteriaDataTable
        Inherits ProgramDataTable(Of TUSoundCriteriaRow)
        Public Sub New()
            MyBase.New("TUSoundCriteria", "CriteriaType:S,CriteriaValue:D,OB1:D,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D,OB8:D")
        End Sub
    End Class

    Public Class TUSoundTableSelectorDataTable
        Inherits ProgramDataTable(Of TUSoundTableSelectorRow)
        Public Sub New()
            MyBase.New("TUSoundTableSelector", "TableName:S")
        End Sub
    End Class

    Public Class TUSoundTablesDataTable
        Inherits ProgramDataTable(Of TUSoundTablesRow)
        Public Sub New()
            MyBase.New("TUSoundTables", "CFM:D,dPS:D,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D")
        End Sub
    End Class

    Public Class TUUnitSizeDataTable
        Inherits ProgramDataTable(Of TUUnitSizeRow)
        Public Sub New()
            MyBase.New("TUUnitSize", "ModelCode:S,UnitSize:S,UnitSizeCode:I")
        End Sub
    End Class

    Public Class TUVoltPhaseDataTable
        Inherits ProgramDataTable(Of TUVoltPhaseRow)
        Public Sub New()
            MyBase.New("TUVoltPhase", "FloModel:S,ElectricCoilVoltPhase:S,FanMotorType:S,SupplyMotorVoltage:S,Order:I")
        End Sub
    End Class

    Public Class HW_DataRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUCFMsFanBoxRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUCFMsInletSizeRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUCoil_ParamsRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUDimensionsRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUECoilPowerLimitsRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUFanDSPCurvesRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUFieldOptionsRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUInletSizeListRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUMinDPSRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUMinDPS_XEZTRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUMotorFLARow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUPerfParamSelectorRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUReturnFilterRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUReturnFilterAreaRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUSensorSignalRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUSoundCriteriaRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUSoundTableSelectorRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUSoundTablesRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUUnitSizeRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TUVoltPhaseRow
        Inherits DataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace TUDataDataSetTableAdapters

    Public Class HW_DataTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As TUDataDataSet.HW_DataDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM HW_Data")
        End Function
    End Class

    Public Class TUCFMsFanBoxTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As TUDataDataSet.TUCFMsFanBoxDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TUCFMsFanBox")
        End Function
    End Class

    Public Class TUCoil_ParamsTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As TUDataDataSet.TUCoil_ParamsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TUCoil_Params")
        End Function
    End Class

    Public Class TUDimensionsTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As TUDataDataSet.TUDimensionsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TUDimensions")
        End Function
    End Class

    Public Class TUFanDSPCurvesTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As TUDataDataSet.TUFanDSPCurvesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TUFanDSPCurves")
        End Function
    End Class

    Public Class TUMotorFLATableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As TUDataDataSet.TUMotorFLADataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TUMotorFLA")
        End Function
    End Class

    Public Class TUReturnFilterTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As TUDataDataSet.TUReturnFilterDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TUReturnFilter")
        End Function
    End Class

    Public Class TUReturnFilterAreaTableAdapter
        Inherits TableAdapterBase
        Public Overloads Function Fill(table As TUDataDataSet.TUReturnFilterAreaDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TUReturnFilterArea")
        End Function
    End Class

    ''' <summary>Minimum inlet pressure rows for one terminal configuration.</summary>
    Public Class TUMinDPSTableAdapter
        Inherits TableAdapterBase

        Public Function FillBySingleDuctParameters(table As TUDataDataSet.TUMinDPSDataTable, ModelCode As String, InletSizeCode As Short) As Integer
            Return FillBySql(table, "SELECT * FROM TUMinDPS WHERE ModelCode = ? AND InletSizeCode = ? ORDER BY MaxCFM",
                             ModelCode, InletSizeCode)
        End Function

        Public Function FillBySeriesParameters(table As TUDataDataSet.TUMinDPSDataTable, ModelType As String, UnitSizeCode As Short, InletSizeCode As Short) As Integer
            Return FillBySql(table, "SELECT * FROM TUMinDPS WHERE ModelType = ? AND UnitSizeCode = ? AND InletSizeCode = ? ORDER BY MaxCFM",
                             ModelType, UnitSizeCode, InletSizeCode)
        End Function

        Public Function FillByParallelParameters(table As TUDataDataSet.TUMinDPSDataTable, ModelType As String, ModelCode As String, CasingSize As String,
                                                 InletSizeCode As Short, HWCRows As Decimal) As Integer
            Return FillBySql(table, "SELECT * FROM TUMinDPS WHERE ModelType = ? AND ModelCode = ? AND CasingSize = ? AND InletSizeCode = ? AND HWCRows = ? ORDER BY MaxCFM",
                             ModelType, ModelCode, CasingSize, InletSizeCode, HWCRows)
        End Function
    End Class

    ''' <summary>
    ''' Finds the name of the sound table for a terminal configuration and a sound type
    ''' (DISCHARGE, RADIATED, DISCHARGEFAN, DISCHARGEFANPRI, RADIATEDFAN, RADIATEDFANPRI).
    ''' </summary>
    Public Class TUSoundTableSelectorTableAdapter
        Inherits TableAdapterBase

        Private Const SelectSql As String = "SELECT * FROM TUSoundTableSelector WHERE "

        Public Function FillByParameters1(table As TUDataDataSet.TUSoundTableSelectorDataTable, ModelType As String, ModelCode As String, SoundType As String,
                                          LinerCode As String, HWCRows As Short, CasingCode As String) As Integer
            Return FillBySql(table, SelectSql & "ModelType = ? AND ModelCode = ? AND SoundType = ? AND LinerCode = ? AND HWCRows = ? AND CasingCode = ?",
                             ModelType, ModelCode, SoundType, LinerCode, HWCRows, CasingCode)
        End Function

        Public Function FillByParameters2(table As TUDataDataSet.TUSoundTableSelectorDataTable, ModelType As String, SoundType As String,
                                          LinerCode As String, HWCRows As Short, CasingCode As String) As Integer
            Return FillBySql(table, SelectSql & "ModelType = ? AND SoundType = ? AND LinerCode = ? AND HWCRows = ? AND CasingCode = ?",
                             ModelType, SoundType, LinerCode, HWCRows, CasingCode)
        End Function

        Public Function FillByParameters3(table As TUDataDataSet.TUSoundTableSelectorDataTable, ModelCode As String, SoundType As String,
                                          LinerCode As String, HWCRows As Short, CasingCode As String) As Integer
            Return FillBySql(table, SelectSql & "ModelCode = ? AND SoundType = ? AND LinerCode = ? AND HWCRows = ? AND CasingCode = ?",
                             ModelCode, SoundType, LinerCode, HWCRows, CasingCode)
        End Function

        ''' <summary>As FillByParameters1, but a blank lining or casing code also matches rows that have none.</summary>
        Public Function FillByParameters4(table As TUDataDataSet.TUSoundTableSelectorDataTable, ModelType As String, ModelCode As String, SoundType As String,
                                          LinerCode As String, HWCRows As Short, CasingCode As String) As Integer
            Return FillBySql(table, SelectSql & "ModelType = ? AND ModelCode = ? AND SoundType = ? AND (LinerCode = ? OR (LinerCode IS NULL AND ? = '')) AND HWCRows = ? AND (CasingCode = ? OR (CasingCode IS NULL AND ? = ''))",
                             ModelType, ModelCode, SoundType, LinerCode, LinerCode, HWCRows, CasingCode, CasingCode)
        End Function
    End Class

    ''' <summary>
    ''' Reads the sound-power rows (CFM, dPS, octave bands) of the sound table that
    ''' TUSoundTableSelector named. The table name cannot be a parameter, so it must be a plain
    ''' identifier and is bracket-quoted; the other values are parameters.
    ''' </summary>
    Public Class TUSoundTablesTableAdapter
        Inherits TableAdapterBase

        Private Shared ReadOnly PlainName As New Regex("^[A-Za-z_][A-Za-z0-9_]*$")

        Private Shared Function SelectFrom(tableName As String, where As String) As String
            If tableName Is Nothing OrElse Not PlainName.IsMatch(tableName) Then
                Throw New ArgumentException("Not a sound table name: " & tableName, NameOf(tableName))
            End If
            Return "SELECT * FROM [" & tableName & "] WHERE " & where
        End Function

        Public Function FillBySingleDuctParameters(table As TUDataDataSet.TUSoundTablesDataTable, tableName As String, UnitSizeCode As Short) As Integer
            Return FillBySql(table, SelectFrom(tableName, "UnitSizeCode = ?"), UnitSizeCode)
        End Function

        Public Function FillBySeriesParameters1(table As TUDataDataSet.TUSoundTablesDataTable, tableName As String, UnitSizeCode As Short, InletSize As Short) As Integer
            Return FillBySql(table, SelectFrom(tableName, "UnitSizeCode = ? AND InletSize = ?"), UnitSizeCode, InletSize)
        End Function

        Public Function FillBySeriesParameters2(table As TUDataDataSet.TUSoundTablesDataTable, tableName As String, UnitSizeCode As Short) As Integer
            Return FillBySql(table, SelectFrom(tableName, "UnitSizeCode = ?"), UnitSizeCode)
        End Function

        Public Function FillByParallelParameters1(table As TUDataDataSet.TUSoundTablesDataTable, tableName As String, ModelSize As String, CasingSize As String, UnitSizeCode As Short) As Integer
            Return FillBySql(table, SelectFrom(tableName, "ModelSize = ? AND CasingSize = ? AND UnitSizeCode = ?"), ModelSize, CasingSize, UnitSizeCode)
        End Function

        Public Function FillByParallelParameters2(table As TUDataDataSet.TUSoundTablesDataTable, tableName As String, ModelSize As String, CasingSize As String, InletSize As Short) As Integer
            Return FillBySql(table, SelectFrom(tableName, "ModelSize = ? AND CasingSize = ? AND InletSize = ?"), ModelSize, CasingSize, InletSize)
        End Function

        Public Function FillByDualDuctParameters1(table As TUDataDataSet.TUSoundTablesDataTable, tableName As String, CasingSize As String, InletSizeCode As Short) As Integer
            Return FillBySql(table, SelectFrom(tableName, "CasingSize = ? AND InletSizeCode = ?"), CasingSize, InletSizeCode)
        End Function
    End Class

End Namespace
