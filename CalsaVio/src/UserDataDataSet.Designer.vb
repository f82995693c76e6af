Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AttenuationProfilesDataTable
        Inherits Global.System.Data.TypedTableBase(Of AttenuationProfilesRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnUserDefined As Global.System.Data.DataColumn
        
        Private columnProfileName As Global.System.Data.DataColumn
        
        Private columnStandardName As Global.System.Data.DataColumn
        
        Private columnProfileDescription As Global.System.Data.DataColumn
        
        Private columnUserDefinedDesc1 As Global.System.Data.DataColumn
        
        Private columnUserDefinedAtt1 As Global.System.Data.DataColumn
        
        Private columnUserDefinedDesc2 As Global.System.Data.DataColumn
        
        Private columnUserDefinedAtt2 As Global.System.Data.DataColumn
        
        Private columnUserDefinedDesc3 As Global.System.Data.DataColumn
        
        Private columnUserDefinedAtt3 As Global.System.Data.DataColumn
        
        Private columnUserDefinedDesc4 As Global.System.Data.DataColumn
        
        Private columnUserDefinedAtt4 As Global.System.Data.DataColumn
        
        Private columnNoCeilingAtt As Global.System.Data.DataColumn
        
        Private columnCeilingTypeID As Global.System.Data.DataColumn
        
        Private columnIncludeEnvEffect As Global.System.Data.DataColumn
        
        Private columnTotalDischargeAttenuation As Global.System.Data.DataColumn
        
        Private columnTotalRadiatedAttenuation As Global.System.Data.DataColumn
        
        Private columnMinCFM As Global.System.Data.DataColumn
        
        Private columnMaxCFM As Global.System.Data.DataColumn
        
        Private columnLastModified As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event AttenuationProfilesRowChanging As AttenuationProfilesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event AttenuationProfilesRowChanged As AttenuationProfilesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event AttenuationProfilesRowDeleting As AttenuationProfilesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event AttenuationProfilesRowDeleted As AttenuationProfilesRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddAttenuationProfilesRow(ByVal row As AttenuationProfilesRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddAttenuationProfilesRow( _
                    ByVal UserDefined As Boolean,  _
                    ByVal ProfileName As String,  _
                    ByVal StandardName As String,  _
                    ByVal ProfileDescription As String,  _
                    ByVal UserDefinedDesc1 As String,  _
                    ByVal UserDefinedAtt1 As String,  _
                    ByVal UserDefinedDesc2 As String,  _
                    ByVal UserDefinedAtt2 As String,  _
                    ByVal UserDefinedDesc3 As String,  _
                    ByVal UserDefinedAtt3 As String,  _
                    ByVal UserDefinedDesc4 As String,  _
                    ByVal UserDefinedAtt4 As String,  _
                    ByVal NoCeilingAtt As String,  _
                    ByVal CeilingTypeID As Integer,  _
                    ByVal IncludeEnvEffect As Boolean,  _
                    ByVal TotalDischargeAttenuation As String,  _
                    ByVal TotalRadiatedAttenuation As String,  _
                    ByVal MinCFM As Integer,  _
                    ByVal MaxCFM As Integer,  _
                    ByVal LastModified As Date) As AttenuationProfilesRow
            Dim rowAttenuationProfilesRow As AttenuationProfilesRow = CType(Me.NewRow,AttenuationProfilesRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, UserDefined, ProfileName, StandardName, ProfileDescription, UserDefinedDesc1, UserDefinedAtt1, UserDefinedDesc2, UserDefinedAtt2, UserDefinedDesc3, UserDefinedAtt3, UserDefinedDesc4, UserDefinedAtt4, NoCeilingAtt, CeilingTypeID, IncludeEnvEffect, TotalDischargeAttenuation, TotalRadiatedAttenuation, MinCFM, MaxCFM, LastModified}
            rowAttenuationProfilesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAttenuationProfilesRow)
            Return rowAttenuationProfilesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function FindByID(ByVal ID As Integer) As AttenuationProfilesRow
            Return CType(Me.Rows.Find(New Object() {ID}),AttenuationProfilesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AttenuationProfilesDataTable = CType(MyBase.Clone,AttenuationProfilesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AttenuationProfilesDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnUserDefined = MyBase.Columns("UserDefined")
            Me.columnProfileName = MyBase.Columns("ProfileName")
            Me.columnStandardName = MyBase.Columns("StandardName")
            Me.columnProfileDescription = MyBase.Columns("ProfileDescription")
            Me.columnUserDefinedDesc1 = MyBase.Columns("UserDefinedDesc1")
            Me.columnUserDefinedAtt1 = MyBase.Columns("UserDefinedAtt1")
            Me.columnUserDefinedDesc2 = MyBase.Columns("UserDefinedDesc2")
            Me.columnUserDefinedAtt2 = MyBase.Columns("UserDefinedAtt2")
            Me.columnUserDefinedDesc3 = MyBase.Columns("UserDefinedDesc3")
            Me.columnUserDefinedAtt3 = MyBase.Columns("UserDefinedAtt3")
            Me.columnUserDefinedDesc4 = MyBase.Columns("UserDefinedDesc4")
            Me.columnUserDefinedAtt4 = MyBase.Columns("UserDefinedAtt4")
            Me.columnNoCeilingAtt = MyBase.Columns("NoCeilingAtt")
            Me.columnCeilingTypeID = MyBase.Columns("CeilingTypeID")
            Me.columnIncludeEnvEffect = MyBase.Columns("IncludeEnvEffect")
            Me.columnTotalDischargeAttenuation = MyBase.Columns("TotalDischargeAttenuation")
            Me.columnTotalRadiatedAttenuation = MyBase.Columns("TotalRadiatedAttenuation")
            Me.columnMinCFM = MyBase.Columns("MinCFM")
            Me.columnMaxCFM = MyBase.Columns("MaxCFM")
            Me.columnLastModified = MyBase.Columns("LastModified")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnUserDefined = New Global.System.Data.DataColumn("UserDefined", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefined)
            Me.columnProfileName = New Global.System.Data.DataColumn("ProfileName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProfileName)
            Me.columnStandardName = New Global.System.Data.DataColumn("StandardName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStandardName)
            Me.columnProfileDescription = New Global.System.Data.DataColumn("ProfileDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProfileDescription)
            Me.columnUserDefinedDesc1 = New Global.System.Data.DataColumn("UserDefinedDesc1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefinedDesc1)
            Me.columnUserDefinedAtt1 = New Global.System.Data.DataColumn("UserDefinedAtt1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefinedAtt1)
            Me.columnUserDefinedDesc2 = New Global.System.Data.DataColumn("UserDefinedDesc2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefinedDesc2)
            Me.columnUserDefinedAtt2 = New Global.System.Data.DataColumn("UserDefinedAtt2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefinedAtt2)
            Me.columnUserDefinedDesc3 = New Global.System.Data.DataColumn("UserDefinedDesc3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefinedDesc3)
            Me.columnUserDefinedAtt3 = New Global.System.Data.DataColumn("UserDefinedAtt3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefinedAtt3)
            Me.columnUserDefinedDesc4 = New Global.System.Data.DataColumn("UserDefinedDesc4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefinedDesc4)
            Me.columnUserDefinedAtt4 = New Global.System.Data.DataColumn("UserDefinedAtt4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserDefinedAtt4)
            Me.columnNoCeilingAtt = New Global.System.Data.DataColumn("NoCeilingAtt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoCeilingAtt)
            Me.columnCeilingTypeID = New Global.System.Data.DataColumn("CeilingTypeID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCeilingTypeID)
            Me.columnIncludeEnvEffect = New Global.System.Data.DataColumn("IncludeEnvEffect", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncludeEnvEffect)
            Me.columnTotalDischargeAttenuation = New Global.System.Data.DataColumn("TotalDischargeAttenuation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalDischargeAttenuation)
            Me.columnTotalRadiatedAttenuation = New Global.System.Data.DataColumn("TotalRadiatedAttenuation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalRadiatedAttenuation)
            Me.columnMinCFM = New Global.System.Data.DataColumn("MinCFM", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinCFM)
            Me.columnMaxCFM = New Global.System.Data.DataColumn("MaxCFM", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxCFM)
            Me.columnLastModified = New Global.System.Data.DataColumn("LastModified", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLastModified)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AutoIncrementSeed = -1
            Me.columnID.AutoIncrementStep = -1
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnProfileName.MaxLength = 255
            Me.columnStandardName.MaxLength = 255
            Me.columnProfileDescription.MaxLength = 255
            Me.columnUserDefinedDesc1.MaxLength = 255
            Me.columnUserDefinedAtt1.MaxLength = 255
            Me.columnUserDefinedDesc2.MaxLength = 255
            Me.columnUserDefinedAtt2.MaxLength = 255
            Me.columnUserDefinedDesc3.MaxLength = 255
            Me.columnUserDefinedAtt3.MaxLength = 255
            Me.columnUserDefinedDesc4.MaxLength = 255
            Me.columnUserDefinedAtt4.MaxLength = 255
            Me.columnNoCeilingAtt.MaxLength = 255
            Me.columnTotalDischargeAttenuation.MaxLength = 255
            Me.columnTotalRadiatedAttenuation.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewAttenuationProfilesRow() As AttenuationProfilesRow
            Return CType(Me.NewRow,AttenuationProfilesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AttenuationProfilesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AttenuationProfilesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AttenuationProfilesRowChangedEvent) Is Nothing) Then
                RaiseEvent AttenuationProfilesRowChanged(Me, New AttenuationProfilesRowChangeEvent(CType(e.Row,AttenuationProfilesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AttenuationProfilesRowChangingEvent) Is Nothing) Then
                RaiseEvent AttenuationProfilesRowChanging(Me, New AttenuationProfilesRowChangeEvent(CType(e.Row,AttenuationProfilesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AttenuationProfilesRowDeletedEvent) Is Nothing) Then
                RaiseEvent AttenuationProfilesRowDeleted(Me, New AttenuationProfilesRowChangeEvent(CType(e.Row,AttenuationProfilesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AttenuationProfilesRowDeletingEvent) Is Nothing) Then
                RaiseEvent AttenuationProfilesRowDeleting(Me, New AttenuationProfilesRowChangeEvent(CType(e.Row,AttenuationProfilesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveAttenuationProfilesRow(ByVal row As AttenuationProfilesRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As UserDataDataSet = New UserDataDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "AttenuationProfilesDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ProjectsDataTable
        Inherits Global.System.Data.TypedTableBase(Of ProjectsRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnProjectStatus As Global.System.Data.DataColumn
        
        Private columnProjectName As Global.System.Data.DataColumn
        
        Private columnProjectNumber As Global.System.Data.DataColumn
        
        Private columnProjectLocation As Global.System.Data.DataColumn
        
        Private columnBasisOfDesign As Global.System.Data.DataColumn
        
        Private columnNotes As Global.System.Data.DataColumn
        
        Private columnDueDate As Global.System.Data.DataColumn
        
        Private columnCreatedDate As Global.System.Data.DataColumn
        
        Private columnClosedDate As Global.System.Data.DataColumn
        
        Private columnCustomerID As Global.System.Data.DataColumn
        
        Private columnEngineerID As Global.System.Data.DataColumn
        
        Private columnContractorID As Global.System.Data.DataColumn
        
        Private columnEnteredByID As Global.System.Data.DataColumn
        
        Private columnEstimatorID As Global.System.Data.DataColumn
        
        Private columnSalesPersonID As Global.System.Data.DataColumn
        
        Private columnProductTypeID As Global.System.Data.DataColumn
        
        Private columnScheduleViews As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Projects"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ProjectStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProjectStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ProjectNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProjectName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ProjectNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProjectNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ProjectLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProjectLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BasisOfDesignColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBasisOfDesign
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNotes
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DueDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDueDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CreatedDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreatedDate
            End Get
        End Property
        
    End Class
    
End Class
