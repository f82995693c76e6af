Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SLMasterScheduleDataTable
        Inherits Global.System.Data.TypedTableBase(Of SLMasterScheduleRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SLMasterScheduleDataTable = CType(MyBase.Clone,SLMasterScheduleDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SLMasterScheduleDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDeleteFlag = MyBase.Columns("DeleteFlag")
            Me.columnProjectID = MyBase.Columns("ProjectID")
            Me.columnProjectNumber = MyBase.Columns("ProjectNumber")
            Me.columnConfigString = MyBase.Columns("ConfigString")
            Me.columnConfigVersion = MyBase.Columns("ConfigVersion")
            Me.columnDateAdded = MyBase.Columns("DateAdded")
            Me.columnDateChanged = MyBase.Columns("DateChanged")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnFamilyCode = MyBase.Columns("FamilyCode")
            Me.columnFloModel = MyBase.Columns("FloModel")
            Me.columnImportFlag = MyBase.Columns("ImportFlag")
            Me.columnLineNumber = MyBase.Columns("LineNumber")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnModelCode = MyBase.Columns("ModelCode")
            Me.columnModelFamily = MyBase.Columns("ModelFamily")
            Me.columnProductClass = MyBase.Columns("ProductClass")
            Me.columnQuantity = MyBase.Columns("Quantity")
            Me.columnTag = MyBase.Columns("Tag")
            Me.columnAirflow = MyBase.Columns("Airflow")
            Me.columnAirPattern = MyBase.Columns("AirPattern")
            Me.columnCapacity = MyBase.Columns("Capacity")
            Me.columnCeilingType = MyBase.Columns("CeilingType")
            Me.columnCorePattern = MyBase.Columns("CorePattern")
            Me.columnCoreVelocity = MyBase.Columns("CoreVelocity")
            Me.columnDba = MyBase.Columns("Dba")
            Me.columnDeflAngleCore = MyBase.Columns("DeflAngleCore")
            Me.columnDeflAngleLvr = MyBase.Columns("DeflAngleLvr")
            Me.columnDuctSize = MyBase.Columns("DuctSize")
            Me.columnDuctVelocity = MyBase.Columns("DuctVelocity")
            Me.columnFaceSize = MyBase.Columns("FaceSize")
            Me.columnFLOConfig = MyBase.Columns("FLOConfig")
            Me.columnFlowDirection = MyBase.Columns("FlowDirection")
            Me.columnGenericOptions = MyBase.Columns("GenericOptions")
            Me.columnHeight = MyBase.Columns("Height")
            Me.columnILossOB1 = MyBase.Columns("ILossOB1")
            Me.columnILossOB2 = MyBase.Columns("ILossOB2")
            Me.columnILossOB3 = MyBase.Columns("ILossOB3")
            Me.columnILossOB4 = MyBase.Columns("ILossOB4")
            Me.columnILossOB5 = MyBase.Columns("ILossOB5")
            Me.columnILossOB6 = MyBase.Columns("ILossOB6")
            Me.columnILossOB7 = MyBase.Columns("ILossOB7")
            Me.columnILossOB8 = MyBase.Columns("ILossOB8")
            Me.columnILossAll = MyBase.Columns("ILossAll")
            Me.columnInletDiameter = MyBase.Columns("InletDiameter")
            Me.columnLength1 = MyBase.Columns("Length1")
            Me.columnLength2 = MyBase.Columns("Length2")
            Me.columnModelType = MyBase.Columns("ModelType")
            Me.columnMountHeight = MyBase.Columns("MountHeight")
            Me.columnPlenInletSize = MyBase.Columns("PlenInletSize")
            Me.columnPs = MyBase.Columns("Ps")
            Me.columnPt = MyBase.Columns("Pt")
            Me.columnPv = MyBase.Columns("Pv")
            Me.columnSelfNoiseOB1 = MyBase.Columns("SelfNoiseOB1")
            Me.columnSelfNoiseOB2 = MyBase.Columns("SelfNoiseOB2")
            Me.columnSelfNoiseOB3 = MyBase.Columns("SelfNoiseOB3")
            Me.columnSelfNoiseOB4 = MyBase.Columns("SelfNoiseOB4")
            Me.columnSelfNoiseOB5 = MyBase.Columns("SelfNoiseOB5")
            Me.columnSelfNoiseOB6 = MyBase.Columns("SelfNoiseOB6")
            Me.columnSelfNoiseOB7 = MyBase.Columns("SelfNoiseOB7")
            Me.columnSelfNoiseOB8 = MyBase.Columns("SelfNoiseOB8")
            Me.columnSelfNoiseAll = MyBase.Columns("SelfNoiseAll")
            Me.columnUnitApplication = MyBase.Columns("UnitApplication")
            Me.columnWidth = MyBase.Columns("Width")
            Me.columnWeight = MyBase.Columns("Weight")
            Me.columnUnitQty = MyBase.Columns("UnitQty")
        End Sub
        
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
            Me.columnDateChanged = New Global.System.Data.DataColumn("DateChanged", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateChanged)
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
            Me.columnAirflow = New Global.System.Data.DataColumn("Airflow", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAirflow)
            Me.columnAirPattern = New Global.System.Data.DataColumn("AirPattern", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAirPattern)
            Me.columnCapacity = New Global.System.Data.DataColumn("Capacity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapacity)
            Me.columnCeilingType = New Global.System.Data.DataColumn("CeilingType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCeilingType)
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
            Me.columnDuctSize = New Global.System.Data.DataColumn("DuctSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDuctSize)
            Me.columnDuctVelocity = New Global.System.Data.DataColumn("DuctVelocity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDuctVelocity)
            Me.columnFaceSize = New Global.System.Data.DataColumn("FaceSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFaceSize)
            Me.columnFLOConfig = New Global.System.Data.DataColumn("FLOConfig", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFLOConfig)
            Me.columnFlowDirection = New Global.System.Data.DataColumn("FlowDirection", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFlowDirection)
            Me.columnGenericOptions = New Global.System.Data.DataColumn("GenericOptions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenericOptions)
            Me.columnHeight = New Global.System.Data.DataColumn("Height", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeight)
            Me.columnILossOB1 = New Global.System.Data.DataColumn("ILossOB1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossOB1)
            Me.columnILossOB2 = New Global.System.Data.DataColumn("ILossOB2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossOB2)
            Me.columnILossOB3 = New Global.System.Data.DataColumn("ILossOB3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossOB3)
            Me.columnILossOB4 = New Global.System.Data.DataColumn("ILossOB4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossOB4)
            Me.columnILossOB5 = New Global.System.Data.DataColumn("ILossOB5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossOB5)
            Me.columnILossOB6 = New Global.System.Data.DataColumn("ILossOB6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossOB6)
            Me.columnILossOB7 = New Global.System.Data.DataColumn("ILossOB7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossOB7)
            Me.columnILossOB8 = New Global.System.Data.DataColumn("ILossOB8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossOB8)
            Me.columnILossAll = New Global.System.Data.DataColumn("ILossAll", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnILossAll)
            Me.columnInletDiameter = New Global.System.Data.DataColumn("InletDiameter", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInletDiameter)
            Me.columnLength1 = New Global.System.Data.DataColumn("Length1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength1)
            Me.columnLength2 = New Global.System.Data.DataColumn("Length2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength2)
            Me.columnModelType = New Global.System.Data.DataColumn("ModelType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelType)
            Me.columnMountHeight = New Global.System.Data.DataColumn("MountHeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMountHeight)
            Me.columnPlenInletSize = New Global.System.Data.DataColumn("PlenInletSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlenInletSize)
            Me.columnPs = New Global.System.Data.DataColumn("Ps", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPs)
            Me.columnPt = New Global.System.Data.DataColumn("Pt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPt)
            Me.columnPv = New Global.System.Data.DataColumn("Pv", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPv)
            Me.columnSelfNoiseOB1 = New Global.System.Data.DataColumn("SelfNoiseOB1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseOB1)
            Me.columnSelfNoiseOB2 = New Global.System.Data.DataColumn("SelfNoiseOB2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseOB2)
            Me.columnSelfNoiseOB3 = New Global.System.Data.DataColumn("SelfNoiseOB3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseOB3)
            Me.columnSelfNoiseOB4 = New Global.System.Data.DataColumn("SelfNoiseOB4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseOB4)
            Me.columnSelfNoiseOB5 = New Global.System.Data.DataColumn("SelfNoiseOB5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseOB5)
            Me.columnSelfNoiseOB6 = New Global.System.Data.DataColumn("SelfNoiseOB6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseOB6)
            Me.columnSelfNoiseOB7 = New Global.System.Data.DataColumn("SelfNoiseOB7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseOB7)
            Me.columnSelfNoiseOB8 = New Global.System.Data.DataColumn("SelfNoiseOB8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseOB8)
            Me.columnSelfNoiseAll = New Global.System.Data.DataColumn("SelfNoiseAll", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoiseAll)
            Me.columnUnitApplication = New Global.System.Data.DataColumn("UnitApplication", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitApplication)
            Me.columnWidth = New Global.System.Data.DataColumn("Width", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWidth)
            Me.columnWeight = New Global.System.Data.DataColumn("Weight", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWeight)
            Me.columnUnitQty = New Global.System.Data.DataColumn("UnitQty", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitQty)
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
            Me.columnAirflow.MaxLength = 255
            Me.columnAirPattern.MaxLength = 255
            Me.columnCapacity.MaxLength = 255
            Me.columnCeilingType.MaxLength = 255
            Me.columnCorePattern.MaxLength = 255
            Me.columnCoreVelocity.MaxLength = 255
            Me.columnDba.MaxLength = 255
            Me.columnDeflAngleCore.MaxLength = 255
            Me.columnDeflAngleLvr.MaxLength = 255
            Me.columnDuctSize.MaxLength = 255
            Me.columnDuctVelocity.MaxLength = 255
            Me.columnFaceSize.MaxLength = 16
            Me.columnFLOConfig.MaxLength = 255
            Me.columnFlowDirection.MaxLength = 255
            Me.columnGenericOptions.MaxLength = 536870910
            Me.columnHeight.MaxLength = 255
            Me.columnILossOB1.MaxLength = 25
            Me.columnILossOB2.MaxLength = 25
            Me.columnILossOB3.MaxLength = 25
            Me.columnILossOB4.MaxLength = 25
            Me.columnILossOB5.MaxLength = 25
            Me.columnILossOB6.MaxLength = 25
            Me.columnILossOB7.MaxLength = 25
            Me.columnILossOB8.MaxLength = 25
            Me.columnILossAll.MaxLength = 255
            Me.columnInletDiameter.MaxLength = 255
            Me.columnLength1.MaxLength = 255
            Me.columnLength2.MaxLength = 255
            Me.columnModelType.MaxLength = 255
            Me.columnMountHeight.MaxLength = 255
            Me.columnPlenInletSize.MaxLength = 255
            Me.columnPs.MaxLength = 255
            Me.columnPt.MaxLength = 255
            Me.columnPv.MaxLength = 255
            Me.columnSelfNoiseOB1.MaxLength = 25
            Me.columnSelfNoiseOB2.MaxLength = 25
            Me.columnSelfNoiseOB3.MaxLength = 25
            Me.columnSelfNoiseOB4.MaxLength = 25
            Me.columnSelfNoiseOB5.MaxLength = 25
            Me.columnSelfNoiseOB6.MaxLength = 25
            Me.columnSelfNoiseOB7.MaxLength = 25
            Me.columnSelfNoiseOB8.MaxLength = 25
            Me.columnSelfNoiseAll.MaxLength = 255
            Me.columnUnitApplication.MaxLength = 255
            Me.columnWidth.MaxLength = 255
            Me.columnUnitQty.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewSLMasterScheduleRow() As SLMasterScheduleRow
            Return CType(Me.NewRow,SLMasterScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SLMasterScheduleRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SLMasterScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SLMasterScheduleRowChangedEvent) Is Nothing) Then
                RaiseEvent SLMasterScheduleRowChanged(Me, New SLMasterScheduleRowChangeEvent(CType(e.Row,SLMasterScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SLMasterScheduleRowChangingEvent) Is Nothing) Then
                RaiseEvent SLMasterScheduleRowChanging(Me, New SLMasterScheduleRowChangeEvent(CType(e.Row,SLMasterScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SLMasterScheduleRowDeletedEvent) Is Nothing) Then
                RaiseEvent SLMasterScheduleRowDeleted(Me, New SLMasterScheduleRowChangeEvent(CType(e.Row,SLMasterScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SLMasterScheduleRowDeletingEvent) Is Nothing) Then
                RaiseEvent SLMasterScheduleRowDeleting(Me, New SLMasterScheduleRowChangeEvent(CType(e.Row,SLMasterScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveSLMasterScheduleRow(ByVal row As SLMasterScheduleRow)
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
            attribute2.FixedValue = "SLMasterScheduleDataTable"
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
    Partial Public Class ProjectsDefaultDataTable
        Inherits Global.System.Data.TypedTableBase(Of ProjectsDefaultRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnProjectID As Global.System.Data.DataColumn
        
        Private columnTemplateName As Global.System.Data.DataColumn
        
        Private columnIsMetric As Global.System.Data.DataColumn
        
        Private columnAHRI_SoundStd As Global.System.Data.DataColumn
        
        Private columnAttenuationProfileID As Global.System.Data.DataColumn
        
        Private columnAltitude As Global.System.Data.DataColumn
        
        Private columnSSPW As Global.System.Data.DataColumn
        
        Private columnSSPS As Global.System.Data.DataColumn
        
        Private columnHeatingLoad As Global.System.Data.DataColumn
        
        Private columnCoolingLoad As Global.System.Data.DataColumn
        
        Private columnColdAirTemp As Global.System.Data.DataColumn
        
        Private columnHotAirTemp As Global.System.Data.DataColumn
        
        Private columnReturnAirTemp As Global.System.Data.DataColumn
        
        Private columnThrowH As Global.System.Data.DataColumn
        
        Private columnThrowM As Global.System.Data.DataColumn
        
        Private columnThrowL As Global.System.Data.DataColumn
        
        Private columnInletStatic As Global.System.Data.DataColumn
        
        Private columnDownstreamStatic As Global.System.Data.DataColumn
        
        Private columnMinColdPrimary As Global.System.Data.DataColumn
        
        Private columnMinHotPrimary As Global.System.Data.DataColumn
        
        Private columnColdPrimaryReheat As Global.System.Data.DataColumn
        
        Private columnSeriesFan As Global.System.Data.DataColumn
        
        Private columnParallelFan As Global.System.Data.DataColumn
        
        Private columnRoomAtt2 As Global.System.Data.DataColumn
        
        Private columnRoomAtt3 As Global.System.Data.DataColumn
        
        Private columnRoomAtt4 As Global.System.Data.DataColumn
        
        Private columnRoomAtt5 As Global.System.Data.DataColumn
        
        Private columnRoomAtt6 As Global.System.Data.DataColumn
        
        Private columnRoomAtt7 As Global.System.Data.DataColumn
        
        Private columnHWCMethod As Global.System.Data.DataColumn
        
        Private columnMaxFluidFlow As Global.System.Data.DataColumn
        
        Private columnMaxFluidPD As Global.System.Data.DataColumn
        
        Private columnEFT As Global.System.Data.DataColumn
        
        Private columnDefaultFluidType As Global.System.Data.DataColumn
        
        Private columnPctGlycol As Global.System.Data.DataColumn
        
        Private columnRowCalcTimeLimit As Global.System.Data.DataColumn
        
        Private columnCCMethod As Global.System.Data.DataColumn
        
        Private columnCC_MaxFluidFlow As Global.System.Data.DataColumn
        
        Private columnCC_MaxFluidPD As Global.System.Data.DataColumn
        
        Private columnCC_EFT As Global.System.Data.DataColumn
        
        Private columnCC_FluidType As Global.System.Data.DataColumn
        
        Private columnCC_PctGlycol As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ProjectsDefault"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ProjectsDefaultRowChanging As ProjectsDefaultRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ProjectsDefaultRowChanged As ProjectsDefaultRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ProjectsDefaultRowDeleting As ProjectsDefaultRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ProjectsDefaultRowDeleted As ProjectsDefaultRowChangeEventHandler
        
    End Class
    
End Class
