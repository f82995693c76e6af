' AHRI885DataSet: typed dataset of the sound attenuation element data in the program database
' (ceiling types, element list, duct insertion loss constants, tee and elbow types and losses),
' with its table adapters in AHRI885DataSetTableAdapters. Only the columns the code reads by
' name are declared; a fill adds the rest of each table's columns.

Partial Public Class AHRI885DataSet
    Inherits DataSet

    Private ReadOnly _AHRI885Ceiling As AHRI885CeilingDataTable
    Private ReadOnly _AttenuationElement As AttenuationElementDataTable
    Private ReadOnly _InsertionLossConstants As InsertionLossConstantsDataTable
    Private ReadOnly _TeeAndElbowInsertionLoss As TeeAndElbowInsertionLossDataTable
    Private ReadOnly _TeeAndElbowTypes As TeeAndElbowTypesDataTable

    Public Sub New()
        DataSetName = "AHRI885DataSet"
        _AHRI885Ceiling = New AHRI885CeilingDataTable()
        Tables.Add(_AHRI885Ceiling)
        _AttenuationElement = New AttenuationElementDataTable()
        Tables.Add(_AttenuationElement)
        _InsertionLossConstants = New InsertionLossConstantsDataTable()
        Tables.Add(_InsertionLossConstants)
        _TeeAndElbowInsertionLoss = New TeeAndElbowInsertionLossDataTable()
        Tables.Add(_TeeAndElbowInsertionLoss)
        _TeeAndElbowTypes = New TeeAndElbowTypesDataTable()
        Tables.Add(_TeeAndElbowTypes)
    End Sub

    Public ReadOnly Property AHRI885Ceiling As AHRI885CeilingDataTable
        Get
            Return _AHRI885Ceiling
        End Get
    End Property

    Public ReadOnly Property AttenuationElement As AttenuationElementDataTable
        Get
            Return _AttenuationElement
        End Get
    End Property

    Public ReadOnly Property InsertionLossConstants As InsertionLossConstantsDataTable
        Get
            Return _InsertionLossConstants
        End Get
    End Property

    Public ReadOnly Property TeeAndElbowInsertionLoss As TeeAndElbowInsertionLossDataTable
        Get
            Return _TeeAndElbowInsertionLoss
        End Get
    End Property

    Public ReadOnly Property TeeAndElbowTypes As TeeAndElbowTypesDataTable
        Get
            Return _TeeAndElbowTypes
        End Get
    End Property

    Partial Public Class AHRI885CeilingDataTable
        Inherits ProgramDataTable(Of AHRI885CeilingRow)

        Public Sub New()
            MyBase.New("AHRI885Ceiling", "Description:S,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D")
        End Sub
    End Class

    Partial Public Class AHRI885CeilingRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class AttenuationElementDataTable
        Inherits ProgramDataTable(Of AttenuationElementRow)

        Public Sub New()
            MyBase.New("AttenuationElement")
        End Sub
    End Class

    Partial Public Class AttenuationElementRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class InsertionLossConstantsDataTable
        Inherits ProgramDataTable(Of InsertionLossConstantsRow)

        Public Sub New()
            MyBase.New("InsertionLossConstants", "ElementName:S,IsCircular:B,LiningThickness:D,Diameter:D,Constant:D,OB1:D,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D,OB8:D")
        End Sub
    End Class

    Partial Public Class InsertionLossConstantsRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class TeeAndElbowInsertionLossDataTable
        Inherits ProgramDataTable(Of TeeAndElbowInsertionLossRow)

        Public Sub New()
            MyBase.New("TeeAndElbowInsertionLoss", "ElementName:S,IsCircular:B,HasVanes:B,HasLining:B,MinValue:D,MaxValue:D,OB1:D,OB2:D,OB3:D,OB4:D,OB5:D,OB6:D,OB7:D,OB8:D")
        End Sub
    End Class

    Partial Public Class TeeAndElbowInsertionLossRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class TeeAndElbowTypesDataTable
        Inherits ProgramDataTable(Of TeeAndElbowTypesRow)

        Public Sub New()
            MyBase.New("TeeAndElbowTypes", "ID:I,TypeName:S")
        End Sub
    End Class

    Partial Public Class TeeAndElbowTypesRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace AHRI885DataSetTableAdapters

    Partial Public Class AHRI885CeilingTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As AHRI885DataSet.AHRI885CeilingDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM AHRI885Ceiling")
        End Function
    End Class

    Partial Public Class AttenuationElementTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As AHRI885DataSet.AttenuationElementDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM AttenuationElement")
        End Function
    End Class

    Partial Public Class InsertionLossConstantsTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As AHRI885DataSet.InsertionLossConstantsDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM InsertionLossConstants")
        End Function
    End Class

    Partial Public Class TeeAndElbowInsertionLossTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As AHRI885DataSet.TeeAndElbowInsertionLossDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TeeAndElbowInsertionLoss")
        End Function
    End Class

    Partial Public Class TeeAndElbowTypesTableAdapter
        Inherits TableAdapterBase

        Public Overloads Function Fill(table As AHRI885DataSet.TeeAndElbowTypesDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM TeeAndElbowTypes")
        End Function
    End Class

End Namespace
