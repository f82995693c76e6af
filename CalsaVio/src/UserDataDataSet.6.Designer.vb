Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GRDMasterScheduleDataTable
        Inherits Global.System.Data.TypedTableBase(Of GRDMasterScheduleRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDeleteFlag = New Global.System.Data.DataColumn("DeleteFlag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeleteFlag)
            Me.columnProjectID = New Global.System.Data.DataColumn("ProjectID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectID)
            Me.columnProjectNumber = New Global.System.Data.DataColumn("ProjectNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectNumber)
            Me.columnConfigString = New Global.System.Data.DataColumn("ConfigString", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConfigString)
            Me.columnConfigVersion = New Global.System.Data.DataColumn("ConfigVersion", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConfigVersion)
            Me.columnDateAdded = New Global.System.Data.DataColumn("DateAdded", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateAdded)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnFamilyCode = New Global.System.Data.DataColumn("FamilyCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFamilyCode)
            Me.columnFloModel = New Global.System.Data.DataColumn("FloModel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFloModel)
            Me.columnImportFlag = New Global.System.Data.DataColumn("ImportFlag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImportFlag)
            Me.columnLineNumber = New Global.System.Data.DataColumn("LineNumber", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineNumber)
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnModelCode = New Global.System.Data.DataColumn("ModelCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelCode)
            Me.columnModelFamily = New Global.System.Data.DataColumn("ModelFamily", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelFamily)
            Me.columnProductClass = New Global.System.Data.DataColumn("ProductClass", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductClass)
            Me.columnQuantity = New Global.System.Data.DataColumn("Quantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuantity)
            Me.columnTag = New Global.System.Data.DataColumn("Tag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTag)
            Me.columnActiveLength = New Global.System.Data.DataColumn("ActiveLength", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActiveLength)
            Me.columnADPICool1 = New Global.System.Data.DataColumn("ADPICool1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPICool1)
            Me.columnADPICool2 = New Global.System.Data.DataColumn("ADPICool2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPICool2)
            Me.columnADPIHeat1 = New Global.System.Data.DataColumn("ADPIHeat1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPIHeat1)
            Me.columnADPIHeat2 = New Global.System.Data.DataColumn("ADPIHeat2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPIHeat2)
            Me.columnAirflow = New Global.System.Data.DataColumn("Airflow", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAirflow)
            Me.columnAirPattern = New Global.System.Data.DataColumn("AirPattern", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAirPattern)
            Me.columnAttPlenum = New Global.System.Data.DataColumn("AttPlenum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAttPlenum)
            Me.columnCeilHeight = New Global.System.Data.DataColumn("CeilHeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCeilHeight)
            Me.columnCeilingType = New Global.System.Data.DataColumn("CeilingType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCeilingType)
            Me.columnCharLength1 = New Global.System.Data.DataColumn("CharLength1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCharLength1)
            Me.columnCharLength2 = New Global.System.Data.DataColumn("CharLength2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCharLength2)
            Me.columnCoolingLoad = New Global.System.Data.DataColumn("CoolingLoad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCoolingLoad)
            Me.columnCorePattern = New Global.System.Data.DataColumn("CorePattern", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorePattern)
            Me.columnCoreVelocity = New Global.System.Data.DataColumn("CoreVelocity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCoreVelocity)
            Me.columnDba = New Global.System.Data.DataColumn("Dba", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDba)
            Me.columnDeflAngleCore = New Global.System.Data.DataColumn("DeflAngleCore", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeflAngleCore)
            Me.columnDeflAngleLvr = New Global.System.Data.DataColumn("DeflAngleLvr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeflAngleLvr)
            Me.columnDrumLvrSize = New Global.System.Data.DataColumn("DrumLvrSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDrumLvrSize)
            Me.columnDuctSize = New Global.System.Data.DataColumn("DuctSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDuctSize)
            Me.columnDuctVelocity = New Global.System.Data.DataColumn("DuctVelocity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDuctVelocity)
            Me.columnFaceArea = New Global.System.Data.DataColumn("FaceArea", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFaceArea)
            Me.columnFacePattern = New Global.System.Data.DataColumn("FacePattern", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFacePattern)
            Me.columnFaceSize = New Global.System.Data.DataColumn("FaceSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFaceSize)
            Me.columnFLOConfig = New Global.System.Data.DataColumn("FLOConfig", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFLOConfig)
            Me.columnGenericOptions = New Global.System.Data.DataColumn("GenericOptions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenericOptions)
            Me.columnHeatingLoad = New Global.System.Data.DataColumn("HeatingLoad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeatingLoad)
            Me.columnHeight = New Global.System.Data.DataColumn("Height", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeight)
            Me.columnInletDiameter = New Global.System.Data.DataColumn("InletDiameter", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInletDiameter)
            Me.columnInstallType = New Global.System.Data.DataColumn("InstallType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInstallType)
            Me.columnJetType = New Global.System.Data.DataColumn("JetType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJetType)
            Me.columnMeshText = New Global.System.Data.DataColumn("MeshText", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeshText)
            Me.columnModelType = New Global.System.Data.DataColumn("ModelType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelType)
            Me.columnMountHeight = New Global.System.Data.DataColumn("MountHeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMountHeight)
            Me.columnNC = New Global.System.Data.DataColumn("NC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNC)
            Me.columnPlenInletSize = New Global.System.Data.DataColumn("PlenInletSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlenInletSize)
            Me.columnPs = New Global.System.Data.DataColumn("Ps", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPs)
            Me.columnPt = New Global.System.Data.DataColumn("Pt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPt)
            Me.columnPv = New Global.System.Data.DataColumn("Pv", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPv)
            Me.columnRC = New Global.System.Data.DataColumn("RC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRC)
            Me.columnSlotsDir1 = New Global.System.Data.DataColumn("SlotsDir1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSlotsDir1)
            Me.columnSlotsDir2 = New Global.System.Data.DataColumn("SlotsDir2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSlotsDir2)
            Me.columnSlotNumber = New Global.System.Data.DataColumn("SlotNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSlotNumber)
            Me.columnSlotWidth = New Global.System.Data.DataColumn("SlotWidth", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSlotWidth)
            Me.columnTempDiff = New Global.System.Data.DataColumn("TempDiff", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTempDiff)
            Me.columnThrow1All = New Global.System.Data.DataColumn("Throw1All", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow1All)
            Me.columnThrow1H = New Global.System.Data.DataColumn("Throw1H", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow1H)
            Me.columnThrow1L = New Global.System.Data.DataColumn("Throw1L", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow1L)
            Me.columnThrow1M = New Global.System.Data.DataColumn("Throw1M", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow1M)
            Me.columnThrow2All = New Global.System.Data.DataColumn("Throw2All", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow2All)
            Me.columnThrow2H = New Global.System.Data.DataColumn("Throw2H", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow2H)
            Me.columnThrow2L = New Global.System.Data.DataColumn("Throw2L", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow2L)
            Me.columnThrow2M = New Global.System.Data.DataColumn("Throw2M", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow2M)
            Me.columnTLRatio1 = New Global.System.Data.DataColumn("TLRatio1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTLRatio1)
            Me.columnTLRatio2 = New Global.System.Data.DataColumn("TLRatio2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTLRatio2)
            Me.columnUnitApplication = New Global.System.Data.DataColumn("UnitApplication", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitApplication)
            Me.columnUnitSize = New Global.System.Data.DataColumn("UnitSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitSize)
            Me.columnWidth = New Global.System.Data.DataColumn("Width", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWidth)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AutoIncrementSeed = -1
            Me.columnID.AutoIncrementStep = -1
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnProjectNumber.MaxLength = 255
            Me.columnConfigString.MaxLength = 255
            Me.columnDescription.MaxLength = 255
            Me.columnFamilyCode.MaxLength = 255
            Me.columnFloModel.MaxLength = 255
            Me.columnLocation.MaxLength = 255
            Me.columnModelCode.MaxLength = 255
            Me.columnModelFamily.MaxLength = 255
            Me.columnProductClass.MaxLength = 255
            Me.columnTag.MaxLength = 255
            Me.columnActiveLength.MaxLength = 255
            Me.columnADPICool1.MaxLength = 255
            Me.columnADPICool2.MaxLength = 255
            Me.columnADPIHeat1.MaxLength = 255
            Me.columnADPIHeat2.MaxLength = 255
            Me.columnAirflow.MaxLength = 255
            Me.columnAirPattern.MaxLength = 255
            Me.columnAttPlenum.MaxLength = 255
            Me.columnCeilHeight.MaxLength = 255
            Me.columnCeilingType.MaxLength = 255
            Me.columnCharLength1.MaxLength = 255
            Me.columnCharLength2.MaxLength = 255
            Me.columnCoolingLoad.MaxLength = 255
            Me.columnCorePattern.MaxLength = 255
            Me.columnCoreVelocity.MaxLength = 255
            Me.columnDba.MaxLength = 255
            Me.columnDeflAngleCore.MaxLength = 255
            Me.columnDeflAngleLvr.MaxLength = 255
            Me.columnDrumLvrSize.MaxLength = 50
            Me.columnDuctSize.MaxLength = 255
            Me.columnDuctVelocity.MaxLength = 255
            Me.columnFaceArea.MaxLength = 16
            Me.columnFacePattern.MaxLength = 25
            Me.columnFaceSize.MaxLength = 16
            Me.columnFLOConfig.MaxLength = 255
            Me.columnGenericOptions.MaxLength = 536870910
            Me.columnHeatingLoad.MaxLength = 255
            Me.columnHeight.MaxLength = 255
            Me.columnInletDiameter.MaxLength = 255
            Me.columnInstallType.MaxLength = 255
            Me.columnJetType.MaxLength = 255
            Me.columnMeshText.MaxLength = 255
            Me.columnModelType.MaxLength = 255
            Me.columnMountHeight.MaxLength = 50
            Me.columnNC.MaxLength = 255
            Me.columnPlenInletSize.MaxLength = 255
            Me.columnPs.MaxLength = 255
            Me.columnPt.MaxLength = 255
            Me.columnPv.MaxLength = 255
            Me.columnRC.MaxLength = 255
            Me.columnSlotsDir1.MaxLength = 255
            Me.columnSlotsDir2.MaxLength = 255
            Me.columnSlotNumber.MaxLength = 255
            Me.columnSlotWidth.MaxLength = 255
            Me.columnTempDiff.MaxLength = 255
            Me.columnThrow1All.MaxLength = 255
            Me.columnThrow1H.MaxLength = 255
            Me.columnThrow1L.MaxLength = 255
            Me.columnThrow1M.MaxLength = 255
            Me.columnThrow2All.MaxLength = 255
            Me.columnThrow2H.MaxLength = 255
            Me.columnThrow2L.MaxLength = 255
            Me.columnThrow2M.MaxLength = 255
            Me.columnTLRatio1.MaxLength = 255
            Me.columnTLRatio2.MaxLength = 255
            Me.columnUnitApplication.MaxLength = 255
            Me.columnUnitSize.MaxLength = 255
            Me.columnWidth.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewGRDMasterScheduleRow() As GRDMasterScheduleRow
            Return CType(Me.NewRow,GRDMasterScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GRDMasterScheduleRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GRDMasterScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.GRDMasterScheduleRowChangedEvent) Is Nothing) Then
                RaiseEvent GRDMasterScheduleRowChanged(Me, New GRDMasterScheduleRowChangeEvent(CType(e.Row,GRDMasterScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.GRDMasterScheduleRowChangingEvent) Is Nothing) Then
                RaiseEvent GRDMasterScheduleRowChanging(Me, New GRDMasterScheduleRowChangeEvent(CType(e.Row,GRDMasterScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.GRDMasterScheduleRowDeletedEvent) Is Nothing) Then
                RaiseEvent GRDMasterScheduleRowDeleted(Me, New GRDMasterScheduleRowChangeEvent(CType(e.Row,GRDMasterScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.GRDMasterScheduleRowDeletingEvent) Is Nothing) Then
                RaiseEvent GRDMasterScheduleRowDeleting(Me, New GRDMasterScheduleRowChangeEvent(CType(e.Row,GRDMasterScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveGRDMasterScheduleRow(ByVal row As GRDMasterScheduleRow)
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
            attribute2.FixedValue = "GRDMasterScheduleDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class VersionInfoRow
        Inherits Global.System.Data.DataRow
        
        Private tableVersionInfo As VersionInfoDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableVersionInfo = CType(Me.Table,VersionInfoDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableVersionInfo.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableVersionInfo.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Filename() As String
            Get
                Try 
                    Return CType(Me(Me.tableVersionInfo.FilenameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filename' in table 'VersionInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVersionInfo.FilenameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Folder() As String
            Get
                Try 
                    Return CType(Me(Me.tableVersionInfo.FolderColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Folder' in table 'VersionInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVersionInfo.FolderColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Version() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVersionInfo.VersionColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Version' in table 'VersionInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVersionInfo.VersionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsFilenameNull() As Boolean
            Return Me.IsNull(Me.tableVersionInfo.FilenameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetFilenameNull()
            Me(Me.tableVersionInfo.FilenameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsFolderNull() As Boolean
            Return Me.IsNull(Me.tableVersionInfo.FolderColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetFolderNull()
            Me(Me.tableVersionInfo.FolderColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsVersionNull() As Boolean
            Return Me.IsNull(Me.tableVersionInfo.VersionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetVersionNull()
            Me(Me.tableVersionInfo.VersionColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class AttenuationProfileDetailRow
        Inherits Global.System.Data.DataRow
        
        Private tableAttenuationProfileDetail As AttenuationProfileDetailDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAttenuationProfileDetail = CType(Me.Table,AttenuationProfileDetailDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableAttenuationProfileDetail.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableAttenuationProfileDetail.IDColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
