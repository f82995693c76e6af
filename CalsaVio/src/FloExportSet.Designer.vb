Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("FloExportSet"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class FloExportSet
    Inherits Global.System.Data.DataSet
    
    Private tableFloLineItem As FloLineItemDataTable
    
    Private tableItemDetail As ItemDetailDataTable

    Private tableVersion As VersionDataTable

    Private tableProject As ProjectDataTable

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("FloLineItem")) Is Nothing) Then
                MyBase.Tables.Add(New FloLineItemDataTable(ds.Tables("FloLineItem")))
            End If
            If (Not (ds.Tables("ItemDetail")) Is Nothing) Then
                MyBase.Tables.Add(New ItemDetailDataTable(ds.Tables("ItemDetail")))
            End If
            If (Not (ds.Tables("Version")) Is Nothing) Then
                MyBase.Tables.Add(New VersionDataTable(ds.Tables("Version")))
            End If
            If (Not (ds.Tables("Project")) Is Nothing) Then
                MyBase.Tables.Add(New ProjectDataTable(ds.Tables("Project")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property FloLineItem() As FloLineItemDataTable
        Get
            Return Me.tableFloLineItem
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ItemDetail() As ItemDetailDataTable
        Get
            Return Me.tableItemDetail
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Version() As VersionDataTable
        Get
            Return Me.tableVersion
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Project() As ProjectDataTable
        Get
            Return Me.tableProject
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As FloExportSet = CType(MyBase.Clone,FloExportSet)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("FloLineItem")) Is Nothing) Then
                MyBase.Tables.Add(New FloLineItemDataTable(ds.Tables("FloLineItem")))
            End If
            If (Not (ds.Tables("ItemDetail")) Is Nothing) Then
                MyBase.Tables.Add(New ItemDetailDataTable(ds.Tables("ItemDetail")))
            End If
            If (Not (ds.Tables("Version")) Is Nothing) Then
                MyBase.Tables.Add(New VersionDataTable(ds.Tables("Version")))
            End If
            If (Not (ds.Tables("Project")) Is Nothing) Then
                MyBase.Tables.Add(New ProjectDataTable(ds.Tables("Project")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableFloLineItem = CType(MyBase.Tables("FloLineItem"),FloLineItemDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFloLineItem) Is Nothing) Then
                Me.tableFloLineItem.InitVars
            End If
        End If

        Me.tableItemDetail = CType(MyBase.Tables("ItemDetail"),ItemDetailDataTable)
        If (initTable = true) Then
            If (Not (Me.tableItemDetail) Is Nothing) Then
                Me.tableItemDetail.InitVars
            End If
        End If

        Me.tableVersion = CType(MyBase.Tables("Version"),VersionDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVersion) Is Nothing) Then
                Me.tableVersion.InitVars
            End If
        End If

        Me.tableProject = CType(MyBase.Tables("Project"),ProjectDataTable)
        If (initTable = true) Then
            If (Not (Me.tableProject) Is Nothing) Then
                Me.tableProject.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "FloExportSet"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/FloExportSet.xsd"
        Me.Locale = New Global.System.Globalization.CultureInfo("")
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableFloLineItem = New FloLineItemDataTable()
        MyBase.Tables.Add(Me.tableFloLineItem)

        Me.tableItemDetail = New ItemDetailDataTable()
        MyBase.Tables.Add(Me.tableItemDetail)

        Me.tableVersion = New VersionDataTable()
        MyBase.Tables.Add(Me.tableVersion)

        Me.tableProject = New ProjectDataTable()
        MyBase.Tables.Add(Me.tableProject)

    End Sub

    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeFloLineItem() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>
    Private Function ShouldSerializeItemDetail() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>
    Private Function ShouldSerializeVersion() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>
    Private Function ShouldSerializeProject() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As FloExportSet = New FloExportSet()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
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
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class FloLineItemDataTable
        Inherits Global.System.Data.TypedTableBase(Of FloLineItemRow)
        
        Private columnId As Global.System.Data.DataColumn
        
        Private columnSLID As Global.System.Data.DataColumn
        
        Private columnConfigNum As Global.System.Data.DataColumn
        
        Private columnConfigVersion As Global.System.Data.DataColumn
        
        Private columnDateAdded As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnFamilyCode As Global.System.Data.DataColumn
        
        Private columnFloModel As Global.System.Data.DataColumn
        
        Private columnImportFlag As Global.System.Data.DataColumn
        
        Private columnLineNumber As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnModelCode As Global.System.Data.DataColumn
        
        Private columnModelFamily As Global.System.Data.DataColumn
        
        Private columnProductClass As Global.System.Data.DataColumn
        
        Private columnQty As Global.System.Data.DataColumn
        
        Private columnSpecQty As Global.System.Data.DataColumn
        
        Private columnTag As Global.System.Data.DataColumn
        
        Private columnAirFaceVel As Global.System.Data.DataColumn
        
        Private columnAmpsEDH As Global.System.Data.DataColumn
        
        Private columnApdWater As Global.System.Data.DataColumn
        
        Private columnAssyMinDeltaPs As Global.System.Data.DataColumn
        
        Private columnCasingCode As Global.System.Data.DataColumn
        
        Private columnCasingHeight As Global.System.Data.DataColumn
        
        Private columnCasingLength As Global.System.Data.DataColumn
        
        Private columnCasingSize As Global.System.Data.DataColumn
        
        Private columnCasingWidth As Global.System.Data.DataColumn
        
        Private columnCircWater As Global.System.Data.DataColumn
        
        Private columnCoilEAT As Global.System.Data.DataColumn
        
        Private columnConnDiaWater As Global.System.Data.DataColumn
        
        Private columnConnSideWater As Global.System.Data.DataColumn
        
        Private columnControlSide As Global.System.Data.DataColumn
        
        Private columnControlType As Global.System.Data.DataColumn
        
        Private columnDischargeFanLpLevels As Global.System.Data.DataColumn
        
        Private columnDischargeFanLwLevels As Global.System.Data.DataColumn
        
        Private columnDischargeFanNC As Global.System.Data.DataColumn
        
        Private columnDischargeLpLevels As Global.System.Data.DataColumn
        
        Private columnDischargeLwLevels As Global.System.Data.DataColumn
        
        Private columnDischargeNC As Global.System.Data.DataColumn
        
        Private columnDischargePriLpLevels As Global.System.Data.DataColumn
        
        Private columnDischargePriLwLevels As Global.System.Data.DataColumn
        
        Private columnDischargePriNC As Global.System.Data.DataColumn
        
        Private columnDischDuctHeight As Global.System.Data.DataColumn
        
        Private columnDischDuctWidth As Global.System.Data.DataColumn
        
        Private columnDownStPress As Global.System.Data.DataColumn
        
        Private columnEATHotDuct As Global.System.Data.DataColumn
        
        Private columnECMethod As Global.System.Data.DataColumn
        
        Private columnEwtWater As Global.System.Data.DataColumn
        
        Private columnFaceVelEDH As Global.System.Data.DataColumn
        
        Private columnFanAirflow As Global.System.Data.DataColumn
        
        Private columnFanMotorVolts As Global.System.Data.DataColumn
        
        Private columnFilterType As Global.System.Data.DataColumn
        
        Private columnFLA As Global.System.Data.DataColumn
        
        Private columnFluidTubeVel As Global.System.Data.DataColumn
        
        Private columnFluidTypeWater As Global.System.Data.DataColumn
        
        Private columnGenericOptions As Global.System.Data.DataColumn
        
        Private columnGlycolWater As Global.System.Data.DataColumn
        
        Private columnGpmWater As Global.System.Data.DataColumn
        
        Private columnHeaterType As Global.System.Data.DataColumn
        
        Private columnHotSideDuct As Global.System.Data.DataColumn
        
        Private columnHWCMethod As Global.System.Data.DataColumn
        
        Private columnInletSize As Global.System.Data.DataColumn
        
        Private columnInletSizeCold As Global.System.Data.DataColumn
        
        Private columnInletSizeHot As Global.System.Data.DataColumn
        
        Private columnInletStPress As Global.System.Data.DataColumn
        
        Private columnKwEDH As Global.System.Data.DataColumn
        
        Private columnLAT As Global.System.Data.DataColumn
        
        Private columnLwtWater As Global.System.Data.DataColumn
        
        Private columnMaxAirflow As Global.System.Data.DataColumn
        
        Private columnMaxAirflowHot As Global.System.Data.DataColumn
        
        Private columnMaxdpSignal As Global.System.Data.DataColumn
        
        Private columnMBHWater As Global.System.Data.DataColumn
        
        Private columnMCA As Global.System.Data.DataColumn
        
        Private columnMinAirflow As Global.System.Data.DataColumn
        
        Private columnMinAirflowHot As Global.System.Data.DataColumn
        
        Private columnMindpSignal As Global.System.Data.DataColumn
        
        Private columnMinMix As Global.System.Data.DataColumn
        
        Private columnMinOperPs As Global.System.Data.DataColumn
        
        Private columnMinOperPt As Global.System.Data.DataColumn
        
        Private columnMinOpPressCold As Global.System.Data.DataColumn
        
        Private columnMinOpPressHot As Global.System.Data.DataColumn
        
        Private columnMOP As Global.System.Data.DataColumn
        
        Private columnMotorHP As Global.System.Data.DataColumn
        
        Private columnPhaseEDH As Global.System.Data.DataColumn
        
        Private columnPrimaryEAT As Global.System.Data.DataColumn
        
        Private columnRadiatedFanLpLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedFanLwLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedFanNC As Global.System.Data.DataColumn
        
        Private columnRadiatedLpLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedLwLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedNC As Global.System.Data.DataColumn
        
        Private columnRadiatedPriFanLpLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedPriFanLwLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedPriFanNC As Global.System.Data.DataColumn
        
        Private columnRadiatedPriLpLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedPriLwLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedPriNC As Global.System.Data.DataColumn
        
        Private columnReheatAirflow As Global.System.Data.DataColumn
        
        Private columnReturnEAT As Global.System.Data.DataColumn
        
        Private columnRowsWater As Global.System.Data.DataColumn
        
        Private columnSelectedLining As Global.System.Data.DataColumn
        
        Private columnSelectedSensor As Global.System.Data.DataColumn
        
        Private columnSoundProfile As Global.System.Data.DataColumn
        
        Private columnSpaceFanSoundLevels As Global.System.Data.DataColumn
        
        Private columnSpacePriSoundLevels As Global.System.Data.DataColumn
        
        Private columnSpaceSoundLevels As Global.System.Data.DataColumn
        
        Private columnStepsEDH As Global.System.Data.DataColumn
        
        Private columnUnitSize As Global.System.Data.DataColumn
        
        Private columnVoltsEDH As Global.System.Data.DataColumn
        
        Private columnWeight As Global.System.Data.DataColumn
        
        Private columnWpdWater As Global.System.Data.DataColumn
        
        Private columnActiveLength As Global.System.Data.DataColumn
        
        Private columnADPICool1 As Global.System.Data.DataColumn
        
        Private columnADPICool2 As Global.System.Data.DataColumn
        
        Private columnADPIHeat1 As Global.System.Data.DataColumn
        
        Private columnADPIHeat2 As Global.System.Data.DataColumn
        
        Private columnAirflow As Global.System.Data.DataColumn
        
        Private columnAirPattern As Global.System.Data.DataColumn
        
        Private columnCeilHeight As Global.System.Data.DataColumn
        
        Private columnCeilingType As Global.System.Data.DataColumn
        
        Private columnCharLength1 As Global.System.Data.DataColumn
        
        Private columnCharLength2 As Global.System.Data.DataColumn
        
        Private columnCoolingLoad As Global.System.Data.DataColumn
        
        Private columnCorePattern As Global.System.Data.DataColumn
        
        Private columnCoreVelocity As Global.System.Data.DataColumn
        
        Private columnDba As Global.System.Data.DataColumn
        
        Private columnDeflAngleCore As Global.System.Data.DataColumn
        
        Private columnDeflAngleLvr As Global.System.Data.DataColumn
        
        Private columnDeflType As Global.System.Data.DataColumn
        
        Private columnDrumLvrSize As Global.System.Data.DataColumn
        
        Private columnDuctVelocity As Global.System.Data.DataColumn
        
        Private columnDuctSize As Global.System.Data.DataColumn
        
        Private columnExtraConfigParam As Global.System.Data.DataColumn
        
        Private columnFaceArea As Global.System.Data.DataColumn
        
        Private columnFacePattern As Global.System.Data.DataColumn
        
        Private columnFaceSize As Global.System.Data.DataColumn
        
        Private columnFLOConfig As Global.System.Data.DataColumn
        
        Private columnHasOBDamper As Global.System.Data.DataColumn
        
        Private columnHasPrDeflector As Global.System.Data.DataColumn
        
        Private columnHasTRV As Global.System.Data.DataColumn
        
        Private columnHeatingLoad As Global.System.Data.DataColumn
        
        Private columnHeight As Global.System.Data.DataColumn
        
        Private columnInletDiameter As Global.System.Data.DataColumn
        
        Private columnInstallType As Global.System.Data.DataColumn
        
        Private columnLvrSpacing As Global.System.Data.DataColumn
        
        Private columnMountHeight As Global.System.Data.DataColumn
        
        Private columnNC As Global.System.Data.DataColumn
        
        Private columnPlenInletSize As Global.System.Data.DataColumn
        
        Private columnPs_field As Global.System.Data.DataColumn
        
        Private columnPt_field As Global.System.Data.DataColumn
        
        Private columnPv_field As Global.System.Data.DataColumn
        
        Private columnRC As Global.System.Data.DataColumn
        
        Private columnSlotsDir1 As Global.System.Data.DataColumn
        
        Private columnSlotsDir2 As Global.System.Data.DataColumn
        
        Private columnSlotNumber As Global.System.Data.DataColumn
        
        Private columnSlotWidth As Global.System.Data.DataColumn
        
        Private columnThrow1All As Global.System.Data.DataColumn
        
        Private columnThrow1H As Global.System.Data.DataColumn
        
        Private columnThrow1L As Global.System.Data.DataColumn
        
        Private columnThrow1M As Global.System.Data.DataColumn
        
        Private columnThrow2All As Global.System.Data.DataColumn
        
        Private columnThrow2H As Global.System.Data.DataColumn
        
        Private columnThrow2L As Global.System.Data.DataColumn
        
        Private columnThrow2M As Global.System.Data.DataColumn
        
        Private columnTLRatio1 As Global.System.Data.DataColumn
        
        Private columnTLRatio2 As Global.System.Data.DataColumn
        
        Private columnUnitApplication As Global.System.Data.DataColumn
        
        Private columnWidth As Global.System.Data.DataColumn
        
        Private columnCapacity As Global.System.Data.DataColumn
        
        Private columnFlowDirection As Global.System.Data.DataColumn
        
        Private columnILossAll As Global.System.Data.DataColumn
        
        Private columnILossOB1 As Global.System.Data.DataColumn
        
        Private columnILossOB2 As Global.System.Data.DataColumn
        
        Private columnILossOB3 As Global.System.Data.DataColumn
        
        Private columnILossOB4 As Global.System.Data.DataColumn
        
        Private columnILossOB5 As Global.System.Data.DataColumn
        
        Private columnILossOB6 As Global.System.Data.DataColumn
        
        Private columnILossOB7 As Global.System.Data.DataColumn
        
        Private columnILossOB8 As Global.System.Data.DataColumn
        
        Private columnLength1 As Global.System.Data.DataColumn
        
        Private columnLength2 As Global.System.Data.DataColumn
        
        Private columnSelfNoiseAll As Global.System.Data.DataColumn
        
        Private columnSelfNoiseOB1 As Global.System.Data.DataColumn
        
        Private columnSelfNoiseOB2 As Global.System.Data.DataColumn
        
        Private columnSelfNoiseOB3 As Global.System.Data.DataColumn
        
        Private columnSelfNoiseOB4 As Global.System.Data.DataColumn
        
        Private columnSelfNoiseOB5 As Global.System.Data.DataColumn
        
        Private columnSelfNoiseOB6 As Global.System.Data.DataColumn
        
        Private columnSelfNoiseOB7 As Global.System.Data.DataColumn
        
        Private columnSelfNoiseOB8 As Global.System.Data.DataColumn
        
        Private columnUnitQty As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "FloLineItem"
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
        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SLIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSLID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ConfigNumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConfigNum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ConfigVersionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConfigVersion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DateAddedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateAdded
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FamilyCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFamilyCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FloModelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFloModel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ImportFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImportFlag
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event FloLineItemRowChanging As FloLineItemRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event FloLineItemRowChanged As FloLineItemRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event FloLineItemRowDeleting As FloLineItemRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event FloLineItemRowDeleted As FloLineItemRowChangeEventHandler
        
    End Class
    
End Class
