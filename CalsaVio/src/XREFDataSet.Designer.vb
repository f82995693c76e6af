' XREFDataSet: typed dataset of the cross reference database (CrossReference.dat in the data
' folder): the manufacturer list and the cross reference list, which has one column of model
' names per manufacturer. Its table adapters in XREFDataSetTableAdapters open that file with
' the provider and password of the program database connection string.

Partial Public Class XREFDataSet
    Inherits DataSet

    Private ReadOnly _manufacturer_list As manufacturer_listDataTable
    Private ReadOnly _xreference_list As xreference_listDataTable

    Public Sub New()
        DataSetName = "XREFDataSet"
        _manufacturer_list = New manufacturer_listDataTable()
        Tables.Add(_manufacturer_list)
        _xreference_list = New xreference_listDataTable()
        Tables.Add(_xreference_list)
    End Sub

    Public ReadOnly Property manufacturer_list As manufacturer_listDataTable
        Get
            Return _manufacturer_list
        End Get
    End Property

    Public ReadOnly Property xreference_list As xreference_listDataTable
        Get
            Return _xreference_list
        End Get
    End Property

    Partial Public Class manufacturer_listDataTable
        Inherits ProgramDataTable(Of manufacturer_listRow)

        Public Sub New()
            MyBase.New("manufacturer_list", "mfg_name:S")
        End Sub
    End Class

    Partial Public Class manufacturer_listRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class xreference_listDataTable
        Inherits ProgramDataTable(Of xreference_listRow)

        Public Sub New()
            MyBase.New("xreference_list", "zenrodor_conf_string:S")
        End Sub
    End Class

    Partial Public Class xreference_listRow
        Inherits DataRow

        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

Namespace XREFDataSetTableAdapters

    Partial Public Class manufacturer_listTableAdapter
        Inherits TableAdapterBase

        Public Sub New()
            MyBase.New(CrossReference.ConnectionString)
        End Sub

        Public Overloads Function Fill(table As XREFDataSet.manufacturer_listDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM manufacturer_list ORDER BY mfg_name")
        End Function
    End Class

    Partial Public Class xreference_listTableAdapter
        Inherits TableAdapterBase

        Public Sub New()
            MyBase.New(CrossReference.ConnectionString)
        End Sub

        Public Overloads Function Fill(table As XREFDataSet.xreference_listDataTable) As Integer
            Return FillBySql(table, "SELECT * FROM xreference_list")
        End Function
    End Class

    ''' <summary>
    ''' Connection string of CrossReference.dat: the program database connection string with its
    ''' data source file replaced, so "|DataDirectory|\ProgramData.mdb" becomes
    ''' "|DataDirectory|\CrossReference.dat".
    ''' </summary>
    Friend NotInheritable Class CrossReference

        Private Sub New()
        End Sub

        Friend Shared Function ConnectionString() As String
            Dim builder As New System.Data.Common.DbConnectionStringBuilder()
            builder.ConnectionString = My.Settings.ProgramDataConnectionString
            Dim sSource As String = CStr(builder("Data Source"))
            builder("Data Source") = sSource.Substring(0, sSource.LastIndexOf("\"c) + 1) & "CrossReference.dat"
            Return builder.ConnectionString
        End Function

    End Class

End Namespace
